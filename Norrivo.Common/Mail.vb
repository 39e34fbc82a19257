Imports Microsoft.VisualBasic
Imports System.Net.Mail


''' <summary>
''' Class to send mail, including handling attachments.
''' </summary>
''' <remarks></remarks>
Public Class Mail
    ''' <summary>
    ''' Mails from SmtpAddress Sender 
    ''' </summary>
    ''' <param name="MailServer">Sender's SMTP mailServer</param>
    ''' <param name="SenderFrom">Sender's email address</param>
    ''' <param name="RecipientTo">Recipient addresses</param>
    ''' <param name="Subject">Email subject</param>
    ''' <param name="txtBody">Email Body in Text form</param>
    ''' <param name="htmlBody">Email Body in HTML form</param>
    ''' <param name="AttachmentFilePaths">Files to attach to the email</param>
    ''' <param name="User">User for authentication at the mailServer</param>
    ''' <param name="Password">Password for authentication at the mailServer</param>
    ''' <returns>True if email is sent successfully</returns>
    ''' <remarks>Mails from SmtpAddress Sender to SmtpAddress Recipient
    ''' attaching specified attachments.</remarks>
    Public Function SendMail(ByVal MailServer As String, _
                             ByVal SenderFrom As String, _
                             ByVal RecipientTo() As String, _
                             ByVal Subject As String, _
                             ByVal txtBody As String, _
                             ByVal htmlBody As String, _
                             Optional ByVal AttachmentFilePaths() As String = Nothing, _
                             Optional ByVal User As String = "", _
                             Optional ByVal Password As String = "") As Boolean

        ' Create an SMTP client that transmits the e-mail.

        Dim attachment As System.Net.Mail.Attachment
        Dim i As Integer

        Dim client As System.Net.Mail.SmtpClient = New System.Net.Mail.SmtpClient(MailServer)
        Dim mailMessage As New System.Net.Mail.MailMessage
        Dim currentRecipientTo As String

        ' Specify the message content.
        mailMessage.From = New System.Net.Mail.MailAddress(SenderFrom, My.Application.Info.Title)

        ' Add recipients...
        For Each currentRecipientTo In RecipientTo
            If currentRecipientTo.Trim() <> "" Then mailMessage.To.Add(currentRecipientTo)
        Next

        mailMessage.Subject = Subject


        ' Add attachments...

        If AttachmentFilePaths IsNot Nothing Then
            For i = 0 To AttachmentFilePaths.Length - 1
                attachment = New System.Net.Mail.Attachment(AttachmentFilePaths(i))
                mailMessage.Attachments.Add(attachment)
            Next i
        End If

        ' Add both the text and html versions of the body
        Dim textBodyView As System.Net.Mail.AlternateView
        Dim htmlBodyView As System.Net.Mail.AlternateView

        If txtBody <> "" Then
            textBodyView = System.Net.Mail.AlternateView.CreateAlternateViewFromString(txtBody, Nothing, "text/plain")
            mailMessage.AlternateViews.Add(textBodyView)
        End If

        If htmlBody <> "" Then
            htmlBodyView = System.Net.Mail.AlternateView.CreateAlternateViewFromString(htmlBody, Nothing, "text/html")
            mailMessage.AlternateViews.Add(htmlBodyView)
        End If

        ' N.B. Send to REAL mailServer here
        If User <> "" Then client.Credentials = New System.Net.NetworkCredential(User, Password) Else client.UseDefaultCredentials = True
        Try
            client.Send(mailMessage)
        Finally
            mailMessage.Attachments.Dispose()
            mailMessage.Dispose()
            client.Dispose()
        End Try
        Return True

    End Function 'SendMail


    Public Function SendMail(ByVal MailServer As String, _
                             ByVal SenderFrom As String, _
                             ByVal RecipientTo As String, _
                             ByVal Subject As String, _
                             ByVal txtBody As String, _
                             ByVal htmlBody As String, _
                             Optional ByVal AttachmentFilePaths As String = Nothing, _
                             Optional ByVal User As String = "", _
                             Optional ByVal Password As String = "") As Boolean

        If AttachmentFilePaths Is Nothing Then
            Return SendMail(MailServer, SenderFrom, RecipientTo.Split(";"c), _
                       Subject, txtBody, htmlBody, Nothing, User, Password)
        Else
            Return SendMail(MailServer, SenderFrom, RecipientTo.Split(";"c), _
                    Subject, txtBody, htmlBody, _
                    AttachmentFilePaths.Split(";"c), User, Password)
        End If

    End Function

End Class
