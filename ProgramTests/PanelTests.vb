Imports Panel

Public Class PanelTests

    ' Each LED takes its colour from the RegL colour list at its channel, counted from 1.
    Public Shared Sub TestLEDColorsFollowTheirChannels()
        Dim Farben()() As Drawing.Color = Nothing
        modMain.TViewLED.xxxArschVorNew2(Farben, 2, New Integer() {2, 3, 1}, New Integer() {0, 2, 1})
        Check(Farben.Length = 2, "one entry per LED")
        Check(Farben(0)(0) = Drawing.Color.Orange, "LED 0 on channel 2")
        Check(Farben(1)(0) = Drawing.Color.Green, "LED 1 on channel 1")
    End Sub

    ' The panel's start: through the server's standard connection (the stand-in bus here) it finds
    ' the entry device and names its type; the device choice lists every device on the bus.
    Public Shared Sub TestStartFindsTheEntryDeviceAndTheChoiceListsTheBus()
        Dim Station As New Panel.TDevice
        Check(Panel.ELAN_HRSrv.WinREGSrv.CreateServer() AndAlso Panel.ELAN_HRSrv.WinREGSrv.ELANOpen("", -29), "standard connection")
        Check(Panel.ELAN_HRSrv.WinREGSrv.ELANGetEntryDev(Station) AndAlso Station.TypeCode = Panel.ETypeCodes.Regler, "entry device")
        Check(Panel.ELAN_HRSrv.WinREGSrv.ELANGetVer(Station.Kenn, Station) AndAlso Station.fw = "2.31", "its version")
        Dim Auswahl As New frmSelectDev
        Dim Kanal As Short = -1
        Check(Panel.ELAN_HRSrv.WinREGSrv.ELANOpen("", Kanal), "the choice's channel")
        GetType(frmSelectDev).GetField("Kanal2", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(Auswahl, Kanal)
        GetType(frmSelectDev).GetMethod("FillList", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Auswahl, New Object() {""})
        Check(Auswahl.lvDevices.Items.Count = 11, "one entry per device")
        Check(Auswahl.lvDevices.Items(8).Text.StartsWith("A8:PQI-D"), "address and type")
        Panel.ELAN_HRSrv.WinREGSrv.ELANClose(Kanal)
    End Sub

    ' A panel form polls its device: the display shows it, and the key "h" sent from the form
    ' switches the device to hand, which the form's hand LED follows.
    Public Shared Sub TestPanelFormShowsTheDisplayAndFollowsAKey()
        modMain.Init()
        FontsDef.DefineFonts()
        Check(Panel.ELAN_HRSrv.WinREGSrv.CreateServer() AndAlso Panel.ELAN_HRSrv.WinREGSrv.ELANOpen("", -29), "standard connection")
        Dim Station As New Panel.TDevice("A1:", "REG-DM", "2.31")
        Dim Form As New frmRegler
        Dim Knoepfe As modViewMan.TLED() = GetType(frmRegler).GetField("LEDS_Std_Button", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Form)
        Dim Vorher As Boolean = True
        Dim Schritt As Integer = 0
        Dim Uhr As New Windows.Forms.Timer With {.Interval = 3000}
        AddHandler Uhr.Tick, Sub()
                                 Schritt += 1
                                 If Schritt = 1 Then
                                     Vorher = Knoepfe(1).StateOn
                                     Form.SendeTaste("h"c)
                                 Else
                                     Uhr.Stop()
                                     Form.Hide()
                                 End If
                             End Sub
        Uhr.Start()
        Form.DoDialog(Station, New TViewParams)
        Check(Not Vorher AndAlso Knoepfe(1).StateOn AndAlso Not Knoepfe(0).StateOn, "hand LED follows the key")
        Dim Bild As Drawing.Bitmap = GetType(modMain.TPanelDisplay).GetField("bmp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Form.MainDisplay)
        Dim Schwarz As Integer = 0
        For x = 0 To 40
            For y = 0 To 7
                If Bild.GetPixel(x, y).ToArgb() = Drawing.Color.Black.ToArgb() Then Schwarz += 1
            Next
        Next
        Check(Schwarz > 0, "display drawn")
    End Sub

End Class
