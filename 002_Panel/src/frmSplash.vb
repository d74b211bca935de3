' Start window: shown by Main while the server and the connection are opened, closed by SplashClose.
Public Class frmSplash
    Inherits System.Windows.Forms.Form
    Public Sub DoDialog()
        Dim lblVersion As New Label
        lblVersion.Dock = DockStyle.Fill
        lblVersion.TextAlign = ContentAlignment.MiddleCenter
        lblVersion.Text = Project.VersionStringLong
        Me.Controls.Add(lblVersion)
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Me.ControlBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Size = New Size(320, 120)
        Me.Show()
        Me.Refresh()
    End Sub
End Class
