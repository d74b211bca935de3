' Shows a modal live panel for a PQI-D or PQI-DA device. DoDialog asks the device which variant it
' is, builds one LED view and two measurement views to match, sets the polling query and then
' blocks in ShowDialog. Each poll answer reaches UpdatePanel, and device-data answers go to
' UpdateMonitor. UpdateMonitor splits the text line by line into the first view, then the second
' view, and joins what is left into the LED digits for UpdateLEDs. The UU flag is set once before
' the controls exist, and it picks both the layout and the parser, so the two always match the
' same variant.
Imports System.Math
Imports GWString
Imports GWTools


Public Class frmPQID

    Inherits Panel.frmPanelBase

    Private UU As Boolean = False  'Gerät krnnt Uss

    Private LEDs_Std_1 As modMain.TViewLED
    Private Messwerte1 As modMain.TViewAna
    Private Messwerte2 As modMain.TViewAna
    Const LED_COUNT As Integer = 7
    Const VAL_MAX As Integer = 12

    ''' <summary>
    ''' Seven LED captions, one per line, in the same order as the seven characters UpdateLEDs
    ''' builds: two from the first digit, then one per following digit.
    ''' </summary>
    Private LEDNames_Fix1 As String = "Betrieb" & vbCrLf & "Störung" & vbCrLf & "LED 1" & vbCrLf & "LED 2" & vbCrLf & "LED 3" & vbCrLf & "LED 4" & vbCrLf & "LED 5" & vbCrLf

    ''' <summary>
    ''' Sample answer laid out the way UpdateMonitorUI reads it: 7 lines for the first view, 8 for
    ''' the second, and six one-digit lines that join to "200000" for the LEDs.
    ''' </summary>
    Private Testantwort As String = "20001.1" & vbCrLf & "20002.1" & vbCrLf & "20003.1" & vbCrLf & "11001.1" & vbCrLf & _
                                  "11002.1" & vbCrLf & "11003.1" & vbCrLf & "123.156003" & vbCrLf & "5.0916179" & vbCrLf & _
                                  "6.1433087" & vbCrLf & "7.0932397" & vbCrLf & "203036" & vbCrLf & "303036" & vbCrLf & _
                                  "403036" & vbCrLf & "1" & vbCrLf & "50.57" & vbCrLf & "2" & vbCrLf & "0" & vbCrLf & "0" & vbCrLf & "0" & vbCrLf & "0" & vbCrLf & "0"


    ''' <summary>
    ''' Format strings per value index. The first views hold 7 items, so only the first 7 entries of
    ''' the Formate1 arrays are applied.
    ''' </summary>
    Dim Formate1_UI() As String = {"### ### ##0", "### ### ##0", "### ### ##0", "### ### ##0", _
                                      "### ### ##0", "### ### ##0", "### ### ##0", "### ### ##0"}
    ''' <summary>
    ''' The three "# ### ### ##0" entries format P, S and Q after UpdateMonitorUI has divided them
    ''' by 1000. The two "0.000" entries format the power factor and the frequency.
    ''' </summary>
    Dim Formate2_UI() As String = {"### ### ##0", "### ### ##0", "### ### ##0", "# ### ### ##0", _
                                  "# ### ### ##0", "# ### ### ##0", "0.000", "0.000"}
    Dim Formate1_UU() As String = {"### ### ##0", "### ### ##0", "### ### ##0", "### ### ##0", _
                                      "### ### ##0", "### ### ##0", "### ### ##0", "### ### ##0"}
    Dim Formate2_UU() As String = {"### ### ##0", "### ### ##0", "### ### ##0", "### ### ##0", _
                                  "### ### ##0", "### ### ##0", "### ### ##0", "0.000"}

    Friend Overrides Function DoDialog(ByRef Station As TDevice, ByRef ViewParams As TViewParams) As Boolean
        ' The variant must be known before CreateControls, because the view captions, formats and
        ' parser all depend on UU.
        Me.UU = Not IsUI(Station.Kenn)
        Me.CreateControls(UU)
        MyBase.DoDialog(Station, ViewParams)
        'set Station description 
        If Station.TypeCode = ETypeCodes.PQI_D Then
            Me.txtStation.Text = "PQI-D"

        Else
            Me.txtStation.Text = "PQI-DA"
        End If
        If UU Then
            ' Query for the voltage-only variant. The answer must deliver 7 + 8 value lines
            ' followed by the LED digits, in the order UpdateMonitorUU consumes them.
            Me.AbfrageBefehle(3) = "pqiqtyval# 1..7 16;pqiqtyval# 1..7 128;pqiqtyval# 1 4;PQILED# *"
        Else
            Me.AbfrageBefehle(3) = "pqiqtyval# 1..7 16; pqiqtyval# 1..3 124;pqiqtyval# 4+8+12+19 136;pqiqtyval# 1 4;PQILED# *"
        End If
        MyBase.BaseBeforeTimerStart()
        'Statt ToolBar -> IconBar   
        Me.TimerStart()
        Me.ibarMain.Height = 0
        Me.butIconBar.Top = 0

        ' Blocks until the form is hidden, for example by a device or view change, or closed. Only
        ' then are the chosen view parameters and the next device handed back through the ByRef
        ' arguments.
        Me.ShowDialog() 'vollständiges show mit modal mode    
        ViewParams = Me.BaseViewParams
        Station = Me.DevNext

        Me.Close()


    End Function

    ''' <summary>
    ''' Sends Kenn &amp; "ver#" to the device and decides the variant from the parity of the number
    ''' in the reply.
    ''' </summary>
    Function IsUI(ByVal Kenn As String) As Boolean
        Dim Antwort As String
        Dim iRes As Integer

        ' If the dialog fails, the device is treated as UI, so a silent device gets the
        ' current/power layout.
        If Not ELAN_HRSrv.WinREGSrv.ELANDialog(Kenn & "ver#", Antwort, ELAN_HRSrv.ESrvDlgOptions.NoMsg, "", -29) Then
            Return True
        End If
        iRes = modGWToolsDiv.ToIntNull(modGWToolsDiv.ToDblPoint(Antwort, -1), 0)
        ' A reply parsing to 3 gives 3 Mod 2 = 1, so the result is True and UU becomes False. A
        ' reply of 2 gives False, so UU becomes True.
        Return (iRes Mod 2 = 1)
    End Function

    Private Sub UpdateMonitor(ByVal Antwort As String, ByRef LEDString As String)
        If UU Then
            UpdateMonitorUU(Antwort, LEDString)

        Else
            UpdateMonitorUI(Antwort, LEDString)

        End If
    End Sub


    Private Sub UpdateMonitorUI(ByVal Antwort As String, ByRef LEDString As String)
        Dim Text As String
        Dim z As Integer, blnIsLongText As Boolean
        If Me.Messwerte1 Is Nothing Then Exit Sub
        ' Control characters 17 to 20 are stripped first, so they cannot end up inside the first
        ' value line.
        Antwort = Replace(Antwort, Chr(17), "")
        Antwort = Replace(Antwort, Chr(18), "")
        Antwort = Replace(Antwort, Chr(19), "")
        Antwort = Replace(Antwort, Chr(20), "")
        'Function Aufrufen, um führende CrLf zu entfernen
        TGWString.TMod.KillLeadingCRLF(Antwort)

        Text = ""

        'alle Werte aus Antwort auswerten
        Dim strUS1 As String = ""
        Dim strTemp As String = ""
        ' Each item takes exactly one line from the front of Antwort. ExtrLine consumes the line,
        ' so the blocks are read strictly in sequence.
        For z = 0 To Messwerte1.ItemCount - 1
            ' Zeilenweise auswerten
            Text = Text & TGWString.TBlock.ExtrLine(Antwort) & vbCrLf
        Next z
        Messwerte1.UpdateView(Text)
        Text = ""
        'Messwerte2 kann nicht von der Zeilen abbildung erreicht werden
        For z = 0 To Messwerte2.ItemCount - 1
            ' Items 3 to 5 of the second view are P, S and Q. They are divided by 1000, so
            ' "203036" is shown as 203.036.
            If (z >= 3) And (z <= 5) Then
                blnIsLongText = False
                If blnIsLongText Then
                    Text = Text & "8999123456" / 1000 & vbCrLf
                Else
                    strTemp = CStr(Val(TGWString.TBlock.ExtrLine(Antwort)) / 1000)
                    ' CStr formats with the current culture, which can give "203,036". The comma
                    ' is turned back into a point before the text goes to the view.
                    Text = Text & Replace(strTemp, ",", ".") & vbCrLf
                End If
            Else
                Text = Text & TGWString.TBlock.ExtrLine(Antwort) & vbCrLf
            End If
        Next z

        Messwerte2.UpdateView(Text)


        strUS1 = ""
        'LEDString auswerten -> in allen anderen Fällen
        Do While Antwort <> String.Empty
            strUS1 = strUS1 & Trim(TGWString.TBlock.ExtrLine(Antwort))
        Loop
        UpdateLEDs(strUS1)
    End Sub

    ''' <summary>
    ''' Same parsing as UpdateMonitorUI, except the second block is passed through without any
    ''' scaling.
    ''' </summary>
    Private Sub UpdateMonitorUU(ByVal Antwort As String, ByRef LEDString As String)
        Dim Text As String
        Dim z As Integer
        If Me.Messwerte1 Is Nothing Then Exit Sub
        Antwort = Replace(Antwort, Chr(17), "")
        Antwort = Replace(Antwort, Chr(18), "")
        Antwort = Replace(Antwort, Chr(19), "")
        Antwort = Replace(Antwort, Chr(20), "")
        'Function Aufrufen, um führende CrLf zu entfernen
        TGWString.TMod.KillLeadingCRLF(Antwort)

        Text = ""

        'alle Werte aus Antwort auswerten
        Dim strUS1 As String = ""
        For z = 0 To Messwerte1.ItemCount - 1
            ' Zeilenweise auswerten
            Text = Text & TGWString.TBlock.ExtrLine(Antwort) & vbCrLf
        Next z
        Messwerte1.UpdateView(Text)
        Text = ""
        'Messwerte2 kann nicht von der Zeilen abbildung erreicht werden
        For z = 0 To Messwerte2.ItemCount - 1
            Text = Text & TGWString.TBlock.ExtrLine(Antwort) & vbCrLf
        Next z

        Messwerte2.UpdateView(Text)


        strUS1 = ""
        'LEDString auswerten -> in allen anderen Fällen
        Do While Antwort <> String.Empty
            strUS1 = strUS1 & Trim(TGWString.TBlock.ExtrLine(Antwort))
        Loop
        UpdateLEDs(strUS1)
    End Sub

    Friend Overrides Sub UpdatePanel()
        Dim LEDString As String = ""
        ' Only direct device-data answers update the views. A device answer triggers a device
        ' change, and COM3 answers go to the base class view manager.
        Select Case AntwortArt
            Case ERegL_Dialoge.Dlg_DD
                If False Then
                    Antwort = Chr(19) & Chr(17) & vbCrLf & Testantwort
                End If
                UpdateMonitor(Antwort, LEDString)
                UpdateLEDs(LEDString)
            Case ERegL_Dialoge.Dlg_Userdefined, ERegL_Dialoge.Dlg_UserdefFast
            Case ERegL_Dialoge.Dlg_Device
                SuddenDeviceChange()
            Case ERegL_Dialoge.Dlg_COM3
                MyBase.COM3ViewManager.COM3Update(Antwort)
        End Select
    End Sub

    Private Sub UpdateLEDs(ByVal LEDString As String)
        Dim LED As String
        Dim i As Integer, a As String
        ' At least six digits are needed: one for the first two LEDs and five for the rest.
        ' Shorter strings leave the LEDs unchanged.
        If LEDString.Length < 6 Then Exit Sub


        LED = ""  '& Chr(149)
        a = ""
        ' The first digit encodes the first two LEDs: 0 gives "--", 1 gives "-*", 2 gives "*-" and
        ' 3 gives "**". Any other digit leaves LED empty, so the result is two characters short.
        a = TGWString.Mid(LEDString, 0, 1, -1)
        Select Case a
            Case "0"
                LED = "--"
            Case "1"
                LED = "-*"
            Case "2"
                LED = "*-"
            Case "3"
                LED = "**"
        End Select

        ' Digits 1 to 5 map to one LED each. "0" or a missing character becomes "-", and any other
        ' character is passed on unchanged. "200000" therefore becomes "*------".
        For i = 1 To 5    '23.10.2008
            a = TGWString.Mid(LEDString, i, 1, -1)
            Select Case a
                Case "0", ""
                    LED = LED & "-"
                Case Else
                    LED = LED & a
            End Select
        Next
        Me.LEDs_Std_1.UpdateView(LED)

    End Sub

    Private Sub UpdateLEDFuNames()

    End Sub

    ''' <summary>
    ''' With no argument, the icon bar's visibility is toggled. Either way, the button is then moved
    ''' just below the bar, or to the top when the bar is hidden.
    ''' </summary>
    Friend Overrides Sub IconBarShow(Optional ByVal state As Boolean? = Nothing)
        If state Is Nothing Then
            state = Not Me.ibarMain.Visible
        End If
        Me.ibarMain.Visible = state
        Me.butIconBar.Top = CInt(IIf(Me.ibarMain.Visible, Me.ibarMain.Height, 0))

    End Sub


    Private Sub frmPQID_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        MyBase.BaseClose()
    End Sub

    Private Sub frmPQID_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The central timer is held off while the form loads and is restarted only after BaseLoad.
        Me.tmrZentral.Enabled = False

        Me.IconBarShow(False)
        Me.butIconBar.Tag = -1
        Me.BackColorSet()
        Me.BaseLoad()    'Base nach BackColorSet
        Me.tmrZentral.Enabled = True
        Me.butTest.Visible = False
    End Sub

    Private Sub CreateControls(ByVal UUDev As Boolean)


        ' Eight color sets, one per LED index. The first two LEDs have a single color, the others
        ' have three.
        Dim CtrlArray2D(7)() As Color

        Dim TelegrScale() As Integer = {}

        'Measure A
        CtrlArray2D(0) = New Color() {Color.Green}
        CtrlArray2D(1) = New Color() {Color.Red}
        CtrlArray2D(2) = New Color() {Color.Red, Color.Green, Color.Orange}
        CtrlArray2D(3) = New Color() {Color.Red, Color.Green, Color.Orange}
        CtrlArray2D(4) = New Color() {Color.Red, Color.Green, Color.Orange}
        CtrlArray2D(5) = New Color() {Color.Red, Color.Green, Color.Orange}
        CtrlArray2D(6) = New Color() {Color.Red, Color.Green, Color.Orange}
        CtrlArray2D(7) = New Color() {Color.Red, Color.Green, Color.Orange}
        LEDs_Std_1 = New TViewLED(Me, Me.panStdLED, 7, TelegrScale, EAntwortCodierung.GWSterne, CtrlArray2D, "", "", 5, 55, 0, TVIEW_MODI.ViewWideY, False, 32, Nothing)
        LEDs_Std_1.UpdateDescrs(LEDNames_Fix1)

        If UUDev Then
            ' The views sit side by side: the first starts right of the LED view, and the second
            ' right of the first, with fixed gaps of 10 and 15.
            Messwerte1 = New TViewAna(Me, Me.panMW1, 7, TelegrScale, "", "", 10 + LEDs_Std_1.Width, 70, 0, True, -1)
            Messwerte1.Setup(-1, "", "", False, EAntwortCodierung.CrLf, EAntwortCodierung.DelimSemikolon, ELAN_HRSrv.EEAKategorie.Analog)
            Messwerte1.UpdateDescrs("(1) U 1E [V];(1) U 2E [V];(1) U 3E [V];(1) U NE [V];(1) U 12 [V];(1) U 23 [V];(1) U 31 [V]")

            Messwerte2 = New TViewAna(Me, Me.panMW2, 8, TelegrScale, "", "", 15 + LEDs_Std_1.Width + Messwerte1.Width, 70, 0, True, -1)
            Messwerte2.Setup(-1, "", "", False, EAntwortCodierung.CrLf, EAntwortCodierung.DelimSemikolon, ELAN_HRSrv.EEAKategorie.Analog)
            Messwerte2.UpdateDescrs("(2) U 1E [V];(2) U 2E [V];(2) U 3E [V];(2) U NE [V];(2) U 12 [V];(2) U 23 [V];(2) U 31 [V];f [Hz]")


            ' Format strings are applied by item index, so each array must have at least ItemCount
            ' entries.
            For intz As Integer = 0 To Messwerte1.ItemCount - 1
                Messwerte1.FormatString(intz) = Formate1_UU(intz)
            Next
            For intz As Integer = 0 To Messwerte2.ItemCount - 1
                Messwerte2.FormatString(intz) = Formate2_UU(intz)
            Next
        Else
            Messwerte1 = New TViewAna(Me, Me.panMW1, 7, TelegrScale, "", "", 10 + LEDs_Std_1.Width, 70, 0, True, -1)
            Messwerte1.Setup(-1, "", "", False, EAntwortCodierung.CrLf, EAntwortCodierung.DelimSemikolon, ELAN_HRSrv.EEAKategorie.Analog)
            Messwerte1.UpdateDescrs("U 1E [V];U 2E [V];U 3E [V];U NE [V];U 12 [V];U 23 [V];U 31 [V]")

            Messwerte2 = New TViewAna(Me, Me.panMW2, 8, TelegrScale, "", "", 15 + LEDs_Std_1.Width + Messwerte1.Width, 70, 0, True, -1)
            Messwerte2.Setup(-1, "", "", False, EAntwortCodierung.CrLf, EAntwortCodierung.DelimSemikolon, ELAN_HRSrv.EEAKategorie.Analog)
            Messwerte2.UpdateDescrs("I 1 [A];I 2 [A];I 3 [A];P [kW];S [kVA];Q [kVAr];P-Fac;f [Hz]" & vbCrLf)

            For intz As Integer = 0 To Messwerte1.ItemCount - 1
                Messwerte1.FormatString(intz) = Formate1_UI(intz)
            Next
            For intz As Integer = 0 To Messwerte2.ItemCount - 1
                Messwerte2.FormatString(intz) = Formate2_UI(intz)
            Next
        End If

        ' The logo is aligned to the right end of the three views, and the form width is fitted to
        ' end 15 pixels after the second measurement panel.
        Me.picLogo.Left = 15 + LEDs_Std_1.Width + Messwerte1.Width + Messwerte2.Width - picLogo.Width - 7
        Me.Width = 15 + Me.panMW2.Left + Me.panMW2.Width + 15

    End Sub

    Private Sub frmPQID_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        MyBase.BaseResize()
        ' On every resize the logo is pinned again to the right edge of the second measurement
        ' panel.
        Me.picLogo.Left = Me.panMW2.Left + Me.panMW2.Width - picLogo.Width

    End Sub

    Private Sub frmPQID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' The base handlers run in order, and the first one that reports it handled the key ends
        ' the processing.
        If MyBase.BaseKeyPress(sender, e) Then Exit Sub
        If MyBase.BaseKeySetStd(sender, e) Then Exit Sub
    End Sub

    Public Sub New()


        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        Me.IconBar = New TIconBar(Me)
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

    Private Sub butIconBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butIconBar.Click

        Me.IconBarShow()
    End Sub

    Private Sub ibarButSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ibarButSel.Click
        Me.IconBarShow(False)
        ' Hiding the form ends the modal ShowDialog in DoDialog, which then returns the newly
        ' selected device.
        If MyBase.ChangeDevice() Then
            Me.Hide()
        End If
    End Sub

    Private Sub frmPQID_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        MyBase.BaseMove()
    End Sub

    Private Sub butTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTest.Click

    End Sub

    Private Sub MPViews(ByVal sender As Object, ByVal e As System.EventArgs) Handles ibarButView.Click

        Me.IconBarShow(False)

        ' As with a device change, hiding the form returns control to DoDialog, which hands back
        ' the new view parameters.
        If MyBase.ChangeView() Then
            Me.Hide()

        End If
    End Sub
End Class
