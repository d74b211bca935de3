' Holds WinREG registry key names and a test-mode flag, plus helpers that ensure a WinREG folder
' exists under the user's documents directory and set the flag from the current-user registry;
' TestModeReg stays False until SetTestModeReg runs.
Option Strict Off
Option Explicit On

Imports GWFiles.TGWFiles
Imports GWString.TGWString

Module WinREG_Base
	
	Public Const GRPTITLE_APPS As String = "Applications"
	Public Const REG_WINREG As String = "WinREG" 
    Public Const REG_MAIN As String = "Main" 
    Public Const REG_DIRDESKTOP As String = "DirDesktop" 'erlaubt andere Verzeichnisse für DeskTop Icons
    Public Const PACKET_NAME As String = "WinREG"
    Public TestModeReg As Boolean = False
    Public Const REG_SHOWCOM3 As String = "PanelShow" '0/1 Panels anbieten, die unter COM3 laufen (in der Form: Steuerung von Winreg zulassen (z.B Fernzugriff)

    '======================================================= CheckMyDocsWinREG
    Function CheckMyDocsWinREG() As Boolean
        ' Returns False if creating the folder throws; the exception text is shown as a warning
        ' and the function exits before reaching the True assignment.
        CheckMyDocsWinREG = False
        Dim myDocsWinREG As String
        ' The folder name is appended directly to DirSpecial's result, so that result must end
        ' with a path separator.
        myDocsWinREG = DirSpecial(modGWToolsSystem.ESpecialDirs.MyDocs) & "WinREG\"
        If Not GWString.TGWString.TDir.Exist(myDocsWinREG) Then
            Try
                IO.Directory.CreateDirectory(myDocsWinREG)
            Catch ex As Exception
                DoMsgWarn(ex.Message, "", True, True)
                Exit Function
            End Try
        End If
        CheckMyDocsWinREG = True
    End Function

    '======================================================= 
    Private Sub depp()
    End Sub
	
    Sub SetTestModeReg()
        ' Only the exact string "9" turns test mode on; the default "0", "1" or any other value
        ' leaves it False.
        TestModeReg = Reg.ReadPathCU("software\a-fendevex\WinREGServer\Misc\", "Testmode", "0") = "9"
    End Sub

End Module
