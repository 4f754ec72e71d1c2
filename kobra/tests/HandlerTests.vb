Imports System.Reflection

''' <summary>The order form's handlers of its print, entry, mail, file and position controls.</summary>
Public Class HandlerTests
    Implements IClassFixture(Of KobraDatabase)

    ''' <summary>
    ''' xUnit creates one KobraDatabase per test class through IClassFixture and hands it to the
    ''' constructor, so every test here works on the same database.
    ''' </summary>
    Private ReadOnly db As KobraDatabase

    Public Sub New(db As KobraDatabase)
        Me.db = db
    End Sub

    ''' <summary>Clicks a control whose list shows its contents only through a hidden string (K18); returns what stopped it.</summary>
    Private Shared Function ClickOnHiddenTab(control As Object) As Exception
        ' Exceptions from a reflection call arrive wrapped in TargetInvocationException, and
        ' unwrapping gives back what the handler itself threw. A result of Nothing means the
        ' handler ran to the end; any other exception type is not caught here.
        Try
            Raise(control, "OnClick", EventArgs.Empty)
            Return Nothing
        Catch ex As TargetInvocationException
            Return ex.InnerException
        End Try
    End Function

    <Fact>
    Public Sub PrintButtonPrintsTheEntriesList()
        ' The folder is emptied first so that Single below finds exactly the page printed by this
        ' run.
        Dim folder = "/tmp/kobra.Tests.druck"
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        WithMainWindow(db, Sub(main)
                               Dim auftrag = OpenOrder(main, "A-1002")
                               auftrag.tcAuftrag.SelectedTab = auftrag.tpStatus
                               ' Button2 prints the entries list, and the list's title must carry
                               ' the order number.
                               auftrag.Button2.PerformClick()
                               Assert.Equal("Einträge zum Auftrag A-1002", auftrag.lvEintraege2.Title)
                           End Sub)
        Dim page = Directory.GetFiles(folder, "lvEintraege2-*.png").Single()
        Using image = Drawing.Image.FromFile(page)
            ' The page image must come out exactly 827 pixels wide.
            Assert.Equal(827, image.Width)
        End Using
    End Sub

    <Fact>
    Public Sub DocumentButtonRecordsTheTypedEntry()
        WithMainWindow(db, Sub(main)
                               Dim auftrag = OpenOrder(main, "A-1003")
                               auftrag.tcAuftrag.SelectedTab = auftrag.tpStatus
                               auftrag.txtEintrag.Text = "Abholung vereinbart"
                               ' Button3 is one of the two buttons wired to SaveNoteButton_Click.
                               ' The entry must show in sub-item 1 of the list and, after the
                               ' window is gone, in the order's row of Kommentar.
                               auftrag.Button3.PerformClick()
                               Assert.Contains("Abholung vereinbart", auftrag.lvEintraege2.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text))
                           End Sub)
        Assert.Equal("A-1003", db.Execute("SELECT cAuftragsNummer FROM Kommentar WHERE Kommentar = 'Abholung vereinbart'"))
    End Sub

    <Fact>
    Public Sub DeliveryMailLinkHandsTheDeliveryAddressToTheDesktop()
        Dim notes = CatchMailto("lager@kunde.example")
        WithMainWindow(db, Sub(main)
                               Dim auftrag = OpenOrder(main, "A-1001")
                               Raise(auftrag.lblLSEmail, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(auftrag.lblLSEmail.Links(0)))
                           End Sub)
        ' The mail hand-off ends outside this call, so the test waits half a second before reading
        ' the file; only the end of the trimmed text is checked.
        Threading.Thread.Sleep(500)
        Assert.EndsWith("mailto:lager@kunde.example", File.ReadAllText(notes).Trim())
    End Sub

    <Fact>
    Public Sub DeleteMenuDeletesTheChosenFileAndListsTheFolderAgain()
        ' A fresh folder with two files makes the list and the disk start from the same known
        ' contents.
        Dim ordner = Path.Combine(db.Dateiablage, "2026", "12", "A-1002")
        If Directory.Exists(ordner) Then Directory.Delete(ordner, True)
        Directory.CreateDirectory(ordner)
        File.WriteAllText(Path.Combine(ordner, "Foto.jpg"), "x")
        File.WriteAllText(Path.Combine(ordner, "Beleg.pdf"), "x")
        WithMainWindow(db, Sub(main)
                               Dim auftrag = OpenOrder(main, "A-1002")
                               ' Checks that the menu under test is the one the file list actually
                               ' opens.
                               Assert.Same(auftrag.MenuDatei, auftrag.lvDateien.ContextMenuStrip)
                               auftrag.tcAuftrag.SelectedTab = auftrag.tpDateien
                               auftrag.lvDateien.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Foto.jpg").Selected = True
                               Raise(auftrag.LöschenToolStripMenuItem, "OnClick", EventArgs.Empty)
                               ' The delete must remove the file and list the folder again; the
                               ' disk is checked as well after the window closes.
                               Assert.Equal({"Beleg.pdf"}, auftrag.lvDateien.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
                           End Sub)
        Assert.Equal({"Beleg.pdf"}, Directory.GetFiles(ordner).Select(AddressOf Path.GetFileName))
    End Sub

    <Fact>
    Public Sub AddButtonsStopAtTheHiddenStringWithTheMessage()
        WithMainWindow(db, Sub(main)
                               Dim auftrag = OpenOrder(main, "A-1001")
                               auftrag.txtArtikelNr.Text = "DSP-12"
                               auftrag.txtMenge.Text = "1"
                               auftrag.txtArtikelpreis.Text = "89"
                               ' Number, quantity and price are valid, so the click reaches the
                               ' point where the handler shows its message; it must not throw.
                               Assert.Null(ClickOnHiddenTab(auftrag.cmdHinzu))

                               auftrag = OpenOrder(main, "A-1002")
                               auftrag.txtArtikelNrRep.Text = "AKK-T14"
                               auftrag.txtMengeRep.Text = "2"
                               auftrag.txtArtikelPreisRep.Text = "59"
                               Assert.Null(ClickOnHiddenTab(auftrag.cmdHinzuRep))
                           End Sub)
        ' Expects one message per click, both with exactly this text, and no position row for
        ' either article.
        Assert.Equal(2, Messages.Count)
        Assert.All(Messages, Sub(text) Assert.Equal("Fehler: The string table behind AppHost.ResourceStrings is not part of the source.", text))
        Assert.Null(db.Execute("SELECT kBestellPos FROM tBestellpos WHERE cArtNr IN ('DSP-12', 'AKK-T14')"))
    End Sub

    <Fact>
    Public Sub PriceThatIsNoNumberAddsNothing()
        WithMainWindow(db, Sub(main)
                               Dim auftrag = OpenOrder(main, "A-1001")
                               auftrag.txtArtikelNr.Text = "XYZ-1"
                               auftrag.txtMenge.Text = "1"
                               ' A price that is not a number must fail earlier: one message with
                               ' the same prefix but without the text of the test above, and no
                               ' row.
                               auftrag.txtArtikelpreis.Text = "teuer"
                               Assert.Null(ClickOnHiddenTab(auftrag.cmdHinzu))
                           End Sub)
        Assert.StartsWith("Fehler: ", Messages.Single())
        Assert.DoesNotContain("string table", Messages.Single())
        Assert.Null(db.Execute("SELECT kBestellPos FROM tBestellpos WHERE cArtNr = 'XYZ-1'"))
    End Sub

    <Fact>
    Public Sub DeleteMenusDeleteTheChosenPositionOfEstimateOrRepair()
        ' Two positions each of the estimate's ERP order (kkauftrag 1) and of the repair's (key of B-1002).
        Dim insert = "INSERT INTO tBestellpos (kBestellung, cArtNr) SELECT {0}, '{1}' FROM EBR_Auftrag_Positionen WHERE AuftragsID = 'B-1002'; SELECT MAX(kBestellPos) FROM tBestellpos"
        ' The first column is either the literal 1 or the PositionsID of B-1002's row, so each
        ' insert lands in the estimate's or the repair's order; the trailing query returns the new
        ' key.
        Dim kva = db.Execute(String.Format(insert, 1, "DEL-KVA"))
        db.Execute(String.Format(insert, 1, "KEEP-KVA"))
        Dim rep = db.Execute(String.Format(insert, "PositionsID", "DEL-REP"))
        db.Execute(String.Format(insert, "PositionsID", "KEEP-REP"))
        WithMainWindow(db, Sub(main)
                               Dim auftrag = OpenOrder(main, "A-1001")
                               Assert.Same(auftrag.MenuKVA, auftrag.lvPositionen.ContextMenuStrip)
                               ' The lists are filled through a hidden string (K18): the tab stops there before it
                               ' shows, so the test makes the list and puts the rows in.
                               Assert.Throws(Of NotSupportedException)(Sub() auftrag.tcAuftrag.SelectedTab = auftrag.TabKva)
                               ' Selecting the tab throws, so reading Handle creates the list's
                               ' window before rows are added and selected.
                               Assert.NotEqual(IntPtr.Zero, auftrag.lvPositionen.Handle)
                               auftrag.lvPositionen.Items.Add(kva.ToString())
                               ' With no row selected the delete does nothing: no message and no
                               ' exception.
                               Assert.Null(ClickOnHiddenTab(auftrag.PositionLöschenToolStripMenuItem))
                               Assert.Empty(Messages)
                               auftrag.lvPositionen.Items(0).Selected = True
                               Assert.Null(ClickOnHiddenTab(auftrag.PositionLöschenToolStripMenuItem))

                               auftrag = OpenOrder(main, "A-1002")
                               Assert.Same(auftrag.MenuREP, auftrag.lvPosisReparatur.ContextMenuStrip)
                               Assert.Throws(Of NotSupportedException)(Sub() auftrag.tcAuftrag.SelectedTab = auftrag.tpReparatur)
                               Assert.NotEqual(IntPtr.Zero, auftrag.lvPosisReparatur.Handle)
                               ' The repair list gets the same setup, with its row selected as it
                               ' is added.
                               auftrag.lvPosisReparatur.Items.Add(rep.ToString()).Selected = True
                               Assert.Null(ClickOnHiddenTab(auftrag.PositionLöschenToolStripMenuItem1))
                           End Sub)
        ' After the delete the list is loaded again, which stops at the hidden string.
        Assert.All(Messages, Sub(text) Assert.Equal("Fehler: The string table behind StringLookup is not part of the source.", text))
        ' Expects two messages, one per delete that ran; the DEL rows are gone and both KEEP rows
        ' remain.
        Assert.Equal(2, Messages.Count)
        Assert.Null(db.Execute("SELECT kBestellPos FROM tBestellpos WHERE cArtNr IN ('DEL-KVA', 'DEL-REP')"))
        Assert.Equal(2L, CLng(db.Execute("SELECT COUNT(*) FROM tBestellpos WHERE cArtNr IN ('KEEP-KVA', 'KEEP-REP')")))
    End Sub

    <Fact>
    Public Sub RepairStatusIsRecordedAsEntryOfTheChosenEmployee()
        WithMainWindow(db, Sub(main)
                               Dim auftrag = OpenOrder(main, "A-1002")
                               ' The employee chosen here must land in kBenutzer, and the status
                               ' text must be stored with the prefix Reparaturstatus: in front.
                               auftrag.cmbRepMitarbeiter.SelectedItem = "Jonas Keller"
                               auftrag.txtRepStatus.Text = "Akku verbaut, Test läuft"
                               Assert.Null(ClickOnHiddenTab(auftrag.cmdRepStatus))
                               Assert.Contains("Reparaturstatus: Akku verbaut, Test läuft", auftrag.lvEintraege2.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text))
                           End Sub)
        Assert.Equal("Jonas Keller", db.Execute("SELECT kBenutzer FROM Kommentar WHERE Kommentar = 'Reparaturstatus: Akku verbaut, Test läuft'"))
    End Sub
End Class
