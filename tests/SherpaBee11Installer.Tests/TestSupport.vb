Imports System.Runtime.InteropServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module TestSupport
    <DllImport("libc")> Private Function dup(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function dup2(ByVal fd As Integer, ByVal fd2 As Integer) As Integer
    End Function

    Private ReadOnly UiWork As New Concurrent.BlockingCollection(Of Action)
    Private UiThread As Threading.Thread

    ' Runs a test on the one thread that stands for the program's UI thread (Mono posts every form's
    ' events to the first thread that made a WindowsFormsSynchronizationContext), then closes its forms.
    Sub RunUi(ByVal test As Action)
        If UiThread Is Nothing Then
            UiThread = New Threading.Thread(Sub()
                                                Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
                                                For Each work As Action In UiWork.GetConsumingEnumerable()
                                                    work()
                                                Next
                                            End Sub) With {.IsBackground = True}
            UiThread.SetApartmentState(Threading.ApartmentState.STA)
            UiThread.Start()
        End If
        Dim failure As Exception = Nothing
        Using done As New Threading.ManualResetEventSlim()
            UiWork.Add(Sub()
                           Try
                               test()
                           Catch ex As Exception
                               failure = ex
                           End Try
                           For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                               f.Dispose()
                           Next
                           done.Set()
                       End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Sub ClickLink(ByVal link As LinkLabel)
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
    End Sub

    Sub PumpUntil(ByVal done As Func(Of Boolean), Optional ByVal seconds As Integer = 60)
        Dim deadline As Date = Now.AddSeconds(seconds)
        Do Until done()
            If Now > deadline Then Throw New TimeoutException()
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ' What the programs that the installer starts print: their standard output is this process's, sent to a file
    ' meanwhile; waitFor is a text that a program started without waiting for it will print.
    Function ChildOutput(ByVal action As Action, Optional ByVal waitFor As String = "") As String
        Dim file As String = IO.Path.GetTempFileName()
        Dim saved As Integer = dup(1)
        Using log As New IO.FileStream(file, IO.FileMode.Append)
            dup2(log.SafeFileHandle.DangerousGetHandle().ToInt32(), 1)
            Try
                action()
                PumpUntil(Function() IO.File.ReadAllText(file).Contains(waitFor), 10)
            Finally
                dup2(saved, 1)
            End Try
        End Using
        Return IO.File.ReadAllText(file)
    End Function

    ' Answers the next message box, from any thread, with the button whose text holds answer; stops and keeps its text in Tag.
    Function AnswerMessageBox(ByVal answer As String) As Timer
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                   If f.GetType().Name = "MessageBoxForm" Then
                                       Dim b As Button = f.Controls.OfType(Of Button)().First(Function(c) c.Text.Contains(answer))
                                       t.Tag = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
                                       f.BeginInvoke(New Action(AddressOf b.PerformClick))
                                       t.Stop()
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function
End Module
