' Plain stand-in for the device communication server (ProgId HRServer.ELANComm), which is not
' available here. It opens channels on any connection name; behind its standard connection (also
' opened by an empty name) lies the bus of stand-in devices (StandInDevice), elsewhere no device: a
' command sent there gets no answer, so the channel stays ready and the caller reports "no answer".
' A command starts with the device address ("A1:", or "aa:" for the device at the connection).
' The list of announced programs and the terminate flag belong to the server, which is one process
' for every program on the machine: here they lie in one plain text file in the temp folder that
' each call reads and writes. Its first line is the flag, then comes one line per open channel:
' process id.server object:channel, a tab, the command line announced on that channel.
Imports System.Collections.Generic
Imports System.Linq

Public Class ELANComm
    Public Const StandardConnection As String = "Stand-in bus"
    Private Const ANTWORT_LIEGT_AN As Short = 0
    Private Const BEREIT As Short = 3
    Private Antworten As New Dictionary(Of Short, String)

    Private Kanaele As New Dictionary(Of Short, String)
    Private Timeouts As New Dictionary(Of Short, Integer)
    Private Frames As New Dictionary(Of Short, Short)
    Private Translates As New Dictionary(Of Short, Short)
    Private Shared ReadOnly Gemeinsam As String = IO.Path.Combine(IO.Path.GetTempPath(), "HRServer-ELANComm.txt")
    Private Shared Objekte As Integer = 0
    Private ReadOnly Objekt As String = Diagnostics.Process.GetCurrentProcess().Id & "." & Threading.Interlocked.Increment(Objekte) & ":"

    ' Reads the shared file under a lock, without the channels of programs that have ended; Aendern
    ' may change the lines, which are then written back.
    Private Shared Function Teilen(Optional ByVal Aendern As Action(Of List(Of String)) = Nothing) As List(Of String)
        Do
            Try
                Using Datei As New IO.FileStream(Gemeinsam, IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite, IO.FileShare.None)
                    Dim Zeilen As New List(Of String)(New IO.StreamReader(Datei).ReadToEnd().Split(New String() {vbLf}, StringSplitOptions.RemoveEmptyEntries))
                    If Zeilen.Count = 0 Then Zeilen.Add("False")
                    Zeilen.RemoveAll(Function(Zeile) Zeile.Contains(vbTab) AndAlso Not Laeuft(Zeile))
                    If Aendern IsNot Nothing Then
                        Aendern(Zeilen)
                        Datei.SetLength(0)
                        Dim Schreiber As New IO.StreamWriter(Datei)
                        Schreiber.Write(String.Join(vbLf, Zeilen))
                        Schreiber.Flush()
                    End If
                    Return Zeilen
                End Using
            Catch ex As IO.IOException
                Threading.Thread.Sleep(10)
            End Try
        Loop
    End Function

    Private Shared Function Laeuft(ByVal Zeile As String) As Boolean
        Try
            Diagnostics.Process.GetProcessById(CInt(Zeile.Substring(0, Zeile.IndexOf("."c))))
            Return True
        Catch ex As ArgumentException
            Return False
        End Try
    End Function

    ' Set by one program, seen by all; cleared when a channel opens while none is open.
    Public Property CTerminateApps As Boolean
        Get
            Return Teilen()(0) = "True"
        End Get
        Set(ByVal value As Boolean)
            Teilen(Sub(Zeilen) Zeilen(0) = value.ToString())
        End Set
    End Property

    Public Function SAbout(ByVal WithServerVer As String) As String
        Return "Device communication server stand-in"
    End Function

    Public Function COpen(Optional ByVal KNr As Short = -1, Optional ByVal ConnName As String = "") As Short
        Dim Neu As Short = 0
        Do While Kanaele.ContainsKey(Neu)
            Neu += 1S
        Loop
        Kanaele(Neu) = If(ConnName = "", StandardConnection, ConnName)
        Teilen(Sub(Zeilen)
                   If Zeilen.Count = 1 Then Zeilen(0) = "False"
                   Zeilen.Add(Objekt & Neu & vbTab)
               End Sub)
        Return Neu
    End Function

    Public Sub CClose(ByVal KNr As Short)
        Kanaele.Remove(KNr)
        Teilen(Sub(Zeilen) Zeilen.RemoveAll(Function(Zeile) Zeile.StartsWith(Objekt & KNr & vbTab)))
    End Sub

    Public Function CGetConnection(ByVal KNr As Short) As String
        Return Kanaele(KNr)
    End Function

    Public Property CTimeoutMS(ByVal KNr As Short) As Integer
        Get
            If Timeouts.ContainsKey(KNr) Then Return Timeouts(KNr) Else Return 1000
        End Get
        Set(ByVal value As Integer)
            Timeouts(KNr) = value
        End Set
    End Property

    Public Property CFrame(ByVal KNr As Short) As Short
        Get
            If Frames.ContainsKey(KNr) Then Return Frames(KNr) Else Return 0
        End Get
        Set(ByVal value As Short)
            Frames(KNr) = value
        End Set
    End Property

    Public Property CTranslate(ByVal KNr As Short) As Short
        Get
            If Translates.ContainsKey(KNr) Then Return Translates(KNr) Else Return 0
        End Get
        Set(ByVal value As Short)
            Translates(KNr) = value
        End Set
    End Property

    Public Sub CSend(ByVal KNr As Short, ByVal SendStr As String)
        If Not Kanaele.ContainsKey(KNr) Then Throw New ArgumentException("Channel " & KNr & " is not open.")
        Antworten.Remove(KNr)
        Dim Pos As Integer = SendStr.IndexOf(":"c)
        If Kanaele(KNr) <> StandardConnection OrElse Pos < 1 OrElse Pos > 2 Then Exit Sub
        Dim Adresse As String = SendStr.Substring(0, Pos + 1).ToUpper()
        Dim Geraet As StandInDevice = If(Adresse = "AA:", StandInDevice.Bus(0), StandInDevice.Bus.Find(Function(G) G.Kenn = Adresse))
        If Geraet IsNot Nothing Then Antworten(KNr) = Geraet.Answer(SendStr.Substring(Pos + 1))
    End Sub

    Public Function CStatus(ByVal KNr As Short) As Short
        Return If(Antworten.ContainsKey(KNr), ANTWORT_LIEGT_AN, BEREIT)
    End Function

    Public Function CReceive(ByVal KNr As Short) As String
        CReceive = ""
        If Antworten.TryGetValue(KNr, CReceive) Then Antworten.Remove(KNr)
    End Function

    Public Function CErrStatus(ByVal KNr As Short) As Integer
        Return 0
    End Function

    Public Sub CResetChannel(ByVal KNr As Short, ByVal Hart As Boolean)
    End Sub

    Public Function COnlineEnabled(ByVal KNr As Short) As Boolean
        Return False
    End Function

    ' Each program that starts on a channel leaves its command line here, in place of the one
    ' announced on that channel before.
    Public Sub CNotifyApp(ByVal KNr As Short, ByVal LaunchCmd As String)
        Teilen(Sub(Zeilen)
                   Dim i As Integer = Zeilen.FindIndex(Function(Zeile) Zeile.StartsWith(Objekt & KNr & vbTab))
                   If i > 0 Then Zeilen(i) = Objekt & KNr & vbTab & LaunchCmd
               End Sub)
    End Sub

    ' Hands out one entry per call: First starts the walk, AktKey names the entry handed out last.
    Public Function CGetApps(ByRef First As Boolean, ByRef AktKey As String) As Boolean
        Dim Apps As List(Of String) = Teilen().Skip(1).Select(Function(Zeile) Zeile.Substring(Zeile.IndexOf(vbTab) + 1)).Where(Function(Cmd) Cmd <> "").Distinct().ToList()
        Dim Index As Integer = If(First, 0, Apps.IndexOf(AktKey) + 1)
        First = False
        If Index >= Apps.Count Then AktKey = "" : Return False
        AktKey = Apps(Index)
        Return True
    End Function
End Class
