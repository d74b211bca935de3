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

' Stand-in for the connection choice dialog of HRSupport. It offers the standard connection when one
' is configured; as none is here, ShowConnections returns "" like a cancelled choice.
Public Class TConnectionDialog
    Public Function ShowConnections() As String
        Dim Conns As New TConnections
        If Conns.OpenIt() Then Return Conns.ItemStd.name
        Return ""
    End Function
End Class
