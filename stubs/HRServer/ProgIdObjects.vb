' Stand-in for Microsoft.VisualBasic's CreateObject, which asks COM for the object and so fails
' under Mono. It makes the class of the program whose ProgId or full name is asked for.
Imports System.Runtime.InteropServices

Namespace Global
    Public Module ProgIdObjects
        Public Function CreateObject(ByVal ProgId As String, Optional ByVal ServerName As String = "") As Object
            For Each Teil As Reflection.Assembly In AppDomain.CurrentDomain.GetAssemblies()
                If Teil.IsDynamic Then Continue For
                For Each Typ As Type In Teil.GetExportedTypes()
                    Dim Attr As ProgIdAttribute = Attribute.GetCustomAttribute(Typ, GetType(ProgIdAttribute))
                    If String.Equals(Typ.FullName, ProgId, StringComparison.OrdinalIgnoreCase) OrElse
                       (Attr IsNot Nothing AndAlso String.Equals(Attr.Value, ProgId, StringComparison.OrdinalIgnoreCase)) Then
                        Return Activator.CreateInstance(Typ)
                    End If
                Next
            Next
            Throw New Exception("Cannot create ActiveX component.")
        End Function
    End Module
End Namespace
