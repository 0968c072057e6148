Imports System.Web.Mail

Public Class SmtpUtil
    '=================================================================
    '  Smtp メール送信
    '=================================================================
    Public Shared Sub Send_MailSmtp(ByVal s_hd As String, ByVal s_body As String)

        Try
            Dim mail As New MailMessage
            ' Sender, recipient and SMTP host come from the appSettings keys mail_from, mail_to
            ' and mail_host; subject and body come from the arguments.
            mail.From = ConFunc.GetConfig_FW("mail_from")
            mail.To = ConFunc.GetConfig_FW("mail_to")
            mail.Subject = s_hd
            mail.Body = s_body
            mail.BodyEncoding = System.Text.Encoding.GetEncoding(50220)

            ' SmtpServer is shared by every SmtpMail send in the process, so it is set right
            ' before Send.
            SmtpMail.SmtpServer = ConFunc.GetConfig_FW("mail_host")
            SmtpMail.Send(mail)

        Catch ex As Exception
            Throw
        End Try

    End Sub

End Class
