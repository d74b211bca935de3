' Sends email over SMTP using System.Net.Mail. The public entry points split a semicolon-delimited
' recipient string with GWSplit, fill a MailMessage and collect host settings in a TGWHostData.
' They then hand both to SMTPMailDoIt, the only place that creates an SmtpClient and calls Send.
' Failures are reported through DoMsg and log lines, and the bulk senders add error text to a
' ByRef ErrMsg2Append string instead of stopping. The module also holds a registry-backed value
' wrapper, a name-to-SQL store kept in a TGWDict, and the host-data structure used by every mail
' routine.
Imports System.Net
Imports System.Net.Mail

Public Module modGWToolsSystem2

#Region "Mailing"
#Region "SMTP: eine Mail versenden"

    ''' <summary>
    ''' Creates a new SmtpClient for each call from HostData.Host and HostData.Port, and the Using
    ''' disposes it after the send. It returns True only when Send completes without throwing. On
    ''' any exception it passes the message to DoMsg with ShowMsg, appends a localized line naming
    ''' the first To address plus the exception text to ErrMsg2Append, and returns False.
    ''' </summary>
    Private Function SMTPMailDoIt(ByVal HostData As TGWHostData, ByVal MailObj As MailMessage, Optional ByVal ShowMsg As Boolean = False, Optional ByRef ErrMsg2Append As String = "") As Boolean
        GWString.LogFile.WriteLine("SMTP-Prozess: Client erzeugen.", False)
        Try
            Using SmtpMail As New SmtpClient(HostData.Host, HostData.Port) 'Servername und Port(25=Standard) in der Konstruktor Methode bennen

                With SmtpMail
                    ' Credentials and the SSL switch are set inside the With before Send, because
                    ' the client reads them during the send itself.
                    .Credentials = New System.Net.NetworkCredential(HostData.User, HostData.PW) 'Login: Mailsaccount und Passwort
                    .EnableSsl = HostData.UseSSL 'Optional falls TLS oder SSL benötigt wird
                    .Send(MailObj) 'Mail versenden
                End With
            End Using
        Catch ex As Exception
            DoMsg(ex.Message, Sprache.GetString("Err_SMTPMail"), MessageBoxButtons.OK, MessageBoxIcon.None, ShowMsg, True)
            ErrMsg2Append += Sprache.GetString("Err_SMTPMailTo%", MailObj.To(0).Address) & vbCrLf & ex.Message & vbCrLf
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Clears the target collection first, so a second call replaces the recipients instead of
    ''' adding to them. Each string goes through MailAddressCollection.Add, which parses it and
    ''' throws on a malformed address, and that exception ends the caller's Try block.
    ''' </summary>
    Sub DelimList2MailAdrColl(ByRef AdrColl As MailAddressCollection, ByVal adressen() As String)
        Dim sub_ As String
        AdrColl.Clear()
        For Each sub_ In adressen
            AdrColl.Add(sub_)
        Next
    End Sub

    ''' <summary>
    ''' Builds a message from separate SMTP settings, copies them into a TGWHostData and delegates
    ''' to SMTPMailDoIt. CC and BCC are filled only when their strings are non-empty. An exception
    ''' while building the message, such as a bad address or a missing attachment file, is logged
    ''' and returns False.
    ''' </summary>
    Public Function SMTPMail(ByVal SMTPHost As String, ByVal SMTPUser As String, ByVal SMTPPW As String, ByVal SMTPPort As Integer, ByVal SMTPUseSSL As Boolean, ByVal MailAbsender As String, ByVal Betreff As String, ByVal Mailtext As String, ByVal EmpfListDelim As String, Optional ByVal EmpfCC As String = "", Optional ByVal EmpfBCC As String = "", Optional ByVal messageIsRtf As Boolean = False, Optional ByVal preview As Boolean = False, Optional ByVal AttachedFile As String = "", Optional ByVal ShowMsg As Boolean = False) As Boolean
        'SMTP-Mail versenden.
        GWString.LogFile.WriteLine("Start SMTP Mail.", False)
        Try
            ' The recipient string is split on ";" into single addresses before being loaded into
            ' the To collection.
            Dim sub_adressen As String() = GWString.TGWString.TArray.GWSplit(EmpfListDelim, ";", True, False)
            Using sub_Mailmessage As New MailMessage()

                With sub_Mailmessage
                    .From = New MailAddress(MailAbsender) 'Absenderaddresse hinzugügen
                    DelimList2MailAdrColl(.To, sub_adressen)
                    If EmpfCC <> "" Then DelimList2MailAdrColl(.CC, GWString.TGWString.TArray.GWSplit(EmpfCC, ";", True, False))
                    If EmpfBCC <> "" Then DelimList2MailAdrColl(.Bcc, GWString.TGWString.TArray.GWSplit(EmpfBCC, ";", True, False))
                    .Subject = Betreff 'Betreff belegen
                    .Body = Mailtext 'Mailtext belegen
                    If AttachedFile <> "" Then _
                        .Attachments.Add(New Attachment(AttachedFile)) 'Optional wenn Attachment gewünscht.
                End With

                Dim SMTPData As New TGWHostData
                With SMTPData
                    .Host = SMTPHost
                    .User = SMTPUser
                    .PW = SMTPPW
                    .Port = SMTPPort
                    .UseSSL = SMTPUseSSL
                End With

                GWString.LogFile.WriteLine("SMTP Mail: Daten belegt, Prozess starten.", False)
                ' The Return sits inside the Using, so the message and its attachments are
                ' disposed after SMTPMailDoIt finishes. A send failure comes back as False from
                ' SMTPMailDoIt and does not reach the outer Catch.
                Return SMTPMailDoIt(SMTPData, sub_Mailmessage, ShowMsg)
            End Using
        Catch ex As Exception
            GWString.LogFile.WriteLine("Fehler in SMTPMail: " & ex.Message, False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Follows the same flow as SMTPMail, except that the sender address and display name come from
    ''' HostData rather than from separate arguments.
    ''' </summary>
    Public Function SMTPMail2(ByVal HostData As TGWHostData, ByVal Betreff As String, ByVal Mailtext As String, ByVal EmpfListDelim As String, Optional ByVal ShowMsg As Boolean = False, Optional ByVal AttachedFile As String = "", Optional ByVal EmpfCC As String = "", Optional ByVal EmpfBCC As String = "") As Boolean
        'SMTP-Mail versenden.
        GWString.LogFile.WriteLine("Start SMTP Mail.", False)
        Try
            Dim sub_adressen As String() = GWString.TGWString.TArray.GWSplit(EmpfListDelim, ";", True, False)
            Using sub_Mailmessage As New MailMessage()

                With sub_Mailmessage
                    .From = New MailAddress(HostData.AbsenderAdresse, HostData.AbsenderKlarname) 'Absenderaddresse hinzugügen
                    ' From is set even when the display name is empty, but Sender is set only when
                    ' a display name exists.
                    If Not HostData.AbsenderKlarname = "" Then _
                        .Sender = New MailAddress(HostData.AbsenderAdresse, HostData.AbsenderKlarname)
                    DelimList2MailAdrColl(.To, sub_adressen)
                    If EmpfCC <> "" Then DelimList2MailAdrColl(.CC, GWString.TGWString.TArray.GWSplit(EmpfCC, ";", True, False))
                    If EmpfBCC <> "" Then DelimList2MailAdrColl(.Bcc, GWString.TGWString.TArray.GWSplit(EmpfBCC, ";", True, False))
                    .Subject = Betreff 'Betreff belegen
                    .Body = Mailtext 'Mailtext belegen
                    If Not AttachedFile = "" Then _
                        .Attachments.Add(New Attachment(AttachedFile)) 'Optional wenn Attachment gewünscht.
                End With

                GWString.LogFile.WriteLine("SMTP Mail: Daten belegt, Prozess starten.", False)
                Return SMTPMailDoIt(HostData, sub_Mailmessage, ShowMsg)
            End Using
        Catch ex As Exception
            GWString.LogFile.WriteLine("Fehler in SMTPMail: " & ex.Message, False)
            Return False
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Sendet eine Mail an alle Empfänger der Liste.
    ''' </summary>
    ''' <param name="Betreff">Betreffzeile der Mail</param>
    ''' <param name="Mailtext">Mailtext der Mail</param>
    ''' <param name="EmpfListDelim">Delimitierte Liste von jeweils einen String von weiteren EMailadressen, getrennt durch ";" (Semikolon).</param>
    Public Function SMTPMassenMail_CC(ByVal SMTPHostData As TGWHostData,
                                      ByVal Betreff As String, ByVal Mailtext As String,
                                      ByVal EmpfListDelim As String, Optional ByVal messageIsRtf As Boolean = False, Optional ByVal AttachedFile As String = "",
                                      Optional ByRef ErrMsg2Append As String = "") As Boolean
        ' Puts every recipient into the To field of a single message, so one send reaches them all
        ' and each recipient sees the full list. Errors from building or sending are added to
        ' ErrMsg2Append, and the function returns True either way, so callers learn about problems
        ' only from that text.
        Try
            Dim sub_adressen As String() = GWString.TGWString.TArray.GWSplit(EmpfListDelim, ";", True, False)
            Using sub_Mailmessage As New MailMessage()

                With sub_Mailmessage
                    .From = New MailAddress(SMTPHostData.AbsenderAdresse, SMTPHostData.AbsenderKlarname) 'Absenderaddresse hinzugügen
                    DelimList2MailAdrColl(.To, sub_adressen)
                    .Subject = Betreff
                    .Body = Mailtext
                    If AttachedFile <> "" Then _
                        .Attachments.Add(New Attachment(AttachedFile)) 'Optional wenn Attachment gewünscht.
                End With

                ' The Boolean result is not used here; a failed send shows up only as the line
                ' SMTPMailDoIt appends to ErrMsg2Append.
                SMTPMailDoIt(SMTPHostData, sub_Mailmessage, , ErrMsg2Append)
            End Using
        Catch ex As Exception
            ErrMsg2Append += "Fehler beim Anlegen der Mailadresse " & EmpfListDelim & vbCrLf & ex.Message & vbCrLf
        End Try
        Return True
    End Function

    Public Function SMTPMassenMail(ByVal SMTPHostData As TGWHostData, ByVal Betreff As String, ByVal Mailtext As String,
                                   ByVal EmpfListDelim As String, Optional ByVal messageIsRtf As Boolean = False, Optional ByVal AttachedFile As String = "",
                                   Optional ByRef ErrMsg2Append As String = "") As Boolean
        Dim sub_adressen As String() = GWString.TGWString.TArray.GWSplit(EmpfListDelim, ";", True, False)
        Dim sub_Mailmessage As New MailMessage()
        For Each sub_ As String In sub_adressen
            Try
                With sub_Mailmessage
                    .From = New MailAddress(SMTPHostData.AbsenderAdresse, SMTPHostData.AbsenderKlarname) 'Absenderaddresse hinzugügen
                    .To.Clear()
                    .To.Add(sub_)
                    .Subject = Betreff
                    .Body = Mailtext
                    If Not AttachedFile = "" Then
                        ' Attachments left from the previous pass are disposed and cleared before
                        ' a new Attachment is added. This keeps the message from carrying the file
                        ' twice and reopens the file for each recipient.
                        For Each sub_Att As Attachment In .Attachments
                            sub_Att.Dispose()
                        Next
                        .Attachments.Clear()
                        .Attachments.Add(New Attachment(AttachedFile)) 'Optional wenn Attachment gewünscht.
                    End If
                End With

                SMTPMailDoIt(SMTPHostData, sub_Mailmessage, , ErrMsg2Append)
            Catch ex As Exception
                ErrMsg2Append += "Fehler beim Anlegen der Mailadresse " & sub_ & vbCrLf & ex.Message & vbCrLf
            End Try
        Next
        ' The shared message is disposed only once, after all recipients have been processed.
        sub_Mailmessage.Dispose()
        Return True
    End Function

#Region "SMTP: Konstanten des Windowsmailers"

    ''' <summary>
    ''' Passes all arguments unchanged to ExecuteStdMailer and returns its result.
    ''' </summary>
    Public Function MailSend_StdMailer(ByVal MailAdresse As String, Optional ByVal ShowMsg As Boolean = False, Optional ByVal Betreff As String = "", Optional ByVal MailText As String = "") As Boolean
        Return ExecuteStdMailer(MailAdresse, ShowMsg, Betreff, MailText)
    End Function
    ''' <summary>
    ''' Sendet ein Mail über einen SMTP-Logineammount
    ''' </summary>
    ''' <param name="Hostdata"></param>
    ''' <param name="Empf">Semikolon-getrennte Liste von vollständigen! eMailadressen.</param>
    ''' <param name="ShowMsg"></param>
    ''' <param name="Betreff"></param>
    ''' <param name="MailText"></param>
    Public Function MailSend_SMTP(ByVal Hostdata As TGWHostData,
                                  ByVal Empf As String, Optional ByVal ShowMsg As Boolean = False,
                                  Optional ByVal Betreff As String = "", Optional ByVal MailText As String = "") As Boolean
        ' Empf becomes the semicolon list of To addresses, and empty strings for attachment, CC
        ' and BCC skip those branches in SMTPMail2.
        Return SMTPMail2(Hostdata, Betreff, MailText, Empf, ShowMsg, "", "", "")
    End Function
#Region "SMTP: TEST"

    ''' <summary>
    ''' Sends a fixed test message through SMTPMailDoIt with ShowMsg True, using a hard-coded host,
    ''' port 25 with SSL, and the given password. An empty fnAttachment sends the message without an
    ''' attachment.
    ''' </summary>
    Public Sub SMTPMail_TestGW(ByVal fnAttachment As String, ByVal pw As String)
        Dim sub_Mailmessage As MailMessage
        sub_Mailmessage = New MailMessage()


        With sub_Mailmessage
            .From = New MailAddress("mail@sender.example") 'Absenderaddresse hinzugügen
            .To.Add("mail@recipient.example") 'Empfängeraddresse hinzugügen
            .Subject = "Test Mail" 'Betreff belegen
            .Body = "Hallo !!!" 'Mailtext belegen
            If Not fnAttachment = "" Then _
                .Attachments.Add(New Attachment(fnAttachment)) 'Optional wenn Attachment gewünscht.
        End With

        'Neue Konstante mit ... , vorbelegen
        Dim SMTPData = New TGWHostData With {.Host = "mail.sender.example", .User = "mailuser1", .PW = pw, .Port = 25, .UseSSL = True}

        SMTPMailDoIt(SMTPData, sub_Mailmessage, True)
    End Sub
    ''' <summary>
    ''' Vorab! Testroutine für den Mailversand
    ''' </summary>
    Public Sub SMTPMail_TestGWp3(ByVal fnAttachment As String, ByVal pw As String)
        ' Follows the same test flow as SMTPMail_TestGW, with a different fixed sender, recipient
        ' and login user.
        Dim sub_Mailmessage As MailMessage
        sub_Mailmessage = New MailMessage()

        With sub_Mailmessage
            .From = New MailAddress("user@sender.example") 'Absenderaddresse hinzugügen
            .To.Add("mail@sender.example") 'Empfängeraddresse hinzugügen
            .Subject = "Test Mail" 'Betreff belegen
            .Body = "Hallo !!!" 'Mailtext belegen
            If Not fnAttachment = "" Then _
                .Attachments.Add(New Attachment(fnAttachment)) 'Optional wenn Attachment gewünscht.
        End With

        'Neue Konstante mit ... , vorbelegen
        Dim SMTPData = New TGWHostData With {.Host = "mail.sender.example", .User = "mailuser3", .PW = pw, .Port = 25, .UseSSL = True}

        SMTPMailDoIt(SMTPData, sub_Mailmessage, True)
    End Sub
#End Region
#End Region

    Public Sub HourGlass(ByVal SwitchOn As Boolean)
    End Sub

    Public Function MapiMail(ByVal MailAdr As String, ByVal Betreff As String, ByVal Mailtext As String, Optional ByVal SendAtOnce As Boolean = False) As Object
        Dim Mapi As Object
        Mapi.AddRecip(MailAdr)
        If SendAtOnce Then
            Mapi.Send(Betreff, Mailtext)
        End If
        Return Nothing
    End Function
#End Region

#Region "Konstanten"

    ''' <summary>
    ''' Nur intern
    ''' </summary>
    Public Class TGWConst
        ''' <summary>
        ''' Holds whatever Reg.ReadCU returned at construction, and its type depends on that call
        ''' and on DefaultVal.
        ''' </summary>
        Private Value

        ''' <summary>
        ''' The registry is read only once, here, so changes made to the key later are not seen by
        ''' ValueInt or ValueStr.
        ''' </summary>
        Sub New(ByVal RegSection As String, ByVal RegKey As String, ByVal GrU As Object, ByVal GrO As Object, ByVal DefaultVal As Object)
            Value = Reg.ReadCU(RegSection, RegKey, DefaultVal)
            If TypeName(DefaultVal) = "integer " Then
            ElseIf TypeName(DefaultVal) = "string" Then
            End If
        End Sub
        ''' <summary>
        ''' Converts the stored value through ToIntNull and passes 0 as the fallback argument.
        ''' </summary>
        Public Function ValueInt() As Integer
            Return ToIntNull(Value, 0)
        End Function
        ''' <summary>
        ''' Converts the stored value through GWString.ToStringNull and passes an empty string as
        ''' the fallback argument.
        ''' </summary>
        Public Function ValueStr() As String
            Return GWString.ToStringNull(Value, "")
        End Function
    End Class
#End Region

#Region "Favoriten"
    Public Class TGWFavoritesMenu
#Region "Steuerelemente-Ereignisse"
        Public Sub MenuClick()
        End Sub
#End Region
    End Class

    Public Class TGWDevX
#Region "TEST"
        Public Shared Sub abc()

        End Sub
#End Region
    End Class
#End Region

#Region "TGWFilterStore "

    ''' <summary>
    ''' Keeps named SQL strings keyed by name in a private TGWDict, and every member reads or
    ''' changes that dictionary.
    ''' </summary>
    Public Class TGWFilterStore
        Private Liste As New TGWDict
        ''' <summary>
        ''' Joins the keys in enumeration order, each followed by CRLF, so keys A and B give "A"
        ''' CRLF "B" CRLF. With no entries the loop never runs and Ergebnis is returned still
        ''' unassigned.
        ''' </summary>
        Public Function NameList() As String
            Dim Ergebnis As String
            For Each DictEntry As KeyValuePair(Of String, String) In Liste
                Ergebnis += DictEntry.Key & vbCrLf
            Next
            Return Ergebnis
        End Function
        ''' <summary>
        ''' Any exception from the lookup is turned into an empty string, so callers cannot tell a
        ''' missing name from a stored empty SQL.
        ''' </summary>
        Public Function SQL(ByVal name As String) As String
            Try
                Return Liste.Item(name)
            Catch ex As Exception
                Return ""
            End Try
        End Function
        Public Sub [Del](ByVal name As String)
            Liste.Remove(name)
        End Sub
        Public Sub Add(ByVal key As String, ByVal sql As String)
            Liste.Add(key, sql)
        End Sub
    End Class

#End Region

    ''' <summary>
    ''' Settings passed between the mail routines. Host and Port build the SmtpClient, User and PW
    ''' become the NetworkCredential, UseSSL sets EnableSsl, and AbsenderAdresse and
    ''' AbsenderKlarname form the sender address where a routine reads them. Being a Structure, it
    ''' is copied on each ByVal pass.
    ''' </summary>
    Public Structure TGWHostData
        Public Host As String, User As String, PW As String, Port As Integer, AbsenderAdresse As String, AbsenderKlarname As String, UseSSL As Boolean
    End Structure
End Module
