' Starts the operator panel and holds the code its forms share. Main fills the project data, takes
' the view and station from the command line or the registry, creates the server object, opens the
' channel, makes sure the station is identified and defines the fonts. It then shows one form
' after another, chosen by view and type code, until the station's type code is None; every server
' call here that takes a channel number passes -29. TPanelDisplay turns display dumps (compressed
' graphic, run-length DP, or quoted text) into a 128 by 128 bitmap of 6 by 8 glyphs and 8-pixel
' bytes, and hands back the LED string. TCOM3Manager reads the show flags and asks the device for
' mapped channels or plugged modules; TCOM3ViewManager turns that into TViewLED and TViewAna
' column views appended to the form's right edge, whose commands ReglStatusAll joins in view order
' and whose answer lines COM3Update hands back in that same order, so the manager is built,
' scanned and only then polled.
Option Explicit On

Imports DevExpress.XtraEditors
Imports DevExpress.Utils

Module modMain
    '-----------------------------------------------
    ' Einstellungen:
    Public Const DEVELOP As Boolean = False 'VS User Debug: True
    Public Const TESTMODE As Boolean = False
    Public Const V397 As Boolean = True
    ' Intern:

    Private Const GENDEV_NOMAP As Integer = 999
    Private Const MAXCHANNEL As Short = 128

    ''' <summary>
    ''' Widths in pixels: DESCR_WID_STD is the description width of the LED views built from maps
    ''' and the value width of analog views, DESCR_WID_ANA the description width of analog views,
    ''' and UNIT_WID_STD is carved out of the analog value width for the unit label.
    ''' </summary>
    Public Const DESCR_WID_STD As Integer = 80
    Public Const DESCR_WID_SCHMAL As Integer = 55
    Public Const DESCR_WID_BREIT As Integer = 120
    Public Const UNIT_WID_STD As Integer = 28
    Public Const DESCR_WID_ANA As Integer = 70
    ''' <summary>
    ''' Sixteen: the size of the per-slot arrays in COM3GetDevs, the channel count that SetLEDFarben
    ''' treats as a wide card, the channel count of the LED entry and the size of each DIP input
    ''' view.
    ''' </summary>
    Public Const ITEMS_MEHRSPALTIG As Integer = 16

    '-----------------------------------------------


    Public Function FWCheckCPU3(ByVal CurrFW As Double, ByVal MinFW As Double) As Boolean
        ' Achtung: CPU 3 FW 350 ist höher als 4, näml. 3.50.

        If CurrFW > 3 Then CurrFW -= 1

        ' Worked through: 3.50 becomes 2.50 and passes both the 2.15 and the 2.24 test; 2.10 stays
        ' 2.10 and fails 2.15; exactly 3.00 is not reduced. Firmware is compared as a decimal like
        ' 2.15, so callers must pass it in that form.
        Return CurrFW >= MinFW
    End Function


    ''' <summary>
    ''' Builds the window caption from the type string, the station name, the localized "id_auf"
    ''' word and the current connection name of the channel, the last in single quotes.
    ''' </summary>
    Public Function PanelTitle(ByVal Device As TDevice) As String
        ' In panels.dll/frmTop.vb eine Copy von dort wg Norton-Verdächtigung:

        With Device
            PanelTitle = .TypeString + " " + .KennName & "  " & GWLanguage.GWResString("id_auf") + "  '" & ELAN_HRSrv.WinREGSrv.ConnGetCurr(-29) & "'"
        End With

    End Function

    ''' <summary>
    ''' Win32 call that converts a string from the OEM code page into the ANSI code page, writing
    ''' into a caller-supplied destination buffer, so the destination has to be at least as long as
    ''' the source.
    ''' </summary>
    Private Declare Function OemToChar Lib "user32" Alias "OemToCharA" (ByVal lpszSrc As String, ByVal lpszDst As String) As Long

    '*******************************************************
    Function ASCII2ANSI_CHAR(ByRef Quelle As String) As String
        'Erweitert den Zeichensatz des Gerätes entsprechend der Umcodeliste 

        Dim A As String

        ' The buffer is one character long, so only a one-character source fits it.
        A = " " ' Buffer
        OemToChar(Quelle, A)
        ASCII2ANSI_CHAR = A
    End Function

    Function DOS_To_ANSI(ByVal Quelle As String) As String
        'Erweitert den Zeichensatz des Gerätes entsprechend der Umcodeliste 

        Dim A As String

        ' The buffer is as long as the source, so the converted text keeps the source length; an
        ' empty source gives an empty result.
        A = Space(Len(Quelle)) ' Buffer
        OemToChar(Quelle, A)
        DOS_To_ANSI = A
    End Function

    Private Function testfu() As Boolean
        Dim PuffArr As Integer()
        Dim Puffer As String = "sdjfgksdfjk<<depp>>lskgdfjdfkljkl"
        Dim refreshed As Boolean
        Dim v As Double = 12.456

        Puffer = "01" & vbCrLf & "02" & vbCrLf & "03" & vbCrLf & "04" & vbCrLf & "05"

        refreshed = True

        ReDim PuffArr(2)

        ' Nur für die Stopps Schmarrn:
        refreshed = False
        Return refreshed
    End Function

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment on the UI thread, which this attribute sets
    ''' up for the entry point.
    ''' </summary>
    <STAThread()>
    Public Sub Main()
        Dim CmdArgs() As String
        Dim Station As New TDevice
        Dim ViewParams As New TViewParams
        ' True when the station was named on the command line; it is cleared again on the first
        ' pass of the form loop.
        Dim ErsterLauf As Boolean = False
        Dim Erfolg As Boolean
        Dim Meldung As String

        With modGWToolsSystem.Project
            .AppDate = "2017-08-03"
            .AppName = "WinREG Panel"
            .AppNameShort = .AppName
            .CopyrightOwner = "A. Fendevex GmbH & Co. KG"
            .CopyrightOwnerCity = "D-00000 Musterstadt"
            .CopyrightYears = "2016"
            .RegRoot = "a-fendevex\WiNREG\Panel\"
            .RegMisc = "Misc"
        End With

        ' Init has to come first: it sets the registry root, creates the language object that
        ' every localized message below reads, and enables visual styles before the splash form
        ' creates its controls.
        Init()
        My.Forms.frmSplash.DoDialog()

        ' The "Log" value under Misc switches logging; a missing or non-numeric value falls back
        ' to 0 through ToIntNull.
        GWString.LogFile.ActivateSetDataReg(ToIntNull(modGWToolsSystem.Reg.ReadCU("Misc", "Log", "0"), 0), GWString.LogFile.Path & "WinREG\", "Panel", "", True)
        GWString.LogFile.WriteLine("Start " & modGWToolsSystem.Project.VersionStringLong(), False)

        ' Element 0 is the program path, which ParseCmdLine skips. ParseCmdLine always resets and
        ' fills the station fields, position and scale; only when it reports no /v switch does
        ' RegReadView replace the view and add-on, leaving x, y and scale as parsed.
        CmdArgs = Environment.GetCommandLineArgs()
        If ParseCmdLine(CmdArgs, Station, ViewParams) Then
            GWString.LogFile.WriteLine("Cmdline: " & GWString.TGWString.TBlock.FromArray(CmdArgs), False)
        Else
            RegReadView(ViewParams)
        End If

        ELAN_HRSrv.Init(True)
        GWString.LogFile.WriteLine("Init erfolgreich", False)

        ' Terminate ends the process, so the log line below is only reached when the server object
        ' exists.
        If Not ELAN_HRSrv.WinREGSrv.Created() Then
            GWLanguage.IntMsgBox("Err_ServerCreate", "", -1, "")
            GWString.LogFile.WriteLine("WinREGServer nicht erstellt.", False)
            Terminate()
        End If
        GWString.LogFile.WriteLine("WinREGServer erstellt.", False)

        ' An empty connection name stands for the standard connection, which is why the error text
        ' below substitutes the "Id_ConnStd" resource; after that message the user may pick
        ' another device, and cancelling that choice ends the program.
        If ELAN_HRSrv.WinREGSrv.ELANOpen(Station.Conn, -29, False) Then
            GWString.LogFile.WriteLine("Kanal geöffnet auf Verbindung '" & Station.Conn & "'", False)
        Else
            Meldung = GWLanguage.GWResString("Err_ConnOpen")
            GWString.TGWString.sprintf(Meldung, CStr(IIf(Station.Conn = "", GWLanguage.GWResString("Id_ConnStd"), Station.Conn)))
            GWLanguage.IntMsgBoxText(Meldung, "", -1, "")
            GWString.LogFile.WriteLine("Fehler beim Öffnen des Kanals auf Verbindung '" & Station.Conn & "'", False)
            If Not GetOtherDevice(Station) Then Terminate()
        End If

        ' Translate becomes 1 for any nonzero "Translate" registry value and 0 otherwise, e.g. "5"
        ' gives 1 and "abc", read as 0, gives 0.
        ELAN_HRSrv.WinREGSrv.ChanPropFrame(-29) = 2
        ELAN_HRSrv.WinREGSrv.Translate(-29) = CShort(IIf(ToIntNull(modGWToolsSystem.Reg.ReadCU("Misc", "Translate", "0"), 0) = 0, 0, 1))

        Erfolg = True
        ' With no Kenn the station is the device the server reports as attached; its version and
        ' then its serial number are read, and any failure here leads to the device selection
        ' below instead of ending the program.
        If Station.Kenn = "" Then
            Erfolg = ELAN_HRSrv.WinREGSrv.ELANGetEntryDev(Station, True)
            If Erfolg Then
                GWString.LogFile.WriteLine("Anschlussgerät ermittelt: " & Station.KennName, False)
                ELAN_HRSrv.WinREGSrv.ELANGetVer(Station.Kenn, Station, False)
            Else
                GWString.LogFile.WriteLine("Fehler beim Ermitteln des Anschlussgeräts", False)
            End If

            If Erfolg Then
                ' The serial number read here is the registry key that RegistryPanelRead and
                ' RegistryPanelWrite use for this station's settings.
                Erfolg = ELAN_HRSrv.WinREGSrv.ELANDialog(Station.Kenn & "syssn#", Station.SN, ELAN_HRSrv.ESrvDlgOptions.OK_ShowMsg, "", -29)
                If Erfolg Then
                    GWString.LogFile.WriteLine("S/N: " & Station.SN, False)
                Else
                    GWString.LogFile.WriteLine("Fehler beim Ermitteln des S/N", False)
                End If
            End If
        Else
            ' A station given by name must answer the version request with a non-empty type
            ' string; otherwise the error names it and the program ends without offering device
            ' selection.
            ErsterLauf = True
            If ELAN_HRSrv.WinREGSrv.ELANGetVer(Station.Kenn, Station, False) Then
                If Station.TypeString = "" Then Erfolg = False
            Else
                Erfolg = False
            End If

            If Not Erfolg Then
                modGWToolsSystem.DoMsgErr(GWLanguage.GWResSprintf("err_notinelan", Station.KennName), "")
                Terminate()
            End If
        End If

        ' Only the attached-device branch can get here with Erfolg False, because the
        ' named-station branch terminates on failure.
        If Not Erfolg Then
            If Not GetOtherDevice(Station) Then Terminate()
        End If

        GWString.LogFile.WriteLine("Init Schriften Start ", False)
        ' The fonts must exist before any form opens, since TPanelDisplay.GWPrintChar reads its
        ' glyph rows from FontsDef.Fonts.
        FontsDef.DefineFonts()
        GWString.LogFile.WriteLine("Init Schriften Ende", False)

        ' Each pass calls one form's DoDialog; when it returns, the loop opens a form again as
        ' long as the type code isn't None, and a type code without a form sets None here and so
        ' ends the loop.
        Do While Station.TypeCode <> ETypeCodes.None

            If ErsterLauf Then ErsterLauf = False

            GWString.LogFile.WriteLine("Main: In Hauptschleife. View ist " & ViewParams.PanelView, False)

            ' The TM view is offered only for REG_D, REG_DA, REG_DM and REG_DPA; any other type,
            ' REG_DAX included, is switched to the standard view without I/O and with the no-COM3
            ' add-on before a form is chosen.
            If ViewParams.PanelView = EPanelViews.TM Then
                Select Case Station.TypeCode
                    Case ETypeCodes.Regler, ETypeCodes.REG_DA, ETypeCodes.REG_DM, ETypeCodes.REG_DPA
                    Case Else
                        ViewParams.PanelView = EPanelViews.StdNoIO
                        ViewParams.PanelViewAddon = EPanelAddons.KeinCOM3
                End Select
            End If

            ' The view decides first: TM, OnlyIO and Display each have a fixed form, Display using
            ' the EOR form whatever the type; only the standard and I/O views fall through to the
            ' choice by type code.
            If ViewParams.PanelView = EPanelViews.TM Then
                My.Forms.frmTM.DoDialog(Station, ViewParams)
            ElseIf ViewParams.PanelView = EPanelViews.OnlyIO Then
                My.Forms.frmLeer.DoDialog(Station, ViewParams)
            ElseIf ViewParams.PanelView = EPanelViews.Display Then
                My.Forms.frmEOR.DoDialog(Station, ViewParams)
            Else
                Select Case Station.TypeCode
                    Case ETypeCodes.Regler, ETypeCodes.REG_DM
                        My.Forms.frmRegler.DoDialog(Station, ViewParams)
                    Case ETypeCodes.REG_DA, ETypeCodes.Reg_DAA, ETypeCodes.REG_DPA
                        My.Forms.frmRegDA.DoDialog(Station, ViewParams)
                    Case ETypeCodes.Pan_DA
                        My.Forms.frmPanda.DoDialog(Station, ViewParams)
                    Case ETypeCodes.REG_DP
                        My.Forms.frmRegDP.DoDialog(Station, ViewParams)
                    Case ETypeCodes.PQI_D, ETypeCodes.PQI_DA
                        My.Forms.frmPQID.DoDialog(Station, ViewParams)
                    Case ETypeCodes.EOR_D
                        My.Forms.frmEOR.DoDialog(Station, ViewParams)
                    Case Else
                        Station.TypeCode = ETypeCodes.None
                End Select
            End If
        Loop

        ' The channel is closed before the server object, the reverse of the order in which they
        ' were set up.
        GWString.LogFile.WriteLine("Main: Vor Close ELAN", False)
        ELAN_HRSrv.WinREGSrv.ELANClose(-29)
        ELAN_HRSrv.WinREGSrv.Close()
    End Sub

    ''' <summary>
    ''' Asks first for a connection and then for a device on it; the result is True only when both
    ''' dialogs are confirmed, and a cancelled connection choice leaves the function's default
    ''' False.
    ''' </summary>
    Private Function GetOtherDevice(ByRef SelectedDev As TDevice) As Boolean
        Dim Uebersetzen As Boolean
        Dim Conn As String = ""

        If My.Forms.frmSelectDev.SelConn(Conn) Then
            With My.Forms.frmSelectDev
                ' The 3000 argument is passed to the selection dialog unchanged; Uebersetzen comes
                ' back True when translation was chosen, and then the registry setting is applied
                ' again to the channel.
                If .DoDialog(SelectedDev, Conn, Uebersetzen, -29, 3000) Then
                    If Uebersetzen Then ELAN_HRSrv.WinREGSrv.Translate(-29) = CShort(IIf(ToIntNull(modGWToolsSystem.Reg.ReadCU("Misc", "Translate", "0"), 0) = 0, 0, 1))
                    GetOtherDevice = True
                Else
                    GetOtherDevice = False
                End If
            End With
        End If
    End Function

    ''' <summary>
    ''' Maps the "PanelStart" registry value to a view: 0 gives the standard view with the no-COM3
    ''' add-on, 1 gives TM, 2 gives the view with I/O, and any other number, e.g. 7, leaves the
    ''' standard view with no add-on; a missing or non-numeric value reads as 0.
    ''' </summary>
    Public Sub RegReadView(ByRef vp As TViewParams)
        Dim Start As Integer = ToIntNull(modGWToolsSystem.Reg.ReadCU("Misc", "PanelStart", CStr(0)), 0)

        vp.PanelView = EPanelViews.StdNoIO
        vp.PanelViewAddon = EPanelAddons.Keines

        If Start = 0 Then
            vp.PanelViewAddon = EPanelAddons.KeinCOM3
        ElseIf Start = 1 Then
            vp.PanelView = EPanelViews.TM
        ElseIf Start = 2 Then
            vp.PanelView = EPanelViews.WithIO
        End If
    End Sub

    Public Sub SplashClose()
        Try
            My.Forms.frmSplash.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each cleanup step has its own Try so that a failure, such as closing a splash form that is
    ''' already gone, does not skip closing the channel or the log; the closing End statement stops
    ''' the process at once, so no caller continues after a call to Terminate.
    ''' </summary>
    Public Sub Terminate()
        Try
            My.Forms.frmSplash.Close()
        Catch ex As Exception
        End Try

        Try
            ELAN_HRSrv.WinREGSrv.ELANClose(-29)
        Catch ex As Exception
        End Try

        Try
            GWString.LogFile.Close()
        Catch ex As Exception
        End Try

        End
    End Sub

    ''' <summary>
    ''' Sets the program's registry root, creates the language object from its registry path and
    ''' turns on visual styles, which only affect controls created after this call.
    ''' </summary>
    Public Sub Init()
        modGWToolsSystem.Init("a-fendevex\WinREG\Panel")
        GWLanguage.Language = New GWLanguage.TLanguage("Software\VB and VBA Program Settings\HRServer\Misc")
        System.Windows.Forms.Application.EnableVisualStyles()
    End Sub

    ''' <summary>
    ''' True as soon as any subkey name under the framework key contains "v3."; an empty subkey list
    ''' gives False.
    ''' </summary>
    Public Function CheckFramework3() As Boolean
        Dim Versionen() As String = modGWToolsSystem.Reg.SubKeyList(True, "SOFTWARE\Microsoft\.NETFramework")
        Dim Gefunden As Boolean = False
        Dim Version As String

        For Each Version In Versionen
            If Version.Contains("v3.") Then
                Gefunden = True
                Exit For
            End If
        Next

        Return Gefunden
    End Function

    ''' <summary>
    ''' Settings are stored per station under its serial number, or under the lowercased station
    ''' name when no serial number is known; RegistryPanelRead builds the key the same way, and both
    ''' have to stay in step for a device to find its settings again.
    ''' </summary>
    Public Sub RegistryPanelWrite(ByVal dev As TDevice, ByVal KeyName As String, ByVal Wert As String)
        Dim Schluessel As String = dev.SN

        If Schluessel = "" Then Schluessel = dev.KennName.ToLower
        modGWToolsSystem.Reg.WritePathCU("software\a-fendevex\WinREG\Panel\Panels\" & Schluessel, KeyName, Wert)
    End Sub

    ''' <summary>
    ''' Init is turned into text with CStr and is what comes back when the value is missing.
    ''' </summary>
    Public Function RegistryPanelRead(ByVal dev As TDevice, ByVal KeyName As String, ByVal Init As Object) As String
        Dim Schluessel As String = dev.SN

        If Schluessel = "" Then Schluessel = dev.KennName.ToLower
        Return modGWToolsSystem.Reg.ReadPathCU("software\a-fendevex\WinREG\Panel\Panels\" & Schluessel, KeyName, CStr(Init))
    End Function

    ''' <summary>
    ''' Resets position to 0,0, scale to 1 and the view to the standard one, clears connection and
    ''' name and sets the type code to Unknown, then reads each argument as a two-letter switch,
    ''' matched without case, followed directly by its value. Returns True only when a /v switch
    ''' appeared, even with an unrecognised value. Example: "/x3000 /y1500 /w /vtm /kABC" gives x
    ''' 200, y 100, the TM view, name "ABC" and True.
    ''' </summary>
    Private Function ParseCmdLine(ByVal CmdLine() As String, ByRef Station As TDevice, ByRef ViewParams As TViewParams) As Boolean
        Dim Schalter As String = ""
        Dim Twips As Boolean = False
        Dim ViewGesetzt As Boolean = False
        Dim Wert As String
        Dim i As Integer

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

            ' Starts at 1 because element 0 of GetCommandLineArgs is the program path.
            For i = 1 To CmdLine.GetUpperBound(0)
                Schalter = Left(CmdLine(i), 2).ToLower

                If Schalter = "/x" Then
                    ViewParams.x = ToIntNull(CmdLine(i).Substring(2), 0)
                ElseIf Schalter = "/y" Then
                    ViewParams.y = ToIntNull(CmdLine(i).Substring(2), 0)
                ElseIf Schalter = "/f" Then
                    ' Val reads the leading number, so "/f1.5" gives 1.5; anything below 0.5,
                    ' including a non-numeric value read as 0, resets the scale to 1.
                    ViewParams.Faktor = Val(CmdLine(i).Substring(2))
                    If ViewParams.Faktor < 0.5 Then ViewParams.Faktor = 1
                ElseIf Schalter = "/k" Then
                    .KennName = CmdLine(i).Substring(2)
                ElseIf Schalter = "/c" Then
                    .Conn = CmdLine(i).Substring(2)
                ElseIf Schalter = "/v" Then
                    ' An unknown value such as "/vxyz" keeps the standard view, yet the switch
                    ' still counts as a view choice below.
                    Wert = CmdLine(i).Substring(2)
                    Select Case Wert.ToLower
                        Case "tm"
                            ViewParams.PanelView = EPanelViews.TM
                        Case "leer"
                            ViewParams.PanelView = EPanelViews.OnlyIO
                        Case "display"
                            ViewParams.PanelView = EPanelViews.Display
                        Case "io"
                            ViewParams.PanelView = EPanelViews.WithIO
                    End Select
                    ' Marks that the view came from the command line, which makes Main skip the
                    ' registry view.
                    ViewGesetzt = True
                ElseIf Schalter = "/a" Then
                    Wert = CmdLine(i).Substring(2)
                    Select Case Wert.ToLower
                        Case "nocom3"
                            ViewParams.PanelViewAddon = EPanelAddons.KeinCOM3
                        Case "userdef"
                            ViewParams.PanelViewAddon = EPanelAddons.Userdef
                    End Select
                ElseIf Schalter = "/w" Then
                    Twips = True
                ElseIf Schalter = "/h" Then
                    Twips = True
                ElseIf Schalter = "/s" Then
                End If
            Next

            ' /w or /h means the coordinates were given in twips; dividing by 15 gives pixels at
            ' 15 twips per pixel, so 3000 becomes 200. The width and height values themselves are
            ' not stored.
            If Twips Then
                ViewParams.x = CInt(ViewParams.x / 15)
                ViewParams.y = CInt(ViewParams.y / 15)
            End If
        End With

        Return ViewGesetzt
    End Function

    Public Sub depp(ByVal antwort As String, ByVal Liste() As Integer)
        Dim Zeile As String
        Dim Kanal As Integer = 3
        Dim Index As Integer = 0

        Zeile = GWString.TGWString.TBlock.ExtrLine(antwort)
        Do While antwort <> ""
            If Kanal = Liste(Index) Then Index += 1
            Zeile = GWString.TGWString.TBlock.ExtrLine(antwort)
            Kanal += 1
        Loop
    End Sub

    Public Sub ShowAbout()
        My.Forms.frmAbout.DoDialog(modGWToolsSystem.Project)
    End Sub

    ''' <summary>
    ''' Color code 2 gives green, 3 orange, and every other code, 1 included, red.
    ''' </summary>
    Public Function ColorByRegLedCol(ByVal ColorCode As Integer) As System.Drawing.Color
        Select Case ColorCode
            Case 2
                Return System.Drawing.Color.Green
            Case 3
                Return System.Drawing.Color.Orange
            Case Else
                Return System.Drawing.Color.Red
        End Select
    End Function

    ''' <summary>
    ''' Reverse of ColorByRegLedCol for its three colors: green gives 2, orange 3, anything else 1.
    ''' Color equality also compares how the color was created, so a color made with FromArgb from
    ''' the same components as Green does not match and yields 1.
    ''' </summary>
    Public Function ColorNdxByColor(ByVal TestColor As System.Drawing.Color) As Integer
        Select Case TestColor
            Case System.Drawing.Color.Green
                Return 2
            Case System.Drawing.Color.Orange
                Return 3
            Case Else
                Return 1
        End Select
    End Function

    ''' <summary>
    ''' Splits a RegL LED color code into the color shown when the LED is on and when it is off,
    ''' with Off as the default off color. The listed codes fit a pattern where the low four bits
    ''' choose the on color (1 red, 2 green, 3 orange) and the multiples of 16 the off color (16
    ''' red, 32 green, 48 orange): 33 is red on green, 19 orange on red. Only the listed values are
    ''' decoded; 34 or 1 fall to the last case and give red on, Off off.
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
    ''' The same table as ColorNdxByRegL, with Black standing for Off and System.Drawing colors in
    ''' place of the RegL color enumeration.
    ''' </summary>
    Public Sub ColorByRegLedColOnOff(ByVal ColorCode As Integer, ByRef ColorOn As System.Drawing.Color, ByRef ColorOff As System.Drawing.Color)
        ColorOff = System.Drawing.Color.Black

        Select Case ColorCode
            Case 2
                ColorOn = System.Drawing.Color.Green
            Case 3
                ColorOn = System.Drawing.Color.Orange
            Case 16
                ColorOn = System.Drawing.Color.Black
                ColorOff = System.Drawing.Color.Red
            Case 32
                ColorOn = System.Drawing.Color.Black
                ColorOff = System.Drawing.Color.Green
            Case 48
                ColorOn = System.Drawing.Color.Black
                ColorOff = System.Drawing.Color.Orange
            Case 33
                ColorOn = System.Drawing.Color.Red
                ColorOff = System.Drawing.Color.Green
            Case 19
                ColorOn = System.Drawing.Color.Orange
                ColorOff = System.Drawing.Color.Red
            Case Else
                ColorOn = System.Drawing.Color.Red
        End Select
    End Sub

    ''' <summary>
    ''' Describes one channel category on the device: the command names that ask for its map size,
    ''' map list, states and descriptions, plus what COM3GetMaps learned about it. The constructor
    ''' leaves Active False and MapMax 0; TCOM3Manager.New sets Active from the registry flags.
    ''' </summary>
    Public Class TGeraeteArten
        Public Active As Boolean = False
        Public Kat As ELAN_HRSrv.EEAKategorie
        Public CmdMapMax As String
        Public CmdMaps As String
        Public CmdState As String
        Public CmdDescr As String
        Public MapAntwort As String
        ''' <summary>
        ''' Number of map entries the device reports; 0 means no maps were read and only the
        ''' standard channels are shown.
        ''' </summary>
        Public MapMax As Integer
        ''' <summary>
        ''' Number of standard, unmapped channels shown in the category's first view, counted from
        ''' channel 1.
        ''' </summary>
        Public StdMax As Integer
        ''' <summary>
        ''' Map channel number, the 1-based line position in the map answer, to the device it is
        ''' mapped to, kept sorted by channel so channel lists come out ascending.
        ''' </summary>
        Public MapList As SortedDictionary(Of Integer, Integer)
        ''' <summary>
        ''' Each mapped device number once, in order of first appearance in the map list;
        ''' MakeViewFromMaps builds one view per entry.
        ''' </summary>
        Public Geraete As List(Of Integer)
        ''' <summary>
        ''' RegL color code per map channel for the LED category, read at mapped channel minus 1 by
        ''' TViewLED.UpdateColors; COM3GetMaps may replace the array with one of another size.
        ''' </summary>
        Public LEDColorCodes(128) As Integer
        Public AnaUnits(128) As String
        ''' <summary>
        ''' Semicolon-ended flags for the relay category, "FR12;" and "FR6;", which
        ''' TViewLED.UpdateDescrs turns into extra placeholder descriptions.
        ''' </summary>
        Public SpecialsTag As String
        Public Titel As String
        Public Kuerzel As String

        ''' <summary>
        ''' The parameters share names with the command fields, so Me is needed to reach the fields.
        ''' </summary>
        Public Sub New(ByVal Kategorie As ELAN_HRSrv.EEAKategorie, ByVal CmdMapMax As String, ByVal CmdMaps As String, ByVal CmdState As String,
                       ByVal CmdDescr As String, ByVal KastenTitel As String, ByVal KanalArtKuerzel As String)
            Me.CmdMapMax = CmdMapMax
            Me.CmdMaps = CmdMaps
            Me.CmdState = CmdState
            Me.CmdDescr = CmdDescr
            Kat = Kategorie
            Geraete = New List(Of Integer)
            MapList = New SortedDictionary(Of Integer, Integer)
            Kuerzel = KanalArtKuerzel
            Titel = KastenTitel
            MapMax = 0
        End Sub
    End Class

    ''' <summary>
    ''' Draws the instrument's front-panel display. Incoming dumps are decoded into a 22 by 16 grid
    ''' of character codes (TextCodes), a 2048-byte monochrome frame (GDisplay) or 16 text rows
    ''' (PanelText), then painted into one 128 by 128 bitmap that a docked PictureBox stretches to
    ''' its size. Clicking the picture raises this class's Click event.
    ''' </summary>
    Public Class TPanelDisplay
        ''' <summary>
        ''' WithEvents lets PictureClick forward the picture's Click as this class's own event.
        ''' </summary>
        Private WithEvents picDisplay As New System.Windows.Forms.PictureBox

        Private Const DECODE_CHAR_NOTHING As Integer = -1
        Private Const TEST1 As Boolean = False

        Private IsVisible As Boolean
        ''' <summary>
        ''' 128 by 128 pixels hold 21 columns of 6-pixel glyphs (126 pixels) by 16 rows of 8 pixels,
        ''' and the 128 rows of 16 bytes in GDisplay.
        ''' </summary>
        Private bmp As New System.Drawing.Bitmap(128, 128)
        Private LEDsGlob As String
        ''' <summary>
        ''' Row-major frame of 128 rows by 16 bytes; byte y*16+x holds pixels x*8 to x*8+7 of row y,
        ''' top bit leftmost.
        ''' </summary>
        Private GDisplay(2047) As Byte
        Private GBackground(2047) As Byte
        ''' <summary>
        ''' Number of the background frame held in GBackground; a graphic record only reuses the
        ''' stored frame when its own background number matches this.
        ''' </summary>
        Private GBackground_Nr As Integer
        Private SLen_HexBin As Integer
        Private SLen_Source As Integer
        Private TextDisplay_ziplen As Integer
        Private GDisplay_ziplen As Integer
        Private TextDisplay(15) As String
        Private TextDisplay_x As Integer
        Private TextDisplay_y As Integer
        Private FontNr As Integer
        ''' <summary>
        ''' Columns by rows of character codes; -1 (DECODE_CHAR_NOTHING) means the cell is not
        ''' drawn. Decoding fills and draws only columns 0 to 20.
        ''' </summary>
        Private TextCodes(Spalten - 1, 15) As Integer
        ''' <summary>
        ''' Set from Init and again by every version record, where font number 0 turns it off.
        ''' </summary>
        Private EncodeAnsi As Boolean = True

        Public Event Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ''' <summary>
        ''' State of the DP decoder in DecodeAndDisplayDP: DDDu counts following bytes to keep
        ''' unmasked, DDDwhd counts pending repeats of DDDzch, akt is the 1-based read position, and
        ''' DDDsp the current column in the text phase and the pixel column in the graphic phase.
        ''' </summary>
        Private DDDu As Integer
        Private DDDwhd As Integer
        Private akt As Integer
        Private DDDsp As Integer
        Private DDDzchCode As Integer
        Private DDDMaxX As Integer
        Private DDDcnt As Integer
        Private DDDzch As String

        Private Const PicHeight As Integer = 128
        Private Const PicWidth As Integer = 128
        Private BackCol As System.Drawing.Color
        Private Maske As Integer
        Private Const ZZ As Integer = 16
        Private Const Spalten As Integer = 22
        Private Const GWOder As Boolean = True
        Private PanelText(16) As String

        Private Sub PictureClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles picDisplay.Click
            RaiseEvent Click(sender, e)
        End Sub

        ''' <summary>
        ''' The form must contain a control named "panDisplay"; the picture is added to it and
        ''' docked to fill it, so x, y, w and h only hold until the docking takes over. Without a
        ''' BackColor the background is the light blue (227, 237, 255).
        ''' </summary>
        Public Sub Init(ByVal theForm As System.Windows.Forms.Form, ByVal x As Integer, ByVal y As Integer,
                        Optional ByVal w As Integer = 245, Optional ByVal h As Integer = 256,
                        Optional ByVal BackColor As Object = Nothing, Optional ByVal EncodeWithAnsi As Boolean = True)

            IsVisible = True
            Me.BackCol = CType(IIf(BackColor Is Nothing, System.Drawing.Color.FromArgb(227, 237, 255), BackColor), System.Drawing.Color)

            With picDisplay
                .Left = x
                .Top = y
                .Width = w
                .Height = h
                .BackColor = BackCol
                .BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
                .Visible = True
                .Image = bmp
                .SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
            End With

            theForm.Controls("panDisplay").Controls.Add(picDisplay)
            picDisplay.Dock = System.Windows.Forms.DockStyle.Fill
            EncodeAnsi = EncodeWithAnsi
        End Sub

        Public Property Visible() As Boolean
            Get
                Return IsVisible
            End Get
            Set(ByVal Value As Boolean)
                IsVisible = Value
                picDisplay.Visible = IsVisible
            End Set
        End Property

        ''' <summary>
        ''' Picks the decoder by the first character of the answer. An empty answer clears the
        ''' picture and repaints at once; an answer DDTextType cannot classify leaves the picture
        ''' and LEDString as they were.
        ''' </summary>
        Public Sub UpdateDisplay(ByVal AntwortDD As String, ByRef LEDString As String)

            If AntwortDD = "" Then
                cls()
                picDisplay.Refresh()
            ElseIf DDTextType(AntwortDD) = EDDArt.DD_Grafik Then
                Me.DecodeGraphics(AntwortDD, picDisplay.Image)
                If LEDsGlob = "" Then
                    LEDString = DD_LEDs(AntwortDD, AntwortDD.IndexOf("L") + 1)
                Else
                    LEDString = LEDsGlob
                End If
            ElseIf DDTextType(AntwortDD) = EDDArt.DD_GRafik_DP Then
                LEDString = Mid(AntwortDD, 13, 8)
                AntwortDD = Mid(AntwortDD, 21)
                DecodeAndDisplayDP(AntwortDD)
            ElseIf DDTextType(AntwortDD) = EDDArt.DD_Text Then
                DecodeText(AntwortDD, LEDString)
                Invalidate()
            End If

        End Sub

        Public Sub cls()
            Me.BitmapCls(picDisplay.Image)
        End Sub

        Public Sub Invalidate()
            picDisplay.Invalidate()
        End Sub

        ''' <summary>
        ''' Fills the whole bitmap with the panel background; the decoders only set black pixels, so
        ''' every redraw has to start from this.
        ''' </summary>
        Private Sub BitmapCls(ByRef bmp As System.Drawing.Bitmap)
            Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)
            g.Clear(BackCol)
            g.Dispose()
        End Sub

        ''' <summary>
        ''' Classifies a dump by its first character: 'V' and '5' are compressed graphic dumps, '0'
        ''' a DP dump, a double quote a text dump; anything else, empty included, is an error.
        ''' </summary>
        Private Function DDTextType(ByVal test As String) As EDDArt
            Dim Zeichen As String

            If test = "" Then
                Return EDDArt.DD_Fehler
            Else
                Zeichen = test.Substring(0, 1)
                Select Case Zeichen
                    Case "V", "5"
                        Return EDDArt.DD_Grafik
                    Case "0"
                        Return EDDArt.DD_GRafik_DP
                    Case """"
                        Return EDDArt.DD_Text
                    Case Else
                        Return EDDArt.DD_Fehler
                End Select
            End If
        End Function

        ''' <summary>
        ''' p is one past the index of the "L"; the character at p+1 holds the LED count plus 32 and
        ''' the LEDs follow it. Example: with "L" at index 10, p is 11, the count comes from index
        ''' 12 and the LEDs start at index 13.
        ''' </summary>
        Friend Function DD_LEDs(ByVal sstr As String, ByVal p As Integer) As String
            Dim Anzahl As Integer = Asc(sstr(p + 1)) - 32
            Return sstr.Substring(p + 2, Anzahl)
        End Function

        ''' <summary>
        ''' Takes the first line of the dump, strips its quotes and returns it as the LED string;
        ''' the display itself is not decoded and the result is an empty string.
        ''' </summary>
        Friend Function DecodeDD(ByVal DDString As String, ByRef LEDString As String) As Object
            LEDString = GWString.TGWString.TMod.DelBraces(GWString.TGWString.GetDel1stLine(DDString), """", False)
            Return ""
        End Function

        ''' <summary>
        ''' Turns the raw dump into its binary form by its first character ('V' escaped binary, '5'
        ''' hex pairs), or hands a quoted dump to the old text decoder and stops. The binary form is
        ''' then read as a chain of records, each opening with a tag: T/t text, G/g graphic, L LEDs,
        ''' V version. Each handler moves Pos past its own record, so records may come in any order;
        ''' any other tag ends the walk and leaves the rest unread.
        ''' </summary>
        Private Sub DD_Dekomprimierung(ByRef sstr As String)
            Dim Zeichen As String
            Dim Pos As Integer
            Dim Quelle As String
            Dim Start As Integer

            SLen_HexBin = sstr.Length

            Select Case sstr.Substring(0, 1)
                Case "V"
                    Quelle = BinaerProtokoll2Binaer(sstr)
                Case "5"
                    Quelle = HexProtokoll2Binaer(sstr)
                Case """"
                    Old_DD_TextLEDauswertung(sstr)
                    Quelle = ""
                Case Else
                    Exit Sub
            End Select

            SLen_Source = Quelle.Length
            Pos = 0

            Do While Pos < Quelle.Length
                Zeichen = Quelle.Substring(Pos, 1)
                Select Case Zeichen
                    Case "T", "t"
                        Start = Pos
                        DD_Textauswertung(Quelle, Pos)
                        TextDisplay_ziplen = Pos - Start
                    Case "G", "g"
                        Start = Pos
                        DD_Grafikauswertung(Quelle, Pos)
                        GDisplay_ziplen = Pos - Start
                    Case "L"
                        DD_LEDauswertung(Quelle, Pos)
                    Case "V"
                        DD_Versionsauswertung(Quelle, Pos)
                    Case Else
                        Exit Sub
                End Select
            Loop
        End Sub

        ''' <summary>
        ''' Graphic record layout after the tag: width+32 and height+32; when both are 0 the frame
        ''' stays blank. Otherwise a background number+32 and two more characters follow, then
        ''' run-length commands until 2048 bytes are filled. A read past the end jumps to L13 and
        ''' keeps what was decoded so far.
        ''' </summary>
        Private Sub DD_Grafikauswertung(ByRef sstr As String, ByRef p As Integer)
            Dim HintergrundNr As Integer
            On Error GoTo L13
            Dim Zeichen As String
            Dim Befehl As Integer
            Dim Fuellwert As Byte
            Dim Pos As Integer
            Dim j As Integer = 0
            Dim i As Integer
            Dim Modus As String
            Dim Anzahl As Integer
            Dim Wert As Byte
            Dim Code As Integer
            Dim Breite As Integer
            Dim Hoehe As Integer

            For j = 0 To 2047
                GDisplay(j) = 0
            Next

            Modus = sstr.Substring(p, 1)
            p += 1
            Zeichen = sstr.Substring(p, 1)
            p += 1
            Breite = Asc(Zeichen) - 32
            Zeichen = sstr.Substring(p, 1)
            p += 1
            Hoehe = Asc(Zeichen) - 32

            If Not (Breite = 0 And Hoehe = 0) Then
                Zeichen = sstr.Substring(p, 1)
                p += 1
                HintergrundNr = Asc(Zeichen) - 32
                ' The two characters after the background number are passed over without being
                ' read.
                p += 2

                Pos = 0
                Do While Pos < 2048
                    Code = Asc(sstr.Substring(p, 1))
                    p += 1
                    ' Each command byte holds the command in its top three bits and a count in its
                    ' low five. A count of 0 takes the count from the next character (0 to 255), a
                    ' count of 31 from the next two, high byte first. Example: 0x65 is command 3
                    ' with count 5; 0x3F followed by characters 1 and 0 is command 1 with count
                    ' 256.
                    Befehl = Code \ 32
                    Anzahl = Code And 31

                    If Anzahl = 0 Then
                        Code = Asc(sstr.Substring(p, 1))
                        p += 1
                        Anzahl = Code
                    ElseIf Anzahl = 31 Then
                        Code = Asc(sstr.Substring(p, 1))
                        p += 1
                        Anzahl = Code * 256
                        Code = Asc(sstr.Substring(p, 1))
                        p += 1
                        Anzahl = Anzahl + Code
                    End If

                    ' Command 0 writes zero bytes, 1 writes 0xFF bytes, 2 copies the stored
                    ' background when its number matches and otherwise fills with 0xFF for
                    ' background 1 and 0 for any other, 3 copies the next count characters as
                    ' literal bytes, 4 repeats the next character count times; any other command
                    ' ends the frame early, the rest staying blank.
                    Select Case Befehl
                        Case 0
                            For i = 1 To Anzahl
                                GDisplay(Pos) = 0
                                Pos += 1
                            Next
                        Case 1
                            For i = 1 To Anzahl
                                GDisplay(Pos) = 255
                                Pos += 1
                            Next
                        Case 2
                            If HintergrundNr = GBackground_Nr Then
                                For i = 1 To Anzahl
                                    GDisplay(Pos) = GBackground(Pos)
                                    Pos += 1
                                Next
                            Else
                                If HintergrundNr = 1 Then
                                    Fuellwert = 255
                                Else
                                    Fuellwert = 0
                                End If
                                For i = 1 To Anzahl
                                    GDisplay(Pos) = Fuellwert
                                    Pos += 1
                                Next
                            End If
                        Case 3
                            For i = 1 To Anzahl
                                GDisplay(Pos) = CByte(Asc(sstr.Substring(p, 1)))
                                p += 1
                                Pos += 1
                            Next
                        Case 4
                            Wert = CByte(Asc(sstr.Substring(p, 1)))
                            p += 1
                            For i = 1 To Anzahl
                                GDisplay(Pos) = Wert
                                Pos += 1
                            Next
                        Case 15
                            Exit Do
                        Case Else
                            Exit Do
                    End Select
                Loop
            End If

' A lowercase 'g' record makes this frame the new background, stored with its number for later
' command-2 runs; this also happens after an error jump, with the partial frame, and a blank 'g'
' record stores a blank background numbered 0.
L13:
            If Modus = "g" Then
                For j = 0 To 2047
                    GBackground(j) = GDisplay(j)
                Next
                GBackground_Nr = HintergrundNr
            End If
        End Sub

        ''' <summary>
        ''' Version record layout: tag, count+32, then up to two version characters; a count above 2
        ''' means a font number+32 follows. Example: count character '#' (35) gives 3, so two
        ''' version characters and one font character are read, and a font character '!' selects
        ''' font 1 and ANSI encoding. FontNr goes back to 0 at the start of each record.
        ''' </summary>
        Public Sub DD_Versionsauswertung(ByRef sstr As String, ByRef p As Integer)
            On Error GoTo L0
            p += 1
            Dim Zeichen As String = sstr.Substring(p, 1)
            p += 1
            Dim i As Integer
            Dim MitFont As Boolean
            Dim Version As String
            Dim Anzahl As Integer = Asc(Zeichen) - 32

            Version = ""
            FontNr = 0
            MitFont = False
            If Anzahl > 2 Then
                MitFont = True
                Anzahl = 2
            End If

            For i = 1 To Anzahl
                Zeichen = sstr.Substring(p, 1)
                p += 1
                Version &= Zeichen
            Next

            If MitFont Then
                FontNr = Asc(sstr.Substring(p, 1)) - 32
                p += 1
            End If

            If FontNr = 0 Then
                EncodeAnsi = False
            Else
                EncodeAnsi = True
            End If

            If Asc(Version.Substring(1, 1)) - 32 <> 0 Then
                Exit Sub
            End If
            Exit Sub
L0:
        End Sub

        ''' <summary>
        ''' LED record: tag, count+32, then that many characters collected into LEDsGlob, which
        ''' UpdateDisplay prefers over the raw answer. The string is emptied first, so a record cut
        ''' short leaves only the characters read before the error.
        ''' </summary>
        Public Sub DD_LEDauswertung(ByRef sstr As String, ByRef p As Integer)
            On Error GoTo L0
            LEDsGlob = ""
            p += 1
            Dim Zeichen As String = sstr.Substring(p, 1)
            p += 1
            Dim i As Integer
            Dim Anzahl As Integer = GWString.TGWString.Asc(Zeichen) - 32

            For i = 1 To Anzahl
                LEDsGlob &= sstr.Substring(p, 1)
                p += 1
            Next
L0:
        End Sub

        ''' <summary>
        ''' Text record. The grid is reset first, to spaces (32) only for an empty input and
        ''' otherwise to -1 so unused cells stay undrawn. After the tag come characters per line+32
        ''' and lines+32; when both are 0 nothing is written. Otherwise a repeat marker, an escape
        ''' marker and one length character follow, then characters until every cell of that size is
        ''' written. TextDisplay_x and TextDisplay_y get the size even when reading stops on an
        ''' error.
        ''' </summary>
        Public Sub DD_Textauswertung(ByRef sstr As String, ByRef p As Integer)
            On Error GoTo L0
            If sstr = "" Then
                DecodeClearCodes(32)
            Else
                DecodeClearCodes(-1)
            End If

            Dim WdhZeichen As String
            Dim Laenge As Integer
            Dim SonderZeichen As String
            Dim Zeichen As String
            Dim i As Integer
            Dim Anzahl As Integer
            Dim Modus As String = sstr.Substring(p, 1)
            p += 1
            Zeichen = sstr.Substring(p, 1)
            p += 1
            Dim Zaehler As Integer
            Dim Spalte As Integer
            Dim ZeichenProZeile As Integer = Asc(Zeichen) - 32
            Zeichen = sstr.Substring(p, 1)
            p += 1
            Dim ZeilenAnzahl As Integer = Asc(Zeichen) - 32

            If Not (ZeichenProZeile = 0 And ZeilenAnzahl = 0) Then
                WdhZeichen = sstr.Substring(p, 1)
                p += 1
                SonderZeichen = sstr.Substring(p, 1)
                p += 1
                Zeichen = sstr.Substring(p, 1)
                p += 1
                Laenge = Asc(Zeichen) - 32

                Spalte = 0
                Dim Zeile As Integer = 0
                Zaehler = 0

                ' Zaehler counts written cells, so 21 characters by 16 lines ends after 336 cells
                ' unless an escape with 223 ends it first.
                Do While Zaehler < ZeichenProZeile * ZeilenAnzahl
                    Zeichen = sstr.Substring(p, 1)
                    p += 1

                    ' After the repeat marker come the character and its count+32, e.g. marker,
                    ' 'A', '%' writes 'A' five times. After the escape marker comes n+32: 0 writes
                    ' the repeat marker itself, 1 writes the escape marker itself, 223 ends the
                    ' record, any other n writes n spaces. If both markers are the same character,
                    ' the repeat case wins.
                    Select Case Zeichen
                        Case WdhZeichen
                            Zeichen = sstr.Substring(p, 1)
                            p += 1
                            Anzahl = Asc(sstr.Substring(p, 1)) - 32
                            p += 1
                            For i = 1 To Anzahl
                                TextCodesWrite(Zeichen, Spalte, Zeile, Zaehler, ZeichenProZeile)
                            Next
                        Case SonderZeichen
                            Anzahl = Asc(sstr.Substring(p, 1)) - 32
                            p += 1
                            Select Case Anzahl
                                Case 0
                                    TextCodesWrite(WdhZeichen, Spalte, Zeile, Zaehler, ZeichenProZeile)
                                Case 1
                                    TextCodesWrite(SonderZeichen, Spalte, Zeile, Zaehler, ZeichenProZeile)
                                Case 223
                                    Exit Do
                                Case Else
                                    For i = 1 To Anzahl
                                        TextCodesWrite(" ", Spalte, Zeile, Zaehler, ZeichenProZeile)
                                    Next
                            End Select
                        Case Else
                            TextCodesWrite(Zeichen, Spalte, Zeile, Zaehler, ZeichenProZeile)
                    End Select
                Loop
            End If

L0:
            TextDisplay_x = ZeichenProZeile
            TextDisplay_y = ZeilenAnzahl
        End Sub

        ''' <summary>
        ''' Removes the escaping of the 'V' protocol: character 1 turns the next character minus 32
        ''' into a single literal and also ends shift mode, 2 starts shift mode in which each
        ''' character is output minus 32, 3 ends it, and other characters pass unchanged. Example:
        ''' chr(2) "AB" chr(3) "C" gives chr(33), chr(34), "C". The leading 'V' passes through, so
        ''' the record walk in DD_Dekomprimierung meets a version record first.
        ''' </summary>
        Public Function BinaerProtokoll2Binaer(ByRef sstr As String) As String
            Dim Umschaltung As Integer
            Dim Start As Integer
            Dim i As Integer

            BinaerProtokoll2Binaer = ""
            Start = 1
            Umschaltung = 0
            On Error GoTo L2
            Dim Code As Integer

            ' Raising i inside the loop steps over the character already taken as the literal; a 1
            ' at the very end jumps to L2 and returns what was decoded.
            For i = 0 To sstr.Length - 1
                Code = Asc(sstr.Substring(i, 1))
                Select Case Code
                    Case 1
                        BinaerProtokoll2Binaer &= Chr(Asc(sstr.Substring(i + 1, 1)) - 32)
                        i += 1
                        Umschaltung = 0
                    Case 2
                        Umschaltung = 1
                    Case 3
                        Umschaltung = 0
                    Case Else
                        If Umschaltung = 0 Then
                            BinaerProtokoll2Binaer &= Chr(Code)
                        Else
                            BinaerProtokoll2Binaer &= Chr(Code - 32)
                        End If
                End Select
            Next
L2:
        End Function

        ''' <summary>
        ''' Reads the dump as pairs of hex digits, one character per pair: "41" gives "A", "4142"
        ''' gives "AB". An odd length gives an empty result, and a pair that is not hex ends the
        ''' conversion with what was decoded so far.
        ''' </summary>
        Public Function HexProtokoll2Binaer(ByRef sstr As String) As String
            On Error GoTo L0
            Dim i As Integer
            Dim Laenge As Integer

            HexProtokoll2Binaer = ""
            Laenge = sstr.Length
            If (Laenge And 1) <> 1 Then
                For i = 0 To CInt(Laenge / 2 - 1)
                    HexProtokoll2Binaer &= Chr(CInt("&H" & sstr.Substring(i * 2, 2)))
                Next
            End If
L0:
        End Function

        ''' <summary>
        ''' Old text format: CrLf-separated lines where the number of parts decides the layout. Two
        ''' or three parts fill two rows, sixteen or seventeen fill sixteen rows; the three-part
        ''' form also stores its second row and the seventeen-part form its seventeenth part in
        ''' LEDsGlob, and other counts draw nothing. The frame is cleared, the grid set to -1 and
        ''' LEDsGlob emptied first.
        ''' </summary>
        Public Sub Old_DD_TextLEDauswertung(ByRef sstr As String)
            Dim Trenner As String
            Dim Zeilen() As String
            Dim i As Integer
            Dim Anzahl As Integer
            Dim j As Integer
            Dim Puffer As String
            Dim Zeile(17) As String

            DecodeClearCodes(-1)

            For i = 0 To 2047
                GDisplay(i) = 0
            Next

            LEDsGlob = ""
            Trenner = vbCrLf
            ' A CrLf is appended before splitting, so n lines give n+1 parts.
            Puffer = sstr & Trenner
            Anzahl = 0
            Zeilen = Split(Puffer, Trenner)

            For j = 1 To Zeilen.Count
                Zeile(j) = Zeilen(j - 1)
            Next

            Anzahl = Zeilen.Count

            Select Case Anzahl
                Case 1
                    LEDsGlob = Zeile(1)
                Case 2
                    For i = 1 To 2
                        TextCodesFromString(Zeile(i), i - 1)
                    Next
                Case 3
                    For i = 1 To 2
                        TextCodesFromString(Zeile(i), i - 1)
                    Next
                    LEDsGlob = Zeile(2)
                Case 16
                    For i = 1 To 16
                        TextCodesFromString(Zeile(i), i - 1)
                    Next
                Case 17
                    For i = 1 To 16
                        TextCodesFromString(Zeile(i), i - 1)
                    Next
                    LEDsGlob = Zeile(17)
            End Select

            ' The text size follows the part count: 16 or more gives 21 by 16, fewer gives 16 by
            ' 2.
            If Anzahl >= 16 Then
                TextDisplay_x = 21
                TextDisplay_y = 16
            Else
                TextDisplay_x = 16
                TextDisplay_y = 2
            End If
        End Sub

        ''' <summary>
        ''' Resets the grid, decodes the records into TextCodes and GDisplay, clears the bitmap,
        ''' draws the 21 by 16 character cells and then sets the black pixels of the frame on top.
        ''' Neither layer clears pixels, so text and graphics combine.
        ''' </summary>
        Public Sub DecodeGraphics(ByVal DisplayString As String, ByRef bmp As System.Drawing.Bitmap)
            DecodeClearCodes(-1)
            DD_Dekomprimierung(DisplayString)
            BitmapCls(bmp)

            Dim x As Integer
            Dim xPix As Long
            Dim y As Integer
            Dim Muster As Integer

            For y = 0 To 15
                For x = 0 To 20
                    GWPrintChar(bmp, TextCodes(x, y), x, y)
                Next
            Next

            ' Example: byte 35 is row 2, byte column 3, covering pixels 24 to 31; a value of 0x81
            ' blackens pixels 24 and 31.
            For y = 0 To 127
                For x = 0 To 15
                    Muster = GDisplay(y * 16 + x)
                    xPix = x * 8
                    If (Muster And 128) <> 0 Then bmp.SetPixel(CInt(xPix + 0), y, System.Drawing.Color.Black)
                    If (Muster And 64) <> 0 Then bmp.SetPixel(CInt(xPix + 1), y, System.Drawing.Color.Black)
                    If (Muster And 32) <> 0 Then bmp.SetPixel(CInt(xPix + 2), y, System.Drawing.Color.Black)
                    If (Muster And 16) <> 0 Then bmp.SetPixel(CInt(xPix + 3), y, System.Drawing.Color.Black)
                    If (Muster And 8) <> 0 Then bmp.SetPixel(CInt(xPix + 4), y, System.Drawing.Color.Black)
                    If (Muster And 4) <> 0 Then bmp.SetPixel(CInt(xPix + 5), y, System.Drawing.Color.Black)
                    If (Muster And 2) <> 0 Then bmp.SetPixel(CInt(xPix + 6), y, System.Drawing.Color.Black)
                    If (Muster And 1) <> 0 Then bmp.SetPixel(CInt(xPix + 7), y, System.Drawing.Color.Black)
                Next
            Next
        End Sub

        Private Sub SetPoint(ByRef ctrl As System.Drawing.Bitmap, ByVal X As Long, ByVal Y As Integer, ByVal wid As Double, ByVal color As System.Drawing.Color)
        End Sub

        ''' <summary>
        ''' Writes one character code at column rp, row zp and moves right, wrapping to the next row
        ''' after ZeichenAnzahl columns; linep counts the cells written. Writes below row 15 are
        ''' dropped and not counted.
        ''' </summary>
        Private Sub TextCodesWrite(ByVal c As String, ByRef rp As Integer, ByRef zp As Integer, ByRef linep As Integer, ByVal ZeichenAnzahl As Integer)
            If zp <= 15 Then
                TextCodes(rp, zp) = Asc(c)
                rp += 1
                If rp >= ZeichenAnzahl Then
                    rp = 0
                    zp += 1
                End If
                linep += 1
            End If
        End Sub

        ''' <summary>
        ''' Copies at most 21 characters into the given row; cells further right keep their earlier
        ''' value.
        ''' </summary>
        Private Sub TextCodesFromString(ByVal txt As String, ByVal line As Integer)
            Dim Laenge As Integer = txt.Length
            If Laenge > 21 Then Laenge = 21
            Dim i As Integer

            For i = 0 To Laenge - 1
                TextCodes(i, line) = Asc(txt.Substring(i, 1))
            Next
        End Sub

        ''' <summary>
        ''' Only columns 0 to 20 are reset, the same range DecodeGraphics draws.
        ''' </summary>
        Private Sub DecodeClearCodes(ByVal fill As Integer)
            Dim x As Integer
            Dim y As Integer

            For x = 0 To 20
                For y = 0 To 15
                    TextCodes(x, y) = fill
                Next
            Next
        End Sub

        Public Sub ConvertUnicodeStringToAsciiString()
            Dim ascii As System.Text.Encoding = System.Text.Encoding.ASCII
            Dim asciiBytes As Byte()
            Dim asciiChars As Char()
            Dim asciiString As String
            Dim unicode As System.Text.Encoding = System.Text.Encoding.Unicode
            Dim unicodeBytes As Byte() = unicode.GetBytes("van ’t huis")

            asciiBytes = System.Text.Encoding.Convert(unicode, ascii, unicodeBytes)
            asciiChars = New Char(ascii.GetCharCount(asciiBytes, 0, asciiBytes.Length) - 1) {}
            ascii.GetChars(asciiBytes, 0, asciiBytes.Length, asciiChars, 0)
            asciiString = New String(asciiChars)
        End Sub

        ''' <summary>
        ''' Needs at least 17 CrLf lines, 16 display rows and the LED line; a shorter answer changes
        ''' neither the picture nor LEDs. Each row loses its quotes and becomes Windows-1252 bytes,
        ''' and each byte is mapped by ELANBase.ANSIByte to the glyph drawn at column x, row y.
        ''' </summary>
        Public Sub DecodeText(ByVal DisplayString As String, ByRef LEDs As String)
            Dim Zeilen() As String = Split(DisplayString, vbCrLf)
            Dim y As Integer
            Dim x As Integer
            Dim Bytes() As Byte

            If Zeilen.Count >= 17 Then
                BitmapCls(bmp)

                For y = 0 To 15
                    Zeilen(y) = GWString.TGWString.TMod.DelBraces(Zeilen(y), """", False)
                    If EncodeAnsi Then
                        Bytes = System.Text.Encoding.GetEncoding(1252).GetBytes(Zeilen(y))
                    Else
                        Bytes = System.Text.Encoding.GetEncoding(1252).GetBytes(Zeilen(y))
                    End If

                    For x = 0 To Bytes.Length - 1
                        If EncodeAnsi Then
                            GWPrintChar(bmp, ELANBase.ANSIByte(Bytes(x)), x, y)
                        Else
                            GWPrintChar(bmp, ELANBase.ANSIByte(Bytes(x)), x, y)
                        End If
                    Next
                Next

                LEDs = GWString.TGWString.TMod.DelBraces(Zeilen(16), """", False)
            End If
        End Sub

        ''' <summary>
        ''' Two phases over one buffer. First 16 rows of 22 characters are unpacked into
        ''' PanelText(1) to PanelText(16) and drawn; the read position then runs on into run-length
        ''' pixel data for up to 128 rows. If the buffer ends during the text phase the method
        ''' returns without redrawing.
        ''' </summary>
        Private Sub DecodeAndDisplayDP(ByVal Puffer As String)
            Dim Zeile As Integer
            Dim Laenge As Integer = Puffer.Length

            If Laenge >= 1 Then
                DDDu = 0
                DDDwhd = 0
                DDDzch = vbNullChar
                akt = 1

                For Zeile = 0 To 15
                    DDDsp = 0
                    Do While DDDsp < Spalten
                        If DDDwhd > 0 Then
                            GWString.TGWString.SetCharAt(PanelText(Zeile + 1), DDDsp + 1, CChar(DDDzch))
                            DDDsp += 1
                            DDDwhd -= 1
                        Else
                            DDDzchCode = Asc(Mid(Puffer, akt, 1))
                            ' Byte codes: 128 and above is a character with its top bit removed,
                            ' or kept whole while DDDu counts down; 96 to 127 sets DDDu to code
                            ' minus 95; 64 to 95 repeats the next character code minus 62 times;
                            ' 32 to 63 repeats the next character, top bit removed, code minus 30
                            ' times; lower codes are passed over. Example: 'A' (65) then 'x'
                            ' writes "xxx".
                            If DDDzchCode >= 128 Then
                                If DDDu > 0 Then
                                    DDDzch = Mid(Puffer, akt, 1)
                                    DDDu -= 1
                                Else
                                    DDDzch = Chr(DDDzchCode And 127)
                                End If
                                GWString.TGWString.SetCharAt(PanelText(Zeile + 1), DDDsp + 1, CChar(DDDzch))
                                DDDsp += 1
                            ElseIf DDDzchCode >= 96 Then
                                DDDu = DDDzchCode - 95
                            ElseIf DDDzchCode >= 64 Then
                                DDDwhd = DDDzchCode - 62
                                akt += 1
                                DDDzch = Mid(Puffer, akt, 1)
                            ElseIf DDDzchCode >= 32 Then
                                DDDwhd = DDDzchCode - 30
                                akt += 1
                                DDDzch = Chr(Asc(Mid(Puffer, akt, 1)) And 127)
                            End If

                            akt += 1
                            If akt > Laenge Then
                                Exit Sub
                            End If
                        End If
                    Loop
                Next

                ' The bitmap is cleared and the text drawn before the pixel phase, so pixels land
                ' on top of the text.
                BitmapCls(bmp)
                DisplayPrintText()

                Zeile = 0
                DDDsp = 0
                Do While Zeile < 128 And akt <= Laenge
                    DDDzch = Mid(Puffer, akt, 1)
                    akt += 1

                    ' Pixel phase: a byte with bit 7 set carries seven pixels, bit 6 leftmost, so
                    ' 0xC1 blackens the current column and the one six to its right and moves on
                    ' by seven; '@' to '_' and '`' upward skip columns (code minus 56 and code
                    ' minus 88, 8 or more); ' ' to '?' move down code minus 31 rows and back to
                    ' column 0. Reaching column 128 wraps to the next row.
                    If (Asc(DDDzch) And 128) <> 0 Then
                        Maske = 64
                        DDDMaxX = DDDsp + 7
                        If DDDMaxX > 128 Then DDDMaxX = 128
                        Do While DDDsp < DDDMaxX
                            If (Asc(DDDzch) And Maske) <> 0 Then
                                bmp.SetPixel(DDDsp, Zeile, System.Drawing.Color.Black)
                            End If
                            Maske \= 2
                            DDDsp += 1
                        Loop
                    ElseIf DDDzch >= "@" Then
                        If DDDzch >= "`" Then
                            DDDsp = DDDsp + Asc(DDDzch) - 88
                            picDisplay.ForeColor = System.Drawing.Color.Black
                        Else
                            DDDsp = DDDsp + Asc(DDDzch) - 56
                            picDisplay.ForeColor = BackCol
                        End If
                    ElseIf DDDzch >= " " Then
                        DDDcnt = Asc(DDDzch) - 31
                        Zeile += DDDcnt
                        DDDsp = 0
                    End If

                    If DDDsp >= 128 Then
                        DDDsp = 0
                        Zeile += 1
                    End If
                Loop
            End If
        End Sub

        ''' <summary>
        ''' Draws up to 23 characters of txt in row y, one glyph cell each.
        ''' </summary>
        Private Sub PrintTextLine(ByVal y As Integer, ByVal txt As String)
            Dim Laenge As Integer = txt.Length
            If Laenge > 23 Then Laenge = 23
            Dim i As Integer

            For i = 1 To Laenge
                GWPrintChar(bmp, Asc(txt.Substring(i - 1, 1)), i - 1, y)
            Next
        End Sub

        ''' <summary>
        ''' Display row i shows PanelText(i + 1); PanelText(0) is not drawn.
        ''' </summary>
        Public Sub DisplayPrintText()
            picDisplay.ForeColor = System.Drawing.Color.Black
            Dim i As Integer

            For i = 0 To 15
                PrintTextLine(i, PanelText(i + 1))
            Next
        End Sub

        ''' <summary>
        ''' Draws glyph tc of the current font into the 6 by 8 cell at column X, row Y; -1 draws
        ''' nothing. Each glyph row is a 6-bit pattern, bit 5 leftmost. Example: cell (3, 2) starts
        ''' at pixel (18, 16), and a row pattern of 33 blackens its first and last pixel. Only black
        ''' is set, so callers clear the bitmap first.
        ''' </summary>
        Private Sub GWPrintChar(ByRef bmp As System.Drawing.Bitmap, ByVal tc As Integer, ByVal X As Integer, ByVal Y As Integer)
            Dim i As Integer
            Dim Muster As Integer

            If tc <> DECODE_CHAR_NOTHING Then
                X = X * 6
                Y = Y * 8
                For i = 0 To 7
                    Muster = FontsDef.Fonts(FontNr, tc, i)
                    If Muster > 0 Then
                        If (Muster And 32) <> 0 Then bmp.SetPixel(X + 0, Y + i, System.Drawing.Color.Black)
                        If (Muster And 16) <> 0 Then bmp.SetPixel(X + 1, Y + i, System.Drawing.Color.Black)
                        If (Muster And 8) <> 0 Then bmp.SetPixel(X + 2, Y + i, System.Drawing.Color.Black)
                        If (Muster And 4) <> 0 Then bmp.SetPixel(X + 3, Y + i, System.Drawing.Color.Black)
                        If (Muster And 2) <> 0 Then bmp.SetPixel(X + 4, Y + i, System.Drawing.Color.Black)
                        If (Muster And 1) <> 0 Then bmp.SetPixel(X + 5, Y + i, System.Drawing.Color.Black)
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Every row gets a string before the first DP dump writes into it.
        ''' </summary>
        Public Sub New()
            Dim i As Integer

            For i = 0 To 16
                PanelText(i) = ""
            Next
        End Sub
    End Class

    ''' <summary>
    ''' Column view of analog values: per channel a description label from the base class, a value
    ''' field and a unit label, laid out in columns of ItemsProSpalte rows; Values keeps the last
    ''' parsed numbers.
    ''' </summary>
    Public Class TViewAna : Inherits modViewMan.TViewBase
        Friend Values() As Double

        Public Sub New(ByVal ZielForm As System.Windows.Forms.Form, ByRef ZielPanel As Object, ByVal ItemCount As Integer,
            ByVal Channels() As Integer, ByVal Titel As String, ByVal BaseText As String,
            ByVal x_Karte As Integer, ByVal DescrWidth As Integer, ByVal DevIndex As Integer, ByVal HeightFixed16 As Boolean,
            Optional ByVal y As Integer = 32)

            ' The optional y is passed on as the base class's display mode, while the base's own
            ' position argument is fixed at 32.
            MyBase.New(ZielForm, ZielPanel, ItemCount, Channels, Titel, BaseText, DescrWidth, x_Karte, DevIndex,
                       CType(y, frmPanelBase.TVIEW_MODI),
                       HeightFixed16, 32, Nothing)

            Dim channel As Integer
            Dim sp As Integer
            Dim x2 As Integer
            Dim zu As Integer

            ' Values has ItemCount + 1 slots, of which UpdateView writes 0 to ItemCount − 1.
            ReDim Values(ItemCount)

            For channel = 0 To ItemCount - 1
                sp = channel \ ItemsProSpalte
                zu = channel Mod ItemsProSpalte

                ' Fields start 5 pixels right of the description label txtLED0 and move by Breite
                ' per column; if ItemsProSpalte is 16, channel 20 lands in column 1, row 4.
                x2 = Frame.Controls.Item("txtLED0").Width + 5 + sp * Breite

                ' The value field is ValueWidth() − UNIT_WID_STD = 52 pixels wide, and the unit
                ' label starts 47 × 1.15, about 54 pixels, right of the field's left edge, leaving
                ' room for the 28-pixel unit.
                Frame.Controls.Add(NewFieldValue(channel, x2, 10 + zu * DeltaY, ValueWidth() - UNIT_WID_STD))
                Frame.Controls.Add(NewFieldUnit(channel, x2, 10 + zu * DeltaY, ValueWidth() - UNIT_WID_STD - 5, UNIT_WID_STD))

            Next

        End Sub

        ''' <summary>
        ''' The label name "txtLEDUnit" plus the channel index is how UpdateUnits finds it again.
        ''' </summary>
        Private Function NewFieldUnit(ByVal Index As Integer, ByVal xValue As Integer, ByVal y As Integer, ByVal DescrWidth As Integer,
                                 ByVal UnitWidth As Integer) As System.Windows.Forms.Label

            NewFieldUnit = New System.Windows.Forms.Label

            With NewFieldUnit
                .Text = ""
                .Name = "txtLEDUnit" & Index
                .AutoSize = False
                .TextAlign = ContentAlignment.BottomLeft
                .SendToBack()

                .Left = CInt(xValue + DescrWidth * 1.15)
                .Width = UnitWidth
                .Top = y
                .Height = 15

                .Font = New Font("", 8, FontStyle.Regular)

                .BackColor = System.Drawing.Color.Transparent

            End With

        End Function


        ''' <summary>
        ''' 80 pixels, of which the unit label takes UNIT_WID_STD.
        ''' </summary>
        Public Overrides Function ValueWidth() As Integer
            Return DESCR_WID_STD
        End Function

        ''' <summary>
        ''' Analog views have no LEDs, so color updates are ignored.
        ''' </summary>
        Public Overrides Sub UpdateColors(ByVal RegLFarbCodes() As Integer)
        End Sub

        ''' <summary>
        ''' One value per channel, taken either as the next CrLf line or as the semicolon token at
        ''' the channel's index, depending on CodierungStatus. A value ToDblNull cannot read falls
        ''' back to the -1 passed to it and shows as "-1.00"; "12.5;x" shows 12.50 and -1.00.
        ''' </summary>
        Public Overrides Sub UpdateView(Antwort As String)

            Dim channel As Integer
            Dim Wert As String

            For channel = 0 To ItemCount - 1

                Select Case CodierungStatus
                    Case modMain.EAntwortCodierung.CrLf
                        Wert = GWString.TGWString.TBlock.ExtrLine(Antwort)
                    Case Else
                        Wert = GWString.TGWString.TToken.GetAtNr(Antwort, ";", channel)
                End Select

                Values(channel) = ToDblNull(Wert, -1, True)
                Frame.Controls.Item("txtValue" & channel).Text = Format(Values(channel), "0.00")

            Next

        End Sub

        ''' <summary>
        ''' Splits the description answer the same way as the values and passes each part on with
        ''' its channel index.
        ''' </summary>
        Public Overrides Sub UpdateDescrs(REGLAntwort As String)

            Dim channel As Integer

            For channel = 0 To ItemCount - 1

                Select Case CodierungDescr
                    Case modMain.EAntwortCodierung.CrLf
                        UpdateDescrs(GWString.TGWString.TBlock.ExtrLine(REGLAntwort), channel)
                    Case Else
                        UpdateDescrs(GWString.TGWString.TToken.GetAtNr(REGLAntwort, ";", channel), channel)
                End Select

            Next

        End Sub
        ''' <summary>
        ''' Indices past the last channel are ignored. With maps the text is prefixed with the
        ''' mapped channel number, e.g. "(5) Pump" when Channels_(1) is 5; Channels_ is 1-based.
        ''' </summary>
        Public Overrides Sub UpdateDescrs(REGLAntwort As String, DescrIndex As Integer)

            If DescrIndex >= Me.ItemCount Then Exit Sub

            REGLAntwort = RegLSupp.TRegLSupp.HRL_GetText(REGLAntwort)
            If HasMaps = True Then REGLAntwort = "(" & Channels_(DescrIndex + 1) & ") " & REGLAntwort
            Frame.Controls.Item("txtLED" & DescrIndex).Text = REGLAntwort

        End Sub

        ''' <summary>
        ''' Each channel shows the unit of its mapped channel, Units(Channels_(channel + 1) − 1):
        ''' channel 0 mapped to channel 3 takes Units(2).
        ''' </summary>
        Public Overrides Sub UpdateUnits(ByVal Units() As String)

            Dim channel As Integer

            For channel = 0 To ItemCount - 1
                Frame.Controls.Item("txtLEDUnit" & channel).Text = Units(Channels_(channel + 1) - 1)
            Next

        End Sub

        ''' <summary>
        ''' Val turns text that does not start with a number into 0.
        ''' </summary>
        Public Sub UpdateItem(Index As Integer, Wert As String)
            Values(Index) = Val(Wert)
        End Sub

        ''' <summary>
        ''' Stores what polling needs: address, state and description commands, category, both
        ''' codings and whether the channels come from maps. The commands are later joined by
        ''' ReglStatusAll and ReglDescrAll.
        ''' </summary>
        Public Overrides Sub Setup(ByVal DevAdr As Integer, ByVal RegL As String, ByVal CmdDescr As String, ByVal MapsExist As Boolean,
            ByVal CodierungSt As modMain.EAntwortCodierung, ByVal CodierungDe As modMain.EAntwortCodierung, ByVal DevKat As ELAN_HRSrv.EEAKategorie)


            Adresse = DevAdr
            RegLCommand_ = RegL
            Katogorie = DevKat
            REGLDescr_Intern = CmdDescr
            CodierungStatus = CodierungSt
            CodierungDescr = CodierungDe

            HasMaps = MapsExist

        End Sub

    End Class    ' TViewAna

    ''' <summary>
    ''' One plugged module as found by COM3GetDevs and filled by COM3SetDevData: slot address,
    ''' module id, subtype, category, card type, channel count, display texts, the commands and
    ''' codings for its states and descriptions, and one color array per channel.
    ''' </summary>
    Public Class TCOM3Device
        Public Adresse As Integer
        Public Typ As Integer       'Modul ID
        Public Subtype As Integer
        Public Kategorie As ELAN_HRSrv.EEAKategorie
        Public Kartentyp As ELAN_HRSrv.ECOM3Devices
        Public Untertyp As String
        ''' <summary>
        ''' MakeViewFromDevs skips modules with Erlaubt False through UntertypErlaubt.
        ''' </summary>
        Public Erlaubt As Boolean = True
        Public ChannCount As Integer
        Public Klartext As String
        Public Spezial As String
        Public RegLCmd As String = ""
        Public RegLDescr As String = ""
        Public LED_Codierung As modMain.EAntwortCodierung
        Public Descr_Codierung As modMain.EAntwortCodierung
        Public ViewTitel As String
        Public ChannelBaseText As String
        Public LEDFarbeBlock1 As Integer
        Public LEDFarbeBlock2 As Integer
        Public LEDFarben()() As System.Drawing.Color

    End Class

    ''' <summary>
    ''' Discovers what to show: the registry flags choose the categories, COM3GetMaps reads map
    ''' sizes, map lists, LED colors and units per category, and COM3GetDevs reads modules per slot
    ''' 0 to 15 instead. It also fills the two 16-entry LED color lists that SetLEDFarben reads by
    ''' slot address.
    ''' </summary>
    Public Class TCOM3Manager
        Private Const REGREL2_SUBTYP As Integer = 4110
        Private Const REGREL2_DEVMOD As Integer = 10

        ''' <summary>
        ''' Two lists of 16 colors each, written at stream * 8 + channel \ 2 by COM3LEDColorGet and
        ''' read at the slot address by SetLEDFarben; they are empty until COM3LEDColorGet fills
        ''' them, so SetLEDFarben can only run after it.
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
        Friend AdrRel2 As Integer = -1
        Friend ExDIP As Boolean = False

        ''' <summary>
        ''' Highest index of the category table, one less than the number of values in the category
        ''' enumeration; the constructor fills slots 1 to 4.
        ''' </summary>
        Private KAT_MAXNDX As Integer = [Enum].GetValues(GetType(ELAN_HRSrv.EEAKategorie)).Length - 1
        Friend GeraeteKat(KAT_MAXNDX) As TGeraeteArten


        ''' <summary>
        ''' Grows COM3Devs by one and hands back the new index through NewMaxNdx: no array gives
        ''' index 0, an array of 3 gives index 3.
        ''' </summary>
        Public Function AddDevice(ByRef NewMaxNdx As Integer) As Boolean


            If COM3Devs Is Nothing Then
                NewMaxNdx = 0
            Else
                NewMaxNdx = COM3Devs.Count
            End If

            ReDim Preserve COM3Devs(NewMaxNdx)

            COM3Devs(NewMaxNdx) = New TCOM3Device

        End Function

        ''' <summary>
        ''' Rebuilds both lists as 16 red entries, then asks "EGes# 32" and "EGes# 31" for two words
        ''' of 16 bit pairs. A failed request stops the loop and keeps red for the rest; an answer
        ''' of 0 keeps red for that word.
        ''' </summary>
        Friend Sub COM3LEDColorGet(ByVal Device As TDevice)

            Dim Antwort As String = ""
            Dim LEDColor As Integer
            Dim color As System.Drawing.Color

            Dim stream As Integer
            Dim channel As Integer
            Dim j As Integer

            LEDFARBEN0_7.RemoveAll(AddressOf KillAll)
            LEDFARBEN8_15.RemoveAll(AddressOf KillAll)
            For j = 0 To 15
                LEDFARBEN0_7.Add(System.Drawing.Color.Red)
                LEDFARBEN8_15.Add(System.Drawing.Color.Red)
            Next

            For stream = 0 To 1

                If ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & "EGes# " & (32 - stream), Antwort, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29) = True Then

                    LEDColor = GWCInt(Antwort, 0)

                    If LEDColor <> 0 Then

                        For channel = 0 To 15

                            ' Each of the 16 bit pairs is a color: 1 green, 2 orange, 3 blue, 0
                            ' red. Even pairs go to LEDFARBEN0_7 and odd ones to LEDFARBEN8_15 at
                            ' stream * 8 + channel \ 2, so pair 5 of the second word goes to
                            ' LEDFARBEN8_15(10).
                            Select Case GWMath.BitGetPair(CUInt(LEDColor), CByte(channel))
                                Case 1
                                    color = System.Drawing.Color.Green
                                Case 2
                                    color = System.Drawing.Color.Orange
                                Case 3
                                    color = System.Drawing.Color.Blue
                                Case Else
                                    color = System.Drawing.Color.Red
                            End Select

                            If channel Mod 2 = 0 Then
                                LEDFARBEN0_7(stream * 8 + (channel \ 2)) = color
                            Else
                                LEDFARBEN8_15(stream * 8 + (channel \ 2)) = color
                            End If

                        Next
                    End If
                Else
                    Exit For
                End If
            Next

        End Sub

        ''' <summary>
        ''' Returns True for every element, so RemoveAll with it empties a list.
        ''' </summary>
        Private Function KillAll(ByVal c As System.Drawing.Color) As Boolean
            KillAll = True
        End Function


        ''' <summary>
        ''' Asks "devrel2map#" for the address of the internal Rel2 relay block; an answer
        ''' GWMath.InInterval accepts for 0 to 15 comes back with True, anything else leaves -1 and
        ''' False.
        ''' </summary>
        Public Function ExistRegRel2(ByVal Device As TDevice, ByRef Rel2Adr As Integer) As Boolean

            Dim Antwort As String = ""

            Rel2Adr = -1

            If ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & "devrel2map#", Antwort, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29) = True Then
                If GWMath.InInterval(Val(Antwort), 0, 15) = True Then
                    Rel2Adr = CInt(Val(Antwort))

                    Return True
                End If
            End If

            Return False

        End Function

        ''' <summary>
        ''' Asks "DevBiMd#" for the DIP address and returns True for any value of 0 or more. Val
        ''' reads an empty or non-numeric answer as 0, which counts as address 0.
        ''' </summary>
        Public Function ExistDIP(ByVal device As TDevice, ByRef AdrDIP As Integer) As Boolean

            Dim Antwort As String = ""


            AdrDIP = -1

            If ELAN_HRSrv.WinREGSrv.ELANDialog(device.Kenn & "DevBiMd#", Antwort, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29) = True Then
                AdrDIP = CInt(Val(Antwort))

                Return (AdrDIP > -1)
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Builds COM3Devs from slot queries. "devmodid *" gives one line per slot with the module
        ''' id after "="; id 10 marks the Rel2 slot in AdrRel2, and only an answer with some
        ''' positive id continues. Subtypes default to 0 when "devbe# 1 1" is answered and -1
        ''' otherwise, then come from "devsubtype# *"; the Rel2 and DIP queries adjust them, LED
        ''' colors are read, and each slot with a nonzero id becomes one device. Returns True when
        ''' at least one device was built.
        ''' </summary>
        Public Function COM3GetDevs(ByVal Device As TDevice) As Boolean

            Dim Antwort As String
            Dim DevsExist As Boolean
            Dim DevModIDs(ITEMS_MEHRSPALTIG - 1) As String

            Dim fu As String
            Dim Channel As Integer
            Dim DevIndex As Integer
            Dim SubTypes(ITEMS_MEHRSPALTIG - 1) As Integer

            Antwort = ""
            Dim HasDevModId = False
            Dim HasDevSubtype = False
            GWString.LogFile.WriteLine("Holen DevModId", False)
            ' Devices holen mit welchem Typ:
            DevsExist = False
            If ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & "devmodid *", Antwort, ELAN_HRSrv.ESrvDlgOptions.OK_ShowMsg, "", -29) = False Then
                Exit Function
            Else
                GWString.LogFile.WriteLine("Fertig DevModId", False)
                Channel = 0
                Do
                    If Channel > 15 Then
                        MsgBox("Mehr als 16 Kanäle bei DevModID gefunden.")
                        Exit Do
                    Else
                        fu = GWString.TGWString.TBlock.ExtrLine(Antwort)
                        ' Keeps the trimmed text after "=", so a line "3=11" gives "11".
                        DevModIDs(Channel) = Trim(GWString.TGWString.CopyFromDelim(fu, "="))
                        If Val(DevModIDs(Channel)) = 10 Then AdrRel2 = Channel

                        If Val(DevModIDs(Channel)) > 0 Then DevsExist = True
                        Channel += 1
                    End If
                Loop Until Antwort = ""
            End If

            If DevsExist = False Then
                Me.CountDevs = 0
                Return False
            End If

            ' ermittle belegte Kanäle:

            Dim AdrOffset As Integer

            GWString.LogFile.WriteLine("Holen DevBe", False)

            ' This request only sets the default subtype: 0 when the device answers it, -1 when
            ' not; COM3SetDevData treats -1 as unknown.
            If ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & "devbe# 1 1", Antwort, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29) = True Then
                AdrOffset = 0
            Else
                AdrOffset = -1
            End If

            For Channel = 0 To 15
                SubTypes(Channel) = AdrOffset
            Next

            GWString.LogFile.WriteLine("Fertig DevBe", False)
            GWString.LogFile.WriteLine("Holen DevSubType", False)

            ' SubTypes holen:
            If ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & "devsubtype# *", Antwort, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29) = True Then

                ' One subtype per line, in slot order; a non-numeric line gives 0 through Val.
                GWString.LogFile.WriteLine("Fertig DevSubType", False)
                Channel = 0
                Do
                    If Channel > 15 Then
                        MsgBox("Mehr als 16 Kanäle bei DevSubType gefunden.")
                        Exit Do
                    Else
                        SubTypes(Channel) = CInt(Val(GWString.TGWString.TBlock.ExtrLine(Antwort)))
                        Channel += 1
                    End If
                Loop Until Antwort = ""
            End If

            ' Korrektes Subtype für logische REL2-Karte ins Array eintragen:
            If AdrRel2 > -1 Then
                ' Only if "devrel2map#" succeeds with an address in 0 to 15 does that slot get
                ' REGREL2_SUBTYP and AdrRel2 keep the slot that had module id 10; otherwise
                ' AdrRel2 stays -1. Example: id 10 at slot 4 and answer "4" give SubTypes(4) =
                ' 4110 and AdrRel2 = 4.
                Channel = AdrRel2
                AdrRel2 = -1

                GWString.LogFile.WriteLine("Holen devrel2map", False)
                HasDevSubtype = Not ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & "devrel2map#", Antwort, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29)
                If Not HasDevSubtype Then
                    If GWMath.InInterval(Val(Antwort), 0, 15) = True Then
                        SubTypes(CInt(Val(Antwort))) = REGREL2_SUBTYP
                        AdrRel2 = Channel
                    End If
                End If
                GWString.LogFile.WriteLine("Fertig devrel2map", False)
            End If

            ' EInsbauorte des Baugruppen-Codierers zum Subtype addieren:
            If ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & "DevBiMd#", Antwort, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29) = True Then
                ' Adding 100 marks the DIP slot; COM3SetDevData recognises 100 to 199 and
                ' subtracts it again, so subtype 16 at the DIP slot arrives as 116. An empty
                ' answer reads as 0 and marks slot 0.
                If Val(Antwort) > -1 Then
                    SubTypes(CInt(Val(Antwort)) Mod 16) += 100
                    ExDIP = True
                End If
            End If

            ' The color lists must be filled before COM3SetDevData, which calls SetLEDFarben.
            COM3LEDColorGet(Device)


            ' DevIndex counts built devices from -1, so COM3Devs holds only slots with a module,
            ' and each device's Adresse keeps its slot number.
            DevIndex = -1
            For Channel = 0 To 15
                fu = GWString.TGWString.TToken.GetAtNr(DevModIDs(Channel), " ", 0)
                If Not Val(fu) = 0 Then
                    DevIndex += 1
                    ReDim Preserve COM3Devs(DevIndex)
                    COM3Devs(DevIndex) = New TCOM3Device
                    COM3Devs(DevIndex) = COM3SetDevData(CInt(Val(fu)), SubTypes(Channel), Channel)
                End If
            Next


            CountDevs = DevIndex + 1

            Return (DevIndex > -1)

        End Function

        ''' <summary>
        ''' Describes the internal Rel2 relay block on its own: eight relays at AdrRel2, or at 0
        ''' when none was found, with states from "devrel#* &lt;address&gt;" as a bit field.
        ''' </summary>
        Public Function COM3SetDevDataRel2() As TCOM3Device

            COM3SetDevDataRel2 = New TCOM3Device

            With COM3SetDevDataRel2
                .Adresse = CInt(IIf(AdrRel2 < 0, 0, AdrRel2))
                .RegLCmd = "devrel#* " & .Adresse
                .LED_Codierung = modMain.EAntwortCodierung.Bitfeld
                .RegLDescr = ""
                .Descr_Codierung = modMain.EAntwortCodierung.DelimSemikolon
                .ChannelBaseText = "Rel2 "

                .Subtype = 0    ' Weil in Kartentyp keine Info über konkreten Sub-Type vorhanden !
                .Spezial = "regrel2"
                .ChannCount = 8
                .Klartext = "8 REL"
                .Untertyp = "RegRel2"

                .Kartentyp = ELAN_HRSrv.ECOM3Devices.Rel_Intern

                SetLEDFarben(COM3SetDevDataRel2, .Adresse)

            End With

        End Function

        ''' <summary>
        ''' LED entry for the channels above the standard ones: with LEDCountStd 12 the commands
        ''' become "regled## 13..128" and "regledfu## 13..128". It sits at address 1 and shows 16
        ''' channels.
        ''' </summary>
        Public Function COM3SetDevDataLED(ByVal LEDCountStd As Integer) As TCOM3Device

            COM3SetDevDataLED = New TCOM3Device

            With COM3SetDevDataLED
                .Adresse = 1
                .RegLCmd = "regled## " & LEDCountStd + 1 & "..128"
                .LED_Codierung = modMain.EAntwortCodierung.DelimSemikolon
                .RegLDescr = "regledfu## " & LEDCountStd + 1 & "..128"
                .Descr_Codierung = modMain.EAntwortCodierung.DelimSemikolon
                .ChannelBaseText = "LED "

                .Subtype = 0    ' Weil in Kartentyp keine Info über konkreten Sub-Type vorhanden !
                .Spezial = "LEDs"
                .ChannCount = ITEMS_MEHRSPALTIG
                .Klartext = "16 LEDs"
                .Untertyp = "LED"

                .Kartentyp = ELAN_HRSrv.ECOM3Devices.LED

                SetLEDFarben(COM3SetDevDataLED, .Adresse)

            End With

        End Function

        ''' <summary>
        ''' Fills a device from module id, subtype and slot. Subtypes 100 to 199 mean the DIP slot:
        ''' 100 is subtracted and the text gets ", DIP". Unknown subtypes of known modules show a
        ''' message and set the card type to Unknown; unknown modules become category Andere with no
        ''' channels.
        ''' </summary>
        Public Function COM3SetDevData(ByVal DevModId As Integer, ByVal Subtype As Integer, ByVal Adresse As Integer) As TCOM3Device

            Dim DIP As Boolean

            COM3SetDevData = New TCOM3Device
            With COM3SetDevData

                DIP = False
                If Subtype > 99 And Subtype < 200 Then
                    DIP = True
                    Subtype -= 100
                    .Spezial = "dip"
                End If

                .Typ = DevModId
                .Subtype = Subtype
                .Adresse = Adresse
                .RegLCmd = ""
                .RegLDescr = ""
                .LED_Codierung = modMain.EAntwortCodierung.Bitfeld
                .Descr_Codierung = modMain.EAntwortCodierung.DelimSemikolon

                Select Case DevModId

                    ' Baugruppen im Ausgangs-Modus:
                    Case REGREL2_DEVMOD

                        ' Relay cards read a bit-field state answer from "devrel#* <slot>".
                        .Kategorie = ELAN_HRSrv.EEAKategorie.Ausgang
                        .Kartentyp = ELAN_HRSrv.ECOM3Devices.Rel_Extern
                        .RegLCmd = "devrel#* " & .Adresse
                        .LED_Codierung = modMain.EAntwortCodierung.Bitfeld
                        .RegLDescr = ""
                        .Descr_Codierung = modMain.EAntwortCodierung.DelimSemikolon
                        .ChannelBaseText = "Rel "

                        ' REGREL2_SUBTYP only arrives here when COM3GetDevs assigned it, and turns
                        ' the slot into the internal Rel2 block.
                        If Subtype = REGREL2_SUBTYP Then
                            .Subtype = 0    ' Weil in Kartentyp keine Info über konkreten Sub-Type vorhanden !
                            .Spezial = "regrel2"
                            .ChannCount = 8
                            .Klartext = "8 REL"
                            .Untertyp = "RegRel2"
                            .Kartentyp = ELAN_HRSrv.ECOM3Devices.Rel_Intern
                            .ChannelBaseText = "Rel2 "
                        Else

                            ' Subtype -1 means COM3GetDevs had no subtype for the slot and is
                            ' treated like 0.
                            Select Case Subtype
                                Case 0, -1
                                    .ChannCount = 8
                                    .Klartext = "8 REL"
                                    .Untertyp = "Bin-D"
                                    .Subtype = 0    ' Weil in Kartentyp keine Info über konkreten Sub-Type vorhanden !

                                Case 16

                                    .ChannCount = 6
                                    .Klartext = "6 REL"
                                    .Untertyp = "Level 2"

                                Case Else
                                    GWLanguage.IntMsgBoxText(GWLanguage.GWResSprintf("err_unknown_modidsubtype", DevModId, Subtype, Adresse), "", -1, "")
                                    .Kartentyp = ELAN_HRSrv.ECOM3Devices.Unknown
                            End Select
                        End If

                    Case 11  ' Baugruppe im Eingangsmodus

                        .Kategorie = ELAN_HRSrv.EEAKategorie.Eingang
                        .Kartentyp = ELAN_HRSrv.ECOM3Devices.Ein_Extern
                        Select Case Subtype

                            Case 2, 0
                                .ChannCount = 16
                                .Klartext = "16 BE HV"
                                .Untertyp = "Bin-D"

                            Case 3
                                .ChannCount = 16
                                .Klartext = "16 BE LV"
                                .Untertyp = "Bin-D"

                            Case 4
                                .ChannCount = 16
                                .Klartext = "16 BE 60V"
                                .Untertyp = "Bin-D"

                            Case 5
                                .ChannCount = 16
                                .Klartext = "16 BE 160V"
                                .Untertyp = "Bin-D"

                            Case 16
                                .ChannCount = 6
                                .Klartext = "6 BE HV"
                                .Untertyp = "Level 2"

                            Case 17
                                .ChannCount = 6
                                .Klartext = "6 BE LV"
                                .Untertyp = "Level 2"

                            Case 18
                                .ChannCount = 6
                                .Klartext = "6 BE 60V"
                                .Untertyp = "Level 2"

                            Case 19
                                .ChannCount = 6
                                .Klartext = "6 BE 160V"
                                .Untertyp = "Level 2"

                            ' Subtype -1 disables the input card with no channels; any other
                            ' unlisted subtype is shown like subtype 0, 16 channels titled "16 BE
                            ' HV".
                            Case -1
                                ' Unbekantes SubTyp wahrscheinlich wegen CPU 3, FW <  2.1.5
                                ' Fehlermeldung wird URSPRÜNGLICH bei HRL_RegLAnalyse() erzeugt, zuvor
                                ' Sendung an Behelfsrechner.
                                .ChannCount = 0
                                .Erlaubt = False
                            Case Else
                                .ChannCount = 16
                                .Klartext = "16 BE HV"
                                .Untertyp = "Bin-D"
                        End Select

                        .LED_Codierung = modMain.EAntwortCodierung.Bitfeld
                        ' Inputs read a bit-field answer from "devbe#* <slot>".
                        .RegLCmd = "devbe#* " & .Adresse
                        .RegLDescr = ""
                        .Descr_Codierung = modMain.EAntwortCodierung.DelimSemikolon
                        .ChannelBaseText = "Input "

                    ' Both analog modules, 12 and 13, read "devana## <slot> *" as a semicolon
                    ' list.
                    Case 12  ' Ausgang, analog

                        .Kategorie = ELAN_HRSrv.EEAKategorie.Analog
                        .Kartentyp = ELAN_HRSrv.ECOM3Devices.Ana_Aus

                        Select Case Subtype

                            Case 0, -1
                                .ChannCount = 8
                                .Klartext = "8 AA 20mA"
                                .Untertyp = "Bin-D"
                                .Subtype = 0

                            Case 1
                                .ChannCount = 8
                                .Klartext = "8 AA 24mA"
                                .Untertyp = "Bin-D"

                            Case 16
                                .ChannCount = 2
                                .Klartext = "2 AA"
                                .Untertyp = "Level 2"

                            Case 17
                                .ChannCount = 2
                                .Klartext = "2 AA"
                                .Untertyp = "Level 2"

                            Case Else
                                GWLanguage.IntMsgBoxText(GWLanguage.GWResSprintf("err_unknown_modidsubtype", DevModId, Subtype, Adresse), "", -1, "")
                                .Kartentyp = ELAN_HRSrv.ECOM3Devices.Unknown
                        End Select

                        .RegLCmd = "devana## " & .Adresse & " *"
                        .LED_Codierung = modMain.EAntwortCodierung.DelimSemikolon
                        .RegLDescr = ""
                        .Descr_Codierung = modMain.EAntwortCodierung.DelimSemikolon
                        .ChannelBaseText = "Ana Out "

                    Case 13  ' Eingang, analog

                        .Kategorie = ELAN_HRSrv.EEAKategorie.Analog
                        .Kartentyp = ELAN_HRSrv.ECOM3Devices.Ana_Ein

                        Select Case Subtype

                            Case 0, -1
                                .ChannCount = 8
                                .Klartext = "8 AE 20mA"
                                .Untertyp = "Bin-D"
                                .Subtype = 0

                            Case 1
                                .ChannCount = 8
                                .Klartext = "8 AE 10V"
                                .Untertyp = "Bin-D"

                            Case 2
                                .ChannCount = 8
                                .Klartext = "8 AE 10mA"
                                .Untertyp = "Bin-D"

                            Case 16
                                .ChannCount = 2
                                .Klartext = "2 AE 20mA"
                                .Untertyp = "Level 2"

                            Case 17
                                .ChannCount = 2
                                .Klartext = "2 AE 10V"
                                .Untertyp = "Level 2"

                            Case 18
                                .ChannCount = 2
                                .Klartext = "Temp"
                                .Untertyp = "Level 2"

                            Case Else
                                GWLanguage.IntMsgBoxText(GWLanguage.GWResSprintf("err_unknown_modidsubtype", DevModId, Subtype, Adresse), "", -1, "")
                                .Kartentyp = ELAN_HRSrv.ECOM3Devices.Unknown
                        End Select

                        .RegLCmd = "devana## " & .Adresse & " *"
                        .LED_Codierung = modMain.EAntwortCodierung.DelimSemikolon
                        .RegLDescr = ""
                        .Descr_Codierung = modMain.EAntwortCodierung.DelimSemikolon
                        .ChannelBaseText = "Ana In "

                    ' Gets one channel but no state or description command.
                    Case 27  ' ModBus
                        .Kategorie = ELAN_HRSrv.EEAKategorie.Andere
                        .Kartentyp = ELAN_HRSrv.ECOM3Devices.ModBus
                        .ChannCount = 1
                        .Klartext = "ModBus"
                        .Untertyp = "None"

                    Case Else    ' Löst Megamistake bei nichtvorhandener FU1 und SX12AI aus !!!

                        .Kategorie = ELAN_HRSrv.EEAKategorie.Andere
                        .Kartentyp = ELAN_HRSrv.ECOM3Devices.Unknown
                        .ChannCount = 0
                        .Klartext = ""
                        .Untertyp = "None"
                End Select


                ' Colors come from the lists at the slot address; channel counts other than 16, 8
                ' or 6 get none.
                SetLEDFarben(COM3SetDevData, Adresse)

                If DIP = True Then
                    .Klartext = .Klartext & ", DIP"
                End If

                ' The view title follows the subtype family; an Untertyp left unset by an unknown
                ' subtype gives no title.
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
        End Function

        ''' <summary>
        ''' Gives each channel a one-element color array. 16-channel cards use the color at the
        ''' slot's index in LEDFARBEN0_7 for channels 0 to 7 and in LEDFARBEN8_15 for 8 to 15; 8-
        ''' and 6-channel cards use LEDFARBEN0_7 only. Adresse must be 0 to 15, the range of the
        ''' lists.
        ''' </summary>
        Private Sub SetLEDFarben(ByRef dev As TCOM3Device, ByVal Adresse As Integer)
            With dev

                If .ChannCount = ITEMS_MEHRSPALTIG Then
                    With dev
                        ReDim .LEDFarben(ITEMS_MEHRSPALTIG - 1)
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
                    End With

                ElseIf .ChannCount = 8 Then

                    With dev
                        ReDim .LEDFarben(7)
                        .LEDFarben(0) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
                        .LEDFarben(1) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
                        .LEDFarben(2) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
                        .LEDFarben(3) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
                        .LEDFarben(4) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
                        .LEDFarben(5) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
                        .LEDFarben(6) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
                        .LEDFarben(7) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
                    End With

                ElseIf .ChannCount = 6 Then

                    With dev
                        ReDim .LEDFarben(5)
                        .LEDFarben(0) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
                        .LEDFarben(1) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
                        .LEDFarben(2) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
                        .LEDFarben(3) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
                        .LEDFarben(4) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
                        .LEDFarben(5) = New System.Drawing.Color() {LEDFARBEN0_7(Adresse)}
                    End With

                End If
            End With

        End Sub

        ''' <summary>
        ''' Counts of built-in channels per category: 32 inputs, 6 analog, and outputs and LEDs by
        ''' station type, e.g. 11 outputs for REG_DA or 18 for PANDA; other types and categories
        ''' give 0.
        ''' </summary>
        Private Function StandardChannelCount(ByVal dev As TDevice, ByVal DevKat As ELAN_HRSrv.EEAKategorie) As Integer

            Select Case DevKat
                Case ELAN_HRSrv.EEAKategorie.Eingang
                    Return 32

                Case ELAN_HRSrv.EEAKategorie.Ausgang

                    Select Case dev.TypeCode
                        Case ETypeCodes.Regler : Return 9
                        Case ETypeCodes.REG_DA : Return 11
                        Case ETypeCodes.Pan_DA : Return 18

                        Case ETypeCodes.REG_DM : Return 12
                        Case ETypeCodes.REG_DPA : Return 11

                    End Select

                Case ELAN_HRSrv.EEAKategorie.Analog
                    Return 6
                Case ELAN_HRSrv.EEAKategorie.LED

                    Select Case dev.TypeCode
                        Case ETypeCodes.Regler : Return 12
                        Case ETypeCodes.REG_DA : Return 12
                        Case ETypeCodes.Pan_DA : Return 1
                        Case ETypeCodes.REG_DM : Return 12
                        Case ETypeCodes.REG_DPA : Return 12
                    End Select

            End Select

            Return 0

        End Function


        ''' <summary>
        ''' For each category slot: checks the firmware, reads the map size, then either counts
        ''' standard channels from the state answer or reads the map list and derives StdMax, and
        ''' for LEDs reads the color codes. Afterwards it reads the relay specials and the analog
        ''' units. MakeViewFromMaps builds on everything set here.
        ''' </summary>
        Public Sub COM3GetMaps(ByVal Device As TDevice)

            Dim Antwort As String = ""
            Dim MapExist As Boolean = False
            Dim Zeile As String
            Dim geraet As Integer
            Dim Kanal As Integer
            Dim Kanal0Based As Integer

            For JJJ As Integer = 1 To KAT_MAXNDX
                With GeraeteKat(JJJ)

                    ' Maps need firmware 2.15, LED maps 2.24, as judged by FWCheckCPU3; older
                    ' firmware leaves MapMax 0.
                    If .Kat = ELAN_HRSrv.EEAKategorie.Ausgang Then
                        MapExist = FWCheckCPU3(Device.FWDbl, 2.15)
                    ElseIf .Kat = ELAN_HRSrv.EEAKategorie.Eingang Then
                        MapExist = FWCheckCPU3(Device.FWDbl, 2.15)
                    ElseIf .Kat = ELAN_HRSrv.EEAKategorie.Analog Then
                        MapExist = FWCheckCPU3(Device.FWDbl, 2.15)
                    ElseIf .Kat = ELAN_HRSrv.EEAKategorie.LED Then
                        MapExist = FWCheckCPU3(Device.FWDbl, 2.24)
                    End If

                    ' Analog maps need firmware 2.00; below that the analog slot is switched off
                    ' and no analog view is built.
                    If .Kat = ELAN_HRSrv.EEAKategorie.Analog And Device.FWDbl < 2 Then
                        ' AnaMaps only ab FW 2.00
                        GeraeteKat(3).Active = False
                    Else

                        ' Categories switched off by the registry flags are skipped here.
                        If .Active = False Then Continue For

                        If MapExist = True Then

                            If ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & .CmdMapMax, Antwort, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29) = True Then
                                .MapMax = ToIntNull(Antwort, 0)
                            Else
                                .MapMax = 0
                            End If

                        Else
                            .MapMax = 0

                        End If

                        ' Without maps the standard channel count is the number of ';' tokens in
                        ' the state answer: "0;1;0" gives 3. A failed request leaves StdMax as it
                        ' was.
                        If .MapMax = 0 Then

                            If ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & .CmdState & " *", Antwort, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29) = True Then
                                ' Kanäle SX12 FU6 fehlt !
                                .StdMax = Antwort.Split(CChar(";")).Count
                            End If
                        Else

                            If ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & .CmdMaps & " 1.." & .MapMax, Antwort, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29) = True Then
                                .MapAntwort = Antwort

                                Kanal = 0
                                ' One line per map channel: Kanal counts every line from 1,
                                ' including lines with value 0 that are skipped, so each key stays
                                ' its line's channel number. MapSplit splits a line into device
                                ' and channel; each device goes into Geraete once and the channel
                                ' is keyed to it in MapList.
                                Do Until Antwort = ""
                                    Kanal += 1
                                    Zeile = GWString.TGWString.TBlock.ExtrLine(Antwort).Trim
                                    If Val(Zeile) = 0 Then Continue Do

                                    If RegLSupp.TRegLSupp.MapSplit(Zeile, geraet, Kanal0Based) = True Then
                                        If .Geraete.Contains(geraet) = False Then
                                            .Geraete.Add(geraet)
                                        End If
                                        .MapList.Add(Kanal, geraet)
                                    End If
                                Loop
                            End If

                            ' StdMax is the number of standard channels before the first mapped
                            ' one, capped at the built-in count: for REG_D outputs (9 built-in) a
                            ' first mapped channel 7 gives 6 and a first mapped channel 12 gives
                            ' 9. With no map entries it is MapMax, capped the same way.
                            If .MapList.Count = 0 Then
                                ' Map ohne Einträge !
                                If .MapMax <= StandardChannelCount(Device, GeraeteKat(JJJ).Kat) Then
                                    .StdMax = .MapMax
                                Else
                                    .StdMax = StandardChannelCount(Device, GeraeteKat(JJJ).Kat)
                                End If
                            Else
                                If .MapList.First().Key <= StandardChannelCount(Device, GeraeteKat(JJJ).Kat) Then
                                    .StdMax = .MapList.First().Key - 1
                                Else
                                    .StdMax = StandardChannelCount(Device, GeraeteKat(JJJ).Kat)
                                End If

                            End If


                            If .Kat = ELAN_HRSrv.EEAKategorie.LED Then

                                ' Color codes for channels 1 to MapMax; if the request fails every
                                ' channel gets code 1, which ColorNdxByRegL shows as red on.
                                If ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & "RegLEDCol#  1.." & .MapMax, Antwort, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29) = True Then
                                    .LEDColorCodes = GWString.TGWString.TArray.Str2Int(GWString.TGWString.TBlock.ToArray(Antwort), 1)
                                Else
                                    ReDim .LEDColorCodes(.MapMax)
                                    For Kanal = 0 To UBound(.LEDColorCodes)
                                        .LEDColorCodes(Kanal) = 1
                                    Next
                                End If
                            End If
                        End If
                    End If
                End With
            Next

            ' An empty answer for function 1 sets "FR12;", and an empty or error answer for
            ' function 6 appends "FR6;"; TViewLED.UpdateDescrs adds the matching placeholder
            ' descriptions.
            If GeraeteKat(2).Active = True Then
                If ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & "RegRelFu 1", Antwort, ELAN_HRSrv.ESrvDlgOptions.NoMsg, "", -29) = True Then
                    If Antwort = "" Then
                        GeraeteKat(2).SpecialsTag = "FR12;"
                    End If
                End If

                If ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & "RegRelFu 6", Antwort, ELAN_HRSrv.ESrvDlgOptions.NoMsg, "", -29) = True Then
                    ' Kanäle FU6 (SX12) fehlt !
                    If Antwort = "" Or ELAN_HRSrv.WinREGSrv.RegLIsErrorAnswer(Antwort) = True Then
                        GeraeteKat(2).SpecialsTag += "FR6;"
                    End If
                End If

            End If

            ' Units arrive one per line and are read at mapped channel minus 1 by
            ' TViewAna.UpdateUnits.
            If GeraeteKat(3).Active = True Then
                With GeraeteKat(3)
                    If ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & "AnaUnit# *", Antwort, ELAN_HRSrv.ESrvDlgOptions.NoMsg, "", -29) = True Then

                        ReDim .AnaUnits(.MapMax - 1)
                        .AnaUnits = GWString.TGWString.TBlock.ToArray(Antwort)

                    End If
                End With
            End If

        End Sub

        ''' <summary>
        ''' Reads the "PanelShow" bit mask: 1 inputs, 2 relays, 4 analog, 8 LEDs, so 5 shows inputs
        ''' and analog; COM3_Scan is True when any bit is set. The category table is filled at fixed
        ''' slots, 1 inputs, 2 relays, 3 analog, 4 LEDs, which COM3GetMaps and MakeViewFromMaps
        ''' address directly.
        ''' </summary>
        Public Sub New()

            ShowEingang = CBool(modGWToolsSystem.Reg.ReadCU("Misc", "PanelShow", CStr(0)) And 1)
            ShowRelais = CBool(modGWToolsSystem.Reg.ReadCU("Misc", "PanelShow", CStr(0)) And 2)
            ShowAna = CBool(modGWToolsSystem.Reg.ReadCU("Misc", "PanelShow", CStr(0)) And 4)
            ShowLED = CBool(modGWToolsSystem.Reg.ReadCU("Misc", "PanelShow", CStr(0)) And 8)

            COM3_Scan = ShowEingang Or ShowRelais Or ShowAna Or ShowLED


            GeraeteKat(2) = New TGeraeteArten(ELAN_HRSrv.EEAKategorie.Ausgang, "RegRelMapMax#", "regrelmap#", "regrel##", "regrelfu##",
                                               GWLanguage.GWResString("ID_Ausgaenge"), "R ")
            GeraeteKat(1) = New TGeraeteArten(ELAN_HRSrv.EEAKategorie.Eingang, "RegInpMapMax#", "reginpmap#", "rege##", "regefuname##",
                                               GWLanguage.GWResString("ID_Eingaenge"), "E ")

            GeraeteKat(3) = New TGeraeteArten(ELAN_HRSrv.EEAKategorie.Analog, "anamapMax#", "anamap#", "ana##", "anafu##",
                                               GWLanguage.GWResString("ID_IOAna"), "A ")
            GeraeteKat(4) = New TGeraeteArten(ELAN_HRSrv.EEAKategorie.LED, "RegLEDMapMax#", "RegLEDMap#", "regled##", "regledfu##",
                                               GWLanguage.GWResString("ID_LEDs"), "L ")

            GeraeteKat(2).Active = ShowRelais
            GeraeteKat(1).Active = ShowEingang
            GeraeteKat(3).Active = ShowAna
            GeraeteKat(4).Active = ShowLED


        End Sub

    End Class

    ''' <summary>
    ''' Adds the views: COM3Views holds them in creation order, each appended at the form's right
    ''' edge. ReglStatusAll builds the poll command from them and COM3Update gives each view its own
    ''' answer line, so both rely on the same order.
    ''' </summary>
    Public Class TCOM3ViewManager : Inherits TCOM3Manager

        Friend COM3Views() As modViewMan.TViewBase
        ''' <summary>
        ''' True picks the map-based views in Scan, False the module-based ones.
        ''' </summary>
        Friend ZeigeNurMaps As Boolean = True

        ' The panel forms pass the device's type code; this manager reads the same categories for every type.
        Public Sub New(ByVal DevTypeCode As ETypeCodes)
        End Sub

        ''' <summary>
        ''' Number of views; 0 when none were built.
        ''' </summary>
        Public Function COM3ViewCount() As Integer
            If COM3Views Is Nothing Then
                Return 0
            Else
                Return COM3Views.Count
            End If
        End Function

        ''' <summary>
        ''' On the module path the views must exist before COM3GetFuNames, which matches names to
        ''' views by address.
        ''' </summary>
        Friend Sub Scan(ByRef ZielForm As System.Windows.Forms.Form, ByVal Station As TDevice)

            If ZeigeNurMaps = True Then
                COM3GetMaps(Station)
                MakeViewFromMaps(ZielForm, Station)

            Else
                COM3GetDevs(Station)
                MakeViewFromDevs(ZielForm)
                COM3GetFuNames(Station)

            End If

        End Sub

        ''' <summary>
        ''' Adds a view for each module UntertypErlaubt accepts, continuing after any existing
        ''' views; these views are set up without maps.
        ''' </summary>
        Friend Sub MakeViewFromDevs(ByRef ZielForm As System.Windows.Forms.Form)

            Dim current As TCOM3Device
            Dim channel As Integer
            Dim mapsExist As Boolean
            Dim Index As Integer

            If CountDevs > 0 Then

                mapsExist = False

                Index = 0
                channel = 0

                If Not COM3Views Is Nothing Then
                    Index = COM3Views.Count
                End If

                For Each current In COM3Devs

                    If UntertypErlaubt(current) = True Then

                        ReDim Preserve COM3Views(Index)
                        ZielForm.Width += COM3Views(Index).Width

                        With COM3Views(Index)
                            .Setup(current.Adresse, current.RegLCmd, current.RegLDescr, mapsExist, current.LED_Codierung,
                            current.Descr_Codierung, current.Kategorie)
                        End With
                        Index += 1
                    End If

                    channel += 1
                Next
            End If

        End Sub


        ''' <summary>
        ''' Hands the LED category's color codes to every LED view.
        ''' </summary>
        Public Sub UpdateLEDFuColors()

            Dim mitLEDFu As TGeraeteArten = Nothing
            Dim item As modViewMan.TViewBase

            For Each mitLEDFu In GeraeteKat
                If mitLEDFu IsNot Nothing AndAlso mitLEDFu.Kat = ELAN_HRSrv.EEAKategorie.LED Then
                    Exit For
                End If
            Next

            If mitLEDFu Is Nothing Then Exit Sub

            For Each item In COM3Views
                If item.Katogorie = ELAN_HRSrv.EEAKategorie.LED Then
                    item.UpdateColors(mitLEDFu.LEDColorCodes)
                End If
            Next

        End Sub

        ''' <summary>
        ''' Counts the map entries that point to device DevAdr.
        ''' </summary>
        Private Function ChannCountPerDevice(ByVal DevList As SortedDictionary(Of Integer, Integer), ByVal DevAdr As Integer) As Integer
            Dim Paar As KeyValuePair(Of Integer, Integer)
            Dim Anzahl As Integer = 0

            For Each Paar In DevList
                If Paar.Value = DevAdr Then
                    Anzahl += 1
                End If
            Next

            Return Anzahl
        End Function

        ''' <summary>
        ''' Appends the channels mapped to DevAdr from k(StartIndex) on, ascending because the map
        ''' is sorted. Example: maps {3→5, 7→2, 9→5}, device 5 and StartIndex 1 give k(1) = 3 and
        ''' k(2) = 9. Callers start from a one-slot array, so the upper bound equals the channel
        ''' count and 0 means none.
        ''' </summary>
        Private Sub KanaeleAddMaps(ByRef k() As Integer, ByVal maps As SortedDictionary(Of Integer, Integer), ByVal DevAdr As Integer,
                                          ByVal StartIndex As Integer)

            Dim Anzahl As Integer = 0
            Dim Paar As KeyValuePair(Of Integer, Integer)

            For Each Paar In maps
                If Paar.Value = DevAdr Then
                    ReDim Preserve k(StartIndex + Anzahl)
                    k(StartIndex + Anzahl) = Paar.Key
                    Anzahl += 1
                End If
            Next

        End Sub

        ''' <summary>
        ''' All LEDs of the view get the same single color.
        ''' </summary>
        Private Sub ViewNew(ByRef ZielForm As System.Windows.Forms.Form, ByVal Station As TDevice, ByRef Kat As TGeraeteArten,
                   ByVal LEDCount As Integer, ByVal LEDColor As System.Drawing.Color, ByVal KanalAufz As String, ByVal Kanaele() As Integer, ByVal Titel As String)

            Dim Farben()() As System.Drawing.Color = Nothing

            TViewLED.SetLEDColorArrayAllSame(Farben, LEDCount, New System.Drawing.Color() {LEDColor})
            ViewNewColArray(ZielForm, Station, Kat, LEDCount, Farben, KanalAufz, Kanaele, Titel)

        End Sub

        Private Sub ViewNewRegLCol(ByRef ZielForm As System.Windows.Forms.Form, ByVal Station As TDevice, ByRef Kat As TGeraeteArten,
           ByVal LEDCount As Integer, ByVal RegLColList() As Integer, ByVal KanalAufz As String, ByVal Kanaele() As Integer, ByVal Titel As String)

            ViewNewColArray2(ZielForm, Station, Kat, LEDCount, RegLColList, KanalAufz, Kanaele, Titel)

        End Sub

        ''' <summary>
        ''' Like ViewNewColArray, but passes RegL color codes for the LEDs instead of ready colors.
        ''' </summary>
        Private Sub ViewNewColArray2(ByRef ZielForm As System.Windows.Forms.Form, ByVal Station As TDevice, ByRef Kat As TGeraeteArten, ByVal LEDCount As Integer,
             ByVal RegLColList() As Integer, ByVal KanalAufz As String, ByVal Kanaele() As Integer, ByVal Titel As String)

            Dim Index As Integer

            Index = CInt(modGWToolsDiv.ArrayCount(COM3Views))
            ReDim Preserve COM3Views(Index)

            With Kat
                ' The view starts 10 pixels left of the current form width and the form then
                ' widens by the view's width, so views line up left to right in creation order.
                Dim LEDFarben()() As System.Drawing.Color = Nothing
                TViewLED.SetLEDColorArrayByChannel(LEDFarben, LEDCount, RegLColList, Kanaele)
                COM3Views(Index) = New TViewLED(ZielForm, Nothing, LEDCount, Kanaele, modMain.EAntwortCodierung.DelimSemikolon, LEDFarben, Titel,
                                       .Kuerzel, ZielForm.Width - 10, DESCR_WID_STD, 0, frmPanelBase.TVIEW_MODI.View16er, True, 32, Nothing)

                ZielForm.Width += COM3Views(Index).Width

                ' Device -1 and the category's state and description commands with the channel
                ' list appended, e.g. " 1..9" from CreateAufzMitStdMax; maps count as present when
                ' MapMax is above 0.
                COM3Views(Index).Setup(-1, .CmdState & KanalAufz, .CmdDescr & KanalAufz, (.MapMax > 0),
                    modMain.EAntwortCodierung.DelimSemikolon, modMain.EAntwortCodierung.DelimSemikolon, .Kat)
                COM3Views(Index).SpecialsTag = .SpecialsTag

            End With

        End Sub

        ''' <summary>
        ''' Builds an LED view from ready per-channel colors and sets it up like ViewNewColArray2.
        ''' </summary>
        Private Sub ViewNewColArray(ByRef ZielForm As System.Windows.Forms.Form, ByVal Station As TDevice, ByRef Kat As TGeraeteArten,
                   ByVal LEDCount As Integer, ByVal LEDFarben()() As System.Drawing.Color, ByVal KanalAufz As String, ByVal Kanaele() As Integer, ByVal Titel As String)

            Dim Index As Integer

            Index = CInt(modGWToolsDiv.ArrayCount(COM3Views))
            ReDim Preserve COM3Views(Index)

            With Kat
                COM3Views(Index) = New TViewLED(ZielForm, Nothing, LEDCount, Kanaele, modMain.EAntwortCodierung.DelimSemikolon,
                 LEDFarben, Titel, .Kuerzel, ZielForm.Width - 10, DESCR_WID_STD, 0, frmPanelBase.TVIEW_MODI.View16er, True, 32, Nothing)

                ZielForm.Width += COM3Views(Index).Width

                COM3Views(Index).Setup(-1, .CmdState & KanalAufz, .CmdDescr & KanalAufz, (.MapMax > 0),
                    modMain.EAntwortCodierung.DelimSemikolon, modMain.EAntwortCodierung.DelimSemikolon, .Kat)
                COM3Views(Index).SpecialsTag = .SpecialsTag

            End With

        End Sub

        ''' <summary>
        ''' Analog variant: a TViewAna with DESCR_WID_ANA descriptions, the same placement and
        ''' commands, then the category's units.
        ''' </summary>
        Private Sub ViewNewAna(ByRef ZielForm As System.Windows.Forms.Form, ByRef Kat As TGeraeteArten, ByVal ItemCount As Integer, ByVal KanalAufz As String,
                               ByVal Kanaele() As Integer, ByVal Titel As String)

            Dim Index As Integer


            Index = CInt(modGWToolsDiv.ArrayCount(COM3Views))
            ReDim Preserve COM3Views(Index)

            With Kat
                COM3Views(Index) = New TViewAna(ZielForm, Nothing, ItemCount, Kanaele, Titel, "", ZielForm.Width - 10, DESCR_WID_ANA, -1, True, 32)

                ZielForm.Width += COM3Views(Index).Width

                COM3Views(Index).Setup(-1, .CmdState & KanalAufz, .CmdDescr & KanalAufz, (.MapMax > 0),
                      modMain.EAntwortCodierung.DelimSemikolon, modMain.EAntwortCodierung.DelimSemikolon, .Kat)

                COM3Views(Index).UpdateUnits(.AnaUnits)

            End With

        End Sub


        ''' <summary>
        ''' Builds the views in a fixed order, relays, inputs, LEDs, analog, each only when its flag
        ''' is set. A category gets a view of its standard channels 1 to StdMax, plus one view per
        ''' mapped device holding that device's channel numbers.
        ''' </summary>
        Friend Sub MakeViewFromMaps(ByRef ZielForm As System.Windows.Forms.Form, ByVal Station As TDevice)

            Dim DIPExist As Boolean
            Dim ParamIndex As Integer
            Dim max As Integer
            Dim Kanäle() As Integer
            Dim AufzKanal As String

            If ShowRelais = True Then
                With GeraeteKat(2)
                    ' Kanäle is used from index 1, one entry per channel.
                    ReDim Kanäle(.StdMax)
                    modGWToolsDiv.ArrayFillInt(Kanäle, 1, 1)

                    max = .StdMax
                    ' Die "eigene" Rel2-Devadresse erhalten:
                    ParamIndex = -1

                    ' Nur existent, wenn es Maps gibt !
                    If .MapMax > 0 Then
                        ' When the internal Rel2 block is one of the mapped devices, its channels
                        ' are appended to the standard relay view instead of getting their own:
                        ' StdMax 9 and Rel2 channels 20 and 21 give one view of 11 relays.
                        If ExistRegRel2(Station, ParamIndex) = True Then
                            For Each i As Integer In .Geraete
                                If ParamIndex = i Then
                                    KanaeleAddMaps(Kanäle, .MapList, ParamIndex, (.StdMax + 1))
                                    max = Kanäle.GetUpperBound(0)

                                    Exit For ' Für höchstens 1 Rel2-Lokic:
                                End If
                            Next
                        End If
                    End If

                    If .MapMax = 0 Then
                        AufzKanal = CreateAufzMitStdMax(.StdMax)
                    Else
                        AufzKanal = " " & ArrayAssembleInt(Kanäle, "+", 1)
                    End If

                    ViewNew(ZielForm, Station, GeraeteKat(2), max, System.Drawing.Color.Red, AufzKanal,
                        Kanäle, .Titel)

                    ' Per-device views are built unless the only mapped device is the Rel2 block
                    ' merged above; the Rel2 address is removed from Geraete first so it is not
                    ' shown twice.
                    If (.MapMax > 0 AndAlso .Geraete.Count > 0) AndAlso (.Geraete.Count > 1 OrElse ParamIndex <> .Geraete(0)) Then
                        If ParamIndex > -1 Then .Geraete.Remove(ParamIndex)

                        For Each i As Integer In .Geraete
                            max = 0
                            ReDim Kanäle(0)
                            KanaeleAddMaps(Kanäle, .MapList, i, 1)
                            max = Kanäle.GetUpperBound(0)
                            AufzKanal = " " & ArrayAssembleInt(Kanäle, "+", 1)
                            If max > 0 Then ViewNew(ZielForm, Station, GeraeteKat(2), max, System.Drawing.Color.Red,
                                                   AufzKanal, Kanäle,
                                                   CStr(IIf(i = GENDEV_NOMAP, "", "BIN-D,  Adr " & i)))
                        Next
                    End If
                End With
            End If

            If ShowEingang = True Then

                DIPExist = ExistDIP(Station, ParamIndex)

                With GeraeteKat(1)
                    If DIPExist = True Then
                        'On jeder Fall DIP-Kanäle anzeigen:
                        max = ITEMS_MEHRSPALTIG
                        ' A DIP input card shows as two 16-channel views, 1..16 with the category
                        ' title and 17..32 titled with its address; the standard and mapped input
                        ' views below are then left out.
                        ReDim Kanäle(max)
                        modGWToolsDiv.ArrayFillInt(Kanäle, 1, 1)
                        AufzKanal = " 1..16"
                        ViewNew(ZielForm, Station, GeraeteKat(1), max, System.Drawing.Color.Green, AufzKanal,
                            Kanäle, .Titel)

                        max = ITEMS_MEHRSPALTIG
                        ReDim Kanäle(max)
                        modGWToolsDiv.ArrayFillInt(Kanäle, 1, 17)
                        AufzKanal = " 17..32"
                        ViewNew(ZielForm, Station, GeraeteKat(1), max, System.Drawing.Color.Green, AufzKanal,
                            Kanäle, "BIN-D, DIP, Adr " & ParamIndex)
                    End If


                    ' Without maps one standard view 1..StdMax; with maps a standard view only
                    ' when StdMax is above 0, then one view per mapped device.
                    If .MapMax = 0 Then
                        If DIPExist = False Then
                            ReDim Kanäle(.StdMax)
                            modGWToolsDiv.ArrayFillInt(Kanäle, 1, 1)
                            max = .StdMax

                            AufzKanal = CreateAufzMitStdMax(.StdMax)
                            ViewNew(ZielForm, Station, GeraeteKat(1), max, System.Drawing.Color.Green, AufzKanal,
                                   Kanäle, .Titel)
                        End If
                    Else

                        If DIPExist = False Then
                            max = .StdMax
                            If max > 0 Then
                                ReDim Kanäle(max)
                                modGWToolsDiv.ArrayFillInt(Kanäle, 1, 1)
                                AufzKanal = " 1.." & max
                                ViewNew(ZielForm, Station, GeraeteKat(1), max, System.Drawing.Color.Green, AufzKanal,
                                       Kanäle, .Titel)
                            End If

                            ' Karten multiplexed:
                            For Each i As Integer In .Geraete
                                max = 0
                                ReDim Kanäle(0)
                                KanaeleAddMaps(Kanäle, .MapList, i, 1)
                                max = Kanäle.GetUpperBound(0)
                                AufzKanal = " " & ArrayAssembleInt(Kanäle, "+", 1)
                                If max > 0 Then ViewNew(ZielForm, Station, GeraeteKat(1), max, System.Drawing.Color.Green,
                                                   AufzKanal, Kanäle,
                                                   CStr(IIf(i = GENDEV_NOMAP, "", "BIN-D,  Adr " & i)))
                            Next
                        End If
                    End If

                End With
            End If

            ' LEDs get views for mapped devices only, colored from the RegL codes.
            If ShowLED = True Then

                With GeraeteKat(4)
                    If .MapMax > 0 Then
                        For Each i As Integer In .Geraete
                            max = 0
                            ReDim Kanäle(0)
                            KanaeleAddMaps(Kanäle, .MapList, i, 1)
                            max = Kanäle.GetUpperBound(0)

                            AufzKanal = " " & ArrayAssembleInt(Kanäle, "+", 1)

                            If max > 0 Then ViewNewColArray2(ZielForm, Station, GeraeteKat(4), max, .LEDColorCodes,
                                   AufzKanal,
                                   Kanäle, "BIN-D,  Adr " & i & ", LED")

                        Next
                    End If
                End With
            End If


            ' A standard analog view when StdMax is above 0, then one "ANA-D" view per mapped
            ' device.
            If ShowAna = True Then

                With GeraeteKat(3)
                    ' Standard-Geräte...
                    max = .StdMax
                    ParamIndex = -1
                    If max > 0 Then
                        ReDim Kanäle(max)
                        modGWToolsDiv.ArrayFillInt(Kanäle, 1, 1)
                        AufzKanal = " 1.." & max
                        ViewNewAna(ZielForm, GeraeteKat(3), max, AufzKanal, Kanäle, GWLanguage.GWResString("id_ioana"))
                    End If

                    If .MapMax > 0 Then
                        ' AnaDevices...
                        For Each i As Integer In .Geraete
                            max = 0
                            ReDim Kanäle(0)
                            KanaeleAddMaps(Kanäle, .MapList, i, 1)
                            max = Kanäle.GetUpperBound(0)
                            If max > 0 Then
                                AufzKanal = " " & ArrayAssembleInt(Kanäle, "+", 1)
                                ' max sonst von standard-geräten festgelegt:
                                ViewNewAna(ZielForm, GeraeteKat(3), max, AufzKanal, Kanäle, "ANA-D, Adr " & i)
                            End If
                        Next
                    End If
                End With
            End If

        End Sub

        ''' <summary>
        ''' Channel-list text for a standard view: 12 gives " 1..12", anything below 1 gives " 1".
        ''' </summary>
        Private Function CreateAufzMitStdMax(ByVal StdMax As Integer) As String
            If StdMax < 1 Then
                Return " 1"
            Else
                Return " 1.." & StdMax
            End If
        End Function

        ''' <summary>
        ''' External input cards except Level 2 ones, external relay cards except 6-channel ones,
        ''' the internal relay block and LEDs get a view; every other card type, analog and ModBus
        ''' included, does not.
        ''' </summary>
        Private Function UntertypErlaubt(ByVal Karte As TCOM3Device) As Boolean

            If Karte.Erlaubt = False Then Return False

            If Karte.Kartentyp = ELAN_HRSrv.ECOM3Devices.Ein_Extern Then
                If Karte.Untertyp = "Level 2" Then
                    Return False
                Else
                    Return True
                End If
            ElseIf Karte.Kartentyp = ELAN_HRSrv.ECOM3Devices.Rel_Extern Then
                If Karte.ChannCount = 6 Then
                    Return False
                Else
                    Return True
                End If
            ElseIf Karte.Kartentyp = ELAN_HRSrv.ECOM3Devices.Rel_Intern Then
                Return True
            ElseIf Karte.Kartentyp = ELAN_HRSrv.ECOM3Devices.LED Then
                Return True
            Else
                Return False
            End If
        End Function

        Private Sub COM3GetFuNames(ByVal Station As TDevice)

            Dim Eingaenge As Integer
            Dim Ausgaenge As Integer
            Dim Analogs As Integer
            Dim i As Integer
            Dim Kat As ELAN_HRSrv.EEAKategorie
            Dim KatListe As New List(Of ELAN_HRSrv.EEAKategorie)(3)
            Dim cMapCmd As String = ""
            Dim cFUCmd As String = ""
            Dim AntwortGes As String = ""
            Dim Maps(64) As String
            Dim MindEinMapKanalGeschaltet As Boolean = False
            Dim KeInfo_Full_list As String = ""
            Dim device As Integer

            ' Feststellen welche Gerätearten am Panel vorhanden sind:
            For i = 0 To COM3ViewCount() - 1
                If COM3Devs(COM3Views(i).DeviceIndex).Kategorie = ELAN_HRSrv.EEAKategorie.Eingang Then Eingaenge += 1
                If COM3Devs(COM3Views(i).DeviceIndex).Kategorie = ELAN_HRSrv.EEAKategorie.Ausgang Then Ausgaenge += 1
                If COM3Devs(COM3Views(i).DeviceIndex).Kategorie = ELAN_HRSrv.EEAKategorie.Analog Then Analogs += 1
            Next

            If Eingaenge > 0 Then KatListe.Add(ELAN_HRSrv.EEAKategorie.Eingang)
            If Ausgaenge > 0 Then KatListe.Add(ELAN_HRSrv.EEAKategorie.Ausgang)
            If Analogs > 0 Then KatListe.Add(ELAN_HRSrv.EEAKategorie.Analog)

            ' ###### Module.......................
            For Each Kat In KatListe

                Select Case Kat
                    Case ELAN_HRSrv.EEAKategorie.Eingang
                        cMapCmd = "RegInpMap# *"
                        cFUCmd = "regEFuName# *"
                    Case ELAN_HRSrv.EEAKategorie.Ausgang
                        cMapCmd = "RegRelMap# *"
                        cFUCmd = "RegRELFu#% '%k=%n' *"

                    Case ELAN_HRSrv.EEAKategorie.Analog
                        cMapCmd = "AnaMap# *"
                        cFUCmd = "AnaFu# *"

                End Select

                If ELAN_HRSrv.WinREGSrv.ELANDialog(Station.Kenn & cMapCmd, AntwortGes, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29) = True Then

                    device = 1
                    Do While AntwortGes <> "" And device <= 64
                        Maps(device) = RegLSupp.TRegLSupp.MapFormat(Trim(GWString.TGWString.TBlock.ExtrLine(AntwortGes)))
                        device += 1
                    Loop

                End If

                MindEinMapKanalGeschaltet = False
                KeInfo_Full_list = ""
                For device = 1 To 64
                    If Not Maps(device) = "0" Then
                        MindEinMapKanalGeschaltet = True
                    End If
                Next

                ' Wenn mindestens 1 MapKanal mit KartenAdresse geschaltet, dann alle FUs holen:
                If MindEinMapKanalGeschaltet = True Then

                    If ELAN_HRSrv.WinREGSrv.ELANDialog(Station.Kenn & cFUCmd, AntwortGes, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29) = True Then
                        ' Of the three name commands only the relay one contains "REL" past its
                        ' first character, so only relay lists go through RelFuListComplete.
                        If cFUCmd.IndexOf("REL") > 0 Then
                            AntwortGes = RelFuListComplete(AntwortGes)
                        End If
                        KeInfo_Full_list = AntwortGes
                    End If

                    For device = 1 To 64

                        If Not Val(Maps(device)) = CDbl("0") Then

                            For i = 0 To COM3ViewCount() - 1
                                If COM3Views(i).Adresse = ToIntNull(GWString.TGWString.Copy2Delim(Maps(device), "."), 0) Then
                                    COM3Views(i).UpdateDescrs(GWString.TGWString.CopyLineAt(KeInfo_Full_list, device - 1),
                                                              CInt(GWString.TGWString.CopyFromDelim(Maps(device), ".")) - 1)
                                End If
                            Next
                        End If
                    Next
                End If

            Next

        End Sub

        ''' <summary>
        ''' Keeps the text after "=" of each line, one per line ending in CrLf; when the first
        ''' line's key is "3", "[up]" and "[down]" lines go in front. Example: "3=Tap" and "4=Fan"
        ''' become "[up]", "[down]", "Tap", "Fan".
        ''' </summary>
        Public Function RelFuListComplete(ByVal liste As String) As String
            Dim s() As String = Split(liste, vbCrLf)
            Dim i As Integer
            Dim Platzhalter As String = ""

            If GWString.TGWString.Copy2Delim(s(0), "=").Trim = "3" Then
                Platzhalter = "[up]" & vbCrLf & "[down]" & vbCrLf
            End If

            For i = 0 To s.GetUpperBound(0)
                Platzhalter += GWString.TGWString.CopyFromDelim(s(i), "=") & vbCrLf
            Next

            Return Platzhalter
        End Function

        ''' <summary>
        ''' Joins the views' state commands in view order, each with a leading ";": two views with
        ''' "a" and "b" give ";a;b", and no views give "".
        ''' </summary>
        Public Function ReglStatusAll() As String

            Dim ViewBase As modViewMan.TViewBase

            ReglStatusAll = ""

            If COM3Views Is Nothing Then
                Return ""
            Else
                For Each ViewBase In COM3Views
                    ReglStatusAll += ";" & ViewBase.RegLCommand
                Next
            End If
        End Function

        ''' <summary>
        ''' Same for the description commands, in the same order.
        ''' </summary>
        Public Function ReglDescrAll() As String

            Dim ViewBase As modViewMan.TViewBase

            ReglDescrAll = ""

            If COM3Views Is Nothing Then
                Return ""
            Else
                For Each ViewBase In COM3Views
                    ReglDescrAll += ";" & ViewBase.RegLDescr
                Next
            End If
        End Function


        ''' <summary>
        ''' Shortens RegL at its last ";" again and again until it fits MaxLen.
        ''' </summary>
        Private Sub CutRegl(ByRef RegL As String, ByVal MaxLen As Integer)
            Dim dEBUG As Boolean

            If RegL.Length > MaxLen Then
                dEBUG = False
                If dEBUG = True Then MsgBox("Zu lang !" & vbCrLf & RegL)
                Do While RegL.Length > MaxLen
                    RegL = GWString.TGWString.Mid(RegL, 0, CInt(GWString.TGWString.SearchFromRight(RegL, ";", -1)), -1)
                Loop
                dEBUG = False
                If dEBUG = True Then MsgBox("nach Cut:" & vbCrLf & RegL)
            End If
        End Sub

        ''' <summary>
        ''' Takes one line of Antwort per view, in view order, so the lines must follow the command
        ''' order of ReglStatusAll. With maps, AntwortMod2Map first fits the line to the view's
        ''' mapped channels. Returns False when there are no views.
        ''' </summary>
        Public Function COM3Update(ByVal Antwort As String) As Boolean

            Dim New_Antwort As String
            Dim View As modViewMan.TViewBase

            If COM3ViewCount() < 1 Then Return False

            For Each View In COM3Views
                New_Antwort = GWString.TGWString.TBlock.ExtrLine(Antwort)

                ' Wenn in der TOKEN-Liste "0"en an "nicht fertig angelegte" MAP-Stellen geliefert
                ' werden, diese wegfiltern:
                If ZeigeNurMaps = True Then
                    New_Antwort = View.AntwortMod2Map(New_Antwort)
                End If

                View.UpdateView(New_Antwort)
            Next

        End Function

        ''' <summary>
        ''' One line of Antwort per view, in view order.
        ''' </summary>
        Public Function COM3UpdateDescr(Antwort As String, ByVal Art As ELAN_HRSrv.EEAKategorie) As Boolean

            Dim New_Antwort As String
            Dim View As modViewMan.TViewBase

            If COM3ViewCount() < 1 Then Return False

            ' Antwort auf REGLFUxx-Dialo durch Filterung der π's in Blöcke schneiden:
            For Each View In COM3Views
                New_Antwort = GWString.TGWString.TBlock.ExtrLine(Antwort)
                View.UpdateDescrs(New_Antwort)
            Next

        End Function

        ''' <summary>
        ''' Reads the description of one channel of a category; an empty string when the request
        ''' fails.
        ''' </summary>
        Private Function GetFu(ByVal Device As TDevice, ByVal Kat As ELAN_HRSrv.EEAKategorie, ByVal kanal As Integer) As String

            Dim DescrCmd As String
            Dim Antw As String
            Dim RetVal As String

            DescrCmd = ""
            Antw = ""
            RetVal = ""

            Select Case Kat

                Case ELAN_HRSrv.EEAKategorie.Eingang
                    DescrCmd = "regefu#"

                Case ELAN_HRSrv.EEAKategorie.Ausgang
                    DescrCmd = "regrelfu#"

                Case ELAN_HRSrv.EEAKategorie.Analog
                    DescrCmd = "anafu#"

            End Select

            DescrCmd = DescrCmd & " " & kanal

            If ELAN_HRSrv.WinREGSrv.ELANDialog(Device.Kenn & DescrCmd, Antw, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29) Then
                RetVal = Antw
            End If

            Return RetVal

        End Function

        ''' <summary>
        ''' The base constructor reads the show flags and fills the category table.
        ''' </summary>
        Friend Sub New()
            MyBase.New()
        End Sub

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Unbenutzt: !!!
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        Private Function zzGetMapMax(ByVal Art As ELAN_HRSrv.EEAKategorie, ByRef MappedChannels As Boolean, ByVal Station As TDevice) As Integer

            ' Der Aufruf geschieht vor dem Devices- oder dem Maps-Happening !

            Dim Antwort As String = ""
            Dim CmdMapMax As String
            Dim CmdState As String
            Dim ChannelCount As Integer = 0

            Select Case Art
                Case ELAN_HRSrv.EEAKategorie.Eingang
                    CmdMapMax = "RegInpMapMax"
                    CmdState = "rege## *"

                Case ELAN_HRSrv.EEAKategorie.Ausgang
                    CmdMapMax = "RegRelMapMax#"
                    CmdState = "regrel## *"

                Case ELAN_HRSrv.EEAKategorie.Analog
                    CmdMapMax = "anamapMax"
                    CmdState = "ana## *"

            End Select

            MappedChannels = False

            ' Nur mit ModID-Abfrage feststellen ob Baugruppen vorhnden, da ansonst
            ' regel## negativ beantwortet würde ohne gesteckte module:
            If ELAN_HRSrv.WinREGSrv.ELANDialog(Station.Kenn & CmdMapMax, Antwort, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29) = True Then
                ChannelCount = CInt(Val(Antwort))
                MappedChannels = (ChannelCount <> 0)
            Else
                Return -1
            End If

            If ChannelCount = 0 Then
                ' Falls nichts gemappt, trotzdem normale Kanalanzahl holen:
                If ELAN_HRSrv.WinREGSrv.ELANDialog(Station.Kenn & CmdState, Antwort, ELAN_HRSrv.ESrvDlgOptions.OK_NoMsg, "", -29) = True Then
                    ChannelCount = Antwort.Split(CChar(";")).Count
                Else
                    Return -1
                End If
            End If

            zzGetMapMax = ChannelCount
        End Function


    End Class    ' TCOM3ViewManager

    ''' <summary>
    ''' Column view of LEDs, one TLED per channel beside its description label, with states decoded
    ''' by CodierungStatus and colors set from RegL codes.
    ''' </summary>
    Public Class TViewLED : Inherits modViewMan.TViewBase

        Protected LEDs() As modViewMan.TLED

        Public Sub New(ByVal ZielForm As System.Windows.Forms.Form, ByRef ZielPanel As Object,
           ByVal ItemCount As Integer, ByVal Channels() As Integer,
                       LED_Codierung As modMain.EAntwortCodierung,
           ByVal LEDFarben()() As System.Drawing.Color, ByVal Titel As String, ByVal BaseText As String, ByVal x_Karte As Integer, ByVal DescrWidth As Integer, ByVal DevIndex As Integer,
           ByVal Darstellung As frmPanelBase.TVIEW_MODI, ByVal HeightFixed16 As Boolean, Optional ByVal y As Integer = 32,
           Optional ByVal LEDBilder() As System.Drawing.Image = Nothing
           )

            MyBase.New(ZielForm, ZielPanel, ItemCount, Channels, Titel,
                       BaseText, DescrWidth, x_Karte, DevIndex, Darstellung, HeightFixed16, y, LEDBilder)

            Dim channel As Integer
            Dim sp As Integer
            Dim zu As Integer


            CodierungStatus = LED_Codierung

            ' LEDs gets ItemCount + 1 slots; 0 to ItemCount − 1 are filled.
            ReDim LEDs(ItemCount)

            For channel = 0 To ItemCount - 1
                sp = channel \ ItemsProSpalte
                zu = channel Mod ItemsProSpalte

                ' LEDFarben needs an entry per channel; SetLEDColorArrayAllSame supplies LEDCount
                ' + 1. Each LED is ValueWidth() pixels square, right of the description, with the
                ' same column and row spacing as the analog view.
                LEDs(channel) = New modViewMan.TLED(Frame, LEDFarben(channel), 5 + DescrWidth + sp * Breite, 10 + zu * DeltaY, ValueWidth(), ValueWidth())
                LEDs(channel).BringToFront()

            Next

        End Sub

        Public Sub New(ByVal ZielForm As System.Windows.Forms.Form, ByVal ZielPanel As Object,
             ByVal ItemCount As Integer, ByVal Channels() As Integer,
              ByVal LEDFarben()() As System.Drawing.Color, ByVal BaseText As String, ByVal Darstellung As frmPanelBase.TVIEW_MODI, ByVal x_Karte As Integer, ByVal y As Integer)

            ' Defaults for this overload: star coding, no title, 80-pixel descriptions, device
            ' index 0, free height.
            Me.New(ZielForm, ZielPanel, ItemCount, Channels, modMain.EAntwortCodierung.GWSterne,
                   LEDFarben, "", BaseText, x_Karte, 80, 0, Darstellung, HeightFixed16:=False, y:=y)


        End Sub

        ''' <summary>
        ''' Every entry refers to the same color array, entries 0 to LEDCount.
        ''' </summary>
        Public Shared Sub SetLEDColorArrayAllSame(ByRef ColorArray()() As System.Drawing.Color, ByVal LEDCount As Integer, ByVal LEDColors() As System.Drawing.Color)
            Dim i As Integer

            ReDim ColorArray(LEDCount)
            For i = 0 To LEDCount
                ColorArray(i) = LEDColors
            Next

        End Sub

        ''' <summary>
        ''' Builds one color per LED from the RegL code of its mapped channel: with Kanaele(1) = 4
        ''' and code 2 at index 3, LED 0 is green.
        ''' </summary>
        Public Shared Sub SetLEDColorArrayByChannel(ByRef ColorArray()() As System.Drawing.Color, ByVal LEDCount As Integer,
                 ByVal LEDColorsRegL() As Integer, ByVal Kanaele() As Integer)
            Dim i As Integer

            ReDim ColorArray(LEDCount - 1)

            For i = 0 To LEDCount - 1

                ColorArray(i) = New System.Drawing.Color() {ColorByRegLedCol(LEDColorsRegL(Kanaele(i + 1) - 1))}

            Next
        End Sub


        Public Overrides Function ValueWidth() As Integer
            Return 20
        End Function

        Public Overrides Sub Setup(ByVal DevAdr As Integer, ByVal RegL As String, ByVal CmdDescr As String,
                                   ByVal MapsExist As Boolean, ByVal CodierungSt As modMain.EAntwortCodierung,
                                   ByVal CodierungDe As modMain.EAntwortCodierung, ByVal DevKat As ELAN_HRSrv.EEAKategorie)

            Adresse = DevAdr
            RegLCommand_ = RegL
            REGLDescr_Intern = CmdDescr

            Katogorie = DevKat
            CodierungStatus = CodierungSt
            CodierungDescr = CodierungDe

            HasMaps = MapsExist

        End Sub


        ''' <summary>
        ''' How the state answer is read depends on CodierungStatus: a bit field, a semicolon list,
        ''' or one character per channel where "*" is on, "1" to "3" are states and anything else
        ''' state 0, so "*1 " gives on, state 1 and state 0.
        ''' </summary>
        Public Overrides Sub UpdateView(ByVal LEDFeld As String)

            Dim Nibble As String
            Dim channel As Integer

            Select Case CodierungStatus
                Case modMain.EAntwortCodierung.Bitfeld
                    UpdateViewBitFeld(ToIntNull(LEDFeld, 0))

                Case modMain.EAntwortCodierung.DelimSemikolon
                    UpdateViewDelimList(LEDFeld, ";")

                Case modMain.EAntwortCodierung.GWSterne
                    For channel = 0 To ItemCount - 1
                        Nibble = GWString.TGWString.GetCharAt(LEDFeld, channel)
                        If Nibble = "*" Then
                            LEDs(channel).StateOn = True
                        ElseIf Nibble = "1" Then
                            LEDs(channel).State = 1
                        ElseIf Nibble = "2" Then
                            LEDs(channel).State = 2
                        ElseIf Nibble = "3" Then
                            LEDs(channel).State = 3
                        Else
                            LEDs(channel).State = 0
                        End If
                    Next

            End Select
        End Sub

        Public Sub UpdateViewBitFeld(ByVal BitMuster As Integer)

            Dim channel As Integer

            For channel = 0 To ItemCount - 1
                LEDs(channel).StateOn = CBool(BitMuster And GWMath.Pot2(channel))
            Next

        End Sub

        ''' <summary>
        ''' A token that is missing or reads as 0 turns the LED off: "0;3;1" gives off, on, on.
        ''' </summary>
        Public Sub UpdateViewDelimList(ByVal DelimList As String, ByVal delim As String)

            Dim channel As Integer

            For channel = 0 To ItemCount - 1
                LEDs(channel).StateOn = Not (0 = ToIntNull(GWString.TGWString.TToken.GetAtNr(DelimList, delim, channel), 0))
            Next

        End Sub


        ''' <summary>
        ''' Each LED takes the code of its mapped channel: with Channels_(1) = 13 the code at index
        ''' 12 is used, and code 33 gives red on and green off.
        ''' </summary>
        Public Overrides Sub UpdateColors(ByVal RegLFarbCodes() As Integer)

            Dim Channel As Integer
            Dim ColorOn As ELAN_HRSrv.ERegLColor
            Dim ColorOff As ELAN_HRSrv.ERegLColor

            For Channel = 0 To ItemCount - 1
                ColorNdxByRegL(RegLFarbCodes(Channels_(Channel + 1) - 1), ColorOn, ColorOff)
                LEDs(Channel).UpdateColors(CInt(ColorOn), CInt(ColorOff))
            Next


        End Sub

        ''' <summary>
        ''' For relay views the special flags add placeholder descriptions: "FR12" prepends "[Up]"
        ''' and "[Down]" when the view's command starts at channel 1, and "FR6" appends
        ''' "[Hand/Auto]".
        ''' </summary>
        Public Overrides Sub UpdateDescrs(REGLAntwort As String)

            Dim channel As Integer

            If Katogorie = ELAN_HRSrv.EEAKategorie.Ausgang Then
                If Not GWString.TGWString.IndexOf(SpecialsTag, "FR12", 0, True) < 0 Then
                    If RegLCommand_.Contains("1..") Or RegLCommand_.Contains(" 1+") Then
                        REGLAntwort = "[Up];[Down];" & REGLAntwort
                    End If
                End If

                If GWString.TGWString.IndexOf(SpecialsTag, "FR6", 0, True) >= 0 Then
                    REGLAntwort = REGLAntwort & ";[Hand/Auto]"
                End If

            End If

            ' Each description is cut out by CodierungDescr, as a semicolon token or as the next
            ' line.
            For channel = 0 To ItemCount - 1
                If CodierungDescr = modMain.EAntwortCodierung.DelimSemikolon Then
                    UpdateDescrs(RegLSupp.TRegLSupp.HRL_GetText(GWString.TGWString.TToken.GetAtNr(REGLAntwort, ";", channel)), channel)
                Else
                    UpdateDescrs(RegLSupp.TRegLSupp.HRL_GetText(GWString.TGWString.TBlock.ExtrLine(REGLAntwort)), channel)
                End If
            Next

        End Sub
        ''' <summary>
        ''' Indices beyond the channels are ignored, and with maps each description gets its mapped
        ''' channel number in brackets.
        ''' </summary>
        Public Overrides Sub UpdateDescrs(REGLAntwort As String, ByVal Kanal As Integer)

            If Kanal >= Me.ItemCount Then Exit Sub

            REGLAntwort = RegLSupp.TRegLSupp.HRL_GetText(REGLAntwort)
            If HasMaps = True Then REGLAntwort = "(" & Channels_(Kanal + 1) & ") " & REGLAntwort
            Frame.Controls.Item("txtLED" & Kanal).Text = REGLAntwort

        End Sub

        ''' <summary>
        ''' LED views have no units.
        ''' </summary>
        Public Overrides Sub UpdateUnits(ByVal Units() As String)
        End Sub

    End Class


    Public Class TxxxGWCollection
        ' PROVISORISCHE KLASSE, BIS GWToolsClasses.dll kommt:

        Public Function ItemByKey(ByVal ColValue As Object, Optional ByVal ColNr As Integer = 0) As Object

            ItemByKey = ""

        End Function

        Public Sub Sort(Optional ByVal ColNr As Integer = 0, Optional ByVal Aufsteigend As Boolean = True)
            ' Platzhalter
        End Sub
        Public Sub Add(ByVal ParamArray Fields2Add() As String)
            ' Platzhalter
        End Sub

    End Class

    ''' <summary>
    ''' How a view splits a state or description answer: an integer bit field, one character per
    ''' channel, a semicolon list, or one CrLf line per channel.
    ''' </summary>
    Public Enum EAntwortCodierung
        Bitfeld = 0
        GWSterne = 1
        DelimSemikolon = 2
        CrLf = 3
    End Enum

    ''' <summary>
    ''' Result of DDTextType, chosen by the first character of a dump.
    ''' </summary>
    Public Enum EDDArt
        DD_Grafik = 0
        DD_GRafik_DP = 1
        DD_Text = 2
        DD_Fehler = 3
    End Enum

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

End Module
