Imports Champollion
Imports System.Net.Sockets

' The one send routine of the mail workers, against the SMTP sink of stubs/ (started here) and a server that is not there.
Public Class MailTests
    Implements IDisposable

    ''' <summary>
    ''' A unique folder, so the .eml files found belong to this test alone.
    ''' </summary>
    ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "chp-mail-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        modLanguages.SetLanguages(modLanguages.languages.english)
        Directory.CreateDirectory(folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' The mail goes to the loopback address on the given port, with two recipients to check one
    ''' envelope header per address.
    ''' </summary>
    Private Function Mail(port As Integer) As mailContainer
        Dim thisMail As New mailContainer
        thisMail.mailServer = "127.0.0.1"
        thisMail.mailPort = port
        thisMail.mailUserName = "licence@localhost"
        thisMail.mailPassword = "stand-in"
        thisMail.mailfromEmailAddress = "licence@localhost"
        thisMail.mailRecipients.AddRange({"licence@localhost", "support@localhost"})
        thisMail.mailSubject = "REQUEST jeanne@example.org Champollion Version 1.0"
        thisMail.mailBody = "productName=Champollion"
        Return thisMail
    End Function

    <UIFact>
    Public Sub AMailArrivesInTheSinkWithItsSubjectRecipientsAndAttachment()
        Dim attached As String = Path.Combine(folder, "session.log")
        File.WriteAllText(attached, "log line")
        Using sink As New StandIn("smtp_sink.py", "--dir """ & folder & """")
            Dim thisMail As mailContainer = Mail(sink.Port)
            thisMail.mailAttachments.Add(attached)
            ' MailSend returns Nothing when the send succeeds, rather than throwing.
            Assert.Null(MailSend(thisMail))
        End Using

        ' Single also checks that exactly one mail arrived for both recipients.
        Dim received As String = File.ReadAllText(Directory.GetFiles(folder, "*.eml").Single)
        Assert.Contains("Subject: REQUEST jeanne@example.org Champollion Version 1.0", received)
        Assert.Contains("X-Envelope-To: <licence@localhost>", received)
        Assert.Contains("X-Envelope-To: <support@localhost>", received)
        Assert.Contains("session.log", received)
        Assert.Contains(Convert.ToBase64String(Text.Encoding.ASCII.GetBytes("log line")), received)
    End Sub

    <UIFact>
    Public Sub ASendToAServerThatIsNotThereReportsTheError()
        ' Port 0 lets the system choose a free port. Stopping the listener straight away leaves
        ' that port with nothing listening, so the connection is refused.
        Dim closed As New TcpListener(Net.IPAddress.Loopback, 0)
        closed.Start()
        Dim port As Integer = CType(closed.LocalEndpoint, Net.IPEndPoint).Port
        closed.Stop()

        ' A failed send comes back as the returned exception instead of being thrown.
        Dim sendError As Exception = MailSend(Mail(port))
        Assert.NotNull(sendError)
        Dim report As String = MailReport(sendError)
        ' The error report opens with the apiMessages_1467 text and carries the exception's own
        ' message.
        Assert.StartsWith(apiMessages_1467, report)
        Assert.Contains(sendError.Message, report)
    End Sub
End Class
