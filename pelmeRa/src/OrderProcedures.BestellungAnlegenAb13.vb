' Creates an order record by calling the SQL Server stored procedure spBestellungAnlegenAb13 and
' returns the key that the procedure writes back. The single method opens its own connection for
' each call and shares no state with other code. Every parameter is first registered with its SQL
' type and size, then given a value, then given a direction. Parameter lookups by name only work
' after the matching Add call, so that order matters. The connection is opened only just before
' execution and is closed whether or not the procedure succeeds. The output parameter @kBestellung
' is read last.
Imports System.Data.Common
Imports System.Data.SqlClient

Partial Public Class OrderProcedures

    Public Shared Function spBestellungAnlegenAb13(dbString As String, kRechnung As Integer, kBenutzer As Integer, kAdresse As Integer, kText As Integer, kKunde As Integer, cBestellNr As String, cTyp As String, cAnmerkung As String, dErstellt As Date, nZahlungsziel As Integer, kVersandArt As Integer, fVersandBruttoPreis As Decimal, fRabatt As Decimal, kInetBestellung As Integer, cVersandInfo As String, dVersandt As String, cIdentCode As String, cBeschreibung As String, cInet As String, dLieferdatum As String, kBestellHinweis As Integer, cErloeskonto As String, cWaehrung As String, fFaktor As Decimal, kShop As Integer, kFirma As Integer, kLogistik As Integer, nPlatform As Integer, kSprache As Integer, fGutschein As Decimal, dGedruckt As String, dMailVersandt As String, cInetBestellnr As String, kZahlungsArt As Integer, kLieferAdresse As Integer, kRechnungsAdresse As Integer, nIGL As Integer, nUSTFrei As Integer, cStatus As String, dVersandMail As String, dZahlungsMail As String, cUserName As String, cVerwendungszweck As String, fSkonto As Decimal, kColor As Integer, nStorno As Integer, cModulID As String, nZahlungsTyp As Integer, nHatUpload As Integer, fZusatzGewicht As Decimal, nKomplettAusgeliefert As Integer, dBezahlt As String, kSplitBestellung As Integer, nGesperrt As Integer, cPUIZahlungsdaten As String, nPrio As Integer, kRueckhalteGrund As Integer, cJfoid As String, kFulfillmentLieferant As Integer, cKundenauftragsnummer As String, cKampagne As String, cKampagneParam As String, cKampagneName As String, cUserAgent As String, cReferrer As String, nMaxLiefertage As Integer, cVersandLandISO As String, cUstID As String) As Object

        ' A new connection is created on every call and holds nothing between calls. It stays
        ' closed until the parameters are complete, so no connection is held open while about
        ' seventy parameters are being built.
        Dim Conn As DbConnection = New SqlConnection

        Conn.ConnectionString = dbString
        Dim comm As DbCommand = New SqlCommand
        With comm
            ' With StoredProcedure, CommandText is taken as the procedure name, and SqlClient
            ' binds each parameter by its name rather than by position. The Add order below
            ' therefore does not have to follow the procedure's declaration order, but every name
            ' must match one the procedure declares.
            .CommandType = CommandType.StoredProcedure
            .CommandText = "spBestellungAnlegenAb13"
            .Connection = Conn

            ' The order key is registered first and is never given a value. It becomes an output
            ' parameter further down, and the procedure fills it in.
            .Parameters.Add(New SqlParameter("@kBestellung", SqlDbType.Int))

            .Parameters.Add(New SqlParameter("@kRechnung", SqlDbType.Int))
            .Parameters.Add(New SqlParameter("@kBenutzer", SqlDbType.Int))
            .Parameters.Add(New SqlParameter("@kAdresse", SqlDbType.Int))
            .Parameters.Add(New SqlParameter("@kText", SqlDbType.Int))
            .Parameters.Add(New SqlParameter("@kKunde", SqlDbType.Int))

            ' For variable-length types an explicit Size caps how much is sent. A 45-character
            ' order number would reach the procedure as its first 40 characters, with no error
            ' raised.
            .Parameters.Add(New SqlParameter("@cBestellNr", SqlDbType.VarChar, 40))

            ' A Char of size 1 keeps only one character. For example, a cTyp of "AB" is sent as
            ' "A", and a shorter value is padded by the server to the fixed width.
            .Parameters.Add(New SqlParameter("@cTyp", SqlDbType.Char, 1))
            ' This is the largest fixed limit in this method. Remarks longer than 4500 characters
            ' are cut at 4500 before they reach the procedure.
            .Parameters.Add(New SqlParameter("@cAnmerkung", SqlDbType.VarChar, 4500))
            .Parameters.Add(New SqlParameter("@dErstellt", SqlDbType.DateTime))
            ' TinyInt holds 0 to 255, but the argument is an Integer. A value such as 300 cannot
            ' be converted when the command executes, so the call fails there and no order key is
            ' returned.
            .Parameters.Add(New SqlParameter("@nZahlungsziel", SqlDbType.TinyInt))
            .Parameters.Add(New SqlParameter("@kVersandArt", SqlDbType.Int))
            ' Precision 28 with scale 15 leaves 13 digits before the decimal point and 15 after
            ' it. The same shape is used for every monetary and factor parameter in this method.
            .Parameters.Add(New SqlParameter("@fVersandBruttoPreis", SqlDbType.Decimal, 28, 15))
            .Parameters.Add(New SqlParameter("@fRabatt", SqlDbType.Decimal, 28, 15))
            .Parameters.Add(New SqlParameter("@kInetBestellung", SqlDbType.Int))
            .Parameters.Add(New SqlParameter("@cVersandInfo", SqlDbType.VarChar, 255))
            .Parameters.Add(New SqlParameter("@dVersandt", SqlDbType.DateTime))
            .Parameters.Add(New SqlParameter("@cIdentCode", SqlDbType.VarChar, 255))
            .Parameters.Add(New SqlParameter("@cBeschreibung", SqlDbType.Char, 1))
            .Parameters.Add(New SqlParameter("@cInet", SqlDbType.Char, 1))
            ' Registered as DateTime like the other date parameters, but given NULL below rather
            ' than a value taken from the string arguments.
            .Parameters.Add(New SqlParameter("@dLieferdatum", SqlDbType.DateTime))

            .Parameters.Add(New SqlParameter("@kBestellHinweis", SqlDbType.Int))
            .Parameters.Add(New SqlParameter("@cErloeskonto", SqlDbType.VarChar, 64))
            .Parameters.Add(New SqlParameter("@cWaehrung", SqlDbType.VarChar, 20))
            .Parameters.Add(New SqlParameter("@fFaktor", SqlDbType.Decimal, 28, 15))
            .Parameters.Add(New SqlParameter("@kShop", SqlDbType.Int))
            .Parameters.Add(New SqlParameter("@kFirma", SqlDbType.Int))
            .Parameters.Add(New SqlParameter("@kLogistik", SqlDbType.Int))
            ' Another TinyInt field, so the same 0 to 255 range applies to the nPlatform argument.
            .Parameters.Add(New SqlParameter("@nPlatform", SqlDbType.TinyInt))
            .Parameters.Add(New SqlParameter("@kSprache", SqlDbType.Int))
            .Parameters.Add(New SqlParameter("@fGutschein", SqlDbType.Decimal, 28, 15))
            .Parameters.Add(New SqlParameter("@dGedruckt", SqlDbType.DateTime))
            .Parameters.Add(New SqlParameter("@dMailVersandt", SqlDbType.DateTime))
            .Parameters.Add(New SqlParameter("@cInetBestellnr", SqlDbType.VarChar, 50))


            .Parameters.Add(New SqlParameter("@kZahlungsArt", SqlDbType.Int))

            .Parameters.Add(New SqlParameter("@kLieferAdresse", SqlDbType.Int))
            .Parameters.Add(New SqlParameter("@kRechnungsAdresse", SqlDbType.Int))
            ' @nIGL and @nUSTFrei are TinyInt flags. They are filled from Integer arguments, so
            ' any value above 255 fails at execution.
            .Parameters.Add(New SqlParameter("@nIGL", SqlDbType.TinyInt))
            .Parameters.Add(New SqlParameter("@nUSTFrei", SqlDbType.TinyInt))
            .Parameters.Add(New SqlParameter("@cStatus", SqlDbType.VarChar, 255))
            .Parameters.Add(New SqlParameter("@dVersandMail", SqlDbType.DateTime))
            .Parameters.Add(New SqlParameter("@dZahlungsMail", SqlDbType.DateTime))
            .Parameters.Add(New SqlParameter("@cUserName", SqlDbType.VarChar, 255))
            .Parameters.Add(New SqlParameter("@cVerwendungszweck", SqlDbType.VarChar, 255))
            .Parameters.Add(New SqlParameter("@fSkonto", SqlDbType.Decimal, 28, 15))
            .Parameters.Add(New SqlParameter("@kColor", SqlDbType.Int))
            .Parameters.Add(New SqlParameter("@nStorno", SqlDbType.TinyInt))
            .Parameters.Add(New SqlParameter("@cModulID", SqlDbType.VarChar, 255))
            .Parameters.Add(New SqlParameter("@nZahlungsTyp", SqlDbType.Int))
            .Parameters.Add(New SqlParameter("@nHatUpload", SqlDbType.Int))
            .Parameters.Add(New SqlParameter("@fZusatzGewicht", SqlDbType.Decimal, 28, 15))
            .Parameters.Add(New SqlParameter("@nKomplettAusgeliefert", SqlDbType.TinyInt))

            .Parameters.Add(New SqlParameter("@dBezahlt", SqlDbType.DateTime))
            .Parameters.Add(New SqlParameter("@kSplitBestellung", SqlDbType.Int))

            ' With no size given, SqlClient works out the size from the assigned value when the
            ' command runs. Strings here are sent in full instead of being cut to a fixed width.
            .Parameters.Add(New SqlParameter("@cPUIZahlungsdaten", SqlDbType.VarChar))
            .Parameters.Add(New SqlParameter("@nPrio", SqlDbType.TinyInt))
            .Parameters.Add(New SqlParameter("@cVersandLandISO", SqlDbType.VarChar))
            .Parameters.Add(New SqlParameter("@cUstID", SqlDbType.VarChar))


            '- Einsortierung in Package
            .Parameters.Add(New SqlParameter("@nMaxRetouren_DEPRECATED", SqlDbType.Int))
            ' Both deprecated parameters are still registered, because the procedure is called
            ' with them by name. Each is given the constant 0 further down.
            .Parameters.Add(New SqlParameter("@nZahlungsmodell_DEPRECATED", SqlDbType.TinyInt))

            ' The cJfoid argument has a matching parameter here, but the value set below is always
            ' database NULL.
            .Parameters.Add(New SqlParameter("@cJfoid", SqlDbType.VarChar))

            '#72797
            .Parameters.Add(New SqlParameter("@kFulfillmentLieferant", SqlDbType.Int))

            '#89728
            .Parameters.Add(New SqlParameter("@ckundenauftragsnummer", SqlDbType.VarChar))
            '#100036
            .Parameters.Add(New SqlParameter("@nB2B", SqlDbType.Bit))

            .Parameters.Add(New SqlParameter("@cKampagne", SqlDbType.VarChar))

            .Parameters.Add(New SqlParameter("@cKampagneParam", SqlDbType.VarChar))
            .Parameters.Add(New SqlParameter("@cKampagneName", SqlDbType.VarChar))

            .Parameters.Add(New SqlParameter("@cUserAgent", SqlDbType.VarChar))
            .Parameters.Add(New SqlParameter("@cReferrer", SqlDbType.VarChar))
            .Parameters.Add(New SqlParameter("@nMaxLiefertage", SqlDbType.Int))

            ' The indexer looks a parameter up by the exact name used in its Add call and throws
            ' if no such name was added. Renaming a parameter therefore means changing the Add
            ' line and every Value and Direction line together. A Nothing string assigned here is
            ' treated by SqlClient as a parameter that was not supplied, not as NULL. The
            ' procedure then fails unless it declares a default for that parameter.
            .Parameters("@kRechnung").Value = kRechnung
            .Parameters("@kBenutzer").Value = kBenutzer
            .Parameters("@kAdresse").Value = kAdresse
            .Parameters("@kText").Value = kText
            .Parameters("@kKunde").Value = kKunde
            .Parameters("@cBestellNr").Value = cBestellNr
            .Parameters("@cTyp").Value = cTyp
            .Parameters("@cAnmerkung").Value = cAnmerkung
            ' The only date taken from an argument. An unset Date (Date.MinValue) lies below the
            ' SQL DateTime range and makes execution fail.
            .Parameters("@dErstellt").Value = dErstellt
            .Parameters("@nZahlungsziel").Value = nZahlungsziel
            .Parameters("@kVersandArt").Value = kVersandArt
            .Parameters("@fVersandBruttoPreis").Value = fVersandBruttoPreis
            .Parameters("@fRabatt").Value = fRabatt
            .Parameters("@kInetBestellung").Value = kInetBestellung
            .Parameters("@cVersandInfo").Value = cVersandInfo
            ' DBNull.Value sends an explicit SQL NULL. This is different from Nothing, which would
            ' leave the parameter unsupplied.
            .Parameters("@dVersandt").Value = DBNull.Value
            .Parameters("@cIdentCode").Value = cIdentCode
            .Parameters("@cBeschreibung").Value = cBeschreibung
            .Parameters("@cInet").Value = cInet
            .Parameters("@dLieferdatum").Value = DBNull.Value
            .Parameters("@kBestellHinweis").Value = kBestellHinweis
            .Parameters("@cErloeskonto").Value = cErloeskonto
            .Parameters("@cWaehrung").Value = cWaehrung
            .Parameters("@fFaktor").Value = fFaktor
            .Parameters("@kShop").Value = kShop
            .Parameters("@kFirma").Value = kFirma
            .Parameters("@kLogistik").Value = kLogistik
            .Parameters("@nPlatform").Value = nPlatform
            .Parameters("@kSprache").Value = kSprache
            .Parameters("@fGutschein").Value = fGutschein
            .Parameters("@dGedruckt").Value = DBNull.Value
            .Parameters("@dMailVersandt").Value = DBNull.Value
            .Parameters("@cInetBestellnr").Value = cInetBestellnr
            .Parameters("@kZahlungsArt").Value = kZahlungsArt
        End With

        ' A second With block on the same command. Every parameter used here was added in the
        ' first block, so lookups by name still succeed.
        With comm
            .Parameters("@kLieferAdresse").Value = kLieferAdresse
            .Parameters("@kRechnungsAdresse").Value = kRechnungsAdresse
            .Parameters("@nIGL").Value = nIGL
            .Parameters("@nUSTFrei").Value = nUSTFrei
            .Parameters("@cStatus").Value = cStatus
            .Parameters("@dVersandMail").Value = DBNull.Value
            .Parameters("@dZahlungsMail").Value = DBNull.Value
            .Parameters("@cUserName").Value = cUserName
            .Parameters("@cVerwendungszweck").Value = cVerwendungszweck
            .Parameters("@fSkonto").Value = fSkonto
            .Parameters("@kColor").Value = kColor
            .Parameters("@nStorno").Value = nStorno
            .Parameters("@cModulID").Value = cModulID
            .Parameters("@nZahlungsTyp").Value = nZahlungsTyp
            .Parameters("@nHatUpload").Value = nHatUpload
            .Parameters("@fZusatzGewicht").Value = fZusatzGewicht
            .Parameters("@nKomplettAusgeliefert").Value = nKomplettAusgeliefert
            ' Like the other date columns set in this block, @dBezahlt is always sent as NULL,
            ' whatever string the caller passes.
            .Parameters("@dBezahlt").Value = DBNull.Value
            .Parameters("@kSplitBestellung").Value = kSplitBestellung
            .Parameters("@cPUIZahlungsdaten").Value = cPUIZahlungsdaten
            .Parameters("@nPrio").Value = nPrio
            .Parameters("@cVersandLandISO").Value = cVersandLandISO
            .Parameters("@cUstID").Value = cUstID
            ' The deprecated fields get a constant 0 rather than NULL, so the procedure always
            ' receives a defined number for them.
            .Parameters("@nZahlungsmodell_DEPRECATED").Value = 0
            .Parameters("@nMaxRetouren_DEPRECATED").Value = 0
            .Parameters("@cJfoid").Value = DBNull.Value
            .Parameters("@kFulfillmentLieferant").Value = kFulfillmentLieferant
            .Parameters("@ckundenauftragsnummer").Value = cKundenauftragsnummer
            ' The bit is fixed at 0 for every order created through this method.
            .Parameters("@nB2B").Value = 0
            .Parameters("@cKampagne").Value = cKampagne
            .Parameters("@cKampagneParam").Value = cKampagneParam
            .Parameters("@cKampagneName").Value = cKampagneName
            .Parameters("@cUserAgent").Value = cUserAgent
            .Parameters("@cReferrer").Value = cReferrer
            .Parameters("@nMaxLiefertage").Value = nMaxLiefertage

            ' Marking @kBestellung as Output is the only direction change that matters, because
            ' SqlParameter already defaults to Input. The direction must be set before execution
            ' so the provider reads the value back afterwards.
            .Parameters("@kBestellung").Direction = ParameterDirection.Output
            ' The remaining lines repeat the default Input direction, so each of these parameters
            ' is only sent to the procedure and never read back.
            .Parameters("@kRechnung").Direction = ParameterDirection.Input
            .Parameters("@kBenutzer").Direction = ParameterDirection.Input
            .Parameters("@kAdresse").Direction = ParameterDirection.Input
            .Parameters("@kText").Direction = ParameterDirection.Input
            .Parameters("@kKunde").Direction = ParameterDirection.Input
            .Parameters("@cBestellNr").Direction = ParameterDirection.Input
            .Parameters("@cTyp").Direction = ParameterDirection.Input
            .Parameters("@cAnmerkung").Direction = ParameterDirection.Input
            .Parameters("@dErstellt").Direction = ParameterDirection.Input
            .Parameters("@nZahlungsziel").Direction = ParameterDirection.Input
            .Parameters("@kVersandArt").Direction = ParameterDirection.Input
            .Parameters("@fVersandBruttoPreis").Direction = ParameterDirection.Input
            .Parameters("@fRabatt").Direction = ParameterDirection.Input
            .Parameters("@cVersandInfo").Direction = ParameterDirection.Input
            .Parameters("@dVersandt").Direction = ParameterDirection.Input
            .Parameters("@cIdentCode").Direction = ParameterDirection.Input
            .Parameters("@cBeschreibung").Direction = ParameterDirection.Input
            .Parameters("@cInet").Direction = ParameterDirection.Input
            .Parameters("@dLieferdatum").Direction = ParameterDirection.Input
            .Parameters("@kBestellHinweis").Direction = ParameterDirection.Input
            .Parameters("@cErloeskonto").Direction = ParameterDirection.Input
            .Parameters("@cWaehrung").Direction = ParameterDirection.Input
            .Parameters("@fFaktor").Direction = ParameterDirection.Input
            .Parameters("@kShop").Direction = ParameterDirection.Input
            .Parameters("@kFirma").Direction = ParameterDirection.Input
            .Parameters("@kLogistik").Direction = ParameterDirection.Input
            .Parameters("@nPlatform").Direction = ParameterDirection.Input
            .Parameters("@kSprache").Direction = ParameterDirection.Input
            .Parameters("@fGutschein").Direction = ParameterDirection.Input
            .Parameters("@dGedruckt").Direction = ParameterDirection.Input
            .Parameters("@dMailVersandt").Direction = ParameterDirection.Input
            .Parameters("@cInetBestellnr").Direction = ParameterDirection.Input
            .Parameters("@kZahlungsArt").Direction = ParameterDirection.Input
            .Parameters("@kLieferAdresse").Direction = ParameterDirection.Input
            .Parameters("@kRechnungsAdresse").Direction = ParameterDirection.Input
            .Parameters("@nIGL").Direction = ParameterDirection.Input
            .Parameters("@nUSTFrei").Direction = ParameterDirection.Input
            .Parameters("@cStatus").Direction = ParameterDirection.Input
            .Parameters("@dVersandMail").Direction = ParameterDirection.Input
            .Parameters("@dZahlungsMail").Direction = ParameterDirection.Input
            .Parameters("@cUserName").Direction = ParameterDirection.Input
            .Parameters("@cVerwendungszweck").Direction = ParameterDirection.Input
            .Parameters("@fSkonto").Direction = ParameterDirection.Input
            .Parameters("@kColor").Direction = ParameterDirection.Input
            .Parameters("@nStorno").Direction = ParameterDirection.Input
            .Parameters("@cModulID").Direction = ParameterDirection.Input
            .Parameters("@nZahlungsTyp").Direction = ParameterDirection.Input
            .Parameters("@nHatUpload").Direction = ParameterDirection.Input
            .Parameters("@fZusatzGewicht").Direction = ParameterDirection.Input
            .Parameters("@nKomplettAusgeliefert").Direction = ParameterDirection.Input
            .Parameters("@dBezahlt").Direction = ParameterDirection.Input
            .Parameters("@kSplitBestellung").Direction = ParameterDirection.Input
            .Parameters("@cPUIZahlungsdaten").Direction = ParameterDirection.Input
            .Parameters("@nPrio").Direction = ParameterDirection.Input
            .Parameters("@cVersandLandISO").Direction = ParameterDirection.Input
            .Parameters("@nZahlungsmodell_DEPRECATED").Direction = ParameterDirection.Input
            .Parameters("@nMaxRetouren_DEPRECATED").Direction = ParameterDirection.Input
            .Parameters("@cUstID").Direction = ParameterDirection.Input
            .Parameters("@cJfoid").Direction = ParameterDirection.Input
            .Parameters("@kFulfillmentLieferant").Direction = ParameterDirection.Input
            .Parameters("@ckundenauftragsnummer").Direction = ParameterDirection.Input
            .Parameters("@nB2B").Direction = ParameterDirection.Input
            .Parameters("@cKampagne").Direction = ParameterDirection.Input
            .Parameters("@cKampagneParam").Direction = ParameterDirection.Input
            .Parameters("@cKampagneName").Direction = ParameterDirection.Input
            .Parameters("@cUserAgent").Direction = ParameterDirection.Input
            .Parameters("@cReferrer").Direction = ParameterDirection.Input
            .Parameters("@nMaxLiefertage").Direction = ParameterDirection.Input

        End With
        ' Open sits outside the Try. If it throws, the exception reaches the caller directly and
        ' there is no open connection to close.
        Conn.Open()
        Try
            ' The affected-row count returned here is discarded, and the method relies only on the
            ' output parameter. Type conversions such as the TinyInt range checks happen during
            ' this call, so their errors also surface here.
            comm.ExecuteNonQuery()
        Finally
            ' Finally closes the connection even when the procedure or a parameter conversion
            ' throws. The exception still propagates, so a failed call never reaches the Return.
            Conn.Close()
        End Try
        ' The output value is read after the call has finished. Until then the parameter holds no
        ' order key.
        Return comm.Parameters("@kBestellung").Value
    End Function

End Class
