' Provides a helper for formatting dates and a string-to-string dictionary with lookup, copy and
' loading helpers. ReadFromTxtRes fetches a text resource and passes it to ReadFromString, which
' fills the dictionary with one entry per line. Datei_Liste reports the text files of a fixed
' folder through DoMsg.
Imports System.IO

Public Class TGWFormat

    'In einen String unter Beachtung des übergebenen Formats ausgeben
    Public Shared Function ToDate(rein As Object, Optional FormatString As String = "dd.MM.yyyy") As String
        ' An input that ToStringNull turns into an empty string gives an empty result, and
        ' ToDateString is never called for it.
        If ToStringNull(rein) = "" Then
            Return ""
        End If

        Return ToDateString(rein, FormatString)
    End Function

End Class
Public Class TGWDict
    Inherits Dictionary(Of String, String)

    Public Sub New()
        'Basisklasse aufrufen
        MyBase.New()
    End Sub
    Public Sub New(InitDict As Dictionary(Of String, String))
        'Basisklasse aufrufen
        MyBase.New(InitDict)
    End Sub

    'Wert zum Schlüssel liefern, sonst Leerstring
    Public Shared Function GetValNull(dict As Dictionary(Of String, String), ByVal Muster As String) As String
        Dim Wert As String = ""
        If dict.TryGetValue(Muster, Wert) = True Then
            Return Wert
        Else
            Return ""
        End If
    End Function
    'Schlüssel zum Wert suchen, sonst Leerstring
    Public Shared Function GetKeyByVal(dict As Dictionary(Of String, String), ByVal Muster As String) As String
        ' This is a linear scan that returns the first key, in enumeration order, whose value
        ' matches. An empty string also means that nothing was found.
        For Each kvp As Object In dict.Keys
            If dict(kvp) = Muster Then
                Return kvp
            End If
        Next
        Return ""
    End Function

    Public Sub Copy(Quelle As Dictionary(Of String, String), ByRef Ziel As Dictionary(Of String, String))
        Dim Rein As Object
        ' Ziel is emptied first, so it ends up holding only the entries of Quelle.
        Ziel.Clear()
        For Each Rein In Quelle
            Ziel.Add(Rein.Key, Rein.Value)
        Next
    End Sub

    Public Function ReadFromString(ListeAlsString As String) As Boolean
        Dim block As String
        Dim key As String
        Dim val As String

        Clear()

        ' The loop only ends once ListeAlsString is empty, so it relies on BlkExtrLine consuming
        ' the input.
        While ListeAlsString <> ""
            block = TGWString.BlkExtrLine(ListeAlsString)
            key = TGWString.Copy2Delim(block, ",").Trim
            val = TGWString.CopyFromDelim(block, ",").Trim
            ' A line that yields an empty key and an empty value stops parsing with False, but the
            ' entries added before it stay in the dictionary.
            If key = "" And val = "" Then
                Return False
            End If
            ' Add throws an exception if the same key appears twice.
            Add(key, val)
        End While
        Return True

    End Function

    Public Function ReadFromTxtRes(ResName As String) As Boolean
        Dim list = My.Resources.ResourceManager.GetString(ResName)
        ' A resource name that is not found gives False, and the dictionary stays unchanged.
        If list Is Nothing Then
            Return False
        End If

        Return ReadFromString(list.Trim())
    End Function

    Public Sub Datei_Liste()
        Dim ordner As New DirectoryInfo("d:\data\dateisystem\")
        If ordner.Exists Then
            DoMsg("Alle Text-Dateien in Ordner: " & ordner.FullName, "", MessageBoxButtons.OK, MessageBoxIcon.None, True)
            Dim datei As FileInfo
            ' Each file is reported in its own message as name, length and creation time,
            ' separated by semicolons.
            For Each datei In ordner.GetFiles("*.txt")
                DoMsg(datei.Name & ";" & datei.Length & ";" & datei.CreationTime, "", MessageBoxButtons.OK, MessageBoxIcon.None, True)
            Next
        Else
            DoMsg("Verzeichnis nicht vorhanden!", "", MessageBoxButtons.OK, MessageBoxIcon.None, True)
        End If
    End Sub


End Class
