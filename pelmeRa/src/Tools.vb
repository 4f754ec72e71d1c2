Imports System.Configuration
Imports System.Net.Configuration
Imports System.Net.Mail

Public Class Tools

    ''' <summary>
    ''' Sends one mail. Server and sender come from system.net/mailSettings in the calling program's
    ''' config file; empty cc and bcc and a missing attachment are left out. A pickup directory set
    ''' there is applied here too, as Mono's SmtpClient reads only host, port and sender itself.
    ''' </summary>
    Public Shared Sub SendMail(ByVal empfaenger As String, ByVal betreff As String, ByVal text As String, ByVal cc As String, ByVal bcc As String, ByVal anhang As String)
        Using mail As New MailMessage()
            mail.To.Add(empfaenger)
            mail.Subject = betreff
            mail.Body = text
            If cc <> "" Then mail.CC.Add(cc)
            If bcc <> "" Then mail.Bcc.Add(bcc)
            If anhang <> "" Then mail.Attachments.Add(New Attachment(anhang))
            Using client As New SmtpClient()
                Dim settings = CType(ConfigurationManager.GetSection("system.net/mailSettings/smtp"), SmtpSection)
                If settings IsNot Nothing AndAlso settings.DeliveryMethod = SmtpDeliveryMethod.SpecifiedPickupDirectory Then
                    client.DeliveryMethod = settings.DeliveryMethod
                    client.PickupDirectoryLocation = settings.SpecifiedPickupDirectory.PickupDirectoryLocation
                End If
                client.Send(mail)
            End Using
        End Using
    End Sub

End Class
