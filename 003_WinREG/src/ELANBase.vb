''' <summary>
''' Collects the program's shared constants: registry key paths and value names, control-character
''' codes, channel, status, framing and comma modes, and the numbered server error codes, which
''' GetServerText turns into English messages. TViewParams holds the position, scale and view mode
''' of a panel. TDevice describes one device. Setting its type string or firmware rebuilds the path
''' of its commands file, and its family checks go to a TRegFamily object made in Init. Every
''' constructor runs Init first, so the private fields never start out unset.
''' </summary>
Public Module ELANBase
    Public Const REG_SERVER_ALT As String = "HRServer"
    Public Const REG_SERVER_PQ As String = "ContactPQ"
    ''' <summary>
    ''' The base key paths end in a backslash, so a subkey or value name can be joined on directly.
    ''' REG_BASE_SERVER_MISC is REG_BASE_SERVER with "Misc\" added.
    ''' </summary>
    Public Const REG_BASE_SERVER As String = "software\a-fendevex\WinREGServer\"
    Public Const REG_BASE_SERVER_MISC As String = "software\a-fendevex\WinREGServer\Misc\"
    Public Const REG_BASE_PANELS As String = "software\a-fendevex\WinREG\Panel\Panels\"

    Public Const REG_SERVERPATH As String = "ServerPath"
    Public Const REG_SERVER_EXENAME As String = "WinREGServer.exe"
    Public Const REG_TIMEOUT As String = "DefTimeout_s"
    Public Const REG_WAITDIAL_S As String = "ModemDialTimeout_s"
    Public Const REG_TERMINATE As String = "Terminate_s"
    Public Const REG_SERVER_LOG As String = "CommLog"
    Public Const REG_DLL_LOG As String = "DLLLog"
    Public Const REG_USE_HRSERVER As String = "UsePriorServer"

    ''' <summary>
    ''' A relative subfolder with a trailing backslash, so a file name can be appended without a
    ''' separator.
    ''' </summary>
    Public Const APPDATA_SUBDIR As String = "WinREG\"  'Datum://V4.11.2.0: alt="Fendevex\RegelGeraete\WinREG\"

    Public Const REG_CONN_PUBLIC As String = "ConnectionsPublic"

    Public Const REG_SRV_PORT As String = "TCPPort"
    Public Const REG_SRV_IP As String = "TCPAddress"
    Public Const REG_SRV_INTERFACETIMEOUT As String = "InterfaceTimeout"
    Public Const REG_SRV_TIMEOUTTCP_2Device As String = "ServerTimeoutTCP2Device"
    Public Const STD_PORT As Integer = 1601

    ' zur Fehlersuche der Pakete
    '===========================
    Public Const ASCI_STX As Integer = 2
    Public Const ASCI_ACK As Integer = 6
    Public Const ASCI_LF As Integer = 10
    Public Const ASCI_CR As Integer = 13
    Public Const ASCI_DLE As Integer = 16
    Public Const ASCI_NAK As Integer = 21
    Public Const ASCI_SYN As Integer = 22
    Public Const ASCI_ETB As Integer = 23
    Public Const ASCI_CAN As Integer = 24
    Public Const ASCI_EM As Integer = 25
    Public Const ASCI_SUB As Integer = 26
    Public Const ASCI_QUOTMARK As Integer = 34     ' "
    Public Const ASCI_SLASH As Integer = 47     ' /
    Public Const ASCI_COMMA As Integer = 44     ', Chr(44)
    Public Const ASCI_SEMICOLON As Integer = 59     ', Chr(59)

    ''' <summary>
    ''' Channel kinds, numbered 1 to 3.
    ''' </summary>
    Public Const conCOnline As Integer = 1
    Public Const conCStandard As Integer = 2
    Public Const conEmpty As Integer = 3

    ''' <summary>
    ''' Status values, ordered so that conComplete is 0 and conReady is the highest.
    ''' </summary>
    Public Const conReady As Integer = 2
    Public Const conBusy As Integer = 1
    Public Const conComplete As Integer = 0

    Public Const conNoTranslate As Integer = 0
    Public Const conANSIOEM As Integer = 1

    ''' <summary>
    ''' Frame modes run from 0 to 4 in order of growing checking.
    ''' </summary>
    Public Const conFrameWithout As Integer = 0
    Public Const conFrameWithoutEcho As Integer = 1
    Public Const conFrameHost As Integer = 2
    Public Const conFrameChkSumRX As Integer = 3
    Public Const conFrameChkSumRXTX As Integer = 4
    ''' <summary>
    ''' Equals conFrameChkSumRXTX, so a valid frame mode lies in the range 0 to conFrameMax.
    ''' </summary>
    Public Const conFrameMax As Integer = 4

    ''' <summary>
    ''' These act as bit flags: RX (1) Or TX (2) gives RXTX (3), and None is 0.
    ''' </summary>
    Public Const Mod2CommaNone As Integer = 0
    Public Const Mod2CommaRX As Integer = 1
    Public Const Mod2CommaTX As Integer = 2
    Public Const Mod2CommaRXTX As Integer = 3

    ''' <summary>
    ''' Server error codes start at 10011. The numbering has gaps (for example 10030, 10035, 10041,
    ''' 10048 and 10049), and msgModemBusy is a message, not a failure.
    ''' </summary>
    Public Const errCVoll As Integer = 10011
    Public Const errTimeout As Integer = 10012
    Public Const errCommOpenFailure As Integer = 10013
    Public Const errSend As Integer = 10014
    Public Const errReceive As Integer = 10015
    Public Const errNoModemVersion As Integer = 10016
    Public Const errAnswerTooBig As Integer = 10017
    Public Const errOnlineInUse As Integer = 10018
    Public Const errOnlineActive As Integer = 10019
    Public Const errNoOnlineChannel As Integer = 10020
    Public Const errOnlineSwitchFailure As Integer = 10021
    Public Const errCloseClients As Integer = 10022
    Public Const errOverrunFIFO As Integer = 10023
    Public Const errReadyMode As Integer = 10024
    Public Const errClosePort As Integer = 10025 'Datum://V4.11.1.0:
    Public Const errNotOpenChann As Integer = 10026 'Datum://V4.11.1.0:
    Public Const errPortInUseApp As Integer = 10027 'Datum://V4.11.1.0:
    Public Const errNoPhoneNumber As Integer = 10028 'Datum://V4.11.1.0:
    Public Const errModem As Integer = 10029
    Public Const msgModemBusy As Integer = 10031
    Public Const errCONnNameFaulty As Integer = 10032
    Public Const errPortInUseCONn As Integer = 10033
    Public Const errAllPortsUsed As Integer = 10034
    Public Const errStatChkSumRX As Integer = 10036
    Public Const errStatChkSumTX As Integer = 10037
    Public Const errAlreadyActive As Integer = 10038
    Public Const errInternal As Integer = 10039
    Public Const ERRConnFile As Integer = 10040
    Public Const Err_HostPort As Integer = 10042
    Public Const errAlreadyOpen As Integer = 10043
    Public Const errConnFaulty As Integer = 10044
    Public Const errTooManyChannels As Integer = 10045
    Public Const errSKNoAnswer As Integer = 10046
    Public Const errSock As Integer = 10047
    Public Const errServerTimeout As Integer = 10050
    Public Const errServerOpenProblem As Integer = 10051
    Public Const errServerUnknownCmd As Integer = 10052

    ''' <summary>
    ''' FirstErrorNumber aliases errCVoll, so the range is 10011 to 10060. Not every number in that
    ''' range has a constant or a text.
    ''' </summary>
    Public Const LastErrorNumber As Integer = 10060
    Public Const FirstErrorNumber As Integer = errCVoll


    ''' <summary>
    ''' Maps an error code to its English message. Any ID without a Case returns the empty string it
    ''' starts with: for example 10030, anything outside the range, or 0.
    ''' </summary>
    Public Function GetServerText(ID As Integer) As String
        Dim Text As String = ""

        Select Case (ID)
            Case errCVoll
                Text = "Maximum count of channels on this port has reached."
            Case errTimeout
                Text = "Timeout! Device did not reply."
            Case errCommOpenFailure
                Text = "Open Port Failure"
            Case errSend
                Text = "Send Error"
            Case errReceive
                Text = "Receive Error"
            Case errNoModemVersion
                Text = "This version is not able to connect via modem."
            Case errAnswerTooBig
                Text = "The answer is too big for this command."
            Case errOnlineInUse
                Text = "The only available Online Channel is already open on this Connection."
            Case errOnlineActive
                Text = "An Online Channel is active on this Connection."
            Case errNoOnlineChannel
                Text = "This operation is only possible with an online channel."
            Case errOnlineSwitchFailure
                Text = "Online Channel switch failure."
            Case errCloseClients
                Text = "HRServer has detected open channels. If there are applications running: Please terminate them. If there was an abort: Terminate the server by the task list (ctrl-alt-del) or wait until the server has terminated itself."
            Case errOverrunFIFO
                Text = "Overrun at the UART's FIFO. Characters have been lost therefore."
            Case errReadyMode
                Text = "A Reg-L command can be sent only, until the preceding command has been processed."
            Case errClosePort
                Text = "An Error occurred when closing the port."
            Case errNotOpenChann
                Text = "This channel number does not exist or the channel is not opened."
            Case errPortInUseApp
                Text = "The interface is used by another program or the serial port could not be found."
            Case errNoPhoneNumber
                Text = "No phone number found for modem dialing. Please start the menu item Settings."
            Case errModem
                Text = "A problem occurred while accessing the modem. Please check all cables and so on."
            Case msgModemBusy
                Text = "The other modem is either busy or does not pick up or the process was cancelled."
            Case errCONnNameFaulty
                Text = "A Connection with this name could not be found."
            Case errPortInUseCONn
                Text = "This port is already used by another Connection."
            Case errAllPortsUsed
                Text = "All ports of that kind are in use."
            Case errStatChkSumRX
                Text = "Checksum error while receiving."
            Case errStatChkSumTX
                Text = "Checksum error while sending."
            Case errAlreadyActive
                Text = "The Connection You want to use as the base of Your individual phone number is already active. Close all applications using that connection."
            Case errInternal
                Text = "Internal Error"
            Case ERRConnFile
                Text = "Error opening Connection File"
            Case Err_HostPort
                Text = "Problem Connecting to TCP Device"
            Case errAlreadyOpen
                Text = "Channel already open."
            Case errConnFaulty
                Text = "Connection invalid"
            Case errTooManyChannels
                Text = "Too many channels open"
            Case errSKNoAnswer
                Text = "SK No Answer"
            Case errServerTimeout
                Text = "ServerTimeout"
            Case errServerOpenProblem
                Text = "WinREG-Server could not be startet successfully."
            Case errServerUnknownCmd
                Text = "Unknown Server-Command "
        End Select

        Return Text
    End Function

    ''' <summary>
    ''' Returns the code unchanged, except that 151 becomes 45. ANSIByte(151) gives 45, and
    ''' ANSIByte(65) gives 65.
    ''' </summary>
    Public Function ANSIByte(CodeUnicode As Integer) As Integer
        ' Gibt den ANSICode des Unicodes zurück
        '
        Dim Ansi As Integer = CodeUnicode

        Select Case CodeUnicode
            Case 151
                Ansi = 45
        End Select

        Return Ansi
    End Function

    ''' <summary>
    ''' Returns an empty string on every call.
    ''' </summary>
    Public Function DLLGetFolder() As String

        Return ""

    End Function

End Module

''' <summary>
''' Panel display settings. x, y and Faktor start at 0, the view defaults to WithIO, and the add-on
''' defaults to Keines.
''' </summary>
Public Class TViewParams
    Public x As Integer
    Public y As Integer
    Public Faktor As Double
    Public PanelView As EPanelViews = EPanelViews.WithIO
    Public PanelViewAddon As EPanelAddons = EPanelAddons.Keines

End Class

''' <summary>
''' Describes one device through its identifier, type, firmware and connection. Type and firmware
''' changes recompute the derived commands file path, and validity rests only on whether a type code
''' has been set.
''' </summary>
Public Class TDevice

    ' Daten für Anzeige etc.
    Public Conn As String        ' Als Adresse (z.B. 2.1)
    ''' <summary>
    ''' 0 unless set after Init.
    ''' </summary>
    Public Simulation As Integer

    ' Die Geräte Nummer muss nicht eindeutig sein !
    Public SN As String
    Public Datum As String
    Public LEDCount As Integer

    ' Adresse am Com 3 Interface
    ' Wert "-1" bedeutet !> Keine Adressierung <!
    Public COM3Adresse As Integer

    ''' <summary>
    ''' Kenn_ is derived from the name by RegL_ExKenn. The public Kenn hides it while the device is
    ''' invalid.
    ''' </summary>
    Private Kenn_ As String
    Private KennName_ As String
    Private FW_ As String
    ''' <summary>
    ''' The numeric form of FW_, kept in step by the fw setter.
    ''' </summary>
    Private FWDbl_ As Double
    Private IsAA_ As Boolean
    Private TypeString_ As String
    Private TypeCode_ As ETypeCodes

    ''' <summary>
    ''' Replaced with a new instance on every Init. All family checks go through it.
    ''' </summary>
    Private Family_ As ELAN_HRSrv.TRegFamily
    ''' <summary>
    ''' Built only by the TypeString and fw setters, from the current type code and firmware.
    ''' </summary>
    Private CommandsFile_ As String
    Private FileName_ As String

    Public Sub New()
        Init()
    End Sub

    ''' <summary>
    ''' With an empty KennName, the object keeps its Init defaults, so TypeCode stays None and
    ''' Valid() is False. Otherwise fw is set last, so the commands file path is rebuilt from both
    ''' the new type and the new firmware.
    ''' </summary>
    Public Sub New(ByVal KennName As String, TypeString As String, fw As String)

        ' Leerer DeviceString
        '====================
        Me.New()

        If KennName = "" Then Exit Sub

        Me.KennName = KennName
        Me.TypeString = TypeString
        Me.fw = fw
    End Sub

    ''' <summary>
    ''' Resets the object to an invalid, empty state. TypeCode None makes Valid() False, and
    ''' COM3Adresse -1 means no addressing. LEDCount is not touched here.
    ''' </summary>
    Public Sub Init()
        TypeCode_ = ETypeCodes.None
        TypeString_ = ""
        COM3Adresse = -1
        Simulation = 0

        FW_ = ""
        FWDbl_ = 0.0
        Kenn_ = "---"
        KennName_ = "---"
        IsAA_ = False
        Family_ = New ELAN_HRSrv.TRegFamily
        CommandsFile_ = ""
        FileName_ = ""
        Conn = ""
        SN = ""
        Datum = ""
    End Sub

    ''' <summary>
    ''' Clears everything, then records only the file name. Afterwards the device is still invalid
    ''' until a type is set.
    ''' </summary>
    Public Sub DevFromFile(fn As String)

        Init()
        FileName = fn
    End Sub

    ''' <summary>
    ''' Copies identity data from another device after a reset. TypeCode is copied before fw, so the
    ''' fw setter builds the commands file path from the copied type. Simulation and COM3Adresse
    ''' keep their Init values.
    ''' </summary>
    Public Sub DevFromELAN(Dev As TDevice)

        Init()

        With Dev
            Me.Conn = .Conn
            ' IsAA_ is copied straight from the private field, because no property exposes it.
            Me.IsAA_ = .IsAA_
            Me.TypeCode = .TypeCode
            Me.fw = .fw
            Me.KennName = .KennName
            Me.SN = .SN
            Me.Datum = .Datum
        End With

    End Sub

    ' fuer *.mdb:
    Private Sub DevDataFromDataset()
    End Sub

    Public ReadOnly Property CommandsFile As String
        Get
            CommandsFile = CommandsFile_
        End Get
    End Property

    Public Property TypeString() As String
        Get
            TypeString = TypeString_
        End Get
        Set(value As String)
            ' The type code has to be stored before MakeFWBaseFN runs, because that function reads
            ' TypeCode_.
            TypeCode_ = RegLSupp.TRegLSupp.ELANTypeCode(value)
            CommandsFile_ = ELAN_HRSrv.ControlFileDir + MakeFWBaseFN()

            ' An unrecognised string is stored as "UNKNOWN". The code is still not None, so
            ' Valid() returns True.
            If TypeCode_ = ETypeCodes.Unknown Then
                TypeString_ = "UNKNOWN"
            Else
                TypeString_ = value

            End If

        End Set
    End Property

    Public Property TypeCode As ETypeCodes
        Get
            TypeCode = TypeCode_
        End Get
        Set(Item As ETypeCodes)
            ' The stored string comes from the code, not from the caller. Unlike the TypeString
            ' setter, this setter leaves CommandsFile_ unchanged.
            TypeString_ = RegLSupp.TRegLSupp.ELANTypeString(Item)
            TypeCode_ = Item
        End Set
    End Property

    Public Property FileName As String
        Get
            FileName = FileName_
        End Get
        Set(value As String)
            FileName_ = value
        End Set
    End Property

    ''' <summary>
    ''' True as soon as any type code other than None is set, including Unknown.
    ''' </summary>
    Public Function Valid() As Boolean
        Valid = Not (TypeCode_ = ETypeCodes.None)
    End Function

    Public ReadOnly Property Kenn() As String
        Get
            If Not Valid() Then
                Kenn = "---"
            Else
                Kenn = Kenn_
            End If

        End Get
    End Property

    ''' <summary>
    ''' The getter returns the upper-case form. Kenn_ is derived from the value as passed, before it
    ''' is changed to upper case.
    ''' </summary>
    Public Property KennName As String
        Get
            KennName = KennName_
        End Get
        Set(Value As String)
            Kenn_ = RegLSupp.TRegLSupp.RegL_ExKenn(Value)
            KennName_ = Value.ToUpper()
        End Set
    End Property

    ''' <summary>
    ''' Two devices are equal when their names and connections match without regard to case. Type
    ''' and firmware are ignored.
    ''' </summary>
    Public Function IsEqual(Device As TDevice) As Boolean

        IsEqual = False
        If KennName.ToUpper = Device.KennName.ToUpper And
            Me.Conn.ToUpper = Device.Conn.ToUpper Then IsEqual = True

    End Function

    Public Property fw() As String
        Get
            fw = FW_
        End Get
        Set(value As String)
            FW_ = value
            ' Val reads the leading number, so "4.12" gives 4.12, "4.12a" gives 4.12 and "abc"
            ' gives 0.
            FWDbl_ = Val(FW_)
            CommandsFile_ = ELAN_HRSrv.ControlFileDir + MakeFWBaseFN()
        End Set
    End Property

    Public ReadOnly Property FWDbl() As String
        Get
            FWDbl = FWDbl_
        End Get
    End Property

    ''' <summary>
    ''' Compares a raw integer with the enum's numeric value.
    ''' </summary>
    Public Function IsThisDev(code As Integer) As Boolean
        Return code = CInt(TypeCode)
    End Function

    ''' <summary>
    ''' An invalid device returns False before the family object is asked.
    ''' </summary>
    Public Function IsReglerFam() As Boolean
        If Not Valid() Then Return False

        Return Family_.IsFamily(CInt(TypeCode), EFamilies.WinREG)
    End Function

    ''' <summary>
    ''' Returns True only for the WinREG family. For the EOR or PQ family it first shows a message
    ''' box; any other family returns False without a message.
    ''' </summary>
    Public Function IsReglerFamMsg() As Boolean
        IsReglerFamMsg = False

        If Not Valid() Then Exit Function

        If Family_.IsFamily(CInt(TypeCode), EFamilies.WinREG) Then
            IsReglerFamMsg = True
        ElseIf Family_.IsFamily(CInt(TypeCode), EFamilies.WinEOR) Then
            MsgBox("EOR !")
            IsReglerFamMsg = False
        ElseIf Family_.IsFamily(CInt(TypeCode), EFamilies.PQ) Then
            MsgBox("PQ !")
            IsReglerFamMsg = False
        End If

    End Function

    Public Function IsReglerFamNoPan() As Boolean
        If Not Valid() Then Return False

        Return Family_.IsFamilyWinREGNoPan(CInt(TypeCode))
    End Function

    ''' <summary>
    ''' Joins the type string, the parts of FW_ that Copy2Delim and CopyFromDelim take around ".",
    ''' and ".xml", separated by hyphens. Both setters that call it prefix the result with
    ''' ControlFileDir.
    ''' </summary>
    Private Function MakeFWBaseFN() As String
        Dim Res As String = ""

        Res = RegLSupp.TRegLSupp.ELANTypeString(TypeCode_) + "-"
        Res += GWString.TGWString.Copy2Delim(FW_, ".") & "-"   ' veraltet aber im Verkehr
        Res += GWString.TGWString.CopyFromDelim(FW_, ".") & ".xml"

        Return Res
    End Function
End Class
