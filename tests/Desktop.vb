Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports System.Threading.Tasks

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests need to drive the forms as a user would: a UI thread in a scratch working
''' directory, since the forms read and delete files there, and a hand for the dialogs.
''' </summary>
Friend Module Desktop

    Private ReadOnly Work As New BlockingCollection(Of Action)()

    ''' <summary>
    ''' One UI thread serves every test, since Mono posts a worker's completion to the thread that
    ''' made the first control.
    ''' </summary>
    Private ReadOnly UiThread As Thread = StartUiThread()

    Private Function StartUiThread() As Thread
        Dim ui As New Thread(Sub()
                                 For Each steps In Work.GetConsumingEnumerable()
                                     steps()
                                 Next
                             End Sub)
        ui.IsBackground = True
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        Return ui
    End Function

    Friend Sub RunInScratch(ByVal steps As Action(Of String))
        Dim scratch As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim()
        Directory.CreateDirectory(scratch)
        Directory.SetCurrentDirectory(scratch)
        Work.Add(Sub()
                     Try
                         steps(scratch)
                     Catch ex As Exception
                         failure = ex
                     Finally
                         For Each form In Application.OpenForms.Cast(Of Form)().ToArray()
                             form.Dispose()
                         Next
                         done.Set()
                     End Try
                 End Sub)
        done.Wait()
        Directory.SetCurrentDirectory(Path.GetTempPath())
        Directory.Delete(scratch, True)
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>Pumps the UI thread's messages until the condition holds.</summary>
    Friend Sub WaitFor(ByVal condition As Func(Of Boolean))
        Dim limit As Date = Date.Now.AddSeconds(30)
        Do Until condition()
            If Date.Now > limit Then Throw New TimeoutException()
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>Clicks a control that has no PerformClick, such as a picture.</summary>
    Friend Sub Click(ByVal control As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    ''' <summary>Whether the window is mapped on the display, as the X server sees it.</summary>
    Friend Function IsOnScreen(ByVal window As Form) As Boolean
        Dim xwininfo As New ProcessStartInfo("xwininfo", "-id " & window.Handle.ToString()) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Return Process.Start(xwininfo).StandardOutput.ReadToEnd().Contains("IsViewable")
    End Function

    ''' <summary>
    ''' Waits on another thread for the next message box or folder chooser, presses its OK and
    ''' gives back the message that it showed.
    ''' </summary>
    Friend Function PressOk() As Task(Of String)
        Return Task.Run(Function()
                            Dim dialog As Form = Nothing
                            Do While dialog Is Nothing
                                Thread.Sleep(50)
                                Try
                                    dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.AcceptButton IsNot Nothing)
                                Catch changedMeanwhile As InvalidOperationException
                                End Try
                            Loop
                            Dim message As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                            dialog.Invoke(Sub() dialog.AcceptButton.PerformClick())
                            Return If(message Is Nothing, dialog.Text, CStr(message.GetValue(dialog)))
                        End Function)
    End Function

End Module
