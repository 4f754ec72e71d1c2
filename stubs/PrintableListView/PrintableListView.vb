' Stand-in for the PrintableListView control library, which no package registry serves: a ListView
' that prints its rows. Only the members that kobra uses.
Imports System.Drawing
Imports System.Configuration
Imports System.IO
Imports System.Windows.Forms

Namespace PrintableListView

    Public Class PrintableListView
        Inherits ListView

        ''' <summary>The heading printed above the rows.</summary>
        Public Property Title As String = ""

        ''' <summary>Shrinks the columns to the width of the page.</summary>
        Public Property FitToPage As Boolean

        ''' <summary>
        ''' Prints the title, the column headers and the rows, page by page. The printer is a stand-in
        ''' too: each page goes as a PNG image into the folder of the setting Druckordner of the calling
        ''' program (appSettings), or else kobra-druck in the temp folder.
        ''' </summary>
        Public Sub Print()
            Dim folder = If(ConfigurationManager.AppSettings("Druckordner"), Path.Combine(Path.GetTempPath(), "kobra-druck"))
            Directory.CreateDirectory(folder)
            Dim stamp = Date.Now.ToString("yyyyMMdd-HHmmss-fff")
            Dim row = 0
            Dim page = 0
            Do
                page += 1
                Using sheet As New Bitmap(827, 1169)
                    Using g = Graphics.FromImage(sheet)
                        g.Clear(Color.White)
                        row = PrintPage(g, New Rectangle(50, 50, 727, 1069), row)
                    End Using
                    sheet.Save(Path.Combine(folder, Name & "-" & stamp & "-" & page & ".png"), Imaging.ImageFormat.Png)
                End Using
            Loop While row < Items.Count
        End Sub

        Private Function PrintPage(g As Graphics, bounds As Rectangle, firstRow As Integer) As Integer
            Dim total = Columns.Cast(Of ColumnHeader)().Sum(Function(c) c.Width)
            Dim scale = If(FitToPage AndAlso total > 0, CSng(bounds.Width / total), 1.0F)
            Dim y = CSng(bounds.Top)
            Using bold As New Font(Font, FontStyle.Bold)
                If Title <> "" Then
                    g.DrawString(Title, bold, Brushes.Black, bounds.Left, y)
                    y += bold.GetHeight(g) * 2
                End If
                y = PrintLine(g, bold, Columns.Cast(Of ColumnHeader)().Select(Function(c) c.Text), scale, bounds.Left, y)
            End Using
            Dim row = firstRow
            While row < Items.Count AndAlso y + Font.GetHeight(g) <= bounds.Bottom
                y = PrintLine(g, Font, Items(row).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text), scale, bounds.Left, y)
                row += 1
            End While
            Return row
        End Function

        Private Function PrintLine(g As Graphics, font As Font, texts As IEnumerable(Of String), scale As Single, x As Single, y As Single) As Single
            Dim i = 0
            For Each cell In texts.Take(Columns.Count)
                Dim width = Columns(i).Width * scale
                g.DrawString(cell, font, Brushes.Black, New RectangleF(x, y, width, font.GetHeight(g)))
                x += width
                i += 1
            Next
            Return y + font.GetHeight(g)
        End Function
    End Class

End Namespace
