' The program's main window as the shared dialogs (frmGWMessage, frmLanguage) see it: they take
' its icon. Panel opens its panels directly from modMain, so this form is never shown.
Public Class frmMain
    Inherits System.Windows.Forms.Form
    Public Sub New()
        Me.Icon = My.Resources.REG_D
    End Sub
End Class
