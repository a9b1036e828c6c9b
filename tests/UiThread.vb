''' <summary>
''' Runs the tests' code on one thread with a message loop, as the program's own UI thread: the
''' forms' default instances, timers and BackgroundWorker events all live there. Modal message
''' boxes and dialogs that open meanwhile are answered from Answers and their texts kept in Shown.
''' </summary>
Public Module UiThread
    Public ReadOnly Answers As New Queue(Of DialogResult)
    Public ReadOnly FileAnswers As New Queue(Of String)
    Public ReadOnly Shown As New List(Of String)
    Private ReadOnly Started As New Threading.ManualResetEvent(False)
    Private Host As Form

    ''' <summary>
    ''' Starts the thread once; not in a Shared Sub New, whose lock the new thread would wait on.
    ''' </summary>
    Private Sub Start()
        If Host IsNot Nothing Then Return
        Environment.SetEnvironmentVariable("VISA_STUB_SETTINGS", IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "visa-test.ini"))
        Dim thread As New Threading.Thread(
            Sub()
                Host = New Form
                Host.Handle.ToString()
                Dim closer As New Timer With {.Interval = 100, .Enabled = True}
                AddHandler closer.Tick, AddressOf AnswerDialogs
                Started.Set()
                Application.Run()
            End Sub)
        ' The windows are disposed before the test runner unloads, so that no finalizer disposes them.
        AddHandler AppDomain.CurrentDomain.DomainUnload,
            Sub() Host.Invoke(Sub()
                                  For Each form As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                      form.Dispose()
                                  Next
                                  Application.ExitThread()
                              End Sub)
        thread.SetApartmentState(Threading.ApartmentState.STA)
        thread.IsBackground = True
        thread.Start()
        Started.WaitOne()
    End Sub

    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each form As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If Not form.Modal Then Continue For
            Dim owner As Object = Field(form, "owner")
            If TypeOf owner Is FileDialog Then
                ' a file dialog takes the next path, as if typed and accepted; Nothing cancels it
                Dim answer As String = If(FileAnswers.Count > 0, FileAnswers.Dequeue(), "")
                DirectCast(Field(owner, "fileNameComboBox"), ComboBox).Text = answer
                DirectCast(Field(owner, If(answer Is Nothing, "cancelButton", "openSaveButton")), Button).PerformClick()
                Continue For
            End If
            Dim text As Object = Field(form, "msgbox_text")
            Shown.Add(If(text Is Nothing, form.Text, CStr(text)))
            form.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
        Next
    End Sub

    Private Function Field(ByVal target As Object, ByVal name As String) As Object
        Dim type As Type = target.GetType()
        While type IsNot Nothing
            Dim info = type.GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If info IsNot Nothing Then Return info.GetValue(target)
            type = type.BaseType
        End While
        Return Nothing
    End Function

    ''' <summary>
    ''' Runs the action on the UI thread and rethrows what it throws.
    ''' </summary>
    Public Sub Run(ByVal action As Action)
        Start()
        Dim failure As Exception = Nothing
        Host.Invoke(Sub()
                        Try
                            action()
                        Catch ex As Exception
                            failure = ex
                        End Try
                    End Sub)
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>
    ''' Keeps the UI thread's messages flowing until the condition holds or the time is up.
    ''' </summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean), ByVal seconds As Double) As Boolean
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        While Not condition()
            If Date.Now > deadline Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return True
    End Function
End Module
