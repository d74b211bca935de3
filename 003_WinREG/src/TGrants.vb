' Decides whether the current user's group number is low enough for a feature, optionally warning
' when it is not.
Option Explicit On

Public Class TGrants

    'Represends the current Registy user witch uses RegFreeze
    Public CurrentUser As String = ""
    Public CurrentUserID As Long

    'User Grants
    Public CurrentGroup As Integer = 1000

    Public Function GrantCheck(ByVal MinimalGroup As Integer, Optional ByVal ShowMsg As Boolean = False) As Boolean

        ' Smaller group numbers pass more checks: with the default CurrentGroup 1000, a
        ' MinimalGroup of 1000 passes but 500 fails.
        If (MinimalGroup >= CurrentGroup) Then Return True

        If (ShowMsg = True) Then DoMsgWarn("Für diese Funktion haben Sie nicht erforderlichen Rechte.", "")

        Return False

    End Function
End Class
