' Test helpers: one thread with a message loop for every form, as the program has, and ways to
' raise a control's own events and to answer a modal dialog once it is open.
Friend Module Ui
    Private host As Control

    Public ReadOnly Property Forms As Global.pcr1.My.MyProject.MyForms
        Get
            Return Global.pcr1.My.MyProject.Forms
        End Get
    End Property

    ' Runs the test body on the forms' thread, then closes every form it left open.
    Public Sub Run(body As Action)
        If host Is Nothing Then
            Dim ready As New Threading.ManualResetEvent(False)
            Dim loopThread As New Threading.Thread(Sub()
                                                       host = New Control()
                                                       host.CreateControl()
                                                       ready.Set()
                                                       Application.Run()
                                                   End Sub)
            loopThread.IsBackground = True
            loopThread.SetApartmentState(Threading.ApartmentState.STA)
            loopThread.Start()
            ready.WaitOne()
        End If
        Dim failure As Exception = Nothing
        host.Invoke(Sub()
                        Try
                            body()
                        Catch ex As Exception
                            failure = ex
                        Finally
                            For Each open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                open.Close()
                            Next
                        End Try
                    End Sub)
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ' Calls the control's protected On<Event> method, so its Handles and AddHandler wiring runs.
    Public Sub Raise(target As Control, eventName As String, Optional e As EventArgs = Nothing)
        target.GetType().GetMethod("On" & eventName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
            .Invoke(target, {If(e, EventArgs.Empty)})
    End Sub

    ' Lets the window system answer what the forms asked of it (a minimize, a size limit), until
    ' done holds or five seconds have passed.
    Public Sub Settle(done As Func(Of Boolean))
        Dim until = Now.AddSeconds(5)
        Do Until done() OrElse Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Public Function Mouse(button As MouseButtons, x As Integer, y As Integer) As MouseEventArgs
        Return New MouseEventArgs(button, 1, x, y, 0)
    End Function

    ' A left-button drag on grip, from (10, 10) to (x, y).
    Public Sub Drag(grip As Control, x As Integer, y As Integer)
        Raise(grip, "MouseDown", Mouse(MouseButtons.Left, 10, 10))
        Raise(grip, "MouseMove", Mouse(MouseButtons.Left, x, y))
        Raise(grip, "MouseUp", Mouse(MouseButtons.Left, x, y))
    End Sub

    ' Once a form that find returns is open, hands it to answer; find is asked on a timer, so this
    ' works while a modal dialog runs its own loop.
    Public Sub WhenOpen(find As Func(Of Form), answer As Action(Of Form))
        Dim poll As New Timer With {.Interval = 100}
        AddHandler poll.Tick, Sub()
                                  Dim dialog = find()
                                  If dialog IsNot Nothing AndAlso dialog.Visible Then
                                      poll.Dispose()
                                      answer(dialog)
                                  End If
                              End Sub
        poll.Start()
    End Sub

    ' Answers the next message box with the button of that text and gives back its caption.
    Public Function AnswerMessageBox(buttonText As String) As Func(Of String)
        Dim caption As String = Nothing
        WhenOpen(Function() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm"),
                 Sub(box)
                     caption = box.Text
                     box.Controls.OfType(Of Button).First(Function(b) b.Text = buttonText).PerformClick()
                 End Sub)
        Return Function() caption
    End Function
End Module
