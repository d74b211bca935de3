Imports SelneRa

Public Class SelneRaTests

    ' DoIt hands the permission command to Execute; a command that can't be found must give False
    ' and one that runs must give True.
    Public Shared Sub TestExecuteReportsWhetherTheCommandStarted()
        Check(modGWToolsSystem.Execute("true", "", False), "true starts")
        Check(Not modGWToolsSystem.Execute("no-such-command-xyz", "", False), "missing command")
    End Sub

End Class
