' Lets the user pick a device reachable over a named connection, holding a channel of its own on
' that connection while the form is open. DoDialog sets the starting connection and shows the form
' modally. The Shown handler then opens the channel, and FillList queries the station list into
' Devices and lvDevices, whose indices match. The connection button reopens the channel on another
' connection, and the alive timer keeps calling SetAlive meanwhile. On OK the chosen TDevice is
' returned, and the dialog's channel is either handed over through ChannelReplace or closed.
Imports HRSupport
Imports ELAN_HRSrv
Imports GWString
Imports GWLanguage
Imports GWToolsSystem

Public Class frmSelectDev

#Region "Declarations"
    '
    Private Devices As New Dictionary(Of Int32, TDevice)
    '
    Private ConnCurr As String
    ''' <summary>
    ''' Channel opened by this dialog for ConnCurr; -1 means none is held. It is either closed or
    ''' handed over, so it must be reset to -1 whenever ownership passes.
    ''' </summary>
    Private Kanal2 As Int16 = -1
    '
    ' Fensterposition
    Private x As Int32 = 0
    ''' <summary>
    ''' Screen position passed to DoDialog and applied in Form_Load.
    ''' </summary>
    Private y As Int32 = 0
#End Region
#Region "OpenIt"
    ' Öffnet die Verbindung und liefert ein ausgewähltes Gerät 
    '
    ' Parameter: NewDevice : das gewählte Gerät  [result]
    '            Verbindung: die gewünschte Verbindung (in) oder die akt.Version 
    '            ConnHasChanged : True, wenn Verbindung gewechselt wurde [result]
    ' Ergebnis : ok = True, wenn Verbindung und Gerät gewählt
    Public Function DoDialog(ByRef NewDevice As TDevice, _
                             ByVal Verbindung As String, ByRef ConnHasChanged As Boolean, _
                             Optional ByRef KNr As Int16 = -29, Optional ByVal AliveInterval As Int32 = 3000, _
                             Optional ByVal x As Int32 = 0, Optional ByVal y As Int32 = 0) As Boolean
        '
        Dim connOpen As Boolean = WinREGSrv.ChannelNr >= 0
        '
        Me.x = x
        Me.y = y
        '
        LogFile.WriteLine("SelectDev Start", False)
        '
        Dim res As DialogResult
        ' An empty name falls back to the standard connection; if none can be read, ConnGetStd
        ' also returns "".
        If Verbindung = "" Then Verbindung = ConnGetStd()
        ConnCurr = Verbindung
        '
        Me.tmrAlive.Interval = AliveInterval
        '
        edtConnection.Text = ConnCurr
        ' Blocks until butOK_Click sets OK or ChangeConn cancels; meanwhile the Shown handler
        ' opens Kanal2 and fills the list, and ChangeConn may replace ConnCurr.
        res = Me.ShowDialog()
        If res = Windows.Forms.DialogResult.OK Then
            If lvDevices.SelectedItems.Count > 0 Then
                ' Devices is keyed by list index, so the first selected index finds the matching
                ' TDevice.
                NewDevice = Devices.Item(lvDevices.SelectedIndices(0))
                NewDevice.Conn = ConnCurr

                ' connOpen was read before the dialog opened its channel, so a change is also
                ' reported when no channel was open before; e.g. Verbindung "A", ConnCurr "A" and
                ' no prior channel give True.
                ConnHasChanged = (Verbindung <> ConnCurr) Or (Not connOpen)

                ' ChannelReplace takes over Kanal2, so it is reset to -1 to keep the close below
                ' from closing the handed-over channel.
                If ConnHasChanged Then ELAN_HRSrv.WinREGSrv.ChannelReplace(Kanal2) : Kanal2 = -1
            End If
        End If
        '
        If (Kanal2 > -1) Then
            ' Reached on cancel or when the connection stayed the same, since the dialog's own
            ' channel is then not needed any more.
            WinREGSrv.ELANClose(Kanal2)
        End If
        '
        DoDialog = (res = Windows.Forms.DialogResult.OK)
        '
        Me.Close()
        '
    End Function
#End Region
#Region "ConnSelect"
    Private Function ConnSelect() As Boolean
        '
        ConnSelect = False
        '
    End Function
#End Region
#Region "SelConn"
    ' Öffnet das Dialogfenster zur Verbindungswahl
    '
    ' Parameter: VName    : Name der gewählten Verbindung [result]
    ' Ergebnis : ok = True, wenn Verbindung gefunden
    Public Function SelConn(ByRef VName As String) As Boolean
        '
        Dim ConnDlg As TConnectionDialog
        '
        ConnDlg = New TConnectionDialog
        ' The result is True exactly when the connection dialog returned a non-empty name.
        VName = ConnDlg.ShowConnections()
        '
        SelConn = (VName <> "")
        '
    End Function
#End Region
#Region "SelOpenConn"
    ' Öffnet das Dialogfenster zur Verbindungswahl und die gewählte Verbindung
    '
    ' Parameter: VName    : Name der gewählten Verbindung [result]
    ' Ergebnis : ok = True, wenn Verbindung gefunden und geöffnet
    Public Function SelOpenConn(ByRef VName As String) As Boolean
        '
        Dim Auswahl As TConnectionDialog
        Dim ok As Boolean
        '
        Auswahl = New TConnectionDialog
        '
        SelOpenConn = True
        VName = Trim(VName)
        '
        CursorWait()
        '
        Do
            ' The function result doubles as the loop flag. It stays True while a name was chosen
            ' but could not be opened, so the user is asked again; ending the selection without a
            ' name ends the loop.
            ok = SelConn(VName)
            If ok Then SelOpenConn = Not ConnOpenKNr(VName, Kanal2, True) Else SelOpenConn = False
        Loop While SelOpenConn
        '
        CursorDefault()
        '
        If (VName = "") Then
            ' An empty name means the loop ended without an opened connection, so any channel
            ' still held is closed.
            If Kanal2 > -1 Then WinREGSrv.ELANClose(Kanal2)
            Kanal2 = -1
            Return False
        Else
            Return True
        End If
        '
    End Function
#End Region
#Region "ConnOpenKNr"
    ' Öffnet eine Verbindung
    '
    ' Parameter: VName    : Name der zu öffnenden Verbindung [in]
    '            KNr      : Kanalnummer [in]
    '            WithMsg  : globale Error-Behandlung über die Anwendung [in]
    ' Ergebnis : ok = True, wenn Verbindung geöffnet
    Private Function ConnOpenKNr(ByVal VName As String, ByRef KNr As Int16, _
                                 Optional ByVal WithMsg As Boolean = False) As Boolean
        '
        Dim ok As Boolean
        Dim args() As String
        '
        If KNr >= 0 Then WinREGSrv.ELANClose(KNr) : WinREGSrv.SetAlive()
        KNr = -1
        CursorWait()
        ok = WinREGSrv.ELANOpen(VName, KNr)
        CursorDefault()
        If ok Then WinREGSrv.ChanPropFrame(KNr) = 2
        '
        If ok Then Return True
        ' On failure the result stays False. Only SelOpenConn asks for the message box; the Shown
        ' handler reports through the device list instead.
        If WithMsg Then IntMsgBoxText(GWResSprintf("err_connopen", VName)) : ConnOpenKNr = False
        '
    End Function
#End Region
#Region "ChangeConn"
    'Verbindung ändern
    Private Sub ChangeConn()
        '
        Dim ErrMsg As String
        '
        If SelOpenConn(ConnCurr) Then
            edtConnection.Text = ConnCurr
            ' FillList shows its own message when sending fails and leaves ErrMsg empty, so only
            ' an error answer from the station is shown here.
            If Not FillList(ErrMsg) AndAlso ErrMsg <> "" Then ShowErrorInDevList(ErrMsg)
        Else
            ' Cancel ends the modal dialog, so DoDialog returns False and closes any channel still
            ' held.
            DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Hide()
        End If
        '
    End Sub
#End Region
#Region "FillList"
    ' Füllt die Geräteliste mit Verbindungsinhalt
    '
    ' Ergebnis : ok = True, bei erfolgreichem Inhalt 
    Private Function FillList(ByRef ErrMsg As String) As Boolean
        '
        Dim Tmp As String
        Dim Channel As Int32
        ' 
        CursorWait()
        '
        FillList = True
        ErrMsg = ""
        ' Listview leeren '
        Devices.Clear()
        lvDevices.Items.Clear()
        ' Geräte suchen '
        If WinREGSrv.ELANDialog("aa:dirn_,!+""|"",all,station#&+,!+"";"", ver.+,!+""|""", Tmp, ESrvDlgOptions.NoMsg, , Kanal2) Then
            ' Show devices '
            lvDevices.View = View.LargeIcon
            ' Undoes a previous ShowErrorInDevList call, which switched to details view and
            ' disabled the list.
            lvDevices.Enabled = True
            ' Transmittion OK, empfangene Benutzerdaten analysieren '
            If WinREGSrv.RegLIsErrorAnswer(Tmp) Then
                '
                CursorDefault()
                ' The error text is the part of the answer between "<<" and ">>".
                ErrMsg = "Error: " & TGWString.CopyBraceContent(Tmp, "<<", ">>")
                Return False
            End If
            ' Add Version of Device
            If Tmp.IndexOf("<<") > -1 Then
                ' An answer containing "<<" is rebuilt into the form Reg|Reg;version| from its
                ' first "|" segment plus a separate version query, so the parser below reads it as
                ' one device.
                Dim Reg As String
                Reg = TGWString.Copy2Delim(Tmp, "|")
                If (WinREGSrv.ELANDialog("aa:ver.", Tmp, ESrvDlgOptions.NoMsg, , Kanal2)) Then
                    ' Add Version of Device
                    Tmp = Reg & "|" & Reg & ";" & Tmp + "|"
                End If
            End If
            ' Geräte in Listview schreiben
            Dim devs() As String = Split(Tmp, "|")
            Dim regProt As String = TGWString.Copy2Delim(devs(0), ":").ToLower
            ' devs(0) is the header and the last segment follows the trailing "|", so only entries
            ' 1 to Count-2 are devices. E.g. "h|s1;A;1|s2;B|" splits into four parts, and the loop
            ' reads parts 1 and 2.
            For Channel = 1 To devs.Count - 2
                ' Gerät übertragen '      
                Dim geraet() As String = Split(devs(Channel), ";")
                Select Case geraet.Count
                    Case Is >= 3
                    Case Else
                        Dim Anzahl As Int32 = geraet.Count
                        ' Entries with fewer than three fields are padded with empty strings, so
                        ' "s2;B" becomes "s2", "B", "" and TDevice always gets three values.
                        ReDim Preserve geraet(2)
                        geraet(2) = ""
                        If Anzahl < 2 Then
                            geraet(1) = ""
                            If Anzahl < 1 Then geraet(0) = ""
                        End If
                End Select
                ' Keys start at 0 and follow item order, matching lvDevices indices. The TDevice
                ' is created before the [AA:] marker is appended, so only the shown text carries
                ' it.
                Devices.Add(Channel - 1, New TDevice(geraet(0), geraet(1), geraet(2)))
                ' Stations whose part before ":" equals the header's, compared case-insensitively,
                ' are marked.
                If TGWString.Copy2Delim(geraet(0), ":").ToLower = regProt Then geraet(0) += " " + "[AA:]"
                lvDevices.Items.Add(geraet(0) & vbNewLine & geraet(1) & " (" & geraet(2) & ")", GetImageNdx(Devices(Channel - 1)))
            Next
        Else
            LogFile.WriteLine("FillList Fehler beim Senden", False)
            ' ErrMsg stays empty here, so callers do not show a second message.
            ShowErrorInDevList(GWResString("err_nodevsfound"))
            FillList = False
        End If
        '
        CursorDefault()
        '
    End Function
#End Region
#Region "ShowErrorInDevList"
    ' Stellt eine Fehlermeldung dar
    '
    ' Parameter: ErrText : zu schreibender Text in Liste
    Private Sub ShowErrorInDevList(ByVal ErrText As String)
        '
        With lvDevices
            ' The message is shown as a single full-width details row. Disabling the list keeps it
            ' from being selected or double-clicked as a device.
            .View = View.Details
            .Items.Clear()
            .Columns.Add("")
            .Columns(0).Width = lvDevices.Width
            ' An empty text is replaced by a generic unknown-error message.
            If ErrText = "" Then ErrText = GWResString("err_unknown")
            .Items.Add(ErrText)
            .Refresh()
            .Enabled = False
        End With
        '
    End Sub
#End Region
#Region "GetImageNdx"
    ' Ermittelt Nummer des Grafik Icons
    '
    ' Parameter  : stat : Geräteparam.
    ' Return     : Index des Icons in der Bildliste
    Private Function GetImageNdx(ByVal stat As TDevice) As Int32
        '
        Select Case stat.TypeCode
            Case ETypeCodes.Reg_DA : Return 5
            Case ETypeCodes.PQI_D, ETypeCodes.PQI_DA, ETypeCodes.EOL_D, ETypeCodes.U1601 : Return 4
            Case ETypeCodes.Pan_D, ETypeCodes.EOR_D : Return 3
            Case ETypeCodes.Reg_DP : Return 2
            Case ETypeCodes.Regler : Return 1
            ' Types without a listed case, such as Reg_DPA or Reg_DM, use icon 0.
            Case Else : Return 0
        End Select
        '
    End Function
#End Region
#Region "Events"
    Private Sub frmSelectDev_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Enter
    End Sub
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '      
        Application.EnableVisualStyles()
        '
        Me.Left = x
        ' Places the form at the coordinates passed to DoDialog.
        Me.Top = y
        edtConnection.BackColor = Color.White
        '
        '
        Me.Text = GWResString("id_seldev_title")
        txtStationen.Text = GWResString("id_seldev_stationen")
        txtConn.Text = GWResString("id_seldev_conn")
        '
    End Sub
    '
    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        '
        Dim TypeOk As Boolean = True
        ' Requires a selection; the double-click handler checks this before calling.
        Dim Dev As TDevice = Devices.Item(Me.lvDevices.SelectedIndices(0))
        '
        TypeOk = Dev.TypeCode = ETypeCodes.Regler Or Dev.TypeCode = ETypeCodes.Reg_DA Or Dev.TypeCode = ETypeCodes.Reg_DP Or _
            Dev.TypeCode = ETypeCodes.Reg_DPA Or Dev.TypeCode = ETypeCodes.Pan_D Or Dev.TypeCode = ETypeCodes.Reg_DM Or _
            Dev.TypeCode = ETypeCodes.Reg_DMA Or Dev.TypeCode = ETypeCodes.PQI_D Or Dev.TypeCode = ETypeCodes.PQI_DA Or _
            Dev.TypeCode = ETypeCodes.EOR_D Or Dev.TypeCode = ETypeCodes.U1601
        ' Only the listed type codes can be chosen. Other devices keep the dialog open with a
        ' notice.
        If TypeOk Then
            ' Setting OK ends ShowDialog in DoDialog; the window position is stored before the
            ' form is hidden.
            DialogResult = Windows.Forms.DialogResult.OK
            Reg.PosWrite(Me, "Persistence", "")
            Me.Hide()
        Else
            MsgBox("Coming soon ...")
        End If
        '        
    End Sub
    '
    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
    End Sub
    '
    Private Sub DoDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim res As DialogResult
        res = DialogResult
    End Sub
    '
#Region "lvDevices_DoubleClick"
    Private Sub lvDevices_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvDevices.DoubleClick
        If (lvDevices.SelectedItems.Count > 0) Then butOK_Click(sender, e)
    End Sub
#End Region
    '
    Private Sub frmSelectDev_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
    End Sub
    '
    Private Sub butShowConns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butShowConns.Click
        'Verbindung ändern
        ChangeConn()
    End Sub
    ''' <summary>
    ''' Runs once the form is visible. It opens ConnCurr into Kanal2 without a message box and fills
    ''' the list, or shows the no-devices text when the open fails.
    ''' </summary>
    Private Sub frmSelectDev_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim ErrMsg As String
        edtConnection.Text = ConnCurr
        If ConnOpenKNr(ConnCurr, Kanal2) Then
            LogFile.WriteLine("Kanal neu: " & Kanal2, False)
            If Not FillList(ErrMsg) AndAlso ErrMsg <> "" Then ShowErrorInDevList(ErrMsg)
        Else
            '
            ' Keine Verbindung gefunden
            '
            ShowErrorInDevList(GWResString("err_nodevsfound"))
        End If
    End Sub
#Region "connGetStd"
    Private Function ConnGetStd() As String
        '
        Dim Conn As TConnections
        '
        '  Conn name entsteht noch nicht vor dem Form
        '
        ConnGetStd = ""
        Try
            Conn = New TConnections
            With Conn
                ' Any failure while reading the connection list yields "", which DoDialog then
                ' shows as the connection.
                If .OpenIt Then ConnGetStd = .ItemStd.name
                .CloseIt()
            End With
        Catch ex As Exception
            ConnGetStd = ""
        End Try
    End Function
#End Region
#Region "lvDevices_Resize"
    ''' <summary>
    ''' Keeps the single error column as wide as the list.
    ''' </summary>
    Private Sub lvDevices_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvDevices.Resize
        '
        If (lvDevices.Columns.Count > 0) Then lvDevices.Columns(0).Width = lvDevices.Width
        '
    End Sub
#End Region
#Region "tmrAlive"
    ''' <summary>
    ''' Fires every AliveInterval milliseconds as set in DoDialog (3000 by default) while the dialog
    ''' is open.
    ''' </summary>
    Private Sub tmrAlive_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrAlive.Tick
        '
        WinREGSrv.SetAlive()
        '
    End Sub
#End Region
#End Region
    '
End Class
