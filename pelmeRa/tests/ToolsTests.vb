Imports System.Net.Configuration

''' <summary>
''' Checks that Tools.SendMail, given a recipient, a subject, empty strings and Nothing, leaves
''' exactly one mail in the pickup folder named by the config's smtp section, with To, Subject and
''' From headers and no Cc line.
''' </summary>
Public Class ToolsTests

    <Fact>
    Public Sub SendMailDropsTheMailInThePickupFolder()
        Dim smtp = CType(Configuration.ConfigurationManager.GetSection("system.net/mailSettings/smtp"), SmtpSection)
        Dim folder = smtp.SpecifiedPickupDirectory.PickupDirectoryLocation
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Directory.CreateDirectory(folder)

        Tools.SendMail("lizenz@mailer.example", "Kobra-Lizenz", "", "", "", Nothing)

        Dim mail = File.ReadAllText(Directory.GetFiles(folder).Single())
        Assert.Contains("To: lizenz@mailer.example", mail)
        Assert.Contains("Subject: Kobra-Lizenz", mail)
        Assert.Contains("From: kobra@mailer.example", mail)
        Assert.DoesNotContain("Cc:", mail)
    End Sub

End Class
