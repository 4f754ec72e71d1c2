''' <summary>OrderWriter creates the ERP order in the stand-in for each ERP version and gives back its key.</summary>
Public Class OrderWriterTests
    Implements IClassFixture(Of KobraDatabase)

    Private ReadOnly db As KobraDatabase

    Public Sub New(db As KobraDatabase)
        Me.db = db
        ' OrderWriter takes its connection from Form1.DatenbankString, so the constructor points
        ' it at the fixture before any test runs.
        Form1.DatenbankString = db.ConnectionString
    End Sub

    ''' <summary>
    ''' A created order must give a positive key, and the tBestellung row with that key must carry
    ''' the order number that was passed.
    ''' </summary>
    Private Sub AssertCreated(key As Object, nummer As String)
        Assert.True(CInt(key) > 0)
        Assert.Equal(nummer, db.Execute("SELECT cBestellNr FROM tBestellung WHERE kBestellung = @p0", CInt(key)))
    End Sub

    ''' <summary>The shipping price 4.95 and the hold-back reason 3 that the order was given are stored.</summary>
    Private Sub AssertShippingAndHoldBack(nummer As String)
        ' Only the Ab12 and Ab15 calls pass 4.95D shipping and hold-back reason 3, so only they
        ' check these columns.
        Assert.Equal(4.95, CDbl(db.Execute("SELECT fVersandBruttoPreis FROM tBestellung WHERE cBestellNr = @p0", nummer)))
        Assert.Equal(3L, CLng(db.Execute("SELECT kRueckhalteGrund FROM tBestellung WHERE cBestellNr = @p0", nummer)))
    End Sub

    <Fact>
    Public Sub BestellungAnlegen()
        Dim nummer = "B-5001"
        ' The base version passes 0D shipping and has no hold-back argument, so only its key and
        ' number are checked.
        AssertCreated(New OrderWriter().spBestellungAnlegen(0, 0, 0, 0, 1001, nummer, "A", "", Date.Now, 0, 0, 0D, 0D, 0, "", "", "", "", "", "", 0, "", "EUR", 1D, 0, 1, 0, 0, 0, 0D, "", "", "", 0, 0, 0, 0, 0, "", "", "", "", "", 0D, 0, 0, "", 0, 0, 0D, 0, "", 0, 0, "", 0, 0), nummer)
    End Sub

    <Fact>
    Public Sub BestellungAnlegenAb12()
        Dim nummer = "B-5012"
        AssertCreated(New OrderWriter().spBestellungAnlegenAb12(0, 0, 0, 0, 1001, nummer, "A", "", Date.Now, 0, 0, 4.95D, 0D, 0, "", "", "", "", "", "", 0, "", "EUR", 1D, 0, 1, 0, 0, 0, 0D, "", "", "", 0, 0, 0, 0, 0, "", "", "", "", "", 0D, 0, 0, "", 0, 0, 0D, 0, "", 0, 0, "", 0, 3, 0, "", 0, ""), nummer)
        AssertShippingAndHoldBack(nummer)
    End Sub

    <Fact>
    Public Sub BestellungAnlegenAb15()
        Dim nummer = "B-5015"
        AssertCreated(New OrderWriter().spBestellungAnlegenAb15(0, 0, 0, 0, 1001, nummer, "A", "", Date.Now, 0, 0, 4.95D, 0D, 0, "", "", "", "", "", "", 0, "", "EUR", 1D, 0, 1, 0, 0, 0, 0D, "", "", "", 0, 0, 0, 0, 0, "", "", "", "", "", 0D, 0, 0, "", 0, 0, 0D, 0, "", 0, 0, "", 0, 3, 0, "", 0, "", "", "", "", "", "", 0, "", ""), nummer)
        AssertShippingAndHoldBack(nummer)
    End Sub

    <Fact>
    Public Sub EachVersionGivesItsConnectionBackWhetherItSucceedsOrFails()
        ' A pool of one connection: a call that kept its connection would leave the next one none.
        Dim einzeln = db.ConnectionString & ";Max Pool Size=1;Connect Timeout=3"
        Form1.DatenbankString = einzeln
        ' Run back to back on the one-connection pool, so a call that held on to its connection
        ' would make the next one wait out the three-second connect timeout.
        BestellungAnlegen() : BestellungAnlegenAb12() : BestellungAnlegenAb15() : BestellungAnlegen()
        ' A second string for the catalog "leer", which forms a pool of its own, also limited to
        ' one; every call must then fail with exactly SqlException, since Assert.Throws does not
        ' accept a derived or other type.
        Form1.DatenbankString = einzeln.Replace("Initial Catalog=erp", "Initial Catalog=leer")
        For Each anlegen In New Action() {AddressOf BestellungAnlegen, AddressOf BestellungAnlegenAb12, AddressOf BestellungAnlegenAb15, AddressOf BestellungAnlegen}
            Assert.Throws(Of SqlClient.SqlException)(anlegen)
        Next
    End Sub
End Class
