''' <summary>
''' Form whose load handler only sets the auto-updater's feed location, and whose button opens a
''' feedback page.
''' </summary>
Public Class frmStart
    Private Sub frmStart_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' This only sets where updates are read from; no update check is started in this method.
        AutoUpdaterDotNET.AutoUpdater.AppCastURL = "https://vendor.example/downloads/kobra/updates/updates.xml"

    End Sub



    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Process.Start receives an address, not a program, so opening it depends on the system's
        ' handler for web links.
        System.Diagnostics.Process.Start("https://vendor-feedback.example/feedback/kobra/")
    End Sub
End Class
