' Sends one address record to the database by packing the caller's values into a single-row
' DataTable and passing it to a stored procedure as a table-valued parameter. The function first
' defines the table's columns in a fixed order. It then fills one row from its arguments plus two
' values it sets itself. Next it opens a connection from the given connection string, executes the
' procedure and returns the procedure's integer return value. Failures while talking to the
' database are written to the console and turn into a result of 0, while failures during table
' construction reach the caller.
Imports System.Data.SqlClient

Partial Public Class OrderProcedures


    ''' <summary>
    ''' Returns a boxed Integer: either the return value of jnspAdresseInsert or 0 if the database
    ''' call throws. dbString must be a SqlClient connection string. Every other argument becomes
    ''' exactly one column of the row, and the row also carries dLetzteAenderung and dErstellt,
    ''' which no argument feeds.
    ''' </summary>
    Public Shared Function spAdresseInsert(dbString As String, InternalId As Integer, kInetKunde As Integer, kKundenKategorie As Integer, cKundenNr As String, cFirma As String, cAnrede As String,
                                    cTitel As String, cVorname As String, cName As String, cStrasse As String, cPLZ As String, cOrt As String, cLand As String, cTel As String,
                                    cFax As String, cEMail As String, cMobil As String, fRabatt As Decimal, cUSTID As String, cNewsletter As String, cZusatz As String, cEbayName As String, kBuyer As Integer,
                                    cAdressZusatz As String, cGeburtstag As String, cWWW As String, cSperre As String, cPostID As String, kKundenGruppe As Integer, nDrittland As Integer, nZahlungsziel As Integer,
                                    kSprache As Integer, cISO As String, cBundesland As String, cHerkunft As String, cHRNr As String, kZahlungsart As Integer, nDebitorennr As Integer, cSteuerNr As String,
                                    nKreditlimit As Integer, kKundenDrucktext As Integer, nMahnstopp As Integer, nMahnrhythmus As Integer, kFirma As Integer, fProvision As Decimal, nVertreter As Integer, fSkonto As Decimal, nSkontoInTagen As Integer) As Object


        ' The columns are added in the order the server-side table type must list them, because
        ' SqlClient maps DataTable columns to table-valued parameter columns by position, not by
        ' name. Inserting, removing or reordering a column here shifts every later value into a
        ' different server column or makes the call fail, so any change must follow the table type
        ' exactly.
        Dim dt As New DataTable

        ' A single DataColumn variable is reused: each block assigns a fresh New DataColumn before
        ' configuring it, so a column already added to dt is never touched again.
        Dim dc As DataColumn
        dc = New DataColumn
        dc.DataType = Type.GetType("System.Int32")
        dc.ColumnName = "InternalId"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.Int32")
        dc.ColumnName = "kInetKunde"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.Int32")
        dc.ColumnName = "kKundenKategorie"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "cKundenNr"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "cFirma"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "cAnrede"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "cTitel"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "cVorname"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "cName"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "cStrasse"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "cPLZ"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "cOrt"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "cLand"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "cTel"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "cFax"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "cEMail"
        dt.Columns.Add(dc)

        dc = New DataColumn
        ' This is the first column that takes no argument; it is filled with today's date when the
        ' row is built.
        dc.DataType = Type.GetType("System.DateTime")
        dc.ColumnName = "dLetzteAenderung"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "cMobil"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.Decimal")
        dc.ColumnName = "fRabatt"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "cUSTID"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "cNewsletter"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "cZusatz"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "cEbayName"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.Int32")
        dc.ColumnName = "kBuyer"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "cAdressZusatz"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "cGeburtstag"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "cWWW"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "cSperre"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "cPostID"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.Int32")
        dc.ColumnName = "kKundenGruppe"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.Int32")
        dc.ColumnName = "nDrittland"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.Int32")
        dc.ColumnName = "nZahlungsziel"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.Int32")
        dc.ColumnName = "kSprache"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "cISO"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "cBundesland"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "cHerkunft"
        dt.Columns.Add(dc)

        ' Unlike dLetzteAenderung, dErstellt is declared as a String column, and it is given a
        ' fixed text further down instead of a date or a caller value.
        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "dErstellt"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "cHRNr"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.Int32")
        dc.ColumnName = "kZahlungsart"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.Int32")
        dc.ColumnName = "nDebitorennr"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "cSteuerNr"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.Int32")
        dc.ColumnName = "nKreditlimit"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.Int32")
        dc.ColumnName = "kKundenDrucktext"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.Int32")
        dc.ColumnName = "nMahnstopp"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.Int32")
        dc.ColumnName = "nMahnrhythmus"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.Int32")
        dc.ColumnName = "kFirma"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.Decimal")
        dc.ColumnName = "fProvision"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.Int32")
        dc.ColumnName = "nVertreter"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.Decimal")
        dc.ColumnName = "fSkonto"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.Int32")
        dc.ColumnName = "nSkontoInTagen"
        dt.Columns.Add(dc)

        Dim r As DataRow
        ' NewRow gives a row with the schema above that is not yet in the table; it only becomes
        ' part of dt at Rows.Add below. Integer and Decimal arguments can never be Nothing, so
        ' those columns always receive a concrete value, 0 when the caller passes the default.
        r = dt.NewRow
        r("InternalId") = InternalId
        r("kInetKunde") = kInetKunde
        r("kKundenKategorie") = kKundenKategorie
        r("cKundenNr") = cKundenNr
        r("cFirma") = cFirma
        r("cAnrede") = cAnrede
        r("cTitel") = cTitel
        r("cVorname") = cVorname
        r("cName") = cName
        r("cStrasse") = cStrasse
        r("cPLZ") = cPLZ
        r("cOrt") = cOrt
        r("cLand") = cLand
        r("cTel") = cTel
        r("cFax") = cFax
        r("cEMail") = cEMail
        ' Date.Today is the current local date with its time part set to midnight, so two inserts
        ' on the same day carry the identical value.
        r("dLetzteAenderung") = Date.Today
        r("cMobil") = cMobil
        r("fRabatt") = fRabatt
        r("cUSTID") = cUSTID
        r("cNewsletter") = cNewsletter
        r("cZusatz") = cZusatz
        r("cEbayName") = cEbayName
        r("kBuyer") = kBuyer
        r("cAdressZusatz") = cAdressZusatz
        r("cGeburtstag") = cGeburtstag
        r("cWWW") = cWWW
        r("cSperre") = cSperre
        r("cPostID") = cPostID
        r("kKundenGruppe") = kKundenGruppe
        r("nDrittland") = nDrittland
        r("nZahlungsziel") = nZahlungsziel
        r("kSprache") = kSprache
        r("cISO") = cISO
        r("cBundesland") = cBundesland
        r("cHerkunft") = cHerkunft
        ' This constant text is stored for every insert, and no parameter of this function can
        ' change it.
        r("dErstellt") = "unbegrenzt"
        r("cHRNr") = cHRNr
        r("kZahlungsart") = kZahlungsart
        r("nDebitorennr") = nDebitorennr
        r("cSteuerNr") = cSteuerNr
        r("nKreditlimit") = nKreditlimit
        r("kKundenDrucktext") = kKundenDrucktext
        r("nMahnstopp") = nMahnstopp
        r("nMahnrhythmus") = nMahnrhythmus
        r("kFirma") = kFirma
        r("fProvision") = fProvision
        r("nVertreter") = nVertreter
        r("fSkonto") = fSkonto
        r("nSkontoInTagen") = nSkontoInTagen

        ' Everything up to here runs outside the Try block, so any exception raised while building
        ' the table propagates to the caller instead of yielding 0.
        dt.Rows.Add(r)
        ' Stays 0 unless the procedure runs and its return value is read; this initial value is
        ' what the Catch path finally returns.
        Dim result As Integer = 0
        Try

            ' The Using block disposes the connection on every exit path, including the Return
            ' inside it and an exception thrown by Open or ExecuteNonQuery.
            Using sqlConnection As New SqlConnection(dbString)
                Dim command As SqlCommand

                command = sqlConnection.CreateCommand
                command.CommandType = CommandType.StoredProcedure

                command.CommandText = "jnspAdresseInsert"

                ' AddWithValue infers SqlDbType.Structured from the DataTable, so the whole table,
                ' here one row, travels as a single table-valued parameter named @adresse; the
                ' procedure must declare a parameter of that name.
                command.Parameters.AddWithValue("@adresse", dt)

                ' A ReturnValue parameter receives the integer from the procedure's RETURN
                ' statement; the name "ret" is only used locally to read the value back and is not
                ' sent as a procedure argument.
                command.Parameters.Add("ret", SqlDbType.Int).Direction = ParameterDirection.ReturnValue

                sqlConnection.Open()
                ' ExecuteNonQuery is used because only the return value is needed; any result set
                ' the procedure produces is discarded.
                command.ExecuteNonQuery()

                ' The return value is filled in only after execution has finished, which is why it
                ' is read after ExecuteNonQuery and not before.
                result = CInt(command.Parameters("ret").Value)

                Console.WriteLine("spAdresseInsert called...")
                sqlConnection.Close()

                ' Successful calls leave the function here, so the final Return below is reached
                ' only after an exception.
                Return result
            End Using

        Catch ex As Exception
            ' Any exception from the Try block, whether from the connection, the SQL execution or
            ' the conversion of the return value, is printed to the console and swallowed.
            Console.WriteLine(ex.ToString)
        End Try

        ' Reached only from the Catch path, so it returns the initial 0, or the already read
        ' return value if the exception came after it was assigned.
        Return result

    End Function


End Class
