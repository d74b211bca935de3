' Holds the current user's identity and group number, and GrantCheck compares a required group
' against it, optionally warning on failure.
Public Class TGrants
    Public CurrentUser As String = ""
    Public CurrentUserID As Long
    ''' <summary>
    ''' With the default 1000, only a MinimalGroup of 1000 or more passes until a real group is set.
    ''' </summary>
    Public CurrentGroup As Integer = 1000
    Public Function GrantCheck(ByVal MinimalGroup As Integer, Optional ByVal ShowMsg As Boolean = False) As Boolean
        ' Lower numbers carry more rights: with CurrentGroup 10, a MinimalGroup of 50 passes but 5
        ' fails.
        If MinimalGroup >= Me.CurrentGroup Then
            Return True
        Else
            If ShowMsg Then
                DoMsgWarn("Für diese Funktion haben Sie nicht erforderlichen Rechte.", "")

            End If
            Return False
        End If

    End Function
End Class
