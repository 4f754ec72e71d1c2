Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The stand-in's database "erp" with the ERP's tables, kobra's schema and the sample data; the
''' file root of the orders is a folder of its own.
''' </summary>
Public Class KobraDatabase
    Inherits SqlServerFixture

    Public ReadOnly Dateiablage As String = Path.Combine(Path.GetTempPath(), "kobra.Tests.dateien-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        MyBase.New({"erp", "kobra/sql/schema.sql", "erp", "kobra/sql/beispieldaten.sql"})
        Directory.CreateDirectory(Dateiablage)
        Execute("UPDATE Pfad SET ServerPfad = @p0 WHERE id = 1", Dateiablage)
    End Sub
End Class

''' <summary>
''' Runs the forms on a thread of their own, as a user meets them: the main window with its pages,
''' and the message boxes the code opens, which are answered and whose texts are kept.
''' </summary>
Public Module Ui

    ''' <summary>The texts of the message boxes answered so far.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>How the next message boxes with Yes and No are answered.</summary>
    Public Answer As DialogResult = DialogResult.Yes

    ''' <summary>Opens the main window on the database and runs the test with it.</summary>
    Public Sub WithMainWindow(db As SqlServerFixture, test As Action(Of Form1))
        OnUiThread(db, Sub()
                           Using main As New Form1()
                               main.Show()
                               test(main)
                           End Using
                       End Sub)
    End Sub

    ''' <summary>Runs the test on a thread of its own, answering message boxes, with the database set.</summary>
    Public Sub OnUiThread(db As SqlServerFixture, test As Action)
        Dim failure As Exception = Nothing
        Dim thread As New Threading.Thread(
            Sub()
                Dim answering As New Timer With {.Interval = 50}
                Try
                    Messages.Clear()
                    Answer = DialogResult.Yes
                    AddHandler answering.Tick, AddressOf AnswerMessageBoxes
                    answering.Start()
                    Form1.DatenbankString = db.ConnectionString
                    test()
                Catch ex As Exception
                    failure = ex
                Finally
                    answering.Dispose()
                End Try
            End Sub)
        thread.SetApartmentState(Threading.ApartmentState.STA)
        thread.Start()
        Assert.True(thread.Join(120000), "the test did not end")
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Private Sub AnswerMessageBoxes()
        For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
            Dim field = Function(name As String) box.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
            Messages.Add(CStr(field("msgbox_text")))
            box.DialogResult = If(CType(field("msgbox_buttons"), MessageBoxButtons) = MessageBoxButtons.OK, DialogResult.OK, Answer)
        Next
    End Sub

    ''' <summary>The page that the main window shows.</summary>
    Public Function Page(Of T As Form)(main As Form1) As T
        Return main.panMain.Controls.OfType(Of T)().Single()
    End Function

    ''' <summary>
    ''' Calls onOpen with the dialog of type T once it is open (while the action that opens it waits
    ''' for it); onOpen closes it.
    ''' </summary>
    Public Sub WhenOpen(Of T As Form)(onOpen As Action(Of T), opening As Action)
        Dim seen = False
        Dim failure As Exception = Nothing
        Dim watch As New Timer With {.Interval = 50}
        AddHandler watch.Tick, Sub()
                                   Dim dialog = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                                   If dialog Is Nothing Then Exit Sub
                                   watch.Stop()
                                   seen = True
                                   Try
                                       onOpen(dialog)
                                   Catch ex As Exception
                                       failure = ex
                                       dialog.Close()
                                   End Try
                               End Sub
        watch.Start()
        opening()
        watch.Stop()
        Assert.True(seen, GetType(T).Name & " did not open")
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub
End Module

''' <summary>How the tests reach the order form and raise the events that have no PerformClick.</summary>
Public Module OrderForm

    ''' <summary>Opens the order from the search page, as a user does.</summary>
    Public Function OpenOrder(main As Form1, nummer As String) As frmAuftrag
        main.mnuSuche.PerformClick()
        Dim suche = Page(Of Suche)(main)
        suche.lvAuftraege.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = nummer).Selected = True
        suche.cmdOeffnen.PerformClick()
        Return Page(Of frmAuftrag)(main)
    End Function

    ''' <summary>Opens a new order from the menu, for the customer chosen before ("" for none).</summary>
    Public Function NewOrder(main As Form1, kunde As String) As frmAuftrag
        Form1.fKundennummer = kunde
        main.mnuAuftragNeu.PerformClick()
        Return Page(Of frmAuftrag)(main)
    End Function

    ''' <summary>Raises a protected On... event method of a control or menu item, as a click of the user does.</summary>
    Public Sub Raise(control As Object, method As String, e As EventArgs)
        control.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(control, {e})
    End Sub

    ''' <summary>
    ''' Mono's Process.Start runs a "mailto:..." address as a program found in PATH before it asks
    ''' the desktop; this puts one there that notes how it was called. Returns the file of notes.
    ''' </summary>
    Public Function CatchMailto(address As String) As String
        Dim folder = Path.Combine(Path.GetTempPath(), "kobra.Tests.mailto")
        Directory.CreateDirectory(folder)
        Dim notes = Path.Combine(folder, "aufgerufen")
        File.Delete(notes)
        Dim handler = Path.Combine(folder, "mailto:" & address)
        File.WriteAllText(handler, "#!/bin/sh" & vbLf & "echo ""$0"" >> '" & notes & "'" & vbLf)
        Process.Start("chmod", "+x """ & handler & """").WaitForExit()
        If Not Environment.GetEnvironmentVariable("PATH").StartsWith(folder) Then
            Environment.SetEnvironmentVariable("PATH", folder & ":" & Environment.GetEnvironmentVariable("PATH"))
        End If
        Return notes
    End Function
End Module
