''' <summary>
''' Shows a device panel with two LED banks, an optional display and, when scanning is enabled,
''' extra per-device views. DoDialog builds the LED banks, registers query commands, starts the
''' timer and then blocks in ShowDialog. While the form is open, UpdatePanel routes each answer by
''' AntwortArt to the display, the LED states, the LED labels or the scanned views. The LED labels
''' mix fixed, language-dependent names set in Load with texts read line by line from an answer, and
''' the form's Tag and width carry layout state between handlers.
''' </summary>
Public Class frmPanda

    Private LEDs_Std_1 As TViewLED
    Private LEDs_Std_2 As TViewLED
    ''' <summary>
    ''' Written into Station.LEDCount before the base dialog runs, so the base class sees this
    ''' count.
    ''' </summary>
    Private Const LED_Std_Anzahl As Integer = 8

    ''' <summary>
    ''' Nominal widths written into the first ";" field of the form's Tag when the display is
    ''' toggled.
    ''' </summary>
    Private Const SizeNormal As Integer = 505
    Private Const SizeWithDisplay As Integer = 765

    ''' <summary>
    ''' Each label ends in vbCrLf so these strings join into one-label-per-line lists; Load
    ''' overwrites them for the current language.
    ''' </summary>
    Private LEDNames_Fix1 As String = "Betrieb" & vbCrLf & "Störung" & vbCrLf & "< U1" & vbCrLf & "> U2" & vbCrLf & "<< U3" & vbCrLf & ">> U4" & vbCrLf
    Private LEDNames_Fix2 As String = "Lauflampe" & vbCrLf & "Phasenfall" & vbCrLf
    ''' <summary>
    ''' Four labels placed in the middle of the second bank's twelve labels by UpdateLEDFuNames.
    ''' </summary>
    Private LEDNames_Fix3 As String = "Störung Stuf." & vbCrLf & "Störung Reg." & vbCrLf & "Auslösung" & vbCrLf & "Notaus" & vbCrLf

    ''' <summary>
    ''' Thirteen fallback texts, read at index j-1 by RelFuFixedFus for function numbers 1 to 13
    ''' that the answer does not supply.
    ''' </summary>
    Private FixedDeu As String() = {"[Auslg_LS]", "[Notaus_SS]", _
                                    "[höher]", "[tiefer]", _
                                    "00:AUS", "00:AUS", _
                                    "[Störung_SS]", "[Störung_Reg]", _
                                    "[<U1]", "[>U2]", "[<<U3]", "[>>U4]", _
                                    "[Schnellsch]"}

    Private FixedEng As String() = {"[Trip_CB]", "[Em.Stop_TC]", _
                                    "[higher]", "[lower]", _
                                    "00:OFF", "00:OFF", _
                                    "[Error_TC]", "[Error_Reg]", _
                                    "[<U1]", "[>U2]", "[<<U3]", "[>>U4]", _
                                    "[Fast_Switch]"}
    ''' <summary>
    ''' After ShowDialog returns, the caller receives BaseViewParams and DevNext through the ByRef
    ''' parameters.
    ''' </summary>
    Friend Overloads Overrides Function DoDialog(ByRef Station As TDevice, ByRef ViewParams As TViewParams) As Boolean
        Station.LEDCount = LED_Std_Anzahl
        Call MyBase.DoDialog(Station, ViewParams)

        ' One color per LED: the first bank is green, orange, then four reds, and the second bank
        ' has twelve reds.
        Dim Colors As Drawing.Color()() = {New Drawing.Color() {Color.Green}, New Drawing.Color() {Color.Orange}, _
                                           New Drawing.Color() {Color.Red}, New Drawing.Color() {Color.Red}, _
                                           New Drawing.Color() {Color.Red}, New Drawing.Color() {Color.Red}}
        Dim Colors2 As Drawing.Color()() = {New Drawing.Color() {Color.Red}, New Drawing.Color() {Color.Red}, _
                                            New Drawing.Color() {Color.Red}, New Drawing.Color() {Color.Red}, _
                                            New Drawing.Color() {Color.Red}, New Drawing.Color() {Color.Red}, _
                                            New Drawing.Color() {Color.Red}, New Drawing.Color() {Color.Red}, _
                                            New Drawing.Color() {Color.Red}, New Drawing.Color() {Color.Red}, _
                                            New Drawing.Color() {Color.Red}, New Drawing.Color() {Color.Red}}

        ' The second bank is placed LEDs_Std_1.Width + 5 to the right, so the first bank must be
        ' created first.
        LEDs_Std_1 = New TViewLED(Me, Me.panStdLED, 6, New Integer() {}, _
                                 Colors, "LED ", frmPanelBase.TVIEW_MODI.ViewWideY, 5, 64)
        LEDs_Std_2 = New TViewLED(Me, Me.panDisplay, 12, New Integer() {}, _
                                  Colors2, "LED ", frmPanelBase.TVIEW_MODI.View2Spalten, LEDs_Std_1.Width + 5, 64)
        Me.Width = Me.panDisplay.Left + Me.panDisplay.Width + 5 + 10

        ' Scanned views are built only if scanning is on and GetShowIO allows it; when at least
        ' one view is found, command slots 13 and 14 fetch status and descriptions, which
        ' UpdatePanel handles under AntwortArt 13 and 14.
        If COM3ViewManager.COM3_Scan Then
            If GetShowIO(BaseViewParams.PanelView, BaseViewParams.PanelViewAddon) Then
                Call COM3ViewManager.Scan(Me, Station)
                If COM3ViewManager.COM3ViewCount > 0 Then
                    Me.Height = 474
                    Me.SetCmdSpecial(13, COM3ViewManager.ReglStatusAll())
                    Me.SetCmdSpecial(14, COM3ViewManager.ReglDescrAll())
                End If
            End If
        End If
        Me.Width += 10

        ' Slot 4 pairs with the AntwortArt 4 branch in UpdatePanel that rebuilds the LED labels.
        AbfrageBefehle(4) = "regledfu?# *"
        Call BaseBeforeTimerStart()
        Call TimerStart()
        ' Collapses the icon bar and moves its toggle button to the top edge.
        Me.ibarMain.Height = 0
        Me.butIconBar.Top = 0
        Me.ibarButSel.AutoToolTip = False
        Me.ibarButView.AutoToolTip = False

        ' Modal: Load fires here, after both LED banks exist, and control returns only once the
        ' form is hidden or closed.
        Me.ShowDialog()
        ViewParams = BaseViewParams
        Station = DevNext
        Me.Close()
    End Function

    Friend Overloads Overrides Sub UpdatePanel()
        Dim LEDString As String = ""

        Select Case AntwortArt
            Case 3
                ' The display update also supplies the LED state string that UpdateLEDs splits
                ' across both banks.
                MainDisplay.UpdateDisplay(Antwort, LEDString)
                UpdateLEDs(LEDString)

            Case 4
                Call UpdateLEDFuNames()

            Case 13
                Call COM3ViewManager.COM3Update(Antwort)

            Case 14
                ' Fixed function names are prepended only when device category 2 is active;
                ' RelFuFixedFus rewrites Antwort in place before the description update reads it.
                If COM3ViewManager.GeraeteKat(2).Active Then _
                    Call RelFuFixedFus(Antwort)
                Call COM3ViewManager.COM3UpdateDescr(Antwort, ELAN_HRSrv.EEAKategorie.Andere)

            Case 5
                Call SuddenDeviceChange()

        End Select

        Dim zaehler As ERegL_Dialoge
    End Sub

    Private Sub UpdateLEDs(ByVal LEDString As String)
        ' The state string is split at position 6 to match the 6-LED and 12-LED banks.
        LEDs_Std_1.UpdateView(GWString.TGWString.Mid(LEDString, 0, 6, -1))
        LEDs_Std_2.UpdateView(GWString.TGWString.Mid(LEDString, 6, 12, -1))

    End Sub

    Private Sub UpdateLEDFuNames()
        Dim RegLString As String = ""
        Dim intAnzahl As Integer

        ' Counted before any extraction, because each ExtrLine call below takes the next line from
        ' Antwort.
        intAnzahl = GWString.TGWString.TBlock.LineCount(Antwort)

        LEDs_Std_1.UpdateDescrs(LEDNames_Fix1)

        RegLString = RegLString & RegLSupp.TRegLSupp.HRL_GetText(GWString.TGWString.TBlock.ExtrLine(Antwort)) & vbCrLf
        RegLString = RegLString & RegLSupp.TRegLSupp.HRL_GetText(GWString.TGWString.TBlock.ExtrLine(Antwort)) & vbCrLf
        RegLString = RegLString & RegLSupp.TRegLSupp.HRL_GetText(GWString.TGWString.TBlock.ExtrLine(Antwort)) & vbCrLf
        RegLString = RegLString & RegLSupp.TRegLSupp.HRL_GetText(GWString.TGWString.TBlock.ExtrLine(Antwort)) & vbCrLf
        RegLString = RegLString & LEDNames_Fix3
        RegLString = RegLString & RegLSupp.TRegLSupp.HRL_GetText(GWString.TGWString.TBlock.ExtrLine(Antwort)) & vbCrLf
        RegLString = RegLString & RegLSupp.TRegLSupp.HRL_GetText(GWString.TGWString.TBlock.ExtrLine(Antwort)) & vbCrLf

        If intAnzahl > 7 Then
            RegLString = RegLSupp.TRegLSupp.HRL_GetText(GWString.TGWString.TBlock.ExtrLine(Antwort)) & vbCrLf & _
                         RegLSupp.TRegLSupp.HRL_GetText(GWString.TGWString.TBlock.ExtrLine(Antwort)) & vbCrLf & _
                         RegLString
        Else
            RegLString = LEDNames_Fix2 & RegLString
        End If

        LEDs_Std_2.UpdateDescrs(RegLString)

    End Sub

    Private Sub RelFuFixedFus(ByRef antwort As String)
        Dim FixedArr As Object = IIf(GWLanguage.Language.Deutsch, FixedDeu, FixedEng)
        ' The first answer line holds ";"-separated entries that start with their function number;
        ' Val reads that leading number, so "5=x" gives 5.
        Dim FusString As String = GWString.TGWString.TBlock.ExtrLine(antwort)
        Dim NewFusString As String = ""
        Dim NewFus As String

        NewFus = GWString.TGWString.TToken.CutLeft(FusString, ";")
        ' Entries must be in ascending order: the cursor moves to the next entry only on a match,
        ' so for "2=A;5=B" slot 1 gets "[Auslg_LS]", slot 2 A's text, slots 3–4 the fixed texts
        ' and slot 5 B's text.
        For j As Integer = 1 To 13
            If Val(NewFus) = j Then
                NewFusString += GWString.TGWString.CopyFromDelim(NewFus, "=") & ";"
                NewFus = GWString.TGWString.TToken.CutLeft(FusString, ";")
            Else
                NewFusString &= FixedArr(j - 1) & ";"
            End If
        Next

        ' Numbers 14 to 18 have no fallback and appear only when the answer supplies them.
        For j As Integer = 14 To 18
            If Val(NewFus) = j Then
                NewFusString += GWString.TGWString.CopyFromDelim(NewFus, "=") & ";"
                NewFus = GWString.TGWString.TToken.CutLeft(FusString, ";")
            End If
        Next

        ' Drops the trailing ";" left by the last appended item.
        NewFusString = GWString.TGWString.TMod.CutRight(NewFusString, 1)

        ' The rebuilt line goes in front of the remaining answer, so the next reader sees it
        ' first.
        antwort = NewFusString & vbCrLf & antwort
    End Sub

    Friend Overloads Overrides Sub IconBarShow(Optional ByVal state As Boolean? = Nothing)
        ' Nothing means toggle the current visibility.
        If state Is Nothing Then state = Not ibarMain.Visible

        ibarMain.Visible = state
        Me.butIconBar.Top = IIf(ibarMain.Visible, ibarMain.Height, 0)
    End Sub

    Private Sub frmPanda_FormClosing(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call BaseClose()
    End Sub

    Private Sub frmPanda_Load(ByVal sender As Object, _
                             ByVal e As System.EventArgs) Handles Me.Load
        Call IconBarShow(False)

        ' Positions depend on the LED bank widths, which DoDialog set up before ShowDialog raised
        ' Load.
        Me.picLogo.Left = Me.LEDs_Std_1.Width + 5 + Me.LEDs_Std_2.Width - 115
        Me.chkDisplay.Left = Me.LEDs_Std_1.Width + 5 + 7
        Me.butIconBar.Tag = -1

        ' The display sits right of both banks and stays hidden until chkDisplay is checked.
        Me.MainDisplay.Init(Me, Me.LEDs_Std_1.Width + Me.LEDs_Std_2.Width + 15, 64, 245, 256, Nothing, True)
        Me.MainDisplay.Visible = False

        Me.BackColorSet()
        Call BaseLoad()

        ' The language choice is applied after BaseLoad and before any label answer arrives.
        If GWLanguage.Language.Deutsch Then
            LEDNames_Fix1 = "Betrieb" & vbCrLf & "Störung" & vbCrLf & "< U1" & vbCrLf & "> U2" & vbCrLf & "<< U3" & vbCrLf & ">> U4" & vbCrLf
            LEDNames_Fix2 = "Lauflampe" & vbCrLf & "Phasenfall" & vbCrLf
            LEDNames_Fix3 = "Störung Stuf." & vbCrLf & "Störung Reg." & vbCrLf & "Auslösung" & vbCrLf & "Notaus" & vbCrLf
        Else
            LEDNames_Fix1 = "Service" & vbCrLf & "Blocked" & vbCrLf & "< U1" & vbCrLf & "> U2" & vbCrLf & "<< U3" & vbCrLf & ">> U4" & vbCrLf
            LEDNames_Fix2 = "TC in Oper." & vbCrLf & "Phase Fault" & vbCrLf
            LEDNames_Fix3 = "Fault TC" & vbCrLf & "Fault Reg." & vbCrLf & "Inhibit High" & vbCrLf & "EMGY-Stop TC" & vbCrLf
        End If
        Me.Width += 1
    End Sub

    Private Sub frmPanda_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Call BaseResize()
        ' Keeps the logo aligned with the right edge of panDisplay after each resize.
        Me.picLogo.Left = Me.panDisplay.Left + Me.panDisplay.Width - Me.picLogo.Width
    End Sub

    Private Sub frmPanda_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' BaseKeySetStd is tried only when BaseKeyPress did not take the key.
        If BaseKeyPress(sender, e) Then
            ' Nix
        ElseIf BaseKeySetStd(sender, e) Then
            ' Nix
        End If
    End Sub


    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        IconBar = New TIconBar(Me)
    End Sub

    Private Sub butIconBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butIconBar.Click
        Call IconBarShow(Nothing)
    End Sub

    Private Sub ibarButSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ibarButSel.Click
        Call IconBarShow(False)
        ' Hiding ends ShowDialog, so DoDialog returns the newly selected device.
        If ChangeDevice() Then Me.Hide()
    End Sub

    Private Sub chkDisplay_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDisplay.CheckedChanged
        Dim TagString As String = Me.Tag

        MainDisplay.Visible = chkDisplay.Checked

        TagString = Me.Tag
        ' The Tag stores the nominal width, while the actual width is scaled by
        ' BaseViewParams.Faktor.
        GWString.TGWString.TToken.ReplaceAtNr(TagString, IIf(MainDisplay.Visible, SizeWithDisplay, SizeNormal), ";", 0)
        Me.Tag = TagString
        Me.Width = IIf(MainDisplay.Visible, BaseViewParams.Faktor * 765, BaseViewParams.Faktor * 505)
    End Sub

    Private Sub butReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butReset.Click
        ' Sends the key character "t" to the device.
        SendeTaste("t"c)
    End Sub

    Private Sub frmPanda_Move(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Move
        BaseMove()
    End Sub

    Private Sub MPViews(ByVal sender As Object, ByVal e As System.EventArgs) Handles ibarButView.Click
        Call IconBarShow(False)
        ' As with device selection, hiding the form returns control to DoDialog.
        If ChangeView() Then Me.Hide()
    End Sub

End Class
