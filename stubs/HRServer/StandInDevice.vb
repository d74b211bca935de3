' Plain stand-in for the devices on the bus behind the stand-in server's standard connection (the
' devices are outside this project). Each answers the commands the panels send from its own state:
' type, address, serial number, version, hand/auto mode, tap position, relays, keys received,
' measured values, and the I/O view's relays, binary inputs, analog values and LEDs. Commands in
' one send are split at ";" and ","; the answers are joined line by line ("+" after a command
' continues the line, "!" gives the quoted text that follows, "all" repeats the rest for every
' device, "a,b,fori" repeats it for i from a to b). A command the device does not know gives
' "<<...>>".
Imports System.Collections.Generic
Imports System.Linq

Public Class StandInDevice
    Public Shared ReadOnly Bus As List(Of StandInDevice) = MakeBus()

    Public ReadOnly Kenn As String
    Public ReadOnly Typ As String
    Public ReadOnly SN As String
    Public Auto As Boolean = True
    Public Stufe As Integer = 5
    Public Menu As Integer = 0
    Public Keys As String = ""
    Public Remote As Boolean = True
    Private ReadOnly Relais As New Dictionary(Of Integer, Boolean)
    Private ReadOnly Werte As New Dictionary(Of String, Double)(StringComparer.OrdinalIgnoreCase)
    Private Merker As Boolean
    Private Const LEDCount As Integer = 18
    ' The I/O channels; an analog value has its name, unit, value, factor to the unit and full scale. Only the LEDs
    ' have a map (their board at address 1), the other channels are the device's standard ones.
    Private Shared ReadOnly RelaisNamen() As String = {"Raise", "Lower", "Alarm U<", "Alarm U>", "Alarm I>", "Fan", "Pump", "Fault"}
    Private Shared ReadOnly EingangNamen() As String = {"Auto", "Hand", "Remote", "Block", "Fan on", "Pump on", "Door", "Buchholz"}
    Private Shared ReadOnly Analog()() As String = {({"Voltage", "kV", "regu1#", "0.001", "150"}), ({"Current", "A", "regi1#", "1", "1000"}),
        ({"Oil temp.", "°C", "tmoiltmptc#", "1", "150"}), ({"Winding temp.", "°C", "tmwndtmp#", "1", "150"}), ({"Ambient temp.", "°C", "tmambtemp#", "1", "100"}), ({"Tap", "", "regstufe#", "1", "33"})}
    ' The commands of the I/O view: channel kind (R relays, E inputs, A analog, L LEDs), then what
    ' they read (S state, N name, E unit, M analog value in mA, K map entry).
    Private Shared ReadOnly IOBefehle As New Dictionary(Of String, String) From {
        {"regrel##", "RS"}, {"esprel##", "RS"}, {"regrelfu##", "RN"}, {"esprelfu##", "RN"}, {"regrelfu", "RN"},
        {"rege##", "ES"}, {"espbi##", "ES"}, {"regefuname##", "EN"}, {"espbifu##", "EN"},
        {"ana##", "AS"}, {"anar##", "AM"}, {"anafu##", "AN"}, {"ana", "AN"}, {"anaunit#", "AE"},
        {"regled##", "LS"}, {"espled##", "LS"}, {"regledfu##", "LN"}, {"espledfu##", "LN"}, {"regledmap#", "LK"}}

    ' One device of each type a panel form is opened for, at the addresses A:, A1: ... A9:, B:.
    Private Shared Function MakeBus() As List(Of StandInDevice)
        Dim Typen() As String = {"REG-D", "REG-DM", "REG-DA", "REG-DMA", "REG-DP", "REG-DPA", "PAN-D", "PAN-DA", "PQI-D", "PQI-DA", "EOR-D"}
        Dim Liste As New List(Of StandInDevice)
        For i As Integer = 0 To Typen.Length - 1
            Liste.Add(New StandInDevice(Chr(65 + i \ 10) & If(i Mod 10 = 0, "", CStr(i Mod 10)) & ":", Typen(i), 1000 + i))
        Next
        Return Liste
    End Function

    Public Sub New(ByVal Kenn As String, ByVal Typ As String, ByVal SN As Integer)
        Me.Kenn = Kenn
        Me.Typ = Typ
        Me.SN = CStr(SN)
        For Each Wert As String In {"tmoiltmptc# 48", "tmlfwnd# 12", "tmovltm# 3600", "tmovlldmax# 120", "tmoiltmptr# 52", "tmwndtmp# 61",
                                    "tmambtemp# 21", "eges# 17", "tmgas# 15", "tmwater# 8", "regi1# 420", "regu1# 110000", "regs# 40000000"}
            Werte(Wert.Split(" "c)(0)) = CDbl(Wert.Split(" "c)(1))
        Next
        ' PQI quantity groups: 4 frequency, 16 voltages, 124 currents, 128 powers, 136 factors.
        For Each Gruppe As Integer In {4, 16, 124, 128, 136}
            For i As Integer = 1 To 19
                Werte("pqiqtyval# " & i & " " & Gruppe) = Choose(Array.IndexOf({4, 16, 124, 128, 136}, Gruppe) + 1, 50.0, 230.0 + i, 5.0 + i, 1000.0 * i, 0.95)
            Next
        Next
    End Sub

    Public ReadOnly Property Name As String
        Get
            Return Kenn & Typ
        End Get
    End Property

    Private ReadOnly Property AutoLED As Integer
        Get
            Return If(Typ = "PAN-D" OrElse Typ = "REG-DPA", 14, 8)
        End Get
    End Property

    ' One character per LED: "*" on, "." off. LED 0 shows operation, then the hand/auto pair,
    ' and relays 1 to 8 on LEDs 1 to 7 and 16, 17.
    Public Function LEDs() As String
        Dim Feld(LEDCount - 1) As Char
        For i As Integer = 0 To LEDCount - 1
            Feld(i) = If(i = 0 OrElse (i = AutoLED AndAlso Auto) OrElse (i = AutoLED + 1 AndAlso Not Auto) OrElse
                         (i <> AutoLED AndAlso i <> AutoLED + 1 AndAlso Relay(i)), "*"c, "."c)
        Next
        Return New String(Feld)
    End Function

    Private Function Relay(ByVal Nr As Integer) As Boolean
        Return Relais.ContainsKey(Nr) AndAlso Relais(Nr)
    End Function

    Private Function LEDName(ByVal Nr As Integer) As String
        Return If(Nr - 1 = AutoLED, "Auto", If(Nr - 1 = AutoLED + 1, "Hand", If(Nr = 1, "Operation", "LED " & Nr)))
    End Function

    Private Function AnalogWert(ByVal Nr As Integer) As Double
        Return If(Analog(Nr - 1)(2) = "regstufe#", Stufe, Werte(Analog(Nr - 1)(2))) * Val(Analog(Nr - 1)(3))
    End Function

    ' One channel of the I/O view, as Art from IOBefehle asks for it.
    Private Function Kanal(ByVal Art As String, ByVal Nr As Integer) As String
        Select Case Art
            Case "RS" : Return If(Relay(Nr), "1", "0")
            Case "RN" : Return RelaisNamen(Nr - 1)
            Case "ES" : Return If({Auto, Not Auto, Remote}.ElementAtOrDefault(Nr - 1), "1", "0")
            Case "EN" : Return EingangNamen(Nr - 1)
            Case "AS" : Return AnalogWert(Nr).ToString(Globalization.CultureInfo.InvariantCulture)
            Case "AM" : Return Math.Round(4 + 16 * AnalogWert(Nr) / Val(Analog(Nr - 1)(4)), 2).ToString(Globalization.CultureInfo.InvariantCulture)
            Case "AN" : Return Analog(Nr - 1)(0)
            Case "AE" : Return Analog(Nr - 1)(1)
            Case "LS" : Return If(LEDs()(Nr - 1) = "*"c, "1", "0")
            Case "LN" : Return LEDName(Nr)
            Case Else : Return "1." & Nr
        End Select
    End Function

    Private Shared Function Anzahl(ByVal Art As String) As Integer
        Return If(Art(0) = "A"c, Analog.Length, If(Art(0) = "L"c, LEDCount, RelaisNamen.Length))
    End Function

    ' The text display dump: 16 quoted lines, then the quoted LED line.
    Public Function Display() As String
        Dim Zeilen As New List(Of String) From {Typ, "Address " & Kenn, "S/N " & SN, "", If(Auto, "AUTO", "HAND"), "Tap " & Stufe, "Menu " & Menu, "Keys " & Right(Keys, 14)}
        Do While Zeilen.Count < 16
            Zeilen.Add("")
        Loop
        Zeilen.Add(LEDs())
        Return String.Join(vbCrLf, Zeilen.Select(Function(Zeile) """" & Zeile & """"))
    End Function

    Private Sub Taste(ByVal Zeichen As Char)
        Keys &= Zeichen
        Select Case Char.ToLower(Zeichen)
            Case "a"c : Auto = True
            Case "h"c : Auto = False
            Case "r"c : Remote = Not Remote
            Case "+"c, "-"c
                Stufe += If(Zeichen = "+"c, 1, -1)
                ' In HAND a raise or lower key switches its relay on and the other off.
                If Not Auto Then Relais(1) = Zeichen = "+"c : Relais(2) = Zeichen = "-"c
            Case "0"c To "9"c : Menu = AscW(Zeichen) - 48
        End Select
    End Sub

    ' "1..7", "4+8+12+19", "3", or "*" or nothing (all channels, LEDs unless given).
    Private Shared Function Indizes(ByVal Arg As String, Optional ByVal Alle As Integer = LEDCount) As List(Of Integer)
        Dim Liste As New List(Of Integer)
        If Arg = "*" OrElse Arg = "" Then Arg = "1.." & Alle
        For Each Teil As String In Arg.Split("+"c)
            If Teil.Contains("..") Then
                Dim Von As Integer = CInt(Teil.Substring(0, Teil.IndexOf("..")))
                Dim Bis As Integer = CInt(Teil.Substring(Teil.IndexOf("..") + 2))
                Liste.AddRange(Enumerable.Range(Von, Bis - Von + 1))
            Else
                Liste.Add(CInt(Teil))
            End If
        Next
        Return Liste
    End Function

    ' Splits at the separator outside quotes.
    Private Shared Function Teilen(ByVal Text As String, ByVal Trenner As Char) As List(Of String)
        Dim Teile As New List(Of String)
        Dim Anfang As Integer = 0
        Dim InText As Boolean = False
        For i As Integer = 0 To Text.Length - 1
            If Text(i) = """"c Then InText = Not InText
            If Text(i) = Trenner AndAlso Not InText Then Teile.Add(Text.Substring(Anfang, i - Anfang)) : Anfang = i + 1
        Next
        Teile.Add(Text.Substring(Anfang))
        Return Teile
    End Function

    ' Answers a whole send (after the address); Nothing when a command is unknown.
    Public Function Answer(ByVal Befehle As String) As String
        If Befehle.Trim(";"c, " "c) = "" Then Return Name
        Dim Zeilen As New List(Of String)
        Try
            For Each Befehl As String In Teilen(Befehle, ";"c)
                Dim Teile As List(Of String) = Teilen(Befehl, ","c)
                Dim AllAb As Integer = Teile.FindIndex(Function(Teil) Teil.Trim().ToLower() = "all")
                Dim ForAb As Integer = Teile.FindIndex(Function(Teil) Teil.Trim().ToLower() = "fori")
                If AllAb >= 0 Then
                    Run(Teile.Take(AllAb).ToList(), Zeilen)
                    For Each Geraet As StandInDevice In Bus
                        Geraet.Run(Teile.Skip(AllAb + 1).ToList(), Zeilen)
                    Next
                ElseIf ForAb >= 2 Then
                    Run(Teile.Take(ForAb - 2).ToList(), Zeilen)
                    For i As Integer = CInt(Teile(ForAb - 2)) To CInt(Teile(ForAb - 1))
                        Dim Nr As String = CStr(i)
                        Run(Teile.Skip(ForAb + 1).Select(Function(Teil) Text.RegularExpressions.Regex.Replace(Teil, "\bi\b", Nr)).ToList(), Zeilen)
                    Next
                Else
                    Run(Teile, Zeilen)
                End If
            Next
        Catch ex As Exception
            Return "<<" & ex.Message & ">>"
        End Try
        Return String.Join(vbCrLf, Zeilen)
    End Function

    Private Sub Run(ByVal Teile As List(Of String), ByVal Zeilen As List(Of String))
        For Each Teil As String In Teile
            Teil = Teil.Trim()
            If Teil = "" Then Continue For
            ' A trailing "+" continues the line, except in the keys of "tt".
            Dim Anhaengen As Boolean = (Teil.EndsWith("+") AndAlso Not Teil.ToLower().StartsWith("tt ")) OrElse Teil.StartsWith("!+")
            Dim Ausgabe As List(Of String)
            If Teil.StartsWith("!") Then
                Teil = Teil.TrimStart("!"c, "+"c)
                If Teil.Length >= 2 AndAlso Teil.StartsWith("""") AndAlso Teil.EndsWith("""") Then Teil = Teil.Substring(1, Teil.Length - 2)
                Ausgabe = New List(Of String) From {Teil}
            Else
                Ausgabe = Command(If(Anhaengen, Teil.TrimEnd("+"c), Teil).TrimEnd("&"c).Trim())
            End If
            For Each Zeile As String In Ausgabe
                If Anhaengen AndAlso Zeilen.Count > 0 Then Zeilen(Zeilen.Count - 1) &= Zeile Else Zeilen.Add(Zeile)
                Anhaengen = False
            Next
        Next
    End Sub

    ' One command: its name up to the first blank, then its argument. A name ending in "##" gives
    ' one line with ";" between the channels; one ending in "%" takes a format ("%k" channel,
    ' "%n" name, "%e" unit) before the channels.
    Private Function Command(ByVal Teil As String) As List(Of String)
        Dim Pos As Integer = Teil.IndexOf(" "c)
        Dim Name As String = If(Pos < 0, Teil, Teil.Substring(0, Pos)).ToLower()
        Dim Arg As String = If(Pos < 0, "", Teil.Substring(Pos + 1).Trim())
        Dim Liste As New List(Of String)
        Dim Stamm As String = Name.TrimEnd("%"c)
        Select Case True
            Case IOBefehle.ContainsKey(Stamm)
                Dim Art As String = IOBefehle(Stamm)
                Dim Muster As String = If(Name.EndsWith("%"), Arg.Substring(0, Math.Max(Arg.LastIndexOf(" "c), 0)).Trim("'"c, " "c), "")
                If Name.EndsWith("%") Then Arg = Arg.Substring(Arg.LastIndexOf(" "c) + 1)
                For Each i As Integer In Indizes(Arg, Anzahl(Art))
                    Liste.Add(If(Muster = "", Kanal(Art, i), Muster.Replace("%k", CStr(i)).Replace("%n", Kanal(Art(0) & "N", i)).Replace("%e", Kanal(Art(0) & "E", i))))
                Next
                If Stamm.EndsWith("##") Then Liste = New List(Of String) From {String.Join(";", Liste)}
            Case Name.EndsWith("mapmax#")
                Liste.Add(If(Name = "regledmapmax#", CStr(LEDCount), "0"))
            Case Name = "dirn_" OrElse Name = "station#"
                Liste.Add(Me.Name)
            Case Name = "ver."
                Liste.Add(Typ & ";2.31;2019-07-22")
            Case Name = "ver#"
                Liste.Add(If(Typ = "PQI-DA", "2", "1"))
            Case Name = "syssn#"
                Liste.Add(SN)
            Case Name = "dd-"
                Liste.Add(Display())
            Case Name = "dd_."
                Liste.AddRange(EingangNamen)
            Case Name = "tt"
                For Each Zeichen As Char In Arg
                    Taste(Zeichen)
                Next
            Case Name.Contains("ledfu")
                For Each i As Integer In Indizes(Arg)
                    Liste.Add(LEDName(i))
                Next
            Case Name = "regledcol#"
                For Each i As Integer In Indizes(Arg)
                    Liste.Add(If(i - 1 = AutoLED + 1, "1", "2"))
                Next
            Case Name = "regled#" AndAlso CInt(Arg) <= LEDCount
                Liste.Add(LEDs().Substring(CInt(Arg) - 1, 1))
            Case Name = "merkmal#" AndAlso Arg.ToLower() = "tm"
                Liste.Add(If(Typ = "REG-D", "1", "0"))
            Case Name = "regstufe#"
                Liste.Add(CStr(Stufe))
            Case Name = "regrelfw#"
                For Each i As Integer In Indizes(Arg)
                    Liste.Add(If(Relay(i), "1", "0"))
                Next
            Case Name = "pqiqtyval#"
                Dim Gruppe As String = Arg.Substring(Arg.LastIndexOf(" "c) + 1)
                For Each i As Integer In Indizes(Arg.Substring(0, Arg.LastIndexOf(" "c)))
                    Liste.Add(Werte(Name & " " & i & " " & Gruppe).ToString(Globalization.CultureInfo.InvariantCulture))
                Next
            Case Name = "pqiled#"
                Liste.Add(If(Auto, "2", "3"))
                For i As Integer = 1 To 5
                    Liste.Add(If(Relay(i), "1", "0"))
                Next
            Case Werte.ContainsKey(Name)
                Liste.Add(Werte(Name).ToString(Globalization.CultureInfo.InvariantCulture))
            Case Name = "rel-"
                Merker = Not Relay(CInt(Arg))
            Case Name = "^"
            Case Name = "rel" AndAlso Arg.EndsWith("=.")
                Relais(CInt(Arg.Substring(0, Arg.Length - 2).Trim())) = Merker
            Case Name.StartsWith("regauto=")
                Auto = Name.EndsWith("1")
            Case Else
                Throw New ArgumentException("unknown command " & Teil)
        End Select
        Return Liste
    End Function
End Class
