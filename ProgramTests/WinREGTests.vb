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
        Check(RegLSupp.TRegLSupp.ELANTypeCode(RegLSupp.TRegLSupp.ELANTypeString(ETypeCodes.Regler)) = ETypeCodes.Regler, "REG-D")
        Check(RegLSupp.TRegLSupp.ELANTypeString(ETypeCodes.None) = RegLSupp.KENN_KEINE, "none")
        Check(RegLSupp.TRegLSupp.ELANTypeCode("ECS-U1615") = ETypeCodes.U1600, "ECS family")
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

End Class
