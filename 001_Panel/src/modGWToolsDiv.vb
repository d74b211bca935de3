' Shared helpers for a Windows Forms application, gathered in one module so any form can call them
' without an instance. Most conversion helpers swallow parse errors and hand back a caller-chosen
' fallback, and ERROR_DATE plays that role for dates. TGWFileSupp does the basic file work:
' existence and lock checks, whole-file reads, line writes and images. TGWTextFile and TIniFile
' build on it and keep file content in memory between an open call and a save or close call.
' Several routines hold Static or module-level state (the GWWait start time, cached number
' formats, GWFile), which every caller shares.
Module modGWToolsDiv

#Region "-File"
    ''' <summary>
    ''' Shared TGWFileSupp instance; it is the way to reach its non-Shared members ExistsAndFree and
    ''' DirExist.
    ''' </summary>
    Public GWFile As New TGWFileSupp

#End Region

#Region "--"
    Function IniGetKey(ByVal fn As String, ByVal group As String, ByVal key As String, _
                       ByVal defaultVal As String) As String
        Return ""

    End Function
#End Region

#Region "-Grants"
    Public Grants As New TGrants

#End Region

#Region "-Ring"
    ''' <summary>
    ''' Steps wert forward inside the closed range gru..gro and wraps the top back to the bottom,
    ''' e.g. gru=1, gro=7, wert=7 gives (7-1+1) Mod 7 + 1 = 1, and wert=3 gives 4. Expects gru &lt;=
    ''' wert &lt;= gro; VB Mod keeps the sign of the dividend, so inputs far below gru can land
    ''' outside the range.
    ''' </summary>
    Public Function SuccRing(ByVal gru As Integer, ByVal gro As Integer, ByVal wert As Integer) As Integer 'Successor
        SuccRing = (wert - gru + 1) Mod (gro - gru + 1) + gru
    End Function

    ''' <summary>
    ''' Mirror of SuccRing. Adding Anz before Mod keeps the dividend non-negative for values in
    ''' range, e.g. gru=1, gro=7, wert=1 gives (1+7-1-1) Mod 7 + 1 = 7.
    ''' </summary>
    Public Function PredRing(ByVal gru As Integer, ByVal gro As Integer, ByVal wert As Integer) As Integer 'Predecessor
        Dim Anz As Integer = gro - gru + 1
        Return ((wert + Anz - gru - 1) Mod Anz) + gru
    End Function

    ''' <summary>
    ''' Untyped ByRef parameters are Object, so the addition is late-bound and the caller's variable
    ''' is written back.
    ''' </summary>
    Sub Inc(ByRef i)
        i = i + 1
    End Sub
    Sub Dec(ByRef i)
        i = i - 1
    End Sub
#End Region

#Region "-Datum-Zeit"
    ''' <summary>
    ''' Sentinel returned by ToDate for anything that is not a date; callers test against it, so a
    ''' real 1 Jan 1900 cannot be told apart from a failure.
    ''' </summary>
    Public Const ERROR_DATE As Date = #1/1/1900#

    ''' <summary>
    ''' The interval is inclusive by calendar day. Any time on the start or end day counts as
    ''' inside, e.g. 23:00 on the end day passes even when EndDate is that day at 00:00.
    ''' </summary>
    Public Function DateFitsInterval(ByVal test As DateTime, ByVal StartDate As DateTime, ByVal EndDate As DateTime) As Boolean
        If DateSameDay(test, StartDate) Then Return True
        If DateSameDay(test, EndDate) Then Return True
        If test < StartDate Then Return False
        If test > EndDate Then Return False
        Return True
    End Function
    Public Function DateSameDay(ByVal d1 As DateTime, ByVal d2 As DateTime) As Boolean
        Return (d1.Day = d2.Day And d1.Month = d2.Month And d1.Year = d2.Year)
    End Function
    ''' <summary>
    ''' Compares by calendar day first and by full timestamp only when the days differ, so times
    ''' within one day count as equal. An unknown operator string returns False.
    ''' </summary>
    Public Function DateCompare(ByVal d1 As DateTime, ByVal d2 As DateTime, ByVal vgl As String) As Boolean
        Select Case vgl
            Case "<"
                If DateSameDay(d1, d2) Then Return False
                Return (d1.CompareTo(d2) < 0)
            Case ">"
                If DateSameDay(d1, d2) Then Return False
                Return (d1.CompareTo(d2) > 0)
            Case "<="
                If DateSameDay(d1, d2) Then Return True
                Return (d1.CompareTo(d2) < 0)
            Case ">="
                If DateSameDay(d1, d2) Then Return True
                Return (d1.CompareTo(d2) > 0)

            Case "<>"
                Return (Not DateSameDay(d1, d2))
            Case "="
                Return (DateSameDay(d1, d2))
            Case Else
                Return False
        End Select
    End Function

#Region "+Date Picker TimePicker"
    ''' <summary>
    ''' Time-only editor: the custom format plus ShowUpDown gives spin buttons instead of the
    ''' calendar drop-down.
    ''' </summary>
    Public Sub DateInitTimePicker(ByRef picker As DateTimePicker, Optional ByVal FormatDef As String = "HH:mm:ss")
        With picker
            .CustomFormat = FormatDef
            .Format = DateTimePickerFormat.Custom
            .ShowUpDown = True
            .ShowCheckBox = False
        End With
    End Sub
    Public Sub DateInitDatePicker(ByRef picker As DateTimePicker, Optional ByVal FormatDef As String = "yyyy-MM-dd")
        With picker
            .CustomFormat = FormatDef '"yyyy-MM-dd"
            .Format = DateTimePickerFormat.Custom
            .ShowUpDown = False
            .ShowCheckBox = False
        End With
    End Sub
    Public Sub DateInitPickerDateANDTime(ByRef picker As DateTimePicker, Optional ByVal FormatDef As String = "yyyy-MM-dd   HH:mm:ss")
        With picker
            .CustomFormat = FormatDef 'zB "yyyy-MM-dd   HH:mm:ss"
            .Format = DateTimePickerFormat.Custom
            .ShowUpDown = True
            .ShowCheckBox = False
        End With
    End Sub
    ''' <summary>
    ''' Returns only the time portion; the date part the picker carries is dropped.
    ''' </summary>
    Public Function DateGetPickerTime(ByVal picker As DateTimePicker) As TimeSpan
        Return picker.Value.TimeOfDay
    End Function
    Public Function DateGetPickerDate(ByVal picker As DateTimePicker) As DateTime
        Return picker.Value
    End Function
    ''' <summary>
    ''' Accepts anything ToDate understands. A non-date blanks the picker by showing a single-space
    ''' custom format, because a DateTimePicker always holds some value. Valid dates are clamped to
    ''' MinDate/MaxDate, since assigning outside that range throws.
    ''' </summary>
    Public Sub DateSetPickerDate(ByRef ziel As DateTimePicker, ByVal newval As Object)
        newval = ToDate(newval)
        If newval = ERROR_DATE Then
            ziel.Format = DateTimePickerFormat.Custom
            ziel.CustomFormat = " "
            ' FromOADate(0) is the OLE Automation epoch, 30 Dec 1899, which lies within the
            ' picker's allowed range.
            ziel.Value = DateTime.FromOADate(0)
        Else
            ' Switching back to Long format undoes the blank custom format left by an earlier
            ' invalid value.
            ziel.Format = DateTimePickerFormat.Long
            If newval < ziel.MinDate Then
                ziel.Value = ziel.MinDate
            ElseIf newval > ziel.MaxDate Then
                ziel.Value = ziel.MaxDate
            Else
                ziel.Value = newval
            End If
        End If
    End Sub

    ''' <summary>
    ''' The date part is fixed to 1 Jan 2000, and days and milliseconds of the TimeSpan are dropped,
    ''' e.g. 1.02:03:04.5 shows 02:03:04.
    ''' </summary>
    Public Sub DateSetPickerTime(ByRef ziel As DateTimePicker, ByVal newval As TimeSpan)
        ziel.Value = New Date(2000, 1, 1, newval.Hours, newval.Minutes, newval.Seconds)
    End Sub
#End Region

    ''' <summary>
    ''' Days in a month. Months outside 1..12 return 0. February follows the nested divisibility
    ''' checks below, e.g. 2024 gives 29 and 1900 gives 28.
    ''' </summary>
    Public Function DateMonatsTage(ByVal monat As Integer, ByVal jahr As Integer) As Integer
        'Febr
        ' Schaltjahr:
        '(((Jahr Mod 4) = 0 UND NICHT((Jahr Mod 100) = 0)) ODER ((Jahr Mod 400) = 0))
        Select Case monat
            Case 1, 3, 5, 7, 8, 10, 12
                Return 31
            Case 4, 6, 9, 11
                Return 30
            Case 2
                If jahr Mod 4 = 0 Then
                    If jahr Mod 100 = 0 Then
                        If jahr Mod 400 = 0 Then
                            Return 29
                        End If
                        Return 28
                    Else
                        Return 29
                    End If
                Else
                    Return 28
                End If
        End Select
        Return 0
    End Function
#End Region

#Region "!Wait Delay"

    ''' <summary>
    ''' Non-blocking wait step, meant to be called in a loop such as While GWWait(ok, 5000, cond) :
    ''' End While. Passing ok=True restarts the timer, and the method clears ok. It returns True
    ''' while neither cond holds nor Zeit ms have passed. When it stops, ok is True if cond became
    ''' true and False on timeout.
    ''' </summary>
    Public Function GWWait(ByRef ok As Boolean, ByVal Zeit As Long, ByVal bed As Boolean) As Boolean 'alt  Weiter als false 15:37
        ' Static, so every caller shares one start time; two waits running interleaved reset each
        ' other's timer.
        Static d As Long
        If ok Then d = Environment.TickCount
        ok = False
        If bed Then
            GWWait = False
            ' Setting ok here also makes the next call restart the timer.
            ok = True
        Else
            If Environment.TickCount - d > Zeit Then
                ok = False
                GWWait = False
            Else
                GWWait = True
            End If

        End If
        ' Pumps the message loop on each pass so the UI stays responsive while the caller spins.
        Application.DoEvents()
    End Function

    ''' <summary>
    ''' Busy-wait that never pumps messages; the UI thread stays frozen for the whole delay.
    ''' </summary>
    Public Sub Delayms(ByVal msek As Long)
        Dim start As Long = Environment.TickCount
        While (start + msek) > Environment.TickCount()
        End While
    End Sub
    Public Sub DelaymsDisp(ByVal msek As Long)
        ' Starting 3 ms in the past ends the loop that much early, e.g. msek=100 spins about 97
        ' ms, pumping messages on each pass.
        Dim Start As Long = Environment.TickCount - 3
        While (Start + msek) > Environment.TickCount()
            Application.DoEvents()
        End While
    End Sub
#End Region

#Region "-Formating"

#Region "Font"
    ''' <summary>
    ''' Running maximum. A NaN check never compares greater, so it leaves max unchanged.
    ''' </summary>
    Public Sub SetMax(ByRef max As Double, ByVal check As Double)
        If check > max Then max = check
    End Sub

    ''' <summary>
    ''' Font is immutable, so a new Font is built from the old one's family, style, unit and charset
    ''' with only the size changed. The Double goes through ToSingleNull, i.e. a string round-trip
    ''' in the current culture.
    ''' </summary>
    Public Sub FontSize(ByRef ctrl As Control, ByVal newSizePt As Double)
        With ctrl.Font
            ctrl.Font = New Font(.FontFamily, ToSingleNull(newSizePt), .Style, .Unit, .GdiCharSet, .GdiVerticalFont)
        End With
    End Sub
#End Region

#Region "Parsing Convert"

    ''' <summary>
    ''' Returns init for Nothing or unparsable text. Without PointNotation the current culture's
    ''' separators apply; with it, "." is the decimal separator, e.g. "1.5" gives 1.5 whatever the
    ''' culture.
    ''' </summary>
    Public Function ToDblNull(ByVal rein As Object, Optional ByVal init As Double = Double.NaN, Optional ByVal PointNotation As Boolean = False) As Double
        ' Static, so the point-notation format is built on the first call that requests it and
        ' then reused by all later calls.
        Static GFormatKomma As Globalization.NumberFormatInfo ' Komma als Punkt
        If PointNotation AndAlso GFormatKomma Is Nothing Then
            GFormatKomma = New Globalization.NumberFormatInfo
            GFormatKomma.NumberDecimalSeparator = "."
            GFormatKomma.NumberGroupSeparator = ""
        End If
        If rein Is Nothing Then Return init
        Try
            If PointNotation Then
                Return Double.Parse(CStr(rein), GFormatKomma)
            Else
                Return Double.Parse(CStr(rein))
            End If
        Catch
            Return init
        End Try
    End Function

    ''' <summary>
    ''' Single-precision twin of ToDblNull with the same fallback and PointNotation rules.
    ''' </summary>
    Public Function ToSingleNull(ByVal rein As Object, Optional ByVal init As Single = Single.NaN, Optional ByVal PointNotation As Boolean = False) As Single
        Static GFormatKomma As Globalization.NumberFormatInfo ' Komma als Punkt
        If PointNotation AndAlso GFormatKomma Is Nothing Then
            GFormatKomma = New Globalization.NumberFormatInfo
            GFormatKomma.NumberDecimalSeparator = "."
            GFormatKomma.NumberGroupSeparator = ""
        End If
        If rein Is Nothing Then Return init
        Try
            If PointNotation Then
                Return Single.Parse(CStr(rein), GFormatKomma)
            Else
                Return Single.Parse(CStr(rein))
            End If
        Catch
            Return init
        End Try
    End Function

    ''' <summary>
    ''' IsNumeric screens out text, and CByte can still throw for out-of-range values, e.g. 300,
    ''' which also yields Init. CByte rounds halves to even, so 2.5 gives 2.
    ''' </summary>
    Public Function ToByte(ByVal rein As Object, Optional ByVal Init As Byte = 0) As Byte
        Try
            If IsNumeric(rein) Then
                Return CByte(rein)
            Else
                Return Init
            End If
        Catch
            Return Init
        End Try
    End Function
    ''' <summary>
    ''' Same pattern as ToByte for Integer: non-numeric input or overflow gives Init.
    ''' </summary>
    Public Function ToIntNull(ByVal rein As Object, Optional ByVal Init As Integer = 0) As Integer
        Try
            If IsNumeric(rein) Then
                Return CInt(rein)
            Else
                Return Init
            End If
        Catch
            Return Init
        End Try
    End Function
    ''' <summary>
    ''' Reports success only by comparing against Long.MinValue. With a different Init a failure
    ''' still returns True, and a genuine Long.MinValue input returns False.
    ''' </summary>
    Public Function ToLongNullBool(ByRef ergebnis As Long, ByVal rein As Object, Optional ByVal Init As Long = Long.MinValue) As Boolean
        ergebnis = ToLongNull(rein, Init)
        Return (ergebnis <> Long.MinValue)
    End Function
    Public Function ToLongNull(ByVal rein As Object, Optional ByVal Init As Long = Long.MinValue) As Long
        If Not IsNumeric(rein) Then
            Return Init
        End If
        Try
            Return CLng(rein)
        Catch
            Return Init
        End Try
    End Function

    ''' <summary>
    ''' CBool handles booleans, numbers (non-zero is True) and "True"/"False" strings. Other text
    ''' falls back to a keyword check that returns Not Init, e.g. "ja" with the default Init gives
    ''' True, while "nein" gives Init.
    ''' </summary>
    Public Function ToBool(ByVal rein As Object, Optional ByVal Init As Boolean = False) As Boolean
        Try
            Return CBool(rein)
        Catch
            Select Case ToStringNull(rein, "").ToLower.Trim
                Case "yes", "ja", "true", "x" : Return Not Init
                Case Else : Return Init
            End Select
        End Try
    End Function
#End Region

#Region "-Formatieren Zahlen"

#End Region

    ''' <summary>
    ''' Reads a point-notation number and writes it in the current culture, e.g. "1.5" becomes "1,5"
    ''' under a German culture. Unparsable input gives the string form of NaN.
    ''' </summary>
    Public Function ToStringNation(ByVal DoubleValue As String) As String
        Return ToDblNull(DoubleValue, Double.NaN, True).ToString()
    End Function

    ''' <summary>
    ''' Opposite direction to ToStringNation: parses with the current culture and writes with "."
    ''' and no grouping, e.g. "1,5" under a German culture becomes "1.5".
    ''' </summary>
    Public Function ToStringPoint(ByVal DoubleValue As String) As String
        Static GFormatKomma As Globalization.NumberFormatInfo
        If GFormatKomma Is Nothing Then
            GFormatKomma = New Globalization.NumberFormatInfo
            GFormatKomma.NumberDecimalSeparator = "."
            GFormatKomma.NumberGroupSeparator = ""
        End If
        Return ToDblNull(DoubleValue, Double.NaN, False).ToString(GFormatKomma)
    End Function

#Region "-Date"
    ''' <summary>
    ''' IsDate screens first, so CDate normally succeeds. The Try still catches anything it rejects,
    ''' and any failure yields ERROR_DATE.
    ''' </summary>
    Public Function ToDate(ByVal rein As Object) As Date
        If Not IsDate(rein) Then
            Return ERROR_DATE
        End If
        Try
            Return CDate(rein)
        Catch e As Exception
            ' Uns interessiert nicht, ob die Umwandlung fehlgeschallen ist!
            Return ERROR_DATE
        End Try
    End Function
    ''' <summary>
    ''' Returns an empty string instead of the sentinel date, so a missing date shows up as blank
    ''' text.
    ''' </summary>
    Public Function ToDateString(ByVal rein As Object, Optional ByVal FormatString As String = "dd.MM.yyyy") As String
        Dim d As DateTime = ToDate(rein)
        If d = ERROR_DATE Then Return ""

        Return Format(d, FormatString)
    End Function
#End Region

#Region "+Cdbl Cint Clong... object"
    ''' <summary>
    ''' Returns Object so the init value can be stored as is; Double.Parse receives the Object
    ''' through late binding.
    ''' </summary>
    Public Function ToDblNullAlt(ByVal rein As Object, Optional ByVal init As Double = Double.NaN) As Object
        'Wenn init double.nan -> #ERROR in Datagrid!!!
        If rein Is Nothing Then Return init
        Try
            Return Double.Parse(rein)
        Catch
            Return init
        End Try
    End Function
#End Region

#Region "-Double"
    ' Wie Noticete, sind die Dezimal-Trennzeichen keine Konstanten. Daher unbedingt ohne Trennzeichen (Val(), Csng(), ...) parsen und Integer selber aus Cents rechnen.

    ' Punkt: Csng(Val(Txt))    Komma: Csng(Txt)
    Public Function ToDblPoint(ByVal rein As Object, Optional ByVal init As Double = Double.NaN) As Double
        ' Val only understands "." as the decimal point and stops at the first invalid character.
        ' Any comma is therefore rejected up front rather than being misread, e.g. "1,5" gives
        ' init and "1.5" gives 1.5.
        If rein Is Nothing Then
            Return init
        End If
        If IsNumeric(rein) Then
            If ToStringNull(rein, "").Trim.Contains(",") Then
                Return init 'Kein Punktformat!
            Else
                Return Val(rein)
            End If
        Else
            Return init
        End If

    End Function

    ''' <summary>
    ''' Culture-dependent CDbl with a fallback; inp is not modified despite being ByRef.
    ''' </summary>
    Public Function GWCDbl(ByRef inp As Object, Optional ByVal init As Double = 0) As Double
        Try
            Return CDbl(inp)
        Catch ex As Exception
            Return init ' liefert entweder 0 oder double.MinValue als Initialisierung
        End Try
    End Function
    Public Function GWCInt(ByVal numstr As String, Optional ByVal Init As Integer = 0) As Integer
        Try
            Return CInt(numstr)
        Catch ex As Exception
            Return Init ' liefert entweder 0 oder double.MinValue als Initialisierung 
        End Try
    End Function
    Public Function GWCLong(ByVal numstr As String, Optional ByVal Init As Long = 0) As Long
        Try
            Return CLng(numstr)
        Catch ex As Exception
            Return Init ' liefert entweder 0 oder double.MinValue als Initialisierung 
        End Try
    End Function

#End Region

#End Region

#Region "Files newid"
    ''' <summary>
    ''' File.Create creates the file or truncates an existing one to zero length. The returned
    ''' stream is closed right away so the file is not left locked.
    ''' </summary>
    Public Sub FileEmpty(ByVal fn As String)
        IO.File.Create(fn).Close()
    End Sub
#End Region

#Region "-Combo"

#Region "!set"
    ''' <summary>
    ''' Fills any object with an Items collection through late binding. The loop ends only once
    ''' BlkExtrLine has consumed Block line by line; Block is ByVal, so the caller's string is
    ''' untouched.
    ''' </summary>
    Public Sub ComboFillBlock(ByRef cmb As Object, ByVal Block As String)
        cmb.Items.Clear()
        Do Until Block = ""
            cmb.Items.Add(TGWString.BlkExtrLine(Block))
        Loop
    End Sub

    Sub ComboSelByText(ByVal cmb As Object, ByVal txt As String) 'ByRef? 09.07.2014
    End Sub
    ''' <summary>
    ''' SelectedValue only works on a bound control, hence the ValueMember test. An id missing from
    ''' the data source raises an error, which is swallowed and leaves the selection as it was.
    ''' </summary>
    Sub ComboSelByID(ByVal cmb, ByVal id)
        If cmb.ValueMember <> "" Then ' Empty-Check
            Try
                cmb.SelectedValue = id
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Clears first, so a Nothing array leaves an empty list instead of stale items.
    ''' </summary>
    Public Sub ComboFillArray(ByVal cmb As Object, ByVal Texte() As String)
        cmb.items.clear()
        If Texte Is Nothing Then Exit Sub ' Empty Check
        For i As Integer = 0 To Texte.GetUpperBound(0)
            cmb.items.add(Texte(i))
        Next i
    End Sub
#End Region

#Region "!get"
    Public Sub ComboCheckLast(ByVal cmb)

    End Sub
    ''' <summary>
    ''' Returns -1 for an unbound combo. Otherwise SelectedValue is converted to Long, so no
    ''' selection (Nothing) comes back as 0.
    ''' </summary>
    Public Function ComboSelectedValue(ByVal combo As ComboBox) As Long
        If combo.ValueMember <> "" Then
            Return combo.SelectedValue
        Else
            Return -1
        End If
    End Function
    Public Function ComboSelectedText(ByVal combo As ComboBox) As String
        Return ToStringNull(combo.Text, String.Empty)
    End Function
#End Region
#End Region

#Region "+Listbox"
#Region "!Selection"
    ''' <summary>
    ''' Selects the item at index and reports whether index was in range; out-of-range values leave
    ''' the selection unchanged.
    ''' </summary>
    Public Function LBCheckedAt(ByVal lb As ListBox, ByVal index As Integer) As Boolean
        If index < 0 Or index > (lb.Items.Count - 1) Then
            Return False
        Else
            lb.SelectedIndex = index
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns True when at least one item is selected; can warn the user through DoMsg otherwise.
    ''' </summary>
    Public Function LBCheckedAny(ByVal lb As ListBox, Optional ByVal ShowMsg As Boolean = False) As Boolean
        If lb.SelectedItems.Count < 1 Then
            If ShowMsg Then
                DoMsg("Bitte wählen Sie einen Eintrag.", "", MessageBoxButtons.OK, MessageBoxIcon.None)
            End If
            Return False
        End If
        Return True
    End Function

#End Region

#Region "+Add Remove Fill"
    Public Sub LBFill(ByVal lb As ListBox, ByVal Block As String)
        lb.Items.Clear()
        Do Until Block = ""
            lb.Items.Add(TGWString.BlkExtrLine(Block))
        Loop
    End Sub

    ''' <summary>
    ''' theItem(1) uses the late-bound default indexer, so each item must support index 1, such as a
    ''' row or array. The match ignores case via ToLower.
    ''' </summary>
    Public Function LBExistName(ByVal lb As ListBox, ByVal Name As String) As Boolean
        For Each theItem In lb.Items
            If theItem(1).ToString.ToLower = Name.ToLower Then
                Return True
            End If
        Next
        Return False
    End Function
#End Region

#Region "Checked ListBox"
    Public Sub LBChkSetAll(ByRef lb As CheckedListBox, ByVal newState As Boolean)
        For i As Integer = 0 To lb.Items.Count - 1
            lb.SetItemChecked(i, newState)
        Next i
    End Sub
    Public Sub LBChkCheck(ByVal index As Integer)
    End Sub
#End Region
#End Region

#Region "-TextBox"
    Public Sub EBSelAll(ByVal eb As System.Windows.Forms.TextBox)
        eb.SelectAll()
    End Sub
#End Region

#Region "-Array - MultiTab - Array, Multi Dim"
#Region "Fill-Array-Generic"
    ''' <summary>
    ''' Numbering depends on StartIndex through IIf. With StartIndex 0 and StartWert 10 a 5-element
    ''' array becomes 10..14. With StartIndex 1 it gets arr(1)=10, arr(2)=11; with StartIndex 2 it
    ''' gets arr(2)=11, because i-1 is used.
    ''' </summary>
    Public Sub ArrayFillInt(ByRef arr() As Integer, ByVal StartIndex As Integer, ByVal StartWert As Integer)
        For i As Integer = StartIndex To arr.GetUpperBound(0)
            arr(i) = StartWert + IIf(StartIndex = 0, i, i - 1)
        Next i
    End Sub
#End Region

#Region "Create-String"
    ''' <summary>
    ''' Joins from StartIndex to the end with op between elements, e.g. {1,2,3}, ",", 0 gives
    ''' "1,2,3". An out-of-range StartIndex throws on the first read and returns "".
    ''' </summary>
    Public Function ArrayAssembleInt(ByRef arr() As Integer, ByVal op As String, ByVal StartIndex As Integer) As String
        Dim r As String
        Try
            r = CStr(arr(StartIndex))
        Catch ex As Exception
            Return ""
        End Try
        For i As Integer = StartIndex + 1 To arr.GetUpperBound(0)
            r += op + CStr(arr(i))
        Next i
        Return r
    End Function
#End Region

#Region "Array Stammdaten"
    ''' <summary>
    ''' Late-bound Length: works for arrays and also returns a string's character count. Anything
    ''' without Length throws and gives 0, as does Nothing.
    ''' </summary>
    Public Function ArrayCount(ByRef ding) As Long
        If ding Is Nothing Then Return 0
        Try
            Return ding.length
        Catch ex As Exception
            Return 0
        End Try
    End Function
    Public Function ArrayMaxNdx(ByRef arr() As VariantType) As Long ' besser ,byVal
        If arr Is Nothing Then Return -1
        Try
            Return arr.GetUpperBound(0)
        Catch ex As Exception
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' Only the upper bound is tested, through ArrayCount, so a Nothing array gives defaultVal for
    ''' any index of 0 or more.
    ''' </summary>
    Public Function ArrayGetIfExist(ByRef x() As String, ByVal Index As Integer, Optional ByVal defaultVal As String = "") As String
        If Index > ArrayCount(x) - 1 Then
            Return defaultVal
        Else
            Return x(Index)
        End If
        'Index ... 0 basierend; Val... 1 basierend; Anzahl... Kardinal
    End Function

#End Region

#End Region

#Region "-Grid"

#Region "+Set"
    ''' <summary>
    ''' Row of the first entry in SelectedCells. With no selection the index access throws and -1 is
    ''' returned.
    ''' </summary>
    Public Function GridGetCurrRow(ByVal grid As DataGridView) As Long
        Dim r As Long = -1
        Try
            r = grid.SelectedCells(0).RowIndex
        Catch ex As Exception
        End Try
        Return r
    End Function

#End Region

#End Region

#Region "-RichTextBox"
    ''' <summary>
    ''' Caret to the end of the text, then scroll it into view.
    ''' </summary>
    Sub RTFScroll2End(ByRef RTFBox As System.Windows.Forms.RichTextBox)
        With RTFBox
            .SelectionStart = .Text.Length
            .ScrollToCaret()
        End With
    End Sub
#End Region

#Region "+INIFiles - Recheck"

#Region "IniFiles2"

    ''' <summary>
    ''' Holds a group name with a free-form list of keys.
    ''' </summary>
    Public Class TIniFileGroup
        Private Gruppe As String
        Public Keys As New System.Collections.ArrayList

        Public Sub New(ByVal GruppenName As String)
            Gruppe = GruppenName
        End Sub
    End Class


    ''' <summary>
    ''' Unified File-Operations
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum EFileCheck
        ''' <summary>
        ''' Überprüft, ob File noch nicht existiert, wenn nicht, gibt OK
        ''' </summary>
        ''' <remarks></remarks>
        FILE_NEW

        ''' <summary>
        ''' Überprüft, ob File vorhanden und wenn nicht, ob neu ersetzbar ist.
        ''' </summary>
        ''' <remarks></remarks>
        FILE_EXIST

        FILE_EXIST_FREE
        FILE_NEW_OVERWRITE
        FILE_NEW_QUERYEXIST
    End Enum

    ''' <summary>
    ''' In-memory copy of a whole text file. Open or OpenCreate loads FileText and records FileName,
    ''' SetText and GetText edit it, and Save or Close writes it back through TGWFileSupp.SaveText.
    ''' </summary>
    Public Class TGWTextFile
        Public FileName As String = "" 'Text-File!
        Public FileText As String = ""

        Private CanClose As Boolean = True

        Public Function Create(ByVal FileName As String) As Boolean
            Return TGWFileSupp.Create(FileName)
        End Function

        ''' <summary>
        ''' FileText is cleared before the check, so a failed open leaves an empty buffer but keeps
        ''' the previous FileName. The existence-and-lock check always shows its own warning.
        ''' </summary>
        Public Function Open(ByVal fn As String, Optional ByVal ShowMsg As Boolean = False) As Boolean
            FileText = ""
            If TGWFileSupp.FileCheck(fn, EFileCheck.FILE_EXIST_FREE, True) = False Then Return False
            FileText = TGWFileSupp.LoadText(fn)
            FileName = fn
            CanClose = True
            Return True
        End Function

        ''' <summary>
        ''' An existing, unlocked file is loaded. Otherwise the file must not exist and is created
        ''' empty. An existing but locked file fails the FILE_NEW check and returns False.
        ''' </summary>
        Public Function OpenCreate(ByVal fn As String, Optional ByVal ShowMsg As Boolean = False) As Boolean
            FileText = ""

            If TGWFileSupp.FileCheck(fn, EFileCheck.FILE_EXIST_FREE, False) Then
                FileText = TGWFileSupp.LoadText(fn)
            Else
                If TGWFileSupp.FileCheck(fn, EFileCheck.FILE_NEW, True) = False Then Return False
                Create(fn)
            End If
            FileName = fn
            CanClose = True
            Return True
        End Function

        Public Function Save() As Boolean
            ' Overwrites the whole file; WriteLn uses WriteLine, so a line terminator follows
            ' FileText.
            Return TGWFileSupp.SaveText(FileName, FileText)
        End Function

        ''' <summary>
        ''' Filtering is done by BlkDeleteLinesCmt on a copy; FileText itself is unchanged.
        ''' </summary>
        Public Function GetText(Optional ByVal IgnoreIfStartsWith As String = "", Optional ByVal IgnoreEmptyLine As Boolean = False) As String
            Return TGWString.BlkDeleteLinesCmt(FileText, IgnoreIfStartsWith, IgnoreEmptyLine)
        End Function

        Public Function SetText(ByVal theText As String) As Boolean
            FileText = theText
            Return True
        End Function

        ''' <summary>
        ''' Datei speichern und schließen (alles freigeben)
        ''' Close If saved
        ''' </summary>
        ''' <param name="SaveBeforeClose"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Close(Optional ByVal SaveBeforeClose As Boolean = True) As Boolean
            ' With the default argument, content is written before the buffer and name are
            ' cleared.
            If SaveBeforeClose Then Save()
            FileText = ""
            FileName = ""
            Return True
        End Function
    End Class

    Public Class TGWFileSupp

#Region "-File Einfach"

#Region "-Create/Open"

        Public Shared Function Create(ByVal FileName As String) As Boolean
            ' StreamWriter creates the file or truncates an existing one. It is closed immediately
            ' so only an empty file remains.
            Dim sw1 As New IO.StreamWriter(FileName)
            sw1.Close()
            Return True
        End Function

#End Region

#Region "-Info"
        ''' <summary>
        ''' Finds the last non-empty line by reading bytes backwards from the end, so the whole file
        ''' is never loaded. Returns False if the file is missing or cannot be opened, and True
        ''' otherwise, with "" for an empty file. Bytes map to characters one at a time with Chr, so
        ''' multi-byte encodings are not decoded.
        ''' </summary>
        Public Shared Function LastLine(ByVal FileName As String, ByRef theLastLine As String, Optional ByVal ShowMsg As Boolean = False) As Boolean
            theLastLine = ""
            Dim ch As Integer
            Dim trace As Long
            Dim Ende As Boolean = False
            Dim Pos As Integer
            Dim Pos2 As Long
            Dim avFile As System.IO.FileStream
            If Not Exists(FileName) Then
                If ShowMsg Then DoMsgErr("File nicht vorhanden.", "")
                Return False
            End If

            Try
                ' FileShare.Read lets other readers in but fails if another process already holds
                ' the file open for writing.
                avFile = New IO.FileStream(FileName, System.IO.FileMode.Open, System.IO.FileAccess.Read, IO.FileShare.Read)
            Catch ex As Exception
                Return False
            End Try
            Ende = True
            trace = avFile.Length
            Pos2 = trace - 1
            If trace > 0 Then
                avFile.Position = Pos2
                ch = avFile.ReadByte
                ' Skips trailing CR/LF bytes, e.g. for "ab" CR LF "cd" CR LF (8 bytes) it steps
                ' back from 7 to 5, the "d".
                Do While (ch = 10 Or ch = 13) And Pos2 > 0
                    Pos2 -= 1
                    avFile.Position = Pos2
                    ch = avFile.ReadByte
                Loop
                Pos = Pos2
                If Pos2 = 0 Then 'File beginnt bereits so
                    If ch = 10 Or ch = 13 Then ' z.B file mit linefeed lineefeed lf
                        theLastLine = ""
                    Else
                        theLastLine = Chr(ch) ' z.b. datei 1 
                    End If
                Else
                    ' Scans back to the previous CR or LF. In the example above it stops at 3 (the
                    ' LF) and then moves to 4, so bytes 4..5 give "cd".
                    Do
                        Pos2 -= 1
                        avFile.Position = Pos2
                        ch = avFile.ReadByte
                    Loop While ch <> 10 And ch <> 13 And Pos2 > 0
                    ' Reaching offset 0 means the last line is also the first, so byte 0 belongs
                    ' to it and no step forward is needed, e.g. "abc" reads 0..2.
                    If Pos2 = 0 Then
                    Else
                        Pos2 += 1
                    End If
                    avFile.Position = Pos2
                    For i As Integer = Pos2 To Pos
                        theLastLine &= Chr(avFile.ReadByte)
                    Next
                End If
            End If
            Try
                avFile.Close()
            Catch ex As Exception
            End Try
            Return Ende
        End Function

        Public Shared Function TestLL(ByVal fn As String) As String
            Dim l As String = ""
            LastLine(fn, l)
            Return l
        End Function

        ''' <summary>
        ''' Overwrites fn with 200,000 lines of 1,000 characters each (100 × "0123456789"). The
        ''' returned value is the loop counter after the loop, i.e. "200001".
        ''' </summary>
        Public Shared Function TestBigFile(ByVal fn As String) As String
            Dim st As New IO.StreamWriter(fn)
            Dim prot As Integer
            Dim tmp As String = ""
            For prot = 1 To 100
                tmp += "0123456789"
            Next
            For prot = 1 To 200000
                st.WriteLine(tmp)
            Next
            TestBigFile = CStr(prot)
            st.Close()
        End Function

        ''' <summary>
        ''' Konvertiert ein Byte-Array zu einem String
        ''' </summary>
        ''' <param name="b">Das zu konvertierende Byte-Array</param>
        ''' <returns>Gibt ein Byte-Array als einen String aus</returns>
        ''' <remarks></remarks>
        Public Shared Function Byte2String(ByVal b() As Byte) As String
            Dim tmp As String = ""
            ' Chr maps each byte through the current ANSI code page, one character per byte.
            For i As Integer = LBound(b) To UBound(b)
                tmp += Chr(b(i))
            Next
            Return tmp
        End Function

#End Region

#Region "-Laden"
        Public Shared Function LoadTextAlt(ByVal FileName As String) As String
            If Not Exists(FileName) Then Return ""
            Dim sr1 As New IO.StreamReader(FileName)
            LoadTextAlt = sr1.ReadToEnd 'texte auslesen
            sr1.Close() 'stream schliessen & quelle freigeben
        End Function
        ''' <summary>
        ''' ReadAllText detects a byte-order mark and falls back to UTF-8; a missing file gives ""
        ''' instead of an exception.
        ''' </summary>
        Public Shared Function LoadText(ByVal FileName As String) As String
            If Not Exists(FileName) Then Return ""
            Return IO.File.ReadAllText(FileName)
        End Function
        ''' <summary>
        ''' The existence check comes before Clear, so a missing file returns False and leaves
        ''' ZielColl untouched. With IgnoreLeerzeilen lines are trimmed and blank ones dropped;
        ''' without it they are kept verbatim.
        ''' </summary>
        Public Shared Function LoadText2Coll(ByVal FileName As String, ByRef ZielColl As Collection, Optional ByVal IgnoreLeerzeilen As Boolean = False) As Boolean
            If Not Exists(FileName) Then Return False
            ZielColl.Clear()
            Dim sr As New IO.StreamReader(FileName)
            Dim x As String
            Do Until sr.EndOfStream
                If IgnoreLeerzeilen Then
                    x = sr.ReadLine.Trim
                    If x <> "" Then ZielColl.Add(x)
                Else
                    ZielColl.Add(sr.ReadLine)
                End If
            Loop
            sr.Close()
            Return True
        End Function
        ''' <summary>
        ''' Same as LoadText2Coll but fills an ArrayList, which is 0-based, whereas the VB
        ''' Collection is 1-based.
        ''' </summary>
        Public Shared Function LoadText2ArrayList(ByVal FileName As String, ByRef Ziel As System.Collections.ArrayList, Optional ByVal IgnoreLeerzeilen As Boolean = False) As Boolean
            If Not Exists(FileName) Then Return False
            Ziel.Clear()
            Dim sr As New IO.StreamReader(FileName)
            Dim x As String

            Do Until sr.EndOfStream
                If IgnoreLeerzeilen Then
                    x = sr.ReadLine.Trim
                    If x <> "" Then Ziel.Add(x)
                Else
                    Ziel.Add(sr.ReadLine)
                End If
            Loop
            sr.Close()
            Return True
        End Function
#End Region

#Region "+Save"
        Public Shared Function SaveText(ByVal FileName As String, ByVal NewText As String) As Boolean
            Return WriteLn(FileName, NewText, False)
        End Function
        Public Shared Function WriteLn1(ByVal FileName As String, ByVal NewText As String, Optional ByVal append As Boolean = True, Optional ByVal ShowMsg As Boolean = False) As Boolean
            Dim sw1 As IO.StreamWriter
            Try
                sw1 = New IO.StreamWriter(FileName, append)
                sw1.WriteLine(NewText)
            Catch ex As Exception
                If ShowMsg Then DoMsgErr(ex.Message, "")
                Return False
            End Try
            sw1.Close()
            Return True
        End Function

        ''' <summary>
        ''' append defaults to True and WriteLine adds a line terminator. Errors from opening or
        ''' writing return False and can be shown to the user.
        ''' </summary>
        Public Shared Function WriteLn(ByVal FileName As String, ByVal NewText As String, Optional ByVal append As Boolean = True, Optional ByVal ShowMsg As Boolean = False) As Boolean
            Dim sw1 As IO.StreamWriter
            Try
                sw1 = New IO.StreamWriter(FileName, append)
                sw1.WriteLine(NewText)
            Catch ex As Exception
                If ShowMsg Then DoMsgErr(ex.Message, "")
                Return False
            End Try
            sw1.Close()
            Return True
        End Function

#End Region

#End Region

#Region "-File Checks"
        ''' <summary>
        ''' Central file-state test behind the EFileCheck codes. FILE_EXIST and FILE_NEW test only
        ''' existence. FILE_NEW_OVERWRITE accepts a missing file or an unlocked existing one.
        ''' FILE_EXIST_FREE needs an existing unlocked file. FILE_NEW_QUERYEXIST accepts a missing
        ''' file, or asks before an unlocked existing one is replaced. Messages are collected and
        ''' shown once at the end.
        ''' </summary>
        Public Shared Function FileCheck(ByVal FileName As String, ByVal code As EFileCheck, Optional ByVal ShowErrMsg As Boolean = False) As Boolean
            Dim msg As String = ""
            Dim ok As Boolean = False
            Select Case code
                Case EFileCheck.FILE_EXIST
                    ok = Exists(FileName)
                    If ok = False And ShowErrMsg Then msg = "Datei nicht gefunden."
                Case EFileCheck.FILE_NEW
                    ok = Not Exists(FileName)
                    If ok = False And ShowErrMsg Then msg = "Datei bereits vorhanden."
                Case EFileCheck.FILE_NEW_OVERWRITE
                    ok = True
                    If Exists(FileName) Then
                        If Not IsFree(FileName) Then
                            ok = False
                            If ShowErrMsg Then msg = "Zugriff auf die Datei durch anderes Programm."
                        End If
                    End If
                Case EFileCheck.FILE_EXIST_FREE
                    If Exists(FileName) Then
                        If IsFree(FileName) Then
                            ok = True
                        Else
                            If ShowErrMsg Then msg = "Zugriff auf die Datei durch anderes Programm."
                        End If
                    Else
                        If ShowErrMsg Then msg = "Datei nicht gefunden."
                    End If
                Case EFileCheck.FILE_NEW_QUERYEXIST
                    If Exists(FileName) Then
                        If IsFree(FileName) Then
                            ok = (MsgBox("Datei vorhanden. Überschreiben?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes)
                        Else
                            ' This branch sets its message without testing ShowErrMsg, so the
                            ' warning appears either way.
                            msg = "Datei ist vorhanden und Zugriff auf die Datei durch anderes Programm."
                            ok = False '(The process cannot access the file because it is being used by another process.)
                        End If
                    Else
                        ok = True

                    End If
            End Select
            If msg <> "" Then DoMsgWarn(msg, "Datei " + FileName)
            Return ok

        End Function


        Public Shared Function Exists(ByVal FileName As String) As Boolean
            Return My.Computer.FileSystem.FileExists(FileName)
        End Function

        Public Shared Function Rename(ByVal OldName As String, ByVal NewName As String) As Boolean
            Try
                My.Computer.FileSystem.RenameFile(OldName, NewName)
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Instance member; from module code it is reached through GWFile.
        ''' </summary>
        Public Function ExistsAndFree(ByVal FileName As String) As Boolean
            If Not Exists(FileName) Then Return False
            If Not IsFree(FileName) Then Return False
            Return True
        End Function
        ''' <summary>
        ''' A file counts as free if it can be opened for ReadWrite with FileShare.None, so
        ''' read-only files or missing write rights also report False. If Open fails, A stays
        ''' Nothing, A.Close raises a second error, On Error Resume Next skips it, and Err.Number
        ''' stays non-zero.
        ''' </summary>
        Public Shared Function IsFree(ByVal FileName As String) As Boolean
            On Error Resume Next
            Dim A As IO.FileStream = IO.File.Open(FileName, System.IO.FileMode.Open, System.IO.FileAccess.ReadWrite, System.IO.FileShare.None)
            A.Close()
            Return Err.Number = 0
        End Function
        Public Function DirExist(ByVal DirName As String) As Boolean
            Return My.Computer.FileSystem.DirectoryExists(DirName)
        End Function

#End Region

#Region "-Image"
        ''' <summary>
        ''' Bitmap.FromFile keeps the file locked until the image is disposed. On failure img is set
        ''' to Nothing, so a previous image is dropped.
        ''' </summary>
        Public Shared Function LoadImage(ByRef img As Image, ByVal fn As String, Optional ByVal ShowMsg As Boolean = False) As Boolean
            Try
                img = Bitmap.FromFile(fn)
                Return True
            Catch ex As Exception
                img = Nothing
                If ShowMsg Then MsgBox("No valid Graphics File!", MsgBoxStyle.OkOnly, fn)
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Passing a property ByRef makes VB copy the result back into pb.Image after the call,
        ''' including Nothing on failure.
        ''' </summary>
        Public Shared Function Image2Box(ByRef pb As PictureBox, ByVal fn As String, Optional ByVal ShowMsg As Boolean = False) As Boolean
            Return LoadImage(pb.Image, fn, ShowMsg)
        End Function
#End Region

    End Class
#End Region

#Region "--"

#Region "+Search-Z Replace File"

#End Region

#End Region

#Region "+Dateien Uploaden Download - Cross comprimieren"

#End Region


#Region "IniFiles.vb - Module"

    ''' <summary>
    ''' In-memory INI store. Each entry is keyed "group|||key" in one Dictionary, e.g. group "Main",
    ''' key "Port" becomes "Main|||Port". Open or LoadFile fill it, the Get and Set methods work on
    ''' it, and Group2String and Group2Coll rebuild "key=value" lines for one group. Keys compare
    ''' case-sensitively.
    ''' </summary>
    Public Class TIniFile

        Private Speicher As New Generic.Dictionary(Of String, String)
        Private Const DictDelim As String = "|||"

        ''' <summary>
        ''' Reads with the ANSI code page (Encoding.Default). Lines are trimmed and blank ones
        ''' skipped, and a line starting with "[" switches the current group. A key line before any
        ''' group aborts with False. A duplicate key makes Dictionary.Add throw out of this method,
        ''' unlike LoadFile.
        ''' </summary>
        Public Function Open(ByVal fn As String, Optional ByVal ShowMsg As Boolean = False) As Boolean
            If Not TGWFileSupp.Exists(fn) Then Return False
            Dim sr As New IO.StreamReader(fn, System.Text.Encoding.Default)
            Dim c As String
            Dim lgs As String = ""
            Speicher.Clear()
            Do Until sr.EndOfStream
                c = sr.ReadLine.Trim
                If c <> "" Then
                    If IsGroupTitle(c) Then
                        lgs = TGWString.DelBraces(c, "[", True)
                    Else
                        If lgs = "" Then
                            If ShowMsg Then MsgBox("Error at ini-File. No Group found." & vbCrLf & fn)
                            sr.Close()
                            Return False
                        End If

                        If Not Speicher.ContainsKey(FormatKey(lgs, TGWString.Copy2Delim(c, "="))) Then Speicher.Add(FormatKey(lgs, TGWString.Copy2Delim(c, "=")), TGWString.CopyFromDelim(c, "="))
                    End If
                End If
            Loop
            sr.Close()
            Return True
        End Function

        ''' <summary>
        ''' Same parsing as Open, but a duplicate key is caught and reported, and the first value is
        ''' kept.
        ''' </summary>
        Public Sub LoadFile(ByVal Filename As String)
            If Not TGWFileSupp.Exists(Filename) Then Exit Sub
            Dim sr As New IO.StreamReader(Filename, System.Text.Encoding.Default)
            Dim c As String
            Dim lgs As String = ""
            Speicher.Clear()
            Do Until sr.EndOfStream
                c = sr.ReadLine.Trim
                If c <> "" Then
                    If IsGroupTitle(c) Then
                        lgs = TGWString.DelBraces(c, "[", True)
                    Else
                        If lgs = "" Then
                            MsgBox("Fehler ini-Datei. Keine erste Gruppe")
                            sr.Close() : Exit Sub
                        End If

                        Try
                            Speicher.Add(FormatKey(lgs, TGWString.Copy2Delim(c, "=")), TGWString.CopyFromDelim(c, "="))
                        Catch ex As Exception
                            DoMsgWarn(ex.Message, "Mindestens ein doppelter Eintrag in Ini-File " + Filename)
                        End Try
                    End If
                End If
            Loop
            sr.Close()
        End Sub

#Region "Auslesen-Auslesen bestimmt Daten"
        ''' <summary>
        ''' Returns DefaultVal only when the key is absent; a present but empty value comes back as
        ''' "".
        ''' </summary>
        Public Function GetValue(ByVal GroupName As String, ByVal KeyName As String, Optional ByVal DefaultVal As String = "") As String
            Dim v As String = ""
            If GetValueExist(GroupName, KeyName, v) = False Then
                Return DefaultVal
            End If
            Return v
        End Function

        Public Function GetValueExist(ByVal GroupName As String, ByVal KeyName As String, ByRef Value As String) As Boolean
            If Speicher.ContainsKey(FormatKey(GroupName, KeyName)) Then
                Value = Speicher(FormatKey(GroupName, KeyName))
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' An existing entry is replaced. A new one is added only with AddIfNotExist; otherwise
        ''' False is returned and the store is unchanged.
        ''' </summary>
        Public Function SetValue(ByVal GroupName As String, ByVal KeyName As String, ByVal NewVal As String, Optional ByVal AddIfNotExist As Boolean = False) As Boolean
            If Speicher.ContainsKey(FormatKey(GroupName, KeyName)) Then
                Speicher.Remove(FormatKey(GroupName, KeyName))
                Speicher.Add(FormatKey(GroupName, KeyName), NewVal)
                Return True
            Else
                If AddIfNotExist Then
                    Speicher.Add(FormatKey(GroupName, KeyName), NewVal)
                    Return True
                Else
                    Return False
                End If
            End If
        End Function

        Private Function FormatKey(ByVal GroupName As String, ByVal KeyName As String) As String
            Return GroupName & DictDelim & KeyName
        End Function

        Public Function IsGroupTitle(ByVal rein As String) As Boolean
            Return (Left(rein, 1) = "[")
        End Function
#End Region

#Region "Dann Speichern"
        Public Function Write2File(ByVal FileName As String) As Boolean
            ' The overwrite check comes before StreamWriter truncates an existing file. If the
            ' user declines, False is returned and the file stays untouched.
            If Not TGWFileSupp.FileCheck(FileName, EFileCheck.FILE_NEW_QUERYEXIST, True) Then Return False
            Dim sr As New IO.StreamWriter(FileName)
            Dim d As Generic.KeyValuePair(Of String, String)
            For Each d In Speicher
            Next
            sr.Close()
            Return True
        End Function

        ''' <summary>
        ''' Keys are selected by prefix match on the stored "group|||key" string. The group name
        ''' plus delimiter is cut off, giving one "key=value" line per entry, each ending in CRLF.
        ''' </summary>
        Public Function Group2String(ByVal GroupName As String) As String
            Dim r As String = ""
            Dim d As Generic.KeyValuePair(Of String, String)
            For Each d In Speicher
                If d.Key.StartsWith(GroupName & DictDelim) Then
                    r = r & d.Key.Substring(GroupName.Length + DictDelim.Length) & "=" & d.Value & vbCrLf
                End If
            Next
            Return r
        End Function

        ''' <summary>
        ''' Same selection as Group2String; each Collection item carries its own trailing CRLF.
        ''' </summary>
        Public Function Group2Coll(ByVal GroupName As String, ByRef Coll As Collection) As Boolean
            Coll.Clear()
            Dim d As Generic.KeyValuePair(Of String, String)
            For Each d In Speicher
                If d.Key.StartsWith(GroupName & DictDelim) Then
                    Coll.Add(d.Key.Substring(GroupName.Length + DictDelim.Length) & "=" & d.Value & vbCrLf)
                End If
            Next
            Return True
        End Function

#End Region

#Region "Schließen"

        Public Sub close()
            Speicher.Clear()
        End Sub

#End Region

    End Class 'TIniFile


#End Region


#Region "TIniSupp"
    Public Class TIniSupp

        ''' <summary>
        ''' Turns each non-blank line of Values into "KeyName=line", e.g. Values "a" CRLF "b" with
        ''' KeyName "File" yields "File=a" and "File=b", joined by BlkAddClean.
        ''' </summary>
        Public Shared Function AddKey(ByVal Values As String, ByVal KeyName As String) As String
            Dim r As String = ""
            For Each s As String In Split(Values, vbCrLf)
                'Leerzeilen nicht zulassen
                If s.Trim <> "" Then
                    TGWString.BlkAddClean(r, KeyName & "=" & s)
                End If
            Next
            Return r
        End Function

        ''' <summary>
        ''' Returns the text after "=" from the first trimmed line that HasStr matches against
        ''' KeyName, or Init when no line matches.
        ''' </summary>
        Public Shared Function GetValueFromSection(ByVal Block As String, ByVal KeyName As String, Optional ByVal Init As String = "")
            For Each s As String In Split(Block, vbCrLf)
                s = s.Trim
                If TGWString.HasStr(s, KeyName, False) Then
                    Return TGWString.CopyFromDelim(s, "=")
                End If
            Next
            Return Init
        End Function

        ''' <summary>
        ''' Collects the value of every matching line into one block; Init is returned only when
        ''' nothing matched.
        ''' </summary>
        Public Shared Function GetValueBlkFromSection(ByVal Block As String, ByVal Suchmuster As String, Optional ByVal Init As String = "")
            Dim r As String = ""
            For Each s As String In Split(Block, vbCrLf)
                If TGWString.HasStr(s, Suchmuster, False) Then
                    TGWString.BlkAddClean(r, TGWString.CopyFromDelim(s, "="))
                End If
            Next
            If r = "" Then r = Init
            Return r
        End Function

        ''' <summary>
        ''' If KeyName occurs anywhere in Block, the matching line is replaced through
        ''' BlkReplaceLine; otherwise a new "KeyName=Value" line is appended.
        ''' </summary>
        Public Shared Sub AddOrReplaceBlk(ByRef Block As String, ByVal KeyName As String, ByVal Value As String)
            If TGWString.IndexOf(Block, KeyName, 0, False) > -1 Then
                TGWString.BlkReplaceLine(Block, KeyName, KeyName & "=" & Value, False)
            Else
                TGWString.BlkAddClean(Block, KeyName & "=" & Value)
            End If
        End Sub


    End Class
#End Region


#End Region

#Region "Nur Durchlesen"

    ''' <summary>
    ''' Stopwatch on the Windows high-resolution performance counter. The constructor reads the tick
    ''' frequency once, and Start then Stop record the counter difference. The properties convert
    ''' ticks to time, e.g. 25,000,000 ticks at 10,000,000 per second give 2.5 s and 2500 ms.
    ''' </summary>
    Public Class TZeitmesser
        Private myStartValue As Long = 0
        Private myEndValue As Long = 0
        Private myDuration As Long = 0
        Private myFrequency As Long = 0

        ''' <summary>
        ''' ByRef Long passes a pointer to a 64-bit value, which matches the LARGE_INTEGER these
        ''' kernel functions fill.
        ''' </summary>
        Public Declare Auto Function QueryPerformanceFrequency Lib "Kernel32" (ByRef lpFrequency As Long) As Boolean
        Public Declare Auto Function QueryPerformanceCounter Lib "Kernel32" (ByRef lpPerformanceCount As Long) As Boolean

        Sub New()
            QueryPerformanceFrequency(myFrequency)
        End Sub
        Public Sub Start()
            myStartValue = 0
            QueryPerformanceCounter(myStartValue)
        End Sub
        Public Sub [Stop]()
            myEndValue = 0
            QueryPerformanceCounter(myEndValue)
            ' Duration is only meaningful when Start ran before Stop; Reset zeroes all three
            ' counters but keeps the frequency.
            myDuration = myEndValue - myStartValue
        End Sub
        Public Sub Reset()
            myStartValue = 0
            myEndValue = 0
            myDuration = 0
        End Sub
        Public ReadOnly Property DurationInSeconds() As Double
            Get
                Return myDuration / myFrequency
            End Get
        End Property
        Public ReadOnly Property DurationInMilliSeconds() As Long
            Get
                ' The Double result is converted to Long on return, rounding to the nearest whole
                ' millisecond.
                Return 1000 * DurationInSeconds
            End Get
        End Property
        Public ReadOnly Property Frequency() As Long
            Get
                Return myFrequency
            End Get
        End Property
        Public Overrides Function ToString() As String
            Return DurationInMilliSeconds & " Millisekunden"
        End Function
    End Class
    Public Class TGWxStream
        Private FR As IO.StreamWriter

        ''' <summary>
        ''' Opens or truncates FileName and keeps the writer in FR; failure to open returns False
        ''' and leaves FR unset.
        ''' </summary>
        Public Function Create(ByVal FileName As String) As Boolean
            Try
                FR = New IO.StreamWriter(FileName)
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        Public Sub Append(ByVal NewText As String)
        End Sub
    End Class
    Public Class TTest
        Public Shared Function FillBlock(ByVal Muster As String, ByVal Anzahl As Integer, Optional ByVal DelimAtEnd As Boolean = False) As String
            Return FillString(Muster, vbCrLf, Anzahl, DelimAtEnd)
        End Function
        ''' <summary>
        ''' Repeats Muster Anzahl times with Delim between, e.g. "ab", ",", 3 gives "ab,ab,ab", and
        ''' with DelimAtEnd "ab,ab,ab,". Anzahl of 0 or less still yields one Muster.
        ''' </summary>
        Public Shared Function FillString(ByVal Muster As String, ByVal Delim As String, ByVal Anzahl As Integer, Optional ByVal DelimAtEnd As Boolean = False) As String
            Dim i As Integer
            Dim r As String = ""
            For i = 1 To Anzahl - 1
                r &= (Muster & Delim)
            Next
            r &= Muster
            If DelimAtEnd Then r &= Delim
            Return r
        End Function

    End Class


#End Region

End Module
