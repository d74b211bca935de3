' Provides string helpers for the rest of the program, plus a log file writer and value
' formatting. The module-level functions turn Nothing and DBNull into "". Most helpers in the
' nested classes build on these and on TGWString's own Mid, IndexOf, ReplaceFirst and ExtractLine,
' with zero-based positions throughout. Text is handled as CRLF-separated line blocks,
' delimiter-separated token lists, string arrays, tag-marked text read from a TextReader or a
' string, CSV fields and file paths. The one piece of shared state is the module's LogFile: it
' opens its file on first activation and keeps it open until Close.
Imports WinREG.GWString.TGWString
Imports WinREG.GWString.TGWString.TMod
Public Module GWString

    ''' <summary>
    ''' FORMATTIME_FN has no colons or spaces, so it can appear in a file name; SetFilename uses it
    ''' for time-stamped log names, and FORMATTIME_MS stamps each log line.
    ''' </summary>
    Public Const FORMATTIME_FN As String = "yyyy-MM-dd--HH-mm-ss"
    Public Const FORMATTIME_MS As String = "yyyy-MM-dd  HH:mm:ss.fff"
    Public Const FORMATTIME_DATE_DE As String = "dd.MM.yyyy"
    Public Const FORMATTIME_DATE_INT As String = "yyyy-MM-dd"
    ''' <summary>
    ''' Used by FormatPoint so that the decimal separator does not depend on the current culture.
    ''' </summary>
    Private InvC As System.Globalization.CultureInfo = System.Globalization.CultureInfo.InvariantCulture
    ''' <summary>
    ''' Built the first time the module is used; the constructor only chooses folder and name, and
    ''' no file is opened until Active is set True or ActivateSetData runs.
    ''' </summary>
    Public LogFile As TGWLogFile = New TGWLogFile()

#Region " GROBTOOLS "

    ''' <summary>
    ''' Maps both Nothing and DBNull to Nothing and passes any other value through unchanged. ErrMsg
    ''' is filled only while it is still empty, so a message the caller set earlier survives; for a
    ''' usable value ErrMsg is not touched.
    ''' </summary>
    Public Function ToNothing(rein As Object, Optional ByRef ErrMsg As String = "") As Object

        If rein Is Nothing Then
            If ErrMsg = "" Then ErrMsg = "Value is Nothing"
            Return Nothing
        ElseIf (IsDBNull(rein)) Then
            If ErrMsg = "" Then ErrMsg = "Value is DBNull"
            Return Nothing
        Else
            Return rein
        End If
    End Function


    ''' <summary>
    ''' Gives "" for Nothing and DBNull and also when ToString throws; unlike ToStringNull it
    ''' reports nothing.
    ''' </summary>
    Private Function ToStringNullAlt(ByVal rein As Object) As String
        If IsDBNull(rein) Then : Return ""
        ElseIf IsNothing(rein) Then : Return ""
        Else
            Try : Return rein.ToString
            Catch ex As Exception : Return ""
            End Try
        End If
    End Function
    '19.6.07 umgeschrieben
    Public Function ToStringNull(ByVal rein As Object, Optional ByRef ErrMsg As String = "") As String

        ' For Nothing or DBNull the result is "" and ErrMsg names the cause unless it already held
        ' text. For any other value ErrMsg is cleared first and replaced by the exception text if
        ' ToString fails. Example: DBNull.Value gives "" with ErrMsg "Value is DBNull"; 12 gives
        ' "12" with ErrMsg "".
        If ToNothing(rein, ErrMsg) Is Nothing Then Return ""
        Try
            ErrMsg = ""
            Return rein.ToString
        Catch ex As Exception
            ErrMsg = ex.Message
            Return ""
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Shared helpers grouped by purpose; the nested classes call the outer members such as Mid,
    ''' IndexOf and ReplaceFirst directly, and helpers taking a ByRef string change the caller's
    ''' variable.
    ''' </summary>
    Public Class TGWString


#Region " #### MOD & CHK ####"


#Region " ### GET ### "

#Region "ZEILENORIENTIERT - ARRAYPARSEN"


        ''' <summary>
        ''' Returns the text before the first vbNewLine, and rein keeps what follows the
        ''' two-character break. Without a break, the whole text is returned and rein becomes "".
        ''' The result is not trimmed, unlike ExtractLine. Example: "ab" &amp; vbNewLine &amp; "cd"
        ''' returns "ab" and leaves "cd".
        ''' </summary>
        Public Shared Function GetDel1stLine(ByRef rein As String) As String
            Dim idx As Integer
            Dim res As String
            idx = IndexOf(rein, vbNewLine)
            If idx >= 0 Then
                res = Mid(rein, 0, idx)
                rein = Mid(rein, idx + 2)
            Else
                res = rein
                rein = ""
            End If
            Return res
        End Function


        ''' <summary>
        ''' Counts placeholders up from 1 (0 with StartZero) until the first gap, never past 9.
        ''' Example: "%1 %2 %4" gives 2 because %3 is missing; a text without %1 gives 0, or -1 with
        ''' StartZero and no %0.
        ''' </summary>
        Public Shared Function ReplaceNumListMaxNdx(text As String, Optional CtrlChar As String = "%", Optional StartZero As Boolean = False) As Integer
            Dim st As Integer = 1
            If StartZero Then st = 0
            Dim n As Integer = st
            While n < 10
                If Not text.Contains(CtrlChar & n) Then
                    ReplaceNumListMaxNdx = n - 1
                    Exit Function
                End If
                n = n + 1
            End While
            ReplaceNumListMaxNdx = n - 1
        End Function


        '11.06.16 new
        Public Shared Function ReplaceNumList(BasisText As String, Werte As String(), Optional CtrlChar As String = "%", Optional StartZero As Boolean = False) As String
            ' %1, %2 and so on (from %0 with StartZero) are filled from Werte in order. A
            ' placeholder with no element stays as it is; an element whose placeholder is
            ' missing is ignored. Example: "%1 of %2" with {"3", "5"} gives "3 of 5".
            Dim es As String
            Dim str As Integer = 1
            If StartZero Then str = 0
            Dim n As Integer = str
            For Each es In Werte
                ' ReplaceFirst changes only the local BasisText, so the caller's string stays as
                ' it was; each value fills only the first occurrence of its placeholder.
                ReplaceFirst(BasisText, CtrlChar & n, es)
                n = n + 1
            Next
            ReplaceNumList = BasisText
        End Function

        ''' <summary>
        ''' A zero or negative count gives "", and a longer Zch is repeated whole: ("ab", 3) gives
        ''' "ababab".
        ''' </summary>
        Public Shared Function RepeatChar(Zch As String, CharCount As Integer) As String
            Dim n As Integer
            RepeatChar = ""
            For n = 1 To CharCount
                RepeatChar = RepeatChar & Zch
            Next
            Return RepeatChar
        End Function




        ''' <summary>
        ''' Reads a string resource by name, trims the whole text so that outer blank lines vanish,
        ''' and returns its lines, each trimmed. A missing resource gives Nothing rather than an
        ''' empty array.
        ''' </summary>
        Public Shared Function ResTxt2Array(TextResName As String) As String()
            Dim values As Object = My.Resources.Resources.ResourceManager.GetString(TextResName)
            If values Is Nothing Then Return Nothing
            Dim sNames As String = values.ToString.Trim
            Dim sNamesArray As String() = sNames.Split(vbCrLf)

            For n As Integer = 0 To sNamesArray.GetUpperBound(0)
                sNamesArray(n) = sNamesArray(n).Trim()
            Next
            Return sNamesArray
        End Function

        ''' <summary>
        ''' Fills two parallel lists from lines of the form "first,second". Fields after the second
        ''' are ignored. Lines with a blank first field are skipped, and a line without a comma adds
        ''' "" to Spalte2, so both lists stay the same length. The lists are cleared only when the
        ''' resource exists. Spalte2 is ByVal, but being a List it is still filled in place.
        ''' </summary>
        Public Shared Sub ResTxt2LoS2____ALT(ByRef Spalte1 As System.Collections.Generic.List(Of String), Spalte2 As System.Collections.Generic.List(Of String), fn As String)
            Dim values As Object = My.Resources.Resources.ResourceManager.GetString(fn)
            If values Is Nothing Then Exit Sub
            Dim sNames As String = values.ToString.Trim
            Dim sNamesArray As String() = sNames.Split(vbCrLf)
            Spalte1.Clear()
            Spalte2.Clear()
            For Each sName As Object In sNamesArray
                Dim temp() As String = Split(sName, ",")
                If temp(0).Trim <> "" Then
                    Spalte1.Add(temp(0).Trim)
                    If temp.Count > 1 Then
                        Spalte2.Add(ToStringNull(temp(1).Trim))
                    Else
                        Spalte2.Add("")
                    End If
                End If
            Next

        End Sub
        ''' <summary>
        ''' Lines need at least two comma-separated fields, or three with IgnoreNumberCol, which
        ''' skips the first field; shorter lines are dropped rather than padded. A missing resource
        ''' returns before the lists are cleared, so they keep their old contents.
        ''' </summary>
        Public Shared Sub ResTxtComma2LoS(ByVal TextResName As String, ByRef Array1 As System.Collections.Generic.List(Of String), ByRef Array2 As System.Collections.Generic.List(Of String), Optional IgnoreNumberCol As Boolean = False)
            Dim values As Object = My.Resources.Resources.ResourceManager.GetString(TextResName)
            If values Is Nothing Then Exit Sub
            values.trim()
            Array1.Clear()
            Array2.Clear()
            Dim sNames As String = values.ToString
            Dim sNamesArray As String() = sNames.Split(vbCrLf)
            For Each sNameItem As String In sNamesArray
                sNameItem.Trim()
                If sNameItem <> "" Then
                    Dim sNameItemArray As String() = sNameItem.Split(",")
                    ' Example: with IgnoreNumberCol, "1, Name, Value" adds "Name" and "Value",
                    ' while "1, Name" has only two fields and is dropped.
                    If sNameItemArray.Count > If(IgnoreNumberCol, 2, 1) Then
                        If IgnoreNumberCol Then
                            Array1.Add(sNameItemArray(1).Trim())
                            Array2.Add(sNameItemArray(2).Trim())
                        Else
                            Array1.Add(sNameItemArray(0).Trim())
                            Array2.Add(sNameItemArray(1).Trim())
                        End If

                    End If
                End If
            Next

        End Sub

        Public Shared Sub ResTxtDivers2LoS(ByRef Spalte1 As System.Collections.Generic.List(Of String))
            Dim tost As New System.Collections.Generic.List(Of String)
            ' Only the first column of the "Divers" resource reaches Spalte1; the second is
            ' discarded.
            ResTxt2LoS2____ALT(Spalte1, tost, "Divers")
        End Sub

        ''' <summary>
        ''' Splits the list at Delim and hands the pieces, together with LoS, to Array2LoS.
        ''' </summary>
        Public Shared Sub LoSFromListDelim(BlockDelim As String, ByRef LoS As System.Collections.Generic.List(Of String), Optional Delim As String = ";")
            Array2LoS(BlockDelim.Split(Delim), LoS)
        End Sub

#End Region

        'kopiert 
        Public Shared Function Mid(ByVal rein As String, StartPosZero As Integer, Optional CharCount As Integer = Int32.MinValue, Optional EndPosIncl As Integer = -1) As String
            ' Zero-based substring that gives "" instead of throwing: a start outside the string
            ' gives "", and a count that runs past the end is cut to the rest. EndPosIncl, when
            ' given, replaces CharCount with an inclusive end. Examples: Mid("abcdef", 2, 3) =
            ' "cde"; Mid("abc", 1, 10) = "bc"; Mid("abcdef", 1, , 3) = "bcd".
            If StartPosZero >= rein.Length Then Return ""
            If StartPosZero < 0 Then Return ""
            If EndPosIncl > -1 Then CharCount = EndPosIncl - StartPosZero + 1
            If StartPosZero + CharCount > rein.Length Then CharCount = rein.Length - StartPosZero
            Try
                ' Int32.MinValue marks an omitted count and means "to the end"; it gets through
                ' the clipping above because the start plus Int32.MinValue is always negative.
                If CharCount = Int32.MinValue Then Return rein.Substring(StartPosZero)
                ' A zero or negative count, given directly or from an EndPosIncl before the start,
                ' yields "".
                If CharCount <= 0 Then
                    Return ""
                End If
                Mid = rein.Substring(StartPosZero, CharCount)
            Catch ex As Exception
                Mid = ""
            End Try
        End Function


        ' BOO

        Public Shared Function Contains(ByVal quelle As String, Muster As String, Optional IgnoreCase As Boolean = False) As Boolean
            ' An empty pattern or an empty source gives False, whereas String.Contains reports
            ' True for an empty pattern.
            If Muster = "" Then Return False
            If quelle = "" Then Return False
            Return (IndexOf(quelle, Muster, 0, IgnoreCase) >= 0)
        End Function


        Public Shared Function IndexOf(ByVal quelle As String, Muster As String, Optional StartPos As Integer = 0, Optional IgnoreCase As Boolean = False) As Integer

            Dim idx As Integer = -1
            ' quelle goes through ToStringNull, so a Nothing source is searched as "" and gives
            ' -1. IgnoreCase uses an ordinal case-insensitive search; the other branch uses
            ' String.IndexOf's culture-sensitive default.
            If IgnoreCase Then
                idx = ToStringNull(quelle).IndexOf(Muster, StartPos, StringComparison.OrdinalIgnoreCase)
            Else
                idx = ToStringNull(quelle).IndexOf(Muster, StartPos)
            End If
            Return idx
        End Function


        ''' <summary>
        ''' Each search starts one character after the previous match began, so overlapping matches
        ''' count. n starts at -1 because the final, failing search also increments it. Example:
        ''' ("aaa", "aa") finds 0 and 1 and returns 2; no match returns 0.
        ''' </summary>
        Public Shared Function CountPattern(ByVal quelle As String, Muster As String) As Integer
            Dim i As Integer
            Dim n As Integer = -1
            i = -1
            Do
                i = quelle.IndexOf(Muster, i + 1)
                n = n + 1
            Loop While i > -1
            Return n
        End Function


        'geändert
        Public Shared Function SearchFromRight(ByVal quelle As String, Muster As String, Optional pos As Integer = -1) As Integer
            ' Finds the last Muster lying wholly inside the first pos characters; pos defaults to
            ' the whole string. An empty pattern or no match gives -1. Example: ("a.b.c", ".", 3)
            ' searches "a.b" and returns 1.
            If pos = -1 Then pos = quelle.Length
            If Muster = "" Then Return -1

            Return Left(quelle, pos).LastIndexOf(Muster)
        End Function


        'kopiert 
        Public Shared Function Copy2Delim(ByVal rein As String, delim As String) As String
            Dim idx As Integer

            ' Returns the trimmed text before the first delim. An empty rein or delim, or a
            ' missing delim, returns rein unchanged and untrimmed. Example: " key = v" with "="
            ' gives "key".
            If String.IsNullOrEmpty(rein) Or String.IsNullOrEmpty(delim) Then Return rein
            idx = rein.IndexOf(delim)
            If idx < 0 Then Return rein

            Return (rein.Substring(0, idx)).Trim

        End Function

        Public Shared Function CopyFromDelim(ByVal rein As String, delim As String) As String
            Dim idx As Integer

            ' Returns the trimmed text after the first delim, and "" when either argument is empty
            ' or delim is absent: "key = v" with "=" gives "v".
            If String.IsNullOrEmpty(rein) Or String.IsNullOrEmpty(delim) Then Return ""
            idx = rein.IndexOf(delim)
            If idx = -1 Or idx + 1 > rein.Length Then Return ""

            Return rein.Substring(idx + delim.Length).Trim

        End Function

        ''' <summary>
        ''' Returns the text from one character past the start of the last muster, which for a
        ''' one-character delimiter is everything after it: ("a\b\c.txt", "\") gives "c.txt".
        ''' Without a match, the whole string comes back.
        ''' </summary>
        Public Shared Function CopyFromRightDelim(quelle As String, muster As String) As String
            Dim pos As Integer
            pos = quelle.LastIndexOf(muster)
            If pos < 0 Then Return quelle
            Return quelle.Substring(pos + 1)
        End Function


        '18.05 - 19
        Public Shared Function CopyBraceContent(ByVal rein As String, leftBrace As String, rightBrace As String) As String
            ' The content starts one character after leftBrace's position, so braces are taken as
            ' single characters. A missing left or right brace, or an empty pair, gives "".
            ' Example: "f(x1)": idxL 1, idxR 4, Mid(rein, 2, 2) = "x1".
            Dim idxL, idxR As Integer

            idxL = ToStringNull(rein).IndexOf(leftBrace)
            If idxL < 0 Then Return ""
            idxR = rein.IndexOf(rightBrace, idxL)
            If idxR > idxL + 1 Then Return Mid(rein, idxL + 1, idxR - idxL - 1)
            Return ""
        End Function


        '26.03.15
        Public Shared Function CopyLineAt(ByVal Text As String, pos As Integer) As String
            ' Returns line pos (zero-based) of CRLF-separated text, or "" for a line number out of
            ' range.
            Dim zeilen As String()
            zeilen = Split(Text, vbCrLf)
            If pos >= 0 And pos <= zeilen.GetUpperBound(0) Then
                Return zeilen(pos)
            End If
            Return ""
        End Function

#End Region

#Region "### MOD ####"
        ''' <summary>
        ''' Cuts the first line off Block and returns it trimmed; Block keeps what follows the
        ''' two-character break. When no break is left, the rest is returned untrimmed and Block
        ''' becomes "", which ends the loops in LineCount and ToColl, so a trailing break yields no
        ''' extra empty line.
        ''' </summary>
        Private Shared Function ExtractLine(ByRef Block As String) As String
            Dim pos As Integer
            Dim Res As String

            pos = Block.IndexOf(vbNewLine)
            If pos >= 0 Then
                Res = Block.Substring(0, pos).Trim
                Block = Block.Substring(pos + 2)
            Else
                Res = Block
                Block = ""
            End If

            Return Res
        End Function




        ''' <summary>
        ''' Starts Mid at txt.Length - l to get the last l characters: ("abcdef", 2) starts at 4 and
        ''' gives "ef". An l at or above the length returns txt; zero or a negative l gives "".
        ''' </summary>
        Public Shared Function CopyFromRight(ByVal txt As String, l As Integer) As String
            If l >= txt.Length Then Return txt

            Return Mid(txt, txt.Length - l)
        End Function


        'geändert

        Public Shared Function ReplaceFirst(ByRef ziel As String, muster As String, einf As String, Optional DochAlle As Boolean = False, Optional IgnoreCase As Boolean = False) As Boolean
            ' Replaces the first match, or every match with DochAlle, and reports whether there
            ' was one; an empty muster or ziel gives False and leaves ziel alone. With IgnoreCase
            ' the search is ordinal case-insensitive and the replace-all uses CompareMethod.Text.
            ' Many helpers pass a ByVal copy and then return it.
            Dim idx As Integer
            If muster = "" Then Return False
            If ziel = "" Then Return False
            idx = ziel.IndexOf(muster, IIf(IgnoreCase, StringComparison.OrdinalIgnoreCase, StringComparison.Ordinal))
            If idx >= 0 Then
                If DochAlle Then
                    ziel = Replace(ziel, muster, einf, , , IIf(IgnoreCase, CompareMethod.Text, CompareMethod.Binary))
                Else
                    ' Remove and Insert at the same index put einf where the match began, and an
                    ' empty einf only deletes it: "a-b-c" with "-" and "+" gives "a+b-c".
                    ziel = ziel.Remove(idx, muster.Length)
                    If einf <> "" Then ziel = ziel.Insert(idx, einf)
                End If
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' rein is a ByVal copy, so the caller's string stays unchanged and the replaced text is
        ''' returned.
        ''' </summary>
        Public Shared Function ReplaceFirstRet(rein As String, muster As String, einf As String, Optional DochAlle As Boolean = False, Optional IgnoreCase As Boolean = False) As String
            ReplaceFirst(rein, muster, einf, DochAlle, IgnoreCase)
            Return rein
        End Function

        'geändert
        Public Shared Sub sprintf(ByRef ziel As String, einf As String, Optional Alle As Boolean = False)
            ' The match ignores case, so %S is filled as well as %s.
            ReplaceFirst(ziel, "%s", einf, Alle, True)
        End Sub


        ''' <summary>
        ''' Works on a copy of ziel and returns the result.
        ''' </summary>
        Public Shared Function sprintf3(ziel As String, einf As String, Optional Alle As Boolean = False) As String
            ReplaceFirst(ziel, "%s", einf, Alle, True)
            Return ziel
        End Function

        ''' <summary>
        ''' With UseProzentS each value takes the next remaining %s; otherwise values fill %1, %2
        ''' and so on in argument order, each only at its first occurrence. Example: ("%2 of %1",
        ''' False, "3", "5") gives "5 of 3".
        ''' </summary>
        Public Shared Sub sprintfEllipse(ByRef ziel As String, UseProzentS As Boolean, ParamArray einf() As String)
            Dim erg As String
            Dim idx As Integer = 1
            If UseProzentS Then
                For Each erg In einf
                    ReplaceFirst(ziel, "%s", erg.ToString, , True)
                Next
            Else
                For Each erg In einf
                    ReplaceFirst(ziel, "%" & idx, erg.ToString, , True)
                    idx += 1
                Next

            End If
        End Sub

        Public Enum EInsertPos
            Oben
            Unten
            Cursor
            Ersetzen

        End Enum

        Public Enum EAlignment
            Top
            Bottom
            Center
            Left
            Right
        End Enum

        Public Shared Sub InsertAt(ByRef Basis As String, InsertText As String, wo As EInsertPos, Optional Cursorpos As Long = 0)
            ' Cursor splits Basis with Mid. Position 0 puts the text first, and a position at or
            ' past the end appends it, because the left part then covers all of Basis and the
            ' right part is "". Example: ("abcd", "X", Cursor, 2) gives "abXcd". A value outside
            ' the four cases leaves Basis unchanged.
            Select Case wo
                Case EInsertPos.Oben : Basis = InsertText & Basis
                Case EInsertPos.Unten : Basis = Basis & InsertText
                Case EInsertPos.Ersetzen : Basis = InsertText
                Case EInsertPos.Cursor : Basis = Mid(Basis, 0, Cursorpos) & InsertText & Mid(Basis, Cursorpos)
            End Select
        End Sub

#Region " #### ZEICHEN ETC ####"

        Public Shared Function Komma2PointAll(ByVal rein As String) As String
            Return rein.Replace(",", ".")
        End Function


        Public Shared Function Point2KommaAll(ByVal rein As String) As String
            Return rein.Replace(".", ",")
        End Function

        ''' <summary>
        ''' State 0 compares trimmed text without case, State 1 trimmed text with case; any other
        ''' State gives False even for equal strings.
        ''' </summary>
        Public Shared Function Comparexx(s1 As String, s2 As String, Optional State As Integer = 0) As Boolean
            If State = 0 Then
                Return (s1.ToLower.Trim = s2.ToLower.Trim)
            ElseIf State = 1 Then
                Return (s1.Trim = s2.Trim)
            Else
                Return False
            End If
        End Function

#End Region

#Region " #### MORE ####"

        'kopiert

        Public Shared Function MidWord(ByVal rein As String, CharCount As Integer) As String
            ' Collapses runs of spaces, then adds whole words while the text so far plus the next
            ' word fits CharCount; the joining space is not counted and the result starts with a
            ' space. Example: ("one two three", 8) gives " one two", because " one twothree" (13)
            ' is too long.
            Dim tok As String
            rein = DelDoubleChar(rein, " ")
            Dim tosen As String() = Split(rein, " ")
            Dim res As String = ""
            For Each tok In tosen
                If (res & tok).Length > CharCount Then Return res
                res = res & " " & tok
            Next
            Return res
        End Function

        'geändert
        Public Shared Function ToPoint(ByVal inp As Object) As String
            ' Nothing, DBNull and "" give "0", a leading point or comma gets a 0 in front, and
            ' only the first comma becomes a point. Example: ",5" becomes "0,5" and then "0.5".
            Dim wert As String
            If ToNothing(inp) Is Nothing Then Return "0"
            wert = ToStringNull(inp)
            If wert = "" Then wert = "0"
            If Mid(wert, 0, 1) = "." Or Mid(wert, 0, 1) = "," Then wert = "0" & wert
            ReplaceFirst(wert, ",", ".")
            Return wert
        End Function

        ''' <summary>
        ''' Clears ZielColl, then adds the lines of rein in order. Lines except the last are
        ''' trimmed, inner empty lines are kept and a trailing break adds nothing. Unlike the shared
        ''' helpers, this needs a TGWString instance.
        ''' </summary>
        Public Sub ToColl(ByVal rein As String, ByRef ZielColl As Collection)
            ZielColl.Clear()
            While rein <> ""
                ZielColl.Add(ExtractLine(rein))
            End While

        End Sub


        'luxus
        '###################################################################################################################
        '### Zeichen an einer Position im String ersetzen                                                              ###
        '###################################################################################################################
        Public Shared Sub SetCharAt(ByRef ModString As String, pos As Integer, c As Char)
            ' Positions outside the string are ignored, and an equal character leaves the string
            ' as it is.
            If (pos >= ModString.Length) Then Return
            If (pos < 0) Then Return
            If ModString.Chars(pos) <> c Then
                ModString = ModString.Remove(pos, 1)
                ModString = ModString.Insert(pos, c)
            End If
        End Sub

        '18 09 09
        '###################################################################################################################
        '### kopie von Asc -   exceptionfrei  gibt -1 zurueck, wenn eingabeparameter leerer string ist
        '###################################################################################################################
        Public Shared Function Asc(ByRef rein As String) As Integer
            Try
                Return Strings.Asc(rein)
            Catch ex As Exception
                Return -1
            End Try
        End Function
        '18 09 2009
        '###################################################################################################################
        '### mod von mid, char String zurueckgibt
        '###################################################################################################################
        Public Shared Function GetCharAt(ByRef rein As String, pos As Integer) As Char
            ' Takes the one-character string from Mid and converts it to Char.
            Return Mid(rein, pos, 1)
        End Function

        ''' <summary>
        ''' Compares the first two dot-separated parts, returning 1, -1 or 0; later parts are
        ''' ignored. Each argument needs at least one dot, since element 1 is read. The parts
        ''' compare as strings, so "10.1" sorts before "9.1".
        ''' </summary>
        Public Shared Function VglNumerierung(Numer1 As String, Numer2 As String) As Integer
            Dim a1(), a2() As String
            a1 = Strings.Split(Numer1, ".")
            a2 = Strings.Split(Numer2, ".")
            If a1(0) > a2(0) Then
                Return 1
            ElseIf a1(0) < a2(0) Then
                Return -1
            ElseIf a1(1) > a2(1) Then
                Return 1
            ElseIf a1(1) < a2(1) Then
                Return -1
            Else
                Return 0
            End If
        End Function
#End Region
#End Region
#End Region


#Region "Mod String"

        ''' <summary>
        ''' Helpers that return or change a modified copy of a string: cutting, trimming, prefix and
        ''' brace removal, and character substitution.
        ''' </summary>
        Public Class TMod
            '23.05.08
            Public Shared Function Mod4CSV(rein As String) As String
                ' Double quotes become single quotes and CRLF becomes LF.
                rein = Replace(rein, """", "'")
                rein = Replace(rein, vbCrLf, vbLf)
                Return rein
            End Function

            ''' <summary>
            ''' A text shorter than CutLength is returned as it is; from that length on, the first
            ''' CutLength characters get a space and the marker. Example: ("abcdef", 6) gives
            ''' "abcdef [...]".
            ''' </summary>
            Public Shared Function ShortenText(rein As String, CutLength As Integer, Optional PunktPunkt As String = "[...]") As String
                If rein.Length < CutLength Then Return rein
                Return Mid(rein, 0, CutLength) & " " & PunktPunkt
            End Function


            '11.2008 neu von hand

            Public Shared Function CutRight(txt As String, CountCharsToCut As Integer) As String
                ' A negative count, or one larger than the text, gives ""; a count equal to the
                ' length also gives "".
                If CountCharsToCut = 0 Then Return txt
                If txt.Length < CountCharsToCut Or CountCharsToCut < 0 Then Return ""
                Return txt.Substring(0, txt.Length - CountCharsToCut)
            End Function

            ''' <summary>
            ''' Repeats the replacement until no doubled delimiter is left, so any run collapses to
            ''' one: "a    b" becomes "a b".
            ''' </summary>
            Public Shared Function DelDoubleChar(rein As String, Optional delim As String = " ") As String
                While rein.IndexOf(delim & delim) > -1
                    rein = Replace(rein, delim & delim, delim)
                End While
                Return rein
            End Function

            ''' <summary>
            ''' Removes one leading break only; KillLeading with vbNewLine removes them all.
            ''' </summary>
            Public Shared Sub KillLeadingCRLF(ByRef ModString As String)
                If ModString.StartsWith(vbNewLine) Then ModString = ModString.Substring(2)
            End Sub

            Public Shared Sub KillLeading(ByRef ModString As String, LeadingString As String)
                ' StartsWith("") is always True, so an empty prefix would never end the loop
                ' below; ("--x", "-") gives "x".
                If LeadingString = "" Then Return
                While ModString.StartsWith(LeadingString)
                    ModString = ModString.Substring(LeadingString.Length)
                End While
            End Sub
            '16.11.2007
            Public Shared Function DelAmper(txt As String, Optional Alle As Boolean = False) As String
                ' Removes the first &, or all with Alle: "&File" gives "File".
                ReplaceFirst(txt, "&", "", Alle)
                Return txt
            End Function


            ''' <summary>
            ''' Turns every Chr(160) into an ordinary space.
            ''' </summary>
            Public Shared Sub ReplSpatium(ByRef txt As String)
                ReplaceFirst(txt, Chr(160), " ", True)
            End Sub

            '16.11.2007
            Public Shared Function Trim(txt As String) As String
                ' Chr(160) is converted before trimming, so those inside the text become ordinary
                ' spaces too.
                ReplSpatium(txt)
                Return txt.Trim
            End Function


            '#### geändert ####
            Public Shared Function DelBraces(rein As String, OpenBrace As String, Optional MustEndBrace As Boolean = True) As String
                ' An open brace that CloseBraceGet doesn't know returns rein unchanged. With
                ' MustEndBrace, both ends must match before anything is removed; without it, each
                ' end is stripped on its own. Example: "(abc" with "(" and False gives "abc", but
                ' with MustEndBrace it stays "(abc".
                Dim EndBrace As String


                EndBrace = CloseBraceGet(OpenBrace)
                If EndBrace = "" Then Return rein
                If MustEndBrace Then
                    If rein.StartsWith(OpenBrace) And rein.EndsWith(EndBrace) Then
                        Return rein.Substring(OpenBrace.Length, rein.Length - OpenBrace.Length - EndBrace.Length)
                    Else
                        Return rein
                    End If
                Else
                    If rein.StartsWith(OpenBrace) Then rein = rein.Substring(OpenBrace.Length)
                    If rein.EndsWith(EndBrace) Then rein = CutRight(rein, EndBrace.Length)
                    Return rein
                End If
            End Function

            '###
            Public Shared Function CloseBraceGet(OpenBrace As String) As String
                ' Quote characters close with themselves, and the two-character =" opener, as
                ' CSV.Format4Output writes it for QuotesEqual, closes with a plain quote; anything
                ' else gives "".
                Select Case OpenBrace
                    Case "(" : Return ")"
                    Case "[" : Return "]"
                    Case "{" : Return "}"
                    Case "<" : Return ">"
                    Case "'" : Return "'"
                    Case """" : Return """"
                    Case "=""" : Return """"
                    Case Else : Return ""
                End Select
            End Function

            ''' <summary>
            ''' Umlauts become two-letter spellings, the listed punctuation and spaces become
            ''' underscores, and double quotes are removed.
            ''' </summary>
            Private Shared Sub CheckFeldNameZeichen(ByRef text As String)
                text = text.Replace("ö", "oe")
                text = text.Replace("ä", "ae")
                text = text.Replace("ü", "ue")
                text = text.Replace("Ä", "Ae")
                text = text.Replace("Ö", "Oe")
                text = text.Replace("Ü", "Ue")
                text = text.Replace("-", "_")
                text = text.Replace("+", "_")
                text = text.Replace("/", "_")
                text = text.Replace("*", "_")
                text = text.Replace(" ", "_")
                text = text.Replace(".", "_")
                text = text.Replace(ControlChars.Quote, "")
                text = text.Replace("'", "_")

            End Sub
        End Class


#End Region

#Region "BLOCK"
        '############################################################################################################################################
        '###                                                                                                                                      ###
        '###                  BLOCK                                                                                                               ###
        '###                                                                                                                                      ###
        '############################################################################################################################################
        Public Class TBlock
            '###########################################################################################################################
            '#### extract line from text without crlf ####
            '###########################################################################################################################
            Public Shared Function ExtrLine(ByRef Block As String) As String
                ' Public access to the private ExtractLine.
                Return ExtractLine(Block)
            End Function


            ''' <summary>
            ''' Counts by cutting lines off a local copy: "a" &amp; vbNewLine &amp; "b" &amp;
            ''' vbNewLine counts 2, an empty line between them counts, and "" gives 0.
            ''' </summary>
            Public Shared Function LineCount(Block As String) As Integer
                Dim zl As Integer = 0
                While Block <> ""
                    ExtractLine(Block)
                    zl += 1
                End While
                Return zl
            End Function

            ''' <summary>
            ''' With neither option the text comes back unchanged. Otherwise lines starting with
            ''' IgnoreIfStartsWith are dropped, and empty lines too with IgnoreEmptyLine. Each kept
            ''' line, the last included, ends with vbNewLine. Example: "x" &amp; vbNewLine &amp;
            ''' "#y" with "#" gives "x" &amp; vbNewLine. A line of spaces is not empty.
            ''' </summary>
            Public Shared Function DeleteLinesCmt(RohText As String, Optional IgnoreIfStartsWith As String = "", Optional IgnoreEmptyLine As Boolean = False) As String
                Dim zlz As String = ""
                If IgnoreIfStartsWith = "" And Not IgnoreEmptyLine Then Return RohText
                Dim alineArr() As String = Strings.Split(RohText, vbNewLine)
                For i As Integer = alineArr.GetLowerBound(0) To alineArr.GetUpperBound(0)
                    If alineArr(i) = "" Then
                        If Not IgnoreEmptyLine Then zlz += alineArr(i) & vbNewLine
                    Else
                        If IgnoreIfStartsWith = "" Then
                            zlz += alineArr(i) & vbNewLine
                        Else
                            If Not alineArr(i).StartsWith(IgnoreIfStartsWith) Then
                                zlz += alineArr(i) & vbNewLine
                            End If
                        End If
                    End If
                Next
                Return zlz
            End Function

            ''' <summary>
            ''' Puts vbNewLine after every element, the last included; an empty array gives "".
            ''' </summary>
            Public Shared Function FromArray(feld() As String) As String
                Dim n As Integer
                Dim zl As String = ""
                For n = LBound(feld) To UBound(feld)
                    zl += feld(n) & vbNewLine
                Next
                Return zl
            End Function

            ''' <summary>
            ''' A trailing break gives a last empty element, and "" gives one empty element, as
            ''' Strings.Split does.
            ''' </summary>
            Public Shared Function ToArray(Block As String) As String()
                Return Split(Block, vbNewLine)
            End Function

            ''' <summary>
            ''' Nothing counts as empty through ToStringNull; a string of spaces counts as filled.
            ''' </summary>
            Public Shared Function CountNonEmpty(feld() As String) As Integer
                Dim n, cnt As Integer
                cnt = 0
                For n = 0 To UBound(feld)
                    If ToStringNull(feld(n)) <> "" Then cnt += 1
                Next
                Return cnt
            End Function


            ''' <summary>
            ''' Returns the first line containing muster, or "". GrossKlein True searches with case;
            ''' by default both sides are lowered.
            ''' </summary>
            Public Shared Function GetLineByPattern(block As String, muster As String, Optional GrossKlein As Boolean = False) As String
                Dim zeile As String

                For Each zeile In ToArray(block)
                    If GrossKlein Then
                        If zeile.IndexOf(muster) > -1 Then Return zeile
                    Else
                        If zeile.ToLower.IndexOf(muster.ToLower) > -1 Then Return zeile
                    End If
                Next
                Return ""
            End Function

            ''' <summary>
            ''' WholeLine asks for a line exactly equal to muster, untrimmed; without it, any
            ''' substring of the block matches.
            ''' </summary>
            Public Shared Function Contains(block As String, muster As String, Optional GrossKlein As Boolean = False, Optional WholeLine As Boolean = False) As Boolean
                Dim lines() As String
                Dim zeile As String

                If Not GrossKlein Then
                    block = block.ToLower
                    muster = muster.ToLower
                End If
                If WholeLine Then
                    lines = ToArray(block)
                    For Each zeile In lines
                        If zeile = muster Then Return True
                    Next
                    Return False
                Else
                    Return block.Contains(muster)
                End If
            End Function

            ''' <summary>
            ''' Joins the parts into one line with no separator and appends it through AddClean.
            ''' </summary>
            Public Shared Sub AddLineAss(ByRef Block As String, ParamArray addenda() As String)
                Dim cl As String
                Dim zline As String = ""

                For Each cl In addenda
                    zline += cl
                Next

                AddClean(Block, zline)
            End Sub

            ''' <summary>
            ''' A break is added to both texts when missing, so lines never run together: Block "a"
            ''' plus "b" gives "a" &amp; vbNewLine &amp; "b" &amp; vbNewLine. An empty newBlock only
            ''' adds the missing break to Block.
            ''' </summary>
            Public Shared Sub AddClean(ByRef Block As String, ByVal newBlock As String)
                AddCrLfIf(Block)
                AddCrLfIf(newBlock)
                If Block = "" Then
                    Block = newBlock

                Else
                    Block += newBlock
                End If
            End Sub
            'gibt nix her, status unklar ...
            Public Shared Function TestAdd(bl As String, neu As String) As String
                ' Works on the ByVal copy bl and shows it in brackets through DoMsg; the result is
                ' always "".
                AddLineAss(bl, "Text_1" & vbNewLine & "Text_2" & vbNewLine)

                DoMsg("[" & bl & "]", "", MessageBoxButtons.OK, MessageBoxIcon.None, True, True)
                Return ""
            End Function

            ''' <summary>
            ''' Leaves "" as "", so blocks that hold lines end with a break and an empty block stays
            ''' empty.
            ''' </summary>
            Public Shared Sub AddCrLfIf(ByRef Block As String)
                If Block <> "" Then
                    If Not Block.EndsWith(vbNewLine) Then
                        Block += vbNewLine
                    End If
                End If
            End Sub


            '11/06/14 updated

            Public Shared Sub ReplaceLine(ByRef Block As String, Suchmuster As String, ReplaceText As String, Optional ReplaceAll As Boolean = False)
                Dim itp As Integer
                ' Each line containing Suchmuster (case-insensitive) is replaced as a whole, only
                ' the first such line unless ReplaceAll; a non-empty result ends with a break.
                ' Example: lines "a=1", "b=2" with "B=" and "b=3" give "a=1", "b=3".
                Dim lines() As String = Strings.Split(Block, vbNewLine)
                Block = ""
                For itp = lines.GetLowerBound(0) To lines.GetUpperBound(0)
                    If lines(itp).IndexOf(Suchmuster, StringComparison.OrdinalIgnoreCase) >= 0 Then
                        lines(itp) = ReplaceText
                        If Not ReplaceAll Then Exit For
                    End If
                Next
                Block = Join(lines, vbNewLine)
                AddCrLfIf(Block)
            End Sub


            ''' <summary>
            ''' Both texts are line-terminated first, so the insertion point is always the start of
            ''' a line.
            ''' </summary>
            Public Shared Sub InsertLinePos(ByRef Block As String, newBlock As String, pos As Integer, Optional Davor As Boolean = True)
                Dim stel As Integer
                AddCrLfIf(newBlock)
                AddCrLfIf(Block)
                If Davor Then
                    ' The last break lying wholly before pos ends the previous line, and inserting
                    ' 2 past it goes before pos's line. With no such break, the text goes to the
                    ' front. Example: lines "a", "bc" with pos 4 (the c): the break at 1 gives
                    ' insertion at 3, before "bc".
                    stel = SearchFromRight(Block, vbNewLine, pos)
                    If stel = -1 Then
                        Block = newBlock & Block
                    Else
                        InsertAt(Block, newBlock, EInsertPos.Cursor, stel + 2)
                    End If
                Else
                    ' The first break at or after pos ends pos's line, so inserting 2 past it goes
                    ' after that line; in the example above, 5 + 2 = 7, the end.
                    stel = Block.IndexOf(vbNewLine, pos)
                    InsertAt(Block, newBlock, EInsertPos.Cursor, stel + 2)
                End If
            End Sub

            ''' <summary>
            ''' Inserts at the line of the first case-sensitive match; without a match, Block stays
            ''' unchanged.
            ''' </summary>
            Public Shared Sub BlkInsertLine(ByRef Block As String, newBlock As String, Suchmuster As String, Optional Davor As Boolean = True)
                Dim stel As Integer
                stel = Block.IndexOf(Suchmuster)
                If stel < 0 Then Exit Sub
                InsertLinePos(Block, newBlock, stel, Davor)
            End Sub


            ''' <summary>
            ''' Case-insensitive: before the line of the first match, or after the line of the last
            ''' match. Without a match the lines are appended, unlike BlkInsertLine.
            ''' </summary>
            Public Shared Sub BlkInsertAtSubBlock(ByRef Block As String, newBlock As String, Suchmuster As String, Optional Davor As Boolean = True)
                Dim stel As Integer

                If Davor Then
                    stel = Block.IndexOf(Suchmuster, StringComparison.OrdinalIgnoreCase)
                Else
                    stel = Block.LastIndexOf(Suchmuster, StringComparison.OrdinalIgnoreCase)
                End If

                If stel < 0 Then
                    AddClean(Block, newBlock)
                Else
                    InsertLinePos(Block, newBlock, stel, Davor)
                End If
            End Sub

            ''' <summary>
            ''' Gathers every line containing Suchmuster (case-sensitive), in order, each ending
            ''' with a break; Block is only read.
            ''' </summary>
            Public Shared Function GetSubBlock(ByRef Block As String, Suchmuster As String) As String
                Dim lines() As String = ToArray(Block)
                Dim bl As String = ""

                For Each line As String In lines
                    If IndexOf(line, Suchmuster) > -1 Then
                        AddClean(bl, line)
                    End If
                Next
                Return bl
            End Function

            ''' <summary>
            ''' The break is searched together with the pattern, so mid-line matches are skipped.
            ''' Example: "x" &amp; vbNewLine &amp; "key=1" with "key" finds 1 and returns 3.
            ''' </summary>
            Public Shared Function FindLineBegin(Block As String, Suchmuster As String) As Integer
                Dim begin As Integer
                If Block.StartsWith(Suchmuster) Then Return 0
                begin = Block.IndexOf(vbNewLine & Suchmuster)
                If begin < 0 Then Return -1
                Return begin + 2
            End Function
        End Class


#End Region

#Region "ARRAY"


        ''' <summary>
        ''' Helpers for one-dimensional string arrays; growing uses ReDim Preserve, which copies the
        ''' array each time.
        ''' </summary>
        Public Class TArray
            '18.05.04 nicht getestet aber unkritisch
            Public Shared Sub Add(ByRef ziel As String(), newValue As String)
                ' An array emptied by Clear (upper bound -1) becomes a one-element array.
                Dim ub As Long
                ub = ziel.GetUpperBound(0)
                ReDim Preserve ziel(ub + 1)
                ziel(ub + 1) = newValue
            End Sub


            ''' <summary>
            ''' Grows Links by one element per value of Rechts; an empty Rechts changes nothing.
            ''' </summary>
            Public Shared Sub Merge(ByRef Links As String(), Rechts As String())
                Dim ziell As Long, n As Integer
                ziell = Links.GetUpperBound(0)
                For n = 0 To Rechts.GetUpperBound(0)
                    ReDim Preserve Links(ziell + 1 + n)
                    Links(ziell + 1 + n) = Rechts(n)
                Next
            End Sub

            ''' <summary>
            ''' Puts Delim after every value, the last included, with Nothing and DBNull as "": {1,
            ''' "a"} gives "1;a;".
            ''' </summary>
            Public Shared Function GWJoin(Werte() As Object, Optional Delim As String = ";") As String
                Dim es As Object
                GWJoin = ""
                For Each es In Werte
                    GWJoin = GWJoin & ToStringNull(es) & Delim
                Next
            End Function



            '18.05.04 nicht getestet aber unkritisch
            Public Shared Function GWSplit(String2Split As String, Optional Delim As String = ";", Optional KillEmptyAll As Boolean = True, Optional KillEmptyLastOnly As Boolean = False) As String()
                ' Only empty elements at the end are removed; inner ones stay. KillEmptyLastOnly
                ' drops one, KillEmptyAll (the default) drops all of them. Example: "a;b;;" gives
                ' {"a", "b"}, while "a;;b" keeps its middle "".
                Dim feld() As String = Strings.Split(String2Split, Delim)
                Dim n As Integer
                Dim pat As Short
                If feld.Count = 0 Then Return feld
                If KillEmptyLastOnly Then
                    If feld(feld.GetUpperBound(0)) = "" Then
                        ReDim Preserve feld(feld.GetUpperBound(0) - 1)
                    End If
                End If
                If KillEmptyAll Then
                    n = feld.Count
                    ' When every element is empty, the loop ends with pat at -1 and ReDim leaves a
                    ' zero-length array, so "" gives no elements.
                    For pat = feld.Count - 1 To 0 Step -1
                        If feld(pat) <> "" Then Exit For
                    Next pat
                    If pat < n - 1 Then
                        ReDim Preserve feld(pat)
                    End If
                End If
                Return feld
            End Function

            ''' <summary>
            ''' Clears the list and adds the elements in order, Nothing becoming "".
            ''' </summary>
            Public Shared Sub ToLoS(Arr As String(), ByRef LoS As System.Collections.Generic.List(Of String))

                Dim zl As Integer
                LoS.Clear()
                For zl = Arr.GetLowerBound(0) To Arr.GetUpperBound(0)
                    LoS.Add(ToStringNull(Arr(zl)))
                Next

            End Sub


            '18.05.04 nicht getestet aber unkritisch
            Public Shared Sub Clear(ByRef ziel As String())
                ' Leaves a zero-length array rather than Nothing, so GetUpperBound and Add still
                ' work on it.
                ReDim ziel(-1)
            End Sub
            '14.02.06

            Public Shared Function Str2Int(StringArray As String(), Optional init As Integer = 0) As Integer()
                ' Returns an array of the same length, each element from ToIntNull with init as
                ' second argument.
                Dim n As Integer
                Dim zltoks(UBound(StringArray)) As Integer
                For n = 0 To UBound(StringArray)
                    zltoks(n) = ToIntNull(StringArray(n), init)
                Next
                Return zltoks
            End Function


        End Class
#End Region


#Region "HTML-TAGS"

        ''' <summary>
        ''' Pulls text out of tag-marked input, from a string or from a TextReader; the reader
        ''' methods consume input, so their order of calls decides what is read next.
        ''' </summary>
        Public Class TTag


            '18.02.2014
            Public Shared Function TagGetTaggedText2(ByRef text As System.IO.TextReader, StartTag As String, EndTag As String, ByRef AktuelleZeile As String) As String

                ' Reads trimmed lines until one holds StartTag, joins lines without separators
                ' until one holds EndTag, converts the result with HTML.ToTextAll and strips all
                ' tags. AktuelleZeile is ByRef, is searched first, and on return holds the last
                ' line read, so the next call resumes there.
                Dim txt As String
                Do Until AktuelleZeile.IndexOf(StartTag) >= 0
                    AktuelleZeile = text.ReadLine.Trim
                Loop

                ' Start and end on one line: the whole line is converted, so text outside the tag
                ' pair on that line stays.
                If AktuelleZeile.IndexOf(EndTag, AktuelleZeile.IndexOf(StartTag)) > -1 Then Return TagKillAllTags(HTML.ToTextAll(AktuelleZeile))

                txt = AktuelleZeile
                ' Only each newly read line is tested for EndTag, not the joined text.
                Do Until AktuelleZeile.IndexOf(EndTag) >= 0
                    AktuelleZeile = text.ReadLine.Trim
                    txt = txt & AktuelleZeile
                Loop
                Return TagKillAllTags(HTML.ToTextAll(txt)).Trim

            End Function

            '07.01.05
            Public Shared Function TagGetTaggedText(ByRef text As System.IO.TextReader, StartTag As String, EndTag As String, ByRef AktuelleZeile As String) As String
                ' Returns the raw content from the > that closes the start tag, so StartTag may
                ' stop before the attributes; tags inside are kept. Example: "<td class=x>42</td>"
                ' with "<td" and "</td>" gives "42".
                Dim txt As String
                Dim idx As Integer
                idx = AktuelleZeile.IndexOf(StartTag)
                Do While idx < 0
                    AktuelleZeile = text.ReadLine.Trim
                    idx = AktuelleZeile.IndexOf(StartTag)
                Loop
                ' If the start tag's > is on a later line, IndexOf gives -1 and idx becomes 0.
                idx = AktuelleZeile.IndexOf(">", idx) + 1
                'Ende Tag in der gleichen Zeile 
                If AktuelleZeile.IndexOf(EndTag, idx) > -1 Then
                    Return AktuelleZeile.Substring(idx, AktuelleZeile.IndexOf(EndTag, idx) - idx)
                End If

                ' When the end tag is on a later line, the text after the start tag and the
                ' trimmed lines that follow are joined up to the end tag.
                txt = AktuelleZeile.Substring(idx)
                While txt.IndexOf(EndTag) < 0
                    AktuelleZeile = text.ReadLine.Trim
                    txt &= AktuelleZeile
                End While
                Return txt.Substring(0, txt.IndexOf(EndTag))

            End Function

            '18.05.04
            Public Shared Function TagKillAllTags(text As String) As String
                ' Removes each <...> from left to right and trims: "a<b>c</b>" gives "ac".
                Dim idxl, idxr As Integer
                idxl = text.IndexOf("<")
                Do While idxl > -1
                    idxr = text.IndexOf(">", idxl + 1)
                    ' A < with no > after it makes the whole result "".
                    If idxr < 0 Then Return ""
                    text = text.Remove(idxl, idxr - idxl + 1)
                    idxl = text.IndexOf("<")
                Loop
                Return text.Trim
            End Function

            '18.09.2004
            Public Shared Function TagGetText(ByRef text As System.IO.TextReader, Optional OpenBrace As String = "<", Optional CloseBrace As String = ">") As String
                ' Skips past the next CloseBrace and reads up to the next OpenBrace, repeating
                ' until some text is found or input ends; text before the first tag is skipped.
                ' Example: on "<p><b>Hi</b>", it skips "<p>", finds nothing before "<b>", skips
                ' that and returns "Hi".
                TagGetText = ""
                While TagGetText = "" And text.Peek > -1
                    TagSkipTag(text, CloseBrace)
                    TagGetText = TagGetTextHere(text, OpenBrace)
                End While
            End Function

            '15.01.2008
            Public Shared Function TagGetTextHere(ByRef text As System.IO.TextReader, Optional OpenBrace As String = "<") As String
                ' Skips whitespace and reads up to OpenBrace, which stays unread for the next
                ' call; starting on OpenBrace gives "". Trailing spaces before the brace are kept.
                ' The peeked character is compared with OpenBrace as a whole, so only a
                ' one-character OpenBrace can match.
                TagGetTextHere = ""
                TagSkipWS(text)
                If text.Peek < 0 Then Return ""
                If Convert.ToChar(text.Peek) = OpenBrace Then Return ""
                While text.Peek > -1 AndAlso Convert.ToChar(text.Peek) <> OpenBrace
                    TagGetTextHere = TagGetTextHere & Convert.ToChar(text.Read)
                End While
            End Function
            '12.04.2009
            Public Shared Function TagGetTextHere(ByRef text As String, Optional OpenBrace As String = "<") As String
                ' Trims text, in the caller's variable too since it is ByRef, and returns what
                ' precedes the first OpenBrace, or all of it; nothing else is removed.
                Dim pos As Integer

                text = text.Trim()
                pos = text.IndexOf(OpenBrace)
                If pos < 0 Then Return text
                Return text.Substring(0, pos)
            End Function

            '26.06.08

            Public Shared Sub TagSkipTag(ByRef text As String, Optional CloseBrace As String = ">")
                ' Drops everything through the first CloseBrace; without one, the text is
                ' unchanged.
                Dim pos As Integer
                pos = text.IndexOf(CloseBrace)


                If pos > -1 Then
                    If pos = text.Length - 1 Then
                        text = ""
                    Else
                        text = text.Substring(pos + 1)
                    End If
                End If
            End Sub

            Public Shared Sub TagSkipTag(ByRef text As System.IO.TextReader, Optional CloseBrace As String = ">")
                ' Reads through the next CloseBrace, which is consumed too; at end of input the
                ' last Read just returns -1.
                While text.Peek > -1 AndAlso Convert.ToChar(text.Peek) <> CloseBrace
                    text.Read()
                End While
                text.Read()
            End Sub

            Public Shared Sub TagSkipWS(ByRef text As System.IO.TextReader)
                ' TagIsWhiteSpace counts -1, the end of input, as whitespace, so Peek > -1 is
                ' needed to end the loop.
                While TagIsWhiteSpace(text.Peek) And text.Peek > -1
                    text.Read()
                End While
            End Sub

            Public Shared Function TagIsWhiteSpace(keycode As Integer) As Boolean
                ' Codes below 33 are the space and the ASCII control characters, plus -1 from Peek
                ' at end of input.
                Return (keycode < 33)
            End Function
            '07.11.2005

            Public Shared Function TagSet(TagName As String, Wert As String, Optional WithCrLf As Boolean = False, Optional NoTagIfEmpty As Boolean = False) As String
                ' NoTagIfEmpty gives "" for an empty value instead of an empty element such as
                ' "<n></n>".
                If NoTagIfEmpty Then
                    If Wert = "" Then Return ""
                End If
                ' Only the value is escaped; TagName is inserted as it is. Example:
                ' TagSet("n", "a<b") gives "<n>a&lt;b</n>".
                Return "<" & TagName & ">" & HTML.XMLCtrlChar(Wert) & "</" & TagName & ">" & IIf(WithCrLf, vbNewLine, "")
            End Function

        End Class
#End Region
#Region "KOMMATA"


        '######## geändert ########
        Public Class CSV

            ''' <summary>
            ''' How Format4Output wraps a field: bare, in double quotes, or as ="...".
            ''' </summary>
            Public Enum ECSVType
                Naked = 0
                Quotes = 1
                QuotesEqual = 2
            End Enum
            '16.11.2005

            Public Shared Function Format4Output(rein As String, Art As ECSVType, Optional DeleteQuotes As Boolean = True, Optional UseEqual As Boolean = False) As String
                ' An empty value gives "" when Naked, otherwise two quote marks, QuotesEqual
                ' included, without the =.
                If rein = "" Then
                    If Art = ECSVType.Naked Then
                        Return ""
                    Else
                        Return """"""
                    End If
                End If
                ' Inner quotes are removed, or, with DeleteQuotes False, doubled as CSV quoting
                ' expects: say "hi" with Quotes gives "say ""hi""".
                If DeleteQuotes Then
                    ReplaceFirst(rein, """", "", True)
                Else
                    ReplaceFirst(rein, """", """""", True)
                End If

                Select Case Art
                    Case ECSVType.Quotes : Return """" & rein & """"
                    Case ECSVType.QuotesEqual
                        Return "=""" & rein & """"
                    Case Else : Return rein
                End Select

            End Function


            Public Shared Function Token4Output(rein As String, Art As ECSVType, Optional DeleteQuotes As Boolean = False) As String
                ' Adds the ; separator; its DeleteQuotes default is False, so quotes are doubled
                ' here where Format4Output would remove them.
                Return Format4Output(rein, Art, DeleteQuotes) & ";"

            End Function

        End Class
#End Region

#Region "HTML"


        Public Class HTML

            Public Shared Function XMLCtrlChar(rein As String) As String
                ' The five entities are decoded first, "&amp;" last, so text that is already
                ' escaped comes out escaped exactly once: "&amp;" stays "&amp;" and does not
                ' become "&amp;amp;", and "&amp;lt;" stays "&amp;lt;".
                ReplaceFirst(rein, "&lt;", "<", True)
                ReplaceFirst(rein, "&gt;", ">", True)
                ReplaceFirst(rein, "&quot;", """", True)
                ReplaceFirst(rein, "&apos;", "'", True)
                ReplaceFirst(rein, "&amp;", "&", True)

                ' "&" has to be encoded before the other four characters, or the "&" inside
                ' the new "&lt;", "&gt;" and so on would be encoded a second time.
                ReplaceFirst(rein, "&", "&amp;", True)
                ReplaceFirst(rein, "<", "&lt;", True)
                ReplaceFirst(rein, ">", "&gt;", True)
                ReplaceFirst(rein, """", "&quot;", True)
                ReplaceFirst(rein, "'", "&apos;", True)
                Return rein
            End Function
            '19.06.06

            Public Shared Function HTMLUmlaute(rein As String) As String
                ' Encodes umlauts and ß as named entities; & and all other characters stay as they
                ' are.
                rein = rein.Replace("Ä", "&Auml;")
                rein = rein.Replace("Ö", "&Ouml;")
                rein = rein.Replace("Ü", "&Uuml;")
                rein = rein.Replace("ä", "&auml;")
                rein = rein.Replace("ö", "&ouml;")
                rein = rein.Replace("ü", "&uuml;")
                rein = rein.Replace("ß", "&szlig;")
                Return rein
            End Function

            '11.05.04
            Public Shared Function HTMLUmlaute2Text(rein As String) As String
                rein = rein.Replace("&Auml;", "Ä")
                rein = rein.Replace("&Ouml;", "Ö")
                rein = rein.Replace("&Uuml;", "Ü")

                rein = rein.Replace("&auml;", "ä")
                rein = rein.Replace("&ouml;", "ö")
                rein = rein.Replace("&uuml;", "ü")
                rein = rein.Replace("&szlig;", "ß")
                rein = rein.Replace("&nbsp;", " ")
                rein = rein.Replace("&#38;", "&")
                ' The "&" forms are decoded after the letter entities, so "&amp;auml;" is
                ' decoded only one level, to "&auml;". "&lt;", "&gt;" and "&quot;" are not
                ' decoded here.
                rein = rein.Replace("&amp;", "&")


                rein = rein.Replace("&#8364;", "€")
                rein = rein.Replace("&euro;", "€")
                rein = rein.Replace("&#8217;", "'")
                rein = rein.Replace("&#8211;", "-")
                rein = rein.Replace("&#172;", "¬")
                rein = rein.Replace("&not;", "¬")

                Return rein
            End Function
            '05.05.2014
            Public Shared Function ToTextAll(rein As String) As String
                ' Source line breaks are removed first, so only <br> forms become breaks in the
                ' result: "a<br>b" & vbNewLine & "c" gives "a" & vbNewLine & "bc". Entities are
                ' decoded afterwards.
                HTMLDelCrLf(rein)
                rein = HTMLSubstBR(rein)
                rein = HTMLUmlaute2Text(rein)
                rein = rein.Trim
                Return rein
            End Function

            Public Sub HTMLDelBR(ByRef txt As String)
                ' Removes the three <br> forms outright; unlike HTMLSubstBR this is an instance
                ' member.
                txt = txt.Replace("<br>", "")
                txt = txt.Replace("<br/>", "")
                txt = txt.Replace("<br />", "")
            End Sub

            Public Shared Function HTMLSubstBR(rein As String) As String
                ' <br>-Tags werden durch Zeilenumbrueche ersetzt
                rein = rein.Replace("<br>", vbNewLine)           'crlf
                rein = rein.Replace("<br/>", vbNewLine)          'crlf
                rein = rein.Replace("<br />", vbNewLine)         'crlf
                Return rein
            End Function


            Public Shared Sub HTMLDelCrLf(ByRef txt As String)
                ' A break followed by a space collapses into that space; other breaks vanish: "a"
                ' & vbNewLine & " b" & vbNewLine & "c" gives "a bc".
                txt = txt.Replace(vbNewLine & " ", " ")          'crlf-space
                txt = txt.Replace(vbCr & " ", " ")               'cr space 
                txt = txt.Replace(vbLf & " ", " ")               'lf space
                txt = txt.Replace(vbLf, "")                      'lf
                txt = txt.Replace(vbCr, "")                      'cr
            End Sub
        End Class
#End Region

#Region "TOKEN"
        Public Class TToken
            '01.06.04

            Public Shared Function GetAtNr(rein As String, delim As String, pos As Integer) As String
                ' A string without delim is one token, found only at pos 0. Otherwise the token is
                ' returned untrimmed, or "" when pos is out of range: ("a;b;c", ";", 1) gives "b".
                Dim x As String()
                If Not rein.Contains(delim) Then Return IIf(pos = 0, rein, "")

                If pos < 0 Then Return ""
                x = Split(rein, delim)
                If pos >= x.Length Then Return ""
                Return x(pos)
            End Function

            Public Shared Function GetPos(rein As String, muster As String, delim As String) As Integer
                Dim x As String()
                Dim n As Integer
                ' Tokens are trimmed before an exact comparison: ("a; b ;c", "b", ";") gives 1.
                If rein.Contains(muster) Then
                    x = Split(rein, delim)
                    For n = 0 To x.Length - 1
                        If x(n).Trim = muster Then Return n
                    Next
                End If
                Return -1
            End Function

            Public Shared Function ReplaceAtNr(ByRef RefStr As String, NewText As String, delim As String, n As Integer) As Boolean
                ' An out-of-range n gives False and leaves RefStr unchanged; ("a;b;c", "x", ";",
                ' 1) makes "a;x;c".
                Dim Tokens() As String = Split(RefStr, delim)
                If n >= 0 And n < Tokens.Length Then
                    Tokens(n) = NewText
                    RefStr = Join(Tokens, delim)
                    Return True
                Else
                    Return False
                End If
            End Function

            Public Shared Function Count(rein As String, delim As String) As Integer
                Dim tosen As String()
                ' A blank string has 0 tokens; otherwise empty pieces count too, so "a;b;" has 3.
                rein = rein.Trim
                If rein = "" Then Return 0
                tosen = Split(rein, delim)
                Return tosen.GetUpperBound(0) + 1
            End Function


            Public Shared Function Contains(TokenString As String, delim As String, Muster As String) As Boolean
                Dim tosen As String()
                ' Tokens are trimmed through TToken.Trim and compared exactly with case: ("a ; b",
                ' ";", "b") is True, ("ab;c", ";", "b") is False.
                TokenString = TokenString.Trim
                If TokenString = "" Then Return False
                TokenString = Trim(TokenString, delim)
                tosen = Split(TokenString, delim)
                Return tosen.Contains(Muster)
            End Function

            Public Shared Function CutLeft(ByRef Block As String, Optional Delim As String = ";") As String

                Dim pos As Integer
                Dim Res As String

                ' Returns the first token trimmed and leaves the rest after the delimiter in
                ' Block: "a ;b;c" returns "a" and leaves "b;c". Without a delimiter, the whole
                ' text is returned untrimmed and Block becomes "".
                pos = Block.IndexOf(Delim)
                If pos >= 0 Then
                    Res = Block.Substring(0, pos).Trim
                    Block = Block.Substring(pos + Delim.Length)
                Else
                    Res = Block
                    Block = ""
                End If

                Return Res

            End Function


            '01.04.2014
            Public Shared Function CutByContent(ByRef Block As String, Wert As String, Optional Delim As String = ";") As Boolean
                Dim pos As Integer

                ' A list that is just Wert becomes "". Otherwise the first "Wert;" is cut out,
                ' failing that a trailing ";Wert". Examples: "a;b;c" without "b" gives "a;c";
                ' "a;b" without "b" gives "a".
                If Block = "" Then Return False
                If Wert = "" Then Return False

                If Block = Wert Then
                    Block = ""
                    Return True
                End If
                pos = Block.IndexOf(Wert & Delim)
                If pos >= 0 Then
                    Block = Mid(Block, 0, pos) & Mid(Block, pos + (Wert & Delim).Length)
                    Return True
                End If
                pos = Block.IndexOf(Delim & Wert)
                If pos >= 0 AndAlso Block.EndsWith(Delim & Wert) Then
                    Block = TMod.CutRight(Block, (Wert & Delim).Length)
                    Return True
                End If
                Return False

            End Function

            Public Shared Function Append(ByRef ListDelim As String, rein As String, Optional delim As String = ";", Optional EndingDelim As Boolean = False) As Integer
                ' Adds delim unless the list already ends with it, then rein, then with
                ' EndingDelim a closing delim: "a" + "b" and "a;" + "b" both give "a;b", and an
                ' empty list gives ";b".
                If CopyFromRight(ListDelim, delim.Length) <> delim Then ListDelim = ListDelim & delim
                ListDelim = ListDelim & rein
                If EndingDelim Then ListDelim = ListDelim & delim

            End Function


            Public Shared Function Trim(ArrayString As String, Optional delim As String = ";") As String
                Dim n As Integer
                ' Trims the whole string and each token, then rejoins: " a ; b " gives "a;b".
                ArrayString = ArrayString.Trim
                If ArrayString = "" Then Return ""
                Dim tok() As String = ArrayString.Split(delim)
                For n = 0 To UBound(tok)
                    tok(n) = tok(n).Trim
                Next
                Return Join(tok, delim)
            End Function

            Public Shared Function InsPos(quelle As String, pos As Integer, einf As String) As String
                ' pos equal to the length appends; a negative pos or one past the length returns
                ' quelle unchanged.
                If quelle.Length < pos Or pos < 0 Then Return quelle
                If pos = 0 Then
                    Return einf & quelle
                Else
                    Return quelle.Substring(0, pos) & einf & quelle.Substring(pos)
                End If
            End Function

            Public Shared Function Split2MaxLen(Block As String, Delim As String, maxlen As Long) As String()
                Dim ergi, n As Integer
                Dim tokens() As String
                Dim ergS() As String
                ' The third Split argument caps the number of pieces. One trailing empty token is
                ' dropped. The tokens are then packed in order into chunks, each followed by
                ' Delim, and a new chunk starts when the token plus the current chunk would reach
                ' maxlen - Delim.Length.
                tokens = Split(Block, Delim, ToIntNull(Block.Length / maxlen + 1 - 0.499999999, 0) * maxlen)
                If tokens(tokens.GetUpperBound(0)) = "" Then ReDim Preserve tokens(tokens.GetUpperBound(0) - 1)
                ergi = 0
                ReDim ergS(ergi)
                ergS(ergi) = ""
                For n = 0 To tokens.GetUpperBound(0)
                    ' Example: "aa;bb;cc", ";", maxlen 7: "aa" fits (2 < 6), "bb" fits (2 + 3 <
                    ' 6), "cc" does not (2 + 6), giving {"aa;bb;", "cc;"}.
                    If tokens(n).Length + ergS(ergi).Length < maxlen - Delim.Length Then
                        ergS(ergi) += tokens(n) & Delim
                    Else
                        ergi += 1
                        ReDim Preserve ergS(ergi)
                        ergS(ergi) = tokens(n) & Delim
                    End If
                Next

                Return ergS
            End Function

        End Class
#End Region


#Region "DIR AND FILE ETC "
        Public Class TDir

            ''' <summary>
            ''' Returns the part after the last backslash, or the whole text when there is none.
            ''' </summary>
            Public Shared Function ExtractFName(fn_FullPath As String) As String
                Dim drt As String()
                drt = Split(fn_FullPath, "\")
                Return drt(UBound(drt))
            End Function

            Public Shared Function ExtractFNamePur(fn_FullPath As String) As String
                Dim fn As String
                Dim idx As Long
                ' Cuts at the last dot: C:\x\a.b.txt gives "a.b"; a name without any dot gives "".
                fn = ExtractFName(fn_FullPath)
                idx = SearchFromRight(fn, ".")
                If idx < 0 Then Return ""
                Return Mid(fn, 0, idx)
            End Function


            '14.11.2007 aus fileext etc.
            Public Shared Sub SplitNameExt(fnFullPath As String, ByRef fnOhneExt As String, ByRef ext As String)
                Dim idx As Long
                ' A dot before the last backslash belongs to a folder, so C:\v1.2\file has no
                ' extension. Example: C:\x\a.txt (length 10, dot at 6) gives C:\x\a and the last
                ' 10 - 6 - 1 = 3 characters, "txt", without the dot.
                idx = SearchFromRight(fnFullPath, ".")
                If idx < SearchFromRight(fnFullPath, "\") Then idx = -1

                If idx < 0 Then
                    fnOhneExt = fnFullPath
                    ext = ""
                Else
                    fnOhneExt = Mid(fnFullPath, 0, idx)
                    ext = CopyFromRight(fnFullPath, fnFullPath.Length - idx - 1)

                End If


            End Sub

            Public Shared Function ExtractPath(fn As String) As String
                Dim drt As String()
                ' Blanks the last part and rejoins, so the folder keeps its trailing backslash:
                ' C:\x\a.txt gives C:\x\. Text without a backslash gives "".
                drt = Split(fn, "\")
                drt(UBound(drt)) = ""
                Return Join(drt, "\")
            End Function


            '25.05.2014
            Public Shared Function AppDir() As String
                ' The application folder, ending with a backslash.
                Return FormCheck(My.Application.Info.DirectoryPath)
            End Function
            '20.03.05
            Public Shared Function FormCheck(Path As String) As String
                ' Trims and adds a trailing backslash when missing; an empty path becomes a lone
                ' backslash, which the log Path setter tests for.
                Path = Path.Trim
                If Not Path.EndsWith("\") Then Path &= "\"
                Return Path
            End Function

            '16.10.08
            Public Shared Function Concat(dir1 As String, dir2 As String) As String
                ' Trims both parts and joins them with one backslash; only one leading backslash
                ' of dir2 is dropped. Both C:\a with b and C:\a\ with \b give C:\a\b.
                dir1 = dir1.Trim
                dir2 = dir2.Trim
                If dir1.EndsWith("\") Then
                    If dir2.StartsWith("\") Then
                        Return (dir1 & dir2.Substring(1))

                    Else
                        Return (dir1 & dir2)

                    End If

                Else
                    If dir2.StartsWith("\") Then
                        Return (dir1 & dir2)
                    Else
                        Return (dir1 & "\" & dir2)
                    End If
                End If
            End Function

            Public Shared Function Exist(DirName As String) As Boolean
                Return IO.Directory.Exists(DirName)
            End Function

            '11.09.2007
            Public Shared Function CorrPathLen(testpath As String, soll As Integer) As String
                ' Keeps the first three characters and adds "...", then a tail starting at the
                ' first backslash at or after xl - soll + 5, or at that index when there is none.
                ' Example: C:\aaaa\bbbb\cc.txt (19), soll 15: threshold 9, so backslashes at 2 and
                ' 7 are passed and 12 is taken, giving C:\...\cc.txt.
                Dim ergi As Long
                Dim xl As Long
                xl = testpath.Length

                If xl <= soll Then
                    Return testpath
                Else
                    ergi = IndexOf(testpath, "\")

                    While (ergi < xl - soll + 5) And ergi > -1
                        ergi = IndexOf(testpath, "\", ergi + 1)
                    End While

                    If ergi = -1 Then ergi = xl - soll + 5
                    Return Strings.Left(testpath, 3) & "..." & Mid(testpath, ergi)

                End If
            End Function

            '02.03.08
            Public Shared Function FileNames2LoS(Path As String, Suchmuster As String, Optional ShowExtension As Boolean = True, Optional IgnoreTmpFiles As Boolean = True, Optional ShowMsg As Boolean = False) As System.Collections.Generic.List(Of String)
                ' The list is created first, so each early exit returns it empty: a path
                ' DirectoryInfo rejects (after a warning) or a missing folder (with a message only
                ' when ShowMsg). With IgnoreTmpFiles, names containing ~ are left out.
                FileNames2LoS = New System.Collections.Generic.List(Of String)
                Path = FormCheck(Path)
                Dim di As IO.DirectoryInfo
                Try : di = New IO.DirectoryInfo(Path)
                Catch ex As Exception
                    DoMsgWarn(ex.Message, "", True, True)
                    Exit Function
                End Try

                If Not di.Exists Then
                    If ShowMsg Then
                        DoMsg(Path, Sprache.GetString("Err_DirNotFound"), MessageBoxButtons.OK, MessageBoxIcon.None, True, True)
                    End If
                    Exit Function
                Else

                    Dim fi As IO.FileInfo
                    Dim fs As String
                    Dim fia() As IO.FileInfo = di.GetFiles(Suchmuster)
                    For Each fi In fia
                        fs = fi.Name
                        If Not ShowExtension Then
                            ' The name goes through TGWFileSupp.FNKillExtension before the ~ test,
                            ' which then sees the changed name.
                            TGWFileSupp.FNKillExtension(fs)
                        End If
                        If IgnoreTmpFiles Then
                            If fs.IndexOf("~") < 0 Then FileNames2LoS.Add(fs)
                        Else
                            FileNames2LoS.Add(fs)
                        End If
                    Next
                End If
            End Function
        End Class

#End Region

    End Class


    ''' <summary>
    ''' Writes timestamped lines to a single file. Path, name parts and append mode are set first,
    ''' and SetFilename builds the name from them. The file is opened on the first activation and
    ''' stays open until Close or a new ActivateSetData.
    ''' </summary>
    Public Class TGWLogFile
        Private Extension_ As String
        Private NamensZusatz_ As String = "LogFile"
        ''' <summary>
        ''' Nothing until OpenLogFile succeeds, and again after Close; Active reads False meanwhile.
        ''' </summary>
        Private Writer As IO.StreamWriter = Nothing
        ''' <summary>
        ''' Only while this is True does setting Active True open the file; ActivateSetData sets it
        ''' back so that the new file gets opened.
        ''' </summary>
        Private FirstActivation_ As Boolean = True
        Private Active_ As Boolean = False
        Private FixedFileName_ As Boolean
        Private Append_ As Boolean
        Private KeepOpen_ As Boolean
        Private FileName_ As String
        Private PathIntern_ As String
        Private Formats As String()

        '#### new ####
        Public Sub New()
            ' An empty Path makes the setter choose a default folder; the name becomes that folder
            ' plus LogFile.log, with nothing opened yet.
            Me.Path = ""
            Me.Extension_ = ".log"
            Me.FixedFileName_ = True
            Me.Append_ = False
            Me.SetFilename()
        End Sub

        Public Property Active() As Boolean
            Get
                ' A failed open leaves Writer as Nothing, so the log reads as inactive even after
                ' activation was asked for.
                Return Me.Active_ And Not Me.Writer Is Nothing
            End Get
            Set(value As Boolean)
                ' Only the first True opens the file; after that, True and False just switch
                ' writing on and off and the writer stays open. After Close, True does not reopen,
                ' since FirstActivation_ is already False; ActivateSetData is needed.
                Me.Active_ = value
                If value Then
                    If Me.FirstActivation_ Then
                        Me.FirstActivation_ = False
                        Me.Active_ = Me.OpenLogFile
                    End If
                End If

            End Set
        End Property


        Public Function ActivateSetData(Optional Pfad As String = "", Optional FixedFileName As Boolean = True, Optional Append As Boolean = False, Optional NamensZusatz As String = "", Optional Extension As String = "") As Boolean
            ' Empty Pfad, NamensZusatz or Extension keep earlier values, while FixedFileName and
            ' Append are always taken. The name is rebuilt and the file reopened through Active,
            ' and the result says whether that worked.
            If Not Me.Writer Is Nothing Then Me.Writer.Close()
            If Pfad <> "" Then Me.Path = Pfad
            If NamensZusatz <> "" Then Me.NamensZusatz_ = NamensZusatz
            If Extension <> "" Then Me.Extension_ = Extension
            Me.FixedFileName_ = FixedFileName
            Me.Append_ = Append
            SetFilename()
            Me.FirstActivation_ = True
            Me.Active = True
            Return Me.Active
        End Function
        '01.04 2014
        Public Function ActivateSetDataReg(RegVal As Int32, Optional Pfad As String = "", Optional NamensZusatz As String = "", Optional Extension As String = "", Optional MultiInstance As Boolean = False) As Boolean
            ' 1 is a fixed name with appending, 2 a fixed name overwritten, 3 a name with the
            ' current time. MultiInstance makes any positive value 3. Other values return False
            ' and leave the log as it was.
            If MultiInstance Then If RegVal > 0 Then RegVal = 3
            Select Case RegVal
                Case 1
                    Return Me.ActivateSetData(Pfad, True, True, NamensZusatz, Extension)
                Case 2
                    Return Me.ActivateSetData(Pfad, True, False, NamensZusatz, Extension)
                Case 3
                    Return Me.ActivateSetData(Pfad, False, False, NamensZusatz, Extension)
                Case Else
                    Return False
            End Select
        End Function

        Private Sub SetFilename()
            If Me.FixedFileName_ Then
                ' The fixed form is folder + NamensZusatz_ + Extension_; otherwise the time in
                ' FORMATTIME_FN form and a hyphen come before the name part. The time is taken
                ' here, not at opening, and a Path change alone does not rebuild the name.
                Me.FileName_ = Me.PathIntern_ + Me.NamensZusatz_ & Me.Extension_
            Else
                Me.FileName_ = Me.PathIntern_ & Strings.Format(Now, FORMATTIME_FN) & "-" & Me.NamensZusatz_ & Me.Extension_
            End If
        End Sub

        Public Property Path() As String
            Get
                Return Me.PathIntern_
            End Get
            Set(ByVal value As String)
                ' An empty or missing folder falls back to the documents folder; if a fallback
                ' yields "" or a lone backslash, the next special folder is tried. The stored path
                ' always ends with a backslash.
                If value = "" Then
                    value = DirSpecial(modGWToolsSystem.ESpecialDirs.MyDocs)
                Else
                    value = TGWString.TDir.FormCheck(value)
                    Dim di As IO.DirectoryInfo = New IO.DirectoryInfo(value)
                    If Not di.Exists Then value = DirSpecial(modGWToolsSystem.ESpecialDirs.MyDocs)
                End If
                If value = "" Or value = "\" Then value = DirSpecial(modGWToolsSystem.ESpecialDirs.AllUsersProgData)
                If value = "" Or value = "\" Then value = DirSpecial(modGWToolsSystem.ESpecialDirs.LocalProgData)
                Me.PathIntern_ = TGWString.TDir.FormCheck(value)
            End Set
        End Property

        '#### new ####
        Private Function OpenLogFile() As Boolean
            Try
                ' Append_ decides between appending and overwriting. On failure, Writer is Nothing
                ' so that Active reads False, and a warning appears unless Project sends messages
                ' to the log file.
                Me.Writer = New IO.StreamWriter(Me.FileName_, Me.Append_)
                Return True
            Catch ex As Exception
                If Not (Project.Messages2LogFileOnly Or Project.Messages2LogFile) Then
                    DoMsgWarn("Access Error while opening / creating File  " + Me.FileName_, "", True, True)
                End If
                Me.Writer = Nothing
                Return False
            End Try
        End Function

        '11.11.2009
        '#### new ####
        '#### mod ####
        Public WriteOnly Property FormatStringBlock() As String
            Set(ByVal value As String)
                ' A ;-separated list of column widths for WriteN, each optionally followed by ",1"
                ' for right alignment. Val reads only the leading number, so "10;5,1" gives width
                ' 10 left-aligned, then width 5 right-aligned.
                Me.Formats = value.Split(";"c)
            End Set
        End Property

        '#### new ####
        Public ReadOnly Property Filename() As String
            Get
                Return Me.FileName_
            End Get
        End Property


        '#### new ####
        Public Sub WriteLine(ByVal Zeile As String, Optional CRBefore As Boolean = False)
            If Not Me.Active Then Exit Sub
            Try
                ' Writes "[time]  text", preceded by an empty line when CRBefore is set, and
                ' flushes at once so that the file is current while it stays open. Write errors
                ' are shown unless Project sends messages to the log file.
                Me.Writer.WriteLine(IIf(CRBefore, vbNewLine, "") + "[" & Strings.Format(Now, FORMATTIME_MS) + "]  " + Zeile)
                Me.Writer.Flush()
            Catch ex As Exception
                If (Project.Messages2LogFileOnly Or Project.Messages2LogFile) Then
                    Exit Try
                End If
                DoMsgWarn(ex.Message, "Error Writeline", True, True)
            End Try
        End Sub

        '#### new ####

        Public Sub WriteN(ParamArray x As String())
            Dim nn As Integer
            If Not Me.Active Then Exit Sub
            ' Formats must be set through FormatStringBlock first, since its length is read for
            ' each value. Values past the listed formats get a single leading space, and nothing
            ' is flushed, unlike WriteLine.
            Me.Writer.Write("[" + Strings.Format(Now, FORMATTIME_MS) + "]  ")
            For nn = 0 To x.Length - 1
                If nn < Me.Formats.Length Then
                    ' Values longer than their width are not cut, since PadLeft and PadRight never
                    ' shorten.
                    Me.Writer.Write(TGWFormat.FormatFixWidth(x(nn), "", Val(Me.Formats(nn)), " "c, Val(CopyFromDelim(Me.Formats(nn), ",")) = 1))
                Else
                    Me.Writer.Write(" " & x(nn))
                End If
            Next
            Me.Writer.WriteLine()
        End Sub

        '#### mod ####
        Public Sub Close()
            ' Closes, disposes and clears the writer so that Active reads False; it does nothing
            ' when no file is open.
            If IsNothing(Me.Writer) Then
            Else
                Me.Writer.Close()
                Me.Writer.Dispose()
                Me.Writer = Nothing
            End If
        End Sub
    End Class


    Public Class TGWFormat


#Region " #### FORMAT ####"

        Public Shared Function ToFormat(rein As Object, Optional FormatString As String = "", Optional platz As Integer = 0, Optional fillchar As String = " ", Optional AlignRight As Boolean = True) As String
            ToFormat = ""
            ' A leading ' is taken off the format and put in front of the padded result. Nothing
            ' and DBNull become "", and strings are used as they are. Example: (5, "'00", 4)
            ' formats "05", pads it to "  05" and returns "'  05".
            Dim dotcomma As Boolean = (TGWString.Mid(FormatString, 0, 1) = "'")
            If dotcomma Then FormatString = TGWString.Mid(FormatString, 1)
            If IsDBNull(rein) Then rein = ""
            If IsNothing(rein) Then rein = ""
            If TypeOf rein Is String Then
                ToFormat = CStr(rein)
            Else
                ToFormat = Format(rein, FormatString)
            End If
            If platz > 0 Then
                If AlignRight Then
                    ToFormat = ToFormat.PadLeft(platz, CChar(fillchar))
                Else
                    ToFormat = ToFormat.PadRight(platz, CChar(fillchar))
                End If
            End If
            If dotcomma Then ToFormat = "'" & ToFormat
        End Function


        Public Shared Function FormatFixWidth(rein As Object, formatstr As String, platz As Integer, Optional fillchar As String = " ", Optional AlignRight As Boolean = False) As String
            ' Strings are padded as they are, other values go through Format with formatstr first;
            ' the padding is right-aligned with PadLeft and left-aligned otherwise.
            If TypeOf rein Is String Then
                If AlignRight Then
                    Return rein.PadLeft(platz, fillchar)
                Else
                    Return rein.PadRight(platz, fillchar)
                End If
            Else
                If AlignRight Then
                    Return Format(rein, formatstr).PadLeft(platz, CChar(fillchar))
                Else
                    Return Format(rein, formatstr).PadRight(platz, CChar(fillchar))
                End If
            End If
        End Function


        Public Shared Function ToDate(rein As Object, Optional FormatString As String = "dd.MM.yyyy") As String
            ' An empty or null value gives ""; anything else goes to ToDateString with the format.
            If ToStringNull(rein) = "" Then Return ""
            Return ToDateString(rein, FormatString)

        End Function

        Public Shared Function Format(ByVal reinKeinString As Object, Optional FormatString As String = "") As String

            ' Nothing and DBNull give "", and strings come back unchanged whatever the format. A
            ' leading ' is kept as a prefix of the output, and formatting follows the current
            ' culture.
            If ToNothing(reinKeinString) Is Nothing Then Return ""

            If TypeOf reinKeinString Is String Then
                Return CType(reinKeinString, String)
            End If
            Dim dotcomma As Boolean = (TGWString.Mid(FormatString, 0, 1) = "'")
            If dotcomma Then
                Return "'" & Strings.Format(reinKeinString, TGWString.Mid(FormatString, 1))
            End If
            'geändert 16.03.2010
            Return Strings.Format(reinKeinString, FormatString)
        End Function


        Public Shared Function FromDblFormat(rein As Object, Optional FormatString As String = "", Optional DelimIsPoint As Boolean = True) As String
            ' ToDblNull gets NaN as its fallback, and NaN gives "". After formatting, every comma
            ' becomes a point (DelimIsPoint) or every point a comma, whatever the culture
            ' produced.
            Dim zl As Double = ToDblNull(rein, Double.NaN, False)
            If Double.IsNaN(zl) Then Return ""
            Dim res As String = Format(zl, FormatString)
            If DelimIsPoint Then
                res = TGWString.Komma2PointAll(res)
            Else
                res = TGWString.Point2KommaAll(res)
            End If
            Return res
        End Function

        ' luxus
        Public Shared Function FormatPoint(rein As Double, Optional FormatString As String = "") As String
            ' The invariant culture always gives a point as decimal separator: (2.5, "0.00") gives
            ' "2.50".
            Return rein.ToString(FormatString, InvC)
        End Function
#End Region


    End Class

End Module
