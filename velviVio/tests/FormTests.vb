''' <summary>
''' Runs under Xvfb. Each test drives the forms on one thread; a timer ticks inside the modal loop
''' of ShowDialog, looks at the open forms and closes the dialogs as a user would.
''' </summary>
Public Class FormTests

    ''' <summary>
    ''' Runs the action on a new STA thread, which Windows Forms needs, and passes any exception
    ''' back to the test thread.
    ''' </summary>
    Private Shared Sub OnUiThread(action As Action)
        Dim failure As Exception = Nothing
        Dim t As New Threading.Thread(Sub()
                                          Try
                                              action()
                                          Catch ex As Exception
                                              failure = ex
                                          End Try
                                      End Sub)
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        ' If a dialog never closes, the test fails after 60 seconds instead of hanging forever.
        Assert.True(t.Join(60000), "the forms did not close")
        ' The original exception is kept as the inner exception so its stack trace is not lost.
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>Calls onTick with the open Form1 dialogs on every tick until it returns True.</summary>
    Private Shared Function Watch(onTick As Func(Of Form1(), Boolean)) As Timer
        ' The timer raises Tick through the message loop of the thread that created it, so it
        ' keeps ticking inside the modal loop of ShowDialog.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' A snapshot array is passed, so closing forms inside onTick
                                   ' does not change the collection being enumerated.
                                   If onTick(Application.OpenForms.OfType(Of Form1)().ToArray()) Then timer.Stop()
                               End Sub
        timer.Start()
        Return timer
    End Function

    <Fact>
    Public Sub StartOpensForm2AsMainWindow()
        OnUiThread(Sub()
                       Dim mainForm As Form = Nothing
                       Dim timer As New Timer With {.Interval = 100}
                       AddHandler timer.Tick, Sub()
                                                  mainForm = Application.OpenForms.OfType(Of Form)().FirstOrDefault()
                                                  ' The form is closed only once it is visible,
                                                  ' because Run shows the main form only after
                                                  ' creating it.
                                                  If mainForm IsNot Nothing AndAlso mainForm.Visible Then timer.Stop() : mainForm.Close()
                                              End Sub
                       timer.Start()
                       ' Run blocks until the timer closes the main form, so mainForm holds the
                       ' form that the tick saw.
                       Call New Global.velviVio.My.MyApplication().Run(New String() {})
                       Assert.IsType(Of Form2)(mainForm)
                   End Sub)
    End Sub

    <Fact>
    Public Sub Form2ButtonOpensForm1AsDialogAndWaits()
        OnUiThread(Sub()
                       Using main As New Form2()
                           main.Show()
                           Dim returned = False, seenModal = False
                           Watch(Function(dialogs)
                                     If dialogs.Length = 0 Then Return False
                                     ' Modal is checked only while PerformClick has not returned
                                     ' yet, which proves the click waits on the dialog.
                                     seenModal = dialogs(0).Modal AndAlso Not returned
                                     dialogs(0).Close()
                                     Return True
                                 End Function)
                           main.BtnShowDialog.PerformClick()
                           returned = True
                           Assert.True(seenModal)
                           Assert.Empty(Application.OpenForms.OfType(Of Form1)())
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub Form1ButtonNestsDialogsThatCloseOneByOne()
        OnUiThread(Sub()
                       Using main As New Form2()
                           main.Show()
                           Dim counts As New List(Of Integer)
                           Watch(Function(dialogs)
                                     If dialogs.Length = 0 Then Return False
                                     counts.Add(dialogs.Length)
                                     If counts.Count = 1 Then
                                         Assert.True(dialogs(0).Modal)
                                         ' The click is posted so that this tick returns before
                                         ' the nested dialog starts its own modal loop.
                                         dialogs(0).BeginInvoke(New Action(AddressOf dialogs(0).Button1.PerformClick))
                                     Else
                                         dialogs.Last().Close()
                                     End If
                                     ' Example: tick one sees 1 dialog and clicks, tick two sees 2
                                     ' and closes the top one, tick three sees 1, closes it and
                                     ' stops the timer.
                                     Return dialogs.Length = 1 AndAlso counts.Count > 1
                                 End Function)
                           main.BtnShowDialog.PerformClick()
                           Assert.Equal(New Integer() {1, 2, 1}, counts.ToArray())
                           Assert.Empty(Application.OpenForms.OfType(Of Form1)())
                       End Using
                   End Sub)
    End Sub
End Class
