Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading

''' <summary>
''' 所有测试都在同一个界面线程上运行：Form1 的默认实例属于创建它的线程。
''' Answer 用计时器依次回答程序弹出的对话框（消息框、输入框、文件框和程序自己的对话框）。
''' </summary>
Friend Module Ui

    ''' <summary>
    ''' Actions queued here run one at a time, in order, on the single UI thread.
    ''' </summary>
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private uiThread As Thread

    ''' <summary>
    ''' Every use in the tests is inside a Run body or a timer tick, and both run on the UI thread.
    ''' </summary>
    Friend ReadOnly Property F() As khpzcxt.Form1
        Get
            Return khpzcxt.My.MyProject.Forms.Form1
        End Get
    End Property

    ''' <summary>
    ''' Posts body to the UI thread and blocks the calling test until it finishes. An exception is
    ''' rethrown with its full text, so the UI-thread stack trace reaches the test report.
    ''' </summary>
    Friend Sub Run(ByVal body As Action)
        ' xunit runs the test classes in parallel, so only the first caller starts the thread.
        SyncLock work
            If uiThread Is Nothing Then
                uiThread = New Thread(Sub()
                                          ' DoEvents lets the form finish showing before the first
                                          ' queued action runs.
                                          F.Show()
                                          Application.DoEvents()
                                          While True
                                              work.Take()()
                                          End While
                                      End Sub)
                ' The loop never ends, so the thread is a background thread and does not keep the
                ' process alive. STA is required for Windows Forms dialogs and the clipboard.
                uiThread.IsBackground = True
                uiThread.SetApartmentState(ApartmentState.STA)
                uiThread.Start()
            End If
        End SyncLock
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim
        work.Add(Sub()
                     Try
                         body()
                         ' Pending messages, such as replies posted with BeginInvoke, are handled
                         ' before done is set and the next test starts.
                         Application.DoEvents()
                     Catch ex As Exception
                         failure = ex
                     Finally
                         done.Set()
                     End Try
                 End Sub)
        done.Wait()
        If failure IsNot Nothing Then Throw New Exception(failure.ToString, failure)
    End Sub

    ''' <summary>
    ''' 依次回答接下来弹出的对话框。回答可以是 DialogResult（消息框）、String（输入框的文字或文件框的路径）
    ''' 或 Action(Of Form)（操作程序自己的对话框）。Texts 记下每个对话框的消息。没有回答可用的对话框按取消关闭。
    ''' </summary>
    Friend Class Dialogs
        Implements IDisposable
        ''' <summary>
        ''' Each dialog seen adds one entry, and an unanswered dialog adds a second marker entry. In
        ''' Register, Texts(0) is the form title and Texts(1) the message box.
        ''' </summary>
        Public ReadOnly Texts As New List(Of String)
        Private ReadOnly replies As Queue(Of Object)
        ''' <summary>
        ''' A Windows Forms timer ticks on the UI thread even inside the modal loops of ShowDialog
        ''' and message boxes, which is how replies reach open dialogs.
        ''' </summary>
        Private ReadOnly timer As New System.Windows.Forms.Timer With {.Interval = 50}
        ''' <summary>
        ''' Keeps a form from getting a second reply while its first one is pending. A form that
        ''' comes back on top after another dialog closes counts as new again.
        ''' </summary>
        Private last As Form

        Public Sub New(ByVal answers() As Object)
            replies = New Queue(Of Object)(answers)
            AddHandler timer.Tick, AddressOf Tick
            timer.Start()
        End Sub

        Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
            ' The top form is the last visible one in OpenForms.
            Dim top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Visible)
            If top Is Nothing OrElse top Is F OrElse top Is last Then Return
            last = top
            ' Forms with a private msgbox_text field give that text. For any other form, Field
            ' gives Nothing and the title is recorded instead.
            Dim text As String = CStr(Field(top, "msgbox_text"))
            Texts.Add(If(text, top.Text))
            If replies.Count = 0 Then
                Texts.Add("未回答的对话框")
                ' BeginInvoke defers the reply until this tick handler returns. Setting
                ' DialogResult on a modal form closes it.
                top.BeginInvoke(Sub() top.DialogResult = DialogResult.Cancel)
                Return
            End If
            Dim reply As Object = replies.Dequeue()
            top.BeginInvoke(Sub() Apply(top, reply))
        End Sub

        Private Shared Sub Apply(ByVal top As Form, ByVal reply As Object)
            If TypeOf reply Is Action(Of Form) Then
                DirectCast(reply, Action(Of Form))(top)
            ElseIf TypeOf reply Is DialogResult Then
                top.DialogResult = DirectCast(reply, DialogResult)
            ElseIf TypeOf top Is PrintPreviewDialog Then
                top.Close()
            ElseIf top.GetType.Name = "DialogForm" Then
                Dim all As List(Of Control) = Controls(top)
                ' The path goes into an editable combo box of exactly the type ComboBox, so
                ' subclasses are skipped. Then Open or Save is clicked.
                all.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown And c.GetType Is GetType(ComboBox)).Text = CStr(reply)
                all.OfType(Of Button).First(Function(b) b.Text = "Open" Or b.Text = "Save").PerformClick()
            Else
                ' Any other dialog gets the string in its first TextBox, in depth-first order, and
                ' closes with OK.
                Controls(top).OfType(Of TextBox).First.Text = CStr(reply)
                top.DialogResult = DialogResult.OK
            End If
        End Sub

        ''' <summary>
        ''' Depth-first, so each control comes before its children.
        ''' </summary>
        Private Shared Function Controls(ByVal c As Control) As List(Of Control)
            Dim all As New List(Of Control)
            For Each child As Control In c.Controls
                all.Add(child)
                all.AddRange(Controls(child))
            Next
            Return all
        End Function

        Private Shared Function Field(ByVal o As Object, ByVal name As String) As Object
            Dim fi As FieldInfo = o.GetType.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance)
            Return If(fi Is Nothing, Nothing, fi.GetValue(o))
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            ' The timer is stopped before the check so that no later tick takes a reply. A reply
            ' left unused fails the test.
            timer.Stop()
            Assert.Empty(replies)
        End Sub
    End Class

    Friend Function Answer(ByVal ParamArray answers() As Object) As Dialogs
        Return New Dialogs(answers)
    End Function

End Module
