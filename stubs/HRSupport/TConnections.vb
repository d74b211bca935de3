' Stand-in for the connection list of the device communication server's support library (HRSupport),
' which is not available here. It knows the one connection of the stand-in server, its standard one.
Public Class TConnections
    Public ItemStd As New TConnection With {.name = HRServer.ELANComm.StandardConnection}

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

' Stand-in for the connection choice dialog of HRSupport: it chooses the standard connection.
Public Class TConnectionDialog
    Public Function ShowConnections() As String
        Dim Conns As New TConnections
        If Conns.OpenIt() Then Return Conns.ItemStd.name
        Return ""
    End Function
End Class
