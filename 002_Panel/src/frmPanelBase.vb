' Base form for a device panel that polls one device through ELAN_HRSrv.WinREGSrv on a timer. Each
' tmrZentral tick switches the timer off and runs TimerDialogAsync. Depending on Mode, that step
' either sends the next query (SendeDispatcher, then SendAbfrage, then ELANSend, which sets Mode
' to Poll) or collects the answer and passes it to the overridable UpdatePanel through the shared
' Antwort and AntwortArt fields. Keystrokes, relay toggles and extra commands are buffered as
' strings and ride along with the next ordinary query, while long COM3 commands are sent in chunks
' over several ticks and their answers joined. The form also saves each control's design geometry
' in its Tag, rescales from it on resize, and publishes a command line that describes its current
' view.
Imports Microsoft.VisualBasic
Imports GWString
Imports GWLanguage

Public Class frmPanelBase
    Public arsch As Object

    ''' <summary>
    ''' Milliseconds between ticks; TimerStart always reapplies this, overriding any SetTimer value.
    ''' </summary>
    Private Const TIMER_INTERVAL As Integer = 100

    Private Const eins As ULong = &H7FFFFFFFFFFFF800UL
    Private Const zwei As ULong = &HFFFFFFFFFFFFF800UL

    ''' <summary>
    ''' States of the poll cycle that TimerDialogAsync branches on: Bereit may send, Poll waits for
    ''' the answer to the last send, Problem reports a failure, and AntwortLiegtAn only drains a
    ''' pending answer.
    ''' </summary>
    Private Enum EModi As Integer
        Unbekannt = 0
        Problem = 1
        Poll = 2
        AntwortLiegtAn = 3
        Bereit = 4
    End Enum
    ''' <summary>
    ''' Last ordinary query string composed by SendAbfrage; chunked COM3 and device queries do not
    ''' update it.
    ''' </summary>
    Private AktuellerSendeBefehl As String
    Public Enum TVIEW_MODI
        ViewWideY
        View16er
        View2Spalten
    End Enum

    Friend WithEvents MainDisplay As New TPanelDisplay
    Friend MainDisplayLeft As Integer = 106
    Friend IconBar As TIconBar

    ''' <summary>
    ''' When True, SendeHandAuto sends "befehl=1" or "befehl=0" as an extra command instead of
    ''' queuing the key a or h.
    ''' </summary>
    Friend HandAutoNurRemote As Boolean = False

    Public Const Y_STD As Long = 64

    ''' <summary>
    ''' Kind of query the current answer belongs to, or Dlg_Problem when none arrived; UpdatePanel
    ''' reads it together with Antwort.
    ''' </summary>
    Friend AntwortArt As ERegL_Dialoge
    Friend Antwort As String
    Friend Loaded As Boolean = False

    ''' <summary>
    ''' Send buffers filled by SendeTaste, RelaisToggle and SendeBefehl; the general branch of
    ''' SendAbfrage puts them into the next query and then empties them.
    ''' </summary>
    Friend TastaturChars As String
    Friend RelaisToggles As String
    Friend ZusatzBefehl As String

    ''' <summary>
    ''' DevCurr is the device being polled. DevNext carries a requested device; TypeCode None there
    ''' means no change was requested.
    ''' </summary>
    Friend DevCurr As New TDevice
    Friend DevNext As New TDevice

    ''' <summary>
    ''' Maps each query kind to its command text. DoDialog adds every kind SendAbfrage indexes, so
    ''' lookups find a key; empty text makes SendAbfrageOrDD send the display query instead.
    ''' </summary>
    Friend AbfrageBefehle As New Generic.Dictionary(Of Integer, String)

    Friend LEDsGlob As String

    ''' <summary>
    ''' Progress of one command too long to send at once: the chunks, the index of the chunk last
    ''' sent (-1 before the first), the answers gathered so far, and whether splitting applies.
    ''' </summary>
    Private Structure TCmdSplit
        Dim COM3_Cmds() As String
        Dim Antwort As String
        Dim CurrentIndex As Integer
        Dim Aktiv As Boolean
    End Structure

    Friend BaseMerkmalTM As Boolean = False
    Friend BaseViewParams As TViewParams
    Private COM3DescrCmds As TCmdSplit
    Private COM3StatusCmds As TCmdSplit

    ''' <summary>
    ''' Created per device type in DoDialog; its COM3ViewCount decides whether COM3 queries are sent
    ''' at all.
    ''' </summary>
    Friend COM3ViewManager As TCOM3ViewManager
    Dim Mode As Integer
    Dim SendeStop As Boolean
    Protected Const LED_Std_Anzahl As Integer = 0

    Public Sub New()
        MyBase.New()

        'Das Designer Windows Form unterstützt diesen Aufruf.
        InitializeComponent()

        ' Both splitters start inactive with index -1, so the first CmdSplit_Senden sends chunk 0.
        COM3DescrCmds.Aktiv = False
        COM3DescrCmds.CurrentIndex = -1
        COM3DescrCmds.Antwort = ""

        COM3StatusCmds.Aktiv = False
        COM3StatusCmds.CurrentIndex = -1
        COM3StatusCmds.Antwort = ""
    End Sub

    ''' <summary>
    ''' Prepares the form for Device: stores the view parameters and device, places the window,
    ''' builds the query table and publishes the command line. It leaves Mode at Bereit with
    ''' SendeStop False, ready for TimerStart.
    ''' </summary>
    Friend Overridable Function DoDialog(ByRef Device As TDevice, ByRef BaseViewParams As TViewParams) As Boolean
        Me.BaseViewParams = BaseViewParams
        LogFile.WriteLine("Start DoDialog frmBase", False)
        Me.DevCurr = Device

        Me.COM3ViewManager = New TCOM3ViewManager(Device.TypeCode)


        Me.StartPosition = FormStartPosition.Manual

        ' With this constant False, the title comes from PanelTitle; the log marker is appended
        ' when logging is active.
        Const PublicGeheim As Boolean = False

        If PublicGeheim Then Me.Text = "----------- ENTWICKLUNGS  VERSION --------------    " & Device.KennName Else Me.Text() = PanelTitle(Device)
        If LogFile.Active Then Me.Text &= "  " & GWResString("id_logactive")

        Me.Left = BaseViewParams.x
        Me.Top = BaseViewParams.y

        ' Routes key events to the form first, so BaseKeyPress and BaseKeySetStd see keys even
        ' when a child control has focus.
        Me.KeyPreview = True

        ' Clearing first matters because Dictionary.Add throws on a duplicate key if DoDialog runs
        ' again.
        AbfrageBefehle.Clear()
        AbfrageBefehle.Add(CInt(ERegL_Dialoge.Dlg_EFu), "dd_.")
        AbfrageBefehle.Add(CInt(ERegL_Dialoge.Dlg_RelFu), "dirn_")
        AbfrageBefehle.Add(CInt(ERegL_Dialoge.Dlg_DD), "dd-")

        ' These kinds start with no command text; SetCmdSpecial can fill them later, and until
        ' then SendAbfrageOrDD falls back to the display query.
        AbfrageBefehle.Add(ERegL_Dialoge.Dlg_LEDFu, "")
        AbfrageBefehle.Add(ERegL_Dialoge.Dlg_Userdefined, "")
        AbfrageBefehle.Add(ERegL_Dialoge.Dlg_UserdefFast, "")
        AbfrageBefehle.Add(ERegL_Dialoge.Dlg_Schoner, "")
        AbfrageBefehle.Add(ERegL_Dialoge.Dlg_BasWert, "")

        AbfrageBefehle.Add(ERegL_Dialoge.Dlg_COM3, "")
        AbfrageBefehle.Add(ERegL_Dialoge.Dlg_COM3Descr, "")
        AbfrageBefehle.Add(ERegL_Dialoge.Dlg_Device, "")
        AbfrageBefehle.Add(ERegL_Dialoge.Dlg_BasAnzeige, "")

        ELAN_HRSrv.WinREGSrv.NotifyApp(CmdLineCreate, -29)

        Me.BaseMerkmalTM = False
        Me.Mode = EModi.Bereit
        Me.SendeStop = False

        LogFile.WriteLine("Ende DoDialog frmBase", False)
        Return True
    End Function

    ''' <summary>
    ''' Stores the command for a query kind, adding or overwriting the entry; for the two COM3 kinds
    ''' it also prepares chunking, so the text must be final before those queries go out.
    ''' </summary>
    Public Sub SetCmdSpecial(ByVal art As Integer, ByVal cmd As String)
        Me.AbfrageBefehle(art) = cmd
        Select Case art

            Case CInt(ERegL_Dialoge.Dlg_COM3Descr)

                Call CmdSplit_Set(Me.COM3DescrCmds, cmd)

            Case CInt(ERegL_Dialoge.Dlg_COM3)
                Call CmdSplit_Set(Me.COM3StatusCmds, cmd)

        End Select

    End Sub
    ''' <summary>
    ''' Hook the timer calls after an answer is in Antwort and AntwortArt; derived panels override
    ''' it to show the data.
    ''' </summary>
    Friend Overridable Sub UpdatePanel()
        If False Then MsgBox("Hallo Alter, Basis")
    End Sub

    Friend Overridable Sub IconBarShow(Optional ByVal state As Boolean? = Nothing)


    End Sub
    Friend Sub RegWriteDevice()

    End Sub

    ''' <summary>
    ''' Stops polling and lets the user pick a device. It returns True only when a different device
    ''' was chosen, after rereading the view parameters for it; in every other case polling resumes.
    ''' </summary>
    Friend Function ChangeDevice() As Boolean

        Dim DeviceOrig As TDevice = DevCurr
        Dim first As Boolean = False

        ' Reset first so a cancelled dialog leaves no stale device request behind.
        DevNext.TypeCode = ETypeCodes.None
        Me.TimerStopAndFlush()
        LogFile.WriteLine("ChangeDevice nach TimerStop", False)


        first = False
        If frmSelectDev.DoDialog(DevNext, ELAN_HRSrv.WinREGSrv.ConnGetCurr(-29), first, -29, 3000, Me.Left, Me.Top) Then

            ' Choosing the same device counts as no change: TypeCode is cleared and the result
            ' stays False.
            If DevNext.IsEqual(DeviceOrig) Then
                DevNext.TypeCode = ETypeCodes.None
            Else
                BaseViewParams.x = Me.Left
                BaseViewParams.y = Me.Top

                'Beim Device wechsel Parameter neu einlesen
                Call RegReadView(BaseViewParams)
                ChangeDevice = True

            End If
            DevNext.Conn = ELAN_HRSrv.WinREGSrv.ConnGetCurr(-29)

            ' On the first selection, the Translate flag is set from the registry value
            ' Misc/Translate, where any nonzero number becomes 1.
            If first Then ELAN_HRSrv.WinREGSrv.Translate(-29) = IIf(ToIntNull(Reg.ReadCU("Misc", "Translate", "0"), 0) = 0, 0, 1)

        End If

        ' The implicit result is False unless set above, so the timer resumes whenever the panel
        ' keeps its device.
        If Not ChangeDevice Then TimerStart()
    End Function

    ''' <summary>
    ''' A command of 128 or more characters is split at ";" into pieces of at most 127 characters.
    ''' Each piece is trimmed and given a leading ";" if missing, so DevCurr.Kenn plus the piece
    ''' forms a complete command. Up to 127 characters the splitter stays inactive and the whole
    ''' command goes in one send.
    ''' </summary>
    Private Sub CmdSplit_Set(ByRef CmdSplit As TCmdSplit, ByVal cmd As String)
        If cmd.Length > 127 Then

            CmdSplit.Aktiv = True
            CmdSplit.CurrentIndex = -1
            CmdSplit.Antwort = ""

            Dim COM3_Cmds() As String
            COM3_Cmds = TGWString.TToken.Split2MaxLen(cmd, ";", 128 - 1)  'Immer ein Zeichen mehr verbrauchen um das ";" davor zu setzen

            ReDim Preserve CmdSplit.COM3_Cmds(COM3_Cmds.GetUpperBound(0))
            CmdSplit.COM3_Cmds = COM3_Cmds

            For i As Integer = 0 To COM3_Cmds.GetUpperBound(0)
                CmdSplit.COM3_Cmds(i) = CmdSplit.COM3_Cmds(i).Trim()
                If TGWString.Mid(CmdSplit.COM3_Cmds(i), 0, 1, -1) <> ";" Then
                    CmdSplit.COM3_Cmds(i) = ";" & CmdSplit.COM3_Cmds(i)
                End If

            Next i

        Else
            CmdSplit.Aktiv = False
        End If
    End Sub

    ''' <summary>
    ''' Appends one chunk answer plus CRLF to the buffer. It returns True while chunks remain, which
    ''' tells the caller to skip UpdatePanel. After the last chunk it replaces Antwort with all
    ''' answers joined and resets the index to -1; with 3 chunks, indexes 0 and 1 return True and
    ''' index 2 returns three lines. When inactive it returns the default False, so the answer is
    ''' parsed unchanged.
    ''' </summary>
    Private Function CmdSplit_Empfangen(ByRef SplitCmd As TCmdSplit, ByRef Antwort As String) As Boolean
        If SplitCmd.Aktiv Then
            SplitCmd.Antwort = SplitCmd.Antwort & Antwort & vbCrLf
            If SplitCmd.CurrentIndex >= SplitCmd.COM3_Cmds.GetUpperBound(0) Then
                Antwort = SplitCmd.Antwort
                SplitCmd.Antwort = ""
                SplitCmd.CurrentIndex = -1

                Return False
            Else
                Return True 'Es geht weiter
            End If
        Else


        End If
    End Function

    ''' <summary>
    ''' The timer is disabled so no tick can start while the server calls run. TimerDialogAsync
    ''' turns it back on at its end unless sending was stopped.
    ''' </summary>
    Private Sub tmrZentral_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrZentral.Tick
        Me.tmrZentral.Enabled = False
        Me.TimerDialogAsync()
    End Sub

    ''' <summary>
    ''' Runs one step of the poll cycle per tick, chosen by Mode, and re-arms the timer at the end
    ''' unless sending was stopped.
    ''' </summary>
    Private Sub TimerDialogAsync()


        Dim first As Boolean = False
        Dim ParseAntwort As Boolean = True

        If Me.Mode = EModi.Bereit Then
            ' Event check
            If ELAN_HRSrv.WinREGSrv.TerminateApps Then
                ' TimerStopAndFlush sets SendeStop, so the SendeDispatcher call below returns at
                ' once and the timer stays off.
                Me.TimerStopAndFlush()
                Me.DevNext.TypeCode = ETypeCodes.None  'DevNext wird zurückgesetzt
                Me.Hide()
            End If
            LogFile.WriteLine("Timer, Status: bereit", False)
            Me.SendeDispatcher()

        ElseIf Me.Mode = EModi.Poll Then
            LogFile.WriteLine("Timer, Poll", False)

            ' Whether an answer is available; when it is not and first comes back True, the cycle
            ' is reported as a problem and reset.
            If ELAN_HRSrv.WinREGSrv.ELANAnswer(Antwort, first, -29) Then

                LogFile.WriteLine("Timer, Antwort : " & Antwort, False)

                If TGWString.IndexOf(Antwort, "31:up;32:do", 0, False) > -1 Then

                    Antwort = Antwort
                End If

                ' Set back to Bereit before parsing, so the next tick sends again whatever
                ' UpdatePanel does.
                Me.Mode = EModi.Bereit
                ' Intermediate answers to a chunked COM3 command are only collected; UpdatePanel
                ' sees just the joined answer after the last chunk.
                If Me.AntwortArt = ERegL_Dialoge.Dlg_COM3Descr Or Me.AntwortArt = ERegL_Dialoge.Dlg_COM3 Then
                    If Me.AntwortArt = ERegL_Dialoge.Dlg_COM3Descr Then
                        If CmdSplit_Empfangen(COM3DescrCmds, Antwort) Then ParseAntwort = False

                    ElseIf Me.AntwortArt = ERegL_Dialoge.Dlg_COM3 Then
                        If CmdSplit_Empfangen(COM3StatusCmds, Antwort) Then ParseAntwort = False

                    End If
                End If

                ' Error answers are blanked, so UpdatePanel gets an empty Antwort with AntwortArt
                ' still set.
                If ELAN_HRSrv.WinREGSrv.RegLIsErrorAnswer(Antwort) Then Antwort = ""
                If ParseAntwort Then
                    Me.UpdatePanel()
                End If

            Else

                If first Then

                    AntwortArt = ERegL_Dialoge.Dlg_Problem
                    UpdatePanel()
                    BereitNachProblem()
                End If

            End If
        ElseIf Me.Mode = EModi.Problem Then
            ' Reports the failure to the panel, drains any late answer so it is not taken as the
            ' reply to the next send, then returns to Bereit.
            LogFile.WriteLine("Timer, Problem", False)
            Me.AntwortArt = ERegL_Dialoge.Dlg_Problem
            Me.UpdatePanel()
            ELAN_HRSrv.WinREGSrv.ELANAnswer(Antwort, False, -29)
            BereitNachProblem()

        ElseIf Me.Mode = EModi.AntwortLiegtAn Then
            LogFile.WriteLine("Timer Antwort liegt an", False)

            ' A missing answer here leads to Problem on the next tick rather than further waiting.
            If ELAN_HRSrv.WinREGSrv.ELANAnswer(Antwort, False, -29) Then
                If ELAN_HRSrv.WinREGSrv.RegLIsErrorAnswer(Antwort) Then Antwort = ""
                Me.Mode = EModi.Bereit
            Else
                'Nicht lange warten, Modus auf Problem Setzen
                Me.Mode = EModi.Problem

            End If

        End If

        ' Re-enabling only here, after the work is done, keeps ticks from overlapping.
        If Not Me.SendeStop Then Me.tmrZentral.Enabled = True
    End Sub

    ''' <summary>
    ''' Clears the answer and its kind so no stale data is parsed later, then allows sending again.
    ''' </summary>
    Private Sub BereitNachProblem()
        Antwort = ""
        AntwortArt = ERegL_Dialoge.Dlg_Keiner
        Mode = EModi.Bereit
        LogFile.WriteLine("Sem: " & Antwort, False)
    End Sub

    ''' <summary>
    ''' Chooses the next query from the per-instance counter z, which rises by one per dispatch. The
    ''' first divisor in the order 57, 53, 37, 29, 23, 19, 17, 7, 5 that divides z picks the query;
    ''' otherwise the display query goes out. Example: z=17 gives LEDFu, 38 gives RelFu, 39 gives
    ''' DD, 40 gives COM3 or DD, 46 gives EFu.
    ''' </summary>
    Private Sub SendeDispatcher()
        Const [Default] As Long = 0
        Static z As Long = [Default]

        If SendeStop Then Exit Sub

        ' On the first dispatch z starts at 17, so the LED query goes out first.
        If z = 0 Then z = 17

        ' The second dispatch jumps from 18 to 37, so COM3 descriptions are requested right after
        ' the LED query.
        If z = 18 Then
            z = 37
        End If

        ' While a chunked description transfer is running, z is forced to 37 on every dispatch, so
        ' the remaining chunks go out one after another.
        If Me.COM3DescrCmds.Aktiv Then
            If Me.COM3DescrCmds.CurrentIndex > -1 Then
                z = 37 'Dann es läuft gerade neu Synchronisieren!!!!
            End If
        End If
        If z Mod 57 = 0 Then
            SendAbfrage(ERegL_Dialoge.Dlg_Schoner)
        ElseIf z Mod 53 = 0 Then
            SendAbfrage(ERegL_Dialoge.Dlg_Device)
        ElseIf z Mod 37 = 0 Then
            ' With no COM3 view nothing is sent on this dispatch; Mode stays Bereit and only the
            ' counter advances.
            If Me.COM3ViewManager.COM3ViewCount > 0 Then
                SendAbfrageOrDD(ERegL_Dialoge.Dlg_COM3Descr)
            End If

        ElseIf z Mod 29 = 0 Then
            SendAbfrageOrDD(ERegL_Dialoge.Dlg_Userdefined)

        ElseIf z Mod 23 = 0 Then
            SendAbfrageOrDD(ERegL_Dialoge.Dlg_EFu)

        ElseIf z Mod 19 = 0 Then
            SendAbfrageOrDD(ERegL_Dialoge.Dlg_RelFu)

        ElseIf z Mod 17 = 0 Then
            SendAbfrageOrDD(ERegL_Dialoge.Dlg_LEDFu)

        ElseIf z Mod 7 = 0 Then
            SendAbfrageOrDD(ERegL_Dialoge.Dlg_UserdefFast)

        ElseIf z Mod 5 = 0 Then
            If Me.COM3ViewManager.COM3ViewCount > 0 Then
                SendAbfrage(ERegL_Dialoge.Dlg_COM3)
            Else
                SendAbfrage(ERegL_Dialoge.Dlg_DD)
            End If

        Else

            SendAbfrage(ERegL_Dialoge.Dlg_DD)
        End If

        z += 1

    End Sub
    ''' <summary>
    ''' Queues a key; it is sent with the next ordinary query as "tt &lt;keys&gt;;".
    ''' </summary>
    Friend Sub SendeTaste(ByVal t As Char)
        TastaturChars &= t

    End Sub

    ''' <summary>
    ''' Puts into SendeString DevCurr.Kenn plus the next chunk, starting at chunk 0. When splitting
    ''' is inactive, or the index has passed the last chunk, the whole stored command is used
    ''' instead.
    ''' </summary>
    Private Sub CmdSplit_Senden(ByRef CmdSplit As TCmdSplit, ByVal art As ERegL_Dialoge, ByRef SendeString As String)

        If CmdSplit.Aktiv Then
            If CmdSplit.CurrentIndex = -1 Then
                CmdSplit.CurrentIndex = 0
            Else
                CmdSplit.CurrentIndex += 1
            End If
            If CmdSplit.CurrentIndex < CmdSplit.COM3_Cmds.Length Then

                SendeString = DevCurr.Kenn & CmdSplit.COM3_Cmds(CmdSplit.CurrentIndex)
            Else
                SendeString = DevCurr.Kenn & AbfrageBefehle(art)
            End If

        Else
            SendeString = DevCurr.Kenn & AbfrageBefehle(art)
        End If

    End Sub

    ''' <summary>
    ''' Builds and sends one query, then sets Mode so the next tick waits for the answer. Device and
    ''' COM3 queries go out bare; every other kind also carries the buffers. Example: keys "12" with
    ''' Dlg_DD give Kenn &amp; ";tt 12;dd-;" followed by relay and extra commands.
    ''' </summary>
    Private Sub SendAbfrage(ByVal art As ERegL_Dialoge)
        Dim HostLED As String = ""

        'Die Devices identifizieren und Senden
        Dim SendeString As String = ""
        If art = ERegL_Dialoge.Dlg_Device Then
            SendeString = DevCurr.Kenn & AbfrageBefehle(art)
        ElseIf art = ERegL_Dialoge.Dlg_COM3Descr Then

            CmdSplit_Senden(COM3DescrCmds, art, SendeString)

        ElseIf art = ERegL_Dialoge.Dlg_COM3 Then

            CmdSplit_Senden(COM3StatusCmds, art, SendeString)

        Else
            ' Nothing compares equal to "" in VB, so uninitialised buffers count as empty here.
            If TastaturChars <> "" Then TastaturChars = "tt " & TastaturChars & ";"  'Eingabe eines Tastencodes, Zeichen übernehmen und mit ; trennen
            SendeString = DevCurr.Kenn & ";" & TastaturChars & AbfrageBefehle(art) & ";" & RelaisToggles & ZusatzBefehl
            AktuellerSendeBefehl = SendeString
            TastaturChars = ""
            ZusatzBefehl = ""
            RelaisToggles = ""
        End If

        'Das eigentliche Senden
        If ELAN_HRSrv.WinREGSrv.ELANSend(SendeString, -29) Then
            LogFile.WriteLine("Gesendet: " & SendeString, False)

            Mode = EModi.Poll
            AntwortArt = art
        Else
            Mode = EModi.Problem
            AntwortArt = ERegL_Dialoge.Dlg_Problem
            Antwort = ""
        End If

    End Sub

    ''' <summary>
    ''' Returns True when the kind's own command was sent, False when the display query was sent
    ''' because that command is empty.
    ''' </summary>
    Private Function SendAbfrageOrDD(ByVal art As ERegL_Dialoge) As Boolean


        'Fragt nach wenn Befehl nicht angegeben Dann die üblichen Befehle
        If AbfrageBefehle(art) = "" Then
            SendAbfrage(ERegL_Dialoge.Dlg_DD)
            Return False
        Else
            SendAbfrage(art)
            Return True

        End If

    End Function

    ''' <summary>
    ''' Stops polling and waits for a send already in flight, so the server is idle before a device
    ''' or view change.
    ''' </summary>
    Friend Sub TimerStopAndFlush()
        Dim samp As Integer = 0


        Dim CurrCursor As System.Windows.Forms.Cursor = Me.Cursor
        Dim buffer As String = ""

        ' SendeStop must be set before DoEvents so a tick still queued sends nothing new and
        ' leaves the timer off.
        SendeStop = True
        Me.tmrZentral.Enabled = False

        Windows.Forms.Application.DoEvents()
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        LogFile.WriteLine("TimerStop Start", False)
        ELAN_HRSrv.WinREGSrv.ELANPollErrNum(buffer, -29, -1)

        ' Warten Immer noch
        ELAN_HRSrv.WinREGSrv.ELANAnswer(buffer, False, -29)

        ' Bereit means the next TimerStart begins with a fresh send.
        Me.Mode = EModi.Bereit
        LogFile.WriteLine("TimerStop end", False)

        Me.Cursor = CurrCursor
    End Sub

    ''' <summary>
    ''' Resumes polling from a fresh send; call it after TimerStopAndFlush.
    ''' </summary>
    Friend Sub TimerStart()

        Me.Mode = EModi.Bereit
        Me.SendeStop = False
        Me.tmrZentral.Interval = TIMER_INTERVAL

        Me.tmrZentral.Enabled = True
    End Sub
    Friend Sub COM3ViewToggle(ByVal ShowCOM3Here As Boolean)
        If COM3ViewManager.COM3ViewCount > 0 Then
            If ShowCOM3Here Then

            Else
                Dim oCount As Integer

                For oCount = 1 To COM3ViewManager.COM3ViewCount Step 1
                Next

            End If
        End If

    End Sub

    ''' <summary>
    ''' Rescales one control from the "width;height;left;top;fontsize" Tag written by
    ''' ControlSize2Tag. Example: Tag "100;20;8;40;8.25" with f=1.5 gives 150×30 at (12,60) with
    ''' font 12.375. Controls tagged "-1" keep their size.
    ''' </summary>
    Private Sub ControlResize(ByVal c As Control, ByVal f As Double)

        Dim gr As Single

        If c.Tag = "-1" Then Exit Sub 'Für ControlGroupBox

        Dim x() As String = Split(c.Tag, ";")

        gr = f

        c.Width = ToIntNull(CDbl(x(0)) * f, 0)
        c.Height = ToIntNull(CDbl(x(1)) * f, 0)
        c.Left = ToIntNull(CDbl(x(2)) * f, 0)
        c.Top = ToIntNull(CDbl(x(3)) * f, 0)

        Try
            ' A font that cannot be created, for example at a size of zero, leaves the current
            ' font in place; 8.5 is passed as the fallback size.
            c.Font = New Font(c.Font.FontFamily, ToSingleNull(x(4), 8.5F, False) * gr, c.Font.Style)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Records design geometry for every nested control, recursing into children; it must run
    ''' before ControlResizeAll, which reads these tags. A container tagged "-1" is skipped together
    ''' with its children.
    ''' </summary>
    Friend Sub ControlSize2TagAll(ByVal Container As Control)

        If Container.Tag = "-1" Then Exit Sub 'Für ControlGroupBox
        Dim c As Control
        For Each c In Container.Controls

            Me.ControlSize2Tag(c)
            If c.HasChildren Then Me.ControlSize2TagAll(c)
        Next


    End Sub

    Friend Sub ControlSize2Tag(ByVal c As Control)

        If c.Tag = "-1" Then Exit Sub 'Für ControlGroupBox

        c.Tag = c.Width & ";" & c.Height & ";" & c.Left & ";" & c.Top & ";" & c.Font.Size

    End Sub
    ''' <summary>
    ''' The form's Tag starts with client width and height, which CalcFaktor and CalcRatio read;
    ''' ControlSize2TagAll only walks child controls, so it never overwrites this tag.
    ''' </summary>
    Friend Sub ControlFormSize2Tag(ByVal f As Form)

        With f

            If .Tag = "-1" Then Exit Sub 'Für ControlGroupBox

            .Tag = .ClientSize.Width & ";" & .ClientSize.Height & ";" & .Left & ";" & .Top & ";" & .Font.Size

        End With

    End Sub

    ''' <summary>
    ''' Applies the scale factor to every nested control, skipping containers tagged "-1" and their
    ''' children, just as the recording pass does.
    ''' </summary>
    Friend Sub ControlResizeAll(ByVal container As Control, ByVal f As Double)
        Dim c As Control
        If container.Tag = "-1" Then Exit Sub 'Für ControlGroupBox
        For Each c In container.Controls
            Me.ControlResize(c, f)

            If c.HasChildren Then Me.ControlResizeAll(c, f)
        Next
    End Sub

    ''' <summary>
    ''' Current client width divided by design width, with 1 as the fallback divisor; the result is
    ''' kept in Faktor for the command line. Example: 450 now over 300 designed gives 1.5.
    ''' </summary>
    Friend Function CalcFaktor() As Double

        Me.BaseViewParams.Faktor = Me.ClientSize.Width / ToDblNull(TGWString.Copy2Delim(Me.Tag, ";"), 1, False)
        Return Me.BaseViewParams.Faktor
    End Function

    ''' <summary>
    ''' Design aspect ratio: design width over design height. Example: 300 and 200 give 1.5.
    ''' </summary>
    Friend Function CalcRatio() As Double

        Return ToDblNull(TGWString.Copy2Delim(Me.Tag, ";"), 1, False) / ToDblNull(TGWString.TToken.GetAtNr(Me.Tag, ";", 1), 1, False)

    End Function
    Friend Function GetTypeCode() As ETypeCodes
        Return Me.DevCurr.TypeCode
    End Function

    ''' <summary>
    ''' Tags must be recorded before the resize, so they hold design sizes. The client size is then
    ''' set from the saved Faktor at the design ratio: a width of 300 with Faktor 1.5 and ratio 1.5
    ''' gives 450×300.
    ''' </summary>
    Friend Sub BaseLoad()
        Me.DevNext.TypeCode = ETypeCodes.None

        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.SizableToolWindow

        Me.MaximizeBox = False
        Me.MinimizeBox = False

        Me.ControlFormSize2Tag(Me)
        Me.ControlSize2TagAll(Me)

        Me.ClientSize = New System.Drawing.Size(Me.ClientSize.Width * BaseViewParams.Faktor, Me.ClientSize.Width * BaseViewParams.Faktor / CalcRatio)

        Me.Loaded = True

    End Sub

    ''' <summary>
    ''' Keeps the window position in BaseViewParams and stops polling before the form closes.
    ''' </summary>
    Friend Sub BaseClose()
        Me.BaseViewParams.x = Me.Left
        Me.BaseViewParams.y = Me.Top
        If False Then
            'Der Schutz des Output Registers
        End If
        Me.TimerStopAndFlush()
    End Sub
    ''' <summary>
    ''' Keeps the design aspect ratio by deriving height from width, rescales all controls, and
    ''' republishes the command line, since /f depends on the new factor.
    ''' </summary>
    Friend Sub BaseResize()
        If Me.Tag Is Nothing Then Exit Sub ' Warten bis frmBase.Tag einen Wert hat

        Me.ClientSize = New Size(Me.ClientSize.Width, Me.ClientSize.Width / Me.CalcRatio)

        Me.ControlResizeAll(Me, Me.CalcFaktor)

        ELAN_HRSrv.WinREGSrv.NotifyApp(CmdLineCreate, -29)

    End Sub

    ''' <summary>
    ''' The command line holds the window position in /x and /y, so each move republishes it.
    ''' </summary>
    Friend Sub BaseMove()

        ELAN_HRSrv.WinREGSrv.NotifyApp(CmdLineCreate, -29)

    End Sub


    Friend Sub BaseAfterShow()
        'NUR BEI DIALOGEN

    End Sub
    Friend Sub BaseBeforeTimerStart()

        'Splashscreen Close hier, weil das die erste Antwort noch verarbeitet wird
        SplashClose()

    End Sub
    Friend Sub BackColorSet()
        Me.BackColor = Color.WhiteSmoke

    End Sub
    ''' <summary>
    ''' Asc(1) converts 1 to "1", so Asc gives 49 and Index 0 names relay 1. Example: Index 2
    ''' appends "Rel- 3,^,Rel 3=.;".
    ''' </summary>
    Friend Sub RelaisToggle(ByVal Index As Integer)
        Me.RelaisToggles &= "Rel- " & Chr(Index + Asc(1)) & ",^,Rel " & Chr(Index + Asc(1)) & "=.;"
    End Sub


    ''' <summary>
    ''' Example: auto True with befehl "X" queues the extra command "X=1 ;".
    ''' </summary>
    Friend Sub SendeHandAuto(ByVal auto As Boolean, ByVal befehl As String)
        If HandAutoNurRemote Then
            SendeBefehl(befehl & "=" & IIf(auto, "1", "0") & " ")
        Else
            SendeTaste(IIf(auto, "a", "h"))
        End If

    End Sub

    ''' <summary>
    ''' Extra commands are ended with ";" and sent after the relay toggles in the next ordinary
    ''' query.
    ''' </summary>
    Public Sub SendeBefehl(ByVal Befehl As String)
        Me.ZusatzBefehl &= Befehl & ";"

    End Sub
    ''' <summary>
    ''' Acts only while no answer text is held. It stops polling and asks the server for the entry
    ''' device; if one arrives the form hides so the caller can switch, otherwise polling resumes.
    ''' </summary>
    Friend Sub SuddenDeviceChange()

        If Antwort = "" Then

            Me.TimerStopAndFlush()

            'Hier ändert sich das Device !!!!
            If ELAN_HRSrv.WinREGSrv.ELANGetEntryDev(Me.DevNext, False) Then
                Me.Hide() ' closes the dialog
            Else
                Me.TimerStart()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Fills the device name from the line extracted by ExtrLine and the type string via
    ''' ExtractType from a directory answer.
    ''' </summary>
    Sub ParseDirn(ByRef Device As TDevice, ByVal Antwort As String)
        Device.KennName = TGWString.TBlock.ExtrLine(Antwort)
        Device.TypeString = RegLSupp.TRegLSupp.ExtractType(Antwort)

    End Sub
    Private Sub frmPanelBase_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

    End Sub
    ''' <summary>
    ''' Returns True when the key was handled; the comparison ignores case. K opens device selection
    ''' and hides the form when the device changes.
    ''' </summary>
    Friend Function BaseKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) As Boolean
        Dim ret As Boolean = True

        Select Case e.KeyChar.ToString.ToUpper
            Case "K"
                If ChangeDevice() Then Me.Hide()
            Case "X"
                If False Then TestFu()

            Case Else
                ret = False

        End Select
        Return ret
    End Function

    Private Sub TestFu()
        Dim list() As String = ELAN_HRSrv.WinREGSrv.NotifyListGet
        For i As Integer = 0 To list.GetUpperBound(0)
            MsgBox(list(i))
        Next i
    End Sub

    ''' <summary>
    ''' Listed keys are queued with their original case, so "l" matches "L" but sends "l"; any other
    ''' key returns False.
    ''' </summary>
    Friend Function BaseKeySetStd(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) As Boolean
        Dim ret As Boolean = True

        Select Case e.KeyChar.ToString.ToUpper

            Case "1", "2", "3", "4", "5", "+", "-", "<", ">", "L", "M", "S", "R", "!", "#"
                SendeTaste(e.KeyChar)


            Case Else
                ret = False
        End Select

        Return ret
    End Function
    ''' <summary>
    ''' A "*" at pos in the LED string means that LED is on.
    ''' </summary>
    Friend Function LEDOn(ByVal LEDString As String, ByVal pos As Integer) As Boolean
        Return TGWString.Mid(LEDString, pos, 1, -1) = "*"
    End Function
    ''' <summary>
    ''' The interval lasts only until the next TimerStart.
    ''' </summary>
    Public Sub SetTimer(ByVal MilliSeconds As Integer)

        Me.tmrZentral.Interval = MilliSeconds


    End Sub

    Private Sub tmrTerminate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Mach nix
    End Sub

    ''' <summary>
    ''' A click on the display works like the K key.
    ''' </summary>
    Friend Sub DisplayClick() Handles MainDisplay.Click
        If Me.ChangeDevice Then Me.Hide()
    End Sub

    ''' <summary>
    ''' Builds the Panel.exe command line for the current device, position, factor, connection and
    ''' view. Plain views give an empty /v. Example: "…\Panel.exe  /kR1 /x100 /y50 /f1.50
    ''' /c"&lt;conn&gt;" /vDisplay".
    ''' </summary>
    Friend Function CmdLineCreate() As String

        If (Me.BaseViewParams.PanelView = EPanelViews.StdNoIO) Or _
            (Me.BaseViewParams.PanelView = EPanelViews.WithIO And Me.BaseViewParams.PanelViewAddon = EPanelAddons.KeinCOM3) Then
            CmdLineCreate = ""
        Else
            CmdLineCreate = Me.GetViewString(Me.BaseViewParams.PanelView)
        End If

        Return My.Application.Info.DirectoryPath & "\Panel.exe  /k" & DevCurr.KennName & " /x" & Me.Left & " /y" & Me.Top & " /f" & TGWFormat.FormatPoint(Me.BaseViewParams.Faktor, "0.00") & " /c""" & ELAN_HRSrv.WinREGSrv.ConnGetCurr(-29) & """ /v" & CmdLineCreate

    End Function

    Private Function GetViewString(ByVal View As EPanelViews) As String

        Select Case View

            Case EPanelViews.Display
                Return "Display"

            Case EPanelViews.TM
                Return "TM"

            Case EPanelViews.StdNoIO
                Return "Leer"

            Case EPanelViews.WithIO
                Return "IO"
            Case Else
                Return ""

        End Select
    End Function
    ''' <summary>
    ''' True only when the addon is not KeinCOM3 and the view is neither StdNoIO nor TM.
    ''' </summary>
    Public Function GetShowIO(ByVal v As EPanelViews, ByVal a As EPanelAddons) As Boolean

        If a = EPanelAddons.KeinCOM3 Then
            Return False
        ElseIf v = EPanelViews.StdNoIO Then
            Return False
        ElseIf v = EPanelViews.TM Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Offers the views that fit the device type, the TM feature and the registry PanelShow
    ''' setting, then lets the user choose. It returns True when a view was confirmed and the
    ''' command line republished.
    ''' </summary>
    Friend Function ChangeView() As Boolean
        Dim ShowCode As Integer 'Bit 0(Schoner), Bit 1 (IO), Bit 2(Tm)
        ShowCode = ToIntNull(Reg.ReadCU("Misc", "PanelShow", CStr(0)), 0)

        Dim view() As EPanelViews
        Select Case DevCurr.TypeCode
            Case ETypeCodes.Pan_D
                view = New EPanelViews() {EPanelViews.StdNoIO, EPanelViews.Display}

            Case ETypeCodes.LS100, ETypeCodes.Pilz_Q
                view = New EPanelViews() {EPanelViews.StdNoIO, EPanelViews.WithIO}

            Case Else
                view = New EPanelViews() {EPanelViews.StdNoIO}

        End Select

        If BaseMerkmalTM Then
            ReDim Preserve view(view.GetUpperBound(0) + 1)
            view(view.GetUpperBound(0)) = EPanelViews.TM
        End If
        ' Any positive PanelShow value adds the IO view for devices of the regulator family.
        If ShowCode > 0 Then
            If DevCurr.IsReglerFam Then
                ReDim Preserve view(view.GetUpperBound(0) + 1)
                view(view.GetUpperBound(0)) = EPanelViews.WithIO
            End If
        End If

        'Der Normalfall ist Sonderfall kann nicht eintreten
        If Me.BaseViewParams.PanelView = EPanelViews.WithIO Then
            If Me.BaseViewParams.PanelViewAddon = EPanelAddons.KeinCOM3 Then
                Me.BaseViewParams.PanelView = EPanelViews.StdNoIO
            End If
        End If

        If frmViewSel.DoDialog(view, Me.BaseViewParams.PanelView, Me.BaseViewParams.PanelViewAddon) Then

            ' DevNext set to the current device tells the caller to rebuild the panel for the same
            ' device.
            Me.DevNext = DevCurr
            Me.BaseViewParams.PanelViewAddon = EPanelAddons.Keines

            ' Apart from Pan_D, the plain view is stored as WithIO plus KeinCOM3, which
            ' CmdLineCreate and GetShowIO treat as the plain view.
            If Not Me.DevCurr.TypeCode = ETypeCodes.Pan_D Then
                If Me.BaseViewParams.PanelView = EPanelViews.StdNoIO Then
                    Me.BaseViewParams.PanelView = EPanelViews.WithIO
                    Me.BaseViewParams.PanelViewAddon = EPanelAddons.KeinCOM3
                End If
            End If
            ' zweimal nötig
            ELAN_HRSrv.WinREGSrv.NotifyApp(CmdLineCreate, -29)

            Return True
        Else
            'Klappt schon im Aufrufmodul
            Return False
        End If
    End Function

    ''' <summary>
    ''' Collapsible strip docked at the top, with a button that toggles it. Both are tagged "-1", so
    ''' the resize code leaves them alone.
    ''' </summary>
    Public Class TIconBar
        Public theBar As System.Windows.Forms.FlowLayoutPanel
        Public WithEvents theButton As DevExpress.XtraEditors.SimpleButton

        Public Sub New(ByRef theForm As System.Windows.Forms.Form)
            theBar = New System.Windows.Forms.FlowLayoutPanel
            With theBar
                .Tag = "-1"
                .Left = 0
                .Top = 0
                .BackColor = System.Drawing.Color.FromArgb(255, 192, 128)
                .Visible = False
                .Dock = System.Windows.Forms.DockStyle.Top
            End With
            theForm.Controls.Add(theBar)

            theButton = New DevExpress.XtraEditors.SimpleButton
            With theButton
                .Appearance.Font = New System.Drawing.Font("Wingdings 3", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
                .Appearance.Options.UseFont = True
                .Location = New System.Drawing.Point(0, 0)
                .Name = "butIconBar"
                .Size = New System.Drawing.Size(31, 14)
                .TabIndex = 31
                .Text = "s"
                .Tag = "-1"
            End With
            theForm.Controls.Add(theButton)
        End Sub

        Public Property Height() As Integer
            Get
                Return theBar.Height
            End Get
            Set(ByVal value As Integer)
                ' A height of zero or less also hides the strip.
                theBar.Visible = value > 0
                theBar.Height = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing toggles: the strip opens when its height is 10 or less. When open, the button
        ''' moves to 58, just below the 58-pixel strip.
        ''' </summary>
        Public Sub Show(ByVal state As Boolean?)
            If Not state.HasValue Then
                state = (theBar.Height <= 10)
            End If
            theBar.Height = IIf(state, 58, 0)
            theBar.Visible = state
            theButton.Top = IIf(state, 58, 0)
        End Sub

        Private Sub ButtonClick() Handles theButton.Click
            Show(Nothing)
        End Sub
    End Class

End Class
