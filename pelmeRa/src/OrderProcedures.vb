' Creates one order row by calling the SQL Server stored procedure spBestellungAnlegen and returns
' the value the procedure writes to its @kBestellung output parameter. The single Shared function
' first builds a SqlCommand and declares every procedure parameter with its SQL type. It then
' copies the caller's values in, fixes a few values itself and marks the directions. Only then
' does it open the connection, execute the procedure and close the connection again in a Finally
' block. No connection or command outlives a call, so calls share no state and the caller passes
' the connection string every time.
Option Strict Off
Option Explicit On

Imports System.Data.Common
Imports System.Data.SqlClient

Partial Public Class OrderProcedures
#Region "JTL: Funktionen"

#Region "Bestellung"
    Public Shared Function spBestellungAnlegen(ByVal dbString As String, ByVal kRechnung As Integer, ByVal kBenutzer As Integer, ByVal kAdresse As Integer, ByVal kText As Integer, ByVal kKunde As Integer, ByVal cBestellNr As String, ByVal cTyp As String, ByVal cAnmerkung As String, ByVal dErstellt As Date, ByVal nZahlungsziel As Integer, ByVal kVersandArt As Integer, ByVal fVersandBruttoPreis As Decimal, ByVal fRabatt As Decimal, ByVal kInetBestellung As Integer, ByVal cVersandInfo As String, ByVal dVersandt As String, ByVal cIdentCode As String, ByVal cBeschreibung As String, ByVal cInet As String, ByVal dLieferdatum As String, ByVal kBestellHinweis As Integer, ByVal cErloeskonto As String, ByVal cWaehrung As String, ByVal fFaktor As Decimal, ByVal kShop As Integer, ByVal kFirma As Integer, ByVal kLogistik As Integer, ByVal nPlatform As Integer, ByVal kSprache As Integer, ByVal fGutschein As Decimal, ByVal dGedruckt As String, ByVal dMailVersandt As String, ByVal cInetBestellnr As String, ByVal kZahlungsArt As Integer, ByVal kLieferAdresse As Integer, ByVal kRechnungsAdresse As Integer, ByVal nIGL As Integer, ByVal nUSTFrei As Integer, ByVal cStatus As String, ByVal dVersandMail As String, ByVal dZahlungsMail As String, ByVal cUserName As String, ByVal cVerwendungszweck As String, ByVal fSkonto As Decimal, ByVal kColor As Integer, ByVal nStorno As Integer, ByVal cModulID As String, ByVal nZahlungsTyp As Integer, ByVal nHatUpload As Integer, ByVal fZusatzGewicht As Decimal, ByVal nKomplettAusgeliefert As Integer, ByVal dBezahlt As String, ByVal kSplitBestellung As Integer, nGesperrt As Integer, cPUIZahlungsdaten As String, nPrio As Integer) As Object

        ' Declared as the provider-neutral base types, but the objects assigned below are
        ' SqlClient ones, which the SqlParameter instances added later depend on.
        Dim connection As DbConnection
        Dim command As DbCommand

        ' The connection is only configured here and opened just before execution, so it stays
        ' open no longer than the procedure call itself.
        connection = New SqlConnection
        connection.ConnectionString = dbString

        ' The whole command is prepared before any contact with the server, so errors in this
        ' setup phase happen without a connection being open.
        command = New SqlCommand
        ' With StoredProcedure, CommandText is just the procedure name and every value travels as
        ' a typed parameter, never spliced into SQL text, so strings such as cAnmerkung need no
        ' quoting or escaping.
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = "spBestellungAnlegen"
        command.Connection = connection

        ' The output key parameter gets no input value; its direction is switched to Output
        ' further down, and its position in the collection has no effect on binding.
        command.Parameters.Add(New SqlParameter("@kBestellung", SqlDbType.Int))
        command.Parameters.Add(New SqlParameter("@kRechnung", SqlDbType.Int))
        command.Parameters.Add(New SqlParameter("@kBenutzer", SqlDbType.Int))
        command.Parameters.Add(New SqlParameter("@kAdresse", SqlDbType.Int))
        command.Parameters.Add(New SqlParameter("@kText", SqlDbType.Int))
        command.Parameters.Add(New SqlParameter("@kKunde", SqlDbType.Int))
        ' For VarChar and Char parameters the size caps what is sent: a cBestellNr of 50
        ' characters arrives as its first 40. The Char(1) parameters cTyp, cBeschreibung and cInet
        ' carry a single character.
        command.Parameters.Add(New SqlParameter("@cBestellNr", SqlDbType.VarChar, 40))
        command.Parameters.Add(New SqlParameter("@cTyp", SqlDbType.Char, 1))
        command.Parameters.Add(New SqlParameter("@cAnmerkung", SqlDbType.VarChar, 4500))
        command.Parameters.Add(New SqlParameter("@dErstellt", SqlDbType.DateTime))
        ' TinyInt holds 0 to 255, so an Integer argument such as nZahlungsziel = 300 cannot be
        ' converted for this parameter and makes the execution throw. The same limit applies to
        ' nPlatform, nIGL, nUSTFrei, nStorno, nKomplettAusgeliefert, nGesperrt and nPrio.
        command.Parameters.Add(New SqlParameter("@nZahlungsziel", SqlDbType.TinyInt))
        command.Parameters.Add(New SqlParameter("@kVersandArt", SqlDbType.Int))
        command.Parameters.Add(New SqlParameter("@fVersandBruttoPreis", SqlDbType.Decimal, 28, 15))
        command.Parameters.Add(New SqlParameter("@fRabatt", SqlDbType.Decimal, 28, 15))
        command.Parameters.Add(New SqlParameter("@kInetBestellung", SqlDbType.Int))
        command.Parameters.Add(New SqlParameter("@cVersandInfo", SqlDbType.VarChar, 255))
        command.Parameters.Add(New SqlParameter("@dVersandt", SqlDbType.DateTime))
        command.Parameters.Add(New SqlParameter("@cIdentCode", SqlDbType.VarChar, 255))
        command.Parameters.Add(New SqlParameter("@cBeschreibung", SqlDbType.Char, 1))
        command.Parameters.Add(New SqlParameter("@cInet", SqlDbType.Char, 1))
        command.Parameters.Add(New SqlParameter("@dLieferdatum", SqlDbType.DateTime))
        command.Parameters.Add(New SqlParameter("@kBestellHinweis", SqlDbType.Int))
        command.Parameters.Add(New SqlParameter("@cErloeskonto", SqlDbType.VarChar, 64))
        command.Parameters.Add(New SqlParameter("@cWaehrung", SqlDbType.VarChar, 20))
        command.Parameters.Add(New SqlParameter("@fFaktor", SqlDbType.Decimal, 28, 15))
        command.Parameters.Add(New SqlParameter("@kShop", SqlDbType.Int))
        command.Parameters.Add(New SqlParameter("@kFirma", SqlDbType.Int))
        command.Parameters.Add(New SqlParameter("@kLogistik", SqlDbType.Int))
        command.Parameters.Add(New SqlParameter("@nPlatform", SqlDbType.TinyInt))
        command.Parameters.Add(New SqlParameter("@kSprache", SqlDbType.Int))
        command.Parameters.Add(New SqlParameter("@fGutschein", SqlDbType.Decimal, 28, 15))
        command.Parameters.Add(New SqlParameter("@dGedruckt", SqlDbType.DateTime))
        command.Parameters.Add(New SqlParameter("@dMailVersandt", SqlDbType.DateTime))
        command.Parameters.Add(New SqlParameter("@cInetBestellnr", SqlDbType.VarChar, 50))
        command.Parameters.Add(New SqlParameter("@kZahlungsArt", SqlDbType.Int))
        command.Parameters.Add(New SqlParameter("@kLieferAdresse", SqlDbType.Int))
        command.Parameters.Add(New SqlParameter("@kRechnungsAdresse", SqlDbType.Int))
        command.Parameters.Add(New SqlParameter("@nIGL", SqlDbType.TinyInt))
        command.Parameters.Add(New SqlParameter("@nUSTFrei", SqlDbType.TinyInt))
        command.Parameters.Add(New SqlParameter("@cStatus", SqlDbType.VarChar, 255))
        command.Parameters.Add(New SqlParameter("@dVersandMail", SqlDbType.DateTime))
        command.Parameters.Add(New SqlParameter("@dZahlungsMail", SqlDbType.DateTime))
        command.Parameters.Add(New SqlParameter("@cUserName", SqlDbType.VarChar, 255))
        command.Parameters.Add(New SqlParameter("@cVerwendungszweck", SqlDbType.VarChar, 255))
        command.Parameters.Add(New SqlParameter("@fSkonto", SqlDbType.Decimal, 28, 15))
        command.Parameters.Add(New SqlParameter("@kColor", SqlDbType.Int))
        command.Parameters.Add(New SqlParameter("@nStorno", SqlDbType.TinyInt))
        command.Parameters.Add(New SqlParameter("@cModulID", SqlDbType.VarChar, 255))
        command.Parameters.Add(New SqlParameter("@nZahlungsTyp", SqlDbType.Int))
        command.Parameters.Add(New SqlParameter("@nHatUpload", SqlDbType.Int))
        command.Parameters.Add(New SqlParameter("@fZusatzGewicht", SqlDbType.Decimal, 28, 15))
        command.Parameters.Add(New SqlParameter("@nKomplettAusgeliefert", SqlDbType.TinyInt))
        command.Parameters.Add(New SqlParameter("@dBezahlt", SqlDbType.DateTime))
        command.Parameters.Add(New SqlParameter("@kSplitBestellung", SqlDbType.Int))
        command.Parameters.Add(New SqlParameter("@nGesperrt", SqlDbType.TinyInt))
        ' Declared without a size, so SqlClient derives the length from the string actually
        ' assigned instead of capping it.
        command.Parameters.Add(New SqlParameter("@cPUIZahlungsdaten", SqlDbType.VarChar))
        command.Parameters.Add(New SqlParameter("@nPrio", SqlDbType.TinyInt))
        ' These three procedure parameters have no matching method argument; the method supplies
        ' their values itself below.
        command.Parameters.Add(New SqlParameter("@cAnmerkungIntern", SqlDbType.VarChar))
        command.Parameters.Add(New SqlParameter("@cPersonenbezogeneDaten", SqlDbType.VarChar))
        command.Parameters.Add(New SqlParameter("@Geloescht", SqlDbType.TinyInt))

        ' Each value is set by looking the parameter up by name, so a misspelled name here throws
        ' an IndexOutOfRangeException at this line, before anything is sent.
        command.Parameters("@kRechnung").Value = kRechnung
        command.Parameters("@kBenutzer").Value = kBenutzer
        command.Parameters("@kAdresse").Value = kAdresse
        command.Parameters("@kText").Value = kText
        command.Parameters("@kKunde").Value = kKunde
        command.Parameters("@cBestellNr").Value = cBestellNr
        command.Parameters("@cTyp").Value = cTyp
        command.Parameters("@cAnmerkung").Value = cAnmerkung
        command.Parameters("@dErstellt").Value = dErstellt
        command.Parameters("@nZahlungsziel").Value = nZahlungsziel
        command.Parameters("@kVersandArt").Value = kVersandArt
        command.Parameters("@fVersandBruttoPreis").Value = fVersandBruttoPreis
        command.Parameters("@fRabatt").Value = fRabatt
        command.Parameters("@kInetBestellung").Value = kInetBestellung
        command.Parameters("@cVersandInfo").Value = cVersandInfo
        ' The procedure receives SQL NULL for this date, as it does for every other date parameter
        ' assigned DBNull.Value below; only @dErstellt carries a real DateTime. DBNull.Value is
        ' what sends NULL, whereas a Value of Nothing would leave the parameter unsent, so the
        ' procedure's default would apply.
        command.Parameters("@dVersandt").Value = System.DBNull.Value
        command.Parameters("@cIdentCode").Value = cIdentCode
        command.Parameters("@cBeschreibung").Value = cBeschreibung
        command.Parameters("@cInet").Value = cInet
        command.Parameters("@dLieferdatum").Value = System.DBNull.Value
        command.Parameters("@kBestellHinweis").Value = kBestellHinweis
        command.Parameters("@cErloeskonto").Value = cErloeskonto
        command.Parameters("@cWaehrung").Value = cWaehrung
        command.Parameters("@fFaktor").Value = fFaktor
        command.Parameters("@kShop").Value = kShop
        command.Parameters("@kFirma").Value = kFirma
        command.Parameters("@kLogistik").Value = kLogistik
        command.Parameters("@nPlatform").Value = nPlatform
        command.Parameters("@kSprache").Value = kSprache
        command.Parameters("@fGutschein").Value = fGutschein
        command.Parameters("@dGedruckt").Value = System.DBNull.Value
        command.Parameters("@dMailVersandt").Value = System.DBNull.Value
        command.Parameters("@cInetBestellnr").Value = cInetBestellnr
        command.Parameters("@kZahlungsArt").Value = kZahlungsArt
        command.Parameters("@kLieferAdresse").Value = kLieferAdresse
        command.Parameters("@kRechnungsAdresse").Value = kRechnungsAdresse
        command.Parameters("@nIGL").Value = nIGL
        command.Parameters("@nUSTFrei").Value = nUSTFrei
        command.Parameters("@cStatus").Value = cStatus
        command.Parameters("@dVersandMail").Value = System.DBNull.Value
        command.Parameters("@dZahlungsMail").Value = System.DBNull.Value
        command.Parameters("@cUserName").Value = cUserName
        command.Parameters("@cVerwendungszweck").Value = cVerwendungszweck
        command.Parameters("@fSkonto").Value = fSkonto
        command.Parameters("@kColor").Value = kColor
        command.Parameters("@nStorno").Value = nStorno
        command.Parameters("@cModulID").Value = cModulID
        command.Parameters("@nZahlungsTyp").Value = nZahlungsTyp
        command.Parameters("@nHatUpload").Value = nHatUpload
        command.Parameters("@fZusatzGewicht").Value = fZusatzGewicht
        command.Parameters("@nKomplettAusgeliefert").Value = nKomplettAusgeliefert
        command.Parameters("@dBezahlt").Value = System.DBNull.Value
        command.Parameters("@kSplitBestellung").Value = kSplitBestellung
        command.Parameters("@nGesperrt").Value = nGesperrt
        command.Parameters("@cPUIZahlungsdaten").Value = cPUIZahlungsdaten
        command.Parameters("@nPrio").Value = nPrio
        ' The internal remark and the personal-data text are sent as NULL on every call made
        ' through this method.
        command.Parameters("@cAnmerkungIntern").Value = System.DBNull.Value
        command.Parameters("@cPersonenbezogeneDaten").Value = System.DBNull.Value
        ' Every order created through this method is sent with @Geloescht fixed at 0.
        command.Parameters("@Geloescht").Value = 0

        ' @kBestellung is the only output parameter, and whatever the procedure assigns to it
        ' becomes the method's return value. The Input settings that follow restate the default
        ' direction of a new SqlParameter. That default is why @kInetBestellung, which has no line
        ' of its own here, is still sent as input.
        command.Parameters("@kBestellung").Direction = ParameterDirection.Output
        command.Parameters("@kRechnung").Direction = ParameterDirection.Input
        command.Parameters("@kBenutzer").Direction = ParameterDirection.Input
        command.Parameters("@kAdresse").Direction = ParameterDirection.Input
        command.Parameters("@kText").Direction = ParameterDirection.Input
        command.Parameters("@kKunde").Direction = ParameterDirection.Input
        command.Parameters("@cBestellNr").Direction = ParameterDirection.Input
        command.Parameters("@cTyp").Direction = ParameterDirection.Input
        command.Parameters("@cAnmerkung").Direction = ParameterDirection.Input
        command.Parameters("@dErstellt").Direction = ParameterDirection.Input
        command.Parameters("@nZahlungsziel").Direction = ParameterDirection.Input
        command.Parameters("@kVersandArt").Direction = ParameterDirection.Input
        command.Parameters("@fVersandBruttoPreis").Direction = ParameterDirection.Input
        command.Parameters("@fRabatt").Direction = ParameterDirection.Input
        command.Parameters("@cVersandInfo").Direction = ParameterDirection.Input
        command.Parameters("@dVersandt").Direction = ParameterDirection.Input
        command.Parameters("@cIdentCode").Direction = ParameterDirection.Input
        command.Parameters("@cBeschreibung").Direction = ParameterDirection.Input
        command.Parameters("@cInet").Direction = ParameterDirection.Input
        command.Parameters("@dLieferdatum").Direction = ParameterDirection.Input
        command.Parameters("@kBestellHinweis").Direction = ParameterDirection.Input
        command.Parameters("@cErloeskonto").Direction = ParameterDirection.Input
        command.Parameters("@cWaehrung").Direction = ParameterDirection.Input
        command.Parameters("@fFaktor").Direction = ParameterDirection.Input
        command.Parameters("@kShop").Direction = ParameterDirection.Input
        command.Parameters("@kFirma").Direction = ParameterDirection.Input
        command.Parameters("@kLogistik").Direction = ParameterDirection.Input
        command.Parameters("@nPlatform").Direction = ParameterDirection.Input
        command.Parameters("@kSprache").Direction = ParameterDirection.Input
        command.Parameters("@fGutschein").Direction = ParameterDirection.Input
        command.Parameters("@dGedruckt").Direction = ParameterDirection.Input
        command.Parameters("@dMailVersandt").Direction = ParameterDirection.Input
        command.Parameters("@cInetBestellnr").Direction = ParameterDirection.Input
        command.Parameters("@kZahlungsArt").Direction = ParameterDirection.Input
        command.Parameters("@kLieferAdresse").Direction = ParameterDirection.Input
        command.Parameters("@kRechnungsAdresse").Direction = ParameterDirection.Input
        command.Parameters("@nIGL").Direction = ParameterDirection.Input
        command.Parameters("@nUSTFrei").Direction = ParameterDirection.Input
        command.Parameters("@cStatus").Direction = ParameterDirection.Input
        command.Parameters("@dVersandMail").Direction = ParameterDirection.Input
        command.Parameters("@dZahlungsMail").Direction = ParameterDirection.Input
        command.Parameters("@cUserName").Direction = ParameterDirection.Input
        command.Parameters("@cVerwendungszweck").Direction = ParameterDirection.Input
        command.Parameters("@fSkonto").Direction = ParameterDirection.Input
        command.Parameters("@kColor").Direction = ParameterDirection.Input
        command.Parameters("@nStorno").Direction = ParameterDirection.Input
        command.Parameters("@cModulID").Direction = ParameterDirection.Input
        command.Parameters("@nZahlungsTyp").Direction = ParameterDirection.Input
        command.Parameters("@nHatUpload").Direction = ParameterDirection.Input
        command.Parameters("@fZusatzGewicht").Direction = ParameterDirection.Input
        command.Parameters("@nKomplettAusgeliefert").Direction = ParameterDirection.Input
        command.Parameters("@dBezahlt").Direction = ParameterDirection.Input
        command.Parameters("@kSplitBestellung").Direction = ParameterDirection.Input
        command.Parameters("@nGesperrt").Direction = ParameterDirection.Input
        command.Parameters("@cPUIZahlungsdaten").Direction = ParameterDirection.Input
        command.Parameters("@nPrio").Direction = ParameterDirection.Input
        command.Parameters("@cAnmerkungIntern").Direction = ParameterDirection.Input
        command.Parameters("@Geloescht").Direction = ParameterDirection.Input
        command.Parameters("@cPersonenbezogeneDaten").Direction = ParameterDirection.Input

        ' Opened outside the Try: if Open throws, there is no open connection to close and the
        ' exception goes straight to the caller.
        connection.Open()
        Try
            ' Any result sets or row counts from the procedure are discarded; output parameter
            ' values are available once this call returns.
            command.ExecuteNonQuery()

            ' The output value is read while the connection is still open, before the Finally
            ' block runs, and the returned Object stays usable after Close.
            Return command.Parameters("@kBestellung").Value
        Finally
            ' Runs whether the procedure succeeded or threw, so a failing call never leaves this
            ' connection open; with SqlClient's default pooling, Close hands the underlying
            ' connection back to the pool.
            connection.Close()
        End Try
    End Function

#End Region

#End Region
End Class
