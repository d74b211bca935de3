' Shared desktop helpers: registry-backed settings and window positions, special-folder lookup,
' message boxes, file and folder dialogs, process start, stop and check, SQL filter building,
' checkbox groups and MP3 playback. Most registry access goes through the module-level Reg object,
' so Init must run once before PosRead/PosWrite, the file dialogs, OpenPath or TGWConst are used.
' TGWRegistry builds every project path as "Software\" plus the Init argument plus a section name,
' and routes all reads, writes and deletes through one HKCU/HKLM switch. TGWOpenSaveDlg stores the
' last chosen folder under that same project key, so the next dialog opens there. TGWFilter
' collects up to four WHERE fragments and joins them with AND into the SQL returned by SQL().
Public Module modGWToolsSystem

#Region "Ermitteln von Spezialordnern"

    ''' <summary>
    ''' Selector for DirSpecial; AllUsersDocs goes through the shell call below, the others through
    ''' Environment.GetFolderPath.
    ''' </summary>
    Public Enum ESpecialDirs
        AllUsersDocs = 0
        MyDocs = 1
        AllUsersProgData = 2
        System = 3
    End Enum

    ''' <summary>
    ''' Shell folder identifiers; GetSpecialFolderA passes the chosen member unchanged as the
    ''' nFolder argument of SHGetSpecialFolderPath.
    ''' </summary>
    Public Enum mceIDLPaths
        CSIDL_ALTSTARTUP = 29
        CSIDL_APPDATA = 26
        CSIDL_BITBUCKET = 10
        CSIDL_COMMON_ALTSTARTUP = 30
        CSIDL_COMMON_APPDATA = 35
        CSIDL_COMMON_DESKTOPDIRECTORY = 25
        CSIDL_COMMON_DOCUMENTS = 46
        CSIDL_COMMON_FAVORITES = 31
        CSIDL_COMMON_PROGRAMS = 23
        CSIDL_COMMON_STARTMENU = 22
        CSIDL_COMMON_STARTUP = 24
        CSIDL_COMMON_TEMPLATES = 45
        CSIDL_COOKIES = 33
        CSIDL_DESKTOPDIRECTORY = 16
        CSIDL_FAVORITES = 6
        CSIDL_FONTS = 20
        CSIDL_HISTORY = 34
        CSIDL_INTERNET_CACHE = 32
        CSIDL_LOCAL_APPDATA = 28
        CSIDL_PROGRAMS = 2
        CSIDL_PROGRAM_FILES = 38
        CSIDL_PROGRAM_FILES_COMMON = 43
        CSIDL_PERSONAL = 5
        CSIDL_RECENT = 8
        CSIDL_SENDTO = 9
        CSIDL_STARTUP = 7
        CSIDL_STARTMENU = 11
        CSIDL_SYSTEM = 37
        CSIDL_TEMPLATES = 21
        CSIDL_WINDOWS = 36
    End Enum

    ''' <summary>
    ''' ANSI shell entry point that fills a caller-supplied string buffer with the folder path,
    ''' ended by a null character.
    ''' </summary>
    Private Declare Function SHGetSpecialFolderPath Lib "SHELL32.DLL" Alias "SHGetSpecialFolderPathA" (ByVal hWnd As IntPtr, ByVal lpszPath As String, ByVal nFolder As Integer, ByVal fCreate As Boolean) As Boolean

    ''' <summary>
    ''' Returns the shell folder path after it passes through GWString.TGWString.DirFormCheck, or ""
    ''' when the call throws, because the return value is set to "" before the Try.
    ''' </summary>
    Public Function GetSpecialFolderA(ByVal eSpecialFolder As mceIDLPaths) As String
        Dim lpFolderPath As String
        Dim ok As Boolean

        ' 260 characters is the Windows MAX_PATH length, so the buffer is large enough for any
        ' classic path plus its terminator.
        lpFolderPath = Space(260)
        GetSpecialFolderA = ""

        Try
            ok = SHGetSpecialFolderPath(IntPtr.Zero, lpFolderPath, eSpecialFolder, False)
            If Not ok Then Return ""
            ' The text before the first null character is the path; the spaces the buffer was
            ' padded with come after it and are dropped.
            If Not (Trim(lpFolderPath) = Chr(0)) Then
                lpFolderPath = Left$(lpFolderPath, InStr(lpFolderPath, Chr(0)) - 1)
            End If
            lpFolderPath = GWString.TGWString.DirFormCheck(lpFolderPath)
            Return lpFolderPath
        Catch e As Exception
            MessageBox.Show(e.ToString)
        End Try

    End Function


#End Region


#Region "Registry       -   Programminformationen und Programmeinstellungen"

    'Für das gesamte Programm steht unten das globale Registry-Objekt reg zur verfügung.
    '
    'Man stellt das aktuelle verzeichnis auf dem aufzurufenden Rechner ein mit der Sub-Prozed Reg,Init(...)
    'Init sollte einmalgleich zum Programmstart aufzgrufen werden um alle folgenden Zugriffe/Setups/Reads etc. abzusichern.

    Public Const EM_LINEINDEX As Integer = 187

    ''' <summary>
    ''' Global registry helper, Nothing until Init runs; every member below that calls Reg throws a
    ''' NullReferenceException before that.
    ''' </summary>
    Public Reg As TGWRegistry

    ''' <summary>
    ''' Section names appended to the project key; REG_PERS is the default section of the Pos*
    ''' methods.
    ''' </summary>
    Public Const REG_GWTOOLS As String = "GWTools"
    Public Const REG_MISC As String = "Misc"
    Public Const REG_LANGUAGE As String = "Language"
    Public Const REG_PERS As String = "Persistence"

    ''' <summary>
    ''' Call once at program start, e.g. Init("App\Tool") makes every later section resolve under
    ''' HKCU or HKLM "Software\App\Tool\".
    ''' </summary>
    Public Sub Init(ByVal RegPathOhneSoftware As String)
        Reg = New TGWRegistry(RegPathOhneSoftware)
    End Sub

    ''' <summary>
    ''' Wraps Microsoft.Win32.Registry for one project key. The private WriteKey/ReadKey/DelKey take
    ''' a flag choosing LocalMachine (True) or CurrentUser (False); the public CU/LM methods only
    ''' prepend the project path.
    ''' </summary>
    Public Class TGWRegistry
        ''' <summary>
        ''' Holds the key opened by the most recent call; each helper overwrites it and closes it
        ''' when done.
        ''' </summary>
        Private RegKey As Microsoft.Win32.RegistryKey
        Private RegProjectFull As String  'Hauptverzeichnis "Software\".


#Region "interna"

        ''' <summary>
        ''' Prefixes "Software\" and ensures a trailing backslash, so "App\Tool" and "App\Tool\"
        ''' both become "Software\App\Tool\" and a section appends directly.
        ''' </summary>
        Public Sub New(ByVal RegProjectFullPath As String)
            RegProjectFull = "Software\" & RegProjectFullPath
            If Right(RegProjectFull, 1) <> "\" Then
                RegProjectFull = RegProjectFull & "\"
            End If
        End Sub

        ''' <summary>
        ''' Opens the key writable and creates it when OpenSubKey returns Nothing, so writing to a
        ''' new section creates the whole path; the value is always stored as a string.
        ''' </summary>
        Private Sub WriteKey(ByVal HKLM As Boolean, ByVal FullPath As String, ByVal KeyName As String, ByVal newvalue As String)

            If HKLM Then
                RegKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(FullPath, True)
            Else
                RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(FullPath, True)
            End If
            If IsNothing(RegKey) Then
                If HKLM Then
                    RegKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(FullPath)
                Else
                    RegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(FullPath)
                End If
            End If
            RegKey.SetValue(KeyName, newvalue)
            RegKey.Close()
        End Sub
#End Region


        ''' <summary>
        ''' Returns DefaultVal when the key is missing, and GetValue also yields DefaultVal when the
        ''' value name is missing; any stored type is converted with ToString.
        ''' </summary>
        Private Function ReadKey(ByVal HKLM As Boolean, ByVal FullPath As String, ByVal KeyName As String, ByVal DefaultVal As String) As String
            If HKLM Then
                RegKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(FullPath, False)
            Else
                RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(FullPath, False)
            End If
            If IsNothing(RegKey) Then
                Return DefaultVal
            Else
                ReadKey = RegKey.GetValue(KeyName, DefaultVal).ToString
                RegKey.Close()
            End If
        End Function

        ''' <summary>
        ''' A missing key or value is silently ignored: the key check exits early and DeleteValue is
        ''' called with throwOnMissingValue = False.
        ''' </summary>
        Private Sub DelKey(ByVal HKLM As Boolean, ByVal FullPath As String, ByVal KeyName As String)
            If HKLM Then
                RegKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(FullPath, True)
            Else
                RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(FullPath, True)
            End If
            If IsNothing(RegKey) Then
                Exit Sub
            End If
            Try
                RegKey.DeleteValue(KeyName, False)
            Catch e As Exception
            End Try
            RegKey.Close()
        End Sub

        ''' <summary>
        ''' Returns the names of the direct subkeys under the full path (no "Software\" prefix
        ''' added), or Nothing when the key does not exist.
        ''' </summary>
        Public Function SubKeyList(ByVal HKLM As Boolean, ByVal FullPath As String) As String()
            If HKLM Then
                RegKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(FullPath, False)
            Else
                RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(FullPath, False)
            End If
            If IsNothing(RegKey) Then
                SubKeyList = Nothing
            Else
                SubKeyList = RegKey.GetSubKeyNames()
                RegKey.Close()
            End If
        End Function

#Region "Persistenz = Speichern und laden der OBERFLÄCHE!!! (Schriftarten/Formpositionen/Breite/Farben/..."

#Region "interna"


#End Region

#Region "Verbraucher-Schnittstelle Anwendungsverzeichnis, persistierte FORMS und Controls"

        ''' <summary>
        ''' Each form is stored as five values named form name + Suffix + State/X/Y/W/H; e.g. form
        ''' "frmMain", Suffix "2" writes "frmMain2X" etc. State is "2" maximized, "1" minimized, "0"
        ''' normal. Suffix lets one form class keep several positions.
        ''' </summary>
        Public Sub PosWrite(ByVal frm As Form, Optional ByVal Section As String = REG_PERS, Optional ByVal Suffix As String = "")
            Dim UniqueFormName As String
            UniqueFormName = frm.Name & Suffix

            If frm.WindowState = FormWindowState.Maximized Then
                WriteCU(Section, UniqueFormName & "State", "2")
            ElseIf frm.WindowState = FormWindowState.Minimized Then
                WriteCU(Section, UniqueFormName & "State", "1")
            Else
                WriteCU(Section, UniqueFormName & "State", "0")
            End If
            WriteCU(Section, UniqueFormName & "X", CStr(frm.Location.X))
            WriteCU(Section, UniqueFormName & "Y", CStr(frm.Location.Y))
            WriteCU(Section, UniqueFormName & "W", CStr(frm.Size.Width))
            WriteCU(Section, UniqueFormName & "H", CStr(frm.Size.Height))
        End Sub

        ''' <summary>
        ''' Reverse of PosWrite. A saved maximized or minimized state only sets WindowState and
        ''' leaves location and size alone; otherwise location is always applied and width and
        ''' height only when greater than 0.
        ''' </summary>
        Public Sub PosRead(ByRef frm As Form, Optional ByVal Section As String = REG_PERS, Optional ByVal Suffix As String = "")
            Dim UniqueFormName As String
            Dim x, y, w, h As Integer
            Dim P As New Point

            UniqueFormName = frm.Name & Suffix
            ' The State value is read a second time in the ElseIf branch; both reads use the same
            ' key.
            If ToIntNull(ReadCU(Section, UniqueFormName & "State", "0"), 0) = 2 Then
                frm.WindowState = FormWindowState.Maximized
            ElseIf ToIntNull(ReadCU(Section, UniqueFormName & "State", "0"), 0) = 1 Then
                frm.WindowState = FormWindowState.Minimized
            Else
                ' Missing values come back as "0", so a form never saved is moved to 0,0 while
                ' keeping its designer size.
                x = ToIntNull(ReadCU(Section, UniqueFormName & "X", "0"), 0)
                y = ToIntNull(ReadCU(Section, UniqueFormName & "Y", "0"), 0)
                frm.Location = New Point(x, y)
                w = ToIntNull(ReadCU(Section, UniqueFormName & "W", "0"), 0)
                If w > 0 Then frm.Width = w
                h = ToIntNull(ReadCU(Section, UniqueFormName & "H", "0"), 0)
                If h > 0 Then frm.Height = h
            End If

        End Sub

        ''' <summary>
        ''' Writes zeros instead of deleting, so the next PosRead places the form at 0,0 in normal
        ''' state and keeps its current size (W and H of 0 are skipped).
        ''' </summary>
        Public Sub PosReset(ByRef frm As Form, Optional ByVal Section As String = REG_PERS, Optional ByVal Suffix As String = "")
            Dim UniqueFormName As String
            UniqueFormName = frm.Name & Suffix
            WriteCU(Section, UniqueFormName & "State", "0")
            WriteCU(Section, UniqueFormName & "X", "0")
            WriteCU(Section, UniqueFormName & "Y", "0")
            WriteCU(Section, UniqueFormName & "W", "0")
            WriteCU(Section, UniqueFormName & "H", "0")
        End Sub

        ''' <summary>
        ''' Ordinate is compared case-insensitively ("X" or "x"); any other letter returns 0 without
        ''' reading the registry.
        ''' </summary>
        Public Function PosGetSingle(ByRef frm As Form, ByVal Ordinate As String, Optional ByVal Section As String = REG_PERS, Optional ByVal Suffix As String = "") As Integer
            Dim UniqueFormName As String
            Dim ZahlKuerzel As String


            UniqueFormName = frm.Name & Suffix

            ZahlKuerzel = Ordinate.ToLower
            If ZahlKuerzel = "x" Then
                PosGetSingle = ToIntNull(ReadCU(Section, UniqueFormName & "X", "0"), 0)
            ElseIf ZahlKuerzel = "y" Then
                PosGetSingle = ToIntNull(ReadCU(Section, UniqueFormName & "Y", "0"), 0)
            ElseIf ZahlKuerzel = "w" Then
                PosGetSingle = ToIntNull(ReadCU(Section, UniqueFormName & "W", "0"), 0)
            ElseIf ZahlKuerzel = "h" Then
                PosGetSingle = ToIntNull(ReadCU(Section, UniqueFormName & "H", "0"), 0)
            Else
                PosGetSingle = 0
            End If

        End Function

        ''' <summary>
        ''' Reads a fixed absolute HKCU path, not the project key: ProgramID 7 and FeatureNumber 3
        ''' read value "G3" under subkey "Q7". Only the exact text "1" gives True; missing keys fall
        ''' back to "0".
        ''' </summary>
        Function GetSecretFeature(ByVal ProgramID As Integer, ByVal FeatureNumber As Integer) As Boolean
            Return (ReadPathCU("Software\DortavanDatensysteme\Roaming\" _
                               & "Q" & ProgramID.ToString, "G" & FeatureNumber.ToString, "0") = "1")
        End Function

        ''' <summary>
        ''' Same lookup and result as GetSecretFeature.
        ''' </summary>
        Function xxx(ByVal ProgramID As Integer, ByVal FeatureNumber As Integer) As Boolean
            Return (ReadPathCU("Software\DortavanDatensysteme\Roaming\" _
                               & "Q" & ProgramID.ToString, "G" & FeatureNumber.ToString, "0") = "1")
        End Function

#End Region

#Region "App-Einstellungen (liest NEUES Schema)"

        ''' <summary>
        ''' Project-relative accessors: Section is appended to the Init path, so WriteCU("Misc",
        ''' "Last", "x") writes value "Last" under "Software\&lt;Init path&gt;\Misc" in HKCU; the LM
        ''' pair does the same in HKLM.
        ''' </summary>
        Public Sub WriteCU(ByVal Section As String, ByVal KeyName As String, ByVal newvalue As String)
            WriteKey(False, RegProjectFull & Section, KeyName, newvalue)
        End Sub

        Public Function ReadCU(ByVal Section As String, ByVal KeyName As String, ByVal DefaultVal As String) As String
            Return ReadKey(False, RegProjectFull & Section, KeyName, DefaultVal)
        End Function


        Public Sub WriteLM(ByVal Section As String, ByVal KeyName As String, ByVal newvalue As String)
            WriteKey(True, RegProjectFull & Section, KeyName, newvalue)
        End Sub

        Public Function ReadLM(ByVal Section As String, ByVal KeyName As String, ByVal DefaultVal As String) As String
            Return ReadKey(True, RegProjectFull & Section, KeyName, DefaultVal)
        End Function

        ''' <summary>
        ''' Anything other than "0" counts as True, including "True" or "-1"; a missing value
        ''' defaults to "0" and so gives False.
        ''' </summary>
        Public Function ReadCUBool(ByVal Section As String, ByVal KeyName As String) As Boolean
            Return (ReadKey(False, RegProjectFull & Section, KeyName, "0") <> "0")
        End Function

        ''' <summary>
        ''' Stores "1" or "0", which ReadCUBool reads back unchanged.
        ''' </summary>
        Public Sub WriteCUBool(ByVal Section As String, ByVal KeyName As String, ByVal newvalue As Boolean)
            WriteKey(False, RegProjectFull & Section, KeyName, IIf(newvalue, "1", "0"))
        End Sub

#End Region

#Region "Pfadangaben Lesen und Schreiben"

        ''' <summary>
        ''' Absolute variants: FullPath is used as given under the hive, so it must contain the
        ''' "Software\..." part itself.
        ''' </summary>
        Public Sub WritePathCU(ByVal FullPath As String, ByVal KeyName As String, ByVal newvalue As String)
            WriteKey(False, FullPath, KeyName, newvalue)
        End Sub

        Public Function ReadPathCU(ByVal FullPath As String, ByVal KeyName As String, ByVal DefaultVal As String) As String
            Return ReadKey(False, FullPath, KeyName, DefaultVal)
        End Function

        Public Sub WritePathLM(ByVal FullPath As String, ByVal KeyName As String, ByVal newvalue As String)
            WriteKey(True, FullPath, KeyName, newvalue)
        End Sub

        Public Function ReadPathLM(ByVal FullPath As String, ByVal KeyName As String, ByVal DefaultVal As String) As String
            Return ReadKey(True, FullPath, KeyName, DefaultVal)
        End Function

#End Region

#Region "App-Einstellungen löschen"

        ''' <summary>
        ''' Only deletes a value in HKCU under the project path; the section key itself is kept.
        ''' </summary>
        Public Sub DelKeyCU(ByVal Section As String, ByVal KeyName As String)
            DelKey(False, RegProjectFull & Section, KeyName)
        End Sub

#End Region

#End Region

    End Class
#End Region


#Region "PROJECT struct"

    Public Class TGWProject
        Public AppName As String            'Programmtitel
        Public AppNameShort As String      'kurzer Name für RegProjekt
        Public AppDate As String            'letztes Buildour
        Public PacketName As String         'wenns denn sein muss!
        Public RegRoot As String            'Registry-Root "Software\...\"
        Public RegMisc As String            'Registrypfad für Misc-Tisch. "MISC"
        Public Version As String            'Versionsnummer der Assembly "11.2.1203"
        Public CopyrightYears As String     'Copyrightzeitraum: "1991 - 2003"
        Public CopyrightOwner As String     'Copyright-Besitzer
        Public CopyrightOwnerCity As String 'Ort des Copyright-Besitzers
        Public DBVersion As Long

        ''' <summary>
        ''' The assembly name and version come from the assembly containing this module; AppDate is
        ''' the executable's last write time converted to text by ToStringNull.
        ''' </summary>
        Public Sub New()
            AppName = Reflection.Assembly.GetExecutingAssembly.GetName.Name
            AppDate = GWString.ToStringNull(ExeDate, "")
            PacketName = ""
            RegMisc = "MISC"
            Version = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString
        End Sub

        Public Function CopyrightLong() As String
            Return "Copyright © " & CopyrightYears & " by " & CopyrightOwner
        End Function

        ''' <summary>
        ''' Builds "Name V&lt;version&gt;, &lt;AppDate&gt;"; with AppDate empty it ends in ", ".
        ''' </summary>
        Public Function VersionStringLong() As String
            Return AppName & " V" & Version & ", " & AppDate
        End Function

    End Class

    ''' <summary>
    ''' Created when the module is first used, which runs the constructor above and so reads the
    ''' executable's file date.
    ''' </summary>
    Public Project As New TGWProject

#End Region

#Region "check registry for ALLG programms"

    ''' <summary>
    ''' True only when a backslash occurs after position 0: "Firm\App" gives True, "App" and "\App"
    ''' give False.
    ''' </summary>
    Function RegIsAllg(ByVal RegProject As String) As Boolean
        'Liest den Registry-Project auf "Allgemein" Zugriff
        'das passiert, wenn nach "Software" ein "\" folgt
        'also wenn innerhalb der ersten zwei Stellen ein backslash liegt

        Return (RegProject.IndexOf("\") > 0)

    End Function

#End Region

#Region "Nutzerdaten"

    ''' <summary>
    ''' Both values come from the USERDOMAIN and USERNAME environment variables; DomainName is
    ''' returned through ByRef.
    ''' </summary>
    Function UserGetName(Optional ByRef DomainName As String = "") As String
        DomainName = Environ("USERDOMAIN")
        UserGetName = Environ("USERNAME")
    End Function

#End Region

#Region "Spezielle Ordner ordnern"

    ''' <summary>
    ''' Paths from Environment.GetFolderPath pass through DirFormCheck here, while AllUsersDocs gets
    ''' it inside GetSpecialFolderA; an unknown enum value returns "".
    ''' </summary>
    Function DirSpecial(ByVal whatDir As ESpecialDirs) As String
        Select Case whatDir
            Case ESpecialDirs.MyDocs
                Return GWString.TGWString.DirFormCheck(System.Environment.GetFolderPath(Environment.SpecialFolder.Personal))
            Case ESpecialDirs.AllUsersDocs
                Return GetSpecialFolderA(mceIDLPaths.CSIDL_COMMON_DOCUMENTS)
            Case ESpecialDirs.AllUsersProgData
                Return GWString.TGWString.DirFormCheck(System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData))
            Case ESpecialDirs.System
                Return GWString.TGWString.DirFormCheck(System.Environment.GetFolderPath(Environment.SpecialFolder.System))
            Case Else
                Return ""
        End Select
    End Function

#End Region


#Region "Nachrichtenanzeige"

    ''' <summary>
    ''' An empty title is replaced by Application.ProductName; the pressed button is returned
    ''' unchanged.
    ''' </summary>
    Function DoMsg(ByVal Text As String, Optional ByVal Titel As String = "", Optional ByVal Buttons As MessageBoxButtons = MessageBoxButtons.OK, Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.None) As DialogResult
        If Titel = "" Then Titel = Application.ProductName
        Return MessageBox.Show(Text, Titel, Buttons, icon)
    End Function

    ''' <summary>
    ''' Only the Yes button gives True; closing the box any other way gives False.
    ''' </summary>
    Function DoMsgYesNo(ByVal Text As String, Optional ByVal Titel As String = "") As Boolean
        Dim Result As DialogResult
        Result = DoMsg(Text, Titel, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        Return (Result = DialogResult.Yes)
    End Function

    Sub DoMsgErr(ByVal Text As String, Optional ByVal Titel As String = "")
        Dim Result As DialogResult
        Result = DoMsg(Text, Titel, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Sub DoMsgWarn(ByVal Text As String, Optional ByVal Titel As String = "")
        Dim Result As DialogResult
        Result = DoMsg(Text, Titel, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    Sub IntModelessBox(ByVal Text As String, ByVal Titel As String)
    End Sub

#End Region

#Region "ObjectDispose"

    ''' <summary>
    ''' Late-bound call to dispose (needs Option Strict Off); any exception, including one from a
    ''' Nothing reference or an object without dispose, is swallowed.
    ''' </summary>
    Public Sub GWDispose(ByRef obj As Object)
        Try
            obj.dispose()
        Catch
        End Try
    End Sub

#End Region

#Region "WAIT"

    Private Sub Wait(ByVal msToWait As Integer)
        Threading.Thread.Sleep(msToWait)
    End Sub

#End Region

#Region "Trickleien"

    ''' <summary>
    ''' Seconds since local midnight, e.g. at 01:02:03 the result is 3723; the maximum 86399 fits in
    ''' Integer.
    ''' </summary>
    Function TimerSecs() As Integer
        Return DateDiff(DateInterval.Second, New Date(Now.Year, Now.Month, Now.Day, 0, 0, 0), Date.Now)
    End Function

#End Region

#Region "VB6-Typen"

    ''' <summary>
    ''' These return the Type objects of common column types; each result is the same as GetType on
    ''' that type.
    ''' </summary>
    Public Function TypeString() As Type
        Return GetType(String)
    End Function

    Public Function TypeInt32() As Type
        Return GetType(Int32)
    End Function

    Function TypeDate() As Type
        Return GetType(Date)
    End Function

    Function TypeDouble() As Type
        Return GetType(Double)
    End Function

    Function TypeDecimal() As Type
        Return GetType(Decimal)
    End Function

    Function TypeTimeSpan() As Type
        Return GetType(TimeSpan)
    End Function

#End Region

#Region "Programmaufrufe"
    ''' <summary>
    ''' Starts fn with Args and returns as soon as the process has started, without waiting for it;
    ''' False only when Start throws.
    ''' </summary>
    Public Function Execute(ByVal fn As String, Optional ByVal Args As String = "", Optional ByVal ShowMsg As Boolean = False) As Boolean
        Dim startI As New ProcessStartInfo()
        Dim prc As New Process()

        startI.Arguments = Args
        startI.FileName = fn

        prc.StartInfo = startI

        Try
            prc.Start()
        Catch e As Exception
            ' Inside a Catch, Visual Basic fills the Err object from the caught exception, so its
            ' Description is shown.
            If ShowMsg Then DoMsgErr(Err.Description)
            Return False
        End Try

        Return True

    End Function
#End Region

#Region "Programmaufrufe Standard-eMailer oder -Browser"

    ''' <summary>
    ''' Process.Start with a URL goes through the shell, which opens it with the program registered
    ''' for that scheme.
    ''' </summary>
    Public Function ExecuteStdBrowser(ByVal URL As String, Optional ByVal ShowMsg As Boolean = False) As Boolean

        Try
            System.Diagnostics.Process.Start(URL)
        Catch e As Exception
            If ShowMsg Then DoMsgErr(Err.Description)
            Return False
        End Try

        Return True
    End Function

    Public Function ExecuteStdMailer(ByVal MailAdresse As String, Optional ByVal ShowMsg As Boolean = False, Optional ByVal Betreff As String = "", Optional ByVal MailText As String = "") As Boolean
        Dim strLocation As String
        strLocation = "mailto:" & MailAdresse
        If Betreff <> "" Then
            strLocation = strLocation & "?subject=" & Betreff
        End If
        If MailText <> "" Then
            strLocation = strLocation & IIf(Betreff <> "", "&", "?") & "body=" & MailText
        End If

        Try
            System.Diagnostics.Process.Start(strLocation)
        Catch e As Exception
            If ShowMsg Then DoMsgErr(Err.Description)
            Return False
        End Try

        Return True
    End Function

#End Region

#Region "Processabfragen"

#Region "Process Terminate = unhartes beenden aller Processe mit übergeben Namen"

    ''' <summary>
    ''' Kill ends each process with that name immediately, without letting it save or clean up.
    ''' GetProcessesByName returns an empty array, not Nothing, when none match, so the result is
    ''' True then as well.
    ''' </summary>
    Public Function ProcessTerminate(ByVal NameOhneExtension As String) As Boolean

        Dim procs() As Process
        Dim proc As Process
        procs = Process.GetProcessesByName(NameOhneExtension)
        If procs Is Nothing Then
            Return False
        Else
            For Each proc In procs
                proc.Kill()
            Next
            Return True
        End If

    End Function

#End Region

#Region "hartes beenden aller Processe mit übergeben Namen"

    ''' <summary>
    ''' CloseMainWindow only sends a close request to each main window; the process may ask the user
    ''' or ignore it, and processes without a window are not affected.
    ''' </summary>
    Public Function ProcessClose(ByVal NameOhneExtension As String) As Boolean

        Dim procs() As Process
        Dim proc As Process
        procs = Process.GetProcessesByName(NameOhneExtension)
        If procs Is Nothing Then
            Return False
        Else
            For Each proc In procs
                proc.CloseMainWindow()
            Next
            Return True
        End If

    End Function

#End Region


#Region "Process check"

    ''' <summary>
    ''' With SelfCheck the count must exceed 1 so the calling process itself is not counted: two
    ''' instances with this name give True, one gives False.
    ''' </summary>
    Public Function ProcessIsRunning(ByVal NameOhneExtension As String, Optional ByVal SelfCheck As Boolean = False) As Boolean

        If SelfCheck Then
            Return (Process.GetProcessesByName(NameOhneExtension).Length > 1)
        Else
            Return (Process.GetProcessesByName(NameOhneExtension).Length > 0)
        End If

    End Function

#End Region


#Region "VersionsAbfrage"

    ''' <summary>
    ''' Last write time of the running executable, or the default Date when reading it throws.
    ''' </summary>
    Private Function ExeDate() As Date
        Dim ApplicationDate As New IO.FileInfo(Application.ExecutablePath.Trim)
        Try
            ExeDate = ApplicationDate.LastWriteTime
        Catch e As Exception
            ExeDate = Nothing
        End Try
    End Function
#End Region

    ''' <summary>
    ''' File and folder dialogs that remember the last folder in the registry. SetParams defines
    ''' where; without it RegSection stays "" and dialogs start in the application folder and store
    ''' nothing.
    ''' </summary>
    Public Class TGWOpenSaveDlg
        Public TitleOpen As String = "Open"
        Public TitleSave As String = "Save"
        Private FileFilter As String = "All Files (*.*)|*.*"
        Private Extension As String = ""
        Private RegSection As String = ""
        Private RegFolderOpen As String = ""
        Private RegFolderSave As String = ""

        Function OpenDialog(ByRef fn As String, Optional ByVal ShowFileName As Boolean = False) As Boolean
            OpenDialog = OpenSaveDialogIntern(fn, True, ShowFileName)
        End Function

        Function SaveDialog(ByRef fn As String, Optional ByVal ShowFileName As Boolean = False) As Boolean
            SaveDialog = OpenSaveDialogIntern(fn, False, ShowFileName)
        End Function


        ''' <summary>
        ''' Repeats the save dialog until the user picks an existing file, confirms creating a new
        ''' one, or cancels. Answering No shows the dialog again; FileExists tells the caller which
        ''' case happened. The dialog starts with no name preset.
        ''' </summary>
        Function OpenCreateDlg(ByRef fn As String, ByRef FileExists As Boolean, Optional ByVal ShowFileName As Boolean = False) As Boolean
            Dim AFileName As String
            AFileName = ""
            Do While True
                If SaveDialog(AFileName) Then
                    If My.Computer.FileSystem.FileExists(AFileName) Then
                        FileExists = True : fn = AFileName : Return (True)
                    ElseIf DoMsgYesNo("Diese Datei erzeugen?" & vbCr & vbLf & AFileName, "Datei erzeugen") = True Then
                        FileExists = False : fn = AFileName : Return (True)
                    End If
                Else
                    Return False
                End If
            Loop
        End Function

        ''' <summary>
        ''' SPath is both the starting folder and the result; only on OK is it replaced, and written
        ''' to RegFolderOpen when SetParams has set a section.
        ''' </summary>
        Function OpenPath(ByRef SPath As String) As Boolean
            Using FolderDlg As New System.Windows.Forms.FolderBrowserDialog
                With FolderDlg
                    OpenPath = False
                    .SelectedPath = SPath
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        SPath = .SelectedPath
                        OpenPath = True
                        If RegSection <> "" Then Reg.WriteCU(RegSection, RegFolderOpen, SPath)
                    End If
                End With
            End Using
        End Function

        ''' <summary>
        ''' The dialog is held as Object so one block of late-bound property calls serves both
        ''' OpenFileDialog and SaveFileDialog.
        ''' </summary>
        Private Function OpenSaveDialogIntern(ByRef FileName As String, ByVal ShowTheOpenDlg As Boolean, Optional ByVal ShowFilename As Boolean = False) As Boolean
            Dim fdlg As Object

            Dim aDir As String

            fdlg = If(ShowTheOpenDlg, CType(New OpenFileDialog, FileDialog), CType(New SaveFileDialog, FileDialog))
            With fdlg
                ' Only the open dialog insists that the file exists; the save dialog accepts new
                ' names.
                .CheckFileExists = ShowTheOpenDlg
                If RegSection = "" Then
                    .InitialDirectory = GWString.TGWString.DirAppDir
                Else
                    .InitialDirectory = Reg.ReadCU(RegSection, IIf(ShowTheOpenDlg, RegFolderOpen, RegFolderSave), "")
                End If
                .filter = FileFilter
                .filterindex = 1
                .DefaultExt = Extension
                .Title = IIf(ShowTheOpenDlg, TitleOpen, TitleSave)
                If ShowFilename Then .FileName = FileName
                OpenSaveDialogIntern = False
                If .Showdialog() = Windows.Forms.DialogResult.OK Then
                    FileName = .FileName
                    OpenSaveDialogIntern = True
                    ' The folder part of the chosen file is stored, so the next dialog of the same
                    ' kind starts there.
                    If Not RegSection = "" Then
                        aDir = GWString.TGWString.DirExtractPath(.FileName)
                        Reg.WriteCU(RegSection, IIf(ShowTheOpenDlg, RegFolderOpen, RegFolderSave), aDir)
                    End If
                End If
            End With
            fdlg.Dispose()
        End Function

        ''' <summary>
        ''' The parameter RegSection_ carries a trailing underscore so it can be assigned to the
        ''' RegSection field. An empty RegFolderSave makes open and save share one registry value.
        ''' </summary>
        Sub SetParams(Optional ByVal RegSection_ As String = "Misc",
                      Optional ByVal RegFolderOpen As String = "OpenFolder",
                      Optional ByVal RegFolderSave As String = "",
                      Optional ByVal FileFilter As String = "All Files (*.*)|*.*",
                      Optional ByVal DefaultExt As String = "")
            RegSection = RegSection_
            Me.RegFolderOpen = RegFolderOpen
            If RegFolderSave = "" Then
                Me.RegFolderSave = RegFolderOpen
            Else
                Me.RegFolderSave = RegFolderSave
            End If
            Me.FileFilter = FileFilter
            Extension = DefaultExt
        End Sub


    End Class

#End Region


#Region "Container für Checkcontrolarray's"

    ''' <summary>
    ''' Treats controls named base + index (e.g. "chk0", "chk1", or "chk00" with two-digit indexes)
    ''' on one parent as an indexed group, tracking clicks and checked states.
    ''' </summary>
    Public Class TGWCheckControlArray
        Private Container As Object = Nothing
        Private MaxNdx As Integer = -1
        Private BasisName As String = ""
        Private CheckedNdx As Integer
        Private IndexEinstellig As Boolean
        Private HookClick As HookTypeStd = Nothing


#Region "Ereignis-Hooking aufs EREIGNIS"
        ''' <summary>
        ''' Callback signature for HookClickSet; it receives the clicked control and its index.
        ''' </summary>
        Delegate Sub HookTypeStd(ByVal Sender As Object, ByVal index As Integer)

        Sub HookClickSet(ByVal FunctionAddress As HookTypeStd)
            HookClick = FunctionAddress
        End Sub

#End Region


#Region "Construktor und public SUBs für Checkarray"

        ''' <summary>
        ''' Probes indexes 0, 1, 2 ... and hooks Click on each found control. A missing name returns
        ''' Nothing, AddHandler then throws, and the loop stops: with chk0, chk1 and chk3, MaxNdx
        ''' ends at 1 and chk3 is not part of the group; with none found it is -1.
        ''' </summary>
        Public Sub New(ByVal ControlNameWithoutIndex As String, ByRef ControlParent As Object, Optional ByVal IndexEinstellig As Boolean = True)
            'sammelt Verbindung zu den Controls auf
            BasisName = ControlNameWithoutIndex
            Container = ControlParent
            Me.IndexEinstellig = IndexEinstellig

            With Me
                .MaxNdx = 0
                Do
                    Try
                        AddHandler .ControlByNdxError(.MaxNdx).Click, AddressOf EventClick
                        .MaxNdx = .MaxNdx + 1
                    Catch e As Exception
                        .MaxNdx = .MaxNdx - 1
                        Exit Do
                    End Try
                Loop
            End With
        End Sub


#End Region


#Region "CHECK-Funktionen"

        ''' <summary>
        ''' Sets Checked on one control through late binding; an index outside 0..MaxNdx is ignored.
        ''' </summary>
        Public Sub SetCheck(ByVal index As Integer)  'NUR EINEN Check
            Dim ctrl As Object = New Object

            ctrl = ControlByNdx(index)
            If Not ctrl Is Nothing Then
                ctrl.Checked = True
            End If
        End Sub


        Public Function IsChecked(ByVal index As Integer) As Boolean
            Dim ctrl As Object = New Object

            ctrl = ControlByNdx(index)
            If Not ctrl Is Nothing Then
                Return (ctrl.Checked)
            End If
        End Function

#End Region

#Region "CheckERGEBNIS  -  LIEST uns zurück"
        'nach Committag
        Public Function CheckedIndex() As Integer
            ' Index of the last clicked control as set by EventClick; 0 before any click.
            CheckedIndex = CheckedNdx
        End Function

        'vor CommitTag (bereits ausgelöst, sodann Analyse durchführen
        Public Sub CheckedIndex(ByRef IndexList() As Integer)
            ' Collects every checked index in ascending order, e.g. controls 0 and 2 checked gives
            ' {0, 2}.
            Dim i As Integer, j As Integer

            j = -1
            ' ReDim to -1 gives a zero-length array, so with nothing checked the caller receives
            ' an empty array rather than Nothing.
            ReDim IndexList(-1)
            For i = 0 To MaxNdx
                If IsChecked(i) Then
                    j = j + 1
                    ReDim Preserve IndexList(j)
                    IndexList(j) = i
                End If
            Next
        End Sub
#End Region

#Region "CONTROL-TEXT"


        ''' <summary>
        ''' Texts are assigned up to the smaller of MaxNdx and the array's upper bound; controls
        ''' beyond that are hidden. E.g. MaxNdx 4 and three texts: controls 0 to 2 get text, 3 and 4
        ''' become invisible.
        ''' </summary>
        Public Sub SetTexte(ByVal texte() As String)
            Dim anzahl As Integer
            Dim i As Integer

            anzahl = MaxNdx
            If anzahl > texte.GetUpperBound(0) Then anzahl = texte.GetUpperBound(0)

            For i = 0 To anzahl
                ControlByNdx(i).Text = texte(i)
            Next
            For i = anzahl + 1 To MaxNdx
                ControlByNdx(i).Visible = False

            Next
        End Sub
#End Region


#Region "Konvertiernung n:control zu 1:ControlArray"

        ''' <summary>
        ''' Returns Nothing for indexes outside 0..MaxNdx or when the lookup throws, so callers only
        ''' need a Nothing check.
        ''' </summary>
        Private Function ControlByNdx(ByVal ndx As Integer) As Control
            If ndx < 0 Or ndx > MaxNdx Then
                ControlByNdx = Nothing
            Else
                Try
                    ControlByNdx = ControlByNdxError(ndx)
                Catch e As Exception
                    ControlByNdx = Nothing
                End Try
            End If
        End Function

        ''' <summary>
        ''' Builds the name with one or two digits ("0" or "00" format) and looks it up in
        ''' Container's Controls collection, which only searches direct children.
        ''' </summary>
        Private Function ControlByNdxError(ByVal ndx As Integer) As Control
            ControlByNdxError = Container.controls(BasisName & Format(ndx, IIf(IndexEinstellig, "0", "00")))
        End Function

#End Region


#Region "Event-Hook"
        ''' <summary>
        ''' The index is parsed from the last one or two characters of the sender's name, matching
        ''' the digit count used in ControlByNdxError, and the optional hook is then called.
        ''' </summary>
        Public Sub EventClick(ByVal sender As Object, ByVal e As System.EventArgs)
            CheckedNdx = Strings.Right(sender.name, IIf(IndexEinstellig, 1, 2))
            If Not HookClick Is Nothing Then HookClick(sender, CheckedNdx)
            'keine Handler defined
        End Sub
#End Region




    End Class

#End Region


#Region "Filter für Formulare und Datenbeschaffung"
    ''' <summary>
    ''' Holds filter fragments on levels 0 to 3 and joins the non-empty ones with AND. Level 0 is
    ''' the join condition from SetFilterJoin; levels 1 to 3 are set by WhereSetAtLevel.
    ''' </summary>
    Public Class TGWFilter
        'Verwaltet einen Filter für MS-Access (mehrebenen und Joinfähig)
        Private FilterEbene() As String = New String(3) {}
        ''' <summary>
        ''' AND of all non-empty levels, rebuilt by WhereUpdate after every change.
        ''' </summary>
        Private FilterWhere As String
        Private FilterKomplex As String

        ''' <summary>
        ''' Highest level included by WhereGetUserShowAll, kept between 1 and MaxEbene by the
        ''' property setter.
        ''' </summary>
        Private ShowAllMaxLevel_ As Integer = 1
        Private UseKomplex_ As Boolean
        Private RowSourceShowAll As String
        Private KomplexSelect_ As String
        Private KomplexWhere_ As String

        ''' <summary>
        ''' Chooses the query in SQL(): True uses RowSource with all levels, False uses
        ''' RowSourceShowAll with the user levels.
        ''' </summary>
        Public FilterOn As Boolean = False


        ''' <summary>
        ''' The filter starts off, so SQL() returns RowSourceShowAll until a level is set.
        ''' </summary>
        Public Sub New(ByVal RowSourceShowAll As String)
            FilterWhere = ""
            FilterKomplex = ""
            Me.RowSourceShowAll = RowSourceShowAll
            UseKomplex = False
            FilterOn = False
        End Sub

        ''' <summary>
        ''' Out-of-range values are clamped: 0 becomes 1 and 5 becomes 3.
        ''' </summary>
        Public Property ShowAllMaxLevel() As Integer
            Get
                Return ShowAllMaxLevel_
            End Get
            Set(ByVal value As Integer)
                ShowAllMaxLevel_ = value
                If value < 1 Then ShowAllMaxLevel_ = 1
                If value > MaxEbene Then ShowAllMaxLevel_ = MaxEbene
            End Set
        End Property

        Private Property UseKomplex() As Boolean
            Get
                Return UseKomplex_
            End Get
            Set(ByVal value As Boolean)
                UseKomplex_ = value
            End Set
        End Property

#Region "Konstruktoren"
        Private Const MaxEbene As Integer = 3


#End Region

#Region "Filter Einrichten auf jeder Ebene"
        ''' <summary>
        ''' Sets one level and switches the filter on. An empty or blank string clears that level
        ''' and every higher one, so clearing level 1 also drops levels 2 and 3.
        ''' </summary>
        Public Sub WhereSetAtLevel(ByVal Ebene As Integer, ByVal newFilter As String)
            Dim i As Integer

            newFilter = newFilter.Trim()
            ' The clearing loop starts at Ebene, so lower levels keep their fragments.
            If newFilter = "" Then
                For i = Ebene To FilterEbene.Length - 1
                    FilterEbene(i) = ""
                Next
            Else
                FilterEbene(Ebene) = newFilter
            End If
            WhereUpdate()
            UseKomplex_ = False
            FilterOn = True
        End Sub
#End Region


#Region "Filter Abholen für Sql-Abfrage oder für Filtertabellen der Anzeige..."

        ''' <summary>
        ''' Like WhereGet but without level 0 and only up to ShowAllMaxLevel: levels 1 "A=1" and 2
        ''' "B=2" with max level 2 give " WHERE (A=1) AND (B=2)".
        ''' </summary>
        Public Function WhereGetUserShowAll(Optional ByVal WithWhereClause As Boolean = True) As String
            'Wenn FilterOn = True, so kann der UserFilter für die Anzeige der FilterEbene 0 bis Ebene ShowAllMaxLevel angezeigt werden
            'Der Funktion zugrunde liegt der Filter für die EXPORTIERTEN Daten in der beschriebenen Filtertabelle,
            '  Immer ebene 1 als einzige anzeigen und dann von Ebene 2 bis Ebene 3 testen, ob die Filter aktiviert sind
            '  die keinen Filterstring haben, werden übersprungen...
            Dim UserShowAll As String
            Dim Ebene As Integer

            UserShowAll = ""
            If FilterEbene(1) <> "" Then UserShowAll = "(" & FilterEbene(1) & ")"

            ' Empty levels are skipped, so an AND is only inserted between two real fragments.
            For Ebene = 2 To ShowAllMaxLevel_
                If FilterEbene(Ebene) <> "" Then
                    If UserShowAll <> "" Then UserShowAll = UserShowAll & " AND "
                    UserShowAll = UserShowAll & "(" & FilterEbene(Ebene) & ")"
                End If
            Next

            If UserShowAll = "" Then
                Return ""
            Else
                If WithWhereClause Then
                    Return " WHERE " & UserShowAll
                Else
                    Return UserShowAll
                End If
            End If
        End Function

        ''' <summary>
        ''' Returns the combined filter from WhereUpdate, with a leading " WHERE " when requested,
        ''' or "" when no level is set.
        ''' </summary>
        Public Function WhereGet(Optional ByVal WithWhereClause As Boolean = True) As String
            If FilterWhere = "" Then
                Return ""
            Else
                If WithWhereClause Then
                    Return " WHERE " & FilterWhere
                Else
                    Return FilterWhere
                End If
            End If
        End Function

        ''' <summary>
        ''' Stores the join condition on level 0 and the query it belongs to; FilterOn is left as it
        ''' was.
        ''' </summary>
        Public Sub SetFilterJoin(ByVal RowSource As String, ByVal WhereTeil As String)
            'liegt eine zusammenführende Bedinung
            FilterEbene(0) = WhereTeil
            Me.RowSource = RowSource
            WhereUpdate()
        End Sub

        ''' <summary>
        ''' E.g. FilterOn with RowSource "SELECT * FROM T" and level 1 "x=1" gives "SELECT * FROM T
        ''' WHERE (x=1)"; the extra space is harmless in SQL.
        ''' </summary>
        Public Function SQL() As String
            Dim NewSql As String

            If FilterOn Then NewSql = RowSource & " " & WhereGet(True) Else NewSql = RowSourceShowAll & " " & WhereGetUserShowAll(True)
            Return NewSql
        End Function

        ''' <summary>
        ''' Rebuilds FilterWhere from levels 0 to 3 in order, each fragment in parentheses.
        ''' </summary>
        Private Sub WhereUpdate()
            Dim Ebene As Integer

            FilterWhere = ""
            For Ebene = 0 To FilterEbene.Length - 1
                ' Unset array elements are Nothing, which Visual Basic string comparison treats as
                ' "", so they are skipped like cleared levels.
                If FilterEbene(Ebene) <> "" Then
                    If FilterWhere <> "" Then FilterWhere = FilterWhere & " AND "
                    FilterWhere = FilterWhere & "(" & FilterEbene(Ebene) & ")"
                End If
            Next

        End Sub

#End Region

        ''' <summary>
        ''' Query used when the filter is on; set by SetFilterJoin or directly by the caller.
        ''' </summary>
        Public RowSource As String

    End Class

#End Region

#Region "Configs / Constant / Lese und schreibe "
    ''' <summary>
    ''' Holds one setting read from the project key in HKCU at construction and returns it as
    ''' integer or text.
    ''' </summary>
    Public Class TGWConst
        Private Value As Object

        Public Sub New(ByVal RegSection As String, ByVal RegKey As String, ByVal GrU As Object, ByVal GrO As Object, ByVal DefaultVal As Object)
            ' DefaultVal is converted to a string for ReadCU, so the stored value is always text.
            Value = Reg.ReadCU(RegSection, RegKey, DefaultVal)
            If TypeName(DefaultVal) = "integer " Then Return
            If TypeName(DefaultVal) = "string" Then Return
        End Sub

        ''' <summary>
        ''' Converts the stored text with ToIntNull, passing 0 as the second argument.
        ''' </summary>
        Public Function ValueInt() As Integer
            Return ToIntNull(Value, 0)
        End Function

        Public Function ValueStr() As String
            Return GWString.ToStringNull(Value, "")
        End Function

    End Class

#End Region

    Public Class TGWFavoritesMenu

        Sub MenuClick()

        End Sub

    End Class

#Region "Formatdefinitionen"

    Public Class TGWStyleProps
        Public Font As Drawing.Font
        Public LineStyle As Integer
        Public Flatness As Integer
        'Physische-Off
    End Class


    Public Class TGWStyle

        Dim BackCol As Color
        Dim ForeCol As Color

        ''' <summary>
        ''' Copies only the background color of this style onto the control.
        ''' </summary>
        Sub DoStyle(ByRef ctrl As Windows.Forms.Control)

            ctrl.BackColor = BackCol

#Region "Hook"


            Dim typ As Type

            typ = ctrl.GetType

#End Region

        End Sub

    End Class

#End Region


#Region "Cursor"

    ''' <summary>
    ''' Sets both the application-wide wait cursor and the current cursor; CursorDefault undoes
    ''' both, so the two are called as a pair around long work.
    ''' </summary>
    Public Sub CursorWait()
        Application.UseWaitCursor = True
        Cursor.Current = Cursors.WaitCursor
    End Sub

    Public Sub CursorDefault()
        Application.UseWaitCursor = False
        Cursor.Current = Cursors.Default
    End Sub

#End Region


#Region "MPX Player"
    Private Declare Function GetShortPathName Lib "kernel32" Alias "GetShortPathNameA" (ByVal lpszLongPath As String, ByVal lpszShortPath As String, ByVal cchBuffer As Integer) As Integer

    Private Declare Function mciSendString Lib "winmm.dll" Alias "mciSendStringA" (ByVal lpszCommand As String, ByVal lpszReturnString As String, ByVal cchReturnLength As Integer, ByVal hwndCallback As IntPtr) As Integer

    ''' <summary>
    ''' Opens the file through MCI as an MPEGVideo device under sAlias and starts it from the
    ''' beginning. Returns True only when the short path, the open and the play all succeed;
    ''' otherwise the function result stays False. The device stays open under sAlias after the call
    ''' returns.
    ''' </summary>
    Public Function MP3_Play(ByVal sFile As String, ByVal sAlias As String) As Boolean
        Dim lReturn As Long
        Dim sBuffer As String
        Dim sCommand As String
        Dim sReturn As String

        ' Kurzen Pfadnamen der Datei ermitteln
        sBuffer = Space(255)
        ' MCI command strings are split at spaces, so the 8.3 short path, which has no spaces, is
        ' used in the command; a 0 result means the path could not be resolved and nothing is
        ' played.
        lReturn = GetShortPathName(sFile, sBuffer, Len(sBuffer))

        If lReturn <> 0 Then
            sFile = Left$(sBuffer, InStr(sBuffer, Chr(0)) - 1)

            ' Open a Media Content
            sCommand = "open " & sFile & " type MPEGVideo alias " & sAlias
            sReturn = 0
            ' E.g. sAlias "snd1" sends "open <short path> type MPEGVideo alias snd1"; a return of
            ' 0 means success.
            lReturn = mciSendString(sCommand, sReturn, 0, 0)

            If lReturn = 0 Then
                ' Play is addressed by alias and starts at position 0.
                sCommand = "play " & sAlias & " from 0"
                sReturn = 0
                lReturn = mciSendString(sCommand, sReturn, 0, 0)

                If lReturn = 0 Then
                    MP3_Play = True
                End If
            End If
        End If
    End Function

#End Region

End Module
