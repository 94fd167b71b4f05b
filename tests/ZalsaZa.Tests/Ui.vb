Imports System.Runtime.ExceptionServices
Imports ZalsaZa

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test with the program's main window up on one thread that Windows Forms runs, as in
''' the program, and lets it handle its events (the workers' ends among them) while a test waits.
''' </summary>
Public Module Ui
    Private ReadOnly UiThread As Control = StartUiThread()
    ' Titles of the message boxes closed since a test or MessageBoxes last took them
    Private ReadOnly Told As New List(Of String)

    Private Function StartUiThread() As Control
        Dim ready As New ManualResetEvent(False)
        Dim dispatcher As Control = Nothing
        Dim loopThread As New Thread(
            Sub()
                dispatcher = New Control()
                dispatcher.CreateControl()
                Dim handle As IntPtr = dispatcher.Handle
                ' Closes every message box, so that none waits for a click that no test gives.
                Dim closer As New System.Windows.Forms.Timer With {.Interval = 100}
                AddHandler closer.Tick,
                    Sub()
                        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                            If f.GetType().Name.Contains("MessageBox") Then
                                Told.Add(f.Text)
                                f.Close()
                            End If
                        Next
                    End Sub
                closer.Start()
                ready.Set()
                Application.Run()
            End Sub)
        loopThread.IsBackground = True
        loopThread.SetApartmentState(ApartmentState.STA)
        loopThread.Start()
        ready.WaitOne()
        Return dispatcher
    End Function

    ''' <summary>Runs test with a new main window; a message box it did not expect fails it.</summary>
    Public Sub WithMain(ByVal test As Action(Of Main))
        Dim failure As Exception = Nothing
        UiThread.Invoke(New MethodInvoker(
            Sub()
                Try
                    Told.Clear()
                    Using form As New Main()
                        form.Show()
                        test(form)
                    End Using
                    Assert.Empty(Told)
                Catch ex As Exception
                    failure = ex
                End Try
            End Sub))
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

    ''' <summary>Runs action and gives the titles of the message boxes it showed.</summary>
    Public Function MessageBoxes(ByVal action As Action) As List(Of String)
        Told.Clear()
        action()
        Dim titles As New List(Of String)(Told)
        Told.Clear()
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
