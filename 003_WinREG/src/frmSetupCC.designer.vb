<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetupCC
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.butOK = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.butBackPic = New System.Windows.Forms.Button()
        Me.grpBack = New System.Windows.Forms.GroupBox()
        Me.radBackStd2 = New System.Windows.Forms.RadioButton()
        Me.radBackStd1 = New System.Windows.Forms.RadioButton()
        Me.chkStretch = New System.Windows.Forms.CheckBox()
        Me.edtBackPicFN = New System.Windows.Forms.TextBox()
        Me.butBackCol = New System.Windows.Forms.Button()
        Me.radBackCol = New System.Windows.Forms.RadioButton()
        Me.radBackPic = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtButtonSize = New System.Windows.Forms.Label()
        Me.sldPicSize = New System.Windows.Forms.TrackBar()
        Me.edtPicSize = New System.Windows.Forms.TextBox()
        Me.chkShowTitles = New System.Windows.Forms.CheckBox()
        Me.chkGrpTitleColor = New System.Windows.Forms.CheckBox()
        Me.picBsp = New System.Windows.Forms.PictureBox()
        Me.picBackStd2 = New System.Windows.Forms.PictureBox()
        Me.picBackStd1 = New System.Windows.Forms.PictureBox()
        Me.picBackCol = New System.Windows.Forms.PictureBox()
        Me.picBackPic = New System.Windows.Forms.PictureBox()
        Me.grpBack.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.sldPicSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBsp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBackStd2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBackStd1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBackCol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBackPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'butOK
        '
        Me.butOK.Location = New System.Drawing.Point(112, 644)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(100, 25)
        Me.butOK.TabIndex = 0
        Me.butOK.Text = "OK"
        Me.butOK.UseVisualStyleBackColor = True
        '
        'butCancel
        '
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Location = New System.Drawing.Point(218, 644)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(100, 25)
        Me.butCancel.TabIndex = 1
        Me.butCancel.Text = "Abbrechen"
        Me.butCancel.UseVisualStyleBackColor = True
        '
        'butBackPic
        '
        Me.butBackPic.Location = New System.Drawing.Point(238, 133)
        Me.butBackPic.Name = "butBackPic"
        Me.butBackPic.Size = New System.Drawing.Size(100, 25)
        Me.butBackPic.TabIndex = 8
        Me.butBackPic.Text = "Bild ..."
        Me.butBackPic.UseVisualStyleBackColor = True
        '
        'grpBack
        '
        Me.grpBack.Controls.Add(Me.picBackStd2)
        Me.grpBack.Controls.Add(Me.radBackStd2)
        Me.grpBack.Controls.Add(Me.picBackStd1)
        Me.grpBack.Controls.Add(Me.radBackStd1)
        Me.grpBack.Controls.Add(Me.chkStretch)
        Me.grpBack.Controls.Add(Me.edtBackPicFN)
        Me.grpBack.Controls.Add(Me.picBackCol)
        Me.grpBack.Controls.Add(Me.picBackPic)
        Me.grpBack.Controls.Add(Me.butBackCol)
        Me.grpBack.Controls.Add(Me.radBackCol)
        Me.grpBack.Controls.Add(Me.butBackPic)
        Me.grpBack.Controls.Add(Me.radBackPic)
        Me.grpBack.Location = New System.Drawing.Point(15, 240)
        Me.grpBack.Name = "grpBack"
        Me.grpBack.Size = New System.Drawing.Size(419, 350)
        Me.grpBack.TabIndex = 9
        Me.grpBack.TabStop = False
        Me.grpBack.Text = "Hintergrund"
        '
        'radBackStd2
        '
        Me.radBackStd2.AutoSize = True
        Me.radBackStd2.Location = New System.Drawing.Point(264, 30)
        Me.radBackStd2.Name = "radBackStd2"
        Me.radBackStd2.Size = New System.Drawing.Size(66, 17)
        Me.radBackStd2.TabIndex = 16
        Me.radBackStd2.TabStop = True
        Me.radBackStd2.Text = "Fendevex 2"
        Me.radBackStd2.UseVisualStyleBackColor = True
        '
        'radBackStd1
        '
        Me.radBackStd1.AutoSize = True
        Me.radBackStd1.Location = New System.Drawing.Point(27, 30)
        Me.radBackStd1.Name = "radBackStd1"
        Me.radBackStd1.Size = New System.Drawing.Size(66, 17)
        Me.radBackStd1.TabIndex = 14
        Me.radBackStd1.TabStop = True
        Me.radBackStd1.Text = "Fendevex 1"
        Me.radBackStd1.UseVisualStyleBackColor = True
        '
        'chkStretch
        '
        Me.chkStretch.AutoSize = True
        Me.chkStretch.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkStretch.Location = New System.Drawing.Point(203, 199)
        Me.chkStretch.Name = "chkStretch"
        Me.chkStretch.Size = New System.Drawing.Size(145, 17)
        Me.chkStretch.TabIndex = 13
        Me.chkStretch.Text = "Bild einpassen (stretch)"
        Me.chkStretch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkStretch.UseVisualStyleBackColor = True
        '
        'edtBackPicFN
        '
        Me.edtBackPicFN.Enabled = False
        Me.edtBackPicFN.Location = New System.Drawing.Point(27, 173)
        Me.edtBackPicFN.Name = "edtBackPicFN"
        Me.edtBackPicFN.Size = New System.Drawing.Size(311, 22)
        Me.edtBackPicFN.TabIndex = 12
        '
        'butBackCol
        '
        Me.butBackCol.Location = New System.Drawing.Point(238, 253)
        Me.butBackCol.Name = "butBackCol"
        Me.butBackCol.Size = New System.Drawing.Size(100, 25)
        Me.butBackCol.TabIndex = 9
        Me.butBackCol.Text = "Farbe ..."
        Me.butBackCol.UseVisualStyleBackColor = True
        '
        'radBackCol
        '
        Me.radBackCol.AutoSize = True
        Me.radBackCol.Location = New System.Drawing.Point(27, 257)
        Me.radBackCol.Name = "radBackCol"
        Me.radBackCol.Size = New System.Drawing.Size(122, 17)
        Me.radBackCol.TabIndex = 1
        Me.radBackCol.TabStop = True
        Me.radBackCol.Text = "Hintergrund-Farbe"
        Me.radBackCol.UseVisualStyleBackColor = True
        '
        'radBackPic
        '
        Me.radBackPic.AutoSize = True
        Me.radBackPic.Location = New System.Drawing.Point(27, 137)
        Me.radBackPic.Name = "radBackPic"
        Me.radBackPic.Size = New System.Drawing.Size(113, 17)
        Me.radBackPic.TabIndex = 0
        Me.radBackPic.TabStop = True
        Me.radBackPic.Text = "Hintergrund-Bild"
        Me.radBackPic.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtButtonSize)
        Me.GroupBox1.Controls.Add(Me.picBsp)
        Me.GroupBox1.Controls.Add(Me.sldPicSize)
        Me.GroupBox1.Controls.Add(Me.edtPicSize)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(419, 211)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Elementgröße"
        '
        'txtButtonSize
        '
        Me.txtButtonSize.AutoSize = True
        Me.txtButtonSize.Location = New System.Drawing.Point(21, 30)
        Me.txtButtonSize.Name = "txtButtonSize"
        Me.txtButtonSize.Size = New System.Drawing.Size(106, 13)
        Me.txtButtonSize.TabIndex = 11
        Me.txtButtonSize.Text = "Elementgröße (50 - "
        '
        'sldPicSize
        '
        Me.sldPicSize.Location = New System.Drawing.Point(21, 54)
        Me.sldPicSize.Maximum = 200
        Me.sldPicSize.Minimum = 50
        Me.sldPicSize.Name = "sldPicSize"
        Me.sldPicSize.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.sldPicSize.Size = New System.Drawing.Size(45, 81)
        Me.sldPicSize.TabIndex = 9
        Me.sldPicSize.Value = 50
        '
        'edtPicSize
        '
        Me.edtPicSize.Location = New System.Drawing.Point(21, 144)
        Me.edtPicSize.Name = "edtPicSize"
        Me.edtPicSize.Size = New System.Drawing.Size(69, 22)
        Me.edtPicSize.TabIndex = 10
        '
        'chkShowTitles
        '
        Me.chkShowTitles.AutoSize = True
        Me.chkShowTitles.Location = New System.Drawing.Point(15, 607)
        Me.chkShowTitles.Name = "chkShowTitles"
        Me.chkShowTitles.Size = New System.Drawing.Size(156, 17)
        Me.chkShowTitles.TabIndex = 11
        Me.chkShowTitles.Text = "Gruppentitel ausblenden"
        Me.chkShowTitles.UseVisualStyleBackColor = True
        '
        'chkGrpTitleColor
        '
        Me.chkGrpTitleColor.AutoSize = True
        Me.chkGrpTitleColor.Location = New System.Drawing.Point(218, 607)
        Me.chkGrpTitleColor.Name = "chkGrpTitleColor"
        Me.chkGrpTitleColor.Size = New System.Drawing.Size(172, 17)
        Me.chkGrpTitleColor.TabIndex = 12
        Me.chkGrpTitleColor.Text = "Schrift Gruppentitel schwarz"
        Me.chkGrpTitleColor.UseVisualStyleBackColor = True
        '
        'picBsp
        '
        Me.picBsp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.picBsp.Image = My.Resources.Resources.para
        Me.picBsp.Location = New System.Drawing.Point(105, 54)
        Me.picBsp.Margin = New System.Windows.Forms.Padding(7)
        Me.picBsp.Name = "picBsp"
        Me.picBsp.Size = New System.Drawing.Size(80, 80)
        Me.picBsp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBsp.TabIndex = 8
        Me.picBsp.TabStop = False
        '
        'picBackStd2
        '
        Me.picBackStd2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBackStd2.Image = My.Resources.Resources.Fendevex_logo_3D_mod
        Me.picBackStd2.Location = New System.Drawing.Point(346, 30)
        Me.picBackStd2.Name = "picBackStd2"
        Me.picBackStd2.Size = New System.Drawing.Size(60, 60)
        Me.picBackStd2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBackStd2.TabIndex = 17
        Me.picBackStd2.TabStop = False
        '
        'picBackStd1
        '
        Me.picBackStd1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBackStd1.Image = My.Resources.Resources.Fendevex_BG_bleu
        Me.picBackStd1.Location = New System.Drawing.Point(101, 30)
        Me.picBackStd1.Name = "picBackStd1"
        Me.picBackStd1.Size = New System.Drawing.Size(60, 60)
        Me.picBackStd1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBackStd1.TabIndex = 15
        Me.picBackStd1.TabStop = False
        '
        'picBackCol
        '
        Me.picBackCol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBackCol.Location = New System.Drawing.Point(346, 253)
        Me.picBackCol.Name = "picBackCol"
        Me.picBackCol.Size = New System.Drawing.Size(60, 60)
        Me.picBackCol.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBackCol.TabIndex = 11
        Me.picBackCol.TabStop = False
        '
        'picBackPic
        '
        Me.picBackPic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBackPic.Location = New System.Drawing.Point(346, 133)
        Me.picBackPic.Name = "picBackPic"
        Me.picBackPic.Size = New System.Drawing.Size(60, 60)
        Me.picBackPic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBackPic.TabIndex = 10
        Me.picBackPic.TabStop = False
        '
        'frmSetupCC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(451, 681)
        Me.Controls.Add(Me.chkGrpTitleColor)
        Me.Controls.Add(Me.chkShowTitles)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpBack)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butOK)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmSetupCC"
        Me.Text = "Ansicht"
        Me.grpBack.ResumeLayout(False)
        Me.grpBack.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.sldPicSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBsp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBackStd2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBackStd1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBackCol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBackPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents butBackPic As System.Windows.Forms.Button
    Friend WithEvents grpBack As System.Windows.Forms.GroupBox
    Friend WithEvents butBackCol As System.Windows.Forms.Button
    Friend WithEvents radBackCol As System.Windows.Forms.RadioButton
    Friend WithEvents radBackPic As System.Windows.Forms.RadioButton
    Friend WithEvents picBackCol As System.Windows.Forms.PictureBox
    Friend WithEvents picBackPic As System.Windows.Forms.PictureBox
    Friend WithEvents edtBackPicFN As System.Windows.Forms.TextBox
    Friend WithEvents chkStretch As System.Windows.Forms.CheckBox
    Friend WithEvents picBackStd2 As System.Windows.Forms.PictureBox
    Friend WithEvents radBackStd2 As System.Windows.Forms.RadioButton
    Friend WithEvents picBackStd1 As System.Windows.Forms.PictureBox
    Friend WithEvents radBackStd1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtButtonSize As System.Windows.Forms.Label
    Friend WithEvents edtPicSize As System.Windows.Forms.TextBox
    Friend WithEvents sldPicSize As System.Windows.Forms.TrackBar
    Friend WithEvents picBsp As System.Windows.Forms.PictureBox
    Friend WithEvents chkShowTitles As System.Windows.Forms.CheckBox
    Friend WithEvents chkGrpTitleColor As System.Windows.Forms.CheckBox
End Class
