Imports System.Data.SqlClient

''' <summary>Single-value lookups in the database of Form1.DatenbankString.</summary>
Public Class Internal

    ''' <summary>The first value of column in table where whereColumn equals whereValue; "" when there is none.</summary>
    Public Function SQLAbfrage1(ByVal table As String, ByVal column As String, ByVal whereColumn As String, ByVal whereValue As String) As String
        Return Abfrage("SELECT TOP 1 [" & column & "] FROM [" & table & "] WHERE [" & whereColumn & "] = @wert", whereValue)
    End Function

    ''' <summary>The ERP order key (tBestellung) of an order number; "" when there is none.</summary>
    Public Function kBESTELLUNGread(ByVal bestellnummer As String) As String
        Return Abfrage("SELECT TOP 1 kBestellung FROM tBestellung WHERE cBestellNr = @wert", bestellnummer)
    End Function

    Private Function Abfrage(ByVal sql As String, ByVal wert As String) As String
        Using connection As New SqlConnection(Form1.DatenbankString)
            Using command As New SqlCommand(sql, connection)
                command.Parameters.AddWithValue("@wert", If(wert, ""))
                connection.Open()
                Dim value = command.ExecuteScalar()
                If value Is Nothing OrElse IsDBNull(value) Then Return ""
                Return value.ToString()
            End Using
        End Using
    End Function

End Class
