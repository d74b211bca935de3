Public Module GWString

    ''' <summary>
    ''' File-name stamp. It has no colons, which Windows does not allow in file names. The double
    ''' hyphen separates the date part from the time part.
    ''' </summary>
    Public Const FORMATTIME_FN As String = "yyyy-MM-dd--HH-mm-ss"
    ''' <summary>
    ''' Log line stamp with milliseconds; two spaces separate date and time.
    ''' </summary>
    Public Const FORMATTIME_MS As String = "yyyy-MM-dd  HH:mm:ss.fff"
    Public Const FORMATTIME_DATE_DE As String = "dd.MM.yyyy"
    Public Const FORMATTIME_DATE_INT As String = "yyyy-MM-dd"
    ''' <summary>
    ''' Instance members such as ToColl and HTMLDelBR are reached through this.
    ''' </summary>
    Public GWStr As New TGWString
    ''' <summary>
    ''' FormatPoint uses this so output does not depend on the user's regional settings.
    ''' </summary>
    Dim InvC As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
    ''' <summary>
    ''' One logger shared by the whole program.
    ''' </summary>
    Public LogFile As New TGWLogFile

    ''' <summary>
    ''' DBNull.Value and Nothing both become Nothing; any other value passes through.
    ''' </summary>
    Public Function ToNothing(ByVal rein As Object) As Object
        ' macht aus nothing oder dbnull nothing
        If rein Is Nothing Then Return Nothing
        If IsDBNull(rein) Then Return Nothing
        Return rein
    End Function

    ''' <summary>
    ''' DBNull, Nothing and a failing ToString all give TextWhenError.
    ''' </summary>
    Public Function ToStringNull(rein As Object, Optional TextWhenError As String = "") As String
        ' Es wird ein Dummy-String zurückgegeben, falls Textumwandung nicht möglich
        ' TextWhenError kann überschrieben werden
        If IsDBNull(rein) Then Return TextWhenError
        If IsNothing(rein) Then Return TextWhenError
        Try
            Return rein.ToString
        Catch ex As Exception
            Return TextWhenError
        End Try
    End Function
    ''' <summary>
    ''' A Nothing input fails in ToString and returns "" with WasError True. WasError is never set
    ''' back to False, so the caller must reset it.
    ''' </summary>
    Public Function ToStringNull2(rein As Object, Optional ByRef WasError As Boolean = False) As String
        ' Es wird ein Dummy-String zurückgegeben, falls Textumwandung nicht möglich, -> WasError = True

        Dim y As String

        Try
            y = rein.ToString
        Catch ex As Exception
            WasError = True
            GoTo EX
        End Try
        Return y
EX:
        Return ""
    End Function

    ''' <summary>
    ''' DBNull.ToString gives "", so DBNull returns "" here rather than TextWhenError. Nothing fails
    ''' in ToString and returns TextWhenError.
    ''' </summary>
    Public Function ToStringSecure(rein As Object, Optional TextWhenError As String = "") As String
        ' Textausgabe, wenn t nicht möglich, Tostring kann überschrieben werden, um keinen Namespace / Überschreibungsfehler auszulösen
        ' geändert als die string ausgabe möglich sein könnte. Ganz sauber wäre etwas Komplexeres, dass jedesmal tostringsecure neu fragt
        ' Ergebnis ist dann zu prüfen.

        ' möwglich, besser: EventHandler
        Try
            Return rein.ToString
        Catch ex As Exception
            Return TextWhenError
        End Try
    End Function

    Public Class TGWString

        Public Enum EInsertPos
            Oben
            Unten
            Cursor
            Ersetzen
        End Enum
        Public Class TGWBlock
            ' nur ein Test
            Dim Block As String
            Sub New(Optional ByVal InitString As String = "")
                Block = InitString
            End Sub
            Public Function GetBlock() As String
                Return Block
            End Function
        End Class

#Region "Zeug zum Übersetzen"

#End Region

#Region "Ressource lesen"
        ''' <summary>
        ''' Zch is appended whole, so it may be longer than one character. A count of 0 or less
        ''' gives "".
        ''' </summary>
        Public Shared Function RepeatChar(Zch As String, CharCount As Integer) As String
            ' Char mehrfach hintereinander [Zch] [CharCount] x - no check
            Dim y As String = ""
            For i = 1 To CharCount
                y += Zch
            Next
            Return y
        End Function

        ''' <summary>
        ''' Split at CR only; the LF that then starts every line after the first is trimmed off.
        ''' </summary>
        Public Shared Function ResTxt2Array(TextResName As String) As String()
            ' lädt eine der Textressourcen und liefert einen string() zurück. Trennung zeile für zeile
            ' von einem Feld in allen Feldnamen und Werten
            Dim restxt As Object
            restxt = My.Resources.ResourceManager.GetString(TextResName)

            If restxt Is Nothing Then Return Nothing
            Dim Lines As String() = restxt.ToString.Trim.Split(vbCr)
            For i As Integer = 0 To Lines.GetUpperBound(0)
                Lines(i) = Lines(i).Trim()
            Next
            Return Lines
        End Function

        ''' <summary>
        ''' Both lists are cleared first and always grow together, one entry each per kept line. The
        ''' split is at CR only; the LF left at the start of each line is removed by Trim.
        ''' </summary>
        Public Shared Sub ResTxt2LoS2____ALT(ByRef Spalte1 As List(Of String), Spalte2 As List(Of String), ByVal fn As String)
            ' Lädt eine Resourcen File, direkt übergeben
            ' erwartet werden Wertepaare
            '<Spaltenname>,<Spaltenwert>

            Dim x As Object = My.Resources.ResourceManager.GetString(fn)

            If x Is Nothing Then Exit Sub
            Dim LoL As String() = x.ToString.Trim.Split(vbCr)
            'Trim() hat noch ein Problem, deshalb:
            Dim zeile() As String
            Spalte1.Clear()
            Spalte2.Clear()
            For Each x In LoL
                zeile = Split(x, ",")
                ' Lines with a blank name are skipped. A line without a comma gets "" as its
                ' value.
                If zeile(0).Trim = "" Then Continue For
                Spalte1.Add(zeile(0).Trim)
                If zeile.Count > 1 Then
                    Spalte2.Add(ToStringNull(zeile(1).Trim))
                Else
                    Spalte2.Add("")
                End If

            Next
        End Sub

        ''' <summary>
        ''' A missing resource leaves both lists untouched, not cleared. Lines without a comma are
        ''' skipped. With IgnoreNumberCol every such line must have at least three fields.
        ''' </summary>
        Public Shared Sub ResTxtComma2LoS(ByVal TextResName As String, ByRef Array1 As List(Of String), ByRef Array2 As List(Of String), Optional IgnoreNumberCol As Boolean = False)
            ' liefert den Inhalt einer TextRes passenden, Format:
            '1, text
            '2, text
            ' Zeile einlesen

            ' Prototyp
            Dim hier As Object
            hier = My.Resources.ResourceManager.GetString(TextResName)
            If hier Is Nothing Then Exit Sub
            hier.trim()

            Array1.Clear()
            Array2.Clear()

            Dim BlkLines As String() = hier.ToString.Split(Chr(13))
            For Each BlkLine As String In BlkLines
                BlkLine.Trim()
                If BlkLine = "" Then Continue For
                Dim x As String() = BlkLine.Split(",")
                If x.Count > 1 Then
                    If IgnoreNumberCol Then
                        Array1.Add(x(1).Trim)
                        Array2.Add(x(2).Trim)
                    Else
                        Array1.Add(x(0).Trim)
                        Array2.Add(x(1).Trim)
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Only the first column of the "Divers" resource is returned; the values are discarded.
        ''' </summary>
        Public Shared Sub ResTxtDivers2LoS(ByRef Spalte1 As List(Of String))
            ' lädt die Diverses
            Dim Spalte2 As New List(Of String)
            ResTxt2LoS2____ALT(Spalte1, Spalte2, "Divers")
        End Sub

#End Region

#Region "Arbeiten mit Textblöcken in vbCrlf "

        ''' <summary>
        ''' With neither filter the text is returned unchanged. Otherwise every kept line gets CRLF,
        ''' so input that already ends in CRLF gains a blank line: "a\r\n" with "#" gives
        ''' "a\r\n\r\n".
        ''' </summary>
        Public Shared Function BlkDeleteLinesCmt(RohText As String, Optional IgnoreIfStartsWith As String = "", Optional IgnoreEmptyLine As Boolean = False) As String
            ' erlaubt zum Beispiel das Löschen von Blöcken mit Kommentaren = Zeilen "Rem ...." im B;ock
            ' es können auch nur Leerzeilen gelöscht werden
            ' RohText = Eingabeblock, OHNE letzte CRLF
            ' Rückgabe kein Feld
            Dim y As String = ""

            If IgnoreIfStartsWith = "" And IgnoreEmptyLine = False Then Return RohText
            ' Trennung statt Split, weil Zeilenende Info nicht verändert werden soll, wegen Blkadd

            Dim sao As String()
            sao = Split(RohText, vbCrLf)
            For i = sao.GetLowerBound(0) To sao.GetUpperBound(0)
                If sao(i) = "" Then
                    If Not (IgnoreEmptyLine) Then y = y & sao(i) & vbCrLf
                    ' Zeile ersetzen, leere beibehalten
                Else
                    ' Ignoriere auch alle kürzeren Zeilen, kann aber noch verbessert werden
                    If IgnoreIfStartsWith = "" Then
                        y = y & sao(i) & vbCrLf
                    ElseIf Not (sao(i).StartsWith(IgnoreIfStartsWith)) Then
                        y = y & sao(i) & vbCrLf
                    End If
                End If
            Next
            Return y
        End Function

        ''' <summary>
        ''' Every entry, the last one too, is followed by CRLF. An empty array gives "".
        ''' </summary>
        Public Shared Function BlkFromArray(feld As String()) As String
            ' macht aus einem Feld einen Block mit vbCrLf am Ende der array einträge

            ' Init-vars
            Dim blk As String = ""

            For i As Integer = LBound(feld) To UBound(feld)
                blk &= feld(i) & vbCrLf
            Next
            Return blk
        End Function

        ''' <summary>
        ''' With IgnoreEmptyline the block is ignored and a one-element array holding "" comes back.
        ''' Otherwise a trailing CRLF yields a trailing "" element.
        ''' </summary>
        Public Shared Function Blk2Array(ByVal Block As String, Optional IgnoreEmptyline As Boolean = False) As String()
            ' Setzt einen Block von vbcrlf getrennten Zeilen in ein Feld um
            ' Kompatibilität, nur -> trennen jede Zeile am vbcrlf ab
            ' Zeile nicht noch einmal trimmen
            If IgnoreEmptyline = True Then Return Split("") ' nur eine zurückgeben
            Return Split(Block, vbCrLf)

        End Function

        ''' <summary>
        ''' Splitting uses only the first character of delim, while Join uses all of delim, so delim
        ''' should be a single character. Blank input gives "".
        ''' </summary>
        Public Shared Function TokensTrim(ArrayString As String, Optional delim As String = ";") As String
            ' Setzt einen Block von semikolon getrennte Zeilen in ein Feld um
            ' trimmt die einzelen Einträge
            ArrayString = ArrayString.Trim
            If ArrayString = "" Then Return ""
            Dim feld As String()
            feld = ArrayString.Split(CChar(delim))
            For i As Int32 = 0 To UBound(feld)
                feld(i) = feld(i).Trim
            Next
            Return Join(feld, delim)
        End Function

        ''' <summary>
        ''' Nothing entries count as empty; whitespace-only entries count as filled.
        ''' </summary>
        Public Shared Function BlkCountNonEmpty(feld As String()) As Integer
            ' zählt alle einträge in einem array, die nicht vom Typ  "" sind
            Dim y As Integer = 0
            For i As Integer = 0 To UBound(feld)
                If ToStringNull(feld(i)) <> "" Then y += 1
            Next
            Return y
        End Function

        ''' <summary>
        ''' GrossKlein True means case-sensitive. The first matching line comes back without CRLF,
        ''' and "" when none match. An empty pattern matches the first line.
        ''' </summary>
        Public Shared Function BlkGetLineByPattern(ByVal block As String, ByVal muster As String, Optional GrossKlein As Boolean = False) As String
            ' Rückgabe Text einer Zeile aus einem Block, wenn der Suchstring im Block enthalten ist, erste gefundene Zeile
            ' muss mit IIF im lufenden prozess behandelt werden. (siehe ebelemgrdata.Daten2ZeileAddErg)

            Dim feld As String() = Blk2Array(block)

            For Each zeile As String In feld
                If GrossKlein Then
                    If zeile.IndexOf(muster) <= -1 Then Continue For
                    ' Greift, wenn passend
                    Return zeile
                Else
                    If zeile.ToLower.IndexOf(muster.ToLower) <= -1 Then Continue For
                    Return zeile
                    ' ist true
                End If
            Next
            Return "" ' nothing to find
        End Function

        Public Shared Sub BlkAddLineAss(ByRef Block As String, ParamArray addenda() As String)
            ' Fügt Text-Zeilen hinzu, bei denen die einzelnen Strings bereits mit vbcrlf abgeschlossen sind
            ' Keine Prüfung. Beispiel: BlkAddLineAss( DeppText1, Zeile_1 & vbcrlf,Zeile_2 & vbcrlf)
            Dim addtext As String = ""
            For Each x As String In addenda
                addtext &= x
            Next
            ' Text muss vbcrlf enthalten als Steuerzeichen
            BlkAddClean(Block, addtext)
        End Sub
        ''' <summary>
        ''' Both parts become CRLF-terminated before joining, so the result ends in CRLF unless both
        ''' are empty. Example: "a" and "b" give "a\r\nb\r\n".
        ''' </summary>
        Public Shared Sub BlkAddClean(ByRef Block As String, ByVal newBlock As String)
            ' Hinzufügen von Einträgen => CR LF wenn notwendig
            BlkAddCrLfIf(Block)
            BlkAddCrLfIf(newBlock)
            If Block = "" Then
                Block = newBlock
            Else
                Block &= newBlock
            End If
            Return
        End Sub
        Public Shared Function TestAdd(bl As String, neu As String) As String
            BlkAddLineAss(bl, "Text_1" & vbCrLf & "Text_2" & vbCrLf)
            DoMsg("[" & bl & "]", "", MessageBoxButtons.OK, MessageBoxIcon.None, True)
            Return ""
        End Function

        ''' <summary>
        ''' Only a non-empty block gets CRLF, and only if it does not already end in one. An empty
        ''' block stays "".
        ''' </summary>
        Public Shared Sub BlkAddCrLfIf(ByRef Block As String)
            ' Fügt CrLf hinzu, wenn kein Block vorhanden ist
            If Block <> "" Then
                If Right(Block, 2) <> vbCrLf Then Block &= vbCrLf
            End If
        End Sub

        ''' <summary>
        ''' The whole line is replaced on a match that ignores case. An empty pattern matches the
        ''' first line. A block that already ends in CRLF keeps one CRLF, because Split leaves an
        ''' empty last element that Join restores.
        ''' </summary>
        Public Shared Sub BlkReplaceLine(ByRef Block As String, ByVal Suchmuster As String,
                                   ByVal ReplaceText As String, Optional ReplaceAll As Boolean = False)
            ' Ersetzen einer Zeile
            Dim BlkFeld As String()
            BlkFeld = Split(Block, vbCrLf)
            Block = ""
            For i = BlkFeld.GetLowerBound(0) To BlkFeld.GetUpperBound(0)
                If BlkFeld(i).IndexOf(Suchmuster, StringComparison.OrdinalIgnoreCase) >= 0 Then
                    BlkFeld(i) = ReplaceText
                    If ReplaceAll = False Then Exit For
                End If
            Next
            Block = Join(BlkFeld, vbCrLf)
            BlkAddCrLfIf(Block)
        End Sub

        ''' <summary>
        ''' pos is a character index into Block. Both texts are made CRLF-terminated first, so the
        ''' insertion always falls on a line boundary. Example: Block "a\r\nbc\r\n", pos 3: before
        ''' inserts at 3 (start of "bc"), after inserts at 7 (behind "bc\r\n").
        ''' </summary>
        Public Shared Sub BlkInsertLinePos(ByRef Block As String, ByVal newBlock As String,
                                   ByVal pos As Integer, Optional ByVal Davor As Boolean = True)
            ' Einfügen eines neuen Blocks. im Originalblock vor oder nach der Zeile, die die Pos ist
            Dim gre As Integer
            BlkAddCrLfIf(newBlock)
            BlkAddCrLfIf(Block)

            If Davor Then
                ' Searches only the first pos characters, which finds the CRLF that ends the
                ' previous line. -1 means pos is in the first line.
                gre = SearchFromRight(Block, vbCrLf, pos)
                If gre = -1 Then
                    Block = newBlock & Block
                    Exit Sub
                End If
                InsertAt(Block, newBlock, EInsertPos.Cursor, gre + 2)
            Else
                ' Block ends in CRLF, so a CRLF is found for any pos inside it, and +2 lands just
                ' behind it.
                gre = Block.IndexOf(vbCrLf, pos)
                InsertAt(Block, newBlock, EInsertPos.Cursor, gre + 2)
            End If

        End Sub
        ''' <summary>
        ''' The search is case-sensitive. If the pattern is not found, Block is left unchanged,
        ''' unlike BlkInsertAtSubBlock, which appends.
        ''' </summary>
        Public Shared Sub BlkInsertLine(ByRef Block As String, ByVal newBlock As String,
                                 ByVal Suchmuster As String, Optional ByVal Davor As Boolean = True)
            ' Einfügen eines neuen Blocks. Durchsuchen eines Blocks zeilenweise nach einem Suchmuster und Einfügen 
            ' des neuen Blocks davor oder dahinter in einem neuen Block
            Dim pos As Integer = Block.IndexOf(Suchmuster)
            If pos < 0 Then Exit Sub
            BlkInsertLinePos(Block, newBlock, pos, Davor)
        End Sub

        ''' <summary>
        ''' The search ignores case. Inserting before uses the first match, inserting after uses the
        ''' last match. No match appends newBlock at the end.
        ''' </summary>
        Public Shared Sub BlkInsertAtSubBlock(ByRef Block As String, ByVal newBlock As String,
                               ByVal Suchmuster As String, Optional ByVal Davor As Boolean = True)
            ' sucht einen SubBlock im Block und fügt vor/hinter dem Block ein, wenn Suchmuster einen subblock (Mehrere Zeilen als Text) enthält
            Dim pos As Integer
            If Davor Then
                pos = Block.IndexOf(Suchmuster, StringComparison.OrdinalIgnoreCase)
            Else
                pos = Block.LastIndexOf(Suchmuster, StringComparison.OrdinalIgnoreCase)
            End If
            If pos < 0 Then
                BlkAddClean(Block, newBlock)
                Exit Sub
            End If
            BlkInsertLinePos(Block, newBlock, pos, Davor)
        End Sub

        ''' <summary>
        ''' Collects every line containing the pattern, case-sensitively, each ending in CRLF; ""
        ''' when none match. Block itself is not changed.
        ''' </summary>
        Public Shared Function BlkGetSubBlock(ByRef Block As String, ByVal Suchmuster As String) As String
            ' liest entweder einen Sub-Block oder eine Zeile aus dem Block, wenn der Suchtext ein Teil des Subblocks ist
            ' Kommentare ("!") werden als normale Zeilen genommen, nicht geprüft ob entfernt oder nicht
            Dim feld As String() = Blk2Array(Block)
            Dim Rbk As String = ""
            For Each zeile As String In feld
                If IndexOf(zeile, Suchmuster) > -1 Then
                    BlkAddClean(Rbk, zeile)
                End If
            Next
            Return Rbk
        End Function

        ''' <summary>
        ''' When found, IndexOf plus 2 is at least 2. When not found the result is 1 (-1 + 2), so a
        ''' 1 means the pattern is missing.
        ''' </summary>
        Public Shared Function BlkFindLineBegin(ByVal Block As String, ByVal Suchmuster As String) As Integer
            If Block.StartsWith(Suchmuster) Then
                Return 0
            Else
                Return Block.IndexOf(vbCrLf & Suchmuster) + 2
            End If
        End Function

        ''' <summary>
        ''' pos is a character index. An empty newBlock is inserted as one blank line.
        ''' </summary>
        Private Shared Sub BlkInsertLineIntern(ByRef Block As String, ByVal newBlock As String, ByVal pos As Integer)
            ' Einfügen eines neuen Blocks. Einfügen des Textes (Block) anhand der Zeilenpos (von 0 beginnend) 
            ' mit Fehlerkorrektur Bearbeitungsrichtung fest -> nach unten 
            ' Das nachfolgend Bearbeiten

            ' Init Index
            If newBlock = "" Then
                newBlock = vbCrLf
            Else
                BlkAddCrLfIf(newBlock)
            End If


            ' Pos am Anfang
            If pos = 0 Then
                BlkAddCrLfIf(Block)
                Block = newBlock & Block
                Exit Sub
            End If

            ' Pos am Ende 
            If pos >= Block.Length Then
                BlkAddCrLfIf(Block)
                Block &= newBlock
                Exit Sub
            End If

            ' irgendwo im Block
            Block = Block.Substring(0, pos) & newBlock & Mid(Block, pos)
            BlkAddCrLfIf(Block)

        End Sub

        Public Shared Function BlkExtrLine(ByRef Block As String) As String
            Return ExtractLine(Block)
        End Function


#End Region ' Arbeiten mit Textblöcken in vbCrlf

        '-- Arbeiten mit Geldarray
        Public Shared Sub ArrayAdd(ByRef ziel As String(), ByVal newValue As String)
            ' einfügen eines neuen Feldelements am Ende
            Dim leng As Long
            ' An empty array has upper bound -1, so the first element goes to index 0. ziel must
            ' not be Nothing.
            leng = ziel.GetUpperBound(0) ' Old Upper Bounds, index = Len
            ReDim Preserve ziel(leng + 1)
            ziel(leng + 1) = newValue
        End Sub
        Public Shared Sub ArrayMerge(ByRef Links As String(), ByVal Rechts As String())
            ' fügt ein rechtsarray in ein linksarray an
            Dim leng As Long
            leng = Links.GetUpperBound(0) ' Old Upper Bounds, index = Len
            For i As Int32 = 0 To Rechts.GetUpperBound(0)
                ReDim Preserve Links(leng + 1 + i)
                Links(leng + 1 + i) = Rechts(i)
            Next
        End Sub

        ''' <summary>
        ''' The list is cleared first. Nothing entries become "".
        ''' </summary>
        Public Shared Sub Array2LoS(ByVal Arr As String(), ByRef LoS As List(Of String))
            ' überträgt ein Feld in eine LoS-Liste, leert die Liste vorher
            LoS.Clear()
            For i As Int32 = Arr.GetLowerBound(0) To Arr.GetUpperBound(0)
                LoS.Add(ToStringNull(Arr(i)))
            Next
        End Sub

        ''' <summary>
        ''' Leaves a zero-length array, not Nothing, so ArrayAdd and ArrayMerge still work on it.
        ''' </summary>
        Public Shared Sub ArrayClear(ByRef ziel As String())
            ' löscht alle elemente, auf 0
            ReDim ziel(-1)
        End Sub
        ''' <summary>
        ''' The result has the same length as the input; an empty input gives an empty array.
        ''' </summary>
        Public Shared Function ArrayStr2Int(StringArray As String(), Optional init As Integer = 0) As Int32()
            ' verwandelt stringfeld in int-feld, angepasst mit entsprechendem Array implementiert, wenn notwendig

            Dim y As Int32
            Dim idx(UBound(StringArray)) As Int32
            For y = 0 To UBound(StringArray)
                idx(y) = ToIntNull(StringArray(y), init)
            Next
            Return (idx)

        End Function

#Region "erzeugen einer Liste of ... aus einem Block"
        Public Shared Sub LoSFromListDelim(ByVal BlockDelim As String, ByRef LoS As List(Of String), Optional ByVal Delim As String = ";")
            ' verwandelt block von semikolongetrennten Werten in eine LoS-.Liste
            Array2LoS(BlockDelim.Split(Delim), LoS)
        End Sub

#End Region

#Region "Suchbereich HTML und XML"
        ''' <summary>
        ''' AktuelleZeile is shared with the caller and must not be Nothing. On return it holds the
        ''' line containing EndTag, so the next call continues from there. Both tags must occur
        ''' before the end of the reader, since ReadLine then returns Nothing and Trim fails.
        ''' </summary>
        Public Shared Function TagGetTaggedText2(ByRef text As IO.TextReader, ByVal StartTag As String,
                                                        ByVal EndTag As String, ByRef AktuelleZeile As String) As String

            ' extrahiert eine tag mit Inhaltstext aus einen Textreader, ringt sich hierbei über mehrere Zeilen durch, bis der Tag geschlossen ist
            ' Funktioniert auch bei mehrfachem Vorkommen von StartTag
            Dim erg As String = ""

            While AktuelleZeile.IndexOf(StartTag) < 0
                AktuelleZeile = text.ReadLine.Trim()
            End While
            ' Init erfolgt, wenn Tag gefunden

            If AktuelleZeile.IndexOf(EndTag, AktuelleZeile.IndexOf(StartTag)) > -1 Then
                ' der Task ist in einer Zeile abgehandelt, nur in der ein Starttag, ein Endtag und alles dazwischen vorkommen.
                Return TagKillAllTags(HTML2TextAll(AktuelleZeile))
            End If

            ' Zeile wurde nicht durch Starttag gefunden
            ' wohl aber erst der Start und irgendwann findet dann das Ende
            erg = erg & AktuelleZeile

            While AktuelleZeile.IndexOf(EndTag) < 0
                AktuelleZeile = text.ReadLine.Trim()
                ' Lines are joined without a separator after trimming. Example: "<p>ab" and
                ' "cd</p>" give "abcd".
                erg &= AktuelleZeile
            End While

            Return TagKillAllTags(HTML2TextAll(erg)).Trim()
        End Function

        Public Shared Function TagGetTaggedText(ByRef text As IO.TextReader, ByVal StartTag As String,
                                                        ByVal EndTag As String, ByRef AktuelleZeile As String) As String

            ' liest den Tag ohne Tags, oder dazwischen, auch über mehrere Zeilen hinweg

            Dim AgTagPos As Integer = AktuelleZeile.IndexOf(StartTag)
            Dim erg As String = ""
            While AgTagPos < 0
                AktuelleZeile = text.ReadLine().Trim
                AgTagPos = AktuelleZeile.IndexOf(StartTag)
            End While

            ' Jetzt zusätzliches > suchen
            AgTagPos = AktuelleZeile.IndexOf(">", AgTagPos) + 1

            ' Zeile, in der Textanfang und Endtag gefunden sind
            If AktuelleZeile.IndexOf(EndTag, AgTagPos) > -1 Then
                Return AktuelleZeile.Substring(AgTagPos, AktuelleZeile.IndexOf(EndTag, AgTagPos) - AgTagPos)
            End If

            ' erster Teil in der ersten Zeile
            erg = AktuelleZeile.Substring(AgTagPos)
            While erg.IndexOf(EndTag) < 0
                AktuelleZeile = text.ReadLine().Trim
                erg &= AktuelleZeile
            End While
            erg = erg.Substring(0, erg.IndexOf(EndTag))
            Return erg
        End Function

        ''' <summary>
        ''' Every "&lt;...&gt;" pair is removed. A single "&lt;" without a following "&gt;" makes
        ''' the whole result "", even after earlier tags were removed. Example: "a&lt;b&gt;c" gives
        ''' "ac", "a&lt;b&gt;c&lt;d" gives "".
        ''' </summary>
        Public Shared Function TagKillAllTags(ByVal text As String) As String
            Dim BegPos As Integer = text.IndexOf("<")
            While BegPos > -1
                Dim EndPos As Integer = text.IndexOf(">", BegPos + 1)
                If EndPos < 0 Then Return ""
                ' kein gefundenes End-Tag -> nichts zurückgeben
                text = text.Remove(BegPos, EndPos - BegPos + 1) ' auch das >-Zeichen
                BegPos = text.IndexOf("<")
            End While
            Return text.Trim()
        End Function

        ''' <summary>
        ''' The first TagSkipTag drops everything up to the next CloseBrace. The loop repeats while
        ''' the result is empty, so adjacent tags such as "&lt;a&gt;&lt;b&gt;x&lt;" still give "x".
        ''' The reader is left on the next OpenBrace.
        ''' </summary>
        Public Shared Function TagGetText(ByRef text As IO.TextReader, _
                                         Optional ByVal OpenBrace As String = "<",
                                         Optional ByVal CloseBrace As String = ">") As String

            ' extrahiert den text zwischen 2 Klammern aus einem Text Reader. Ignoriert alles davor, entfernt alles, was dazwischen liegt, auch 
            ' Ausserdem bleibt der Reader (ganz links), dahinter stehen (wahrscheinlich beim nächsten öffnen Clause<)
            Dim erg As String = ""
            While erg = "" And (text.Peek > -1)
                TagSkipTag(text, CloseBrace) ' kein Extrit nötig, nur Löschen
                ' Endekriterium "" = Text ist leer oder nur noch gefundene Clauses

                erg = TagGetTextHere(text, OpenBrace)
            End While
            Return erg
        End Function

        ''' <summary>
        ''' Leading codes below 33 are skipped, but trailing whitespace is kept. OpenBrace is
        ''' compared with one character, so only single-character braces work.
        ''' </summary>
        Public Shared Function TagGetTextHere(ByRef text As IO.TextReader, _
                                            Optional ByVal OpenBrace As String = "<") As String

            ' extrahiert den text zwischen 2 Klammern aus einem Text Reader, ab aktueller Reader-Pos
            ' Position endet beim Start des öffnenden Tags, also auf der < Klammer

            Dim erg As String = ""
            TagSkipWS(text)
            If text.Peek < 0 Then Return "" ' kein text zurückgeben, wenn zu ende

            If Convert.ToChar(text.Peek) = OpenBrace Then Return ""
            While (text.Peek > -1) AndAlso (Convert.ToChar(text.Peek) <> OpenBrace)
                erg += Convert.ToChar(text.Read)
            End While
            ' bei E0F oder Clause beenden
            Return erg
        End Function

        ''' <summary>
        ''' The caller's string is trimmed in place but not shortened. The result stops before the
        ''' brace and does not include it.
        ''' </summary>
        Public Shared Function TagGetTextHere(ByRef text As String, Optional ByVal OpenBrace As String = "<") As String

            ' Spiegelfunktion zum Readertext
            ' extrahiert den text bis einschliesslich zur ersten Klammer aus einem Text, ab aktueller Reader-Pos,
            ' Position endet beim Start der  öffnenden Klammer,, also auf der < Klammer, -> Status < 0
            ' Supplement für Tag-Bearbeitung

            text = text.Trim()
            Dim posa As Int32 = text.IndexOf(OpenBrace) ' Index auf die Klammer
            If posa < 0 Then Return text
            Return text.Substring(0, posa)
        End Function

        ''' <summary>
        ''' Everything up to and including the first CloseBrace is removed. Without a CloseBrace the
        ''' text is left unchanged.
        ''' </summary>
        Public Shared Sub TagSkipTag(ByRef text As String, Optional ByVal CloseBrace As String = ">")
            ' entfernt einen Tag aus einen eindimensionalen Text
            ' zur Funktion TagSkipTag kann analog Readertext einfach als Text eingelesen werden,
            ' führende und nachfolgende Tags aufgerufen, dann Reader wieder zugewiesen und geschlossen werden
            Dim pos As Int32 = text.IndexOf(CloseBrace)
            If pos > -1 Then
                If pos = text.Length - 1 Then text = "" : Exit Sub
                text = text.Substring(pos + 1)
            End If
        End Sub

        ''' <summary>
        ''' Consumes up to and including CloseBrace. At the end of the stream the final Read just
        ''' returns -1.
        ''' </summary>
        Public Shared Sub TagSkipTag(ByRef text As IO.TextReader, _
                                         Optional ByVal CloseBrace As String = ">")

            ' entfernt einen Tag aus einen Text Reader
            ' setzt Position hinter Tag-Abschluss
            While (text.Peek > -1) AndAlso (Convert.ToChar(text.Peek) <> CloseBrace)
                text.Read()
            End While
            text.Read()

        End Sub

        ''' <summary>
        ''' -1 (end of stream) is also below 33. Without the Peek &gt; -1 test the loop would keep
        ''' reading at the end and never stop.
        ''' </summary>
        Public Shared Sub TagSkipWS(ByRef text As IO.TextReader)
            ' vom aktuellen Reader vorne alles überlesen, evtl. muss es zum passenden Tag wiederholt werden

            While TagIsWhiteSpace(text.Peek) And (text.Peek > -1)
                text.Read()
            End While
        End Sub

        ''' <summary>
        ''' Every code below 33 counts, including -1 for end of stream. 160 (no-break space) returns
        ''' False.
        ''' </summary>
        Public Shared Function TagIsWhiteSpace(ByVal keycode As Integer) As Boolean
            ' testet auf Whitespace, bis Spool (<33,0..13, auch 160 als Zahl), keine Kollision Buchstabe und spool möglich
            Return keycode < 33

        End Function

        ''' <summary>
        ''' Zero-based Mid: "ab\r\ncd" returns "ab" and leaves "cd". Without CRLF everything is
        ''' returned and rein becomes "".
        ''' </summary>
        Public Shared Function GetDel1stLine(ByRef rein As String) As String
            ' Zurückgabe der 1. Zeile aus einem String, Inputstring wird um diese gekürzt, keine Trimmung
            Dim x As Int32 = IndexOf(rein, vbCrLf)
            If x >= 0 Then
                GetDel1stLine = Mid(rein, 0, x)
                rein = Mid(rein, x + 2)
            Else
                GetDel1stLine = rein
                rein = ""
            End If
        End Function

        ''' <summary>
        ''' Wert passes through XMLCtrlChar, so both raw and already escaped values come out escaped
        ''' once.
        ''' </summary>
        Public Shared Function TagSet(ByVal TagName As String, ByVal Wert As String, _
                      Optional ByVal WithCrLf As Boolean = False, _
                      Optional ByVal NoTagIfEmpty As Boolean = False) As String
            ' Erzeugt einen xml-tag mit Inhalt
            ' Wert wird als HTML-Steuerzeichen geprüft und ggf. ersetzt

            If NoTagIfEmpty AndAlso (Wert = "") Then Return ""
            Return "<" & TagName & ">" _
                & XMLCtrlChar(Wert) _
                & "</" & TagName & ">" & IIf(WithCrLf, vbCrLf, "")
        End Function

        ''' <summary>
        ''' Entities are decoded first and then everything is encoded again, so already escaped
        ''' input is not escaped twice. Example: "a&amp;lt;b" and "a&lt;b" both give "a&amp;lt;b".
        ''' "&amp;amp;" is decoded last, so an escaped entity such as "&amp;amp;lt;" stays as it is.
        ''' </summary>
        Public Shared Function XMLCtrlChar(ByVal rein As String) As String
            ' ersetzt die XML-Steuerzeichen beim Auslesen aus einem Tag
            ' bezogen auf eine Komponente, nicht auf die Feldnamen / Feldwerte
            ' es kann nur entweder ein oder -> ... geben

            ' Bidirektional machen
            ' von xml-string -> normal
            ReplaceFirst(rein, "&lt;", "<", True) ' dargestellt statt <
            ReplaceFirst(rein, "&gt;", ">", True) ' dargestellt statt >
            ReplaceFirst(rein, "&quot;", Chr(34), True) ' dargestellt statt Anführungszeichen
            ReplaceFirst(rein, "&apos;", "'", True) ' dargestellt statt einfachen Anführungszeichen
            ReplaceFirst(rein, "&amp;", "&", True) ' eingesetzt statt &

            ' von normal -> xml-string
            ReplaceFirst(rein, "&", "&amp;", True) ' eingesetzt statt &
            ReplaceFirst(rein, "<", "&lt;", True) ' dargestellt statt <
            ReplaceFirst(rein, ">", "&gt;", True) ' dargestellt statt >
            ReplaceFirst(rein, Chr(34), "&quot;", True) ' dargestellt statt Anführungszeichen ( und chr 34 spart " innerhalb des strings)
            ReplaceFirst(rein, "'", "&apos;", True) ' dargestellt statt einfachen Anführungszeichen

            Return rein
        End Function

        ' all diese Funktionen sollten dann als Transscoder organisiert werden, alles, was in den Strings vorkommen kann
        Public Shared Function HTMLUmlaute(ByVal rein As String) As String
            ' Umwandlung von Umlauten in die 7-bit-Darstellung für HTML-Text
            ' natürlich mit reverse Funkktion

            rein = rein.Replace("Ä", "&Auml;")
            rein = rein.Replace("Ö", "&Ouml;")
            rein = rein.Replace("Ü", "&Uuml;")
            rein = rein.Replace("ä", "&auml;")
            rein = rein.Replace("ö", "&ouml;")
            rein = rein.Replace("ü", "&uuml;")
            rein = rein.Replace("ß", "&szlig;")
            Return rein
        End Function

        Public Shared Function HTMLUmlaute2Text(ByVal rein As String) As String
            ' Slaves vom Webserver
            rein = rein.Replace("&Auml;", "Ä")
            rein = rein.Replace("&Ouml;", "Ö")
            rein = rein.Replace("&Uuml;", "Ü")
            rein = rein.Replace("&auml;", "ä")
            rein = rein.Replace("&ouml;", "ö")
            rein = rein.Replace("&uuml;", "ü")
            rein = rein.Replace("&szlig;", "ß")
            rein = rein.Replace("&nbsp;", " ")
            rein = rein.Replace("&#38;", "&")
            ' The umlaut entities are decoded before &amp;. An escaped "&amp;auml;" therefore
            ' stays the literal text "&auml;" rather than becoming "ä".
            rein = rein.Replace("&amp;", "&")
            rein = rein.Replace("&#8364;", "€")
            rein = rein.Replace("&euro;", "€")
            rein = rein.Replace("&#8217;", "'")
            rein = rein.Replace("&#8211;", "-")
            rein = rein.Replace("&#172;", "¬")
            rein = rein.Replace("&not;", "¬")

            Return rein
        End Function

        ''' <summary>
        ''' ß is not converted. Double quotes are removed, not replaced.
        ''' </summary>
        Private Shared Sub CheckFeldNameZeichen(ByRef text As String)
            ' Umwandlung der Prohibited Signs für Feld-Bausteine im AT?*41-Programm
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
            text = text.Replace(".", "_")    ' potenziell in Tag enthalten
            text = text.Replace(Chr(34), "") ' das Anführungszeichen und merged den string ""
            text = text.Replace("'", "_") ' einfache anführungszeichen
        End Sub

        ''' <summary>
        ''' Raw line breaks are removed before &lt;br&gt; is turned into CRLF, so the output has
        ''' line breaks only where the HTML had &lt;br&gt;.
        ''' </summary>
        Public Shared Function HTML2TextAll(ByVal rein As String) As String
            ' tut alles
            HTMLDelCrLf(rein) ' führende und abschliessende Leerzeichen
            rein = HTMLSubstBR(rein)
            rein = HTMLUmlaute2Text(rein)
            rein = rein.Trim()
            Return rein
        End Function
        ''' <summary>
        ''' Instance member, reached through GWStr. Only these three lower-case spellings are
        ''' removed.
        ''' </summary>
        Public Sub HTMLDelBR(ByRef txt As String)
            txt = txt.Replace("<br>", "") ' String, durch das br gefiltert wurde, wieder Tagsymbole rein
            ' INNERES HTML, html-text ist hier "HTML-verwandelt", daher sieht br exakt so als tag-name aus, 
            ' sonst wäre es kein HTML-Text
            txt = txt.Replace("<br/>", "") ' Format ohne CrLF
            txt = txt.Replace("<br />", "") ' Format ohne CrLF
        End Sub

        ''' <summary>
        ''' Only these exact spellings are converted; "&lt;BR&gt;" stays as it is.
        ''' </summary>
        Public Shared Function HTMLSubstBR(ByVal rein As String) As String
            ' Verwandlung des Braces in CRLF, sonst fehlt Zeilen
            rein = rein.Replace("<br>", vbCrLf)
            rein = rein.Replace("<br/>", vbCrLf)
            rein = rein.Replace("<br />", vbCrLf)
            Return rein
        End Function

        ''' <summary>
        ''' A break followed by a space becomes one space, any other break disappears. Example:
        ''' "a\r\n b" gives "a b", "a\r\nb" gives "ab".
        ''' </summary>
        Public Shared Sub HTMLDelCrLf(ByRef txt As String)
            ' delete alle CR LF, BR nur, die nur zufällig enthalten
            ' Vorsicht, die entsprechen 2 < > für br - bezogen auf die Eingabe
            ' also li>text</li> mit Zeilenumbrüchen
            txt = txt.Replace(vbCrLf & " ", " ")
            txt = txt.Replace(vbCr & " ", " ")
            txt = txt.Replace(vbLf & " ", " ")
            txt = txt.Replace(vbLf, "")
            txt = txt.Replace(vbCr, "")
        End Sub

#End Region

        '//////////////////////////////////////////////////////
#Region "tokenisierte Suche und bearbeiten"

        ''' <summary>
        ''' Zero-based. When delim does not occur, pos 0 returns the whole text and any other pos
        ''' returns "". Example: "a,b,c", ",", 1 gives "b".
        ''' </summary>
        Public Shared Function TokenGetAtNr(ByVal rein As String, ByVal delim As String, ByVal pos As Integer) As String
            ' if , delim, text = a,b,c
            '   TokenGetAtNr(a,",",0) = a
            '   front end functions for using tokens
            '   Es wird immer nur ein leerer String oder der Textwert zurückgegeben, keine Error-Detektierung wie ganzer String abgeschnitten
            '   wenn er nicht mehr in ein String passt
            ' Besonderheit: Bei nicht enthaltenen delims und pos=0 wird der string selbst zurückgegeben!

            If Not (rein.Contains(delim)) Then Return CStr(IIf(pos = 0, rein, ""))
            If pos < 0 Then Return "" ' veraltete Indizierung ab 0; negative werte -> leere rückgabe
            Dim feld As String() = Split(rein, delim) ' ein feld mit den werten
            If pos >= feld.Length Then Return ""
            Return feld(pos)

        End Function

        ''' <summary>
        ''' Tokens are trimmed, then compared exactly and case-sensitively. Example: "a; b;c" with
        ''' "b" gives 1. Contains is only a quick reject.
        ''' </summary>
        Public Shared Function TokenGetPos(ByVal rein As String, ByVal muster As String, ByVal delim As String) As Integer
            ' teste feld, gebe Index zurück, ab Feldposition x ist das muster vorhanden
            If rein.Contains(muster) Then
                Dim feld As String() = Split(rein, delim)
                For i = 0 To feld.Length - 1
                    If feld(i).Trim = muster Then Return i
                Next
            End If
            Return -1
        End Function

        ''' <summary>
        ''' Out of range returns False and leaves RefStr unchanged. The token count stays the same
        ''' unless NewText contains delim.
        ''' </summary>
        Public Shared Function TokenReplaceAtNr(ByRef RefStr As String, ByVal NewText As String, ByVal delim As String, ByVal n As Integer) As Boolean
            ' Zusatzfunktion für String-Elemente-Arbeit
            ' Ersetzen eines strings zwischen delimiters an Position n von 0 beginnend. Kann also keine Felder ersetzen, dafür wären LoS-Funktionen
            Dim feld As String()
            feld = Split(RefStr, delim)
            If n >= 0 And n < feld.Length Then
                feld(n) = NewText
                RefStr = Join(feld, delim)
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' A trailing delimiter counts as an empty token: "a;b;" gives 3. Blank input gives 0. rein
        ''' must not be Nothing.
        ''' </summary>
        Public Shared Function TokenCount(ByVal rein As String, ByVal delim As String) As Integer
            ' zählen der token in einer Zeile, dabei die letzte leere oder front ignorieren
            rein = rein.Trim
            If rein = "" Then Return 0
            Return Split(rein, delim).GetUpperBound(0) + 1 ' Upper,Lower beide 0, daher mindestens 1 Token, wegen Empty-Exit 
        End Function

        ''' <summary>
        ''' An element matches only as a whole and case-sensitively. Blank input gives False.
        ''' </summary>
        Public Shared Function TokenContains(ByVal TokenString As String, ByVal delim As String, ByVal Muster As String) As Boolean
            ' testet, ob in dem Array als Element muster vorkommt
            ' Blank-Rückgabe False

            TokenString = TokenString.Trim()
            If TokenString = "" Then Return False
            TokenString = TokensTrim(TokenString, delim) ' muss nicht extra getrimmt werden
            Return Split(TokenString, delim).Contains(Muster)
        End Function

        ''' <summary>
        ''' The token is trimmed only when a delimiter was found. Block loses the token and the
        ''' delimiter: "a ; b" gives "a", leaving " b".
        ''' </summary>
        Public Shared Function TokenExtract(ByRef Block As String, ByVal Delim As String) As String
            ' schneidet den 1. Token aus dem Block heraus, Zeile muss nicht 0-terminiert sein
            ' nur, wenn keiner gefunden wurde
            ' sucht den nächsten Delim und schneidet ab dahin aus
            ' gibt Rest zurück, ggf "", 
            ' gibt token getrimmt zurück

            Dim Pos As Int32 = Block.IndexOf(Delim)
            If Pos >= 0 Then
                TokenExtract = Block.Substring(0, Pos).Trim()
                Block = Block.Substring(Pos + Delim.Length)
            Else
                TokenExtract = Block
                Block = ""
            End If
        End Function

        ''' <summary>
        ''' Tokens are never split. Each line ends with Delim and stays shorter than maxlen unless
        ''' one token alone is too long. Example with maxlen 10 and ";": "abc","defg","hi" give
        ''' "abc;defg;" and "hi;".
        ''' </summary>
        Public Shared Function TokenSplit2MaxLen(ByVal Block As String, ByVal Delim As String,
                                ByVal maxlen As Long) As String()
            ' Zerlegt eine Zeile in ein Array von Strings, maximale Anzahl wird auf die Látzlichkeit begrenzt
            ' Ergebnis = EinzelTokens. Zeilen sind immer gleich lang oder kleiner als die Situation
            ' Die zuletzte Zeile kann ein "" enthalten, wenn der delimiter genau am Strangende auftritt

            ' mit 0 Entscheidung für Integer
            Dim sao As String() = Split(Block, Delim, ToIntNull(Block.Length / maxlen + 1 - 0.499999999, 0) * maxlen)
            ' A delimiter at the very end leaves an empty last token, which is dropped here.
            If sao(sao.GetUpperBound(0)) = "" Then ReDim Preserve sao(sao.GetUpperBound(0) - 1)

            Dim ind As Int32 = 0 ' Kapazität 1
            Dim zeilen(ind) As String
            ' Machner Anfangswert am Feldanfang
            zeilen(ind) = ""
            For i = 0 To sao.GetUpperBound(0)
                If sao(i).Length + zeilen(ind).Length < maxlen - Delim.Length Then
                    ' wenn der nächste Token die Zeile noch nicht füllt oder entsprechend der delim hinten nicht abgeschnitten wird
                    zeilen(ind) += sao(i) & Delim
                Else
                    ' Neue Zeile anfangen bei Überlauf
                    ind += 1
                    ReDim Preserve zeilen(ind)
                    zeilen(ind) = sao(i) & Delim
                End If
            Next
            Return zeilen
        End Function

#End Region

        '/////////////////////////////////////////////////////////////////////////////////
#Region "Suchfunktionen in Strings - Mid, left"

        ''' <summary>
        ''' Zero-based, unlike VB's Mid. A start that is negative or at or past the end gives "",
        ''' and an overlong count is clamped. Examples: Mid("abcdef",2,3) is "cde", Mid("abc",1,10)
        ''' is "bc", EndPosIncl 3 with start 2 gives "cd".
        ''' </summary>
        Public Shared Function Mid(ByVal rein As String, ByVal StartPos As Integer,
                                    Optional ByVal CharCount As Integer = Integer.MinValue,
                                    Optional ByVal EndPosIncl As Integer = -1) As String
            ' ersetzt vb's Mid-Funktion, keine Exception, immer 0 als Untergrenze
            ' überziehend wird immer ein kleinerer Ausschnitt geliefert, im Gegensatz zu Mid / Exclusive

            If StartPos >= rein.Length Then Return ""
            If StartPos < 0 Then Return ""
            If EndPosIncl > -1 Then CharCount = EndPosIncl - StartPos + 1
            ' With the Integer.MinValue sentinel the sum is negative, so the clamp never fires and
            ' the sentinel still means "to the end".
            If StartPos + CharCount > rein.Length Then CharCount = rein.Length - StartPos
            Try
                If CharCount = Integer.MinValue Then Return rein.Substring(StartPos) ' kopiere bis zum ende
                If CharCount <= 0 Then Return ""

                Return rein.Substring(StartPos, CharCount)
            Catch ex As Exception
                Return ""
            End Try

        End Function

        Public Shared Function HasStr(ByVal quelle As String, ByVal Muster As String,
                          Optional ByVal IgnoreCase As Boolean = False) As Boolean
            ' Index abfragen von String. Muster INDEXOF Quelle. Isnothing bei Dbnull
            Return IndexOf(quelle, Muster, 0, IgnoreCase) >= 0

        End Function

        ''' <summary>
        ''' Nothing and DBNull become "" first. An empty Muster still returns 0.
        ''' </summary>
        Public Shared Function IndexOf(ByVal quelle As String, ByVal Muster As String,
                                 Optional ByVal StartPos As Integer = 0, Optional ByVal IgnoreCase As Boolean = False) As Integer
            ' Index abfragen von String. Muster INDEXOF Quelle. Isnothing bei Dbnull
            Dim z As Int32 = -1
            If IgnoreCase Then
                z = ToStringNull(quelle).IndexOf(Muster, StartPos, StringComparison.OrdinalIgnoreCase)
            Else
                z = ToStringNull(quelle).IndexOf(Muster, StartPos)
            End If
            Return z
        End Function

        ''' <summary>
        ''' The search resumes one character after each hit, so overlapping matches count: "aaa"
        ''' with "aa" gives 2. Muster must not be empty, or the start index passes the end.
        ''' </summary>
        Public Shared Function CountPattern(ByVal quelle As String, ByVal Muster As String) As Integer
            ' zählt die Entfernungen zur nächsten Zeile im String als int
            ' Rückgabepos entspricht Anzahl der gefundenen Strings
            Dim erg As Int32 = -1 ' löst das problem, dass erster index 0 ist
            Dim pos As Int32 = -1
            Do
                pos = quelle.IndexOf(Muster, pos + 1)
                erg += 1
            Loop While pos > -1
            Return erg
        End Function

        ''' <summary>
        ''' Only the first pos characters are searched, so a match must end at or before pos.
        ''' Example: "a;b;c", ";", 3 gives 1.
        ''' </summary>
        Public Shared Function SearchFromRight(ByVal quelle As String, ByVal Muster As String, Optional ByVal pos As Integer = -1) As Integer
            ' Spiegelfuktion zu VB: Anzahl in den ersten x links schauen. Parameter wie index; Lenght = alles nach rechts
            If pos = -1 Then pos = quelle.Length
            If Muster = "" Then Return -1
            Return Left(quelle, pos).LastIndexOf(Muster)

        End Function

        ''' <summary>
        ''' When found, the part before the delimiter is trimmed; when not found, the text comes
        ''' back untrimmed. Example: "key = val" with "=" gives "key".
        ''' </summary>
        Public Shared Function Copy2Delim(ByVal rein As String, ByVal delim As String) As String
            ' kopiert alles bis zum ersten Delim, falls nicht enthalten, alles, ab 1. zu prüfen ob enthalten, ob an stelle 0 ?
            If String.IsNullOrEmpty(rein) Or String.IsNullOrEmpty(delim) Then Return rein
            Dim Koord As Int32 = rein.IndexOf(delim)
            ' kopiert nicht abgeschnittene Zeilen
            If Koord = -1 Then Return rein ' kein Delimiter, alles kopieren
            Return rein.Substring(0, Koord).Trim ' bis zum Ende + Inhalt, fängt nicht mit einem delimiter an, also kein Substring-Exception
        End Function

        ''' <summary>
        ''' The rest after the first delimiter, trimmed. No delimiter, or empty input, gives "".
        ''' </summary>
        Public Shared Function CopyFromDelim(ByVal rein As String, ByVal delim As String) As String
            ' kopiert alles nach dem Delim, falls nicht enthalten, dann "", Delim muss vorhanden sein, trim ist immer
            If String.IsNullOrEmpty(rein) Or String.IsNullOrEmpty(delim) Then Return ""
            Dim Koord As Int32 = rein.IndexOf(delim)
            ' Positionen Prüfen
            If Koord = -1 Or Koord + 1 > rein.Length Then Return ""
            Return rein.Substring(Koord + delim.Length).Trim

        End Function
        ''' <summary>
        ''' The result starts one character after the match, so muster should be a single character.
        ''' Example: "a\b\c" gives "c". No match returns the whole text.
        ''' </summary>
        Public Shared Function CopyFromRightDelim(ByVal quelle As String, ByVal muster As String) As String
            ' ( Spiegelfunktion muss immer enthalten sein)
            ' Inhalt rechts von Position LastIndexOf, also Position ohne Delimiter, wenn Delim nicht enthalten 0 zurückgeben
            Dim ind As Int32 = quelle.LastIndexOf(muster)
            If ind < 0 Then Return quelle
            Return quelle.Substring(ind + 1)
        End Function
        '' bisher: GetInhaltBetween

        Public Shared Function CopyBraceContent(ByVal rein As String, ByVal leftBrace As String, ByVal rightBrace As String) As String
            ' kopiert die Zeichen zwischen 2 Klammern (außen), klammern müssen enthalten sein,
            ' gibt es z.b. 2 x links, wird ab dem 1. Vorkommen connected
            ' reine Textsubstitution
            Dim b As Int32 = ToStringNull(rein).IndexOf(leftBrace)
            If b < 0 Then Return ""
            Dim e As Int32 = rein.IndexOf(rightBrace, b)

            If e > b + 1 Then Return Mid(rein, b + 1, e - b - 1)

            Return ""
        End Function

        ''' <summary>
        ''' Zero-based; out of range gives "".
        ''' </summary>
        Public Shared Function CopyLineAt(ByVal Text As String, ByVal pos As Integer) As String
            ' splittet einen text bei crlf in Feldelemente auf und gibt die Zeille pos zurück
            Dim feld As String() = Split(Text, vbCrLf)
            If pos >= 0 And pos <= feld.GetUpperBound(0) Then Return feld(pos)
            Return ""
        End Function

#End Region ' Suchfunktionn in Strings
        ' "End of Chapter

        '///////////////////////////////////////////////////////////////

#Region "prozessieren von strings"
        ''' <summary>
        ''' Trimmed when a CRLF follows, returned untrimmed when it is the last line.
        ''' </summary>
        Private Shared Function ExtractLine(ByRef Block As String) As String
            ' Schneidet die erste Zeile aus dem Block Text aus und returniert den string, 
            ' bei trennen wird davon ausgegangen, dass die letzte Zeile nicht mit \crlf abgeschlossen ist
            ' Block wird verkürzt um die erste Zeile, besser klone nehmen,
            ' Text bleibt aber ohne CRLF zurück
            Dim pos As Int32 = Block.IndexOf(vbCrLf)
            If pos >= 0 Then
                ExtractLine = Block.Substring(0, pos).Trim
                Block = Block.Substring(pos + 2) ' CR LF abschneiden
            Else
                ExtractLine = Block
                Block = ""
            End If
        End Function

        Public Shared Sub KillLeadingCRLF(ByRef ModString As String)
            If ModString.StartsWith(vbCrLf) Then ModString = ModString.Substring(2)
        End Sub

        ''' <summary>
        ''' Every string starts with "", so an empty LeadingString would loop forever.
        ''' </summary>
        Public Shared Sub KillLeading(ByRef ModString As String, ByVal LeadingString As String)
            ' löscht, wenn begonnen mit leadingstring, auch mehrfach
            ' nullstring also immer true
            If LeadingString = "" Then Exit Sub
            While ModString.StartsWith(LeadingString)
                ModString = ModString.Substring(LeadingString.Length)
            End While
        End Sub

        ''' <summary>
        ''' Case-sensitive. With DelAll, an empty Pattern throws in String.Replace.
        ''' </summary>
        Public Shared Sub DelThat(ByRef txt As String, ByVal Pattern As String, Optional ByVal DelAll As Boolean = True)
            ' Option auch erstes und letztes
            If DelAll Then
                txt = txt.Replace(Pattern, "")
            Else
                Dim x As Long = IndexOf(txt, Pattern)
                If x > -1 Then txt = txt.Remove(x, Pattern.Length)
            End If
        End Sub
        Public Shared Function DelAmper(ByVal txt As String) As String
            DelThat(txt, "&")
            Return txt
        End Function

        ''' <summary>
        ''' Only the six listed openers are handled; any other text comes back unchanged. Non-strict
        ''' mode removes each side on its own: "(ab" gives "ab".
        ''' </summary>
        Public Shared Function DelBraces(ByVal rein As String, ByVal OpenBrace As String, Optional ByVal MustEndBrace As Boolean = True) As String
            ' Anti-Achternbrause-Funktion
            ' deletet die klammern (erster Buchstabe Zeichen) ggf. paarig
            ' wenn Klammer paarig vorhanden, dann wird der innere Text geliefert
            ' wenn nicht, dann wird jede vorhandene Klammer unabhängig vom ende gelöscht und der in der Mitte verbliebene Text zurückgegeben

            Dim CloseBrace As String
            Select Case OpenBrace
                Case "("
                    CloseBrace = ")"
                Case "["
                    CloseBrace = "]"
                Case "{"
                    CloseBrace = "}"
                Case "<"
                    CloseBrace = ">"
                Case "'"
                    CloseBrace = "'"
                Case Chr(34)
                    CloseBrace = Chr(34)
                Case Else
                    Return rein
            End Select
            ' Trim ist als klammer nicht notwendig

            ' strikt, Klammer beidseitig und paarig
            If MustEndBrace Then
                If (rein.StartsWith(OpenBrace)) And (rein.EndsWith(CloseBrace)) Then
                    ' Löschen von Pos1 bis Ende - 2 mal OpenBrace.length
                    Return rein.Substring(OpenBrace.Length, rein.Length - 2 * OpenBrace.Length)
                End If
                Return rein
            End If
            ' ignoriert gespiegelte Clauses
            If rein.StartsWith(OpenBrace) Then rein = rein.Substring(OpenBrace.Length)
            If rein.EndsWith(CloseBrace) Then rein = CutRight(rein, CloseBrace.Length)

            Return rein
        End Function


        ''' <summary>
        ''' The last l characters. l at or above the length gives all, negative l gives "". Example:
        ''' "abcdef", 2 gives "ef".
        ''' </summary>
        Public Shared Function CopyFromRight(ByVal txt As String, ByVal l As Integer) As String
            ' Spiegelfunktion Mid, gibt die letzten x Zeichen zurück, sonst alles, danach "" (wenn l<0)
            ' Start wird immer auf 0 gesetzt (index erstes zeichen)
            If l >= txt.Length Then Return txt
            Return Mid(txt, txt.Length - l)
        End Function

        ''' <summary>
        ''' "abc", 1 gives "ab". A count above the length, or negative, gives "".
        ''' </summary>
        Public Shared Function CutRight(ByVal txt As String, ByVal CountCharsToCut As Integer) As String
            ' Spiegelfuntkion Left. Gebe den CutString - x Chars - von rechts, bis Left=0
            ' weniger CutChars = Rückgabe Txt
            If CountCharsToCut = 0 Then Return txt
            If (txt.Length < CountCharsToCut) Or (CountCharsToCut < 0) Then Return "" ' Muss vermutlich nochmal überdacht werden
            Return txt.Substring(0, txt.Length - CountCharsToCut)
        End Function

        ''' <summary>
        ''' Returns the start of the last match, or -1. Example: "a.b.c" with "." gives 3. muster
        ''' must not be empty, for the same reason as in CountPattern.
        ''' </summary>
        Public Shared Function PosRight(ByVal txt As String, ByVal muster As String,
                                        Optional ByVal MaxPos As Integer = -1) As Long
            ' Spiegelfunktion das bedeutet komplett anders herum, zuerst muster INSTR("",...)
            ' gibt die Position rechts im String zurück, wo muster vorkommt, also 1 vor der letzten Übereinstimmung, sonst -1
            Dim pos As Integer = Nothing, rpos As Int32 = -1
            pos = txt.IndexOf(muster, pos)
            While pos > -1
                rpos = pos
                pos += 1
                pos = txt.IndexOf(muster, pos)
            End While
            Return rpos
        End Function

        ''' <summary>
        ''' Empty ziel or muster returns False and leaves ziel unchanged. DochAlle replaces every
        ''' occurrence.
        ''' </summary>
        Public Shared Function ReplaceFirst(ByRef ziel As String, ByVal muster As String, ByVal einf As String,
                                            Optional ByVal DochAlle As Boolean = False) As Boolean

            ' ersetzt das erste vorkommen von Textsubstrings durch alles andere,, kein Rope, RichText oder so,
            ' Parameter Reihenfolge Rope
            ' Wenn kein String zum Einsetzen gefunden wurde, wird der Zielstring zurück gegeben
            If muster = "" Then Return False
            If ziel = "" Then Return False
            Dim pos As Int32 = ziel.IndexOf(muster)
            If pos >= 0 Then
                If DochAlle Then
                    ziel = Replace(ziel, muster, einf, 1)
                    Return True
                End If
                ziel = ziel.Remove(pos, muster.Length)
                ziel = ziel.Insert(pos, einf)
                Return True
            End If
            Return False
        End Function
        ''' <summary>
        ''' Only the first "%s" is replaced, so repeated calls fill the markers in order: "%s of %s"
        ''' with "3" gives "3 of %s".
        ''' </summary>
        Public Shared Sub sprintf(ByRef ziel As String, ByVal einf As String)
            ' Feldpaarung:
            ' formatiert _ immer mit s für string, ignoriert den vorderen 1 Buchstaben und überschreibt einfach das %firstletter,dito% erstvorkommen durch einf
            ReplaceFirst(ziel, "%s", einf)
            Return
        End Sub

        Public Shared Function sprintf3(ByVal ziel As String, ByVal einf As String) As String
            ReplaceFirst(ziel, "%s", einf)
            Return ziel
        End Function

        ''' <summary>
        ''' Only trailing empty entries are removed, inner ones and spaces stay. Example: "a;;b;;"
        ''' gives {"a","","b"}. An all-empty input gives a zero-length array.
        ''' </summary>
        Public Shared Function GWSplit(ByVal String2Split As String, Optional ByVal Delim As String = ";",
                                  Optional ByVal KillEmptyAll As Boolean = True,
                                  Optional ByVal KillEmptyLastOnly As Boolean = False) As String()
            ' Schneidet nicht wirklich, sondern löscht die Leerzeichen korrekt und bei entsprechendem Flag auch alle leeren am Ende
            ' Idee: wenn einzelSpaces löschen == True, dann nur einfaches replace statt dieser Art

            Dim sao As String() = Split(String2Split, Delim)
            If sao.Count = 0 Then Return sao ' es kam noch nicht einmal ein Delim in dem String vor (also auch keine Leerwerte)

            If KillEmptyLastOnly Then ' kill empty
                If sao(sao.GetUpperBound(0)) = "" Then ReDim Preserve sao(sao.GetUpperBound(0) - 1)
            End If

            If KillEmptyAll Then
                ' Kill empty
                Dim countsguru As Int32 = sao.Count
                ' An Int16 index limits KillEmptyAll to 32767 entries; more overflow.
                Dim i As Int16 = sao.Count
                i = countsguru - 1
                While i >= 0
                    If sao(i) <> "" Then Exit While
                    i -= 1
                End While
                If i < countsguru - 1 Then ReDim Preserve sao(i)
            End If

            Return sao
        End Function


        ''' <summary>
        ''' Cursor uses the zero-based Mid, so a position past the end appends. A negative position
        ''' makes both Mid parts "" and leaves only InsertText.
        ''' </summary>
        Public Shared Sub InsertAt(ByRef Basis As String, ByVal InsertText As String,
                                    ByVal wo As EInsertPos, Optional ByVal Cursorpos As Long = 0)
            ' Werteinsetzen an Wo = irgendwo in den Text
            ' es wird nicht erkannt, was und wo vor sich geht, eigene Exception-Anbindung


            Select Case wo
                Case EInsertPos.Oben
                    Basis = InsertText & Basis
                Case EInsertPos.Unten
                    Basis &= InsertText
                Case EInsertPos.Ersetzen
                    Basis = InsertText
                Case EInsertPos.Cursor
                    Basis = Mid(Basis, 0, Cursorpos) & InsertText & Mid(Basis, Cursorpos)
            End Select

        End Sub

        ''' <summary>
        ''' pos equal to the length appends; outside 0..length the text is unchanged.
        ''' </summary>
        Public Shared Function InsPos(ByVal quelle As String, ByVal pos As Integer, ByVal einf As String) As String
            ' fügt eine Zeichenkette ein, ohne bearbeiten / überschreiben, stösst erstes Muster vor, keine Konverestion
            If quelle.Length < pos Or pos < 0 Then Return quelle
            Return quelle.Substring(0, pos) & einf & quelle.Substring(pos)
        End Function

        ''' <summary>
        ''' Every comma is converted, thousands separators too: "1.234,5" becomes "1.234.5".
        ''' </summary>
        Public Shared Function Komma2PointAll(ByVal rein As String) As String
            ' Konvertierung Dezimaltrennzeichen-Komma -> -Punkt
            Return rein.Replace(",", ".")
        End Function

        Public Shared Function Point2KommaAll(ByVal rein As String) As String
            ' Konvertierung Dezimaltrennzeichen-Punkt -> -Komma
            Return rein.Replace(".", ",")
        End Function

        ''' <summary>
        ''' State 0 ignores case, 1 is case-sensitive; both trim. Any other state returns False.
        ''' </summary>
        Public Shared Function Compare(ByVal s1 As String, ByVal s2 As String, Optional ByVal State As Int32 = 0) As Boolean
            ' Variableres Comparestring-Werkzeug
            ' Laufzeitänderungen auf kleinbuchstaben undändern
            Select Case State
                Case 0
                    Return s1.ToLower.Trim = s2.ToLower.Trim
                Case 1
                    Return s1.Trim = s2.Trim
                    ' für später
            End Select

            Return False
        End Function

        ''' <summary>
        ''' Nothing and DBNull give "". Everything else goes through CStr, so a type CStr cannot
        ''' convert still throws.
        ''' </summary>
        Public Shared Function CStrNull(ByVal inp As Object) As String
            ' Wenn inp = null String, dann dieser, sonst cstr
            ' Kein Runtime-Error kommen lassen
            Dim s As String = ""
            If Not (IsNothing(inp) OrElse IsDBNull(inp)) Then s = CStr(inp)
            Return s
        End Function

        ''' <summary>
        ''' Invariant culture always uses "." for decimals and "," for groups: 1234.5 with "N2"
        ''' gives "1,234.50".
        ''' </summary>
        Public Shared Function FormatPoint(rein As Double, Optional FormatString As String = "") As String
            ' formatiert eine Dezimalzahl in Point und Semikolon mit Nachkommestellen, GWInv
            Return rein.ToString(FormatString, InvC)
        End Function

        ''' <summary>
        ''' Format uses the current culture, then every comma and point is swapped one way, so group
        ''' separators change too. With German settings, 1234.5 and "#,##0.00" give "1.234,50",
        ''' which with DelimIsPoint becomes "1.234.50".
        ''' </summary>
        Public Shared Function FromDblFormat(rein As Object, Optional FormatString As String = "", Optional DelimIsPoint As Boolean = True) As String
            ' formatiert einen double wert falls notwendig mit einem beliebigen Delimiter, double-root und formatstring
            ' sonst nothing, bei ungültigen werten "" => läßt sich double abfragen
            Dim y As Double = ToDblNull(rein, Double.NaN, False)
            ' A NaN from ToDblNull comes back as "" instead of a formatted text.
            If Double.IsNaN(y) Then Return ""

            Dim z As String = Format(y, FormatString)
            If DelimIsPoint Then
                z = Komma2PointAll(z)
            Else
                z = Point2KommaAll(z)
            End If
            Return z

        End Function

        ''' <summary>
        ''' Spaces are collapsed first so no empty words appear. Each word is added with a leading
        ''' space that the length check leaves out: "ab cd ef" with 5 gives " ab cd", 6 characters.
        ''' </summary>
        Public Shared Function MidWord(rein As String, CharCount As Int32) As String
            rein = DelDoubleChar(rein)
            ' Rückgeben von Worten im Text abschnitt bis zu einer gewünschten Textlänge
            Dim words() As String = Split(rein, " ")
            Dim szte As String
            Dim neu As String = ""
            For Each szte In words
                If (neu & szte).Length > CharCount Then Return neu
                neu &= " " & szte
            Next
            Return neu
        End Function

        ''' <summary>
        ''' One Replace pass leaves pairs behind in odd runs: three spaces become two, and the next
        ''' pass makes one. An empty delim would loop forever.
        ''' </summary>
        Public Shared Function DelDoubleChar(rein As String, Optional delim As String = " ") As String
            ' Löscht Leerzeichen (oder Wahl) bis nur noch 1 kommt
            While rein.IndexOf(delim & delim) > -1
                rein = Replace(rein, delim & delim, delim)
            End While
            Return rein
        End Function


        ''' <summary>
        ''' An empty string makes Substring fail and ends at "0". A leading "." or "," gets a "0" in
        ''' front without changing the separator: ".5" gives "0.5", ",5" gives "0,5".
        ''' </summary>
        Public Shared Function ToPoint(ByVal inp As Object) As String
            ' konvertiert eine Double-Punkt-Zahl mit führenden Leerzeichen,Softreturn,Hardreturn und führendem Punkt in eine Zahl, ungetestet
            ' bei Str mit führendem "." wird "0." angehangen
            ' Eingehender Wert darf auch ein Character sein.
            ' Umwandlung für Conversion, zugunsten ohne err-Behandlung
            On Error GoTo L0
            If IsNothing(inp) Then Return ""
            If TypeName(inp) = "String" Then
                If ToStringNull(inp).Substring(0, 1) = "." Or
                ToStringNull(inp).Substring(0, 1) = "," _
            Then inp = "0" & ToStringNull(inp)
            End If
            Return ToStringNull(inp)
L0:         Return "0"
        End Function
#End Region

#Region "Suchfunktion front-ends für System.IO-Aufrufe"
        ' Front-Ends für die System-Suchfunktion

        Public Shared Function DirExtractFName(ByVal fn As String) As String
            ' gibt nur den Filenamen zurück
            Dim sep() As String = Split(fn, "\")
            Return sep(UBound(sep))
        End Function

        ''' <summary>
        ''' The trailing backslash is kept: "C:\a\b.txt" gives "C:\a\". Without a backslash the
        ''' result is "".
        ''' </summary>
        Public Shared Function DirExtractPath(ByVal fn As String) As String
            ' gibt nur den Pfad (vorne plus 1 aber ohne \) zurück
            Dim sep() As String = Split(fn, "\")
            sep(UBound(sep)) = "" ' füllt das letzte, die Bezeichnung
            Return Join(sep, "\")
        End Function

        ''' <summary>
        ''' DirFormCheck appends "\", so the result always ends in a backslash.
        ''' </summary>
        Public Shared Function DirAppDir() As String
            ' DirApp - liefert immer den Ordner des laufenden Programms, ohne Endbackslash, 1 Rückgabe, kein Fehler
            Return DirFormCheck(My.Application.Info.DirectoryPath)
        End Function

        ''' <summary>
        ''' An empty path becomes "\".
        ''' </summary>
        Public Shared Function DirFormCheck(ByVal Path As String) As String
            ' Fügt für Verzeichnisse immer den \ hinten an, kein System-Sperr-Check, vorher Trim

            Path = Path.Trim
            If Not (Path.EndsWith("\")) Then Path &= "\"
            Return Path
        End Function

        ''' <summary>
        ''' Exactly one backslash at the joint: "C:\a" and "b" give "C:\a\b". Only one leading
        ''' backslash of dir2 is dropped.
        ''' </summary>
        Public Shared Function DirConcat(ByVal dir1 As String, ByVal dir2 As String) As String
            ' Fügt ein aus 2 Verzeichnissen einen gemeinen Ordner zusammen
            ' unvollkommen, geht nicht bei führendem
            dir1 = dir1.Trim()
            dir2 = dir2.Trim()
            If dir1.EndsWith("\") Then
                If dir2.StartsWith("\") Then
                    Return dir1 & dir2.Substring(1)
                Else
                    Return dir1 & dir2
                End If
            Else
                If dir2.StartsWith("\") Then
                    Return dir1 & dir2
                Else
                    Return dir1 & "\" & dir2
                End If
            End If
        End Function

        Public Shared Function DirExist(ByVal DirName As String) As Boolean
            ' Front-end für VB-Verzeichnissuche
            Return My.Computer.FileSystem.DirectoryExists(DirName)
        End Function

        ''' <summary>
        ''' The tail starts at the first backslash at or after length - soll + 5, after the first 3
        ''' characters and "...". Without such a backslash, length 30 and soll 20 cut at 15, giving
        ''' 21 characters.
        ''' </summary>
        Public Shared Function DirCorrPathLen(ByVal testpath As String, ByVal soll As Integer) As String
            ' kürzt den String immer hinter dem 1. Vorkommen des Backslash, oder falls nicht, hinten Wenn der String länger als soll
            Dim alt As Long, vorn As Long
            alt = testpath.Length
            If alt > soll Then
                vorn = IndexOf(testpath, "\")
                While vorn < (alt - soll + 5) And vorn > -1
                    ' wenn ein Index gefunden wird und der Gesichtete Backslash vorn noch dazu passt -> wieder-holen
                    vorn = IndexOf(testpath, "\", vorn + 1)
                End While

                If vorn = -1 Then
                    ' Fehlerkalkulation: weniger als 5 Zeichen oder kein Gesichteter =backslbahs
                    vorn = alt - soll + 5
                End If
                ' Zusamenbauen oder hinten abscheiden
                Return Left(testpath, 3) & "..." & Mid(testpath, vorn)
            Else
                ' nicht länger als soll
                Return testpath
            End If


        End Function
#End Region

#Region "Front-Ends von meinen eigenen Treffern in textbausteinen vb unterstützt gar nicht "

        ''' <summary>
        ''' Instance member, reached through GWStr. The collection is cleared first. A trailing CRLF
        ''' adds no empty item.
        ''' </summary>
        Public Sub ToColl(ByVal rein As String, ByRef ZielColl As Microsoft.VisualBasic.Collection)
            ' Setzt einen Textblock mit vbcrlf in Collections Item um, leert Collection vorher
            ZielColl.Clear()
            While rein <> ""
                ZielColl.Add(ExtractLine(rein))
            End While
        End Sub
        ''' <summary>
        ''' A trailing CRLF adds no line: "a\r\nb" gives 2, "a\r\n" gives 1, "a\r\n\r\nb" gives 3.
        ''' </summary>
        Public Shared Function LineCount(ByVal rein As String) As Int32
            ' weniger elegant, berechnet Anzahl vbcrlf + 1 (oder 0)
            Dim z As Int32
            While rein <> ""
                ExtractLine(rein)
                z += 1
            End While
            Return z
        End Function

#End Region ' Front-Ends von meinen eigenen Treffern

        ''' <summary>
        ''' Text exactly CutLength long is still cut and marked. The result is CutLength + 1 +
        ''' marker length, 16 for 10 with the default marker.
        ''' </summary>
        Public Shared Function ShortenText(ByVal rein As String, ByVal CutLength As Int32, Optional ByVal PunktPunkt As String = "[...]") As String

            ' sorgt dafür, dass ein text nicht länger als CutLength wird, endet sonst mit " ..."
            If rein.Length < CutLength Then Return rein

            Return Mid(rein, 0, CutLength) & " " & PunktPunkt

        End Function

        Public Shared Sub SetCharAt(ByRef ModString As String, ByVal pos As Integer, ByVal c As Char)
            ' setzt einen Buchstaben in der position im ModString
            ' gibt nicht nur ein flag zurück, ob ok, sondern setzt sofort
            ' ioniert wenn nicht geändert wurde, wenn vorne = char, dann setzt ein setcharat diesen char auf die gleiche Pos
            If pos >= ModString.Length Then Exit Sub
            If pos < 0 Then Exit Sub
            If ModString.Chars(pos) <> c Then
                ModString = ModString.Remove(pos, 1)
                ModString = ModString.Insert(pos, c)
            End If
        End Sub

        ''' <summary>
        ''' An empty or Nothing string makes Strings.Asc fail and returns -1. Only the first
        ''' character counts.
        ''' </summary>
        Public Shared Function Asc(ByRef rein As String) As Integer
            Try
                Return Strings.Asc(rein)
            Catch ex As Exception
                Return -1
            End Try

        End Function

        Public Shared Function GetCharAt(ByRef rein As String, ByVal pos As Integer) As Char
            ' anstatt mid(,,1)
            Return CChar(Mid(rein, pos, 1))
        End Function

        ''' <summary>
        ''' The text is never cut. Only the first character of fillchar is used. RightSide True pads
        ''' on the right, leaving the text left-aligned.
        ''' </summary>
        Public Shared Function FormatFixWidth(ByVal rein As Object, ByVal formatstr As String, ByVal platz As Int32, ByVal fillchar As String, ByVal RightSide As Boolean) As String
            ' formatiert den text, füllt übrig bleibende plätze rechts / links / oben unten mirhilfe des fillchars auf, schneidet aber nicht von bei bereitsvorhandener Zeichenkette
            If RightSide Then
                Return Format(rein, formatstr).PadRight(platz, CChar(fillchar))
            Else
                Return Format(rein, formatstr).PadLeft(platz, CChar(fillchar))
            End If
        End Function

        ''' <summary>
        ''' Trims first. Quotes at either end are removed independently: "\"ab\"" and "\"ab" both
        ''' give "ab". An empty string or a lone quote fails in Substring and gives "".
        ''' </summary>
        Public Shared Function DelQuoteBraces(ByVal rein As String) As String
            ' löscht in einem String die Anführungszeichen am Anfang und Ende aus
            ' 1. Zeichen und letztes Zeichen werden gelöscht, wenn es ein "
            On Error GoTo L0
            rein = rein.Trim
            If rein.Substring(0, 1) = Chr(34) Then
                If rein.Substring(rein.Length - 1, 1) = Chr(34) Then
                    Return rein.Substring(1, rein.Length - 2)
                Else
                    Return rein.Substring(1)
                End If
            Else
                Return rein
            End If
L0:
            Err.Clear()
            Return ""
        End Function

#Region "Arbeiten mit Seitenzahlen, Änderungsstandes etc"
        ''' <summary>
        ''' Only the first two dot-separated parts are compared, and as text: "10" sorts before "9",
        ''' and "2.5.2" equals "2.5.9". Both values need at least one dot.
        ''' </summary>
        Public Shared Function VglNumerierung(ByVal Numer1 As String, ByVal Numer2 As String) As Integer
            ' Vergleicht Inhaltsverzeichnisseinträge etc miteinander,z. b. live bei 0.1 2.5.2 d2.1 gibt z.b. position von 2 zurück

            Dim AktionType1() As String = Split(Numer1, ".")
            Dim AktionType2() As String = Split(Numer2, ".")
            If AktionType1(0) > AktionType2(0) Then Return 1
            If AktionType1(0) < AktionType2(0) Then Return -1

            If AktionType1(1) > AktionType2(1) Then Return 1
            If AktionType1(1) < AktionType2(1) Then Return -1

            Return 0
        End Function

#End Region ' Arbeiten mit Seitenzahlen, Änderungsstandes etc

#Region "Files holen & bearbeiten"

        ''' <summary>
        ''' A missing folder gives an empty list, with a message only if ShowMsg is set. The tilde
        ''' check runs on the name after the extension is removed.
        ''' </summary>
        Public Shared Function DirGetFileList(ByVal Path As String, ByVal Suchmuster As String,
                                              Optional ByVal ShowExtension As Boolean = True,
                                              Optional ByVal IgnoreTmpFiles As Boolean = True,
                                              Optional ByVal ShowMsg As Boolean = False) As List(Of String)
            ' füllt eine Liste mit den Files aus dem Verzeichnis <Path> heraus und gibt sie zurück, Suchmuster verfügbar
            ' IgnoreTmpFiles überlesen aller Dateien, die Tilden enthalten

            Dim Gefundene As New List(Of String) ' Returnwert

            ' Var-Werte
            Dim CDir As IO.DirectoryInfo
            ' Path-Check
            Path = DirFormCheck(Path)
            CDir = New IO.DirectoryInfo(Path) ' geladener Path
            ' Verzeichniss-Check & Ausgabe
            If Not (CDir.Exists) Then
                If ShowMsg Then DoMsg(Path, "Verzeichnis nicht vorhanden!", MessageBoxButtons.OK, MessageBoxIcon.None, True)
                Return Gefundene
            End If


            Dim FileInf As IO.FileInfo
            Dim sp As String
            ' Schleifen und Füllen
            For Each FileInf In CDir.GetFiles(Suchmuster) ' Suchdauer einschätzen
                sp = FileInf.Name
                If Not (ShowExtension) Then TGWFileSupp.FNKillExtension(sp)
                If (Not IgnoreTmpFiles) OrElse (sp.IndexOf("~") < 0) Then Gefundene.Add(sp)
            Next
            Return Gefundene ' Rückgabe

        End Function

#End Region

#Region "manipulation Textstring;Quote mit BLANK als Klammer gesehen;kein HTML"

#End Region  ' Text-Strings bearbeiten;Quote mit dem BLANK als Klammer;kein HTML

    End Class

#Region "Logfile Handling - save und im Speicher"

    Public Class TGWLogFile

        Private Extension_ As String
        Private NamensZusatz_ As String
        Private FirstActivation_ As Boolean
        Private Active_ As Boolean
        Private FixedFileName_ As Boolean
        Private Append_ As Boolean
        Private KeepOpen_ As Boolean
        Private FileName_ As String
        Private PathIntern_ As String
        Private Writer As IO.StreamWriter
        Private Formats As String()

        ''' <summary>
        ''' The Path setter maps "" to My Documents, so a new logger points at "LogFile.log" there.
        ''' Nothing is opened until activation.
        ''' </summary>
        Public Sub New()
            ' vars
            Path = ""
            NamensZusatz_ = "LogFile"
            Writer = Nothing
            FirstActivation_ = True
            Active_ = False
            Extension_ = ".log"
            FixedFileName_ = True
            Append_ = False

            SetFilename()
        End Sub

#Region "Properties & Subs vor der Aktivation"

        Public Property Active As Boolean
            ' File kann dann offen aber inaktiv sein / bleiben, das ist wichtig, wenn z.B. ein fehler bei der Datei 
            ' auftritt. Führt das Öffnen der Datei aber zum Erfolg, ist auch die Aktivierung des Input erfolgreich
            Get
                ' True only while a writer exists, so a failed open or Close reports inactive even
                ' if Active_ is set.
                Return (Active_ And (Writer IsNot Nothing))
            End Get

            Set(value As Boolean)
                Active_ = value
                If value Then
                    ' The file is opened only on the first activation after construction or
                    ' ActivateSetData. Setting Active to False and back to True keeps the same
                    ' writer and does not retry a failed open.
                    If FirstActivation_ Then
                        FirstActivation_ = False
                        Active_ = OpenLogFile()
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' The old writer is closed first. Empty strings keep the previous path, suffix and
        ''' extension, but FixedFileName and Append are always overwritten. The result is False when
        ''' the new file could not be opened.
        ''' </summary>
        Public Function ActivateSetData(Optional ByVal Pfad As String = "",
                           Optional ByVal FixedFileName As Boolean = True,
                           Optional ByVal Append As Boolean = False,
                           Optional ByVal NamensZusatz As String = "",
                           Optional ByVal Extension As String = "") As Boolean
            ' Kommt bei den Usern nicht oft vor, mal von einem Verzeichnis in das andere umschalten
            ' oder Zusät hinzufügen. Flag gibt aber zurück, ob ein Fehler stattgefunden hat
            ' Auswerten auch mit Returnwert als Functioncall möglich

            ' Vor dem Setzen wird ein ggf. geöffnetes logfile geschlossen => neues file öffnen
            If Not (Writer Is Nothing) Then Writer.Close()
            'Readonly Prop für einfaches Umschalten mit interaktionen zwischen den properties

            If Pfad <> "" Then Path = Pfad

            If NamensZusatz <> "" Then NamensZusatz_ = NamensZusatz
            If Extension <> "" Then Extension_ = Extension
            FixedFileName_ = FixedFileName
            Append_ = Append

            ' Neues File setzen
            SetFilename()

            ' Resetting this makes the following Active = True open the new file name.
            FirstActivation_ = True
            Active = True

            Return Active

        End Function


        ''' <summary>
        ''' 1 appends to the fixed name, 2 overwrites the fixed name, 3 creates a time-stamped name.
        ''' Any other value returns False and leaves the current writer as it is.
        ''' </summary>
        Public Function ActivateSetDataReg(RegVal As Integer,
                           Optional ByVal Pfad As String = "",
                           Optional ByVal NamensZusatz As String = "",
                           Optional ByVal Extension As String = "",
                           Optional MultiInstance As Boolean = False
                           ) As Boolean
            ' für 3-fach definierte Logfile-Write-Funktionen: Aktivieren und beschreiben
            ' über 1 rufbar, alle Möglichen Zustände sind direkt von außen abrufbar, aus eienm Integer-Wert:
            ' Toggle: 0 ist aus, 3 = neu, 1 und 2 fügen im selben File ein, ein mehr oder weniger eleganter Weg

            If MultiInstance Then If RegVal > 0 Then RegVal = 3


            Select Case RegVal
                Case 1
                    ' Einfügen, fester name
                    Return ActivateSetData(Pfad, True, True, NamensZusatz, Extension)
                Case 2
                    ' Einfügen,neuer name
                    Return ActivateSetData(Pfad, True, False, NamensZusatz, Extension)
                Case 3
                    ' einfügen, neuer name als zeitstring
                    Return ActivateSetData(Pfad, False, False, NamensZusatz, Extension)
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' The time stamp is taken when this runs, not when the first line is written. The
        ''' resulting layout is &lt;Path&gt;&lt;stamp&gt;-&lt;NamensZusatz&gt;&lt;Extension&gt;.
        ''' </summary>
        Private Sub SetFilename()
            If FixedFileName_ Then
                FileName_ = PathIntern_ & NamensZusatz_ & Extension_
            Else
                FileName_ = PathIntern_ & Format(Now, FORMATTIME_FN) & "-" & NamensZusatz_ & Extension_
            End If
        End Sub

        Public Property Path As String
            Get
                Return PathIntern_
            End Get
            Set(value As String)
                ' An empty path or a folder that does not exist falls back to My Documents.
                If value = "" Then
                    value = modGWToolsSystem.DirSpecial(modGWToolsSystem.ESpecialDirs.MyDocs)
                Else
                    ' zusätzliches Pfad-Prüfkriterium
                    value = GWString.TGWString.DirFormCheck(value)
                    If Not New IO.DirectoryInfo(value).Exists Then value = modGWToolsSystem.DirSpecial(modGWToolsSystem.ESpecialDirs.MyDocs)
                End If

                ' jetzt brandgefährlich
                If value = "" Or value = "\" Then value = modGWToolsSystem.DirSpecial(modGWToolsSystem.ESpecialDirs.AllUsersProgData)
                If value = "" Or value = "\" Then value = modGWToolsSystem.DirSpecial(modGWToolsSystem.ESpecialDirs.LocalProgData)
                ' Gefahr, wenn daneben geht landet das einträchtig inmitten im laufwerkswurzelverzeichnis
                PathIntern_ = GWString.TGWString.DirFormCheck(value)
            End Set
        End Property

        Private Function OpenLogFile() As Boolean
            Try
                ' With Append_ False an existing file of the same name is overwritten.
                Writer = New IO.StreamWriter(FileName_, Append_)
                ' and go whatsoever
                Return True
            Catch ex As Exception
                ' False-Zurückgabe, notwendig? Exception zurückgeben,notwendig?
                If Not (Project.Messages2LogFileOnly Or Project.Messages2LogFile) _
                    Then DoMsgWarn("Access Error opening / creating File  " & FileName_, "", True)
                Writer = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Entries are "width" or "width,1", separated by ";". Example "10;8,1": the first column
        ''' is padded to 10 on the right, the second to 8 on the left.
        ''' </summary>
        Public WriteOnly Property FormatStringBlock As String
            Set(value As String)
                ' einstellen der Formatblockstrings, für WriteN
                Formats = value.Split(";")
            End Set
        End Property

        Public ReadOnly Property Filename As String
            Get
                Return FileName_
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Each entry is written as "[stamp]  text". With CRBefore the blank line goes before the
        ''' stamp, so the stamp still opens the text's own line.
        ''' </summary>
        Public Sub WriteLine(ByVal Zeile As String, Optional ByVal CRBefore As Boolean = False)
            ' schreibt eine GANZE Zeile, fügt ggf. \r\n ende davor an, Prozentausgabe um verletzende Formatzeichen
            ' zu vermeiden im Log

            If Not (Active) Then Exit Sub
            Try
                Writer.WriteLine(IIf(CRBefore, vbCrLf, "") + "[" &
                         Format(Now, FORMATTIME_MS) + "]  " + Zeile)
                ' StreamWriter buffers its output. Flushing after every line puts the entry into
                ' the file even if the program ends without Close.
                Writer.Flush()
                ' sonst geht es selbst als line noch nicht über
            Catch ex As Exception
                If Not (Project.Messages2LogFileOnly Or Project.Messages2LogFile) _
                    Then DoMsgWarn(ex.Message, "Fehler Writeline", True)
            End Try

        End Sub

        ''' <summary>
        ''' Precondition: FormatStringBlock must be set first, because Formats.Length is read for
        ''' every value. Unlike WriteLine there is no Flush and no Try, so output can stay buffered
        ''' until the next WriteLine or Close.
        ''' </summary>
        Public Sub WriteN(ParamArray x() As String)
            ' schreibt eine TabellenZeilen-line mit den Formaten und feldnamen / Values
            ' Format = mit Buchstaben feldnamen, ; = trennzeichen
            If Not (Active) Then Exit Sub
            Writer.Write("[" + Format(Now, FORMATTIME_MS) + "]  ")
            For i As Int32 = 0 To x.Length - 1
                ' formatuntersuchung der Strings
                ' nur als String Formatierung, sonst muss Linefeed eingebaut werden
                If i < Formats.Length Then
                    ' Val reads the leading number as the width. A value of 1 after the comma
                    ' gives RightSide False, so the text is padded on the left and right-aligned.
                    ' Values longer than the width are not cut.
                    Writer.Write(GWString.TGWString.FormatFixWidth(x(i), "", Val(Formats(i)), " ", IIf(Val(GWString.TGWString.CopyFromDelim(Formats(i), ",")) = 1, False, True)))

                Else
                    ' Values beyond the number of format entries are written unformatted, each
                    ' with one leading space.
                    Writer.Write(" " + x(i))
                End If
            Next
            Writer.WriteLine()
        End Sub

        Public Sub Close()
            ' A second call returns here because Writer is already Nothing. After Close, only
            ' ActivateSetData opens a file again.
            If IsNothing(Writer) Then Exit Sub
            Writer.Close()
            Writer.Dispose()
            Writer = Nothing
        End Sub

    End Class
#End Region ' Logfile Handling - save und im Speicher


End Module
