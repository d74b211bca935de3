''' <summary>
''' Startup setup plus a data-directory prompt. Init fills the shared Project settings before
''' modGWToolsSystem.Init receives RegRoot. It may copy old settings, sets the language, and exits
''' if another instance runs. It then stores the server path and prepares the HR server module and
''' the shared open/save dialog. The order matters: the language object must exist before the
''' localized message in the instance check. SetDataDir lets the user edit two data directories that
''' are kept in the registry.
''' </summary>
Module modMain
    Public Const DEVELOP As Boolean = False

    'user language
    Public Const russky As String = "Файл"


    ''' <summary>
    ''' Shared open/save dialog, configured near the end of Init.
    ''' </summary>
    Public OSDlg As New modGWToolsSystem.TGWOpenSaveDlg

    Public Sub Init()
        Dim Path As String
        Dim bLocalFolder As Boolean

        With modGWToolsSystem.Project
            .PacketName = "WinREG"
            .AppName = "Control Center"
            .RegRoot = "a-fendevex\WinREG\CC"
            .RegMisc = "Misc"
            .AppDate = My.Application.Info.Trademark
            .Version = My.Application.Info.Version.ToString(3)
            ' The range ends with the current year at run time.
            .CopyrightYears = "1997-" & Year(Now)
            .CopyrightOwner = "A.Fendevex GmbH && Co.KG"
            .CopyrightOwnerCity = "D-12345 Musterstadt"
            .AppIcon = My.Forms.frmMain.Icon
        End With

        modGWToolsSystem.Init(modGWToolsSystem.Project.RegRoot)

        SetTestModeReg()
        If TestModeReg Then modGWToolsSystem.DoMsg(modGWToolsSystem.DirSpecial(modGWToolsSystem.ESpecialDirs.MyDocs) & "WinREG\", "Private Folder:", MessageBoxButtons.OK, MessageBoxIcon.None, True, True)
        If TestModeReg Then modGWToolsSystem.DoMsg(modGWToolsSystem.DirSpecial(modGWToolsSystem.ESpecialDirs.AllUsersProgData) & "WinREG\", "Public Folder:", MessageBoxButtons.OK, MessageBoxIcon.None, True, True)

        ' "depp" is a default that marks a missing value: if DefFrame is absent here but present
        ' under HRServer, RegCopyOld2New copies the older settings across.
        If Reg.ReadPathCU("software\a-fendevex\WinREGServer\Misc\", "DefFrame", "depp") = "depp" Then 'DefFrame not yet in *WinREGServer*

            'check *HRServer* - happend only ones at installing process
            If GetSetting("HRServer", "Misc", "DefFrame", "depp") <> "depp" Then ' DefFrame in HRServer

                WinREG_Base2.RegCopyOld2New()

            End If

        End If

        ' Must precede the instance check below, because IntMsgBox looks up its text by resource
        ' id.
        GWLanguage.Language = New GWLanguage.TLanguage("software\a-fendevex\WinREGServer\Misc\")

        ' If a process named winreg4 is found, the message is shown and End stops the whole
        ' application.
        If modGWToolsSystem.ProcessIsRunning("winreg4", True) Then
            GWLanguage.IntMsgBox("id_cc_alreadyrunning", "", -1, "")
            End
        End If

        bLocalFolder = GWString.TGWString.TDir.Exist("c:\Daten\Projekt\Software\TelvaRio\")
        ' IIf evaluates both arguments; which path is kept depends only on whether the local
        ' folder exists.
        Path = IIf(bLocalFolder,
                     "F:\Projekt\Software\Fendevex\WinREG4\Curr\Server\Curr\bin\Debug\", GWString.TGWString.TDir.FormCheck(Application.StartupPath))

        ' Runs FormCheck on the result of either branch before it is written to ServerPath.
        Path = GWString.TGWString.TDir.FormCheck(Path)
        Reg.WritePathCU("software\a-fendevex\WinREGServer\Misc\", "ServerPath", Path)

        ELAN_HRSrv.Init(False)

        ' Configures the shared dialog for files with the dsk extension, using a localized
        ' description.
        OSDlg.SetParams("Dirs", "DskSave", "", GWLanguage.GWResString("id_dsk_files"), "dsk")

        If CheckMyDocsWinREG() Then

        End If

    End Sub

    Public Sub TestGlobal()
        SetDataDir()
    End Sub

    Public Sub SetDataDir()
        ' Both values default to empty strings when not yet stored.
        Dim dir1 As String = Reg.ReadCU("Misc", "DataDir1", "")
        Dim dir2 As String = Reg.ReadCU("Misc", "DataDir2", "")
        ' Values are written back only when the dialog returns True; cancelling leaves both
        ' registry entries unchanged.
        If frmInput.DoDialogDir2(dir1, dir2, "Datenverzeichnis primär", "Alternativ bei Fehler auf dem Primärverzeichnis", "Eingabe eines Datenverzeichnisses", True) Then
            Reg.WriteCU("Misc", "DataDir1", dir1)
            Reg.WriteCU("Misc", "DataDir2", dir2)
        End If
    End Sub

End Module
