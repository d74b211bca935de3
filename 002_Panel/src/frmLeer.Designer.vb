<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLeer
    Inherits frmPanelBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLeer))
        Me.butIconBar = New DevExpress.XtraEditors.SimpleButton
        Me.panIconBar = New System.Windows.Forms.FlowLayoutPanel
        Me.picMPSelect = New System.Windows.Forms.PictureBox
        Me.picView = New System.Windows.Forms.PictureBox
        Me.panIconBar.SuspendLayout()
        CType(Me.picMPSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'butIconBar
        '
        Me.butIconBar.Appearance.Font = New System.Drawing.Font("Wingdings 3", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.butIconBar.Appearance.Options.UseFont = True
        Me.butIconBar.Location = New System.Drawing.Point(0, 58)
        Me.butIconBar.Name = "butIconBar"
        Me.butIconBar.Size = New System.Drawing.Size(31, 14)
        Me.butIconBar.TabIndex = 29
        Me.butIconBar.Text = "s"
        '
        'panIconBar
        '
        Me.panIconBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.panIconBar.BackgroundImage = My.Resources.Resources.HGIconBar3
        Me.panIconBar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panIconBar.Controls.Add(Me.picMPSelect)
        Me.panIconBar.Controls.Add(Me.picView)
        Me.panIconBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.panIconBar.Location = New System.Drawing.Point(0, 0)
        Me.panIconBar.Name = "panIconBar"
        Me.panIconBar.Size = New System.Drawing.Size(287, 49)
        Me.panIconBar.TabIndex = 28
        '
        'picMPSelect
        '
        Me.picMPSelect.Image = CType(resources.GetObject("picMPSelect.Image"), System.Drawing.Image)
        Me.picMPSelect.Location = New System.Drawing.Point(3, 3)
        Me.picMPSelect.Name = "picMPSelect"
        Me.picMPSelect.Size = New System.Drawing.Size(48, 48)
        Me.picMPSelect.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picMPSelect.TabIndex = 2
        Me.picMPSelect.TabStop = False
        '
        'picView
        '
        Me.picView.BackColor = System.Drawing.Color.Transparent
        Me.picView.Image = My.Resources.Resources.ViewChange
        Me.picView.Location = New System.Drawing.Point(57, 3)
        Me.picView.Name = "picView"
        Me.picView.Size = New System.Drawing.Size(48, 48)
        Me.picView.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picView.TabIndex = 3
        Me.picView.TabStop = False
        '
        'frmLeer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(287, 406)
        Me.Controls.Add(Me.butIconBar)
        Me.Controls.Add(Me.panIconBar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmLeer"
        Me.ShowIcon = True
        Me.ShowInTaskbar = True
        Me.Text = ""
        Me.panIconBar.ResumeLayout(False)
        CType(Me.picMPSelect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents butIconBar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents panIconBar As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents picMPSelect As System.Windows.Forms.PictureBox
    Friend WithEvents picView As System.Windows.Forms.PictureBox
End Class
