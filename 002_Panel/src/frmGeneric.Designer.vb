<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmGeneric
    Inherits frmPanelBase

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
        Me.panDisplay = New System.Windows.Forms.Panel
        Me.SuspendLayout()
        '
        'panDisplay
        '
        Me.panDisplay.BackColor = System.Drawing.SystemColors.Window
        Me.panDisplay.Location = New System.Drawing.Point(9, 10)
        Me.panDisplay.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.panDisplay.Name = "panDisplay"
        Me.panDisplay.Size = New System.Drawing.Size(235, 254)
        Me.panDisplay.TabIndex = 37
        '
        'frmGeneric
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(256, 278)
        Me.Controls.Add(Me.panDisplay)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "frmGeneric"
        Me.ShowIcon = True
        Me.ShowInTaskbar = True
        Me.Text = "Unknown Station"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panDisplay As System.Windows.Forms.Panel

End Class
