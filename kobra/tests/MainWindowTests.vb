Imports System.ComponentModel

''' <summary>
''' Drives the running main window through its menu, start page, licence form and search; every test
''' shares one KobraDatabase fixture.
''' </summary>
Public Class MainWindowTests
    Implements IClassFixture(Of KobraDatabase)

    Private ReadOnly db As KobraDatabase

    Public Sub New(db As KobraDatabase)
        Me.db = db
    End Sub

    <Fact>
    Public Sub StartsOnTheStartPageAndTheMenuReachesEveryPage()
        Dim pages As New List(Of Type)
        OnUiThread(db, Sub()
                           ' Run blocks until the main window closes, so a timer on the same UI
                           ' thread does the driving: every 100 ms it checks whether Form1._main
                           ' exists and is visible.
                           Dim drive As New Timer With {.Interval = 100}
                           AddHandler drive.Tick, Sub()
                                                      If Form1._main Is Nothing OrElse Not Form1._main.Visible Then Exit Sub
                                                      ' Stopped first so the clicks below run only once.
                                                      drive.Stop()
                                                      Dim main = Form1._main
                                                      pages.Add(Page(Of Form)(main).GetType())
                                                      ' One page type is recorded before any click and one
                                                      ' after each of the six items, giving the seven
                                                      ' types asserted below.
                                                      For Each item In {main.mnuNews, main.mnuDashboard, main.mnuAuftragNeu, main.mnuSuche, main.mnuLizenz, main.mnuStart}
                                                          item.PerformClick()
                                                          pages.Add(Page(Of Form)(main).GetType())
                                                      Next
                                                      ' Closing the main window ends Run and lets the
                                                      ' assertions run.
                                                      main.Close()
                                                  End Sub
                           drive.Start()
                           Call New Global.kobra.My.MyApplication().Run(New String() {})
                       End Sub)
        Assert.Equal({GetType(frmStart), GetType(frmStart2), GetType(frmDashboard), GetType(frmAuftrag), GetType(Suche), GetType(frmLizenzAendern), GetType(frmStart)}, pages)
        ' frmStart_Load sets the update feed address, so once the start page has loaded the
        ' address must start with https.
        Assert.StartsWith("https://", AutoUpdaterDotNET.AutoUpdater.AppCastURL)
    End Sub

    <Fact>
    Public Sub FeedbackButtonHandsTheFeedbackAddressToTheDesktop()
        WithMainWindow(db, Sub(main)
                               ' No browser is registered here, so Process.Start itself refuses the address.
                               Dim refused = Assert.Throws(Of Win32Exception)(Sub() Page(Of frmStart)(main).Button1.PerformClick())
                               ' The stack trace shows that the refusal came from Process.Start
                               ' inside the button's handler, not from the test.
                               Assert.Contains("System.Diagnostics.Process.Start", refused.StackTrace)
                           End Sub)
    End Sub

    <Fact>
    Public Sub LicenceFormShowsTheDatabaseValuesAndMailsTheRequest()
        Dim folder = "/tmp/kobra.Tests.mail"
        ' The mail folder starts empty so that exactly one file can be found after sending.
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Directory.CreateDirectory(folder)
        WithMainWindow(db, Sub(main)
                               main.mnuLizenz.PerformClick()
                               Dim lizenz = Page(Of frmLizenzAendern)(main)
                               Assert.Equal("werkstatt@kunde.example", lizenz.txtEmailAktuell.Text)
                               Assert.Equal("API-7F3A-2291-KOBRA", lizenz.txtAPIKey.Text)
                               Assert.Equal("HWC-4711-0815-2026", lizenz.HardwareIdBox.Text)
                               ' Sending writes the mail; cancelling must close the form, which
                               ' disposes it.
                               lizenz.cmdSenden.PerformClick()
                               lizenz.cmdAbbruch.PerformClick()
                               Assert.True(lizenz.IsDisposed)
                           End Sub)
        Dim mail = File.ReadAllText(Directory.GetFiles(folder).Single())
        ' The single mail must carry the licence recipient and subject.
        Assert.Contains("To: lizenz@mailer.example", mail)
        Assert.Contains("Subject: Kobra-Lizenz", mail)
    End Sub

    <Fact>
    Public Sub PrintButtonShowsThePrintoutOfTheOrder()
        Dim lines As New List(Of String)
        WithMainWindow(db, Sub(main)
                               main.mnuSuche.PerformClick()
                               Dim suche = Page(Of Suche)(main)
                               suche.lvAuftraege.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "A-1001").Selected = True
                               suche.cmdOeffnen.PerformClick()
                               ' The callback receives the printout opened by clicking cmdDrucken;
                               ' it copies the lines and closes the window so the test can go on.
                               WhenOpen(Of Auftragsausgabe)(Sub(printout)
                                                                lines.AddRange(printout.Zeilen)
                                                                printout.Close()
                                                            End Sub, AddressOf Page(Of frmAuftrag)(main).cmdDrucken.PerformClick)
                           End Sub)
        ' The lines must name the order, the customer and the device.
        Assert.Contains("Auftrag: A-1001", lines)
        Assert.Contains("Kunde: Fahrradhaus Wendt Peter Wendt", lines)
        Assert.Contains("Gerät: Apple iPhone 12, Seriennr. F2LXK1001", lines)
    End Sub
End Class
