' Shows a front panel for a REG-DA, REG-DMA or REG-DPA unit as a modal form built on frmPanelBase,
' and turns the unit's replies into display text, LED states and LED labels. DoDialog prepares the
' form, fills in the type-specific query commands, starts the base timer and then blocks in
' ShowDialog. While the form is open, the overridden UpdatePanel gets each reply and routes it by
' AntwortArt. Buttons send single key characters through SendeTaste, and the Up and Down buttons
' repeat through tmrUpDown while they are held. Handlers that leave the view set DevNext or
' BaseViewParams and hide the form, which ends ShowDialog so that DoDialog can return.
Imports System.Drawing
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic

Partial Public Class frmRegDA
    Inherits frmPanelBase


    Private Const ButtonHeight = 45
    Private Const ButtonWid = 85

    ''' <summary>
    ''' Eighteen LED widgets built in CreateControls. Indexes 0 to 13 are stacked in panLEDs and 14
    ''' to 17 sit beside the Auto, Hand, Remote and Local buttons. UpdateLEDs writes all 18.
    ''' </summary>
    Private LEDs() As TLED
    ''' <summary>
    ''' Maps each LED index to a position in the LED string for REG-DA and REG-DMA. LED_Std_Anzahl
    ''' is a constant, so entry 1 is 12 even though it is declared below. For example, LEDs(1) reads
    ''' position 12, LEDs(2) reads position 4, and the Auto LED LEDs(14) reads position 8. It must
    ''' keep 18 entries, one per LED.
    ''' </summary>
    Private LEDOrdnung_DA() As Int32 = {0, LED_Std_Anzahl, 4, 5, 6, 7, 1, 2, 3, 13, 14, 15, _
                        16, 17, 8, 9, 11, 10}
    ''' <summary>
    ''' DoDialog stores this in Station.LEDCount. UpdateLEDFuNames uses it both in its line-count
    ''' threshold and as index 12.
    ''' </summary>
    Private Const LED_Std_Anzahl = 12

    ''' <summary>
    ''' Set while Up or Down is held down, so that tmrUpDown repeats the key. MouseUp clears both
    ''' flags.
    ''' </summary>
    Private PressedUp As Boolean
    Private PressedDown As Boolean

    ''' <summary>
    ''' Runs the whole panel session and returns only after the form is hidden. Order matters:
    ''' LEDCount is set before the base DoDialog, and the controls exist before the COM3 scan. The
    ''' query commands are filled in before BaseBeforeTimerStart and TimerStart, so polling starts
    ''' with the right queries.
    ''' </summary>
    Friend Overrides Function DoDialog(ByRef Station As TDevice, ByRef ViewParams As TViewParams) As Boolean
        Station.LEDCount = LED_Std_Anzahl
        MyBase.DoDialog(Station, ViewParams)
        MainDisplay.Init(Me, 130, 64, 245, 256, Nothing, True)

        CreateControls()

        PressedDown = False
        PressedUp = False
 
        ' COM3 bei REG-DA der erste im Bus.
        If COM3ViewManager.COM3_Scan Then
            ' The COM3 scan runs only when scanning is enabled and the current panel view shows
            ' I/O. Special commands 13 and 14 get the combined status and description queries only
            ' if at least one view was found.
            If GetShowIO(BaseViewParams.PanelView, BaseViewParams.PanelViewAddon) Then
                LogFile.WriteLine("Panel RegDA: Start Scan COM3", False)
                COM3ViewManager.Scan(Me, Station)

                If COM3ViewManager.COM3ViewCount() > 0 Then
                    SetCmdSpecial(13, COM3ViewManager.ReglStatusAll)
                    SetCmdSpecial(14, COM3ViewManager.ReglDescrAll)
                End If
            End If
        End If

        ' Asks a REG-DA once for the TM feature, and b receives the reply. Any positive numeric
        ' reply turns the feature on. All other types keep it off.
        Dim b = ""
        If Station.TypeCode = ETypeCodes.Reg_DA Then
            ELAN_HRSrv.WinREGSrv.ELANDialog(Station.Kenn & "Merkmal# tm", b, ELAN_HRSrv.ESrvDlgOptions.NoMsg, "", -29)
            BaseMerkmalTM = Val(b) > 0
        Else
            BaseMerkmalTM = False
        End If

        ' Aligns the logo's right edge with the right edge of panF.
        picLogo.Left = panF.Left + panF.Width - picLogo.Width

        ' REG-DA and REG-DMA share the regledfu query in slot 4. Every other type is labelled
        ' REG-DPA and uses espledfu.
        If Station.TypeCode = ETypeCodes.Reg_DA Then
            txtStation.Text = "REG-DA"
            AbfrageBefehle(4) = "regledfu?# *"
        Else
            If Station.TypeCode = ETypeCodes.Reg_DMA Then
                txtStation.Text = "REG-DMA"
                AbfrageBefehle(4) = "regledfu?# *"
            Else
                txtStation.Text = "REG-DPA"
                AbfrageBefehle(4) = "espledfu?# *"
            End If
        End If

        ' When TM is present, slot 15 repeats the TM query during polling.
        If BaseMerkmalTM Then
            AbfrageBefehle(15) = "Merkmal# TM"
        End If
        BaseBeforeTimerStart()
        TimerStart()
        ' The icon bar starts collapsed. IconBarShow opens it to 58.
        panIconBar.Height = 0
        butIconBar.Top = 0

        ' Blocks until the form is hidden. After that, the chosen view and DevNext go back to the
        ' caller, and the form is closed.
        ShowDialog()
        ViewParams = BaseViewParams
        Station = DevNext
        Me.Close()
    End Function

    ''' <summary>
    ''' PageUp or PageDown switches to the TM view, but only when BaseMerkmalTM is set, since b
    ''' stays False. DevNext = DevCurr keeps the same station, and hiding the form ends ShowDialog.
    ''' </summary>
    Private Sub frmRegDA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Key Pressed geht nicht mit Pijl hoch Cursor.
        Dim b As Boolean = False
        If (e.KeyCode = System.Windows.Forms.Keys.PageUp) Or (e.KeyCode = System.Windows.Forms.Keys.PageDown) Then
            If BaseMerkmalTM Or b Then
                ' Change Next View
                DevNext = DevCurr
                BaseViewParams.PanelView = EPanelViews.TM
                Me.Hide()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Offers the key to the shared base handlers in turn. The first one that reports it as handled
    ''' ends processing.
    ''' </summary>
    Private Sub frmRegDA_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If BaseKeyPress(sender, e) Then
            Exit Sub
        End If
        If BaseKeySetStd(sender, e) Then
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' The tags of the icon bar panel and its button are set to -1 before BaseLoad runs.
    ''' </summary>
    Private Sub frmRegDA_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        panIconBar.Tag = -1
        butIconBar.Tag = -1
        MyBase.BaseLoad()
    End Sub

    ''' <summary>
    ''' Routes the reply in Antwort by its kind. A display reply also yields the LED string for
    ''' UpdateLEDs, and an LED function reply relabels the LEDs. COM3 replies go to the COM3 view
    ''' manager, and a user-defined reply refreshes the TM flag. A device reply triggers
    ''' SuddenDeviceChange, and other kinds are ignored.
    ''' </summary>
    Friend Overrides Sub UpdatePanel()
        ' Alle Updates in abgeleitetes Form
        Dim LEDString = ""
        Select Case AntwortArt
            Case ERegL_Dialoge.Dlg_DD
                MainDisplay.UpdateDisplay(Antwort, LEDString)
                UpdateLEDs(LEDString)

            Case ERegL_Dialoge.Dlg_LEDFu
                UpdateLEDFuNames()

            Case ERegL_Dialoge.Dlg_COM3
                COM3ViewManager.COM3Update(Antwort)

            Case ERegL_Dialoge.Dlg_COM3Descr
                COM3ViewManager.COM3UpdateDescr(Antwort, ELAN_HRSrv.EEAKategorie.Andere)

            Case ERegL_Dialoge.Dlg_Userdefined
                BaseMerkmalTM = Val(Antwort) > 0

            Case ERegL_Dialoge.Dlg_Device
                SuddenDeviceChange()
        End Select
    End Sub

    Private Sub UpdateDisplay()
        ' im Display - Status steht eine LED Info
    End Sub

    Private Sub UpdateLEDs(ByVal LEDString As String)
        If LEDString.Length < 18 Then Exit Sub
        Dim I As Int32
        If (GetTypeCode() = ETypeCodes.Reg_DA) Or (GetTypeCode() = ETypeCodes.Reg_DMA) Then
            For I = 0 To 17
                LEDs(I).StateOn = LEDOn(LEDString, LEDOrdnung_DA(I))
            Next I
        Else
            For I = 0 To 17
                LEDs(I).StateOn = (LEDOn(LEDString, I))
            Next I
        End If
    End Sub

    Private Sub UpdateLEDFuNames()
        Dim H() As String = Split(Antwort, vbCrLf)
        Dim Verschiebung As Int32
        If GetTypeCode() = ETypeCodes.Reg_DPA Then
            Verschiebung = 0
        Else
            Verschiebung = 2
        End If
        If H.Length + Verschiebung < LED_Std_Anzahl + 2 Then Exit Sub
        If GetTypeCode() = ETypeCodes.Reg_DPA Then
            ' Kein RE/SE für REGL-DPA, Service / Blocked sind hier Bit0 / Bit1
            txtLed0.Text = TRegLSupp.HRL_GetText(H(0))
            txtLed1.Text = TRegLSupp.HRL_GetText(H(1))
        End If

        txtLed2.Text = TRegLSupp.HRL_GetText(H(2 - Verschiebung))
        txtLed3.Text = TRegLSupp.HRL_GetText(H(3 - Verschiebung))
        txtLED4.Text = TRegLSupp.HRL_GetText(H(4 - Verschiebung))
        txtLED5.Text = TRegLSupp.HRL_GetText(H(5 - Verschiebung))
        txtLed6.Text = TRegLSupp.HRL_GetText(H(6 - Verschiebung))
        txtLed7.Text = TRegLSupp.HRL_GetText(H(7 - Verschiebung))
        txtLed8.Text = TRegLSupp.HRL_GetText(H(8 - Verschiebung))
        txtLed9.Text = TRegLSupp.HRL_GetText(H(9 - Verschiebung))
        txtLed10.Text = TRegLSupp.HRL_GetText(H(10 - Verschiebung))
        txtLed11.Text = TRegLSupp.HRL_GetText(H(11 - Verschiebung))
        txtLed12.Text = TRegLSupp.HRL_GetText(H(LED_Std_Anzahl - Verschiebung))
        txtLed13.Text = TRegLSupp.HRL_GetText(H(13 - Verschiebung))
    End Sub

    ''' <summary>
    ''' With Nothing it toggles: a height of 10 or less counts as collapsed, so the bar opens, and
    ''' otherwise it closes. True or False forces the bar open or closed. When open, the button
    ''' moves down below the 58-high bar.
    ''' </summary>
    Friend Overrides Sub IconBarShow(Optional ByVal state As System.Nullable(Of Boolean) = Nothing)
        If Not state.HasValue Then
            state = panIconBar.Height <= 10
        End If
        If state Then
            panIconBar.Height = 58
            butIconBar.Top = 58
        Else
            panIconBar.Height = 0
            butIconBar.Top = 0
        End If
    End Sub

#Region "Objekte Bilden"

    ''' <summary>
    ''' Positions count from top = 16 in steps of 25, so LEDs(5) sits at 16 + 5*25 = 141. LED 0 is
    ''' green, LEDs 1 and 10 to 13 are red, and LEDs 2 to 9 are orange.
    ''' </summary>
    Private Sub CreateControls()
        ' von unten beginnend
        Dim top = 16
        Dim LedDistance = 25
        Dim I As Int32
        LEDs = New TLED(17) {}
        LEDs(0) = New TLED(panLEDs, New Color() {Color.Green}, 44, top + 0, 17, 17)
        LEDs(1) = New TLED(panLEDs, New Color() {Color.Red}, 44, top + 25, 17, 17)
        For I = 2 To 9
            LEDs(I) = New TLED(panLEDs, New Color() {Color.Orange}, 44, top + I * LedDistance, 17, 17)
        Next
        For I = 10 To 13
            LEDs(I) = New TLED(panLEDs, New Color() {Color.Red}, 44, top + I * LedDistance, 17, 17)
        Next

        Dim Width = 17
        ' von Rechts
        LEDs(14) = (New TLED(panLinks, New Color() {Color.Green}, butAuto.Left - Width, butAuto.Top + 2, 17, 17))
        LEDs(15) = (New TLED(panLinks, New Color() {Color.Red}, butHand.Left - Width, butHand.Top + 2, 17, 17))
        LEDs(16) = (New TLED(panLinks, New Color() {Color.Green}, butRemote.Left - Width, butRemote.Top + 2, 17, 17))
        LEDs(17) = (New TLED(panLinks, New Color() {Color.Red}, butLocal.Left - Width, butLocal.Top + 2, 17, 17))

        ' TextBox controls
        For I = 0 To 6
            ' The panels panLEDText0 to panLEDText6 are found by name, so renaming them in the
            ' designer breaks this loop. Each panel is 44 high on a 50 step, which spans two
            ' 25-pixel LED rows.
            Dim p As Control = Controls("panLEDText" & CStr(I))
            p.Height = 44
            p.Top = panLEDs.Top + top - 1 + (I * 50)
            p = Nothing
        Next I

        ButtonStyleBlue(ButF1)
        ButtonStyleBlue(ButF2)
        ButtonStyleBlue(ButF3)
        ButtonStyleBlue(ButF4)
        ButtonStyleBlue(ButF5)

        ButtonStyleBlue(butHand)
        ButtonStyleBlue(butAuto)

        ButtonStyleBlue(butLocal)
        ButtonStyleBlue(butRemote)
        
        ButtonStyleBlue(butUp)
        ButtonStyleBlue(butDown)
        ButtonStyleBlue(butLeft)
        ButtonStyleBlue(butRight)
        ButtonStyleBlue(butEsc)
        ButtonStyleBlue(butMenu)

        ButtonStyleOrange(butEnter)
        ButtonStyleOrange(butAck)

        BackColorSet()
    End Sub

    ''' <summary>
    ''' Removes the border and sets only the pressed color. Other colors are left as they are.
    ''' </summary>
    Private Sub ButtonStyleBlue(ByRef But As Button)
        With But
            .FlatAppearance.MouseDownBackColor = ColorEbBlau
            .FlatAppearance.BorderSize = 0
        End With
    End Sub

    Private Sub ButtonStyleOrange(ByRef But As Button)
        With But
            .FlatAppearance.MouseDownBackColor = ColorEbOrange
            .FlatAppearance.BorderSize = 0
        End With
    End Sub


    ''' <summary>
    ''' The pressed flags are cleared before InitializeComponent, and the two log lines bracket that
    ''' call.
    ''' </summary>
    Public Sub New()
        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        PressedUp = False
        PressedDown = False

        LogFile.WriteLine("InitializeComponent Start", False)
        InitializeComponent()
        LogFile.WriteLine("InitializeComponent Ende", False)
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

#End Region

    ''' <summary>
    ''' BaseClose also runs for the Me.Close at the end of DoDialog.
    ''' </summary>
    Private Sub GWDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        BaseClose()
    End Sub

    Private Sub frmRegDA_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        BaseResize()
    End Sub

    Private Sub butIconBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butIconBar.Click
        IconBarShow(Nothing)
    End Sub

    ''' <summary>
    ''' Collapses the icon bar first. The form is hidden only when ChangeDevice reports a change,
    ''' which ends ShowDialog.
    ''' </summary>
    Private Sub MPSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMPSelect.Click
        IconBarShow(False)
        Dim B = ChangeDevice()
        If B Then
            Me.Hide()
        End If
    End Sub

    Private Sub picTrafo_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    Private Sub ButF1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButF1.Click
        SendeTaste("1"c)
    End Sub

    Private Sub ButF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButF2.Click
        SendeTaste("2"c)
    End Sub

    Private Sub ButF3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButF3.Click
        SendeTaste("3"c)
    End Sub

    Private Sub ButF4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButF4.Click
        SendeTaste("4"c)
    End Sub

    Private Sub ButF5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButF5.Click
        SendeTaste("5"c)
    End Sub

    ''' <summary>
    ''' Auto and Hand share SendeHandAuto with the same name, and the Boolean picks the mode.
    ''' </summary>
    Private Sub butAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAuto.Click
        SendeHandAuto(True, "RegAuto")
    End Sub

    Private Sub butHand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butHand.Click
        SendeHandAuto(False, "RegAuto")
    End Sub

    Private Sub butUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUp.Click

    End Sub

    Private Sub butDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDown.Click

    End Sub

    Private Sub butRemote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRemote.Click
        SendeTaste("e"c)
    End Sub

    Private Sub butLocal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLocal.Click
        SendeTaste("r"c)
    End Sub

    Private Sub butAck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAck.Click

    End Sub

    Private Sub butLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLeft.Click
        SendeTaste("<"c)
    End Sub

    Private Sub butRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRight.Click
        SendeTaste(">"c)
    End Sub

    Private Sub butEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butEnter.Click
        SendeTaste("#"c)
    End Sub

    ''' <summary>
    ''' A right click sends 's', and any other mouse button sends 'm'.
    ''' </summary>
    Private Sub butMenu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles butMenu.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            SendeTaste("s"c)
        Else
            SendeTaste("m"c)
        End If
    End Sub

    ''' <summary>
    ''' A right click sends 'q', and any other mouse button sends '!'.
    ''' </summary>
    Private Sub butEsc_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles butEsc.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            SendeTaste("q"c)
        Else
            SendeTaste("!"c)
        End If
    End Sub

    ''' <summary>
    ''' Sends one step at once on MouseDown rather than Click. tmrUpDown keeps repeating it while
    ''' PressedUp stays set.
    ''' </summary>
    Private Sub butUp_MouseDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUp.MouseDown
        SendeTaste("+"c)
        PressedUp = True
    End Sub

    Private Sub butDown_MouseDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDown.MouseDown
        SendeTaste("-"c)
        PressedDown = True
    End Sub

    ''' <summary>
    ''' One handler serves both buttons and clears both flags, so releasing either button stops any
    ''' repeat.
    ''' </summary>
    Private Sub UpDown_Mouseup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUp.MouseUp, butDown.MouseUp
        PressedDown = False
        PressedUp = False
    End Sub

    ''' <summary>
    ''' Each tick sends '+' or '-' for whichever flag is set, and beeps once if either is set. The
    ''' repeat rate is the timer's interval.
    ''' </summary>
    Private Sub tmrUpDown_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrUpDown.Tick
        If PressedUp Then SendeTaste("+"c)
        If PressedDown Then SendeTaste("-"c)
        If PressedUp Or PressedDown Then
            Beep()
        End If
    End Sub

    Private Sub frmRegDA_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move
        BaseMove()
    End Sub

    ''' <summary>
    ''' Works like MPSelect, but hides only when ChangeView reports a change.
    ''' </summary>
    Private Sub MPViews(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picViews.Click
        IconBarShow(False)
        Dim B = ChangeView()
        If B Then
            Me.Hide()
        End If
    End Sub
End Class
