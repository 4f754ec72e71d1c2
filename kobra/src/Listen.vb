Imports System.Data.SqlClient

Public Module Listen

    ''' <summary>
    ''' Fills the list with the rows of a query (parameters @p0, @p1 ...): one item a row, the first
    ''' column its text, the others its subitems; dates as dd.MM.yyyy.
    ''' </summary>
    Public Sub FillList(liste As ListView, sql As String, ParamArray werte As Object())
        liste.Items.Clear()
        Try
            Using con As New SqlConnection(Form1.DatenbankString)
                Dim cmd As New SqlCommand(sql, con)
                For i = 0 To werte.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, If(werte(i), ""))
                Next
                con.Open()
                Dim reader As SqlDataReader = cmd.ExecuteReader()
                While reader.Read()
                    Dim item = liste.Items.Add(reader(0).ToString())
                    For i = 1 To reader.FieldCount - 1
                        item.SubItems.Add(If(TypeOf reader(i) Is Date, CDate(reader(i)).ToString("dd.MM.yyyy"), reader(i).ToString()))
                    Next
                End While
            End Using
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
            Console.WriteLine(ex.Message)
        End Try
    End Sub

End Module
