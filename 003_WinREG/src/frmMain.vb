' Main launcher window: a panel of buttons and matching Start-menu items that start companion
' executables from the program's own folder, plus menus for saving and loading "desktop" files of
' running applications, settings, language, and backing up the connection file. Load runs
' modMain.Init first, then restores the window position, applies the look through ViewSet, wires
' all launch buttons and menu items to ButtonClick, greys out buttons whose executable is missing,
' and sets localized texts. ButtonClick turns a control name into an index for LaunchApps, which
' either starts the executable from AppTable or, for indexes 0 and 1, runs DesktopLoad or
' DesktopSave. The form is dragged by its client area and menu strip using the shared MDown and
' ClickPos fields, and it is kept from being maximized.
Option Explicit On

Imports HRSupport
Imports GWString

Public Class frmMain

    ''' <summary>
    ''' Set by a mouse-down on the form or the menu strip and cleared by the matching mouse-up, so a
    ''' move happens only after a press that started on one of those two surfaces.
    ''' </summary>
    Private MDown As Boolean = False
    Private MDownTime As Long
    ''' <summary>
    ''' Offset of the cursor from the form's top-left corner at mouse-down, kept so the form moves
    ''' by the drag distance rather than jumping its corner to the cursor.
    ''' </summary>
    Private ClickPos As Point

    ''' <summary>
    ''' Polled between commands by DesktopLoad(fn) and set by the Cancel Load menu item;
    ''' DesktopLoad(fn) clears it at start so a cancel from an earlier load does not end the next
    ''' one.
    ''' </summary>
    Private CancelDSKLoad As Boolean = False
    ''' <summary>
    ''' Highest launch index; buttons and menu items are numbered 00 to 10, so TT holds 11 entries,
    ''' one per button.
    ''' </summary>
    Private Const ButtonMaxNdx As Integer = 10
    Private TT(ButtonMaxNdx) As ToolTip

    ''' <summary>
    ''' 0xA3 is the standard Windows message for a left double-click on the non-client area (title
    ''' bar); swallowing it keeps the form from toggling to maximized.
    ''' </summary>
    Private Const Win_FormTitleDoubleClick As Integer = &HA3

    ''' <summary>
    ''' Gives the message a zero result without passing it to the base procedure, so the default
    ''' double-click maximize never runs; every other message is handled normally.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg = Win_FormTitleDoubleClick Then
            m.Result = IntPtr.Zero
        Else
            MyBase.WndProc(m)
        End If
    End Sub


    ''' <summary>
    ''' Second guard against maximizing (for example through the system menu): any size change that
    ''' leaves the window maximized is reverted at once to Normal.
    ''' </summary>
    Private Sub frmMain_ClientSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ClientSizeChanged
        If sender.windowstate = FormWindowState.Maximized Then
            sender.windowstate = FormWindowState.Normal
        End If
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim w As Integer
        Dim TextSize As Size

        modMain.Init()

        ' The third argument is the default returned when the value is absent, so getting it back
        ' means the DefFrame value has never been written; the user is told and the configuration
        ' program is started before the rest of the form is set up.
        If Reg.ReadPathCU("software\a-fendevex\WinREGServer\Misc", "DefFrame", "depp") = "depp" Then
            GWLanguage.IntMsgBox("id_cc_noconfig", "", -1, "")
            mpSetupWinREG_Click(Nothing, Nothing)
        End If

        Application.EnableVisualStyles()
        ' The position is restored before ViewSet resizes the buttons, so the saved location is
        ' applied first and the panel layout follows.
        Reg.PosRead(Me, "Persistence", "")

        ViewSet()

        ' Buttons and menu items are wired by hand to one shared handler that tells them apart by
        ' name; the designer Handles clause is not used here.
        AddHandler butLaunch00.Click, AddressOf ButtonClick
        AddHandler butLaunch01.Click, AddressOf ButtonClick
        AddHandler butLaunch02.Click, AddressOf ButtonClick
        AddHandler butLaunch03.Click, AddressOf ButtonClick
        AddHandler butLaunch04.Click, AddressOf ButtonClick
        AddHandler butLaunch05.Click, AddressOf ButtonClick
        AddHandler butLaunch06.Click, AddressOf ButtonClick
        AddHandler butLaunch07.Click, AddressOf ButtonClick
        AddHandler butLaunch08.Click, AddressOf ButtonClick
        AddHandler butLaunch09.Click, AddressOf ButtonClick
        AddHandler butLaunch10.Click, AddressOf ButtonClick
        AddHandler mnuLaunch03.Click, AddressOf ButtonClick
        AddHandler mnuLaunch02.Click, AddressOf ButtonClick
        AddHandler mnuLaunch04.Click, AddressOf ButtonClick
        AddHandler mnuLaunch05.Click, AddressOf ButtonClick
        AddHandler mnuLaunch06.Click, AddressOf ButtonClick
        AddHandler mnuLaunch07.Click, AddressOf ButtonClick
        AddHandler mnuLaunch08.Click, AddressOf ButtonClick
        AddHandler mnuLaunch09.Click, AddressOf ButtonClick
        AddHandler mnuLaunch10.Click, AddressOf ButtonClick

        ' Runs after the handlers are attached; it disables the controls rather than detaching
        ' them, so a disabled item simply cannot raise Click.
        CheckAppsExist()

        MenuSetText()
        TooltipsSetText()

        'Speziell für US:
        TextSize = TextRenderer.MeasureText(txtTitelWinREG.Text, txtTitelWinREG.Font)
        w = TextSize.Width
        w = CInt(w * 1.55)
        txtTitelWinREG.Width = w
        txtTitelDesktop.Width = w
        txtTitelRegView.Width = w
        txtTitelTM.Width = w
        txtTitelTools.Width = w

        mpTest.Visible = False
    End Sub

    ''' <summary>
    ''' Late-bound dispatch: reads the sender's Name in lower case and matches both the buttonNN and
    ''' mnuLaunchNN form, so a button and its menu item launch the same index. A name that matches
    ''' nothing does nothing; "button1" maps to 100, for which AppTable returns an empty name, so
    ''' LaunchApps starts nothing.
    ''' </summary>
    Sub ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cmp As Object
        cmp = sender.name.tolower
        If cmp = "butlaunch00" OrElse cmp = "mnulaunch00" Then
            LaunchApps(0)
        ElseIf cmp = "butlaunch01" OrElse cmp = "mnulaunch01" Then
            LaunchApps(1)
        ElseIf cmp = "butlaunch02" OrElse cmp = "mnulaunch02" Then
            LaunchApps(2)
        ElseIf cmp = "butlaunch03" OrElse cmp = "mnulaunch03" Then
            LaunchApps(3)
        ElseIf cmp = "butlaunch04" OrElse cmp = "mnulaunch04" Then
            LaunchApps(4)
        ElseIf cmp = "butlaunch05" OrElse cmp = "mnulaunch05" Then
            LaunchApps(5)
        ElseIf cmp = "butlaunch06" OrElse cmp = "mnulaunch06" Then
            LaunchApps(6)
        ElseIf cmp = "butlaunch07" OrElse cmp = "mnulaunch07" Then
            LaunchApps(7)
        ElseIf cmp = "butlaunch08" OrElse cmp = "mnulaunch08" Then
            LaunchApps(8)
        ElseIf cmp = "butlaunch09" OrElse cmp = "mnulaunch09" Then
            LaunchApps(9)
        ElseIf cmp = "butlaunch10" OrElse cmp = "mnulaunch10" Then
            LaunchApps(ButtonMaxNdx)
        ElseIf cmp = "button1" Then
            LaunchApps(100)
        End If

    End Sub

    ''' <summary>
    ''' Only indexes 2 to ButtonMaxNdx map to executables, so the check skips 0 and 1. For each
    ''' missing file the button is disabled and painted gray, and the menu item of the same number
    ''' is disabled; controls are found by the two-digit name, e.g. i = 7 gives "butLaunch07".
    ''' </summary>
    Private Sub CheckAppsExist()
        Dim i As Integer
        'For 0 -> 2 in case Desktop dis/enables
        For i = 2 To ButtonMaxNdx
            If Not TGWFileSupp.Exists(TGWString.TDir.ExtractPath(Application.ExecutablePath) & AppTable(i)) Then
                panMain.Controls("butLaunch" & Format(i, "00")).Enabled = False
                panMain.Controls("butLaunch" & Format(i, "00")).BackColor = Color.Gray
                mtStart.DropDownItems("mnuLaunch" & Format(i, "00")).Enabled = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Maps a launch index to an executable name relative to the program folder. Indexes 0, 1 and
    ''' every value outside 2 to 10 return an empty string, which callers take to mean there is
    ''' nothing to start.
    ''' </summary>
    Public Function AppTable(ByVal AppIndex As Integer) As String
        Select Case AppIndex
            Case 2 : Return "Collector.exe"
            Case 3 : Return "RegView.exe"
            Case 4 : Return "WinTM.exe"
            Case 5 : Return "WinDM.exe"
            Case 6 : Return "Service.exe"
            Case 7 : Return "Terminal.exe"
            Case 8 : Return "Panel.exe"
            Case 9 : Return "RegdPara.exe"
            Case 10 : Return "WinREGLogin.exe"
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' Starts the executable for an index from the same folder as this program. The result is only
    ''' started when App differs from Folder, which fails for indexes 0 and 1 (App is never
    ''' extended) and for any index whose AppTable entry is empty; e.g. 100 leaves App equal to
    ''' Folder and nothing runs.
    ''' </summary>
    Public Sub LaunchApps(ByVal AppIndex As Integer)
        Dim App As String
        Dim Folder As String = Application.ExecutablePath
        Dim Parm As String = ""

        'Get Prog-Dir:
        Folder = TGWString.TDir.ExtractPath(Folder)
        App = Folder

        If AppIndex > 1 Then
            'REgular app launch
            App += AppTable(AppIndex)
            ' Only the two apps whose paths contain these names get command-line switches:
            ' "-winreg" followed by "-german" when the stored Language value is "deu" or absent
            ' (default "deu"), otherwise "-english".
            If App.Contains("WinTM") Or App.Contains("WinDM") Then
                Parm = "-winreg "
                Parm = Parm & IIf(Reg.ReadPathCU("software\a-fendevex\WinREGServer\Misc", "Language", "deu") = "deu", "-german", "-english")
            End If
        Else
            'For Desktop LOAD/SAVE
            Select Case AppIndex
                Case 0 : DesktopLoad()
                Case 1 : DesktopSave()
            End Select
        End If

        'No start, do nothing:
        If App <> Folder Then
            'Actually start program:
            Execute(App, Parm, True)
        End If
    End Sub

    ''' <summary>
    ''' Fills every menu caption from the language resources; called at load and again after a
    ''' language change so the menus follow the new language without a restart.
    ''' </summary>
    Private Sub MenuSetText()
        mtFile.Text = GWLanguage.GWResString("id_cc_mnu_file")
        mnubutlaunch0.Text = GWLanguage.GWResString("id_cc_mnu_dskload")
        mnubutlaunch1.Text = GWLanguage.GWResString("id_cc_mnu_dsksave")
        mnuCancelLoad.Text = GWLanguage.GWResString("id_cc_mnu_dskloadcnc")
        mnuTerminateAll.Text = GWLanguage.GWResString("id_cc_mnu_exitapps")
        mnuExit.Text = GWLanguage.GWResString("id_cc_mnu_exit")

        mtStart.Text = GWLanguage.GWResString("id_cc_mnu_start")

        mtOpt.Text = GWLanguage.GWResString("id_cc_mnu_opt")
        mnuSetupWinREG.Text = GWLanguage.GWResString("id_cc_mnu_config")
        mnuVerbindungen.Text = GWLanguage.GWResString("id_cc_mnu_conn")
        mnuSprache.Text = GWLanguage.GWResString("id_cc_mnu_lang")
        mnuSetupCC.Text = GWLanguage.GWResString("id_cc_mnu_view")

        mtHelp.Text = GWLanguage.GWResString("id_cc_mnu_help")
        mnuInfo.Text = GWLanguage.GWResString("id_cc_mnu_info")
        mnuTerminateServer.Text = GWLanguage.GWResString("id_cc_mnu_termsrv")

        mnuConnSave.Text = GWLanguage.GWResString("id_cc_connbackup")
        mnuConnRestore.Text = GWLanguage.GWResString("id_cc_connrestore")

    End Sub

    ''' <summary>
    ''' Rebuilds one ToolTip per launch button, with resource keys id_cc_tooltip0 to id_cc_tooltip10
    ''' matching the button numbers. Old instances are disposed first, because a new language would
    ''' otherwise add a second ToolTip to each button.
    ''' </summary>
    Private Sub TooltipsSetText()
        Dim i As Integer
        For i = 0 To ButtonMaxNdx
            If TT(i) IsNot Nothing Then TT(i).Dispose()
            TT(i) = New ToolTip
            TT(i).SetToolTip(panMain.Controls("butLaunch" & Format(CInt(i), "00")), GWLanguage.GWResString("id_cc_tooltip" & i))
        Next
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Close()
    End Sub

    Private Sub FlowLayoutPanel1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panMain.MouseDown
    End Sub

    Private Sub FlowLayoutPanel1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panMain.MouseUp
    End Sub


    ''' <summary>
    ''' Records the press so the next mouse-up on the form can move the window; together with
    ''' MenuStrip1_MouseDown this makes both the form and the menu strip drag handles.
    ''' </summary>
    Private Sub frmMain_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        MDown = True
        ClickPos = New Point(System.Windows.Forms.Cursor.Position.X - Me.Location.X, System.Windows.Forms.Cursor.Position.Y - Me.Location.Y)
    End Sub

    ''' <summary>
    ''' The move is applied once on release, not during the drag. Example: form at (100,200),
    ''' pressed with the cursor at (130,215) gives ClickPos (30,15); releasing at (300,400) puts the
    ''' form at (270,385).
    ''' </summary>
    Private Sub frmMain_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If MDown Then
            MDown = False
            Me.Location = New Point(System.Windows.Forms.Cursor.Position.X - ClickPos.X, System.Windows.Forms.Cursor.Position.Y - ClickPos.Y)
        End If
    End Sub

    Private Sub MenuStrip1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MenuStrip1.MouseDown
        MDown = True
        ClickPos = New Point(System.Windows.Forms.Cursor.Position.X - Me.Location.X, System.Windows.Forms.Cursor.Position.Y - Me.Location.Y)
    End Sub

    Private Sub MenuStrip1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MenuStrip1.MouseUp
        If MDown Then
            MDown = False
            Me.Location = New Point(System.Windows.Forms.Cursor.Position.X - ClickPos.X, System.Windows.Forms.Cursor.Position.Y - ClickPos.Y)
        End If
    End Sub

    ''' <summary>
    ''' The view is reapplied only when the setup dialog reports a change.
    ''' </summary>
    Private Sub mpSetupCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetupCC.Click
        If frmSetupCC.DoDialog() Then
            ViewSet()
        End If
    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object,
            ByVal e As System.Windows.Forms.FormClosingEventArgs) _
            Handles Me.FormClosing

        ' Saves the position on every close so Reg.PosRead can restore it at the next start.
        Reg.PosWrite(Me, "Persistence", "")
    End Sub

    ''' <summary>
    ''' Reads the look from the registry and applies it to panMain: BackGroundMode 2 loads a custom
    ''' picture file, 1 uses a built-in picture chosen by BackGroundStdNr, and any other value
    ''' leaves no picture. It also sets the button size, back color, title visibility and title
    ''' color. The panel is hidden while its controls are resized and shown again at the end, so it
    ''' is redrawn once.
    ''' </summary>
    Private Sub ViewSet()
        Dim bg As Boolean = False
        Dim bgImg As Image = Nothing
        ' GWCInt takes a fallback as its second argument; a missing mode means 1, while an
        ' unreadable button size falls back to 0.
        Dim bgAS As Integer = GWCInt(Reg.ReadCU("Misc", "BackGroundMode", "1"), 1)
        Dim bsize As Integer = GWCInt(Reg.ReadCU("Misc", "ButtonSize", CStr(80)), 0)
        Dim bKey As Color = Color.FromArgb(GWCInt(Reg.ReadCU("Misc", "BackColor", "0"), 0))

        If bgAS = 2 Then
            'Custom-File
            TGWFileSupp.LoadImage(bgImg, Reg.ReadCU("Misc", "BackPicFN", ""), False)
        ElseIf bgAS = 1 Then
            'Standard-colored background picture
            If GWCInt(Reg.ReadCU("Misc", "BackGroundStdNr", "0"), 0) = 0 Then
                bgImg = My.Resources.Fendevex_BG_bleu
            Else
                bgImg = My.Resources.Fendevex_logo_3D_mod
                ' The second built-in picture sets bg, which later forces the gray title color no
                ' matter what the TitlesColorBlack setting says.
                bg = True
            End If
        End If

        panMain.Hide()

        'Resize buttons and commandbuttons
        For Each ctl In panMain.Controls
            ' The control named fratest1 keeps its size. Any control more than 1.5 times as wide
            ' as it is tall is treated as a wide button; with a size of 80, a 150x80 control (150
            ' > 120) becomes 176x80, and all others become 80x80.
            If ctl.name.ToLower = "fratest1" Then
            ElseIf ctl.width > 1.5 * ctl.height Then
                ctl.size = New Size(CInt(2 * bsize * 1.1), bsize)
            Else
                ctl.size = New Size(bsize, bsize)
            End If
        Next

        panMain.BackgroundImage = bgImg
        panMain.BackColor = bKey
        If bgAS = 1 Then
            'Bitte exakt so:
            panMain.BackgroundImageLayout = ImageLayout.Tile
        Else
            ' Outside the built-in picture mode, BackPicStretch picks Stretch over Tile; the
            ' built-in pictures are always tiled.
            panMain.BackgroundImageLayout = CType(IIf(Reg.ReadCUBool("Misc", "BackPicStretch"), ImageLayout.Stretch, ImageLayout.Tile), Windows.Forms.ImageLayout)
        End If

        Dim TxSet As Boolean = Not (Reg.ReadCUBool("Misc", "TitlesHide"))
        txtTitelWinREG.Visible = TxSet
        txtTitelRegView.Visible = TxSet
        txtTitelTM.Visible = TxSet
        txtTitelTools.Visible = TxSet
        txtTitelDesktop.Visible = TxSet

        ' True means gray titles, false means white; the bg flag from the second built-in picture
        ' forces true.
        TxSet = Reg.ReadCUBool("Misc", "TitlesColorBlack")
        If bg Then TxSet = True
        SetTitle(txtTitelWinREG, TxSet)
        SetTitle(txtTitelRegView, TxSet)
        SetTitle(txtTitelTM, TxSet)
        SetTitle(txtTitelTools, TxSet)
        SetTitle(txtTitelDesktop, TxSet)

        panMain.Show()
    End Sub

    ''' <summary>
    ''' Sets the font size from the label height divided by Ratio, through ToSingleNull, so titles
    ''' scale with their label; a 32-pixel label gives 32 / 4.2667 = 7.5. The family and style are
    ''' kept from the current font.
    ''' </summary>
    Private Sub SetTitle(ByRef TitelBox As Label, ByVal ColorBlack As Boolean)
        Const Ratio As Double = 4.266666666666667

        TitelBox.Font = New Font(TitelBox.Font.FontFamily, ToSingleNull(TitelBox.Height / Ratio, Single.NaN, False), TitelBox.Font.Style)
        TitelBox.ForeColor = CType(IIf(ColorBlack, Color.Gray, Color.White), Color)
    End Sub

    Private Sub mnuDskSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnubutlaunch1.Click
        DesktopSave()
    End Sub


    Private Sub mnuDskLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnubutlaunch0.Click
        DesktopLoad()
    End Sub

    ''' <summary>
    ''' Asks for a file and loads it. It returns True when the dialog is cancelled and False only
    ''' when the chosen file failed to load, in which case a message is shown as well.
    ''' </summary>
    Public Function DesktopLoad() As Boolean
        Dim fn As String = ""
        DesktopLoad = True
        If OSDlg.OpenDialog(fn, False) Then
            If Not DesktopLoad(fn) Then
                MsgBox("Fehler beim Laden einer Desktopdatei!")
                DesktopLoad = False
            Else
            End If
        Else

        End If

    End Function

    ''' <summary>
    ''' Replays a desktop file: each line without "[" is one command, split at the first " /" into a
    ''' program and a parameter string that starts again with "/". Lines before the first header and
    ''' in the first bracketed block are run; the second header ends the load with True. It returns
    ''' False when the server cannot be created, the file cannot be read, or the user cancels.
    ''' </summary>
    Public Function DesktopLoad(ByVal fn As String)
        Dim cmd As String
        Dim Parm As String
        Dim NewLine As Boolean
        Dim line As Object
        Dim a As New ArrayList
        If Not WinREGSrv.CreateServer(True) Then Return False
        NewLine = True
        CancelDSKLoad = False
        If TGWFileSupp.LoadText2ArrayList(fn, a, True) Then

            For Each line In a
                If line.ToString.IndexOf("[") < 0 Then

                    'Command: programmname /Switches
                    'Aktion ausführen

                    If CancelDSKLoad Then Return False

                    cmd = TGWString.Copy2Delim(line.ToString, " /").Trim
                    Parm = "/" & TGWString.CopyFromDelim(line.ToString, " /")

                    Try
                        ' A program that fails to start is skipped quietly so the rest of the file
                        ' still loads.
                        Execute(cmd, Parm, False)
                    Catch ex As Exception

                    End Try

                    ' Waits 3000 ms after each start, so the programs start one after another
                    ' rather than all at once.
                    DelaymsDisp(3000)
                Else
                    'wenn nicht erster Block --> OK
                    If Not NewLine Then
                        Return True
                    Else
                        NewLine = False
                    End If
                End If
            Next
        Else
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Same pattern as DesktopLoad(): True when the dialog is cancelled, False with a message when
    ''' writing failed.
    ''' </summary>
    Public Function DesktopSave() As Boolean
        Dim fn As String = ""
        DesktopSave = True
        If OSDlg.SaveDialog(fn, False, True) Then
            If Not DesktopSave(fn) Then
                MsgBox("Fehler beim Speichern einer Desktopdatei!")
                DesktopSave = False
            Else
            End If
        Else

        End If
    End Function

    ''' <summary>
    ''' Writes the server's list of running applications as a desktop file: an "[Applications]"
    ''' header and one trimmed, non-empty entry per line, the block DesktopLoad(fn) replays. With no
    ''' non-empty entry it shows a message and writes nothing. An existing file is overwritten,
    ''' since this StreamWriter constructor does not append.
    ''' </summary>
    Public Function DesktopSave(ByVal fn As String) As Boolean
        Dim cApps() As String
        Dim oStream As IO.StreamWriter
        Dim i As Integer
        If Not WinREGSrv.CreateServer(True) Then Return False
        cApps = WinREGSrv.NotifyListGet
        If TGWString.TBlock.CountNonEmpty(cApps) < 1 Then
            MsgBox("No Application running!")
            Return False
        End If

        Try
            oStream = New IO.StreamWriter(fn)
        Catch ex As Exception
            MsgBox("Auf das File " & fn & " kann nicht zugegriffen werden.")
            oStream = Nothing
            Return False
        End Try
        oStream.WriteLine("[Applications]")
        For i = 0 To UBound(cApps)
            If cApps(i).Trim <> "" Then
                oStream.WriteLine(cApps(i).Trim)
            End If
        Next
        oStream.Close()
        Return True
    End Function

    Private Sub mnuCancelLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCancelLoad.Click
        CancelDSKLoad = True
    End Sub

    ''' <summary>
    ''' Starts the connection editor from the program folder; when that folder path contains "Debug"
    ''' after its first character, a fixed install folder is used instead.
    ''' </summary>
    Private Sub mnuVerbindungen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVerbindungen.Click
        Dim cmd As String
        Dim Folder As String = Application.ExecutablePath
        Folder = TGWString.TDir.ExtractPath(Folder)
        'In case of debug/: Ensure config-progs start in folder \xpprog\winreg4 since property is not set there!
        If Folder.IndexOf("Debug") > 0 Then
            Folder = "c:\xpprog\WinREG4\"
        End If
        cmd = Folder
        cmd &= "EditConn.exe"
        Execute(cmd, "", True)
    End Sub

    ''' <summary>
    ''' IntMsgBox style 4 is the Yes/No style; only on Yes, and only if the server object can be
    ''' created, is its TerminateApps flag set.
    ''' </summary>
    Private Sub mnuTerminateAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTerminateAll.Click
        If GWLanguage.IntMsgBox("id_cc_terminateall", "", 4, "") = vbYes Then
            If WinREGSrv.CreateServer(False) Then
                WinREGSrv.TerminateApps = True
            End If
        End If
    End Sub
    Private Sub mnuInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInfo.Click
        frmAbout.DoDialog(Project)
    End Sub

    ''' <summary>
    ''' Texts are reapplied only when a different language was actually chosen; the dialog result
    ''' alone is not enough.
    ''' </summary>
    Private Sub mnuSprache_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSprache.Click
        Dim LangStd As String = GWLanguage.Language.GetLanguage
        Dim LangNew As String = ""
        If frmLanguage.DoDialog(LangNew) Then
            If LangStd <> LangNew Then
                GWLanguage.Language.SetLanguage(LangNew)
                GWLanguage.IntMsgBox("Id_Lang_Change", "", -1, "")
                MenuSetText()
                TooltipsSetText()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same folder rule as mnuVerbindungen_Click, but it starts the configuration program; it is
    ''' also called from Load when no configuration exists.
    ''' </summary>
    Private Sub mpSetupWinREG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetupWinREG.Click
        Dim cmd As String
        Dim Folder As String = Application.ExecutablePath
        Folder = TGWString.TDir.ExtractPath(Folder)
        'In case of debug/: Ensure config-progs start in folder \xpprog\winreg4 since property is not set there!
        If Folder.IndexOf("Debug") > 0 Then
            Folder = "c:\xpprog\WinREG4\"
        End If
        cmd = Folder
        cmd &= "Config.exe"
        Execute(cmd, "", False)
    End Sub

    Private Sub mpTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mpTest.Click
        TestGlobal()
    End Sub

    ''' <summary>
    ''' Ends the server process by its process name.
    ''' </summary>
    Private Sub mnuTerminateServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTerminateServer.Click
        ProcessTerminate("HRServer")
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConnSave.Click
        ConnBackup()
    End Sub

    Private Sub mnuConnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConnRestore.Click
        ConnBackup(False)
    End Sub

    ''' <summary>
    ''' Finds the live connection file: the system folder by default, the all-users program-data
    ''' folder when ConnectionsPublic is "1", and a fixed path under the Windows folder when neither
    ''' exists. If that is missing too, the user is told and nothing is copied. Sichern = True backs
    ''' up and False restores.
    ''' </summary>
    Public Sub ConnBackup(Optional ByVal Sichern As Boolean = True)
        Dim Opn As New TGWOpenSaveDlg
        Dim fn As String = ""
        Dim Ext As Boolean
        Dim FirstTime As Boolean = True
        Dim CmmConn As String

        CmmConn = DirSpecial(ESpecialDirs.System) & "cmmconn.dat"

        If Reg.ReadPathCU("software\a-fendevex\WinREGServer\Misc", "ConnectionsPublic", "0") = "1" Then
            CmmConn = DirSpecial(ESpecialDirs.AllUsersProgData) & "WinREG\cmmconn.dat"
        End If

        If Not TGWFileSupp.Exists(CmmConn) Then
            CmmConn = "C:\Windows\syswow64\cmmconn.dat"
            If Not TGWFileSupp.Exists(CmmConn) Then
                GWLanguage.IntMsgBoxText("Connection File not found.", "", -1, "")
                Exit Sub
            End If
        End If

        ' The dialog parameters are set before either branch opens a dialog.
        Opn.SetParams("Dirs", "ConnSave", "", GWLanguage.GWResString("id_files_conns"), "dat")


        ' Backup copies the live file to the chosen file. Restore overwrites the live file with
        ' the chosen one. A failing FileCopy is reported to the user.
        Try
            If Sichern Then
                If Not Opn.OpenCreateDlg(fn, Ext, False) Then Exit Sub
                FileCopy(CmmConn, fn)
            Else
                If Not Opn.OpenDialog(fn, Ext) Then Exit Sub
                FileCopy(fn, CmmConn)
            End If
        Catch ex As Exception
            GWLanguage.IntMsgBoxText(ex.Message, "", -1, "")
        End Try


    End Sub

    ''' <summary>
    ''' Writes 25 as the stored X and Y under two other programs' Persistence keys; this form's own
    ''' saved position is not changed here.
    ''' </summary>
    Private Sub mnuPosReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPosReset.Click
        With Reg
            .WritePathCU("Software\a-fendevex\WinREG\Service\Persistence", "frmMainX", 25)
            .WritePathCU("Software\a-fendevex\WinREG\Service\Persistence", "frmMainY", 25)
            .WritePathCU("Software\a-fendevex\WinREG\RegPara\Persistence", "frmMainX", 25)
            .WritePathCU("Software\a-fendevex\WinREG\RegPara\Persistence", "frmMainY", 25)
        End With
    End Sub
End Class
