' Creates one order record by calling a SQL Server stored procedure and hands back the integer
' value that procedure writes to its output parameter. The single method builds a SqlCommand on a
' fresh SqlConnection and registers every parameter with its SQL type. It then fills the
' parameters from the arguments or from fixed values, marks one as output, opens the connection,
' executes and closes it again. The steps must run in this order: a parameter has to be added
' before its Value or Direction can be set through the name indexer, and the command is complete
' before the connection opens. Calls share no state, because each call creates and owns its own
' connection and command.
Partial Public Class OrderProcedures

    ''' <summary>
    ''' Each argument is passed by position into a long list, so a caller that swaps two arguments
    ''' of the same type gets no compiler error and silently stores wrong data. Several procedure
    ''' parameters get fixed values or NULL rather than an argument, as set below. Exceptions from
    ''' opening or executing the command are not caught here and reach the caller unchanged.
    ''' </summary>
    Public Shared Function spBestellungAnlegenAb12(ByVal dbString As String, ByVal kRechnung As Integer, ByVal kBenutzer As Integer, ByVal kAdresse As Integer, ByVal kText As Integer,
                                                ByVal kKunde As Integer, ByVal cBestellNr As String, ByVal cTyp As String, ByVal cAnmerkung As String, ByVal dErstellt As Date,
                                                ByVal nZahlungsziel As Integer, ByVal kVersandArt As Integer, ByVal fVersandBruttoPreis As Decimal,
                                                ByVal fRabatt As Decimal, ByVal kInetBestellung As Integer, ByVal cVersandInfo As String, ByVal dVersandt As String, _
                                                ByVal cIdentCode As String, ByVal cBeschreibung As String, ByVal cInet As String, _
                                                ByVal dLieferdatum As String, ByVal kBestellHinweis As Integer, ByVal cErloeskonto As String, ByVal cWaehrung As String, _
                                                ByVal fFaktor As Decimal, ByVal kShop As Integer, ByVal kFirma As Integer, ByVal kLogistik As Integer, _
                                                ByVal nPlatform As Integer, ByVal kSprache As Integer, ByVal fGutschein As Decimal, ByVal dGedruckt As String, _
                                                ByVal dMailVersandt As String, ByVal cInetBestellnr As String, ByVal kZahlungsArt As Integer, _
                                                ByVal kLieferAdresse As Integer, ByVal kRechnungsAdresse As Integer, ByVal nIGL As Integer, _
                                                ByVal nUSTFrei As Integer, ByVal cStatus As String, ByVal dVersandMail As String, _
                                                ByVal dZahlungsMail As String, ByVal cUserName As String, ByVal cVerwendungszweck As String, _
                                                ByVal fSkonto As Decimal, ByVal kColor As Integer, ByVal nStorno As Integer, ByVal cModulID As String, _
                                                ByVal nZahlungsTyp As Integer, ByVal nHatUpload As Integer, ByVal fZusatzGewicht As Decimal, _
                                                ByVal nKomplettAusgeliefert As Integer, ByVal dBezahlt As String, ByVal kSplitBestellung As Integer, _
        ByVal nGesperrt As Integer, ByVal cPUIZahlungsdaten As String, ByVal nPrio As Integer, ByVal kRueckhalteGrund As Integer, ByVal cJfoid As String, ByVal kFulfillmentLieferant As Integer, ByVal cKundenauftragsnummer As String) As Object

        'Verbindung zur Datenbank
        Dim connection As Common.DbConnection = New SqlClient.SqlConnection
        ' Assigning the string only parses it, and the server is not contacted until Open further
        ' down. A malformed string therefore fails on this line, while a wrong server name or
        ' login fails only at Open.
        connection.ConnectionString = dbString

        'Eine Befehlsinstanz anlegen und SQL-Prozedur als Befehl zuweisen
        Dim command As Common.DbCommand = New SqlClient.SqlCommand
        ' With StoredProcedure, SqlClient treats CommandText as a procedure name and sends the
        ' parameters by name. The order of the Add calls does not need to match the procedure's
        ' declaration order, but every name must match one that the procedure declares, or the
        ' server rejects the call at execution.
        command.CommandType = CommandType.StoredProcedure
        ' The procedure name comes from spcrypt at run time, the same helper that yields every
        ' parameter name below. If the resulting name does not exist on the server, the error
        ' appears at ExecuteNonQuery, not on this line.
        command.CommandText = spcrypt("QzEyNDV5MjIxMWg4MTQ3MzM4NTsxMw==") ' CommandText :: Name der SQL-Prozedure übergeben.

        'Die Instanz mit der Datenbank verknüpfen
        command.Connection = connection

        ' Parameter anlegen (Name, Typ, Size) und befüllen (Value)
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("RWdCQURERmwzMjg3cmdzcyE="), SqlDbType.Int))
        ' Each parameter is registered with its SQL type before any value is set. The spcrypt
        ' argument used here must be repeated exactly in the matching Value and Direction lines
        ' below, because the string indexer looks the parameter up by the resulting name and
        ' throws when no registered parameter has it.
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("RkpVdGd4bkQzMjg3MzEzOTg="), SqlDbType.Int))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("VmFqVVpuSUUzMjgwMTE5MjE="), SqlDbType.Int))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("TkRFV21aaGE3NTE0MTUwNzU="), SqlDbType.Int))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("cWVwaVFuVXMxNTY2MDIxNjE="), SqlDbType.Int))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("eWJOSXpjTVQxNTYzMDE2MjE="), SqlDbType.Int))
        ' Size caps how many characters are sent, so a cBestellNr longer than 40 characters
        ' reaches the server shortened instead of being rejected.
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("dGNvTGxzREEyMTE2MjU4NzE="), SqlDbType.VarChar, 40))
        ' A Char parameter of size 1 carries a single character. A longer cTyp is cut to its first
        ' character, and SQL Server pads an empty string to one space.
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("eHNISW5tVG0yMTE3OTEwODc="), SqlDbType.Char, 1))
        ' At 4500 characters, this is the widest fixed string size in the list, and it holds
        ' cAnmerkung.
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("blRyQVRWa24yMTE4Nzg3NzI="), SqlDbType.VarChar, 4500))
        ' SQL DateTime only accepts dates from the year 1753 onward. An unset Date (Date.MinValue,
        ' year 1) passed as dErstellt therefore makes the call fail at execution with an
        ' out-of-range error.
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("dWF3WFN0bUQyMTU0MjI0MzE="), SqlDbType.DateTime))
        ' TinyInt holds 0 to 255. Integer arguments bound to TinyInt parameters, such as
        ' nZahlungsziel, nPlatform, nIGL, nUSTFrei, nStorno, nKomplettAusgeliefert and nPrio, must
        ' stay inside that range. A value such as 300 or -1 cannot be converted when the command
        ' runs.
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("dWpzREFNWmkyNDQ5OTcxMDE="), SqlDbType.TinyInt))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("SnFvYkJraUI2OTM0MTU5ODE="), SqlDbType.Int))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("cU5KbE5zZGw2NTYxMjYzMTc="), SqlDbType.Decimal, 28, 15))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("SW9vWFJMYk0xMDkxNjgwMjU="), SqlDbType.Decimal, 28, 15))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("Y1lOcXdiVUY3NDIyNzI2ODc="), SqlDbType.Int))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("VHN0YklBZWw4MzE5NzgzOTE="), SqlDbType.VarChar, 255))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("VmlLVXpjWXg3NjU1MTYwNzY="), SqlDbType.DateTime))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("YnpySldrYXc4NTM4ODc3NjY="), SqlDbType.VarChar, 255))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("Z2xPS0dzYjEwMjU5MTU3NzE="), SqlDbType.Char, 1))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("aWNPVkpDenExMTU1Nzg3ODU="), SqlDbType.Char, 1))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("a2hiSlNjSlUxMTk1MzAyMDg="), SqlDbType.DateTime))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("Y0R3Yk5obkwyOTg0MTExNTc="), SqlDbType.Int))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("R0hUZ3FDalM0ODk0NTQ0NTk="), SqlDbType.VarChar, 64))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("Qm5qd3J0S2U2MTc4NTk3ODY="), SqlDbType.VarChar, 20))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("cHdTQVBSakQxMDA1OTU1OTM="), SqlDbType.Decimal, 28, 15))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("QkJCU0lqalcyMjE5NTI1MzU="), SqlDbType.Int))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("ZXNvQWVPak8yNjIwNDY3MzI="), SqlDbType.Int))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("UVNSQ0VMQnMyOTY5NTQ5OTU="), SqlDbType.Int))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("ZWhRWHdFT2o5MjUyMDI5NzY="), SqlDbType.TinyInt))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("WEtaZnRhbnE3OTU3MDYzNw=="), SqlDbType.Int))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("VlpnUENZakQxMjgwMDYyNTA="), SqlDbType.Decimal, 28, 15))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("RE1vT3VNY3UyODMzMjU2OTE="), SqlDbType.DateTime))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("dVpCTkVFcE4yMTU3NDk0MzE="), SqlDbType.DateTime))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("ZFJYakFLVHc2MjkyOTIxMjI="), SqlDbType.VarChar, 50))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("TWZUWURselI0ODM2OTAyODU="), SqlDbType.Int))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("S05oaXZDT2w2NTA2OTIyOTc="), SqlDbType.Int))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("QW11QmFmR1IzNTIwOTcyNzY="), SqlDbType.Int))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("RkhoVENlUmwzNDIxODY1OTY="), SqlDbType.TinyInt))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("VG9IVWRrempDMzk4ODI5NzQ4"), SqlDbType.TinyInt))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("eUxuVWJvSlQ0MDI1NjA3OTA="), SqlDbType.VarChar, 255))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("bXpldmpvd0g4MjExMzU0ODE="), SqlDbType.DateTime))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("VWNYaHllUmYxMzgwMzI1ODU="), SqlDbType.DateTime))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("U0N6TWpRZVE4NzMxNjYzOTU="), SqlDbType.VarChar, 255))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("R2pSWERIYlAyNTU0ODI5Nzk="), SqlDbType.VarChar, 255))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("SVpKbHVUaUcxMzYxOTQ2OTE="), SqlDbType.Decimal, 28, 15))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("VnpQS1dWVXcxMzQzMzkzNjg="), SqlDbType.Int))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("bXdLY1F2aXcxNDkwMjYwNDU="), SqlDbType.TinyInt))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("SFJCYWN3bngyNDY4MzEzMzY="), SqlDbType.VarChar, 255))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("Qndrb3FySE0xNDkzNzg0MzA="), SqlDbType.Int))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("YkdVVlFSWkUzMzc0NDgyOTA="), SqlDbType.Int))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("VmRjbkpHTlk0MDg3OTEzNjg="), SqlDbType.Decimal, 28, 15))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("TFJ2alRYeUwzNTIyMzA3ODg="), SqlDbType.TinyInt))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("RmtraEtQT3ozMDM3NzU5NzM="), SqlDbType.DateTime))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("d1NRUEJyY00zMDk2MzE2MzM="), SqlDbType.Int))
        ' This VarChar has no size, so SqlClient takes the length from the assigned string at
        ' execution time. A very long cPUIZahlungsdaten is sent in full, not cut.
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("cHpqZEZOQ3Q0MDI4ODY1NzI="), SqlDbType.VarChar))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("cXZEbk9Sb0Q0MTE5ODEyMDQ="), SqlDbType.TinyInt))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("a2JaR2pCb3U0MjU5Mjk3NzM="), SqlDbType.VarChar))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("cWhtZ1pldUE0Mzk4MDUyMzI="), SqlDbType.VarChar))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("aVJxeFhRS3k0MzgyNjE5NjQ="), SqlDbType.Int))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("d1d5dEhtZWk0MTU0MjA0OTk="), SqlDbType.TinyInt))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("ZWpUalJRbUw1MDI0MDA5OTU="), SqlDbType.VarChar))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("a1JobnFzdlY0ODQ1MTI4MDE="), SqlDbType.Int))
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("WndnZ2dtTGM0OTk1NjkzODU="), SqlDbType.VarChar))
        ' This parameter is a SQL bit, and the integer 0 assigned to it further down arrives as
        ' false.
        command.Parameters.Add(New SqlClient.SqlParameter(spcrypt("ZVVzRFpSelU0ODA2ODAwODU="), SqlDbType.Bit))

        ' Values are assigned only after every parameter exists, since the indexer cannot find a
        ' name that has not been added. The output parameter registered first gets no value here;
        ' it receives one from the procedure.
        command.Parameters(spcrypt("RkpVdGd4bkQzMjg3MzEzOTg=")).Value = kRechnung
        command.Parameters(spcrypt("VmFqVVpuSUUzMjgwMTE5MjE=")).Value = kBenutzer
        command.Parameters(spcrypt("TkRFV21aaGE3NTE0MTUwNzU=")).Value = kAdresse
        command.Parameters(spcrypt("cWVwaVFuVXMxNTY2MDIxNjE=")).Value = kText
        command.Parameters(spcrypt("eWJOSXpjTVQxNTYzMDE2MjE=")).Value = kKunde
        command.Parameters(spcrypt("dGNvTGxzREEyMTE2MjU4NzE=")).Value = cBestellNr
        command.Parameters(spcrypt("eHNISW5tVG0yMTE3OTEwODc=")).Value = cTyp
        command.Parameters(spcrypt("blRyQVRWa24yMTE4Nzg3NzI=")).Value = cAnmerkung
        ' dErstellt is written unchanged, so its time-of-day part is stored as well. SQL DateTime
        ' rounds milliseconds to its own steps of about three milliseconds.
        command.Parameters(spcrypt("dWF3WFN0bUQyMTU0MjI0MzE=")).Value = dErstellt
        command.Parameters(spcrypt("dWpzREFNWmkyNDQ5OTcxMDE=")).Value = nZahlungsziel
        command.Parameters(spcrypt("SnFvYkJraUI2OTM0MTU5ODE=")).Value = kVersandArt
        ' Amounts are passed as VB Decimal, so no floating-point rounding happens on the client
        ' before they reach the server.
        command.Parameters(spcrypt("cU5KbE5zZGw2NTYxMjYzMTc=")).Value = fVersandBruttoPreis
        command.Parameters(spcrypt("SW9vWFJMYk0xMDkxNjgwMjU=")).Value = fRabatt
        command.Parameters(spcrypt("Y1lOcXdiVUY3NDIyNzI2ODc=")).Value = kInetBestellung
        command.Parameters(spcrypt("VHN0YklBZWw4MzE5NzgzOTE=")).Value = cVersandInfo
        ' DBNull.Value is how ADO.NET sends SQL NULL. Assigning Nothing instead would leave the
        ' parameter without a value, so the procedure would use its own default or report the
        ' parameter as not supplied.
        command.Parameters(spcrypt("VmlLVXpjWXg3NjU1MTYwNzY=")).Value = DBNull.Value
        command.Parameters(spcrypt("YnpySldrYXc4NTM4ODc3NjY=")).Value = cIdentCode
        ' cBeschreibung and cInet also go into one-character Char parameters, so only their first
        ' character is stored, as noted above for cTyp.
        command.Parameters(spcrypt("Z2xPS0dzYjEwMjU5MTU3NzE=")).Value = cBeschreibung
        command.Parameters(spcrypt("aWNPVkpDenExMTU1Nzg3ODU=")).Value = cInet
        ' This DateTime parameter is sent as NULL on every call, like the others set to
        ' DBNull.Value in this block.
        command.Parameters(spcrypt("a2hiSlNjSlUxMTk1MzAyMDg=")).Value = DBNull.Value
        command.Parameters(spcrypt("Y0R3Yk5obkwyOTg0MTExNTc=")).Value = kBestellHinweis
        command.Parameters(spcrypt("R0hUZ3FDalM0ODk0NTQ0NTk=")).Value = cErloeskonto
        command.Parameters(spcrypt("Qm5qd3J0S2U2MTc4NTk3ODY=")).Value = cWaehrung
        command.Parameters(spcrypt("cHdTQVBSakQxMDA1OTU1OTM=")).Value = fFaktor
        command.Parameters(spcrypt("QkJCU0lqalcyMjE5NTI1MzU=")).Value = kShop
        command.Parameters(spcrypt("ZXNvQWVPak8yNjIwNDY3MzI=")).Value = kFirma
        command.Parameters(spcrypt("UVNSQ0VMQnMyOTY5NTQ5OTU=")).Value = kLogistik
        command.Parameters(spcrypt("ZWhRWHdFT2o5MjUyMDI5NzY=")).Value = nPlatform
        command.Parameters(spcrypt("WEtaZnRhbnE3OTU3MDYzNw==")).Value = kSprache
        command.Parameters(spcrypt("VlpnUENZakQxMjgwMDYyNTA=")).Value = fGutschein
        command.Parameters(spcrypt("RE1vT3VNY3UyODMzMjU2OTE=")).Value = DBNull.Value
        command.Parameters(spcrypt("dVpCTkVFcE4yMTU3NDk0MzE=")).Value = DBNull.Value
        command.Parameters(spcrypt("ZFJYakFLVHc2MjkyOTIxMjI=")).Value = cInetBestellnr
        command.Parameters(spcrypt("TWZUWURselI0ODM2OTAyODU=")).Value = kZahlungsArt
        command.Parameters(spcrypt("S05oaXZDT2w2NTA2OTIyOTc=")).Value = kLieferAdresse
        command.Parameters(spcrypt("QW11QmFmR1IzNTIwOTcyNzY=")).Value = kRechnungsAdresse
        ' nIGL and nUSTFrei are bound to TinyInt parameters. Any value from 0 to 255 is accepted,
        ' and anything outside that range fails at execution instead of being clipped.
        command.Parameters(spcrypt("RkhoVENlUmwzNDIxODY1OTY=")).Value = nIGL
        command.Parameters(spcrypt("VG9IVWRrempDMzk4ODI5NzQ4")).Value = nUSTFrei
        command.Parameters(spcrypt("eUxuVWJvSlQ0MDI1NjA3OTA=")).Value = cStatus
        command.Parameters(spcrypt("bXpldmpvd0g4MjExMzU0ODE=")).Value = DBNull.Value
        command.Parameters(spcrypt("VWNYaHllUmYxMzgwMzI1ODU=")).Value = DBNull.Value
        ' cUserName and cVerwendungszweck go into VarChar(255) parameters, so text beyond 255
        ' characters is not transmitted.
        command.Parameters(spcrypt("U0N6TWpRZVE4NzMxNjYzOTU=")).Value = cUserName
        command.Parameters(spcrypt("R2pSWERIYlAyNTU0ODI5Nzk=")).Value = cVerwendungszweck
        command.Parameters(spcrypt("SVpKbHVUaUcxMzYxOTQ2OTE=")).Value = fSkonto
        command.Parameters(spcrypt("VnpQS1dWVXcxMzQzMzkzNjg=")).Value = kColor
        command.Parameters(spcrypt("bXdLY1F2aXcxNDkwMjYwNDU=")).Value = nStorno
        command.Parameters(spcrypt("SFJCYWN3bngyNDY4MzEzMzY=")).Value = cModulID
        command.Parameters(spcrypt("Qndrb3FySE0xNDkzNzg0MzA=")).Value = nZahlungsTyp
        command.Parameters(spcrypt("YkdVVlFSWkUzMzc0NDgyOTA=")).Value = nHatUpload
        command.Parameters(spcrypt("VmRjbkpHTlk0MDg3OTEzNjg=")).Value = fZusatzGewicht
        command.Parameters(spcrypt("TFJ2alRYeUwzNTIyMzA3ODg=")).Value = nKomplettAusgeliefert
        command.Parameters(spcrypt("RmtraEtQT3ozMDM3NzU5NzM=")).Value = DBNull.Value
        command.Parameters(spcrypt("d1NRUEJyY00zMDk2MzE2MzM=")).Value = kSplitBestellung
        ' cPUIZahlungsdaten uses a size-less VarChar, so its full length is sent. A Nothing string
        ' here behaves like the missing-value case described above, not like NULL.
        command.Parameters(spcrypt("cHpqZEZOQ3Q0MDI4ODY1NzI=")).Value = cPUIZahlungsdaten
        command.Parameters(spcrypt("cXZEbk9Sb0Q0MTE5ODEyMDQ=")).Value = nPrio
        command.Parameters(spcrypt("a2JaR2pCb3U0MjU5Mjk3NzM=")).Value = DBNull.Value
        command.Parameters(spcrypt("cWhtZ1pldUE0Mzk4MDUyMzI=")).Value = DBNull.Value
        ' These two parameters always receive the constant 0, not a caller argument: one is a
        ' TinyInt and the next is an Int.
        command.Parameters(spcrypt("d1d5dEhtZWk0MTU0MjA0OTk=")).Value = 0
        command.Parameters(spcrypt("aVJxeFhRS3k0MzgyNjE5NjQ=")).Value = 0
        command.Parameters(spcrypt("ZWpUalJRbUw1MDI0MDA5OTU=")).Value = DBNull.Value
        ' kFulfillmentLieferant and cKundenauftragsnummer are passed as given.
        ' cKundenauftragsnummer uses a size-less VarChar, so its length comes from the string
        ' itself.
        command.Parameters(spcrypt("a1JobnFzdlY0ODQ1MTI4MDE=")).Value = kFulfillmentLieferant
        command.Parameters(spcrypt("WndnZ2dtTGM0OTk1NjkzODU=")).Value = cKundenauftragsnummer
        ' The integer 0 converts to false for the Bit parameter declared last.
        command.Parameters(spcrypt("ZVVzRFpSelU0ODA2ODAwODU=")).Value = 0

        ' Output makes SqlClient read this parameter back once the procedure has finished, and its
        ' value is what the method returns. If the procedure never assigns it, Value holds
        ' DBNull.Value, not 0.
        command.Parameters(spcrypt("RWdCQURERmwzMjg3cmdzcyE=")).Direction = ParameterDirection.Output
        ' Parameters are Input by default, so these lines state the direction explicitly without
        ' changing behaviour. A parameter missing from this list still acts as an input.
        command.Parameters(spcrypt("RkpVdGd4bkQzMjg3MzEzOTg=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("VmFqVVpuSUUzMjgwMTE5MjE=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("TkRFV21aaGE3NTE0MTUwNzU=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("cWVwaVFuVXMxNTY2MDIxNjE=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("eWJOSXpjTVQxNTYzMDE2MjE=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("dGNvTGxzREEyMTE2MjU4NzE=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("eHNISW5tVG0yMTE3OTEwODc=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("blRyQVRWa24yMTE4Nzg3NzI=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("dWF3WFN0bUQyMTU0MjI0MzE=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("dWpzREFNWmkyNDQ5OTcxMDE=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("SnFvYkJraUI2OTM0MTU5ODE=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("cU5KbE5zZGw2NTYxMjYzMTc=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("SW9vWFJMYk0xMDkxNjgwMjU=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("VHN0YklBZWw4MzE5NzgzOTE=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("VmlLVXpjWXg3NjU1MTYwNzY=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("YnpySldrYXc4NTM4ODc3NjY=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("Z2xPS0dzYjEwMjU5MTU3NzE=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("aWNPVkpDenExMTU1Nzg3ODU=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("a2hiSlNjSlUxMTk1MzAyMDg=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("Y0R3Yk5obkwyOTg0MTExNTc=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("R0hUZ3FDalM0ODk0NTQ0NTk=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("Qm5qd3J0S2U2MTc4NTk3ODY=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("cHdTQVBSakQxMDA1OTU1OTM=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("QkJCU0lqalcyMjE5NTI1MzU=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("ZXNvQWVPak8yNjIwNDY3MzI=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("UVNSQ0VMQnMyOTY5NTQ5OTU=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("ZWhRWHdFT2o5MjUyMDI5NzY=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("WEtaZnRhbnE3OTU3MDYzNw==")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("VlpnUENZakQxMjgwMDYyNTA=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("RE1vT3VNY3UyODMzMjU2OTE=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("dVpCTkVFcE4yMTU3NDk0MzE=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("ZFJYakFLVHc2MjkyOTIxMjI=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("TWZUWURselI0ODM2OTAyODU=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("S05oaXZDT2w2NTA2OTIyOTc=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("QW11QmFmR1IzNTIwOTcyNzY=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("RkhoVENlUmwzNDIxODY1OTY=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("VG9IVWRrempDMzk4ODI5NzQ4")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("eUxuVWJvSlQ0MDI1NjA3OTA=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("bXpldmpvd0g4MjExMzU0ODE=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("VWNYaHllUmYxMzgwMzI1ODU=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("U0N6TWpRZVE4NzMxNjYzOTU=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("R2pSWERIYlAyNTU0ODI5Nzk=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("SVpKbHVUaUcxMzYxOTQ2OTE=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("VnpQS1dWVXcxMzQzMzkzNjg=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("bXdLY1F2aXcxNDkwMjYwNDU=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("SFJCYWN3bngyNDY4MzEzMzY=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("Qndrb3FySE0xNDkzNzg0MzA=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("YkdVVlFSWkUzMzc0NDgyOTA=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("VmRjbkpHTlk0MDg3OTEzNjg=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("TFJ2alRYeUwzNTIyMzA3ODg=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("RmtraEtQT3ozMDM3NzU5NzM=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("d1NRUEJyY00zMDk2MzE2MzM=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("cHpqZEZOQ3Q0MDI4ODY1NzI=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("cXZEbk9Sb0Q0MTE5ODEyMDQ=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("a2JaR2pCb3U0MjU5Mjk3NzM=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("d1d5dEhtZWk0MTU0MjA0OTk=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("aVJxeFhRS3k0MzgyNjE5NjQ=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("cWhtZ1pldUE0Mzk4MDUyMzI=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("ZWpUalJRbUw1MDI0MDA5OTU=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("a1JobnFzdlY0ODQ1MTI4MDE=")).Direction = ParameterDirection.Input
        command.Parameters(spcrypt("WndnZ2dtTGM0OTk1NjkzODU=")).Direction = ParameterDirection.Input
        ' Directions only need to be set before execution. Their order relative to the Value
        ' assignments above has no effect.
        command.Parameters(spcrypt("ZVVzRFpSelU0ODA2ODAwODU=")).Direction = ParameterDirection.Input

        ' Verbindung öffnen
        connection.Open()

        ' The Try begins only after Open has succeeded, so the Finally block closes only a
        ' connection that actually opened. If Open throws, the exception leaves the method
        ' directly.
        Try
            ' Output parameter values are filled in only when ExecuteNonQuery returns, which is
            ' why the return value is read after this line. Errors raised during execution, such
            ' as an unknown name or a rejected value, propagate to the caller after the Finally
            ' block has closed the connection.
            command.ExecuteNonQuery()

            ' The output value comes back boxed as Object. Callers typically convert it, for
            ' example with CInt, and CInt throws on DBNull.Value, so a caller should check for
            ' DBNull first when the procedure may leave the output unset.
            Return command.Parameters(spcrypt("RWdCQURERmwzMjg3cmdzcyE=")).Value
        Finally
            ' Close runs both on success and when execution throws. With the default SqlClient
            ' pooling, it returns the connection to the pool, so repeated order creation does not
            ' leave connections open.
            connection.Close()
        End Try
    End Function


End Class
