' Adds and deletes order positions by calling stored procedures in the bestellungen schema through
' SqlClient. Each shared function builds its own connection from the caller's connection string
' and a stored-procedure command, then declares, fills and directs the parameters by name. It
' opens the connection, runs the command and closes the connection, so no connection state is
' shared between calls. Creating a position returns the new key from an output parameter. Deleting
' identifies the position by that key.
Imports System.Data.SqlClient
Imports System.Data
Partial Public Class OrderProcedures

#Region "Public Shared Functions"
    ''' <summary>
    ''' Creates one order position from the caller's values and returns the procedure's kPos output
    ''' as an Object. That key is the value spBestellposLoeschen later takes as kBestellpos.
    ''' </summary>
    Public Shared Function spBestellposAnlegen(ByVal dbString As String, ByVal kArtikel As Integer, ByVal kBestellung As Integer, ByVal fVKPreis As Decimal, ByVal fMwSt As Decimal, ByVal nAnzahl As Decimal, ByVal fRabatt As Decimal, ByVal cString As String, ByVal fVKNetto As Decimal, ByVal cArtNr As String, ByVal nType As Integer, ByVal cHinweis As String, ByVal nHatUpload As Integer, ByVal cUnique As String, ByVal kKonfigitem As Integer, ByVal nDropshipping As Integer, ByVal fEkNetto As Decimal, ByVal cOrderItemId As String, ByVal cItemId As String, ByVal cTransactionID As String, ByVal kAmazonBestellungPos As Integer, ByVal nSort As Integer, ByVal kBestellStueckliste As Integer) As Object
        Dim dbConnection As System.Data.Common.DbConnection
        Dim dbCommand As System.Data.Common.DbCommand

        ' The connection only gets its string here and is not opened until every parameter is
        ' configured.
        dbConnection = New SqlClient.SqlConnection
        dbConnection.ConnectionString = dbString
        dbCommand = New SqlClient.SqlCommand

        'Befehl aufbauen
        dbCommand.CommandType = System.Data.CommandType.StoredProcedure
        ' The procedure name is schema-qualified, so it resolves to bestellungen no matter which
        ' default schema the login has.
        dbCommand.CommandText = "bestellungen.spBestellposAnlegen"
        dbCommand.Connection = dbConnection

        'Parameter anhaengen
        dbCommand.Parameters.Add(New SqlClient.SqlParameter("kArtikel", SqlDbType.Int))
        dbCommand.Parameters.Add(New SqlClient.SqlParameter("kBestellung", SqlDbType.Int))
        dbCommand.Parameters.Add(New SqlClient.SqlParameter("fVKPreis", SqlDbType.Decimal))
        dbCommand.Parameters.Add(New SqlClient.SqlParameter("fMwSt", SqlDbType.Decimal))
        dbCommand.Parameters.Add(New SqlClient.SqlParameter("nAnzahl", SqlDbType.Decimal))
        dbCommand.Parameters.Add(New SqlClient.SqlParameter("fRabatt", SqlDbType.Decimal))
        ' For the VarChar parameters, the size given caps how much of each string is transmitted
        ' to the procedure.
        dbCommand.Parameters.Add(New SqlClient.SqlParameter("cString", SqlDbType.VarChar, 255))
        dbCommand.Parameters.Add(New SqlClient.SqlParameter("fVKNetto", SqlDbType.Decimal))
        dbCommand.Parameters.Add(New SqlClient.SqlParameter("cArtNr", SqlDbType.VarChar, 100))
        ' nType arrives as Integer but is sent as TinyInt, so a value outside 0 to 255 fails when
        ' the command executes. nDropshipping below has the same limit.
        dbCommand.Parameters.Add(New SqlClient.SqlParameter("nType", SqlDbType.TinyInt))
        dbCommand.Parameters.Add(New SqlClient.SqlParameter("cHinweis", SqlDbType.VarChar, 2000))
        dbCommand.Parameters.Add(New SqlClient.SqlParameter("nHatUpload", SqlDbType.Int))
        dbCommand.Parameters.Add(New SqlClient.SqlParameter("cUnique", SqlDbType.VarChar, 30))
        dbCommand.Parameters.Add(New SqlClient.SqlParameter("kKonfigitem", SqlDbType.Int))
        dbCommand.Parameters.Add(New SqlClient.SqlParameter("nDropshipping", SqlDbType.TinyInt))
        dbCommand.Parameters.Add(New SqlClient.SqlParameter("fEkNetto", SqlDbType.Decimal))
        dbCommand.Parameters.Add(New SqlClient.SqlParameter("cOrderItemId", SqlDbType.VarChar, 255))
        dbCommand.Parameters.Add(New SqlClient.SqlParameter("cItemId", SqlDbType.VarChar, 255))
        dbCommand.Parameters.Add(New SqlClient.SqlParameter("cTransactionID", SqlDbType.VarChar, 255))
        dbCommand.Parameters.Add(New SqlClient.SqlParameter("kAmazonBestellungPos", SqlDbType.Int))
        dbCommand.Parameters.Add(New SqlClient.SqlParameter("nSort", SqlDbType.Int))
        dbCommand.Parameters.Add(New SqlClient.SqlParameter("kBestellStueckliste", SqlDbType.Int))
        ' cPosKorpus and the next parameter take no caller argument and are always filled with
        ' fixed values below.
        dbCommand.Parameters.Add(New SqlClient.SqlParameter("cPosKorpus", SqlDbType.VarChar, 255))
        ' This parameter's name comes from a resource lookup. The same lookup is repeated when the
        ' value and the direction are set, so all three calls must return the same string.
        dbCommand.Parameters.Add(New SqlClient.SqlParameter(AppHost.ResourceStrings.GetString(3200), SqlDbType.Int))
        ' kPos gets no input value. It only carries the new key back out.
        dbCommand.Parameters.Add(New SqlClient.SqlParameter("kPos", SqlDbType.Int))

        'Eingabeparameter setzen
        dbCommand.Parameters("kArtikel").Value = kArtikel
        ' The values are copied straight through with no checks, so range and length rules are
        ' left to the procedure and to the parameter types above.
        dbCommand.Parameters("kBestellung").Value = kBestellung
        dbCommand.Parameters("fVKPreis").Value = fVKPreis
        dbCommand.Parameters("fMwSt").Value = fMwSt
        dbCommand.Parameters("nAnzahl").Value = nAnzahl
        dbCommand.Parameters("fRabatt").Value = fRabatt
        dbCommand.Parameters("cString").Value = cString
        dbCommand.Parameters("fVKNetto").Value = fVKNetto
        dbCommand.Parameters("cArtNr").Value = cArtNr
        dbCommand.Parameters("nType").Value = nType
        dbCommand.Parameters("cHinweis").Value = cHinweis
        dbCommand.Parameters("nHatUpload").Value = nHatUpload
        dbCommand.Parameters("cUnique").Value = cUnique
        dbCommand.Parameters("kKonfigitem").Value = kKonfigitem
        dbCommand.Parameters("nDropshipping").Value = nDropshipping
        dbCommand.Parameters("fEkNetto").Value = fEkNetto
        dbCommand.Parameters("cOrderItemId").Value = cOrderItemId
        dbCommand.Parameters("cItemId").Value = cItemId
        dbCommand.Parameters("cTransactionID").Value = cTransactionID
        dbCommand.Parameters("kAmazonBestellungPos").Value = kAmazonBestellungPos
        dbCommand.Parameters("nSort").Value = nSort
        dbCommand.Parameters("kBestellStueckliste").Value = kBestellStueckliste
        ' cPosKorpus is always sent as database NULL and the resource-named parameter always as 0,
        ' so callers cannot set either one.
        dbCommand.Parameters("cPosKorpus").Value = System.DBNull.Value
        dbCommand.Parameters(AppHost.ResourceStrings.GetString(3200)).Value = 0

        'Richtung des Parameter setzen
        dbCommand.Parameters("kArtikel").Direction = ParameterDirection.Input
        dbCommand.Parameters("kBestellung").Direction = ParameterDirection.Input
        dbCommand.Parameters("fVKPreis").Direction = ParameterDirection.Input
        dbCommand.Parameters("fMwSt").Direction = ParameterDirection.Input
        dbCommand.Parameters("nAnzahl").Direction = ParameterDirection.Input
        dbCommand.Parameters("fRabatt").Direction = ParameterDirection.Input
        dbCommand.Parameters("cString").Direction = ParameterDirection.Input
        dbCommand.Parameters("fVKNetto").Direction = ParameterDirection.Input
        dbCommand.Parameters("cArtNr").Direction = ParameterDirection.Input
        dbCommand.Parameters("nType").Direction = ParameterDirection.Input
        dbCommand.Parameters("cHinweis").Direction = ParameterDirection.Input
        dbCommand.Parameters("nHatUpload").Direction = ParameterDirection.Input
        dbCommand.Parameters("cUnique").Direction = ParameterDirection.Input
        dbCommand.Parameters("kKonfigitem").Direction = ParameterDirection.Input
        dbCommand.Parameters("nDropshipping").Direction = ParameterDirection.Input
        dbCommand.Parameters("fEkNetto").Direction = ParameterDirection.Input
        dbCommand.Parameters("cOrderItemId").Direction = ParameterDirection.Input
        dbCommand.Parameters("cItemId").Direction = ParameterDirection.Input
        dbCommand.Parameters("cTransactionID").Direction = ParameterDirection.Input
        dbCommand.Parameters("kAmazonBestellungPos").Direction = ParameterDirection.Input
        dbCommand.Parameters("nSort").Direction = ParameterDirection.Input
        dbCommand.Parameters("kBestellStueckliste").Direction = ParameterDirection.Input
        dbCommand.Parameters("cPosKorpus").Direction = ParameterDirection.Input
        dbCommand.Parameters(AppHost.ResourceStrings.GetString(3200)).Direction = ParameterDirection.Input
        ' kPos is the only parameter that is not an input. Its value can be read only after the
        ' command has executed.
        dbCommand.Parameters("kPos").Direction = ParameterDirection.Output

        ' The connection opens outside the Try block, so a failed open throws before there is
        ' anything to close.
        dbConnection.Open()
        Try
            dbCommand.ExecuteNonQuery()
        Finally
            ' Closing in Finally releases the connection even when the procedure raises an error.
            ' That error still propagates, and the kPos read below is then skipped.
            dbConnection.Close()
        End Try

        ' Output parameters are filled once ExecuteNonQuery returns, so closing the connection
        ' first keeps the value. It comes back as an Object and is DBNull.Value if the procedure
        ' never assigns kPos, so callers must convert and check it.
        spBestellposAnlegen = dbCommand.Parameters("kPos").Value
    End Function

    ''' <summary>
    ''' Deletes one order position by its key, using the same build, open, execute and close
    ''' sequence as the create function.
    ''' </summary>
    Public Shared Function spBestellposLoeschen(ByVal dbString As String, ByVal kBestellpos As Integer) As Object
        Dim dbConnection As System.Data.Common.DbConnection
        Dim dbCommand As System.Data.Common.DbCommand

        dbConnection = New SqlClient.SqlConnection
        dbConnection.ConnectionString = dbString
        dbCommand = New SqlClient.SqlCommand

        'Befehl aufbauen
        dbCommand.CommandType = System.Data.CommandType.StoredProcedure
        dbCommand.CommandText = "bestellungen.spBestellposLoeschen"
        dbCommand.Connection = dbConnection

        'Parameter anhaengen
        dbCommand.Parameters.Add(New SqlClient.SqlParameter("xml", SqlDbType.Xml))
        dbCommand.Parameters.Add(New SqlClient.SqlParameter("kPos", SqlDbType.Int))

        'Eingabeparameter setzen
        dbCommand.Parameters("xml").Value = System.DBNull.Value
        dbCommand.Parameters("kPos").Value = kBestellpos

        'Richtung des Parameter setzen
        dbCommand.Parameters("xml").Direction = ParameterDirection.Input
        dbCommand.Parameters("kPos").Direction = ParameterDirection.Input
        ' As in the create function, the open happens before the Try, and any error from the
        ' procedure reaches the caller after the connection is closed.
        dbConnection.Open()
        Try
            dbCommand.ExecuteNonQuery()
        Finally
            dbConnection.Close()
        End Try
    End Function

#End Region
End Class
