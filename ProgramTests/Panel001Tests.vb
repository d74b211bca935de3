Imports System.Reflection

''' <summary>
''' 001_Panel builds an assembly named Panel as 002_Panel does, so its program is loaded from its
''' own output folder by file.
''' </summary>
Public Class Panel001Tests

    ' A text dump of 16 quoted rows and the LED row is drawn into the display picture and hands
    ' back the LED row without its quotes; a shorter dump changes nothing.
    Public Shared Sub TestTextDumpDrawsRowsAndGivesLEDs()
        Dim Exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "001_Panel", "src", "bin", "Debug", "net48", "Panel.exe")
        ' 002_Panel's Panel, which the other tests reference, is loaded first; else they would run
        ' against this copy of the same name.
        Check(GetType(Panel.FontsDef).Assembly.Location <> Path.GetFullPath(Exe), "002_Panel's Panel loaded")
        Dim Programm As Assembly = Assembly.LoadFile(Path.GetFullPath(Exe))
        Programm.GetType("Panel.FontsDef").GetMethod("DefineFonts").Invoke(Nothing, Nothing)
        Dim Anzeige As Object = Activator.CreateInstance(Programm.GetType("Panel.modMain+TPanelDisplay"))
        Dim Dump As String = """AB""" & vbCrLf & String.Concat(Enumerable.Repeat("""""" & vbCrLf, 15)) & """12*3"""
        Dim Args() As Object = {Dump, ""}
        Anzeige.GetType().GetMethod("UpdateDisplay").Invoke(Anzeige, Args)
        Check(CStr(Args(1)) = "12*3", "LED row without quotes")
        Dim Kurz() As Object = {"""AB""" & vbCrLf & """12*3""", "alt"}
        Anzeige.GetType().GetMethod("UpdateDisplay").Invoke(Anzeige, Kurz)
        Check(CStr(Kurz(1)) = "alt", "a dump without its 16 rows leaves the LEDs")
        Dim Bild As Drawing.Bitmap = Anzeige.GetType().GetField("bmp", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Anzeige)
        Dim Schwarz As Integer = 0
        For x = 0 To 11
            For y = 0 To 7
                If Bild.GetPixel(x, y).ToArgb() = Drawing.Color.Black.ToArgb() Then Schwarz += 1
            Next
        Next
        Check(Schwarz > 0, "first row drawn")
    End Sub

End Class
