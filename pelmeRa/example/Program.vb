''' <summary>
''' Creates an order with spBestellungAnlegen and reads its number back with dbAbfrageEinfach. The
''' connection string is the first argument.
''' </summary>
Module Program
    Sub Main(args As String())
        Dim db = args(0)
        Dim key = pelmeRa.OrderProcedures.spBestellungAnlegen(db, 0, 0, 0, 0, 7, "AU-2026-001", "A", "Display tauschen", Date.Now, 0, 0, 0D, 0D, 0, "", "", "", "", "", "", 0, "", "EUR", 1D, 0, 1, 0, 0, 0, 0D, "", "", "", 0, 0, 0, 0, 0, "", "", "", "kobra", "", 0D, 0, 0, "", 0, 0, 0D, 0, "", 0, 0, "", 0)
        Console.WriteLine("new order key: " & key)
        Console.WriteLine("order number:  " & pelmeRa.Basis.dbAbfrageEinfach(db, "SELECT cBestellNr FROM tBestellung WHERE kBestellung = " & CInt(key)))
    End Sub
End Module
