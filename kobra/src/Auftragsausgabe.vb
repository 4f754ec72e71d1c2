Imports System.Data.SqlClient
Imports System.Drawing.Printing

''' <summary>
''' The printout of an order: number, date, customer, device, fault and accessories, shown as a
''' preview of the page, from which "Drucken" sends it to the printer. kAuftrag is the order's ERP
''' order key, as AuftragsID.Kundenauftrag holds it.
''' </summary>
Public Class Auftragsausgabe
    Public kAuftrag As String
    ''' <summary>The lines of the printout.</summary>
    Public ReadOnly Zeilen As New List(Of String)

    ''' <summary>Shown again and again as My.Forms' dialog, so the order is read each time it appears.</summary>
    Private Sub LoadPrintout(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Not Visible Then Exit Sub
        Zeilen.Clear()
        Dim sql = "SELECT a.AuftragsID, a.erstellt, k.cFirma, k.cVorname, k.cName, g.cMarke, g.cModell, g.cSeriennr, a.Fehler, a.Zubehoer " &
                  "FROM AuftragsID a LEFT JOIN Kundenkontakt kk ON kk.Nummer = a.KundenID LEFT JOIN kunde k ON k.kKunde = kk.Kundennr " &
                  "LEFT JOIN Geraet g ON g.kgeraet = a.Geraet WHERE a.Kundenauftrag = @kAuftrag"
        Try
            Using con As New SqlConnection(Form1.DatenbankString)
                Dim cmd As New SqlCommand(sql, con)
                cmd.Parameters.AddWithValue("@kAuftrag", If(kAuftrag, ""))
                con.Open()
                Dim reader As SqlDataReader = cmd.ExecuteReader()
                While reader.Read()
                    Zeilen.Add("Auftrag: " & reader("AuftragsID").ToString())
                    Zeilen.Add("Datum: " & If(IsDBNull(reader("erstellt")), "", CDate(reader("erstellt")).ToString("dd.MM.yyyy")))
                    Zeilen.Add("Kunde: " & Trim(reader("cFirma").ToString() & " " & reader("cVorname").ToString() & " " & reader("cName").ToString()))
                    Zeilen.Add("Gerät: " & reader("cMarke").ToString() & " " & reader("cModell").ToString() & ", Seriennr. " & reader("cSeriennr").ToString())
                    Zeilen.Add("Fehler: " & reader("Fehler").ToString())
                    Zeilen.Add("Zubehör: " & reader("Zubehoer").ToString())
                End While
            End Using
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
            Console.WriteLine(ex.Message)
        End Try
        Dim seite As New Bitmap(picSeite.Width, picSeite.Height)
        Using g = Graphics.FromImage(seite)
            g.Clear(Color.White)
            DrawPage(g, New Rectangle(80, 80, seite.Width - 160, seite.Height - 160))
        End Using
        picSeite.Image = seite
    End Sub

    Private Sub DrawPage(g As Graphics, rand As Rectangle)
        Using schrift As New Font("Arial", 12)
            Dim y = CSng(rand.Top)
            For Each zeile In Zeilen
                g.DrawString(zeile, schrift, Brushes.Black, rand.Left, y)
                y += schrift.GetHeight(g) * 1.5F
            Next
        End Using
    End Sub

    Private Sub cmdDrucken_Click(sender As Object, e As EventArgs) Handles cmdDrucken.Click
        Dim dokument As New PrintDocument()
        AddHandler dokument.PrintPage, Sub(s, seite) DrawPage(seite.Graphics, seite.MarginBounds)
        Try
            dokument.Print()
        Catch ex As InvalidPrinterException
            MsgBox("Fehler: " & ex.Message)
        End Try
    End Sub
End Class
