''' <summary>
''' Enumerations for device families, panel views and add-ons, language codes, device type codes and
''' server status; members without explicit values count up from 0.
''' </summary>
Public Enum EFamilies
    WinREG
    WinEOR
    PQ
    NotExisting
End Enum
Public Enum EPanelViews
    StdNoIO
    WithIO 'dtm hat StdNoIO
    OnlyIO 'dpa, dm
    Display 'Geradeausanzeige
    TM 'Temperatur
End Enum
Public Enum EPanelAddons
    Keines
    KeinCOM3
    Userdef
End Enum
Public Enum ELanguages
    deu
    eng
    fra
    esp
    rus
    ces
    pol
    ita
    fin
    prt
    ned
End Enum


Public Enum ETypeCodes
    None
    Unknown
    Regler
    Reg_DA
    Pan_D
    Reg_DP
    Reg_DPA
    PQI_D
    PQI_DA
    CPR_D
    EOR_D
    MMU_D
    Reg_DM
    Reg_DMA
    Reg_DE ' small eor for Netfit (all inputs togehter)
    U1600
    U1601
    Pan_DA
    Reg_DAA
    EOL_D
    LS100
    Pilz_Q
End Enum

Public Enum EServerStatus
    ''' <summary>
    ''' ServerFehler is -1, so AntwortLiegtAn is 0, Busy 1, Senden 2 and Bereit 3.
    ''' </summary>
    ServerFehler = -1
    AntwortLiegtAn
    Busy
    Senden
    Bereit
End Enum
