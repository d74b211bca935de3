''' <summary>
''' Copies WinREGServer Misc settings from the Visual Basic application settings store, read with
''' GetSetting, into a current-user registry path, and supplies a default for each value that is
''' absent. Three numeric timing values are first converted with Val and then passed to FitInterval
''' with a lower bound, an upper bound and a fallback.
''' </summary>
Module WinREG_Base2
    Sub RegCopyOld2New()
        Reg.WritePathCU("software\a-fendevex\WinREGServer\Misc", "DefFrame", GetSetting("HRServer", "Misc", "DefFrame", "2"))
        Reg.WritePathCU("software\a-fendevex\WinREGServer\Misc", "DefTranslate", GetSetting("HRServer", "Misc", "DefTranslate", "1"))

        '----------------------------------------------- Communication
        Reg.WritePathCU("software\a-fendevex\WinREGServer\Misc", "DefTimeout_s", GetSetting("HRServer", "Misc", "DefTimeout_s", "3")) 'Wartezeit für Anwort Rechner auf Anforderung vom Regler <> Modemfreigabezeit zum Wählen
        ' Val yields 0 for a non-numeric string, so a stored "abc" reaches FitInterval as 0, below
        ' the lower bound of 10.
        Reg.WritePathCU("software\a-fendevex\WinREGServer\Misc", "ModemDialTimeout_s", FitInterval(Val(GetSetting("HRServer", "Misc", "ModemDialTimeout_s", "45")), 10, 240, 45))
        ' The lower bound here is -1, not a positive number as for the other two ranged values.
        Reg.WritePathCU("software\a-fendevex\WinREGServer\Misc", "Terminate_s", FitInterval(Val(GetSetting("HRServer", "Misc", "Terminate_s", "300")), -1, 3000, 300)) 'Wartezeit im Modem Standby, egal ob 
        Reg.WritePathCU("software\a-fendevex\WinREGServer\Misc", "Language", GetSetting("HRServer", "Misc", "Language", "eng"))
        Reg.WritePathCU("software\a-fendevex\WinREGServer\Misc", "SearchServer_s", FitInterval(Val(GetSetting("HRServer", "Misc", "SearchServer_s", "2")), 1, 15, 2))
        Reg.WritePathCU("software\a-fendevex\WinREGServer\Misc", "ContactPQ", GetSetting("HRServer", "Misc", "ContactPQ", "0"))
        Reg.WritePathCU("software\a-fendevex\WinREGServer\Misc", "CommLog", GetSetting("HRServer", "Misc", "CommLog", "0"))
        Reg.WritePathCU("software\a-fendevex\WinREGServer\Misc", "ConnectionsPublic", GetSetting("HRServer", "Misc", "ConnectionsPublic", "0"))
        Reg.WritePathCU("software\a-fendevex\WinREGServer\Misc", "NoWinPQ", GetSetting("HRServer", "Misc", "NoWinPQ", "0"))
    End Sub


End Module
