' Provides a string-to-string dictionary that can be filled from "key,value" lines, either from a
' string or from a named text resource. It also offers shared lookup helpers that work on any
' Dictionary(Of String, String). ReadFromTxtRes fetches the resource text and hands it to
' ReadFromString, which clears the instance before adding entries.
Imports WinREG.GWString.TGWString
Imports WinREG.modGWToolsSystem

Public Class TGWDict
    Inherits Dictionary(Of String, String)

    '_________________________________________________________________________
    Public Overloads Shared Function GetValNull(dict As Dictionary(Of String, String), ByVal Key As String) As String
        Dim myret As String = ""
        ' A missing key and a key mapped to "" both yield "", so callers cannot tell these apart.
        If dict.TryGetValue(Key, myret) Then
            Return myret
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Linear scan returning the first key, in enumeration order, whose value equals Muster
    ''' exactly; "" when none matches.
    ''' </summary>
    Public Overloads Shared Function GetKeyByVal(dict As Dictionary(Of String, String), Muster As String) As String
        For Each key As String In dict.Keys
            If dict(key) = Muster Then
                Return key
            End If
        Next
        Return ""
    End Function

    '_________________________________________________________________________
    Public Sub New()
    End Sub

    Public Sub New(ByVal InitDict As Dictionary(Of String, String))
        MyBase.New(InitDict)
    End Sub

    ''' <summary>
    ''' Works only on its arguments, not on this instance: Ziel is emptied and then refilled with
    ''' every pair from Quelle.
    ''' </summary>
    Public Sub Copy(ByVal Quelle As Dictionary(Of String, String), ByRef Ziel As Dictionary(Of String, String))
        Ziel.Clear()
        Dim x As Object
        For Each x In Quelle
            Ziel.Add(x.Key, x.Value)
        Next
    End Sub

    Public Function ReadFromString(ByVal ListeAlsString As String) As Boolean
        Dim key As String
        Dim Value As String
        Dim oneLine As String

        Clear()
        ' Each extracted line is split at the comma into a trimmed key and value. A line giving
        ' two empty parts stops reading with False and keeps the entries already added. Add throws
        ' on a duplicate key.
        While ListeAlsString <> ""
            oneLine = TBlock.ExtrLine(ListeAlsString)
            key = Copy2Delim(oneLine, ",").Trim
            Value = CopyFromDelim(oneLine, ",").Trim
            If key = "" And Value = "" Then
                Return False
            End If
            Add(key, Value)
        End While
        Return True
    End Function

    Public Function ReadFromTxtRes(ByVal ResName As String) As Boolean
        Dim Obj As Object = My.Resources.ResourceManager.GetString(ResName)
        If Obj Is Nothing Then
            Return False
        Else
            ' Trim strips outer whitespace, including line breaks, so leading or trailing newlines
            ' in the resource never reach the parser as blank lines.
            Return ReadFromString(CStr(Obj).Trim())
        End If
    End Function

End Class
