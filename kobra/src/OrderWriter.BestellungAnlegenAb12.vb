' Creates one order record by calling the stored procedure spBestellungAnlageAb12 and returns the
' key that the procedure reports back in @kBestellung. Each call runs the same steps in order: it
' makes a fresh SqlConnection from Form1.DatenbankString, declares every procedure parameter by
' name and SQL type, fills in the values by name, sets the directions, then opens the connection,
' executes and closes. Nothing is kept between calls, because each call builds its own connection
' and command and then drops them. Most arguments go to the database unchanged, but this code
' fixes several date parameters to SQL NULL and a few flags to 0.
Imports System.Data.Common


Partial Public Class OrderWriter



#Region "Bestellungen"

    Function spBestellungAnlegenAb12(kRechnung As Int32, kBenutzer As Int32, kAdresse As Int32, kText As Int32,
                                     kKunde As Int32, cBestellNr As String, cTyp As String, cAnmerkung As String,
                                     dErstellt As DateTime, nZahlungsziel As Int32, kVersandArt As Int32,
                                     fVersandBruttoPreis As Decimal, fRabatt As Decimal, kInetBestellung As Int32,
                                     cVersandInfo As String, dVersandt As String, cIdentCode As String,
                                     cBeschreibung As String, cInet As String, dLieferdatum As String,
                                     kBestellHinweis As Int32, cErloeskonto As String, cWaehrung As String,
                                     fFaktor As Decimal, kShop As Int32, kFirma As Int32, kLogistik As Int32,
                                     nPlatform As Integer, kSprache As Integer, fGutschein As Decimal,
                                     dGedruckt As String, dMailVersandt As String, cInetBestellnr As String,
                                     kZahlungsArt As Integer, kLieferAdresse As Integer, kRechnungsAdresse As Integer,
                                     nIGL As Integer, nUSTFrei As Integer, cStatus As String, dVersandMail As String,
                                     dZahlungsMail As String, cUserName As String, cVerwendungszweck As String,
                                     fSkonto As Decimal, kColor As Integer, nStorno As Integer, cModulID As String,
                                     nZahlungsTyp As Integer, nHatUpload As Integer, fZusatzGewicht As Decimal,
                                     nKomplettAusgeliefert As Integer, dBezahlt As String, kSplitBestellung As Integer,
                                     nGesperrt As Integer, cPUIZahlungsdaten As String, nPrio As Integer,
                                     kRueckhalteGrund As Integer, kBestellung As Integer, cJfoid As String,
                                     kFulfillmentLieferant As Integer, cKundenauftragsnummer As String)

        ' A new connection is made on every call, so calls share no connection state. Its
        ' connection string is read from Form1.DatenbankString at this point, so a change to that
        ' value takes effect on the next call.
        Dim verbindung = New System.Data.SqlClient.SqlConnection
        verbindung.ConnectionString = Form1.DatenbankString

        ' With CommandType.StoredProcedure, CommandText is taken as a procedure name rather than
        ' SQL text. Because parameters are matched by name, the order of the Add calls does not
        ' have to follow the procedure's declaration order.
        Dim sSqlBestellungAnlage As New System.Data.SqlClient.SqlCommand
        sSqlBestellungAnlage.CommandType = CommandType.StoredProcedure

        sSqlBestellungAnlage.CommandText = "spBestellungAnlageAb12"
        sSqlBestellungAnlage.Connection = verbindung

        ' Every parameter must be added here before the Value and Direction blocks look it up by
        ' name. Looking up a name that was never added throws at run time, so a misspelled name in
        ' any of the three blocks shows up only when this method is called.
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@kBestellung", SqlDbType.Int))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@kRechnung", SqlDbType.Int))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@kBenutzer", SqlDbType.Int))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@kAdresse", SqlDbType.Int))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@kText", SqlDbType.Int))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@kKunde", SqlDbType.Int))
        ' For VarChar and Char parameters, the third argument is the Size, and SqlClient cuts a
        ' longer input string to that length without raising an error. For example, a 45-character
        ' order number arrives as its first 40 characters.
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@cBestellNr", SqlDbType.VarChar, 40))
        ' A Char of size 1 carries exactly one character, so a cTyp of "AB" would be sent as "A".
        ' The same applies to @cBeschreibung and @cInet.
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@cTyp", SqlDbType.Char, 1))
        ' @cAnmerkung allows up to 4500 characters, far more than the other text fields here.
        ' Longer text is cut at 4500 under the same rule.
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@cAnmerkung", SqlDbType.VarChar, 4500))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@dErstellt", SqlDbType.DateTime))
        ' A TinyInt holds 0 to 255, so an Int32 argument outside that range, such as nZahlungsziel
        ' = 300, fails with an overflow. The failure comes when ExecuteNonQuery runs, not here.
        ' @nPlatform, @nIGL, @nUSTFrei, @nStorno, @nKomplettAusgeliefert, @nPrio and
        ' @kvonBestellung are bound by the same range.
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@nZahlungsziel", SqlDbType.TinyInt))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@kVersandArt", SqlDbType.Int))
        ' The Decimal arguments fVersandBruttoPreis, fRabatt, fFaktor, fGutschein, fSkonto and
        ' fZusatzGewicht are all declared in this same form. Each receives its Decimal argument as
        ' is.
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@fVersandBruttoPreis", SqlDbType.Decimal, 28, 15))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@fRabatt", SqlDbType.Decimal, 28, 15))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@kInetBestellung", SqlDbType.Int))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@cVersandInfo", SqlDbType.VarChar, 255))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@dVersandt", SqlDbType.DateTime))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@cIdentCode", SqlDbType.VarChar, 255))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@cBeschreibung", SqlDbType.Char, 1))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@cInet", SqlDbType.Char, 1))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@dLieferdatum", SqlDbType.DateTime))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@kBestellHinweis", SqlDbType.Int))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@cErloeskonto", SqlDbType.VarChar, 64))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@cWaehrung", SqlDbType.VarChar, 20))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@fFaktor", SqlDbType.Decimal, 28, 15))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@kShop", SqlDbType.Int))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@kFirma", SqlDbType.Int))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@kLogistik", SqlDbType.Int))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@nPlatform", SqlDbType.TinyInt))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@kSprache", SqlDbType.Int))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@fGutschein", SqlDbType.Decimal, 28, 15))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@dGedruckt", SqlDbType.DateTime))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@dMailVersandt", SqlDbType.DateTime))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@cInetBestellnr", SqlDbType.VarChar, 50))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@kZahlungsArt", SqlDbType.Int))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@kLieferAdresse", SqlDbType.Int))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@kRechnungsAdresse", SqlDbType.Int))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@nIGL", SqlDbType.TinyInt))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@nUSTFrei", SqlDbType.TinyInt))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@cStatus", SqlDbType.VarChar, 255))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@dVersandMail", SqlDbType.DateTime))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@dZahlungsMail", SqlDbType.DateTime))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@cUserName", SqlDbType.VarChar, 255))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@cVerwendungszweck", SqlDbType.VarChar, 255))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@fSkonto", SqlDbType.Decimal, 28, 15))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@kColor", SqlDbType.Int))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@nStorno", SqlDbType.TinyInt))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@cModulID", SqlDbType.VarChar, 255))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@nZahlungsTyp", SqlDbType.Int))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@nHatUpload", SqlDbType.Int))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@fZusatzGewicht", SqlDbType.Decimal, 28, 15))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@nKomplettAusgeliefert", SqlDbType.TinyInt))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@dBezahlt", SqlDbType.DateTime))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@kSplitBestellung", SqlDbType.Int))
        ' This VarChar parameter has no size, and neither do @kRueckhalteGrund,
        ' @kSteueridentifikat, @cJfoid and @cKundenauftragsnummer below. For these, SqlClient
        ' works out the size from the value at execution time, so their text is not cut.
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@cPUIZahlungsdaten", SqlDbType.VarChar))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@nPrio", SqlDbType.TinyInt))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@kRueckhalteGrund", SqlDbType.VarChar))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@kSteueridentifikat", SqlDbType.VarChar))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@kKundenGruppe", SqlDbType.Int))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@kvonBestellung", SqlDbType.TinyInt))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@cJfoid", SqlDbType.VarChar))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@kFulfillmentLieferant", SqlDbType.Int))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@cKundenauftragsnummer", SqlDbType.VarChar))
        sSqlBestellungAnlage.Parameters.Add(New SqlClient.SqlParameter("@hasPriority", SqlDbType.Bit))

        ' Values are copied from the arguments by parameter name. Integer and Decimal arguments
        ' are converted to the declared SQL types when the command executes, so a conversion
        ' failure surfaces inside the Try below.
        sSqlBestellungAnlage.Parameters("@kRechnung").Value = kRechnung
        sSqlBestellungAnlage.Parameters("@kBenutzer").Value = kBenutzer
        sSqlBestellungAnlage.Parameters("@kAdresse").Value = kAdresse
        sSqlBestellungAnlage.Parameters("@kText").Value = kText
        sSqlBestellungAnlage.Parameters("@kKunde").Value = kKunde
        ' If a String argument such as cBestellNr is Nothing, the parameter's Value is null.
        ' SqlClient then leaves that parameter out of the call, so the procedure either uses its
        ' own default or reports that the parameter was not supplied. The same holds for every
        ' String argument in this block.
        sSqlBestellungAnlage.Parameters("@cBestellNr").Value = cBestellNr
        sSqlBestellungAnlage.Parameters("@cTyp").Value = cTyp
        sSqlBestellungAnlage.Parameters("@cAnmerkung").Value = cAnmerkung
        ' dErstellt is the only date in this block that comes from an argument. The SQL datetime
        ' type covers a narrower range than .NET DateTime, so passing DateTime.MinValue or an
        ' unset DateTime makes the execute fail.
        sSqlBestellungAnlage.Parameters("@dErstellt").Value = dErstellt
        sSqlBestellungAnlage.Parameters("@nZahlungsziel").Value = nZahlungsziel
        sSqlBestellungAnlage.Parameters("@kVersandArt").Value = kVersandArt
        sSqlBestellungAnlage.Parameters("@fVersandBruttoPreis").Value = fVersandBruttoPreis
        sSqlBestellungAnlage.Parameters("@fRabatt").Value = fRabatt
        sSqlBestellungAnlage.Parameters("@kInetBestellung").Value = kInetBestellung
        sSqlBestellungAnlage.Parameters("@cVersandInfo").Value = cVersandInfo
        ' @dVersandt is sent as SQL NULL, and so are @dLieferdatum, @dGedruckt, @dMailVersandt,
        ' @dVersandMail, @dZahlungsMail and @dBezahlt below. A new order therefore starts with all
        ' of those dates empty.
        sSqlBestellungAnlage.Parameters("@dVersandt").Value = DBNull.Value
        sSqlBestellungAnlage.Parameters("@cIdentCode").Value = cIdentCode
        sSqlBestellungAnlage.Parameters("@cBeschreibung").Value = cBeschreibung
        sSqlBestellungAnlage.Parameters("@cInet").Value = cInet
        sSqlBestellungAnlage.Parameters("@dLieferdatum").Value = DBNull.Value
        sSqlBestellungAnlage.Parameters("@kBestellHinweis").Value = kBestellHinweis
        sSqlBestellungAnlage.Parameters("@cErloeskonto").Value = cErloeskonto
        sSqlBestellungAnlage.Parameters("@cWaehrung").Value = cWaehrung
        sSqlBestellungAnlage.Parameters("@fFaktor").Value = fFaktor
        sSqlBestellungAnlage.Parameters("@kShop").Value = kShop
        sSqlBestellungAnlage.Parameters("@kFirma").Value = kFirma
        sSqlBestellungAnlage.Parameters("@kLogistik").Value = kLogistik
        sSqlBestellungAnlage.Parameters("@nPlatform").Value = nPlatform
        sSqlBestellungAnlage.Parameters("@kSprache").Value = kSprache
        sSqlBestellungAnlage.Parameters("@fGutschein").Value = fGutschein
        sSqlBestellungAnlage.Parameters("@dGedruckt").Value = DBNull.Value
        sSqlBestellungAnlage.Parameters("@dMailVersandt").Value = DBNull.Value
        sSqlBestellungAnlage.Parameters("@cInetBestellnr").Value = cInetBestellnr
        sSqlBestellungAnlage.Parameters("@kZahlungsArt").Value = kZahlungsArt
        sSqlBestellungAnlage.Parameters("@kLieferAdresse").Value = kLieferAdresse
        sSqlBestellungAnlage.Parameters("@kRechnungsAdresse").Value = kRechnungsAdresse
        sSqlBestellungAnlage.Parameters("@nIGL").Value = nIGL
        sSqlBestellungAnlage.Parameters("@nUSTFrei").Value = nUSTFrei
        sSqlBestellungAnlage.Parameters("@cStatus").Value = cStatus
        sSqlBestellungAnlage.Parameters("@dVersandMail").Value = DBNull.Value
        sSqlBestellungAnlage.Parameters("@dZahlungsMail").Value = DBNull.Value
        sSqlBestellungAnlage.Parameters("@cUserName").Value = cUserName
        sSqlBestellungAnlage.Parameters("@cVerwendungszweck").Value = cVerwendungszweck
        sSqlBestellungAnlage.Parameters("@fSkonto").Value = fSkonto
        sSqlBestellungAnlage.Parameters("@kColor").Value = kColor
        sSqlBestellungAnlage.Parameters("@nStorno").Value = nStorno
        sSqlBestellungAnlage.Parameters("@cModulID").Value = cModulID
        sSqlBestellungAnlage.Parameters("@nZahlungsTyp").Value = nZahlungsTyp
        sSqlBestellungAnlage.Parameters("@nHatUpload").Value = nHatUpload
        sSqlBestellungAnlage.Parameters("@fZusatzGewicht").Value = fZusatzGewicht
        sSqlBestellungAnlage.Parameters("@nKomplettAusgeliefert").Value = nKomplettAusgeliefert
        sSqlBestellungAnlage.Parameters("@dBezahlt").Value = DBNull.Value
        sSqlBestellungAnlage.Parameters("@kSplitBestellung").Value = kSplitBestellung
        sSqlBestellungAnlage.Parameters("@cPUIZahlungsdaten").Value = cPUIZahlungsdaten
        sSqlBestellungAnlage.Parameters("@nPrio").Value = nPrio
        sSqlBestellungAnlage.Parameters("@kRueckhalteGrund").Value = kRueckhalteGrund
        ' This parameter is always sent as SQL NULL.
        sSqlBestellungAnlage.Parameters("@kSteueridentifikat").Value = DBNull.Value
        ' @kvonBestellung and @kKundenGruppe are always sent as 0, since no argument feeds them.
        sSqlBestellungAnlage.Parameters("@kvonBestellung").Value = 0
        sSqlBestellungAnlage.Parameters("@kKundenGruppe").Value = 0
        sSqlBestellungAnlage.Parameters("@cJfoid").Value = cJfoid
        sSqlBestellungAnlage.Parameters("@kFulfillmentLieferant").Value = kFulfillmentLieferant
        sSqlBestellungAnlage.Parameters("@cKundenauftragsnummer").Value = cKundenauftragsnummer
        ' The Integer 0 is converted to a Bit, so @hasPriority is always sent as false.
        sSqlBestellungAnlage.Parameters("@hasPriority").Value = 0


        ' @kBestellung is the only two-way parameter: the argument kBestellung is sent in, and the
        ' value the procedure assigns is read back afterwards. For example, if a caller passes 0
        ' and the procedure sets the key to 1234, this function returns 1234 boxed as an Object.
        sSqlBestellungAnlage.Parameters("@kBestellung").Value = kBestellung
        ' Without InputOutput, the value the procedure writes would not be copied back into the
        ' parameter, and the Return line would hand back only what was sent in.
        sSqlBestellungAnlage.Parameters("@kBestellung").Direction = ParameterDirection.InputOutput
        ' Input is the direction for every other parameter in this block. The list mirrors the Add
        ' block, so a new procedure parameter should get an Add, a Value and a Direction line.
        sSqlBestellungAnlage.Parameters("@kRechnung").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@kBenutzer").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@kAdresse").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@kText").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@kKunde").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@cBestellNr").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@cTyp").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@cAnmerkung").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@dErstellt").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@nZahlungsziel").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@kVersandArt").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@fVersandBruttoPreis").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@fRabatt").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@cVersandInfo").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@dVersandt").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@cIdentCode").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@cBeschreibung").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@cInet").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@dLieferdatum").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@kBestellHinweis").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@cErloeskonto").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@cWaehrung").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@fFaktor").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@kShop").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@kFirma").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@kLogistik").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@nPlatform").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@kSprache").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@fGutschein").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@dGedruckt").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@dMailVersandt").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@cInetBestellnr").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@kZahlungsArt").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@kLieferAdresse").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@kRechnungsAdresse").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@nIGL").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@nUSTFrei").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@cStatus").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@dVersandMail").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@dZahlungsMail").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@cUserName").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@cVerwendungszweck").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@fSkonto").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@kColor").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@nStorno").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@cModulID").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@nZahlungsTyp").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@nHatUpload").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@fZusatzGewicht").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@nKomplettAusgeliefert").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@dBezahlt").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@kSplitBestellung").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@cPUIZahlungsdaten").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@nPrio").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@kRueckhalteGrund").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@kvonBestellung").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@kKundenGruppe").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@kSteueridentifikat").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@cJfoid").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@kFulfillmentLieferant").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@cKundenauftragsnummer").Direction = ParameterDirection.Input
        sSqlBestellungAnlage.Parameters("@hasPriority").Direction = ParameterDirection.Input


        ' The connection is opened only after the command is fully built, which keeps it open as
        ' briefly as possible. If Open throws, the Try below is never entered, so there is nothing
        ' to close.
        verbindung.Open()

        ' This Try/Finally has no Catch, so errors still reach the caller. These include SQL
        ' errors from the procedure, range or conversion failures on parameter values, and unknown
        ' parameter names. The connection is closed before the error propagates.
        Try
            sSqlBestellungAnlage.ExecuteNonQuery()

            ' Output values are filled in only after ExecuteNonQuery returns, so this read must
            ' stay after it. Return inside the Try still runs the Finally block before control
            ' leaves. If the procedure leaves @kBestellung NULL, the caller receives DBNull.Value
            ' instead of a number.
            Return sSqlBestellungAnlage.Parameters("@kBestellung").Value
        Finally
            ' Close runs on both success and failure. Under SqlClient's default pooling, it
            ' returns the physical connection to the pool, so later calls with the same connection
            ' string can reuse it.
            verbindung.Close()
        End Try

    End Function

#End Region

End Class
