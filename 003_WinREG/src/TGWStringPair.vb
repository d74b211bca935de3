''' <summary>
''' Stores an ordered list of string pairs as two parallel lists whose entries at the same index
''' belong together. Every method that adds or removes entries changes both lists, so one count and
''' one index serve both. ForEach walks the pairs using a private cursor field that persists between
''' calls, and the getters and setters address either list by number, 0 for the first and anything
''' else for the second.
''' </summary>
Public Class TGWStringPair
    Private Feld1 As New List(Of String)
    Private Feld2 As New List(Of String)

    Public Sub add(str1 As String, str2 As String)
        Feld1.Add(str1)
        Feld2.Add(str2)
    End Sub

    ''' <summary>
    ''' An out-of-range index leaves both lists unchanged and sets WasError. WasError is never reset
    ''' to False, so callers must start it as False.
    ''' </summary>
    Public Sub RemoveAt(index As Integer, Optional ByRef WasError As Boolean = False)
        If index >= 0 And index < Feld1.Count Then
            Feld1.RemoveAt(index)
            Feld2.RemoveAt(index)
        Else
            WasError = True
        End If
    End Sub

    Public Sub Clear()
        Feld1.Clear()
        Feld2.Clear()
    End Sub

    Public Sub Sort(Optional index As Integer = 0)
        modGWToolsSystem.DoMsg("Sort noch nicht implementiert!", "", MessageBoxButtons.OK, MessageBoxIcon.None, True, True)
    End Sub

    ''' <summary>
    ''' Cursor for ForEach. Because it is one field per instance, only one ForEach walk can run on
    ''' an instance at a time.
    ''' </summary>
    Private index As Integer

    ''' <summary>
    ''' Pass first=True on the first call, and the method sets it to False so later calls advance.
    ''' With two pairs the calls return True, True, then False.
    ''' </summary>
    Public Function ForEach(ByRef first As Boolean, ByRef str1 As String, ByRef str2 As String) As Boolean
        If first Then
            first = False
            index = -1
        End If
        If index + 1 < Feld1.Count Then
            index = index + 1
            str1 = Feld1(index)
            str2 = Feld2(index)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Every pair, including the last, ends with CR LF, so ("a","b") gives "a;b" followed by CR LF.
    ''' An empty list gives "".
    ''' </summary>
    Public Function ToString(Optional ByVal Delim As String = ";") As String
        Dim Ergebnis As String
        Ergebnis = ""
        For index As Integer = 0 To Feld1.Count - 1 Step 1
            Ergebnis &= Feld1(index) & Delim & Feld2(index) & vbCrLf
        Next index
        Return Ergebnis
    End Function

    Public Function Count() As Integer
        Return Feld1.Count
    End Function

    ''' <summary>
    ''' x selects the search: 0 searches the first list, 1 the second, -1 either list. Any other
    ''' value returns False. Matching uses List.Contains, which compares strings by exact equality.
    ''' </summary>
    Public Function Contains(x As Integer, SuchMuster As String, Optional ByVal MitGrossKlein As Boolean = False)
        If x = 0 Then
            Return Feld1.Contains(SuchMuster)
        ElseIf x = 1 Then
            Return Feld2.Contains(SuchMuster)
        ElseIf x = -1 Then
            Dim x1 As Boolean = Feld1.Contains(SuchMuster)
            If x1 Then
                Return True
            Else
                Return Feld2.Contains(SuchMuster)
            End If
        End If
        Return False
    End Function

    Public Function GetIndex(ListenIndex As Integer, SuchMuster As String) As Integer
        ' IIf evaluates both LoSFind calls before choosing one. Any ListenIndex other than 0 takes
        ' the result for the second list.
        Return IIf(ListenIndex = 0, LoSFind(Feld1, SuchMuster), LoSFind(Feld2, SuchMuster))

    End Function

    Public Function GetAt(ListenIndex As Integer, index As Integer, Optional ByRef WasError As Boolean = False) As String
        ' Checking against Feld1 alone is enough because both lists always have the same length.
        If index >= 0 And index < Feld1.Count Then
            If ListenIndex = 0 Then
                Return Feld1(index)
            Else
                Return Feld2(index)
            End If
        Else
            WasError = True
            Return ""
        End If
    End Function

    Public Sub GetAt(ByRef str1 As String, ByRef str2 As String, index As Integer, Optional ByRef WasError As Boolean = False)
        If index >= 0 And index < Feld1.Count Then
            str1 = Feld1(index)
            str2 = Feld2(index)
        Else
            WasError = True
        End If
    End Sub

    ''' <summary>
    ''' There is no bounds check here, so an invalid Index makes the List indexer throw
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub SetAt(ListenIndex As Integer, Index As Integer, NewValue As String)
        If ListenIndex = 0 Then
            Feld1(Index) = NewValue
        Else
            Feld2(Index) = NewValue
        End If

    End Sub
End Class
