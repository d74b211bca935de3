' Startup code and shared panel support. Main fills the project data and takes the station and
' view from the command line or the registry. It then opens channel -29 on the device server,
' identifies the connected device, and loops, opening the form that matches the view and the
' device type code until that code is None. TPanelDisplay turns display-dump answers (graphics,
' packed DP or plain text) into a 128x128 bitmap drawn with a 6x8 character grid. TCOM3Manager
' queries channel maps and I/O cards through server dialogs into per-category TGeraeteArten
' records, and TCOM3ViewManager turns these into TViewLED and TViewAna tiles appended side by side
' on a form. The tiles' requests are joined into one status and one description request whose
' answers come back one line per tile in the same order, while the station, view parameters, Misc
' registry settings and the server channel are the state shared along this path.
Imports HRSupport.elan_enums

Module modMain

	Public Const DEVELOP As Boolean = False
	Public Const TESTMODE As Boolean = False
	Public Const V397 As Boolean = False
	Public Const DP_MIT_IO As Boolean = True

	''' <summary>
	''' Device address that MakeViewFromMaps shows with an empty tile title instead of "BIN-D,  Adr
	''' n".
	''' </summary>
	Const GENDEV_NOMAP As Integer = 999
	Const MAXCHANNEL As Short = 128

	''' <summary>
	''' Widths for view tiles: DESCR_WID_STD is both TViewAna's ValueWidth and the description width
	''' of the LED tiles built here; UNIT_WID_STD is the unit label width and is taken off the
	''' analog value field; DESCR_WID_ANA is the description width of analog tiles; RAHMENABSTAND is
	''' the gap added to the form width after each new tile.
	''' </summary>
	Public Const DESCR_WID_STD As Integer = 80
	Public Const DESCR_WID_SCHMAL As Integer = 55
	Public Const DESCR_WID_BREIT As Integer = 120
	Public Const UNIT_WID_STD As Integer = 35
	Public Const DESCR_WID_ANA As Integer = 70
	Public Const ITEMS_MEHRSPALTIG As Integer = 16
	Public Const RAHMENABSTAND As Integer = 15

	'------------------------------------------------------------------------------------------
	'   zusätzliche Deklarationen
	'------------------------------------------------------------------------------------------

	Private Declare Function OemToChar Lib "user32" Alias "OemToCharA" (ByVal lpszSrc As String, ByVal lpszDst As String) As Long

	''' <summary>
	''' Builds the window caption from the type string, the ident name, the localized "id_auf" text
	''' and the connection in single quotes, with two spaces on each side of the middle word.
	''' </summary>
	Public Function PanelTitle(ByVal Device As TDevice) As String
		Return Device.TypeString & " " & Device.KennName & "  " & GWResString("id_auf") & "  '" & Device.Conn & "'"
	End Function

	''' <summary>
	''' Firmware numbers above 3 are lowered by 1 before the comparison, so the 3.x line is checked
	''' against the same limits as 2.x: with MinFW 2.24, 3.20 becomes 2.20 and fails, while 2.30
	''' passes. COM3GetMaps uses this to decide whether map queries are sent.
	''' </summary>
	Public Function FWCheckCPU3(ByVal CurrFW As Double, ByVal MinFW As Double) As Boolean
		If CurrFW > 3 Then CurrFW = CurrFW - 1
		Return CurrFW >= MinFW
	End Function

	''' <summary>
	''' OemToChar writes into the buffer passed as destination; that buffer is a single space, so
	''' the result has room for one converted character.
	''' </summary>
	Public Function ASCII2ANSI_CHAR(ByRef Quelle As String) As String
		Dim Ziel As String = " "
		OemToChar(Quelle, Ziel)
		Return Ziel
	End Function

	''' <summary>
	''' The destination is filled with spaces to the source length, so the converted text has the
	''' same number of characters as Quelle.
	''' </summary>
	Public Function DOS_To_ANSI(ByVal Quelle As String) As String
		Dim Ziel As String = Space(Len(Quelle))
		OemToChar(Quelle, Ziel)
		Return Ziel
	End Function

	Private Function testfu() As Boolean
		Dim rs As DBNull, Antwort As String = "sdjfgksdfjk<<depp>>lskgdfjdfkljkl", j As Double, Bytes() As Integer
		j = 12.456 : Antwort = "01" & vbCrLf & "02" & vbCrLf & "03" & vbCrLf & "04" & vbCrLf & "05" : testfu = True
		ReDim Bytes(2)
		j = ToDblNull("123 123", -1, True)
		DoMsg(j, "", MessageBoxButtons.OK, MessageBoxIcon.None, True, True)

		testfu = True
	End Function

	'------------------------------------------------------------------------------------------
	'   Startprozedur
	'------------------------------------------------------------------------------------------

	Public Sub Main()
		' Station and vp start empty and are filled by ParseCmdLine or RegReadView, then passed by
		' reference through the device lookup and every dialog below, so a form can change the
		' device or the view before the next loop pass.
		Dim Station As New TDevice, asCommands() As String, vp As New TViewParams, ReLoop As Boolean = False, tc As EFamilies = EFamilies.NotExisting, DevTypeCode As ETypeCodes
		Dim StildDP As Boolean, DevFound As Boolean, sPuffer As String

		' Project must be filled before the log is opened, because the start line written below
		' reads Project.VersionStringLong.
		Project.AppName = "WinREG Panel"
		Project.AppNameShort = Project.AppName
		Project.AppDate = My.Application.Info.Trademark
		' ToString(3) keeps major, minor and build, e.g. "2.5.1" from 2.5.1.0.
		Project.Version = My.Application.Info.Version.ToString(3)
		Project.CopyrightOwner = "A. Fendevex GmbH & Co. KG"
		Project.CopyrightOwnerCity = "D-00000 Musterstadt"
		Project.CopyrightYears = "2012"
		Project.RegRoot = "a-fendevex\WiNREG\Panel\"

		Project.RegMisc = "Misc"

		' Init sets up the tools module and the Language object before the splash dialog and any
		' resource string are shown.
		Init()
		frmSplash.DoDialog()
		' The logging level comes from the Misc\Log registry value, read through ToIntNull with 0
		' as fallback.
		LogFile.ActivateSetDataReg(ToIntNull(Reg.ReadCU("Misc", "Log", "0"), 0), LogFile.Path & "WinREG\", "Panel", "", True)
		LogFile.WriteLine("Start " & Project.VersionStringLong, False)

		asCommands = System.Environment.GetCommandLineArgs  'Kommandozeile holen: args(0) ist der Programmname

		' ParseCmdLine returns True only when a /v switch was present; then the command line is
		' logged and the stored view setting is not read. Switches such as /k and /c are applied
		' to Station in either case, since RegReadView only changes vp.
		If ParseCmdLine(asCommands, Station, vp) Then
			LogFile.WriteLine("Cmdline: " & TGWString.TBlock.FromArray(asCommands), False)
		Else
			RegReadView(vp)
		End If

		'Panel starten

		Call ELAN_HRSrv.Init(True)
		LogFile.WriteLine("Init erfolgreich", False)
		' Without a created server nothing else can work; Terminate ends the process with End, so
		' the steps below do not run in that case.
		If Not ELAN_HRSrv.WinREGSrv.Created Then
			IntMsgBox("Err_ServerCreate", "", -1, "")
			LogFile.WriteLine("WinREGServer nicht erstellt.", False)
			Terminate()
		End If

		LogFile.WriteLine("WinREGServer erstellt.", False)

		If False Then Station.Conn = "Direktbetrieb an COM 2"

		' An empty Conn, when no /c switch was given, is handed to ELANOpen as it is; the step
		' after the open replaces it with the connection the server reports for channel -29.
		If ELAN_HRSrv.WinREGSrv.ELANOpen(Station.Conn, -29, False) Then
			LogFile.WriteLine("Kanal geöffnet auf Verbindung '" & Station.Conn & "'", False)
		Else
			' The error text gets either the given connection or the localized standard-connection
			' name, filled in by sprintf.
			sPuffer = GWResString("Err_ConnOpen")
			TGWString.sprintf(sPuffer, IIf(Station.Conn = "", GWResString("Id_ConnStd"), Station.Conn), False)
			IntMsgBoxText(sPuffer, "", -1, "")
			LogFile.WriteLine("Fehler beim Öffnen des Kanals auf Verbindung '" & Station.Conn & "'", False)

			' The splash is closed before the device selection dialog opens; if no device is
			' chosen there, the program ends.
			SplashClose()
			If Not GetOtherDevice(Station) Then Terminate()
		End If

		' From here on Station.Conn names the connection actually in use, which PanelTitle shows.
		If Station.Conn = "" Then Station.Conn = ELAN_HRSrv.WinREGSrv.ConnGetCurr(-29)

		' Form initialisieren


		ELAN_HRSrv.WinREGSrv.ChanPropFrame(-29) = 2		' GWGr25 Rahmen und Schatten
		' Translate is 1 when the registry value Misc\Translate reads as a nonzero number and 0
		' otherwise; GetOtherDevice applies the same rule after a new device is picked.
		ELAN_HRSrv.WinREGSrv.Translate(-29) = IIf(ToIntNull(Reg.ReadCU("Misc", "Translate", "0"), 0) = 0, 0, 1)
		DevFound = True

		' Two ways to find the device: with no ident the server reports the device on the
		' connection, then its version and its serial number; with an ident from /k that ident is
		' checked through ELANGetVer, and a failure there ends the program instead of leading to
		' the selection dialog.
		If Station.Kenn = "" Then '                       Kennung in ELAN nicht gesetzt
			DevFound = ELAN_HRSrv.WinREGSrv.ELANGetEntryDev(Station, True)
			If DevFound Then
				LogFile.WriteLine("Anschlussgerät ermittelt: " & Station.KennName, False)
				Call ELAN_HRSrv.WinREGSrv.ELANGetVer(Station.Kenn, Station, False)
			Else							'   sonst (Fehler beim Ermitteln des Devices in ELAN)
				LogFile.WriteLine("Fehler beim Ermitteln des Anschlussgeräts", False)
			End If
			If DevFound Then
				' The serial number read with syssn# becomes Station.SN, which RegistryPanelWrite
				' and RegistryPanelRead use as the per-panel registry key.
				DevFound = ELAN_HRSrv.WinREGSrv.ELANDialog(Station.Kenn & "syssn#", Station.SN, ELAN_HRSrv.ESrvDlgOptions.OK_ShowMsg, "", -29)
				If DevFound Then
					LogFile.WriteLine("S/N: " & Station.SN, False)
				Else							'   sonst (Fehler beim Ermitteln der S/N)
					LogFile.WriteLine("Fehler beim Ermitteln des S/N", False)
				End If
			End If
		Else			' '                        Kennung in ELAN gesetzt
			' ReLoop is set only on this path; inside the loop it is just reset on the first pass.
			ReLoop = True
			If ELAN_HRSrv.WinREGSrv.ELANGetVer(Station.Kenn, Station, False) Then
				' A successful version query that leaves the type string empty counts as an
				' unknown device.
				If Station.TypeString = "" Then DevFound = False
			Else							'   Gerätekennung ist ungültig
				DevFound = False
			End If
			If Not DevFound Then
				DoMsgErr(GWResSprintf("err_notinelan", Station.KennName), "", True, True)
				Terminate()
			End If
		End If

		' Only the first branch can arrive here with DevFound False, because the second one
		' terminates on failure.
		If Not DevFound Then
			If Not GetOtherDevice(Station) Then Terminate()
		End If

		LogFile.WriteLine("Init Schriften Start ", False)
		' The font setup runs once, before any form opens and draws text.
		DefineFonts()
		LogFile.WriteLine("Init Schriften Ende", False)
		' Each DoDialog returns when its form closes; the loop then shows a form again for the
		' possibly changed Station and vp. It ends when a form sets TypeCode to None, or when the
		' device type has no form in the standard view branch below.
		Do Until Station.TypeCode = ETypeCodes.None
			If ReLoop Then
				ReLoop = False
			Else
				' ReLoop = True ist nachfolgende Forms verlassen wegen Device Kennungswechsel ohne Windows Verlassen
			End If
			LogFile.WriteLine("Main: In Hauptschleife. View ist " & vp.PanelView, False)

			' The TM view is allowed only for the four listed types; any other device falls back
			' to the standard view without COM3. The check runs on every pass, so a device changed
			' inside a form is covered as well.
			If vp.PanelView = EPanelViews.TM Then
				Select Case Station.TypeCode
					Case ETypeCodes.Regler, ETypeCodes.Pan_D, ETypeCodes.Reg_DM, ETypeCodes.Reg_DPA
					Case Else
						vp.PanelView = EPanelViews.StdNoIO
						vp.PanelViewAddon = EPanelAddons.KeinCOM3
				End Select
			End If
			If vp.PanelView = EPanelViews.TM Then
				frmTM.DoDialog(Station, vp)
			ElseIf vp.PanelView = EPanelViews.OnlyIO Then
				frmLeer.DoDialog(Station, vp)
			ElseIf vp.PanelView = EPanelViews.Display Then
				frmEOR.DoDialog(Station, vp)
			Else
				Select Case Station.TypeCode
					Case ETypeCodes.Regler, ETypeCodes.Reg_DM
						StildDP = False
						If StildDP Then
							frmRegler.DoDialog(Station, vp)
						Else
							frmRegler.DoDialog(Station, vp)
						End If

					Case ETypeCodes.Pan_D, ETypeCodes.Reg_DA, ETypeCodes.Reg_DPA
						frmRegDA.DoDialog(Station, vp)
					Case ETypeCodes.Pan_DA
						frmPanda.DoDialog(Station, vp)
					Case ETypeCodes.Reg_DP
						frmRegDP.DoDialog(Station, vp)
					Case ETypeCodes.PQI_D, ETypeCodes.PQI_DA				  'DPQ_ASE Serie
						frmPQID.DoDialog(Station, vp)
					Case ETypeCodes.EOR_D
						frmEOR.DoDialog(Station, vp)
					' A type without a form sets None, which ends the loop and leads to closing
					' the channel and the server.
					Case Else
						Station.TypeCode = ETypeCodes.None
				End Select
			End If
		Loop

		LogFile.WriteLine("Main: Vor Close ELAN", False)
		' The channel is closed before the server object itself; Terminate closes only the
		' channel.
		ELAN_HRSrv.WinREGSrv.ELANClose(-29)
		ELAN_HRSrv.WinREGSrv.Close()
	End Sub

	''' <summary>
	''' Lets the user pick a connection and then a device on it with frmSelectDev, passing channel
	''' -29 and the arguments 3000, 0 and 0. The dialog's RetValue decides whether the Translate
	''' setting is applied again. Returns True only when a device was chosen; when no connection was
	''' chosen the function value keeps its default False, and Main then terminates.
	''' </summary>
	Private Function GetOtherDevice(ByRef SelectedDev As TDevice) As Boolean

		Dim RetValuePSrvGetOthr As Boolean, RetValue As Boolean, sOtherCOM As String = ""

		If frmSelectDev.SelConn(sOtherCOM) Then
			RetValuePSrvGetOthr = frmSelectDev.DoDialog(SelectedDev, sOtherCOM, RetValue, -29, 3000, 0, 0)
			If RetValuePSrvGetOthr Then
				If RetValue Then ELAN_HRSrv.WinREGSrv.Translate(-29) = IIf(ToIntNull(Reg.ReadCU("Misc", "Translate", "0"), 0) = 0, 0, 1)
				GetOtherDevice = True
			Else               ' '							kein Anschlussgerät ausgewählt
				GetOtherDevice = False
			End If
		Else               ' '							kein COM ausgewählt
		End If

	End Function

	''' <summary>
	''' Maps the PanelStart registry value to a view: 0 gives the standard view without COM3, 1 the
	''' TM view, 2 the view with I/O; any other number leaves the standard view with no addon. The
	''' value is read through ToIntNull with 0 as fallback.
	''' </summary>
	Public Sub RegReadView(ByRef vp As TViewParams)
		Dim Panelstart As Integer = ToIntNull(Reg.ReadCU("Misc", "PanelStart", "0"), 0)
		vp.PanelView = EPanelViews.StdNoIO
		vp.PanelViewAddon = EPanelAddons.Keines

		If Panelstart = 0 Then
			vp.PanelViewAddon = EPanelAddons.KeinCOM3
		ElseIf Panelstart = 1 Then
			vp.PanelView = EPanelViews.TM
		ElseIf Panelstart = 2 Then
			vp.PanelView = EPanelViews.WithIO
		End If
	End Sub

	''' <summary>
	''' Each close step has its own Try, so a failure while closing the channel still lets the log
	''' be closed. End then stops the process at once, so no caller code after Terminate runs.
	''' </summary>
	Public Sub Terminate()
		SplashClose()
		Try
			ELAN_HRSrv.WinREGSrv.ELANClose(-29)
		Catch ex As Exception
		End Try
		Try
			LogFile.Close()
		Catch ex2 As Exception
		End Try

		End
	End Sub

	''' <summary>
	''' Sets up the tools module and the test-mode flag, then creates the Language object from the
	''' Misc key under the server's registry branch, so language settings are shared with the
	''' server.
	''' </summary>
	Public Sub Init()
		Dim IsDevelop As Boolean

		Call modGWToolsSystem.Init("a-fendevex\WinREG\Panel")
		Call SetTestModeReg()
		IsDevelop = False
		If IsDevelop Then
			Language = New TLanguage("Software\VB and VBA Program Settings\HRServer\Misc")
		Else
			Language = New TLanguage("software\a-fendevex\" & "WinREGServer" & "\Misc")
		End If

		' Visual styles must be enabled before the first form is created to take effect; Init runs
		' before the splash dialog.
		Application.EnableVisualStyles()
		If False Then
			If Not CheckFramework3() Then
				MsgBox(GWResString("id_noframework3"))
				End ' kein Return. Kollektionen sind nur in Framework 3
			End If
		End If
	End Sub

	''' <summary>
	''' Returns True when any subkey name under SOFTWARE\Microsoft\.NETFramework contains "v3.", for
	''' example "v3.5"; the loop stops at the first match.
	''' </summary>
	Public Function CheckFramework3() As Boolean

		Dim SubKeys() As String, IsFramework3 As Boolean = False

		SubKeys = Reg.SubKeyList(True, "SOFTWARE\Microsoft\.NETFramework")
		For Each S1 As String In SubKeys
			If S1.Contains("v3.") Then
				IsFramework3 = True
				Exit For
			End If
		Next
		Return IsFramework3
	End Function

	''' <summary>
	''' Per-panel settings live under a key named after the device serial number; with no serial
	''' number the lowercased ident name is used, e.g. SN "" and KennName "K1" give the subkey "k1".
	''' </summary>
	Public Sub RegistryPanelWrite(ByVal dev As TDevice, ByVal KeyName As String, ByVal Wert As String)
		Dim KeySN As String = dev.SN

		If KeySN = "" Then KeySN = dev.KennName.ToLower
		Call Reg.WritePathCU("software\a-fendevex\WinREG\Panel\Panels\" & KeySN, KeyName, Wert)
	End Sub

	''' <summary>
	''' Reads from the same key RegistryPanelWrite derives, so both must build it the same way; Init
	''' is handed to the registry read as the default value.
	''' </summary>
	Public Function RegistryPanelRead(ByVal dev As TDevice, ByVal KeyName As String, ByVal Init As Object) As String
		Dim KeySN As String = dev.SN

		If KeySN = "" Then KeySN = dev.KennName.ToLower
		Return Reg.ReadPathCU("software\a-fendevex\WinREG\Panel\Panels\" & KeySN, KeyName, Init)
	End Function

	''' <summary>
	''' Fills ViewParams and Station from switches of the form /&lt;letter&gt;&lt;value&gt;, e.g.
	''' "/x120" or "/kK1". Both are reset first, so anything not on the command line has a defined
	''' value. Index 0 is skipped because it holds the program name. Only the first two characters,
	''' lowercased, select the switch, and unknown switches are ignored. Returns True only when a /v
	''' switch was seen.
	''' </summary>
	Private Function ParseCmdLine(ByVal CmdLine() As String, ByRef Station As TDevice, ByRef ViewParams As TViewParams) As Boolean
		Dim testfu As String = "", GWDeviceFound As Boolean = False, InchToTwip As Boolean = False, vw As String
		Dim while_i As Integer, while_upperbound As Integer
		With ViewParams
			.x = 0
			.y = 0
			.Faktor = 1
			.PanelView = EPanelViews.StdNoIO
			.PanelViewAddon = EPanelAddons.Keines
		End With
		With Station
			.Conn = ""
			.KennName = ""
			.TypeCode = ETypeCodes.Unknown
		End With

		while_i = 1
		while_upperbound = CmdLine.GetUpperBound(0)
		Do While (while_i <= while_upperbound)

			testfu = Left(CmdLine(while_i), 2).ToLower

			If testfu = "/x" Then
				ViewParams.x = ToIntNull(CmdLine(while_i).Substring(2), 0)

			ElseIf testfu = "/y" Then
				ViewParams.y = ToIntNull(CmdLine(while_i).Substring(2), 0)

			ElseIf testfu = "/f" Then
				' Val reads the leading number; anything below 0.5, including 0 from non-numeric
				' text, resets the scale factor to 1.
				ViewParams.Faktor = Val(CmdLine(while_i).Substring(2))
				If ViewParams.Faktor < 0.5 Then ViewParams.Faktor = 1
			ElseIf testfu = "/k" Then
				Station.KennName = CmdLine(while_i).Substring(2)

			ElseIf testfu = "/c" Then
				Station.Conn = CmdLine(while_i).Substring(2)

			ElseIf testfu = "/v" Then
				' Known values are tm, leer, display and io; any other value leaves the standard
				' view but still makes the function return True.
				vw = CmdLine(while_i).Substring(2)
				Select Case vw.ToLower
					Case "tm"
						ViewParams.PanelView = EPanelViews.TM
					Case "leer"
						ViewParams.PanelView = EPanelViews.OnlyIO
					Case "display"
						ViewParams.PanelView = EPanelViews.Display
					Case "io"
						ViewParams.PanelView = EPanelViews.WithIO
				End Select
				GWDeviceFound = True
			ElseIf testfu = "/a" Then
				vw = CmdLine(while_i).Substring(2)

				Select Case vw.ToLower
					Case "nocom3"
						ViewParams.PanelViewAddon = EPanelAddons.KeinCOM3
					Case "userdef"
						ViewParams.PanelViewAddon = EPanelAddons.Userdef
				End Select

			ElseIf testfu = "/w" Then
				' /w and /h have the same effect: x and y are divided by 15 after the loop, so
				' /x1500 becomes 100.
				InchToTwip = True
			ElseIf testfu = "/h" Then
				InchToTwip = True
			ElseIf testfu = "/s" Then


			End If

			while_i = while_i + 1
		Loop

		If InchToTwip Then
			ViewParams.x = ViewParams.x / 15
			ViewParams.y = ViewParams.y / 15
		End If
		Return GWDeviceFound
	End Function

	''' <summary>
	''' Takes the first line of antwort, then numbers the remaining lines from 3 and advances i
	''' whenever that number equals Liste(i); Liste must be ascending and hold an entry for every
	''' match.
	''' </summary>
	Public Sub depp(ByVal antwort As String, ByVal Liste() As Integer)
		Dim SN As String, i As Integer, az As Integer
		az = 3 : i = 0
		SN = TGWString.TBlock.ExtrLine(antwort)
		Do Until antwort = ""
			If az = Liste(i) Then
				i = i + 1
			End If
			SN = TGWString.TBlock.ExtrLine(antwort)
			az = az + 1
		Loop
		Return
	End Sub

	Public Sub ShowAbout()
		frmAbout.DoDialog(Project)
	End Sub

	''' <summary>
	''' Turns a RegL LED color code into a screen color: 2 gives green, 3 orange, and every other
	''' code, 0 and 1 included, red.
	''' </summary>
	Public Function ColorByRegLedCol(ByVal ColorCode As Integer) As System.Drawing.Color
		Select Case ColorCode
			Case 2
				Return Color.Green
			Case 3
				Return Color.Orange
			Case Else
				Return Color.Red
		End Select
	End Function

	''' <summary>
	''' Reverse of ColorByRegLedCol: green gives 2, orange 3, anything else 1. Color equality also
	''' compares the known-color state, so a color built with FromArgb from green's RGB values falls
	''' to 1.
	''' </summary>
	Public Function ColorNdxByColor(ByVal TestColor As System.Drawing.Color) As Integer
		Select Case TestColor
			Case Color.Green
				Return 2
			Case Color.Orange
				Return 3
			Case Else
				Return 1
		End Select
	End Function

	''' <summary>
	''' Splits a RegL color code into the server's on and off colors, with off staying Off unless
	''' set. Codes 2 and 3 give green or orange when on; 16, 32 and 48 keep the LED dark when on and
	''' show red, green or orange when off; 33 is red on and green off; 19 orange on and red off;
	''' any other code is red on.
	''' </summary>
	Public Sub ColorNdxByRegL(ByVal ColorCode As Integer, ByRef ColorOn As ELAN_HRSrv.ERegLColor, ByRef ColorOff As ELAN_HRSrv.ERegLColor)
		ColorOff = ELAN_HRSrv.ERegLColor.Off
		Select Case ColorCode
			Case 2
				ColorOn = ELAN_HRSrv.ERegLColor.Green
			Case 3
				ColorOn = ELAN_HRSrv.ERegLColor.Orange
			Case 16
				ColorOn = ELAN_HRSrv.ERegLColor.Off
				ColorOff = ELAN_HRSrv.ERegLColor.Red
			Case 32
				ColorOn = ELAN_HRSrv.ERegLColor.Off
				ColorOff = ELAN_HRSrv.ERegLColor.Green
			Case 48
				ColorOn = ELAN_HRSrv.ERegLColor.Off
				ColorOff = ELAN_HRSrv.ERegLColor.Orange
			Case 33
				ColorOn = ELAN_HRSrv.ERegLColor.Red
				ColorOff = ELAN_HRSrv.ERegLColor.Green
			Case 19
				ColorOn = ELAN_HRSrv.ERegLColor.Orange
				ColorOff = ELAN_HRSrv.ERegLColor.Red
			Case Else
				ColorOn = ELAN_HRSrv.ERegLColor.Red
		End Select
	End Sub

	''' <summary>
	''' Same code table as ColorNdxByRegL, with black standing for a dark LED.
	''' </summary>
	Public Sub ColorByRegLedColOnOff(ByVal ColorCode As Integer, ByRef ColorOn As System.Drawing.Color, ByRef ColorOff As System.Drawing.Color)
		ColorOff = Color.Black
		Select Case ColorCode
			Case 2
				ColorOn = Color.Green
			Case 3
				ColorOn = Color.Orange
			Case 16
				ColorOn = Color.Black
				ColorOff = Color.Red
			Case 32
				ColorOn = Color.Black
				ColorOff = Color.Green
			Case 48
				ColorOn = Color.Black
				ColorOff = Color.Orange
			Case 33
				ColorOn = Color.Red
				ColorOff = Color.Green
			Case 19
				ColorOn = Color.Orange
				ColorOff = Color.Red
			Case Else
				ColorOn = Color.Red
		End Select
	End Sub

	''' <summary>
	''' Asks the device for its analog input and output function lists; if the first query fails
	''' nothing happens, and if the second fails the sub ends. After the command prefix is stripped,
	''' the number before "=" decides the order: 1 for the inputs puts them first, otherwise 1 for
	''' the outputs puts those first, otherwise the sub ends. For example, an input answer "EspAIFu
	''' 1=..." becomes "1=..." and gives StatusCmds "EspAI# ?..?; EspAO# ?..?;".
	''' </summary>
	Public Sub GetDPAna(ByVal Station As TDevice, Optional ByVal Skaliert As Boolean = True)
		Dim CmdAI As String, CmdAO As String, AIFuAntw As String = Nothing, AOFuAntw As String = Nothing, RangeAI As String, RangeAO As String, StatusCmds As String, DescrCmds As String
		Dim AIFirst As Boolean, LineCnt As Integer = 0

		AIFirst = False
		Skaliert = True
		If Not ELAN_HRSrv.WinREGSrv.ELANDialog(Station.Kenn & "EspAIFu *", AIFuAntw, ELAN_HRSrv.ESrvDlgOptions.NoMsg, "", -29) Then
		Else
			If Not ELAN_HRSrv.WinREGSrv.ELANDialog(Station.Kenn & "EspAOFu *", AOFuAntw, ELAN_HRSrv.ESrvDlgOptions.NoMsg, "", -29) Then Exit Sub

			LineCnt = TGWString.TBlock.LineCount(AIFuAntw) + TGWString.TBlock.LineCount(AOFuAntw)
			TGWString.ReplaceFirst(AIFuAntw, "EspAIFu ", "", True, False)
			TGWString.ReplaceFirst(AOFuAntw, "EspAOFu ", "", True, False)
			If ToIntNull(TGWString.Copy2Delim(AIFuAntw, "="), -1) = 1 Then
				AIFirst = True
			ElseIf Not ToIntNull(TGWString.Copy2Delim(AOFuAntw, "="), -1) = 1 Then
				Exit Sub
			End If

			CmdAI = IIf(Skaliert, "EspAI#", "")
			CmdAO = IIf(Skaliert, "EspAO#", "")
			RangeAI = "?..?"
			RangeAO = "?..?"
			If AIFirst Then
				StatusCmds = CmdAI & " " & RangeAI & "; " & CmdAO & " " & RangeAO & ";"
				DescrCmds = "EspAIFu# " & RangeAI & "; EspAOFu# " & RangeAO & ";"
			Else
				StatusCmds = CmdAO & " " & RangeAO & "; " & CmdAI & " " & RangeAI & ";"
				DescrCmds = "EspAOFu# " & RangeAO & "; EspAIFu# " & RangeAI & ";"
			End If
		End If
	End Sub

	''' <summary>
	''' Exceptions from closing the splash form are ignored, so Main's connection-failure path and
	''' Terminate can both call this in one run.
	''' </summary>
	Public Sub SplashClose()
		Try
			frmSplash.Close()
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' One record per I/O category (inputs, outputs, analog, LEDs), created by the TCOM3Manager
	''' constructor. It holds the device commands for that category, and COM3GetMaps fills in the
	''' map results that MakeViewFromMaps then turns into tiles.
	''' </summary>
	Public Class TGeraeteArten
		Public Active As Boolean = False            'vom SPS aus erlaubt
		Public Kat As ELAN_HRSrv.EEAKategorie       'Geräteart
		Public CmdMapMax As String                  'Kommando um Größe des Maps heraus zu finden
		Public CmdMaps As String                    'Kommando um MapInfo abzuholen
		Public CmdState As String                   'Kommando der RegLCmd
		Public CmdDescr As String                   'Kommando der RegLDescr
		Public MapAntwort As String                 'Antwort von CmdMaps
		Public MapMax As Integer                    'Anzahl Elemente laut MapMax, leer = kein Maps
		Public StdMax As Integer                    'Anzahl Standard-Elemente
		''' <summary>
		''' Sorted by map number, so First gives the lowest mapped channel, which COM3GetMaps
		''' compares with the standard channel count.
		''' </summary>
		Public MapList As SortedDictionary(Of Integer, Integer) 'Maps im Map als Key: Kanal als Value: Geräte
		Public Geraete As List(Of Integer)          'Geräte-Adressen
		''' <summary>
		''' COM3GetMaps replaces this array with the codes read by RegLEDCol#, or with MapMax+1
		''' entries of 1 when that query fails.
		''' </summary>
		Public LEDColorCodes(128) As Integer        'Farbcodes wie von RegL
		Public AnaUnits(128) As String              'für Ana
		Public SpecialsTag As String                'für FU-Tasten, z.B. [up]
		Public Titel As String                      'Überschrift des Eingabefeldes
		Public Kuerzel As String                    'Letztes Zeichen bei den Maps

		'           Art des Geräts, Befehl für max Channels,   Befehl für Map, Befehl für Statuswerte, Befehl für Beschriftung, Kartentext
		Public Sub New(ByVal a As ELAN_HRSrv.EEAKategorie, ByVal CmdMapMax As String, ByVal CmdMaps As String, ByVal CmdState As String, ByVal CmdDescr As String, ByVal KastenTitel As String, ByVal KanalArtKuerzel As String)
			Me.CmdMapMax = CmdMapMax
			Me.CmdMaps = CmdMaps
			Me.CmdState = CmdState
			Me.CmdDescr = CmdDescr
			Kat = a
			Geraete = New List(Of Integer)
			MapList = New SortedDictionary(Of Integer, Integer)
			Kuerzel = KanalArtKuerzel
			Titel = KastenTitel
			' MapMax 0 means no maps; COM3GetMaps sets it from the map-size query.
			MapMax = 0

		End Sub
	End Class

	''' <summary>
	''' Draws device display dumps into a 128x128 bitmap that a stretched PictureBox inside the
	''' form's "panDisplay" control shows. GDisplay holds the pixel image as 128 rows of 16 bytes,
	''' eight pixels per byte, and GBackground keeps a saved copy for later blocks. TextCodes holds
	''' character codes for 22 columns by 16 rows, where -1 means draw nothing. UpdateDisplay picks
	''' the decoder from the answer's first character; each decoder fills these buffers and then
	''' paints them with GWPrintChar or SetPixel.
	''' </summary>
	Public Class TPanelDisplay

		''' <summary>
		''' Declared WithEvents so PictureClick can pass clicks on the picture on as this class's
		''' Click event.
		''' </summary>
		Private WithEvents picDisplay As New PictureBox
		Private Const DECODE_CHAR_NOTHING As Integer = -1
		Private Const TEST1 As Boolean = False		'interne Testausgaben

		''' <summary>
		''' TextCodes is indexed (column, row), matching GWPrintChar's x and y. The ziplen and SLen
		''' fields record block and string sizes during decoding.
		''' </summary>
		Private IsVisible As Boolean, bmp As New Bitmap(PicWidth, PicHeight),
					LEDsGlob As String, GDisplay(2047) As Byte, GBackground(2047) As Byte, GBackground_Nr As Integer,
					SLen_HexBin As Integer, SLen_Source As Integer, TextDisplay_ziplen As Integer, GDisplay_ziplen As Integer, TextDisplay(15) As String,
					TextDisplay_x As Integer, TextDisplay_y As Integer, FontNr As Integer, TextCodes(Spalten - 1, 15) As Integer, EncodeAnsi As Boolean = True
		Public Event Click As ClickEventHandler
		Private Sub PictureClick(ByVal sender As Object, ByVal e As EventArgs) Handles picDisplay.Click
			RaiseEvent Click(sender, e)
		End Sub

		' Grafik
		Public Sub Init(ByVal theForm As Form, ByVal x As Integer, ByVal y As Integer, Optional ByVal w As Integer = PicWidth * 1.914, Optional ByVal h As Integer = PicHeight * 2, Optional ByVal BackColor As Object = Nothing, Optional ByVal EncodeWithAnsi As Boolean = True)

			' The default size, 128*1.914 = 245 by 256, applies only until the box is docked
			' below, after which the panDisplay container decides the size. The form must contain
			' a control named "panDisplay". BackCol set here is also the clear color for
			' BitmapCls, and without a given color a light blue is used.
			IsVisible = True
			BackCol = IIf(BackColor Is Nothing, Color.FromArgb(227, 237, 255), BackColor)

			With picDisplay
				.Left = x
				.Top = y
				.Width = w
				.Height = h
				.BackColor = BackCol
				.BorderStyle = BorderStyle.Fixed3D
				.Visible = True
				.Image = bmp
				.SizeMode = PictureBoxSizeMode.StretchImage
			End With
			theForm.Controls("panDisplay").Controls.Add(picDisplay)
			picDisplay.Dock = DockStyle.Fill
			EncodeAnsi = EncodeWithAnsi

		End Sub

		Public Property Visible() As Boolean
			Get
				Return IsVisible
			End Get
			Set(ByVal value As Boolean)
				IsVisible = value
				picDisplay.Visible = IsVisible
			End Set
		End Property


		''' <summary>
		''' An empty answer clears the picture. Otherwise the first character selects the decoder.
		''' Graphics dumps are decoded into the shown bitmap. DP dumps carry eight LED characters at
		''' positions 13 to 20 and display data from 21 on. Text dumps are drawn line by line, with
		''' the LED string taken from their 17th line. An unrecognized answer leaves both picture
		''' and LEDString unchanged.
		''' </summary>
		Public Sub UpdateDisplay(ByVal AntwortDD As String, ByRef LEDString As String)
			If AntwortDD = "" Then
				cls()
				Call picDisplay.Refresh()
			Else
				Select Case DDTextType(AntwortDD)
					Case modMain.EDDArt.DD_Grafik
						DecodeGraphics(AntwortDD, picDisplay.Image)
						' DecodeGraphics has just run the block parser, which refills LEDsGlob
						' when the dump has an L block; only when it stayed empty are the LEDs
						' read from the answer text itself.
						If LEDsGlob = "" Then
							LEDString = DD_LEDs(AntwortDD, AntwortDD.IndexOf("L") + 1)            ' es wurden Led-Definitionen mit in  AntwortDD  gefunden
						Else
							LEDString = LEDsGlob
						End If
					Case modMain.EDDArt.DD_GRafik_DP
						LEDString = Mid(AntwortDD, 13, 8)
						AntwortDD = Mid(AntwortDD, 21)				   'Beschreibung ohne LEDs am Stationsdisplay:
						DecodeAndDisplayDP(AntwortDD)
					Case modMain.EDDArt.DD_Text
						DecodeText(AntwortDD, LEDString)
						Me.Invalidate()
				End Select
			End If
		End Sub


		Public Sub cls()
			BitmapCls(picDisplay.Image)
		End Sub
		Public Sub Invalidate()
			picDisplay.Invalidate()
		End Sub


		''' <summary>
		''' Clears the whole bitmap to BackCol; the drawing code only sets black pixels, so each
		''' redraw starts from here.
		''' </summary>
		Private Sub BitmapCls(ByRef bmp As Bitmap)
			Dim g As Graphics
			g = Graphics.FromImage(bmp)
			g.Clear(BackCol)
			g.Dispose()

		End Sub

		' DDTest
		Private Function DDTextType(ByVal test As String) As EDDArt

			' First character: "V" or "5" is a graphics dump, "0" a DP dump, a double quote a text
			' dump; anything else, or an empty string, is an error.
			Dim DDArt As String
			If test = "" Then Return EDDArt.DD_Fehler

			DDArt = test.Substring(0, 1)
			Select Case DDArt
				Case "V", "5"
					Return EDDArt.DD_Grafik
				Case "0"
					Return EDDArt.DD_GRafik_DP
				Case """"
					Return EDDArt.DD_Text
				Case Else
					Return EDDArt.DD_Fehler
			End Select

		End Function

		''' <summary>
		''' The count character sits at p+1 and, minus 32, gives how many LED characters follow from
		''' p+2; a count character "#" (code 35) returns three characters.
		''' </summary>
		Friend Function DD_LEDs(ByVal sstr As String, ByVal p As Integer) As String

			'Anzahl der beschr. LEDs

			Dim LEDAnzahl As Integer = Asc(sstr(p + 1)) - 32

			'liefert die Anzahl Zeichen wie nächste Zeile sagt
			Return sstr.Substring(p + 2, LEDAnzahl)

		End Function

		''' <summary>
		''' Puts the first line of DDString, with its double quotes removed, into LEDString; the
		''' return value is always an empty string.
		''' </summary>
		Friend Function DecodeDD(ByVal DDString As String, ByRef LEDString As String)
			LEDString = TGWString.TMod.DelBraces(TGWString.GetDel1stLine(DDString), """", False)
			Return ""
		End Function

		''' <summary>
		''' First turns the dump into raw characters: "V" dumps by BinaerProtokoll2Binaer, "5" dumps
		''' by HexProtokoll2Binaer, while text dumps go to the old text parser and leave nothing to
		''' walk. The raw string is then walked block by block, and each handler moves j past its
		''' own data. T/t blocks are text, G/g graphics, L the LED list and V the version and font.
		''' A character that starts no known block ends the walk.
		''' </summary>
		Private Sub DD_Dekomprimierung(ByRef sstr As String)
			Dim zeile As String, szb As String, j As Integer, testfu As String, zip1 As Integer 'string für eine zeile, string zum zerlegen, temporäre integer
			SLen_HexBin = sstr.Length 'anzahl zeichen in der langen datei
			testfu = sstr.Substring(0, 1)
			Select Case testfu
				Case "V"
					szb = BinaerProtokoll2Binaer(sstr) 'erstmal umwandeln in zb
				Case "5"
					szb = HexProtokoll2Binaer(sstr)
				Case """"
					Old_DD_TextLEDauswertung(sstr)
					szb = ""
				Case Else
					Exit Sub
			End Select
			SLen_Source = szb.Length '           Anzahl Bytes nach HexBin Konversion
			j = 0 '                             erste zeile

			Do While j < szb.Length '           alles einlesen und auswerten
				zeile = szb.Substring(j, 1)
				Select Case zeile

					Case "T", "t"
						zip1 = j
						DD_Textauswertung(szb, j)
						' Records how many raw characters the text block used; the graphics block
						' length is kept the same way.
						TextDisplay_ziplen = j - zip1
					Case "G", "g"
						zip1 = j
						DD_Grafikauswertung(szb, j)
						GDisplay_ziplen = j - zip1
					Case "L"
						DD_LEDauswertung(szb, j)
					Case "V"
						DD_Versionsauswertung(szb, j)
					Case Else
						Exit Sub
				End Select
			Loop
		End Sub

		''' <summary>
		''' Block layout: operation letter, then width and height (each code minus 32), the
		''' background number, two start characters, and run-length records until all 2048 bytes are
		''' filled. Width and height both 0 mean no data. Any read past the end of the string jumps
		''' to Ausgang through On Error, so a cut-off block keeps what was decoded.
		''' </summary>
		Private Sub DD_Grafikauswertung(ByRef sstr As String, ByRef p As Integer)
			On Error GoTo Ausgang
			Dim i As Integer, zeile As String, Operation As String, akt As Integer, nb As Integer, temp As Integer, anzahl As Integer, zchn As Byte

			' The image starts blank, so bytes no record reaches stay 0.
			For i = 0 To 2047 '                     Hintergrund löschen
				GDisplay(i) = 0
			Next

			Operation = sstr.Substring(p, 1) 'aktionsbyte                      Operator lesen
			p = p + 1
			zeile = sstr.Substring(p, 1) 'Breite                                 Breite lesen
			p = p + 1
			Dim bx As Integer = Asc(zeile) - 32 '                               Breite des Blocks ermitteln

			zeile = sstr.Substring(p, 1) '                                      Höhe lesen
			p = p + 1
			Dim by As Integer = Asc(zeile) - 32 '                               Höhe

			If bx = 0 And by = 0 Then '                                        Datensatz ungültig, z.B. Broadcast an alle Devices
			Else
				zeile = sstr.Substring(p, 1) '                                  Hintergrund mit bitmaske d7=vorher, d6=schwarz, d5=weiß
				p = p + 1
				akt = Asc(zeile) - 32
				p = p + 2 '                   Beginn (immer oben links bei 0/0)

				Dim zp As Integer = 0 '       akt.Zeichenpos. 0=erste Spalte
				Do While zp < 2048 '          Entgegennahme bis voller Block

					temp = Asc(sstr.Substring(p, 1)) '                              Byte lesen
					p = p + 1
					' Each record byte holds the operation in its upper three bits and a count in
					' the lower five. Count 0 means the next character is the count; 31 means the
					' next two characters give it as high*256+low. Code 37, for instance, is
					' operation 1 with count 5: five bytes of 255.
					nb = temp \ 32 '                                    32 entspricht 0100000
					anzahl = temp And 31 '                           31 entspricht 0011111
					If anzahl = 0 Then
						temp = Asc(sstr.Substring(p, 1)) '                              Byte lesen
						p = p + 1
						anzahl = temp
					ElseIf anzahl = 31 Then
						temp = Asc(sstr.Substring(p, 1)) '                              Byte lesen
						p = p + 1
						anzahl = temp * 256
						temp = Asc(sstr.Substring(p, 1)) '                              Byte lesen
						p = p + 1
						anzahl = anzahl + temp
					End If
					' Operations: 0 clears; 1 sets all eight pixels; 2 copies from the saved
					' background when this block's background number matches it, and otherwise
					' fills 255 for background 1 and 0 for any other; 3 copies literal bytes from
					' the string; 4 repeats the next byte. Any other operation ends the block.
					Select Case nb

						Case 0
							For i = 1 To anzahl
								GDisplay(zp) = 0
								zp = zp + 1
							Next
						Case 1
							For i = 1 To anzahl
								GDisplay(zp) = 255
								zp = zp + 1
							Next
						Case 2
							If akt = GBackground_Nr Then
								For i = 1 To anzahl
									GDisplay(zp) = GBackground(zp)
									zp = zp + 1
								Next
							Else
								If akt = 1 Then zchn = 255 Else zchn = 0
								For i = 1 To anzahl
									GDisplay(zp) = zchn
									zp = zp + 1
								Next
							End If

						Case 3
							For i = 1 To anzahl
								GDisplay(zp) = Asc(sstr.Substring(p, 1))
								p = p + 1
								zp = zp + 1
							Next
						Case 4
							zchn = Asc(sstr.Substring(p, 1))
							p = p + 1
							For i = 1 To anzahl
								GDisplay(zp) = zchn
								zp = zp + 1
							Next

						Case 15 '                        Endekennung mit 1111
							GoTo Ausgang '

						Case Else
							GoTo Ausgang

					End Select

				Loop
			End If
Ausgang: 	  '                                   letzter Schritt
			' A lowercase "g" block saves its result as background, with its number, so a later
			' block using operation 2 with the same number can restore those bytes.
			If Operation = "g" Then
				For i = 0 To 2047
					GBackground(i) = GDisplay(i)
				Next
				GBackground_Nr = akt
			End If
		End Sub

		''' <summary>
		''' p starts on the "V": the next character minus 32 is a length, and up to two info
		''' characters follow. A length above 2 means one more character carries the font number,
		''' minus 32; "V$ab#" reads "ab" and font 3. Font 0 switches ANSI encoding off, any other
		''' number on. An info string shorter than two characters makes the Substring fail, which
		''' ends the sub through On Error.
		''' </summary>
		Public Sub DD_Versionsauswertung(ByRef sstr As String, ByRef p As Integer)
			On Error GoTo Ausgang
			p = p + 1 '                         nächstes Byte  holen
			Dim aktzchn As String = sstr.Substring(p, 1), i As Integer
			p = p + 1
			Dim z As Integer = Asc(aktzchn) - 32,
					info As String = ""

			FontNr = 0
			Dim sonderfall As Boolean = False
			If z > 2 Then '     Folgebyte
				sonderfall = True
				z = 2
			End If
			For i = 1 To z
				aktzchn = sstr.Substring(p, 1)
				p = p + 1
				info = info & aktzchn
			Next
			If sonderfall Then  '     Folgebyte
				FontNr = Asc(sstr.Substring(p, 1)) - 32
				p = p + 1
			End If
			If FontNr = 0 Then EncodeAnsi = False Else EncodeAnsi = True

			''''''''''''''''''''''''''''''       Version abrufbar mit info     ''''''

			If Asc(info.Substring(1, 1)) - 32 = 0 Then
				' Text für alle Fonts

			Else
				' Grafik für alle Fonts
			End If

			Exit Sub
Ausgang: Return

		End Sub


		''' <summary>
		''' p starts on the "L": the next character minus 32 gives how many LED characters follow,
		''' copied into LEDsGlob. LEDsGlob is cleared first so LEDs from an earlier dump do not
		''' survive, and a cut-off string ends the copy early through On Error.
		''' </summary>
		Public Sub DD_LEDauswertung(ByRef sstr As String, ByRef p As Integer)
			On Error GoTo Ausgang
			Dim i As Integer

			LEDsGlob = ""
			p = p + 1
			Dim aktzchn As String = sstr.Substring(p, 1)
			p = p + 1
			Dim z As Integer = TGWString.Asc(aktzchn) - 32

			For i = 1 To z
				LEDsGlob = LEDsGlob + sstr.Substring(p, 1)
				p = p + 1
			Next
Ausgang: 	Return
		End Sub


		''' <summary>
		''' Clears TextCodes to spaces for an empty string, else to -1 so untouched cells are not
		''' drawn. Header: operation, width, height (each minus 32), two fill characters and a mode.
		''' Cells are then written row by row. After fill1 come a character and a count (minus 32)
		''' to repeat it. After fill2 comes a code: 0 writes fill1 itself, 1 fill2 itself, 223 ends
		''' the block, any other number writes that many spaces. Other characters are written as
		''' they are.
		''' </summary>
		Public Sub DD_Textauswertung(ByRef sstr As String, ByRef p As Integer)
			On Error GoTo L0

			If sstr = "" Then
				DecodeClearCodes(Asc(" "))
			Else
				DecodeClearCodes(-1)
			End If
			Dim i As Integer, j As Integer, zeile As String, fill1 As String, fill2 As String, wiederholung As Integer, modus As Integer
			Dim Breite As Integer, hoehe As Integer, n As Integer, zp As Integer	   '

			zeile = sstr.Substring(p, 1) 'Operator                              Operator lesen
			p = p + 1
			zeile = sstr.Substring(p, 1) 'Breite                                Breite lesen
			p = p + 1
			Breite = Asc(zeile) - 32 '                               Breite des Blocks ermitteln

			zeile = sstr.Substring(p, 1) '                                      Höhe lesen
			p = p + 1
			hoehe = Asc(zeile) - 32 '                               Höhe

			If Breite = 0 And hoehe = 0 Then '                                        Datensatz ungültig, z.B. Broadcast an alle Devices
			Else
				fill1 = sstr.Substring(p, 1) '                                  Fill1
				p = p + 1
				fill2 = sstr.Substring(p, 1) '                                  Fill2
				p = p + 1
				zeile = sstr.Substring(p, 1) '                                  Modus
				p = p + 1
				modus = Asc(zeile) - 32

				n = 0
				zp = 0 '                    Zeile auf 0 setzen
				i = 0
				' With width 21 and height 16 the loop stops after 336 cells; TextCodesWrite
				' advances i together with the column and the row.
				Do While i < Breite * hoehe


					'''''''''''''''''''''''' Füllzeichen vergleich '''''''''''''''''''''''''''''''
					zeile = sstr.Substring(p, 1) '                                  nächstes zeichen lesen
					p = p + 1
					Select Case zeile


						' When both fill characters are equal this case is matched first, so the
						' fill2 codes are not read.
						Case fill1

							zeile = sstr.Substring(p, 1) '                                  nächstes zeichen lesen
							p = p + 1
							wiederholung = Asc(sstr.Substring(p, 1)) - 32
							p = p + 1
							For j = 1 To wiederholung
								TextCodesWrite(zeile, n, zp, i, Breite)
							Next
						Case fill2

							'''''''''''''''''''''''' Folgezeichen vergleich '''''''''''''''''''''''''''''''
							wiederholung = Asc(sstr.Substring(p, 1)) - 32
							p = p + 1
							Select Case wiederholung

								Case 0 '                                        Fill1 Char ausfüllen
									TextCodesWrite(fill1, n, zp, i, Breite)
								Case 1 '                                        FIll2 Char ausfüllen
									TextCodesWrite(fill2, n, zp, i, Breite)

								Case 223    '                                   letzter Schritt beendet Ausnahmeverarbeitung
									Exit Do

								Case Else ' '                                   Space schreiben, Anzahl=wiederholung.
									For j = 1 To wiederholung
										TextCodesWrite(" ", n, zp, i, Breite)
									Next
							End Select


						Case Else
							TextCodesWrite(zeile, n, zp, i, Breite)
					End Select
				Loop
			End If
' The text window size is recorded even when the block ended early.
L0: 	' alles uninteressante wird übergangen

			TextDisplay_x = Breite '                                      Fenstergröße immer  (Breite x Hoehe) Zeichen
			TextDisplay_y = hoehe

		End Sub

		''' <summary>
		''' Undoes the binary escaping: code 1 makes the next character, minus 32, a literal; code 2
		''' starts a shifted run in which every character is lowered by 32; code 3 ends it. Other
		''' characters pass through unchanged outside a run. So Chr(2) &amp; "A" &amp; Chr(3) &amp;
		''' "B" gives "!B". A code 1 at the very end stops decoding and returns what was built.
		''' </summary>
		Public Function BinaerProtokoll2Binaer(ByRef sstr As String) As String
			Dim j As Integer, wert As Integer, RetValue As String = "", sn As Integer, cstate As Integer
			sn = 1
			cstate = 0
			On Error GoTo Ausgang
			For j = 0 To sstr.Length - 1
				wert = Asc(sstr.Substring(j, 1))
				Select Case wert
					Case 1
						RetValue = RetValue & Chr(Asc(sstr.Substring(j + 1, 1)) - 32)
						j = j + 1
						cstate = 0
					Case 2
						cstate = 1
					Case 3
						cstate = 0
					Case Else
						If cstate = 0 Then
							RetValue = RetValue & Chr(wert)
						Else
							RetValue = RetValue & Chr(wert - 32)
						End If
				End Select
			Next
Ausgang: 	Return RetValue
		End Function

		''' <summary>
		''' Each pair of hex digits becomes one character, so "56" gives "V". An odd length returns
		''' an empty string, and a pair that is not hex stops decoding through On Error and returns
		''' the characters built so far.
		''' </summary>
		Public Function HexProtokoll2Binaer(ByRef sstr As String) As String
			Dim j As Integer, s As String, SLen As Integer, RetValue As String = ""

			On Error GoTo L0

			SLen = sstr.Length '                                      Anzahl ASC Zeichen ist immer gerade
			If (SLen And 1) = 1 Then Return RetValue '                   ungerade
			For j = 0 To SLen / 2 - 1
				RetValue = RetValue & Chr(CInt("&H" & sstr.Substring(j * 2, 2)))
				j = j
			Next
L0: 	Return RetValue
		End Function

		''''''''''''''''''''''''' Debugging Version, Statustextinterpretation ''''''''''''''''''
		' Proc nur zum Testen
		Public Sub Old_DD_TextLEDauswertung(ByRef sstr As String)

			' n-1 equals the number of lines in sstr, because one CRLF is appended before
			' splitting. One or two lines fill the first two text rows, and with two the second
			' line is also taken as the LED string. Fifteen or sixteen lines fill all 16 rows. dd
			' has slots up to 17, so sstr may hold at most 16 lines.
			Dim i As Integer, s() As String, trenner As String, n As Integer, dd(17) As String, s_all As String

			DecodeClearCodes(-1)						  'Displayinhalt löschen

			For i = 0 To 2047
				GDisplay(i) = 0
			Next

			LEDsGlob = ""


			trenner = vbCr & vbLf
			s_all = sstr & trenner
			n = 0
			s = Split(s_all, trenner, -1, CompareMethod.Binary)
			For i = 1 To s.Count
				dd(i) = s(i - 1)
			Next
			n = s.Count
			Select Case n - 1
				Case 0 						' kein Textzeichen dabei
					LEDsGlob = dd(1)
				Case 1						   ' Kleines Display
					For i = 1 To 2
						TextCodesFromString(dd(i), i - 1)
					Next
				Case 2						   ' Kleines Display
					For i = 1 To 2
						TextCodesFromString(dd(i), i - 1)
					Next
					LEDsGlob = dd(2)
				Case 15 						   ' Großes Display
					For i = 1 To 16
						TextCodesFromString(dd(i), i - 1)
					Next
				Case 16 						   ' Großes Display
					For i = 1 To 16
						TextCodesFromString(dd(i), i - 1)
					Next
					LEDsGlob = dd(17)
			End Select


			' An n of 16 or more, i.e. 15 lines or more, selects the 21x16 grid; fewer lines
			' select the 16x2 grid.
			If n >= 16 Then
				TextDisplay_x = 21
				TextDisplay_y = 16
			Else
				TextDisplay_x = 16
				TextDisplay_y = 2
			End If


		End Sub

		''' <summary>
		''' The order matters: text codes are cleared, the dump is parsed into TextCodes and
		''' GDisplay, the bitmap is cleared, then the 21x16 text grid is drawn and the pixel image
		''' laid over it. Pixels are only set to black, so text and graphics combine. Byte x of row
		''' y covers pixels 8x to 8x+7 with the most significant bit leftmost; byte 2 of row 5
		''' holding 129 blackens pixels (16,5) and (23,5).
		''' </summary>
		Public Sub DecodeGraphics(ByVal DisplayString As String, ByRef bmp As Bitmap)
			Dim x As Integer, y As Integer, byte1 As Integer, xx As Long
			DecodeClearCodes(-1)
			DD_Dekomprimierung(DisplayString)
			BitmapCls(bmp)
			' oberen Block reinzeichnen  geht nur, wenn "V" oder "5" für 16 Blöcke
			For y = 0 To 15
				For x = 0 To 20
					GWPrintChar(bmp, TextCodes(x, y), x, y)
				Next
			Next

			For y = 0 To 127
				For x = 0 To 15
					byte1 = GDisplay(y * 16 + x)
					xx = x * 8
					If (byte1 And 128) <> 0 Then bmp.SetPixel((xx + 0), y, Color.Black)		'130 ms gesamt
					If (byte1 And 64) <> 0 Then bmp.SetPixel((xx + 1), y, Color.Black)
					If (byte1 And 32) <> 0 Then bmp.SetPixel((xx + 2), y, Color.Black)
					If (byte1 And 16) <> 0 Then bmp.SetPixel((xx + 3), y, Color.Black)
					If (byte1 And 8) <> 0 Then bmp.SetPixel((xx + 4), y, Color.Black)
					If (byte1 And 4) <> 0 Then bmp.SetPixel((xx + 5), y, Color.Black)
					If (byte1 And 2) <> 0 Then bmp.SetPixel((xx + 6), y, Color.Black)
					If (byte1 And 1) <> 0 Then bmp.SetPixel((xx + 7), y, Color.Black)

				Next
			Next

		End Sub
		Private Sub SetPoint(ByRef ctrl As Bitmap, ByVal X As Long, ByVal Y As Integer, ByVal wid As Double, ByVal color As Color)
		End Sub

		''' <summary>
		''' Stores one character code at column rp, row zp, wraps to the next row after
		''' ZeichenAnzahl columns, and counts written cells in linep. Rows past 15 are dropped
		''' without moving any counter. ZeichenAnzahl must not exceed 22, the column size of
		''' TextCodes.
		''' </summary>
		Private Sub TextCodesWrite(ByVal c As String, ByRef rp As Integer, ByRef zp As Integer, ByRef linep As Integer, ByVal ZeichenAnzahl As Integer)
			If zp > 15 Then Exit Sub
			TextCodes(rp, zp) = Asc(c)
			rp = rp + 1
			If rp >= ZeichenAnzahl Then
				rp = 0
				zp = zp + 1
			End If
			linep = linep + 1
		End Sub

		''' <summary>
		''' Copies up to 21 characters of txt into TextCodes, with line as the first index.
		''' </summary>
		Private Sub TextCodesFromString(ByVal txt As String, ByVal line As Integer)
			Dim length As Integer = txt.Length, i As Integer
			If length > 21 Then length = 21
			For i = 0 To length - 1
				TextCodes(line, i) = Asc(txt.Substring(i, 1))
			Next
		End Sub

		''' <summary>
		''' Fills all 22 columns by 16 rows; -1 marks a cell that GWPrintChar skips.
		''' </summary>
		Private Sub DecodeClearCodes(ByVal fill As Integer)
			Dim zp As Integer, sp As Integer
			For zp = 0 To 20
				For sp = 0 To 15
					TextCodes(zp, sp) = fill
				Next
			Next
		End Sub

		Public Sub DecodeText(ByVal DisplayString As String, ByRef LEDs As String)
			Dim DDString() As String = Split(DisplayString, vbCrLf)
			If DDString.Count < 17 Then Exit Sub
			Dim x As Integer, y As Integer, bytelist() As Byte
			' bmp is the same Bitmap that Init placed in the PictureBox, so drawing here shows up
			' after the caller's Invalidate.
			BitmapCls(bmp)

			If True Then
				For y = 0 To 15
					DDString(y) = TGWString.TMod.DelBraces(DDString(y), """", False)
					If EncodeAnsi Then
						bytelist = System.Text.Encoding.GetEncoding(1252).GetBytes(DDString(y))
					Else
						bytelist = System.Text.Encoding.GetEncoding(1252).GetBytes(DDString(y))
					End If
					For x = 0 To bytelist.Length - 1
						If EncodeAnsi Then
							GWPrintChar(bmp, ANSIByte(bytelist(x)), x, y)
						Else
							GWPrintChar(bmp, ANSIByte(bytelist(x)), x, y)
						End If
					Next
				Next
			Else
				For y = 0 To 15
					DDString(y) = TGWString.TMod.DelBraces(DDString(y), """", False)
					For x = 0 To DDString(y).Length - 1
						GWPrintChar(bmp, Asc(DDString(y).Substring(x, 1)), x, y)
					Next
				Next
			End If
			LEDs = TGWString.TMod.DelBraces(DDString(16), """", False)

		End Sub

		' Punkt-Display-Auswertung Start

		' U Unterstreichung   WHD Wiederholungsfaktor   ZCH Zeichen
		Dim DDDu As Integer, DDDwhd As Integer, akt As Integer, DDDsp As Integer, DDDzchCode As Integer, DDDMaxX As Integer,
				DDDcnt As Integer, DDDzch As String
		''' <summary>
		''' Bitmap size in pixels, also the limit for the row and column counters of the DP decoder.
		''' </summary>
		Const PicHeight As Integer = 128, PicWidth As Integer = 128
		Dim BackCol As Drawing.Color, Maske As Integer

		''' <summary>
		''' ZZ text rows and Spalten text columns, the sizes used for PanelText rows and TextCodes.
		''' </summary>
		Const ZZ As Integer = 16, Spalten As Integer = 22, GWOder As Boolean = True

		''' <summary>
		''' Two phases over one buffer, with akt as the 1-based read position. First, 16 text rows
		''' of 22 characters are filled into PanelText(1..16); if the buffer ends in this phase the
		''' sub returns without drawing. Then the bitmap is cleared and the text drawn. The rest of
		''' the buffer is read as pixel and positioning codes until 128 rows are done or the buffer
		''' ends.
		''' </summary>
		Private Sub DecodeAndDisplayDP(ByVal Puffer As String)

			Dim Ende As Integer = Puffer.Length, zeile As Integer
			If Ende < 1 Then Exit Sub
			DDDu = 0										  'Unterstreichung
			DDDwhd = 0										'Wiederholzähler
			DDDzch = Chr(0)
			akt = 1											 'akt. Zeichen im Puffer

			For zeile = 0 To ZZ - 1
				DDDsp = 0									 'Zeichen einlesen
				' Character codes: 128 and above is a character with bit 7 removed, or kept as it
				' is while an underline count is pending. 96-127 set that count to code-95. 64-95
				' repeat the next character code-62 times unchanged. 32-63 repeat the next
				' character code-30 times with bit 7 removed. Below 32 nothing is written. Code 66
				' followed by "x" writes four x.
				Do While DDDsp < Spalten									'Zustand Unterstreichung oder Wiederholung
					If DDDwhd > 0 Then 		             'Wiederholung
						TGWString.SetCharAt(PanelText(zeile + 1), DDDsp + 1, DDDzch)
						DDDsp = DDDsp + 1
						DDDwhd = DDDwhd - 1
					Else						   'neues Zeichen
						DDDzchCode = Asc(Mid(Puffer, akt, 1))
						If DDDzchCode >= 128 Then					 'Buchstabe
							If DDDu > 0 Then
								DDDzch = Mid(Puffer, akt, 1)
								DDDu = DDDu - 1
							Else
								DDDzch = Chr(DDDzchCode And 127)
							End If
							TGWString.SetCharAt(PanelText(zeile + 1), DDDsp + 1, DDDzch)
							DDDsp = DDDsp + 1
						Else
							If DDDzchCode >= 96 Then		            'Unterstreichen
								DDDu = DDDzchCode - 95
							ElseIf DDDzchCode >= 64 Then		  'Wiederholung
								DDDwhd = DDDzchCode - 62
								akt = akt + 1
								DDDzch = Mid(Puffer, akt, 1)
							ElseIf DDDzchCode >= 32 Then	'Wiederholzähler kodiert
								DDDwhd = DDDzchCode - 30
								akt = akt + 1
								DDDzch = Chr(Asc(Mid(Puffer, akt, 1)) And 127)
							End If
							'akt.Sonderzchn
						End If						 '   One Byte Protokoll
						akt = akt + 1
						If akt > Ende Then
							Exit Sub	  '		Terminierung
						End If
					End If					 '   Zeichen einlesen
				Loop					'     Zeilenende
			Next										'   Zeilen
			BitmapCls(bmp)
			DisplayPrintText()

			zeile = 0 : DDDsp = 0
			Do While zeile < 128 And akt <= Ende
				DDDzch = Mid(Puffer, akt, 1)
				akt = akt + 1							   'Zeichencode
				' A byte with bit 7 set carries seven pixels, bit 6 leftmost, drawn from the
				' current column and stopping at column 128.
				If (Asc(DDDzch) And 128) <> 0 Then		   'Grafik?
					Maske = 64
					DDDMaxX = DDDsp + 7
					If DDDMaxX > 128 Then DDDMaxX = 128
					Do While DDDsp < DDDMaxX									'mit neuer Methode

						If (Asc(DDDzch) And Maske) <> 0 Then
							bmp.SetPixel(DDDsp, zeile, Color.Black)
						ElseIf False Then     'xx dunkle Linie vom Protokoll nicht angefordert
							bmp.SetPixel(DDDsp, zeile, BackCol)
						End If
						Maske = Maske \ 2
						DDDsp = DDDsp + 1
					Loop
				Else
					' Other codes move the position. From "`" the column grows by code-88 and from
					' "@" by code-56, both 8 for the first code of the range. Codes 32-63 move
					' down code-31 rows and back to column 0, so a space advances one row. A
					' column of 128 or more wraps to the next row.
					If DDDzch >= "@" Then							'Steuerzeichen?
						If DDDzch >= "`" Then							'Spaltenoffset
							DDDsp = DDDsp + Asc(DDDzch) - 88
							picDisplay.ForeColor = Color.Black
						Else														'Spaltenoffset neg
							DDDsp = DDDsp + Asc(DDDzch) - 56
							picDisplay.ForeColor = BackCol
						End If
						If picDisplay.ForeColor <> BackCol Then
							If GWOder Then
							End If
						End If
					ElseIf DDDzch >= " " Then 						'Zeilenoffset?
						DDDcnt = Asc(DDDzch) - 31						 'Anzahl
						zeile = zeile + DDDcnt						 'Spalte zurücksetzen
						DDDsp = 0
					End If

				End If
				If DDDsp >= 128 Then		        			  'Zeilenüberlauf
					DDDsp = 0
					zeile = zeile + 1
				End If
			Loop
		End Sub

		' Punkt-Display-Auswertung Ende

		Dim PanelText(16) As String

		''' <summary>
		''' Draws up to 23 characters of txt into text row y.
		''' </summary>
		Private Sub PrintTextLine(ByVal y As Integer, ByVal txt As String)
			Dim i As Integer, length As Integer = txt.Length
			If length > 23 Then length = 23
			For i = 1 To length
				GWPrintChar(bmp, Asc(txt.Substring(i - 1, 1)), i - 1, y)
			Next
		End Sub

		''' <summary>
		''' PanelText is 1-based here: entries 1 to 16 go to rows 0 to 15.
		''' </summary>
		Public Sub DisplayPrintText()
			Dim zl As Integer
			picDisplay.ForeColor = Color.Black
			For zl = 0 To 15
				Call PrintTextLine(zl, PanelText(zl + 1))
			Next
		End Sub

		''' <summary>
		''' All 17 PanelText entries start as empty strings, so the DP decoder's SetCharAt calls
		''' always get a string.
		''' </summary>
		Public Sub New()
			Dim i As Integer
			For i = 0 To 16
				PanelText(i) = ""
			Next
		End Sub

		''' <summary>
		''' Each character cell is 6x8 pixels, so cell (2,1) starts at pixel (12,8). Fonts(FontNr,
		''' code, row) gives one glyph row whose bits 0x20 to 0x01 map left to right; 0x21 blackens
		''' the first and sixth pixel of that row. Code -1 draws nothing.
		''' </summary>
		Private Sub GWPrintChar(ByRef bmp As Bitmap, ByVal tc As Integer, ByVal X As Integer, ByVal Y As Integer)

			If tc = -1 Then Exit Sub

			X *= 6
			Y *= 8

			Dim i As Integer, fontc As Integer

			For i = 0 To 7
				fontc = Fonts(FontNr, tc, i)
				If fontc > 0 Then
					If (fontc And &H20) <> 0 Then bmp.SetPixel((X + 0), Y + i, Color.Black)
					If (fontc And &H10) <> 0 Then bmp.SetPixel((X + 1), Y + i, Color.Black)
					If (fontc And &H8) <> 0 Then bmp.SetPixel((X + 2), Y + i, Color.Black)
					If (fontc And &H4) <> 0 Then bmp.SetPixel((X + 3), Y + i, Color.Black)
					If (fontc And &H2) <> 0 Then bmp.SetPixel((X + 4), Y + i, Color.Black)
					If (fontc And &H1) <> 0 Then bmp.SetPixel((X + 5), Y + i, Color.Black)
				End If
			Next i
		End Sub


		Public Delegate Sub ClickEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

	End Class

	''' <summary>
	''' Stellt Eingangswerte bzw. Status im Faktor 1/255
	''' </summary>
	Public Class TViewAna
		Inherits modViewMan.TViewBase

		''' <summary>
		''' One slot more than ItemCount; UpdateItem stores parsed values here by index.
		''' </summary>
		Friend Values() As Double

		''' <param name="DescrWidth">Breite für Anzeige +  Einheit</param>
		Public Sub New(ByVal ZielForm As Form, ByRef ZielPanel As Object, ByVal ItemCount As Integer, ByVal Channels() As Integer, ByVal Titel As String, ByVal BaseText As String, ByVal x_Karte As Integer, ByVal DescrWidth As Integer, _
									 ByVal DevIndex As Integer, ByVal HeightFixed16 As Boolean, Optional ByVal y As Integer = 32)
			' The width of the "txtLED0" label, which must already exist in Frame, places the
			' value fields. Item i sits in column i \ ItemsProSpalte and row i Mod ItemsProSpalte,
			' so with 16 per column item 17 lands in column 1, row 1. The value field is 80-35 =
			' 45 wide, and the unit label starts 40*1.15 = 46 to its right.
			MyBase.New(ZielForm, ZielPanel, ItemCount, Channels, Titel, BaseText, DescrWidth, x_Karte, DevIndex, y, _
				HeightFixed16, 32, Nothing)
			ReDim Values(ItemCount)

			For i As Integer = 0 To ItemCount - 1
				Dim ItemsX As Integer = i \ ItemsProSpalte
				Dim ItemsY As Integer = i Mod ItemsProSpalte
				Dim xx As Integer = Frame.Controls("txtLED0").Width + 5 + ItemsX * Breite
				Frame.Controls.Add(NewFieldValue(i, xx, 10 + ItemsY * DeltaY, ValueWidth - UNIT_WID_STD))
				Frame.Controls.Add(NewFieldUnit(i, xx, 10 + ItemsY * DeltaY, ValueWidth - UNIT_WID_STD - 5, UNIT_WID_STD))
			Next
			' Every value shows two decimals, e.g. 3.14159 as 3.14, in the current culture's
			' number format.
			ReDim FormatString(ItemCount) : For i As Integer = 0 To ItemCount - 1 : FormatString(i) = "0.00" : Next
		End Sub

		''' <summary>
		''' The "txtLEDUnit" name plus index is what UpdateUnits looks up.
		''' </summary>
		Private Function NewFieldUnit(ByVal Index As Integer, ByVal xValue As Integer, ByVal y As Integer, ByVal DescrWidth As Integer, ByVal UnitWidth As Integer) As Label
			NewFieldUnit = New Label
			With NewFieldUnit
				.Text = ""
				.Name = "txtLEDUnit" & Index
				.AutoSize = False
				.TextAlign = ContentAlignment.BottomLeft
				.SendToBack()
				.Left = xValue + DescrWidth * 1.15
				.Width = UnitWidth
				.Top = y
				.Height = 15
				.Font = New Font("", 8, FontStyle.Regular)
				.BackColor = Color.Transparent
			End With
		End Function

		Public Overrides Function ValueWidth() As Integer
			Return DESCR_WID_STD
		End Function

		'RegLFarbCodes: Index des Arrays ist Kanalnummer. Ebenso wie bei RegLCommmand mit Maps
		Public Overrides Sub UpdateColors(ByVal RegLFarbCodes() As Integer)
		End Sub

		''' <summary>
		''' With CrLf coding each item takes the next line of the answer; otherwise item i takes the
		''' i-th semicolon token. Either way the number is formatted with that item's format string.
		''' </summary>
		Public Overrides Sub UpdateView(ByVal Antwort As String)

			For i As Integer = 0 To ItemCount - 1
				If CodierungStatus = EAntwortCodierung.CrLf Then
					Frame.Controls("txtValue" & i).Text = Format(ToDblNull(TGWString.TBlock.ExtrLine(Antwort), -1, True), FormatString(i))
				Else
					Frame.Controls("txtValue" & i).Text = Format(ToDblNull(TGWString.TToken.GetAtNr(Antwort, ";", i), -1, True), FormatString(i))
				End If
			Next
		End Sub

		Public Overrides Sub UpdateDescrs(ByVal REGLAntwort As String)
			For i As Integer = 0 To ItemCount - 1
				If CodierungDescr = EAntwortCodierung.CrLf Then
					UpdateDescrs(TGWString.TBlock.ExtrLine(REGLAntwort), i)
				Else
					UpdateDescrs(TGWString.TToken.GetAtNr(REGLAntwort, ";", i), i)
				End If
			Next
		End Sub

		''' <summary>
		''' Indexes at or beyond ItemCount are ignored. With maps the channel number from the
		''' 1-based Channels_ array goes in front, so item 0 on channel 17 shows "(17) " before the
		''' text.
		''' </summary>
		Public Overrides Sub UpdateDescrs(ByVal REGLAntwort As String, ByVal DescrIndex As Integer)

			If DescrIndex >= ItemCount Then Exit Sub
			REGLAntwort = RegLSupp.TRegLSupp.HRL_GetText(REGLAntwort)
			If HasMaps Then REGLAntwort = "(" & Channels_(DescrIndex + 1) & ") " & REGLAntwort
			Frame.Controls("txtLED" & DescrIndex).Text = REGLAntwort
		End Sub

		''' <summary>
		''' Units is indexed by channel minus one, so it needs an entry for the highest channel
		''' shown; channel 3 reads Units(2).
		''' </summary>
		Public Overrides Sub UpdateUnits(ByVal Units() As String)
			For i As Integer = 0 To ItemCount - 1
				Frame.Controls("txtLEDUnit" & i).Text = Units(Channels_(i + 1) - 1)
			Next
		End Sub

		''' <summary>
		''' Val takes the leading number, so "12.5V" stores 12.5 and text without a leading number
		''' stores 0.
		''' </summary>
		Public Sub UpdateItem(ByVal Index As Integer, ByVal Wert As String)
			Values(Index) = Val(Wert)
		End Sub

		''' <summary>
		''' Only stores the request strings, the coding and the map flag; the requests are collected
		''' through ReglStatusAll and ReglDescrAll.
		''' </summary>
		Public Overrides Sub Setup(ByVal DevAdr As Integer, ByVal RegL As String, ByVal CmdDescr As String, ByVal MapsExist As Boolean, ByVal CodierungSt As EAntwortCodierung, ByVal CodierungDe As EAntwortCodierung, ByVal DevKat As ELAN_HRSrv.EEAKategorie)
			Me.Adresse = DevAdr
			Me.RegLCommand_ = RegL
			Me.Katogorie = DevKat
			Me.REGLDescr_Intern = CmdDescr
			Me.CodierungStatus = CodierungSt
			Me.CodierungDescr = CodierungDe
			Me.HasMaps = MapsExist
		End Sub
	End Class

	''' <summary>
	''' Plain data for one I/O card, filled by COM3SetDevData and the Rel2 and LED builders: its
	''' address and type numbers, channel count, labels, the status and description requests, how
	''' their answers are coded, and one color array per LED.
	''' </summary>
	Public Class TCOM3Device
		Public Adresse As Integer, Typ As Integer, Subtype As Integer
		Public Kategorie As ELAN_HRSrv.EEAKategorie
		Public Kartentyp As ELAN_HRSrv.ECOM3Devices '                    Relais, Eingang, Analogausgang usw.
		Public Untertyp As String  '"RegRel2", "Bin-D", "Level 2", "None"   je nach Subtypnummer
		Public Erlaubt As Boolean = True '                             wenn sie per EAPanelAllowType erlaubt wird
		Public ChannCount As Integer '                                    Anzahl Kanäle
		Public Klartext As String '                                       8 Rel, 2 AA, 16 BE usw.
		Public Spezial As String '                                        z.B.  Leds, regrel2
		Public RegLCmd As String = "" '                                   z.B. devrel#* 31
		Public RegLDescr As String = "" '                                 z.B. devrelfu# 31  (nicht die Beschriftungen)
		Public LED_Codierung As EAntwortCodierung
		Public Descr_Codierung As EAntwortCodierung
		Public ViewTitel As String                  'Überschrift des Eingabefeldes
		Public ChannelBaseText As String '                                    z.B. "ana out" zur Konstruktion der Beschriftung
		Public LEDFarbeBlock1 As Integer
		Public LEDFarbeBlock2 As Integer
		Public LEDFarben()() As System.Drawing.Color '                Farben aller LEDs

	End Class

	''' <summary>
	''' Collects the COM3 I/O of a device in two ways: COM3GetMaps reads channel maps per category
	''' into GeraeteKat, while COM3GetDevs reads the card list into COM3Devs. The constructor
	''' decides from the PanelShow registry bits which categories are shown and which device
	''' commands each uses. LED colors are read once into the two color lists and handed to every
	''' card through SetLEDFarben.
	''' </summary>
	Public Class TCOM3Manager

		''' <summary>
		''' COM3GetDevs writes REGREL2_SUBTYP as the subtype of the card devrel2map# reports, and
		''' COM3SetDevData recognizes it on a card whose DevModId is REGREL2_DEVMOD.
		''' </summary>
		Const REGREL2_SUBTYP As Integer = 4110
		Const REGREL2_DEVMOD As Integer = 10

		''' <summary>
		''' Sixteen colors each, indexed by card address: the first list serves a card's LEDs 0-7,
		''' the second LEDs 8-15.
		''' </summary>
		Private LEDFARBEN0_7 As New List(Of System.Drawing.Color)
		Private LEDFARBEN8_15 As New List(Of System.Drawing.Color)

		Public COM3Devs() As TCOM3Device
		Public COM3_Scan As Boolean = False

		Friend CountDevs As Integer = 0

		Friend ShowRelais As Boolean = False
		Friend ShowEingang As Boolean = False
		Friend ShowAna As Boolean = False
		Friend ShowLED As Boolean = False

		Friend AdrRel2 As Integer = -1, ExDIP As Boolean = False
		''' <summary>
		''' One slot per value of the category enum, so a category value can serve as index; the
		''' constructor fills indexes 1 to 4.
		''' </summary>
		Private KAT_MAXNDX As Integer = [Enum].GetValues(GetType(ELAN_HRSrv.EEAKategorie)).Length - 1
		Friend GeraeteKat(KAT_MAXNDX) As TGeraeteArten


		''' <summary>
		''' Appends one new empty device and reports its index: 0 when the array is empty, otherwise
		''' the old count.
		''' </summary>
		Public Function AddDevice(ByRef NewMaxNdx As Integer) As Boolean
			If COM3Devs Is Nothing Then NewMaxNdx = 0 Else NewMaxNdx = COM3Devs.Count
			ReDim Preserve COM3Devs(NewMaxNdx)
			COM3Devs(NewMaxNdx) = New TCOM3Device
		End Function

		''' <summary>Belegt die Farben der LEDs, Ermittelt per EGes#</summary>
		''' <remarks>Verwendet nur bei Panel</remarks>
		Friend Sub COM3LEDColorGet(ByVal Device As TDevice)

			' Starts both lists with 16 red entries, then asks EGes# 32 and EGes# 31. Each answer
			' holds 16 two-bit pairs: 1 green, 2 orange, 3 blue, 0 red. Even pairs go to the first
			' list and odd pairs to the second, at je4*8 + iBit\2, so the first answer covers
			' addresses 0-7 and the second 8-15; the second answer's pair 5 sets address 10 in the
			' second list. An answer of 0 keeps red, and a failed query stops the reading.
			Dim RLAntw As String = "", LedCodeFarben As Integer, DevLedColors As Integer, LEDFarbe As Color

			'Wir suchen die Farben der 16 LEDs auf beiden Seiten
			LEDFARBEN0_7.RemoveAll(AddressOf Me.KillAll)
			LEDFARBEN8_15.RemoveAll(AddressOf Me.KillAll)
			For i As Integer = 0 To 15
				LEDFARBEN0_7.Add(Color.Red)
				LEDFARBEN8_15.Add(Color.Red)
			Next

			For je4 As Integer = 0 To 1
				If ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & "EGes# " & 32 - je4, RLAntw, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29) Then
					DevLedColors = GWCInt(RLAntw, 0)
					If Not DevLedColors = 0 Then
						For iBit As Integer = 0 To 15 '                             16 PaarBits
							LedCodeFarben = GWMath.BitGetPair(DevLedColors, iBit)
							If LedCodeFarben = 1 Then
								LEDFarbe = Color.Green
							ElseIf LedCodeFarben = 2 Then
								LEDFarbe = Color.Orange
							ElseIf LedCodeFarben = 3 Then
								LEDFarbe = Color.Blue
							Else
								LEDFarbe = Color.Red
							End If
							If iBit Mod 2 = 0 Then
								LEDFARBEN0_7(je4 * 8 + iBit \ 2) = LEDFarbe
							Else
								LEDFARBEN8_15(je4 * 8 + iBit \ 2) = LEDFarbe
							End If
						Next
					End If
				Else
					Exit For
				End If
			Next
		End Sub
		Private Function KillAll(ByVal c As System.Drawing.Color) As Boolean
			Return True
		End Function


		''' <summary>Sucht nach Relais 2 Karte</summary>
		''' <param name="Device"></param>
		''' <returns>False bei kein Relais 2 vorhanden, Adresse in Rel2Adr</returns>
		''' <remarks>Ermittelt Rel2 per REGL_devrel2map#</remarks>
		Public Function ExistRegRel2(ByVal Device As TDevice, ByRef Rel2Adr As Integer) As Boolean
			' Rel2Adr stays -1 unless devrel2map# answers a number from 0 to 15, which then
			' becomes the address.
			Dim RLAntw As String = ""

			Rel2Adr = -1
			If ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & "devrel2map#", RLAntw, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29) Then
				If GWMath.InInterval(Val(RLAntw), 0, 15) Then
					Rel2Adr = Val(RLAntw)
					Return True
				End If
			End If
			Return False
		End Function

		''' <summary>Sucht nach DIP Karte</summary>
		''' <remarks>REGLCmd:     devbimd#
		''' Antwort:              "0..15 = 16 Ausgänge Relais, 16..31 = 16 Eingänge wird als Bin-Dekodiert angezeigt"
		'''                    Steuerung von 0 bis 15
		''' SubCodes              0 bis 15 = Adr des Gerätes
		''' </remarks>
		Public Function ExistDIP(ByVal device As TDevice, ByRef AdrDIP As Integer) As Boolean
			' Any answer Val reads as 0 or more counts as a DIP card, including 16-31; text
			' without a leading number reads as 0.
			Dim RLAntw As String = ""

			AdrDIP = -1
			If ELAN_HRSrv.WinREGSrv.ELANDialog(device.Kenn & "DevBiMd#", RLAntw, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29) Then
				AdrDIP = Val(RLAntw)					'0..15 = 16 Ausgänge Relais, 16..31 = 16 Eingänge wird als Bin-Dekodiert angezeigt
				'Steuerung von 0 bis 15
				Return AdrDIP > -1
			Else
				Return False
			End If
		End Function

		''' <summary>Belegt das Array mit den COM3-Kartendaten</summary>
		''' <param name="Device"></param>
		Public Function COM3GetDevs(ByVal Device As TDevice) As Boolean
			Const Textlen As Integer = 64 '                                  Länge der Beschriftungszeile: 64 Zeichen

			Dim x As String, DevBilder(15) As String, COM3Akt As Boolean = False, FehlerDevModID As Boolean = False, j As Integer, SubTypen(15) As Integer, Dummy As String, dev As Integer

			' Builds COM3Devs in steps whose order matters. devmodid gives one line per address
			' with the card type after "=". devbe# and devsubtype# give subtypes, devrel2map#
			' marks the Rel2 card and DevBiMd# adds the DIP mark. LED colors are read before the
			' cards are built. A failed devmodid query ends the function with its default False.
			x = ""
			LogFile.WriteLine("Holen DevModId", False)
			If Not ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & "devmodid *", x, ELAN_HRSrv.ESrvDlgOptions.OK_ShowMsg, "", -29) Then
				Exit Function
			End If
			LogFile.WriteLine("Fertig DevModId", False)
			j = 0 '                                                       anzahl der Zeilen
			Do
				' At most 16 addresses are read; further lines show a message and are ignored.
				If j > 15 Then
					MsgBox("Mehr als 16 Kanäle bei DevModID gefunden.")
					Exit Do
				End If
				Dummy = TGWString.TBlock.ExtrLine(x) '                   5 8 = 30:08070402073
				' Only the text after "=" is kept, e.g. "30:08070402073", whose Val is 30. A value
				' of 10 marks a relay card address for the Rel2 step, and any positive value means
				' COM3 is present.
				DevBilder(j) = Trim(TGWString.CopyFromDelim(Dummy, "=")) '          nur 30:
				If Val(DevBilder(j)) = 10 Then AdrRel2 = j
				If Val(DevBilder(j)) > 0 Then COM3Akt = True
				j = j + 1
			Loop Until x = ""

			If Not COM3Akt Then
				CountDevs = 0
				Return False
			End If 'Es wurde keine COM3 erkannt

			' Alle DevModIDs gefunden. Relais2, Analog/Digital
			LogFile.WriteLine("Holen DevBe", False)
			' Whether devbe# answers sets the default subtype of all 16 addresses: 0 on success,
			' -1 otherwise. COM3SetDevData treats -1 like 0 for relay and analog cards but
			' disables input cards with it.
			If ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & "devbe# 1 1", x, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29) Then dev = 0 Else dev = -1
			For j = 0 To 15
				SubTypen(j) = dev
			Next
			LogFile.WriteLine("Fertig DevBe", False)
			' Alle Subtypen gefunden. und Analog / Digital
			'devsubtype# *     DL! 0DH 65H 00H 00H 00H 00H 65H 65H 00H 00H 00H 00H 00H 00H 00H 00H
			LogFile.WriteLine("Holen DevSubType", False)
			' A successful devsubtype# answer replaces the defaults line by line, one address per
			' line.
			If ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & "devsubtype# *", x, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29) Then
				LogFile.WriteLine("Fertig DevSubType", False)
				j = 0
				Do
					If j > 15 Then
						MsgBox("Mehr als 16 Kanäle bei DevSubType gefunden.")
						Exit Do
					End If
					SubTypen(j) = Val(TGWString.TBlock.ExtrLine(x))
					j = j + 1
				Loop Until x = ""
			Else
				'Eine Panel aus der DPQ-Familie mit Einschub hat keine 16 Geräte
				'   pQ ASE oder DPQ Panel mit 50x60 IOs,  kein Einschub,  FW SPS ist 2.15 oder 3.43, FW-Panel ist 2.17 oder 3.43
				'devsubtype#  REGL reponse startet mit dL+<MC>+leerzeichen+36 Spaces +cr+lf++ Response-dL+<MC>+devsubtype#+leerzeichen+18 Data Bytes ( 14 Spaces + 4 Byte Version (byte hex)) +cr+lf
			End If
			' AdrRel2 is kept only if devrel2map# answers an address from 0 to 15; that address
			' gets the Rel2 marker subtype, while AdrRel2 keeps the address found through
			' devmodid.
			If AdrRel2 > -1 Then
				dev = AdrRel2
				AdrRel2 = -1
				LogFile.WriteLine("Holen devrel2map", False)
				Dim Error250 As Boolean
				Error250 = Not ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & "devrel2map#", x, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29)
				If Not Error250 Then
					If GWMath.InInterval(Val(x), 0, 15) Then
						SubTypen(Val(x)) = REGREL2_SUBTYP
						AdrRel2 = dev
					End If
				End If
				LogFile.WriteLine("Fertig devrel2map", False)
			End If

			' Adding 100 marks the DIP card. This must come after the subtype and Rel2 steps
			' because it adds to the value they set; COM3SetDevData removes the 100 again. An
			' answer of 16..31 (the card's inputs) marks the card at that address less 16.
			If ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & "DevBiMd#", x, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29) Then
				If Val(x) > -1 Then
					SubTypen(Val(x) Mod 16) = SubTypen(Val(x) Mod 16) + 100
					ExDIP = True
				End If
			End If

			' Colors must be read before the cards are built, because SetLEDFarben takes them from
			' the lists by address.
			Call COM3LEDColorGet(Device)

			dev = -1 ' COM-Device raussuchen

			' Cards are packed into COM3Devs without gaps, in address order, one for each address
			' with a nonzero type, and the address itself is passed on. CountDevs ends up as the
			' number of cards built.
			For j = 0 To 15
				x = TGWString.TToken.GetAtNr(DevBilder(j), " ", 0)
				If Not Val(x) = 0 Then '             1 8 = 30:08070402073
					dev = dev + 1
					ReDim Preserve COM3Devs(dev)
					COM3Devs(dev) = New TCOM3Device
					COM3Devs(dev) = COM3SetDevData(CInt(Val(x)), SubTypen(j), j) '          nur 30:
				End If
			Next
			CountDevs = dev + 1
			Return dev > (-1)
		End Function

		''' <summary>
		''' The internal Rel2 card uses AdrRel2, or address 0 when none was found, and gets eight
		''' relay channels with colors from the first list.
		''' </summary>
		Public Function COM3SetDevDataRel2() As TCOM3Device
			Dim thisDev As New TCOM3Device()
			With thisDev
				.Adresse = IIf(AdrRel2 < 0, 0, AdrRel2)
				.RegLCmd = "devrel#* " & .Adresse
				.LED_Codierung = EAntwortCodierung.Bitfeld
				.RegLDescr = ""
				.Descr_Codierung = EAntwortCodierung.DelimSemikolon
				.ChannelBaseText = "Rel2 "
				.Subtype = 0
				.Spezial = "regrel2"
				.ChannCount = 8
				.Klartext = "8 REL"
				.Untertyp = "RegRel2"
				.Kartentyp = ELAN_HRSrv.ECOM3Devices.Rel_Intern
				SetLEDFarben(thisDev, .Adresse)

			End With
			Return thisDev

		End Function
		''' <summary>
		''' Covers the LEDs after the standard ones up to 128, e.g. LEDCountStd 32 gives "regled##
		''' 33..128"; address 1 selects the colors.
		''' </summary>
		Public Function COM3SetDevDataLED(ByVal LEDCountStd As Integer) As TCOM3Device
			Dim thisDev As New TCOM3Device()
			With thisDev
				.Adresse = 1 ' nicht relevant
				.RegLCmd = "regled## " & LEDCountStd + 1 & "..128"
				.LED_Codierung = EAntwortCodierung.DelimSemikolon
				.RegLDescr = "regledfu## " & LEDCountStd + 1 & "..128"
				.Descr_Codierung = EAntwortCodierung.DelimSemikolon
				If False Then .RegLCmd = "regled## 1..6"
				.ChannelBaseText = "LED "
				.Subtype = 0
				.Spezial = "LEDs"
				.ChannCount = 16
				.Klartext = "16 LEDs"
				.Untertyp = "LED"
				.Kartentyp = ELAN_HRSrv.ECOM3Devices.LED
				SetLEDFarben(thisDev, .Adresse)
			End With
			Return thisDev


		End Function
		''' <remarks>Setzt FarbArray nur für Hauptkasten LEDs</remarks>
		Public Function COM3SetDevData(ByVal DevModId As Integer, ByVal Subtype As Integer, ByVal Adresse As Integer) As TCOM3Device

			' A subtype of 100-199 carries the DIP mark from COM3GetDevs and is reduced by 100
			' before use. The DevModId picks the card kind: 10 relay, 11 binary input, 12 analog
			' output, 13 analog input, 27 ModBus, any other unknown. Within a kind the subtype
			' sets channel count, text and Untertyp. An unlisted subtype shows a message and marks
			' the card Unknown, but the card is still finished.
			Dim thisDev As New TCOM3Device, ExtraDIP As Boolean = False
			With thisDev
				If Subtype > 99 And Subtype < 200 Then
					ExtraDIP = True
					Subtype = Subtype - 100
					.Spezial = "dip"
				End If
				.Typ = DevModId
				.Subtype = Subtype
				.Adresse = Adresse
				.RegLCmd = ""
				.RegLDescr = ""
				.LED_Codierung = EAntwortCodierung.Bitfeld
				.Descr_Codierung = EAntwortCodierung.DelimSemikolon

				Select Case DevModId
					Case REGREL2_DEVMOD '                 10  '                 Subtyp 1,2,3 + Relais2  ==> "REGREL2"
						.Kategorie = ELAN_HRSrv.EEAKategorie.Ausgang
						.Kartentyp = ELAN_HRSrv.ECOM3Devices.Rel_Extern
						.RegLCmd = "devrel#* " & .Adresse
						.LED_Codierung = EAntwortCodierung.Bitfeld
						.RegLDescr = ""
						.Descr_Codierung = EAntwortCodierung.DelimSemikolon
						.ChannelBaseText = "Rel "
						' The Rel2 marker turns the card into the internal eight-relay kind.
						If Subtype = REGREL2_SUBTYP Then
							.Subtype = 0
							.Spezial = "regrel2"
							.ChannCount = 8
							.Klartext = "8 REL"
							.Untertyp = "RegRel2"
							.Kartentyp = ELAN_HRSrv.ECOM3Devices.Rel_Intern
							.ChannelBaseText = "Rel2 "
						ElseIf Subtype = 0 Or Subtype = -1 Then      'xx erste Version hatte keinen Subtype
							.ChannCount = 8
							.Klartext = "8 REL"
							.Untertyp = "Bin-D"
							.Subtype = 0
						ElseIf Subtype = 16 Then
							.ChannCount = 6
							.Klartext = "6 REL"
							.Untertyp = "Level 2"
						Else
							IntMsgBoxText(GWResSprintf("err_unknown_modidsubtype", CStr(DevModId), CStr(Subtype), CStr(Adresse)), "", -1, "")
							.Kartentyp = ELAN_HRSrv.ECOM3Devices.Unknown
						End If

					Case 11     '                 11 '                Subtyp 2,3 möglich     ==> "DIGEIN"
						.Kategorie = ELAN_HRSrv.EEAKategorie.Eingang
						.Kartentyp = ELAN_HRSrv.ECOM3Devices.Ein_Extern
						If (Subtype = 2) Or (Subtype = 0) Then
							.ChannCount = 16
							.Klartext = "16 BE HV"
							.Untertyp = "Bin-D"
						ElseIf Subtype = 3 Then
							.ChannCount = 16
							.Klartext = "16 BE LV"
							.Untertyp = "Bin-D"
						ElseIf Subtype = 4 Then
							.ChannCount = 16
							.Klartext = "16 BE 60V"
							.Untertyp = "Bin-D"
						ElseIf Subtype = 5 Then
							.ChannCount = 16
							.Klartext = "16 BE 160V"
							.Untertyp = "Bin-D"
						ElseIf Subtype = 16 Then
							.ChannCount = 6
							.Klartext = "6 BE HV"
							.Untertyp = "Level 2"
						ElseIf Subtype = 17 Then
							.ChannCount = 6
							.Klartext = "6 BE LV"
							.Untertyp = "Level 2"
						ElseIf Subtype = 18 Then
							.ChannCount = 6
							.Klartext = "6 BE 60V"
							.Untertyp = "Level 2"
						ElseIf Subtype = 19 Then
							.ChannCount = 6
							.Klartext = "6 BE 160V"
							.Untertyp = "Level 2"
						ElseIf Subtype = -1 Then  'xx erste Version hatte keine SubTypen
							.ChannCount = 0
							.Erlaubt = False
						Else
							.ChannCount = 16
							.Klartext = "16 BE HV"
							.Untertyp = "Bin-D"
						End If
						.LED_Codierung = EAntwortCodierung.Bitfeld
						.RegLCmd = "devbe#* " & .Adresse
						.RegLDescr = ""
						.Descr_Codierung = EAntwortCodierung.DelimSemikolon
						.ChannelBaseText = "Input "

					Case 12     '                 12 '                Subtyp 0 .. 1 möglich  ==> "ANAAUS"
						.Kategorie = ELAN_HRSrv.EEAKategorie.Analog
						.Kartentyp = ELAN_HRSrv.ECOM3Devices.Ana_Aus
						If Subtype = 0 Or Subtype = -1 Then
							.ChannCount = 8
							.Klartext = "8 AA 20mA"
							.Untertyp = "Bin-D"
							.Subtype = 0
						ElseIf Subtype = 1 Then
							.ChannCount = 8
							.Klartext = "8 AA 24mA"
							.Untertyp = "Bin-D"
						ElseIf Subtype = 16 Then
							.ChannCount = 2
							.Klartext = "2 AA"
							.Untertyp = "Level 2"
						ElseIf Subtype = 17 Then
							.ChannCount = 2
							.Klartext = "2 AA"
							.Untertyp = "Level 2"
						Else
							IntMsgBoxText(GWResSprintf("err_unknown_modidsubtype", CStr(DevModId), CStr(Subtype), CStr(Adresse)), "", -1, "")
							.Kartentyp = ELAN_HRSrv.ECOM3Devices.Unknown
						End If
						' Analog cards request all channels of their address with devana##, and
						' the answers are split by semicolons.
						.RegLCmd = "devana## " & .Adresse & " *"

						.LED_Codierung = EAntwortCodierung.DelimSemikolon
						.RegLDescr = ""
						.Descr_Codierung = EAntwortCodierung.DelimSemikolon
						.ChannelBaseText = "Ana Out "


					Case 13     '                 13 '                Subtyp 0 .. 2 möglich  ==> "ANAEIN"
						.Kategorie = ELAN_HRSrv.EEAKategorie.Analog
						.Kartentyp = ELAN_HRSrv.ECOM3Devices.Ana_Ein
						If Subtype = 0 Or Subtype = -1 Then
							.ChannCount = 8
							.Klartext = "8 AE 20mA"
							.Untertyp = "Bin-D"
							.Subtype = 0
						ElseIf Subtype = 1 Then
							.ChannCount = 8
							.Klartext = "8 AE 10V"
							.Untertyp = "Bin-D"
						ElseIf Subtype = 2 Then
							.ChannCount = 8
							.Klartext = "8 AE 10mA"
							.Untertyp = "Bin-D"
						ElseIf Subtype = 16 Then
							.ChannCount = 2
							.Klartext = "2 AE 20mA"
							.Untertyp = "Level 2"
						ElseIf Subtype = 17 Then
							.ChannCount = 2
							.Klartext = "2 AE 10V"
							.Untertyp = "Level 2"
						ElseIf Subtype = 18 Then
							.ChannCount = 2
							.Klartext = "Temp"
							.Untertyp = "Level 2"
						Else
							IntMsgBoxText(GWResSprintf("err_unknown_modidsubtype", CStr(DevModId), CStr(Subtype), CStr(Adresse)), "", -1, "")
							.Kartentyp = ELAN_HRSrv.ECOM3Devices.Unknown
						End If
						.RegLCmd = "devana## " & .Adresse & " *"

						.LED_Codierung = EAntwortCodierung.DelimSemikolon
						.RegLDescr = ""
						.Descr_Codierung = EAntwortCodierung.DelimSemikolon
						.ChannelBaseText = "Ana In "
					Case 27
						.Kategorie = ELAN_HRSrv.EEAKategorie.Andere
						.Kartentyp = ELAN_HRSrv.ECOM3Devices.ModBus
						.ChannCount = 1
						.Klartext = "ModBus"
						.Untertyp = "None"
					Case Else
						.Kategorie = ELAN_HRSrv.EEAKategorie.Andere
						.Kartentyp = ELAN_HRSrv.ECOM3Devices.Unknown
						.ChannCount = 0
						.Klartext = ""
						.Untertyp = "None"

				End Select

				' Adresse must be 0-15, the index range of the color lists.
				SetLEDFarben(thisDev, Adresse)

				' A DIP card gets ", DIP" after its text, e.g. "16 BE HV, DIP".
				If ExtraDIP Then .Klartext = .Klartext & ", DIP"
				' ViewTitel follows Untertyp; an Untertyp outside the four names leaves the title
				' unset.
				Select Case .Untertyp
					Case "RegRel2"
						.ViewTitel = "Rel-2"
					Case "Bin-D"
						.ViewTitel = "Bin-D"
					Case "Level 2"
						.ViewTitel = "Level2"
					Case "None"
						.ViewTitel = ""
				End Select
			End With
			Return thisDev
		End Function

		''' <summary>
		''' Gives each channel its own one-element color array. 16-channel cards take channels 0-7
		''' from the first list and 8-15 from the second, while 8- and 6-channel cards use only the
		''' first. All channels in one half share the color stored for the card's address. Other
		''' channel counts leave LEDFarben as it was.
		''' </summary>
		Private Sub SetLEDFarben(ByRef dev As TCOM3Device, ByVal Adresse As Integer)
			With dev
				If .ChannCount = 16 Then
					ReDim .LEDFarben(15)
					.LEDFarben(0) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
					.LEDFarben(1) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
					.LEDFarben(2) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
					.LEDFarben(3) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
					.LEDFarben(4) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
					.LEDFarben(5) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
					.LEDFarben(6) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
					.LEDFarben(7) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
					.LEDFarben(8) = New System.Drawing.Color() {LEDFARBEN8_15(Adresse)}
					.LEDFarben(9) = New System.Drawing.Color() {LEDFARBEN8_15(Adresse)}
					.LEDFarben(10) = New System.Drawing.Color() {LEDFARBEN8_15(Adresse)}
					.LEDFarben(11) = New System.Drawing.Color() {LEDFARBEN8_15(Adresse)}
					.LEDFarben(12) = New System.Drawing.Color() {LEDFARBEN8_15(Adresse)}
					.LEDFarben(13) = New System.Drawing.Color() {LEDFARBEN8_15(Adresse)}
					.LEDFarben(14) = New System.Drawing.Color() {LEDFARBEN8_15(Adresse)}
					.LEDFarben(15) = New System.Drawing.Color() {LEDFARBEN8_15(Adresse)}
				ElseIf .ChannCount = 8 Then
					ReDim .LEDFarben(7)
					.LEDFarben(0) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
					.LEDFarben(1) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
					.LEDFarben(2) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
					.LEDFarben(3) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
					.LEDFarben(4) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
					.LEDFarben(5) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
					.LEDFarben(6) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
					.LEDFarben(7) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
				ElseIf .ChannCount = 6 Then
					ReDim .LEDFarben(5)
					.LEDFarben(0) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
					.LEDFarben(1) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
					.LEDFarben(2) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
					.LEDFarben(3) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
					.LEDFarben(4) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
					.LEDFarben(5) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
				End If
			End With
		End Sub

		''' <summary>
		''' Standard-Kanalzahl, wenn kein Map vorhanden ist.
		''' </summary>
		''' <returns>Standardzahl als Integer</returns>
		''' <remarks></remarks>
		Private Function StandardChannelCount(ByVal dev As TDevice, ByVal DevKat As ELAN_HRSrv.EEAKategorie) As Integer
			' Fixed standard counts per category and device type. Output and input types not
			' listed, and other categories, give 0. Pan_DA, for instance, has 18 outputs and 1
			' input, and every type has 32 LEDs and 6 analog channels.
			Select Case DevKat
				Case ELAN_HRSrv.EEAKategorie.Ausgang
					Select Case dev.TypeCode
						Case ETypeCodes.Regler
							Return 9
						Case ETypeCodes.Pan_D
							Return 11
						Case ETypeCodes.Pan_DA
							Return 18
						Case ETypeCodes.Reg_DM
							Return 12
						Case ETypeCodes.Reg_DPA
							Return 11
						Case Else
					End Select
				Case ELAN_HRSrv.EEAKategorie.LED
					Return 32
				Case ELAN_HRSrv.EEAKategorie.Analog
					Return 6
				Case ELAN_HRSrv.EEAKategorie.Eingang
					Select Case dev.TypeCode
						Case ETypeCodes.Regler
							Return 12
						Case ETypeCodes.Pan_D
							Return 12
						Case ETypeCodes.Pan_DA
							Return 1
						Case ETypeCodes.Reg_DM
							Return 12
						Case ETypeCodes.Reg_DPA
							Return 12
						Case Else
					End Select
				Case Else
			End Select
			Return 0
		End Function

		''' <summary>
		''' For each active category 1 to KAT_MAXNDX this works out StdMax, the number of standard
		''' channels, and with maps also MapMax, MapList and Geraete. It then adds the relay special
		''' tags and the analog units. MakeViewFromMaps needs all of this first.
		''' </summary>
		Public Sub COM3GetMaps(ByVal Device As TDevice)
			Dim x As String = "", UpdateBitmap As Boolean = False, DevAdr As Integer, curGeraet As TGeraeteArten,
				map As String, i As Integer, Kanal As Integer, MapNr As Integer

			For i = 1 To KAT_MAXNDX
				curGeraet = GeraeteKat(i)
				' DP devices do not use maps. Other devices need firmware 2.15 for outputs, inputs
				' and analog and 2.24 for LEDs, after FWCheckCPU3 lowers 3.x by one; firmware 3.20
				' counts as 2.20 and gets maps for all but the LEDs.
				If Device.TypeCode = ETypeCodes.Reg_DP Or _
						Device.TypeCode = ETypeCodes.Reg_DPA Then
					UpdateBitmap = False
				Else
					If GeraeteKat(i).Kat = ELAN_HRSrv.EEAKategorie.Ausgang Then
						UpdateBitmap = FWCheckCPU3(Device.FWDbl, 2.15)
					ElseIf GeraeteKat(i).Kat = ELAN_HRSrv.EEAKategorie.Eingang Then
						UpdateBitmap = FWCheckCPU3(Device.FWDbl, 2.15)
					ElseIf GeraeteKat(i).Kat = ELAN_HRSrv.EEAKategorie.Analog Then
						UpdateBitmap = FWCheckCPU3(Device.FWDbl, 2.15)
					ElseIf GeraeteKat(i).Kat = ELAN_HRSrv.EEAKategorie.LED Then
						UpdateBitmap = FWCheckCPU3(Device.FWDbl, 2.24)
					End If
				End If
				'Panel H und G cpu3   2,15   2,13
				'DP cpu3     2,24
				If curGeraet.Kat = ELAN_HRSrv.EEAKategorie.Analog And CDbl(Device.FWDbl) < 2 Then	'Ana bei Legacy-FW ausblenden
					' Analog is switched off for firmware below 2; index 3 is the analog slot the
					' constructor fills.
					GeraeteKat(3).Active = False
				ElseIf curGeraet.Active Then
					'DL      0DH  esprelfumapf#     000F  1 :         Kanalnummer einer Relaiskarte modulo 16. Bei DA nur Kanäle von 1 bis 53
					'DL      0DH  espbifumapf#     000F  33 9 8 1...16    Kanalnummer einer binären Analog-Eingangskarte modulo 16 und Beschriftung DA nur Kanäle 1..16
					'DL      0DH  espledfumapf#     000F  17         Kanalnummer einer LED-Karte modulo 16
					'              esprelfumap# ==> erste Spalte gibt Hunderter,  letzte zwei Dezimalstellen gibt Modulo-Dezim.Kanal
					' z.B. espbimap# 001 50 31

					If UpdateBitmap Then
						' MapMax becomes 0 when the size query fails or answers nothing numeric.
						If ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & curGeraet.CmdMapMax, x, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29) Then
							curGeraet.MapMax = ToIntNull(x, 0)
						Else
							curGeraet.MapMax = 0
						End If
					Else
						curGeraet.MapMax = 0
					End If
					' Without maps the standard count is the number of semicolon values in the
					' state answer for all channels, so "1;0;1" gives 3; a failed query leaves
					' StdMax as it was.
					If curGeraet.MapMax = 0 Then
						If ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & curGeraet.CmdState & " *", x, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29) Then
							curGeraet.StdMax = (x.Split(";")).Count
						End If
					Else
						If ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & curGeraet.CmdMaps & " 1.." & curGeraet.MapMax, x, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29) Then
							' 071D 1 8 = 30:1
							'00: Gerät 30:  1..8  = Kanaele der Karte
							'01: Gerät 31:  9..16
							' 071D 10 = 0.0      --> Adr 0 ist Fehler, Gerät gibts nicht.
							' 071D 11..30 = 30:1.3 31:1.8
							curGeraet.MapAntwort = x
							' Map lines are numbered from 1 in answer order; a line whose Val is 0
							' is skipped but still uses its number, so keys stay aligned with the
							' requested channel numbers. MapSplit gives the device address, and
							' each address is listed once in Geraete.
							MapNr = 0
							Do Until x = "" '     Line2Map
								MapNr = MapNr + 1
								map = TGWString.TBlock.ExtrLine(x).Trim
								If Val(map) = 0 Then   ' leere Zeile dann Fehler, geht weiter
								Else
									If RegLSupp.TRegLSupp.MapSplit(map, DevAdr, Kanal) Then
										'Add Channel Info
										If Not curGeraet.Geraete.Contains(DevAdr) Then curGeraet.Geraete.Add(DevAdr)
										curGeraet.MapList.Add(MapNr, DevAdr)
									End If
								End If
							Loop
						End If 'x=""   if Error
						' With no usable map lines, StdMax is MapMax or the standard count,
						' whichever is smaller. Otherwise the channels before the first mapped one
						' are standard, capped at the standard count: with 12 standard inputs a
						' first key of 9 gives 8, and a first key of 20 gives 12.
						If curGeraet.MapList.Count = 0 Then 'Wenn kein Map da ist, MapMax oder die Standardzahl, je nachdem, was von beiden kleiner ist.
							If curGeraet.MapMax <= StandardChannelCount(Device, GeraeteKat(i).Kat) Then curGeraet.StdMax = curGeraet.MapMax Else curGeraet.StdMax = StandardChannelCount(Device, GeraeteKat(i).Kat)
						Else
							'StdMax gibt bei Dummymap den Wert an. Diesen mit dem Wert aus der Dummymap vergleichen.
							'Zb. dummymap gibt 1..20 als Bereich, stdmax ist 22, dann gibts ja nur 21 Kanäle.
							If curGeraet.MapList.First.Key <= StandardChannelCount(Device, GeraeteKat(i).Kat) Then
								curGeraet.StdMax = curGeraet.MapList.First.Key - 1
							Else
								curGeraet.StdMax = StandardChannelCount(Device, GeraeteKat(i).Kat)
							End If
						End If
						' LED color codes come from RegLEDCol# over all mapped channels; if that
						' fails, MapMax+1 codes of 1 are used, which ColorByRegLedCol shows as
						' red.
						If curGeraet.Kat = ELAN_HRSrv.EEAKategorie.LED Then
							If ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & "RegLEDCol#  1.." & curGeraet.MapMax, x, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29) Then
								curGeraet.LEDColorCodes = TGWString.TArray.Str2Int(TGWString.TBlock.ToArray(x), 1)
							Else
								ReDim curGeraet.LEDColorCodes(curGeraet.MapMax)
								For Kanal = 0 To UBound(curGeraet.LEDColorCodes)
									curGeraet.LEDColorCodes(Kanal) = 1
								Next
							End If
						End If
					End If 'curGeraet,MapMax = 0
				End If
			Next

			' For outputs on anything but Pan_D, an empty answer for relay function 1 adds the tag
			' "FR12;", and an empty or error answer for function 6 adds "FR6;".
			' TViewLED.UpdateDescrs reads these tags to add [Up];[Down] or [Hand/Auto] to the
			' labels.
			If GeraeteKat(2).Active Then
				If Not Device.TypeCode = ETypeCodes.Pan_D Then
					If ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & "RegRelFu 1", x, ELAN_HRSrv.ESrvDlgOptions.NoMsg, "", -29) Then _
							If x = "" Then GeraeteKat(2).SpecialsTag = "FR12;"
					If ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & "RegRelFu 6", x, ELAN_HRSrv.ESrvDlgOptions.NoMsg, "", -29) Then
						If x = "" Or ELAN_HRSrv.WinREGSrv.RegLIsErrorAnswer(x) Then GeraeteKat(2).SpecialsTag = GeraeteKat(2).SpecialsTag & "FR6;"
					End If
				End If
			End If
			If GeraeteKat(3).Active Then

				With GeraeteKat(3)
					' Units start with MapMax entries, are replaced by the lines of the unit
					' query, and are grown to at least seven entries, indexes 0 to 6. With the
					' Misc\Ana_mA setting not "0" every unit reads "mA", and the constructor then
					' also picks the anaR## command.
					ReDim GeraeteKat(3).AnaUnits(GeraeteKat(3).MapMax - 1)

					If ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & "Ana% %e *", x, ELAN_HRSrv.ESrvDlgOptions.NoMsg, "", -29) Then
						GeraeteKat(3).AnaUnits = GWString.TGWString.TBlock.ToArray(x)
					End If
					If GeraeteKat(3).AnaUnits.Count < 6 Then ReDim Preserve GeraeteKat(3).AnaUnits(6)

					If Reg.ReadCU("Misc", "Ana_mA", "0") = "0" Then
						' i.O.
					Else
						For i = 0 To GeraeteKat(3).AnaUnits.Count - 1
							GeraeteKat(3).AnaUnits(i) = "mA"
						Next
					End If

				End With
			End If
		End Sub


		Public Sub New(ByVal DevTypeCode As ETypeCodes)
			' PanelShow is a bit mask: 1 inputs, 2 relays, 4 analog, 8 LEDs. A value of 13 shows
			' inputs, analog and LEDs but no relays. COM3_Scan is set when any of these bits is.
			ShowEingang = (CLng(Reg.ReadCU("Misc", "PanelShow", 0)) And 1) <> 0
			ShowRelais = (CLng(Reg.ReadCU("Misc", "PanelShow", 0)) And 2) <> 0
			ShowAna = (CLng(Reg.ReadCU("Misc", "PanelShow", 0)) And 4) <> 0
			ShowLED = (CLng(Reg.ReadCU("Misc", "PanelShow", 0)) And 8) <> 0

			If False Then
				ShowEingang = True
				ShowRelais = True
				ShowAna = False
				ShowLED = True
			End If
			COM3_Scan = ShowEingang Or ShowRelais Or ShowAna Or ShowLED

			' The analog status command depends on the Ana_mA setting: "0" keeps ana##, anything
			' else uses anaR##.
			Dim AnaACmd As String = IIf(Reg.ReadCU("Misc", "Ana_mA", "0") = "0", "ana##", "anaR##")
			' Categories sit at fixed indexes, 1 inputs, 2 outputs, 3 analog and 4 LEDs, which
			' later code relies on. DP devices use the esp command set without map commands and
			' show neither analog nor LEDs.
			If DevTypeCode = ETypeCodes.Reg_DP Or DevTypeCode = ETypeCodes.Reg_DPA Then
				ShowAna = False
				GeraeteKat(2) = New TGeraeteArten(ELAN_HRSrv.EEAKategorie.Ausgang, "", "", "esprel##", "esprelfu##", GWResString("ID_Ausgaenge"), "R ")
				GeraeteKat(1) = New TGeraeteArten(ELAN_HRSrv.EEAKategorie.Eingang, "", "", "espbi##", "espbifu##", GWResString("ID_Eingaenge"), "E ")
				GeraeteKat(3) = New TGeraeteArten(ELAN_HRSrv.EEAKategorie.Analog, "", "", AnaACmd, "anafu##", GWResString("ID_IOAna"), "A ")
				GeraeteKat(4) = New TGeraeteArten(ELAN_HRSrv.EEAKategorie.LED, "", "", "espled##", "espledfu##", GWResString("ID_LEDs"), "L ")

			Else
				GeraeteKat(2) = New TGeraeteArten(ELAN_HRSrv.EEAKategorie.Ausgang, "RegRelMapMax#", "regrelmap#", "regrel##", "regrelfu##", GWResString("ID_Ausgaenge"), "R ")
				GeraeteKat(1) = New TGeraeteArten(ELAN_HRSrv.EEAKategorie.Eingang, "RegInpMapMax#", "reginpmap#", "rege##", "regefuname##", GWResString("ID_Eingaenge"), "E ")
				GeraeteKat(3) = New TGeraeteArten(ELAN_HRSrv.EEAKategorie.Analog, "anamapMax#", "anamap#", AnaACmd, "anafu##", GWResString("ID_IOAna"), "A ")
				GeraeteKat(4) = New TGeraeteArten(ELAN_HRSrv.EEAKategorie.LED, "RegLEDMapMax#", "RegLEDMap#", "regled##", "regledfu##", GWResString("ID_LEDs"), "L ")

			End If
			GeraeteKat(2).Active = ShowRelais
			GeraeteKat(1).Active = ShowEingang
			GeraeteKat(3).Active = ShowAna
			If DevTypeCode = ETypeCodes.Reg_DP Or _
					DevTypeCode = ETypeCodes.Reg_DPA Then
				GeraeteKat(4).Active = False
			Else
				GeraeteKat(4).Active = ShowLED
			End If

		End Sub
	End Class

	''' <summary>
	''' Adds the view tiles: Scan fills the manager's data and builds TViewBase tiles per category
	''' or device, appended left to right on the form. COM3Views keeps them in that order, which the
	''' joined status and description requests and COM3Update and COM3UpdateDescr depend on.
	''' </summary>
	Public Class TCOM3ViewManager
		Inherits TCOM3Manager

		Friend COM3Views() As modViewMan.TViewBase
		''' <summary>
		''' True selects the map path in Scan and the map conversion of answers in COM3Update.
		''' </summary>
		Friend ZeigeNurMaps As Boolean = True

		Public Function COM3ViewCount() As Integer
			If COM3Views Is Nothing Then Return 0 Else Return COM3Views.Count
		End Function


		''' <summary>
		''' The map path reads the maps and then builds tiles; the card path reads the cards, builds
		''' tiles and then fetches function names, which need the tiles to exist.
		''' </summary>
		Friend Sub Scan(ByRef ZielForm As Form, ByVal Station As TDevice)
			If ZeigeNurMaps Then
				COM3GetMaps(Station)
				MakeViewFromMaps(ZielForm, Station)
			Else
				COM3GetDevs(Station)
				MakeViewFromDevs(ZielForm)
				COM3GetFuNames(Station)
			End If
		End Sub

		''' <summary>
		''' Reserves one more COM3Views slot for each card UntertypErlaubt accepts, after any
		''' existing tiles; with no cards nothing happens.
		''' </summary>
		Friend Sub MakeViewFromDevs(ByRef ZielForm As Form)
			If Not CountDevs > 0 Then Exit Sub
			Dim Index As Integer = 0, Target As Integer = 0, Karte As TCOM3Device, UeberschriftErstellt As Boolean = False

			If Not COM3Views Is Nothing Then Target = COM3Views.Count

			For Each Karte In COM3Devs
				If UntertypErlaubt(Karte) Then
					ReDim Preserve COM3Views(Target)
					Target = Target + 1
				End If
				Index = Index + 1
			Next
		End Sub

		''' <remarks>Nur für LEDFu-Antworten, die von devregledfunames# Default = 1 abweicht. Die Doppelten
		''' Gruppen oben/unten wurden so aktualisiert.</remarks>
		Public Sub UpdateLEDFuColors()
			' Finds the first LED category record and passes its color codes to every LED tile;
			' with no record at all nothing changes.
			Dim LEDFu As TGeraeteArten
			For Each LEDFu In GeraeteKat
				If Not LEDFu Is Nothing Then
					If LEDFu.Kat = ELAN_HRSrv.EEAKategorie.LED Then Exit For
				End If
			Next

			If LEDFu Is Nothing Then Exit Sub

			For Each View As modViewMan.TViewBase In COM3Views
				If View.Katogorie = ELAN_HRSrv.EEAKategorie.LED Then View.UpdateColors(LEDFu.LEDColorCodes)
			Next
		End Sub

		' Relais2 ist nur eine Karte.
		Private Function ChannCountPerDevice(ByVal DevList As SortedDictionary(Of Integer, Integer), ByVal DevAdr As Integer) As Integer
			' Counts the map entries whose device is DevAdr: {1→30, 2→30, 3→31} with address 30
			' gives 2.
			Dim kChA As Integer = 0

			For Each devPar As KeyValuePair(Of Integer, Integer) In DevList
				If devPar.Value = DevAdr Then kChA = kChA + 1
			Next
			Return kChA
		End Function

		''' <summary>
		''' Appends the map numbers of DevAdr's channels to k from StartIndex on, growing k as it
		''' goes. With {9→30, 10→30, 11→31}, address 30, StartIndex 1 and k = {0}, k becomes {0, 9,
		''' 10}. Callers leave index 0 unused, so the upper bound of k is the channel count.
		''' </summary>
		Private Sub KanaeleAddMaps(ByRef k() As Integer, ByVal maps As SortedDictionary(Of Integer, Integer), ByVal DevAdr As Integer, ByVal StartIndex As Integer)
			Dim nr As Integer = 0
			For Each devPar As KeyValuePair(Of Integer, Integer) In maps
				If devPar.Value = DevAdr Then
					ReDim Preserve k(StartIndex + nr)
					k(StartIndex + nr) = devPar.Key
					nr += 1
				End If
			Next
		End Sub

		''' <param name="KanalAufz">Für reglcmd# wegen der Dummy Map, genau der Kanalaufbau</param>
		''' <param name="Kanaele">Für LEDCommands  Index +1 mit geg Kanalaufz übereinstimmend</param>
		Private Sub ViewNew(ByRef ZielForm As Form, ByVal Station As TDevice, ByRef Kat As TGeraeteArten, _
													ByVal LEDCount As Integer, ByVal LEDColor As System.Drawing.Color, ByVal KanalAufz As String, ByVal Kanaele() As Integer, ByVal Titel As String)
			' All LEDs share one color: the jagged array gets LEDCount+1 entries referring to the
			' same one-color array.
			Dim LEDCountStd2 As Integer = LEDCount, LEDFarben()() As System.Drawing.Color
			TViewLED.SetLEDColorArrayAllSame(LEDFarben, LEDCountStd2, New Color() {LEDColor})
			ViewNewColArray(ZielForm, Station, Kat, LEDCount, LEDFarben, KanalAufz, Kanaele, Titel)
		End Sub
		Private Sub ViewNewRegLCol(ByRef ZielForm As Form, ByVal Station As TDevice, ByRef Kat As TGeraeteArten, _
													ByVal LEDCount As Integer, ByVal RegLColList() As Integer, ByVal KanalAufz As String, ByVal Kanaele() As Integer, ByVal Titel As String)
			ViewNewColArray2(ZielForm, Station, Kat, LEDCount, RegLColList, KanalAufz, Kanaele, Titel)
		End Sub
		Private Sub ViewNewColArray2(ByRef ZielForm As Form, ByVal Station As TDevice, ByRef Kat As TGeraeteArten, _
													ByVal LEDCount As Integer, ByVal RegLColList() As Integer, ByVal KanalAufz As String, ByVal Kanaele() As Integer, ByVal Titel As String)
			' Hier wird die Kachel erzeugt
			Dim k As Integer

			' The new tile goes at the end of COM3Views, at the form's current width, and the form
			' grows by the tile width plus RAHMENABSTAND. Each LED's color comes from the RegL
			' code of its channel. The requests are the category commands plus the channel list,
			' such as "regled##" & " 9+10", and with MapMax above 0 descriptions get channel
			' prefixes.
			k = modGWToolsDiv.ArrayCount(COM3Views)

			ReDim Preserve COM3Views(k)
			With Kat
				Dim LEDFarben()() As System.Drawing.Color = Nothing
				TViewLED.SetLEDColorArrayByChannel(LEDFarben, LEDCount, RegLColList, Kanaele)
				COM3Views(k) = New TViewLED(ZielForm, Nothing, LEDCount, Kanaele, EAntwortCodierung.DelimSemikolon, LEDFarben, Titel, .Kuerzel, ZielForm.Width, DESCR_WID_STD, 0, frmPanelBase.TVIEW_MODI.View16er, True, 32, Nothing)
				ZielForm.Width = ZielForm.Width + COM3Views(k).Width + RAHMENABSTAND
				COM3Views(k).Setup(-1, .CmdState & KanalAufz, .CmdDescr & KanalAufz, .MapMax > 0, EAntwortCodierung.DelimSemikolon, EAntwortCodierung.DelimSemikolon, .Kat)
				COM3Views(k).SpecialsTag = .SpecialsTag
			End With
		End Sub

		Private Sub ViewNewColArray(ByRef ZielForm As Form, ByVal Station As TDevice, ByRef Kat As TGeraeteArten, _
													ByVal LEDCount As Integer, ByVal LEDFarben()() As System.Drawing.Color, ByVal KanalAufz As String, ByVal Kanaele() As Integer, ByVal Titel As String)
			' Hier wird die Kachel erzeugt
			Dim k As Integer

			' Same as ViewNewColArray2, but with the colors given ready-made.
			k = modGWToolsDiv.ArrayCount(COM3Views)

			ReDim Preserve COM3Views(k)
			With Kat
				COM3Views(k) = New TViewLED(ZielForm, Nothing, LEDCount, Kanaele, EAntwortCodierung.DelimSemikolon, LEDFarben, Titel, .Kuerzel, ZielForm.Width, DESCR_WID_STD, 0, frmPanelBase.TVIEW_MODI.View16er, True, 32, Nothing)
				ZielForm.Width = ZielForm.Width + COM3Views(k).Width + RAHMENABSTAND
				COM3Views(k).Setup(-1, .CmdState & KanalAufz, .CmdDescr & KanalAufz, .MapMax > 0, EAntwortCodierung.DelimSemikolon, EAntwortCodierung.DelimSemikolon, .Kat)
				COM3Views(k).SpecialsTag = .SpecialsTag
			End With
		End Sub
		Private Sub ViewNewAna(ByRef ZielForm As Form, ByRef Kat As TGeraeteArten, ByVal ItemCount As Integer, ByVal KanalAufz As String, ByVal Kanaele() As Integer, ByVal Titel As String)
			Dim k As Integer
			' Analog tiles use the analog description width and get their units at once from the
			' category's AnaUnits, indexed by channel minus one.
			k = modGWToolsDiv.ArrayCount(COM3Views)
			ReDim Preserve COM3Views(k)
			With Kat
				COM3Views(k) = New TViewAna(ZielForm, Nothing, ItemCount, Kanaele, Titel, "", ZielForm.Width, DESCR_WID_ANA, -1, True, 32)
				ZielForm.Width = ZielForm.Width + COM3Views(k).Width + RAHMENABSTAND
				COM3Views(k).Setup(-1, .CmdState & KanalAufz, .CmdDescr & KanalAufz, .MapMax > 0, _
													 EAntwortCodierung.DelimSemikolon, EAntwortCodierung.DelimSemikolon, .Kat)
				COM3Views(k).UpdateUnits(.AnaUnits)
			End With
		End Sub

		''' <param name="Station">Für Relais-Info</param>
		Friend Sub MakeViewFromMaps(ByRef ZielForm As Form, ByVal Station As TDevice)
			' Builds tiles in the order relays, inputs, LEDs, analog, each only if shown. Channel
			' arrays follow one rule: index 0 unused, channels from index 1, upper bound equal to
			' the count. Standard channels get one tile with the list " 1..n"; mapped channels get
			' one tile per device with their numbers joined by "+".
			Dim x_Karte As Integer, kArr() As Integer, ListenzahlMin As Integer, DevAdr As Integer, GeraetListe As String = "", GeraetPerDefEinzeln As Integer = 0
			'-------------------------------------------------------------------------------------------------
			If ShowRelais Then
				Dim relKat As TGeraeteArten = GeraeteKat(2)
				'Ausnahmen REL:
				If Station.TypeCode = ETypeCodes.Pan_D Then _
						relKat.CmdDescr = "RegRELFu##% '%k=%n' " '      für die Panelzeilen bei Devices mit Einschüben

				Dim IstBinD As Boolean
				ReDim kArr(relKat.StdMax)
				' The standard relay channels fill kArr as 1..StdMax.
				modGWToolsDiv.ArrayFillInt(kArr, 1, 1)
				ListenzahlMin = relKat.StdMax
				x_Karte = -1

				' If a Rel2 card exists and is among the mapped devices, its mapped channels are
				' appended after the standard ones, so one tile shows both: StdMax 9 plus Rel2
				' channels 10-17 gives 17 channels.
				If relKat.MapMax > 0 Then
					IstBinD = ExistRegRel2(Station, x_Karte)

					If IstBinD Then
						For Each k As Integer In relKat.Geraete
							If x_Karte = k Then
								'Für ViewTitel, das Kanalarray, ListenzahlTooSmall
								KanaeleAddMaps(kArr, relKat.MapList, x_Karte, relKat.StdMax + 1)
								ListenzahlMin = kArr.GetUpperBound(0)
								Exit For
							End If
						Next
					End If
				End If

				' Without maps the list is " 1..StdMax"; with maps every channel is listed, e.g. "
				' 1+2+3".
				If relKat.MapMax = 0 Then
					GeraetListe = CreateAufzMitStdMax(relKat.StdMax)
				Else
					GeraetListe = " " & modGWToolsDiv.ArrayAssembleInt(kArr, "+", 1)
				End If

				ViewNew(ZielForm, Station, GeraeteKat(2), ListenzahlMin, System.Drawing.Color.Red, GeraetListe, kArr, relKat.Titel)

				' Further tiles are needed only when the maps name devices other than the Rel2
				' card alone. The Rel2 address is removed from Geraete, which changes the category
				' record for any later call, and each other device gets its own tile.
				Dim entriesForeign As Boolean = relKat.MapMax > 0
				If entriesForeign Then entriesForeign = relKat.Geraete.Count > 0
				If entriesForeign Then If relKat.Geraete.Count = 1 Then entriesForeign = Not x_Karte = relKat.Geraete(0)

				If entriesForeign Then
					If x_Karte > -1 Then relKat.Geraete.Remove(x_Karte)
					For Each DevAdr In relKat.Geraete
						ListenzahlMin = 0 : kArr = New Integer(0) {}
						KanaeleAddMaps(kArr, relKat.MapList, DevAdr, 1)
						ListenzahlMin = kArr.GetUpperBound(0) : GeraetListe = " " & modGWToolsDiv.ArrayAssembleInt(kArr, "+", 1)
						If ListenzahlMin > 0 Then _
								ViewNew(ZielForm, Station, GeraeteKat(2), ListenzahlMin, System.Drawing.Color.Red, GeraetListe, kArr, IIf(DevAdr = GENDEV_NOMAP, "", "BIN-D,  Adr " & DevAdr))
					Next
				End If
			End If
			If ShowEingang Then
				' With a DIP card, two 16-input tiles are built, 1-16 and 17-32, and no standard
				' or mapped input tiles follow. Otherwise, without maps there is one standard
				' tile; with maps there is a standard tile if StdMax is above 0, plus one tile per
				' mapped device.
				Dim IstBinD As Boolean = ExistDIP(Station, x_Karte)

				Dim EinKat As TGeraeteArten = GeraeteKat(1)

				If IstBinD Then
					ListenzahlMin = 16
					ReDim kArr(ListenzahlMin)
					modGWToolsDiv.ArrayFillInt(kArr, 1, 1)
					GeraetListe = " 1..16"
					ViewNew(ZielForm, Station, GeraeteKat(1), ListenzahlMin, System.Drawing.Color.Green, GeraetListe, kArr, EinKat.Titel)
					ListenzahlMin = 16
					ReDim kArr(ListenzahlMin)
					modGWToolsDiv.ArrayFillInt(kArr, 1, 17)
					GeraetListe = " 17..32"
					ViewNew(ZielForm, Station, GeraeteKat(1), ListenzahlMin, System.Drawing.Color.Green, GeraetListe, kArr, "BIN-D, DIP, Adr " & x_Karte)
				End If

				If EinKat.MapMax = 0 Then
					If Not IstBinD Then
						ReDim kArr(EinKat.StdMax)
						modGWToolsDiv.ArrayFillInt(kArr, 1, 1)
						ListenzahlMin = EinKat.StdMax
						If False Then
							GeraetListe = " 1"
							For i As Integer = 2 To EinKat.StdMax
								GeraetListe = GeraetListe & "+" & i
							Next i
						Else
							GeraetListe = CreateAufzMitStdMax(EinKat.StdMax)
						End If
						ViewNew(ZielForm, Station, GeraeteKat(1), ListenzahlMin, System.Drawing.Color.Green, GeraetListe, kArr, EinKat.Titel)
					End If
				Else
					If Not IstBinD Then
						ListenzahlMin = EinKat.StdMax
						If ListenzahlMin > 0 Then
							ReDim kArr(ListenzahlMin)
							modGWToolsDiv.ArrayFillInt(kArr, 1, 1)
							GeraetListe = " 1.." & ListenzahlMin
							ViewNew(ZielForm, Station, GeraeteKat(1), ListenzahlMin, System.Drawing.Color.Green, GeraetListe, kArr, EinKat.Titel)
						End If

						For Each DevAdr In EinKat.Geraete
							ListenzahlMin = 0 : kArr = New Integer(0) {}
							KanaeleAddMaps(kArr, EinKat.MapList, DevAdr, 1)
							ListenzahlMin = kArr.GetUpperBound(0) : GeraetListe = " " & modGWToolsDiv.ArrayAssembleInt(kArr, "+", 1)

							If ListenzahlMin > 0 Then ViewNew(ZielForm, Station, GeraeteKat(1), ListenzahlMin, System.Drawing.Color.Green, GeraetListe, kArr, IIf(DevAdr = GENDEV_NOMAP, "", "BIN-D,  Adr " & DevAdr))
						Next
					End If
				End If
			End If

			'----------------------------------------------------------------------------------------------------
			If ShowLED Then
				' LED tiles exist only with maps, one per device, colored per channel from the
				' RegLEDCol# codes.
				Dim LEDKat As TGeraeteArten = GeraeteKat(4)

				If LEDKat.MapMax > 0 Then
					For Each DevAdr In LEDKat.Geraete
						ListenzahlMin = 0 : kArr = New Integer(0) {}
						KanaeleAddMaps(kArr, LEDKat.MapList, DevAdr, 1)
						ListenzahlMin = kArr.GetUpperBound(0) : GeraetListe = " " & modGWToolsDiv.ArrayAssembleInt(kArr, "+", 1)
						If ListenzahlMin > 0 Then ViewNewColArray2(ZielForm, Station, GeraeteKat(4), ListenzahlMin, LEDKat.LEDColorCodes, GeraetListe, kArr, "BIN-D,  Adr " & DevAdr & ", LED")
					Next
				End If
			End If
			If ShowAna Then
				Dim AnaKat As TGeraeteArten = GeraeteKat(3)

				' Analog gets a standard tile for channels 1..StdMax, then one tile per mapped
				' device titled "ANA-D, Adr n".
				ListenzahlMin = AnaKat.StdMax : x_Karte = -1
				If ListenzahlMin > 0 Then
					ReDim kArr(ListenzahlMin)
					modGWToolsDiv.ArrayFillInt(kArr, 1, 1)
					GeraetListe = " 1.." & ListenzahlMin
					ViewNewAna(ZielForm, GeraeteKat(3), ListenzahlMin, GeraetListe, kArr, GWResString("id_ioana"))
				End If
				If AnaKat.MapMax > 0 Then
					For Each DevAdr In AnaKat.Geraete
						ListenzahlMin = 0 : kArr = New Integer(0) {}
						KanaeleAddMaps(kArr, AnaKat.MapList, DevAdr, 1)
						ListenzahlMin = kArr.GetUpperBound(0)
						If ListenzahlMin > 0 Then
							GeraetListe = " " & modGWToolsDiv.ArrayAssembleInt(kArr, "+", 1) : ViewNewAna(ZielForm, GeraeteKat(3), ListenzahlMin, GeraetListe, kArr, "ANA-D, Adr " & DevAdr)
						End If
					Next
				End If
			End If
		End Sub

		''' <summary>
		''' Gives " 1" for a count below 1, else the range, e.g. 12 gives " 1..12".
		''' </summary>
		Private Function CreateAufzMitStdMax(ByVal StdMax As Integer) As String
			If StdMax < 1 Then Return " 1"
			Return " 1.." & StdMax
		End Function

		''' <summary>
		''' Cards with Erlaubt False are refused. Input cards pass unless they are Level 2, external
		''' relays unless they have 6 channels, and internal relays and LED cards always pass;
		''' analog, ModBus and unknown cards are refused.
		''' </summary>
		Private Function UntertypErlaubt(ByVal Karte As TCOM3Device) As Boolean
			If Not Karte.Erlaubt Then Return False

			If Karte.Kartentyp = ELAN_HRSrv.ECOM3Devices.Ein_Extern Then
				If Karte.Untertyp = "Level 2" Then Return False Else Return True

			ElseIf Karte.Kartentyp = ELAN_HRSrv.ECOM3Devices.Rel_Extern Then
				If Karte.ChannCount = 6 Then Return False Else Return True

			ElseIf Karte.Kartentyp = ELAN_HRSrv.ECOM3Devices.Rel_Intern Then
				Return True

			ElseIf Karte.Kartentyp = ELAN_HRSrv.ECOM3Devices.LED Then
				Return True

			Else
				Return False
			End If
		End Function


		'       Commands je Kategorie

		Private Sub COM3GetFuNames(ByVal Device As TDevice)
			Const Textlen As Integer = 64
			Dim cmd1 As String, ndx As Integer, j As Integer, i As Integer, AnaAnz As Integer, EinAnz As Integer, RelAnz As Integer, Antw As String = "", maptext As String, s As String
			Dim kats As New List(Of ELAN_HRSrv.EEAKategorie)(3), Artd As Boolean, MapTexte(64) As String
			s = ""
			maptext = ""
			Artd = False


			For i = 0 To COM3ViewCount() - 1
				If COM3Devs(COM3Views(i).DeviceIndex).Kategorie = ELAN_HRSrv.EEAKategorie.Eingang Then EinAnz += 1
				If COM3Devs(COM3Views(i).DeviceIndex).Kategorie = ELAN_HRSrv.EEAKategorie.Ausgang Then RelAnz += 1
				If COM3Devs(COM3Views(i).DeviceIndex).Kategorie = ELAN_HRSrv.EEAKategorie.Analog Then AnaAnz += 1
			Next

			If EinAnz > 0 Then kats.Add(ELAN_HRSrv.EEAKategorie.Eingang)
			If RelAnz > 0 Then kats.Add(ELAN_HRSrv.EEAKategorie.Ausgang)
			If AnaAnz > 0 Then kats.Add(ELAN_HRSrv.EEAKategorie.Analog)

			For Each kat As ELAN_HRSrv.EEAKategorie In kats
				If kat = ELAN_HRSrv.EEAKategorie.Eingang Then
					s = "RegInpMap# *"
					maptext = "regEFuName# *"
				ElseIf kat = ELAN_HRSrv.EEAKategorie.Ausgang Then
					s = "RegRelMap# *"
					maptext = "RegRELFu#% '%k=%n' *"
				ElseIf kat = ELAN_HRSrv.EEAKategorie.Analog Then
					s = "AnaMap# *"
					maptext = "AnaFu# *"
				End If

				If ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & s, Antw, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29) Then
					j = 1
					Do While Not Antw = "" And j <= Textlen
						MapTexte(j) = RegLSupp.TRegLSupp.MapFormat(Trim(TGWString.TBlock.ExtrLine(Antw)))
						j = j + 1
					Loop
				End If
				Artd = False
				cmd1 = ""
				For j = 1 To Textlen
					If Not MapTexte(j) = "0" Then Artd = True
				Next

				If Artd Then
					If ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & maptext, Antw, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29) Then
						' Relay names are completed by RelFuListComplete before use.
						If maptext.IndexOf("REL") > 0 Then
							Antw = RelFuListComplete(Antw, Device)
						End If
						cmd1 = Antw
					End If
					For j = 1 To Textlen
						If Not Val(MapTexte(j)) = "0" Then
							For ndx = 0 To COM3ViewCount() - 1
								If COM3Views(ndx).Adresse = ToIntNull(TGWString.Copy2Delim(MapTexte(j), "."), 0) Then
									COM3Views(ndx).UpdateDescrs(TGWString.CopyLineAt(cmd1, j - 1), CInt(TGWString.CopyFromDelim(MapTexte(j), ".")) - 1)
								End If
							Next
						End If
					Next
				End If
			Next

		End Sub

		''' <summary>
		''' Keeps the text after "=" of each line, one per CRLF-ended line; when the first line's
		''' number before "=" is 3, "[up]" and "[down]" lines come first. "3=Pump" &amp; CRLF &amp;
		''' "4=Fan" gives the lines "[up]", "[down]", "Pump", "Fan".
		''' </summary>
		Public Function RelFuListComplete(ByVal liste As String, ByVal Device As TDevice) As String
			Dim ln() As String = Split(liste, vbCrLf), add As String = ""
			If TGWString.Copy2Delim(ln(0), "=").Trim = "3" Then add = "[up]" & vbCrLf & "[down]" & vbCrLf

			For i As Integer = 0 To ln.GetUpperBound(0)
				add = add & TGWString.CopyFromDelim(ln(i), "=") & vbCrLf
			Next

			Return add
		End Function

		'        Name                                  Schleifenindex, Methode , Events
		Public Function ReglStatusAll() As String              'Schleife,          kein Event,       devregfunames#, Kategorie
			' Joins every tile's status request, each preceded by ";", e.g. ";regrel## 1..9;rege##
			' 1..12". The order is COM3Views order, which COM3Update relies on when it hands out
			' the answer lines.
			Dim x As String = ""

			If COM3Views Is Nothing Then Return ""

			For Each View As modViewMan.TViewBase In COM3Views
				x = x & ";" & View.RegLCommand
			Next

			Return x
		End Function
		''' <summary>
		''' Same for the description requests, in the order COM3UpdateDescr expects.
		''' </summary>
		Public Function ReglDescrAll() As String
			Dim x As String

			If COM3Views Is Nothing Then Return ""

			x = ""
			For Each View As modViewMan.TViewBase In COM3Views
				x = x & ";" & View.RegLDescr
			Next

			Return x
		End Function

		''' <summary>
		''' While RegL is longer than MaxLen, the part from the last ";" on is cut off, so whole
		''' requests are dropped from the end.
		''' </summary>
		Private Sub CutRegl(ByRef RegL As String, ByVal MaxLen As Integer)
			If RegL.Length <= MaxLen Then Exit Sub
			If False Then MsgBox("Zu lang !" & vbCrLf & RegL)
			Do While RegL.Length > MaxLen
				RegL = TGWString.Mid(RegL, 0, TGWString.SearchFromRight(RegL, ";", -1), -1)
			Loop
			If False Then MsgBox("nach Cut:" & vbCrLf & RegL)
		End Sub

		''' <summary>
		''' Hands one answer line to each tile in COM3Views order, and on the map path passes it
		''' through AntwortMod2Map first. Returns False without tiles; Return Nothing in a Boolean
		''' function also gives False.
		''' </summary>
		Public Function COM3Update(ByVal Antwort As String) As Boolean
			Dim cmd As modViewMan.TViewBase, einzel As String
			If COM3ViewCount() < 1 Then Return False
			For Each cmd In COM3Views
				einzel = TGWString.TBlock.ExtrLine(Antwort) '                 2 Leerzeichen

				If False Then
					If cmd.Katogorie = ELAN_HRSrv.EEAKategorie.Eingang Then
						TGWString.TToken.ReplaceAtNr(einzel, "1", ";", 1)
						TGWString.TToken.ReplaceAtNr(einzel, "1", ";", 3)
						TGWString.TToken.ReplaceAtNr(einzel, "1", ";", 15)
						TGWString.TToken.ReplaceAtNr(einzel, "1", ";", 16)
						TGWString.TToken.ReplaceAtNr(einzel, "1", ";", 31)
					End If
				End If

				If ZeigeNurMaps Then einzel = cmd.AntwortMod2Map(einzel)
				If einzel = "0" Then
				End If

				cmd.UpdateView(einzel)
			Next
			Return Nothing
		End Function

		''' <summary>
		''' One description line per tile, in COM3Views order, is passed to that tile's
		''' UpdateDescrs.
		''' </summary>
		Public Function COM3UpdateDescr(ByVal Antwort As String, ByVal Art As ELAN_HRSrv.EEAKategorie) As Boolean
			Dim cmd As modViewMan.TViewBase, DescrLine As String
			If COM3ViewCount() < 1 Then Return False
			For Each cmd In COM3Views
				DescrLine = TGWString.TBlock.ExtrLine(Antwort)  '    Antwort mit Leerzeichen
				If cmd.Katogorie = ELAN_HRSrv.EEAKategorie.Analog Then
					' Aus espbifu#* kann nur die erste Buchstabe extrahiert werden. Der Rest ist nach dem Cursor und daher nicht lesbar.
					' aus espbifumapf#   Aus % kann danach der Kanal selbst erkannt werden.
					DescrLine = DescrLine
				End If
				cmd.UpdateDescrs(DescrLine)
			Next
			Return Nothing
		End Function

		Public Sub New(ByVal DevTypeCode As ETypeCodes)
			MyBase.New(DevTypeCode)
		End Sub

	End Class
	''' <remarks>k wird als device interpretiert, wenn key 1=true als char vorliegt, ch nicht.</remarks>
	Public Class TViewLED
		Inherits modViewMan.TViewBase


		''' <summary>
		''' Has ItemCount+1 slots; slots 0 to ItemCount-1 hold the LEDs.
		''' </summary>
		Protected LEDs() As modViewMan.TLED

		''' <summary>
		''' LED i goes to column i \ ItemsProSpalte and row i Mod ItemsProSpalte, right of the
		''' description, at x = 5 + DescrWidth + column*Breite and y = 10 + row*DeltaY, as a square
		''' of ValueWidth. LEDFarben needs an entry for each item.
		''' </summary>
		Public Sub New(ByVal ZielForm As Form, ByRef ZielPanel As Object, ByVal ItemCount As Integer, ByVal Channels() As Integer, _
									 ByVal LED_Codierung As EAntwortCodierung, ByVal LEDFarben()() As System.Drawing.Color, ByVal Titel As String, ByVal BaseText As String, _
									 ByVal x_Karte As Integer, ByVal DescrWidth As Integer, ByVal DevIndex As Integer, ByVal Darstellung As frmPanelBase.TVIEW_MODI, ByVal HeightFixed16 As Boolean, Optional ByVal y As Integer = 32, _
									 Optional ByVal LEDBilder() As Image = Nothing)
			MyBase.New(ZielForm, ZielPanel, ItemCount, Channels, Titel, BaseText, DescrWidth, x_Karte, DevIndex, Darstellung, _
				HeightFixed16, y, LEDBilder)
			Me.CodierungStatus = LED_Codierung
			ReDim LEDs(ItemCount)
			For i As Integer = 0 To ItemCount - 1
				Dim ItemsX As Integer = i \ ItemsProSpalte
				Dim ItemsY As Integer = i Mod ItemsProSpalte
				LEDs(i) = New TLED(Me.Frame, LEDFarben(i), 5 + DescrWidth + ItemsX * Breite, 10 + ItemsY * DeltaY, ValueWidth, ValueWidth)
				LEDs(i).BringToFront()
			Next
		End Sub
		''' <summary>
		''' Short form: star-coded answers, description width 80, device index 0, no title, and
		''' height not fixed to 16.
		''' </summary>
		Public Sub New(ByVal ZielForm As Form, ByVal ZielPanel As Object, ByVal ItemCount As Integer, ByVal Channels() As Integer, _
				 ByVal LEDFarben()() As System.Drawing.Color, ByVal BaseText As String, ByVal Darstellung As frmPanelBase.TVIEW_MODI, ByVal x_Karte As Integer, ByVal y As Integer)
			Me.New(ZielForm, ZielPanel, ItemCount, Channels, EAntwortCodierung.GWSterne, LEDFarben, "", BaseText, x_Karte, 80, 0, Darstellung, _
				False, y, Nothing)

		End Sub

		''' <summary>
		''' Makes LEDCount+1 entries that all refer to the same color array.
		''' </summary>
		Public Shared Sub SetLEDColorArrayAllSame(ByRef ColorArray()() As System.Drawing.Color, ByVal LEDCount As Integer, ByVal LEDColors() As System.Drawing.Color)
			ReDim ColorArray(LEDCount)
			For i As Integer = 0 To LEDCount
				ColorArray(i) = LEDColors
			Next
		End Sub
		''' <summary>
		''' Entry i takes the code of channel Kanaele(i+1), from the 1-based channel array, at index
		''' channel-1. With Kanaele {0, 33, 34}, codes(32) = 2 and codes(33) = 3, the LEDs become
		''' green and orange.
		''' </summary>
		Public Shared Sub SetLEDColorArrayByChannel(ByRef ColorArray()() As System.Drawing.Color, ByVal LEDCount As Integer, ByVal LEDColorsRegL() As Integer, ByVal Kanaele() As Integer)
			ReDim ColorArray(LEDCount - 1)
			For i As Integer = 0 To LEDCount - 1
				ColorArray(i) = New Color() {ColorByRegLedCol(LEDColorsRegL(Kanaele(i + 1) - 1))}
			Next
		End Sub

		''' <summary>
		''' LEDs are 20 pixels square.
		''' </summary>
		Public Overrides Function ValueWidth() As Integer
			Return 20
		End Function

		Public Overrides Sub Setup(ByVal DevAdr As Integer, ByVal RegL As String, ByVal CmdDescr As String, ByVal MapsExist As Boolean, ByVal CodierungSt As EAntwortCodierung, ByVal CodierungDe As EAntwortCodierung, ByVal DevKat As ELAN_HRSrv.EEAKategorie)
			Me.Adresse = DevAdr
			Me.RegLCommand_ = RegL
			Me.REGLDescr_Intern = CmdDescr
			Me.Katogorie = DevKat
			Me.CodierungStatus = CodierungSt
			Me.CodierungDescr = CodierungDe
			Me.HasMaps = MapsExist
		End Sub

		''' <summary>Update aus ganzer Antwort, z.B. aus RegLAntwort.Wert</summary>
		''' <param name="LEDFeld">Anzahl Zeichen zu Anzahl LED gleich speichern!</param>
		Public Overrides Sub UpdateView(ByVal LEDFeld As String)
			' The coding set in Setup decides how an answer becomes LED states: a bit-field
			' number, a semicolon list, or one character per LED where "*" is on, "1" to "3"
			' select a state and anything else gives state 0.
			Dim zchr As String, j As Integer
			Select Case CodierungStatus
				Case EAntwortCodierung.Bitfeld
					UpdateViewBitFeld(ToIntNull(LEDFeld, 0))
				Case EAntwortCodierung.DelimSemikolon
					UpdateViewDelimList(LEDFeld, ";")
				Case EAntwortCodierung.GWSterne
					For j = 0 To ItemCount - 1
						zchr = GWString.TGWString.GetCharAt(LEDFeld, j)
						If zchr = "*" Then
							LEDs(j).StateOn = True
						ElseIf zchr = "1" Then
							LEDs(j).State = 1
						ElseIf zchr = "2" Then
							LEDs(j).State = 2
						ElseIf zchr = "3" Then
							LEDs(j).State = 3
						Else
							LEDs(j).State = 0
						End If
					Next
			End Select
		End Sub
		''' <summary>
		''' Bit i lights LED i, so 5 lights LEDs 0 and 2.
		''' </summary>
		Public Sub UpdateViewBitFeld(ByVal BitMuster As Integer)
			For i As Integer = 0 To ItemCount - 1
				LEDs(i).StateOn = BitMuster And GWMath.Pot2(i)
			Next
		End Sub
		''' <summary>
		''' A token other than 0 lights its LED: "1;0;2" gives on, off, on; ToIntNull is given 0 as
		''' fallback.
		''' </summary>
		Public Sub UpdateViewDelimList(ByVal DelimList As String, ByVal delim As String)
			For i As Integer = 0 To ItemCount - 1
				LEDs(i).StateOn = Not ToIntNull(TGWString.TToken.GetAtNr(DelimList, delim, i), 0) = 0
			Next
		End Sub

		''' <summary>
		''' Each LED takes its on and off colors from the code of its channel, Channels_(i+1), at
		''' index channel-1.
		''' </summary>
		Public Overrides Sub UpdateColors(ByVal RegLFarbCodes() As Integer)
			Dim ColorOff As Integer, ColorOn As Integer
			For i As Integer = 0 To ItemCount - 1
				ColorNdxByRegL(RegLFarbCodes(Channels_(i + 1) - 1), ColorOn, ColorOff)
				LEDs(i).UpdateColors(ColorOn, ColorOff)
			Next
		End Sub

		''' <summary>
		''' Output tiles with the FR12 tag whose request starts at channel 1 get "[Up];[Down];" in
		''' front, so these labels fill the first two fields; the FR6 tag adds ";[Hand/Auto]" at the
		''' end. Field i then takes the i-th semicolon token, or the next line with other coding,
		''' cleaned by HRL_GetText.
		''' </summary>
		Public Overrides Sub UpdateDescrs(ByVal REGLAntwort As String)
			Dim i As Integer
			If Katogorie = ELAN_HRSrv.EEAKategorie.Ausgang Then
				If Not TGWString.IndexOf(Me.SpecialsTag, "FR12", 0, True) < 0 Then
					If Me.RegLCommand_.Contains("1..") Or Me.RegLCommand_.Contains(" 1+") Then REGLAntwort = "[Up];[Down];" & REGLAntwort
				End If
				If TGWString.IndexOf(Me.SpecialsTag, "FR6", 0, True) >= 0 Then REGLAntwort = REGLAntwort & ";[Hand/Auto]"
			End If
			For i = 0 To ItemCount - 1

				If CodierungDescr = EAntwortCodierung.DelimSemikolon Then
					UpdateDescrs(RegLSupp.TRegLSupp.HRL_GetText(TGWString.TToken.GetAtNr(REGLAntwort, ";", i)), i)
				Else
					UpdateDescrs(RegLSupp.TRegLSupp.HRL_GetText(TGWString.TBlock.ExtrLine(REGLAntwort)), i)
				End If
			Next
		End Sub

		''' <param name="REGLAntwort">Reine Beschriftung ohne Steuerzeichen und ohne Name der RegL</param>
		''' <param name="Kanal">Position des Beschriftungsfeldes</param>
		Public Overrides Sub UpdateDescrs(ByVal REGLAntwort As String, ByVal Kanal As Integer)

			' Fields at or beyond ItemCount are ignored; with maps the 1-based channel number goes
			' in front, e.g. "(9) ".
			If Kanal >= ItemCount Then Exit Sub

			REGLAntwort = RegLSupp.TRegLSupp.HRL_GetText(REGLAntwort)
			If HasMaps Then REGLAntwort = "(" & Channels_(Kanal + 1) & ") " & REGLAntwort

			Frame.Controls("txtLED" & Kanal).Text = REGLAntwort

		End Sub
		Public Overrides Sub UpdateUnits(ByVal Units() As String)
		End Sub

	End Class

	''' <summary>
	''' ItemByKey returns an empty string, and Sort and Add do nothing.
	''' </summary>
	Public Class TxxxGWCollection
		Public Function ItemByKey(ByVal ColValue As Object, Optional ByVal ColNr As Integer = 0)
			Return ""
		End Function
		Public Sub Sort(Optional ByVal ColNr As Integer = 0, Optional ByVal Aufsteigend As Boolean = True)

		End Sub

		Public Sub Add(ByVal ParamArray Fields2Add() As String)

		End Sub
	End Class
#Region "Enumerations"
	''' <summary>
	''' Kinds of device dialog; the values are not numbered explicitly, so they run from 0 in the
	''' listed order.
	''' </summary>
	Public Enum ERegL_Dialoge
		Dlg_Keiner
		Dlg_Problem
		Dlg_Poll
		Dlg_DD
		Dlg_LEDFu
		Dlg_Device
		Dlg_Rel
		Dlg_RelFu
		Dlg_E
		Dlg_EFu
		Dlg_Ana
		Dlg_AnaFu
		Dlg_Schoner
		Dlg_COM3
		Dlg_COM3Descr
		Dlg_Userdefined
		Dlg_UserdefFast
		Dlg_BasWert
		Dlg_BasAnzeige
	End Enum


	''' <summary>
	''' Answer kinds that DDTextType derives from the first character.
	''' </summary>
	Public Enum EDDArt
		DD_Grafik
		DD_GRafik_DP
		DD_Text
		DD_Fehler
	End Enum

	''' <summary>
	''' How a status or description answer is split into items: bits of one number, one character
	''' per item, semicolon tokens or CRLF lines.
	''' </summary>
	Public Enum EAntwortCodierung
		Bitfeld = 0
		GWSterne = 1
		DelimSemikolon = 2
		CrLf = 3
	End Enum

#End Region

End Module
