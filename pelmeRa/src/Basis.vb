Imports System.Data.SqlClient

Public Class Basis

    ''' <summary>
    ''' Runs one query on its own short-lived connection and returns the first column of the first
    ''' row as a String; "" when there is no row or the value is NULL.
    ''' </summary>
    Public Shared Function dbAbfrageEinfach(ByVal dbString As String, ByVal sql As String) As String
        Using connection As New SqlConnection(dbString)
            Using command As New SqlCommand(sql, connection)
                connection.Open()
                Dim value As Object = command.ExecuteScalar()
                If value Is Nothing OrElse IsDBNull(value) Then Return ""
                Return value.ToString()
            End Using
        End Using
    End Function

End Class
