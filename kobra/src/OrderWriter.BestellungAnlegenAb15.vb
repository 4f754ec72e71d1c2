Imports System.Data.SqlClient
Imports System.Data
Imports System.Data.Common

Partial Public Class OrderWriter

    Public Function spBestellungAnlegenAb15(ByVal kRechnung As Integer, ByVal kBenutzer As Integer, ByVal kAdresse As Integer, ByVal kText As Integer, ByVal kKunde As Integer, ByVal cBestellNr As String, ByVal cTyp As String, ByVal cAnmerkung As String, ByVal dErstellt As Date, ByVal nZahlungsziel As Integer, ByVal kVersandArt As Integer, ByVal fVersandBruttoPreis As Decimal, ByVal fRabatt As Decimal, ByVal kInetBestellung As Integer, ByVal cVersandInfo As String, ByVal dVersandt As String, ByVal cIdentCode As String, ByVal cBeschreibung As String, ByVal cInet As String, ByVal dLieferdatum As String, ByVal kBestellHinweis As Integer, ByVal cErloeskonto As String, ByVal cWaehrung As String, ByVal fFaktor As Decimal, ByVal kShop As Integer, ByVal kFirma As Integer, ByVal kLogistik As Integer, ByVal nPlatform As Integer, ByVal kSprache As Integer, ByVal fGutschein As Decimal, ByVal dGedruckt As String, ByVal dMailVersandt As String, ByVal cInetBestellnr As String, ByVal kZahlungsArt As Integer, ByVal kLieferAdresse As Integer, ByVal kRechnungsAdresse As Integer, ByVal nIGL As Integer, ByVal nUSTFrei As Integer, ByVal cStatus As String, ByVal dVersandMail As String, ByVal dZahlungsMail As String, ByVal cUserName As String, ByVal cVerwendungszweck As String, ByVal fSkonto As Decimal, ByVal kColor As Integer, ByVal nStorno As Integer, ByVal cModulID As String, ByVal nZahlungsTyp As Integer, ByVal nHatUpload As Integer, ByVal fZusatzGewicht As Decimal, ByVal nKomplettAusgeliefert As Integer, ByVal dBezahlt As String, ByVal kSplitBestellung As Integer, ByVal nGesperrt As Integer, ByVal cPUIZahlungsdaten As String, ByVal nPrio As Integer, ByVal kRueckhalteGrund As Integer, ByVal kBestellung As Integer, ByVal cJfoid As String, ByVal kFulfillmentLieferant As Integer, ByVal cKundenauftragsnummer As String, ByVal cKampagne As String, ByVal cKampagneParam As String, ByVal cKampagneName As String, ByVal cUserAgent As String, ByVal cReferrer As String, ByVal nMaxLiefertage As Integer, ByVal cVersandLandISO As String, ByVal cUstID As String) As Object
        ' Both objects are local to this call, so no connection is shared between calls and each
        ' order opens and closes its own.
        Dim konJTL As DbConnection
        Dim komJTL As DbCommand
        ' The parameters added below are SqlParameter objects. The connection and command must
        ' therefore stay SqlClient types, even though they are declared through the base classes.
        konJTL = New SqlClient.SqlConnection
        ' The connection string comes from Form1, so every order created here goes to the database
        ' configured there.
        konJTL.ConnectionString = Form1.DatenbankString
        ' A fresh command is built on every call, so parameter values from an earlier order never
        ' carry over into the next one.
        komJTL = New SqlClient.SqlCommand
        ' With StoredProcedure, CommandText holds only the procedure name. SqlClient issues the
        ' call itself and passes the parameter collection alongside it, so no SQL text is ever
        ' built from the arguments.
        komJTL.CommandType = CommandType.StoredProcedure
        komJTL.CommandText = "spBestellungAnlegenAb15"
        ' Attaching the connection here does not open it. It stays closed until every value and
        ' direction below has been set.
        komJTL.Connection = konJTL
        ' For stored procedures SqlClient binds parameters by name. Every name added here must
        ' exist in spBestellungAnlegenAb15, or the call is rejected. The order of the Add calls
        ' need not follow the procedure's declaration order.
        komJTL.Parameters.Add(New SqlParameter("@kBestellung", SqlDbType.Int))
        ' Integer arguments go to Int parameters, which share the same 32-bit range, so keys such
        ' as kRechnung can never overflow on their way to the server.
        komJTL.Parameters.Add(New SqlParameter("@kRechnung", SqlDbType.Int))
        komJTL.Parameters.Add(New SqlParameter("@kBenutzer", SqlDbType.Int))
        komJTL.Parameters.Add(New SqlParameter("@kAdresse", SqlDbType.Int))
        komJTL.Parameters.Add(New SqlParameter("@kText", SqlDbType.Int))
        komJTL.Parameters.Add(New SqlParameter("@kKunde", SqlDbType.Int))
        ' A sized VarChar sends at most the given number of characters. A cBestellNr longer than
        ' 40 characters is cut rather than rejected, and the other sized strings behave the same
        ' way.
        komJTL.Parameters.Add(New SqlParameter("@cBestellNr", SqlDbType.VarChar, 40))
        ' Char(1) carries exactly one character. Only the first character of a longer cTyp is
        ' sent, and the same holds for cBeschreibung and cInet.
        komJTL.Parameters.Add(New SqlParameter("@cTyp", SqlDbType.Char, 1))
        ' The remark allows up to 4500 characters, so a 5000-character cAnmerkung arrives as its
        ' first 4500.
        komJTL.Parameters.Add(New SqlParameter("@cAnmerkung", SqlDbType.VarChar, 4500))
        ' SQL datetime cannot hold Date.MinValue, the value of an unset Date. A dErstellt left at
        ' that value makes the call fail.
        komJTL.Parameters.Add(New SqlParameter("@dErstellt", SqlDbType.DateTime))
        ' TinyInt holds only 0 to 255. An Integer outside that range, such as 300 for
        ' nZahlungsziel, cannot be converted, and the call fails with an error. The same limit
        ' applies to every TinyInt parameter below.
        komJTL.Parameters.Add(New SqlParameter("@nZahlungsziel", SqlDbType.TinyInt))
        komJTL.Parameters.Add(New SqlParameter("@kVersandArt", SqlDbType.Int))
        ' Decimal(28,15) keeps 13 digits before the point and 15 after it. For example,
        ' 1234567890123.5 fits but 12345678901234 does not, and a value that large makes the call
        ' fail.
        komJTL.Parameters.Add(New SqlParameter("@fVersandBruttoPreis", SqlDbType.Decimal, 28, 15))
        komJTL.Parameters.Add(New SqlParameter("@fRabatt", SqlDbType.Decimal, 28, 15))
        komJTL.Parameters.Add(New SqlParameter("@kInetBestellung", SqlDbType.Int))
        komJTL.Parameters.Add(New SqlParameter("@cVersandInfo", SqlDbType.VarChar, 255))
        ' @dVersandt is declared as DateTime, but it is given DBNull further down. The type
        ' therefore serves only to tell the server what type the NULL has.
        komJTL.Parameters.Add(New SqlParameter("@dVersandt", SqlDbType.DateTime))
        komJTL.Parameters.Add(New SqlParameter("@cIdentCode", SqlDbType.VarChar, 255))
        komJTL.Parameters.Add(New SqlParameter("@cBeschreibung", SqlDbType.Char, 1))
        komJTL.Parameters.Add(New SqlParameter("@cInet", SqlDbType.Char, 1))
        komJTL.Parameters.Add(New SqlParameter("@dLieferdatum", SqlDbType.DateTime))
        komJTL.Parameters.Add(New SqlParameter("@kBestellHinweis", SqlDbType.Int))
        komJTL.Parameters.Add(New SqlParameter("@cErloeskonto", SqlDbType.VarChar, 64))
        komJTL.Parameters.Add(New SqlParameter("@cWaehrung", SqlDbType.VarChar, 20))
        ' fFaktor has the same limits as the prices: 13 digits before the point and 15 after it.
        komJTL.Parameters.Add(New SqlParameter("@fFaktor", SqlDbType.Decimal, 28, 15))
        komJTL.Parameters.Add(New SqlParameter("@kShop", SqlDbType.Int))
        komJTL.Parameters.Add(New SqlParameter("@kFirma", SqlDbType.Int))
        komJTL.Parameters.Add(New SqlParameter("@kLogistik", SqlDbType.Int))
        komJTL.Parameters.Add(New SqlParameter("@nPlatform", SqlDbType.TinyInt))
        komJTL.Parameters.Add(New SqlParameter("@kSprache", SqlDbType.Int))
        komJTL.Parameters.Add(New SqlParameter("@fGutschein", SqlDbType.Decimal, 28, 15))
        komJTL.Parameters.Add(New SqlParameter("@dGedruckt", SqlDbType.DateTime))
        komJTL.Parameters.Add(New SqlParameter("@dMailVersandt", SqlDbType.DateTime))
        komJTL.Parameters.Add(New SqlParameter("@cInetBestellnr", SqlDbType.VarChar, 50))
        komJTL.Parameters.Add(New SqlParameter("@kZahlungsArt", SqlDbType.Int))
        komJTL.Parameters.Add(New SqlParameter("@kLieferAdresse", SqlDbType.Int))
        komJTL.Parameters.Add(New SqlParameter("@kRechnungsAdresse", SqlDbType.Int))
        komJTL.Parameters.Add(New SqlParameter("@nIGL", SqlDbType.TinyInt))
        komJTL.Parameters.Add(New SqlParameter("@nUSTFrei", SqlDbType.TinyInt))
        komJTL.Parameters.Add(New SqlParameter("@cStatus", SqlDbType.VarChar, 255))
        komJTL.Parameters.Add(New SqlParameter("@dVersandMail", SqlDbType.DateTime))
        komJTL.Parameters.Add(New SqlParameter("@dZahlungsMail", SqlDbType.DateTime))
        komJTL.Parameters.Add(New SqlParameter("@cUserName", SqlDbType.VarChar, 255))
        komJTL.Parameters.Add(New SqlParameter("@cVerwendungszweck", SqlDbType.VarChar, 255))
        komJTL.Parameters.Add(New SqlParameter("@fSkonto", SqlDbType.Decimal, 28, 15))
        komJTL.Parameters.Add(New SqlParameter("@kColor", SqlDbType.Int))
        komJTL.Parameters.Add(New SqlParameter("@nStorno", SqlDbType.TinyInt))
        komJTL.Parameters.Add(New SqlParameter("@cModulID", SqlDbType.VarChar, 255))
        ' Unlike the TinyInt flags around them, nZahlungsTyp and nHatUpload are Int, so they
        ' accept any Integer with no 255 limit.
        komJTL.Parameters.Add(New SqlParameter("@nZahlungsTyp", SqlDbType.Int))
        komJTL.Parameters.Add(New SqlParameter("@nHatUpload", SqlDbType.Int))
        komJTL.Parameters.Add(New SqlParameter("@fZusatzGewicht", SqlDbType.Decimal, 28, 15))
        komJTL.Parameters.Add(New SqlParameter("@nKomplettAusgeliefert", SqlDbType.TinyInt))
        komJTL.Parameters.Add(New SqlParameter("@dBezahlt", SqlDbType.DateTime))
        komJTL.Parameters.Add(New SqlParameter("@kSplitBestellung", SqlDbType.Int))
        ' With no size given, SqlClient takes the length from each value, so these strings reach
        ' the procedure at full length.
        komJTL.Parameters.Add(New SqlParameter("@cPUIZahlungsdaten", SqlDbType.VarChar))
        komJTL.Parameters.Add(New SqlParameter("@nPrio", SqlDbType.TinyInt))


        ' cVersandLandISO and cUstID receive their values and directions at other places below.
        ' Every later step finds a parameter by name, so each section can group the parameters
        ' differently without effect.
        komJTL.Parameters.Add(New SqlParameter("@cVersandLandISO", SqlDbType.VarChar))
        komJTL.Parameters.Add(New SqlParameter("@cUstID", SqlDbType.VarChar))


        komJTL.Parameters.Add(New SqlParameter("@kRueckhalteGrund", SqlDbType.Int))
        ' @nMigrationsFlag is created like the others even though no argument feeds it. Its value
        ' is assigned in the value block.
        komJTL.Parameters.Add(New SqlParameter("@nMigrationsFlag", SqlDbType.TinyInt))

        komJTL.Parameters.Add(New SqlParameter("@kFulfillmentLieferant", SqlDbType.Int))

        komJTL.Parameters.Add(New SqlParameter("@cKundenauftragsnummer", SqlDbType.VarChar))
        ' A Bit parameter carries only 0 or 1. The Integer 0 assigned to @nCheckTicketAbgeholt
        ' below becomes 0.
        komJTL.Parameters.Add(New SqlParameter("@nCheckTicketAbgeholt", SqlDbType.Bit))

        komJTL.Parameters.Add(New SqlParameter("@cKampagne", SqlDbType.VarChar))
        komJTL.Parameters.Add(New SqlParameter("@cKampagneParam", SqlDbType.VarChar))
        komJTL.Parameters.Add(New SqlParameter("@cKampagneName", SqlDbType.VarChar))


        komJTL.Parameters.Add(New SqlParameter("@cUserAgent", SqlDbType.VarChar))
        komJTL.Parameters.Add(New SqlParameter("@cReferrer", SqlDbType.VarChar))
        komJTL.Parameters.Add(New SqlParameter("@nMaxLiefertage", SqlDbType.Int))
        ' @cUrsprungslieferland has no matching argument. It is declared here so that the fixed
        ' value set further down can be sent.
        komJTL.Parameters.Add(New SqlParameter("@cUrsprungslieferland", SqlDbType.VarChar))
        komJTL.Parameters.Add(New SqlParameter("@nExterneVersandOption", SqlDbType.Bit))
        ' @cSprache is declared as VarChar only to give a type to the NULL it carries on every
        ' call.
        komJTL.Parameters.Add(New SqlParameter("@cSprache", SqlDbType.VarChar))


        ' A parameter whose Value is Nothing is not sent at all. Passing Nothing for a string
        ' argument leaves the procedure to use its own default, or the call fails for a missing
        ' parameter.
        komJTL.Parameters("@kRechnung").Value = kRechnung
        ' The indexer throws when asked for a name that was never added. Each name in this block
        ' must therefore match a name added above, and a new parameter needs its Add, value and
        ' direction lines all kept in step.
        komJTL.Parameters("@kBenutzer").Value = kBenutzer
        komJTL.Parameters("@kAdresse").Value = kAdresse
        komJTL.Parameters("@kText").Value = kText
        komJTL.Parameters("@kKunde").Value = kKunde
        ' For example, a 45-character cBestellNr is stored as its first 40 characters.
        komJTL.Parameters("@cBestellNr").Value = cBestellNr
        komJTL.Parameters("@cTyp").Value = cTyp
        komJTL.Parameters("@cAnmerkung").Value = cAnmerkung
        ' SQL datetime rounds the time part to steps of .000, .003 or .007 seconds, so a dErstellt
        ' of 12:00:00.005 is stored as 12:00:00.007.
        komJTL.Parameters("@dErstellt").Value = dErstellt
        ' nZahlungsziel is boxed here as an Integer. The narrowing to TinyInt happens only when
        ' the command runs, so a value of 300 fails at ExecuteNonQuery rather than on this line.
        komJTL.Parameters("@nZahlungsziel").Value = nZahlungsziel
        komJTL.Parameters("@kVersandArt").Value = kVersandArt
        ' Decimal arguments keep their exact value, and no floating-point conversion takes place
        ' before the server receives them.
        komJTL.Parameters("@fVersandBruttoPreis").Value = fVersandBruttoPreis
        komJTL.Parameters("@fRabatt").Value = fRabatt
        komJTL.Parameters("@kInetBestellung").Value = kInetBestellung
        komJTL.Parameters("@cVersandInfo").Value = cVersandInfo
        ' DBNull.Value sends an explicit SQL NULL, unlike Nothing, which leaves the parameter out.
        ' @dVersandt and the other date parameters set to DBNull below therefore reach the
        ' procedure as NULLs.
        komJTL.Parameters("@dVersandt").Value = DBNull.Value
        komJTL.Parameters("@cIdentCode").Value = cIdentCode
        komJTL.Parameters("@cBeschreibung").Value = cBeschreibung
        komJTL.Parameters("@cInet").Value = cInet
        komJTL.Parameters("@dLieferdatum").Value = DBNull.Value
        komJTL.Parameters("@kBestellHinweis").Value = kBestellHinweis
        komJTL.Parameters("@cErloeskonto").Value = cErloeskonto
        komJTL.Parameters("@cWaehrung").Value = cWaehrung
        komJTL.Parameters("@fFaktor").Value = fFaktor
        komJTL.Parameters("@kShop").Value = kShop
        komJTL.Parameters("@kFirma").Value = kFirma
        komJTL.Parameters("@kLogistik").Value = kLogistik
        komJTL.Parameters("@nPlatform").Value = nPlatform
        komJTL.Parameters("@kSprache").Value = kSprache
        komJTL.Parameters("@fGutschein").Value = fGutschein
        komJTL.Parameters("@dGedruckt").Value = DBNull.Value
        komJTL.Parameters("@dMailVersandt").Value = DBNull.Value
        ' The shop-side order number is limited to 50 characters, so a longer one is cut to its
        ' first 50.
        komJTL.Parameters("@cInetBestellnr").Value = cInetBestellnr
        komJTL.Parameters("@kZahlungsArt").Value = kZahlungsArt
        komJTL.Parameters("@kLieferAdresse").Value = kLieferAdresse
        komJTL.Parameters("@kRechnungsAdresse").Value = kRechnungsAdresse
        komJTL.Parameters("@nIGL").Value = nIGL
        komJTL.Parameters("@nUSTFrei").Value = nUSTFrei
        komJTL.Parameters("@cStatus").Value = cStatus
        komJTL.Parameters("@dVersandMail").Value = DBNull.Value
        komJTL.Parameters("@dZahlungsMail").Value = DBNull.Value
        komJTL.Parameters("@cUserName").Value = cUserName
        komJTL.Parameters("@cVerwendungszweck").Value = cVerwendungszweck
        komJTL.Parameters("@fSkonto").Value = fSkonto
        komJTL.Parameters("@kColor").Value = kColor
        komJTL.Parameters("@nStorno").Value = nStorno
        komJTL.Parameters("@cModulID").Value = cModulID
        komJTL.Parameters("@nZahlungsTyp").Value = nZahlungsTyp
        komJTL.Parameters("@nHatUpload").Value = nHatUpload
        komJTL.Parameters("@fZusatzGewicht").Value = fZusatzGewicht
        komJTL.Parameters("@nKomplettAusgeliefert").Value = nKomplettAusgeliefert
        komJTL.Parameters("@dBezahlt").Value = DBNull.Value
        komJTL.Parameters("@kSplitBestellung").Value = kSplitBestellung
        komJTL.Parameters("@cPUIZahlungsdaten").Value = cPUIZahlungsdaten
        komJTL.Parameters("@nPrio").Value = nPrio
        komJTL.Parameters("@cVersandLandISO").Value = cVersandLandISO

        komJTL.Parameters("@cUstID").Value = cUstID

        ' nMigrationsFlag has no matching argument and is fixed to 0 for every order created by
        ' this method.
        komJTL.Parameters("@nMigrationsFlag").Value = 0
        komJTL.Parameters("@kRueckhalteGrund").Value = kRueckhalteGrund
        komJTL.Parameters("@kFulfillmentLieferant").Value = kFulfillmentLieferant
        komJTL.Parameters("@cKundenauftragsnummer").Value = cKundenauftragsnummer
        ' nCheckTicketAbgeholt has no matching argument and is always sent as 0.
        komJTL.Parameters("@nCheckTicketAbgeholt").Value = 0

        ' @kBestellung is InputOutput, so this value goes into the procedure and can be replaced
        ' by whatever the procedure writes back. If the procedure leaves it unchanged, the caller
        ' gets its own kBestellung returned.
        komJTL.Parameters("@kBestellung").Value = kBestellung

        ' The campaign values are unsized, so the procedure sees their full length, and any limit
        ' comes from the procedure's own declaration.
        komJTL.Parameters("@cKampagne").Value = cKampagne
        komJTL.Parameters("@cKampagneParam").Value = cKampagneParam
        komJTL.Parameters("@cKampagneName").Value = cKampagneName

        komJTL.Parameters("@cUserAgent").Value = cUserAgent
        komJTL.Parameters("@cReferrer").Value = cReferrer
        ' nMaxLiefertage is Int rather than TinyInt, so values above 255 such as 400 are accepted.
        komJTL.Parameters("@nMaxLiefertage").Value = nMaxLiefertage
        ' @cUrsprungslieferland has no matching argument, so every order sends the same fixed
        ' empty string here instead of SQL NULL.
        komJTL.Parameters("@cUrsprungslieferland").Value = ""
        ' nExterneVersandOption has no matching argument and is always sent as 0.
        komJTL.Parameters("@nExterneVersandOption").Value = 0
        ' @cSprache is always sent as SQL NULL; kSprache is the only language value taken from the
        ' caller.
        komJTL.Parameters("@cSprache").Value = DBNull.Value


        ' @kBestellung is the only parameter read back after the call. Without InputOutput, the
        ' Value read after execution would simply be the value assigned above.
        komJTL.Parameters("@kBestellung").Direction = ParameterDirection.InputOutput
        ' The directions from here on restate the default, Input. A parameter with no direction
        ' line, such as @kInetBestellung, is still sent as input.
        komJTL.Parameters("@kRechnung").Direction = ParameterDirection.Input
        komJTL.Parameters("@kBenutzer").Direction = ParameterDirection.Input
        komJTL.Parameters("@kAdresse").Direction = ParameterDirection.Input
        komJTL.Parameters("@kText").Direction = ParameterDirection.Input
        komJTL.Parameters("@kKunde").Direction = ParameterDirection.Input
        komJTL.Parameters("@cBestellNr").Direction = ParameterDirection.Input
        komJTL.Parameters("@cTyp").Direction = ParameterDirection.Input
        komJTL.Parameters("@cAnmerkung").Direction = ParameterDirection.Input
        komJTL.Parameters("@dErstellt").Direction = ParameterDirection.Input
        komJTL.Parameters("@nZahlungsziel").Direction = ParameterDirection.Input
        komJTL.Parameters("@kVersandArt").Direction = ParameterDirection.Input
        komJTL.Parameters("@fVersandBruttoPreis").Direction = ParameterDirection.Input
        komJTL.Parameters("@fRabatt").Direction = ParameterDirection.Input
        komJTL.Parameters("@cVersandInfo").Direction = ParameterDirection.Input
        komJTL.Parameters("@dVersandt").Direction = ParameterDirection.Input
        komJTL.Parameters("@cIdentCode").Direction = ParameterDirection.Input
        komJTL.Parameters("@cBeschreibung").Direction = ParameterDirection.Input
        komJTL.Parameters("@cInet").Direction = ParameterDirection.Input
        komJTL.Parameters("@dLieferdatum").Direction = ParameterDirection.Input
        komJTL.Parameters("@kBestellHinweis").Direction = ParameterDirection.Input
        komJTL.Parameters("@cErloeskonto").Direction = ParameterDirection.Input
        komJTL.Parameters("@cWaehrung").Direction = ParameterDirection.Input
        komJTL.Parameters("@fFaktor").Direction = ParameterDirection.Input
        komJTL.Parameters("@kShop").Direction = ParameterDirection.Input
        komJTL.Parameters("@kFirma").Direction = ParameterDirection.Input
        komJTL.Parameters("@kLogistik").Direction = ParameterDirection.Input
        komJTL.Parameters("@nPlatform").Direction = ParameterDirection.Input
        komJTL.Parameters("@kSprache").Direction = ParameterDirection.Input
        komJTL.Parameters("@fGutschein").Direction = ParameterDirection.Input
        komJTL.Parameters("@dGedruckt").Direction = ParameterDirection.Input
        komJTL.Parameters("@dMailVersandt").Direction = ParameterDirection.Input
        komJTL.Parameters("@cInetBestellnr").Direction = ParameterDirection.Input
        komJTL.Parameters("@kZahlungsArt").Direction = ParameterDirection.Input
        komJTL.Parameters("@kLieferAdresse").Direction = ParameterDirection.Input
        komJTL.Parameters("@kRechnungsAdresse").Direction = ParameterDirection.Input
        komJTL.Parameters("@nIGL").Direction = ParameterDirection.Input
        komJTL.Parameters("@nUSTFrei").Direction = ParameterDirection.Input
        komJTL.Parameters("@cStatus").Direction = ParameterDirection.Input
        komJTL.Parameters("@dVersandMail").Direction = ParameterDirection.Input
        komJTL.Parameters("@dZahlungsMail").Direction = ParameterDirection.Input
        komJTL.Parameters("@cUserName").Direction = ParameterDirection.Input
        komJTL.Parameters("@cVerwendungszweck").Direction = ParameterDirection.Input
        komJTL.Parameters("@fSkonto").Direction = ParameterDirection.Input
        komJTL.Parameters("@kColor").Direction = ParameterDirection.Input
        komJTL.Parameters("@nStorno").Direction = ParameterDirection.Input
        komJTL.Parameters("@cModulID").Direction = ParameterDirection.Input
        komJTL.Parameters("@nZahlungsTyp").Direction = ParameterDirection.Input
        komJTL.Parameters("@nHatUpload").Direction = ParameterDirection.Input
        komJTL.Parameters("@fZusatzGewicht").Direction = ParameterDirection.Input
        komJTL.Parameters("@nKomplettAusgeliefert").Direction = ParameterDirection.Input
        komJTL.Parameters("@dBezahlt").Direction = ParameterDirection.Input
        komJTL.Parameters("@kSplitBestellung").Direction = ParameterDirection.Input
        komJTL.Parameters("@cPUIZahlungsdaten").Direction = ParameterDirection.Input
        komJTL.Parameters("@nPrio").Direction = ParameterDirection.Input


        komJTL.Parameters("@cVersandLandISO").Direction = ParameterDirection.Input
        komJTL.Parameters("@nMigrationsFlag").Direction = ParameterDirection.Input
        komJTL.Parameters("@kRueckhalteGrund").Direction = ParameterDirection.Input
        komJTL.Parameters("@cUstID").Direction = ParameterDirection.Input

        komJTL.Parameters("@kFulfillmentLieferant").Direction = ParameterDirection.Input

        komJTL.Parameters("@cKundenauftragsnummer").Direction = ParameterDirection.Input
        komJTL.Parameters("@nCheckTicketAbgeholt").Direction = ParameterDirection.Input

        komJTL.Parameters("@cKampagne").Direction = ParameterDirection.Input
        komJTL.Parameters("@cKampagneParam").Direction = ParameterDirection.Input
        komJTL.Parameters("@cKampagneName").Direction = ParameterDirection.Input

        komJTL.Parameters("@cUserAgent").Direction = ParameterDirection.Input
        komJTL.Parameters("@cReferrer").Direction = ParameterDirection.Input
        komJTL.Parameters("@nMaxLiefertage").Direction = ParameterDirection.Input
        komJTL.Parameters("@cUrsprungslieferland").Direction = ParameterDirection.Input
        komJTL.Parameters("@nExterneVersandOption").Direction = ParameterDirection.Input
        komJTL.Parameters("@cSprache").Direction = ParameterDirection.Input




        ' The connection opens only after every parameter is prepared, and the whole order is
        ' created by this single procedure call.
        konJTL.Open()
        ' The Try starts after Open, so a failed Open throws straight to the caller with no open
        ' connection left behind to close.
        Try
            ' The returned row count is not used. Output parameter values can be read only once
            ' this call has finished.
            komJTL.ExecuteNonQuery()
            ' Reads @kBestellung once the procedure has run and returns it as Object, so callers must
            ' convert it to an Integer key themselves.
            spBestellungAnlegenAb15 = komJTL.Parameters("@kBestellung").Value
        Finally
            ' Closing in Finally releases the connection both after success and when the procedure
            ' raises an error, and any error still propagates to the caller afterwards.
            konJTL.Close()
        End Try

    End Function
End Class
