<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInput
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Me.txtDescr = New System.Windows.Forms.Label()
        Me.edtInput = New System.Windows.Forms.TextBox()
        Me.edtInput2 = New System.Windows.Forms.TextBox()
        Me.txtDescr2 = New System.Windows.Forms.Label()
        Me.butDir1 = New System.Windows.Forms.Button()
        Me.butDir2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'butOK
        '
        Me.butOK.Location = New System.Drawing.Point(67, 129)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(130, 35)
        Me.butOK.TabIndex = 2
        Me.butOK.Text = "OK"
        Me.butOK.UseVisualStyleBackColor = True
        '
        'butCancel
        '
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Location = New System.Drawing.Point(230, 129)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(130, 35)
        Me.butCancel.TabIndex = 3
        Me.butCancel.Text = "Abbrechen"
        Me.butCancel.UseVisualStyleBackColor = True
        '
        'txtDescr
        '
        Me.txtDescr.Location = New System.Drawing.Point(28, 18)
        Me.txtDescr.Name = "txtDescr"
        Me.txtDescr.Size = New System.Drawing.Size(349, 44)
        Me.txtDescr.TabIndex = 2
        Me.txtDescr.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'edtInput
        '
        Me.edtInput.Location = New System.Drawing.Point(28, 69)
        Me.edtInput.Name = "edtInput"
        Me.edtInput.Size = New System.Drawing.Size(349, 22)
        Me.edtInput.TabIndex = 0
        Me.edtInput.Text = "testtest"
        '
        'edtInput2
        '
        Me.edtInput2.Location = New System.Drawing.Point(28, 125)
        Me.edtInput2.Name = "edtInput2"
        Me.edtInput2.Size = New System.Drawing.Size(349, 22)
        Me.edtInput2.TabIndex = 1
        Me.edtInput2.Text = "testtest"
        Me.edtInput2.Visible = False
        '
        'txtDescr2
        '
        Me.txtDescr2.Location = New System.Drawing.Point(28, 104)
        Me.txtDescr2.Name = "txtDescr2"
        Me.txtDescr2.Size = New System.Drawing.Size(352, 22)
        Me.txtDescr2.TabIndex = 4
        Me.txtDescr2.Visible = False
        '
        'butDir1
        '
        Me.butDir1.Location = New System.Drawing.Point(383, 69)
        Me.butDir1.Name = "butDir1"
        Me.butDir1.Size = New System.Drawing.Size(35, 22)
        Me.butDir1.TabIndex = 5
        Me.butDir1.Text = "..."
        Me.butDir1.UseVisualStyleBackColor = True
        Me.butDir1.Visible = False
        '
        'butDir2
        '
        Me.butDir2.Location = New System.Drawing.Point(383, 125)
        Me.butDir2.Name = "butDir2"
        Me.butDir2.Size = New System.Drawing.Size(35, 22)
        Me.butDir2.TabIndex = 6
        Me.butDir2.Text = "..."
        Me.butDir2.UseVisualStyleBackColor = True
        Me.butDir2.Visible = False
        '
        'frmInput
        '
        Me.AcceptButton = Me.butOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(440, 194)
        Me.Controls.Add(Me.butDir2)
        Me.Controls.Add(Me.butDir1)
        Me.Controls.Add(Me.edtInput2)
        Me.Controls.Add(Me.txtDescr2)
        Me.Controls.Add(Me.edtInput)
        Me.Controls.Add(Me.txtDescr)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butOK)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmInput"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents txtDescr As System.Windows.Forms.Label
    Friend WithEvents edtInput As System.Windows.Forms.TextBox
    Friend WithEvents edtInput2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDescr2 As System.Windows.Forms.Label
    Friend WithEvents butDir1 As System.Windows.Forms.Button
    Friend WithEvents butDir2 As System.Windows.Forms.Button
End Class
