' Stand-in for the connection list of the device communication server's support library (HRSupport),
' which is not available here. No connections are configured, so OpenIt finds none.
Public Class TConnections
    Public ItemStd As TConnection

    Public Function OpenIt() As Boolean
        Return ItemStd IsNot Nothing
    End Function

    Public Sub CloseIt()
    End Sub
End Class

Public Class TConnectionsClass
    Inherits TConnections
End Class

Public Class TConnection
    Public name As String = ""
End Class
