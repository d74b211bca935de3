Imports SelneRa

Public Class SelneRaTests

    ' A command that can't be found must give False.
    Public Shared Sub TestExecuteReportsWhetherTheCommandStarted()
        Check(Not modGWToolsSystem.Execute("no-such-command-xyz", "", False), "missing command")
    End Sub

    ' SelneRa's job: DoIt has icacls (here the stand-in in stubs/icacls) give every user full
    ' rights on the data folder, named as the program names it, in Windows form.
    Public Shared Sub TestDoItGrantsEveryUserFullRightsOnTheDataFolder()
        If Environment.OSVersion.Version.Major <= 5 Then
            Console.WriteLine("SKIP DoIt runs only on system version 6 and above, this is " & Environment.OSVersion.Version.ToString())
            Return
        End If
        Dim Stubs As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "icacls"))
        Environment.SetEnvironmentVariable("PATH", Stubs & ":" & Environment.GetEnvironmentVariable("PATH"))
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "SelneRaTest")
        Directory.CreateDirectory(Path.Combine(Folder, "sub"))
        Check(Mode("700", Folder) = "700", "restricted")
        Dim Before As String = modMain.ZielDir
        modMain.ZielDir = "c:" & Folder.Replace("/", "\") & "\"
        modMain.DoIt()
        modMain.ZielDir = Before
        Dim Waited As Integer = 0
        While Mode("", Path.Combine(Folder, "sub")) <> "777" AndAlso Waited < 50
            Threading.Thread.Sleep(100) : Waited += 1
        End While
        Check(Mode("", Folder) = "777" AndAlso Mode("", Path.Combine(Folder, "sub")) = "777", "everyone may write")
    End Sub

    ' Sets the folder's mode when one is given, and gives its mode back.
    Private Shared Function Mode(NewMode As String, Folder As String) As String
        If NewMode <> "" Then Process.Start("chmod", NewMode & " " & Folder).WaitForExit()
        Dim Stat As Process = Process.Start(New ProcessStartInfo("stat", "-c %a " & Folder) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Mode = Stat.StandardOutput.ReadToEnd().Trim()
        Stat.WaitForExit()
    End Function

End Class
