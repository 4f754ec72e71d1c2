' Calls one SQL Server stored procedure once and returns the value of its integer output
' parameter. The shared function builds a new connection and command from the given connection
' string and declares every procedure parameter with its SQL type and size. It then fills in the
' values, sets directions, executes, and reads the result back. StringDecode supplies the
' procedure name and every parameter name, so the declaration, value and direction lines must pass
' the same encoded string to reach the same parameter. Nothing is kept between calls, and each
' call opens and closes its own connection.
Imports System.Data.SqlClient

Partial Public Class OrderProcedures

#Region "Bestellung"


    ''' <summary>
    ''' No return type is declared, so the result comes back as Object. After a successful run it
    ''' holds the integer the procedure assigned to the output parameter, or DBNull.Value if the
    ''' procedure never set it, so callers should check for DBNull before converting. Every argument
    ''' goes in by value, and the return value is the only thing handed back to the caller.
    ''' </summary>
    Public Shared Function spBestellungAnlegenAb11(dbString As String, kRechnung As Integer, kBenutzer As Integer, kAdresse As Integer, kText As Integer, kKunde As Integer, cBestellNr As String, cTyp As String,
                                                   cAnmerkung As String, dErstellt As Date, nZahlungsziel As Integer, kVersandArt As Integer, fVersandBruttoPreis As Decimal, fRabatt As Decimal, kInetBestellung As Integer, cVersandInfo As String,
                                                   dVersandt As String, cIdentCode As String, cBeschreibung As String, cInet As String, dLieferdatum As String, kBestellHinweis As Integer, cErloeskonto As String, cWaehrung As String,
                                                   fFaktor As Decimal, kShop As Integer, kFirma As Integer, kLogistik As Integer, nPlatform As Integer, kSprache As Integer, fGutschein As Decimal, dGedruckt As String, dMailVersandt As String, cInetBestellnr As String, kZahlungsArt As Integer,
                                                   kLieferAdresse As Integer, kRechnungsAdresse As Integer, nIGL As Integer, nUSTFrei As Integer, cStatus As String, dVersandMail As String, dZahlungsMail As String, cUserName As String, cVerwendungszweck As String, fSkonto As Decimal, kColor As Integer,
                                                   nStorno As Integer, cModulID As String, nZahlungsTyp As Integer, nHatUpload As Integer, fZusatzGewicht As Decimal, nKomplettAusgeliefert As Integer, dBezahlt As String, kSplitBestellung As Integer,
                                                   nGesperrt As Integer, cPUIZahlungsdaten As String, nPrio As Integer, kRueckhalteGrund As Integer)
        ' The variables use the provider-neutral base types but hold SqlClient objects. Every
        ' parameter added below must therefore be a SqlParameter, because the underlying
        ' collection belongs to a SqlCommand.
        Dim conn As Common.DbConnection
        Dim cmd As Common.DbCommand
        ' A new connection object is made per call. With SqlClient pooling, Open and Close take a
        ' physical connection from, and give it back to, the pool that matches this exact
        ' connection string.
        conn = New SqlConnection
        conn.ConnectionString = dbString
        cmd = New SqlCommand
        ' With StoredProcedure, CommandText is read purely as a procedure name and parameters are
        ' bound by name. The order of the Add calls below therefore does not have to match the
        ' parameter order in the procedure.
        cmd.CommandType = CommandType.StoredProcedure
        ' The procedure name is produced by StringDecode when the call runs. If no procedure with
        ' that name exists in the database reached through dbString, ExecuteNonQuery raises the
        ' error, not this line.
        cmd.CommandText = StringDecode("10ZsaDFbCnWkvA8ThT0a")
        cmd.Connection = conn
        ' This parameter is declared first but is never given a value. It exists only to receive
        ' the procedure's result, once its direction is set to Output further down.
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZGueQd7="), SqlDbType.Int))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZwlgKg4rY3i"), SqlDbType.Int))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZkJvRN4kM3c"), SqlDbType.Int))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZwnqN4qffuB"), SqlDbType.Int))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZI1XtAfsZDg"), SqlDbType.Int))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10Z2ODzwoU24l"), SqlDbType.Int))
        ' A fixed Size sets the declared length sent to the server. The text parameters here use
        ' caps of 40, 64, 20, 50, 255 or 4500 characters, and a caller string longer than its cap
        ' does not reach the procedure in full.
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZOU4ztfkM3chISuy"), SqlDbType.VarChar, 40))
        ' SQL char is fixed-length. This one-character parameter, like the two for cBeschreibung
        ' and cInet, expects a single-character code, and an empty value is space-padded on the
        ' server.
        cmd.Parameters.Add(New SqlParameter(StringDecode("10Z5nYphfsZzr"), SqlDbType.Char, 1))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZI9a5eGWzSq"), SqlDbType.VarChar, 4500))
        ' dErstellt is the only DateTime parameter filled from an argument. SQL datetime starts in
        ' the year 1753, so an unset Date (year 1) is accepted here but fails when the command
        ' executes.
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZkPeWu0NEdV7HB7kc3d"), SqlDbType.DateTime))
        ' TinyInt holds only 0 to 255, and an Integer argument outside that range is rejected when
        ' the command runs. For example, nZahlungsziel 30 fits, while 300 or -1 cannot be sent.
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZkQl4JM0JNfc"), SqlDbType.TinyInt))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZMDIoIVzP3d"), SqlDbType.Int))
        ' Decimal(28,15) keeps 15 digits after the point and leaves 13 before it. For example,
        ' 1234.5 is sent as 1234.500000000000000, and a value of 10^13 or more exceeds the
        ' declared precision. Every Decimal parameter in this list uses the same shape.
        cmd.Parameters.Add(New SqlParameter(StringDecode("10Zh6q5SLfOvR"), SqlDbType.Decimal, 28, 15))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZxG8vLaQFA8v8nyaYxvP5Y"), SqlDbType.Decimal, 28, 15))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZRnP1CPGp4O"), SqlDbType.Int))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10Zh6q5RD923GwS"), SqlDbType.VarChar, 255))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZwM77JCiQo0t3Bn7"), SqlDbType.DateTime))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10Zy6yY9efAVy77HO"), SqlDbType.VarChar, 255))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZFpq7YiRyb7A8d8"), SqlDbType.Char, 1))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZnnIs0h5jZXZD0"), SqlDbType.Char, 1))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10Zb9jfIRpkOAiD"), SqlDbType.DateTime))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZyP9Z4rvrRv"), SqlDbType.Int))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZVsOdXqq49j7YgXBOGa"), SqlDbType.VarChar, 64))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZkYZrKXF7EJG"), SqlDbType.VarChar, 20))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10Z3TRmD57s4E"), SqlDbType.Decimal, 28, 15))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZCtY07TbFi3"), SqlDbType.Int))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10Zx35jixHV0J"), SqlDbType.Int))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZNU7lVDG9lf"), SqlDbType.Int))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZnpSjjX7LIuihf2LDE"), SqlDbType.TinyInt))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZuNAtf2ooDq"), SqlDbType.Int))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZCtY07OeGJyC1bQ"), SqlDbType.Decimal, 28, 15))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZTGkbWSnPd3AHd1Ku4"), SqlDbType.DateTime))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZfO8OaMWISGLU"), SqlDbType.DateTime))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10Z8rNNf7kO1PtTz"), SqlDbType.VarChar, 50))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10Zd5MVCkoMqH"), SqlDbType.Int))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZHBKcRFnT3T"), SqlDbType.Int))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZlS35NZIiQE0vKp88"), SqlDbType.Int))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZdU4yNKYl4c1HMfwE3"), SqlDbType.TinyInt))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZuNAtf2oz0"), SqlDbType.TinyInt))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZmFlgFLVRnP3UJZ"), SqlDbType.VarChar, 255))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZDbW22E1"), SqlDbType.DateTime))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZcQgBPDCrn"), SqlDbType.DateTime))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZYEcemqelFltKZOn8S"), SqlDbType.VarChar, 255))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZSazSU661iGq2"), SqlDbType.VarChar, 255))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10Ztz5V3odyn5XpNCFrF"), SqlDbType.Decimal, 28, 15))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZGPGZ35w1Dt5eg"), SqlDbType.Int))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZA1GUcorjNFeKhL"), SqlDbType.TinyInt))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZCyjJPNI18JmYFcjuyo"), SqlDbType.VarChar, 255))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10Z4Uh89NbeqUqiKMBJ7"), SqlDbType.Int))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10Z4wcuI3ePeBB1k"), SqlDbType.Int))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZFU7vCvCnkzb9YXy6"), SqlDbType.Decimal, 28, 15))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZmTLDXkt5Wu"), SqlDbType.TinyInt))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZuQ9t3fK6un"), SqlDbType.DateTime))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZwxzT9RBqI6"), SqlDbType.Int))
        ' No size is given here, so the length is inferred from the value at execution time. The
        ' same applies to the two VarChar parameters declared just after the next one.
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZaQOvPotXsyTrmg"), SqlDbType.VarChar))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10Z4SMdBZyHEom6my"), SqlDbType.TinyInt))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZL6YZTI9cnzTHog"), SqlDbType.VarChar))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZQUuGovUbE_jrGp_hA"), SqlDbType.VarChar))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10ZB_m6AQYm4gliz3_6W9"), SqlDbType.Int))
        cmd.Parameters.Add(New SqlParameter(StringDecode("10Z5ZtXF3gTm6dYLGQIpz"), SqlDbType.TinyInt))
        ' Each lookup repeats the StringDecode call used at declaration, and a name that matches
        ' no added parameter makes the indexer throw before anything reaches the server. A string
        ' argument that is Nothing leaves the value null, which SqlClient treats as a parameter
        ' not supplied. That differs from DBNull.Value, which sends an explicit NULL.
        cmd.Parameters(StringDecode("10ZwlgKg4rY3i")).Value = kRechnung
        cmd.Parameters(StringDecode("10ZkJvRN4kM3c")).Value = kBenutzer
        cmd.Parameters(StringDecode("10ZwnqN4qffuB")).Value = kAdresse
        cmd.Parameters(StringDecode("10ZI1XtAfsZDg")).Value = kText
        cmd.Parameters(StringDecode("10Z2ODzwoU24l")).Value = kKunde
        cmd.Parameters(StringDecode("10ZOU4ztfkM3chISuy")).Value = cBestellNr
        cmd.Parameters(StringDecode("10Z5nYphfsZzr")).Value = cTyp
        cmd.Parameters(StringDecode("10ZI9a5eGWzSq")).Value = cAnmerkung
        cmd.Parameters(StringDecode("10ZkPeWu0NEdV7HB7kc3d")).Value = dErstellt
        cmd.Parameters(StringDecode("10ZkQl4JM0JNfc")).Value = nZahlungsziel
        cmd.Parameters(StringDecode("10ZMDIoIVzP3d")).Value = kVersandArt
        cmd.Parameters(StringDecode("10Zh6q5SLfOvR")).Value = fVersandBruttoPreis
        cmd.Parameters(StringDecode("10ZxG8vLaQFA8v8nyaYxvP5Y")).Value = fRabatt
        cmd.Parameters(StringDecode("10ZRnP1CPGp4O")).Value = kInetBestellung
        cmd.Parameters(StringDecode("10Zh6q5RD923GwS")).Value = cVersandInfo
        ' This DateTime parameter is sent as database NULL. So are all other DateTime parameters
        ' except the creation date, and the two size-less VarChar parameters set near the end.
        cmd.Parameters(StringDecode("10ZwM77JCiQo0t3Bn7")).Value = DBNull.Value
        cmd.Parameters(StringDecode("10Zy6yY9efAVy77HO")).Value = cIdentCode
        cmd.Parameters(StringDecode("10ZFpq7YiRyb7A8d8")).Value = cBeschreibung
        cmd.Parameters(StringDecode("10ZnnIs0h5jZXZD0")).Value = cInet
        cmd.Parameters(StringDecode("10Zb9jfIRpkOAiD")).Value = DBNull.Value
        cmd.Parameters(StringDecode("10ZyP9Z4rvrRv")).Value = kBestellHinweis
        cmd.Parameters(StringDecode("10ZVsOdXqq49j7YgXBOGa")).Value = cErloeskonto
        cmd.Parameters(StringDecode("10ZkYZrKXF7EJG")).Value = cWaehrung
        cmd.Parameters(StringDecode("10Z3TRmD57s4E")).Value = fFaktor
        cmd.Parameters(StringDecode("10ZCtY07TbFi3")).Value = kShop
        cmd.Parameters(StringDecode("10Zx35jixHV0J")).Value = kFirma
        cmd.Parameters(StringDecode("10ZNU7lVDG9lf")).Value = kLogistik
        cmd.Parameters(StringDecode("10ZnpSjjX7LIuihf2LDE")).Value = nPlatform
        cmd.Parameters(StringDecode("10ZuNAtf2ooDq")).Value = kSprache
        cmd.Parameters(StringDecode("10ZCtY07OeGJyC1bQ")).Value = fGutschein
        cmd.Parameters(StringDecode("10ZTGkbWSnPd3AHd1Ku4")).Value = DBNull.Value
        cmd.Parameters(StringDecode("10ZfO8OaMWISGLU")).Value = DBNull.Value
        cmd.Parameters(StringDecode("10Z8rNNf7kO1PtTz")).Value = cInetBestellnr
        cmd.Parameters(StringDecode("10Zd5MVCkoMqH")).Value = kZahlungsArt
        cmd.Parameters(StringDecode("10ZHBKcRFnT3T")).Value = kLieferAdresse
        cmd.Parameters(StringDecode("10ZlS35NZIiQE0vKp88")).Value = kRechnungsAdresse
        cmd.Parameters(StringDecode("10ZdU4yNKYl4c1HMfwE3")).Value = nIGL
        cmd.Parameters(StringDecode("10ZuNAtf2oz0")).Value = nUSTFrei
        cmd.Parameters(StringDecode("10ZmFlgFLVRnP3UJZ")).Value = cStatus
        cmd.Parameters(StringDecode("10ZDbW22E1")).Value = DBNull.Value
        cmd.Parameters(StringDecode("10ZcQgBPDCrn")).Value = DBNull.Value
        cmd.Parameters(StringDecode("10ZYEcemqelFltKZOn8S")).Value = cUserName
        cmd.Parameters(StringDecode("10ZSazSU661iGq2")).Value = cVerwendungszweck
        cmd.Parameters(StringDecode("10Ztz5V3odyn5XpNCFrF")).Value = fSkonto
        cmd.Parameters(StringDecode("10ZGPGZ35w1Dt5eg")).Value = kColor
        cmd.Parameters(StringDecode("10ZA1GUcorjNFeKhL")).Value = nStorno
        cmd.Parameters(StringDecode("10ZCyjJPNI18JmYFcjuyo")).Value = cModulID
        cmd.Parameters(StringDecode("10Z4Uh89NbeqUqiKMBJ7")).Value = nZahlungsTyp
        cmd.Parameters(StringDecode("10Z4wcuI3ePeBB1k")).Value = nHatUpload
        cmd.Parameters(StringDecode("10ZFU7vCvCnkzb9YXy6")).Value = fZusatzGewicht
        cmd.Parameters(StringDecode("10ZmTLDXkt5Wu")).Value = nKomplettAusgeliefert
        cmd.Parameters(StringDecode("10ZuQ9t3fK6un")).Value = DBNull.Value
        cmd.Parameters(StringDecode("10ZwxzT9RBqI6")).Value = kSplitBestellung
        cmd.Parameters(StringDecode("10ZaQOvPotXsyTrmg")).Value = cPUIZahlungsdaten
        cmd.Parameters(StringDecode("10Z4SMdBZyHEom6my")).Value = nPrio
        cmd.Parameters(StringDecode("10ZL6YZTI9cnzTHog")).Value = DBNull.Value
        cmd.Parameters(StringDecode("10ZQUuGovUbE_jrGp_hA")).Value = DBNull.Value
        ' The TinyInt and Int parameters declared last both receive the constant 0 rather than a
        ' caller value. These assignments run in the reverse of their declaration order, which has
        ' no effect because every lookup is by name.
        cmd.Parameters(StringDecode("10Z5ZtXF3gTm6dYLGQIpz")).Value = 0
        cmd.Parameters(StringDecode("10ZB_m6AQYm4gliz3_6W9")).Value = 0
        ' The direction must be Output so that SqlClient copies the procedure's assigned value
        ' back into this parameter after execution. If it were left as Input, the parameter would
        ' be sent without a value and its result never read back.
        cmd.Parameters(StringDecode("10ZGueQd7=")).Direction = ParameterDirection.Output
        ' Input is already the default for a new SqlParameter, so this block only restates it. Any
        ' parameter not listed here is still sent as input with the value set above.
        cmd.Parameters(StringDecode("10ZwlgKg4rY3i")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZkJvRN4kM3c")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZwnqN4qffuB")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZI1XtAfsZDg")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10Z2ODzwoU24l")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZOU4ztfkM3chISuy")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10Z5nYphfsZzr")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZI9a5eGWzSq")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZkPeWu0NEdV7HB7kc3d")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZkQl4JM0JNfc")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZMDIoIVzP3d")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10Zh6q5SLfOvR")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZxG8vLaQFA8v8nyaYxvP5Y")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10Zh6q5RD923GwS")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZwM77JCiQo0t3Bn7")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10Zy6yY9efAVy77HO")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZFpq7YiRyb7A8d8")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZnnIs0h5jZXZD0")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10Zb9jfIRpkOAiD")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZyP9Z4rvrRv")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZVsOdXqq49j7YgXBOGa")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZkYZrKXF7EJG")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10Z3TRmD57s4E")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZCtY07TbFi3")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10Zx35jixHV0J")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZNU7lVDG9lf")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZnpSjjX7LIuihf2LDE")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZuNAtf2ooDq")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZCtY07OeGJyC1bQ")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZTGkbWSnPd3AHd1Ku4")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZfO8OaMWISGLU")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10Z8rNNf7kO1PtTz")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10Zd5MVCkoMqH")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZHBKcRFnT3T")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZlS35NZIiQE0vKp88")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZdU4yNKYl4c1HMfwE3")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZuNAtf2oz0")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZmFlgFLVRnP3UJZ")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZDbW22E1")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZcQgBPDCrn")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZYEcemqelFltKZOn8S")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZSazSU661iGq2")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10Ztz5V3odyn5XpNCFrF")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZGPGZ35w1Dt5eg")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZA1GUcorjNFeKhL")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZCyjJPNI18JmYFcjuyo")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10Z4Uh89NbeqUqiKMBJ7")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10Z4wcuI3ePeBB1k")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZFU7vCvCnkzb9YXy6")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZmTLDXkt5Wu")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZuQ9t3fK6un")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZwxzT9RBqI6")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZaQOvPotXsyTrmg")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10Z4SMdBZyHEom6my")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZL6YZTI9cnzTHog")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10Z5ZtXF3gTm6dYLGQIpz")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZB_m6AQYm4gliz3_6W9")).Direction = ParameterDirection.Input
        cmd.Parameters(StringDecode("10ZQUuGovUbE_jrGp_hA")).Direction = ParameterDirection.Input
        ' Open sits outside the Try. If it throws, no connection is open, the exception goes
        ' straight to the caller, and the Finally block is never entered.
        conn.Open()
        Try
            ' Output values can be read only after execution completes. An error raised inside the
            ' procedure surfaces here as a SqlException, which skips the Return while Finally
            ' still closes the connection.
            cmd.ExecuteNonQuery()
            ' The output value is read before Finally runs. It would also survive Close, since it
            ' lives on the parameter object rather than on the connection.
            Return cmd.Parameters(StringDecode("10ZGueQd7=")).Value
        Finally
            ' This runs on both success and failure and hands the connection back to the pool. The
            ' command object itself is not disposed here and is left to the garbage collector.
            conn.Close()
        End Try
    End Function

#End Region

End Class
