' Drives a device panel form that shows a remote controller's display, LEDs and optional COM3
' views, and sends key presses back to it. DoDialog sets up the display and query commands, starts
' polling and shows the form modally. Each polled answer reaches UpdatePanel, which routes it by
' answer type to the display, the LED views, the LED captions, the COM3 view manager or a device
' change. UpdateLEDs relies on the LED objects that the Load handler creates. Buttons and keys
' become single-character key codes or hand/auto commands for the device.
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraEditors
Imports HRSupport.LogWindowsAPI
Imports HRSupport
Imports ELAN_HRSrv
Imports Panel.modViewMan
Imports Panel.modMain
Imports ELAN_HRSrv.HRGlobal

Public Class frmRegDP
    Inherits frmPanelBase

    ''' <summary>
    ''' Row of eight LEDs built in Load, fed by the first eight characters of the LED string and
    ''' captioned by UpdateLEDFuNames.
    ''' </summary>
    Dim LEDs_Std As TViewLED
  
    ''' <summary>
    ''' Three LEDs: index 0 (green) and 1 (red) sit on the hand/auto panel, and index 2, with green,
    ''' red and orange, sits on the local/remote panel.
    ''' </summary>
    Dim LEDS_Std_Button(2) As TLED

    ''' <summary>
    ''' Blocks in ShowDialog until the form is hidden or closed, then hands back the current view
    ''' parameters and DevNext through the ByRef arguments so the caller can open whatever panel
    ''' comes next.
    ''' </summary>
    Friend Overrides Function DoDialog(ByRef Station As TDevice, ByRef ViewParams As TViewParams) As Boolean
        MyBase.DoDialog(Station, ViewParams)

        MainDisplay.Init(Me, 106, 64, 245, 256, Nothing, True)
        ' COM3 views are scanned only when scanning is on and the current view shows I/O; special
        ' commands 13 and 14 are registered only if the scan found at least one view.
        If COM3ViewManager.COM3_Scan Then
            If GetShowIO(BaseViewParams.PanelView, BaseViewParams.PanelViewAddon) Then
                COM3ViewManager.Scan(Me, Station)
                If COM3ViewManager.COM3ViewCount > 0 Then
                    SetCmdSpecial(13, COM3ViewManager.ReglStatusAll)
                    SetCmdSpecial(14, COM3ViewManager.ReglDescrAll)
                End If
            End If
        End If

        ' Set before BaseBeforeTimerStart and TimerStart so the query list is complete when
        ' polling begins.
        AbfrageBefehle(4) = "6,8,fori,espledfu# i"
        BaseBeforeTimerStart()
        TimerStart()
        ' The icon bar starts collapsed; IconBarShow expands it to 58 pixels.
        panIconBar.Height = 0
        butIconBar.Top = 0
        ShowDialog()
        ViewParams = BaseViewParams
        Station = DevNext
        Close()

    End Function
    Friend Overrides Sub UpdatePanel()
        Dim LEDstring As String = ""

        Select Case AntwortArt
            Case ERegL_Dialoge.Dlg_DD
                ' LEDstring goes to UpdateDisplay and is then read by UpdateLEDs; if it holds
                ' fewer than 12 characters, no LED changes.
                MainDisplay.UpdateDisplay(Antwort, LEDstring)
                UpdateLEDs(LEDstring)

            Case ERegL_Dialoge.Dlg_LEDFu
                UpdateLEDFuNames(Antwort)

            Case ERegL_Dialoge.Dlg_Device
                SuddenDeviceChange()

            Case ERegL_Dialoge.Dlg_COM3
                COM3ViewManager.COM3Update(Antwort)
            Case ERegL_Dialoge.Dlg_COM3Descr
                COM3ViewManager.COM3UpdateDescr(Antwort, ELAN_HRSrv.EEAKategorie.Andere)
        End Select

    End Sub
    Private Sub UpdateLEDFuNames(ByVal Antwort As String)
        ' Two fixed captions and three blank lines come first, so the device's own descriptions
        ' start at the sixth LED (index 5).
        Antwort = "Status" & vbCrLf & "Störung" & vbCrLf & vbCrLf & vbCrLf & vbCrLf & Antwort
        LEDs_Std.UpdateDescrs(Antwort)
    End Sub
    Private Sub UpdateLEDs(ByVal LEDString As String)

        ' Twelve characters are needed: 0–7 for the LED row, 8–9 for hand/auto and 10–11 for
        ' local/remote.
        If LEDString.Length >= 12 Then

            ' Passes the characters from position 0 with length 8 to the eight-LED view.
            LEDs_Std.UpdateView(GWString.TGWString.Mid(LEDString, 0, 8, -1))

            For i As Integer = 8 To 9
                LEDS_Std_Button(i - 8).StateOn = LEDOn(LEDString, i)
            Next
            ' Characters 10 and 11 combine into one colour: both on gives orange, only 10 gives
            ' red, only 11 gives green, and neither gives off.
            If LEDOn(LEDString, 10) Then
                LEDS_Std_Button(2).State = IIf(LEDOn(LEDString, 11), ERegLColor.Orange, ERegLColor.Red)
            Else
                LEDS_Std_Button(2).State = IIf(LEDOn(LEDString, 11), ERegLColor.Green, ERegLColor.Off)
            End If

        End If
    End Sub
    Friend Overrides Sub IconBarShow(Optional ByVal state As Nullable(Of Boolean) = Nothing)

        ' With no argument it toggles: a bar 10 pixels high or less opens to 58, and a larger one
        ' closes to 0.
        If state Is Nothing Then state = (panIconBar.Height <= 10)
        If state Then
            panIconBar.Height = 58
            butIconBar.Top = 58
        Else
            panIconBar.Height = 0
            butIconBar.Top = 0
        End If

    End Sub

    Private Sub frmRegDP_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        BaseClose()
    End Sub
    Private Sub frmRegDP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' The base handlers see the key first; a True result means they consumed it, and the local
        ' hand/auto keys are skipped.
        If BaseKeyPress(sender, e) Then Return

        If BaseKeySetStd(sender, e) Then Return

        ' HAND-AUTO-Umschaltung simulieren ?
        Select Case e.KeyChar.ToString.ToUpper
            Case "A"
                SendeHandAuto(True, "RegAuto")

            Case "H"
                SendeHandAuto(False, "RegAuto")
        End Select
    End Sub
    Private Sub frmRegDP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' One colour array per LED of the eight-LED row: the first LED shows green, the rest red.
        Dim arrColorStd(7)() As Color

        arrColorStd(0) = {System.Drawing.Color.Green}
        arrColorStd(1) = {System.Drawing.Color.Red}
        arrColorStd(2) = {System.Drawing.Color.Red}
        arrColorStd(3) = {System.Drawing.Color.Red}
        arrColorStd(4) = {System.Drawing.Color.Red}
        arrColorStd(5) = {System.Drawing.Color.Red}
        arrColorStd(6) = {System.Drawing.Color.Red}
        arrColorStd(7) = {System.Drawing.Color.Red}

        ' Pictures sit only on LEDs 2 to 4; the other slots stay Nothing.
        Dim arrPicStd(8) As Image
        ' An upper bound of -1 makes an empty array with no positions.
        Dim arrPosStd(-1) As Integer

        arrPicStd(0) = Nothing
        arrPicStd(1) = Nothing
        arrPicStd(2) = My.Resources.DP_0Suche
        arrPicStd(3) = My.Resources.DP_2Pfeile
        arrPicStd(4) = My.Resources.DP_Edrschluss
        arrPicStd(5) = Nothing
        arrPicStd(6) = Nothing
        arrPicStd(7) = Nothing

        ' Eight LEDs on panStdLED, decoded with the GWSterne answer encoding and given the colours
        ' and pictures above.
        LEDs_Std = New TViewLED(Me, panStdLED, 8, arrPosStd, EAntwortCodierung.GWSterne, arrColorStd, "", "LED ", 5, 55, 0, TVIEW_MODI.ViewWideY, False, 64, arrPicStd)

        Dim lColor As Color() = {Color.Green, Color.Red, Color.Orange}
        Dim lColor1 As Color() = {Color.Red}
        Dim lColor2 As Color() = {Color.Green}
        Dim ledSize As Integer = 17

        LEDS_Std_Button(0) = New TLED(panHandAuto, lColor2, 6, 15, ledSize, ledSize)
        LEDS_Std_Button(1) = New TLED(panHandAuto, lColor1, 6, 65, ledSize, ledSize)
        ' This LED takes three colours, matching the states that UpdateLEDs sets from characters
        ' 10 and 11.
        LEDS_Std_Button(2) = New TLED(panLocRem, lColor, 3, 15, ledSize, ledSize)

        panIconBar.Tag = -1
        butIconBar.Tag = -1
        panIconBar.Height = 0
        butIconBar.Top = 0

        ' Runs after the LED objects exist and the icon bar is collapsed.
        BaseLoad()

        ' All keypad buttons share one style controller so they look alike.
        butF1.StyleController = stycButtons
        butF2.StyleController = stycButtons
        butF3.StyleController = stycButtons
        butF4.StyleController = stycButtons
        butF5.StyleController = stycButtons
        butAuto.StyleController = stycButtons
        butHand.StyleController = stycButtons
        butUp.StyleController = stycButtons
        butDown.StyleController = stycButtons
        butRight.StyleController = stycButtons
        butLeft.StyleController = stycButtons
        butEsc.StyleController = stycButtons
        butMenu.StyleController = stycButtons
        butEnter.StyleController = stycButtons

        BackColorSet()

    End Sub
    Private Sub frmRegDP_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        BaseMove()
    End Sub
    Private Sub frmRegDP_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        BaseResize()
    End Sub
    Private Sub butIconBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butIconBar.Click
        IconBarShow(Nothing)
    End Sub
    Private Sub picMPSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picMPSelect.Click
        ' Hiding the form ends ShowDialog, so DoDialog returns and passes DevNext to the caller.
        IconBarShow(False)
        If ChangeDevice() Then Me.Hide()
    End Sub
    ''' <summary>
    ''' The function keys F1 to F5 send the digits 1 to 5; the arrow, menu, enter and escape buttons
    ''' send +, -, &lt;, &gt;, m, # and !.
    ''' </summary>
    Private Sub butF1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butF1.Click
        SendeTaste("1"c)
    End Sub
    Private Sub butF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butF2.Click
        SendeTaste("2"c)
    End Sub
    Private Sub butF3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butF3.Click
        SendeTaste("3"c)
    End Sub
    Private Sub butF4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butF4.Click
        SendeTaste("4"c)
    End Sub
    Private Sub butF5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butF5.Click
        SendeTaste("5"c)
    End Sub
    Private Sub butAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAuto.Click
        SendeHandAuto(True, "RegAuto")
    End Sub
    Private Sub butHand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butHand.Click
        SendeHandAuto(False, "RegAuto")
    End Sub
    Private Sub butUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUp.Click
        SendeTaste("+"c)
    End Sub
    Private Sub butDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDown.Click
        SendeTaste("-"c)
    End Sub
    Private Sub butLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLeft.Click
        SendeTaste("<"c)
    End Sub
    Private Sub butRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butRight.Click
        SendeTaste(">"c)
    End Sub
    Private Sub butMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMenu.Click
        SendeTaste("m"c)
    End Sub
    Private Sub butEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butEnter.Click
        SendeTaste("#"c)
    End Sub
    Private Sub butEsc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butEsc.Click
        SendeTaste("!"c)
    End Sub
    ''' <summary>
    ''' Sends r to the device from the local/remote button.
    ''' </summary>
    Private Sub butLocRem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butLocRem.Click
        SendeTaste("r"c)
    End Sub
    ''' <summary>
    ''' Same flow as the device selection: collapse the bar, and hide the form when ChangeView
    ''' returns True so DoDialog returns.
    ''' </summary>
    Private Sub MPViews(ByVal sender As Object, ByVal e As System.EventArgs) Handles picView.Click
        IconBarShow(False)
        If ChangeView() Then Me.Hide()
    End Sub
End Class
