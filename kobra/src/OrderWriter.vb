' Writes a new order row through the SQL Server stored procedure spBestellungAnlegen and hands
' back the key that the procedure reports. The single function builds its own connection from the
' shared connection string Form1.DatenbankString and declares one typed parameter per column. It
' then fills the parameters from its arguments, sets their directions, runs the procedure and
' closes the connection. Nothing is kept between calls, because every call creates a fresh
' connection and command. All DateTime columns except the creation date, as well as two text
' columns and the status, get fixed values from the function itself.
Imports System.Data.Common
Imports System.Data.SqlClient
Partial Public Class OrderWriter

    Public Function spBestellungAnlegen(kRechnung As Integer, kBenutzer As Integer, kAdresse As Integer, kText As Integer, kKunde As Integer, cBestellNr As String, cTyp As String, cAnmerkung As String, dErstellt As Date, nZahlungsziel As Integer, kVersandArt As Integer, fVersandBruttoPreis As Decimal, fRabatt As Decimal, kInetBestellung As Integer, cVersandInfo As String, dVersandt As String, cIdentCode As String, cBeschreibung As String, cInet As String, dLieferdatum As String, kBestellHinweis As Integer, cErloeskonto As String, cWaehrung As String, fFaktor As Decimal, kShop As Integer, kFirma As Integer, kLogistik As Integer, nPlatform As Integer, kSprache As Integer, fGutschein As Decimal, dGedruckt As String, dMailVersandt As String, cInetBestellnr As String, kZahlungsArt As Integer, kLieferAdresse As Integer, kRechnungsAdresse As Integer, nIGL As Integer, nUSTFrei As Integer, cStatus As String, dVersandMail As String, dZahlungsMail As String, cUserName As String, cVerwendungszweck As String, fSkonto As Decimal, kColor As Integer, nStorno As Integer, cModulID As String, nZahlungsTyp As Integer, nHatUpload As Integer, fZusatzGewicht As Decimal, nKomplettAusgeliefert As Integer, dBezahlt As String, kSplitBestellung As Integer, nGesperrt As Integer, cPUIZahlungsdaten As String, nPrio As Integer, kBestellung As Integer)
        ' The variables use the provider-neutral DbConnection and DbCommand types, but the objects
        ' are SqlClient ones. That matters because the SqlParameter objects added below are only
        ' accepted by a SqlCommand's collection.
        Dim verbindung As DbConnection = New SqlConnection()
        ' The connection string is read from shared state on Form1 on every call. It must already
        ' hold a usable value, or the Open call further down throws.
        verbindung.ConnectionString = Form1.DatenbankString

        Dim befehl As DbCommand = New SqlCommand()
        ' With StoredProcedure, CommandText is taken as the procedure name and SqlClient passes
        ' the parameters by name. So the order of the Add calls need not follow the procedure's
        ' declaration, but each name must match one that the procedure declares.
        befehl.CommandType = CommandType.StoredProcedure
        befehl.CommandText = "spBestellungAnlegen"
        befehl.Connection = verbindung

        ' Added first, like the others, but its value and its InputOutput direction are set only
        ' after every other parameter is filled.
        befehl.Parameters.Add(New SqlParameter("@tbestellung_kbestellung", SqlDbType.Int))
        befehl.Parameters.Add(New SqlParameter("@tbestellung_krechnung", SqlDbType.Int))
        befehl.Parameters.Add(New SqlParameter("@tbestellung_kbenutzer", SqlDbType.Int))
        befehl.Parameters.Add(New SqlParameter("@tbestellung_kadresse", SqlDbType.Int))
        befehl.Parameters.Add(New SqlParameter("@tbestellung_ktext", SqlDbType.Int))
        befehl.Parameters.Add(New SqlParameter("@tbestellung_kkunde", SqlDbType.Int))
        ' For VarChar and Char parameters with a size, the size is the most characters sent, and a
        ' longer string is cut to that length. For example, a 50-character cBestellNr reaches the
        ' procedure as its first 40 characters.
        befehl.Parameters.Add(New SqlParameter("@tbestellung_cbestellnr", SqlDbType.VarChar, 40))
        ' Size 1 means cTyp, cBeschreibung and cInet each arrive as a single character. For
        ' example, "AB" passed as cTyp is sent as "A".
        befehl.Parameters.Add(New SqlParameter("@tbestellung_ctyp", SqlDbType.[Char], 1))
        befehl.Parameters.Add(New SqlParameter("@tbestellung_canmerkung", SqlDbType.VarChar, 4500))
        befehl.Parameters.Add(New SqlParameter("@tbestellung_derstellt", SqlDbType.DateTime))
        ' TinyInt holds 0 to 255, so the Integer arguments bound to TinyInt parameters must stay
        ' in that range. These are nZahlungsziel, nPlatform, nIGL, nUSTFrei, nStorno,
        ' nKomplettAusgeliefert, nGesperrt and nPrio. A value such as 300 or -1 makes the
        ' conversion fail when the command executes, not when it is assigned.
        befehl.Parameters.Add(New SqlParameter("@tbestellung_nzahlungsziel", SqlDbType.TinyInt))
        befehl.Parameters.Add(New SqlParameter("@tbestellung_kversandart", SqlDbType.Int))
        befehl.Parameters.Add(New SqlParameter("@tbestellung_fversandbruttopreis", SqlDbType.[Decimal], 28, 15))
        befehl.Parameters.Add(New SqlParameter("@tbestellung_frabatt", SqlDbType.[Decimal], 28, 15))
        befehl.Parameters.Add(New SqlParameter("@tbestellung_kinetbestellung", SqlDbType.Int))
        befehl.Parameters.Add(New SqlParameter("@tbestellung_cversandinfo", SqlDbType.VarChar, 255))
        befehl.Parameters.Add(New SqlParameter("@tbestellung_dversandt", SqlDbType.DateTime))
        befehl.Parameters.Add(New SqlParameter("@tbestellung_cidentcode", SqlDbType.VarChar, 255))
        befehl.Parameters.Add(New SqlParameter("@tbestellung_cbeschreibung", SqlDbType.[Char], 1))
        befehl.Parameters.Add(New SqlParameter("@tbestellung_cinet", SqlDbType.[Char], 1))
        befehl.Parameters.Add(New SqlParameter("@tbestellung_dlieferdatum", SqlDbType.DateTime))
        befehl.Parameters.Add(New SqlParameter("@tbestellung_kbestellhinweis", SqlDbType.Int))
        befehl.Parameters.Add(New SqlParameter("@tbestellung_cerloeskonto", SqlDbType.VarChar, 64))
        befehl.Parameters.Add(New SqlParameter("@tbestellung_cwaehrung", SqlDbType.VarChar, 20))
        befehl.Parameters.Add(New SqlParameter("@tbestellung_ffaktor", SqlDbType.[Decimal], 28, 15))
        befehl.Parameters.Add(New SqlParameter("@tbestellung_kShop", SqlDbType.Int))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_kFirma", SqlDbType.Int))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_kLogistik", SqlDbType.Int))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_nPlatform", SqlDbType.TinyInt))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_kSprache", SqlDbType.Int))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_fGutschein", SqlDbType.[Decimal], 28, 15))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_dGedruckt", SqlDbType.DateTime))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_dMailVersandt", SqlDbType.DateTime))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_cInetBestellnr", SqlDbType.VarChar, 50))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_kZahlungsArt", SqlDbType.Int))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_kLieferAdresse", SqlDbType.Int))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_kRechnungsAdresse", SqlDbType.Int))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_nIGL", SqlDbType.TinyInt))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_nUSTFrei", SqlDbType.TinyInt))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_cStatus", SqlDbType.VarChar, 255))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_dVersandMail", SqlDbType.DateTime))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_dZahlungsMail", SqlDbType.DateTime))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_cUserName", SqlDbType.VarChar, 255))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_cVerwendungszweck", SqlDbType.VarChar, 255))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_fSkonto", SqlDbType.[Decimal], 28, 15))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_kColor", SqlDbType.Int))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_nStorno", SqlDbType.TinyInt))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_cModulID", SqlDbType.VarChar, 255))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_nZahlungsTyp", SqlDbType.Int))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_nHatUpload", SqlDbType.Int))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_fZusatzGewicht", SqlDbType.[Decimal], 28, 15))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_nKomplettAusgeliefert", SqlDbType.TinyInt))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_dBezahlt", SqlDbType.DateTime))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_kSplitBestellung", SqlDbType.Int))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_nGesperrt", SqlDbType.TinyInt))
        ' No size is given here, so SqlClient infers it from the value at execution time. A long
        ' cPUIZahlungsdaten is therefore sent whole instead of being cut like the sized VarChar
        ' parameters above.
        befehl.Parameters.Add(New SqlParameter("@tBestellung_cPUIZahlungsdaten", SqlDbType.VarChar))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_nPrio", SqlDbType.TinyInt))
        ' cPseudo, cPackliste and nBestellungStatus have no matching argument; the function
        ' assigns their values itself further down.
        befehl.Parameters.Add(New SqlParameter("@tBestellung_cPseudo", SqlDbType.VarChar))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_cPackliste", SqlDbType.VarChar))
        befehl.Parameters.Add(New SqlParameter("@tBestellung_nBestellungStatus", SqlDbType.TinyInt))
        ' Each value is set by looking up the parameter under the name used in its Add call. A
        ' name that matches no added parameter makes the collection throw instead of creating a
        ' new parameter.
        befehl.Parameters("@tbestellung_krechnung").Value = kRechnung
        befehl.Parameters("@tbestellung_kbenutzer").Value = kBenutzer
        befehl.Parameters("@tbestellung_kadresse").Value = kAdresse
        befehl.Parameters("@tbestellung_ktext").Value = kText
        befehl.Parameters("@tbestellung_kkunde").Value = kKunde
        ' A String argument that is Nothing leaves the parameter Value as null. SqlClient treats
        ' that as "not supplied", unlike DBNull.Value, which sends SQL NULL. A Nothing string
        ' therefore falls back to the procedure's default, or fails if the procedure has none.
        befehl.Parameters("@tbestellung_cbestellnr").Value = cBestellNr
        befehl.Parameters("@tbestellung_ctyp").Value = cTyp
        befehl.Parameters("@tbestellung_canmerkung").Value = cAnmerkung
        ' dErstellt is the only date argument that is actually sent. A Date below the SQL DateTime
        ' range, such as an uninitialised Date, fails when the command executes.
        befehl.Parameters("@tbestellung_derstellt").Value = dErstellt
        befehl.Parameters("@tbestellung_nzahlungsziel").Value = nZahlungsziel
        befehl.Parameters("@tbestellung_kversandart").Value = kVersandArt
        befehl.Parameters("@tbestellung_fversandbruttopreis").Value = fVersandBruttoPreis
        befehl.Parameters("@tbestellung_frabatt").Value = fRabatt
        befehl.Parameters("@tbestellung_kinetbestellung").Value = kInetBestellung
        befehl.Parameters("@tbestellung_cversandinfo").Value = cVersandInfo
        ' dVersandt goes out as SQL NULL no matter which string the caller passes. DBNull.Value,
        ' not Nothing, is what makes SqlClient send an explicit NULL.
        befehl.Parameters("@tbestellung_dversandt").Value = DBNull.Value
        befehl.Parameters("@tbestellung_cidentcode").Value = cIdentCode
        befehl.Parameters("@tbestellung_cbeschreibung").Value = cBeschreibung
        befehl.Parameters("@tbestellung_cinet").Value = cInet
        ' The dlieferdatum column is likewise sent as NULL, independent of the dLieferdatum
        ' argument.
        befehl.Parameters("@tbestellung_dlieferdatum").Value = DBNull.Value
        befehl.Parameters("@tbestellung_kbestellhinweis").Value = kBestellHinweis
        befehl.Parameters("@tbestellung_cerloeskonto").Value = cErloeskonto
        befehl.Parameters("@tbestellung_cwaehrung").Value = cWaehrung
        befehl.Parameters("@tbestellung_ffaktor").Value = fFaktor
        befehl.Parameters("@tbestellung_kShop").Value = kShop
        befehl.Parameters("@tBestellung_kFirma").Value = kFirma
        befehl.Parameters("@tBestellung_kLogistik").Value = kLogistik
        befehl.Parameters("@tBestellung_nPlatform").Value = nPlatform
        befehl.Parameters("@tBestellung_kSprache").Value = kSprache
        befehl.Parameters("@tBestellung_fGutschein").Value = fGutschein
        ' dGedruckt and dMailVersandt are also NULL. Together with dVersandMail, dZahlungsMail and
        ' dBezahlt below, every DateTime parameter except derstellt leaves this function as NULL.
        befehl.Parameters("@tBestellung_dGedruckt").Value = DBNull.Value
        befehl.Parameters("@tBestellung_dMailVersandt").Value = DBNull.Value
        befehl.Parameters("@tBestellung_cInetBestellnr").Value = cInetBestellnr
        befehl.Parameters("@tBestellung_kZahlungsArt").Value = kZahlungsArt
        befehl.Parameters("@tBestellung_kLieferAdresse").Value = kLieferAdresse
        befehl.Parameters("@tBestellung_kRechnungsAdresse").Value = kRechnungsAdresse
        befehl.Parameters("@tBestellung_nIGL").Value = nIGL
        befehl.Parameters("@tBestellung_nUSTFrei").Value = nUSTFrei
        befehl.Parameters("@tBestellung_cStatus").Value = cStatus
        befehl.Parameters("@tBestellung_dVersandMail").Value = DBNull.Value
        befehl.Parameters("@tBestellung_dZahlungsMail").Value = DBNull.Value
        befehl.Parameters("@tBestellung_cUserName").Value = cUserName
        befehl.Parameters("@tBestellung_cVerwendungszweck").Value = cVerwendungszweck
        befehl.Parameters("@tBestellung_fSkonto").Value = fSkonto
        befehl.Parameters("@tBestellung_kColor").Value = kColor
        befehl.Parameters("@tBestellung_nStorno").Value = nStorno
        befehl.Parameters("@tBestellung_cModulID").Value = cModulID
        befehl.Parameters("@tBestellung_nZahlungsTyp").Value = nZahlungsTyp
        befehl.Parameters("@tBestellung_nHatUpload").Value = nHatUpload
        befehl.Parameters("@tBestellung_fZusatzGewicht").Value = fZusatzGewicht
        befehl.Parameters("@tBestellung_nKomplettAusgeliefert").Value = nKomplettAusgeliefert
        ' The same NULL rule applies to dBezahlt, so the dBezahlt string argument has no effect on
        ' what is sent.
        befehl.Parameters("@tBestellung_dBezahlt").Value = DBNull.Value
        befehl.Parameters("@tBestellung_kSplitBestellung").Value = kSplitBestellung
        befehl.Parameters("@tBestellung_nGesperrt").Value = nGesperrt
        befehl.Parameters("@tBestellung_cPUIZahlungsdaten").Value = cPUIZahlungsdaten
        befehl.Parameters("@tBestellung_nPrio").Value = nPrio
        ' cPseudo and cPackliste are sent as NULL. Because their size is inferred from the value,
        ' a NULL value needs no declared size.
        befehl.Parameters("@tBestellung_cPseudo").Value = DBNull.Value
        befehl.Parameters("@tBestellung_cPackliste").Value = DBNull.Value
        ' The status column is fixed at 0 for every row this function writes, which fits the
        ' TinyInt range.
        befehl.Parameters("@tBestellung_nBestellungStatus").Value = 0
        befehl.Parameters("@tbestellung_kbestellung").Value = kBestellung
        ' InputOutput sends the kBestellung passed in, and after execution the parameter holds
        ' the key that the procedure gives back.
        befehl.Parameters("@tbestellung_kbestellung").Direction = ParameterDirection.InputOutput
        ' A new SqlParameter is already Input by default, so these lines only restate that
        ' default; the key parameter above is the one exception. @tbestellung_kinetbestellung has
        ' no line here and stays Input through that same default.
        befehl.Parameters("@tbestellung_krechnung").Direction = ParameterDirection.Input
        befehl.Parameters("@tbestellung_kbenutzer").Direction = ParameterDirection.Input
        befehl.Parameters("@tbestellung_kadresse").Direction = ParameterDirection.Input
        befehl.Parameters("@tbestellung_ktext").Direction = ParameterDirection.Input
        befehl.Parameters("@tbestellung_kkunde").Direction = ParameterDirection.Input
        befehl.Parameters("@tbestellung_cbestellnr").Direction = ParameterDirection.Input
        befehl.Parameters("@tbestellung_ctyp").Direction = ParameterDirection.Input
        befehl.Parameters("@tbestellung_canmerkung").Direction = ParameterDirection.Input
        befehl.Parameters("@tbestellung_derstellt").Direction = ParameterDirection.Input
        befehl.Parameters("@tbestellung_nzahlungsziel").Direction = ParameterDirection.Input
        befehl.Parameters("@tbestellung_kversandart").Direction = ParameterDirection.Input
        befehl.Parameters("@tbestellung_fversandbruttopreis").Direction = ParameterDirection.Input
        befehl.Parameters("@tbestellung_frabatt").Direction = ParameterDirection.Input
        befehl.Parameters("@tbestellung_cversandinfo").Direction = ParameterDirection.Input
        befehl.Parameters("@tbestellung_dversandt").Direction = ParameterDirection.Input
        befehl.Parameters("@tbestellung_cidentcode").Direction = ParameterDirection.Input
        befehl.Parameters("@tbestellung_cbeschreibung").Direction = ParameterDirection.Input
        befehl.Parameters("@tbestellung_cinet").Direction = ParameterDirection.Input
        befehl.Parameters("@tbestellung_dlieferdatum").Direction = ParameterDirection.Input
        befehl.Parameters("@tbestellung_kbestellhinweis").Direction = ParameterDirection.Input
        befehl.Parameters("@tbestellung_cerloeskonto").Direction = ParameterDirection.Input
        befehl.Parameters("@tbestellung_cwaehrung").Direction = ParameterDirection.Input
        befehl.Parameters("@tbestellung_ffaktor").Direction = ParameterDirection.Input
        befehl.Parameters("@tbestellung_kShop").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_kFirma").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_kLogistik").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_nPlatform").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_kSprache").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_fGutschein").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_dGedruckt").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_dMailVersandt").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_cInetBestellnr").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_kZahlungsArt").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_kLieferAdresse").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_kRechnungsAdresse").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_nIGL").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_nUSTFrei").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_cStatus").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_dVersandMail").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_dZahlungsMail").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_cUserName").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_cVerwendungszweck").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_fSkonto").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_kColor").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_nStorno").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_cModulID").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_nZahlungsTyp").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_nHatUpload").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_fZusatzGewicht").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_nKomplettAusgeliefert").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_dBezahlt").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_kSplitBestellung").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_nGesperrt").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_cPUIZahlungsdaten").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_nPrio").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_cPseudo").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_nBestellungStatus").Direction = ParameterDirection.Input
        befehl.Parameters("@tBestellung_cPackliste").Direction = ParameterDirection.Input
        ' Open sits outside the Try. If it throws, no connection is open, the Finally block is
        ' never entered, and the exception goes straight to the caller.
        verbindung.Open()
        Try
            ' This runs the procedure; the values of output and InputOutput parameters are only
            ' available after it returns. Any server error, such as an out-of-range TinyInt or a
            ' missing required parameter, surfaces here and leaves through the Finally.
            befehl.ExecuteNonQuery()
            ' The value is read after execution, so it holds what the procedure wrote into the key
            ' parameter. If the procedure never assigns it, the incoming kBestellung comes back
            ' unchanged, and if it assigns NULL, the caller receives DBNull.
            Return befehl.Parameters("@tbestellung_kbestellung").Value
        Finally
            ' Finally runs both after a successful Return and after an exception from
            ' ExecuteNonQuery, so the connection is closed on either path. The return value has
            ' already been taken from the parameter, so closing does not change it.
            verbindung.Close()
        End Try
    End Function

End Class
