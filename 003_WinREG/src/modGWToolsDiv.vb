' Converts loosely typed input (objects, strings, nullable flags) into numbers, dates and
' booleans, returning a caller-chosen fallback instead of throwing, and wraps routine WinForms
' control work for date pickers, combo boxes, list boxes and text boxes. List(Of String) and array
' helpers turn strings into lists and back and search and sort them in place. TGWFileSupp gathers
' shared file operations (existence and lock checks, text and byte load and save, reading a file's
' last line, unique names) that TGWTextFile and TIniFile build on, and TIniFile holds a parsed INI
' file in one dictionary keyed by group and key. Date helpers agree on ERROR_DATE as the "no valid
' date" marker that ToDate produces and DateSetPickerDate and ToDateString test for. Several
' converters keep Static NumberFormatInfo objects that persist across calls.
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports System.Text

#Region "Einheit modGWToolsDiv"

Public Module modGWToolsDiv

    ''' <summary>
    ''' Sentinel that ToDate returns for input it cannot turn into a date. DateSetPickerDate blanks
    ''' the picker for it and ToDateString returns "" for it, so a real value on this exact day is
    ''' indistinguishable from a failed conversion.
    ''' </summary>
    Public Const ERROR_DATE As Date = #1/1/1900#
    ''' <summary>
    ''' Shared instance of TGWFileSupp; most of its members are Shared, but ExistsAndFree and
    ''' DirExist are instance members and need an instance such as this one.
    ''' </summary>
    Public GWFile As TGWFileSupp = New TGWFileSupp()

    Public Function IniGetKey(ByVal fn As String, ByVal group As String, ByVal key As String, ByVal defaultVal As String) As String
        Return ""
    End Function

    ''' <summary>
    ''' Successor of wert in the inclusive range gru..gro, wrapping from gro back to gru. With
    ''' gru=1, gro=12: wert=12 gives (12-1+1) Mod 12 + 1 = 1, and wert=5 gives 6. wert is expected
    ''' to lie inside the range.
    ''' </summary>
    Public Function SuccRing(ByVal gru As Int32, ByVal gro As Int32, ByVal wert As Int32) As Int32
        Return (wert - gru + 1) Mod (gro - gru + 1) + gru
    End Function

    ''' <summary>
    ''' Predecessor in gru..gro with wrap-around. anzahl is added before Mod so the dividend stays
    ''' non-negative for wert=gru: with 1..12, wert=1 gives (1+12-1-1) Mod 12 + 1 = 12, and wert=5
    ''' gives 15 Mod 12 + 1 = 4.
    ''' </summary>
    Public Function PredRing(ByVal gru As Int32, ByVal gro As Int32, ByVal wert As Int32) As Int32
        Dim anzahl As Int32 = gro - gru + 1
        Return (wert + anzahl - gru - 1) Mod anzahl + gru
    End Function

    ''' <summary>
    ''' The addition on Object is resolved at run time, so any value the runtime can add 1 to works;
    ''' the result goes back to the caller through ByRef. Dec works the same way with subtraction.
    ''' </summary>
    Public Sub Inc(ByRef i As Object)
        i = i + 1
    End Sub

    Public Sub Dec(ByRef i As Object)
        i = i - 1
    End Sub

    ''' <summary>
    ''' Inclusive interval check at day granularity on both ends: any moment on the StartDate or
    ''' EndDate day counts as inside, even a time earlier than StartDate's own time of day. Only for
    ''' other days do the plain comparisons decide.
    ''' </summary>
    Public Function DateFitsInterval(ByVal test As Date, ByVal StartDate As Date, ByVal EndDate As Date) As Boolean
        If DateSameDay(test, StartDate) Then Return True
        If DateSameDay(test, EndDate) Then Return True
        If test < StartDate Then Return False
        If test > EndDate Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Compares only year, month and day, so two values on the same calendar day are equal whatever
    ''' their times.
    ''' </summary>
    Public Function DateSameDay(ByVal d1 As Date, ByVal d2 As Date) As Boolean
        Return d1.Day = d2.Day And d1.Month = d2.Month And d1.Year = d2.Year
    End Function

    ''' <summary>
    ''' vgl names the operator as text ("&lt;", "&gt;", "&lt;=", "&gt;=", "&lt;&gt;", "="); any
    ''' other text returns False. Same-day values count as equal, so d1 at 10:00 and d2 at 18:00 on
    ''' one day give False for "&lt;" and True for "&lt;=". Once the days differ, the plain date
    ''' comparison orders them the same way the days do.
    ''' </summary>
    Public Function DateCompare(ByVal d1 As Date, ByVal d2 As Date, ByVal vgl As String) As Boolean
        Select Case vgl
            Case "<"
                If DateSameDay(d1, d2) Then Return False Else Return d1 < d2
            Case ">"
                If DateSameDay(d1, d2) Then Return False Else Return d1 > d2
            Case "<="
                If DateSameDay(d1, d2) Then Return True Else Return d1 < d2
            Case ">="
                If DateSameDay(d1, d2) Then Return True Else Return d1 > d2
            Case "<>"
                Return Not DateSameDay(d1, d2)
            Case "="
                Return DateSameDay(d1, d2)
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Both values are rebuilt on one fixed day so only hour, minute and second count; date parts
    ''' and milliseconds are dropped. DateKleiner at 23:30 and DateGroesser at 00:15 the next day
    ''' give, in minutes, 15 - 1410 = -1395, so the result is negative whenever the second time of
    ''' day is earlier.
    ''' </summary>
    Public Function TimePureDiff(ByVal DiffUnit As DateInterval, ByVal DateKleiner As Date, ByVal DateGroesser As Date) As Int32
        Dim zeitKleiner As New Date(2017, 1, 1, DateKleiner.Hour, DateKleiner.Minute, DateKleiner.Second)
        Dim zeitGroesser As New Date(2017, 1, 1, DateGroesser.Hour, DateGroesser.Minute, DateGroesser.Second)
        Return CInt(DateDiff(DiffUnit, zeitKleiner, zeitGroesser))
    End Function

    ''' <summary>
    ''' Spinner instead of calendar drop-down, showing only the time in the given custom format
    ''' (24-hour by default).
    ''' </summary>
    Public Sub DateInitTimePicker(ByRef picker As DateTimePicker, Optional ByVal FormatDef As String = "HH:mm:ss")
        With picker
            .CustomFormat = FormatDef
            .Format = DateTimePickerFormat.Custom
            .ShowUpDown = True
            .ShowCheckBox = False
        End With
    End Sub

    ''' <summary>
    ''' AllowUpDown picks between the spinner (True) and the calendar drop-down (False); the date
    ''' appears in the given custom format.
    ''' </summary>
    Public Sub DateInitDatePicker(ByRef picker As DateTimePicker, Optional ByVal FormatDef As String = "yyyy-MM-dd", Optional ByVal AllowUpDown As Boolean = False)
        With picker
            .CustomFormat = FormatDef
            .Format = DateTimePickerFormat.Custom
            .ShowUpDown = AllowUpDown
            .ShowCheckBox = False
        End With
    End Sub

    ''' <summary>
    ''' Shows date and time together in one custom format with the spinner, as there is no calendar
    ''' for the time part.
    ''' </summary>
    Public Sub DateInitPickerDateANDTime(ByRef picker As DateTimePicker, Optional ByVal FormatDef As String = "yyyy-MM-dd   HH:mm:ss")
        With picker
            .CustomFormat = FormatDef
            .Format = DateTimePickerFormat.Custom
            .ShowUpDown = True
            .ShowCheckBox = False
        End With
    End Sub

    ''' <summary>
    ''' Gives only the time-of-day part of the picker's value; the date part is ignored.
    ''' </summary>
    Public Function DateGetPickerTime(ByVal picker As DateTimePicker) As TimeSpan
        Return picker.Value.TimeOfDay
    End Function

    Public Function DateGetPickerDate(ByVal picker As DateTimePicker) As Date
        Return picker.Value
    End Function

    ''' <summary>
    ''' newval goes through ToDate first, so strings, "now" and unconvertible input are all
    ''' accepted. ERROR_DATE makes the picker look empty by switching to a custom format of a single
    ''' space while still giving it a valid Value. Any other date switches Format to Long, so the
    ''' long date pattern shows from then on instead of a CustomFormat set before, and values
    ''' outside MinDate..MaxDate are clamped instead of raising.
    ''' </summary>
    Public Sub DateSetPickerDate(ByRef ziel As DateTimePicker, ByVal newval As Object)
        newval = ToDate(newval)
        With ziel
            If newval = ERROR_DATE Then
                .Format = DateTimePickerFormat.Custom
                .CustomFormat = " "
                .Value = Date.FromOADate(0)
            Else
                .Format = DateTimePickerFormat.Long
                If newval < .MinDate Then
                    .Value = .MinDate
                ElseIf newval > .MaxDate Then
                    .Value = .MaxDate
                Else
                    .Value = CDate(newval)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Only hours, minutes and seconds of the TimeSpan are used, placed on a fixed dummy day; days
    ''' and milliseconds are dropped. A negative TimeSpan yields negative parts, which the Date
    ''' constructor rejects with an exception.
    ''' </summary>
    Public Sub DateSetPickerTime(ByRef ziel As DateTimePicker, ByVal newval As TimeSpan)
        Dim zeit As New Date(2000, 1, 1, newval.Hours, newval.Minutes, newval.Seconds)
        ziel.Value = zeit
    End Sub

    ''' <summary>
    ''' Returns 0 for monat outside 1..12. February has 29 days when jahr is divisible by 4,
    ''' except years divisible by 100 but not by 400; so 1996 gives 29, 1900 gives 28 and 2000
    ''' gives 29.
    ''' </summary>
    Public Function DateMonatsTage(ByVal monat As Int32, ByVal jahr As Int32) As Int32
        Dim tage As Int32
        Select Case monat
            Case 1, 3, 5, 7, 8, 10, 12
                tage = 31
            Case 4, 6, 9, 11
                tage = 30
            Case 2
                If jahr Mod 4 = 0 Then
                    If jahr Mod 100 = 0 Then
                        If jahr Mod 400 = 0 Then
                            tage = 29
                        Else
                            tage = 28
                        End If
                    Else
                        tage = 29
                    End If
                Else
                    tage = 28
                End If
        End Select
        Return tage
    End Function

    ''' <summary>
    ''' Polling helper for a wait loop such as While GWWait(ok, 500, done). Set ok to True before
    ''' the first call: that call stores the start tick and clears ok. It returns True while waiting
    ''' goes on, and False either when bed is True (ok then True) or when more than Zeit ms have
    ''' passed (ok then False), so after the loop ok tells which. Example: started at tick 5000 with
    ''' Zeit 1000, a call at 5600 returns True and one at 6001 returns False. startTick is Static,
    ''' so one wait at a time shares it.
    ''' </summary>
    Public Function GWWait(ByRef ok As Boolean, ByVal Zeit As Int64, ByVal bed As Boolean) As Boolean
        Static startTick As Int64
        Dim result As Boolean
        If ok Then startTick = Environment.TickCount
        ok = False
        If bed Then
            ok = True
            result = False
        ElseIf Environment.TickCount - startTick > Zeit Then
            ok = False
            result = False
        Else
            result = True
        End If
        ' Pumps window messages on every poll so the UI stays responsive and event handlers can
        ' change what the caller passes as bed next time.
        Application.DoEvents()
        Return result
    End Function

    ''' <summary>
    ''' Busy-waits on the millisecond tick counter without pumping messages, so the UI freezes and
    ''' one core spins for the whole delay.
    ''' </summary>
    Public Sub Delayms(ByVal msek As Int64)
        Dim startTick As Int64 = Environment.TickCount
        While startTick + msek > Environment.TickCount
        End While
    End Sub

    ''' <summary>
    ''' The start is set 3 ms back, so the wait ends about 3 ms early. Messages are pumped in the
    ''' loop, which keeps the UI alive but lets event handlers run during the delay.
    ''' </summary>
    Public Sub DelaymsDisp(ByVal msek As Int64)
        Dim startTick As Int64 = Environment.TickCount - 3
        While startTick + msek > Environment.TickCount
            Application.DoEvents()
        End While
    End Sub

    ''' <summary>
    ''' Keeps a running maximum in max. If max is NaN, no comparison is ever greater and it stays
    ''' NaN.
    ''' </summary>
    Public Sub SetMax(ByRef max As Double, ByVal check As Double)
        If check > max Then max = check
    End Sub

    ''' <summary>
    ''' A Font cannot be changed in place, so a new one is built with the old family, style, unit,
    ''' character set and vertical flag and only the size replaced; the size goes to Single through
    ''' ToSingleNull.
    ''' </summary>
    Public Sub FontSize(ByRef ctrl As Control, ByVal newSizePt As Double)
        With ctrl.Font
            ctrl.Font = New Font(.FontFamily, ToSingleNull(newSizePt), .Style, .Unit, .GdiCharSet, .GdiVerticalFont)
        End With
    End Sub

    ''' <summary>
    ''' ReturnPoint picks the decimal separator: True means ".", False means ",", Nothing parses
    ''' with the current culture. "3.5" with True and "3,5" with False both give 3.5; "", Nothing or
    ''' unparsable text give init (NaN by default). nfi is Static and keeps the separator last set,
    ''' but is only used when ReturnPoint has a value, and that call sets it first.
    ''' </summary>
    Public Function ToDblNation(ByVal rein As Object, ByVal ReturnPoint As Boolean?, Optional ByVal init As Double = Double.NaN) As Double
        Static nfi As System.Globalization.NumberFormatInfo
        If nfi Is Nothing Then
            nfi = New System.Globalization.NumberFormatInfo()
            nfi.NumberGroupSeparator = ""
        End If
        If ReturnPoint.HasValue Then
            If ReturnPoint.Value Then
                nfi.NumberDecimalSeparator = "."
            Else
                nfi.NumberDecimalSeparator = ","
            End If
        End If
        ' Checked before the Nothing test, since only a real String can be "" here; DBNull and
        ' other non-numeric objects fall through to the parse and end in the Catch.
        If TypeName(rein) = "String" Then
            If rein = "" Then Return init
        End If
        If rein Is Nothing Then Return init
        Try
            If ReturnPoint.HasValue Then Return Double.Parse(CStr(rein), nfi)
            Return Double.Parse(CStr(rein))
        Catch ex As Exception
            Return init
        End Try
    End Function

    ''' <summary>
    ''' PointNotation True parses with "." as decimal separator whatever the culture; False uses the
    ''' current culture, whose own group separator is then accepted, so under a culture that groups
    ''' with "." the text "1.5" parses as 15. Empty text, Nothing and unparsable input give init.
    ''' </summary>
    Public Function ToDblNull(ByVal rein As Object, Optional ByVal init As Double = Double.NaN, Optional ByVal PointNotation As Boolean = False) As Double
        Static nfiPoint As System.Globalization.NumberFormatInfo
        If PointNotation Then
            If nfiPoint Is Nothing Then
                nfiPoint = New System.Globalization.NumberFormatInfo()
                nfiPoint.NumberDecimalSeparator = "."
                nfiPoint.NumberGroupSeparator = ""
            End If
        End If
        If TypeName(rein) = "String" Then
            If rein = "" Then Return init
        End If
        If rein Is Nothing Then Return init
        Try
            If PointNotation Then Return Double.Parse(CStr(rein), nfiPoint)
            Return Double.Parse(CStr(rein))
        Catch ex As Exception
            Return init
        End Try
    End Function

    ''' <summary>
    ''' Unlike ToDblNull there is no empty-string shortcut; "" fails the parse and reaches init
    ''' through the Catch.
    ''' </summary>
    Public Function ToSingleNull(ByVal rein As Object, Optional ByVal init As Single = Single.NaN, Optional ByVal PointNotation As Boolean = False) As Single
        Static nfiPoint As System.Globalization.NumberFormatInfo
        If PointNotation Then
            If nfiPoint Is Nothing Then
                nfiPoint = New System.Globalization.NumberFormatInfo()
                nfiPoint.NumberDecimalSeparator = "."
                nfiPoint.NumberGroupSeparator = ""
            End If
        End If
        If rein Is Nothing Then Return init
        Try
            If PointNotation Then Return Single.Parse(CStr(rein), nfiPoint)
            Return Single.Parse(CStr(rein))
        Catch ex As Exception
            Return init
        End Try
    End Function

    ''' <summary>
    ''' IsNumeric gates the conversion; CByte rounds halves to even (2.5 gives 2), and values
    ''' outside 0..255 such as "300" overflow into the Catch and give Init.
    ''' </summary>
    Public Function ToByte(ByVal rein As Object, Optional ByVal Init As Byte = 0) As Byte
        Try
            If IsNumeric(rein) Then Return CByte(rein)
            Return Init
        Catch ex As Exception
            Return Init
        End Try
    End Function

    ''' <summary>
    ''' Same pattern for Int32: "2.5" gives 2 and "3.5" gives 4 through round-half-to-even, and
    ''' values beyond Int32 give Init.
    ''' </summary>
    Public Function ToIntNull(ByVal rein As Object, Optional ByVal Init As Int32 = 0) As Int32
        Try
            If IsNumeric(rein) Then Return CInt(rein)
            Return Init
        Catch ex As Exception
            Return Init
        End Try
    End Function

    Public Function ToInt64(ByVal rein As Object, Optional ByVal Init As Int64 = 0) As Int64
        Try
            If IsNumeric(rein) Then Return CLng(rein)
            Return Init
        Catch ex As Exception
            Return Init
        End Try
    End Function

    ''' <summary>
    ''' Success is judged by comparing with Int64.MinValue, not with Init, so with another Init a
    ''' failed conversion still returns True; a genuine input of Int64.MinValue reports False.
    ''' </summary>
    Public Function ToLongNullBool(ByRef ergebnis As Int64, ByVal rein As Object, Optional ByVal Init As Int64 = Int64.MinValue) As Boolean
        ergebnis = ToLongNull(rein, Init)
        Return Not (ergebnis = Int64.MinValue)
    End Function

    ''' <summary>
    ''' Non-numeric input is turned away before CLng; the Try still catches overflow, such as
    ''' numeric text beyond the Int64 range.
    ''' </summary>
    Public Function ToLongNull(ByVal rein As Object, Optional ByVal Init As Int64 = Int64.MinValue) As Int64
        If Not IsNumeric(rein) Then Return Init
        Try
            Return CLng(rein)
        Catch ex As Exception
            Return Init
        End Try
    End Function

    ''' <summary>
    ''' DBNull and Nothing give False whatever RetValWhenZero says; all else is judged by its text.
    ''' A Boolean True becomes "true", which is not in the list and so gives Not RetValWhenZero; 0
    ''' becomes "0" and gives RetValWhenZero.
    ''' </summary>
    Public Function ToBool(ByVal rein As Object, Optional ByVal RetValWhenZero As Boolean = False) As Boolean
        If IsDBNull(rein) Then Return False
        If IsNothing(rein) Then Return False
        Return ToBoolFromText(GWString.ToStringNull(rein, ""), RetValWhenZero)
    End Function

    Private Function ToBoolFromText(ByVal rein As String, Optional ByVal RetValWhenZero As Boolean = False) As Boolean
        ' Lowercased and trimmed before matching, so "  NO " and "Falsch" hit the list.
        rein = GWString.TGWString.TMod.Trim(rein.ToLower)
        Select Case rein
            ' Text in this list returns RetValWhenZero; any other text
            ' returns its negation, so "yes" gives True with the default.
            Case "", "0", "no", "nein", "false", "'false'", "falsch"
                Return RetValWhenZero
            Case Else
                Return Not RetValWhenZero
        End Select
    End Function

    ''' <summary>
    ''' Parses the input with "." as decimal separator and hands the Double to ToStringNull for
    ''' output; unparsable input passes NaN along.
    ''' </summary>
    Public Function ToStringNation(ByVal DoubleValue As String) As String
        Dim wert As Object = ToDblNull(DoubleValue, Double.NaN, True)
        Return GWString.ToStringNull(wert, "")
    End Function

    ''' <summary>
    ''' The opposite direction: the input is parsed with the current culture and written with "."
    ''' and no grouping, so under a culture with a decimal comma "3,25" becomes "3.25". Unparsable
    ''' input formats NaN with the culture-independent format object.
    ''' </summary>
    Public Function ToStringPoint(ByVal DoubleValue As String) As String
        Static nfiPoint As System.Globalization.NumberFormatInfo
        If nfiPoint Is Nothing Then
            nfiPoint = New System.Globalization.NumberFormatInfo()
            nfiPoint.NumberDecimalSeparator = "."
            nfiPoint.NumberGroupSeparator = ""
        End If
        Return ToDblNull(DoubleValue, Double.NaN, False).ToString(nfiPoint)
    End Function

    ''' <summary>
    ''' IsDate follows the current culture. Text not seen as a date is still tested for "now" in any
    ''' case, which gives the current date and time; everything else gives ERROR_DATE. The Try
    ''' guards CDate even after IsDate accepted the value.
    ''' </summary>
    Public Function ToDate(ByVal rein As Object) As Date
        If Not IsDate(rein) Then
            If GWString.ToStringNull(rein, "").ToLower = "now" Then Return Now
            Return ERROR_DATE
        End If
        Try
            Return CDate(rein)
        Catch ex As Exception
            Return ERROR_DATE
        End Try
    End Function

    ''' <summary>
    ''' Returns "" for anything ToDate cannot convert; the default pattern gives a two-digit day,
    ''' two-digit month and four-digit year separated by dots.
    ''' </summary>
    Public Function ToDateString(ByVal rein As Object, Optional ByVal FormatString As String = "dd.MM.yyyy") As String
        Dim datum As Date = ToDate(rein)
        If datum = ERROR_DATE Then Return ""
        Return Format(datum, FormatString)
    End Function

    ''' <summary>
    ''' Returns a boxed Double; there is no empty-string shortcut, so "" reaches init through the
    ''' Catch.
    ''' </summary>
    Public Function ToDblNullAlt(ByVal rein As Object, Optional ByVal init As Double = Double.NaN) As Object
        If rein Is Nothing Then Return init
        Try
            Return Double.Parse(CStr(rein))
        Catch ex As Exception
            Return init
        End Try
    End Function

    ''' <summary>
    ''' Val always reads "." as the decimal point and ignores the culture. Input must first pass
    ''' IsNumeric under the current culture; text with a comma is then refused, because Val would
    ''' stop at it and turn "1,5" into 1.
    ''' </summary>
    Public Function ToDblPoint(ByVal rein As Object, Optional ByVal init As Double = Double.NaN) As Double
        If rein Is Nothing Then Return init
        If IsNumeric(rein) Then
            If GWString.ToStringNull(rein, "").Trim.Contains(",") Then Return init
            Return Val(rein)
        End If
        Return init
    End Function

    ''' <summary>
    ''' CDbl reads strings with the current culture; Nothing converts to 0 rather than init, and
    ''' only a failed conversion returns init.
    ''' </summary>
    Public Function GWCDbl(ByRef inp As Object, Optional ByVal init As Double = 0) As Double
        Try
            Return CDbl(inp)
        Catch ex As Exception
            Return init
        End Try
    End Function

    ''' <summary>
    ''' CInt rounds halves to even; "", non-numeric text and overflow all end in the Catch and
    ''' return Init. GWCLong does the same for Int64.
    ''' </summary>
    Public Function GWCInt(ByVal numstr As String, Optional ByVal Init As Int32 = 0) As Int32
        Try
            Return CInt(numstr)
        Catch ex As Exception
            Return Init
        End Try
    End Function

    Public Function GWCLong(ByVal numstr As String, Optional ByVal Init As Int64 = 0) As Int64
        Try
            Return CLng(numstr)
        Catch ex As Exception
            Return Init
        End Try
    End Function

    ''' <summary>
    ''' Three-state equality: both without value gives True, exactly one without value gives False,
    ''' otherwise the two Booleans are compared.
    ''' </summary>
    Public Function Bool3State_Equal(ByVal Wert As Boolean?, ByVal CheckState As Boolean?) As Boolean
        If Not Wert.HasValue Then Return Not CheckState.HasValue
        If Not CheckState.HasValue Then Return False
        Return CBool(Wert = CheckState)
    End Function

    ''' <summary>
    ''' With a CheckState value, the result is Wert when CheckState is True and Not Wert when it is
    ''' False. Without one, a Wert that has a value gives Wert Or Not Wert, which is True.
    ''' </summary>
    Public Function Bool3State_Unequal(ByVal Wert As Boolean?, ByVal CheckState As Boolean?) As Boolean
        If Not CheckState.HasValue Then Return CBool(Wert Or Not Wert)
        If CheckState.Value Then Return CBool(Wert)
        Return CBool(Not Wert)
    End Function

    ''' <summary>
    ''' File.Create makes a new file or truncates an existing one to zero length; the stream is
    ''' closed at once so no handle stays open. Invalid paths or access errors are not caught.
    ''' </summary>
    Public Sub FileEmpty(ByVal fn As String)
        IO.File.Create(fn).Close()
    End Sub

    ''' <summary>
    ''' Linear search for the first item whose text matches exactly; returns -1 when none does. With
    ''' ByDisplayMember the item is indexed late-bound by the DisplayMember name, which needs items
    ''' with a by-name indexer such as data-row views.
    ''' </summary>
    Public Function ComboGetNdxByText(ByVal cmb As ComboBox, ByVal txt As String, Optional ByVal ByDisplayMember As Boolean = False) As Int32
        Dim i As Int32
        For i = 0 To cmb.Items.Count - 1
            If ByDisplayMember Then
                If cmb.Items(i)(cmb.DisplayMember).ToString = txt Then Return i
            Else
                If cmb.Items(i).ToString = txt Then Return i
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Empty text or no match selects index 0, so an empty ComboBox makes setting SelectedIndex
    ''' raise ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub ComboSelByText(ByVal cmb As ComboBox, ByVal txt As String, Optional ByVal ByDisplayMember As Boolean = False)
        Dim ndx As Int32 = 0
        If Not txt = "" Then
            ndx = ComboGetNdxByText(cmb, txt, ByDisplayMember)
            If ndx < 0 Then ndx = 0
        End If
        cmb.SelectedIndex = ndx
    End Sub

    ''' <summary>
    ''' Late-bound, for any control with ValueMember and SelectedValue. It acts only on bound
    ''' controls with a ValueMember; an exception from setting SelectedValue is swallowed and the
    ''' selection stays as it was.
    ''' </summary>
    Public Sub ComboSelByID(ByVal cmb As Object, ByVal id As Object)
        If cmb.ValueMember <> "" Then
            Try
                cmb.SelectedValue = id
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Late-bound so any control with an Items collection works; the list is replaced, order kept
    ''' and duplicates not removed.
    ''' </summary>
    Public Sub ComboFillLoS(ByVal cmb As Object, ByVal Texte As List(Of String))
        cmb.items.clear()
        Dim eintrag As String
        For Each eintrag In Texte
            cmb.items.add(eintrag)
        Next
    End Sub

    ''' <summary>
    ''' Block is ByVal, so the caller's string is untouched while ExtrLine takes lines from the
    ''' local copy; the loop stops only once Block is empty, so it depends on each ExtrLine call
    ''' consuming text. Empty lines are added as items, unlike LBFill.
    ''' </summary>
    Public Sub ComboFillBlock(ByRef cmb As Object, ByVal Block As String)
        cmb.Items.Clear()
        While Block <> ""
            cmb.Items.Add(GWString.TGWString.TBlock.ExtrLine(Block))
        End While
    End Sub

    ''' <summary>
    ''' A Nothing array leaves the control cleared and empty.
    ''' </summary>
    Public Sub ComboFillArray(ByVal cmb As Object, ByVal Texte() As String)
        cmb.items.clear()
        If Texte IsNot Nothing Then
            Dim i As Int32
            For i = 0 To Texte.GetUpperBound(0)
                cmb.items.add(Texte(i))
            Next
        End If
    End Sub

    Public Sub ComboCheckLast(ByVal cmb As Object)
    End Sub

    ''' <summary>
    ''' Returns -1 when the combo is not bound to a value column; otherwise CLng turns a missing
    ''' selection (Nothing) into 0 and throws for a non-numeric value.
    ''' </summary>
    Public Function ComboSelectedValue(ByVal combo As ComboBox) As Int64
        If combo.ValueMember <> "" Then Return CLng(combo.SelectedValue) Else Return -1
    End Function

    ''' <summary>
    ''' Text is the edit field's content, which for an editable combo can be typed text that matches
    ''' no item.
    ''' </summary>
    Public Function ComboSelectedText(ByVal combo As ComboBox) As String
        Return GWString.ToStringNull(combo.Text, "")
    End Function

    ''' <summary>
    ''' Selects the item at index and returns True; an index outside the list returns False and
    ''' leaves the selection unchanged.
    ''' </summary>
    Public Function LBCheckedAt(ByVal lb As ListBox, ByVal index As Int32) As Boolean
        If index < 0 Or index > lb.Items.Count - 1 Then Return False
        lb.SelectedIndex = index
        Return True
    End Function

    ''' <summary>
    ''' Returns False when nothing is selected; with ShowMsg the text identifier is passed to DoMsg
    ''' before returning.
    ''' </summary>
    Public Function LBCheckedAny(ByVal lb As ListBox, Optional ByVal ShowMsg As Boolean = False) As Boolean
        If lb.SelectedItems.Count < 1 Then
            If ShowMsg Then modGWToolsSystem.DoMsg("Txt_MsgSelectItem", "", MessageBoxButtons.OK, MessageBoxIcon.None, True, False)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Same line-by-line consumption of a ByVal Block as ComboFillBlock, but empty lines are
    ''' skipped.
    ''' </summary>
    Public Sub LBFill(ByVal lb As ListBox, ByVal Block As String)
        lb.Items.Clear()
        Dim zeile As String
        While Not Block = ""
            zeile = GWString.TGWString.TBlock.ExtrLine(Block)
            If Not zeile = "" Then lb.Items.Add(zeile)
        End While
    End Sub

    ''' <summary>
    ''' Only the upper bound is checked; -1 clears the selection and values below -1 raise an
    ''' exception from the ListBox.
    ''' </summary>
    Public Sub LBSelect(ByVal lb As ListBox, ByVal SelectedIndex As Int32)
        If lb.Items.Count > SelectedIndex Then lb.SelectedIndex = SelectedIndex
    End Sub

    ''' <summary>
    ''' Each item is indexed late-bound at 1, its second field, so items need an indexer, such as
    ''' data-row views or arrays. Comparison ignores case through ToLower on both sides.
    ''' </summary>
    Public Function LBExistName(ByVal lb As ListBox, ByVal Name As String) As Boolean
        Dim eintrag As Object
        For Each eintrag In lb.Items
            If GWString.ToStringNull(eintrag(1), "").ToLower = Name.ToLower Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Each SetItemChecked call raises the list's ItemCheck event, once per item.
    ''' </summary>
    Public Sub LBChkSetAll(ByRef lb As CheckedListBox, ByVal newState As Boolean)
        Dim i As Int32
        For i = 0 To lb.Items.Count - 1
            lb.SetItemChecked(i, newState)
        Next
    End Sub

    ''' <summary>
    ''' An index outside the list raises ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub LBChkCheck(ByRef lb As CheckedListBox, ByVal index As Int32)
        lb.SetItemChecked(index, True)
    End Sub

    Public Sub EBSelAll(ByVal eb As TextBox)
        eb.SelectAll()
    End Sub

    ''' <summary>
    ''' Putting the caret at the end leaves nothing after it to select, which clears the visible
    ''' selection; GoTop then moves the caret to the start instead.
    ''' </summary>
    Public Sub EBUnselect(ByVal eb As TextBox, Optional ByVal GoTop As Boolean = False)
        eb.SelectionStart = eb.Text.Length
        If GoTop Then
            eb.SelectionStart = 0
            eb.SelectionLength = 0
        End If
    End Sub

    ''' <summary>
    ''' Ziel must exist; unless Append is set it is cleared first, then every source entry is added
    ''' in order.
    ''' </summary>
    Public Sub LoSCopy(ByVal Quelle As List(Of String), ByRef Ziel As List(Of String), Optional ByVal Append As Boolean = False)
        Dim eintrag As Object
        If Not Append Then Ziel.Clear()
        For Each eintrag In Quelle
            Ziel.Add(CStr(eintrag))
        Next
    End Sub

    ''' <summary>
    ''' Split keeps empty fields, so "a;;b" gives "a", "", "b", and "" gives a list holding one
    ''' empty string. Array2LoS clears the new list before filling it.
    ''' </summary>
    Public Function LoSFromString(ByVal rein As String, Optional ByVal Delim As String = ";") As List(Of String)
        Dim teile() As String = Split(rein, Delim)
        Dim liste As New List(Of String)
        Array2LoS(teile, liste)
        Return liste
    End Function

    ''' <summary>
    ''' Each entry is wrapped in KlammerLinks and the closing brace CloseBraceGet finds for it; if
    ''' none is found both sides are left off. Every entry gets Delim after it and the last one is
    ''' cut off, so if CloseBraceGet gives ")" for "(", {"a","b"} becomes "(a);(b)". An empty list
    ''' gives "".
    ''' </summary>
    Public Function LoSToString(ByVal LoS As List(Of String), Optional ByVal Delim As String = ";", Optional ByVal KlammerLinks As String = "") As String
        Dim klammerRechts As String
        Dim i As Int32
        Dim result As String = ""
        klammerRechts = GWString.TGWString.TMod.CloseBraceGet(KlammerLinks)
        If klammerRechts = "" Then KlammerLinks = ""
        For i = 0 To LoS.Count - 1
            result = result & KlammerLinks & LoS(i) & klammerRechts & Delim
        Next
        If Not result = "" Then result = GWString.TGWString.TMod.CutRight(result, Len(Delim))
        Return result
    End Function

    ''' <summary>
    ''' Each entry is formatted by Token4Output for the chosen CSV style and appended; the final
    ''' character, the separator after the last token, is cut off.
    ''' </summary>
    Public Function LoS2CSVLine(ByVal LoS As List(Of String), Optional ByVal Art As GWString.TGWString.CSV.ECSVType = GWString.TGWString.CSV.ECSVType.QuotesEqual) As String
        Dim i As Int32
        Dim result As String = ""
        For i = 0 To LoS.Count - 1
            result &= GWString.TGWString.CSV.Token4Output(LoS(i), Art, False)
        Next
        If result <> "" Then result = GWString.TGWString.TMod.CutRight(result, 1)
        Return result
    End Function

    ''' <summary>
    ''' Keeps the number of entries and blanks each one.
    ''' </summary>
    Public Sub LoSEmpty(ByRef LoS As List(Of String))
        Dim i As Int16
        For i = 0 To LoS.Count - 1
            LoS(i) = ""
        Next
    End Sub

    ''' <summary>
    ''' Nothing gives Nothing; an empty list gives a zero-length array, because the upper bound is
    ''' then -1.
    ''' </summary>
    Public Function LoSToStringArray(ByVal LoS As List(Of String)) As String()
        If LoS Is Nothing Then Return Nothing
        Dim i As Int32
        Dim arr(LoS.Count - 1) As String
        For i = 0 To LoS.Count - 1
            arr(i) = LoS(i)
        Next
        Return arr
    End Function

    ''' <summary>
    ''' Array2LoS clears LoS before copying, so earlier entries are lost.
    ''' </summary>
    Public Sub LoSFromArray(ByRef arr() As String, ByRef LoS As List(Of String))
        Array2LoS(arr, LoS)
    End Sub

    ''' <summary>
    ''' First index whose entry equals SuchMuster under VB string comparison, so case sensitivity
    ''' follows the Option Compare setting; -1 when none matches.
    ''' </summary>
    Public Function LoSFind(ByVal LoS As List(Of String), ByVal SuchMuster As String) As Int32
        Dim i As Int32
        For i = 0 To LoS.Count - 1
            If LoS(i) = SuchMuster Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Returns -1 (VB's True as an integer) as soon as any pattern occurs in Ziel and 0 otherwise,
    ''' so CBool gives the expected Boolean; an empty Muster gives 0.
    ''' </summary>
    Public Function LoSContainsAny(ByVal Ziel As List(Of String), ByVal Muster As List(Of String)) As Int32
        Dim i As Int32
        For i = 0 To Muster.Count - 1
            If Ziel.Contains(Muster(i)) Then Return -1
        Next
        Return 0
    End Function

    ''' <summary>
    ''' In-place bubble sort: after each outer pass the largest entry of 0..i sits at i. Only
    ''' strictly greater neighbours swap, so equal entries keep their order. {"c","a","b"}: c and a
    ''' swap, then c and b, giving {"a","b","c"}.
    ''' </summary>
    Public Sub LoSSort(ByRef LoS As List(Of String))
        Dim i, j As Int32
        Dim tmp As String
        If LoS.Count < 1 Then Return
        For i = LoS.Count - 1 To 0 Step -1
            For j = 0 To i - 1
                If LoS(j) > LoS(j + 1) Then
                    tmp = LoS(j)
                    LoS(j) = LoS(j + 1)
                    LoS(j + 1) = tmp
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Without ForceAdd, List.Contains with the default string equality (exact and case-sensitive)
    ''' keeps duplicates out.
    ''' </summary>
    Public Sub LoSAdd(ByRef LoS As List(Of String), ByVal String2Add As String, Optional ByVal ForceAdd As Boolean = False)
        If ForceAdd Then
            LoS.Add(String2Add)
        ElseIf Not LoS.Contains(String2Add) Then
            LoS.Add(String2Add)
        End If
    End Sub

    ''' <summary>
    ''' Clears LoS, then copies every element from the lower to the upper bound; a Nothing array
    ''' raises an exception.
    ''' </summary>
    Public Sub Array2LoS(ByVal arr() As String, ByRef LoS As List(Of String))
        LoS.Clear()
        Dim i As Int32
        For i = arr.GetLowerBound(0) To arr.GetUpperBound(0)
            LoS.Add(arr(i))
        Next
    End Sub

    ''' <summary>
    ''' From StartIndex to the end, each slot gets StartWert plus i, or plus i-1 unless StartIndex
    ''' is 0. An array with bounds 0..3, StartIndex 1 and StartWert 10 becomes arr(1)=10, arr(2)=11,
    ''' arr(3)=12, and arr(0) is untouched.
    ''' </summary>
    Public Sub ArrayFillInt(ByRef arr() As Int32, ByVal StartIndex As Int32, ByVal StartWert As Int32)
        Dim i As Int32
        For i = StartIndex To arr.GetUpperBound(0)
            arr(i) = StartWert + IIf(StartIndex = 0, i, i - 1)
        Next
    End Sub

    ''' <summary>
    ''' Joins the entries from StartIndex on with op between them: {1,2,3} with "+" from 0 gives
    ''' "1+2+3". A Nothing array or a StartIndex outside it fails the first read and returns "".
    ''' </summary>
    Public Function ArrayAssembleInt(ByRef arr() As Int32, ByVal op As String, ByVal StartIndex As Int32) As String
        Dim result As String
        Dim i As Int32
        Try
            result = GWString.ToStringNull(arr(StartIndex), "")
        Catch ex As Exception
            Return ""
        End Try
        For i = StartIndex + 1 To arr.GetUpperBound(0)
            result = result & op & GWString.ToStringNull(arr(i), "")
        Next
        Return result
    End Function

    ''' <summary>
    ''' Reads Length late-bound, so arrays and strings both work; Nothing and objects without Length
    ''' give 0.
    ''' </summary>
    Public Function ArrayCount(ByRef ding As Object) As Int64
        If ding Is Nothing Then Return 0
        Try
            Return CLng(ding.length)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Upper bound of the array, or -1 for Nothing.
    ''' </summary>
    Public Function ArrayMaxNdx(ByRef arr() As VariantType) As Int64
        If arr Is Nothing Then Return -1
        Try
            Return arr.GetUpperBound(0)
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Only the upper end is checked: a Nothing array counts as 0 long, so any non-negative Index
    ''' returns defaultVal, while a negative Index raises IndexOutOfRangeException.
    ''' </summary>
    Public Function ArrayGetIfExist(ByRef x() As String, ByVal Index As Int32, Optional ByVal defaultVal As String = "") As String
        If Not (Index > ArrayCount(x) - 1) Then Return x(Index)
        Return defaultVal
    End Function

    ''' <summary>
    ''' Trims every entry in place; a Nothing entry raises an exception.
    ''' </summary>
    Public Sub ArrayTrim(ByRef Liste() As String)
        Dim i As Int32
        For i = 0 To Liste.Length - 1
            Liste(i) = Liste(i).Trim
        Next
    End Sub

    ''' <summary>
    ''' Row of the first selected cell; with no selection the indexing throws and -1 is returned.
    ''' </summary>
    Public Function GridGetCurrRowIndex(ByVal grid As DataGridView) As Int64
        Try
            Return grid.SelectedCells(0).RowIndex
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Moving the caret to the end first gives ScrollToCaret its target at the last character.
    ''' </summary>
    Public Sub RTFScroll2End(ByRef RTFBox As RichTextBox)
        With RTFBox
            .SelectionStart = .Text.Length
            .ScrollToCaret()
        End With
    End Sub

#Region "File-Support"
    ''' <summary>
    ''' Kinds of file that TFileType.OutputFormatFromExtension recognises from a file name's
    ''' extension.
    ''' </summary>
    Public Enum EFileTypes As Int32
        None
        Text
        Xls
        XlsX
        XlsM
        CSV
        PDF
        MDB
        ACCDB
        Doc
        DocX
    End Enum

    Public Enum EFileFilter As Int32
        All
        Text
        Excel
        Word
        CSV
        PDF
        Graph1
    End Enum

    ''' <summary>
    ''' Modes for TGWFileSupp.FileCheck; the Integer values are fixed explicitly.
    ''' </summary>
    Public Enum EFileCheck As Int32
        FILE_NEW = 0
        FILE_EXIST = 1
        FILE_EXIST_FREE = 2
        FILE_NEW_OVERWRITE = 3
        FILE_NEW_QUERYEXIST = 4
    End Enum

    Public Class TGWFileSupp

        ''' <summary>
        ''' Falls DateiName schon existiert hoch zählen bis DateiName noch nicht existiert:
        ''' Dateiname2 = FileNameUnique("D:\Temp\","xyz%.tmp",1,0)    'Anfangsnummer 1 Stelle lang
        ''' Dateiname3 = FileNameUnique("D:\Temp\","xyz%.tmp",3,0)    'Anfangsnummer 3 Stellen lang
        ''' </summary>
        Public Shared Function FileNameUnique(ByVal Pfad As String, ByVal fn As String, ByVal Stellen As Int32, Optional ByVal ShowMsg As Boolean = False) As String

            'Datei nicht vorhanden: DateiName um eine Nummer erweitern
            Dim iCounter As Int32 = 1                        'Zähler für Laufnummer
            ' A format of Stellen zeros pads the counter: Stellen=3 turns 1 into "001" and 12 into
            ' "012"; numbers with more digits are not cut.
            Dim formatStr As String = GWString.TGWString.RepeatChar("0", Stellen)
            Dim nummer_str As String = Format(iCounter, formatStr)
            FileNameUnique = GWString.TGWString.sprintf3(fn, nummer_str, False)

            'Datei existiert: Zähler und Name erhöhen
            Pfad = GWString.TGWString.TDir.FormCheck(Pfad)
            ' Counts up from 1 until the combined path names no existing file; there is no upper
            ' limit. Pfad has been normalised by FormCheck before this test.
            While Exists(Pfad & FileNameUnique)
                iCounter = iCounter + 1
                nummer_str = Format(iCounter, formatStr)
                FileNameUnique = GWString.TGWString.sprintf3(fn, nummer_str, False)
            End While
        End Function

        ''' <summary>
        ''' Any copy failure is caught; with ShowMsg the exception text goes to DoMsg, and False is
        ''' returned.
        ''' </summary>
        Public Shared Function FileCopy(ByVal Source As String, ByVal Dest As String, Optional ByVal ShowMsg As Boolean = False) As Boolean
            Try
                Microsoft.VisualBasic.FileCopy(Source, Dest)
                Return True
            Catch ex As Exception
                If ShowMsg Then Call modGWToolsSystem.DoMsg(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.None, True, True)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' A StreamWriter on an existing file overwrites it to zero length; errors are not caught,
        ''' so the method either returns True or throws.
        ''' </summary>
        Public Shared Function Create(ByVal FileName As String) As Boolean
            Dim sw As New StreamWriter(FileName)
            sw.Close()
            Return True
        End Function

        ''' <summary>
        ''' Returns False only when the file is missing or cannot be opened; after that it returns
        ''' True even for an empty file, where theLastLine stays "". Trailing CR and LF bytes are
        ''' skipped, so the last non-empty line is returned. Bytes become characters one at a time
        ''' through Chr, so multi-byte characters come out as several characters.
        ''' </summary>
        Public Shared Function LastLine(ByVal FileName As String, ByRef theLastLine As String, Optional ByVal ShowMsg As Boolean = False) As Boolean
            'Gibt die letzte Zeile einer Datei aus
            'Rückgabe letzte Zeile ist leer, wenn die letzte Zeile eine Leerzeile ist
            theLastLine = ""

            Dim fread As FileStream
            Dim temporaer As Int32
            Dim len, pos As Int64
            Dim j As Int32

            LastLine = False
            If Not Exists(FileName) Then
                If ShowMsg Then Call modGWToolsSystem.DoMsgErr(modGWToolsSystem.Sprache.GetString("Err_FileNotFound%", FileName), "", True, True)
                Return False
            End If

            Try
                fread = New FileStream(FileName, FileMode.Open, FileAccess.Read, FileShare.Read)
            Catch ex As Exception
                If ShowMsg Then Call modGWToolsSystem.DoMsgErr(ex.Message, modGWToolsSystem.Sprache.GetString("Err_FileOpen%", FileName), True, True)
                Return False
            End Try
            LastLine = True
            len = fread.Length

            pos = len - 1
            If len > 0 Then
                fread.Position = pos
                temporaer = fread.ReadByte
                ' Walks back over trailing line-break bytes. For "ab" CR LF "cd" CR LF (8 bytes),
                ' pos goes 7, 6 and stops at 5 on "d".
                While (temporaer = 10 Or temporaer = 13) And pos > 0          'CR Or LF?
                    pos = pos - 1
                    fread.Position = pos
                    temporaer = fread.ReadByte
                End While
                Dim ub As Int32 = pos
                ' The scan reached the first byte: the file is a single character followed only by
                ' line breaks, or holds nothing but line breaks.
                If pos = 0 Then
                    If temporaer = 10 Or temporaer = 13 Then
                        theLastLine = ""
                    Else
                        theLastLine = Chr(temporaer)
                    End If
                Else        'Zeile hat Inhalt
                    ' Walks back from the last content byte to the line break before it or to the
                    ' start of the file; in the example it stops at pos 3, the LF.
                    Do
                        pos = pos - 1
                        fread.Position = pos
                        temporaer = fread.ReadByte
                    Loop While temporaer <> 10 And temporaer <> 13 And pos > 0
                    ' pos stops one byte past the line break, but stays at 0 when the line starts
                    ' the file; in the example pos becomes 4 and bytes 4..5 give "cd".
                    If pos = 0 And temporaer <> 10 And temporaer <> 13 Then
                    Else
                        pos = pos + 1
                    End If
                    fread.Position = pos

                    For j = pos To ub
                        theLastLine = theLastLine + Chr(fread.ReadByte)
                    Next
                End If
            End If
            Try
                fread.Close()
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' Returns the last line and discards whether it was read.
        ''' </summary>
        Public Shared Function TestLL(ByVal fn As String) As String
            Dim ll As String = ""
            TGWFileSupp.LastLine(fn, ll)
            Return ll
        End Function

        ''' <summary>
        ''' Writes 200000 lines of 1000 digits each to fn, overwriting it. The return value is the
        ''' loop counter after the loop, 200001, converted to text.
        ''' </summary>
        Public Shared Function TestBigFile(ByVal fn As String) As String
            Dim test As New StreamWriter(fn)

            Dim ende As Int32
            Dim myTxt As String = "", i As Int32
            For i = 1 To 100
                myTxt = myTxt & "0123456789"
            Next i
            For i = 1 To 200000
                test.WriteLine(myTxt)
            Next
            ende = i
            test.Close()
            Return ende
        End Function

        ''' <summary>
        ''' Each byte goes through Chr, which maps values above 127 by the current ANSI code page.
        ''' </summary>
        Public Shared Function Byte2String(ByVal b() As Byte) As String
            Dim i As Int32
            Byte2String = ""
            For i = LBound(b) To UBound(b)
                Byte2String = Byte2String & Chr(b(i))
            Next i
        End Function

        ''' <summary>
        ''' Missing files give "". StreamReader detects a byte-order mark and otherwise reads UTF-8,
        ''' the same as ReadAllText in LoadText.
        ''' </summary>
        Public Shared Function LoadTextAlt(ByVal FileName As String) As String
            If Not Exists(FileName) Then Return ""
            Dim readFile As StreamReader = New StreamReader(FileName)    'Datei Öffnen
            LoadTextAlt = readFile.ReadToEnd                        'Datei lesen und als String zurückgeben
            readFile.Close()
        End Function

        Public Shared Function LoadText(ByVal FileName As String) As String
            If Not Exists(FileName) Then Return ""
            Return System.IO.File.ReadAllText(FileName)
        End Function

        ''' <summary>
        ''' Returns Nothing, not an empty array, when the file does not exist.
        ''' </summary>
        Public Shared Function LoadBytes(ByVal FileName As String) As Byte()
            If Not Exists(FileName) Then Return Nothing
            Return System.IO.File.ReadAllBytes(FileName)
        End Function

        ''' <summary>
        ''' ZielColl is cleared only after the file is found, so for a missing file it keeps its
        ''' contents. Lines are trimmed only when IgnoreLeerzeilen drops blank ones; otherwise they
        ''' are added as read.
        ''' </summary>
        Public Overloads Shared Function LoadText2Coll(ByVal FileName As String, ByRef ZielColl As Collection, Optional ByVal IgnoreLeerzeilen As Boolean = False) As Boolean
            If Not Exists(FileName) Then Return False
            ZielColl.Clear()

            Dim readFile As StreamReader = New StreamReader(FileName)
            Dim test As String

            While Not readFile.EndOfStream
                If IgnoreLeerzeilen Then
                    test = readFile.ReadLine.Trim
                    If test <> "" Then ZielColl.Add(test)
                Else
                    ZielColl.Add(readFile.ReadLine)
                End If
            End While
            readFile.Close()

            Return True
        End Function
        ''' <summary>
        ''' Same rules as LoadText2Coll, filling an ArrayList.
        ''' </summary>
        Public Overloads Shared Function LoadText2ArrayList(ByVal FileName As String, ByRef Ziel As ArrayList, Optional ByVal IgnoreLeerzeilen As Boolean = False) As Boolean
            If Not Exists(FileName) Then Return False
            Ziel.Clear()

            Dim readFile As StreamReader = New StreamReader(FileName)
            Dim temp As String
            While Not readFile.EndOfStream
                If IgnoreLeerzeilen Then
                    temp = readFile.ReadLine.Trim
                    If temp <> "" Then Ziel.Add(temp)
                Else
                    Ziel.Add(readFile.ReadLine)
                End If
            End While
            readFile.Close()

            Return True
        End Function

        ''' <summary>
        ''' Always overwrites the file and shows no message; AddCrLf just appends a CR LF to the
        ''' text.
        ''' </summary>
        Public Shared Function SaveText(ByVal FileName As String, ByVal NewText As String, Optional ByVal AddCrLf As Boolean = False) As Boolean
            If AddCrLf Then
                Return TGWFileSupp.WriteLn(FileName, NewText, False, False, Nothing)
            Else
                Return TGWFileSupp.Write(FileName, NewText, False, False, Nothing)
            End If
        End Function

        ''' <summary>
        ''' Creates or overwrites the file; any failure returns False.
        ''' </summary>
        Public Shared Function SaveBytes(ByVal FileName As String, ByVal NewText As Byte()) As Boolean
            Try
                System.IO.File.WriteAllBytes(FileName, NewText)
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Appends a CR LF and, by default, appends to the existing file rather than replacing it.
        ''' </summary>
        Public Shared Function WriteLn(ByVal FileName As String, Optional ByVal NewText As String = "", Optional ByVal append As Boolean = True, Optional ByVal ShowMsg As Boolean = False, Optional ByVal Codierung As System.Text.Encoding = Nothing) As Boolean
            Return Write(FileName, NewText & vbCrLf, append, ShowMsg, Codierung)
        End Function

        ''' <summary>
        ''' Without a given encoding, Encoding.Default is used. The StreamWriter creates a missing
        ''' file, appends or overwrites according to append, and any failure returns False.
        ''' </summary>
        Public Shared Function Write(ByVal FileName As String, Optional ByVal NewText As String = "", Optional ByVal append As Boolean = True, Optional ByVal ShowMsg As Boolean = False, Optional ByVal Codierung As System.Text.Encoding = Nothing) As Boolean
            If Codierung Is Nothing Then Codierung = System.Text.Encoding.Default
            Try
                Dim writeFile As New StreamWriter(FileName, append, Codierung)
                writeFile.Write(NewText)
                writeFile.Close()
                Return True
            Catch ex As Exception
                If ShowMsg Then modGWToolsSystem.DoMsgErr(ex.Message, "", True, True)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Judges FileName against one EFileCheck mode and returns whether the caller may go on.
        ''' FILE_NEW_OVERWRITE passes for a missing file or an existing unlocked one;
        ''' FILE_EXIST_FREE needs the file present and unlocked. FILE_NEW_QUERYEXIST asks the user
        ''' through DoMsgYesNo whenever the file exists and is free, whatever ShowErrMsg says. A
        ''' code matching no case returns False.
        ''' </summary>
        Public Shared Function FileCheck(ByVal FileName As String, ByVal code As EFileCheck, Optional ByVal ShowErrMsg As Boolean = False) As Boolean
            Dim err As String = ""
            Dim ergebnis As Boolean = False
            Select Case code
                Case EFileCheck.FILE_EXIST
                    ergebnis = Exists(FileName)
                    If Not ergebnis Then err = modGWToolsSystem.Sprache.GetString("")
                Case EFileCheck.FILE_NEW
                    ergebnis = Not Exists(FileName)
                    If Not ergebnis Then err = "Datei bereits vorhanden."
                Case EFileCheck.FILE_NEW_OVERWRITE
                    ergebnis = True
                    If Exists(FileName) Then
                        If Not IsFree(FileName) Then
                            ergebnis = False
                            err = "Zugriff auf die Datei durch anderes Programm."
                        End If
                    End If
                Case EFileCheck.FILE_EXIST_FREE
                    If Exists(FileName) Then
                        If IsFree(FileName) Then
                            ergebnis = True
                        Else
                            err = "Zugriff auf die Datei durch anderes Programm."
                        End If
                    Else
                        err = "Datei nicht gefunden."
                    End If
                Case EFileCheck.FILE_NEW_QUERYEXIST
                    If Exists(FileName) Then
                        If IsFree(FileName) Then
                            ergebnis = modGWToolsSystem.DoMsgYesNo("Que_OverwriteFile", "", False)
                        Else
                            ergebnis = False
                            err = modGWToolsSystem.Sprache.GetString("Err_FileExistsLocked")
                        End If
                    Else
                        ergebnis = True
                    End If
            End Select
            ' Any message collected above goes to DoMsgWarn together with ShowErrMsg and the file
            ' name as title text.
            If err <> "" Then Call modGWToolsSystem.DoMsgWarn(err, "File " & FileName, ShowErrMsg, True)
            Return ergebnis
        End Function
        ''' <summary>
        ''' FileExists returns False for a directory path.
        ''' </summary>
        Public Shared Function Exists(ByVal FileName As String) As Boolean
            Return My.Computer.FileSystem.FileExists(FileName)
        End Function
        ''' <summary>
        ''' Datei ist unter dem Pfad abgelegt und Datei ist verfügbar (nicht von einem anderen Programm verwendet)
        ''' </summary>
        ''' <param name="FileName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ExistsAndFree(ByVal FileName As String) As Boolean
            If Not Exists(FileName) Then Return False
            If Not IsFree(FileName) Then Return False
            Return True
        End Function
        ''' <summary>
        ''' Tries an exclusive read-write open: it fails when another handle is open, the file is
        ''' read-only or it does not exist. On Error Resume Next lets a failed Open leave f1 as
        ''' Nothing and also skips the resulting Close error, so Err.Number decides. The test holds
        ''' the exclusive handle only for that moment.
        ''' </summary>
        Public Shared Function IsFree(ByVal FileName As String) As Boolean
            'Öffnet die Datei zum Test ob Sie verfügbar ist
            On Error Resume Next
            Dim f1 As IO.FileStream = System.IO.File.Open(FileName, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            f1.Close()
            Return Err.Number = 0
        End Function
        ''' <summary>
        ''' RenameFile expects NewName as a bare name in the same folder; a path or any other
        ''' failure returns False.
        ''' </summary>
        Public Shared Function Rename(ByVal OldName As String, ByVal NewName As String) As Boolean
            Try
                My.Computer.FileSystem.RenameFile(OldName, NewName)
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function
        ''' <summary>
        ''' Any failure, such as a missing or locked file, returns False.
        ''' </summary>
        Public Shared Function Delete(ByVal FileName As String) As Boolean
            Try
                My.Computer.FileSystem.DeleteFile(FileName)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Namen übergeben ohne Fileextension in Name zurückgeben
        ''' </summary>
        ''' <param name="FileName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function FNKillExtension(ByRef FileName As String) As Boolean
            'FileName ohne Extension zurückgeben
            Dim epos As Int32 = GWString.TGWString.SearchFromRight(FileName, ".", -1)
            If epos > -1 Then FileName = GWString.TGWString.Mid(FileName, 0, epos, -1)
        End Function
        ''' <summary>
        ''' Prüfen ob Directory(Path) vorhanden
        ''' </summary>
        ''' <param name="DirName"></param>
        ''' <returns></returns>
        Public Function DirExist(ByVal DirName As String) As Boolean
            Return My.Computer.FileSystem.DirectoryExists(DirName)
        End Function

        ''' <summary>
        ''' Image.FromFile keeps the file locked while the image is alive; on failure img is set to
        ''' Nothing, so any image it held before is dropped.
        ''' </summary>
        Public Shared Function LoadImage(ByRef img As Image, ByVal fn As String, Optional ByVal ShowMsg As Boolean = False) As Boolean
            'Image (img) mit Bild aus Datei (fn) füllen
            Try
                img = Image.FromFile(fn)
                Return True
            Catch ex As Exception
                img = Nothing
                If ShowMsg Then modGWToolsSystem.DoMsgWarn(fn & ":  No valid Graphics File!", "", True, True)
                Return False
            End Try
        End Function
        ''' <summary>
        ''' pb.Image is passed ByRef as a property, so VB writes the loaded image back into the box,
        ''' and on failure the box is set to no image.
        ''' </summary>
        Public Shared Function Image2Box(ByRef pb As PictureBox, ByVal fn As String, Optional ByVal ShowMsg As Boolean = False) As Boolean
            'Graphicsfile direkt in Box laden
            Return LoadImage(pb.Image, fn, ShowMsg)
        End Function

        Public Class TFileType
            '''Fileart.xx nach Dateiendung bestimmen
            Public Shared Function OutputFormatFromExtension(fn As String) As EFileTypes
                ' Matches substrings of the lowercased text after the last ".", so longer
                ' extensions are tested before their prefixes: "xlsx" and "xlsm" before "xls",
                ' "docx" before "doc". "Report.XLSX" gives XlsX, and an extension such as "xlsb"
                ' falls to Xls because it contains "xls".
                If fn = "" Then Return EFileTypes.None
                Dim test As String = GWString.TGWString.CopyFromRightDelim(fn, ".").ToLower
                If test = "" Then Return EFileTypes.None
                If test.IndexOf("csv") > -1 Then Return EFileTypes.CSV
                If test.IndexOf("xlsx") > -1 Then Return EFileTypes.XlsX
                If test.IndexOf("xlsm") > -1 Then Return EFileTypes.XlsM
                If test.IndexOf("xls") > -1 Then Return EFileTypes.Xls
                If test.IndexOf("txt") > -1 Then Return EFileTypes.Text
                If test.IndexOf("docx") > -1 Then Return EFileTypes.DocX
                If test.IndexOf("doc") > -1 Then Return EFileTypes.Doc
                If test.IndexOf("accdb") > -1 Then Return EFileTypes.ACCDB
                If test.IndexOf("mdb") > -1 Then Return EFileTypes.MDB
                If test.IndexOf("pdf") > -1 Then Return EFileTypes.PDF
                Return EFileTypes.None
            End Function
        End Class
    End Class
    ''' <summary>
    ''' Keeps one file's text in memory: Open or OpenCreate load it and store FileName, SetText
    ''' replaces it, Save writes FileText back over the file, and Close optionally saves and then
    ''' forgets both.
    ''' </summary>
    Public Class TGWTextFile
        'Verwaltung temporäre Textfiles
        Public FileName As String = ""
        Public FileText As String = ""
        Private CanClose As Boolean = True
        Public Function Create(ByVal FileName As String) As Boolean
            Return TGWFileSupp.Create(FileName)
        End Function
        ''' <summary>
        ''' FileCheck with FILE_EXIST_FREE requires the file to exist and be unlocked and reports
        ''' problems itself. A failed check clears FileText but keeps the previous FileName.
        ''' </summary>
        Public Function Open(ByVal fn As String, Optional ByVal ShowMsg As Boolean = False) As Boolean
            FileText = ""
            If Not TGWFileSupp.FileCheck(fn, EFileCheck.FILE_EXIST_FREE, True) Then Return False
            FileText = TGWFileSupp.LoadText(fn)
            FileName = fn
            CanClose = True
            Return True
        End Function
        ''' <summary>
        ''' The first check is silent. If the file is missing it is created empty; if it exists but
        ''' is locked, the FILE_NEW check fails with a message and False is returned.
        ''' </summary>
        Public Function OpenCreate(ByVal fn As String, Optional ByVal ShowMsg As Boolean = False) As Boolean
            FileText = ""
            If TGWFileSupp.FileCheck(fn, EFileCheck.FILE_EXIST_FREE, False) Then
                FileText = TGWFileSupp.LoadText(fn)
            Else
                If Not TGWFileSupp.FileCheck(fn, EFileCheck.FILE_NEW, True) Then Return False
                Create(fn)
            End If
            FileName = fn
            CanClose = True
            Return True
        End Function
        ''' <summary>
        ''' Overwrites FileName with FileText as is; with no FileName set, Write's failure makes
        ''' this return False.
        ''' </summary>
        Public Function Save() As Boolean
            Save = TGWFileSupp.SaveText(FileName, FileText, False)
        End Function
        ''' <summary>
        ''' Filters lines through DeleteLinesCmt on the way out; FileText itself is not changed.
        ''' </summary>
        Public Function GetText(Optional ByVal IgnoreIfStartsWith As String = "", Optional ByVal IgnoreEmptyLine As Boolean = False) As String
            Return GWString.TGWString.TBlock.DeleteLinesCmt(FileText, IgnoreIfStartsWith, IgnoreEmptyLine)
        End Function

        Public Function SetText(ByVal theText As String) As Boolean
            FileText = theText
            Return True
        End Function
        ''' <summary>
        ''' Saves first by default but ignores Save's result, then clears name and text and always
        ''' returns True.
        ''' </summary>
        Public Function Close(Optional ByVal SaveBeforeClose As Boolean = True) As Boolean
            If SaveBeforeClose Then Save()
            FileText = ""
            FileName = ""
            Return True
        End Function
    End Class
    Public Class TIniFileGroup
        'Repräsentiert Gruppe in IniFile:  Gruppenname, Gruppeninhalt (Keys) usw.
        Private Gruppe As String                        'Gruppenname
        ''' <summary>
        ''' Public ArrayList that callers fill; the group name is set only through the constructor
        ''' and is private.
        ''' </summary>
        Public Keys As New ArrayList   'Inhalt der Gruppe
        Public Sub New(ByVal GruppenName As String)
            Gruppe = GruppenName
        End Sub
    End Class

    Public Class TIniFile
        '''<summary> In-Memory Inhalt und Verarbeitung Ini-Files 
        '''</summary>
        Private Speicher As New Dictionary(Of String, String)
        ''' <summary>
        ''' Joins group and key into one dictionary key. The dictionary compares keys
        ''' case-sensitively, so "Haupt" and "haupt" are separate groups.
        ''' </summary>
        Private Const DictDelim As String = "|||"           'Verkettung von Gruppe und Key

        'Input:    [Haupt] 
        '          Key=Demo1.GW
        '            
        'Speicher enthält  "Haupt|||Key"    =    "Demo1.GW"

        ''' <summary>
        ''' Inhalt der INI-Datei in Speicher laden
        ''' </summary>
        Public Function Open(ByVal fn As String, Optional ByVal ShowMsg As Boolean = False) As Boolean
            'Datei einlesen
            Dim readFile As StreamReader
            ' Every trimmed, non-empty line that does not start with "[" is stored as a key line,
            ' so comment lines become entries too.
            Dim input As String
            Dim grp As String

            If Not TGWFileSupp.Exists(fn) Then Return False
            readFile = New StreamReader(fn, System.Text.Encoding.Default)
            grp = ""
            ' Earlier content is discarded before reading, also when the file is then rejected for
            ' a key line before the first group.
            Speicher.Clear()
            While Not readFile.EndOfStream
                input = readFile.ReadLine.Trim
                If Not input = "" Then
                    If IsGroupTitle(input) Then
                        grp = GWString.TGWString.TMod.DelBraces(input, "[", True)
                    ElseIf grp = "" Then
                        If ShowMsg Then modGWToolsSystem.DoMsgWarn(modGWToolsSystem.Sprache.GetString("Err_IniNoGroup%", vbCrLf & fn & vbCrLf), "", True, True)
                        readFile.Close()
                        Return False
                    Else
                        ' A duplicate group and key keeps the first value silently; LoadFile
                        ' instead reports each duplicate and goes on.
                        If Not Speicher.ContainsKey(FormatKey(grp, GWString.TGWString.Copy2Delim(input, "="))) Then Speicher.Add(FormatKey(grp, GWString.TGWString.Copy2Delim(input, "=")), GWString.TGWString.CopyFromDelim(input, "="))
                    End If
                End If
            End While
            readFile.Close()
            Return True
        End Function

        ''' <summary>
        ''' Same parsing as Open, without a result: a missing file returns with the old content
        ''' kept, a key before any group shows a warning and stops with the dictionary emptied.
        ''' </summary>
        Public Sub LoadFile(ByVal Filename As String)
            Dim readFile As StreamReader
            Dim input As String
            Dim grp As String

            If Not TGWFileSupp.Exists(Filename) Then Return
            readFile = New StreamReader(Filename, System.Text.Encoding.Default)
            grp = ""
            Speicher.Clear()
            While Not readFile.EndOfStream
                input = readFile.ReadLine.Trim
                If Not input = "" Then
                    If IsGroupTitle(input) Then
                        grp = GWString.TGWString.TMod.DelBraces(input, "[", True)
                    ElseIf grp = "" Then
                        Call modGWToolsSystem.DoMsgWarn("Err_IniNo1stGroup", "", True, False)
                        readFile.Close()
                        Return
                    Else
                        Try
                            ' Add throws for a duplicate group and key; the warning names the
                            ' file, the first value stays, and loading goes on with the next line.
                            Speicher.Add(FormatKey(grp, GWString.TGWString.Copy2Delim(input, "=")), GWString.TGWString.CopyFromDelim(input, "="))
                        Catch ex As Exception
                            Call modGWToolsSystem.DoMsgWarn(ex.Message, modGWToolsSystem.Sprache.GetString("Err_IniDublette%", Filename), True, True)
                        End Try
                    End If
                End If
            End While
            readFile.Close()
        End Sub

        ''' <summary>
        ''' DefaultVal only applies when the group and key pair is absent. After loading "[Net]" and
        ''' "Port=80", GetValue("Net","Port") gives "80" and GetValue("net","Port","x") gives "x",
        ''' as matching is case-sensitive.
        ''' </summary>
        Public Function GetValue(ByVal GroupName As String, ByVal KeyName As String, Optional ByVal DefaultVal As String = "") As String
            Dim myret As String = ""
            If GetValueExist(GroupName, KeyName, myret) Then Return myret
            Return DefaultVal
        End Function

        Public Function GetValueExist(ByVal GroupName As String, ByVal KeyName As String, ByRef Value As String) As Boolean
            'Wert aus INI suchen
            'Returnwert: Wert in Value, TRUE wenn vorhanden

            If Speicher.ContainsKey(FormatKey(GroupName, KeyName)) Then
                Value = Speicher.Item(FormatKey(GroupName, KeyName))
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Replaces an existing value; a missing pair is added only with AddIfNotExist, otherwise
        ''' False is returned. Only the in-memory dictionary changes.
        ''' </summary>
        Public Function SetValue(ByVal GroupName As String, ByVal KeyName As String, ByVal NewVal As String, Optional ByVal AddIfNotExist As Boolean = False) As Boolean
            If Speicher.ContainsKey(FormatKey(GroupName, KeyName)) Then
                Speicher.Remove(FormatKey(GroupName, KeyName))
                Speicher.Add(FormatKey(GroupName, KeyName), NewVal)
                Return True
            End If
            If AddIfNotExist Then
                Speicher.Add(FormatKey(GroupName, KeyName), NewVal)
                Return True
            End If
            Return False
        End Function

        Private Function FormatKey(ByVal GroupName As String, ByVal KeyName As String) As String
            Return GroupName & DictDelim & KeyName
        End Function

        ''' <summary>
        ''' Only the first character is tested, so "[Main" without a closing bracket still counts as
        ''' a group header.
        ''' </summary>
        Public Function IsGroupTitle(ByVal rein As String) As Boolean
            Return Microsoft.VisualBasic.Left(rein, 1) = "["
        End Function

        ''' <summary>
        ''' Matching the group name with the delimiter appended keeps group "A" from collecting keys
        ''' of group "AB". Each entry becomes "key=value" followed by CR LF, the last one too, in
        ''' the dictionary's enumeration order.
        ''' </summary>
        Public Function Group2String(ByVal GroupName As String) As String
            Dim rec As KeyValuePair(Of String, String)
            Group2String = ""
            For Each rec In Speicher
                If rec.Key.StartsWith(GroupName & DictDelim) Then
                    Group2String = Group2String & rec.Key.Substring(GroupName.Length + DictDelim.Length) & "=" & rec.Value & vbCrLf
                End If
            Next
        End Function
        ''' <summary>
        ''' Same selection as Group2String, with one Collection item per entry, each still ending in
        ''' CR LF; the collection is cleared first.
        ''' </summary>
        Public Function Group2Coll(ByVal GroupName As String, ByRef Coll As Collection) As Boolean
            Dim rec As KeyValuePair(Of String, String)
            Coll.Clear()
            For Each rec In Speicher
                If rec.Key.StartsWith(GroupName & DictDelim) Then
                    Coll.Add(rec.Key.Substring(GroupName.Length + DictDelim.Length) & "=" & rec.Value & vbCrLf)
                End If
            Next
            Return True
        End Function

        Public Sub close()
            'Liste leeren
            Speicher.Clear()
        End Sub
    End Class
#End Region
    Public Class TIniSupp
        'TBlock: geparster String einer Section und Nachbereitung aus Keys
        Public Shared Function AddKey(ByVal Values As String, ByVal KeyName As String) As String
            'Füge Keyname vor Values ein und hänge beides an den übergebenen Block Value an
            'z.B. Values = "prt1=Bezeichnung\r\n"      KeyName ="SQLID3"
            '      Rückgabe "SQLID3=prt1=Bezeichnung\r\nSQLID3=...\r\n"
            Dim theBlock As String = ""
            ' Blank lines of Values are skipped; each remaining line is prefixed with KeyName and
            ' "=" and added through AddClean.
            Dim liste() As String = Split(Values, vbCrLf)
            Dim i As String
            For Each i In liste
                If i.Trim <> "" Then GWString.TGWString.TBlock.AddClean(theBlock, KeyName & "=" & i)
            Next
            Return theBlock
        End Function
        Public Shared Function GetValueFromSection(ByVal Block As String, ByVal KeyName As String, Optional ByVal Init As String = "") As Object
            'Holt Wert aus line(x) mit String nach "=" links, meist erster treffer aber nicht zwangsläufig
            'Block: "...= ...\r\n KeyName=xyz\r\....",  Ergebnis = "xyz"
            Dim testlines() As String = Split(Block, vbCrLf)
            Dim testline As String
            For Each testline In testlines
                testline = testline.Trim
                ' The key is searched as a substring anywhere in the trimmed line and the first
                ' matching line wins, so "ID" already matches a line "SQLID3=..." if it comes
                ' first; the text after "=" is returned.
                If GWString.TGWString.Contains(testline, KeyName, False) Then Return GWString.TGWString.CopyFromDelim(testline, "=")
            Next
            Return Init
        End Function
        Public Shared Function GetValueBlkFromSection(ByVal Block As String, ByVal Suchmuster As String, Optional ByVal Init As String = "") As Object
            'Block mit allen Values abliefern, die Suchmuster enthalten
            'Block: "...= ...\r\n key=value \r\....", Suchmuster = "key",  Ergebnis = "value\r\"
            Dim testlines() As String = Split(Block, vbCrLf)
            Dim result As String = ""
            Dim testline As String
            For Each testline In testlines
                ' Collects the text after "=" from every line containing Suchmuster anywhere, not
                ' only in the key part; Init is returned when nothing matched.
                If GWString.TGWString.Contains(testline, Suchmuster, False) Then GWString.TGWString.TBlock.AddClean(result, GWString.TGWString.CopyFromDelim(testline, "="))
            Next
            If result = "" Then result = Init
            Return result
        End Function
        Public Shared Sub AddOrReplaceBlk(ByRef Block As String, ByVal KeyName As String, ByVal Value As String)
            'Zeile mit KeyName ersetzen oder anhängen
            If (GWString.TGWString.IndexOf(Block, KeyName, 0, False)) > -1 Then              'Keyword gefunden: Ersetzen
                ' Found anywhere in Block, the key's line is replaced with "KeyName=Value";
                ' otherwise that line is appended.
                GWString.TGWString.TBlock.ReplaceLine(Block, KeyName, KeyName & "=" & Value, False)
            Else
                GWString.TGWString.TBlock.AddClean(Block, KeyName & "=" & Value)
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Stopwatch on the Windows high-resolution performance counter: Start and Stop read counter
    ''' ticks, and the properties turn the tick difference into time using the frequency read once
    ''' in the constructor.
    ''' </summary>
    Public Class TZeitmesser
        'Millisekunden 1000 - Einheit
        Private myStartValue As Int64 = 0
        Private myEndValue As Int64 = 0
        Private myDuration As Int64 = 0
        Private myFrequency As Int64 = 0
        Public Declare Auto Function QueryPerformanceFrequency Lib "Kernel32" (ByRef lpFrequency As Int64) As Boolean
        Public Declare Auto Function QueryPerformanceCounter Lib "Kernel32" (ByRef lpPerformanceCount As Int64) As Boolean

        Public Sub New()
            QueryPerformanceFrequency(myFrequency)
        End Sub

        Public Sub Start()
            myStartValue = 0
            QueryPerformanceCounter(myStartValue)
        End Sub

        Public Sub [Stop]()
            myEndValue = 0
            QueryPerformanceCounter(myEndValue)
            ' Stop before any Start subtracts 0, which yields the counter's absolute value rather
            ' than an interval.
            myDuration = myEndValue - myStartValue
        End Sub

        Public Sub Reset()
            myStartValue = 0
            myEndValue = 0
            myDuration = 0
        End Sub

        Public ReadOnly Property DurationInSeconds() As Double
            Get
                ' Ticks divided by ticks per second; 25,000,000 ticks at a frequency of 10,000,000
                ' give 2.5 seconds.
                Return CDbl(myDuration) / CDbl(myFrequency)
            End Get
        End Property

        Public ReadOnly Property DurationInMilliSeconds() As Int64
            Get
                ' 2.5 seconds become 2500; CLng rounds fractions half to even.
                Return CLng(1000 * DurationInSeconds)
            End Get
        End Property
        Public ReadOnly Property Frequency() As Int64
            Get
                Return myFrequency
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return DurationInMilliSeconds & " Millisekunden"
        End Function

    End Class

    Public Class TGWxStream
        Dim FR As StreamWriter
        ''' <summary>
        ''' Opens FileName for writing, overwriting its contents, and keeps the writer in FR;
        ''' returns False if opening throws.
        ''' </summary>
        Public Function Create(ByVal FileName As String) As Boolean
            Try
                FR = New StreamWriter(FileName)
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function
        Public Sub Append(ByVal NewText As String)
        End Sub
    End Class

    Public Class TTest
        Public Shared Function FillBlock(ByVal Muster As String, ByVal Anzahl As Int32, Optional ByVal DelimAtEnd As Boolean = False) As String
            Return FillString(Muster, vbCrLf, Anzahl, DelimAtEnd)
        End Function
        ''' <summary>
        ''' Muster repeated Anzahl times with Delim between; "x", ";" and 3 give "x;x;x", DelimAtEnd
        ''' adds one more Delim, and Anzahl of 1 or less yields a single Muster because the loop
        ''' then runs zero times.
        ''' </summary>
        Public Shared Function FillString(ByVal Muster As String, ByVal Delim As String, ByVal Anzahl As Int32, Optional ByVal DelimAtEnd As Boolean = False) As String
            Dim i As Int32
            FillString = ""
            For i = 1 To Anzahl - 1
                FillString = FillString & Muster & Delim
            Next
            FillString = FillString & Muster
            If DelimAtEnd Then FillString = FillString & Delim
        End Function
    End Class
    Public Class TLoS
        ''' <summary>
        ''' Replaces the list's contents with the numbers ZahlVon..ZahlBis as text, so 3 and 5 give
        ''' "3", "4", "5"; ZahlVon greater than ZahlBis leaves it empty.
        ''' </summary>
        Public Shared Sub Iterate(ByRef Liste As List(Of String), ByVal ZahlVon As Int64, ByVal ZahlBis As Int64)
            Liste.Clear()
            Dim i As Int64
            For i = ZahlVon To ZahlBis
                Liste.Add(i)
            Next
        End Sub
        Public Shared Sub x()
        End Sub
    End Class

End Module

#End Region
