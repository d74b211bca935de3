' Wraps a late-bound communication server object that exchanges text commands with devices over
' numbered channels, and adds helpers for device identifiers and device-type codes. The
' module-level WinREGSrv instance is shared by all callers. Init must run first so that
' CreateServer binds the server object, after which ELANOpen allocates the standard channel that
' every method uses when no channel number is passed. A command travels ELANDialog →
' ELANDialog_ErrNum → either a single send-and-receive call (HRServer2) or a send followed by
' status polling in ELANPollErrNum, and the numeric result is turned into text by GetServerText.
' Identifier strings such as "C2:" map to integer codes 1..255 through RegLKennStringCode and
' KennCodeStr, and TRegFamily groups ETypeCodes into families.
Imports HRSupport
Imports GWString
Imports RegLSupp

Public Module ELAN_HRSrv
    ''' <summary>
    ''' Created together with the module but not yet bound to a server; CreateServer (normally
    ''' through Init) must run before any channel or dialog call.
    ''' </summary>
    Public WinREGSrv As New TWinREGServer
    ''' <summary>
    ''' Always ends with a backslash, so callers can append a file name directly.
    ''' </summary>
    Public ControlFileDir As String
    Public Const TAG_FIXED_REL12 As String = "FR12"
    Public Const TAG_FIXED_REL6 As String = "FR6"
    ''' <summary>
    ''' Sets ControlFileDir below the application directory and, unless told otherwise, binds the
    ''' server with error messages enabled. If no server can be created, End terminates the whole
    ''' process at once, so the code after Init only runs with a live server.
    ''' </summary>
    Sub Init(Optional CreateWinREGServer As Boolean = True)
        Dim IsDevEnv As Boolean = False
        If IsDevEnv Then
            ControlFileDir = "F:\WinREG\RPara4\"
        Else
            ControlFileDir = GWString.TGWString.TDir.AppDir + "Dev\"
        End If

        If CreateWinREGServer = True Then
            If WinREGSrv.CreateServer(True) = False Then
                End
            End If
        End If
    End Sub
    ''' <summary>
    ''' Keeps everything up to and including the first colon, so "B3:Feeder" gives "B3:". Without a
    ''' colon InStr returns 0 and the result is an empty string.
    ''' </summary>
    Function RegLExKenn(KennName As String) As String
        RegLExKenn = Left(KennName, InStr(KennName, ":"))
    End Function
    ''' <summary>
    ''' Inverse of KennCodeStr: the letter gives the tens block and an optional digit adds to it.
    ''' "C2:" gives (67-65)*10+1+2 = 23, and "A:" gives 1 because Val(":") is 0. "---" is the
    ''' reserved code 0. Only the first two characters are inspected, and a second character of "0"
    ''' counts as having no digit.
    ''' </summary>
    Function RegLKennStringCode(kenn As String) As Integer
        kenn = kenn.ToUpper
        If kenn = "---" Then
            Return 0
        ElseIf Val(Mid(kenn, 2, 1)) <> 0 Then
            Return (Asc(Left(kenn, 1)) - 65) * 10 + 1 + Val(Mid(kenn, 2, 1))
        Else
            Return (Asc(Left(kenn, 1)) - 65) * 10 + 1
        End If
    End Function
    ''' <summary>
    ''' Codes outside 1..255 give "---". Otherwise (code-1)\10 picks the letter and (code-1) Mod 10
    ''' + 1 a position of 1..10, where 1 means no digit and 2..10 become the digits "1".."9". For
    ''' example 23 gives letter C and position 3, hence "C2:", and 10 gives "A9:". 255 is the
    ''' highest code and gives "Z4:".
    ''' </summary>
    Function KennCodeStr(code As Integer) As String
        Dim Buchstabe As String
        Dim Ziffer As Integer
        If code > 255 Or code < 1 Then
            Return "---"
        Else
            Buchstabe = Chr((code - 1) \ 10 + 65)
            Ziffer = (code - 1) Mod 10 + 1
            If Ziffer = 1 Then
                Return Buchstabe & ":"
            Else
                Return Buchstabe & Chr(Ziffer + 47) & ":"
            End If
        End If
    End Function
    ''' <summary>
    ''' Sends each command on the standard channel prefixed with Kenn and ";", so a device error
    ''' answer in &lt;&lt; &gt;&gt; counts as a failure just like a transport error. Every failure
    ''' is appended to Fehlerliste, which therefore must already exist, and the loop keeps going
    ''' after a failure. The result is True only when no command failed.
    ''' </summary>
    Function SendCmdList(Kenn As String, CommandList As List(Of String), ByRef Fehlerliste As List(Of String)) As Boolean
        Dim Antwort As String = ""
        Dim Cmd As String
        Dim Fehler As String = ""
        For Each Cmd In CommandList
            Cmd = Kenn + ";" + Cmd
            If Not WinREGSrv.ELANDialog(Cmd, Antwort, ESrvDlgOptions.OK_NoMsg) Then
                Fehler = Fehler & Cmd & ":  " & Antwort & vbCrLf
                Fehlerliste.Add(Cmd & ":  " & Antwort)
            End If
        Next
        Return Fehler.Length = 0
    End Function
    ''' <summary>
    ''' Used by ELANDialog. The plain variants judge only the server error number, while the OK_
    ''' variants also reject a device answer wrapped in &lt;&lt; &gt;&gt;. The ShowMsg variants show
    ''' a message box on failure.
    ''' </summary>
    Public Enum ESrvDlgOptions
        NoMsg
        ShowMsg
        OK_NoMsg
        OK_ShowMsg
    End Enum
    Public Enum ERegLColor
        Off
        Red
        Green
        Orange
    End Enum
    Public Enum EFrames
        NoFrame
        NoEcho
        FundA
        RX
        RXTX
    End Enum
    Public Enum ECOM3Devices
        Unknown = 0
        Rel_Extern = 1
        Rel_Intern = 2
        Ana_Aus = 3
        Ana_Ein = 4
        Ein_Intern = 5
        Ein_Extern = 6
        ModBus = 7
        LED = 8
    End Enum
    Public Enum EEAKategorie
        Andere = 0
        Eingang = 1
        Ausgang = 2
        Analog = 3
        LED = 4
    End Enum
    ''' <summary>
    ''' Collects commands for one device identifier. ForEach works as an external cursor, so only
    ''' one enumeration per instance can run at a time.
    ''' </summary>
    Class CRegLCommand_List
        Private Liste As New List(Of String)
        Sub Clear()
            Liste.Clear()
        End Sub
        Sub Add(newval As String)
            Liste.Add(newval)
        End Sub
        Public Kenn As String
        Function Count() As Integer
            Count = Liste.Count
        End Function
        Private k As Integer
        ''' <summary>
        ''' Intended to be called in a loop with first set to True before the first call. That call
        ''' resets the cursor, and the function then clears first itself. Each True result places
        ''' the next command in RegLCmd, prefixed with "Kenn;" only when WithKennung is set and Kenn
        ''' is not empty. Nothing counts as empty in the VB comparison.
        ''' </summary>
        Function ForEach(ByRef first As Boolean, WithKennung As Boolean, ByRef RegLCmd As String) As Boolean
            If first = True Then
                k = -1
            End If
            first = False
            k += 1
            If k > Liste.Count - 1 Then
                ForEach = False
            Else
                RegLCmd = IIf(Kenn = "" OrElse Not WithKennung, "", Kenn & ";") + Liste.Item(k)
                ForEach = True
            End If
        End Function
        ''' <summary>
        ''' Unlike ForEach, always adds the Kenn prefix when Kenn is not empty. Every command ends
        ''' with CR LF, including the last one.
        ''' </summary>
        Function GetListAsString() As String
            GetListAsString = ""
            Dim k2 As String
            For Each k2 In Liste
                GetListAsString = GetListAsString + IIf(Kenn = "", "", Kenn & ";") + k2 + vbCrLf
            Next
        End Function
    End Class
    ''' <summary>
    ''' One row of the device table. TypeCode holds the ETypeCodes value as a plain Integer so that
    ''' it compares directly with the integer codes passed to TRegFamily.
    ''' </summary>
    Private Class TDeviceTypes
        Public TypeString As String
        Public TypeCode As Integer
        Public Family As EFamilies
        Sub New(TypeString As String, TypeCode As ETypeCodes, Family As EFamilies)
            Me.TypeString = TypeString
            Me.TypeCode = TypeCode
            Me.Family = Family
        End Sub
    End Class
    ''' <summary>
    ''' Holds the table of device names, type codes and families that IsFamily and IsMember search.
    ''' The IsFamilyWinREG and IsFamilyWinEOR checks do not use this table.
    ''' </summary>
    Public Class TRegFamily
        Private AllDevices As New ArrayList
        Sub New()
            init()
        End Sub
        Private Sub init()
            AllDevices.Add(New TDeviceTypes("REG-D", ETypeCodes.Regler, EFamilies.WinREG))
            AllDevices.Add(New TDeviceTypes("REG-DA", ETypeCodes.Reg_DA, EFamilies.WinREG))
            AllDevices.Add(New TDeviceTypes("PAN-D", ETypeCodes.Pan_D, EFamilies.WinREG))
            AllDevices.Add(New TDeviceTypes("REG-DM", ETypeCodes.Reg_DM, EFamilies.WinREG))
            AllDevices.Add(New TDeviceTypes("REG-DMA", ETypeCodes.Reg_DMA, EFamilies.WinREG))
            AllDevices.Add(New TDeviceTypes("REG-DP", ETypeCodes.Reg_DP, EFamilies.WinEOR))
            AllDevices.Add(New TDeviceTypes("REG-DPA", ETypeCodes.Reg_DPA, EFamilies.WinEOR))
            AllDevices.Add(New TDeviceTypes("EOR-D", ETypeCodes.EOR_D, EFamilies.WinEOR))
            AllDevices.Add(New TDeviceTypes("PQI-D", ETypeCodes.PQI_D, EFamilies.PQ))
            AllDevices.Add(New TDeviceTypes("PQI-DA", ETypeCodes.PQI_DA, EFamilies.PQ))
            AllDevices.Add(New TDeviceTypes("CPR-D", ETypeCodes.CPR_D, EFamilies.PQ))
            AllDevices.Add(New TDeviceTypes("MMU-D", ETypeCodes.MMU_D, EFamilies.WinEOR))
            AllDevices.Add(New TDeviceTypes("REG-DE", ETypeCodes.Reg_DE, EFamilies.WinEOR))
        End Sub
        ''' <summary>
        ''' Decides by the first table entry with a matching code. A code not in the table falls off
        ''' the end and returns the Boolean default, False.
        ''' </summary>
        Function IsFamily(code As Integer, fam As EFamilies) As Boolean
            Dim dev As TDeviceTypes
            For Each dev In AllDevices
                If dev.TypeCode = code Then
                    Return dev.Family = fam
                End If
            Next
        End Function
        ''' <summary>
        ''' Decided by a fixed list rather than the AllDevices table, so Reg_DE counts as WinREG
        ''' here although its table entry says WinEOR, and Reg_DMA does not count.
        ''' </summary>
        Function IsFamilyWinREG(code As Integer) As Boolean
            'sollte in HRToolsVB bleiben
            If code = ETypeCodes.Regler Or
                    code = ETypeCodes.Reg_DA Or
                    code = ETypeCodes.Reg_DE Or
                    code = ETypeCodes.Reg_DM Or
                    code = ETypeCodes.Pan_D Then
                Return True
            Else : Return False
            End If
        End Function
        ''' <summary>
        ''' Same fixed list as IsFamilyWinREG, minus Pan_D.
        ''' </summary>
        Function IsFamilyWinREGNoPan(code As Integer) As Boolean
            If IsFamilyWinREG(code) = True Then
                Return code <> ETypeCodes.Pan_D
            Else
                Return False
            End If
        End Function
        Function IsFamilyWinEOR(code As Integer) As Boolean
            If code = ETypeCodes.Reg_DP Or
                    code = ETypeCodes.Reg_DPA Or code = ETypeCodes.EOR_D Then
                Return True
            Else : Return False
            End If
        End Function
        Function IsFamilyParam(code As Integer) As Boolean
            IsFamilyParam = False
            If IsFamilyWinREG(code) Then
                IsFamilyParam = True
            ElseIf IsFamilyWinEOR(code) Then
                IsFamilyParam = True
            End If
        End Function
        ''' <summary>
        ''' The name comparison ignores case, so "reg-da" finds REG-DA. The function returns that
        ''' entry's type code, not a flag, and -1 when no entry matches.
        ''' </summary>
        Function IsMember(name As String) As Integer
            Dim dev As TDeviceTypes
            IsMember = -1
            For Each dev In AllDevices
                If name.ToLower = dev.TypeString.ToLower Then
                    Return dev.TypeCode
                End If
            Next
        End Function
        ''' <summary>
        ''' Expects the extension without a dot ("RGL" or "rgl", not ".rgl"), because the value is
        ''' only lower-cased before the comparison. Anything else gives ETypeCodes.Unknown.
        ''' </summary>
        Shared Function ELANTypeCodeFromExt(Ext As String) As Integer
            Ext = Ext.ToLower
            Select Case Ext
                Case "rgl"
                    Return ETypeCodes.Regler 'Regler_EA ?
                Case "pnl" 'PCDesktop Mapdatei
                    Return ETypeCodes.Pan_D
                Case "dpl" 'PCDesktop Mapdatei
                    Return ETypeCodes.Reg_DP ' Reg_DPA
                Case "pql" 'PCDesktop Mapdatei
                    Return ETypeCodes.PQI_D
                Case "mml" 'PCDesktop Mapdatei
                    Return ETypeCodes.MMU_D
                Case "dml" 'PCDesktop Mapdatei
                    Return ETypeCodes.Reg_DE
                Case Else
                    Return ETypeCodes.Unknown
            End Select
        End Function
        Sub ShowAll()
            Dim Str As String = ""
            Dim dev As TDeviceTypes
            For Each dev In AllDevices
                Str = Str + dev.TypeString + vbCrLf
            Next
            MsgBox(Str)
        End Sub
    End Class
    Private Sub TDevTest()
        Dim l(2) As String
    End Sub
    ''' <summary>
    ''' Wraps a late-bound server object of one of two kinds. IsHRServer2_Intern chooses between the
    ''' two call styles the methods use. Channel is the standard channel used whenever a method gets
    ''' the UseStdChannel default, and -1 means none is open.
    ''' </summary>
    Public Class TWinREGServer
        ''' <summary>
        ''' Standard channel number: -1 when closed. After a failed ELANOpen it can also hold -1 or
        ''' a negative server error code.
        ''' </summary>
        Dim Channel As Short
        ''' <summary>
        ''' Late-bound, so every member call is resolved at run time. An unknown member or a dead
        ''' server shows up as an exception, which most methods catch.
        ''' </summary>
        Dim theSrv As Object = Nothing
        Dim DLLinUse As Boolean = False
        Public TryServerPro As Boolean = False
        ''' <summary>
        ''' HRServer2 reports its default connection itself. Otherwise the name of the standard item
        ''' in the HRSupport connection list is read. Failures give an empty string, and the list is
        ''' closed on both paths.
        ''' </summary>
        Public Function ConnGetStd() As String
            If IsHRServer2() Then
                Return theSrv.CGetDefaultConnection
            Else
                Dim HRConnections As HRSupport.TConnections = Nothing
                '2.9.11 restr Try
                ConnGetStd = ""
                Try
                    '2.9.11 restr
                    HRConnections = New TConnectionsClass
                    If HRConnections.OpenIt Then
                        ConnGetStd = HRConnections.ItemStd.name
                    End If
                    HRConnections.CloseIt()
                    HRConnections = Nothing
                Catch ex As Exception
                    ConnGetStd = ""
                    Try
                        If HRConnections IsNot Nothing Then HRConnections.CloseIt()
                    Catch
                    End Try
                End Try
            End If
        End Function
        ''' <summary>
        ''' Sentinel default for channel parameters. It is swapped for Channel before the server is
        ''' called, so an explicit channel must never use this value.
        ''' </summary>
        Private Const UseStdChannel As Integer = -29
        ''' <summary>
        ''' Reading gives -1 when the server call throws. HRServer2 uses separate get and set
        ''' methods, while the older server exposes an indexed property.
        ''' </summary>
        Property TimeoutMS(Optional KNr As Short = UseStdChannel) As Integer
            Get
                If KNr = UseStdChannel Then
                    KNr = Channel
                End If
                Try
                    If IsHRServer2() Then
                        Return theSrv.CTimeoutMSGet(KNr)
                    End If
                    Return theSrv.CTimeoutMS(KNr)
                Catch ex As Exception
                    Return -1
                End Try
            End Get
            Set(ByVal value As Integer)
                Dim ex As Exception
                'min. Timeout ist 100
                If value < 100 Then
                    ' Values below 100 are raised to 100, so a request of 50 ms stores 100 ms.
                    ' Errors while setting are ignored.
                    value = 100
                End If
                If KNr = UseStdChannel Then
                    KNr = Channel
                End If
                Try
                    If IsHRServer2() Then
                        theSrv.CTimeoutMSSet(KNr, value)
                    Else
                        theSrv.CTimeoutMS(KNr) = value
                    End If
                Catch ex
                End Try
            End Set
        End Property
        ''' <summary>
        ''' Starts as True but is overwritten by CreateServer2 or CreateServerWinREG, whichever ran
        ''' last.
        ''' </summary>
        Private IsHRServer2_Intern As Boolean = True
        ReadOnly Property ChannelNr() As Integer
            Get
                Return Channel
            End Get
        End Property
        Public Shared Function ELANCrLf() As String
            ELANCrLf = Chr(13) & Chr(10)
        End Function
        ''' <summary>
        ''' A server error while reading gives False, and errors while setting are ignored.
        ''' </summary>
        Property TerminateApps() As Boolean 'Server soll sich nicht beenden
            Get
                Dim ex As Exception

                Try
                    Return theSrv.CTerminateApps()
                Catch ex
                    Return False
                End Try
            End Get
            Set(value As Boolean)
                Dim ex As Exception
                Try
                    theSrv.CTerminateApps = value
                Catch ex
                End Try
            End Set
        End Property
        ''' <summary>
        ''' Makes a cheap server call only to keep the connection active. The result and any
        ''' exception are discarded, and nothing happens when no server is bound.
        ''' </summary>
        Sub SetAlive()
            'Verbindung zu Server ist sehr lange (mehr als 5 sec) unterbrochen o. Server beendet
            'Funktion neue Verbindung zum Server aufbauen, falls dieser abgestürzt ist
            If Not Me.Created Then Exit Sub
            Dim erw As Object
            Dim ex As Exception
            'kleinste Funktion, die Server wachhält Timer-Props aufrufen Version ansehen
            Try
                erw = theSrv.CTerminateApps()
            Catch ex
            End Try
        End Sub
        Public Sub New()
            theSrv = Nothing
            Channel = -1
        End Sub

        Function Version(ByVal WithServerVer As String) As String
            Version = theSrv.SAbout(WithServerVer)
        End Function
        ''' <summary>
        ''' A bound object only counts as alive when a trivial property read succeeds. The DLLinUse
        ''' path skips that probe.
        ''' </summary>
        Function Created() As Boolean
            If theSrv Is Nothing Then
                Created = False
                Exit Function
            End If

            If DLLinUse Then
                Created = True
                Exit Function
            End If
            Try
                Dim erw As Object
                erw = theSrv.CTerminateApps()
                Created = True
            Catch ex As Exception
                Created = False
            End Try


        End Function
        ''' <summary>
        ''' Only drops the reference and forgets the standard channel; no channel is closed on the
        ''' server.
        ''' </summary>
        Public Sub Close()
            theSrv = Nothing
            Channel = -1
        End Sub
        Public Function IsHRServer2() As Boolean
            Return IsHRServer2_Intern
        End Function
        ''' <summary>
        ''' With TryServerPro set, HRServer2 is tried silently first. The older server is the
        ''' fallback and the only one that reports errors when ShowMsg is set. This order also
        ''' leaves IsHRServer2_Intern matching whichever server was bound.
        ''' </summary>
        Function CreateServer(Optional ShowMsg As Boolean = False) As Boolean
            Dim bOK As Boolean = False
            If TryServerPro Then
                bOK = CreateServer2(ShowMsg:=False)
                If bOK Then
                    Return True
                End If
            End If
            bOK = CreateServerWinREG(ShowMsg)
            Return bOK
        End Function
        ''' <summary>
        ''' Up to five attempts. Err is cleared before each one so that Err.Number reflects only the
        ''' latest CreateObject call.
        ''' </summary>
        Function CreateServerOld() As Boolean
            On Error Resume Next
            Dim i As Integer
            For i = 1 To 5
                'NEU 9.10.07
                Err.Clear()
                theSrv = CreateObject("HRServer.ELANComm")
                DLLinUse = False
                If Err.Number = 0 Then
                    Return True
                End If
            Next
            Return False
        End Function
        ''' <summary>
        ''' The flag is cleared before the attempt, so a failed HRServer2 attempt earlier cannot
        ''' leave the HRServer2 call style active.
        ''' </summary>
        Function CreateServerWinREG(Optional ShowMsg As Boolean = False) As Boolean
            On Error Resume Next
            IsHRServer2_Intern = False
            If CreateServerOld() Then Return True
            If ShowMsg Then
                DoMsgErr("Error opening Communication Server. " + Err.Description, "", True, True)
            End If
            theSrv = Nothing
            Return False
        End Function
        ''' <summary>
        ''' The flag is set before trying. On failure theSrv is cleared, and ErrorMessage holds the
        ''' description from the fifth attempt.
        ''' </summary>
        Function CreateServer2(Optional ByRef ErrorMessage As String = "", Optional ShowMsg As Boolean = False) As Boolean
            On Error Resume Next
            IsHRServer2_Intern = True
            Dim i As Integer
            For i = 1 To 5
                Err.Clear()
                theSrv = CreateObject("HRServer2")
                If Err.Number = 0 Then
                    Return True
                End If
            Next
            ErrorMessage = Err.Description
            If ShowMsg Then
                DoMsgErr(ErrorMessage, "", True, True)
            End If
            theSrv = Nothing
            Return False
        End Function
        ''' <summary>
        ''' Only the older server has a frame setting. With HRServer2, reading gives -1 and writing
        ''' does nothing.
        ''' </summary>
        Property ChanPropFrame(Optional KNr As Short = UseStdChannel) As Short
            Get
                If IsHRServer2_Intern Then Return -1
                Return theSrv.CFrame(IIf(KNr = UseStdChannel, Channel, KNr))
            End Get
            Set(value As Short)
                If IsHRServer2_Intern Then Exit Property
                theSrv.CFrame(IIf(KNr = UseStdChannel, Channel, KNr)) = value
            End Set
        End Property
        Property Translate(Optional KNr As Short = UseStdChannel) As Short
            Get
                Return theSrv.CTranslate(IIf(KNr = UseStdChannel, Channel, KNr))
            End Get
            Set(value As Short)
                theSrv.CTranslate(IIf(KNr = UseStdChannel, Channel, KNr)) = value
            End Set
        End Property
        ''' <summary>
        ''' Opens a channel on ConnName, where an empty name means the default connection. With the
        ''' UseStdChannel default the result becomes the standard channel. With any other KNr value
        ''' that value is not used for opening, and KNr receives the new channel number instead.
        ''' </summary>
        Function ELANOpen(ConnName As String, Optional ByRef KNr As Short = UseStdChannel, Optional ShowMsg As Boolean = False) As Boolean
            If Not Created() Then
                If ShowMsg Then DoMsgErr("Server not running.", "", True, True)
                Return False
            End If
            ' The standard channel is reused when it already points to ConnName. An open channel
            ' on another connection, or whose connection name reads back empty, is closed first.
            If KNr = UseStdChannel Then
                If Channel > -1 Then
                    Dim name As String = ConnGetCurr()
                    If name = "" Then
                        Me.ELANClose()
                    Else
                        If ConnName = name Then Return True
                        Me.ELANClose()
                    End If
                End If
            End If
            ' Overwritten by the open call below. The value only matters if that call throws, and
            ' then it is replaced by -1.
            Dim KNr1 As Short = IIf(KNr = UseStdChannel, Channel, KNr)
            '7.3.11
            If IsNothing(ConnName) Then
                ConnName = ""
            End If

            Try
                If IsHRServer2() Then
                    ' HRServer2 needs an explicit name, so an empty one is replaced by the
                    ' server's default connection. The older server receives the possibly empty
                    ' name with its first argument left out.
                    If ConnName = "" Then ConnName = theSrv.CGetDefaultConnection
                    KNr1 = theSrv.COpen(ConnName)
                Else
                    KNr1 = theSrv.COpen(, ConnName)   'neue Version-Zusammengefasst
                End If
            Catch ex As Exception
                KNr1 = -1
                ELANOpen = False
                If ShowMsg Then
                    DoMsg(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.None, True, True)
                End If
            End Try

            ' Results: 0 or more is a channel; -1 is an unknown failure, also used after an
            ' exception; below -1 is a negated server message number, so -7 shows
            ' GetServerText(7), whether or not ShowMsg is set. A fresh channel that already
            ' reports an error status is reset before use.
            If KNr1 > -1 Then
                ELANOpen = True
                'ServerStatus Fehler?
                If theSrv.CErrStatus(KNr1) <> 0 Then
                    ELANResetChannel(KNr1)
                End If
            ElseIf KNr1 = -1 Then
                ELANOpen = False
                If ShowMsg Then
                    DoMsgErr("Unknown Error Opening Connection " & IIf(ConnName = "", "<StandardConnection>", ConnName), "", True, True)
                End If
            Else
                ELANOpen = False
                DoMsgErr(GetServerText(-KNr1), "", True, True)
            End If
            ' The result is stored even when opening failed, so Channel can become negative.
            ' ELANIsOpen still reports False in that case because it tests Channel > -1.
            If KNr = UseStdChannel Then
                Channel = KNr1
                LogFile.WriteLine("Kanal COpen auf Verb. " + ConnName + " , Nr: " + CStr(KNr1), False)
            Else
                KNr = KNr1
                LogFile.WriteLine("Kanal COpenauf Verb. " + ConnName + ", Extra Kanal, Nr: " + CStr(KNr1), False)
            End If
        End Function
        ''' <summary>
        ''' Takes over a channel opened elsewhere as the new standard channel, after closing the
        ''' current one.
        ''' </summary>
        Sub ChannelReplace(newChannelNr As Short)
            Me.ELANClose()
            LogFile.WriteLine("Kanal Übernahme: Bisher / Kanal2: " + CStr(Channel) + " / " + CStr(newChannelNr), False)
            Channel = newChannelNr
        End Sub
        Function ELANIsOpen() As Boolean
            If Not Me.Created Then Return False
            ELANIsOpen = Channel > -1
        End Function
        ''' <summary>
        ''' For the standard channel, Channel is set to -1 before the server call, so the channel is
        ''' forgotten even when CClose throws. Negative channel numbers are skipped without
        ''' contacting the server.
        ''' </summary>
        Sub ELANClose(Optional KNr As Short = UseStdChannel)
            Dim ex As Exception

            If Not Me.Created Then Exit Sub

            If KNr = UseStdChannel Then
                KNr = Channel
                Channel = -1
            End If
            If KNr < 0 Then Exit Sub
            Try
                theSrv.CClose(KNr)
                LogFile.WriteLine("Kanal Close, Nr: " + CStr(KNr), False)
            Catch ex
                LogFile.WriteLine("Kanal Close Fehler, Nr: " + CStr(KNr), False)
            End Try

        End Sub
        ''' <summary>
        ''' Reads a waiting answer only. Nothing is sent and nothing waits. Returns True only when
        ''' an answer was read. A server error status or a failed read sets IsFehler and returns
        ''' False. Any other status returns False and leaves IsFehler unchanged.
        ''' </summary>
        Function ELANAnswer(ByRef Antwort As String, Optional ByRef IsFehler As Boolean = False, Optional KNr As Short = UseStdChannel) As Boolean
            '1.7.13
            Dim lastState As EServerStatus = Me.ELANDialogStatus(KNr)
            Antwort = ""
            If KNr = UseStdChannel Then KNr = Channel
            If lastState = EServerStatus.ServerFehler Then
                IsFehler = True
                LogFile.WriteLine("ELANAnswer: Status ServerError", False)
                Exit Function
            ElseIf lastState = EServerStatus.AntwortLiegtAn Then
                '14.12.9
                Try
                    ' CReceive is called only when the status says an answer is waiting. HRServer2
                    ' answers are trimmed; older-server answers are passed on unchanged.
                    Antwort = theSrv.CReceive(KNr)
                    If IsHRServer2() Then
                        '5.11.11
                        Antwort = Antwort.Trim
                    End If
                Catch ex As Exception
                    IsFehler = True
                    LogFile.WriteLine("ELANAnswer: " + ex.Message, False)
                    Exit Function
                End Try
                ELANAnswer = True
            Else
                ELANAnswer = False
            End If
        End Function
        ''' <summary>
        ''' Returns False only when the server call throws. Whether the device answers is checked
        ''' separately with ELANDialogStatus or ELANAnswer.
        ''' </summary>
        Function ELANSend(SendStr As String, Optional KNr As Short = UseStdChannel) As Boolean
            If KNr = UseStdChannel Then KNr = Channel
            Try
                theSrv.csend(KNr, SendStr)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Any exception, including one from an unbound server, is reported as ServerFehler, which
        ''' lets callers treat a dead server like a status error.
        ''' </summary>
        Function ELANDialogStatus(Optional KNr As Short = UseStdChannel) As EServerStatus
            'Fehler bei Windows XP, wenn Anzahl offener Kanäle 200 überschreitet

            '1.7.13
            If KNr = UseStdChannel Then
                KNr = Channel
            End If
            Try
                Return theSrv.cstatus(KNr)
            Catch ex As Exception
                Return EServerStatus.ServerFehler
            End Try
        End Function
        ''' <summary>
        ''' An online channel blocks dialogs: ServerOK and ELANPollErrNum both return 10019 for it.
        ''' An exception reads as not online.
        ''' </summary>
        Function ELANIsOnline(Optional KNr As Short = UseStdChannel) As Boolean
            Dim ex As Exception
            If KNr = UseStdChannel Then
                KNr = Channel
            End If
            Try
                Return theSrv.COnlineEnabled(KNr)
            Catch ex
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Older-server dialogs only: waits for the answer to a command that was already sent. A
        ''' Bereit status right after sending gives 10014, and an online channel gives 10019. On
        ''' success the answer goes into Ausgabe and the server error status is returned. A timeout
        ''' or any runtime error jumps to L1 and returns 10012.
        ''' </summary>
        Public Function ELANPollErrNum(ByRef Ausgabe As String, Optional KNr As Short = UseStdChannel, Optional TimeoutMS_Lok As Integer = -1) As Integer
            If KNr = UseStdChannel Then
                KNr = Channel
            End If
            On Error GoTo L1
            If ELANDialogStatus(KNr) = EServerStatus.Bereit Then
                'Keine Antwort von Gerät
                Return 10014 'no answer from device
            End If
            Dim Start As Date
            Dim maxZeit As Integer
            Dim TimeoutInS As Integer
            ' TimeoutMS is in milliseconds despite the variable name. Only the sign of
            ' TimeoutMS_Lok matters: any value above -1 doubles the wait.
            TimeoutInS = Me.TimeoutMS(KNr)
            'Der aktuelle Timeout wird zweimal gebraucht
            If TimeoutMS_Lok > -1 Then
                TimeoutInS = TimeoutInS * 2
            End If

            ' Seconds with a 2 s margin: 3000 ms gives 5 s, and the doubled 6000 ms gives 8 s.
            maxZeit = TimeoutInS / 1000 + 2 'sec mit min. 2 s
            Start = Now
            If ELANIsOnline(KNr) Then
                Return 10019
            End If
            ' Busy-polls the server status with no pause between calls until an answer is waiting
            ' or the limit has passed.
            Do
                If DateDiff(DateInterval.Second, Start, Now) > maxZeit Then GoTo L1
            Loop Until ELANDialogStatus(KNr) = EServerStatus.AntwortLiegtAn
            Ausgabe = theSrv.CReceive(KNr)
            ELANPollErrNum = theSrv.CErrStatus(KNr)
            Exit Function
' Error 91 (object variable not set) additionally shows a message box. Every other error and the
' timeout return 10012 silently.
L1:
            'Time out
            ELANPollErrNum = 10012 'Time-Out bei Ziffern-Dialog
            If Err.Number = 91 Then
                MsgBox("Blockfehler in ECSPollErrNum()")
            End If
            Err.Clear()
        End Function
        ''' <summary>
        ''' Checks the preconditions for a dialog, in order: a live server (10051), an open channel
        ''' (10026), and a channel that is not online (10019). Only the first failing check is
        ''' reported.
        ''' </summary>
        Private Function ServerOK(ByRef ErrorNum As Integer, Optional KNr As Short = UseStdChannel) As Boolean
            '1.7.13
            ErrorNum = 0
            If KNr = UseStdChannel Then
                KNr = Channel
            End If
            If Not Created() Then
                ErrorNum = 10051
            ElseIf KNr < 0 Then
                ErrorNum = 10026
            ElseIf ELANIsOnline(KNr) Then
                ErrorNum = 10019
            End If
            Return ErrorNum = 0
        End Function

        ''' <summary>
        ''' Logs the status, reads and discards any waiting answer so that it cannot be taken as the
        ''' reply to the next command, then asks the server to reset the channel. Errors are ignored
        ''' and the result is always True.
        ''' </summary>
        Function ELANResetChannel(Optional KNr As Short = UseStdChannel) As Boolean
            '2.6.11
            Dim dummy As String = ""
            If KNr = UseStdChannel Then
                KNr = Channel
            End If
            LogFile.WriteLine("ResetChann, Status: " + CStr(Me.ELANDialogStatus(KNr)), False)
            Me.ELANAnswer(Antwort:=dummy, IsFehler:=False, KNr:=KNr)
            Try
                theSrv.CResetChannel(KNr, False)
            Catch ex As Exception
            End Try
            ELANResetChannel = True
        End Function

        ''' <summary>
        ''' Sends one command and returns 0 on success or an error number for GetServerText.
        ''' Precondition failures from ServerOK return before anything is sent. ServerOK is given
        ''' the unresolved KNr because it resolves the default itself.
        ''' </summary>
        Function ELANDialog_ErrNum(SendStr As String, ByRef Antwort As String, Optional KNr As Short = UseStdChannel) As Long
            Dim s1 As Date
            Dim r As Object
            Dim ex As Exception
            Dim ErrCode As Integer = 0

            s1 = Now
            'ServerFehler möglich, falls Durchströmmung nicht aufgehoben wurde
            If Not ServerOK(ErrCode, KNr) Then Return ErrCode
            If KNr = UseStdChannel Then
                KNr = Channel
            End If
            LogFile.WriteLine("ELANDialog_ErrNum Start: " + SendStr, False)
            ' HRServer2 sends and receives in one call and the answer is trimmed. Exceptions are
            ' swallowed and Antwort is then left unchanged, so the result comes from CErrStatus,
            ' which is read in both cases.
            If IsHRServer2_Intern Then
                'Aufruf des CSendAndReceive -Server-Kommandos
                Try
                    r = theSrv.csendandreceive(KNr, SendStr)
                    Antwort = r.ToString.Trim
                    LogFile.WriteLine("ELANDialog_ErrNum Antwort da", False)
                    LogFile.WriteLine("Zeit: " + CStr(CLng(Now.Subtract(s1).TotalMilliseconds)), False)
                Catch ex
                End Try
                ELANDialog_ErrNum = theSrv.CErrStatus(KNr) 'ServerStatus auf ok setzen
            Else
                'Altes Verhalten
                Try
                    ' If the send throws, the current Err number is returned and no polling
                    ' happens.
                    theSrv.CSend(KNr, SendStr)
                Catch ex
                    ELANDialog_ErrNum = Err.Number
                    Exit Function
                End Try
                LogFile.WriteLine("ELANDialog_ErrNum Poll Fertig", False)
                ' A command containing "*" gets twice the channel timeout in ELANPollErrNum.
                If SendStr.IndexOf("*") > -1 Then
                    'nur ein Punkt soll Timeout verdoppeln
                    ELANDialog_ErrNum = ELANPollErrNum(Antwort, KNr, 1)
                Else
                    ELANDialog_ErrNum = ELANPollErrNum(Antwort, KNr, -1)
                End If
            End If
        End Function
        ''' <summary>
        ''' Adds message handling on top of ELANDialog_ErrNum. ErrorMessage is set from
        ''' GetServerText for every result, including 0.
        ''' </summary>
        Function ELANDialog(SendStr As String, ByRef Antwort As String, Optional Options As ESrvDlgOptions = ESrvDlgOptions.NoMsg, Optional ByRef ErrorMessage As String = "", Optional KNr As Short = UseStdChannel) As Boolean
            Dim erg As Long
            LogFile.WriteLine("ELANDialog Start", False)
            erg = Me.ELANDialog_ErrNum(SendStr, Antwort, KNr)
            LogFile.WriteLine("ELANDialog Antwort aus Poll: " + Antwort, False)
            ErrorMessage = GetServerText(erg)
            Select Case Options
                Case ESrvDlgOptions.NoMsg
                    Return erg = 0
                Case ESrvDlgOptions.ShowMsg
                    If erg = 0 Then
                        Return True
                    Else
                        DoMsgErr(ErrorMessage, "", True, True)
                        Return False
                    End If
                ' The OK_ variants also fail on transport success when the device answer is
                ' wrapped in << >>, for example "<<x>>".
                Case ESrvDlgOptions.OK_NoMsg
                    If erg = 0 Then
                        Return Not RegLIsErrorAnswer(Antwort)
                    Else
                        Return False
                    End If
                Case ESrvDlgOptions.OK_ShowMsg
                    If erg = 0 Then
                        If RegLIsErrorAnswer(Antwort) Then
                            DoMsgErr("Errormessage coming from the Device: " & vbCrLf & Antwort, "", True, True)
                            Return False
                        Else
                            Return True
                        End If
                    Else
                        DoMsg(ErrorMessage, "", MessageBoxButtons.OK, MessageBoxIcon.None, True, True)
                        Return False
                    End If
            End Select
        End Function


        ''' <summary>
        ''' Same as ELANDialog but the answer is thrown away, so only success or failure reaches the
        ''' caller.
        ''' </summary>
        Function ELANDialog_1Way(SendStr As String, Optional Options As ESrvDlgOptions = ESrvDlgOptions.NoMsg, Optional ByRef ErrorMessage As String = "", Optional KNr As Short = UseStdChannel) As Boolean
            Dim Ant As String = ""
            ELANDialog_1Way = Me.ELANDialog(SendStr, Ant, Options, ErrorMessage, KNr)
        End Function
        ''' <summary>
        ''' Sends Block one line at a time, each prefixed with Kenn as given with no separator
        ''' added. Block is a local copy, and the loop ends only because ExtrLine shortens it on
        ''' each pass.
        ''' </summary>
        Function ELANDialog_1WayBlock(Kenn As String, Block As String, ByRef Fehler As String, Optional Options As ESrvDlgOptions = ESrvDlgOptions.NoMsg, Optional ByRef ErrorMessage As String = "", Optional KNr As Short = UseStdChannel) As Boolean
            Dim Ant As String = ""
            Fehler = ""
            Do While Block <> ""
                ' With an OK_ option a device error answer already makes ELANDialog return False,
                ' which ends the whole block. Device error lines are only gathered into Fehler
                ' with NoMsg or ShowMsg.
                If Me.ELANDialog(Kenn & TGWString.TBlock.ExtrLine(Block), Ant, Options, ErrorMessage, KNr) Then
                    If RegLIsErrorAnswer(Ant) Then
                        Fehler = Fehler + Ant + vbCrLf
                    End If
                Else
                    Return False
                End If
            Loop
            Return True
        End Function
        ''' <summary>
        ''' The answer is trimmed first, so "  &lt;&lt;x&gt;&gt; " counts as an error answer. Both
        ''' markers must sit at the ends.
        ''' </summary>
        Function RegLIsErrorAnswer(Antwort As String) As Boolean
            RegLIsErrorAnswer = False
            Antwort = Antwort.Trim()
            '26.10.2011
            If Left(Antwort, 2) = "<<" And Right(Antwort, 2) = ">>" Then
                RegLIsErrorAnswer = True
            End If
        End Function
        ''' <summary>
        ''' True when both markers appear anywhere, in any order, so "&gt;&gt; text &lt;&lt;" also
        ''' counts.
        ''' </summary>
        Function RegLContainsError(Antwort As String) As Boolean
            'Diese Funktion prüft, ob irgendwo in der Antwort eine Fehlermeldung steckt,
            'nicht etwas am Ende der Antwort
            RegLContainsError = Antwort.Contains("<<") And Antwort.Contains(">>")
        End Function
        ''' <summary>
        ''' Queries the entry device on the standard channel with a fixed command. A reply
        ''' containing a colon is stored upper-cased in KennName, reduced to its identifier, and
        ''' then used for a version query that yields the type name. KennName is left unchanged when
        ''' the reply has no colon. The "Unknown Device" box appears whenever no type was found,
        ''' regardless of ShowMsg.
        ''' </summary>
        Function ELANGetEntryDev(ByRef KennName As String, ByRef TypeString As String, Optional ShowMsg As Boolean = False) As Boolean
            Dim res As String = ""
            If Not Me.ELANDialog("aa:dirn_", res, IIf(ShowMsg, ESrvDlgOptions.OK_ShowMsg, ESrvDlgOptions.OK_NoMsg)) Then
                Return False
            End If
            TypeString = ""
            If res.Contains(":") Then
                KennName = res.ToUpper
                ' Neu 7.11
                '2.11
                res = TRegLSupp.RegL_ExKenn(res)
                If res = "" Then
                    TypeString = ""
                Else
                    TypeString = ELANGetTypeFrom(res)
                End If
            End If
            If TypeString = "" Then MsgBox("Unknown Device" & vbCrLf & res)
            Return TypeString <> ""
        End Function
        ''' <summary>
        ''' Fills Device only when the lookup succeeds. On failure Device is not touched.
        ''' </summary>
        Function ELANGetEntryDev(ByRef Device As TDevice, Optional ShowMsg As Boolean = False) As Boolean
            Dim KennName As String = ""
            Dim TypeString As String = ""
            If ELANGetEntryDev(KennName, TypeString, ShowMsg) Then
                Device.KennName = KennName
                Device.TypeString = TypeString
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Always uses OK_ShowMsg, so a failed version query shows a message box and returns an
        ''' empty string.
        ''' </summary>
        Function ELANGetTypeFrom(Kenn As String) As String
            Dim Antwort As String = ""
            If Not Me.ELANDialog(Kenn & "ver.", Antwort, ESrvDlgOptions.OK_ShowMsg) Then
                Return ""
            End If
            ELANGetTypeFrom = TRegLSupp.ExtractType(Antwort)
        End Function
        ''' <summary>
        ''' Kenn is first reduced with RegL_ExKenn before "ver." is appended to it.
        ''' </summary>
        Function ELANGetVer(Kenn As String, ByRef dev As TDevice, Optional ShowMsg As Boolean = False) As Boolean
            Dim Antwort As String = ""
            'Neu 7.11
            Kenn = TRegLSupp.RegL_ExKenn(Kenn)
            If Me.ELANDialog(Kenn & "ver.", Antwort, IIf(ShowMsg, ESrvDlgOptions.OK_ShowMsg, ESrvDlgOptions.OK_NoMsg)) Then
                RegL_AllFromVer(Antwort, dev)
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Asks about the LED one past LEDCount, so LEDCount 4 sends "regled# 5". The result is
        ''' True only when the device answers without an error.
        ''' </summary>
        Function ELANExistLEDAddon(Kenn As String, LEDCount As Integer) As Boolean
            Return Me.ELANDialog_1Way(Kenn & "regled# " & (LEDCount + 1), ESrvDlgOptions.OK_NoMsg)
        End Function
        ''' <summary>
        ''' Needs at least three ";"-separated fields: for "a;b;c", fw gets b and Datum gets c.
        ''' Shorter input throws an index error.
        ''' </summary>
        Shared Sub RegL_AllFromVer(rein As String, ByRef dev As TDevice)
            Dim s() As String = Split(rein, ";")
            dev.TypeString = TRegLSupp.ExtractType(rein)
            dev.fw = s(1)
            dev.Datum = s(2)
        End Sub
        Function ELANSendList(Liste As CRegLCommand_List, Optional ShowMsg As Boolean = False) As Boolean
            Dim Antwort As String = ""
            Dim s As String = ""
            If Not Me.ELANDialog(s, Antwort, ESrvDlgOptions.OK_ShowMsg) Then
            End If
            Return True
        End Function
        ''' <summary>
        ''' An empty string stands for both "no name" and an error. ELANOpen closes and reopens the
        ''' standard channel in either case.
        ''' </summary>
        Function ConnGetCurr(Optional KNr As Short = UseStdChannel) As String
            If KNr = UseStdChannel Then
                KNr = Channel
            End If
            Try
                Return theSrv.CGetConnection(KNr)
            Catch ex As Exception
                Return ""
            End Try
        End Function
        ''' <summary>
        ''' Only HRServer2 can list its connections. With the older server the result is Nothing,
        ''' which callers must check for.
        ''' </summary>
        Function ConnGetList() As String()
            If IsHRServer2() Then
                Return theSrv.CGetAvailableConnections()
            Else
                Return Nothing
            End If
        End Function
        ''' <summary>
        ''' Errors are ignored, and the log line is written only when the call succeeded.
        ''' </summary>
        Sub NotifyApp(LaunchCmd As String, Optional KNr As Short = UseStdChannel)
            If KNr = UseStdChannel Then
                KNr = Channel
            End If
            Try
                theSrv.CNotifyApp(KNr, LaunchCmd)
                LogFile.WriteLine("CmdLine auf K " + CStr(KNr) + ": " + LaunchCmd, False)
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' HRServer2 returns the array directly, or Nothing on error. The older server is
        ''' enumerated through a cursor that is passed First and AktKey by reference.
        ''' </summary>
        Public Function NotifyListGet() As String()
            'Resultat-Werte sind CMDLine + Titel
            If IsHRServer2() Then
                Try
                    Return theSrv.CGetApps()
                Catch ex As Exception
                    Return Nothing
                End Try
            Else
                Dim AktKey As String = ""
                Dim First As Boolean = True
                Dim Liste As String = ""
                ' Empty keys are skipped. Each kept key ends with CR LF, so the Split below leaves
                ' a trailing empty element: two entries give three elements, and no entries give
                ' one empty element.
                Do While theSrv.CGetApps(First, AktKey)
                    If AktKey <> "" Then Liste &= AktKey & vbCrLf
                Loop
                Return Split(Liste, vbCrLf)
            End If
        End Function
    End Class
End Module
