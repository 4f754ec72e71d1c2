''' <summary>OrderWriter creates the ERP order in the stand-in for each ERP version and gives back its key.</summary>
Public Class OrderWriterTests
    Implements IClassFixture(Of KobraDatabase)

    Private ReadOnly db As KobraDatabase

    Public Sub New(db As KobraDatabase)
        Me.db = db
        Form1.DatenbankString = db.ConnectionString
    End Sub

    Private Sub AssertCreated(key As Object, nummer As String)
        Assert.True(CInt(key) > 0)
        Assert.Equal(nummer, db.Execute("SELECT cBestellNr FROM tBestellung WHERE kBestellung = @p0", CInt(key)))
    End Sub

    <Fact>
    Public Sub BestellungAnlegen()
        Dim nummer = "B-5001"
        AssertCreated(New OrderWriter().spBestellungAnlegen(0, 0, 0, 0, 1001, nummer, "A", "", Date.Now, 0, 0, 0D, 0D, 0, "", "", "", "", "", "", 0, "", "EUR", 1D, 0, 1, 0, 0, 0, 0D, "", "", "", 0, 0, 0, 0, 0, "", "", "", "", "", 0D, 0, 0, "", 0, 0, 0D, 0, "", 0, 0, "", 0, 0), nummer)
    End Sub

    <Fact>
    Public Sub BestellungAnlegenAb12()
        Dim nummer = "B-5012"
        AssertCreated(New OrderWriter().spBestellungAnlegenAb12(0, 0, 0, 0, 1001, nummer, "A", "", Date.Now, 0, 0, 0D, 0D, 0, "", "", "", "", "", "", 0, "", "EUR", 1D, 0, 1, 0, 0, 0, 0D, "", "", "", 0, 0, 0, 0, 0, "", "", "", "", "", 0D, 0, 0, "", 0, 0, 0D, 0, "", 0, 0, "", 0, 0, 0, "", 0, ""), nummer)
    End Sub

    <Fact>
    Public Sub BestellungAnlegenAb15()
        Dim nummer = "B-5015"
        AssertCreated(New OrderWriter().spBestellungAnlegenAb15(0, 0, 0, 0, 1001, nummer, "A", "", Date.Now, 0, 0, 0D, 0D, 0, "", "", "", "", "", "", 0, "", "EUR", 1D, 0, 1, 0, 0, 0, 0D, "", "", "", 0, 0, 0, 0, 0, "", "", "", "", "", 0D, 0, 0, "", 0, 0, 0D, 0, "", 0, 0, "", 0, 0, 0, "", 0, "", "", "", "", "", "", 0, "", ""), nummer)
    End Sub
End Class
