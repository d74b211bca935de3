' Shared system helpers for a Windows Forms application. They cover registry persistence under a
' per-project key below Software, special-folder lookup, and file and folder dialogs that remember
' their last folder in the registry. They also cover a criteria-based SQL text builder,
' type-category checks, process launching and control, message boxes that can be routed to a log
' file, MCI audio playback and FTP transfers through My.Computer.Network. Init must run before
' anything touches Reg: TGWConst, PosRead/PosWrite and dialogs configured with SetParams all read
' or write through it. Project exists from module load, and DoMsg reads its logging flags on every
' message.
Imports System
Imports System.IO
Imports Microsoft.Win32
Imports Microsoft.VisualBasic

Public Module modGWToolsSystem
    ''' <summary>
    ''' Created when the module is first used; DoMsg consults its Messages2LogFile and
    ''' Messages2LogFileOnly flags for every message.
    ''' </summary>
    Public Project As New TGWProject
    ''' <summary>
    ''' Stays Nothing until Init assigns it, so any Reg call made earlier raises a
    ''' NullReferenceException.
    ''' </summary>
    Public Reg As TGWRegistry
    Public Const REG_GWTOOLS As String = "GWTools"
    Public Const REG_MISC As String = "Misc"
    Public Const REG_LANGUAGE As String = "Language"
    Public Const REG_PERS As String = "Persistence"

    Public Const FILEFLT_XLALL As String = "Excel files (*.xls/-x/-m)|*.xls;*.xlsx;*.xlsm|All files (*.*)|*.*"
    Public Const FILEFLT_TXT As String = "Text Files (*.txt)|*.txt|All files (*.*)|*.*"
    Public Const PW_GWSYS As String = "PASSWORD_PLACEHOLDER"
    Public SUPPORTMODE As Boolean = False
    ''' <summary>
    ''' Built once from DirAppDir when the module initializes; Init only checks whether this file
    ''' exists to set SUPPORTMODE.
    ''' </summary>
    Public SupportFN As String = GWString.TGWString.DirAppDir & "support.gwsys"
    Public HOMEMODE As Boolean = False

    Public CurrentStyleProps As New TGWStyleProps
    Public Const EM_LINEINDEX As Int32 = &HBB
    ''' <summary>
    ''' DirSpecial has a Case for five of these members; Application falls through the Select and
    ''' yields an empty string.
    ''' </summary>
    Public Enum ESpecialDirs
        AllUsersDocs = 0
        MyDocs = 1
        AllUsersProgData = 2
        LocalProgData = 3
        System = 4
        Application = 5
    End Enum
    Public GWTypeCat As New TGWTypeCat
    ''' <summary>
    ''' TypeCatFromSysType never returns TextXL, so that category appears only where a caller sets
    ''' it directly.
    ''' </summary>
    Public Enum ETypeCat
        Real = 0
        Int = 1
        Text = 2
        TextXL = 3
        Bool = 4
        Datum = 5
        Obj = 6
        Unknown = 7
    End Enum
    ''' <summary>
    ''' Windows CSIDL folder identifiers, passed unchanged as nFolder to SHGetSpecialFolderPath.
    ''' </summary>
    Public Enum mceIDLPaths
        CSIDL_ALTSTARTUP = &H1D
        CSIDL_APPDATA = &H1A
        CSIDL_BITBUCKET = &HA
        CSIDL_COMMON_ALTSTARTUP = &H1E
        CSIDL_COMMON_APPDATA = &H23
        CSIDL_COMMON_DESKTOPDIRECTORY = &H19
        CSIDL_COMMON_DOCUMENTS = &H2E
        CSIDL_COMMON_FAVORITES = &H1F
        CSIDL_COMMON_PROGRAMS = &H17
        CSIDL_COMMON_STARTMENU = &H16
        CSIDL_COMMON_STARTUP = &H18
        CSIDL_COMMON_TEMPLATES = &H2D
        CSIDL_COOKIES = &H21
        CSIDL_DESKTOPDIRECTORY = &H10
        CSIDL_FAVORITES = &H6
        CSIDL_FONTS = &H14
        CSIDL_HISTORY = &H22
        CSIDL_INTERNET_CACHE = &H20
        CSIDL_LOCAL_APPDATA = &H1C
        CSIDL_PROGRAMS = &H2
        CSIDL_PROGRAM_FILES = &H26
        CSIDL_PROGRAM_FILES_COMMON = &H2B
        CSIDL_PERSONAL = &H5
        CSIDL_RECENT = &H8
        CSIDL_SENDTO = &H9
        CSIDL_STARTUP = &H7
        CSIDL_STARTMENU = &HB
        CSIDL_SYSTEM = &H25
        CSIDL_TEMPLATES = &H15
        CSIDL_WINDOWS = &H24
    End Enum

    ''' <summary>
    ''' ANSI entry point; the String argument serves as the output buffer, so the caller must
    ''' preallocate it with enough characters for a path.
    ''' </summary>
    Private Declare Function SHGetSpecialFolderPath Lib "SHELL32.DLL" Alias "SHGetSpecialFolderPathA" _
       (ByVal hWnd As IntPtr, ByVal lpszPath As String, ByVal nFolder As Integer, ByVal fCreate As Boolean) As Boolean

    ''' <summary>
    ''' Returns 0 on success and a nonzero MCI error code otherwise; MP3_Play relies on that.
    ''' </summary>
    Private Declare Function mciSendString Lib "winmm.dll" Alias "mciSendStringA" (ByVal lpszCommand As String, ByVal lpszReturnString As String, ByVal cchReturnLength As Integer, ByVal hwndCallback As IntPtr) As Integer
    ''' <summary>
    ''' Returns the length of the short path written into the buffer, or 0 on failure.
    ''' </summary>
    Private Declare Function GetShortPathName Lib "kernel32" Alias "GetShortPathNameA" (ByVal lpszLongPath As String, ByVal lpszShortPath As String, ByVal cchBuffer As Integer) As Integer


    ''' <summary>
    ''' Fills a 260-space buffer through the API, cuts it at the first null character and normalizes
    ''' the result with DirFormCheck. Example: the API writes "C:\Users\Public\Documents" followed
    ''' by a null, InStr finds the null at position 26, and Left keeps 25 characters.
    ''' </summary>
    Public Function GetSpecialFolderA(ByVal eSpecialFolder As modGWToolsSystem.mceIDLPaths) As String
        Dim astrParms As String
        Dim strRet As String
        Dim lngLen As Integer
        Dim b As Boolean

        'Desc:  Makes a call to the Windows API function SHGetSpecialFolderPath to obtain this special
        '       folder along with performing all of the required data type conversion to
        '       return a string from the call.
        'Parms: In: eSpecialFolder (mceIDLPaths): Specify which special path to return.  These
        '                                         values are found associated with the mceIDLPaths
        '                                         enumeration.
        'Notes: When the value returned from the system has a Null character in it, this special
        '       case code is executed to parse out just the directory name.
        'SysDepend:  Windows API

        astrParms = Space$(260)
        strRet = ""
        Try
            ' The Boolean result is not consulted; success is judged only by the buffer contents
            ' below.
            b = SHGetSpecialFolderPath(0, astrParms, eSpecialFolder, False)

            ' The null scan runs unless the trimmed buffer consists of exactly one null character.
            If Trim(astrParms) <> vbNullChar Then
                ' Adds handling for when return value has null character in it.
                lngLen = InStr(astrParms, vbNullChar)
                astrParms = Left$(astrParms, lngLen - 1)

            End If
            astrParms = GWString.TGWString.DirFormCheck(astrParms)
            strRet = astrParms
        Catch ex As Exception
            ' Any exception is shown in a message box, and the function returns the empty strRet.
            MessageBox.Show(ex.ToString)
        End Try

        GetSpecialFolderA = strRet

    End Function

    ''' <summary>
    ''' Must run once at startup before Reg is used. The argument is the key path below Software,
    ''' and the two mode flags depend only on whether the support file and home.txt exist in the
    ''' application directory.
    ''' </summary>
    Public Sub Init(RegPathOhneSoftware As String)
        Reg = New TGWRegistry(RegPathOhneSoftware)
        SUPPORTMODE = TGWFileSupp.Exists(SupportFN)
        HOMEMODE = TGWFileSupp.Exists(GWString.TGWString.DirAppDir & "home.txt")
    End Sub

    ''' <summary>
    ''' DomainName is an output parameter; both values come from environment variables and are empty
    ''' when those variables are not set.
    ''' </summary>
    Public Function UserGetName(Optional ByRef DomainName As String = "") As String
        DomainName = Environ("USERDOMAIN")
        UserGetName = Environ("USERNAME")
    End Function

    ''' <summary>
    ''' Only AllUsersDocs goes through the Windows API; the other cases use
    ''' Environment.GetFolderPath. An exception or an empty result returns "", and any non-empty
    ''' path goes through DirFormCheck.
    ''' </summary>
    Public Function DirSpecial(whatDir As ESpecialDirs) As String

        Dim result As String = ""
        Try
            Select Case whatDir
                Case ESpecialDirs.MyDocs
                    result = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                Case ESpecialDirs.AllUsersDocs
                    result = GetSpecialFolderA(mceIDLPaths.CSIDL_COMMON_DOCUMENTS)
                Case ESpecialDirs.AllUsersProgData
                    result = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                Case ESpecialDirs.LocalProgData
                    result = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
                Case ESpecialDirs.System
                    result = Environment.GetFolderPath(Environment.SpecialFolder.System)
            End Select

        Catch ex As Exception
            Return ""
        End Try

        If result = "" Then
            Return ""
        Else
            Return GWString.TGWString.DirFormCheck(result)
        End If
    End Function

    ''' <summary>
    ''' Each constant is a "description|pattern" pair in the format FileDialog.Filter expects, with
    ''' German descriptions, unlike the English FILEFLT_ constants above.
    ''' </summary>
    Public Class TGWFileFilter
        Public Const ExcelNeu As String = "Excel-Dateien (*.xlsx/-m)|*.xlsx;*.xlsm"
        Public Const ExcelAlt As String = "Excel-Dateien (*.xls)|*.xls"
        Public Const ExcelAlle As String = "Excel-Dateien (*.xls/-x/-m)|*.xls;*.xlsx;*.xlsm"
        Public Const Alle As String = "Alle Dateien (*.*)|*.*"
        Public Const MDB As String = "Access Datenbanken (*.mdb)|*.mdb"
        Public Const ACCDB As String = "Access Datenbanken (*.accdb)|*.accdb"
        Public Const Text As String = "Text-Dateien (*.txt)|*.txt"
        ''' <summary>
        ''' Appends a pipe after every filter, so the joined text carries one extra trailing
        ''' separator, which is handed to CutRight with 1. Example: Combine(Text, Alle) builds
        ''' "Text-Dateien (*.txt)|*.txt|Alle Dateien (*.*)|*.*|" before the cut.
        ''' </summary>
        Public Shared Function Combine(ParamArray FileFilters() As String) As String
            Dim Result As String = ""
            For Each filter As String In FileFilters
                Result = Result & filter & "|"
            Next
            Return GWString.TGWString.CutRight(Result, 1)
        End Function
    End Class

    ''' <summary>
    ''' Wraps HKEY_CURRENT_USER and HKEY_LOCAL_MACHINE access. Section-based members prefix the
    ''' project path held in RegProjectFull, while the Path members take a full path relative to the
    ''' hive root. Every value is written as a string, and every operation opens and closes its own
    ''' key.
    ''' </summary>
    Public Class TGWRegistry

        ''' <summary>
        ''' Shared by all members and overwritten by each call, so one instance handles one registry
        ''' operation at a time.
        ''' </summary>
        Dim RegKey As RegistryKey

        Dim RegProjectFull As String

        ''' <summary>
        ''' Example: "Vendor\App" becomes "Software\Vendor\App\". The trailing backslash lets a
        ''' Section such as "Misc" be appended directly, giving "Software\Vendor\App\Misc".
        ''' </summary>
        Sub New(RegProjectFullPath As String)
            RegProjectFull = "Software\" & RegProjectFullPath
            If Microsoft.VisualBasic.Right(RegProjectFull, 1) <> "\" Then RegProjectFull = RegProjectFull & "\"
        End Sub

        Sub WriteCU(Section As String, KeyName As String, newvalue As String)
            WriteKey(False, RegProjectFull & Section, KeyName, newvalue)
        End Sub

        Function ReadCU(Section As String, KeyName As String, DefaultVal As String) As String
            Return ReadKey(False, RegProjectFull & Section, KeyName, DefaultVal)
        End Function

        Sub WriteLM(Section As String, KeyName As String, newvalue As String)
            WriteKey(True, RegProjectFull & Section, KeyName, newvalue)
        End Sub

        Function ReadLM(Section As String, KeyName As String, DefaultVal As String) As String
            Return ReadKey(True, RegProjectFull & Section, KeyName, DefaultVal)
        End Function

        ''' <summary>
        ''' A missing key or value reads as "0" and gives False; any other stored text, including an
        ''' empty string, gives True.
        ''' </summary>
        Function ReadCUBool(Section As String, KeyName As String) As Boolean
            Dim ReadStr = ReadKey(False, RegProjectFull & Section, KeyName, "0")
            Return ReadStr <> "0"
        End Function

        Sub WriteCUBool(Section As String, KeyName As String, newvalue As Boolean)
            ' Stores "1" or "0", the form ReadCUBool compares against.
            WriteKey(False, RegProjectFull & Section, KeyName, IIf(newvalue, "1", "0"))
        End Sub

        Sub WritePathCU(FullPath As String, KeyName As String, newvalue As String)
            WriteKey(False, FullPath, KeyName, newvalue)
        End Sub

        Function ReadPathCU(FullPath As String, KeyName As String, DefaultVal As String) As String
            Return ReadKey(False, FullPath, KeyName, DefaultVal)
        End Function

        Sub WritePathLM(FullPath As String, KeyName As String, newvalue As String)
            WriteKey(True, FullPath, KeyName, newvalue)
        End Sub

        Function ReadPathLM(FullPath As String, KeyName As String, DefaultVal As String) As String
            Return ReadKey(True, FullPath, KeyName, DefaultVal)
        End Function

        Sub DelKeyCU(Section As String, KeyName As String)
            DelKey(False, RegProjectFull & Section, KeyName)
        End Sub

        ''' <summary>
        ''' Opens the key for writing and creates it when it is missing, so a first write needs no
        ''' setup. Exceptions from the registry API, such as missing rights on HKLM, are not caught
        ''' here and reach the caller.
        ''' </summary>
        Private Sub WriteKey(HKLM As Boolean, FullPath As String, KeyName As String, newvalue As String)
            If HKLM Then
                RegKey = Registry.LocalMachine.OpenSubKey(FullPath, True)
            Else
                RegKey = Registry.CurrentUser.OpenSubKey(FullPath, True)
            End If

            If IsNothing(RegKey) Then
                If HKLM Then
                    RegKey = Registry.LocalMachine.CreateSubKey(FullPath)
                Else
                    RegKey = Registry.CurrentUser.CreateSubKey(FullPath)
                End If
            End If
            RegKey.SetValue(KeyName, newvalue)
            RegKey.Close()
        End Sub

        ''' <summary>
        ''' A missing key or a missing value both yield DefaultVal. A stored value that ToStringNull
        ''' treats as null becomes "". The key is closed only when it was opened.
        ''' </summary>
        Private Function ReadKey(HKLM As Boolean, FullPath As String, KeyName As String, DefaultVal As String) As String

            If HKLM Then
                RegKey = Registry.LocalMachine.OpenSubKey(FullPath, False)
            Else
                RegKey = Registry.CurrentUser.OpenSubKey(FullPath, False)
            End If

            If IsNothing(RegKey) Then
                ReadKey = DefaultVal
            Else
                ReadKey = GWString.ToStringNull(RegKey.GetValue(KeyName, DefaultVal), "")
                RegKey.Close()
            End If
        End Function

        ''' <summary>
        ''' A missing key or value is ignored silently; DeleteValue is told not to throw on a
        ''' missing value, and any other exception is swallowed too.
        ''' </summary>
        Private Sub DelKey(HKLM As Boolean, FullPath As String, KeyName As String)
            If HKLM Then
                RegKey = Registry.LocalMachine.OpenSubKey(FullPath, True)
            Else
                RegKey = Registry.CurrentUser.OpenSubKey(FullPath, True)
            End If
            If IsNothing(RegKey) Then Exit Sub
            Try
                RegKey.DeleteValue(KeyName, False)
            Catch ex As Exception
            End Try
            RegKey.Close()
        End Sub

        ''' <summary>
        ''' Returns Nothing rather than an empty array when the key does not exist, so callers must
        ''' test for Nothing. FullPath is not prefixed with the project path.
        ''' </summary>
        Public Function SubKeyList(HKLM As Boolean, FullPath As String) As String()
            If HKLM Then
                RegKey = Registry.LocalMachine.OpenSubKey(FullPath, False)
            Else
                RegKey = Registry.CurrentUser.OpenSubKey(FullPath, False)
            End If
            If IsNothing(RegKey) Then Return Nothing
            Dim names As String() = RegKey.GetSubKeyNames
            RegKey.Close()
            Return names
        End Function

        ''' <summary>
        ''' Stores the state as 2 for maximized, 1 for minimized and 0 otherwise, plus the X, Y, W
        ''' and H values, under names formed from the form name and the suffix. The numbers reach
        ''' WriteCU's String parameter through implicit conversion. Position and size are written in
        ''' every state.
        ''' </summary>
        Public Sub PosWrite(frm As Windows.Forms.Form, Optional Section As String = REG_PERS, Optional Suffix As String = "")
            Dim FrmName As String = frm.Name & Suffix
            If frm.WindowState = FormWindowState.Maximized Then
                WriteCU(Section, FrmName & "State", 2)
            ElseIf frm.WindowState = FormWindowState.Minimized Then
                WriteCU(Section, FrmName & "State", 1)
            Else
                WriteCU(Section, FrmName & "State", 0)
            End If
            WriteCU(Section, FrmName & "X", frm.Location.X)
            WriteCU(Section, FrmName & "Y", frm.Location.Y)
            WriteCU(Section, FrmName & "W", frm.Size.Width)
            WriteCU(Section, FrmName & "H", frm.Size.Height)
        End Sub

        ''' <summary>
        ''' A saved state of 2 or 1 sets the window state and returns at once, so position and size
        ''' are restored only for the normal state. Missing or unreadable values count as 0.
        ''' </summary>
        Public Sub PosRead(ByRef frm As Windows.Forms.Form, Optional Section As String = REG_PERS, Optional Suffix As String = "")
            Dim FrmName As String = frm.Name & Suffix
            If ToIntNull(ReadCU(Section, FrmName & "State", "0"), 0) = 2 Then
                frm.WindowState = FormWindowState.Maximized
                Exit Sub
            ElseIf ToIntNull(ReadCU(Section, FrmName & "State", "0"), 0) = 1 Then
                frm.WindowState = FormWindowState.Minimized
                Exit Sub
            End If
            ' Starting the union from Rectangle.Empty means the combined area always spans the
            ' point (0,0) as well as every screen.
            Dim thebounds = Rectangle.Empty
            For Each scr As Screen In Screen.AllScreens
                thebounds = Rectangle.Union(thebounds, scr.Bounds)
            Next
            Dim left As Integer = ToIntNull(ReadCU(Section, FrmName & "X", "0"), 0)
            Dim top As Integer = ToIntNull(ReadCU(Section, FrmName & "Y", "0"), 0)
            ' The window is moved to (0,0) when the saved corner lies within 100 pixels of the
            ' right or bottom edge of the combined screen area, or beyond it, or left of or above
            ' that area. Example: two
            ' 1920x1080 screens side by side give 3840x1080, so X 3800 exceeds 3740 and is reset.
            If left > thebounds.Right - 100 Or top > thebounds.Bottom - 100 Or left < thebounds.Left Or top < thebounds.Top Then
                frm.Location = New Point(0, 0)
            Else
                frm.Location = New Point(left, top)
            End If
            ' Width and height are restored only for sizable or borderless forms, and only when
            ' positive. The zeros written by PosReset therefore keep the designer size. The
            ' variable left is reused here to hold the width and then the height.
            If frm.FormBorderStyle = Windows.Forms.FormBorderStyle.None Or frm.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable Or frm.FormBorderStyle = Windows.Forms.FormBorderStyle.SizableToolWindow Then
                left = ToIntNull(ReadCU(Section, FrmName & "W", "0"), 0)
                If left > 0 Then frm.Width = left
                left = ToIntNull(ReadCU(Section, FrmName & "H", "0"), 0)
                If left > 0 Then frm.Height = left
            End If
        End Sub

        ''' <summary>
        ''' After this, PosRead puts the form in the normal state at (0,0) with its designer size,
        ''' because W and H of 0 are skipped.
        ''' </summary>
        Public Sub PosReset(ByRef frm As Windows.Forms.Form, Optional Section As String = REG_PERS, Optional Suffix As String = "")
            Dim FrmName As String = frm.Name & Suffix
            WriteCU(Section, FrmName & "State", 0)
            WriteCU(Section, FrmName & "X", 0)
            WriteCU(Section, FrmName & "Y", 0)
            WriteCU(Section, FrmName & "W", 0)
            WriteCU(Section, FrmName & "H", 0)
        End Sub

        ''' <summary>
        ''' Liefert einzelnen Werte left, top, width, height, der bei whatProp angegeben wird
        ''' </summary>
        ''' <param name="frm"></param>
        ''' <param name="Ordinate">x.B. X,Y,W,H</param>
        ''' <param name="Suffix">falls angegeben, wird dies an den Kalellennamen angehängt (für Querss. Persistenz)</param>
        ''' <returns></returns>
        Public Function PosGetSingle(ByRef frm As Windows.Forms.Form, Ordinate As String, Optional Section As String = REG_PERS, Optional Suffix As String = "") As Integer
            ' The ordinate letter is matched case-insensitively. An unknown letter, or a value
            ' that is missing or not numeric, gives 0.
            Dim FrmName As String = frm.Name & Suffix
            Select Case Ordinate.ToLower
                Case "x"
                    Return ToIntNull(ReadCU(Section, FrmName & "X", "0"), 0)
                Case "y"
                    Return ToIntNull(ReadCU(Section, FrmName & "Y", "0"), 0)
                Case "w"
                    Return ToIntNull(ReadCU(Section, FrmName & "W", "0"), 0)
                Case "h"
                    Return ToIntNull(ReadCU(Section, FrmName & "H", "0"), 0)
                Case Else
                    Return 0
            End Select
        End Function

        ''' <summary>
        ''' Reads from a fixed path under HKCU that is independent of the project path. Example:
        ''' ProgramID 3 and FeatureNumber 7 read the value "G7" under the subkey ending in "Q3".
        ''' Only the exact text "1" counts as enabled.
        ''' </summary>
        Function GetSecretFeature(ProgramID As Integer, FeatureNumber As Integer) As Boolean
            Return ReadPathCU("Software\MelleRix\Roaming\Q" & ProgramID, "G" & FeatureNumber, "0") = "1"
        End Function

        ''' <summary>
        ''' Reads the same value as GetSecretFeature and returns the same result for the same
        ''' arguments.
        ''' </summary>
        Function xxx(ProgramID As Integer, FeatureNumber As Integer) As Boolean
            Return ReadPathCU("Software\MelleRix\Roaming\Q" & ProgramID, "G" & FeatureNumber, "0") = "1"
        End Function
    End Class

    ''' <summary>
    ''' Holds application identity data for messages and about texts. The name and version come from
    ''' the executing assembly, and the date comes from the executable file's last write time.
    ''' </summary>
    Public Class TGWProject
        Public AppName As String = Reflection.Assembly.GetExecutingAssembly().GetName.Name
        Public AppNameShort As String
        ''' <summary>
        ''' Runs ExeDate during field initialization; when the file time cannot be read, ExeDate
        ''' returns Date.MinValue and that value is converted to text here.
        ''' </summary>
        Public AppDate As String = GWString.ToStringNull(ExeDate(), "")
        Public PacketName As String = ""
        Public RegRoot As String
        Public RegMisc As String = "MISC"
        Public Version As String = Reflection.Assembly.GetExecutingAssembly().GetName.Version.ToString
        Public CopyrightYears As String
        Public CopyrightOwner As String
        Public CopyrightOwnerCity As String

        Public Messages2LogFileOnly As Boolean = False
        Public Messages2LogFile As Boolean = False
        Public AppIcon As Drawing.Icon

        Public DBVersion As Long

        Sub New()
            ' Replaces the four-part field initializer with three components, for example 2.5.1
            ' instead of 2.5.1.40.
            Version = My.Application.Info.Version.ToString(3)
        End Sub

        Function CopyrightLong() As String
            Return "Copyright © " & CopyrightYears & " by " & CopyrightOwner
        End Function

        ''' <summary>
        ''' Example: AppName "Tool" and Version "2.5.1" give "Tool V2.5.1, " followed by AppDate.
        ''' </summary>
        Function VersionStringLong() As String
            Return AppName & " V" & Version & ", " & AppDate
        End Function

    End Class

    ''' <summary>
    ''' Wraps the open, save and folder dialogs. Until SetParams supplies a registry section,
    ''' dialogs start in the application directory and remember nothing; afterwards, each OK stores
    ''' the chosen folder for the next call in the same direction.
    ''' </summary>
    Public Class TGWOpenSaveDlg
        Public TitleOpen As String = "Open"
        Public TitleSave As String = "Save"
        Private FileFilter As String = "All Files (*.*)|*.*"
        Private Extension As String = ""
        Private RegSection As String = ""
        Private RegFolderOpen As String = ""
        Private RegFolderSave As String = ""

        ''' <summary>
        ''' fn is changed, and True returned, only when the user confirms with OK.
        ''' </summary>
        Function OpenDialog(ByRef fn As String, Optional ShowFileName As Boolean = False) As Boolean
            Return OpenSaveDialogIntern(fn, True, ShowFileName)
        End Function

        Function SaveDialog(ByRef fn As String, Optional ShowFileName As Boolean = False) As Boolean
            Return OpenSaveDialogIntern(fn, False, ShowFileName)
        End Function

        ''' <summary>
        ''' Öffnet 'nen opendialog, aber wenn dlg & ja, fn wird uf die gewählte Datei gesetzt, also auch wneies nicht existiert, abeer dann wird FileExists auf false gesetzt 
        ''' </summary>
        ''' <param name="fn"></param>
        ''' <param name="ShowFilename"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function OpenCreateDlg(ByRef fn As String, ByRef FileExists As Boolean, Optional ShowFileName As Boolean = False) As Boolean
            ' Uses the save dialog so names of files that do not exist yet can be chosen. When the
            ' user declines creating such a file, the dialog opens again. Cancel returns False and
            ' leaves fn and FileExists unchanged. fn2 starts empty, so the dialog is never
            ' prefilled.
            Dim fn2 As String = ""
            Do
                If Not SaveDialog(fn2) Then
                    Return False
                End If
                If My.Computer.FileSystem.FileExists(fn2) Then
                    FileExists = True
                    fn = fn2
                    Return True
                ElseIf DoMsgYesNo("Diese Datei erzeugen?" & ControlChars.NewLine & fn2, "Datei erzeugen") Then
                    FileExists = False
                    fn = fn2
                    Return True
                End If
            Loop
        End Function


        ''' <summary>
        ''' Starts the browser at SPath; only OK updates SPath and, once SetParams has set a
        ''' section, the stored open folder.
        ''' </summary>
        Function OpenPath(ByRef SPath As String) As Boolean
            Using VarSelect As New FolderBrowserDialog
                OpenPath = False
                With VarSelect
                    .SelectedPath = SPath
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        SPath = .SelectedPath
                        OpenPath = True
                        ' When SetParams has set a section, the folder is stored under the
                        ' open-folder key in RegSection.
                        If RegSection <> "" Then Reg.WriteCU(RegSection, RegFolderOpen, SPath)
                    End If
                End With
            End Using
        End Function

        ''' <summary>
        ''' Dlgt is typed FileDialog, and only the dialog type that is needed is constructed. It is
        ''' disposed before returning.
        ''' </summary>
        Private Function OpenSaveDialogIntern(ByRef FileName As String, ShowTheOpenDlg As Boolean, Optional ShowFilename As Boolean = False) As Boolean
            ' Casting the first branch gives the If operator the common type FileDialog for both
            ' results.
            Dim Dlgt As FileDialog = If(ShowTheOpenDlg, DirectCast(New OpenFileDialog, FileDialog), New SaveFileDialog)
            ' The open dialog refuses names of missing files; the save dialog accepts any name.
            Dlgt.CheckFileExists = ShowTheOpenDlg
            If RegSection = "" Then
                Dlgt.InitialDirectory = GWString.TGWString.DirAppDir
            Else
                ' Uses the folder stored for this direction; a key never written gives "", which
                ' leaves the starting folder to the dialog.
                Dlgt.InitialDirectory = Reg.ReadCU(RegSection, IIf(ShowTheOpenDlg, RegFolderOpen, RegFolderSave), "")
            End If
            Dlgt.filter = FileFilter
            Dlgt.filterindex = 1
            Dlgt.DefaultExt = Extension
            Dlgt.Title = IIf(ShowTheOpenDlg, TitleOpen, TitleSave)
            ' Without ShowFilename the dialog opens with an empty name box, even when fn holds a
            ' value.
            If ShowFilename Then Dlgt.FileName = FileName
            OpenSaveDialogIntern = False
            If Dlgt.Showdialog = Windows.Forms.DialogResult.OK Then
                FileName = Dlgt.FileName
                OpenSaveDialogIntern = True
                If RegSection <> "" Then
                    ' Stores only the folder of the chosen file, so the next dialog in the same
                    ' direction opens there.
                    Dim DirStr As String = GWString.TGWString.DirExtractPath(Dlgt.FileName)
                    Reg.WriteCU(RegSection, IIf(ShowTheOpenDlg, RegFolderOpen, RegFolderSave), DirStr)
                End If
            End If
            Dlgt.Dispose()
        End Function

        ''' <summary>
        ''' With the defaults, folders are kept under section Misc with key OpenFolder. An empty
        ''' RegFolderSave makes open and save share one key, so SetParams("Export") remembers a
        ''' single folder for both directions under section Export.
        ''' </summary>
        Sub SetParams(Optional RegSection_ As String = REG_MISC, Optional RegFolderOpen As String = "OpenFolder", Optional RegFolderSave As String = "", Optional FileFilter As String = "All Files (*.*)|*.*", Optional DefaultExt As String = "")
            Me.RegSection = RegSection_
            Me.RegFolderOpen = RegFolderOpen
            If RegFolderSave = "" Then
                Me.RegFolderSave = RegFolderOpen
            Else
                Me.RegFolderSave = RegFolderSave
            End If
            Me.FileFilter = FileFilter
            Me.Extension = DefaultExt
        End Sub
    End Class

    ''' <summary>
    ''' Treats controls named by a base name plus a one- or two-digit index, such as chk0 to chk3 or
    ''' chk00 to chk03, as an array. It finds them through the container's controls collection,
    ''' tracks the last clicked index and forwards clicks to an optional hook.
    ''' </summary>
    Public Class TGWCheckControlArray
        ''' <summary>
        ''' Declared as Object, so every access to its controls collection is late bound.
        ''' </summary>
        Private Container = Nothing
        Private MaxNdx As Integer = -1
        Private BasisName As String = ""
        Private CheckedNdx As Integer
        Private IndexEinstellig As Boolean
        Private HookClick As HookTypeStd = Nothing


        Sub New(ControlNameWithoutIndex As String, ByRef ControlParent As Object, Optional IndexEinstellig As Boolean = True)
            BasisName = ControlNameWithoutIndex
            Container = ControlParent
            Me.IndexEinstellig = IndexEinstellig
            ' Probes indexes upward from 0, hooking Click on each control it finds, until a lookup
            ' or the AddHandler fails. The failure step undoes the last increment. Example: chk0
            ' to chk3 present gives handlers on 0 to 3, a failure at 4, and MaxNdx 3. No match
            ' gives -1, and a gap in the numbering ends the scan early.
            MaxNdx = 0
            Do
                Try
                    AddHandler ControlByNdxError(MaxNdx).Click, AddressOf EventClick
                    MaxNdx += 1
                Catch ex As Exception
                    MaxNdx -= 1
                    Exit Do
                End Try
            Loop
        End Sub

        ''' <summary>
        ''' An index outside 0 to MaxNdx, or one whose control cannot be found, is ignored. Checked
        ''' is set through late binding.
        ''' </summary>
        Sub SetCheck(index As Integer)
            Dim ctrlObj = New Object
            ctrlObj = ControlByNdx(index)
            If Not ctrlObj Is Nothing Then
                ctrlObj.Checked = True
            End If
        End Sub

        ''' <summary>
        ''' Gives False for an index outside the array or a control that cannot be found.
        ''' </summary>
        Function IsChecked(index As Integer) As Boolean
            Dim ctrlObj As New Object
            ctrlObj = ControlByNdx(index)
            If Not ctrlObj Is Nothing Then
                Return ctrlObj.Checked
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Returns the index of the last clicked control, not a checked state; before any click it
        ''' is 0, the Integer default.
        ''' </summary>
        Function CheckedIndex() As Integer
            Return CheckedNdx
        End Function

        ''' <summary>
        ''' Fills IndexList with every checked index in ascending order. Example: controls 1 and 3
        ''' checked give {1, 3}; none checked leaves the empty array created by ReDim to -1.
        ''' </summary>
        Sub CheckedIndex(ByRef IndexList As Integer())
            Dim Counter As Integer = -1
            ReDim IndexList(-1)
            For i = 0 To MaxNdx
                If IsChecked(i) Then
                    Counter += 1
                    ReDim Preserve IndexList(Counter)
                    IndexList(Counter) = i
                End If
            Next
        End Sub
        ''' <summary>
        ''' Texts go to the controls in index order, and controls without a text are hidden.
        ''' Example: five controls (MaxNdx 4) and three texts label 0 to 2 and hide 3 and 4. Surplus
        ''' texts are ignored.
        ''' </summary>
        Sub SetTexte(texte As String())
            Dim maxNdx2 As Integer = MaxNdx
            If maxNdx2 > texte.GetUpperBound(0) Then maxNdx2 = texte.GetUpperBound(0)
            For i = 0 To maxNdx2
                ControlByNdx(i).Text = texte(i)
            Next
            For i = maxNdx2 + 1 To MaxNdx
                ControlByNdx(i).Visible = False
            Next
        End Sub
        ''' <summary>
        ''' Wraps the throwing lookup so that range errors and failed lookups both come back as
        ''' Nothing.
        ''' </summary>
        Private Function ControlByNdx(ndx As Integer) As Control
            If ndx < 0 Or ndx > MaxNdx Then Return Nothing
            Try
                Return ControlByNdxError(ndx)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
        Private Function ControlByNdxError(ndx As Integer) As Control
            ' Example: index 3 forms the name "chk3" with single-digit indexes and "chk03" with
            ' two-digit indexes.
            Return Container.controls(BasisName & Format(ndx, IIf(IndexEinstellig, "0", "00")))
        End Function
        Sub EventClick(ByVal sender As Object, ByVal e As System.EventArgs)
            ' Takes the index from the last one or two characters of the sender's name, so in
            ' single-digit mode only indexes 0 to 9 can be told apart.
            CheckedNdx = CInt(Microsoft.VisualBasic.Right(sender.name, CInt(IIf(IndexEinstellig, 1, 2))))
            If HookClick IsNot Nothing Then HookClick(sender, CheckedNdx)
        End Sub
        ''' <summary>
        ''' The hook receives the sender and the index that EventClick has just stored in
        ''' CheckedNdx.
        ''' </summary>
        Delegate Sub HookTypeStd(ByVal Sender As Object, ByVal index As Integer)
        Sub HookClickSet(FunctionAddress As HookTypeStd)
            HookClick = FunctionAddress
        End Sub


    End Class

    ''' <summary>
    ''' Assembles SQL text from RowSource plus up to 21 criteria slots. Slot 0 is the administrative
    ''' criterion, and slots 1 to 19 can be set by level. When FilterOn is False, only slots 0 to
    ''' AdminLevelMax apply. When it is True, every non-empty slot applies, together with the join,
    ''' the addendum and the sort text.
    ''' </summary>
    Public Class TGWFilter
        Private FilterWhere As String = ""
        Private FilterWhereAdmin As String = ""
        Private FilterJoin As String = ""
        Private FilterComplete As String = ""
        ''' <summary>
        ''' The loops run 0 To MaxCrit, so 20 means 21 slots.
        ''' </summary>
        Private Const MaxCrit As Integer = 20
        Private Crit As New List(Of String)

        Public FilterOn As Boolean = False
        Public RowSource As String 'muß auch objektvariable sein, weil sie u.U. geändert wird
        Public Addendum As String
        Public Sort As String
        Private AdminLevelMaxIntern As Integer
        ''' <summary>
        ''' Clamped to 0 to 20, then both WHERE strings are rebuilt.
        ''' </summary>
        Public Property AdminLevelMax() As Integer
            Get
                Return AdminLevelMaxIntern
            End Get
            Set(value As Integer)
                If value < 0 Then value = 0
                If value > MaxCrit Then value = MaxCrit
                AdminLevelMaxIntern = value
                CritsUpdate()
            End Set
        End Property

        ''' <summary>
        ''' The loop stops once Zaehl exceeds 20, which leaves 21 empty entries, one per slot from 0
        ''' to MaxCrit.
        ''' </summary>
        Sub New(RowSourceShowAll As String)
            Dim Zaehl As Integer = 0
            Do
                Crit.Add("")
                Zaehl += 1
            Loop Until Zaehl > MaxCrit
            FilterWhere = ""
            FilterJoin = ""
            Addendum = ""
            FilterWhereAdmin = ""
            Sort = ""
            AdminLevelMaxIntern = 0
            RowSource = RowSourceShowAll
            FilterOn = False
        End Sub
        ''' <summary>
        ''' Rebuilds both strings from scratch after every change. Example: slot 0 "A=1", slot 2
        ''' "B&gt;2" and AdminLevelMax 1 give FilterWhere "(A=1) AND (B&gt;2)" with no keyword, and
        ''' FilterWhereAdmin " WHERE (A=1)".
        ''' </summary>
        Private Sub CritsUpdate()
            FilterWhere = ""
            For i = 0 To MaxCrit
                If Crit(i) <> "" Then
                    If FilterWhere <> "" Then FilterWhere &= " AND "
                    FilterWhere &= "(" & Crit(i) & ")"
                End If
            Next

            FilterWhereAdmin = ""
            For i = 0 To AdminLevelMax
                If Crit(i) <> "" Then
                    If FilterWhereAdmin <> "" Then FilterWhereAdmin &= " AND "
                    FilterWhereAdmin &= "(" & Crit(i) & ")"
                End If
            Next
            ' The AND chain built just above gets the leading space and WHERE keyword when it is
            ' not empty. With AdminLevelMax 0 the result is either "" or " WHERE (crit0)".
            If FilterWhereAdmin <> "" Then FilterWhereAdmin = " WHERE " & FilterWhereAdmin
        End Sub
        ''' <summary>
        ''' Accepts only levels 1 to 19; any other level is ignored without notice, and slot 0 is
        ''' set through CritSetAdmin.
        ''' </summary>
        Sub CritSetAtLevel(Level As Int16, newCrit As String)
            If Level > 0 And Level < MaxCrit Then
                Crit(Level) = newCrit
                CritsUpdate()
            End If
        End Sub

        ''' <summary>
        ''' The level is used directly as a list index, so a value outside 0 to 20 raises
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Function CritGetAtLevel(Level As Int16) As String
            Return Crit(Level)
        End Function
        Sub CritSetAdmin(newCrit As String)
            Crit(0) = newCrit
            CritsUpdate()
        End Sub
        ''' <summary>
        ''' Clears the slots from DelFrom up to 20. Raising DelFrom to at least 1 means slot 0 is
        ''' never cleared, so CritDelFrom(3) keeps slots 0 to 2.
        ''' </summary>
        Sub CritDelFrom(DelFrom As Integer)
            If DelFrom < 1 Then DelFrom = 1
            For i = DelFrom To MaxCrit
                Crit(i) = ""
            Next
            CritsUpdate()
        End Sub
        ''' <summary>
        ''' The join text is placed right after RowSource when FilterOn is True. Nothing is rebuilt,
        ''' because SQL reads FilterJoin directly.
        ''' </summary>
        Sub JoinSet(newCrit As String)
            FilterJoin = newCrit
        End Sub
        ''' <summary>
        ''' Addendum and Sort are appended verbatim and need their own leading spaces. Sort is added
        ''' only when FilterOn is True. Example: FilterOn True, RowSource "SELECT * FROM T", no
        ''' join, FilterWhere "(A=1)" and Sort " ORDER BY X" give "SELECT * FROM T  WHERE (A=1)
        ''' ORDER BY X", with a double space. A join that already contains "where" makes the
        ''' criteria follow with AND.
        ''' </summary>
        Public Function SQL(Optional WithoutOrder As Boolean = False) As String
            If FilterOn = False Then
                If FilterWhereAdmin = "" Then
                    SQL = RowSource
                Else
                    If FilterWhereAdmin.ToLower.IndexOf("where") > -1 Then
                        SQL = RowSource & FilterWhereAdmin
                    Else
                        SQL = RowSource & " WHERE " & FilterWhereAdmin
                    End If
                End If
            Else
                If FilterComplete <> "" Then
                    SQL = FilterComplete
                Else
                    SQL = RowSource & " "
                    If FilterJoin <> "" Then SQL &= FilterJoin
                    If FilterWhere <> "" Then
                        If FilterJoin.ToLower.Contains("where") Then
                            SQL &= " AND "
                        Else
                            SQL &= " WHERE "
                        End If
                    End If
                    SQL &= FilterWhere
                    If FilterWhere <> "" Or FilterJoin <> "" Then SQL &= Addendum
                    If Not WithoutOrder Then SQL &= Sort
                End If
            End If

        End Function
    End Class

    ''' <summary>
    ''' Reads its value once, at construction, through Reg.ReadCU, so Init must have run first.
    ''' DefaultVal reaches ReadCU's String parameter through implicit conversion.
    ''' </summary>
    Public Class TGWConst
        Private Value As Object
        Sub New(RegSection As String, RegKey As String, GrU As Object, GrO As Object, DefaultVal As Object)
            Value = Reg.ReadCU(RegSection, RegKey, DefaultVal)
            If TypeName(DefaultVal) = "integer " Then

            ElseIf TypeName(DefaultVal) = "string" Then

            End If
        End Sub
        Function ValueInt() As Integer
            ' A stored value that is not numeric gives 0.
            Return ToIntNull(Value, 0)
        End Function
        Function ValueStr() As String
            Return GWString.ToStringNull(Value, "")
        End Function
    End Class

    Public Class TGWFavoritesMenu
        Sub MenuClick()

        End Sub
    End Class

    Public Class TGWStyle
        Private BackCol As Color
        Private ForeCol As Color

        Sub New()

        End Sub
        Sub DoStyle(ByRef ctrl As Control)
            ctrl.BackColor = BackCol
            ctrl.GetType()
        End Sub
    End Class

    ''' <summary>
    ''' CurrentStyleProps holds the shared instance. Each Style method changes a control only when
    ''' Flat or BackgroundUseColor is set, so with the defaults every control keeps its own look.
    ''' theFont is not applied by any of these methods.
    ''' </summary>
    Public Class TGWStyleProps
        Public theFont As Font = New Font("Segoe UI", 8)
        Public LineStyle As Integer = 0 'aktuell noch ungenutzt
        Public Flat As Boolean = False
        Public BackgroundUseColor As Boolean = False
        ''' <summary>
        ''' Holds Color.Empty until a caller assigns a color.
        ''' </summary>
        Public BackgroundColor As New Color

        Public Sub StyleButton(ByRef theBut As Button)
            If Flat Then theBut.FlatStyle = Windows.Forms.FlatStyle.Flat
        End Sub
        Public Sub StyleLB(ByRef LB As ListBox)
            If Flat Then LB.BorderStyle = BorderStyle.FixedSingle
        End Sub

        Public Sub StyleCmb(ByRef cmb As ComboBox)
            If Flat Then cmb.FlatStyle = FlatStyle.Flat
        End Sub

        Public Sub StyleObj(ByRef obj As Object)
            ' Late bound: when Flat is True and the object has no FlatStyle member, a runtime
            ' member error is raised.
            If Flat Then obj.FlatStyle = FlatStyle.Flat
        End Sub

        Public Sub StyleDialog(ByRef frm As Form)
            If BackgroundUseColor Then frm.BackColor = BackgroundColor
        End Sub

        Public Sub StyleEditbox(ByRef eb As TextBox)
            If Flat Then eb.BorderStyle = BorderStyle.FixedSingle
            If BackgroundUseColor Then eb.BackColor = BackgroundColor
        End Sub

        Public Sub StyleChk(ByRef chk As CheckBox)
            If Flat Then chk.FlatStyle = Windows.Forms.FlatStyle.Flat
        End Sub

        Public Sub StyleRB(ByRef rb As RadioButton)
            If Flat Then rb.FlatStyle = FlatStyle.Flat
        End Sub

    End Class

    Public Class TGWDateTime
        Private newPropertyValue As String

        Public Property NewProperty() As String
            Get
                Return newPropertyValue
            End Get
            Set(ByVal value As String)
                newPropertyValue = value
            End Set
        End Property

        Sub New(Zeitpunkt As Date)

        End Sub
    End Class

    ''' <summary>
    ''' Maps a CLR type to one of the ETypeCat categories and validates values against that
    ''' category.
    ''' </summary>
    Public Class TGWTypeCat
        Public TypeCat As ETypeCat
        Sub New()
            TypeCat = ETypeCat.Unknown
        End Sub
        Sub New(typ As System.Type)
            TypeCat = TypeCatFromSysType(typ)
        End Sub
        Sub SetSysType(typ As System.Type)
            TypeCat = TypeCatFromSysType(typ)
        End Sub
        ''' <summary>
        ''' Compares exact type identity, so nullable types, enums and every type not listed give
        ''' Unknown. Decimal counts as Real, and Char counts as Text.
        ''' </summary>
        Public Shared Function TypeCatFromSysType(typ As System.Type) As ETypeCat
            If typ Is GetType(String) Then
                Return ETypeCat.Text
            ElseIf typ Is GetType(Char) Then
                Return ETypeCat.Text
            ElseIf typ Is GetType(Short) Then
                Return ETypeCat.Int
            ElseIf typ Is GetType(Integer) Then
                Return ETypeCat.Int
            ElseIf typ Is GetType(Long) Then
                Return ETypeCat.Int
            ElseIf typ Is GetType(Byte) Then
                Return ETypeCat.Int
            ElseIf typ Is GetType(SByte) Then
                Return ETypeCat.Int
            ElseIf typ Is GetType(UInt16) Then
                Return ETypeCat.Int
            ElseIf typ Is GetType(UInt32) Then
                Return ETypeCat.Int
            ElseIf typ Is GetType(UInt64) Then
                Return ETypeCat.Int
            ElseIf typ Is GetType(Single) Then
                Return ETypeCat.Real
            ElseIf typ Is GetType(Double) Then
                Return ETypeCat.Real
            ElseIf typ Is GetType(DateTime) Then
                Return ETypeCat.Datum
            ElseIf typ Is GetType(Boolean) Then
                Return ETypeCat.Bool
            ElseIf typ Is GetType(Object) Then
                Return ETypeCat.Obj
            ElseIf typ Is GetType(Decimal) Then
                Return ETypeCat.Real
            Else
                Return ETypeCat.Unknown
            End If
        End Function

        ''' <summary>
        ''' Gibt an ob der Typ eine Zahl ist.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function IsNumeric() As Boolean
            ' True only for the Int and Real categories.
            Return TypeCat = ETypeCat.Int Or TypeCat = ETypeCat.Real
        End Function
        ''' <summary>
        ''' For Int, any value ToLongNull maps to Long.MinValue is rejected, as is one whose text
        ''' contains a comma or a dot. For Datum, a
        ''' result of 1/1/1900 counts as invalid, including that date itself. Text, Obj and Unknown
        ''' always pass.
        ''' </summary>
        Function TypeCheck(Wert As Object) As Boolean
            ' For Bool, the result is the negation of the flag that ToBool2 writes into bla.
            Select Case TypeCat
                Case ETypeCat.Int
                    If ToLongNull(Wert, Long.MinValue) = Long.MinValue Then Return False
                    ' Rejects text that holds a decimal separator even when it converts, so "3.0"
                    ' fails while "3" passes.
                    If CStr(Wert).Contains(",") Or CStr(Wert).Contains(".") Then Return False
                Case ETypeCat.Real
                    If Double.IsNaN(ToDblNull(Wert, Double.NaN, False)) Then Return False
                Case ETypeCat.Datum
                    If ToDate(Wert) = #1/1/1900# Then Return False
                Case ETypeCat.Bool
                    Dim bla As Boolean
                    ToBool2(Wert, False, bla)
                    Return Not bla
                Case Else 'alles andere wird nich geprüft
            End Select
            Return True
        End Function
    End Class


    ''' <summary>
    ''' Applies the same rules as TGWTypeCat.TypeCheck to a category passed in directly, so no
    ''' TGWTypeCat instance is needed.
    ''' </summary>
    Public Function GWTypeCheck(TypeCat As modGWToolsSystem.ETypeCat, Value As Object) As Boolean
        Select Case TypeCat
            Case ETypeCat.Int
                If ToLongNull(Value, Long.MinValue) = Long.MinValue Then Return False
                If CStr(Value).Contains(",") Or CStr(Value).Contains(".") Then Return False
            Case ETypeCat.Real
                If Double.IsNaN(ToDblNull(Value, Double.NaN, False)) Then Return False
            Case ETypeCat.Datum
                If ToDate(Value) = #1/1/1900# Then Return False
            Case ETypeCat.Bool
                Dim bla As Boolean
                ToBool2(Value, False, bla)
                Return Not bla
            Case Else 'alles andere wird nich geprüft
        End Select
        Return True
    End Function

    Public Function TypeString() As System.Type
        Return GetType(String)
    End Function
    Public Function TypeInt32() As System.Type
        Return GetType(Integer)
    End Function

    Public Function TypeBool() As System.Type
        Return GetType(Boolean)
    End Function
    ''' <summary>
    ''' TypeDate and TypeDateTime both return DateTime.
    ''' </summary>
    Public Function TypeDate() As System.Type
        Return GetType(DateTime)
    End Function
    Public Function TypeDateTime() As System.Type
        Return GetType(DateTime)
    End Function
    Public Function TypeDouble() As System.Type
        Return GetType(Double)
    End Function
    Public Function TypeSingle() As System.Type
        Return GetType(Single)
    End Function
    Public Function TypeDecimal() As System.Type
        Return GetType(Decimal)
    End Function
    Public Function TypeTimeSpan() As System.Type
        Return GetType(TimeSpan)
    End Function
    ''' <summary>
    ''' Starts fn with Args and returns without waiting for it to finish. On failure the exception
    ''' text goes through DoMsgErr, which shows a box only when ShowMsg is True but still writes to
    ''' the log when a logging flag is set.
    ''' </summary>
    Public Function Execute(fn As String, Optional Args As String = "", Optional ShowMsg As Boolean = False) As Boolean
        Dim p As New ProcessStartInfo
        Dim proc As New Process
        ' Mono on Unix splits the arguments as a shell does, where \ escapes the next character.
        If IO.Path.DirectorySeparatorChar = "/"c Then Args = Args.Replace("\", "\\")
        p.Arguments = Args
        p.FileName = fn
        proc.StartInfo = p
        Try
            proc.Start()
        Catch ex As Exception
            ' Inside a Catch block, Err.Description holds the message of the caught exception.
            modGWToolsSystem.DoMsgErr(fn & ControlChars.NewLine & Err.Description, , ShowMsg)
            Return False
        End Try

        Return True

    End Function

    Public Function ExecuteStdBrowser(URL As String, Optional ShowMsg As Boolean = False) As Boolean
        Try
            ' The whole string is handed to Process.Start; any failure is reported through
            ' DoMsgErr and returns False.
            Process.Start(URL)
        Catch ex As Exception
            modGWToolsSystem.DoMsgErr(Err.Description,, ShowMsg)
            Return False
        End Try

        Return True
    End Function

    ''' <summary> Öffnet StdMailer mit Adresse, aber der existiert idr. nicht
    ''' </summary>
    ''' <param name="MailAdresse"></param>
    ''' <param name="ShowMsg"></param>
    ''' <param name="Betreff"></param>
    ''' <param name="MailText"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ExecuteStdMailer(MailAdresse As String, Optional ShowMsg As Boolean = False, Optional Betreff As String = "", Optional MailText As String = "") As Boolean
        ' Subject and body are percent-encoded with EscapeDataString. Example: subject "Hi there"
        ' adds "?subject=Hi%20there", and a body then follows with "&", or with "?" when no
        ' subject was given.
        Dim MailTo As String = "mailto:" & MailAdresse
        If Betreff <> "" Then MailTo &= "?subject=" & Uri.EscapeDataString(Betreff)
        If MailText <> "" Then MailTo &= If(Betreff <> "", "&", "?") & "body=" & Uri.EscapeDataString(MailText)
        Try
            Process.Start(MailTo)
        Catch ex As Exception
            modGWToolsSystem.DoMsgErr(Err.Description,, ShowMsg)
            Return False
        End Try

        Return True
    End Function

    Public Function ProcessTerminate(NameOhneExtension As String) As Boolean
        ' GetProcessesByName returns an empty array when nothing matches, so the function returns
        ' True even when no process was killed. Exceptions from Kill are not caught.
        Dim st = Process.GetProcessesByName(NameOhneExtension)
        If st Is Nothing Then Return False
        For Each instance As Process In st
            instance.Kill()
        Next
        Return True
    End Function
    ''' <summary>
    ''' CloseMainWindow only asks each process to close its main window; the result is True whether
    ''' or not any process complies.
    ''' </summary>
    Public Function ProcessClose(NameOhneExtension As String) As Boolean
        Dim st = Process.GetProcessesByName(NameOhneExtension)
        If st Is Nothing Then Return False
        For Each instance As Process In st
            instance.CloseMainWindow()
        Next
        Return True
    End Function

    ''' <summary>
    ''' With SelfCheck, more than one match is needed, because the calling process is itself one of
    ''' the processes with that name.
    ''' </summary>
    Public Function ProcessIsRunning(NameOhneExtension As String, Optional SelfCheck As Boolean = False) As Boolean
        If SelfCheck Then
            Return Process.GetProcessesByName(NameOhneExtension).Length > 1
        Else
            Return Process.GetProcessesByName(NameOhneExtension).Length > 0
        End If
    End Function

    ''' <summary>
    ''' Uses the assembly name as the process name. With TerminateAtOnce, the warning is shown and
    ''' End stops the application at once; under Messages2LogFileOnly the warning only reaches the
    ''' log.
    ''' </summary>
    Public Function ProcessAlreadyRunning(Optional TerminateAtOnce As Boolean = True) As Boolean
        If ProcessIsRunning(My.Application.Info.AssemblyName, True) Then
            If TerminateAtOnce Then
                modGWToolsSystem.DoMsgWarn("Dieses Programm kann nur einmal gestartet werden.")
                End
            Else
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' The FileInfo is created outside the Try, so only the LastWriteTime read falls back to
    ''' Date.MinValue.
    ''' </summary>
    Private Function ExeDate() As Date
        Dim dateiinfo As New FileInfo(Application.ExecutablePath.Trim)
        Try
            ExeDate = dateiinfo.LastWriteTime
        Catch ex As Exception
            ExeDate = Date.MinValue
        End Try
    End Function


    ''' <summary>
    ''' When either logging flag is set, the text is written to the log, prefixed with the title
    ''' when one is given. Under Messages2LogFileOnly no box appears and Cancel is returned;
    ''' otherwise a box appears only when ShowMsg is True. Example: Titel "Import" with logging on
    ''' shows "Import: done" under the title "Import".
    ''' </summary>
    Public Function DoMsg(Text As String, Optional Titel As String = "", Optional Buttons As MessageBoxButtons = MessageBoxButtons.OK, Optional icon As MessageBoxIcon = MessageBoxIcon.None, Optional ShowMsg As Boolean = True) As System.Windows.Forms.DialogResult
        If Project.Messages2LogFileOnly Or Project.Messages2LogFile Then
            If Titel <> "" Then Text = Titel & ": " & Text
            GWString.LogFile.WriteLine(Text, False)
            If Project.Messages2LogFileOnly Then Return DialogResult.Cancel
        End If
        If Not Project.Messages2LogFileOnly Then
            If ShowMsg Then
                If Titel = "" Then Titel = Application.ProductName
                Return MessageBox.Show(Text, Titel, Buttons, icon)
            End If
        End If
        Return DialogResult.Cancel
    End Function

    ''' <summary>
    ''' Always shows a box and ignores the logging flags, because an answer is needed.
    ''' </summary>
    Function DoMsgYesNo(Text As String, Optional Titel As String = "") As Boolean
        If Titel = "" Then Titel = Application.ProductName
        DoMsgYesNo = MessageBox.Show(Text, Titel, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
    End Function

    Public Sub DoMsgErr(Text As String, Optional Titel As String = "", Optional ShowMsg As Boolean = True)
        DoMsg(Text, Titel, MessageBoxButtons.OK, MessageBoxIcon.Error, ShowMsg)
    End Sub
    Public Sub DoMsgWarn(Text As String, Optional Titel As String = "", Optional ShowMsg As Boolean = True)
        DoMsg(Text, Titel, MessageBoxButtons.OK, MessageBoxIcon.Warning, ShowMsg)
    End Sub
    ''' <summary>
    ''' Calls Dispose late bound; any exception, including one from a Nothing reference or a missing
    ''' Dispose member, is swallowed. The reference itself is not cleared.
    ''' </summary>
    Public Sub GWDispose(ByRef obj As Object)
        Try
            obj.dispose()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Wait(msToWait As Integer)
        ' Blocks the calling thread, and with it the UI when called from the UI thread.
        System.Threading.Thread.Sleep(msToWait)
    End Sub
    Public Function TimerSecs() As Integer
        ' Seconds since local midnight; at 01:02:03 the result is 3723.
        Return DateDiff(DateInterval.Second, New DateTime(Now.Year, Now.Month, Now.Day), Date.Now)
    End Function

    Public Function RegIsAllg(RegProject As String) As Boolean
        ' True when the path contains a backslash after its first character. Example: "Vendor\App"
        ' gives True, while "App" and "\App" give False.
        Return RegProject.IndexOf("\") > 0
    End Function


    ''' <summary>
    ''' The Mouse Cursor Displays Hourglass and Arrow together on the Form.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CursorWait()
        'Set Application Cursor to wait
        Application.UseWaitCursor = True
        'Set Windows from Current Cursor
        Cursor.Current = Cursors.WaitCursor
    End Sub
    ''' <summary>
    ''' The Mouse Cursor icon is changed back to the DEFAULT state.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CursorDefault()
        ' Undoes both settings made by CursorWait.
        Application.UseWaitCursor = False
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Converts the file to its short path for the MCI command string, opens it under sAlias as
    ''' MPEGVideo and plays it from the start. Any failure exits early and returns the default
    ''' False.
    ''' </summary>
    Public Function MP3_Play(sFile As String, sAlias As String) As Boolean
        Dim lngReturn As Long
        'if .mpg does not work, then use type MPEGVideo instead of Type MPEGVideo2
        Dim sShortPath As String
        ' The buffer length is passed to the API as the capacity of the buffer.
        sShortPath = Space$(255)
        ' Convert file name to short (8.3) format
        If GetShortPathName(sFile, sShortPath, sShortPath.Length) = 0 Then
            ' Couldn’t get a short path
            Exit Function
        Else
            ' Keeps the characters before the first null that the API wrote.
            sFile = Left(sShortPath, InStr(sShortPath, Chr(0)) - 1)
        End If
        'Open command
        lngReturn = mciSendString("open " & sFile & " type MPEGVideo" & " alias " & sAlias, 0, 0, 0)
        ' A nonzero MCI return code converts to True here and ends the function with False.
        If lngReturn Then Exit Function
        'Play command
        lngReturn = mciSendString("play " & sAlias & " from 0", 0, 0, 0)
        If lngReturn Then Exit Function

        MP3_Play = True
    End Function

    ''' <summary>
    ''' FTPFilename is the full remote URI. With overWrite False, an existing target file raises an
    ''' exception, which is caught and returns False; the message goes through DoMsgWarn.
    ''' </summary>
    Function FTP_FileDownloadPaths(FTPFilename As String, TargetFN As String, UserName As String, pw As String, Optional showUI As Boolean = False, Optional timeoutMS As Long = 100000, Optional overWrite As Boolean = False, Optional ShowMsg As Boolean = False) As Boolean
        Try
            My.Computer.Network.DownloadFile(FTPFilename, TargetFN, UserName, pw, showUI, timeoutMS, overWrite)
        Catch ex As Exception
            DoMsgWarn(ex.Message,, ShowMsg)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Uploads SourceFN to the full remote URI; errors return False and go through DoMsgWarn.
    ''' </summary>
    Function FTP_FileUploadPaths(FTPFilename As String, SourceFN As String, UserName As String, pw As String, Optional ShowMsg As Boolean = False) As Boolean
        Try
            My.Computer.Network.UploadFile(SourceFN, FTPFilename, UserName, pw)
        Catch ex As Exception
            DoMsgWarn(ex.Message,, ShowMsg)
            Return False
        End Try

        Return True
    End Function

    Function FTP_FileUpload(FTPHost As String, SourcePath As String, FileNamePur As String, DestPath As String, UserName As String, pw As String, Optional DestFile As String = "") As Boolean
        ' Example: host "H", source path "C:\Data", file "a.txt" and destination path "in" upload
        ' C:\Data\a.txt to "H/in/a.txt". ShowMsg is not passed on, so errors show no box and reach
        ' only the log, when a logging flag is set.
        If DestFile = "" Then DestFile = FileNamePur
        Return FTP_FileUploadPaths(FTPHost & "/" & DestPath & "/" & DestFile, SourcePath & "\" & FileNamePur, UserName, pw)
    End Function
End Module
