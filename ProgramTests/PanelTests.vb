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

End Class
