' Drives the front-panel dialog for an EOR-D or PAN-D station. DoDialog prepares the display, the
' query commands and optional COM3 views, then starts the base timer and blocks in ShowDialog
' until the form is hidden or closed. While the form is open, UpdatePanel routes each reply kind
' in AntwortArt to one target: the main display, the LED row, the LED captions or the COM3 views.
' The LED row LEDs_Std is built only for non-PAN-D devices, so both LED methods check the type
' code before touching it. Buttons forward single key characters through SendeTaste, and a device
' or view change ends the dialog by hiding the form.
Option Explicit On

Imports DevExpress.XtraEditors

Public Class frmEOR
    Inherits frmPanelBase
    ''' <summary>
    ''' Row of six standard LEDs, created in frmRegler_Load only when the station is not PAN-D, so
    ''' it stays Nothing for PAN-D.
    ''' </summary>
    Private LEDs_Std As TViewLED
    ' Layout values of this form; the icon bar is as high as in the other panels.
    Friend Class TConfiguration
        Public IconBarHeight As Integer = 58
    End Class
    Friend ReadOnly Configuration As New TConfiguration
    '----------------------------------------------------------------------------------
    Friend Overrides Function DoDialog(ByRef Station As TDevice, ByRef ViewParams As TViewParams) As Boolean
        Dim Ret As Boolean = False
        ' The base result is returned at the end and also gates the COM3 scan below.
        Ret = MyBase.DoDialog(Station, ViewParams)

        If Station.TypeCode = ETypeCodes.Pan_D Then
            txtStation.Text = "PAN-D"
        Else
            txtStation.Text = "EOR-D"

            ' Only EOR-D replaces query slots 4 and 15, so PAN-D keeps whatever the base put
            ' there.
            AbfrageBefehle(4) = "eorledfu# *"
            AbfrageBefehle(15) = "Merkmal# TM"
        End If

        MainDisplay.Init(Me, MainDisplayLeft, 64, 245, 256, Nothing, True)

        ' COM3 views are scanned only when scanning is enabled, the base dialog succeeded and the
        ' IO view is shown. Special commands 13 and 14 are set only if at least one view was
        ' found.
        If COM3ViewManager.COM3_Scan And Ret Then
            If GetShowIO(BaseViewParams.PanelView, BaseViewParams.PanelViewAddon) Then
                COM3ViewManager.Scan(Me, Station)
                If COM3ViewManager.COM3ViewCount > 0 Then
                    SetCmdSpecial(13, COM3ViewManager.ReglStatusAll)
                    SetCmdSpecial(14, COM3ViewManager.ReglDescrAll)
                End If
            End If
        End If

        Width = Width + 10

        BaseBeforeTimerStart()
        TimerStart()

        ' The icon bar starts collapsed, and IconBarShow reopens it to
        ' Configuration.IconBarHeight.
        panIconBar.Height = 0
        butIconBar.Top = 0

        ' This call blocks until the form is hidden or closed. Afterwards the current view
        ' parameters and DevNext are handed back through the ByRef parameters before the form is
        ' closed.
        ShowDialog()

        ViewParams = BaseViewParams
        Station = DevNext
        Close()
        Return Ret
    End Function
    '----------------------------------------------------------------------------------
    Friend Overrides Sub UpdatePanel()
        ' Text is passed to UpdateDisplay and then to UpdateLEDs, so the LED row receives whatever
        ' Text holds after the display update.
        Dim Text As String = ""

        ' PAN-D handles only display replies and device changes because it has no LED row, and
        ' every other reply kind is ignored for it.
        If DevCurr.TypeCode = ETypeCodes.Pan_D Then
            Select Case AntwortArt
                Case ERegL_Dialoge.Dlg_DD
                    MainDisplay.UpdateDisplay(Antwort, Text)
                Case ERegL_Dialoge.Dlg_Device
                    SuddenDeviceChange()
            End Select
        Else
            Select Case AntwortArt
                Case ERegL_Dialoge.Dlg_DD
                    MainDisplay.UpdateDisplay(Antwort, Text)
                    UpdateLEDs(Text)
                Case ERegL_Dialoge.Dlg_LEDFu
                    UpdateLEDFuNames(Antwort)
                Case ERegL_Dialoge.Dlg_Device
                    SuddenDeviceChange()
                Case ERegL_Dialoge.Dlg_COM3
                    COM3ViewManager.COM3Update(Antwort)
                Case ERegL_Dialoge.Dlg_COM3Descr
                    COM3ViewManager.COM3UpdateDescr(Antwort, ELAN_HRSrv.EEAKategorie.Andere)
            End Select
        End If

    End Sub
    '----------------------------------------------------------------------------------
    Private Sub UpdateLEDs(ByVal LEDString As String)
        ' LEDString -> Vom COM-Port gelesenes LED-Abbild
        Dim Pos As Integer
        Dim LEDPos As Integer
        ' Ret begins with the characters TGWString.Mid takes at positions 1 and 0, in that order,
        ' followed by one digit per LED pair.
        Dim Ret As String
        ' Links Relais-LED (Trennung)
        Ret = GWString.TGWString.Mid(LEDString, 1, 1, -1) + GWString.TGWString.Mid(LEDString, 0, 1, -1)
        ' The empty PAN-D branch skips UpdateView because LEDs_Std is never created for PAN-D.
        If DevCurr.TypeCode = ETypeCodes.Pan_D Then
        Else
            ' LED-Icons der Standard-LEDs belegen
            ' Hardwaretest-LEDs anzeigen (Störung/Status)
            For Pos = 0 To 3
                ' Standard-LED-Anzeige
                LEDPos = Pos * 2 + 2
                ' Each pass reads the LED pair at LEDPos and LEDPos+1 (positions 2-3, 4-5, 6-7,
                ' 8-9) and appends one digit: both on gives 1, only the first gives 2, only the
                ' second gives 3, and neither gives 0. Example: with Pos 1, position 4 on and 5
                ' off appends 2.
                If LEDOn(LEDString, LEDPos) Then
                    If LEDOn(LEDString, LEDPos + 1) Then
                        Ret += "1"
                    Else
                        Ret += "2"
                    End If
                Else
                    If LEDOn(LEDString, LEDPos + 1) Then
                        Ret += "3"
                    Else
                        Ret += "0"
                    End If
                End If

            Next Pos

            ' The whole string goes to the LED row in one call: the leading characters plus four
            ' pair digits.
            LEDs_Std.UpdateView(Ret)
        End If

    End Sub
    '----------------------------------------------------------------------------------
    Private Sub UpdateLEDFuNames(ByVal Antwort As String)
        Dim Style As Integer
        Dim State As Integer

        ' PAN-D has no LED row, so its captions are not updated.
        If DevCurr.TypeCode = ETypeCodes.Pan_D Then
            Return
        End If

        ' Two values are taken by consecutive ExtrLine calls on the reply; the first goes to State
        ' and the second to Style.
        State = CInt(Val(GWString.TGWString.TBlock.ExtrLine(Antwort)))                '--- LED 1
        Style = CInt(Val(GWString.TGWString.TBlock.ExtrLine(Antwort)))                  '--- LED 2

        ' A value of 3 swaps in a localized caption. Style chooses the first caption (id_status or
        ' LED 1) and State chooses the second (id_stoerung or LED 2).
        Antwort = CStr(IIf((Style = 3), GWLanguage.GWResString("id_status") + vbCrLf, "LED 1" + vbCrLf))
        Antwort &= IIf((State = 3), GWLanguage.GWResString("id_stoerung") + vbCrLf, "LED 2" + vbCrLf)
        ' Six captions in total, one for each LED created in frmRegler_Load.
        Antwort &= "LED 3" & vbCrLf & "LED 4" & vbCrLf & "LED 5" & vbCrLf & "LED 6"

        LEDs_Std.UpdateDescrs(Antwort)

    End Sub
    '----------------------------------------------------------------------------------
    Private Sub frmRegler_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Base cleanup runs first, then RegWriteDevice writes the device.
        BaseClose()
        RegWriteDevice()
    End Sub
    '----------------------------------------------------------------------------------
    Private Sub frmRegler_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Eight colour sets with indices 0 to 7; the first two hold a single colour and the other
        ' six hold three colours each.
        Dim BackCol(7)() As Color

        'Standard LEDs belegen

        BackCol(0) = New Color() {Color.Green}
        BackCol(1) = New Color() {Color.Red}
        BackCol(2) = New Color() {Color.Orange, Color.Red, Color.Green}
        BackCol(3) = New Color() {Color.Orange, Color.Red, Color.Green}
        BackCol(4) = New Color() {Color.Orange, Color.Red, Color.Green}
        BackCol(5) = New Color() {Color.Orange, Color.Red, Color.Green}
        BackCol(6) = New Color() {Color.Orange, Color.Red, Color.Green}
        BackCol(7) = New Color() {Color.Orange, Color.Red, Color.Green}
        ' Hier alle Farben der Blink-LED in der Ausprägung 1-8 definieren
        BackColorSet()
        ' Only non-PAN-D stations get the six-LED row, and it is built before BaseLoad runs.
        If DevCurr.TypeCode = ETypeCodes.Pan_D Then
        Else
            LEDs_Std = New TViewLED(Me, panStdLED, 6, New Integer() {}, EAntwortCodierung.GWSterne, BackCol, "", "LED ",
            5, 55, 0, TVIEW_MODI.ViewWideY, False, 32, Nothing)
        End If

        panIconBar.Tag = -1
        butIconBar.Tag = -1

        BaseLoad()

        ' RelaisToggles is cleared after BaseLoad, so any value BaseLoad leaves is discarded.
        RelaisToggles = ""

        '   DevExpress Buttons (Neue Bedienelemente) für CheckItems als Property setzen

        butF1.StyleController = stycButtons
        butF2.StyleController = stycButtons
        butF3.StyleController = stycButtons
        butF4.StyleController = stycButtons
        butF5.StyleController = stycButtons

        butUp.StyleController = stycButtons
        butDown.StyleController = stycButtons
        butRight.StyleController = stycButtons
        butLeft.StyleController = stycButtons

        butEsc.StyleController = stycButtons
        butMenu.StyleController = stycButtons
        butEnter.StyleController = stycButtons

        Me.Focus()

    End Sub
    '----------------------------------------------------------------------------------
    Private Sub frmRegler_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        BaseResize()
    End Sub
    '----------------------------------------------------------------------------------
    Private Sub frmRegler_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' BaseKeyPress gets the key first, and BaseKeySetStd sees it only when the first returns
        ' False.
        If BaseKeyPress(sender, e) Then Return
        If BaseKeySetStd(sender, e) Then Return
    End Sub
    '----------------------------------------------------------------------------------
    Private Sub butIconBar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butIconBar.Click
        ' State is left Nothing, so IconBarShow toggles the bar.
        Dim State As Boolean?
        IconBarShow(State)
    End Sub
    '----------------------------------------------------------------------------------
    Friend Overrides Sub IconBarShow(Optional ByVal state As Boolean? = Nothing)
        ' Panels ausrichten
        If state Is Nothing Then state = (panIconBar.Height <= 10)
        ' With no explicit state, a bar 10 pixels high or less counts as collapsed and is opened,
        ' otherwise it is closed. Example: height 0 becomes 58, and height 58 becomes 0.
        If CBool(state) Then
            panIconBar.Height = CInt(Me.Configuration.IconBarHeight)
            ' The button moves to the bar's bottom edge so it stays just below the bar.
            butIconBar.Top = CInt(Me.Configuration.IconBarHeight)
        Else
            panIconBar.Height = CInt(0)
            butIconBar.Top = CInt(0)
        End If

    End Sub
    '----------------------------------------------------------------------------------
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

    End Sub

    Private Sub butF1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butF1.Click
        ' Each panel button sends one key character: F1 to F5 send digits 1 to 5, the arrows send
        ' + - < >, Menu sends m, Enter sends # and Esc sends !.
        SendeTaste("1"c)
    End Sub

    Private Sub butF2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butF2.Click
        SendeTaste("2"c)
    End Sub

    Private Sub butF3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butF3.Click
        SendeTaste("3"c)
    End Sub

    Private Sub butF4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butF4.Click
        SendeTaste("4"c)
    End Sub

    Private Sub butF5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butF5.Click
        SendeTaste("5"c)
    End Sub

    Private Sub butUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butUp.Click
        SendeTaste("+"c)
    End Sub

    Private Sub butDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butDown.Click
        SendeTaste("-"c)
    End Sub

    Private Sub butLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butLeft.Click
        SendeTaste("<"c)
    End Sub

    Private Sub butRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butRight.Click
        SendeTaste(">"c)
    End Sub

    Private Sub butMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butMenu.Click
        SendeTaste("m"c)
    End Sub

    Private Sub butEnter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butEnter.Click
        SendeTaste("#"c)
    End Sub

    Private Sub butEsc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butEsc.Click
        SendeTaste("!"c)
    End Sub
    '----------------------------------------------------------------------------------
    Private Sub frmEOR_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        BaseMove()
    End Sub

    Private Sub MPSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMPSelect.Click
        IconBarShow(False)
        ' The icon bar is collapsed first. Hiding the modal form lets ShowDialog in DoDialog
        ' return, and DoDialog then reports DevNext as the station.
        If ChangeDevice() Then Me.Hide()
    End Sub

    Private Sub picView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picView.Click
        ' A successful view change also ends the dialog by hiding the form.
        If ChangeView() Then Me.Hide()
    End Sub
End Class
