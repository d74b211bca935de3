' Plain stand-in for the device communication server (ProgId HRServer.ELANComm), which is not
' available here. It opens channels on any connection name, but no device is behind them: a sent
' command gets no answer, so the channel stays ready and the caller reports "no answer from device".
Imports System.Collections.Generic

Public Class ELANComm
    Private Const BEREIT As Short = 3

    Private Kanaele As New Dictionary(Of Short, String)
    Private Timeouts As New Dictionary(Of Short, Integer)
    Private Frames As New Dictionary(Of Short, Short)
    Private Translates As New Dictionary(Of Short, Short)
    Private Apps As New List(Of String)

    Public Property CTerminateApps As Boolean

    Public Function SAbout(ByVal WithServerVer As String) As String
        Return "Device communication server stand-in"
    End Function

    Public Function COpen(Optional ByVal KNr As Short = -1, Optional ByVal ConnName As String = "") As Short
        Dim Neu As Short = 0
        Do While Kanaele.ContainsKey(Neu)
            Neu += 1S
        Loop
        Kanaele(Neu) = ConnName
        Return Neu
    End Function

    Public Sub CClose(ByVal KNr As Short)
        Kanaele.Remove(KNr)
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
    End Sub

    Public Function CStatus(ByVal KNr As Short) As Short
        Return BEREIT
    End Function

    Public Function CReceive(ByVal KNr As Short) As String
        Return ""
    End Function

    Public Function CErrStatus(ByVal KNr As Short) As Integer
        Return 0
    End Function

    Public Sub CResetChannel(ByVal KNr As Short, ByVal Hart As Boolean)
    End Sub

    Public Function COnlineEnabled(ByVal KNr As Short) As Boolean
        Return False
    End Function

    ' Each program that starts on a channel leaves its command line here.
    Public Sub CNotifyApp(ByVal KNr As Short, ByVal LaunchCmd As String)
        Apps.Add(LaunchCmd)
    End Sub

    ' Hands out one entry per call: First starts the walk, AktKey names the entry handed out last.
    Public Function CGetApps(ByRef First As Boolean, ByRef AktKey As String) As Boolean
        Dim Index As Integer = If(First, 0, Apps.IndexOf(AktKey) + 1)
        First = False
        If Index >= Apps.Count Then AktKey = "" : Return False
        AktKey = Apps(Index)
        Return True
    End Function
End Class
