Imports System.Runtime.ExceptionServices
Imports ZalsaZa

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test with the program's main window up on a thread of its own, as the program does, and
''' lets Windows Forms handle its events (the workers' ends among them) while the test waits.
''' </summary>
Public Module Ui
    Public Sub WithMain(ByVal test As Action(Of Main))
        Dim failure As Exception = Nothing
        Dim uiThread As New Thread(
            Sub()
                SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
                Dim form As New Main()
                form.Show()
                Try
                    test(form)
                Catch ex As Exception
                    failure = ex
                End Try
                form.Dispose()
            End Sub)
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.Start()
        uiThread.Join()
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    Public Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 40)
        Dim deadline As Date = Now.AddSeconds(seconds)
        Do Until condition()
            If Now > deadline Then Throw New TimeoutException("condition not met")
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>Runs action and closes each message box it shows; gives their titles.</summary>
    Public Function MessageBoxes(ByVal action As Action) As List(Of String)
        Dim titles As New List(Of String)
        Dim closer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler closer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If f.GetType().Name.Contains("MessageBox") Then
                        titles.Add(f.Text)
                        f.Close()
                    End If
                Next
            End Sub
        closer.Start()
        action()
        closer.Dispose()
        Return titles
    End Function
End Module

''' <summary>What a user does in the main window, step by step.</summary>
Public Module Steps
    ''' <summary>Types text into a box: its KeyUp follows, as after a key.</summary>
    Public Sub Type(ByVal box As Control, ByVal text As String)
        box.Text = text
        GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(box, {New KeyEventArgs(Keys.End)})
    End Sub

    Public Sub SearchAndChoose(ByVal form As ZalsaZa.Main, ByVal address As String)
        form.btnSearchArvigo.PerformClick()
        form.lbARVIGO.SelectedIndex = form.lbARVIGO.Items.Cast(Of String).ToList().FindIndex(Function(i) i.StartsWith(address & " "))
    End Sub

    Public Sub Click(ByVal button As Button, ByVal worker As ComponentModel.BackgroundWorker)
        button.PerformClick()
        WaitFor(Function() Not worker.IsBusy, 90)
    End Sub
End Module
