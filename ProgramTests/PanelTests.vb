Imports Panel

Public Class PanelTests

    ' The panel's start: through the server's standard connection (the stand-in bus here) it finds
    ' the entry device and names its type; the device choice lists every device on the bus.
    Public Shared Sub TestStartFindsTheEntryDeviceAndTheChoiceListsTheBus()
        Dim Station As New Panel.TDevice
        Check(Panel.ELAN_HRSrv.WinREGSrv.CreateServer() AndAlso Panel.ELAN_HRSrv.WinREGSrv.ELANOpen("", -29), "standard connection")
        Check(Panel.ELAN_HRSrv.WinREGSrv.ELANGetEntryDev(Station) AndAlso Station.TypeCode = Panel.ETypeCodes.Regler, "entry device")
        Check(Panel.ELAN_HRSrv.WinREGSrv.ELANGetVer(Station.Kenn, Station) AndAlso Station.fw = "2.31", "its version")
        Dim Auswahl As New frmSelectDev
        ' ELANOpen gets Kanal as a variable; whatever it holds afterwards is handed to the form
        ' and closed at the end.
        Dim Kanal As Short = -1
        Check(Panel.ELAN_HRSrv.WinREGSrv.ELANOpen("", Kanal), "the choice's channel")
        ' The private channel field is set by reflection, so FillList can ask the bus without the
        ' dialog ever being shown.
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
        ' The array is read once; the check relies on the form updating the LEDs in this same
        ' array, index 1 being the hand LED and index 0 the one that must go off.
        Dim Knoepfe As modViewMan.TLED() = GetType(frmRegler).GetField("LEDS_Std_Button", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Form)
        Dim Vorher As Boolean = True
        Dim Schritt As Integer = 0
        ' Tick 1 records the hand LED and sends "h"; tick 2 stops the timer and hides the form, so
        ' that DoDialog returns.
        Dim Uhr As New Windows.Forms.Timer With {.Interval = 3000}
        AddHandler Uhr.Tick, Sub()
                                 Schritt += 1
                                 If Schritt = 1 Then
                                     ' Vorher starts True, so the check also fails if this tick
                                     ' never ran.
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
        ' bmp is private to TPanelDisplay; at least one black pixel in columns 0 to 40, rows 0 to
        ' 7 shows that a polled text was drawn.
        Dim Bild As Drawing.Bitmap = GetType(modMain.TPanelDisplay).GetField("bmp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Form.MainDisplay)
        Dim Schwarz As Integer = 0
        For x = 0 To 40
            For y = 0 To 7
                If Bild.GetPixel(x, y).ToArgb() = Drawing.Color.Black.ToArgb() Then Schwarz += 1
            Next
        Next
        Check(Schwarz > 0, "display drawn")
    End Sub

    ' The I/O view (PanelShow 15): the scan of a REG-D makes its relay, input, LED and analog views;
    ' the polling brings the channels' names, units, values and LED colours, and a relay switched
    ' through the server shows in the relay view. An EOR-D's form scans and names its channels too.
    Public Shared Sub TestIOViewShowsTheChannelsAndASwitchedRelay()
        modMain.Init()
        FontsDef.DefineFonts()
        ' The stored PanelShow value switches the I/O view on; it is written before either form is
        ' made and deleted only after both have closed.
        modGWToolsSystem.Reg.WriteCU("Misc", "PanelShow", "15")
        Check(Panel.ELAN_HRSrv.WinREGSrv.CreateServer() AndAlso Panel.ELAN_HRSrv.WinREGSrv.ELANOpen("", -29), "standard connection")
        Dim Station As New Panel.TDevice("A:", "REG-D", "2.31")
        Dim Form As New frmRegler
        Dim LEDs As Reflection.FieldInfo = GetType(modMain.TViewLED).GetField("LEDs", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim Vorher As Boolean = True
        Dim Texte As String = ""
        Dim Schritt As Integer = 0
        ' Tick 1 records relay LED 2 of the first view and toggles relay 2; tick 2 collects the
        ' texts from the views' frames before the form is hidden.
        Dim Uhr As New Windows.Forms.Timer With {.Interval = 5000}
        AddHandler Uhr.Tick, Sub()
                                 Schritt += 1
                                 Dim V() As modViewMan.TViewBase = Form.COM3ViewManager.COM3Views
                                 If Schritt = 1 Then
                                     ' Relay 2 must still be off here, so the final check proves
                                     ' the toggle and not a relay that was already on.
                                     Vorher = LEDs.GetValue(V(0))(2).StateOn
                                     Form.RelaisToggle(2)
                                 Else
                                     Uhr.Stop()
                                     ' Controls are found by name in each view's frame: relay
                                     ' name, input name, LED name, then the analog view's name,
                                     ' unit and value, all joined with | for one check.
                                     Texte = String.Join("|", V(0).Frame.Controls("txtLED2").Text, V(1).Frame.Controls("txtLED0").Text, V(2).Frame.Controls("txtLED8").Text,
                                                         V(3).Frame.Controls("txtLED0").Text, V(3).Frame.Controls("txtLEDUnit0").Text, V(3).Frame.Controls("txtValue0").Text)
                                     Form.Hide()
                                 End If
                             End Sub
        Uhr.Start()
        Form.DoDialog(Station, New TViewParams With {.PanelView = EPanelViews.WithIO})
        Dim EOR As New frmEOR
        Dim Relais As String = ""
        Dim Ende As New Windows.Forms.Timer With {.Interval = 5000}
        AddHandler Ende.Tick, Sub()
                                  Ende.Stop()
                                  Relais = EOR.COM3ViewManager.COM3Views(0).Frame.Controls("txtLED2").Text
                                  EOR.Hide()
                              End Sub
        Ende.Start()
        EOR.DoDialog(New Panel.TDevice("B:", "EOR-D", "2.31"), New TViewParams With {.PanelView = EPanelViews.WithIO})
        ' The setting is deleted before the checks, so a failing check does not leave the I/O view
        ' on for later runs.
        modGWToolsSystem.Reg.DelKeyCU("Misc", "PanelShow")
        Check(EOR.COM3ViewManager.COM3ViewCount = 4 AndAlso Relais = "Alarm U<", "the EOR-D's views and names: " & Relais)
        Dim Views() As modViewMan.TViewBase = Form.COM3ViewManager.COM3Views
        ' The counts 8, 8, 18 and 6 belong to the relay, input, LED and analog views, in that
        ' order.
        Check(Views.Length = 4 AndAlso Views(0).ItemCount = 8 AndAlso Views(1).ItemCount = 8 AndAlso Views(2).ItemCount = 18 AndAlso Views(3).ItemCount = 6, "four views with the device's channels")
        Check(Texte = "Alarm U<|Auto|(9) Auto|Voltage|kV|110.00", "names, unit and value: " & Texte)
        Check(LEDs.GetValue(Views(2))(0).State = modViewMan.ColorIndex.Grün AndAlso LEDs.GetValue(Views(1))(0).StateOn, "LED in its channel's colour, input on")
        Check(Not Vorher AndAlso LEDs.GetValue(Views(0))(2).StateOn, "switched relay")
    End Sub


    ' The start's switches: a one-character argument is passed over, and the switches after it
    ' still choose the device and the view.
    Public Shared Sub TestStartSwitchesPassOverAOneCharacterArgument()
        ' The program name comes first and the lone "/" must be skipped; reflection copies the
        ' ByRef device and view back into Args(1) and Args(2).
        Dim Args() As Object = {New String() {"Panel.exe", "/", "/kA8:", "/vio"}, New Panel.TDevice, New TViewParams}
        Dim Gefunden As Boolean = GetType(modMain).GetMethod("ParseCmdLine", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, Args)
        Check(Gefunden AndAlso CType(Args(1), Panel.TDevice).KennName = "A8:" AndAlso CType(Args(2), TViewParams).PanelView = EPanelViews.WithIO, "device and view")
    End Sub
End Class
