' Collects general helpers for a Windows Forms program: tolerant conversions that turn strings or
' boxed values into numbers, booleans and dates, falling back to a caller-given default instead of
' throwing; day-granular date comparisons; setup and selection helpers for pickers, combo boxes,
' list boxes and text boxes; and small list, array and file utilities. Dates that cannot be read
' become the ERROR_DATE sentinel, which ToDateString and DateSetPickerDate recognise and render as
' blank. The nested TGWFileSupp gates file access through FileCheck, which TGWTextFile calls
' before loading or creating a file. TIniFile parses an INI file into one dictionary that GetValue
' and SetValue can use only after Open or LoadFile has filled it. Module-level state is shared by
' every caller: lazily built NumberFormatInfo objects, the start tick of GWWait and the GWFile
' instance.
Imports System.Globalization
Imports System.IO

Module modGWToolsDiv

    ''' <summary>
    ''' Cached format used only by ToDblNation. Its decimal separator is rewritten on every call
    ''' that passes a ReturnPoint value, so it holds whichever separator the last such call chose.
    ''' </summary>
    Private NumformatDE_InList As NumberFormatInfo
    ''' <summary>
    ''' Point-decimal format with an empty group separator for ToDblNull, created on the first call
    ''' with PointNotation set.
    ''' </summary>
    Private NumformatPoint_Grid As NumberFormatInfo
    ''' <summary>
    ''' Point-decimal format used to print numbers in ToStringPoint, created on first use.
    ''' </summary>
    Private NumformatPointSingle_NoGroup As NumberFormatInfo
    ''' <summary>
    ''' Point-decimal format for ToSingleNull, created on the first call with PointNotation set.
    ''' </summary>
    Private NumformatPointSingle_NoGroupStr As NumberFormatInfo

    ''' <summary>
    ''' Sentinel that ToDate returns for unreadable input. Because it is an ordinary date,
    ''' ToDateString and DateSetPickerDate cannot tell a real input equal to it from a failure.
    ''' </summary>
    Public Const ERROR_DATE As Date = #1/1/1900#

    ''' <summary>
    ''' Shared instance through which callers reach TGWFileSupp, including its instance-only members
    ''' ExistsAndFree and DirExist.
    ''' </summary>
    Public GWFile As TGWFileSupp = New TGWFileSupp()

    Public Function IniGetKey(ByVal fn As String, ByVal group As String, ByVal key As String, ByVal defaultVal As String) As String
        Return ""
    End Function

    ''' <summary>
    ''' Returns the successor of wert inside the closed range gru..gro, wrapping past gro back to
    ''' gru; wert is expected to lie in that range. With gru 1 and gro 7, wert 3 gives 3 mod 7 + 1 =
    ''' 4, and wert 7 gives 7 mod 7 + 1 = 1.
    ''' </summary>
    Public Function SuccRing(ByVal gru As Integer, ByVal gro As Integer, ByVal wert As Integer) As Integer
        Return (wert - gru + 1) Mod (gro - gru + 1) + gru
    End Function

    ''' <summary>
    ''' Returns the predecessor of wert inside gru..gro, wrapping below gru to gro. Adding the width
    ''' before Mod keeps the dividend non-negative for values in range. With gru 1 and gro 7, wert 1
    ''' gives (1 + 7 - 1 - 1) mod 7 + 1 = 7, and wert 4 gives 9 mod 7 + 1 = 3.
    ''' </summary>
    Public Function PredRing(ByVal gru As Integer, ByVal gro As Integer, ByVal wert As Integer) As Integer
        Dim Breite As Integer = gro - gru + 1
        Return (wert + Breite - gru - 1) Mod Breite + gru
    End Function

    ''' <summary>
    ''' Takes Object by reference so any numeric variable can be passed. The addition is resolved
    ''' late-bound at run time, and the result is written back through the reference.
    ''' </summary>
    Public Sub Inc(ByRef i As Object)
        i = i + 1
    End Sub

    ''' <summary>
    ''' Late-bound counterpart of Inc: it subtracts one from whatever numeric value is passed by
    ''' reference.
    ''' </summary>
    Public Sub Dec(ByRef i As Object)
        i = i - 1
    End Sub

    '''<summary>
    ''' Return whether datetime 'test' is between 'StartDate' and 'EndDate'
    ''' All Dates Equal to the borders returns True
    '''</summary> 
    Public Function DateFitsInterval(ByVal test As Date, ByVal StartDate As Date, ByVal EndDate As Date) As Boolean
        ' The border tests come first and compare only the calendar day. A time later on EndDate's
        ' day, such as 18:00 when EndDate is 08:00 that day, therefore still counts as inside;
        ' only dates strictly between the borders are compared by full timestamp.
        If DateSameDay(test, StartDate) Then Return True
        If DateSameDay(test, EndDate) Then Return True
        If test < StartDate Then Return False
        If test > EndDate Then Return False
        Return True
    End Function

    Public Function DateSameDay(ByVal d1 As Date, ByVal d2 As Date) As Boolean
        ' The three parts are combined with non-short-circuit And, and the time of day is ignored,
        ' so 00:01 and 23:59 on the same day count as equal.
        Return (d1.Day = d2.Day) And (d1.Month = d2.Month) And (d1.Year = d2.Year)
    End Function

    ''' <summary>
    ''' Compares at day granularity. A same-day pair is decided first (False for the strict
    ''' operators, True for the inclusive ones), and only different days fall through to a timestamp
    ''' comparison, which then agrees with the day order. An unknown vgl string yields False.
    ''' </summary>
    Public Function DateCompare(ByVal d1 As Date, ByVal d2 As Date, ByVal vgl As String) As Boolean
        Select Case vgl
            Case "<"
                If DateSameDay(d1, d2) Then Return False
                Return d1 < d2
            Case ">"
                If DateSameDay(d1, d2) Then Return False
                Return d1 > d2
            Case "<="
                If DateSameDay(d1, d2) Then Return True
                Return d1 < d2
            Case ">="
                If DateSameDay(d1, d2) Then Return True
                Return d1 > d2
            Case "<>"
                Return Not DateSameDay(d1, d2)
            Case "="
                Return DateSameDay(d1, d2)
        End Select
        Return False
    End Function

    Public Function TimePureDiff(ByVal DiffUnit As DateInterval, ByVal DateKleiner As Date, ByVal DateGroesser As Date) As Integer
        ' Moves both times onto one fixed day so that only hour, minute and second count; the date
        ' parts and milliseconds are dropped. In hours, 23:00 to 01:00 therefore gives -22, not
        ' +2, because no day boundary is crossed.
        Return DateDiff(DiffUnit, New Date(2017, 1, 1, DateKleiner.Hour, DateKleiner.Minute, DateKleiner.Second), New Date(2017, 1, 1, DateGroesser.Hour, DateGroesser.Minute, DateGroesser.Second))
    End Function

    ''' <summary>
    ''' Sets the picker up for time entry: the custom format shows the clock, and ShowUpDown
    ''' replaces the drop-down calendar with a spin control.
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
    ''' Sets the picker up for date entry with the drop-down calendar; the default format gives
    ''' year-month-day.
    ''' </summary>
    Public Sub DateInitDatePicker(ByRef picker As DateTimePicker, Optional ByVal FormatDef As String = "yyyy-MM-dd")
        With picker
            .CustomFormat = FormatDef
            .Format = DateTimePickerFormat.Custom
            .ShowUpDown = False
            .ShowCheckBox = False
        End With
    End Sub

    ''' <summary>
    ''' Shows date and time in one custom-formatted field with a spin control, so each part is
    ''' changed by stepping.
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
    ''' Returns only the time of day; the date part of the picker value is discarded.
    ''' </summary>
    Public Function DateGetPickerTime(ByVal picker As DateTimePicker) As TimeSpan
        Return picker.Value.TimeOfDay
    End Function

    Public Function DateGetPickerDate(ByVal picker As DateTimePicker) As Date
        Return picker.Value
    End Function

    ''' <summary>
    ''' Converts the incoming value with ToDate, so strings, boxed dates and "now" are accepted. The
    ''' sentinel is shown as an empty field by switching to a custom format of a single space and
    ''' parking the value at OLE Automation date 0. Any other date restores the Long format and is
    ''' clamped to the picker's MinDate..MaxDate, because assigning a value outside that range would
    ''' throw.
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
                Else
                    If newval > .MaxDate Then
                        .Value = .MaxDate
                    Else
                        .Value = newval
                    End If
                End If
            End If
        End With
    End Sub

    Public Sub DateSetPickerTime(ByRef ziel As DateTimePicker, ByVal newval As TimeSpan)
        ' Only hours, minutes and seconds are carried over onto a fixed day. The Days and
        ' Milliseconds parts of the TimeSpan are dropped, so 1.02:30:00 shows as 02:30:00.
        Dim d As Date = New Date(2000, 1, 1, newval.Hours, newval.Minutes, newval.Seconds)
        ziel.Value = d
    End Sub

    Public Function DateMonatsTage(ByVal monat As Integer, ByVal jahr As Integer) As Integer
        Select Case monat
            Case 2
                If jahr Mod 4 = 0 Then
                    If jahr Mod 100 = 0 Then
                        Dim x As Integer = (jahr Mod 1000)
                    End If
                End If
            Case 1, 3, 5, 7, 8, 10, 12
            Case 4, 6, 9, 11
        End Select
        Return 0
    End Function

    Private myMemo As New Long

    ''' <summary>
    ''' Polling helper meant to be called repeatedly as a loop condition. Passing ok = True starts a
    ''' new wait: the current tick count is stored in the shared myMemo and ok is cleared. Each call
    ''' returns True while bed is False and no more than Zeit milliseconds have passed. It returns
    ''' False once bed becomes True (ok set True, meaning success) or on timeout (ok left False).
    ''' Because myMemo is module-wide, two interleaved waits overwrite each other's start time.
    ''' </summary>
    Public Function GWWait(ByRef ok As Boolean, ByVal Zeit As Long, ByVal bed As Boolean) As Boolean
        Dim ret As Boolean
        If ok Then myMemo = System.Environment.TickCount
        ok = False
        If (bed = True) Then
            ok = True : ret = False
        ElseIf System.Environment.TickCount - myMemo > Zeit Then
            ok = False : ret = False
        Else
            ret = True
        End If
        ' Processing pending window messages on every poll keeps the form responsive and lets
        ' event handlers change the state the caller computes bed from before the next call.
        System.Windows.Forms.Application.DoEvents()
        Return ret
    End Function

    ''' <summary>
    ''' Spins on the tick counter without yielding or processing messages, so the calling thread and
    ''' its window are blocked for msek milliseconds.
    ''' </summary>
    Public Sub Delayms(ByVal msek As Long)
        Dim st As Long = System.Environment.TickCount
        While st + msek > System.Environment.TickCount
        End While
    End Sub

    ''' <summary>
    ''' Variant of Delayms that pumps window messages while it waits. The start is taken three ticks
    ''' early, so the wait ends about 3 ms sooner than msek.
    ''' </summary>
    Public Sub DelaymsDisp(ByVal msek As Long)
        Dim st As Long = (System.Environment.TickCount - 3)
        While st + msek > System.Environment.TickCount
            System.Windows.Forms.Application.DoEvents()
        End While
    End Sub

    ''' <summary>
    ''' Raises max to check when check is larger. A NaN check never passes the comparison and leaves
    ''' max unchanged.
    ''' </summary>
    Public Sub SetMax(ByRef max As Double, ByVal check As Double)
        If check > max Then max = check
    End Sub

    ''' <summary>
    ''' Font objects are immutable, so a new font is built from the current family, style, unit and
    ''' character set with only the size changed. The size goes through ToSingleNull, which converts
    ''' via the current-culture string form of the Double.
    ''' </summary>
    Public Sub FontSize(ByRef ctrl As System.Windows.Forms.Control, ByVal newSizePt As Double)
        With ctrl.Font
            ctrl.Font = New Font(.FontFamily, ToSingleNull(newSizePt), .Style, .Unit, .GdiCharSet, .GdiVerticalFont)
        End With
    End Sub

    ' Formats a Double with the "Nation Default" point Notation:
    '  "Standard" DE: 1.000.000,0      to Machine-Nation UK: 1,000,000.00  (or  -ReturnPoint + point notation input)
    ' If the input is NOT ENGLISH - NUMBER Notation,  but DE, must define -ReturnPoint (2000,02) - Notation!
    Public Function ToDblNation(ByVal rein As Object, ByVal ReturnPoint? As Boolean, Optional ByVal init As Double = Double.NaN) As Double
        ' Created once with an empty group separator; later calls reuse the same shared instance.
        If NumformatDE_InList Is Nothing Then
            NumformatDE_InList = New NumberFormatInfo()
            NumformatDE_InList.NumberGroupSeparator = ""
        End If
        ' With a value, the decimal separator is set to "." (True) or "," (False). With Nothing,
        ' the format is left untouched and parsing below uses the current culture instead. For
        ' example, "2000,02" with ReturnPoint False parses as 2000.02, and "2000.02" with True
        ' gives the same number on any machine.
        If ReturnPoint.HasValue Then
            If ReturnPoint = True Then
                NumformatDE_InList.NumberDecimalSeparator = "."
            Else
                NumformatDE_InList.NumberDecimalSeparator = ","
            End If
        End If
        ' Empty strings and Nothing return init (NaN by default) before any parsing is tried.
        ' Every parse failure also returns init, so NaN marks a missing or unreadable value.
        If TypeName(rein) = "String" Then
            If rein = "" Then Return init
        End If
        If rein Is Nothing Then
            Return init
        End If

        Try
            If ReturnPoint.HasValue Then
                Return Double.Parse(CStr(rein), NumformatDE_InList)
            End If
            Return Double.Parse(CStr(rein))
        Catch
            Return init
        End Try
    End Function

    ''' <summary>
    ''' Works like ToDblNation but without the shared separator switch: PointNotation forces "." as
    ''' the decimal separator, otherwise the current culture decides. Empty text, Nothing and
    ''' unparseable text return init, NaN by default.
    ''' </summary>
    Public Function ToDblNull(ByVal rein As Object, Optional ByVal init As Double = Double.NaN, Optional ByVal PointNotation As Boolean = False) As Double
        If PointNotation Then
            If NumformatPoint_Grid Is Nothing Then
                NumformatPoint_Grid = New NumberFormatInfo()
                NumformatPoint_Grid.NumberDecimalSeparator = "."
                NumformatPoint_Grid.NumberGroupSeparator = ""
            End If
        End If
        If TypeName(rein) = "String" Then
            If rein = "" Then Return init
        End If
        If rein Is Nothing Then Return init
        Try
            If PointNotation Then
                Return Double.Parse(CStr(rein), NumformatPoint_Grid)
            End If
            Return Double.Parse(CStr(rein))
        Catch
            Return init
        End Try
    End Function

    ''' <summary>
    ''' Single-precision counterpart of ToDblNull. An empty string is not checked separately, but it
    ''' fails Single.Parse and so also ends in init.
    ''' </summary>
    Public Function ToSingleNull(ByVal rein As Object, Optional ByVal init As Single = Single.NaN, Optional ByVal PointNotation As Boolean = False) As Single
        If PointNotation Then
            If NumformatPointSingle_NoGroupStr Is Nothing Then
                NumformatPointSingle_NoGroupStr = New NumberFormatInfo()
                NumformatPointSingle_NoGroupStr.NumberDecimalSeparator = "."
                NumformatPointSingle_NoGroupStr.NumberGroupSeparator = ""
            End If
        End If
        If rein Is Nothing Then Return init
        Try
            If PointNotation Then
                Return Single.Parse(CStr(rein), NumformatPointSingle_NoGroupStr)
            End If
            Return Single.Parse(CStr(rein))
        Catch
            Return init
        End Try
    End Function

    ''' <summary>
    ''' IsNumeric filters the text first. Values that pass but do not fit are caught, so 300 or -1
    ''' return Init instead of throwing. CByte rounds fractions to the nearest even integer, so 2.5
    ''' becomes 2.
    ''' </summary>
    Public Function ToByte(ByVal rein As Object, Optional ByVal Init As Byte = 0) As Byte
        Try
            If IsNumeric(rein) Then
                Return CByte(rein)
            End If
            Return Init
        Catch
            Return Init
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as ToByte for Integer: non-numeric input and overflow both return Init. CInt
    ''' rounds halves to even, so 3.5 becomes 4 and 2.5 becomes 2.
    ''' </summary>
    Public Function ToIntNull(ByVal rein As Object, Optional ByVal Init As Integer = 0) As Integer
        Try
            If IsNumeric(rein) Then
                Return CInt(rein)
            End If
            Return Init
        Catch
            Return Init
        End Try
    End Function

    ''' <summary>
    ''' Long counterpart of ToIntNull, with the same fallback and rounding rules.
    ''' </summary>
    Public Function ToInt64(ByVal rein As Object, Optional ByVal Init As Int64 = 0) As Int64
        Try
            If IsNumeric(rein) Then
                Return CLng(rein)
            End If
            Return Init
        Catch
            Return Init
        End Try
    End Function

    ''' <summary>
    ''' Stores the conversion in ergebnis and reports success by comparing it with Long.MinValue,
    ''' which is ToLongNull's default Init.
    ''' </summary>
    Public Function ToLongNullBool(ByRef ergebnis As Long, ByVal rein As Object, Optional ByVal Init As Long = Long.MinValue) As Boolean
        ergebnis = ToLongNull(rein, Init)
        Return (ergebnis <> Long.MinValue)
    End Function

    ''' <summary>
    ''' Non-numeric input returns Init before any conversion is tried; numeric input that overflows
    ''' Long is caught and also returns Init.
    ''' </summary>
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
    ''' Only values that CBool rejects reach the word list. There, a listed word yields the opposite
    ''' of Init, and any other text yields Init.
    ''' </summary>
    Public Function ToBool(ByVal rein As Object, Optional ByVal Init As Boolean = False) As Boolean
        Try
            Return CBool(rein)
        Catch
            Dim r As String = ToStringNull(rein, "").ToLower.Trim
            Select Case r
                Case "yes", "ja", "true", "x", "wahr"
                    Return Not Init
                Case Else
                    Return Init
            End Select
        End Try
    End Function

    ''' <summary>
    ''' Never throws. DBNull and Nothing give False with WasError set, whatever RetValWhenZero is;
    ''' every other value is judged by its text form. For example, " Ja " becomes "ja" and returns
    ''' True with the default RetValWhenZero.
    ''' </summary>
    Public Function ToBool2(ByVal rein As Object, Optional ByVal RetValWhenZero As Boolean = False, Optional ByRef WasError As Boolean = False) As Boolean
        WasError = True
        If IsDBNull(rein) Then Return False
        If IsNothing(rein) Then Return False
        WasError = False
        Return ToBoolFromText(ToStringNull(rein, "").ToLower.Trim, RetValWhenZero)
    End Function

    ''' <summary>
    ''' Relies on CBool directly, so text such as "yes" or "x" throws instead of being interpreted;
    ''' only DBNull and Nothing are intercepted.
    ''' </summary>
    Public Function ToBoolFast(ByVal rein As Object, Optional ByVal Init As Boolean = False) As Boolean
        If IsDBNull(rein) Then Return False
        If IsNothing(rein) Then Return False
        Return CBool(rein)
    End Function

    ''' <summary>
    ''' The listed words and "1" return the opposite of RetValWhenZero; every other text, including
    ''' "0" and "", returns RetValWhenZero. Trimming and lowercasing are repeated here so that
    ''' direct callers get the same matching.
    ''' </summary>
    Private Function ToBoolFromText(ByVal rein As String, Optional ByVal RetValWhenZero As Boolean = False) As Boolean
        rein = rein.Trim.ToLower
        Select Case rein
            Case "yes", "ja", "true", "x", "wahr", "1"
                Return Not RetValWhenZero
            Case Else
                Return RetValWhenZero
        End Select
    End Function

    ''' <summary>
    ''' Reads the input as point notation and hands the Double to ToStringNull for its string form;
    ''' unreadable text becomes NaN before formatting.
    ''' </summary>
    Public Function ToStringNation(ByVal DoubleValue As String) As String
        Return ToStringNull(ToDblNull(DoubleValue, Double.NaN, True), "")
    End Function

    ''' <summary>
    ''' Reverse direction of ToStringNation: the input is read in the current culture and printed
    ''' with "." and no grouping. On a culture that uses a decimal comma, "1,5" becomes "1.5";
    ''' unreadable input prints as NaN.
    ''' </summary>
    Public Function ToStringPoint(ByVal DoubleValue As String) As String
        If NumformatPointSingle_NoGroup Is Nothing Then
            NumformatPointSingle_NoGroup = New NumberFormatInfo()
            NumformatPointSingle_NoGroup.NumberDecimalSeparator = "."
            NumformatPointSingle_NoGroup.NumberGroupSeparator = ""
        End If
        Return ToDblNull(DoubleValue, Double.NaN, False).ToString(NumformatPointSingle_NoGroup)
    End Function

    ''' <summary>
    ''' IsDate decides readability in the current culture. Anything unreadable becomes ERROR_DATE,
    ''' except the word "now" in any letter case, which returns the current local time. CDate is
    ''' still wrapped, so a conversion failure there also ends in ERROR_DATE.
    ''' </summary>
    Public Function ToDate(ByVal rein As Object) As Date
        If Not IsDate(rein) Then
            If ToStringNull(rein, "").ToLower = "now" Then
                Return Now
            Else
                Return ERROR_DATE
            End If
        End If
        Try
            Return CDate(rein)
        Catch e As Exception
            Return ERROR_DATE
        End Try
    End Function

    ''' <summary>
    ''' Unreadable input gives an empty string instead of the sentinel's text. The default pattern
    ''' prints day.month.year with a two-digit day and month.
    ''' </summary>
    Public Function ToDateString(ByVal rein As Object, Optional ByVal FormatString As String = "dd.MM.yyyy") As String
        Dim x As Date = ToDate(rein)
        If x = ERROR_DATE Then Return ""
        Return Format(x, FormatString)
    End Function

    ''' <summary>
    ''' Has no declared return type, so it returns Object: either the parsed Double or init, boxed.
    ''' Parsing follows the current culture, and an empty string fails parsing and returns init.
    ''' </summary>
    Public Function ToDblNullAlt(ByVal rein As Object, Optional ByVal init As Double = Double.NaN)
        If rein Is Nothing Then Return init
        Try
            Return Double.Parse(CStr(rein))
        Catch
            Return init
        End Try
    End Function

    ''' <summary>
    ''' Accepts only text without a comma. Val then reads digits with "." as the decimal separator
    ''' regardless of culture, so "12.5" gives 12.5 while "1,5" returns init. IsNumeric must accept
    ''' the value first, and that check follows the current culture.
    ''' </summary>
    Public Function ToDblPoint(ByVal rein As Object, Optional ByVal init As Double = Double.NaN) As Double
        If rein Is Nothing Then Return init
        If IsNumeric(rein) Then
            If Not ToStringNull(rein, "").Trim.Contains(",") Then
                Return CDbl(Val(rein))
            End If
        End If
        Return init
    End Function

    ''' <summary>
    ''' Takes the value by reference but never changes it. Anything CDbl cannot convert returns
    ''' init, 0 by default.
    ''' </summary>
    Public Function GWCDbl(ByRef inp As Object, Optional ByVal init As Double = 0.0) As Double
        Try
            Return CDbl(inp)
        Catch ex As Exception
            Return init
        End Try
    End Function

    ''' <summary>
    ''' CInt on a string follows the current culture and rounds halves to even; failures and
    ''' overflow return Init.
    ''' </summary>
    Public Function GWCInt(ByVal numstr As String, Optional ByVal Init As Integer = 0) As Integer
        Try
            Return CInt(numstr)
        Catch ex As Exception
            Return Init
        End Try
    End Function

    Public Function GWCLong(ByVal numstr As String, Optional ByVal Init As Long = 0) As Long
        Try
            Return CLng(numstr)
        Catch ex As Exception
            Return Init
        End Try
    End Function

    ''' <summary>
    ''' File.Create creates the file or truncates an existing one to zero length. The stream is
    ''' closed at once so the file is not left locked.
    ''' </summary>
    Public Sub FileEmpty(ByVal fn As String)
        File.Create(fn).Close()
    End Sub

    ''' <summary>
    ''' Late-bound, so any control with an Items collection works. The loop ends only when Block
    ''' becomes empty, so it depends on BlkExtrLine shortening Block on each call.
    ''' </summary>
    Public Sub ComboFillBlock(ByRef cmb As Object, ByVal Block As String)
        cmb.Items.Clear()
        While Block <> ""
            cmb.Items.Add(TGWString.BlkExtrLine(Block))
        End While
    End Sub

    ''' <summary>
    ''' Matches each item's ToString exactly and case-sensitively, returning the first matching
    ''' index or -1.
    ''' </summary>
    Public Function ComboGetNdxByText(ByVal cmb As ComboBox, ByVal txt As String) As Integer
        For i As Integer = 0 To cmb.Items.Count - 1
            If cmb.Items(i).ToString = txt Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' An unknown text selects the first entry instead of clearing the selection.
    ''' </summary>
    Public Sub ComboSelByText(ByVal cmb As ComboBox, ByVal txt As String)
        Dim ndx As Integer = ComboGetNdxByText(cmb, txt)
        If ndx = -1 Then
            cmb.SelectedIndex = 0
        Else
            cmb.SelectedIndex = ndx
        End If
    End Sub

    ''' <summary>
    ''' Only data-bound combos (ValueMember set) are changed. An id that cannot be assigned is
    ''' ignored, and the previous selection stays.
    ''' </summary>
    Public Sub ComboSelByID(ByVal cmb As Object, ByVal id As Object)
        If cmb.ValueMember <> "" Then
            Try
                cmb.SelectedValue = id
            Catch ex As Exception
                ' Nicht zugeordnet.
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Clears the items first, so a Nothing array leaves an empty list.
    ''' </summary>
    Public Sub ComboFillArray(ByVal cmb As Object, ByVal Texte As String())
        cmb.items.clear
        If Texte IsNot Nothing Then
            For i = 0 To Texte.GetUpperBound(0)
                cmb.items.add(Texte(i))
            Next
        End If
    End Sub

    Public Sub ComboCheckLast(ByVal cmb As Object)
    End Sub

    ''' <summary>
    ''' Unbound combos return -1. Otherwise SelectedValue is converted implicitly to Long, so the
    ''' value member must hold numbers.
    ''' </summary>
    Public Function ComboSelectedValue(ByVal combo As ComboBox) As Long
        If combo.ValueMember <> "" Then
            Return combo.SelectedValue
        End If
        Return -1
    End Function

    ''' <summary>
    ''' Returns the displayed text, which in an editable combo may match no item.
    ''' </summary>
    Public Function ComboSelectedText(ByVal combo As ComboBox) As String
        Return ToStringNull(combo.Text, "")
    End Function

    ''' <summary>
    ''' Selects the item at index instead of reading a check state. An index outside 0..Count-1
    ''' returns False without touching the selection.
    ''' </summary>
    Public Function LBCheckedAt(ByVal lb As ListBox, ByVal index As Integer) As Boolean
        If index < 0 Or index > lb.Items.Count - 1 Then Return False
        lb.SelectedIndex = index
        Return True
    End Function

    ''' <summary>
    ''' True when at least one item is selected. With ShowMsg set, the user is first asked to pick
    ''' an entry.
    ''' </summary>
    Public Function LBCheckedAny(ByVal lb As ListBox, Optional ByVal ShowMsg As Boolean = False) As Boolean
        If lb.SelectedItems.Count < 1 Then
            If ShowMsg Then
                DoMsg("Bitte wählen Sie einen Eintrag.", "", MessageBoxButtons.OK, MessageBoxIcon.None, True)
            End If
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' ListBox counterpart of ComboFillBlock, with the same dependence on BlkExtrLine shortening
    ''' Block.
    ''' </summary>
    Public Sub LBFill(ByVal lb As ListBox, ByVal Block As String)
        lb.Items.Clear()
        While Block <> ""
            lb.Items.Add(TGWString.BlkExtrLine(Block))
        End While
    End Sub

    ''' <summary>
    ''' Indexes at or beyond the item count are ignored. A negative index is passed on unchanged,
    ''' and -1 clears the selection.
    ''' </summary>
    Public Sub LBSelect(ByVal lb As ListBox, ByVal SelectedIndex As Integer)
        If lb.Items.Count > SelectedIndex Then
            lb.SelectedIndex = SelectedIndex
        End If
    End Sub

    ''' <summary>
    ''' Items are indexed late-bound with (1), so each item must offer a default indexer, as a
    ''' DataRowView does. The second field is compared with Name, ignoring case.
    ''' </summary>
    Public Function LBExistName(ByVal lb As ListBox, ByVal Name As String) As Boolean
        For Each itm In lb.Items
            If ToStringNull(itm(1), "").ToLower = Name.ToLower Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Sets every item to newState, in index order.
    ''' </summary>
    Public Sub LBChkSetAll(ByRef lb As CheckedListBox, ByVal newState As Boolean)
        For i As Integer = 0 To lb.Items.Count - 1
            lb.SetItemChecked(i, newState)
        Next
    End Sub

    Public Sub LBChkCheck(ByVal index As Integer)
    End Sub

    Public Sub EBSelAll(ByVal eb As TextBox)
        eb.SelectAll()
    End Sub

    Public Sub EBUnselect(ByVal eb As System.Windows.Forms.TextBox)
        ' Putting the caret after the last character removes the visible selection.
        eb.SelectionStart = eb.Text.Length
    End Sub

    ''' <summary>
    ''' Ziel must already exist. It is emptied and refilled item by item, so afterwards it holds the
    ''' same strings as Quelle in its own list.
    ''' </summary>
    Public Sub LoSCopy(ByVal Quelle As List(Of String), ByRef Ziel As List(Of String))
        Ziel.Clear()
        Dim itm
        For Each itm In Quelle
            Ziel.Add(CStr(itm))
        Next
    End Sub

    ''' <summary>
    ''' VB Split keeps empty fields: "a;b;" yields "a", "b" and "", and an empty string yields one
    ''' empty entry.
    ''' </summary>
    Public Function LoSFromString(ByVal rein As String, Optional ByVal Delim As String = ";") As List(Of String)
        Dim arr() As String = Split(rein, Delim)
        Dim ret As New List(Of String)
        Array2LoS(arr, ret)
        Return ret
    End Function

    ''' <summary>
    ''' Appends the delimiter after every entry and then strips the last one using the delimiter's
    ''' length, so {"a","b"} gives "a;b" and an empty list gives "". A list holding one empty string
    ''' also gives "", matching what LoSFromString produces for "".
    ''' </summary>
    Public Function LoSToString(ByVal LoS As List(Of String), Optional ByVal Delim As String = ";") As String
        Dim ret As String = ""
        For i As Integer = 0 To LoS.Count - 1
            ret = ret & LoS(i) & Delim
        Next
        If ret <> "" Then ret = TGWString.CutRight(ret, Len(Delim))
        Return ret
    End Function

    ''' <summary>
    ''' Nothing stays Nothing; an empty list gives a zero-length array because its upper bound is
    ''' -1.
    ''' </summary>
    Public Function LoSToStringArray(ByVal LoS As List(Of String)) As String()
        If LoS Is Nothing Then Return Nothing
        Dim ret(LoS.Count - 1) As String
        For i As Integer = 0 To LoS.Count - 1
            ret(i) = LoS(i)
        Next
        Return ret
    End Function

    Public Sub LoSFromArray(ByRef arr() As String, ByRef LoS As List(Of String))
        Array2LoS(arr, LoS)
    End Sub

    ''' <summary>
    ''' Exact, case-sensitive search that returns the first matching index or -1.
    ''' </summary>
    Public Function LoSFind(ByVal LoS As List(Of String), ByVal SuchMuster As String) As Integer
        For i = 0 To LoS.Count - 1
            If LoS(i) = SuchMuster Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Returns -1 (the numeric value of True) as soon as any pattern is found in Ziel, and 0
    ''' otherwise; an empty Muster always gives 0.
    ''' </summary>
    Public Function LoSContainsAny(ByVal Ziel As List(Of String), ByVal Muster As List(Of String)) As Integer
        For i As Integer = 0 To Muster.Count - 1
            If Ziel.Contains(Muster(i)) Then
                Return -1
            End If
        Next
        Return 0
    End Function

    Public Sub LoSSort(ByRef LoS As List(Of String))
        ' Einfacher und Langsamer Bubblesort
        If LoS.Count < 1 Then Exit Sub
        Dim tmp As String
        ' Each outer pass bubbles the largest remaining string up to position j, so the unsorted
        ' part shrinks by one each time. The order follows VB string comparison under the module's
        ' Option Compare setting.
        For j As Integer = LoS.Count - 1 To 0 Step -1
            For i As Integer = 0 To j - 1
                If LoS(i) > LoS(i + 1) Then
                    tmp = LoS(i)
                    LoS(i) = LoS(i + 1)
                    LoS(i + 1) = tmp
                End If
            Next i
        Next j
    End Sub

    ''' <summary>
    ''' Copies from the lower to the upper bound of arr. LoS must already exist and is cleared
    ''' first; a Nothing array is not handled.
    ''' </summary>
    Public Sub Array2LoS(ByVal arr() As String, ByRef LoS As List(Of String))
        LoS.Clear()
        For i = arr.GetLowerBound(0) To arr.GetUpperBound(0)
            LoS.Add(arr(i))
        Next i
    End Sub

    ''' <summary>
    ''' With StartIndex 0, each element becomes StartWert + i. With StartIndex 1, the first filled
    ''' element gets StartWert; for example, StartWert 10 fills arr(1..3) with 10, 11 and 12.
    ''' Elements before StartIndex are left as they are.
    ''' </summary>
    Public Sub ArrayFillInt(ByRef arr() As Integer, ByVal StartIndex As Integer, ByVal StartWert As Integer)
        For i As Integer = StartIndex To arr.GetUpperBound(0)
            arr(i) = StartWert + IIf(StartIndex = 0, i, i - 1)
        Next
    End Sub

    ''' <summary>
    ''' Joins the elements from StartIndex onward with op between them; for example, {1,2,3} with
    ''' "," from 0 gives "1,2,3". An out-of-range start makes the first access throw, and that is
    ''' turned into "".
    ''' </summary>
    Public Function ArrayAssembleInt(ByRef arr() As Integer, ByVal op As String, ByVal StartIndex As Integer) As String
        Dim ret As String
        Try
            ret = ToStringNull(arr(StartIndex), "")
        Catch ex As Exception
            Return ""
        End Try
        For i As Integer = StartIndex + 1 To arr.GetUpperBound(0)
            ret = ret & op & ToStringNull(arr(i), "")
        Next
        Return ret
    End Function

    ''' <summary>
    ''' Reads Length late-bound, so it counts array elements and also returns a string's character
    ''' count. Objects without Length, and Nothing, give 0.
    ''' </summary>
    Public Function ArrayCount(ByRef ding As Object) As Long
        If ding Is Nothing Then Return 0
        Try
            Return ding.length
        Catch ex As Exception
        End Try
        Return 0
    End Function

    Public Function ArrayContains(ByRef ding As Object) As Long
        Return -1
    End Function

    ''' <summary>
    ''' Returns the upper bound, so an empty array gives -1, the same as Nothing.
    ''' </summary>
    Public Function ArrayMaxNdx(ByRef arr() As VariantType) As Long
        If arr Is Nothing Then Return -1
        Try
            Return arr.GetUpperBound(0)
        Catch ex As Exception
            Return -1
        End Try
    End Function

    Public Function ArrayGetIfExist(ByRef x() As String, ByVal Index As Integer, Optional ByVal defaultVal As String = "") As String
        ' ArrayCount bounds the index. For a three-element array, Index 2 returns x(2) and Index 3
        ' returns defaultVal; a Nothing array also gives defaultVal for any index from 0 upward.
        If Index <= ArrayCount(x) - 1 Then Return x(Index)
        Return defaultVal
    End Function

    ''' <summary>
    ''' Uses the row of the first selected cell. With no selection the indexer throws, and -1 is
    ''' returned.
    ''' </summary>
    Public Function GridGetCurrRowIndex(ByVal grid As System.Windows.Forms.DataGridView) As Long
        Try
            Return grid.SelectedCells(0).RowIndex
        Catch ex As Exception
        End Try
        Return -1
    End Function

    ''' <summary>
    ''' Placing the caret at the end and scrolling to it brings the last line into view.
    ''' </summary>
    Public Sub RTFScroll2End(ByRef RTFBox As System.Windows.Forms.RichTextBox)
        With RTFBox
            .SelectionStart = .Text.Length
            .ScrollToCaret()
        End With
    End Sub

    '''<summary>
    '''Container-class for en- and decoding of Settings
    '''</summary> 
    Public Class TIniFileGroup

        ''' <summary>
        ''' Declared with Dim at class level, so the group name is private to the class.
        ''' </summary>
        Dim Gruppe As String

        ''' <summary>
        ''' Callers add entries to Keys; the class itself neither fills nor reads the list.
        ''' </summary>
        Public Keys As ArrayList = New ArrayList()

        Public Sub New(ByVal GruppenName As String)
            Gruppe = GruppenName
        End Sub

    End Class

    '''<summary>
    '''Class to read and write a text file
    '''</summary> 
    Public Class TGWTextFile

        ''' <summary>
        ''' Path remembered by Open or OpenCreate and used by Save; Close clears it.
        ''' </summary>
        Public FileName As String = ""
        ''' <summary>
        ''' Holds the whole file content in memory. Changes made through SetText reach the disk only
        ''' on Save or Close.
        ''' </summary>
        Public FileText As String = ""

        Private CanClose As Boolean = True

        Function Create(ByVal FileName As String) As Boolean
            Return TGWFileSupp.Create(FileName)
        End Function

        ''' <summary>
        ''' Refuses files that are missing or locked by another process, and FileCheck shows its
        ''' warning in that case. On success the full text is loaded and the name is kept for Save.
        ''' </summary>
        Public Function Open(ByVal fn As String, Optional ByVal ShowMsg As Boolean = False) As Boolean
            FileText = ""
            If Not GWFile.FileCheck(fn, EFileCheck.FILE_EXIST_FREE, True) Then
                Return False
            End If
            FileText = TGWFileSupp.LoadText(fn)
            FileName = fn
            CanClose = True
            Return True
        End Function

        ''' <summary>
        ''' An existing, unlocked file is loaded. Otherwise the name must be unused, and an empty
        ''' file is created. A file that exists but is locked fails the first check silently and
        ''' then fails the FILE_NEW check with a warning, so the call returns False.
        ''' </summary>
        Public Function OpenCreate(ByVal fn As String, Optional ByVal ShowMsg As Boolean = False) As Boolean
            FileText = ""
            If GWFile.FileCheck(fn, EFileCheck.FILE_EXIST_FREE) Then
                FileText = TGWFileSupp.LoadText(fn)
            Else
                If Not GWFile.FileCheck(fn, EFileCheck.FILE_NEW, True) Then
                    Return False
                End If
                Create(fn)
            End If
            FileName = fn
            CanClose = True
            Return True
        End Function

        ''' <summary>
        ''' Overwrites the file with FileText through SaveText, which writes with WriteLine and so
        ''' adds a line break after the text.
        ''' </summary>
        Public Function Save() As Boolean
            Return TGWFileSupp.SaveText(FileName, FileText)
        End Function

        ''' <summary>
        ''' Returns the stored text after BlkDeleteLinesCmt has processed it with the given prefix
        ''' and empty-line flag; FileText itself is not changed.
        ''' </summary>
        Public Function GetText(Optional ByVal IgnoreIfStartsWith As String = "", Optional ByVal IgnoreEmptyLine As Boolean = False) As String
            Return TGWString.BlkDeleteLinesCmt(FileText, IgnoreIfStartsWith, IgnoreEmptyLine)
        End Function

        Public Function SetText(ByVal theText As String) As Boolean
            FileText = theText
            Return True
        End Function

        ''' <summary>
        ''' Saves by default, then clears the name and the text, so a later Save would target an
        ''' empty file name.
        ''' </summary>
        Public Function Close(Optional ByVal SaveBeforeClose As Boolean = True) As Boolean
            If SaveBeforeClose Then Save()
            FileText = ""
            FileName = ""
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Codes that FileCheck switches on to choose its test.
    ''' </summary>
    Public Enum EFileCheck
        '''<summary>
        ''' Checks if File DOES NOT exist
        '''</summary> 
        FILE_NEW = 0

        '''<summary>
        ''' Checks if File does exist
        '''</summary> 
        FILE_EXIST = 1

        '''<summary>
        ''' Checks if File does exist and has free acces
        '''</summary> 
        FILE_EXIST_FREE = 2

        '''<summary>
        ''' Checks if File does not exist or, if it exists, has free acces
        '''</summary> 
        FILE_NEW_OVERWRITE = 3

        '''<summary>
        ''' Checks if File DOES NOT exist, otherwise asks whether to overwrite it
        '''</summary> 
        FILE_NEW_QUERYEXIST = 4
    End Enum

    ''' <summary>
    ''' Static file helpers plus a few instance members reached through the module's GWFile object.
    ''' Most failures return False or an empty string instead of throwing.
    ''' </summary>
    Public Class TGWFileSupp

        ' "D:\Temp\GWLog-000.log"
        Public Shared Function FileNameUnique(ByVal Pfad As String, ByVal fn As String, ByVal Stellen As Integer, Optional ByVal ShowMsg As Boolean = False) As String
            ' fn contains a placeholder that sprintf3 fills with the counter, zero-padded to
            ' Stellen digits by a format built from repeated "0". With Stellen 3 the candidates
            ' run 001, 002 and so on until no file of that name exists in Pfad. Only the file name
            ' is returned, without the folder.
            Dim count As Integer = 1
            Dim Frmt As String = TGWString.RepeatChar("0", Stellen)
            Dim Nr As String = Format(count, Frmt)
            Dim tmp As String = TGWString.sprintf3(fn, Nr)
            ' The folder goes through DirFormCheck before it is joined to each candidate by plain
            ' concatenation.
            Pfad = TGWString.DirFormCheck(Pfad)
            While Exists(Pfad + tmp)
                count = count + 1
                Nr = Format(count, Frmt)
                tmp = TGWString.sprintf3(fn, Nr)
            End While
            Return tmp
        End Function

        ''' <summary>
        ''' Any failure, such as a missing source, returns False, optionally after showing the
        ''' exception message.
        ''' </summary>
        Public Shared Function FileCopy(ByVal Source As String, ByVal Dest As String, Optional ByVal ShowMsg As Boolean = False) As Boolean
            Try
                FileSystem.FileCopy(Source, Dest)
                Return True
            Catch ex As Exception
                If ShowMsg Then
                    DoMsg(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.None, True)
                End If
                Return False
            End Try
        End Function

        ''' <summary>
        ''' The StreamWriter creates the file or truncates an existing one and is closed at once.
        ''' Failures are not caught and reach the caller.
        ''' </summary>
        Public Shared Function Create(ByVal FileName As String) As Boolean
            Dim F As StreamWriter = New StreamWriter(FileName)
            F.Close()
            Return True
        End Function

        ''' <summary>
        ''' Reads the file backwards byte by byte, so the cost depends on the length of the last
        ''' line, not on the file size. Returns False when the file is missing or cannot be opened
        ''' for reading; an empty file returns True with an empty line.
        ''' </summary>
        Public Shared Function LastLine(ByVal FileName As String, ByRef theLastLine As String, Optional ByVal ShowMsg As Boolean = False) As Boolean
            theLastLine = ""
            If Not Exists(FileName) Then
                If ShowMsg Then
                    DoMsgErr("File nicht vorhanden.", "", True)
                End If
                Return False
            End If
            Dim fs As FileStream
            Dim cnt As Long
            Dim bmax As Integer
            Dim bmaxtmp As Integer
            Try
                fs = New FileStream(FileName, FileMode.Open, FileAccess.Read, FileShare.Read)
            Catch ex As Exception
                Return False
            End Try

            ' Sets the function result by assigning to its name; nothing below changes it again.
            LastLine = True

            cnt = fs.Length - 1

            If fs.Length > 0 Then
                fs.Position = cnt
                bmax = fs.ReadByte
                Dim bmaxAdr As Integer

                ' Skips trailing CR and LF bytes, leaving cnt on the last byte of the last
                ' non-empty line. For "ab" CR LF "cd" CR LF (bytes 0..7), the loop stops at 5, the
                ' "d".
                While (bmax = 10 Or bmax = 13) And cnt > 0
                    cnt -= 1
                    fs.Position = cnt
                    bmax = fs.ReadByte
                End While

                ' Remembers where the line ends, so the forward read below knows where to stop.
                bmaxAdr = cnt

                ' Reached when the backward skip ran down to byte 0. That single byte is either a
                ' line break (empty result) or a one-character line.
                If cnt = 0 Then
                    If bmax = 10 Or bmax = 13 Then
                        theLastLine = ""
                    Else
                        theLastLine = Chr(bmax)
                    End If
                Else
                    ' Walks back to the previous line break or the first byte; in the example it
                    ' stops at 3, the LF after "ab".
                    Do
                        cnt -= 1
                        fs.Position = cnt
                        bmax = fs.ReadByte
                    Loop Until bmax = 10 Or bmax = 13 Or cnt <= 0

                    ' A stop on a line break above byte 0 moves the start one byte forward, to 4
                    ' in the example.
                    If cnt <> 0 Then
                        cnt += 1
                    End If
                    fs.Position = cnt

                    ' Converts each byte with Chr, a single-byte mapping, which gives "cd" in the
                    ' example; multi-byte characters are not decoded as such.
                    For bmaxtmp = CInt(cnt) To bmaxAdr
                        theLastLine = theLastLine & Chr(fs.ReadByte)
                    Next bmaxtmp
                End If
            End If

            ' Errors while closing are ignored because the result is already known.
            Try
                fs.Close()
            Catch e As Exception
            End Try

        End Function

        ''' <summary>
        ''' Wrapper that returns the last line directly and discards the success flag.
        ''' </summary>
        Public Shared Function TestLL(ByVal fn As String) As String
            Dim ll As String = ""
            LastLine(fn, ll)
            Return ll
        End Function

        ''' <summary>
        ''' Writes 200,000 lines of a 1,000-character pattern (the ten digits repeated 100 times),
        ''' roughly 200 MB including line breaks. The function returns the loop counter, which is
        ''' 200001 after the loop, converted to a string.
        ''' </summary>
        Public Shared Function TestBigFile(ByVal fn As String) As String
            Dim f As New StreamWriter(fn)
            Dim b As String = ""
            For x As Integer = 1 To 100
                b = b + "0123456789"
            Next
            Dim i As Integer
            For i = 1 To 200000
                f.WriteLine(b)
            Next
            TestBigFile = i
            f.Close()
        End Function

        ''' <summary>
        ''' Maps each byte to a character with Chr, so values above 127 go through the system's ANSI
        ''' code page. The loop follows the array's actual bounds.
        ''' </summary>
        Public Shared Function Byte2String(ByVal b() As Byte) As String
            Dim str As String = ""
            For i% = LBound(b) To UBound(b)
                str = str & Chr(b(i%))
            Next i%
            Return str
        End Function

        ''' <summary>
        ''' Reads the whole file through a StreamReader; a missing file gives "" instead of an
        ''' exception.
        ''' </summary>
        Public Shared Function LoadTextAlt(ByVal FileName As String) As String
            If Not Exists(FileName) Then Return ""
            Dim f As New StreamReader(FileName)
            LoadTextAlt = f.ReadToEnd
            f.Close()
        End Function

        ''' <summary>
        ''' File.ReadAllText detects the encoding from a byte-order mark and otherwise reads UTF-8;
        ''' a missing file gives "".
        ''' </summary>
        Public Shared Function LoadText(ByVal FileName As String) As String
            If Not Exists(FileName) Then Return ""
            Return System.IO.File.ReadAllText(FileName)
        End Function

        ''' <summary>
        ''' Fills a VB Collection line by line. With IgnoreLeerzeilen set, each line is trimmed and
        ''' blank lines are dropped; otherwise lines are kept exactly as read. ZielColl must exist,
        ''' and a missing file returns False without clearing it.
        ''' </summary>
        Public Shared Function LoadText2Coll(ByVal FileName As String, ByRef ZielColl As Collection, Optional ByVal IgnoreLeerzeilen As Boolean = False) As Boolean
            If Not Exists(FileName) Then Return False
            ZielColl.Clear()
            Dim f As New StreamReader(FileName)
            While Not f.EndOfStream
                If IgnoreLeerzeilen = True Then
                    Dim tmp As String = f.ReadLine.Trim
                    If tmp <> "" Then ZielColl.Add(tmp)
                Else
                    ZielColl.Add(f.ReadLine)
                End If
            End While
            f.Close()
            Return True
        End Function

        ''' <summary>
        ''' ArrayList version of LoadText2Coll, with the same trimming and missing-file behaviour.
        ''' </summary>
        Public Shared Function LoadText2ArrayList(ByVal FileName As String, ByRef Ziel As ArrayList, Optional ByVal IgnoreLeerzeilen As Boolean = False) As Boolean
            If Not Exists(FileName) Then Return False
            Ziel.Clear()
            Dim f As New StreamReader(FileName)
            While Not f.EndOfStream
                If IgnoreLeerzeilen = True Then
                    Dim tmp As String = f.ReadLine.Trim
                    If tmp <> "" Then Ziel.Add(tmp)
                Else
                    Ziel.Add(f.ReadLine)
                End If
            End While
            f.Close()
            Return True
        End Function

        ' Existing Datei wird überschrieben (!!!)
        Public Shared Function SaveText(ByVal FileName As String, ByVal NewText As String) As Boolean
            ' Writes with append off and the system default encoding, so the file is replaced by
            ' the text plus one line break. Errors return False without a message.
            Return WriteLn(FileName, NewText, False, False, Nothing)
        End Function

        ''' <summary>
        ''' Uses the StreamWriter's default encoding rather than Encoding.Default. The text is
        ''' followed by a line break, and append is on by default.
        ''' </summary>
        Public Shared Function WriteLn1(ByVal FileName As String, ByVal NewText As String, Optional ByVal append As Boolean = True, Optional ByVal ShowMsg As Boolean = False) As Boolean
            Dim Str As StreamWriter
            Try
                Str = New StreamWriter(FileName, append)
                Str.WriteLine(NewText)
            Catch ex As Exception
                If ShowMsg Then
                    DoMsgErr(ex.Message, "", True)
                End If
                Return False
            End Try
            Str.Close()
            Return True
        End Function

        ''' <summary>
        ''' Nothing as the encoding means Encoding.Default. Each call opens the file, writes one
        ''' line with a trailing break and closes it, so appending many lines reopens the file every
        ''' time.
        ''' </summary>
        Public Shared Function WriteLn(ByVal FileName As String, ByVal NewText As String, Optional ByVal append As Boolean = True, Optional ByVal ShowMsg As Boolean = False, Optional ByVal Codierung As System.Text.Encoding = Nothing) As Boolean
            If Codierung Is Nothing Then Codierung = System.Text.Encoding.Default
            Try
                Dim s As New StreamWriter(FileName, append, Codierung)
                s.WriteLine(NewText)
                s.Close()
                Return True
            Catch ex As Exception
                If ShowMsg Then
                    DoMsgErr(ex.Message, "", True)
                End If
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Runs the test selected by code and returns its outcome. A failure reason is collected in
        ''' estr and passed to DoMsgWarn together with ShowErrMsg. For FILE_NEW_QUERYEXIST on an
        ''' existing, free file, the user is asked and the answer becomes the result, with no
        ''' warning. A code value outside the enum leaves the result False.
        ''' </summary>
        Public Shared Function FileCheck(ByVal FileName As String, ByVal code As EFileCheck, Optional ByVal ShowErrMsg As Boolean = False) As Boolean
            Dim estr As String = ""
            Dim erg As Boolean = False
            Select Case code
                Case EFileCheck.FILE_EXIST
                    erg = Exists(FileName)
                    If Not erg Then estr = "Datei nicht gefunden."
                Case EFileCheck.FILE_NEW
                    erg = Not Exists(FileName)
                    If Not erg Then estr = "Datei bereits vorhanden."
                ' Missing files pass; an existing file passes only if it can be opened
                ' exclusively.
                Case EFileCheck.FILE_NEW_OVERWRITE
                    erg = True
                    If Exists(FileName) Then
                        If Not IsFree(FileName) Then
                            erg = False
                            estr = "Zugriff auf die Datei durch anderes Programm."
                        End If
                    End If
                Case EFileCheck.FILE_EXIST_FREE
                    If Exists(FileName) Then
                        If IsFree(FileName) Then
                            erg = True
                        Else
                            estr = "Zugriff auf die Datei durch anderes Programm."
                        End If
                    Else
                        estr = "Datei nicht gefunden."
                    End If
                Case EFileCheck.FILE_NEW_QUERYEXIST
                    If Exists(FileName) Then
                        If IsFree(FileName) Then
                            erg = DoMsgYesNo("Datei vorhanden. Überschreiben?", "")
                        Else
                            estr = "Datei ist vorhanden und Zugriff auf die Datei durch anderes Programm."
                            erg = False
                        End If
                    Else
                        erg = True
                    End If
            End Select
            If estr <> "" Then
                DoMsgWarn(estr, "Datei " & FileName, ShowErrMsg)
            End If
            Return erg
        End Function

        Public Shared Function Exists(ByVal FileName As String) As Boolean
            ' A path that names a directory is not a file and returns False.
            Return My.Computer.FileSystem.FileExists(FileName)
        End Function

        ''' <summary>
        ''' Instance member, reached through GWFile instead of the class name.
        ''' </summary>
        Public Function ExistsAndFree(ByVal FileName As String) As Boolean
            If Not Exists(FileName) Then Return False
            If Not IsFree(FileName) Then Return False
            Return True
        End Function

        ''' <summary>
        ''' A file counts as free when it can be opened for reading and writing with no sharing. On
        ''' Error Resume Next lets a failed open fall through with a non-zero error number, so the
        ''' function returns False, which also happens for a missing file.
        ''' </summary>
        Public Shared Function IsFree(ByVal FileName As String) As Boolean
            On Error Resume Next
            Dim Kil As FileStream = File.Open(FileName, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            Kil.Close()
            Return Err.Number = 0
        End Function

        ''' <summary>
        ''' RenameFile expects NewName to be a bare file name in the same folder; any failure
        ''' returns False.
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
        ''' Any failure, including a missing file, returns False.
        ''' </summary>
        Public Shared Function Delete(ByVal FileName As String) As Boolean
            Try
                My.Computer.FileSystem.DeleteFile(FileName)
                Return True
            Catch ex As Exception
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Removes the Extension from a FileName. e.g. C:\xxx\X.jpg => C:\xxx\X
        ''' </summary>
        Public Shared Function FNKillExtension(ByRef FileName As String) As Boolean
            ' Cuts at the last "." that SearchFromRight finds and changes FileName in place; a
            ' name without a dot is left unchanged.
            Dim Pos As Integer = TGWString.SearchFromRight(FileName, ".", -1)
            If Pos > -1 Then FileName = TGWString.Mid(FileName, 0, Pos, -1)
        End Function

        ''' <summary>
        ''' Instance member, used through GWFile.
        ''' </summary>
        Public Function DirExist(ByVal DirName As String) As Boolean
            Return My.Computer.FileSystem.DirectoryExists(DirName)
        End Function

        ''' <summary>
        ''' Image.FromFile keeps the file locked until the image is disposed. On failure, img
        ''' becomes Nothing.
        ''' </summary>
        Public Shared Function LoadImage(ByRef img As Image, ByVal fn As String, Optional ByVal ShowMsg As Boolean = False) As Boolean
            Try
                img = Image.FromFile(fn)
                Return True
            Catch ex As Exception
                img = Nothing
                If ShowMsg Then
                    DoMsgWarn(fn & ":  No valid Graphics File!", "", True)
                End If
                Return False
            End Try
        End Function

        ''' <summary>
        ''' pb.Image is a property passed by reference, so VB copies the loaded image back into the
        ''' box after LoadImage returns. The previous image is disposed after the swap, also when
        ''' loading fails and the box ends up empty.
        ''' </summary>
        Public Shared Function Image2Box(ByRef pb As System.Windows.Forms.PictureBox, ByVal fn As String, Optional ByVal ShowMsg As Boolean = False) As Boolean
            Dim alt As Image = pb.Image
            Dim ok As Boolean = LoadImage(pb.Image, fn, ShowMsg)
            If alt IsNot Nothing Then alt.Dispose()
            Return ok
        End Function

    End Class

    '''<summary>
    '''Class for manipulating an .INI file
    '''</summary> 
    Public Class TIniFile

        ''' <summary>
        ''' Joins group and key names into one dictionary key, so a name containing this text would
        ''' make keys ambiguous.
        ''' </summary>
        Private Const DictDelim As String = "|||"

        ' Der Speicher enthält einen Gruppennamen | Die Zugehörigen Keys mit ihren Werten:
        '  "[Datei öffnen]" | "Dateiname" | "Projekte-Verz.\MyBinary.dat" is 1 Entry of Type KeyValuePair(Of String, String)
        '                   | "DateiEncoding" | "1"
        '  "[Definitionen]" | "DruckLinks" | "1"
        '                   | "DruckOben" | "2"
        '                   | "KonstruktionGroesse" | "21"
        '  "[Aktuelle Einstellungen]"  | "Cache".... | ...
        Private Speicher As New Dictionary(Of String, String)

        ''' <summary>
        ''' Lines are trimmed, blank lines are skipped, and a line starting with "[" starts a new
        ''' group. Other lines are split at "=" into key and value and stored under group|||key. A
        ''' key line before any group returns False. A duplicate key makes Dictionary.Add throw; the
        ''' Finally block still closes the reader, and the exception reaches the caller.
        ''' </summary>
        Public Function Open(ByVal fn As String, Optional ByVal ShowMsg As Boolean = False) As Boolean
            Dim f As StreamReader
            Dim ze As String
            Dim group As String = ""
            If Not TGWFileSupp.Exists(fn) Then Return False
            ' Encoding.Default reads the file in the system ANSI code page.
            f = New StreamReader(fn, System.Text.Encoding.Default)
            Speicher.Clear()
            Try
                While Not f.EndOfStream
                    ze = f.ReadLine.Trim()
                    If ze <> "" Then
                        If IsGroupTitle(ze) Then
                            group = TGWString.DelBraces(ze, "[", True)
                        Else
                            If group = "" Then
                                If ShowMsg Then
                                    DoMsgWarn("No Group found." & vbCrLf & fn, "Error at ini-File.", True)
                                End If
                                f.Close()
                                Return False
                            End If
                            Speicher.Add(FormatKey(group, TGWString.Copy2Delim(ze, "=")), TGWString.CopyFromDelim(ze, "="))
                        End If
                    End If
                End While
            Finally
                f.Close()
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Parses the same way as Open but returns no result. A key line before any group stops the
        ''' load with a warning, and each duplicate key is reported and skipped, so its first value
        ''' is kept.
        ''' </summary>
        Public Sub LoadFile(ByVal Filename As String)
            If Not TGWFileSupp.Exists(Filename) Then
                Exit Sub
            End If
            Dim F As StreamReader
            Dim ze As String

            Dim group As String = ""
            F = New StreamReader(Filename, System.Text.Encoding.Default)
            Speicher.Clear()
            While Not F.EndOfStream
                ze = F.ReadLine.Trim()
                If ze <> "" Then
                    If IsGroupTitle(ze) Then
                        group = TGWString.DelBraces(ze, "[", True)
                    Else
                        If group = "" Then
                            DoMsgWarn("Fehler ini-Datei. Keine erste Gruppe", "", True)
                            F.Close()
                            Exit Sub
                        End If
                        Try
                            Speicher.Add(FormatKey(group, TGWString.Copy2Delim(ze, "=")), TGWString.CopyFromDelim(ze, "="))
                        Catch ex As Exception
                            DoMsgWarn(ex.Message, "Mindestens ein doppelter Eintrag in Ini-File " & Filename, True)
                        End Try
                    End If
                End If
            End While
            F.Close()
        End Sub

        ''' <summary>
        ''' Returns the stored value, or DefaultVal when the group/key pair is unknown. Lookups are
        ''' case-sensitive.
        ''' </summary>
        Public Function GetValue(ByVal GroupName As String, ByVal KeyName As String, Optional ByVal DefaultVal As String = "") As String
            Dim i As String = ""
            If GetValueExist(GroupName, KeyName, i) Then
                Return i
            End If
            Return DefaultVal
        End Function

        ''' <summary>
        ''' Value is left unchanged when the key is missing.
        ''' </summary>
        Public Function GetValueExist(ByVal GroupName As String, ByVal KeyName As String, ByRef Value As String) As Boolean
            If Speicher.ContainsKey(FormatKey(GroupName, KeyName)) Then
                Value = Speicher.Item(FormatKey(GroupName, KeyName))
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' An existing key is replaced by removing it and adding it again. A missing key is created
        ''' only when AddIfNotExist is True; otherwise False is returned.
        ''' </summary>
        Public Function SetValue(ByVal GroupName As String, ByVal KeyName As String, ByVal NewVal As String, Optional ByVal AddIfNotExist As Boolean = False) As Boolean
            If Speicher.ContainsKey(FormatKey(GroupName, KeyName)) Then
                Speicher.Remove(FormatKey(GroupName, KeyName))
                Speicher.Add(FormatKey(GroupName, KeyName), NewVal)
                Return True
            ElseIf AddIfNotExist Then
                Speicher.Add(FormatKey(GroupName, KeyName), NewVal)
                Return True
            End If
            Return False
        End Function

        Private Function FormatKey(ByVal GroupName As String, ByVal KeyName As String) As String
            Return GroupName & DictDelim & KeyName
        End Function

        ''' <summary>
        ''' Only the first character is checked; no closing bracket is required.
        ''' </summary>
        Public Function IsGroupTitle(ByVal rein As String) As Boolean
            Return Left(rein, 1) = "["
        End Function

        Public Function Write2File(ByVal FileName As String) As Boolean
            If Not TGWFileSupp.FileCheck(FileName, EFileCheck.FILE_NEW_QUERYEXIST, True) Then
                Return False
            End If
            Dim f As New StreamWriter(FileName)
            For Each itm As KeyValuePair(Of String, String) In Speicher
            Next
            f.Close()
            Return True
        End Function

        ''' <summary>
        ''' The prefix includes the separator, so group "A" does not pick up keys of group "AB".
        ''' Each entry becomes key=value followed by CRLF, in the dictionary's enumeration order,
        ''' which Dictionary does not define.
        ''' </summary>
        Public Function Group2String(ByVal GroupName As String) As String
            Dim Ret As String = ""
            For Each itm As KeyValuePair(Of String, String) In Speicher
                If itm.Key.StartsWith(GroupName & DictDelim) Then
                    Ret = Ret & itm.Key.Substring(GroupName.Length + DictDelim.Length) & "=" & itm.Value & vbCrLf
                End If
            Next
            Return Ret
        End Function

        ''' <summary>
        ''' Selects entries the same way as Group2String, but each key=value line, still ending in
        ''' CRLF, becomes one element of the cleared collection.
        ''' </summary>
        Public Function Group2Coll(ByVal GroupName As String, ByRef Coll As Collection) As Boolean
            Coll.Clear()
            For Each itm As KeyValuePair(Of String, String) In Speicher
                If itm.Key.StartsWith(GroupName & DictDelim) Then
                    Coll.Add(itm.Key.Substring(GroupName.Length + DictDelim.Length) & "=" & itm.Value & vbCrLf)
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Only clears the in-memory entries; nothing is written to disk.
        ''' </summary>
        Public Sub close()
            Speicher.Clear()
        End Sub

    End Class

    '''<summary>
    ''' Container-Class for INI-String Handling
    '''</summary> 
    Public Class TIniSupp

        ''' <summary>
        ''' Each non-blank line of Values becomes "KeyName=line" in a new block built with
        ''' BlkAddClean; for example, lines "a" and "b" with KeyName "X" give "X=a" and "X=b".
        ''' </summary>
        Public Shared Function AddKey(ByVal Values As String, ByVal KeyName As String) As String
            Dim ret As String = ""
            For Each v As String In Split(Values, vbCrLf)
                If v.Trim <> "" Then
                    TGWString.BlkAddClean(ret, KeyName & "=" & v)
                End If
            Next
            Return ret
        End Function

        '''<summary>
        '''Searches a Section for a key, e.g. "Version=1.17" => "1.17"
        '''</summary> 
        Public Shared Function GetValueFromSection(ByVal Block As String, ByVal KeyName As String, Optional ByVal Init As String = "")
            ' The first trimmed line in which HasStr finds KeyName wins, and everything after its
            ' "=" is returned. The function has no declared return type, so the result is Object.
            Dim Tokens() As String = Split(Block, vbCrLf)
            For Each eintrag As String In Tokens
                eintrag = eintrag.Trim
                If TGWString.HasStr(eintrag, KeyName, False) Then
                    Return TGWString.CopyFromDelim(eintrag, "=")
                End If
            Next
            Return Init
        End Function

        ''' <summary>
        ''' Collects the text after "=" from every line that contains Suchmuster into one block;
        ''' with no match, Init is returned.
        ''' </summary>
        Public Shared Function GetValueBlkFromSection(ByVal Block As String, ByVal Suchmuster As String, Optional ByVal Init As String = "")
            Dim Tokens() As String = Split(Block, vbCrLf)
            Dim ret As String = ""
            For Each eintrag As String In Tokens
                If TGWString.HasStr(eintrag, Suchmuster, False) Then
                    TGWString.BlkAddClean(ret, TGWString.CopyFromDelim(eintrag, "="))
                End If
            Next
            If ret = "" Then ret = Init
            Return ret
        End Function

        Public Shared Sub AddOrReplaceBlk(ByRef Block As String, ByVal KeyName As String, ByVal Value As String)
            ' If KeyName appears anywhere in the block, the matching line is replaced with
            ' KeyName=Value through BlkReplaceLine; otherwise the pair is appended.
            If TGWString.IndexOf(Block, KeyName, 0, False) > -1 Then
                TGWString.BlkReplaceLine(Block, KeyName, KeyName & "=" & Value, False)
            Else
                TGWString.BlkAddClean(Block, KeyName & "=" & Value)
            End If
        End Sub

    End Class

    '''<summary>
    '''Class Zeitmesser
    '''</summary> 
    Public Class TZeitmesser

        ' Look for QueryPerformanceCounter and QueryPerformanceFrequency in MSDN for an explanation of what they do
        Public Declare Auto Function QueryPerformanceFrequency Lib "Kernel32" (ByRef lpFrequency As Long) As Boolean
        Public Declare Auto Function QueryPerformanceCounter Lib "Kernel32" (ByRef lpPerformanceCount As Long) As Boolean

        ''' <summary>
        ''' Raw performance-counter ticks; Stop sets myDuration from their difference.
        ''' </summary>
        Private myStartValue As Long = 0
        Private myEndValue As Long = 0
        Private myDuration As Long = 0
        Private myFrequency As Long = 0

        Public Sub New()
            ' Get the frequency for this machine
            QueryPerformanceFrequency(myFrequency)
        End Sub


        ''' <summary>
        ''' Takes a fresh counter reading, so calling Start again restarts the measurement.
        ''' </summary>
        Sub Start()
            myStartValue = 0
            QueryPerformanceCounter(myStartValue)
        End Sub


        ''' <summary>
        ''' The duration is updated only here, so reading it between Start and Stop shows the
        ''' previous measurement.
        ''' </summary>
        Sub [Stop]()
            myEndValue = 0
            QueryPerformanceCounter(myEndValue)
            ' Update the duration
            myDuration = myEndValue - myStartValue
        End Sub


        Sub Reset()
            myStartValue = 0
            myEndValue = 0
            myDuration = 0
        End Sub

        ''' <summary>
        ''' Divides ticks by ticks per second. With a frequency of 10,000,000 and 25,000 ticks, this
        ''' gives 0.0025 s.
        ''' </summary>
        ReadOnly Property DurationInSeconds() As Double
            Get
                ' Return the duration in seconds
                Return myDuration / myFrequency
            End Get
        End Property

        ''' <summary>
        ''' CLng rounds halves to even, so 2.5 ms becomes 2 and 3.5 ms becomes 4.
        ''' </summary>
        ReadOnly Property DurationInMilliSeconds() As Long
            Get
                ' Return the duration in milliseconds
                Return CLng(1000 * DurationInSeconds)
            End Get
        End Property

        ReadOnly Property Frequency() As Long
            Get
                Return myFrequency
            End Get
        End Property

        'Returns the duration, in milliseconds. 
        Public Overrides Function ToString() As String
            ' The unit word is appended in German.
            Return DurationInMilliSeconds & " Millisekunden"
        End Function
    End Class

    '''<summary>
    '''Class zum schreiben von Long-Textfiles
    '''</summary> 
    Public Class TGWxStream
        ''' <summary>
        ''' Writer opened by Create and kept in this field.
        ''' </summary>
        Private FR As StreamWriter

        ''' <summary>
        ''' If the file cannot be opened, the method returns False and FR keeps its previous value.
        ''' </summary>
        Function Create(ByVal FileName As String) As Boolean
            Try
                FR = New StreamWriter(FileName)
            Catch e As Exception
                Return False
            End Try
            Return True
        End Function

        Sub Append(ByVal NewText As String)
        End Sub
    End Class

    Public Class TTest
        ''' <summary>
        ''' Joins Anzahl copies of Muster with CRLF.
        ''' </summary>
        Public Shared Function FillBlock(ByVal Muster As String, ByVal Anzahl As Integer, Optional ByVal DelimAtEnd As Boolean = False) As String
            Return FillString(Muster, vbCrLf, Anzahl, DelimAtEnd)
        End Function

        ''' <summary>
        ''' Writes Anzahl - 1 copies, each followed by Delim, and then one more copy: "ab", "," and
        ''' 3 give "ab,ab,ab", and DelimAtEnd adds a final ",". An Anzahl of 0 or less still yields
        ''' one copy.
        ''' </summary>
        Public Shared Function FillString(ByVal Muster As String, ByVal Delim As String, ByVal Anzahl As Integer, Optional ByVal DelimAtEnd As Boolean = False) As String
            Dim txt As String = ""
            For i As Integer = 1 To Anzahl - 1
                txt = txt & Muster & Delim
            Next
            txt = txt & Muster
            If DelimAtEnd Then txt = txt & Delim
            Return txt
        End Function

    End Class

End Module
