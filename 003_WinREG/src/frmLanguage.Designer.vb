<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLanguage
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.butOK = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.radLanguage1 = New System.Windows.Forms.RadioButton()
        Me.radLanguage0 = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.radLanguage2 = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'butOK
        '
        Me.butOK.AutoSize = True
        Me.butOK.Location = New System.Drawing.Point(238, 55)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(123, 34)
        Me.butOK.TabIndex = 0
        Me.butOK.Text = "OK"
        Me.butOK.UseVisualStyleBackColor = True
        '
        'butCancel
        '
        Me.butCancel.AutoSize = True
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Location = New System.Drawing.Point(238, 95)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(123, 33)
        Me.butCancel.TabIndex = 1
        Me.butCancel.Text = "Abbrechen"
        Me.butCancel.UseVisualStyleBackColor = True
        '
        'radLanguage1
        '
        Me.radLanguage1.AutoSize = True
        Me.radLanguage1.Location = New System.Drawing.Point(31, 63)
        Me.radLanguage1.Name = "radLanguage1"
        Me.radLanguage1.Size = New System.Drawing.Size(63, 17)
        Me.radLanguage1.TabIndex = 1
        Me.radLanguage1.TabStop = True
        Me.radLanguage1.Text = "English"
        Me.radLanguage1.UseVisualStyleBackColor = True
        '
        'radLanguage0
        '
        Me.radLanguage0.AutoSize = True
        Me.radLanguage0.Location = New System.Drawing.Point(31, 32)
        Me.radLanguage0.Name = "radLanguage0"
        Me.radLanguage0.Size = New System.Drawing.Size(67, 17)
        Me.radLanguage0.TabIndex = 0
        Me.radLanguage0.TabStop = True
        Me.radLanguage0.Text = "Deutsch"
        Me.radLanguage0.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.radLanguage2)
        Me.GroupBox1.Controls.Add(Me.radLanguage0)
        Me.GroupBox1.Controls.Add(Me.radLanguage1)
        Me.GroupBox1.Location = New System.Drawing.Point(34, 31)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(163, 134)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'radLanguage2
        '
        Me.radLanguage2.AutoSize = True
        Me.radLanguage2.Location = New System.Drawing.Point(31, 94)
        Me.radLanguage2.Name = "radLanguage2"
        Me.radLanguage2.Size = New System.Drawing.Size(67, 17)
        Me.radLanguage2.TabIndex = 2
        Me.radLanguage2.TabStop = True
        Me.radLanguage2.Text = "Français"
        Me.radLanguage2.UseVisualStyleBackColor = True
        '
        'frmLanguage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(373, 197)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butOK)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmLanguage"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butOK As Button
    Friend WithEvents butCancel As Button
    Friend WithEvents radLanguage1 As RadioButton
    Friend WithEvents radLanguage0 As RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents radLanguage2 As RadioButton
End Class
