Imports GWTools.Windows


Module modMain

    Public Const DEVELOP As Boolean = False


    Public Const TestDir As String = "c:\temp\depp"
    Public Const AppdataDir As String = "c:\ProgramData\WinREG\"
    Public ZielDir As String = "c:\ProgramData\WinREG\"

    <STAThread>
    Sub Main()

        Dim ModName As String = "SelneRa"
        Application.EnableVisualStyles()

        Dim ProjectName As String = "DortavanDatensysteme\" + ModName
        Init(ProjectName)
        With Project
            .AppDate = "2019-07-22"
            .AppName = ModName
            .AppNameShort = ModName
            .CopyrightOwner = "Dortavan DatenSysteme"
            .CopyrightOwnerCity = "D-00000 Musterstadt"
            .CopyrightYears = "2019"


            Dim Regroot As String = "DortavanDatensysteme\" + ModName
            .RegRoot = Regroot
            .RegMisc = "Misc"
        End With

        DoIt()

    End Sub


    Sub DoIt()
        ' Set permissions
        If Environment.OSVersion.Version.Major > 5 Then
            ' Major version 6 and above means Vista or later, where icacls exists.
            modGWToolsSystem.Execute("icacls", ZielDir + " /grant *S-1-5-32-545:(F)", True)
        End If

    End Sub


    ''' <summary>
    ''' The ZielDir parameter shadows the module field of the same name.
    ''' </summary>
    Sub SetPermissions(ByVal ZielDir As String, Optional ShowMsg As Boolean = False)

        Dim objShell = CreateObject("Wscript.Shell")
        Dim objFile = CreateObject("Scripting.FileSystemObject")

        If objFile.FolderExists(ZielDir) Then
            ' Piping Y answers cacls' confirmation prompt. Window style 2 runs it minimized and
            ' True waits, so the exit code can be checked. /e adds the users' grant to the
            ' existing ACL, as DoIt's icacls /grant does; /t recurses and /c continues past errors.
            If objShell.Run("%COMSPEC% /c Echo Y| cacls " & ZielDir & " /e /t /c /g Users:F ", 2, True) <> 0 Then
                If ShowMsg Then DoMsgWarn("Error assigning permissions for user X  to home folder " & ZielDir, "", True)
            End If
        Else
            If ShowMsg Then DoMsgWarn("Verzeichnis nicht gefunden." & vbCrLf & ZielDir, "", True)
        End If

    End Sub

End Module
