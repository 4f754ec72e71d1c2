' Wraps four SQL Server stored procedures: one changes an order line, one deletes an order, one
' draws the next number for a name and company, and one fetches and advances a key for a name.
' Each method builds its own SqlConnection and SqlCommand from the connection string it is given.
' It then declares every procedure parameter by name and type, sets values and directions, opens
' the connection, runs ExecuteNonQuery and closes the connection in a Finally block. The methods
' share no state, so they can be called in any order. Results come back only as a fixed string or
' as an output parameter read after the connection is closed.
Imports System.Data.Common

Partial Public Class OrderProcedures

    ''' <summary>
    ''' Sends all fields of one order line to spBestellposAendern. The procedure also receives cISBN
    ''' and kMergeItem, which the caller cannot set. The method returns the string "OK" only when
    ''' nothing throws. Any error from Open or ExecuteNonQuery propagates to the caller, so "OK" is
    ''' the only value a caller ever receives.
    ''' </summary>
    Public Shared Function spBestellposAendern(ByVal dbString As String,
                                               ByVal kBestellpos As Int32,
                                               ByVal kArtikel As Int32,
                                               ByVal kBestellung As Int32,
                                               ByVal fVKPreis As Decimal,
                                               ByVal fMwSt As Decimal,
                                               ByVal nAnzahl As Decimal,
                                               ByVal fRabatt As Decimal,
                                               ByVal cString As String,
                                               ByVal fVKNetto As Decimal,
                                               ByVal cArtNr As String,
                                               ByVal nType As Int32,
                                               ByVal cHinweis As String,
                                               ByVal nHatUpload As Int32,
                                               ByVal cUnique As String,
                                               ByVal kKonfigitem As Int32,
                                               ByVal nDropshipping As Int32,
                                               ByVal fEkNetto As Decimal,
                                               ByVal cOrderItemId As String,
                                               ByVal cItemId As String,
                                               ByVal cTransactionID As String,
                                               ByVal kAmazonBestellungPos As Int32,
                                               ByVal nSort As Int32,
                                               ByVal kBestellStueckliste As Int32)
        Dim da_connection As DbConnection
        ' The variables are typed as the DbConnection and DbCommand base classes, but the objects
        ' are SqlClient ones, so the SqlParameter objects added below fit the command.
        da_connection = New SqlClient.SqlConnection
        da_connection.ConnectionString = dbString
        Dim da_command As DbCommand
        da_command = New SqlClient.SqlCommand
        da_command.CommandType = CommandType.StoredProcedure
        ' With CommandType.StoredProcedure, CommandText holds only the procedure name, and the
        ' parameters below are bound by name rather than spliced into SQL text.
        da_command.CommandText = "spBestellposAendern" ' #Stored Procedure#
        da_command.Connection = da_connection
        da_command.Parameters.Add(New SqlClient.SqlParameter("kBestellpos", SqlDbType.Int))
        da_command.Parameters.Add(New SqlClient.SqlParameter("kArtikel", SqlDbType.Int))
        da_command.Parameters.Add(New SqlClient.SqlParameter("kBestellung", SqlDbType.Int))
        da_command.Parameters.Add(New SqlClient.SqlParameter("fVKPreis", SqlDbType.Decimal))
        da_command.Parameters.Add(New SqlClient.SqlParameter("fMwSt", SqlDbType.Decimal))
        da_command.Parameters.Add(New SqlClient.SqlParameter("nAnzahl", SqlDbType.Decimal))
        da_command.Parameters.Add(New SqlClient.SqlParameter("fRabatt", SqlDbType.Decimal))
        ' For VarChar input parameters, the declared Size caps what is sent. A cString longer than
        ' 255 characters is cut to 255, and cArtNr is cut at 100.
        da_command.Parameters.Add(New SqlClient.SqlParameter("cString", SqlDbType.VarChar, 255))
        da_command.Parameters.Add(New SqlClient.SqlParameter("fVKNetto", SqlDbType.Decimal))
        da_command.Parameters.Add(New SqlClient.SqlParameter("cArtNr", SqlDbType.VarChar, 100))
        ' nType is an Int32 in the signature but goes out as TinyInt, which holds 0 to 255. A
        ' value such as 300 fails conversion when the command executes. nDropshipping at the next
        ' TinyInt has the same limit.
        da_command.Parameters.Add(New SqlClient.SqlParameter("nType", SqlDbType.TinyInt))
        da_command.Parameters.Add(New SqlClient.SqlParameter("cHinweis", SqlDbType.VarChar, 2000))
        da_command.Parameters.Add(New SqlClient.SqlParameter("nHatUpload", SqlDbType.Int))
        da_command.Parameters.Add(New SqlClient.SqlParameter("cUnique", SqlDbType.VarChar, 30))
        da_command.Parameters.Add(New SqlClient.SqlParameter("kKonfigitem", SqlDbType.Int))
        da_command.Parameters.Add(New SqlClient.SqlParameter("nDropshipping", SqlDbType.TinyInt))
        da_command.Parameters.Add(New SqlClient.SqlParameter("fEkNetto", SqlDbType.Decimal))
        da_command.Parameters.Add(New SqlClient.SqlParameter("cOrderItemId", SqlDbType.VarChar, 255))
        da_command.Parameters.Add(New SqlClient.SqlParameter("cItemId", SqlDbType.VarChar, 255))
        da_command.Parameters.Add(New SqlClient.SqlParameter("cTransactionID", SqlDbType.VarChar, 255))
        da_command.Parameters.Add(New SqlClient.SqlParameter("kAmazonBestellungPos", SqlDbType.Int))
        da_command.Parameters.Add(New SqlClient.SqlParameter("nSort", SqlDbType.Int))
        da_command.Parameters.Add(New SqlClient.SqlParameter("kBestellStueckliste", SqlDbType.Int))
        ' These two parameters have no matching method argument; their values are fixed a few
        ' lines below.
        da_command.Parameters.Add(New SqlClient.SqlParameter("cISBN", SqlDbType.VarChar, 255))
        da_command.Parameters.Add(New SqlClient.SqlParameter("kMergeItem", SqlDbType.Int))


        da_command.Parameters("kBestellpos").Value = kBestellpos
        da_command.Parameters("kArtikel").Value = kArtikel
        da_command.Parameters("kBestellung").Value = kBestellung
        da_command.Parameters("fVKPreis").Value = fVKPreis
        da_command.Parameters("fMwSt").Value = fMwSt
        da_command.Parameters("nAnzahl").Value = nAnzahl
        da_command.Parameters("fRabatt").Value = fRabatt
        ' If a string argument is Nothing, SqlClient does not send that parameter at all. The
        ' procedure then falls back to its default, or fails if it has none. Only DBNull.Value
        ' sends an explicit SQL NULL.
        da_command.Parameters("cString").Value = cString
        da_command.Parameters("fVKNetto").Value = fVKNetto
        da_command.Parameters("cArtNr").Value = cArtNr
        da_command.Parameters("nType").Value = nType
        da_command.Parameters("cHinweis").Value = cHinweis
        da_command.Parameters("nHatUpload").Value = nHatUpload
        da_command.Parameters("cUnique").Value = cUnique
        da_command.Parameters("kKonfigitem").Value = kKonfigitem
        da_command.Parameters("nDropshipping").Value = nDropshipping
        da_command.Parameters("fEkNetto").Value = fEkNetto
        da_command.Parameters("cOrderItemId").Value = cOrderItemId
        da_command.Parameters("cItemId").Value = cItemId
        da_command.Parameters("cTransactionID").Value = cTransactionID
        da_command.Parameters("kAmazonBestellungPos").Value = kAmazonBestellungPos
        da_command.Parameters("nSort").Value = nSort
        da_command.Parameters("kBestellStueckliste").Value = kBestellStueckliste
        ' cISBN always goes out as SQL NULL and kMergeItem always as 0.
        da_command.Parameters("cISBN").Value = DBNull.Value
        da_command.Parameters("kMergeItem").Value = 0


        ' Input is already the default direction for a new SqlParameter, so these assignments only
        ' make it explicit. Their order, with kBestellpos set last, has no effect.
        da_command.Parameters("kArtikel").Direction = ParameterDirection.Input
        da_command.Parameters("kBestellung").Direction = ParameterDirection.Input
        da_command.Parameters("fVKPreis").Direction = ParameterDirection.Input
        da_command.Parameters("fMwSt").Direction = ParameterDirection.Input
        da_command.Parameters("nAnzahl").Direction = ParameterDirection.Input
        da_command.Parameters("fRabatt").Direction = ParameterDirection.Input
        da_command.Parameters("cString").Direction = ParameterDirection.Input
        da_command.Parameters("fVKNetto").Direction = ParameterDirection.Input
        da_command.Parameters("cArtNr").Direction = ParameterDirection.Input
        da_command.Parameters("nType").Direction = ParameterDirection.Input
        da_command.Parameters("cHinweis").Direction = ParameterDirection.Input
        da_command.Parameters("nHatUpload").Direction = ParameterDirection.Input
        da_command.Parameters("cUnique").Direction = ParameterDirection.Input
        da_command.Parameters("kKonfigitem").Direction = ParameterDirection.Input
        da_command.Parameters("nDropshipping").Direction = ParameterDirection.Input
        da_command.Parameters("fEkNetto").Direction = ParameterDirection.Input
        da_command.Parameters("cOrderItemId").Direction = ParameterDirection.Input
        da_command.Parameters("cItemId").Direction = ParameterDirection.Input
        da_command.Parameters("cTransactionID").Direction = ParameterDirection.Input
        da_command.Parameters("kAmazonBestellungPos").Direction = ParameterDirection.Input
        da_command.Parameters("nSort").Direction = ParameterDirection.Input
        da_command.Parameters("kBestellStueckliste").Direction = ParameterDirection.Input
        da_command.Parameters("cISBN").Direction = ParameterDirection.Input
        da_command.Parameters("kMergeItem").Direction = ParameterDirection.Input
        da_command.Parameters("kBestellpos").Direction = ParameterDirection.Input

        ' Open comes before the Try block, so if Open itself throws, Close is never reached, and
        ' nothing needs closing.
        da_connection.Open()
        Try
            da_command.ExecuteNonQuery()
        Finally
            ' Close runs even when ExecuteNonQuery throws, which returns the connection to the
            ' pool before the exception propagates.
            da_connection.Close()
        End Try
        Return "OK"

    End Function

    '/////////////////////////////////////////////////////////////////////
    ' Parameter   [in]
    ' dbString          [String JTL Datenbank Connection String]
    '/////////////////////////////////////////////////////////////////////
    Public Shared Function spBestellungLöschen(ByVal dbString As String,
                                               ByVal kBestellung As Integer)

        ' Deletes the order identified by kBestellung through spBestellungLöschen. The function
        ' has no Return statement, so callers always receive Nothing. Failures show up only as
        ' exceptions raised after the connection is closed.
        Dim da_connection As DbConnection
        da_connection = New SqlClient.SqlConnection
        da_connection.ConnectionString = dbString
        Dim da_command As DbCommand
        da_command = New SqlClient.SqlCommand
        da_command.CommandType = CommandType.StoredProcedure
        da_command.CommandText = "spBestellungLöschen" ' #Stored Procedure#
        da_command.Connection = da_connection
        ' The Xml-typed parameter is declared so that the procedure receives it, even though no
        ' caller value feeds it.
        da_command.Parameters.Add(New SqlClient.SqlParameter("xmlParameter", SqlDbType.Xml))
        da_command.Parameters.Add(New SqlClient.SqlParameter("kBestellung", SqlDbType.Int))

        ' xmlParameter is always sent as an explicit SQL NULL, so kBestellung is the only
        ' parameter that carries caller data.
        da_command.Parameters("xmlParameter").Value = DBNull.Value
        da_command.Parameters("kBestellung").Value = kBestellung

        da_command.Parameters("xmlParameter").Direction = ParameterDirection.Input
        da_command.Parameters("kBestellung").Direction = ParameterDirection.Input
        ' The connection is opened before the Try, so the pattern matches the other methods: Close
        ' runs only once Open has succeeded.
        da_connection.Open()

        Try
            da_command.ExecuteNonQuery()
        Finally
            da_connection.Close()
        End Try

    End Function

    ''' <summary>
    ''' Asks spNaechsteNummer for the next number for cName within company kFirma and returns the
    ''' text the procedure writes to the cNummer output parameter. The function declares no return
    ''' type, so the result is an Object. It is a String when the procedure sets the parameter and
    ''' DBNull.Value when it does not, so callers convert it themselves.
    ''' </summary>
    Public Shared Function spNaechsteNummer(ByVal dbString As String, ByVal cName As String, ByVal kFirma As Integer)
        Dim da_connection As DbConnection
        da_connection = New SqlClient.SqlConnection
        da_connection.ConnectionString = dbString
        Dim da_command As DbCommand
        da_command = New SqlClient.SqlCommand
        da_command.CommandType = CommandType.StoredProcedure
        da_command.CommandText = "spNaechsteNummer" ' #Stored Procedure#
        da_command.Connection = da_connection
        da_command.Parameters.Add(New SqlClient.SqlParameter("cName", SqlDbType.VarChar, 100))
        da_command.Parameters.Add(New SqlClient.SqlParameter("kFirma", SqlDbType.Int))
        ' nHook is not taken from the caller; it is always sent as 0.
        da_command.Parameters.Add(New SqlClient.SqlParameter("nHook", SqlDbType.TinyInt))
        ' A variable-length output parameter needs a Size; without one, SqlClient rejects the
        ' command at execution. With Size 30, a longer number coming back from the procedure is
        ' cut to 30 characters.
        da_command.Parameters.Add(New SqlClient.SqlParameter("cNummer", SqlDbType.VarChar, 30))


        da_command.Parameters("cName").Value = cName
        da_command.Parameters("kFirma").Value = kFirma
        da_command.Parameters("nHook").Value = 0

        da_command.Parameters("cName").Direction = ParameterDirection.Input
        da_command.Parameters("kFirma").Direction = ParameterDirection.Input
        da_command.Parameters("nHook").Direction = ParameterDirection.Input
        ' Output, not InputOutput, so no value for cNummer is sent in, and the procedure alone
        ' fills it.
        da_command.Parameters("cNummer").Direction = ParameterDirection.Output

        da_connection.Open()

        Try
            da_command.ExecuteNonQuery()
        Finally
            da_connection.Close()
        End Try
        ' Output values stay on the parameter object after ExecuteNonQuery returns, so they can
        ' still be read here after the connection is closed.
        Return da_command.Parameters("cNummer").Value
    End Function

    ''' <summary>
    ''' Returns the key that spGetAndUpdatePK hands back for cName through the pk output parameter.
    ''' The result is an Object holding an Int32, or DBNull.Value if the procedure leaves pk unset.
    ''' Each call opens and closes its own connection.
    ''' </summary>
    Public Shared Function spGetAndUpdatePK(ByVal dbString As String, ByVal cName As String)
        Dim da_connection As DbConnection
        da_connection = New SqlClient.SqlConnection
        da_connection.ConnectionString = dbString
        Dim da_command As DbCommand
        da_command = New SqlClient.SqlCommand
        da_command.CommandType = CommandType.StoredProcedure
        da_command.CommandText = "spGetAndUpdatePK" ' #Stored Procedure#
        da_command.Connection = da_connection
        da_command.Parameters.Add(New SqlClient.SqlParameter("cName", SqlDbType.VarChar, 100))
        ' pk is a fixed-length Int, so unlike the VarChar output in spNaechsteNummer it needs no
        ' Size.
        da_command.Parameters.Add(New SqlClient.SqlParameter("pk", SqlDbType.Int))


        da_command.Parameters("cName").Value = cName

        da_command.Parameters("cName").Direction = ParameterDirection.Input
        ' pk is the only output, and no input value is given for it.
        da_command.Parameters("pk").Direction = ParameterDirection.Output

        da_connection.Open()

        Try
            da_command.ExecuteNonQuery()
        Finally
            da_connection.Close()
        End Try
        ' The value is read from the parameter after Close, the same way cNummer is read in
        ' spNaechsteNummer.
        Return da_command.Parameters("pk").Value

    End Function


End Class
