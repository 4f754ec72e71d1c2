''' <summary>The order form's jobs on the sample data, from the main window as a user meets them.</summary>
Public Class OrderFormTests
    Implements IClassFixture(Of KobraDatabase)

    ''' <summary>
    ''' The one KobraDatabase that xUnit creates for this class and hands to each test's
    ''' constructor; all tests write into the same database, so rows a test inserts stay for the
    ''' ones after it unless it puts them back, as the Try/Finally blocks do.
    ''' </summary>
    Private ReadOnly db As KobraDatabase

    Public Sub New(db As KobraDatabase)
        Me.db = db
    End Sub

    ''' <summary>
    ''' NewOrder stores "1001" in Form1.fKundennummer before clicking the menu, so the new form
    ''' fills both the invoicing and the delivery company from that customer.
    ''' </summary>
    <Fact>
    Public Sub NewOrderOpensEmptyForThePresetCustomer()
        WithMainWindow(db, Sub(main)
                               Dim auftrag = NewOrder(main, "1001")
                               Assert.Equal("Fahrradhaus Wendt", auftrag.txtFirma.Text)
                               Assert.Equal("Fahrradhaus Wendt", auftrag.txtLSFirma.Text)
                               Assert.Equal("1001", auftrag.lblKundennummer.Text)
                               ' The four employee lists must each hold exactly these three names
                               ' in this order, so any list filled differently, or from a
                               ' different source, fails here.
                               For Each liste In {auftrag.cmbMitarbeiterAnnahme, auftrag.cmbKVAMitarbeiter, auftrag.cmbRepMitarbeiter, auftrag.cmbMitarbeiter}
                                   Assert.Equal({"Anna Berg", "Jonas Keller", "Mia Schulz"}, liste.Items.Cast(Of String)())
                               Next
                               Assert.Equal({"Reparatur", "Kostenvoranschlag", "Garantie"}, auftrag.cmbAuftragsart.Items.Cast(Of String)())
                               Assert.Equal("Netzteil", auftrag.chkZub1.Text)
                               Assert.False(auftrag.chkZub6.Visible)
                               ' A new order shows only the order tab; the repair, estimate,
                               ' status and files tabs must all be absent until an order is
                               ' opened.
                               Assert.Equal({auftrag.tpAuftrag}, auftrag.tcAuftrag.TabPages.Cast(Of TabPage)())
                               Assert.Equal("Neuer Auftrag", auftrag.lblStatus.Text)
                           End Sub)
    End Sub

    ''' <summary>
    ''' The folder is created under the fixture's file root before the window opens, because the
    ''' files list is checked as soon as OpenOrder returns, without any refresh.
    ''' </summary>
    <Fact>
    Public Sub OpenOrderShowsItsRowDeviceCustomerPositionsAddressesAndFiles()
        ' The expected place for the order's files: the file root, then the year and the month as
        ' separate folders, then the order number, giving Dateiablage/2026/12/A-1001.
        Dim ordner = Path.Combine(db.Dateiablage, "2026", "12", "A-1001")
        Directory.CreateDirectory(ordner)
        File.WriteAllText(Path.Combine(ordner, "Kaufbeleg.txt"), "Beleg")
        WithMainWindow(db, Sub(main)
                               Dim auftrag = OpenOrder(main, "A-1001")
                               Assert.Equal("A-1001", auftrag.lblAuftragsnummer.Text)
                               Assert.Equal("Display defekt", auftrag.txtFehler.Text)
                               Assert.Equal("Displayglas gesprungen", auftrag.txtZustand.Text)
                               Assert.True(auftrag.chkZub1.Checked)
                               Assert.Equal("Apple", auftrag.txtHersteller.Text)
                               Assert.Equal("F2LXK1001", auftrag.txtSN.Text)
                               Assert.Equal("1001", auftrag.lblKundennummer.Text)
                               Assert.Equal("REF-1001", auftrag.txtRefNr.Text)
                               Assert.Equal("Vor der Reparatur bitte Kostenvoranschlag erstellen.", auftrag.txtAnmerkung.Text)
                               Assert.Equal("Fahrradhaus Wendt", auftrag.txtFirma.Text)
                               ' The delivery company ends in "Lager" while the invoicing company
                               ' does not, so the delivery address is read from a row other than
                               ' the customer's own.
                               Assert.Equal("Fahrradhaus Wendt Lager", auftrag.txtLSFirma.Text)
                               Assert.Equal("Kostenvoranschlag", auftrag.lblStatus.Text)
                               Assert.Equal(Color.Yellow, auftrag.lblStatus.BackColor)
                               Assert.True(auftrag.cmdSpeichern.Enabled)
                               Assert.Equal({"Kaufbeleg.txt"}, auftrag.lvDateien.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
                           End Sub)
        ' Checked after WithMainWindow has returned, so it covers the whole load: not a single
        ' message box was opened and answered while the order loaded.
        Assert.Empty(Messages)
    End Sub

    ''' <summary>
    ''' Each row gives the order-type value stored in AuftragsID, the state the boxes and tabs must
    ''' show, and the positions table whose RefNr must appear; for example "2" gives order A-302
    ''' with positions key B-302, expects RefNr "EBR", the accepted box checked, release disabled
    ''' and the repair tab shown.
    ''' </summary>
    <Theory>
    <InlineData("0", "Reparatur", "EBR")>
    <InlineData("1", "KVA", "KVA")>
    <InlineData("2", "KVA angenommen", "EBR")>
    <InlineData("3", "KVA abgelehnt", "KVA")>
    <InlineData("4", "KVA abgelehnt", "KVA")>
    <InlineData("5", "KVA abgelehnt", "KVA")>
    <InlineData("6", "KVA abgelehnt", "KVA")>
    Public Sub EachRepairKindShowsItsTabsBoxesAndPositions(art As String, erwartet As String, positionen As String)
        ' The order number and the positions key differ (A-30x and B-30x), so the form has to
        ' follow the fifth column of AuftragsID to find the positions; each art value also gets
        ' rows of its own, so the seven cases never meet in the shared database.
        Dim nummer = "A-30" & art
        db.Execute("INSERT INTO AuftragsID VALUES (@p0, 501, 30, '2026-12-10 10:00:00', @p1, 1, 1, @p2, '', '', 'Test', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL)", nummer, "B-30" & art, art)
        ' Both positions tables get a row for the same key, told apart only by RefNr ('EBR' or
        ' 'KVA'), so txtRefNr shows which table the form took for this order type.
        db.Execute("INSERT INTO EBR_Auftrag_Positionen (AuftragsID, temp, RefNr, Lieferadresse, Lieferadresse2) VALUES (@p0, 'Auftrag', 'EBR', 2, 2)", "B-30" & art)
        db.Execute("INSERT INTO KVA_Positionen_final (AuftragsID, temp, RefNr, Lieferadresse, Lieferadresse2) VALUES (@p0, 'Auftrag', 'KVA', 2, 2)", "B-30" & art)
        WithMainWindow(db, Sub(main)
                               Dim auftrag = OpenOrder(main, nummer)
                               Dim seiten = auftrag.tcAuftrag.TabPages.Cast(Of TabPage)().ToList()
                               Assert.Equal(positionen, auftrag.txtRefNr.Text)
                               ' For every order type an opened order keeps the estimate box
                               ' disabled, so the kind of an existing order cannot be switched
                               ' from here.
                               Assert.False(auftrag.KvaCheckBox.Enabled)
                               ' The four expected states: plain repair hides the estimate tab; an
                               ' open estimate leaves release enabled and hides the repair tab; an
                               ' accepted estimate disables release and shows the repair tab; a
                               ' rejected one disables release and keeps the repair tab hidden.
                               Select Case erwartet
                                   Case "Reparatur"
                                       Assert.True(auftrag.chkReparatur.Checked)
                                       Assert.DoesNotContain(auftrag.TabKva, seiten)
                                       Assert.Contains(auftrag.tpReparatur, seiten)
                                   Case "KVA"
                                       Assert.True(auftrag.KvaCheckBox.Checked)
                                       Assert.True(auftrag.cmdFreigabe.Enabled)
                                       Assert.DoesNotContain(auftrag.tpReparatur, seiten)
                                   Case "KVA angenommen"
                                       Assert.True(auftrag.KvaOkCheckBox.Checked)
                                       Assert.False(auftrag.cmdFreigabe.Enabled)
                                       Assert.Contains(auftrag.tpReparatur, seiten)
                                   Case "KVA abgelehnt"
                                       Assert.True(auftrag.KvaNotOkCheckBox.Checked)
                                       Assert.False(auftrag.cmdFreigabe.Enabled)
                                       Assert.DoesNotContain(auftrag.tpReparatur, seiten)
                               End Select
                           End Sub)
    End Sub

    <Fact>
    Public Sub EmptyColumnsOfCustomerAndAccessoryRowsLoadWithoutAnError()
        ' Customer 1003 has NULL in several columns and empty strings in its last three, the case
        ' this test must load without an error.
        db.Execute("INSERT INTO kunde VALUES (1003, 'Werkstatt Nord', 'Firma', NULL, NULL, 'Hafenstr. 1', '20457', 'Hamburg', NULL, '', '', '')")
        ' An address row for 1003 whose name and country are NULL; the new order below takes its
        ' company from this row, not from the customer row.
        db.Execute("INSERT INTO adressen (kKundennummer, cFirma, cName, cLand) VALUES (1003, 'Werkstatt Nord Lager', NULL, NULL)")
        ' Contact 503 belongs to customer 1003, and order A-1004 names contact 503 in its second
        ' column, which is how the order reaches the customer.
        db.Execute("INSERT INTO Kundenkontakt VALUES (503, 1003)")
        ' Its positions name no address row, so the customer row itself is loaded.
        db.Execute("INSERT INTO AuftragsID VALUES ('A-1004', 503, 41, '2026-12-12 10:00:00', 'B-1004', 1, 1, '1', '', '', 'Test', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL)")
        db.Execute("INSERT INTO KVA_Positionen_final (AuftragsID, temp, Lieferadresse, Lieferadresse2) VALUES ('B-1004', 'Auftrag', 99, 99)")
        ' Removing the second accessory name from every row must hide chkZub2 while the other
        ' boxes keep their labels; the Finally puts 'Akku' back because later tests share the
        ' database.
        db.Execute("UPDATE Zusatzleistung SET cZubehoer2 = NULL")
        Try
            WithMainWindow(db, Sub(main)
                                   Dim auftrag = NewOrder(main, "1003")
                                   Assert.Equal("Werkstatt Nord Lager", auftrag.txtFirma.Text)
                                   Assert.Equal("1003", auftrag.lblKundennummer.Text)
                                   Assert.False(auftrag.chkZub2.Visible)
                                   Assert.Equal("Tasche", auftrag.chkZub3.Text)
                                   auftrag = OpenOrder(main, "A-1004")
                                   ' Opened in the same window right after the new order, the
                                   ' existing order must show the customer's own company rather
                                   ' than the address row's.
                                   Assert.Equal("Werkstatt Nord", auftrag.txtFirma.Text)
                                   Assert.Equal("1003", auftrag.lblKundennummer.Text)
                               End Sub)
        Finally
            db.Execute("UPDATE Zusatzleistung SET cZubehoer2 = 'Akku'")
        End Try
        ' No message box at all means none of the NULL columns led to an error dialog, in either
        ' the new or the opened order.
        Assert.Empty(Messages)
    End Sub

    ''' <summary>
    ''' A-1003 has the status Repariert in the sample data; such an order opens read-only, with
    ''' save, fault text and device choice disabled.
    ''' </summary>
    <Fact>
    Public Sub RepairedOrderIsLocked()
        WithMainWindow(db, Sub(main)
                               Dim auftrag = OpenOrder(main, "A-1003")
                               Assert.Equal("Repariert", auftrag.lblStatus.Text)
                               Assert.False(auftrag.cmdSpeichern.Enabled)
                               Assert.False(auftrag.txtFehler.Enabled)
                               Assert.False(auftrag.cmdGeraete.Enabled)
                           End Sub)
    End Sub

    <Fact>
    Public Sub WithoutAFileRootTheFilesTabGoes()
        ' With an empty file root the files tab is removed; the Finally restores the fixture's own
        ' folder, which the other tests' file checks rely on.
        db.Execute("UPDATE Pfad SET ServerPfad = '' WHERE id = 1")
        Try
            WithMainWindow(db, Sub(main)
                                   Dim auftrag = OpenOrder(main, "A-1002")
                                   Assert.DoesNotContain(auftrag.tpDateien, auftrag.tcAuftrag.TabPages.Cast(Of TabPage)())
                               End Sub)
        Finally
            db.Execute("UPDATE Pfad SET ServerPfad = @p0 WHERE id = 1", db.Dateiablage)
        End Try
    End Sub

    ''' <summary>
    ''' OnUiThread resets Answer to Yes, so the confirmation is answered Yes; the form is then
    ''' disposed, the main panel shows the search page and the stored order number is cleared.
    ''' </summary>
    <Fact>
    Public Sub CancelAsksResetsAndShowsTheSearchPage()
        WithMainWindow(db, Sub(main)
                               Dim auftrag = OpenOrder(main, "A-1002")
                               auftrag.cmdAbbruch.PerformClick()
                               Assert.True(auftrag.IsDisposed)
                               Assert.IsType(Of Suche)(Page(Of Form)(main))
                               Assert.Equal("", Form1.fAuftragsnummer)
                           End Sub)
        ' Checked after the window has closed: exactly one message box came up, the confirmation.
        Assert.Equal({"Wirklich abbrechen?"}, Messages)
    End Sub

    ''' <summary>
    ''' NewOrder with "" starts without a customer, so the device button must refuse first; the Ui
    ''' module's timer answers that box, which lets PerformClick return.
    ''' </summary>
    <Fact>
    Public Sub ChosenCustomerAndDeviceAreShown()
        WithMainWindow(db, Sub(main)
                               Dim auftrag = NewOrder(main, "")
                               auftrag.cmdGeraete.PerformClick()
                               Assert.Equal({"Bitte zuerst Kunden wählen"}, Messages)
                               ' WhenOpen's timer keeps running while Button1 waits on the modal
                               ' customer dialog; once the dialog is seen it picks customer 1002
                               ' and presses choose, which closes it and lets the click return.
                               WhenOpen(Of frmKundenWahl)(Sub(wahl)
                                                              ' Single throws if customer 1002 is listed zero
                                                              ' times or more than once.
                                                              wahl.lvKunden.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "1002").Selected = True
                                                              wahl.cmdWaehlen.PerformClick()
                                                          End Sub, AddressOf auftrag.Button1.PerformClick)
                               Assert.Equal("Vogel", auftrag.txtName.Text)
                               Assert.Equal("Düsseldorf", auftrag.txtOrt.Text)
                               ' The device dialog must list exactly one device, whose third
                               ' column reads ThinkPad T14; choosing it fills the manufacturer and
                               ' serial number.
                               WhenOpen(Of frmGeräte)(Sub(wahl)
                                                          Assert.Equal({"ThinkPad T14"}, wahl.lvGeraete.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(2).Text))
                                                          wahl.lvGeraete.Items(0).Selected = True
                                                          wahl.cmdWaehlen.PerformClick()
                                                      End Sub, AddressOf auftrag.cmdGeraete.PerformClick)
                               Assert.Equal("Lenovo", auftrag.txtHersteller.Text)
                               Assert.Equal("PF2X2001", auftrag.txtSN.Text)
                           End Sub)
    End Sub

    ''' <summary>
    ''' CatchMailto puts a script named "mailto:&lt;address&gt;" in a folder at the front of PATH,
    ''' and that script appends its own path to the notes file it returns.
    ''' </summary>
    <Fact>
    Public Sub MailLinkHandsTheAddressToTheDesktop()
        Dim notes = CatchMailto("lena.vogel@kunde.example")
        WithMainWindow(db, Sub(main)
                               Dim auftrag = OpenOrder(main, "A-1002")
                               ' A LinkLabel has no PerformClick, so Raise calls its protected
                               ' OnLinkClicked with the label's first link.
                               Raise(auftrag.lblEmailSenden, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(auftrag.lblEmailSenden.Links(0)))
                           End Sub)
        ' The script runs in its own process, so the test waits half a second before reading the
        ' notes; if it has not run by then, ReadAllText throws because the notes file was deleted
        ' beforehand.
        Threading.Thread.Sleep(500)
        ' EndsWith because $0 holds the script's full path: the folder first, then "mailto:" and
        ' the address.
        Assert.EndsWith("mailto:lena.vogel@kunde.example", File.ReadAllText(notes).Trim())
    End Sub

    ''' <summary>
    ''' Choosing an order type writes that type's default text into the remark field; Garantie must
    ''' give the receipt note.
    ''' </summary>
    <Fact>
    Public Sub OrderTypeFillsItsDefaultRemark()
        WithMainWindow(db, Sub(main)
                               Dim auftrag = NewOrder(main, "1002")
                               auftrag.cmbAuftragsart.SelectedItem = "Garantie"
                               Assert.Equal("Garantiefall, Kaufbeleg liegt bei.", auftrag.txtAnmerkung.Text)
                           End Sub)
    End Sub

    ''' <summary>
    ''' Selecting the status tab loads the order's entries; both sides are sorted so that the order
    ''' in which the two entries are loaded does not matter.
    ''' </summary>
    <Fact>
    Public Sub StatusTabListsTheEntriesAndSelectsTheStatus()
        WithMainWindow(db, Sub(main)
                               Dim auftrag = OpenOrder(main, "A-1002")
                               auftrag.tcAuftrag.SelectedTab = auftrag.tpStatus
                               Assert.Equal({"Gerät angenommen, Akku bestellt.", "Akku eingetroffen."}.OrderBy(Function(t) t),
                                            auftrag.lvEintraege2.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text).OrderBy(Function(t) t))
                               ' Column 1 holds the entry text and column 2 its author; at least
                               ' one entry must be by Jonas Keller.
                               Assert.Contains("Jonas Keller", auftrag.lvEintraege2.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(2).Text))
                               Assert.Equal("In Reparatur", auftrag.cmbStatus.SelectedItem)
                           End Sub)
    End Sub

    ''' <summary>
    ''' An empty text must store nothing; after a real entry the list holds exactly one item, which
    ''' also shows that the empty attempt added no row.
    ''' </summary>
    <Fact>
    Public Sub EntryIsStoredWithEmployeeAndTimeAndAnEmptyOneIsNot()
        WithMainWindow(db, Sub(main)
                               Dim auftrag = OpenOrder(main, "A-1001")
                               auftrag.tcAuftrag.SelectedTab = auftrag.tpStatus
                               auftrag.cmbMitarbeiter.SelectedItem = "Mia Schulz"
                               auftrag.txtEintrag.Text = ""
                               auftrag.cmdEintrag.PerformClick()
                               Assert.Empty(auftrag.lvEintraege2.Items)
                               auftrag.txtEintrag.Text = "Kunde angerufen"
                               auftrag.cmdEintrag.PerformClick()
                               Assert.Equal("Kunde angerufen", auftrag.lvEintraege2.Items.Cast(Of ListViewItem)().Single().SubItems(1).Text)
                               Assert.Equal("", auftrag.txtEintrag.Text)
                           End Sub)
        ' Read back after the window has closed: kBenutzer holds the name chosen in
        ' cmbMitarbeiter, and since the list was empty before, this is the only comment for
        ' A-1001.
        Assert.Equal("Mia Schulz", db.Execute("SELECT kBenutzer FROM Kommentar WHERE cAuftragsNummer = 'A-1001'"))
        ' Only the date part is compared, because the stored time differs from the moment of this
        ' check.
        Assert.Equal(Date.Today, CDate(db.Execute("SELECT dErstellt FROM Kommentar WHERE cAuftragsNummer = 'A-1001'")).Date)
    End Sub

    ''' <summary>
    ''' A CheckBox has no PerformClick, so OnClick is raised instead; it toggles the box and runs
    ''' the form's click handlers, which must keep repair and estimate, and accepted and rejected,
    ''' from being checked together.
    ''' </summary>
    <Fact>
    Public Sub EstimateAndRepairBoxesExcludeEachOther()
        WithMainWindow(db, Sub(main)
                               Dim auftrag = NewOrder(main, "1001")
                               Raise(auftrag.chkReparatur, "OnClick", EventArgs.Empty)
                               Assert.True(auftrag.chkReparatur.Checked)
                               Assert.False(auftrag.KvaCheckBox.Checked)
                               Raise(auftrag.KvaCheckBox, "OnClick", EventArgs.Empty)
                               Assert.False(auftrag.chkReparatur.Checked)
                               Raise(auftrag.KvaOkCheckBox, "OnClick", EventArgs.Empty)
                               Raise(auftrag.KvaNotOkCheckBox, "OnClick", EventArgs.Empty)
                               Assert.True(auftrag.KvaNotOkCheckBox.Checked)
                               Assert.False(auftrag.KvaOkCheckBox.Checked)
                           End Sub)
    End Sub
End Class
