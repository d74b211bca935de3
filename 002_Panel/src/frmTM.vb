''' <summary>
''' Transformer monitoring panel that shows two blocks of station readings. Each row has a
''' description label, a value and a unit label, reached by index through controls named txtDescr,
''' txtVal and txtUnit plus a number. DoDialog fills the labels from the text and unit tables, joins
''' each table's non-empty commands into a query in AbfrageBefehle(3) and (4), starts the base class
''' timer and then blocks in ShowDialog. UpdatePanel reads one answer line per row and scales it by
''' that row's factor. Hiding the form on key, device or view change returns control to DoDialog,
''' while tmrAni animates the fan pictures of rows whose value is positive.
''' </summary>
Public Class frmTM
    Inherits frmPanelBase

#Region "Befehlstabellen"
    Const CMD = 0
    Const DESCR = 1
    Const UNIT = 2
    Const FAKTOR = 3
    ''' <summary>
    ''' Index 7 is the ambient temperature row of the first table; 3 and 4 are the two overload
    ''' rows, which are the slots DoDialog rewrites by firmware version.
    ''' </summary>
    Const NDX_TEMP_UMG = 7
    Const NDX_OVL1 = 3
    Const NDX_OVL2 = 4
    '
    ' Spalte eGes in Eges umbenannt
    '
    Private Befehle1() As String = {"RegStufe#", "tmoiltmptc#", "tmlfwnd#", _
                                    "tmOvlTm#", "tmOvlLdMax#", "tmoiltmptr#", _
                                    "tmwndtmp#", "eges# 1", "", "", ""}
    ''' <summary>
    ''' All first-table arrays have 11 entries, so this is 10 and one index i selects a matching
    ''' command, text, unit and factor.
    ''' </summary>
    Private MaxNdx1 As Integer = Befehle1.GetUpperBound(0)
    Private Texte1() As String = {"Tap Position", "Oil" & vbTab & "Temperature TC", "Loss of Life (IEC)", _
                                  "Time to Over Temp.", "Over Load Capacity", _
                                  "Top Oil Temperature", "Hot Spot Temperature", "Ambient Temperature", "", "", ""}
    Private Texte1Deu() As String = {"Stufenstellung", "Öltemperatur Stuf.", "Lebensdauer (IEC)", "Zeit bis Übertemp.", _
                                  "Mögliche Überlast", "Öltemperatur Trafo", _
                                  "Wicklungstemperatur", "Umgebungstemperatur", "", "", ""}
    Private test() As String = Texte1
    Private Units1() As String = {"", "°C", "h", "s", "%", "°C", "°C", "°C", _
                                 "%", "%", "%"}
    ''' <summary>
    ''' Each value is the raw station number times this factor; only index 3 scales, so a raw 120
    ''' shows as 2.0.
    ''' </summary>
    Private Faktoren1() As Double = {1, 1, 1, 1 / 60, 1, 1, 1, 1, 1, 1, 1}

    ''' <summary>
    ''' Empty commands are left out of the query, but UpdatePanel still reads one line for every
    ''' row, so rows 6 to 10 take the lines that follow the range command's answer.
    ''' </summary>
    Private Befehle2() As String = {"tmgas#", "tmwater#", "RegI1#", "RegU1#", _
                                    "REGS#", "regrelfw# 50..55", "", "", "", "", "", _
                                    "regrelfw# 74", "regrelfw# 84"}
    Private MaxNdx2 As Integer = Befehle2.GetUpperBound(0)
    Private Texte2() As String = {"Disolved Gas", "Oil Moisture", "Current", _
                                  "Voltage", "Apparent Power", "Fan Groups 1 to 6 Running", "", "", "", "", "", _
                                  "Oilpumps", ""}
    Private Texte2Deu() As String = {"Gasgehalt", "Feuchte im Öl", "Strom", _
                                  "Spannung", "Scheinleistung", "Laufende Lüftergruppen 1 bis 6", "", "", "", "", "", _
                                  "Ölpumpen", ""}
    Private Units2() As String = {"ppm", "ppm", "A", "kV", "MVA", "", "", "", "", "", "", "", ""}
    ''' <summary>
    ''' Voltage and apparent power are scaled down, for example a raw 110000 shows as 110.0 on the
    ''' voltage row.
    ''' </summary>
    Private Faktoren2() As Double = {1, 1, 1, 0.001, 0.000001, 1, 1, 1, 1, 1, 1, 1, 1}
#End Region

    Private TitelDeu As String = "Transformer Monitoring Modul"
    Private Titel1Deu As String = "Überlast"
    '
    ' Überschreiben von Basisklasse kann nicht automatisch erfolgen, da in Basis-Klasse die Variable DP nie zugewiesen wird.
    ' Der Wert wird vererbt aus dem im Dialogcode aufrufenden Form.
    '
    Friend Overrides Function DoDialog( _
                        ByRef Station As TDevice, _
                        ByRef ViewParams As TViewParams _
                       ) As Boolean
        Dim i, ndx As Integer
        Dim SBefehl1, sBefehl2 As String
        Dim fc As Color

        MyBase.DoDialog(Station, ViewParams)
        '
        ' Bei deutsche Spracheoption, übersetzen der Controls
        '
        If GWLanguage.Language.Deutsch Then
            ' Swapping the arrays must happen before the label loops below, which read Texte1 and
            ' Texte2.
            Me.Texte1 = Me.Texte1Deu
            Me.Texte2 = Me.Texte2Deu
            txtTitel.Text = TitelDeu
            txtTitel1.Text = Titel1Deu
        End If
        '
        ' Befehle abhängig von der Stations-FW-Version
        '
        Me.Befehle1(7) = IIf(FWCheckCPU3(Station.FWDbl, 2.27), "TMambtemp#", "eges# 1")
        ' Before firmware 2.21 both overload rows send a fixed command in place of the overload
        ' queries, so the row count and answer order stay the same.
        Me.Befehle1(3) = IIf(FWCheckCPU3(Station.FWDbl, 2.21), "tmOvlTm#", "!""""0""""")
        Me.Befehle1(4) = IIf(FWCheckCPU3(Station.FWDbl, 2.21), "tmOvlLdMax#", "!""""0""""")
        '
        ' Basisklasse auf richtige View setzen
        '
        Me.BaseViewParams.PanelView = EPanelViews.TM
        Me.BaseMerkmalTM = True
        ' Texte1 may now be the German table, so this also catches a translated table of the wrong
        ' length; on mismatch both counts are shown and End terminates the program.
        If MaxNdx1 <> Texte1.GetUpperBound(0) Then
            MsgBox(CStr(MaxNdx1) & ",  " & Texte1.GetUpperBound(0), , "Felder ungleich!")
            End
        End If
        '
        ' Alle Felder initialisieren
        '
        fc = Color.Black
        ' Rows are numbered across both tables: 0 to 10 for the first and 11 to 23 for the second,
        ' so the designer must provide all 24 of each control.
        For i = 0 To MaxNdx1 + 1 + MaxNdx2
            Me.Controls.Item("txtDescr" & i).Font = New Font("tahoma", 8, FontStyle.Bold)
            Me.Controls.Item("txtDescr" & i).ForeColor = fc
            Me.Controls.Item("txtUnit" & i).Font = New Font("tahoma", 8, FontStyle.Bold)
            Me.Controls.Item("txtUnit" & i).ForeColor = fc
            Me.Controls.Item("txtUnit" & i).AutoSize = True
            Me.Controls.Item("txtVal" & i).Font = New Font("tahoma", 8, FontStyle.Bold)
            Me.Controls.Item("txtVal" & i).ForeColor = fc
        Next
        txtTitel1.Font = New Font("tahoma", 9, FontStyle.Bold)
        txtTitel1.ForeColor = fc
        txtTitel1.AutoSize = True
        For i = 0 To MaxNdx1
            Me.Controls.Item("txtDescr" & i).Text = Me.Texte1(i)
            Me.Controls.Item("txtUnit" & i).Text = Me.Units1(i)
        Next
        For i = 0 To MaxNdx2
            ' Second-table row i maps to control i + 11, for example i = 0 gives 11 and i = 12
            ' gives 23.
            ndx = MaxNdx1 + 1 + i
            Me.Controls.Item("txtDescr" & ndx).Text = Me.Texte2(i)
            Me.Controls.Item("txtUnit" & ndx).Text = Me.Units2(i)
        Next
        '
        ' Befehlsabfrage zusammenbauen
        '
        SBefehl1 = ""
        sBefehl2 = ""
        ' Each non-empty command is followed by a comma, giving for example
        ' "RegStufe#,tmoiltmptc#,...,eges# 1," with a trailing comma.
        For i = 0 To MaxNdx1
            If Befehle1(i) <> "" Then SBefehl1 = SBefehl1 & Befehle1(i) & ","
        Next
        For i = 0 To MaxNdx2
            If Befehle2(i) <> "" Then sBefehl2 = sBefehl2 & Befehle2(i) & ","
        Next
        AbfrageBefehle(3) = SBefehl1
        AbfrageBefehle(4) = sBefehl2

        '
        ' Im Hintergrund starten, falls noch nicht aktiv.
        '
        Me.BaseBeforeTimerStart()
        '
        ' Timer für das Abholen von Daten auf dem Stationsport
        '
        Me.TimerStart()
        '
        ' Größen anpassen
        '
        panIconBar.Height = 0
        butIconBar.Top = 0
        '
        ' Dialog anzeigen und warten bis geschlossen wird.
        ' Da wir mit 'ShowDialog()' als Dialog aufgerufen werden, bleib die Programmausführung solange hier
        '
        Me.ShowDialog()
        ' DevNext and the view were set by the handler that hid the form, so the caller learns
        ' which device and view to open next.
        ViewParams = Me.BaseViewParams
        Station = DevNext
        Me.Close()
        Exit Function

    End Function
    ' ***********************************************************
    ' ***********************************************************
    ' ***********************************************************
    '
    ' Wertanzeige
    '
    ' ***********************************************************
    ' ***********************************************************
    ' ***********************************************************
    Friend Overrides Sub UpdatePanel()
        Dim Wert1, Wert2 As Double
        Dim sBuf As String = ""
        Dim i, j As Integer

        ' VBCore 1.070 -> Err.Number vorher im Fehlerfall nicht rückgesetzt
        On Error Resume Next

        ' The kind of answer decides the block: Dlg_DD answers fill rows 0 to 10, and Dlg_LEDFu
        ' answers fill rows 11 to 23.
        Select Case AntwortArt
            Case ERegL_Dialoge.Dlg_DD
                If Not ELAN_HRSrv.WinREGSrv.RegLIsErrorAnswer(Antwort) Then
                    Me.txtWarnung.Text = ""
                Else
                    ' On an error answer, the text the station placed between "<<" and ">>" is
                    ' shown after the localized prefix.
                    Me.txtWarnung.Text = GWLanguage.GWResString("Err_TxtFromStation") & GWString.TGWString.Mid(Antwort, Antwort.IndexOf("<<") + 2, Antwort.IndexOf(">>") - 1, -1)
                End If
                For i = 0 To MaxNdx1
                    ' Each ExtrLine call takes the next line of Antwort, so the rows must be
                    ' filled in table order. Row 0 is formatted as a whole number, so a raw 1.95
                    ' shows as "2"; all other rows show one decimal.
                    Me.Controls.Item("txtVal" & i).Text = Format(Val(GWString.TGWString.TBlock.ExtrLine(Antwort)) * Faktoren1(i), IIf(i = 0, "0", "0.0"))
                    If i = 3 Then
                        If Me.Controls.Item("txtVal" & i).Text = "-1" Then
                            Me.Controls.Item("txtVal" & i).Text = "---"
                        End If
                    End If
                    ' Under On Error Resume Next, a row that fails to parse or format is skipped,
                    ' and clearing Err keeps the next row's check clean.
                    If Err.Number Then Err.Clear()
                Next
            Case ERegL_Dialoge.Dlg_LEDFu
                If Not ELAN_HRSrv.WinREGSrv.RegLIsErrorAnswer(Antwort) Then
                    Me.txtWarnung.Text = ""
                Else
                    Me.txtWarnung.Text = GWLanguage.GWResString("Err_TxtFromStation") & GWString.TGWString.Mid(Antwort, Antwort.IndexOf("<<") + 2, Antwort.IndexOf(">>") - 1, -1)
                End If
                For j = 0 To MaxNdx2
                    i = MaxNdx1 + 1 + j
                    Me.Controls.Item("txtVal" & i).Text = Format(Val(GWString.TGWString.TBlock.ExtrLine(Antwort)) * Faktoren2(j), "0.0")
                    If Err.Number Then Err.Clear()
                Next
            Case ERegL_Dialoge.Dlg_Device
                '
                ' Device ist jetzt da
                '
                SuddenDeviceChange()
            Case ERegL_Dialoge.Dlg_Problem

        End Select


    End Sub
    '
    ' *** Dialog spezifische Steuerung ************************************************
    ' ***
    Private Sub frmTM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Page Up or Page Down keeps the current device but switches to the WithIO view, and
        ' hiding the form lets DoDialog return with these values.
        If e.KeyCode = Keys.Prior Or e.KeyCode = Keys.Next Then
            DevNext = DevCurr
            Me.BaseViewParams.PanelView = EPanelViews.WithIO
            Me.Hide()
        End If
    End Sub
    Private Sub frmGeneric_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' When the base class handles the key, the standard actions below are skipped.
        Dim b As Boolean = Me.BaseKeyPress(sender, e)
        If b Then
            Exit Sub
        End If
        '
        ' Spezielle Ereignisse 
        '
        '
        ' Standard-Aktionen
        '
        If Me.BaseKeySetStd(sender, e) Then
        End If
    End Sub
    ' *********************************************************************************

    Private Sub GWDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        panIconBar.Tag = -1
        butIconBar.Tag = -1
        Me.BackColorSet()
        Me.BaseLoad()
        ' All fan pictures start on frame 0; tmrAni switches frames only for fans whose row value
        ' is above zero.
        picFan0.Image = ilstFan.Images(0)
        picFan1.Image = ilstFan.Images(0)
        picFan2.Image = ilstFan.Images(0)
        picFan3.Image = ilstFan.Images(0)
        picFan4.Image = ilstFan.Images(0)
        picFan5.Image = ilstFan.Images(0)
        picOilFan0.Image = iLstOil.Images(0)
        picOilFan1.Image = iLstOil.Images(0)

    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim r As Boolean = True

        If r Then
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Hide()
        Else
            MsgBox("Fehler bei Eingabe. ")
        End If
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub GWDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The animation timer is stopped before the base class closes the form, so no tick runs on
        ' a closing form.
        tmrAni.Enabled = False
        Me.BaseClose()

    End Sub
    Private Sub frmGeneric_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.BaseResize()
    End Sub

    Private Sub butIconBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butIconBar.Click
        Me.IconBarShow()
    End Sub
    Friend Overrides Sub IconBarShow(Optional ByVal state As System.Nullable(Of Boolean) = Nothing)
        ' When no state is passed, the bar toggles: it opens if it is at most 10 pixels high and
        ' closes otherwise. Opening sets the height to 58 and moves the button just below it.
        If Not state.HasValue Then state = (panIconBar.Height <= 10)
        If state Then
            panIconBar.Height = 58
            butIconBar.Top = 58
        Else
            panIconBar.Height = 0
            butIconBar.Top = 0
        End If

    End Sub

    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

    Dim ac As Integer


    Private Sub tmrAni_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrAni.Tick
        ' The counter alternates the image index between 0 and 1 through Mod 2, for example ac = 5
        ' gives frame 1.
        ac += 1
        ' Controls txtVal16 to txtVal21 are second-table rows 5 to 10, the six fan groups; a row
        ' at zero keeps its last frame.
        If Val(Me.txtVal16.Text) > 0 Then Me.picFan0.Image = Me.ilstFan.Images(ac Mod 2)
        If Val(Me.txtVal17.Text) > 0 Then Me.picFan1.Image = Me.ilstFan.Images(ac Mod 2)
        If Val(Me.txtVal18.Text) > 0 Then Me.picFan2.Image = Me.ilstFan.Images(ac Mod 2)
        If Val(Me.txtVal19.Text) > 0 Then Me.picFan3.Image = Me.ilstFan.Images(ac Mod 2)
        If Val(Me.txtVal20.Text) > 0 Then Me.picFan4.Image = Me.ilstFan.Images(ac Mod 2)
        If Val(Me.txtVal21.Text) > 0 Then Me.picFan5.Image = Me.ilstFan.Images(ac Mod 2)

        ' Controls txtVal22 and txtVal23 are second-table rows 11 and 12, the two oil pump rows.
        If Val(Me.txtVal22.Text) > 0 Then Me.picOilFan0.Image = Me.iLstOil.Images(ac Mod 2)
        If Val(Me.txtVal23.Text) > 0 Then Me.picOilFan1.Image = Me.iLstOil.Images(ac Mod 2)

    End Sub

    Private Sub frmTM_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        BaseMove()
    End Sub

    Private Sub MPSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMPSelect.Click
        ' The icon bar is closed first, and the form is hidden, returning from DoDialog, only when
        ' ChangeDevice reports a change.
        Me.IconBarShow(False)
        If ChangeDevice() Then Me.Hide()
    End Sub
    Private Sub MPViews(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picView.Click
        ' Same pattern as MPSelect: DoDialog returns only when ChangeView reports that a new view
        ' was chosen.
        Me.IconBarShow(False)
        If ChangeView() Then Me.Hide()
    End Sub

End Class
