''' <summary>
''' Collects application-wide helpers for a WinForms program: project data, message boxes that can
''' be routed to a log file, process and shell launching, FTP transfer, registry-backed settings and
''' window positions, resource-based translation of form texts, file dialogs that remember folders,
''' SQL filter building and type categories. Shared state lives in module fields created at load
''' time (Project, Sprache, CurrentStyleProps, GWTypeCat), while Reg stays Nothing until Init builds
''' it from a registry path. Init must therefore run before anything reads or writes settings,
''' including TGWOpenSaveDlg once it has a registry section. Message helpers look up their text
''' through Sprache, which serves built-in German texts until Aktivieren loads a .resx file, and
''' then route output according to the log flags in Project. Most registry access goes through the
''' private read, write and delete helpers of TGWRegistry, which open, use and close one key per
''' call.
''' </summary>
Public Module modGWToolsSystem

#Region "APIs"

    ''' <summary>
    ''' Maps RtlMoveMemory with 64-bit integers for both addresses and the length, so callers pass
    ''' raw pointer values rather than managed references; RtlMoveMemory also copies correctly when
    ''' source and target ranges overlap.
    ''' </summary>
    Public Declare Sub CopyMemory Lib "kernel32" Alias "RtlMoveMemory" (ByVal pDst As Int64, ByVal pSrc As Int64, ByVal ByteLen As Int64)
    ''' <summary>
    ''' ANSI variant: the shell writes a null-terminated path for the given CSIDL folder number into
    ''' the caller's preallocated String buffer; fCreate False means a missing folder is not
    ''' created, and the call then returns False.
    ''' </summary>
    Private Declare Function SHGetSpecialFolderPath Lib "SHELL32.DLL" Alias "SHGetSpecialFolderPathA" (ByVal hWnd As IntPtr, ByVal lpszPath As String, ByVal nFolder As Integer, ByVal fCreate As Boolean) As Boolean
    ''' <summary>
    ''' ANSI MCI entry point used by MP3_Play; a return value of 0 means the command string was
    ''' accepted by the device.
    ''' </summary>
    Private Declare Function mciSendString Lib "winmm.dll" Alias "mciSendStringA" (ByVal lpszCommand As String, ByVal lpszReturnString As String, ByVal cchReturnLength As Integer, ByVal hwndCallback As IntPtr) As Integer

    ''' <summary>
    ''' Writes the short 8.3 form of an existing path into the preallocated buffer and returns its
    ''' length, or 0 on failure, for example when the file does not exist.
    ''' </summary>
    Private Declare Function GetShortPathName Lib "kernel32" Alias "GetShortPathNameA" (ByVal lpszLongPath As String, ByVal lpszShortPath As String, ByVal cchBuffer As Integer) As Integer

#End Region

#Region "Dortavan Projectdefinition"
    ''' <summary>
    ''' Holds descriptive data about the running application; one instance lives in the module field
    ''' Project, and DoMsg reads its two logging flags on every call. Field initializers run before
    ''' New, so Version first holds the full four-part assembly version and is then replaced in New.
    ''' </summary>
    Public Class TGWProject
        ''' <summary>
        ''' Taken from the executing assembly, which is the assembly that contains this module.
        ''' </summary>
        Public AppName As String = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name
        Public AppNameShort As String
        ''' <summary>
        ''' ExeDate returns the executable's last write time; ToStringNull supplies "" when no value
        ''' can be formatted.
        ''' </summary>
        Public AppDate As String = ToStringNull(ExeDate(), "")                                   'Datum der ausführbaren Datei
        Public PacketName As String = ""
        Public Company As String = "Dortavan Datensysteme"
        Public CompanyShort As String = "LandaVex"
        Public RegRoot As String
        Public RegMisc As String = "MISC"
        Public Version As String = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString
        Public CopyrightYears As String
        Public CopyrightOwner As String
        Public CopyrightOwnerCity As String
        Public MailAddress As String = "mail@landavex.example"
        Public MailText As String = "Mail"
        Public WebSite As String = "www.landavex.example"
        Public WebText As String = "Zur Website"
        Public Messages2LogFileOnly As Boolean = False                                          'Messages nur ins logfile schreiben (z.B. solange MsgBox nich möglich)
        Public Messages2LogFile As Boolean = False                                              'Messages wie sonst, aber zus. ins Logfile'
        Public AppIcon As Drawing.Icon
        Public DBVersion As Long                                                ' Die Versionsnummer der Datenbank (in Datenbank selbst gespeichert).
        ''' <summary>
        ''' Language declared for the project; inside this class the name Sprache refers to this
        ''' enum field, not to the module's TGWSpracheResx instance of the same name.
        ''' </summary>
        Public Sprache As ESprachen

        Public Sub New()
            '11.01.2013 IXMEDEX/13
            Messages2LogFileOnly = False                                       '11.01.2013 IXMEDEX/13
            Messages2LogFile = False                                           '11.01.2013 IXMEDEX/13
            ' --------------------------------------------------------------

            Version = My.Application.Info.Version.ToString(3)     '28.07.2015 IXMEDEX/01 Nun benutzen wir 3 Stellen
            Sprache = ESprachen.deu
        End Sub


        Public Function CopyrightLong() As String
            Return "Copyright © " + CopyrightYears + " by " + CopyrightOwner
        End Function

        ''' <summary>
        ''' Example: AppName "Tool", Version "1.4.2" and an AppDate text D give "Tool V1.4.2, D".
        ''' </summary>
        Public Function VersionStringLong() As String
            Return AppName + " V" + Version + ", " + AppDate
        End Function

    End Class 'TGWProject
#End Region

#Region "Support-Mode"

    ''' <summary>
    ''' Set by Init when the support marker file exists; stays False until Init has run.
    ''' </summary>
    Public SUPPORTMODE As Boolean = False                          '29.06.2013 IXMEDEX/02
    ''' <summary>
    ''' Computed once at module initialization from TGWString.TDir.AppDir, so the support marker is
    ''' a fixed file name in the application directory.
    ''' </summary>
    Public SupportFN As String = TGWString.TDir.AppDir() + "support.landavex"     '29.06.2013 IXMEDEX/02
    ''' <summary>
    ''' Set by Init when a file named home.txt exists in the application directory.
    ''' </summary>
    Public HOMEMODE As Boolean = False     '14.08.2015 IXMEDEX/04

#End Region

#Region "Dialogboxes - Deklarationen"
    ''' <summary>
    ''' Created when the module is first used; its logging flags steer every DoMsg call.
    ''' </summary>
    Public Project As New TGWProject
    ''' <summary>
    ''' Starts inactive, so GetString serves the built-in German texts of GetStringTextBase until
    ''' Aktivieren loads a .resx file.
    ''' </summary>
    Public Sprache As New TGWSpracheResx
    ''' <summary>
    ''' Default style values for forms and controls; every switch starts off, so the Style methods
    ''' change nothing until a caller enables them.
    ''' </summary>
    Public CurrentStyleProps As New TGWStyleProps

#End Region

#Region "Deklarationen"
    ''' <summary>
    ''' Shared instance whose TypeCat stays Unknown until SetSysType is called on it.
    ''' </summary>
    Public GWTypeCat As New TGWTypeCat

    ''' <summary>
    ''' Stays Nothing until Init runs; every user of Reg, including TGWOpenSaveDlg when a registry
    ''' section is set, depends on that order.
    ''' </summary>
    Public Reg As TGWRegistry

#End Region

#Region "Deklaration öffentliche Konstanten"
    Public Const EM_LINEINDEX = &HBB

    Public Const REG_GWTOOLS As String = "GWTools"
    Public Const REG_MISC As String = "Misc"
    Public Const REG_LANGUAGE As String = "Language"
    ''' <summary>
    ''' Matches the literal default Section "Persistence" used by the position helpers of
    ''' TGWRegistry.
    ''' </summary>
    Public Const REG_PERS As String = "Persistence"

    ''' <summary>
    ''' FileDialog.Filter format: description and pattern pairs joined by '|', several patterns
    ''' inside one pair separated by ';'. Each of these constants ends with an all-files pair.
    ''' </summary>
    Public Const FILEFLT_XLALL As String = "Excel Files (*.xls/-x/-m)|*.xls;*.xlsx;*.xlsm|All files (*.*)|*.*"
    Public Const FILEFLT_CSV As String = "CSV Files (*.csv)|*.csv|All files (*.*)|*.*"
    Public Const FILEFLT_TXT As String = "Text Files (*.txt)|*.txt|All files (*.*)|*.*"
    Public Const FILEFLT_PDF As String = "PDF Files (*.pdf)|*.pdf|All files (*.*)|*.*"
    Public Const FILEFLT_GRAPH_1 As String = "Graphic Files (*.jpg;*.png)|*.jpg;*.png|All files (*.*)|*.*"
    ''' <summary>
    ''' Unlike the constants above this one has no all-files pair; GetStringTextBase returns it for
    ''' both graphic filter keys.
    ''' </summary>
    Public Const FILEFLT_GRAPH_2 As String = "Bilder|*.jpg;*.jpeg;*.bmp;*.png;*.wmf;*.gif"

    Public Const PW_LANDAVEX As String = "<password>"

#End Region

#Region "Deklaration öffentliche Enums"
    ''' <summary>
    ''' Selector for DirSpecial; Application has no branch there, so it yields "".
    ''' </summary>
    Public Enum ESpecialDirs
        AllUsersDocs
        MyDocs
        AllUsersProgData
        LocalProgData
        System
        Application
    End Enum

    ''' <summary>
    ''' Numeric CSIDL folder identifiers handed to SHGetSpecialFolderPath by GetSpecialFolderA; they
    ''' are the Windows shell values and must keep their numbers.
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
    ''' Categories used by GWTypeCheck and TGWTypeCat; TypeCatFromSysTypeName also matches these
    ''' member names as text, ignoring case, so renaming a member changes which input names are
    ''' accepted.
    ''' </summary>
    Public Enum ETypeCat
        Real
        Int
        Text
        TextXL    '11.11.2013 IXMEDEX/04 Viele Programme brauchen mehr als 255 Zeichen: öffnet in XL als Memo
        Bool
        Datum
        Obj
        Unknown    'Daten nicht sortierbar, Auswertung nicht möglich.
    End Enum

    ''' <summary>
    ''' SetAktuell inserts the member name, for example deu, into the resource file pattern, so each
    ''' name used must match a file on disk; undef is the initial state of TGWSpracheResx.
    ''' </summary>
    Public Enum ESprachen
        undef = 0
        deu = 1
        eng = 2
        fra = 3
        ita = 4
        esp = 5
        nld = 6
        prt = 7
        dnk = 8
        swe = 9
        nor = 10
        fin = 11
        est = 12
        pol = 13
        cze = 14
        svk = 15
        hun = 16
        bgr = 17
        rou = 18
        rus = 19
    End Enum
#End Region

    '09.02.2013 IXMEDEX/04
    Public Function FileFilterAdd(ByRef ff As String, ByVal SingleFilter As modGWToolsDiv.EFileFilter) As String
        ' Fügt einen Filter zum Dateiauswahldialog hinzu.
        ' Der Code erzeugt automatisch das korrekte "|" zwischen den Filtern.
        If ff <> "" Then ff += "|"
        ' ff is extended in place: a separating '|' is added first only when ff already holds a
        ' filter, then the SOLO text of the chosen filter. Example: starting from "" and adding
        ' Excel, then All, gives the Excel pair, '|' and the all-files pair.
        Select Case SingleFilter
            Case modGWToolsDiv.EFileFilter.All
                ' EXTFLT_ALL is one complete pair without trailing '|', which keeps the joined
                ' string in valid filter form when it is followed by further filters.
                ff += Sprache.GetString("EXTFLT_ALL")
            Case modGWToolsDiv.EFileFilter.Excel
                ff += Sprache.GetString("EXTFLT_XL_ALL_SOLO")
            Case modGWToolsDiv.EFileFilter.Word
                ff += Sprache.GetString("EXTFLT_WORD_ALL_SOLO")
            Case modGWToolsDiv.EFileFilter.Pdf
                ff += Sprache.GetString("EXTFLT_PDF_SOLO")
            Case modGWToolsDiv.EFileFilter.CSV
                ff += Sprache.GetString("EXTFLT_CSV_SOLO")
            Case modGWToolsDiv.EFileFilter.Text
                ff += Sprache.GetString("EXTFLT_TXT_SOLO")
            Case modGWToolsDiv.EFileFilter.Graph1
                ff += Sprache.GetString("EXTFLT_Graph_SOLO")
            Case Else

        End Select
    End Function

    ''' <summary>
    ''' Preallocates a 254-character buffer, lets the shell write the path into it, cuts the text at
    ''' the first null character and normalizes it with TDir.FormCheck. Returns "" when the API
    ''' reports failure; an exception is shown in a MessageBox and also ends in "".
    ''' </summary>
    Public Function GetSpecialFolderA(ByVal eSpecialFolder As mceIDLPaths) As String
        ' Liefert den Pfad eines Windows-Spezialverzeichnisses.
        ' 22.03.2013 IXMEDEX/01 Return nun mit Pfad-Check
        Dim sRet As String
        Dim sPath As String, lRet As Boolean

        sPath = Space(254)
        Try
            ' hWnd Zero means no owner window; the String goes ByVal to an ANSI Declare, so VB
            ' hands the API a writable copy and copies the result back into sPath.
            lRet = SHGetSpecialFolderPath(IntPtr.Zero, sPath, eSpecialFolder, False)
            If Not lRet Then Return ""

            If Trim(sPath) <> Chr(0) Then
                ' InStr is 1-based, so Left with position minus 1 keeps exactly the characters
                ' before the terminator; a 12-character path followed by Chr(0) keeps 12
                ' characters.
                sPath = Left(sPath, InStr(sPath, Chr(0)) - 1)
            End If
            sPath = TGWString.TDir.FormCheck(sPath)
            sRet = sPath
        Catch exp As Exception
            MessageBox.Show(exp.ToString)
            ' Jumps past Return sRet to the shared failure exit, which returns "".
            GoTo ErrorEnd
        End Try

        Return sRet
ErrorEnd:
        Return ""
    End Function


    ''' <summary>
    ''' Centres on the full bounds of the primary screen, taskbar included, using integer division.
    ''' Example: a 1920x1080 screen and a 400x300 form give (960-200, 540-150) = (760, 390). The
    ''' form is only read, despite ByRef.
    ''' </summary>
    Public Function LocationMidScreen(ByRef frm As System.Windows.Forms.Form) As Point
        ' Ermittelt die Point-Position für die Mitte des Hauptbildschirms.
        Dim LeftPos, TopPos As Integer
        LeftPos = Screen.PrimaryScreen.Bounds.Width \ 2
        TopPos = Screen.PrimaryScreen.Bounds.Height \ 2
        Dim po As New Point(LeftPos - frm.Width \ 2, TopPos - frm.Height \ 2)
        Return po
    End Function

    ''' <summary>
    ''' Must run before any use of Reg: builds the registry wrapper, which prefixes "Software\", and
    ''' sets SUPPORTMODE and HOMEMODE from the presence of the two marker files in the application
    ''' directory.
    ''' </summary>
    Public Sub Init(ByVal RegPathOhneSoftware As String)
        ' Eigtl. kein Konstruktor, nur wegen VB6-Kompatibilität.             '28.03.2013 IXMEDEX/02
        ' 28.07.2015 IXMEDEX/03 SUPPORTMODE-Exists mit neuer Routine
        Reg = New TGWRegistry(RegPathOhneSoftware)
        SUPPORTMODE = modGWToolsDiv.TGWFileSupp.Exists(SupportFN)
        HOMEMODE = modGWToolsDiv.TGWFileSupp.Exists(TGWString.TDir.AppDir() + "home.txt")    '14.08.2015 IXMEDEX/04
    End Sub
    ''' <summary>
    ''' Both values come from environment variables of the current process; an unset variable yields
    ''' "". DomainName is an output parameter even though it is Optional.
    ''' </summary>
    Public Function UserGetName(Optional ByRef DomainName As String = "") As String
        ' Liefert nur den reinen Login-Name. 
        ' In DomainName wird die Domain zurückgegeben.
        DomainName = Environ("USERDOMAIN")
        Return Environ("USERNAME")
    End Function

    ''' <summary>
    ''' Uses the .NET special-folder enumeration for most cases and the shell API only for the
    ''' common documents folder; a non-empty result is passed through TDir.FormCheck, while an
    ''' exception or the unhandled Application selector gives "".
    ''' </summary>
    Public Function DirSpecial(ByVal whatDir As ESpecialDirs) As String
        ' Version 20.01.2013
        ' ZIEL: Pfad zu spezieller Dir liefern. Einige Aufrufe (siehe enums) oben.
        ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
        Dim p As String = ""

        Try
            Select Case whatDir
                Case ESpecialDirs.MyDocs
                    'myDocuments 
                    p = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
                Case ESpecialDirs.AllUsersDocs
                    'Common Documents
                    p = GetSpecialFolderA(mceIDLPaths.CSIDL_COMMON_DOCUMENTS)
                Case ESpecialDirs.AllUsersProgData
                    'Common <Programs Data>
                    p = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                Case ESpecialDirs.LocalProgData
                    'Local <Application Data>
                    p = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
                Case ESpecialDirs.System
                    'System
                    p = System.Environment.GetFolderPath(Environment.SpecialFolder.System)

            End Select
        Catch exp As Exception
            Return ""
        End Try


        If p = "" Then
            Return ""
        Else
            Return TGWString.TDir.FormCheck(p)
        End If
    End Function

    ''' <summary>
    ''' Resolves the text first (as a resource name when FirstParaIsText is False), then routes it:
    ''' with either log flag set the line goes to LogFile, and log-only mode returns Cancel right
    ''' there. Otherwise ShowMsg chooses between a MessageBox, whose result is returned, and a
    ''' silent Cancel, so a caller cannot tell a user's Cancel from a suppressed message.
    ''' </summary>
    Public Function DoMsg(ByVal ResNameOrText As String, Optional ByVal Titel As String = "", Optional ByVal Buttons As MessageBoxButtons = MessageBoxButtons.OK, Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.None, Optional ByVal ShowMsg As Boolean = True, Optional FirstParaIsText As Boolean = True) As DialogResult
        ' Die ResName wird in der Resource Sprache gesucht. Damit kann der Text auch dynamisch umgeschaltet werden. 
        ' DoMsg ist eine Kurzform des MsgBox-Befehls. Dabei werden folgende
        ' Prüfungen vorgenommen:
        '       Steht überhaupt kein Titel zur Verfügung, wird der Produktname verwendet.
        '       ShowMsg = False, es wird garnichts angezeigt
        '       Project.Messages2LogFileOnly =True dann wird Msg zwar in die Logdatei aufgenommen,
        '                               aber nicht angezeigt.
        '       Project.Messages2LogFile=True dann wird Msg zwar in die Logdatei aufgenommen,
        '                               und wenn ShowMsg angezeigt
        ' Es wird kein Button angzeigt, wenn ShowMsg=False
        Dim txt As String, rc As DialogResult
        txt = ResNameOrText
        ' Example: DoMsg("Err_NoEntries", , , , , False) looks that key up; with an inactive
        ' Sprache it receives the built-in German text.
        If Not FirstParaIsText Then txt = Sprache.GetString(ResNameOrText)

        If Project.Messages2LogFileOnly Or Project.Messages2LogFile Then
            Dim Zeile As String = txt
            If Titel <> "" Then Zeile = Titel + ": " + txt
            ' Logging happens before the ShowMsg check, so a message with ShowMsg False is still
            ' written to the log when a log flag is set; the line gets a "Titel: " prefix only
            ' when a title was passed.
            LogFile.WriteLine(Zeile, False)
            If Project.Messages2LogFileOnly Then Return DialogResult.Cancel
        End If

        If Not Project.Messages2LogFileOnly Then                            '11.01.2013
            If ShowMsg Then
                ' The product name default applies only to the shown box, not to the logged line.
                If Titel = "" Then Titel = Application.ProductName
                rc = MessageBox.Show(txt, Titel, Buttons, icon)
                Return rc
            Else
                ' Einzige Möglichkeit zur Unterdrückung: ShowMsg auf False setzen.
                Return DialogResult.Cancel
            End If
        End If
        Return DialogResult.Cancel
    End Function

    ' ##########################################################################

#Region "DialogMessages - Externe Aufrufe"
    ''' <summary>
    ''' Always shows a Yes/No question box, ignoring the log flags in Project, and returns True only
    ''' for Yes.
    ''' </summary>
    Public Function DoMsgYesNo(ByVal ResNameOrText As String, Optional ByVal Titel As String = "", Optional ByVal FirstParaIsText As Boolean = True) As Boolean
        ' Die ResName wird in der Resource Sprache gesucht. Damit kann der Text auch dynamisch umgeschaltet werden.
        If Titel = "" Then Titel = Application.ProductName                      '06.01.2015 IXMEDEX/01 ersetze project.appname durch application.
        If Not FirstParaIsText Then ResNameOrText = Sprache.GetString(ResNameOrText)
        Return MessageBox.Show(ResNameOrText, Titel, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes
    End Function

    ''' <summary>
    ''' Same routing as DoMsg with an OK button and error icon; the DialogResult is discarded.
    ''' </summary>
    Public Sub DoMsgErr(ByVal ResNameOrText As String, Optional ByVal Titel As String = "", Optional ByVal ShowMsg As Boolean = True, Optional ByVal FirstParaIsText As Boolean = True)
        ' Die ResName wird in der Resource Sprache gesucht. Damit kann der Text auch dynamisch umgeschaltet werden. 
        DoMsg(ResNameOrText, Titel, MessageBoxButtons.OK, MessageBoxIcon.Error, ShowMsg, FirstParaIsText)
    End Sub

    ''' <summary>
    ''' Same routing as DoMsg with an OK button and warning icon.
    ''' </summary>
    Public Sub DoMsgWarn(ByVal ResNameOrText As String, Optional ByVal Titel As String = "", Optional ByVal ShowMsg As Boolean = True, Optional ByVal FirstParamIsText As Boolean = True)
        ' Die ResName wird in der Resource Sprache gesucht. Damit kann der Text auch dynamisch umgeschaltet werden. 
        DoMsg(ResNameOrText, Titel, MessageBoxButtons.OK, MessageBoxIcon.Warning, ShowMsg, FirstParamIsText)

    End Sub

#End Region

    ''' <summary>
    ''' Calls dispose late-bound, so any object with such a method works; Nothing or an object
    ''' without it raises an exception that is swallowed. ByRef does not clear the caller's
    ''' variable.
    ''' </summary>
    Public Sub GWDispose(ByRef obj As Object)
        ' Allgemeine Funktion, die Objekte freigibt.
        Try
            obj.dispose()
        Catch exp As Exception
        End Try
    End Sub


    ''' <summary>
    ''' True for Nothing and DBNull.Value; with CheckEmptyString also for anything that ToStringNull
    ''' turns into "", such as an empty String.
    ''' </summary>
    Public Function IsNull(ByVal Wert As Object, Optional ByVal CheckEmptyString As Boolean = False) As Boolean
        If Wert Is Nothing Then Return True
        If IsDBNull(Wert) Then Return True
        If CheckEmptyString Then
            If ToStringNull(Wert, "") = "" Then Return True
        End If
        Return False
    End Function


#Region "Timer"
    ' Die Funktion sollte beim Start aufgerufen werden. Danach kann mit 
    '   DiffTime = TimerSecs - OldSecs 
    ' die Zeit berechnet werden. Die absolute Zeit ist immer in Sekunden seit Beginn des Tages gemessen.
    Private Sub Wait(ByVal msToWait As Integer)
        ' Blocks the calling thread; on the UI thread the forms stop repainting for msToWait
        ' milliseconds.
        System.Threading.Thread.Sleep(msToWait)
    End Sub

    ''' <summary>
    ''' Counts whole seconds from today's midnight to now. Example: at 01:02:03 the result is 3723.
    ''' Differences between two calls only make sense while both fall on the same day, because the
    ''' count restarts near 0 after midnight.
    ''' </summary>
    Public Function TimerSecs() As Integer
        ' Anzahl der Sekunden seit Beginn des Tages ausgeben. Wird durch DifferenzBerechnung eine gültige Zeit.
        Const SECOND As DateInterval = DateInterval.Second

        ' Now is read separately for year, month and day and once more for the end point; the
        ' start point is today at 00:00:00.
        Dim T As DateTime = New DateTime(Year:=DateAndTime.Now.Year, Month:=DateAndTime.Now.Month, Day:=Now.Day, Hour:=0, Minute:=0, Second:=0)

        Return DateAndTime.DateDiff(SECOND, T, Date.Now)

    End Function
#End Region

#Region "GWTypeCat"


    ' VB 2008 Types
    '    Byte (System.Byte).
    '    Char (System.Char).
    '    Short (System.Int16).
    '    Integer (System.Int32).
    '    Long (System.Int64).
    '    Single (System.Single).
    '    Double (System.Double).
    '    Boolean (System.Boolean).

#Region "GWTypeCat Sys-Typen"

    ''' <summary>
    ''' These helpers return fixed System.Type objects for comparisons; TypeDate and TypeDateTime
    ''' both return DateTime.
    ''' </summary>
    Public Function TypeString() As System.Type
        Return GetType(System.String)
    End Function
    Public Function TypeInt32() As System.Type
        Return GetType(System.Int32)
    End Function
    Public Function TypeBool() As System.Type
        Return GetType(System.Boolean)
    End Function
    Public Function TypeDate() As System.Type
        Return GetType(System.DateTime)
    End Function
    Public Function TypeDateTime() As System.Type
        Return GetType(System.DateTime)
    End Function
    Public Function TypeDouble() As System.Type
        Return GetType(System.Double)
    End Function
    Public Function TypeSingle() As System.Type
        Return GetType(System.Single)
    End Function
    Public Function TypeDecimal() As System.Type
        Return GetType(System.Decimal)
    End Function
    Public Function TypeTimeSpan() As System.Type
        Return GetType(System.TimeSpan)
    End Function

#End Region


#Region " Sonstiges"


    ''' <summary>
    ''' Decides whether Value fits a column of category TypeCat. Values that ToNothing maps to
    ''' Nothing pass. Int needs a successful ToLongNull and no ',' or '.' in the text, so "12"
    ''' passes but "12.0" fails; Real needs a non-NaN ToDblNull result, Datum a ToDate result other
    ''' than the fixed date literal. Text, TextXL, Bool, Obj and Unknown have no check and pass.
    ''' </summary>
    Public Function GWTypeCheck(ByVal TypeCat As ETypeCat, ByVal Value As Object) As Boolean
        ' Damit wird die Kompatibilität der Werte geprüft.
        '   "Null" bzw. "Nothing" ist immer gültig.
        If ToNothing(Value, "") Is Nothing Then Return True

        Select Case TypeCat
            Case ETypeCat.Text
            Case ETypeCat.Int
                Dim l As Long = ToLongNull(Value, Long.MinValue)
                ' Long.MinValue is the failure value passed to ToLongNull, so a failed conversion
                ' shows up as exactly that number.
                If l = Long.MinValue Then Return False
                ' Works on the string form and rejects input with a decimal or thousands separator
                ' even when ToLongNull produced a number from it.
                If CStr(Value).Contains(",") Or CStr(Value).Contains(".") Then Return False
            Case ETypeCat.Real
                Dim d As Double = ToDblNull(Value, Double.NaN, False)
                If Double.IsNaN(d) Then Return False
            Case ETypeCat.Datum
                Dim dt As Date = ToDate(Value)
                ' A ToDate result equal to this literal is taken as "not a date".
                If dt = #1/1/1900# Then Return False
        End Select
        Return True

    End Function

#End Region

#End Region

    ''' <summary>
    ''' Starts fn through a Process with Args; fn can be a document or an executable. On failure it
    ''' reports fn and the VB error description through DoMsgErr, shown only when ShowMsg, and
    ''' returns False; True only means the start call did not throw.
    ''' </summary>
    Public Function Execute(ByVal fn As String, Optional ByVal Args As String = "", Optional ByVal ShowMsg As Boolean = False) As Boolean
        'Version 18.03.2015 IXMEDEX/04
        ' Öffnet eine Datei mit Standardprogramm, z.B. EXCEL- oder WORD-Datei. Es kann auch eine Exe sein.
        Dim Start As New ProcessStartInfo, p As New Process
        Start.Arguments = Args
        ' Mono on Unix takes the program's folder from the path as given, so \ becomes /.
        If IO.Path.DirectorySeparatorChar = "/"c Then fn = fn.Replace("\", "/")
        Start.FileName = fn
        p.StartInfo = Start
        Try
            p.Start()
        Catch exp As System.Exception
            ' Inside the Catch block Err.Description is filled from the caught exception.
            DoMsgErr(fn + vbCrLf + Err.Description, , ShowMsg, True)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Passes URL straight to Process.Start, so the handler registered for the scheme opens it;
    ''' failures are reported the same way as in Execute.
    ''' </summary>
    Public Function ExecuteStdBrowser(ByVal URL As String, Optional ByVal ShowMsg As Boolean = False) As Boolean
        ' Ruft den std-Browser mit der entsprechenden Adresse auf.
        Try
            Process.Start(URL)
        Catch exp As Exception
            DoMsgErr(Err.Description, , ShowMsg, True)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Builds a mailto URL and starts it. The subject is inserted as given; the body first has
    ''' CRLF, '&amp;', '=' and '?' handed to TGWString.ReplaceFirst with their percent escapes, as
    ''' those characters would otherwise end or split the query. Example: address A, subject "Hi",
    ''' body "x" gives "mailto:A?subject=Hi&amp;body=x"; without a subject it is "mailto:A?body=x".
    ''' </summary>
    Public Function ExecuteStdMailer(ByVal MailAdresse As String, Optional ByVal ShowMsg As Boolean = False, Optional ByVal Betreff As String = "", Optional ByVal MailText As String = "") As Boolean
        ' Ruft den std-Mailer mit der entsprechenden Adresse auf.
        TGWString.ReplaceFirst(MailText, vbCrLf, "%0D%0A", True, False)
        TGWString.ReplaceFirst(MailText, "&", "%26", True, False)
        TGWString.ReplaceFirst(MailText, "=", "%3D", True, False)
        TGWString.ReplaceFirst(MailText, "?", "%3F", True, False)

        Dim url As String = "mailto:" + MailAdresse
        If Betreff <> "" Then
            url += "?subject=" + Betreff
        End If

        If MailText <> "" Then
            ' IIf picks '&' when a subject has already opened the query with '?'.
            url += IIf(Betreff <> "", "&", "?") + "body=" + MailText
        End If
        Try
            Process.Start(url)
        Catch exp As Exception
            DoMsgErr(Err.Description, , ShowMsg, True)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Kills every process whose name matches without extension, e.g. "notepad", giving it no
    ''' chance to save. GetProcessesByName returns an empty array rather than Nothing when none
    ''' match, so the result is True then as well; an exception from Kill is not caught here and
    ''' reaches the caller.
    ''' </summary>
    Public Function ProcessTerminate(ByVal NameOhneExtension As String) As Boolean
        ' Beendet die Applikation
        Dim mP() As Process = Process.GetProcessesByName(NameOhneExtension), aP As Process
        If mP Is Nothing Then Return False
        For Each aP In mP
            aP.Kill()
        Next
        Return True
    End Function

    ''' <summary>
    ''' Sends each matching process a close request to its main window and does not wait for it to
    ''' exit; processes without a main window are unaffected. Returns True even when nothing
    ''' matched.
    ''' </summary>
    Public Function ProcessClose(ByVal NameOhneExtension As String) As Boolean
        ' Beendet die Applikation
        Dim mP() As Process = Process.GetProcessesByName(NameOhneExtension), aP As Process
        If mP Is Nothing Then Return False
        For Each aP In mP
            aP.CloseMainWindow()
        Next
        Return True
    End Function

    ''' <summary>
    ''' With SelfCheck the caller's own process is counted among the matches, so more than one match
    ''' means another copy is running. Example: two instances give length 2, which is True with
    ''' SelfCheck and also without it.
    ''' </summary>
    Public Function ProcessIsRunning(ByVal NameOhneExtension As String, Optional ByVal SelfCheck As Boolean = False) As Boolean
        ' Feststellen ob Process in der Liste vorhanden. Wenn self check, dann kann Applikation sich selber erkennen. Dann exisitert min. ein Kopie von ihr selber.
        If SelfCheck Then
            Return Process.GetProcessesByName(NameOhneExtension).Length > 1
        Else
            Return Process.GetProcessesByName(NameOhneExtension).Length > 0
        End If
    End Function

    ''' <summary>
    ''' With TerminateAtOnce it shows the Err_OneInstance warning and then ends the process with
    ''' End, which stops at once without returning to the caller; otherwise it only reports whether
    ''' a second instance exists.
    ''' </summary>
    Public Function ProcessAlreadyRunning(Optional ByVal TerminateAtOnce As Boolean = True) As Boolean
        ' Feststellen ob Process in der Liste vorhanden. Wird nur der eigene gefunden ist ok.
        ' Wenn TerminateAtOnce, wird die Applikation beendet, sobald eine weitere Instanz läuft.
        ' kann auch nur geprüft werden.
        If ProcessIsRunning(My.Application.Info.AssemblyName, True) Then
            If TerminateAtOnce Then
                ' False as the last argument makes DoMsg look the key up through Sprache instead
                ' of showing it literally.
                DoMsgWarn("Err_OneInstance", , , False)
                End
            Else
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Built-in German texts used while Sprache is not active. Keys ending in '%' carry %s
    ''' placeholders that the ParamArray overload of GetString fills through sprintfEllipse, and
    ''' DB_GridCounter uses {0} instead; an unknown key returns "".
    ''' </summary>
    Private Function GetStringTextBase(ByVal ResName As String) As String
        Select Case ResName
            Case "Que_CancelProcess"
                Return "Vorgang abbrechen?"

            Case "Que_LineDeleteSel"
                Return "Selektierte Zeile(n) löschen?"

            Case "Que_CreateFile"
                Return "Diese Datei erzeugen?"

            Case "Que_Cancel"
                Return "Tatsächlich abbrechen?"

            Case "Que_DiscardChanges"
                Return "Änderungen wirklich verwerfen?"

            Case "Que_OverwriteFile"
                Return "Datei vorhanden. Überschreiben?"

            Case "Err_IniFile%"
                Return "Die Konfigurationsdatei %s konnte nicht geöffnet werden. Bitte kontaktieren Sie den Administrator."

            Case "Err_IniNoGroup%"
                Return "Fehler ini-Datei %sKeine Gruppe gefunden."

            Case "Err_IniNo1stGroup"
                Return "Fehler ini-Datei. Keine erste Gruppe"

            Case "Err_IniDublette%"
                Return "Mindestens ein doppelter Eintrag in Ini-File %s"

            Case "Err_Pflichtfeld%"
                Return "% muss belegt sein."

            Case "Err_NoEmptyInput"
                Return "Eine leere Eingabe ist nicht möglich."

            Case "Err_MustBeNumeric"
                Return "Eingabe muss eine Zahl sein!"

            Case "Err_Input"
                Return "Fehler bei Eingabe"

            Case "Err_LineSel"
                Return "Fehler bei Auswahl einer Zeile."

            Case "Err_NoEntries"
                Return "Keine Einträge vorhanden."

            Case "Err_OneInstance"
                Return "Dieses Programm kann nur einmal gestartet werden."

            Case "Err_DirNotFound"
                Return "Verzeichnis nicht vorhanden!"

            Case "Err_NoFilesFound"
                Return "Keine Dateien gefunden."

            Case "Err_FileNotFound%"
                Return "Datei %s nicht gefunden."

            Case "Err_FileOpen%"
                Return "Fehler beim Öffnen der Datei %s."

            Case "Err_FileExistsLocked"
                Return "Datei ist vorhanden, aber Zugriff auf die Datei durch anderes Programm."

            Case "Err_ErrFileCreate%"
                Return "Fehler beim Erzeugen der Datei %s."

            Case "Err_ErrFileCreate"
                Return "Fehler beim Erzeugen der Datei."

            Case "Err_PWErrorChanging"
                Return "Beim Ändern des Passworts in der DB ist ein Fehler aufgetreten. Das alte PW gilt somit noch."

            Case "Err_PWUserNotFound"
                Return "User dieses Namens nicht gefunden."

            Case "Err_PWUserNotUnique"
                Return "Dieser Username ist mehr als einmal in der Datenbank. Bitte kontaktieren Sie den Admin."

            Case "Err_PWUnknownLogin"
                Return "Unbekannte Kombination aus Username und Passwort."

            Case "Err_PWNoMatch"
                Return "Achtung, die beiden Eingaben stimmen nicht überein."

            Case "Err_SMTPMail"
                Return "Fehler in SMTPMail:"

            Case "Err_SMTPMailTo%"
                Return "Fehler in SMTPMail an %s"

            Case "Err_MSPDFPrinter"
                Return "Der Microsoft PDF Drucker ist nicht installiert oder verursacht einen Fehler."

            Case "Err_NecessaryFile"
                Return "Für den Programmablauf nötige Datei nicht gefunden. Programm wird daher beendet."

            Case "Txt_OK"
                Return "OK"

            Case "Txt_Cancel"
                Return "Abbrechen"

            Case "Txt_New"
                Return "Neu"

            Case "Txt_Edit"
                Return "Bearbeiten"

            Case "Txt_Mod"
                Return "Ändern"

            Case "Txt_Del"
                Return "Löschen"

            Case "Txt_Save"
                Return "Speichern"

            Case "Txt_Continue"
                Return "Fortfahren"

            Case "Txt_Close"
                Return "Schließen"

            Case "Txt_Select"
                Return "Auswählen"

            Case "Txt_None"
                Return "kein"

            Case "Txt_NonePl"
                Return "keine"

            Case "Txt_ForColumn"
                Return "(Für Spalte %s)"

            Case "Txt_AsOf"
                Return "vom"

            Case "Txt_FindFilter"
                Return "Suchen / Filtern"

            Case "Txt_NewName"
                Return "Neuer Name"

            Case "Txt_NameExistsOrEmpty"
                Return "Der Name ist leer oder schon vorhanden."

            Case "Txt_NameSelectOrCancel"
                Return "Bitte wählen Sie einen Namen aus oder brechen Sie ab."

            Case "Txt_Failed"
                Return "fehlgeschlagen"

            Case "Txt_Search"
                Return "Suche"

            Case "Txt_Textsearch"
                Return "Textsuche"

            Case "Txt_SearchInput"
                Return "Suchmuster eingeben:"

            Case "Txt_Hits"
                Return "Treffer:"

            Case "Txt_TextNotFoundEnd%"
                Return "Text %s wurde nicht gefunden %soder Ende des Suchbereichs erreicht."

            Case "Txt_MsgColPattern"
                Return "Bitte geben Sie Spalte und Suchmuster an."

            Case "Txt_SelectLineForDel"
                Return "Bitte markieren Sie die Zeile, die Sie löschen wollen."

            Case "Txt_LineDelete"
                Return "Zeile löschen"

            Case "Txt_SumIs%"
                Return "Die Summe ist %s"

            Case "Txt_ColumnSum"
                Return "Spaltensumme"

            Case "Txt_SumUpColumn"
                Return "Spalte summieren"

            Case "Txt_Filtering"
                Return "Filtern…"

            Case "Txt_FilterRemove"
                Return "Filter aufheben"

            Case "Txt_ColumnFix"
                Return "Diese Spalte fixieren"

            Case "Txt_RemoveColumnFix"
                Return "Spaltenfixierung aufheben"

            Case "Txt_MsgSelectItem"
                Return "Bitte wählen Sie einen Eintrag."

            Case "Txt_CreateFile"
                Return "Datei erzeugen"

            Case "Txt_Count"
                Return "Anzahl"

            Case "Txt_MehrfachNenn"
                Return "Mehrfachnennungen:"
            Case "Txt_3WriteAttempts"
                Return "3 Schreibversuche"
            Case "Txt_PrintPreview"
                Return "Druckvorschau"

            Case "Txt_PWWasModified"
                Return "Das Passwort wurde geändert. "

            Case "Txt_NoGrants"
                Return "Für diese Funktion haben Sie nicht die erforderlichen Rechte."

            Case "Txt_MsgDublettenFeld%"
                Return "Folgende Einträge haben im Feld %s denselben Inhalt:%sInhalt (Anzahl)"


            Case "But_OK"
                Return "&OK"

            Case "But_Cancel"
                Return "&Abbrechen"

            Case "But_New"
                Return "&Neu"

            Case "But_Edit"
                Return "&Bearbeiten"

            Case "But_Mod"
                Return "Än&dern"

            Case "But_Del"
                Return "&Löschen"

        ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
        ' Datenbank Modul
        ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -

            Case "DB_ValueNotFound%"
                Return "Feld %s mit Inhalt %s nicht gefunden."
            Case "DB_ValueNotUnique%"
                Return "Feld %s mit Inhalt %s nicht eindeutig."

            Case "DB_ErrCfgIni%"
                Return "Die Konfigurationsdatei für den Datenbankzugriff %s hat ungültige Einträge. Das Programm wird daher beendet. Bitte benachrichtigen Sie den Administrator."

            Case "DB_ErrConnString"
                Return "Connectionstring unbekannt. Vermutlich unbekannter DB-Provider. Anwendung wird beendet."

            Case "DB_ErrOpenConn"
                Return "(Die SQL-Connection war geschlossen und läßt sich nicht öffnen.)"

            Case "DB_ErrSQLExec"
                Return "Fehler beim Ausführen eines SQL-Befehls."

            Case "DB_NoData4Edit"
                Return "Es stehen keine Daten zur Bearbeitung zur Verfügung."

            Case "DB_NoRecord4Dupl"
                Return "Kein aktueller Datensatz zum Duplizieren."

            Case "DB_ErrOpenTable"
                Return "Probleme beim Öffnen der Tabelle."

            Case "DB_VersionOldNew%"
                Return "Aktuelle DB-Version: %sZiel DB-Version: %s"

            Case "DB_Upgrade"
                Return "Datenbankanpasssung"

            Case "DB_ErrConnect"
                Return "Fehler während Connect, Anwendung wird beendet"

            Case "DB_ErrNoQuery"
                Return "Dieses Skript ist keine Tabellenabfrage!"

            Case "DB_ErrGridDblClick"
                Return "Fehler beim Auswerten des Doppelklicks auf die Tabelle."

            Case "DB_NoGrants"
                Return "Keine Berechtigung für Änderungen an der Datenbank."

            Case "DB_FormView"
                Return "Formularansicht"

            Case "DB_GridCounter"
                Return "von {0}"

            Case "DB_Edit"
                Return "Daten bearbeiten"

            Case "DB_ErrDisplayTable"
                Return "Fehler bei Darstellung der Tabelle."

            Case "DB_EditedBy"
                Return "Bearbeitet von: "
            Case "DB_ErrAddNewRecord"
                Return "Fehler bei Hinzufügen einer neuen Zeile."

            Case "DB_ErrUpgrade"
                Return "Datenbank-Upgrade fehlgeschlagen."

            Case "DB_NoSuchCol%"
                Return "Die Spalte '%s' existiert nicht !"

            Case "DB_ErrWrongFormat%"
                Return "Eingabe entspricht nicht dem Format der Spalte %s:"

            Case "DB_MustUpgrade"
                Return "Ihre Datenbank muss an die neue Datenbankversion angepasst werden."

            Case "DB_QueUpgrade"
                Return "Stellen Sie sicher, dass niemand ausser Ihnen mit der Anwendung arbeitet. Upgrade durchführen?"

            Case "DB_MsgOpen"
                Return "Öffnen der Datenbank"

            Case "DB_ErrNoPrimKey%"
                Return "Achtung! Die Tabelle %s enthält keinen Primärschlüssel mehr.%sBitte kontaktieren Sie die Entwicklerfirma Dortavan Datensysteme."

            Case "DB_QueAddNewRecord"
                Return "Neuen Datensatz hinzufügen?"

        ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
        ' Officefunktionen
        ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
            Case "Off_TxtXLCopy2XL"
                Return "In Excel Sheet kopieren"
            Case "Off_TxtXLCopyCell"
                Return "Zelle kopieren"
            Case "Off_ErrXLOpenWB%"
                Return "Beim Öffnen des Worksheets %s ist ein Fehler aufgetreten."
            Case "Off_ErrXLStartXL"
                Return "Excel konnte nicht gestartet werden."
            Case "Off_ErrXLSerienbrief"
                Return "Problem beim Öffnen des Serienbriefs."
            Case "Off_ErrWordOpen%"
                Return "Beim Öffnen des Word-Dokuments %s ist ein Fehler aufgetreten."
            Case "Off_ErrWordStartWord"
                Return "Word konnte nicht gestartet werden."
            Case "Off_ErrWordDelMMSource%"
                Return "Beim Löschen der bestehenden Serien-Datenquelle %sist ein Fehler aufgetreten."
            Case "Off_TxtWordMM"
                Return "Serienbrieferstellung"

            Case "Off_ErrOLStartOL"
                Return "Outlook konnte nicht gestartet werden. Bitte prüfen Sie Ihre Installation."
            Case "Off_ErrOLMailSend"
                Return "Email kann nicht gesendet werden."

            Case "Off_TxtMailHTML"
                Return " - Nachricht (HTML)"
            Case "Off_MsgOLRelaunch"
                Return "Ggfs hilft ein Neustart von Outlook."
            Case "Off_ErrOLProb"
                Return "Probleme mit Outlook."
            Case "Off_ErrOLCreateAppointment"
                Return "Folgender Fehler ist beim Erzeugen eines Termins aufgetreten:"
            Case "Off_ErrOLCreateContact"
                Return "Folgender Fehler ist beim Erzeugen eines Kontakts aufgetreten:"
            Case "Off_TxtOLSendMail"
                Return "Nachricht senden"

            Case "TypeInt2NK"
                Return "Zahl mit zwei Dezimalstellen"
            Case "TypeInt0NK"
                Return "Ganze Zahl ohne Dezimalstellen"
            Case "TypeDate"
                Return "Datum"
            Case "TypeString"
                Return "Zeichenkette"
            Case "TypeReal"
                Return "Reelle Zahl"
            Case "TypeByteArray"
                Return "Byte-Array"

        '10.02.2013 IXMEDEX/06
            Case "EXTFLT_XL_ALL"
                Return "Excel Dateien (*.xls/-x/-m)|*.xls;*.xlsx;*.xlsm|Alle Dateien (*.*)|*.*"
            Case "EXTFLT_WORD_ALL"
                Return "Word Dateien (*.doc/-x/-m)|*.doc;*.docx;*.docm|Alle Dateien (*.*)|*.*"

            Case "EXTFLT_ALL"
                Return "Alle Dateien (*.*)|*.*"

            Case "EXTFLT_CSV"
                Return "CSV Dateien (*.csv)|*.csv|Alle Dateien (*.*)|*.*"
            Case "EXTFLT_TXT"
                Return "Text Dateien (*.txt)|*.txt|Alle Dateien (*.*)|*.*"
            Case "EXTFLT_PDF"
                Return "PDF Dateien (*.pdf)|*.pdf|Alle Dateien (*.*)|*.*"
            Case "EXTFLT_Graph"
                Return FILEFLT_GRAPH_2

            Case "EXTFLT_XL_ALL_SOLO"
                Return "Excel Dateien (*.xls/-x/-m)|*.xls;*.xlsx;*.xlsm"
            Case "EXTFLT_WORD_ALL_SOLO"
                Return "Word Dateien (*.doc/-x/-m)|*.doc;*.docx;*.docm"

            Case "EXTFLT_CSV_SOLO"
                Return "CSV Dateien (*.csv)|*.csv"
            Case "EXTFLT_TXT_SOLO"
                Return "Text Dateien (*.txt)|*.txt"
            Case "EXTFLT_PDF_SOLO"
                Return "PDF Dateien (*.pdf)|*.pdf"
            Case "EXTFLT_Graph_SOLO"
                Return FILEFLT_GRAPH_2
            Case Else
                Return ""

        End Select
    End Function

    ''' <summary>
    ''' Last write time of the running executable file; when FileInfo throws, Nothing is returned,
    ''' which for a Date is its minimum value.
    ''' </summary>
    Private Function ExeDate() As Date
        ' Wenn Exe-Datei: Deren Datum zurückmelden.
        Dim fi As New System.IO.FileInfo(Application.ExecutablePath.Trim)
        Try
            Return fi.LastWriteTime
        Catch exp As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' True only when the path has a backslash after its first character: "A\B" gives True, "A"
    ''' gives False, and "\A" gives False because the index is 0.
    ''' </summary>
    Public Function RegIsAllg(ByVal RegProject As String) As Boolean
        ' Prüft, ob die reg. projekteinstellungen ok sind.
        Return RegProject.IndexOf("\") > 0
    End Function

    ''' <summary>
    ''' UseWaitCursor switches all open forms; Cursor.Current changes the cursor at once instead of
    ''' waiting for the next message loop pass. CursorDefault undoes both settings.
    ''' </summary>
    Public Sub CursorWait()
        Application.UseWaitCursor = True
        Cursor.Current = Windows.Forms.Cursors.WaitCursor
    End Sub

    Public Sub CursorDefault()
        Application.UseWaitCursor = False
        Cursor.Current = Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Converts the path to its short form because the MCI open command is split at spaces, opens
    ''' the file with the MPEGVideo device under sAlias and plays it from position 0. Returns True
    ''' only when both commands return 0; the device stays open under that alias afterwards.
    ''' </summary>
    Public Function MP3_Play(ByVal sFile As String, ByVal sAlias As String) As Boolean
        ' Spielt eine MP3-Datei über MCI ab.
        Dim Ok As Boolean = False
        Dim lRet As Long
        ' 255-character buffer; the API returns 0 for a missing file, which skips playback and
        ' returns False.
        Dim sShortPath As String = Space(255)
        lRet = GetShortPathName(sFile, sShortPath, sShortPath.Length)
        If lRet <> 0 Then
            ' Cuts the buffer at the null terminator written by the API.
            sFile = Left(sShortPath, InStr(sShortPath, Chr(0)) - 1)
            lRet = mciSendString("open " + sFile + " type MPEGVideo alias " + sAlias, CStr(0), 0, 0)
            If lRet = 0 Then
                If mciSendString("play " + sAlias + " from 0", CStr(0), 0, 0) = 0 Then Ok = True
            End If
        End If
        Return Ok
    End Function

#Region "FTP"
    ''' <summary>
    ''' Wraps My.Computer.Network.DownloadFile; any failure becomes a warning, shown only when
    ''' ShowMsg, and False. timeoutMS is narrowed to Integer inside the Try, so a value above
    ''' Integer.MaxValue also ends in False.
    ''' </summary>
    Public Function FTP_FileDownloadPaths(ByVal FTPFilename As String, ByVal TargetFN As String, ByVal UserName As String, ByVal pw As String, Optional ByVal showUI As Boolean = False, Optional ByVal timeoutMS As Long = 100000, Optional ByVal overWrite As Boolean = False, Optional ByVal ShowMsg As Boolean = False) As Boolean
        ' Lädt eine Datei vom FTP-Server herunter.
        Dim Ok As Boolean
        Try
            ' With overWrite False an existing target file makes DownloadFile throw, which ends in
            ' False.
            My.Computer.Network.DownloadFile(FTPFilename, TargetFN, UserName, pw, showUI, CInt(timeoutMS), overWrite)
            Ok = True
        Catch exp As Exception
            DoMsgWarn(exp.Message, , ShowMsg, True)
            Ok = False
        End Try
        Return Ok
    End Function

    ''' <summary>
    ''' Same pattern for upload; the library call takes the local source first and the server
    ''' address second.
    ''' </summary>
    Public Function FTP_FileUploadPaths(ByVal FTPFilenameFull As String, ByVal SourceFNFull As String, ByVal UserName As String, ByVal pw As String, Optional ByVal ShowMsg As Boolean = False) As Boolean
        ' Lädt eine Datei auf den FTP-Server hoch.
        Dim Ok As Boolean
        Try
            My.Computer.Network.UploadFile(SourceFNFull, FTPFilenameFull, UserName, pw)
            Ok = True
        Catch exp As Exception
            DoMsgWarn(exp.Message, , ShowMsg, True)
            Ok = False
        End Try
        Return Ok
    End Function

    ''' <summary>
    ''' Joins host, folder and name with '/' and the local side with '\'. Example: host H, DestPath
    ''' "in", FileNamePur "a.txt" give target "H/in/a.txt" and source SourcePath + "\a.txt".
    ''' DestFile defaults to the local name.
    ''' </summary>
    Public Function FTP_FileUpload(ByVal FTPHost As String, ByVal SourcePath As String, ByVal FileNamePur As String, ByVal DestPath As String, ByVal UserName As String, ByVal pw As String, Optional ByVal DestFile As String = "") As Boolean
        If DestFile = "" Then DestFile = FileNamePur
        Return FTP_FileUploadPaths(FTPHost + "/" + DestPath + "/" + DestFile, SourcePath + "\" + FileNamePur, UserName, pw, False)
    End Function

    ''' <summary>
    ''' Unlike FTP_FileUpload no '/' is put after FTPHost, so FTPHost must already end with one;
    ''' DestPath gets a trailing '/' only when it is not empty. The local path passes through
    ''' TDir.FormCheck and is joined directly with fn. Example: host "H/", DestPath "in", fn "a.txt"
    ''' give "H/in/a.txt".
    ''' </summary>
    Public Function FTP_FileUpload2(ByVal SourcePath As String, ByVal fn As String, ByVal DestPath As String, ByVal FTPHost As String, ByVal UserName As String, ByVal pw As String, Optional ByVal DestFile As String = "") As Boolean
        If DestFile = "" Then DestFile = fn
        SourcePath = TGWString.TDir.FormCheck(SourcePath)
        If DestPath <> "" Then DestPath += "/"
        Return FTP_FileUploadPaths(FTPHost + DestPath + DestFile, SourcePath + fn, UserName, pw, False)
    End Function
#End Region

#Region "Registry"
    ''' <summary>
    ''' Reads and writes string values under "Software\&lt;project path&gt;\&lt;section&gt;" in HKCU
    ''' or HKLM. The field RegKey is reused by every call: a method opens the key, reads or writes,
    ''' and closes it again before returning, so no key stays open between calls.
    ''' </summary>
    Public Class TGWRegistry
        ' Dient dazu die Einstellungen für alle Programme von Dortavan bereitzustellen.
        Private RegKey As Microsoft.Win32.RegistryKey
        ''' <summary>
        ''' Always ends with '\', so a Section name can be appended directly.
        ''' </summary>
        Private RegProjectFull As String                     ' die Projektnummer aus den Vorgaben zusammensetzen
        ''' <summary>
        ''' Example: "Firma\Prog" becomes "Software\Firma\Prog\"; a path that already ends in '\'
        ''' gets no second one.
        ''' </summary>
        Public Sub New(ByVal RegProjectFullPath As String)
            ' Registry Software\HauptName\NebenProjekt\Level\
            RegProjectFull = "Software\" + RegProjectFullPath
            If Right(RegProjectFull, 1) <> "\" Then RegProjectFull += "\"
        End Sub

        ''' <summary>
        ''' Writes below the project path in HKCU; a missing key is created first.
        ''' </summary>
        Public Sub WriteCU(ByVal Section As String, ByVal KeyName As String, ByVal newvalue As String)
            WriteKey(False, RegProjectFull + Section, KeyName, newvalue)
        End Sub


        ''' <summary>
        ''' Returns DefaultVal when the key or the value is missing; any stored value is returned as
        ''' text through ToStringNull.
        ''' </summary>
        Public Function ReadCU(ByVal Section As String, ByVal KeyName As String, ByVal DefaultVal As String) As String
            ' Liest den Eintrag aus der Registry aus.
            Return ReadKey(False, RegProjectFull + Section, KeyName, DefaultVal)
        End Function

        ''' <summary>
        ''' When creating a missing HKLM key throws, for example without administrator rights,
        ''' WriteKey leaves without writing and without telling the caller.
        ''' </summary>
        Public Sub WriteLM(ByVal Section As String, ByVal KeyName As String, ByVal newvalue As String)
            WriteKey(True, RegProjectFull + Section, KeyName, newvalue)
        End Sub

        Public Function ReadLM(ByVal Section As String, ByVal KeyName As String, ByVal DefaultVal As String) As String
            ' Liest den Eintrag aus der Registry aus.
            Return ReadKey(True, RegProjectFull + Section, KeyName, DefaultVal)
        End Function

        ''' <summary>
        ''' Any stored text other than "0" counts as True; a missing value reads as "0" and so as
        ''' False.
        ''' </summary>
        Public Function ReadCUBool(ByVal Section As String, ByVal KeyName As String) As Boolean
            Return ReadKey(False, RegProjectFull + Section, KeyName, "0") <> "0"
        End Function

        Public Sub WriteCUBool(ByVal Section As String, ByVal KeyName As String, ByVal newvalue As Boolean)
            ' Stored as "1" or "0", which ReadCUBool reads back.
            WriteKey(False, RegProjectFull + Section, KeyName, IIf(newvalue, "1", "0"))
        End Sub

        ''' <summary>
        ''' The Path variants take a complete path below the hive, without the project prefix.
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

        Public Sub DelKeyCU(ByVal Section As String, ByVal KeyName As String)
            ' Löscht einen Registry-Eintrag
            DelKey(False, RegProjectFull + Section, KeyName)
        End Sub

        ''' <summary>
        ''' True only when the key opens and the named value exists, since GetValue returns Nothing
        ''' for a missing value. FullPath is used as given, without trimming a trailing '\'.
        ''' </summary>
        Public Function ExistKeyPath(ByVal HKLM As Boolean, ByVal FullPath As String, ByVal KeyName As String) As Boolean
            ' Prüft, ob der Schlüssel vorhanden ist.
            If HKLM Then RegKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(FullPath, False) Else RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(FullPath, False)
            If IsNothing(RegKey) Then Return False
            ExistKeyPath = RegKey.GetValue(KeyName) IsNot Nothing
            RegKey.Close()
        End Function 'ExistKey

        ''' <summary>
        ''' Section is appended to the project path, so ExistKey(False, "Misc", "X") checks value X
        ''' in HKCU\Software\&lt;project&gt;\Misc.
        ''' </summary>
        Public Function ExistKey(ByVal HKLM As Boolean, ByVal Section As String, ByVal KeyName As String) As Boolean
            ' Prüft, ob der Schlüssel vorhanden ist.
            Return ExistKeyPath(HKLM, RegProjectFull + Section, KeyName)
        End Function 'ExistKey

        ''' <summary>
        ''' Opens the key for writing, creates it when missing, sets the value and closes the key.
        ''' Only the HKLM creation is guarded; on failure nothing is written.
        ''' </summary>
        Private Sub WriteKey(ByVal HKLM As Boolean, ByVal FullPath As String, ByVal KeyName As String, ByVal newvalue As String)
            ' Prüft, ob der Abschnitt vorhanden ist und schreibt den Wert
            FullPath = FullPath.TrimEnd("\"c) ' with or without its trailing \, one key
            If HKLM Then RegKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(FullPath, True) Else RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(FullPath, True)
            If IsNothing(RegKey) Then
                If HKLM Then
                    Try
                        RegKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(FullPath)
                    Catch ex As Exception
                        Exit Sub
                    End Try
                Else
                    ' HKCU creation is not wrapped in Try, so an exception there reaches the
                    ' caller.
                    RegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(FullPath)
                End If
            End If
            ' A String argument is stored as a REG_SZ value and replaces any earlier value of the
            ' same name.
            RegKey.SetValue(KeyName, newvalue)
            RegKey.Close()
        End Sub

        ''' <summary>
        ''' A missing key returns DefaultVal directly; a missing value returns DefaultVal through
        ''' the default argument of GetValue. Non-string registry values are turned into text by
        ''' ToStringNull.
        ''' </summary>
        Private Function ReadKey(ByVal HKLM As Boolean, ByVal FullPath As String, ByVal KeyName As String, ByVal DefaultVal As String) As String
            ' Liest den Eintrag aus der Registry aus.
            FullPath = FullPath.TrimEnd("\"c)
            If HKLM Then RegKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(FullPath, False) Else RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(FullPath, False)
            If IsNothing(RegKey) Then Return DefaultVal
            ReadKey = ToStringNull(RegKey.GetValue(KeyName, DefaultVal), "")
            RegKey.Close()
        End Function

        ''' <summary>
        ''' Deletes one value, not a key; throwOnMissingValue False and the empty Catch let a
        ''' missing value or a failed delete pass silently. A missing key leaves before anything is
        ''' changed.
        ''' </summary>
        Private Sub DelKey(ByVal HKLM As Boolean, ByVal FullPath As String, ByVal KeyName As String)
            ' Löscht einen Registry-Eintrag
            If HKLM Then RegKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(FullPath, True) Else RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(FullPath, True)
            If IsNothing(RegKey) Then Exit Sub
            Try
                RegKey.DeleteValue(KeyName, False)
            Catch ex As Exception
            End Try
            RegKey.Close()
        End Sub

        ''' <summary>
        ''' Returns Nothing rather than an empty array when the key does not exist, so callers must
        ''' check for it; FullPath is taken as given.
        ''' </summary>
        Public Function SubKeyList(ByVal HKLM As Boolean, ByVal FullPath As String) As String()
            ' Gibt die Namen der Unterschlüssel zurück
            If HKLM Then RegKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(FullPath, False) Else RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(FullPath, False)
            If IsNothing(RegKey) Then Return Nothing
            SubKeyList = RegKey.GetSubKeyNames
            RegKey.Close()
        End Function

        ' -----------------------------------------------------------------------------------------
        ' Position
        ' -----------------------------------------------------------------------------------------

        Public Sub PosWrite(ByVal frm As Windows.Forms.Form, Optional ByVal Section As String = "Persistence", Optional ByVal Suffix As String = "")
            ' Speichert die Position bzw. Größe der Form ab.
            Dim s As String = frm.Name + Suffix
            ' Stores five values per form under frm.Name + Suffix: a form named frmMain with
            ' Suffix "" gives frmMainState, frmMainX, frmMainY, frmMainW and frmMainH. State is
            ' the FormWindowState number (Normal 0, Minimized 1, Maximized 2); the numbers become
            ' text when passed to WriteCU.
            If frm.WindowState = FormWindowState.Maximized Then
                WriteCU(Section, s + "State", CInt(FormWindowState.Maximized))
            ElseIf frm.WindowState = FormWindowState.Minimized Then
                WriteCU(Section, s + "State", CInt(FormWindowState.Minimized))
            Else
                WriteCU(Section, s + "State", CInt(FormWindowState.Normal))
            End If
            ' Location and size are saved in every window state, so PosRead has them for the
            ' normal state.
            WriteCU(Section, s + "X", frm.Location.X)
            WriteCU(Section, s + "Y", frm.Location.Y)
            WriteCU(Section, s + "W", frm.Size.Width)
            WriteCU(Section, s + "H", frm.Size.Height)
        End Sub

        ''' <summary>
        ''' Restores the maximized or minimized state only; for the normal state it reads X and Y,
        ''' checks them against the union of all screen bounds, moves the window to 0,0 when it lies
        ''' outside, and applies the stored size only to resizable or borderless forms. A stored
        ''' width or height of 0, as after PosReset, keeps the current size.
        ''' </summary>
        Public Sub PosRead(ByRef frm As Windows.Forms.Form, Optional ByVal Section As String = "Persistence", Optional ByVal Suffix As String = "")
            ' Liest die gespeicherten Einstellungen aus der Reg aus und trägt diese in der Form ein.
            Dim s As String = frm.Name + Suffix
            ' A missing or non-numeric State reads as 0, which is Normal, so a form that was never
            ' saved takes the position branch and, with X and Y both 0, lands at 0,0.
            If ToIntNull(ReadCU(Section, s + "State", "0"), 0) = FormWindowState.Maximized Then
                frm.WindowState = FormWindowState.Maximized
            ElseIf ToIntNull(ReadCU(Section, s + "State", "0"), 0) = FormWindowState.Minimized Then
                frm.WindowState = FormWindowState.Minimized
            Else
                ' 13.03.2013 IXMEDEX/01: Sicherheit, dass die Position auf einem vorhandenen Monitor liegt.
                Dim xyBS As System.Drawing.Rectangle = Drawing.Rectangle.Empty, abs As Screen()                     '22.03.2013 IXMEDEX/01
                Dim bs As Screen, X, Y As Integer, xx As Boolean, bb As System.Drawing.Point ' Bildschirm           '22.03.2013 IXMEDEX/01
                abs = Screen.AllScreens
                For Each bs In abs
                    ' Starting from Rectangle.Empty makes the union always contain the origin,
                    ' even when every monitor lies at negative coordinates.
                    xyBS = System.Drawing.Rectangle.Union(xyBS, bs.Bounds)
                Next
                X = ToIntNull(ReadCU(Section, s + "X", "0"), 0)      '11.01.2013
                Y = ToIntNull(ReadCU(Section, s + "Y", "0"), 0)      '11.01.2013
                ' A window whose stored corner lies less than 100 pixels before the right or
                ' bottom edge of that union, or left of or above it, moves to 0,0. Example: two
                ' 1920x1080 monitors side by side give 3840x1080, so X>3740 or Y>980 resets the
                ' position.
                If X > xyBS.Right - 100 Or Y > xyBS.Bottom - 100 Or X < xyBS.Left Or Y < xyBS.Top Then
                    bb = New Drawing.Point(0, 0)             '11.01.2013
                Else                                                                                                '13.03.2013 IXMEDEX/01
                    bb = New Drawing.Point(X, Y)              '11.01.2013
                End If
                frm.Location = bb                                                                                   '22.03.2013 IXMEDEX/01
                ' Forms with FixedSingle, Fixed3D, FixedDialog or FixedToolWindow borders keep
                ' their designed size.
                xx = (frm.FormBorderStyle = FormBorderStyle.None Or frm.FormBorderStyle = FormBorderStyle.Sizable Or frm.FormBorderStyle = FormBorderStyle.SizableToolWindow)
                If xx Then
                    X = ToIntNull(ReadCU(Section, s + "W", "0"), 0)
                    If X > 0 Then frm.Width = X
                    X = ToIntNull(ReadCU(Section, s + "H", "0"), 0)
                    If X > 0 Then frm.Height = X
                End If
            End If
        End Sub

        ''' <summary>
        ''' Writes "0" for all five values: State 0 is Normal, the position becomes 0,0 and size 0
        ''' tells PosRead to keep the designed size.
        ''' </summary>
        Public Sub PosReset(ByRef frm As Windows.Forms.Form, Optional ByVal Section As String = "Persistence", Optional ByVal Suffix As String = "")
            ' Setzt die Position der Form gleich 0.
            Dim s As String = frm.Name + Suffix
            WriteCU(Section, s + "State", CStr(0))
            WriteCU(Section, s + "X", CStr(0))
            WriteCU(Section, s + "Y", CStr(0))
            WriteCU(Section, s + "W", CStr(0))
            WriteCU(Section, s + "H", CStr(0))
        End Sub

        ''' <summary>
        ''' Reads a single stored value for "x", "y", "w" or "h" in any letter case; any other
        ''' ordinate and a missing value give 0, with no screen check.
        ''' </summary>
        Public Function PosGetSingle(ByRef frm As Windows.Forms.Form, ByVal Ordinate As String, Optional ByVal Section As String = "Persistence", Optional ByVal Suffix As String = "") As Integer
            ' Liest die gespeicherten Einstellungen aus der Reg aus. Jeweils eine Koordinate wird abgeholt. Ohne Validierung.
            Dim s As String = frm.Name + Suffix
            Select Case Ordinate.ToLower
                Case "x"
                    Return ToIntNull(ReadCU(Section, s + "X", "0"), 0)
                Case "y"
                    Return ToIntNull(ReadCU(Section, s + "Y", "0"), 0)
                Case "w"
                    Return ToIntNull(ReadCU(Section, s + "W", "0"), 0)
                Case "h"
                    Return ToIntNull(ReadCU(Section, s + "H", "0"), 0)
                Case Else
                    Return 0
            End Select
        End Function

        ''' <summary>
        ''' Reads a fixed HKCU path outside the project path: key Q followed by ProgramID, value G
        ''' followed by FeatureNumber. Only the exact text "1" enables the feature, and a missing
        ''' value reads as "0". Example: ProgramID 7 and FeatureNumber 2 read value G2 below key Q7.
        ''' </summary>
        Public Function GetSecretFeature(ByVal ProgramID As Integer, ByVal FeatureNumber As Integer) As Boolean
            ' Ermittelt ob versteckte Funktionen freigeschaltet sind, z.B. für Programmierer.
            Return ReadPathCU("Software\DortavanDatensysteme\Roaming\Q" + CStr(ProgramID), "G" + CStr(FeatureNumber), "0") = "1"
        End Function
        ''' <summary>
        ''' Performs the same lookup as GetSecretFeature and returns the same result.
        ''' </summary>
        Public Function xxx(ByVal ProgramID As Integer, ByVal FeatureNumber As Integer) As Boolean
            ' Ermittelt ob versteckte Funktionen freigeschaltet sind, z.B. für Programmierer.
            Return ReadPathCU("Software\DortavanDatensysteme\Roaming\Q" + CStr(ProgramID), "G" + CStr(FeatureNumber), "0") = "1"
        End Function
    End Class
#End Region

#Region "TGWSpracheResx"
    ''' <summary>
    ''' Serves translated texts from a .resx file chosen per language and applies them to forms and
    ''' menus. Until Aktivieren runs, GetString falls back to GetStringTextBase; afterwards every
    ''' lookup reads ResFile. The file name is a pattern whose placeholder SetAktuell fills with the
    ''' enum name of the language, and the text setters look up keys of the form
    ''' FormName_ControlName.
    ''' </summary>
    Public Class TGWSpracheResx                                              '10.02.2013 IXMEDEX/02
        ' Greift auf Resource-Dateien zu. Über diese erfolgt dann die Behandlung der verschiedenen Sprachen.

        Private fnResourceBase As String
        ''' <summary>
        ''' Resolved path of the current language file; ReadCaptionsFromResx reads this file again
        ''' directly.
        ''' </summary>
        Private fnResource As String
        ''' <summary>
        ''' Accumulates the clipboard text of ClipForm; reset at the start of each ClipForm call.
        ''' </summary>
        Private TextGlobal As String

        ''' <summary>
        ''' Changed only by SetAktuell; Aktivieren always starts with deu.
        ''' </summary>
        Private _Aktuell As ESprachen = ESprachen.undef          ' Aktuelle Sprache
        ''' <summary>
        ''' Set by Aktivieren before any file is loaded, and nothing sets it back, so once set
        ''' GetString never returns to the built-in texts.
        ''' </summary>
        Private _Aktiv As Boolean = False                        ' Gilt für das Property "Aktiv".

        ''' <summary>
        ''' Loaded in full by SetAktuell; stays Nothing until a file has loaded.
        ''' </summary>
        Private ResFile As Resources.ResXResourceSet

        Public ReadOnly Property Aktiv() As Boolean
            Get
                Return _Aktiv
            End Get
        End Property
        '                                        '13.02.2013 IXMEDEX/07
        Public Function Aktivieren(ByVal FileNamenMusterMitSubDir As String) As Boolean
            ' Nur so wird die Behandlung Ressource aktiviert, vorher kann sie genutzt werden um Defaults zu bekommen.
            ' Wenn die Routine aufgerufen wird, wird die Sprache deu benutzt.
            ' Zurückgeliefert wird das Vorhandensein / die Verfügbarkeit der Daten: Bool
            ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
            ' Wechseln der Sprachen, nur mit SetAktuell:
            _Aktiv = True
            ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
            If FileNamenMusterMitSubDir.IndexOf("\") = 0 Then
                ' A pattern starting with '\' is passed through TGWString.Mid before it is
                ' appended to the application directory.
                FileNamenMusterMitSubDir = TGWString.Mid(FileNamenMusterMitSubDir, 1, Integer.MinValue, -1)
            End If
            ' The pattern is relative to the application directory and may include a subfolder;
            ' its placeholder receives the language name in SetAktuell.
            fnResourceBase = TGWString.TDir.AppDir() + FileNamenMusterMitSubDir       '11.01.2013 IXMEDEX/13 fnResourceBase includes subpath

            ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
            ' 14.01.2013 IXMEDEX/03 Rückgabe ergänzt
            Return SetAktuell(ESprachen.deu)
        End Function 'Activate



        Public ReadOnly Property Aktuell() As ESprachen
            Get
                Return _Aktuell
            End Get
        End Property
        '                                                                                     '13.02.2013 IXMEDEX/07
        Public Function SetAktuell(ByVal NewLanguage As ESprachen) As Boolean
            ' Setzt die Sprache. Die Resource wird auf die neue Sprache umgeschaltet.
            _Aktuell = NewLanguage

            ' fnResourceBase komplett inkl. subpath, aktuellen Begriff für die Sprache einfügen.
            fnResource = TGWString.sprintf3(fnResourceBase, _Aktuell.ToString, False)                '11.01.2013 IXMEDEX/13
            Try
                ' Loads the whole .resx file for the language. On failure the previous ResFile
                ' stays in place, an error box is requested with ShowMsg True and False is
                ' returned, while _Aktuell already holds the new language.
                ResFile = New Resources.ResXResourceSet(fnResource)                 '09.02.2013 IXMEDEX/05
                Return True                                                         '09.02.2013 IXMEDEX/05
            Catch Exp As Exception                                                  '09.02.2013 IXMEDEX/05
                DoMsgErr(Exp.Message & vbCrLf & vbCrLf & "This file is necessary!", , True, True)
                Return False                                                         '09.02.2013 IXMEDEX/05
            End Try


        End Function

        ''' <summary>
        ''' Translates the menu first (keys FormName_ItemName), then the form caption from
        ''' FormName_Title, then every leaf control recursively. Only non-empty resource texts
        ''' replace the designer text, so missing keys keep the original. All three steps read
        ''' ResFile directly and therefore need a loaded language file; the result is always True.
        ''' </summary>
        Public Function SetTextForm(ByVal frm As Windows.Forms.Form, ByVal theMenu As MenuStrip) As Boolean
            ' Ersetzt den Text durch den Gegenwert der Resource, falls vorhanden.
            ' Gesucht wird nach FORMNAME_Title bzw. FORMNAME_Controlname.

            If theMenu IsNot Nothing Then
                SetTextMenu(theMenu, frm.Name)
            End If

            SetTextIfExist(frm, frm.Name + "_Title")
            SetTextFormDeep(frm, frm.Name)

            Return True
        End Function

        ''' <summary>
        ''' Recurses into every control that has children and translates only controls without
        ''' children, so a GroupBox or Panel holding controls keeps its own caption. FormName is
        ''' passed down unchanged, so keys stay FormName_ControlName at any nesting depth.
        ''' </summary>
        Private Sub SetTextFormDeep(ByVal controlContainer As Control, ByVal FormName As String)
            ' Untersucht alle Control und deren Subcontrol.
            For Each ctrl As Control In controlContainer.Controls
                If ctrl.Controls.Count = 0 Then
                    SetTextFormControl(ctrl, FormName)
                Else
                    SetTextFormDeep(ctrl, FormName)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Only controls whose exact type passes IsControlWithText are looked up; the key is
        ''' Formname + "_" + control name, e.g. frmMain_btnOK.
        ''' </summary>
        Private Sub SetTextFormControl(ByRef ctrl As Control, ByVal Formname As String)
            If IsControlWithText(ctrl) Then SetTextIfExist(ctrl, Formname + "_" + ctrl.Name)
        End Sub

        ''' <summary>
        ''' Flattens the menu tree first, then looks up FormName_ItemName for every collected item,
        ''' separators included.
        ''' </summary>
        Private Sub SetTextMenu(ByVal theMenu As MenuStrip, ByVal FormName As String)

            Dim items As New List(Of ToolStripItem)
            For Each item As ToolStripItem In theMenu.Items
                GetMenues(item, items)
            Next

            ' 18.03.2013 IXMEDEX/04 Anfang
            For Each item As ToolStripItem In items
                SetTextIfExistObj(item, FormName + "_" + item.Name)
            Next
        End Sub

        ''' <summary>
        ''' Depth-first: each item is added before its drop-down children, so the list follows the
        ''' menu's visual order; only children of ToolStripMenuItem are followed.
        ''' </summary>
        Private Sub GetMenues(ByVal Current As ToolStripItem, ByRef menues As List(Of ToolStripItem))
            menues.Add(Current)
            ' Nachfolger prüfen
            If TypeOf Current Is ToolStripMenuItem Then
                For Each item As ToolStripItem In CType(Current, ToolStripMenuItem).DropDownItems
                    GetMenues(item, menues)
                Next
            End If
        End Sub

        ''' <summary>
        ''' Copies one "Name&lt;Tab&gt;&lt;Tab&gt;Text" line per menu item to the clipboard, in the
        ''' order GetMenues produces; text starts as Nothing, which VB concatenation treats as empty
        ''' text.
        ''' </summary>
        Public Sub ClipGetMenu(ByVal theMenu As MenuStrip)
            Dim text As String
            Dim items As New List(Of ToolStripItem)
            For Each item As ToolStripItem In theMenu.Items
                GetMenues(item, items)
            Next

            For Each item As ToolStripItem In items
                ' Für jeden Menüpunkt Name und Text ins Clipboard
                text += item.Name + vbTab + vbTab + item.Text + vbCrLf
            Next
            Clipboard.SetText(text)
        End Sub

        '28.05.2013 IXMEDEX/05
        Private Sub SetTextToolStripItems(ByVal dropDownItems As ToolStripItemCollection)
            ' Durchläuft die Menüeinträge rekursiv: Einträge mit Subitems werden weiter abgearbeitet,
            ' Blätter ohne Subitems erhalten einen Text.
            Try

                Dim item As Object, TSMI As ToolStripMenuItem
                For Each item In dropDownItems
                    TSMI = TryCast(item, ToolStripMenuItem)
                    If Not IsNothing(TSMI) Then
                        If TSMI.HasDropDownItems Then
                            SetTextToolStripItems(TSMI.DropDownItems)
                        Else
                            TSMI.Text = "Funkioniert !"
                        End If
                    End If
                Next

            Catch exp As Exception
                MessageBox.Show(exp.Message, "SetToolStripItems", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub


        ''' <summary>
        ''' Reads straight from ResFile without checking Aktiv; a missing key yields Nothing.
        ''' </summary>
        Private Function GetStringRes(ByVal ResName As String) As String
            Return ResFile.GetString(ResName)
        End Function

        ''' <summary>
        ''' Routes the lookup by Aktiv; while inactive an unknown name yields "".
        ''' </summary>
        Public Function GetString(ByVal ResName As String) As String
            If Aktiv Then
                Return GetStringRes(ResName)
            Else
                Return GetStringTextBase(ResName)
            End If
        End Function

        ''' <summary>
        ''' Same lookup, then s and the inserts einf go to TGWString.sprintfEllipse before s is
        ''' returned; example: Err_FileNotFound% with the file name as the single insert.
        ''' </summary>
        Public Function GetString(ByVal ResName As String, ByVal ParamArray einf() As String) As String
            Dim s As String
            If Aktiv Then
                s = GetStringRes(ResName)
            Else
                s = GetStringTextBase(ResName)
            End If
            TGWString.sprintfEllipse(s, True, einf)
            Return s
        End Function

        ''' <summary>
        ''' Scans the current language file entry by entry, not the cached ResFile, and keeps
        ''' entries whose key starts with Gridname. ReplaceFirst gets Gridname_ and "" to drop that
        ''' prefix, so grdColS01_lblColAlias becomes lblColAlias; a matching key without the
        ''' underscore stays whole. Values are converted with ToString.
        ''' </summary>
        Public Function ReadCaptionsFromResx(ByVal Gridname As String) As Dictionary(Of String, String)
            ' Lädt alle Resource-Texte, die mit Gridname beginnen, in ein Dictionary.
            ' Der Schlüssel ohne Gridname_ gibt den Propertynamen, der Wert ist der Texteintrag.
            Dim i As DictionaryEntry, capt As String
            Dim captions = New Dictionary(Of String, String)
            captions.Clear()
            '                                        '10.02.2013 IXMEDEX/02
            Dim rsxr = New System.Resources.ResXResourceReader(fnResource)
            For Each i In rsxr
                If i.Key.ToString.StartsWith(Gridname) Then
                    capt = i.Key.ToString
                    TGWString.ReplaceFirst(capt, Gridname & "_", "", False, False)    ' für akt. Spalte muss der Name ersetzt werden, z.B. grdColS01_lblColAlias
                    captions.Add(capt, i.Value.ToString)
                End If
            Next
            Return captions

        End Function


#Region "Set Text - Einzel"
        ' Setzt den Text in der Form durch text, falls dieser vorhanden ist.
        Private Sub SetTextIfExist(ByRef ctrl As Control, ByVal ResName As String)
            Dim T As String
            T = GetStringRes(ResName)
            ' Nothing and "" both compare equal to "" in VB, so a missing resource leaves the
            ' existing text unchanged.
            If T <> "" Then ctrl.Text = T
        End Sub
        ' Setzt den Text in der Form durch text, falls dieser vorhanden ist.
        Private Sub SetTextIfExistObj(ByRef ctrl As Object, ByVal ResName As String)   '18.03.2013 IXMEDEX/04
            Dim T As String
            T = GetStringRes(ResName)
            ' Late-bound Text assignment, so any object with a Text property works, such as a
            ' ToolStripItem, which is not a Control.
            If T <> "" Then ctrl.Text = T
        End Sub
#End Region

#Region "ClipForm"
        ''' <summary>
        ''' Collects "Name&lt;Tab&gt;Text" for every leaf control with text and places the list on
        ''' the clipboard; as a side effect each such control is also translated through
        ''' SetTextFormControl after its text was recorded.
        ''' </summary>
        Public Sub ClipForm(ByVal frm As Windows.Forms.Form, ByVal theMenu As MenuStrip)
            ' Kopiert die Form mit allen Haupt-Control-Parametern ins Clipboard.
            Clipboard.Clear()
            TextGlobal = ""
            ClipFormRek(frm, frm.Name)
        End Sub

        Private Sub ClipFormRek(ByVal controlContainer As Control, ByVal FormName As String)
            ' Untersucht alle Control und deren Subcontrol.
            For Each ctrl As Control In controlContainer.Controls
                If ctrl.Controls.Count = 0 Then
                    If IsControlWithText(ctrl) Then
                        ' The text is recorded before translation, so the clipboard shows the text
                        ' the control had before this call.
                        TextGlobal += ctrl.Name + vbTab + ctrl.Text + vbCrLf
                    End If
                    SetTextFormControl(ctrl, FormName)
                Else
                    ClipFormRek(ctrl, FormName)
                End If
            Next
            ' Runs at the end of every recursion level, so the clipboard is rewritten several
            ' times with the accumulated text; the outermost call leaves the complete list.
            Clipboard.SetText(TextGlobal)
        End Sub

        ' -----------------------------------------------------------------------------------------------
        ' Nützliches allgemeiner Natur 
        ' -----------------------------------------------------------------------------------------------

        Private Function IsControlWithText(ByVal ctrl As Control) As Boolean
            ' Compares exact types, so subclasses of these controls, and other types such as
            ' TextBox or GroupBox, are neither translated nor collected.
            If ctrl.GetType Is GetType(System.Windows.Forms.RadioButton) Then Return True
            If ctrl.GetType Is GetType(System.Windows.Forms.Label) Then Return True
            If ctrl.GetType Is GetType(System.Windows.Forms.CheckBox) Then Return True
            If ctrl.GetType Is GetType(System.Windows.Forms.LinkLabel) Then Return True
            If ctrl.GetType Is GetType(System.Windows.Forms.Button) Then Return True


            Return False
        End Function

#End Region


    End Class 'Sprache
#End Region


#Region "Dialoge OpenSave"
    ''' <summary>
    ''' Wraps the open and save file dialogs and a folder browser. After SetParams names a registry
    ''' section, the start folder is read from Reg and the chosen folder written back, with separate
    ''' value names for open and save when given; without a section the start folder comes from the
    ''' passed file name or the application directory.
    ''' </summary>
    Public Class TGWOpenSaveDlg
        Public TitleOpen As String = "Open"
        Public TitleSave As String = "Save"
        Private FileFilter As String = "All Files (*.*)|*.*"                            '22.03.2013 IXMEDEX/04
        Private Extension As String = ""
        Private RegSection As String = ""
        Private RegFolderOpen As String = ""
        Private RegFolderSave As String = ""

        ''' <summary>
        ''' Returns True and sets fn only when the user confirms; on cancel fn is unchanged.
        ''' </summary>
        Public Function OpenDialog(ByRef fn As String, Optional ByVal ShowFileName As Boolean = False) As Boolean
            Return DoDialog(fn, True, ShowFileName)
        End Function

        ''' <summary>
        ''' With OverwritePrompt_ True the dialog itself asks before an existing file may be chosen.
        ''' </summary>
        Public Function SaveDialog(ByRef fn As String, Optional ByVal ShowFileName As Boolean = False, Optional ByVal OverwritePrompt_ As Boolean = True) As Boolean
            Return DoDialog(fn, False, ShowFileName, OverwritePrompt_)
        End Function
        '                                        '22.03.2013 IXMEDEX/06
        Public Function OpenCreateDlg(ByRef fn As String, ByRef FileExists As Boolean, Optional ByVal ShowFileName As Boolean = False) As Boolean
            ' Bietet die Funktionalität eine Datei zu öffnen, wobei auch die Möglichkeit besteht, 
            ' keine bestehende Datei auszuwählen, sondern eine neue zu erstellen.
            ' Bei einer nicht vorhandenen Datei wird nachgefragt, ob diese erzeugt werden soll.
            ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
            ' fn ist der gewählte Filename
            ' FileExists speichert ob die Datei gefunden wurde oder eine neue Datei erstellt werden soll.
            ' True wird zurückgeliefert, wenn alles geklappt hat, False bei Abbruch.
            ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
            Dim str As String = ""
            While True
                ' Uses the save dialog so names of files that do not exist yet can be typed; its
                ' overwrite prompt still appears for existing files. A declined create question
                ' loops back to the dialog, and cancelling the dialog ends with False.
                If SaveDialog(str) Then
                    If My.Computer.FileSystem.FileExists(str) Then
                        ' Fall A: Datei existiert
                        FileExists = True
                        fn = str
                        Return True
                    Else
                        ' Sie existiert nicht. Es wird nachgefragt, ob diese erzeugt werden soll.
                        If DoMsgYesNo(Sprache.GetString("Que_CreateFile") + vbCrLf + str, Sprache.GetString("Txt_CreateFile"), True) Then
                            FileExists = False
                            fn = str
                            Return True
                        Else
                            ' Wenn sie nicht erzeugt werden soll, zurück zum Dialog
                        End If
                    End If
                Else
                    ' Kein File: Ende
                    Return False
                End If
            End While
            Return False
        End Function

        ''' <summary>
        ''' Starts at SPath, returns the chosen folder through SPath and stores it under
        ''' RegFolderOpen when a section is set; on cancel SPath is unchanged and False is returned.
        ''' Using disposes the dialog in both cases.
        ''' </summary>
        Public Function OpenPath(ByRef SPath As String) As Boolean

            ' Es wird nur ein Pfad ausgewählt, nicht die Datei
            '                                         22.03.2013 IXMEDEX/02  Objekte in Using Block
            Using FD As New FolderBrowserDialog
                OpenPath = False
                With FD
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
        ''' Only the dialog type that is needed is constructed, used late-bound through Object and
        ''' disposed at the end. Only the save dialog has OverwritePrompt; only the open dialog
        ''' requires an existing file.
        ''' </summary>
        Private Function DoDialog(ByRef FileName As String, ByVal Show_OpenDlg As Boolean, Optional ByVal ShowFilename As Boolean = False, Optional ByVal OverwritePrompt_ As Boolean = True) As Boolean
            ' Show_OpenDlg is true if Open is to be shown, false if Save should be shown
            Dim Dlg As Object = If(Show_OpenDlg, CType(New OpenFileDialog, FileDialog), New SaveFileDialog)
            Dlg.CheckFileExists = Show_OpenDlg         '11.02.2013 IXMEDEX/09

            If Not Show_OpenDlg Then
                Dlg.OverwritePrompt = OverwritePrompt_         '22.03.2013 IXMEDEX/02
            End If
            ' Without a registry section the start folder is the folder of the passed name, or the
            ' application directory when no name is passed.
            If RegSection = "" Then
                If FileName = "" Then
                    Dlg.InitialDirectory = TGWString.TDir.AppDir()
                Else
                    Dlg.InitialDirectory = TGWString.TDir.ExtractPath(FileName)
                End If
            Else
                ' Open and save can remember different folders; a missing value gives "", and the
                ' dialog then chooses its own start folder.
                Dlg.InitialDirectory = Reg.ReadCU(RegSection, IIf(Show_OpenDlg, RegFolderOpen, RegFolderSave), "")
            End If

            Dlg.filter = FileFilter

            ' FilterIndex is 1-based, so the first pair of FileFilter is preselected.
            Dlg.filterindex = 1
            Dlg.DefaultExt = Extension
            Dlg.Title = IIf(Show_OpenDlg, TitleOpen, TitleSave)      '11.02.2013 IXMEDEX/09

            ' The file name is prefilled only on request; otherwise the name field starts empty.
            If ShowFilename Then
                Dlg.FileName = FileName
            End If   '22.03.2013 IXMEDEX/04 neuer Befehl

            Dim Pfad As String
            DoDialog = False
            If Dlg.Showdialog = DialogResult.OK Then
                FileName = Dlg.FileName
                DoDialog = True

                If RegSection <> "" Then
                    Pfad = TGWString.TDir.ExtractPath(Dlg.FileName)         '22.03.2013 IXMEDEX/04 + Code
                    ' Only the folder part is stored, so the next dialog starts there without
                    ' preselecting a file.
                    Reg.WriteCU(RegSection, IIf(Show_OpenDlg, RegFolderOpen, RegFolderSave), Pfad)
                End If
            End If
            Dlg.Dispose()
        End Function

        ''' <summary>
        ''' Call once before using the dialogs: it fixes the registry section, the value names, the
        ''' filter and the default extension. An empty RegFolderSave makes open and save share one
        ''' stored folder; an empty RegSection_ switches registry use off.
        ''' </summary>
        Public Sub SetParams(Optional ByVal RegSection_ As String = "Misc", Optional ByVal RegFolderOpen As String = "OpenFolder", Optional ByVal RegFolderSave As String = "", Optional ByVal FileFilter As String = "All Files (*.*)|*.*", Optional ByVal DefaultExt As String = "")
            '12.03.2013 IXMEDEX/06 + FileFilter
            ' Einmalaufruf
            RegSection = RegSection_
            Me.RegFolderOpen = RegFolderOpen
            '  es wird nur eine Section angegeben. Es sollen aber getrennte Verzeichnisse genutzt werden.
            If RegFolderSave = "" Then Me.RegFolderSave = RegFolderOpen Else Me.RegFolderSave = RegFolderSave

            Me.FileFilter = FileFilter
            Extension = DefaultExt

        End Sub

        Public Sub New()
            ' Eigtl. Konstruktor aber aus Kompatibilität VB6.
        End Sub
    End Class
#End Region

#Region "Filterklasse"

    ''' <summary>
    ''' Builds a SELECT statement from a base RowSource plus 21 criterion slots. Slot 0 and the
    ''' slots up to AdminLevelMax form the admin filter, which applies even when FilterOn is False;
    ''' with FilterOn every non-empty slot is joined with AND, plus an optional join text, Addendum
    ''' and ORDER BY. Every change to a slot or to AdminLevelMax rebuilds both WHERE strings through
    ''' CritsUpdate.
    ''' </summary>
    Public Class TGWFilter
        ''' <summary>
        ''' Slots 0 to MaxCrit inclusive exist, which makes 21 entries.
        ''' </summary>
        Private Const MaxCrit As Integer = 20   'Wir nutzen die Filter ohne 0 im Bereich 1-20. 0=Admin
        ' Diese Filter stehen separat zur Verfügung. Die Standard-Filter werden in der RowSource deklariert.

        Private FilterWhere As String = ""      ' Filter der Klausel WHERE
        Private FilterWhereAdmin As String = "" ' Filter des Adminfilters
        Private FilterJoin As String = ""       ' Join zu anderem Filter
        ''' <summary>
        ''' The index is the level and 0 is the admin level; each entry is a raw SQL condition,
        ''' wrapped in parentheses when combined.
        ''' </summary>
        Private Crit As New List(Of String) ' Filterkriterien analog zum Filter, in der Form, damit User es sehen kann, z.B. "nam=Abc"
        Public FilterOn As Boolean = False     ' Wird angewendet, ja/nein

        ' Formate:
        ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
        Public RowSource As String              ' Muster-RowSource als Basis
        ''' <summary>
        ''' Appended after the WHERE part when filtering is on, before the ORDER BY text.
        ''' </summary>
        Public Addendum As String               ' Ergänzungen (z.B. COUNT-Ausdruck)
        '
        ' VARIABLEN ...Intern: Getter/Setter mit kleinen Checks
        Private AdminLevelMaxIntern As Integer  ' Gibt an, bis zu welchem Index die Variable FilterWhereAdmin gefüllt sein darf
        Private Sort_ As String

        ''' <summary>
        ''' Creates the 21 empty slots in order, so indexes 0 to 20 are valid afterwards; the filter
        ''' starts switched off with no criteria.
        ''' </summary>
        Public Sub New(ByVal RowSourceShowAll As String)
            ' Version 18.01.2013
            Dim i As Integer
            'Alle Crit initialisieren
            ' an Pos 0 steht der Admin-Level
            For i = 0 To MaxCrit
                Crit.Add("")
            Next
            FilterWhere = ""
            FilterJoin = ""
            Addendum = ""
            FilterWhereAdmin = ""
            Sort_ = ""
            AdminLevelMaxIntern = 0

            RowSource = RowSourceShowAll
            FilterOn = False
        End Sub

        ''' <summary>
        ''' Me.New must come first to create the slots; the values are then copied field by field,
        ''' and since strings cannot change in place the copy does not follow later changes to
        ''' Muster.
        ''' </summary>
        Public Sub New(ByVal Muster As TGWFilter)
            ' Einfacher Konstruktor für Kopien von Filtern etc.
            ' Er füllt alle Parameter
            Me.New(Muster.RowSource)    ' <= das geht nicht in VB6
            ' Nur mit dem Konstruktor ist eine Wertübergabe möglich
            With Muster
                FilterWhere = .FilterWhere
                FilterJoin = .FilterJoin
                Addendum = .Addendum
                FilterWhereAdmin = .FilterWhereAdmin
                Sort_ = .Sort_
                AdminLevelMaxIntern = .AdminLevelMaxIntern
                FilterOn = .FilterOn
                Dim i As Integer
                For i = 0 To MaxCrit
                    Crit(i) = .Crit(i)
                Next
            End With

        End Sub

        Public Property AdminLevelMax() As Integer
            ' Handhabung des maximalen Admin-Levels.
            ' Bei Setzen werden automatisch die Crits aktualisiert.
            Get
                Return AdminLevelMaxIntern
            End Get
            Set(ByVal Value As Integer)
                ' Clamped, so -3 becomes 0 and 25 becomes 20; then both WHERE strings are rebuilt.
                If Value < 0 Then Value = 0
                If Value > MaxCrit Then Value = MaxCrit
                AdminLevelMaxIntern = Value
                CritsUpdate()
            End Set
        End Property

        Public Property Sort() As String
            ' Handhabung bei Sort, intern ist die Variable immer kompatibel mit sql-Anweisung.
            Get
                Return Sort_
            End Get
            Set(ByVal Value As String)
                ' Case-insensitive check: "name DESC" becomes " ORDER BY name DESC", a text
                ' already containing order by stays as it is, and "" means no sort.
                Sort_ = Value
                If Sort_ <> "" Then
                    If Not Sort_.ToLower.Contains("order by") Then
                        Sort_ = " ORDER BY " & Sort_
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Without CheckAdminFilter only the user slots above AdminLevelMax count; with it slot 0
        ''' and the admin slots count as well. Example: AdminLevelMax 2 and only Crit(1) set give
        ''' False, or True with CheckAdminFilter.
        ''' </summary>
        Public Function CritExistAny(Optional ByVal CheckAdminFilter As Boolean = False) As Boolean
            ' Prüft ob ein Standard-Crit gesetzt ist
            Dim i As Integer = IIf(CheckAdminFilter, 0, AdminLevelMaxIntern + 1)    '11.02.2013 IXMEDEX/08

            For i = i To MaxCrit
                If Crit(i) <> "" Then Return True
            Next

            Return False
        End Function

        ''' <summary>
        ''' Admin criteria alone do not make the filter count as active.
        ''' </summary>
        Public Function FilteredReally() As Boolean
            ' Prüft, ob effektiv gefiltert wird:
            ' es gibt Kriterien und der Filter wird aktiv angewendet
            Return FilterOn And CritExistAny()
        End Function

        ''' <summary>
        ''' A level outside 0 to 20 throws from the list indexer.
        ''' </summary>
        Public Function FilterCritLevelActive(ByVal CritLevel As Integer) As Boolean
            ' Findet heraus, ob dieser Filter aktiv ist.
            Return FilterOn And Crit(CritLevel) <> ""
        End Function

        ''' <summary>
        ''' Example: Crit(0) "aktiv=1", Crit(5) "nam='A'" and AdminLevelMax 0 give FilterWhere
        ''' "(aktiv=1) AND (nam='A')" and FilterWhereAdmin " WHERE (aktiv=1)". FilterWhere thus
        ''' contains the admin criteria too, so they stay in force when FilterOn is True.
        ''' </summary>
        Private Sub CritsUpdate()
            ' Update des Filters:
            '  CritLevel 0 gehört zum AdminLevel


            '  Zusammenstellung All-Filter: 
            FilterWhere = ""
            For i As Integer = 0 To MaxCrit                             ' 0 dazugenommen 23.09.2010
                If Crit(i) <> "" Then
                    If FilterWhere <> "" Then FilterWhere += " AND "
                    FilterWhere += "(" + Crit(i) + ")"
                End If
            Next

            ' Admin.Filter
            FilterWhereAdmin = ""
            For i As Integer = 0 To AdminLevelMax
                If Crit(i) <> "" Then
                    If FilterWhereAdmin <> "" Then FilterWhereAdmin += " AND "
                    FilterWhereAdmin += "(" + Crit(i) + ")"
                End If
            Next
            ' The levels 0 to AdminLevelMax end up in the admin filter, wrapped as " WHERE
            ' (crit) AND ...", so SQL() always takes the branch that appends it unchanged.
            ' Example: Crit(0)="aktiv=1" gives " WHERE (aktiv=1)".
            If FilterWhereAdmin <> "" Then FilterWhereAdmin = " WHERE " + FilterWhereAdmin

        End Sub


        ''' <summary>
        ''' Accepts only levels 1 to 19 because of Level &lt; MaxCrit; slot 0 goes through
        ''' CritSetAdmin and other values are ignored without notice. Admin slots 1 to AdminLevelMax
        ''' can be set here too.
        ''' </summary>
        Public Sub CritSetAtLevel(ByVal Level As Short, ByVal newCrit As String)
            ' Setzen des Levels
            If Level > 0 And Level < MaxCrit Then
                Crit(Level) = newCrit
                CritsUpdate()
            End If
        End Sub

        ''' <summary>
        ''' No range check; an index outside 0 to 20 throws.
        ''' </summary>
        Public Function CritGetAtLevel(ByVal Level As Short) As String
            ' Lesen des Levels
            Return Crit(Level)
        End Function


        ''' <summary>
        ''' Slot 0 is part of the admin filter whatever AdminLevelMax is.
        ''' </summary>
        Public Sub CritSetAdmin(ByVal newCrit As String)
            Crit(0) = newCrit
            CritsUpdate()
        End Sub

        ''' <summary>
        ''' A DelFrom below the first user slot is raised to AdminLevelMax+1, so admin criteria
        ''' survive and the default -1 clears all user slots. Example: AdminLevelMax 2 and DelFrom 0
        ''' clear slots 3 to 20. A value above 20 clears no slot but still rebuilds and, with
        ''' DelAddendum, clears Addendum.
        ''' </summary>
        Public Sub CritDelFrom(Optional ByVal DelFrom As Integer = -1, Optional ByVal DelAddendum As Boolean = True)
            ' Löscht die crits ab DelFrom. Admin-Crits (bis AdminLevelMax) bleiben erhalten.
            ' Z.B. DelFrom=0 => Alle Nicht-Admin-Crits löschen, z.b 100 => gar keiner. 
            If DelFrom < AdminLevelMaxIntern + 1 Then DelFrom = AdminLevelMaxIntern + 1
            If DelAddendum Then Addendum = ""
            For i As Integer = DelFrom To MaxCrit
                Crit(i) = ""
            Next

            ' Update
            CritsUpdate()
        End Sub


        ''' <summary>
        ''' Raw text placed between RowSource and the WHERE part when filtering is on; if it
        ''' contains where itself, the criteria are attached with AND.
        ''' </summary>
        Public Sub JoinSet(ByVal newCrit As String)
            FilterJoin = newCrit
        End Sub

        ''' <summary>
        ''' Example with FilterOn, RowSource "SELECT * FROM t", no join, FilterWhere "(a=1)", empty
        ''' Addendum and Sort " ORDER BY a": the result is "SELECT * FROM t  WHERE (a=1) ORDER BY
        ''' a", the empty join leaving a double space. With FilterOn False only RowSource and the
        ''' admin filter are used; Addendum and Sort are left out.
        ''' </summary>
        Public Function SQL(Optional ByVal WithoutOrder As Boolean = False) As String
            ' Liefert den angewendeten SQL-String, ob mit Filter oder ohne Filter
            ' WithoutOrder dient dazu beide Typen zu erhalten für Summierungsstring und normal
            If Not FilterOn Then
                If FilterWhereAdmin = "" Then
                    Return RowSource
                Else
                    If FilterWhereAdmin.ToLower.IndexOf("where") > -1 Then
                        Return RowSource + " " + FilterWhereAdmin
                    Else
                        Return RowSource + " WHERE " + FilterWhereAdmin
                    End If
                End If
            Else
                ' Beachten: SQL hat noch was dabei: die Union der Level filter
                Dim SQ = RowSource + " " + FilterJoin
                If FilterWhere <> "" Then
                    If FilterJoin.ToLower.Contains("where") Then
                        SQ += " AND "
                    Else
                        SQ += " WHERE "
                    End If
                End If
                SQ += FilterWhere
                SQ += Addendum
                If Not WithoutOrder Then SQ += Sort
                Return SQ
            End If
        End Function
        ''' <summary>
        ''' With a join the result counts as not updatable; without FilterOn the join is not used,
        ''' so the result is True.
        ''' </summary>
        Public Function Updateable() As Boolean
            ' Prüft ob durch SQL keine Updates mehr zugelassen sind.
            If Not FilterOn Then Return True
            Return FilterJoin = ""
        End Function
    End Class  'Filter ()
#End Region

#Region "TGWStyle"
    Public Class TGWStyle      '10.02.2013 IXMEDEX/02
        Private BackCol As System.Drawing.Color
        Private ForeCol As System.Drawing.Color

        Public Sub New()

        End Sub
        Public Sub DoStyle(ByRef ctrl As Windows.Forms.Control)
            ctrl.BackColor = BackCol
            Dim classTyp As System.Type = ctrl.GetType
        End Sub

    End Class
#End Region

#Region "TGWStyleProps"
    ''' <summary>
    ''' Style switches applied on request through the Style methods; each method changes only the
    ''' properties its switch asks for and leaves the rest as designed.
    ''' </summary>
    Public Class TGWStyleProps                '10.02.2013 IXMEDEX/05
        Public theFont As Font
        Public LineStyle As Integer
        Public Flat As Boolean
        Public BackgroundUseColor As Boolean
        Public BackgroundColor As Color
        Public Sub New()
            Try
                ' If constructing Segoe UI throws, the default font family is used at the same
                ' size.
                theFont = New Font("Segoe UI", 10)
            Catch ex As Exception
                theFont = New Font(SystemFonts.DefaultFont.FontFamily, 10)
            End Try
            LineStyle = 0
            Flat = False
            BackgroundUseColor = False
            BackgroundColor = Color.Empty
        End Sub

        Public Sub StyleDialog(ByRef frm As Windows.Forms.Form)
            If BackgroundUseColor Then frm.BackColor = BackgroundColor
        End Sub

        ''' <summary>
        ''' Flat buttons also get a white background; SetSize fixes 100x25 and applies theFont.
        ''' </summary>
        Public Sub StyleButton(ByRef theBut As Button, Optional ByVal SetSize As Boolean = False)
            If Flat Then
                theBut.FlatStyle = FlatStyle.Flat
                theBut.BackColor = Color.White
            End If
            If SetSize Then
                theBut.Size = New System.Drawing.Size(100, 25)
                theBut.Font = theFont
            End If
        End Sub

        Public Sub StyleLB(ByRef LB As ListBox)
            If Flat Then LB.BorderStyle = BorderStyle.FixedSingle
        End Sub


        Public Sub StyleCmb(ByRef cmb As ComboBox)
            If Flat Then cmb.FlatStyle = FlatStyle.Flat
        End Sub

        ''' <summary>
        ''' Late-bound for any control with a FlatStyle property; an object without one throws at
        ''' run time when Flat is set.
        ''' </summary>
        Public Sub StyleObj(ByRef obj As Object)
            If Flat Then
                obj.FlatStyle = FlatStyle.Flat
            End If
        End Sub


        Public Sub StyleEditbox(ByRef eb As TextBox)
            If Flat Then eb.BorderStyle = BorderStyle.FixedSingle
            If BackgroundUseColor Then eb.BackColor = BackgroundColor
        End Sub

        Public Sub StyleEditbox(ByRef eb As RichTextBox)
            If Flat Then eb.BorderStyle = BorderStyle.FixedSingle
            If BackgroundUseColor Then eb.BackColor = BackgroundColor
        End Sub

        Public Sub StyleChk(ByRef chk As CheckBox)
            If Flat Then chk.FlatStyle = FlatStyle.Flat
        End Sub
        Public Sub StyleRB(ByRef rb As RadioButton)
            If Flat Then rb.FlatStyle = FlatStyle.Flat
        End Sub

        Public Sub StyleFra(ByRef fra As GroupBox)
            If Flat Then fra.FlatStyle = FlatStyle.Flat
        End Sub

    End Class
#End Region

#Region "TGWDateTime Erweiterung von DateTime"     '23.06.2011 IXMEDEX/08
    Public Class TGWDateTime
        Private newPropertyValue As String

        Public Sub New(ByVal Zeitpunkt As DateTime)


        End Sub


        Public Property NewProperty() As String
            Get
                Return newPropertyValue
            End Get
            Set(ByVal Value As String)
                newPropertyValue = Value
            End Set
        End Property

    End Class
#End Region

#Region "GWTypeCat"
    ''' <summary>
    ''' Maps .NET types or type names to ETypeCat; the shared functions do the mapping, and an
    ''' instance only stores one result in TypeCat.
    ''' </summary>
    Public Class TGWTypeCat
        ' Ordnet einen Systemtyp einer Typ-Kategorie zu.


        '                                                                                          '12.02.2013 IXMEDEX/05
        Public Shared Function TypeCatFromSysType(ByVal typ As System.Type) As ETypeCat
            ' Wandelt den Typ in die Kategorie-Klasse.
            If typ Is GetType(System.String) Then Return ETypeCat.Text
            If typ Is GetType(System.Char) Then Return ETypeCat.Text
            '                                                                                             05.03.2013 IXMEDEX/02 Short hinzugefügt

            If typ Is GetType(System.Int16) Then Return ETypeCat.Int
            If typ Is GetType(System.Int32) Then Return ETypeCat.Int                                   '11.02.2013 IXMEDEX/10
            If typ Is GetType(System.Int64) Then Return ETypeCat.Int
            '                                                                                              05.03.2013 IXMEDEX/02
            If typ Is GetType(System.Byte) Then Return ETypeCat.Int
            If typ Is GetType(System.SByte) Then Return ETypeCat.Int
            If typ Is GetType(System.UInt16) Then Return ETypeCat.Int
            If typ Is GetType(System.UInt32) Then Return ETypeCat.Int
            If typ Is GetType(System.UInt64) Then Return ETypeCat.Int
            '                                                                                              05.03.2013 IXMEDEX/02
            If typ Is GetType(System.Single) Then Return ETypeCat.Real
            If typ Is GetType(System.Double) Then Return ETypeCat.Real
            If typ Is GetType(System.DateTime) Then Return ETypeCat.Datum
            If typ Is GetType(System.Boolean) Then Return ETypeCat.Bool
            If typ Is GetType(System.Object) Then Return ETypeCat.Obj
            If typ Is GetType(System.Decimal) Then Return ETypeCat.Real
            ' Matching uses type identity, so any type not listed, such as Guid, TimeSpan or a
            ' Nullable type, is Unknown; Decimal counts as Real and every listed integer width,
            ' signed or unsigned, as Int.
            Return ETypeCat.Unknown
        End Function

        ''' <summary>
        ''' First compares with the ETypeCat member names ignoring case, so "INT" gives Int and
        ''' "datum" gives Datum, then with exact, case-sensitive full type names, so "System.Int32"
        ''' gives Int but "system.int32" gives Unknown.
        ''' </summary>
        Public Shared Function TypeCatFromSysTypeName(ByVal TypeName As String) As ETypeCat  ' Wandelt den Typ in die Kategorie-Klasse
            ' Verwendet wird der Name der Kategorie oder des Systemtyps, z.B. int oder System.Int32
            If TypeName.ToLower = ETypeCat.Bool.ToString.ToLower Then Return ETypeCat.Bool
            If TypeName.ToLower = ETypeCat.Datum.ToString.ToLower Then Return ETypeCat.Datum
            If TypeName.ToLower = ETypeCat.Int.ToString.ToLower Then Return ETypeCat.Int
            If TypeName.ToLower = ETypeCat.Obj.ToString.ToLower Then Return ETypeCat.Obj
            If TypeName.ToLower = ETypeCat.Real.ToString.ToLower Then Return ETypeCat.Real
            If TypeName.ToLower = ETypeCat.Text.ToString.ToLower Then Return ETypeCat.Text
            If TypeName.ToLower = ETypeCat.TextXL.ToString.ToLower Then Return ETypeCat.TextXL    '11.11.2013 IXMEDEX/04

            If TypeName = GetType(System.String).FullName Then Return ETypeCat.Text                '12.02.2013 IXMEDEX/05
            If TypeName = GetType(System.Char).FullName Then Return ETypeCat.Text
            If TypeName = GetType(System.Int16).FullName Then Return ETypeCat.Int        '05.03.2013 IXMEDEX/02  
            If TypeName = GetType(System.Int32).FullName Then Return ETypeCat.Int
            If TypeName = GetType(System.Int64).FullName Then Return ETypeCat.Int
            '                                                                                            05.03.2013 IXMEDEX/02 
            If TypeName = GetType(System.Byte).FullName Then Return ETypeCat.Int
            If TypeName = GetType(System.SByte).FullName Then Return ETypeCat.Int
            If TypeName = GetType(System.UInt16).FullName Then Return ETypeCat.Int
            If TypeName = GetType(System.UInt32).FullName Then Return ETypeCat.Int
            If TypeName = GetType(System.UInt64).FullName Then Return ETypeCat.Int
            '                                                                                            05.03.2013 IXMEDEX/02 
            If TypeName = GetType(System.Single).FullName Then Return ETypeCat.Real
            If TypeName = GetType(System.Double).FullName Then Return ETypeCat.Real
            If TypeName = GetType(System.DateTime).FullName Then Return ETypeCat.Datum
            If TypeName = GetType(System.Boolean).FullName Then Return ETypeCat.Bool
            If TypeName = GetType(System.Object).FullName Then Return ETypeCat.Obj
            If TypeName = GetType(System.Decimal).FullName Then Return ETypeCat.Real
            Return ETypeCat.Unknown
        End Function

        ''' <summary>
        ''' Unknown until set through the constructor that takes a type or through SetSysType.
        ''' </summary>
        Public TypeCat As ETypeCat = ETypeCat.Unknown

        Public Sub New()
            ' Keine TypCat bekannt, vorher "SetSysType" aufrufen.
        End Sub
        Public Sub New(ByVal typ As System.Type)
            ' Konstruktor: Muß einen Type als Übergabe haben.
            TypeCat = TypeCatFromSysType(typ)
        End Sub

        Public Sub SetSysType(ByVal typ As System.Type)
            TypeCat = TypeCatFromSysType(typ)
        End Sub
        ' Beantwortet, ob die Kategorie numerisch ist.
        Public Function TypeNumeric() As Boolean
            ' Only Int and Real count as numeric; Bool and Datum do not.
            Select Case TypeCat
                Case ETypeCat.Int, ETypeCat.Real
                    Return True
                Case Else
                    Return False
            End Select
        End Function

    End Class

#End Region

End Module 'modGWToolsSystem
