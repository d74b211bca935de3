''' <summary>
''' Presents a modal panel for one station, captioned REG-D, Pan-D or REG-DM according to its type
''' code. DoDialog builds the LED views and status buttons, optionally scans COM3 devices, fills the
''' query slots in AbfrageBefehle, starts the timer and then blocks in ShowDialog. While the dialog
''' is open, UpdatePanel routes each answer by AntwortArt to the display, LED, relay, input, name
''' and colour updaters. Buttons and keys send single characters through SendeTaste, or hand/auto
''' commands through SendeHandAuto. Hiding the form ends ShowDialog, after which DoDialog passes
''' BaseViewParams and DevNext back to the caller through its ByRef parameters.
''' </summary>
Public Class frmRegler
#Region "Vars"
    Dim LEDs_Std As modMain.TViewLED
    Dim Rel_Std As modMain.TViewLED
    Dim Eing_Std As modMain.TViewLED
    ''' <summary>
    ''' Three status LEDs, indices 0 to 2: two in panHandAuto fed from LED characters 8 and 9, and
    ''' one combined flame/BMA LED in panLocRem fed from characters 10 and 11.
    ''' </summary>
    Dim LEDS_Std_Button(2) As modViewMan.TLED
    ''' <summary>
    ''' Assigned to Station.LEDCount in DoDialog before the base dialog runs.
    ''' </summary>
    Const LED_Std_Anzahl As Integer = 7 '7 + 2 Flammen-LED-DM
    ''' <summary>
    ''' Fallback labels for the three relay lines in UpdateLEDFuNames when the device reports six or
    ''' fewer names.
    ''' </summary>
    Dim LEDNames_Old() As String = {"< U", "> U", "> I"}
#End Region

    '######################################################################################################
    '------------------------------ Main Stuff ----------------------------------------------------------
    '######################################################################################################
    Friend Overrides Function DoDialog(ByRef Station As TDevice, ByRef ViewParams As TViewParams) As Boolean
        Dim Dummy As String = ""
        Dim Feld, FeldLED As Integer
        Dim NewView As Boolean = False
        Dim Cnt1, Cnt2 As Integer

        Cnt1 = 0
        Cnt2 = 0
        NewView = False 'Panel Geschwindigkeit 1

        GWString.LogFile.WriteLine("Panel Regler: Start", False)
        ' Any type code other than Regler or Pan_D is treated as REG-DM, and that branch switches
        ' the TM feature on.
        If Station.TypeCode = ETypeCodes.Regler Then
            txtStation.Text = "REG-D"
        ElseIf Station.TypeCode = ETypeCodes.Pan_D Then
            txtStation.Text = "Pan-D"
        Else
            txtStation.Text = "REG-DM"
            BaseMerkmalTM = True
        End If

        BaseViewParams = ViewParams
        ' CreateControls must run before MyBase.DoDialog, because the LED views and buttons have
        ' to exist first.
        CreateControls()
        Station.LEDCount = LED_Std_Anzahl
        MyBase.DoDialog(Station, ViewParams)
        MainDisplay.Init(Me, MainDisplayLeft, 64, 245, 256, Nothing, True) 'Problem mit 245 -> Normalerweise 251
        'Panel Scan
        If COM3ViewManager.COM3_Scan Then
            If GetShowIO(BaseViewParams.PanelView, BaseViewParams.PanelViewAddon) Then
                GWString.LogFile.WriteLine("Panel Regler: Start Scan COM3", False)
                COM3ViewManager.Scan(Me, Station)
                ' The COM3 command slots are only set when the scan found at least one view, so
                ' the panel never polls for COM3 status or descriptions it cannot show.
                If COM3ViewManager.COM3ViewCount > 0 Then
                    SetCmdSpecial(ERegL_Dialoge.Dlg_COM3, COM3ViewManager.ReglStatusAll)
                    SetCmdSpecial(ERegL_Dialoge.Dlg_COM3Descr, COM3ViewManager.ReglDescrAll)
                End If
                GWString.LogFile.WriteLine("Panel Regler: Ende Scan COM3", False)
            End If
        End If

        'Regler Parameter Abfragen
        If Station.TypeCode = ETypeCodes.Regler Then
            Dummy = ""
            WinREGSrv.ELANDialog(Station.Kenn & "Merkmal# tm", Dummy, 0, "", -29)
            ' Val gives 0 for non-numeric or empty answers, so the TM feature is enabled only by a
            ' positive number; case 15 of UpdatePanel later refreshes the same flag for Regler
            ' stations.
            BaseMerkmalTM = Val(Dummy) > 0
        End If

        Me.Width += 10
        AbfrageBefehle(4) = "regledfu?# *"
        AbfrageBefehle(15) = "Merkmal# TM"
        Feld = 0
        ' Index 0 is skipped. There is no Exit, so if several LED categories exist, the MapMax of
        ' the last one wins. For example, MapMax 6 gives the query "RegLEDCol#  1..6".
        For i1 As Integer = 1 To COM3ViewManager.GeraeteKat.Length - 1
            If COM3ViewManager.GeraeteKat(i1).Kat = ELAN_HRSrv.EEAKategorie.LED Then
                Feld = COM3ViewManager.GeraeteKat(i1).MapMax
            End If
        Next
        ' Without an LED category, or with MapMax 0, slot 16 is left unchanged and UpdateLEDColors
        ' gets no fresh colour data.
        If Feld > 0 Then AbfrageBefehle(16) = "RegLEDCol#  1.." & Feld
        BaseBeforeTimerStart()
        TimerStart()

        panIconBar.Height = 0
        butIconBar.Top = 0

        'Panel anzeigen
        GWString.LogFile.WriteLine("Panel Regler: Panel anzeigen", False)
        SplashClose()
        ' Blocks until the form is hidden or closed; MPSelect, MPViews and the PageUp/PageDown
        ' handler hide it after setting DevNext and BaseViewParams.
        Me.ShowDialog()
        ' These write-backs reach the caller through the ByRef parameters and tell it which
        ' station and view to open next.
        ViewParams = BaseViewParams
        Station = DevNext
        Me.Close()
    End Function

    Friend Overrides Sub UpdatePanel()
        Dim UpdateString As String = ""
        ' The cases for LED names (4), TM feature (15) and LED colours (16) match the
        ' AbfrageBefehle slots filled in DoDialog. Case 7 is deliberately ignored, and any
        ' unlisted code falls through with no effect.
        Select Case AntwortArt
            Case 3 'Display
                ' UpdateDisplay fills UpdateString with the LED part of the display answer, which
                ' UpdateLEDs then consumes.
                MainDisplay.UpdateDisplay(Antwort, UpdateString)
                UpdateLEDs(UpdateString)
            Case 6
                UpdateRels(Antwort)
            Case 7
            Case 8
                UpdateE(Antwort)
            Case 9
                Eing_Std.UpdateDescrs(Antwort)
            Case 4 'LED Namen
                UpdateLEDFuNames(Antwort)
            Case 5
                SuddenDeviceChange()
            Case 13
                COM3ViewManager.COM3Update(Antwort)
            Case 14
                COM3ViewManager.COM3UpdateDescr(Antwort, ELAN_HRSrv.EEAKategorie.Andere)
            Case 16
                UpdateLEDColors(Antwort)
            Case 15
                ' Only Regler stations take the flag from the device; REG-DM keeps the value set
                ' in DoDialog.
                If DevCurr.TypeCode = ETypeCodes.Regler Then BaseMerkmalTM = Val(Antwort) > 0
            Case 1
                MainDisplay.cls()
        End Select
    End Sub

    Private Sub UpdateRels(ByVal LEDString As String)
        Dim Dummy As String = ""
        Rel_Std.UpdateView(LEDString)
    End Sub

    Private Sub UpdateE(ByVal LEDString As String)
        Dim Dummy As String = ""
        Eing_Std.UpdateView(LEDString)
    End Sub

    Private Sub UpdateLEDColors(ByVal Antwort As String)
        Dim Comp As modMain.TGeraeteArten
        ' Only the first non-null LED category gets the colour codes, and the loop exits right
        ' after pushing them to COM3ViewManager.UpdateLEDFuColors.
        For Each Comp In COM3ViewManager.GeraeteKat
            If Comp IsNot Nothing Then
                If Comp.Kat = ELAN_HRSrv.EEAKategorie.LED Then
                    Dim StrComp() As String = GWString.TGWString.TBlock.ToArray(Antwort)
                    ' Conversion starts at element 1 of the block array, so element 0 is left out
                    ' of the colour codes.
                    Comp.LEDColorCodes = GWString.TGWString.TArray.Str2Int(StrComp, 1)
                    COM3ViewManager.UpdateLEDFuColors()
                    Exit Sub
                End If

            End If
        Next
    End Sub

    Private Sub UpdateLEDs(ByVal LEDString As String)
        ' Strings shorter than 12 characters are ignored whole, because characters 8 to 11 are
        ' read below.
        If LEDString.Length >= 12 Then
            If DevCurr.TypeCode = ETypeCodes.Reg_DM Then
                'Problem: 0,1 -> 0,4, 1->1, 2->2 ,3->8
                'old HG, M1-U, M1, M2-U, M2, M3-U, M3,   BMA, Glüh, Störung
                'old STB, M1-U, M2-U, M1,  M2,  BMA,    Flamme, Glüh, Störung
                'new HG, M1, M1-U,  M2-U, M2, M3-U, M3, BMA,  Glüh, Störung
                LEDString = TGWString.Mid(LEDString, 0, 1, -1) & TGWString.Mid(LEDString, 4, 4, -1) & TGWString.Mid(LEDString, 1, 3, -1) & TGWString.Mid(LEDString, 8, 4, -1)
            End If
            ' The first eight characters go to the eight-LED view built in CreateControls.
            LEDs_Std.UpdateView(TGWString.Mid(LEDString, 0, 8, -1)) 'HG-BMA im LED Feld
            For Feld As Integer = 8 To 9 'M2-U und M2 als Button Außenleiter
                LEDS_Std_Button(Feld - 8).StateOn = LEDOn(LEDString, Feld)
            Next
            'Flamme BMA
            If LEDOn(LEDString, 10) Then 'Flamme ein -> BMA aus
                LEDS_Std_Button(2).State = IIf(LEDOn(LEDString, 11), ELAN_HRSrv.ERegLColor.Orange, 1)
            Else 'Flamme aus -> BMA anzeigen
                LEDS_Std_Button(2).State = IIf(LEDOn(LEDString, 11), ELAN_HRSrv.ERegLColor.Green, 0)
            End If
        End If
    End Sub

    Private Sub UpdateLEDFuNames(ByVal Antwort As String)
        Dim LedNames() As String = Split(Antwort, vbCrLf)
        ' Fewer than four names cannot fill the four LED lines read below, so the old labels stay
        ' in place.
        If LedNames.Count < 4 Then Exit Sub
        If DevCurr.TypeCode = ETypeCodes.Reg_DM Then
            'Problem: 0,1 -> 0,4, 1->1, 2->2 ,3->8
            'old HG, M1-U, M1, M2-U, M2, M3-U, M3,   BMA, Glüh, Störung
            'old STB, M1-U, M2-U, M1,  M2,  BMA,    Flamme, Glüh, Störung
            'new HG, M1, M1-U,  M2-U, M2, M3-U, M3, BMA,  Glüh, Störung
            Antwort = "Status" & vbCrLf & Antwort
        Else
            ' The rebuilt list is "Status", three relay names, then the four LED names. For
            ' example, seven names a..g give Status, e, f, g, a, b, c, d.
            Antwort = "Status" & vbCrLf
            For Feld As Integer = 0 To 2 '<U, >U >I -> Rel.
                ' With five or six names, entries 4 to 6 do not all exist, so the fixed
                ' LEDNames_Old labels are used for the relays instead.
                If LedNames.Count > 6 Then
                    Antwort += LedNames(4 + Feld) & vbCrLf
                Else
                    Antwort += LEDNames_Old(Feld) & vbCrLf
                End If
            Next
            For Feld As Integer = 0 To 3 'HG-BMA -> LED
                Antwort += LedNames(Feld) & vbCrLf
            Next
        End If
        LEDs_Std.UpdateDescrs(Antwort)
    End Sub

    Private Sub frmRegler_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, including the Me.Close after ShowDialog returns in DoDialog, so the
        ' base cleanup, device registry write and timer flush always follow the dialog.
        BaseClose()
        RegWriteDevice()
        TimerStopAndFlush()
    End Sub

    Private Sub CreateControls()
        Dim Dummy(-1) As Integer
        ' One colour array per LED of the eight-LED view: green for the first, orange for the next
        ' five, red for the last two.
        Dim FarbCodes()() As System.Drawing.Color = {New System.Drawing.Color() {Color.Green}, New System.Drawing.Color() {Color.Orange}, New System.Drawing.Color() {Color.Orange}, New System.Drawing.Color() {Color.Orange}, New System.Drawing.Color() {Color.Orange}, New System.Drawing.Color() {Color.Orange}, New System.Drawing.Color() {Color.Red}, New System.Drawing.Color() {Color.Red}}

        BackColorSet()
        'Regler
        LEDs_Std = New modMain.TViewLED(Me, panStdLED, 8, Dummy, modMain.EAntwortCodierung.GWSterne, FarbCodes, "", "LED ", 5, 55, 0, frmPanelBase.TVIEW_MODI.ViewWideY, False, 64, Nothing)
        ' Sets up the eight-LED view to read GWSterne-coded states with CrLf-separated names,
        ' matching the "Status"-prefixed list built by UpdateLEDFuNames.
        LEDs_Std.Setup(-1, "", "regledfu## *", False, modMain.EAntwortCodierung.GWSterne, modMain.EAntwortCodierung.CrLf, ELAN_HRSrv.EEAKategorie.Andere)
        ' The relay and input views sit on new Panel objects that are not panels of this form;
        ' they still take updates through UpdateRels, UpdateE and UpdatePanel case 9.
        Rel_Std = New modMain.TViewLED(Me, New System.Windows.Forms.Panel, 8, Dummy, FarbCodes, "Rel ", frmPanelBase.TVIEW_MODI.ViewWideY, 0, 0)
        Eing_Std = New modMain.TViewLED(Me, New System.Windows.Forms.Panel, 8, Dummy, FarbCodes, "E ", frmPanelBase.TVIEW_MODI.ViewWideY, 0, 0)

        'Ausnleiter
        Dim AfFarbAuto2() As System.Drawing.Color = {Color.Red, Color.Green, Color.Orange}
        Dim AfFarbAuto0() As System.Drawing.Color = {Color.Red}
        Dim AfFarbAuto1() As System.Drawing.Color = {Color.Green}
        LEDS_Std_Button(0) = New modViewMan.TLED(panHandAuto, AfFarbAuto1, 6, 65 - 50, 17, 17)
        LEDS_Std_Button(1) = New modViewMan.TLED(panHandAuto, AfFarbAuto0, 6, 65 + 0, 17, 17)
        'Flammen
        LEDS_Std_Button(2) = New modViewMan.TLED(panLocRem, AfFarbAuto2, 3, 15, 17, 17)
    End Sub

    Private Sub frmRegler_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        panIconBar.Tag = -1
        butIconBar.Tag = -1

        BaseLoad()
        ' Cleared on each load, so relay toggle state from earlier use does not carry over.
        RelaisToggles = ""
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

        ' Takes focus so that KeyPress and KeyDown reach this form straight away.
        Me.Focus()
    End Sub

    Private Sub frmRegler_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        BaseResize()
    End Sub

    Private Sub frmRegler_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim Cmd As String
        ' The base handlers get the key first; only keys that neither of them consumes reach the
        ' A/H check.
        If BaseKeyPress(sender, e) Then
            Exit Sub
        End If
        If BaseKeySetStd(sender, e) Then
            Exit Sub
        End If
        ' Upper-casing means both "a" and "A" switch to automatic, and both "h" and "H" switch to
        ' hand mode.
        Cmd = e.KeyChar.ToString.ToUpper
        If Cmd = "A" Then
            SendeHandAuto(True, "RegAuto")
        ElseIf Cmd = "H" Then
            SendeHandAuto(False, "RegAuto")
        End If
    End Sub

    Private Sub butIconBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butIconBar.Click
        IconBarShow()
    End Sub
    Friend Overrides Sub IconBarShow(Optional ByVal state As Boolean? = Nothing)
        ' With no argument this toggles, treating a height of 10 or less as collapsed.
        If Not state.HasValue Then state = panIconBar.Height <= 10
        If state Then
            ' The toggle button moves to the panel's lower edge so it stays visible below the
            ' opened bar.
            panIconBar.Height = 58 '49 + 9
            butIconBar.Top = 58
        Else
            panIconBar.Height = 0
            butIconBar.Top = 0
        End If
    End Sub

    Sub New()
        GWString.LogFile.WriteLine("InitializeComponent Start", False)
        ' This call is required by the designer.
        InitializeComponent()
        GWString.LogFile.WriteLine("InitializeComponent Ende", False)
        ' Add any initialization after the InitializeComponent() call.

    End Sub
#Region "Buttons"
    Private Sub butF1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butF1.Click
        SendeTaste(CChar("1"))
    End Sub

    Private Sub butF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butF2.Click
        SendeTaste(CChar("2"))
    End Sub

    Private Sub butF3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butF3.Click
        SendeTaste(CChar("3"))
    End Sub

    Private Sub butF4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butF4.Click
        SendeTaste(CChar("4"))
    End Sub

    Private Sub butF5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butF5.Click
        SendeTaste(CChar("5"))
    End Sub

    Private Sub butAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAuto.Click
        SendeHandAuto(True, "RegAuto")
    End Sub

    Private Sub butHand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butHand.Click
        SendeHandAuto(False, "RegAuto")
    End Sub

    Private Sub butUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUp.Click
        SendeTaste(CChar("+"))
    End Sub

    Private Sub butDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDown.Click
        SendeTaste(CChar("-"))
    End Sub

    Private Sub butLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLeft.Click
        SendeTaste(CChar("<"))
    End Sub

    Private Sub butRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRight.Click
        SendeTaste(CChar(">"))
    End Sub

    Private Sub butEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butEnter.Click
        SendeTaste(CChar("#"))
    End Sub

    Private Sub butLocRem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLocRem.Click
        SendeTaste(CChar("r"))
    End Sub

#End Region

    Private Sub butMenu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles butMenu.MouseDown
        ' The right button sends "s" and any other button sends "m"; butEsc below follows the same
        ' pattern with "q" and "!".
        If e.Button = Windows.Forms.MouseButtons.Right Then
            SendeTaste(CChar("s"))
        Else
            SendeTaste(CChar("m"))
        End If
    End Sub

    Private Sub butEsc_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles butEsc.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            SendeTaste(CChar("q"))
        Else
            SendeTaste(CChar("!"))
        End If
    End Sub

    Private Sub frmRegler_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

    End Sub

    Private Sub MPSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMPSelect.Click
        IconBarShow(False)
        ' Hiding ends ShowDialog in DoDialog, which then returns DevNext to the caller.
        If ChangeDevice() Then Me.Hide()
    End Sub

    Private Sub frmRegler_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim Handled As Boolean = False
        If e.KeyCode = Keys.PageUp Or e.KeyCode = Keys.PageDown Then
            ' PageUp/PageDown switch to the TM view of the same device only when BaseMerkmalTM is
            ' set; otherwise the keys do nothing here.
            If BaseMerkmalTM Or Handled Then
                DevNext = DevCurr
                BaseViewParams.PanelView = EPanelViews.TM
                Me.Hide()
            End If
        End If
    End Sub

    Private Sub frmRegler_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        BaseMove()
    End Sub

    Private Sub MPViews(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picViews.Click
        IconBarShow(False)
        ' Same exit path as MPSelect, but for a change of view instead of a change of device.
        If ChangeView() Then Me.Hide()
    End Sub

End Class
