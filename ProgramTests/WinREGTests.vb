Imports WinREG

Public Class WinREGTests

    ' A map file's extension decides the device type, and the type decides the family the
    ' WinREG tools accept.
    Public Shared Sub TestDeviceFamiliesFollowTheTypeCode()
        Dim fam As New ELAN_HRSrv.TRegFamily
        Dim rgl As Integer = ELAN_HRSrv.TRegFamily.ELANTypeCodeFromExt("RGL")
        Check(rgl = ETypeCodes.Regler, "rgl is a REG-D")
        Check(fam.IsFamilyWinREG(rgl), "REG-D is WinREG")
        Check(Not fam.IsFamilyWinREGNoPan(ETypeCodes.Pan_D), "PAN-D left out")
        Check(fam.IsFamilyParam(ETypeCodes.EOR_D), "EOR-D has parameters")
        Check(Not fam.IsFamilyParam(ETypeCodes.PQI_D), "PQI-D has none")
    End Sub

    ' The type name written to files must read back as the same type; no type gives "---".
    Public Shared Sub TestTypeNamesReadBack()
        Check(RegLSupp.TRegLSupp.ELANTypeString(ETypeCodes.None) = RegLSupp.KENN_KEINE, "none")
        Check(RegLSupp.TRegLSupp.ELANTypeCode("ECS-U1615") = ETypeCodes.U1600, "ECS family")
        ' Each type string yields the code whose panel form the panels open, PANDA's frmPanda included.
        Dim Codes() As ETypeCodes = {ETypeCodes.Regler, ETypeCodes.Reg_DM, ETypeCodes.Reg_DA, ETypeCodes.Reg_DMA, ETypeCodes.Reg_DP, ETypeCodes.Reg_DPA,
                                     ETypeCodes.Pan_D, ETypeCodes.Pan_DA, ETypeCodes.PQI_D, ETypeCodes.PQI_DA, ETypeCodes.EOR_D}
        For Each Code As ETypeCodes In Codes
            Check(RegLSupp.TRegLSupp.ELANTypeCode(RegLSupp.TRegLSupp.ELANTypeString(Code)) = Code, Code.ToString())
        Next
        Check(RegLSupp.TRegLSupp.ELANTypeCode("PAN-DA") = ETypeCodes.Pan_DA, "PANDA")
    End Sub

    ' Without a server nothing opens and every dialog ends in the server error; once made by its
    ' ProgId, a command that no device answers ends in a send error.
    Public Shared Sub TestDialogWithoutDeviceEndsInSendError()
        Dim Srv As New ELAN_HRSrv.TWinREGServer
        Check(Not Srv.ELANOpen("COM1"), "no server, no channel")
        Check(Srv.ELANDialog_ErrNum("aa:dirn_", "") = ELANBase.errServerOpenProblem, "no server")
        Check(Srv.CreateServer(), "server made")
        Check(Srv.ELANOpen("COM1"), "channel open")
        Check(Srv.ELANDialog_ErrNum("aa:dirn_", "") = ELANBase.errSend, "no answer")
    End Sub

    ' The server is one for all programs: a command line that a panel announces on its channel is
    ' listed through another server object and written by the desktop save until the channel
    ' closes; Terminate > All's flag, set through one, is seen through the other.
    Public Shared Sub TestAnnouncedProgramsAndTerminateFlagAreShared()
        Dim Panel As New ELAN_HRSrv.TWinREGServer
        Check(Panel.CreateServer() AndAlso Panel.ELANOpen("COM1"), "panel's channel")
        Panel.NotifyApp("Panel.exe /k 12 /c Std")
        Dim Control As New ELAN_HRSrv.TWinREGServer
        Check(Control.CreateServer() AndAlso Control.NotifyListGet().Contains("Panel.exe /k 12 /c Std"), "listed")
        Dim Dsk As String = Path.GetTempFileName()
        Check(New frmMain().DesktopSave(Dsk) AndAlso File.ReadAllLines(Dsk).Contains("Panel.exe /k 12 /c Std"), "saved")
        Control.TerminateApps = True
        Check(Panel.TerminateApps, "flag seen")
        Control.TerminateApps = False
        Panel.ELANClose()
        Check(Not Control.NotifyListGet().Contains("Panel.exe /k 12 /c Std"), "gone with its channel")
    End Sub

    ' One key path names one key, with or without its trailing backslash.
    Public Shared Sub TestRegistryPathWithTrailingBackslashIsTheSameKey()
        Dim Reg As New modGWToolsSystem.TGWRegistry("WinREGTests")
        Dim Value As String = Guid.NewGuid().ToString()
        Reg.WritePathCU("software\WinREGTests\Misc\", "Test", Value)
        Check(Reg.ReadPathCU("software\WinREGTests\Misc", "Test", "") = Value, "read back")
    End Sub


    ' A stored form position is restored; one left of every screen moves the form to 0,0.
    Public Shared Sub TestStoredPositionOffTheScreensMovesTheFormHome()
        Dim Reg As New modGWToolsSystem.TGWRegistry("WinREGTests")
        Dim Form As New Windows.Forms.Form With {.Name = "TestForm"}
        Reg.WriteCU("Persistence", "TestFormX", "100")
        Reg.WriteCU("Persistence", "TestFormY", "50")
        Reg.PosRead(Form)
        Check(Form.Location = New Drawing.Point(100, 50), "restored")
        Reg.WriteCU("Persistence", "TestFormX", "-3000")
        Reg.PosRead(Form)
        Check(Form.Location = Drawing.Point.Empty, "moved home")
    End Sub

    ' A constant stored as text reads back as that text, and a number passes the Int check.
    Public Shared Sub TestStoredConstantTextAndNumberCheck()
        modGWToolsSystem.Reg = New modGWToolsSystem.TGWRegistry("WinREGTests")
        modGWToolsSystem.Reg.WriteCU("Misc", "TestConst", "COM3")
        Check(New modGWToolsSystem2.TGWConst("Misc", "TestConst", Nothing, Nothing, "").ValueStr() = "COM3", "text")
        Check(modGWToolsSystem.GWTypeCheck(modGWToolsSystem.ETypeCat.Int, 12), "number")
    End Sub
End Class
