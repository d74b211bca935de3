' Provides string helpers for CRLF-separated text blocks, delimiter tokens, HTML-like tags and
' entities, brackets and backslash paths, plus a timestamped log writer. Nearly all TGWString
' members are Shared and keep no state; they return new strings or rewrite ByRef arguments. Many
' of them build on the class's own zero-based Mid and null-tolerant IndexOf, which hide the Visual
' Basic functions of the same names inside the class. The block helpers treat vbCrLf as the only
' line separator and usually leave a trailing vbCrLf. TGWLogFile holds one StreamWriter: naming
' options are set first, the file opens on the first activation, and every write checks Active.
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices
Module GWString


    ''' <summary>
    ''' Any exception from ToString, including the NullReferenceException raised when rein is
    ''' Nothing, becomes TextWhenError, so every input yields a string.
    ''' </summary>
    Function ToStringNull(ByVal rein As Object, Optional ByVal TextWhenError As String = "") As String
        Try
            Return rein.ToString
        Catch ex As Exception
            Return TextWhenError
        End Try
    End Function

    ''' <summary>
    ''' WasError is only ever set to True and never cleared, so the caller must start it at False;
    ''' on failure the result is "".
    ''' </summary>
    Function ToStringNull2(ByVal rein As Object, Optional ByRef WasError As Boolean = False) As String
        Try
            Return rein.ToString
        Catch ex As Exception
            WasError = True
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Single module-level TGWString instance; the Shared helpers can also be called through the
    ''' class name, but the instance methods HTMLDelBR and ToColl need an instance such as this one.
    ''' </summary>
    Public GWStr As New TGWString
    ''' <summary>
    ''' Invariant culture used by FormatPoint, so formatted numbers always use a point as decimal
    ''' separator.
    ''' </summary>
    Private InvC As CultureInfo = CultureInfo.InvariantCulture


    Public Class TGWString

        ''' <summary>
        ''' Holds one string fixed at construction; GetBlock is its only accessor, so the content
        ''' cannot change afterwards.
        ''' </summary>
        Public Class TGWBlock
            Private Block As String
            Public Sub New(Optional ByVal InitString As String = "")
                Me.Block = InitString
            End Sub
            Public Function GetBlock() As String
                Return Me.Block
            End Function

        End Class


        ''' <summary>
        ''' Placement modes read by InsertAt: Oben prepends, Unten appends, Cursor inserts at a
        ''' character index and Ersetzen replaces the whole base string.
        ''' </summary>
        Enum EInsertPos
            Oben
            Unten
            Cursor
            Ersetzen
        End Enum

        ''' <summary>
        ''' Filters a CRLF block line by line: lines starting with IgnoreIfStartsWith are dropped,
        ''' and empty lines are dropped only when IgnoreEmptyLine is set. With neither filter the
        ''' input comes back untouched; otherwise each kept line gets its own vbCrLf. StartsWith
        ''' here is case-sensitive. Example: "a" &amp; vbCrLf &amp; "#b" with "#" gives "a" &amp;
        ''' vbCrLf.
        ''' </summary>
        Public Shared Function BlkDeleteLinesCmt(ByVal RohText As String, _
                                                  Optional ByVal IgnoreIfStartsWith As String = "", _
                                                  Optional ByVal IgnoreEmptyLine As Boolean = False) As String
            Dim s2 As String = ""
            If IgnoreIfStartsWith = "" And Not IgnoreEmptyLine Then
                Return RohText
            End If

            Dim Lines() As String = Split(RohText, vbCrLf)
            For i = Lines.GetLowerBound(0) To Lines.GetUpperBound(0)
                ' Empty lines are decided here, before the prefix test, so the prefix filter never
                ' removes them.
                If Lines(i) = "" Then
                    If Not IgnoreEmptyLine Then
                        s2 += Lines(i) + vbCrLf
                    End If
                ElseIf IgnoreIfStartsWith = "" Then
                    s2 += Lines(i) + vbCrLf
                ElseIf Not Lines(i).StartsWith(IgnoreIfStartsWith) Then
                    s2 += Lines(i) + vbCrLf
                End If
            Next i


            Return s2
        End Function

        ''' <summary>
        ''' Every element, the last one included, is followed by vbCrLf; an empty array gives "".
        ''' </summary>
        Shared Function BlkFromArray(ByVal feld As String()) As String
            Dim blk As String = ""
            For i = LBound(feld) To UBound(feld)
                blk &= feld(i) & vbCrLf
            Next
            Return blk
        End Function

        Shared Function Blk2Array(ByVal Block As String, _
                                  Optional ByVal IgnoreEmptyline As Boolean = False) As String()
            If IgnoreEmptyline Then
                Return Split("", " ")
            Else
                ' Splits only on the two-character vbCrLf, so a lone CR or LF stays inside a line,
                ' and a trailing vbCrLf yields a final empty element.
                Return Split(Block, vbCrLf)
            End If

        End Function

        ''' <summary>
        ''' The result has the same bounds as the input; each element goes through ToIntNull with
        ''' init as its second argument.
        ''' </summary>
        Shared Function ArrayStr2Int(ByVal StringArray As String(), _
                                     Optional ByVal init As Integer = 0) As Integer()
            Dim ziel(UBound(StringArray)) As Integer
            For i As Integer = 0 To UBound(StringArray)
                ziel(i) = ToIntNull(StringArray(i), init)
            Next
            Return ziel
        End Function


        ''' <summary>
        ''' Elements that are Nothing count as empty because ToStringNull turns them into "".
        ''' </summary>
        Shared Function BlkCountNonEmpty(ByVal feld As String()) As Integer
            Dim Anz As Integer = 0
            For i = 0 To UBound(feld)
                If ToStringNull(feld(i), "") <> "" Then
                    Anz = Anz + 1
                End If
            Next
            Return Anz
        End Function

        ''' <summary>
        ''' Returns the first line containing muster anywhere, or "" when none does. GrossKlein True
        ''' makes the search case-sensitive; otherwise both sides are lowercased with the current
        ''' culture first.
        ''' </summary>
        Shared Function BlkGetLineByPattern(ByVal block As String, _
                                            ByVal muster As String, Optional ByVal GrossKlein As Boolean = False) As String
            Dim a() As String = Blk2Array(block)
            Dim s As String
            For Each s In a
                If GrossKlein Then
                    If s.IndexOf(muster) > -1 Then Return s
                Else
                    If s.ToLower.IndexOf(muster.ToLower) > -1 Then Return s
                End If
            Next

            Return ""
        End Function

        ''' <summary>
        ''' All addenda are joined with no separator into one piece, which BlkAddClean appends; line
        ''' breaks inside that piece must come with the addenda themselves.
        ''' </summary>
        Shared Sub BlkAddLineAss(ByRef Block As String, _
                                 ByVal ParamArray addenda As String())
            Dim allements As String = ""

            For Each s As String In addenda
                allements &= s
            Next
            BlkAddClean(Block, allements)

        End Sub

        ''' <summary>
        ''' Both sides get a trailing vbCrLf before joining, so the break between old and new text
        ''' is never lost. Example: "a" and "b" give "a" &amp; vbCrLf &amp; "b" &amp; vbCrLf; an
        ''' empty Block simply becomes newBlock with its break added.
        ''' </summary>
        Shared Sub BlkAddClean(ByRef Block As String, ByVal newBlock As String)
            BlkAddCrLfIf(Block)
            BlkAddCrLfIf(newBlock)
            If Block = "" Then
                Block = newBlock
            Else
                Block = Block & newBlock
            End If
        End Sub

        Public Shared Function TestAdd(ByVal bl As String, ByVal neu As String) As String
            Dim ele(0) As String
            ele(0) = "depp" & vbCrLf & "arsc" & vbCrLf
            BlkAddLineAss(bl, ele)
            MsgBox("[" & bl & "]")
            Return ""
        End Function


        ''' <summary>
        ''' Adds vbCrLf only to a non-empty string that does not already end with it; "" stays "",
        ''' so an empty block never gains a blank line.
        ''' </summary>
        Shared Sub BlkAddCrLfIf(ByRef Block As String)
            If Block <> "" Then
                If Microsoft.VisualBasic.Right(Block, 2) <> vbCrLf Then
                    Block = Block & vbCrLf
                End If
            End If
        End Sub

        ''' <summary>
        ''' Replaces the whole first line that contains Suchmuster, ignoring case, with ReplaceText,
        ''' or every such line when ReplaceAll is set. The lines are rejoined and the block ends
        ''' with vbCrLf afterwards. An empty Suchmuster matches the first line.
        ''' </summary>
        Shared Sub BlkReplaceLine(ByRef Block As String, _
                                  ByVal Suchmuster As String, _
                                  ByVal ReplaceText As String, _
                                  Optional ByVal ReplaceAll As Boolean = False)
            Dim zeilen() As String = Split(Block, vbCrLf)
            Block = ""
            For n = zeilen.GetLowerBound(0) To zeilen.GetUpperBound(0)
                If zeilen(n).IndexOf(Suchmuster, StringComparison.OrdinalIgnoreCase) >= 0 Then
                    zeilen(n) = ReplaceText
                    If Not ReplaceAll Then
                        Exit For
                    End If
                End If

            Next
            ' Join restores the separators that Split removed, including the trailing empty
            ' element left by a final vbCrLf.
            Block = Join(zeilen, vbCrLf)
            BlkAddCrLfIf(Block)
        End Sub

        ''' <summary>
        ''' Inserts newBlock as whole lines beside the line containing character index pos: in front
        ''' of it when Davor is set, after it otherwise. Both strings first get trailing vbCrLf so
        ''' the inserted lines stay separate from their neighbours.
        ''' </summary>
        Shared Sub BlkInsertLinePos(ByRef Block As String, _
                                        ByVal newBlock As String, _
                                        ByVal pos As Integer, _
                                        Optional ByVal Davor As Boolean = True)
            BlkAddCrLfIf(newBlock)
            BlkAddCrLfIf(Block)
            Dim PosBackR As Integer
            If Davor Then
                ' Last line break ending before pos; inserting just past it puts the lines at the
                ' start of pos's line. Example: Block "a" & vbCrLf & "bc" & vbCrLf with pos 4
                ' gives PosBackR 1, so newBlock lands at index 3, in front of "bc".
                PosBackR = SearchFromRight(Block, vbCrLf, pos)
                ' No earlier break means pos lies on the first line, so the new lines go at the
                ' very top.
                If PosBackR = -1 Then
                    Block = newBlock & Block
                Else
                    InsertAt(Block, newBlock, EInsertPos.Cursor, PosBackR + 2)
                End If

            Else
                ' Next line break at or after pos; inserting at PosBackR + 2 puts the lines
                ' directly after pos's line. In the example above the break is at 5, so the lines
                ' land at 7, the end of the block.
                PosBackR = Block.IndexOf(vbCrLf, pos)
                InsertAt(Block, newBlock, EInsertPos.Cursor, PosBackR + 2)
            End If
        End Sub


        ''' <summary>
        ''' Case-sensitive anchor search; when Suchmuster is absent Block is left unchanged.
        ''' </summary>
        Shared Sub BlkInsertLine(ByRef Block As String, _
                                 ByVal newBlock As String, _
                                 ByVal Suchmuster As String, _
                                 Optional ByVal Davor As Boolean = True)
            Dim a As Integer

            a = Block.IndexOf(Suchmuster)
            If a < 0 Then Return

            BlkInsertLinePos(Block, newBlock, a, Davor)
        End Sub

        ''' <summary>
        ''' The anchor search ignores case: Davor uses the first match, otherwise the last match, so
        ''' the new lines go before the first or after the last matching line. Without any match
        ''' newBlock is appended at the end rather than dropped.
        ''' </summary>
        Shared Sub BlkInsertAtSubBlock(ByRef Block As String, _
                    ByVal newBlock As String, _
                    ByVal Suchmuster As String, _
                    Optional ByVal Davor As Boolean = True)
            Dim a As Integer
            If Davor Then
                a = Block.IndexOf(Suchmuster, StringComparison.OrdinalIgnoreCase)
            Else
                a = Block.LastIndexOf(Suchmuster, StringComparison.OrdinalIgnoreCase)
            End If
            If a < 0 Then
                BlkAddClean(Block, newBlock)
            Else
                BlkInsertLinePos(Block, newBlock, a, Davor)
            End If
        End Sub

        ''' <summary>
        ''' Collects every line containing Suchmuster, case-sensitive, into a new block with each
        ''' line ending in vbCrLf; Block itself is not changed although it is passed ByRef.
        ''' </summary>
        Shared Function BlkGetSubBlock(ByRef Block As String, _
                                   ByVal Suchmuster As String) As String
            Dim a() As String = Blk2Array(Block)
            Dim s As String = ""
            For Each Zeile As String In a
                If IndexOf(Zeile, Suchmuster) > -1 Then
                    BlkAddClean(s, Zeile)
                End If
            Next
            Return s
        End Function

        ''' <summary>
        ''' Returns the index where the first line beginning with Suchmuster starts. A match at the
        ''' very start gives 0; otherwise the pattern is searched right after a vbCrLf and the 2
        ''' skips that break. When no line begins with it, IndexOf gives -1 and the result is 1.
        ''' </summary>
        Shared Function BlkFindLineBegin(ByVal Block As String, ByVal Suchmuster As String) As Integer
            If Block.StartsWith(Suchmuster) Then
                Return 0
            Else
                Return Block.IndexOf(vbCrLf & Suchmuster) + 2
            End If
        End Function

        ''' <summary>
        ''' Inserts newBlock at character index pos, an empty newBlock becoming one blank line.
        ''' Position 0 prepends and a position at or past the end appends, each after Block is given
        ''' a trailing vbCrLf; a middle position splices the text in as it is.
        ''' </summary>
        Private Shared Sub BlkInsertLineIntern(ByRef Block As String, _
                                               ByVal newBlock As String, _
                                                ByVal pos As Integer)
            If newBlock = "" Then
                newBlock = vbCrLf
            Else
                BlkAddCrLfIf(newBlock)
            End If

            If pos = 0 Then
                BlkAddCrLfIf(Block)
                Block = newBlock & Block
            ElseIf pos >= Block.Length Then
                BlkAddCrLfIf(Block)
                Block = Block & newBlock
            Else
                ' The class's zero-based Mid gives the remainder from pos, so no character is
                ' duplicated or lost at the splice.
                Block = Block.Substring(0, pos) & newBlock & Mid(Block, pos)
                BlkAddCrLfIf(Block)
            End If
        End Sub

        ''' <summary>
        ''' Removes the first line and its vbCrLf from Block and returns it trimmed; ExtractLine
        ''' describes the last-line case.
        ''' </summary>
        Shared Function BlkExtrLine(ByRef Block As String) As String
            Return ExtractLine(Block)
        End Function


        ''' <summary>
        ''' Grows the array by one with ReDim Preserve, which copies it on every call; ziel must
        ''' already be an array because its upper bound is read first.
        ''' </summary>
        Shared Sub ArrayAdd(ByRef ziel As String(), ByVal newValue As String)
            Dim s As Long = ziel.GetUpperBound(0)
            ReDim Preserve ziel(s + 1)
            ziel(s + 1) = newValue
        End Sub

        ''' <summary>
        ''' Reads lines until AktuelleZeile contains StartTag, then gathers lines through the one
        ''' holding EndTag. Each line is trimmed and joined without a separator, and whole lines are
        ''' kept, text outside the tags included. The result passes HTML2TextAll, then
        ''' TagKillAllTags. AktuelleZeile keeps the last line read so the caller can continue from
        ''' there. The tag must still follow in the reader, since ReadLine returns Nothing at the
        ''' end and Trim would then throw.
        ''' </summary>
        Shared Function TagGetTaggedText2(ByRef text As TextReader, _
                                         ByVal StartTag As String, _
                                         ByVal EndTag As String, _
                                         ByRef AktuelleZeile As String) As String
            Dim s As String = ""
            While AktuelleZeile.IndexOf(StartTag) < 0
                AktuelleZeile = text.ReadLine.Trim
            End While
            ' The end tag counts as on the same line only when it occurs at or after the start
            ' tag's position.
            If AktuelleZeile.IndexOf(EndTag, AktuelleZeile.IndexOf(StartTag)) > -1 Then
                Return TagKillAllTags(HTML2TextAll(AktuelleZeile))
            Else
                s += AktuelleZeile
                While AktuelleZeile.IndexOf(EndTag) < 0
                    AktuelleZeile = text.ReadLine.Trim
                    s += AktuelleZeile
                End While
                Return TagKillAllTags(HTML2TextAll(s)).Trim
            End If

        End Function

        ''' <summary>
        ''' Finds the next line containing StartTag as TagGetTaggedText2 does, then returns the raw
        ''' text between the '&gt;' closing the start tag and EndTag when both lie on that line.
        ''' StartTag can thus be an opening prefix such as "&lt;td", its attributes skipped by the
        ''' search for '&gt;'.
        ''' </summary>
        Shared Function TagGetTaggedText(ByRef text As TextReader, _
                   ByVal StartTag As String, _
                   ByVal EndTag As String, _
                   ByRef AktuelleZeile As String) As String
            Dim p As Integer = AktuelleZeile.IndexOf(StartTag)
            Dim s As String = ""

            While p < 0

                AktuelleZeile = text.ReadLine.Trim
                p = AktuelleZeile.IndexOf(StartTag)

            End While

            ' Position just after the first '>' at or after the start tag, where the tagged text
            ' begins.
            p = AktuelleZeile.IndexOf(">", p) + 1
            If AktuelleZeile.IndexOf(EndTag, p) > -1 Then
                Return AktuelleZeile.Substring(p, AktuelleZeile.IndexOf(EndTag, p) - p)
            Else

                ' When EndTag is not on this line, the rest of AktuelleZeile and the trimmed
                ' lines that follow are joined up to EndTag.
                s = AktuelleZeile.Substring(p)
                While s.IndexOf(EndTag) < 0
                    AktuelleZeile = text.ReadLine.Trim
                    s &= AktuelleZeile
                End While

                Return s.Substring(0, s.IndexOf(EndTag))
            End If


        End Function

        ''' <summary>
        ''' Removes each '&lt;'...'&gt;' span, searching again from the first '&lt;' after every
        ''' removal, then trims. Example: "a&lt;b&gt;c&lt;/b&gt;" gives "ac". A '&lt;' with no later
        ''' '&gt;' makes the whole result "".
        ''' </summary>
        Shared Function TagKillAllTags(ByVal text As String) As String
            Dim p As Integer = text.IndexOf("<")
            Dim p2 As Integer
            While p > -1
                p2 = text.IndexOf(">", p + 1)
                If p2 < 0 Then Return ""
                text = text.Remove(p, p2 - p + 1)
                p = text.IndexOf("<")
            End While

            Return text.Trim
        End Function

        ''' <summary>
        ''' Skips past the next CloseBrace and reads the text up to the following OpenBrace,
        ''' repeating until that text is non-empty or the reader is exhausted. The reader should
        ''' stand inside or before a tag. Example: on "&lt;td&gt;&lt;b&gt;Hi&lt;/b&gt;" the first
        ''' pass finds "" before "&lt;b&gt;" and the second returns "Hi".
        ''' </summary>
        Shared Function TagGetText(ByRef text As TextReader, _
                                    Optional ByVal OpenBrace As String = "<", _
                                    Optional ByVal CloseBrace As String = ">") As String

            Dim s As String = ""
            While s = "" And text.Peek > -1
                TagSkipTag(text, CloseBrace)
                s = TagGetTextHere(text, OpenBrace)

            End While
            Return s
        End Function


        ''' <summary>
        ''' Skips leading characters with codes below 33, then reads up to but not including
        ''' OpenBrace, which stays in the reader for the next TagSkipTag. Trailing whitespace of the
        ''' run is kept. OpenBrace is compared with one peeked character, so it should be a single
        ''' character.
        ''' </summary>
        Shared Function TagGetTextHere(ByRef text As TextReader, _
                              Optional ByVal OpenBrace As String = "<") As String
            Dim c As String = ""
            TagSkipWS(text)
            If text.Peek < 0 Then Return ""
            ' Text starting at an opening brace is an empty run; returning "" lets TagGetText move
            ' on to the next tag.
            If Convert.ToChar(text.Peek) = OpenBrace Then : Return "" : End If

            While text.Peek > -1 AndAlso Convert.ToChar(text.Peek) <> OpenBrace
                c &= Convert.ToChar(text.Read)
            End While

            Return c
        End Function

        ''' <summary>
        ''' Trims text in place, so the caller's variable keeps the trimmed value, then returns the
        ''' part before the first OpenBrace, or all of it when there is none.
        ''' </summary>
        Shared Function TagGetTextHere(ByRef text As String, Optional ByVal OpenBrace As String = "<") As String
            text = text.Trim
            Dim p As Integer = text.IndexOf(OpenBrace)
            If p < 0 Then Return text

            Return text.Substring(0, p)
        End Function
        ''' <summary>
        ''' Drops everything through the first CloseBrace; without one the string is unchanged, and
        ''' a brace in the last position leaves "".
        ''' </summary>
        Shared Sub TagSkipTag(ByRef text As String, Optional ByVal CloseBrace As String = ">")
            Dim p As Integer = text.IndexOf(CloseBrace)
            If p > -1 Then
                If p = (text.Length - 1) Then text = "" Else text = text.Substring(p + 1)
            End If

        End Sub
        ''' <summary>
        ''' Consumes characters up to and including the next CloseBrace, so the next read starts
        ''' right after the tag.
        ''' </summary>
        Shared Sub TagSkipTag(ByRef text As TextReader, _
                      Optional ByVal CloseBrace As String = ">")

            While text.Peek > -1 AndAlso Convert.ToChar(text.Peek) <> CloseBrace
                text.Read()
            End While
            text.Read()
        End Sub

        ''' <summary>
        ''' The Peek check ends the loop at end of input, because -1 also counts as whitespace for
        ''' TagIsWhiteSpace.
        ''' </summary>
        Shared Sub TagSkipWS(ByRef text As TextReader)
            While TagIsWhiteSpace(text.Peek) And text.Peek > -1
                text.Read()
            End While
        End Sub

        ''' <summary>
        ''' Every code below 33 counts, meaning space and all control characters, and also the
        ''' reader's end marker -1.
        ''' </summary>
        Shared Function TagIsWhiteSpace(ByVal keycode As Integer) As Boolean
            Return keycode < 33
        End Function

        ''' <summary>
        ''' Splits off the first line: returns the text before the first vbCrLf and leaves the rest
        ''' in rein, or returns all of rein and empties it when there is no break. Unlike
        ''' ExtractLine, the returned line is not trimmed.
        ''' </summary>
        Shared Function GetDel1stLine(ByRef rein As String) As String
            Dim p As Integer = IndexOf(rein, vbCrLf)
            If p >= 0 Then
                ' The class Mid is zero-based, so Mid(rein, 0, p) is exactly the p characters
                ' before the break and Mid(rein, p + 2) skips the two-character break.
                Dim c As String = Mid(rein, 0, p)
                rein = Mid(rein, p + 2)
                Return c
            Else
                Dim c As String = rein
                rein = ""
                Return c
            End If
        End Function


        ''' <summary>
        ''' Encodes the German umlauts and sharp s as named HTML entities; every other character,
        ''' '&amp;' included, passes through unchanged.
        ''' </summary>
        Shared Function HTMLUmlaute(ByVal rein As String) As String
            rein = rein.Replace("Ä", "&Auml;")
            rein = rein.Replace("Ö", "&Ouml;")
            rein = rein.Replace("Ü", "&Uuml;")
            rein = rein.Replace("ä", "&auml;")
            rein = rein.Replace("ö", "&ouml;")
            rein = rein.Replace("ü", "&uuml;")
            rein = rein.Replace("ß", "&szlig;")
            Return rein
        End Function

        ''' <summary>
        ''' Decodes a fixed set of entities with one Replace each. Because "&amp;amp;" is decoded
        ''' after the umlaut entities, escaping is undone only one level: "&amp;amp;auml;" becomes
        ''' "&amp;auml;", not "ä". "&amp;nbsp;" turns into an ordinary space.
        ''' </summary>
        Shared Function HTMLUmlaute2Text(ByVal rein As String) As String
            rein = rein.Replace("&Auml;", "Ä")
            rein = rein.Replace("&Ouml;", "Ö")
            rein = rein.Replace("&Uuml;", "Ü")
            rein = rein.Replace("&auml;", "ä")
            rein = rein.Replace("&ouml;", "ö")
            rein = rein.Replace("&uuml;", "ü")
            rein = rein.Replace("&szlig;", "ß")
            rein = rein.Replace("&nbsp;", " ")
            rein = rein.Replace("&#38;", "&")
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
        ''' Order matters: source line breaks are removed first and only then are &lt;br&gt; tags
        ''' turned into vbCrLf, so the breaks produced from tags survive. Entities are decoded last
        ''' and the result is trimmed.
        ''' </summary>
        Shared Function HTML2TextAll(ByVal rein As String) As String
            HTMLDelCrLf(rein)
            rein = HTMLSubstBR(rein)
            rein = HTMLUmlaute2Text(rein)
            rein = rein.Trim
            Return rein
        End Function

        ''' <summary>
        ''' Removes only the exact lowercase spellings "&lt;br&gt;", "&lt;br/&gt;" and "&lt;br
        ''' /&gt;"; others such as "&lt;BR&gt;" remain.
        ''' </summary>
        Sub HTMLDelBR(ByRef txt As String)
            txt = txt.Replace("<br>", "")
            txt = txt.Replace("<br/>", "")
            txt = txt.Replace("<br />", "")
        End Sub

        ''' <summary>
        ''' Handles the same three lowercase spellings as HTMLDelBR, each becoming vbCrLf.
        ''' </summary>
        Shared Function HTMLSubstBR(ByVal rein As String) As String
            rein = rein.Replace("<br>", vbCrLf)
            rein = rein.Replace("<br/>", vbCrLf)
            rein = rein.Replace("<br />", vbCrLf)
            Return rein
        End Function


        ''' <summary>
        ''' Joins wrapped source lines: a break followed by a space collapses to that space, then
        ''' every remaining CR and LF is removed. Example: "a" &amp; vbCrLf &amp; " b" gives "a b",
        ''' while "a" &amp; vbCrLf &amp; "b" gives "ab". The vbCrLf pair is handled first so it
        ''' counts as one break.
        ''' </summary>
        Shared Sub HTMLDelCrLf(ByRef txt As String)
            txt = txt.Replace(vbCrLf & " ", " ")
            txt = txt.Replace(vbCr & " ", " ")
            txt = txt.Replace(vbLf & " ", " ")
            txt = txt.Replace(vbLf, "")
            txt = txt.Replace(vbCr, "")
        End Sub

        ''' <summary>
        ''' Returns zero-based token pos of rein split on delim, or "" when pos is out of range;
        ''' without the delimiter the whole string is token 0. Example: ("a;b;c", ";", 1) gives "b".
        ''' </summary>
        Shared Function TokenGetAtNr(ByVal rein As String, _
                                     ByVal delim As String, _
                                     ByVal pos As Integer) As String
            If Not rein.Contains(delim) Then
                Return IIf(pos = 0, rein, "")
            End If
            If pos < 0 Then Return ""
            Dim d() As String = Split(rein, delim)
            If pos >= d.Length Then Return ""
            Return d(pos)
        End Function

        ''' <summary>
        ''' Returns the index of the first token whose trimmed text equals muster exactly,
        ''' case-sensitive, or -1. The Contains test only skips the split when muster cannot occur
        ''' at all. Example: ("a; b ;c", "b", ";") gives 1.
        ''' </summary>
        Shared Function TokenGetPos(ByVal rein As String, ByVal muster As String, _
                                     ByVal delim As String) As Integer
            If rein.Contains(muster) Then
                Dim s() As String = Split(rein, delim)
                For n As Integer = 0 To s.Length - 1
                    If s(n).Trim = muster Then Return n
                Next
            End If
            Return -1
        End Function


        ''' <summary>
        ''' Replaces token n and rebuilds the string with the same delimiter; an out-of-range n
        ''' returns False and leaves RefStr unchanged.
        ''' </summary>
        Shared Function TokenReplaceAtNr(ByRef RefStr As String, _
                                         ByVal NewText As String, _
                                         ByVal delim As String, _
                                         ByVal n As Integer) As Boolean
            Dim d() As String = Split(RefStr, delim)
            If n >= 0 And n < d.Length Then
                d(n) = NewText
                RefStr = Join(d, delim)
                Return True
            End If
            Return False

        End Function

        ''' <summary>
        ''' Counts tokens after trimming, so blank input gives 0. Empty tokens count as well: "a;;b"
        ''' gives 3 and "a;" gives 2.
        ''' </summary>
        Shared Function TokenCount(ByVal rein As String, ByVal delim As String) As Integer
            rein = rein.Trim
            If rein = "" Then Return 0
            Dim d() As String = Split(rein, delim)
            Return d.GetUpperBound(0) + 1

        End Function

        ''' <summary>
        ''' Removes the first token and its delimiter from Block and returns the token trimmed; the
        ''' rest of Block is not trimmed. Without Delim the whole Block is returned untrimmed and
        ''' Block becomes "". Example: "x , y" with "," returns "x" and leaves " y".
        ''' </summary>
        Shared Function TokenExtract(ByRef Block As String, ByVal Delim As String) As String
            Dim p As Integer = Block.IndexOf(Delim)
            If p < 0 Then
                Dim x As String = Block
                Block = ""
                Return x
            Else
                Dim x As String = Block.Substring(0, p).Trim
                Block = Block.Substring(p + Delim.Length)
                Return x
            End If
        End Function

        ''' <summary>
        ''' Splits Block on Delim and packs the pieces greedily into chunks, each piece followed by
        ''' Delim. A piece joins the current chunk while its length plus the chunk's stays below
        ''' maxlen minus Delim's length; otherwise it starts a new chunk, so a piece longer than
        ''' maxlen gets a chunk alone. Example: "aa bb cc", " ", 7 gives "aa bb " and "cc ".
        ''' </summary>
        Shared Function TokenSplit2MaxLen(ByVal Block As String, _
                                          ByVal Delim As String, _
                                          ByVal maxlen As Long) As String()
            ' The Split limit is derived from Block's length and maxlen through ToIntNull.
            Dim w() As String = Split(Block, Delim, _
                                           ToIntNull((Block.Length / maxlen + 1 - 0.499999999), 0) * maxlen)
            ' A Block ending with Delim leaves an empty last piece, which is dropped here so it
            ' adds no stray delimiter.
            If w(w.GetUpperBound(0)) = "" Then
                ReDim Preserve w(w.GetUpperBound(0) - 1)
            End If
            Dim Liste As String()
            Dim v As Integer = 0
            ReDim Liste(v)
            Liste(v) = ""
            For i As Integer = 0 To w.GetUpperBound(0)
                ' If the first piece alone fails this test, chunk 0 stays "" and the piece starts
                ' chunk 1.
                If w(i).Length + Liste(v).Length < maxlen - Delim.Length Then
                    Liste(v) &= w(i) & Delim
                Else

                    v += 1
                    ReDim Preserve Liste(v)
                    Liste(v) = w(i) & Delim
                End If
            Next

            Return Liste
        End Function

        ''' <summary>
        ''' Zero-based substring that returns "" instead of throwing: a StartPos outside the string
        ''' gives "", CharCount is clipped to the end, and EndPosIncl, when given, overrides
        ''' CharCount as an inclusive end index. With no count the rest is returned. Examples:
        ''' ("abcdef", 2, 3) gives "cde", ("abcdef", 4, 10) gives "ef", ("abcdef", 1, , 3) gives
        ''' "bcd". Inside TGWString this hides the one-based Visual Basic Mid.
        ''' </summary>
        Shared Function Mid(ByVal rein As String, _
                            ByVal StartPos As Integer, _
                            Optional ByVal CharCount As Integer = Integer.MinValue, _
                            Optional ByVal EndPosIncl As Integer = -1) As String
            If StartPos >= rein.Length Then Return ""
            If StartPos < 0 Then Return ""
            If EndPosIncl > -1 Then
                CharCount = EndPosIncl - StartPos + 1
            End If
            ' With the Integer.MinValue default the sum stays negative, so only real counts are
            ' clipped and the default still reaches the test below.
            If StartPos + CharCount > rein.Length Then CharCount = rein.Length - StartPos

            Try
                If CharCount = Integer.MinValue Then
                    Return rein.Substring(StartPos)
                ElseIf CharCount <= 0 Then
                    Return ""
                End If


                Return rein.Substring(StartPos, CharCount)
            Catch ex As Exception
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Nothing for quelle is searched as "", so it gives False for any non-empty pattern.
        ''' </summary>
        Shared Function HasStr(ByVal quelle As String, ByVal Muster As String, _
                 Optional ByVal IgnoreCase As Boolean = False) As Boolean
            Return IndexOf(quelle, Muster, 0, IgnoreCase) >= 0
        End Function

        ''' <summary>
        ''' quelle may be Nothing and is then searched as "". IgnoreCase uses ordinal
        ''' case-insensitive comparison; otherwise String.IndexOf compares with the current culture.
        ''' StartPos must lie within the string.
        ''' </summary>
        Shared Function IndexOf(ByVal quelle As String, _
                                    ByVal Muster As String, _
                                           Optional ByVal StartPos As Integer = 0, _
                                           Optional ByVal IgnoreCase As Boolean = False) As Integer

            Dim ret As Integer = -1

            If IgnoreCase Then
                ret = ToStringNull(quelle, "").IndexOf(Muster, StartPos, StringComparison.OrdinalIgnoreCase)
            Else
                ret = ToStringNull(quelle, "").IndexOf(Muster, StartPos)
            End If
            Return ret
        End Function

        ''' <summary>
        ''' Counts occurrences, overlapping ones included, because each search resumes one character
        ''' after the previous hit. The loop runs once more than there are hits, which the start
        ''' value of -1 absorbs. Example: ("aaa", "aa") gives 2.
        ''' </summary>
        Shared Function CountPattern(ByVal quelle As String, _
                                  ByVal Muster As String) As Integer
            Dim posa As Integer
            Dim ret As Integer = -1
            posa = -1
            Do
                posa = quelle.IndexOf(Muster, posa + 1)
                ret = ret + 1
            Loop While posa > -1
            Return ret
        End Function
        ''' <summary>
        ''' Returns the start of the last Muster lying entirely within the first pos characters, or
        ''' -1; an empty Muster also gives -1. Example: ("a\b\c", "\", 4) gives 3. BlkInsertLinePos
        ''' uses this to find the line start before a position.
        ''' </summary>
        Shared Function SearchFromRight(ByVal quelle As String, _
                                ByVal Muster As String, ByVal pos As Integer) As Integer
            If Muster = "" Then Return -1
            Return Microsoft.VisualBasic.Strings.Left(quelle, pos).LastIndexOf(Muster)

        End Function


        ''' <summary>
        ''' Text before the first delim, trimmed. Without a match, or with an empty or null
        ''' argument, rein comes back unchanged and untrimmed.
        ''' </summary>
        Shared Function Copy2Delim(ByVal rein As String, ByVal delim As String) As String
            If String.IsNullOrEmpty(rein) Or String.IsNullOrEmpty(delim) Then Return rein


            Dim p As Integer = rein.IndexOf(delim)
            If p = -1 Then Return rein
            Return rein.Substring(0, p).Trim

        End Function

        ''' <summary>
        ''' Text after the first delim, trimmed, or "" when either argument is empty or delim is
        ''' absent. Example: ("key = value", "=") gives "value".
        ''' </summary>
        Shared Function CopyFromDelim(ByVal rein As String, ByVal delim As String) As String
            If String.IsNullOrEmpty(rein) Or String.IsNullOrEmpty(delim) Then Return ""


            Dim p As Integer = rein.IndexOf(delim)
            If p = -1 Or p + 1 > rein.Length Then Return ""
            Return rein.Substring(p + delim.Length).Trim


        End Function

        ''' <summary>
        ''' Text after the last occurrence of muster, cut one character past its start, so a
        ''' one-character muster is expected; without a match the whole string is returned. Example:
        ''' ("C:\a\b.txt", "\") gives "b.txt".
        ''' </summary>
        Shared Function CopyFromRightDelim(ByVal quelle As String, ByVal muster As String) As String
            Dim p As Integer = quelle.LastIndexOf(muster)
            If p < 0 Then Return quelle
            Return quelle.Substring(p + 1)
        End Function

        ''' <summary>
        ''' Content between the first leftBrace and the first rightBrace found from that position
        ''' on; "" when either is missing or nothing lies between. The content starts one character
        ''' after leftBrace, so a one-character leftBrace is expected. Example: ("f(ab)", "(", ")")
        ''' gives "ab".
        ''' </summary>
        Shared Function CopyBraceContent(ByVal rein As String, ByVal leftBrace As String, ByVal rightBrace As String) As String
            Dim p1 As Integer = ToStringNull(rein, "").IndexOf(leftBrace)
            If p1 < 0 Then Return ""

            Dim p2 As Integer = rein.IndexOf(rightBrace, p1)
            If p2 > p1 + 1 Then Return Mid(rein, p1 + 1, p2 - p1 - 1) Else Return ""
        End Function

        ''' <summary>
        ''' Returns line pos, counted from zero, or "" when pos is outside the text.
        ''' </summary>
        Shared Function CopyLineAt(ByVal Text As String, ByVal pos As Integer) As String
            Dim Lines() As String = Split(Text, vbCrLf)
            If pos >= 0 And pos <= Lines.GetUpperBound(0) Then
                Return Lines(pos)
            End If
            Return ""
        End Function

        ''' <summary>
        ''' Returns the first line trimmed and removes it with its break. The last line, with no
        ''' vbCrLf after it, comes back untrimmed and Block becomes "". ToColl and LineCount loop on
        ''' this until Block is empty, so a trailing vbCrLf adds no extra empty line.
        ''' </summary>
        Private Shared Function ExtractLine(ByRef Block As String) As String
            Dim ret As String
            Dim pos As Integer = Block.IndexOf(vbCrLf)
            If pos >= 0 Then
                ret = Block.Substring(0, pos).Trim
                Block = Block.Substring(pos + 2)
            Else
                ret = Block
                Block = ""
            End If

            Return ret
        End Function


        ''' <summary>
        ''' Strips at most one leading vbCrLf.
        ''' </summary>
        Shared Sub KillLeadingCRLF(ByRef ModString As String)
            If ModString.StartsWith(vbCrLf) Then
                ModString = ModString.Substring(2)
            End If
        End Sub

        ''' <summary>
        ''' With DelAll every occurrence is removed; otherwise only the first, located with the
        ''' class's IndexOf.
        ''' </summary>
        Shared Sub DelThat(ByRef txt As String, _
            ByVal Pattern As String, _
            Optional ByVal DelAll As Boolean = True)
            If DelAll Then
                txt = txt.Replace(Pattern, "")
            Else
                Dim p = IndexOf(txt, Pattern)
                If p > -1 Then
                    txt = txt.Remove(p, Pattern.Length)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Removes every '&amp;'; example: "&amp;File" gives "File".
        ''' </summary>
        Shared Function DelAmper(ByVal txt As String) As String
            DelThat(txt, "&")
            Return txt
        End Function

        ''' <summary>
        ''' Strips a surrounding pair of brackets or quotes, the closing one chosen from OpenBrace;
        ''' an unknown OpenBrace returns rein unchanged. With MustEndBrace both ends must match for
        ''' anything to be stripped; without it each end is stripped on its own. Example: "(a)"
        ''' gives "a", and "(a" stays "(a" with MustEndBrace but gives "a" without it.
        ''' </summary>
        Shared Function DelBraces(ByVal rein As String, _
            ByVal OpenBrace As String, _
            Optional ByVal MustEndBrace As Boolean = True) As String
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
                Case """"
                    CloseBrace = """"
                Case Else
                    Return rein
            End Select
            If MustEndBrace Then
                If rein.StartsWith(OpenBrace) And rein.EndsWith(CloseBrace) Then
                    ' Every supported brace is one character, so OpenBrace.Length also stands for
                    ' the closing brace's length.
                    Return rein.Substring(OpenBrace.Length, rein.Length - 2 * OpenBrace.Length)
                Else
                    Return rein
                End If
            Else
                If rein.StartsWith(OpenBrace) Then rein = rein.Substring(OpenBrace.Length)
                If rein.EndsWith(CloseBrace) Then rein = CutRight(rein, CloseBrace.Length)
                Return rein
            End If

        End Function


        ''' <summary>
        ''' Last l characters, or the whole string when l is at least its length; l of 0 or less
        ''' gives "" because the class Mid then starts at or past the end.
        ''' </summary>
        Shared Function CopyFromRight(ByVal txt As String, ByVal l As Integer) As String
            If l >= txt.Length Then Return txt
            Return Mid(txt, txt.Length - l)
        End Function

        ''' <summary>
        ''' Drops the last l characters. An l below 1 or above the length gives "", not txt:
        ''' CutRight("abc", 0) is "".
        ''' </summary>
        Shared Function CutRight(ByVal txt As String, ByVal l As Integer) As String
            If txt.Length < l Or l < 1 Then Return ""
            Return txt.Substring(0, txt.Length - l)
        End Function

        ''' <summary>
        ''' Index of the last occurrence of muster, found by scanning forward through every match,
        ''' overlapping ones included, or -1 when there is none. Example: ("a\b\c", "\") gives 3.
        ''' </summary>
        Shared Function PosRight(ByVal txt As String, ByVal muster As String, _
                          Optional ByVal MaxPos As Integer = -1) As Long
            Dim p As Integer
            Dim ret As Long = -1
            Dim lastPos As Integer = -1
            p = txt.IndexOf(muster, p)
            While p > -1
                lastPos = p
                p += 1
                p = txt.IndexOf(muster, p)
            End While
            ret = lastPos
            Return ret
        End Function


        ''' <summary>
        ''' Replaces the first muster in ziel with einf and reports whether anything changed; an
        ''' empty muster or ziel gives False and no change.
        ''' </summary>
        Shared Function ReplaceFirst(ByRef ziel As String, ByVal muster As String, ByVal einf As String) As Boolean
            If muster = "" Then Return False
            If ziel = "" Then Return False

            Dim a As Integer
            a = ziel.IndexOf(muster)
            If a >= 0 Then
                ziel = ziel.Remove(a, muster.Length)
                ziel = ziel.Insert(a, einf)

                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Fills the first "%s" placeholder in rein with muster, in place; further placeholders are
        ''' filled by further calls, in order.
        ''' </summary>
        Shared Sub sprintf(ByRef rein As String, ByVal muster As String)
            ReplaceFirst(rein, "%s", muster)
        End Sub

        ''' <summary>
        ''' Same as sprintf but returns the filled copy; rein is ByVal, so the caller's string stays
        ''' as it was.
        ''' </summary>
        Shared Function sprintf2(ByVal rein As String, ByVal muster As String) As String
            ReplaceFirst(rein, "%s", muster)
            Return rein
        End Function


        ''' <summary>
        ''' Cursor mode splits Basis with the class's zero-based Mid, so a Cursorpos of 0 prepends
        ''' and one at or past the end appends.
        ''' </summary>
        Shared Sub InsertAt(ByRef Basis As String, ByVal InsertText As String, ByVal wo As EInsertPos, Optional ByVal Cursorpos As Long = 0)

            Select Case wo
                Case EInsertPos.Oben
                    Basis = InsertText & Basis
                Case EInsertPos.Unten
                    Basis = Basis & InsertText
                Case EInsertPos.Ersetzen
                    Basis = InsertText
                Case EInsertPos.Cursor
                    Basis = Mid(Basis, 0, CType(Cursorpos, Integer)) & _
                        InsertText & Mid(Basis, CType(Cursorpos, Integer))
            End Select

        End Sub

        ''' <summary>
        ''' Inserts einf at pos, where pos equal to the length appends; positions outside 0 to
        ''' length return quelle unchanged.
        ''' </summary>
        Shared Function InsPos(ByVal quelle As String, ByVal pos As Integer, ByVal einf As String) As String
            If (quelle.Length < pos) Or (pos < 0) Then Return quelle
            Return quelle.Substring(0, pos) & einf & quelle.Substring(pos)
        End Function

        ''' <summary>
        ''' Replaces every comma, so "1,5" becomes "1.5" but "1.234,5" becomes "1.234.5".
        ''' </summary>
        Shared Function Komma2PointAll(ByVal rein As String) As String
            Return rein.Replace(",", ".")
        End Function


        ''' <summary>
        ''' State 0 compares trimmed strings ignoring case through current-culture lowercasing,
        ''' State 1 compares trimmed strings exactly, and any other State returns False.
        ''' </summary>
        Shared Function Compare(ByVal s1 As String, ByVal s2 As String, _
                                 Optional ByVal State As Integer = 0) As Boolean
            If State = 0 Then
                Return s1.ToLower.Trim = s2.ToLower.Trim
            ElseIf State = 1 Then
                Return s1.Trim = s2.Trim
            End If
            Return False

        End Function

        ''' <summary>
        ''' Nothing and DBNull give ""; any other value goes through Visual Basic's implicit
        ''' conversion to String.
        ''' </summary>
        Shared Function CStrNull(ByVal inp As Object) As String
            Dim ret As String = ""
            If IsNothing(inp) Then
            ElseIf IsDBNull(inp) Then
            Else
                ret = inp
            End If
            Return ret
        End Function

        ''' <summary>
        ''' Formats with the invariant culture, so the decimal separator is always a point: (1.5,
        ''' "0.00") gives "1.50".
        ''' </summary>
        Shared Function FormatPoint(ByVal rein As Double, _
                                     Optional ByVal FormatString As String = "") As String
            Return rein.ToString(FormatString, InvC)
        End Function

        ''' <summary>
        ''' Collects whole words, after collapsing repeated spaces, while they fit CharCount. Each
        ''' kept word gets a space in front, so the result starts with one, and the length test
        ''' leaves out the space before the next word. Example: ("aa bb cc", 6) gives " aa bb",
        ''' because " aa bbcc" would be 8.
        ''' </summary>
        Shared Function MidWord(ByVal rein As String, ByVal CharCount As Integer) As String
            rein = DelDoubleChar(rein, " ")
            Dim w() As String = Split(rein, " ")
            Dim ret As String = ""
            For Each s As String In w

                If (ret + s).Length > CharCount Then Return ret
                ret += " " + s
            Next
            Return ret
        End Function

        ''' <summary>
        ''' Repeats until no doubled delim remains, since one pass only halves a run: "a    b" needs
        ''' two passes to become "a b".
        ''' </summary>
        Shared Function DelDoubleChar(ByVal rein As String, _
                            Optional ByVal delim As String = " ") As String
            While rein.IndexOf(delim & delim) > -1
                rein = Replace(rein, delim & delim, delim)

            End While
            Return rein
        End Function

        ''' <summary>
        ''' Prefixes "0" to strings starting with "." or ",": ".5" gives "0.5" and ",5" gives "0,5".
        ''' Other values come back through ToString, Nothing gives "", and any error, such as
        ''' Substring on an empty string, gives "0".
        ''' </summary>
        Shared Function ToPoint(ByVal inp As Object) As String
            On Error GoTo bye
            If IsNothing(inp) Then Return ""
            If TypeName(inp) = "String" Then
                If inp.ToString.Substring(0, 1) = "." Or _
                   inp.ToString.Substring(0, 1) = "," Then

                    inp = "0" & inp.ToString
                End If
            End If
            Return inp.ToString

bye:
            Return "0"

        End Function

        ''' <summary>
        ''' Text after the last backslash, or the whole string when there is none.
        ''' </summary>
        Shared Function DirExtractFName(ByVal fn As String) As String
            Dim s() As String = Split(fn, "\")
            Return s(UBound(s))
        End Function

        ''' <summary>
        ''' Everything up to and including the last backslash: "C:\a\b.txt" gives "C:\a\", and a
        ''' name without a backslash gives "".
        ''' </summary>
        Shared Function DirExtractPath(ByVal fn As String) As String
            Dim s() As String = Split(fn, "\")
            s(UBound(s)) = ""
            Return String.Join("\", s)
        End Function

        ''' <summary>
        ''' Application directory with a trailing backslash, ready for concatenation.
        ''' </summary>
        Shared Function DirAppDir() As String
            Return My.Application.Info.DirectoryPath & "\"
        End Function

        ''' <summary>
        ''' Trims and guarantees a trailing backslash; "" becomes "\".
        ''' </summary>
        Shared Function DirFormCheck(ByVal Path As String) As String
            Path = Path.Trim()
            If Not Path.EndsWith("\") Then Path &= "\"
            Return Path
        End Function


        ''' <summary>
        ''' Joins two trimmed path parts with one backslash between them when at most one side
        ''' brings one: "C:\a" with "b" and "C:\a\" with "\b" both give "C:\a\b".
        ''' </summary>
        Shared Function DirConcat(ByVal dir1 As String, _
                                  ByVal dir2 As String) As String
            dir1 = dir1.Trim
            dir2 = dir2.Trim

            If dir1.EndsWith("\") Then
                If dir2.StartsWith("\") Then Return dir1 & dir2.Substring(1)
                Return dir1 & dir2
            Else
                If dir2.StartsWith("\") Then Return dir1 & dir2
                Return dir1 & "\" & dir2
            End If
        End Function

        Public Shared Function DirExist(ByVal DirName As String) As Boolean
            Return My.Computer.FileSystem.DirectoryExists(DirName)
        End Function

        ''' <summary>
        ''' Shortens a path longer than soll to its first three characters, "..." and the tail
        ''' starting at the first backslash at or after index length - soll + 5, or at that index
        ''' when no backslash follows. Example: "C:\Users\demo\Documents\file.txt" has 32
        ''' characters; soll 20 gives index 17, the next backslash is at 23, and the result is
        ''' "C:\...\file.txt".
        ''' </summary>
        Shared Function DirCorrPathLen(ByVal testpath As String, ByVal soll As Integer) As String
            Dim l As Long = testpath.Length
            If l > soll Then
                Dim p As Long = IndexOf(testpath, "\")
                While p < l - soll + 5 And p > -1
                    p = IndexOf(testpath, "\", p + 1)
                End While
                If p = -1 Then p = l - soll + 5
                Return Microsoft.VisualBasic.Strings.Left(testpath, 3) & "..." & Mid(testpath, p)
            Else
                Return testpath
            End If
        End Function

        ''' <summary>
        ''' Replaces the collection's content with one item per line taken by ExtractLine, so all
        ''' but the last line are trimmed and a trailing vbCrLf adds no empty item; ZielColl must
        ''' already exist.
        ''' </summary>
        Sub ToColl(ByVal rein As String, ByRef ZielColl As Collection)
            ZielColl.Clear()
            While rein <> ""

                ZielColl.Add(ExtractLine(rein))

            End While

        End Sub

        ''' <summary>
        ''' Counts lines the same way: "a" &amp; vbCrLf &amp; "b" &amp; vbCrLf gives 2, and "" gives
        ''' 0.
        ''' </summary>
        Shared Function LineCount(ByVal rein As String) As Integer
            Dim c As Integer = 0
            While rein <> ""
                Dim l As String = ExtractLine(rein)
                c += 1

            End While
            Return c
        End Function


        ''' <summary>
        ''' Strings shorter than CutLength come back as they are; otherwise the first CutLength
        ''' characters get a space and PunktPunkt appended. Example: ("abcdef", 3) gives "abc
        ''' [...]".
        ''' </summary>
        Shared Function ShortenText(ByVal rein As String, ByVal CutLength As Integer, _
                                     Optional ByVal PunktPunkt As String = "[...]") As String
            If rein.Length < CutLength Then Return rein
            Return Mid(rein, 0, CutLength) & " " & PunktPunkt
        End Function

        ''' <summary>
        ''' Replaces the character at pos; a position outside the string or an unchanged character
        ''' leaves ModString as it is.
        ''' </summary>
        Shared Sub SetCharAt(ByRef ModString As String, ByVal pos As Integer, ByVal c As Char)
            If pos >= ModString.Length Then Return
            If pos < 0 Then Return
            If ModString.Chars(pos) <> c Then
                ModString = ModString.Remove(pos, 1)
                ModString = ModString.Insert(pos, c)
            End If


        End Sub

        ''' <summary>
        ''' Character code of the first character through Visual Basic Asc, or -1 when Asc throws,
        ''' as it does for an empty string.
        ''' </summary>
        Public Shared Function Asc(ByRef rein As String) As Integer
            Dim ret As Integer
            Try
                ret = Microsoft.VisualBasic.Asc(rein)
            Catch ex As Exception
                ret = -1
            End Try
            Return ret
        End Function

        ''' <summary>
        ''' Reads one character at a zero-based position through the class's Mid.
        ''' </summary>
        Shared Function GetCharAt(ByRef rein As String, ByVal pos As Integer) As Char
            Return Mid(rein, pos, 1)
        End Function

        ''' <summary>
        ''' Formats rein with formatstr and pads it to platz with fillchar; RightSide pads on the
        ''' right, which left-aligns the text. Results longer than platz are not cut.
        ''' </summary>
        Shared Function FormatFixWidth(ByVal rein As Object, ByVal formatstr As String, ByVal platz As Integer, ByVal fillchar As String, ByVal RightSide As Boolean) As String
            If RightSide Then
                Return (Format(rein, formatstr).PadRight(platz, fillchar))
            Else
                Return (Format(rein, formatstr).PadLeft(platz, fillchar))
            End If
        End Function


        ''' <summary>
        ''' Trimming happens first, and a closing quote without an opening one is kept. Any failure,
        ''' such as empty input, returns "". Example: "\"a b\"" gives "a b", and "\"a" gives "a".
        ''' </summary>
        Shared Function DelQuoteBraces(ByVal rein As String) As String
            ' Remove Quotes from the start & end of rein
            On Error GoTo QuitWithError
            rein = rein.Trim
            If rein.Substring(0, 1) = """" Then
                If rein.Substring(rein.Length - 1, 1) = """" Then
                    Return rein.Substring(1, rein.Length - 2)
                Else
                    Return rein.Substring(1)
                End If
            Else
                Return rein
            End If
QuitWithError:
            Err.Clear()
            Return ""

        End Function

        ''' <summary>
        ''' Compares the first two dot-separated parts of two section numbers and returns 1, -1 or
        ''' 0; later parts are ignored. The parts are compared as strings, not numbers, so "10.1"
        ''' comes before "9.1". Both inputs need at least one dot, because part 1 is read without a
        ''' check.
        ''' </summary>
        Shared Function VglNumerierung(ByVal Numer1 As String, ByVal Numer2 As String) As Integer
            Dim w1() As String = Split(Numer1, ".")
            Dim w2() As String = Split(Numer2, ".")

            If w1(0) > w2(0) Then Return 1
            If w1(0) < w2(0) Then Return -1
            'bis hierher identische Kapitelnr: also jetzt erste Unternummer anschauen
            If w1(1) > w2(1) Then Return 1
            If w1(1) < w2(1) Then Return -1
            Return 0

        End Function
    End Class 'TGWString


    ''' <summary>
    ''' Module-level log instance; it is created inactive and writes nothing until activated.
    ''' </summary>
    Public LogFile As New TGWLogFile

    ''' <summary>
    ''' Keeps one StreamWriter for a log file. Path, name suffix, extension, fixed or timestamped
    ''' naming and append mode are set first, SetFilename builds the full name from them, and
    ''' setting Active to True opens the writer on the first activation only. WriteLine and WriteN
    ''' write only while Active, which also requires an open writer.
    ''' </summary>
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
        Private Writer As StreamWriter = Nothing

        ''' <summary>
        ''' Column specifications from FormatStringBlock, one "width[,1]" entry per WriteN argument;
        ''' WriteN reads Formats.Length, so this must be set before WriteN is called.
        ''' </summary>
        Private Formats As String()

        ''' <summary>
        ''' Time stamp written in brackets at the start of every line.
        ''' </summary>
        Private Const FormatTime As String = "yyyy-MM-dd  HH:mm:ss.fff"

        ''' <summary>
        ''' Path "" goes through the Path setter, which selects My Documents; SetFilename runs last
        ''' because it reads path, suffix, extension and naming mode.
        ''' </summary>
        Public Sub New()
            Me.Path = ""
            Me.NamensZusatz_ = "LogFile"
            Me.Writer = Nothing
            Me.FirstActivation_ = True
            Me.Active_ = False
            Me.Extension_ = ".log"
            Me.FixedFileName_ = True
            Me.Append_ = False
            SetFilename()
        End Sub


        ''' <summary>
        ''' Reports True only while the flag is set and a writer exists, so a failed open or Close
        ''' makes it False.
        ''' </summary>
        Public Property Active() As Boolean
            Get
                Return Active_ And Not Me.Writer Is Nothing

            End Get


            Set(ByVal Wert As Boolean)
                ' Setting True opens the file only on the first activation; later toggles just
                ' flip the flag and reuse the existing writer, and setting False never closes it.
                ' After Close, FirstActivation_ stays False, so only ActivateSetData reopens the
                ' file.
                Me.Active_ = Wert

                If Wert Then
                    If Me.FirstActivation_ Then
                        Me.FirstActivation_ = False
                        ' The flag follows the open result, so a failed open leaves logging off.
                        Me.Active_ = OpenLogFile()

                    End If
                End If
            End Set
        End Property


        ''' <summary>
        ''' Closes any current writer, takes each non-empty argument as the new path, suffix or
        ''' extension while empty ones keep the old values, rebuilds the file name and forces a
        ''' fresh open. Returns whether the log is now active.
        ''' </summary>
        Public Function ActivateSetData(Optional ByVal Pfad As String = "", Optional ByVal FixedFileName As Boolean = True, Optional ByVal Append As Boolean = False, Optional ByVal NamensZusatz As String = "", Optional ByVal Extension As String = "") As Boolean
            If Not Me.Writer Is Nothing Then Me.Writer.Close()
            If Pfad <> "" Then Me.Path = Pfad
            If NamensZusatz <> "" Then Me.NamensZusatz_ = NamensZusatz
            If Extension <> "" Then Me.Extension_ = Extension
            Me.FixedFileName_ = FixedFileName
            Me.Append_ = Append
            SetFilename()
            ' Reset so the Active setter on the next line really opens the new file instead of
            ' only setting the flag.
            Me.FirstActivation_ = True
            Me.Active = True
            Return Me.Active


        End Function



        ''' <summary>
        ''' Maps a stored setting to a logging mode: 1 is a fixed name opened for appending, 2 a
        ''' fixed name overwritten on activation, 3 a new timestamped file. Any other value returns
        ''' False and leaves the current state untouched. With MultiInstance every positive value
        ''' becomes 3, so each activation gets its own timestamped name.
        ''' </summary>
        Public Function ActivateSetDataReg(ByVal RegVal As Integer, Optional ByVal Pfad As String = "", Optional ByVal NamensZusatz As String = "", Optional ByVal Extension As String = "", Optional ByVal MultiInstance As Boolean = False) As Boolean

            If MultiInstance Then
                If RegVal > 0 Then RegVal = 3
            End If

            Select Case RegVal
                Case 1
                    Return ActivateSetData(Pfad, True, True, NamensZusatz, Extension)
                Case 2
                    Return ActivateSetData(Pfad, True, False, NamensZusatz, Extension)
                Case 3
                    Return ActivateSetData(Pfad, False, False, NamensZusatz, Extension)
                Case Else
                    Return False


            End Select


        End Function


        ''' <summary>
        ''' Fixed mode gives path, suffix and extension, such as "LogFile.log" in the chosen folder;
        ''' otherwise the current time to the second goes in front, as
        ''' "yyyy-MM-dd--HH-mm-ss-LogFile.log". Two timestamped activations within one second
        ''' therefore get the same name.
        ''' </summary>
        Private Sub SetFilename()
            If Me.FixedFileName_ Then
                Me.FileName_ = Me.PathIntern_ & Me.NamensZusatz_ & Me.Extension_
            Else
                Me.FileName_ = Me.PathIntern_ & Format(Now, "yyyy-MM-dd--HH-mm-ss") & "-" & Me.NamensZusatz_ & Me.Extension_
            End If
        End Sub


        ''' <summary>
        ''' Changing Path alone does not rename FileName_; SetFilename must run afterwards, as
        ''' ActivateSetData does.
        ''' </summary>
        Public Property Path() As String
            Get
                Return Me.PathIntern_
            End Get


            Set(ByVal Wert As String)
                ' An empty or non-existent directory falls back to My Documents; the stored value
                ' always ends with a backslash.
                If Wert = "" Then
                    Wert = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                Else
                    Wert = DirFormCheck(Wert)
                    Dim Dirinfo As New DirectoryInfo(Wert)
                    If Not Dirinfo.Exists Then
                        Wert = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                    End If


                End If
                Me.PathIntern_ = DirFormCheck(Wert)
            End Set
        End Property


        ''' <summary>
        ''' StreamWriter appends to an existing file when Append_ is set and otherwise creates or
        ''' overwrites it. On any failure a message box names the file, the writer is cleared and
        ''' False is returned.
        ''' </summary>
        Private Function OpenLogFile() As Boolean
            Try
                Me.Writer = New StreamWriter(Me.FileName_, Append_)
                Return True
            Catch ex As Exception
                MsgBox("Access Error opening / creating File  " & FileName_)
                Me.Writer = Nothing
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Splits at semicolons; for "10;8,1" column 0 is 10 wide and left-aligned and column 1 is
        ''' 8 wide and right-aligned.
        ''' </summary>
        Public WriteOnly Property FormatStringBlock() As String
            Set(ByVal Wert As String)
                Me.Formats = Wert.Split(";")
            End Set
        End Property

        Public ReadOnly Property Filename() As String
            Get
                Return Me.FileName_
            End Get
        End Property


        ''' <summary>
        ''' Writes one time-stamped line, optionally after an empty line, and flushes at once so
        ''' each line reaches the file as soon as it is written. Errors go to a message box instead
        ''' of being raised, and nothing happens while inactive.
        ''' </summary>
        Public Sub WriteLine(ByVal Zeile As String, Optional ByVal CRBefore As Boolean = False)
            If Not Me.Active Then : Exit Sub : End If
            Try
                Me.Writer.WriteLine(IIf(CRBefore, vbCrLf, "") + "[" + Format(Now, FormatTime) + "]  " + Zeile)
                Me.Writer.Flush()

            Catch ex As Exception
                MsgBox(ex.Message, , "Fehler Wirteline")
            End Try

        End Sub

        ''' <summary>
        ''' Writes one time-stamped line from several values. A value with a column spec is padded
        ''' to the spec's width, on the left when the part after the comma is 1; values beyond the
        ''' specs follow with one leading space. Unlike WriteLine this neither flushes nor catches
        ''' errors.
        ''' </summary>
        Public Sub WriteN(ByVal ParamArray x As String())
            If Not Active Then Exit Sub

            Writer.Write("[" + Format(Now, FormatTime) + "]  ")
            For i As Integer = 0 To x.Length - 1
                If i < Formats.Length Then
                    ' Val reads only the leading number, so "8,1" gives width 8, while
                    ' CopyFromDelim yields "1" for the alignment flag.
                    Writer.Write(FormatFixWidth(x(i), "", Val(Formats(i)), " ", IIf(Val(CopyFromDelim(Formats(i), ",")) = 1, False, True)))
                Else
                    Writer.Write(" " + x(i))
                End If
            Next

            Me.Writer.WriteLine()
        End Sub

        ''' <summary>
        ''' Closes, disposes and clears the writer, which makes Active report False; reopening needs
        ''' ActivateSetData.
        ''' </summary>
        Public Sub Close()
            If Not IsNothing(Me.Writer) Then
                Me.Writer.Close()
                Me.Writer.Dispose()
                Me.Writer = Nothing
            End If
        End Sub

    End Class  'TGWLogFile

End Module 'GWString
