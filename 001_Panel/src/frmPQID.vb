' Shows live readings from one device in a form opened modally by DoDialog, which sets up the
' polling commands, starts the timer and blocks until the user picks another device or view. Each
' monitor reply reaches UpdatePanel, which hands it to UpdateMonitor. UpdateMonitor reads the
' reply line by line into two value lists and passes the remaining lines to UpdateLEDs. Load
' builds the three views side by side, and Resize and the icon bar keep the logo and toggle button
' aligned with them.
Imports GWString
Imports GWTypeDefsV41
Imports GWDevTV41
Imports System.Drawing
Imports ELAN_HRSrv
Imports DevExpress.XtraEditors


Public Class frmPQID
    Inherits frmPanelBase

    ''' <summary>
    ''' Created in Load, so UpdateMonitor and UpdateLEDs must not run before the form has loaded.
    ''' </summary>
    Dim LEDs_Std_1 As TViewLED
    Dim Messwerte1 As TViewAna
    Dim Messwerte2 As TViewAna

    Const LED_COUNT As Integer = 7
    Const VAL_MAX As Integer = 12

    ''' <summary>
    ''' One description per line, in the same order as the characters UpdateLEDs builds for
    ''' LEDs_Std_1.
    ''' </summary>
    Dim LEDNames_Fix1 As String = "Betrieb" & vbCrLf _
                        & "Störung" & vbCrLf _
                        & "LED 1" & vbCrLf _
                        & "LED 2" & vbCrLf _
                        & "LED 3" & vbCrLf _
                        & "LED 4" & vbCrLf _
                        & "LED 5" & vbCrLf

    ''' <summary>
    ''' Indexed by item position in Messwerte2, so entries 0 to 7 line up with the eight labels set
    ''' in Load.
    ''' </summary>
    Dim FormatVal() As String = {"### ### ##0", "### ### ##0", "### ### ##0", "# ### ### ##0", "# ### ### ##0", "# ### ### ##0", "0.000", "0.000"}


    ''' <summary>
    ''' Returns the chosen device and view through the ByRef parameters once the modal dialog ends.
    ''' </summary>
    Friend Overrides Function DoDialog(ByRef Station As TDevice, ByRef ViewParams As TViewParams) As Boolean

        MyBase.DoDialog(Station, ViewParams)

        If Station.TypeCode = ETypeCodes.PQI_D Then
            txtStation.Text = "PQI-D"
        Else
            txtStation.Text = "PQI-DA"

        End If

        ' UpdateMonitor consumes the reply in a fixed line order, so changing or reordering these
        ' commands shifts which value lands under which label.
        AbfrageBefehle(3) = "pqiqtyval# 5..7 16;pqiqtyval# 1..4 16; pqiqtyval# 1..3 124;pqiqtyval# 4+8+12+19 136;pqiqtyval# 1 4;PQILED# *"

        ' Polling has to start before ShowDialog, because ShowDialog blocks until the form is
        ' hidden or closed.
        BaseBeforeTimerStart()
        TimerStart()

        ibarMain.Height = 0
        butIconBar.Top = 0

        ' Control returns here after ibarButSel_Click or MPViews hides the form, at which point
        ' DevNext and BaseViewParams hold the user's choice.
        ShowDialog()

        ViewParams = BaseViewParams
        Station = DevNext
        Close()

    End Function


    ''' <summary>
    ''' Every BlkExtrLine call removes one line from the local copy of Antwort, so the three loops
    ''' split the reply in sequence: seven voltage lines, then eight lines for the second list, then
    ''' the rest for the LEDs.
    ''' </summary>
    Private Sub UpdateMonitor(ByVal Antwort As String, ByRef LEDString As String)

        Dim buf As String

        Dim i As Integer
        Dim Buffer As String

        ' --- Messwerte U ---
        buf = ""
        For i = 0 To Messwerte1.ItemCount - 1
            buf += Format(Val(TGWString.TBlock.ExtrLine(Antwort)), "### ### ##0") & vbCrLf
        Next i

        Messwerte1.UpdateView(buf)

        ' --- Messwerte I, P, S, Q, P-Fac, f ---
        buf = ""
        For i = 0 To Messwerte2.ItemCount - 1
            ' Items 3 to 5 are divided by 1000 to match their k-prefixed labels, so a raw 12345
            ' becomes 12.345, which the whole-number format shows as 12.
            If i >= 3 And i <= 5 Then 'P, S, Q

                buf += Format(Val(TGWString.TBlock.ExtrLine(Antwort)) / 1000, FormatVal(i)) & vbCrLf
            Else

                buf += Format(Val(TGWString.TBlock.ExtrLine(Antwort)), FormatVal(i)) & vbCrLf

            End If

        Next i

        Messwerte2.UpdateView(buf)
        ' --- LEDs
        Buffer = ""
        ' All leftover lines are trimmed and joined into a single string, one status character per
        ' LED position.
        Do Until Antwort = ""
            Buffer = Buffer & Trim(TGWString.TBlock.ExtrLine(Antwort))
        Loop

        UpdateLEDs(Buffer)

    End Sub


    Friend Overrides Sub UpdatePanel()


        Dim LEDString As String = ""


        Select Case AntwortArt

            ' LEDString stays empty inside UpdateMonitor, so this second call stops at the length
            ' check in UpdateLEDs.
            Case ERegL_Dialoge.Dlg_DD
                UpdateMonitor(Antwort, LEDString)

                UpdateLEDs(LEDString)

            Case ERegL_Dialoge.Dlg_Userdefined, ERegL_Dialoge.Dlg_UserdefFast

            Case ERegL_Dialoge.Dlg_Device
                SuddenDeviceChange()

            Case ERegL_Dialoge.Dlg_COM3

                COM3ViewManager.COM3Update(Antwort)

        End Select

    End Sub


    Private Sub UpdateLEDs(ByVal LEDString As String)
        Dim LEDs As String
        Dim i As Integer
        Dim LED As String

        ' Strings shorter than six characters leave the LEDs unchanged.
        If LEDString.Length < 6 Then
            Exit Sub
        End If
        LEDs = ""
        LED = ""

        ' Total (1):    0=no fail, 1=prewarn, 2=total fail, 3=fail & alarm
        ' Fault (2):    0=no fail, 1=fail & alarm
        ' HW Input (1): 0=ON, 1=OFF
        ' SW Input (1): 0=OFF, 1=ON, 2=Alarm (ein bissl Zuvieviel verlangt)
        ' Limit (1):    0=no fail, 1=fail & alarm

        LED = Mid(LEDString, 0, 1) ' '110001'
        Select Case LED
            Case "0"
                LEDs = "--"
            Case "1"
                LEDs = "-*"
            Case "2"
                LEDs = "*-"
            Case "3"
                LEDs = "**"
        End Select

        ' Positions 1 to 5 carry over as they are, except that "0" or a missing character becomes
        ' "-". For example, "110001" gives the characters "1","0","0","0","1".
        For i = 1 To 5
            LED = Mid(LEDString, i, 1) ' '110001'
            If LED = "0" OrElse LED = "" Then
                LEDs = LEDs & "-"
            Else
                LEDs = LEDs & LED
            End If
        Next i

        LEDs_Std_1.UpdateView(LEDs)

    End Sub


    Private Sub UpdateLEDFuNames()

    End Sub


    Friend Overrides Sub IconBarShow(Optional ByVal state As Boolean? = Nothing)

        ' Passing Nothing toggles the bar's visibility, while True or False forces that state.
        If Not state.HasValue Then state = Not ibarMain.Visible


        ibarMain.Visible = state
        ' Places the toggle button just below the bar when it is shown, or at the top edge when it
        ' is hidden.
        butIconBar.Top = IIf(ibarMain.Visible, ibarMain.Height, 0)

    End Sub


    Private Sub frmPQID_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        BaseClose()
    End Sub

    Private Sub frmPQID_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        IconBarShow(False)

        Dim NoIdx() As Integer = {}

        LEDs_Std_1 = New TViewLED(Me, panStdLED, LED_COUNT, NoIdx, EAntwortCodierung.GWSterne, New Color()() {New Color() {Color.Green}, New Color() {Color.Red}, New Color() {Color.Red, Color.Green, Color.Orange}, New Color() {Color.Red, Color.Green, Color.Orange}, New Color() {Color.Red, Color.Green, Color.Orange}, New Color() {Color.Red, Color.Green, Color.Orange}, New Color() {Color.Red, Color.Green, Color.Orange}, New Color() {Color.Red, Color.Green, Color.Orange}}, "", "", 5, 55, 0, TVIEW_MODI.ViewWideY, False, 32, Nothing)
        LEDs_Std_1.UpdateDescrs(LEDNames_Fix1)

        ' Each view's X position is calculated from the widths of the views to its left, so all
        ' three sit in one row.
        Messwerte1 = New TViewAna(Me, panMW1, 7, NoIdx, "", "", 10 + LEDs_Std_1.Width, 70, 0, True, -1)
        Messwerte1.Setup(-1, "", "", False, EAntwortCodierung.CrLf, EAntwortCodierung.DelimSemikolon, EEAKategorie.Analog)
        Messwerte1.UpdateDescrs("U 12 [V];U 23 [V];U 31 [V];U 1E [V];U 2E [V];U 3E [V];U NE [V]")


        Messwerte2 = New TViewAna(Me, panMW2, 8, NoIdx, "", "", 15 + LEDs_Std_1.Width + Messwerte1.Width, 70, 0, True, -1)
        Messwerte2.Setup(-1, "", "", False, EAntwortCodierung.CrLf, EAntwortCodierung.DelimSemikolon, EEAKategorie.Analog)
        Messwerte2.UpdateDescrs("I 1 [A];I 2 [A];I 3 [A];P [kW];S [kVA];Q [kVAr];P-Fac;f [Hz]" & vbCrLf)


        picLogo.Left = 15 + LEDs_Std_1.Width + Messwerte1.Width + Messwerte2.Width - picLogo.Width - 7
        ' Sizes the form so the right-most panel has a 15-pixel margin.
        Width = 15 + panMW2.Left + panMW2.Width + 15

        butIconBar.Tag = -1

        BackColorSet()
        BaseLoad()

        butTest.Visible = False


    End Sub

    Private Sub frmPQID_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize


        BaseResize()

        ' Keeps the logo's right edge aligned with the right edge of the right-most panel.
        picLogo.Left = panMW2.Left + panMW2.Width - picLogo.Width

    End Sub

    Private Sub frmPQID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        ' The first base handler that reports the key as handled ends processing.
        If BaseKeyPress(sender, e) Then
            Exit Sub
        End If

        If BaseKeySetStd(sender, e) Then
            Exit Sub
        End If


    End Sub


    Sub New()


        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        IconBar = New TIconBar(Me)
    End Sub

    Private Sub butIconBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butIconBar.Click
        IconBarShow(Nothing)
    End Sub

    Private Sub ibarButSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ibarButSel.Click
        IconBarShow(False)
        ' Hiding the form ends ShowDialog inside DoDialog, which then returns the new device.
        If ChangeDevice() Then Hide()
    End Sub

    Private Sub frmPQID_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move
        BaseMove()
    End Sub

    Private Sub butTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTest.Click

    End Sub

    Private Sub MPViews(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ibarButView.Click
        IconBarShow(False)
        ' Works like ibarButSel_Click, but for a view change.
        If ChangeView() Then Hide()
    End Sub
End Class
