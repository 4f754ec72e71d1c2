''' <summary>The repair release of an estimate (cmdFreigabe), on orders of the test's own.</summary>
Public Class OrderReleaseTests
    Implements IClassFixture(Of KobraDatabase)

    ''' <summary>
    ''' The one KobraDatabase xUnit shares with every test of this class, so each test works on
    ''' order numbers of its own.
    ''' </summary>
    Private ReadOnly db As KobraDatabase

    Public Sub New(db As KobraDatabase)
        Me.db = db
    End Sub

    ''' <summary>
    ''' Builds an open estimate: the order number is also its positions key, its type is '1' (shown
    ''' as an estimate), it has one estimate-positions row, an Auftrag row with status 1 and no
    ''' technician, and FMS users; then it opens the order and sets the estimate employee.
    ''' </summary>
    Private Function NewEstimate(main As Form1, nummer As String) As frmAuftrag
        db.Execute("INSERT INTO AuftragsID VALUES (@p0, 501, 40, '2026-12-12 10:00:00', @p0, 1, 1, '1', '', '', 'Test', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL)", nummer)
        db.Execute("INSERT INTO KVA_Positionen_final (AuftragsID, temp, Lieferadresse, Lieferadresse2) VALUES (@p0, 'Auftrag', 2, 2)", nummer)
        db.Execute("INSERT INTO Auftrag (cAuftragsNr, kAuftragStatus, cTechniker) VALUES (@p0, 1, '')", nummer)
        ' Its users, and after them those of another order.
        db.Execute("INSERT INTO JTLWebAPI.dbo.FMS_Auftrag (cAuftragsNr, kbenutzer_teko, kbenutzer_repko) VALUES (@p0, 'Anna Berg', 'Jonas Keller'), ('A-2999', 'Mia Schulz', 'Mia Schulz')", nummer)
        ' Opened through the search page, so the freshly inserted row must already be listed
        ' there.
        Dim auftrag = OpenOrder(main, nummer)
        ' Entering the estimate tab loads its parts, which stops at a hidden string (K18).
        Assert.Throws(Of NotSupportedException)(Sub() auftrag.tcAuftrag.SelectedTab = auftrag.TabKva)
        ' Mia Schulz, chosen here as estimate employee, is the author the reject test expects on
        ' its comment.
        auftrag.cmbKVAMitarbeiter.SelectedItem = "Mia Schulz"
        Return auftrag
    End Function

    ''' <summary>
    ''' Accepting makes the repair user (kbenutzer_repko, Jonas Keller) the technician under his
    ''' login, after the login question, which is answered Yes by default.
    ''' </summary>
    <Fact>
    Public Sub AcceptSetsStatusTwoAndMakesTheRepairUserTheTechnician()
        WithMainWindow(db, Sub(main)
                               Dim auftrag = NewEstimate(main, "A-2001")
                               Raise(auftrag.KvaOkCheckBox, "OnClick", EventArgs.Empty)
                               auftrag.txtKVAInfo.Text = "passt"
                               ' Its save of the ERP order (SaveOrder) stops at a hidden string.
                               Dim halt = Assert.Throws(Of Reflection.TargetInvocationException)(Sub() Raise(auftrag.cmdFreigabe, "OnClick", EventArgs.Empty))
                               Assert.IsType(Of NotSupportedException)(halt.InnerException)
                               ' The authorization entry is added to the list before the ERP save
                               ' throws, so it shows even though the release stops there.
                               Assert.Contains("Kunde autorisiert:" & vbCrLf & "Jonas Keller", auftrag.lvEintraege2.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text))
                           End Sub)
        Assert.Equal({"Soll sich dieser Benutzer einloggen können? Jonas Keller"}, Messages)
        ' Status 2 and the technician were also written before the throw, so they persist in
        ' Auftrag.
        Assert.Equal(2L, CLng(db.Execute("SELECT kAuftragStatus FROM Auftrag WHERE cAuftragsNr = 'A-2001'")))
        Assert.Equal("jkeller", db.Execute("SELECT cTechniker FROM Auftrag WHERE cAuftragsNr = 'A-2001'"))
    End Sub

    ''' <summary>
    ''' Rejecting needs no ERP save: the estimate user (kbenutzer_teko, Anna Berg) becomes
    ''' technician, the status becomes 3, and the reason is stored as a comment.
    ''' </summary>
    <Fact>
    Public Sub RejectSetsStatusThreeOffersTheEstimateUserAndNotesTheReason()
        WithMainWindow(db, Sub(main)
                               Dim auftrag = NewEstimate(main, "A-2002")
                               Raise(auftrag.KvaNotOkCheckBox, "OnClick", EventArgs.Empty)
                               auftrag.txtKVAInfo.Text = "zu teuer"
                               Raise(auftrag.cmdFreigabe, "OnClick", EventArgs.Empty)
                           End Sub)
        Assert.Equal({"Soll sich dieser Benutzer einloggen können? Anna Berg"}, Messages)
        Assert.Equal(3L, CLng(db.Execute("SELECT kAuftragStatus FROM Auftrag WHERE cAuftragsNr = 'A-2002'")))
        Assert.Equal("aberg", db.Execute("SELECT cTechniker FROM Auftrag WHERE cAuftragsNr = 'A-2002'"))
        ' The comment joins a fixed prefix, "via FMS: " and the text of txtKVAInfo, and is written
        ' under the estimate employee chosen in NewEstimate.
        Assert.Equal("Mia Schulz", db.Execute("SELECT kBenutzer FROM Kommentar WHERE Kommentar = 'Kostenvoranschlag abgelehnt: via FMS: zu teuer' AND cAuftragsNummer = 'A-2002'"))
    End Sub
End Class
