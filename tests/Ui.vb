Imports System.Reflection
Imports System.Threading
Imports Npgsql

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test on one long-lived UI thread and answers the modal forms the screen opens, in the order the test
''' queues them: a timer on that thread finds the open form and acts on it, as a user would.
''' </summary>
Public Class Ui
    ''' <summary>
    ''' A hidden form created on the UI thread. Run marshals each test body through its Invoke, and
    ''' Answer posts actions through its BeginInvoke.
    ''' </summary>
    Private Shared invoker As Form
    ''' <summary>
    ''' Pairs of a form predicate and an action. Only the head is tried, so forms must appear in the
    ''' order the test queued them.
    ''' </summary>
    Private Shared ReadOnly steps As New Queue(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))
    ''' <summary>
    ''' Forms already acted on. A form that stays open while its action runs is not answered a
    ''' second time.
    ''' </summary>
    Private Shared ReadOnly handled As New List(Of Form)
    Private Shared unexpected As String
    Private Shared stepFailure As Exception
    Private Shared unexpectedSince As DateTime
    Public Shared ReadOnly Messages As New List(Of String)

    Private Shared Sub Start()
        Dim ready As New ManualResetEvent(False)
        Dim thread As New Thread(Sub()
                                     invoker = New Form
                                     ' Reading Handle creates the window, so Invoke works before
                                     ' Application.Run starts the loop.
                                     Dim handle As IntPtr = invoker.Handle
                                     ' A Forms timer ticks on this thread's message loop,
                                     ' including nested modal loops. Answer therefore runs while a
                                     ' ShowDialog blocks the test body.
                                     Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
                                     AddHandler timer.Tick, AddressOf Answer
                                     timer.Start()
                                     ready.Set()
                                     Application.Run()
                                 End Sub)
        thread.IsBackground = True
        ' Windows Forms needs a single-threaded apartment. IsBackground lets the process exit with
        ' the loop still running.
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        ready.WaitOne()
    End Sub

    ''' <summary>Runs a test body on the UI thread; fails if a queued step was not taken or a form was not expected.</summary>
    Public Shared Sub Run(ByVal body As Action)
        Dim failure As Exception = Nothing
        If invoker Is Nothing Then Start()
        ' Invoke blocks the test thread until the body ends. Exceptions are caught inside so they
        ' can be rethrown on the test thread.
        invoker.Invoke(New MethodInvoker(Sub()
                                             steps.Clear()
                                             handled.Clear()
                                             Messages.Clear()
                                             unexpected = Nothing
                                             stepFailure = Nothing
                                             Try
                                                 body()
                                             Catch ex As Exception
                                                 failure = ex
                                             End Try
                                         End Sub))
        ' A body failure wins. Otherwise the first failure of a queued action is reported.
        If failure Is Nothing Then failure = stepFailure
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
        ' These checks come after the body: no unqueued form appeared, and every queued step was
        ' used.
        Xunit.Assert.Null(unexpected)
        Xunit.Assert.Empty(steps)
    End Sub

    ''' <summary>When a form that fits appears, acts on it.</summary>
    Public Shared Sub OnForm(Of T As Form)(ByVal action As Action(Of T))
        steps.Enqueue(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(Function(f) TypeOf f Is T, Sub(f) action(CType(f, T))))
    End Sub

    ''' <summary>When a message box appears, notes its text and presses the button with that caption.</summary>
    Public Shared Sub OnMessage(ByVal button As String)
        steps.Enqueue(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(AddressOf IsMessageBox, Sub(f)
                                                                                                            Messages.Add(MessageText(f))
                                                                                                            Press(f, button)
                                                                                                        End Sub))
    End Sub

    Public Shared Sub Press(ByVal parent As Control, ByVal caption As String)
        For Each child As Control In parent.Controls
            ' Mnemonic ampersands are stripped, so "&OK" matches "OK". Nested containers are
            ' searched depth-first.
            If TypeOf child Is Button AndAlso child.Text.Replace("&", "") = caption Then
                CType(child, Button).PerformClick()
                Exit Sub
            End If
            If child.Controls.Count > 0 Then Press(child, caption)
        Next
    End Sub

    Public Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        ' Searches all descendants. Indexing the first match throws when no control has the name.
        Return CType(parent.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>A click on a grid cell, as the mouse gives it.</summary>
    Public Shared Sub ClickCell(ByVal grid As DataGridView, ByVal column As String, ByVal row As Integer, Optional ByVal clicks As String = "OnCellClick")
        grid.CurrentCell = grid(column, row)
        ' The protected grid handler is invoked by reflection, since nothing public raises it. The
        ' clicks argument names it, for example OnCellDoubleClick.
        grid.GetType().GetMethod(clicks, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, New Object() {New DataGridViewCellEventArgs(grid.Columns(column).Index, row)})
        Pump()
    End Sub

    Private Shared Function IsMessageBox(ByVal form As Form) As Boolean
        ' The message box form is recognised by its type name, and its text is read from a
        ' non-public field.
        Return form.GetType().Name = "MessageBoxForm"
    End Function

    Private Shared Function MessageText(ByVal form As Form) As String
        Return CStr(form.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form))
    End Function

    Private Shared Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        Dim top As Form = Nothing
        ' The last visible modal form in OpenForms is taken as the one on top.
        For Each form As Form In Application.OpenForms
            If form.Visible AndAlso form.Modal Then top = form
        Next
        If top Is Nothing OrElse handled.Contains(top) Then Exit Sub
        If steps.Count > 0 AndAlso steps.Peek().Key.Invoke(top) Then
            handled.Add(top)
            Dim action As Action(Of Form) = steps.Dequeue().Value
            ' The action is posted, so it runs after this tick returns instead of inside it.
            invoker.BeginInvoke(New MethodInvoker(Sub()
                                                      Try
                                                          action(top)
                                                      Catch ex As Exception
                                                          ' Only the first failure is kept. Closing the form
                                                          ' ends its modal loop so the test body can go on.
                                                          stepFailure = If(stepFailure, ex)
                                                          top.Close()
                                                      End Try
                                                  End Sub))
        ElseIf unexpected Is Nothing OrElse Not unexpected.StartsWith(top.Text) Then
            unexpected = top.Text & ": " & If(IsMessageBox(top), MessageText(top), top.GetType().Name)
            unexpectedSince = DateTime.Now
        ElseIf DateTime.Now - unexpectedSince > TimeSpan.FromSeconds(5) Then
            top.Close()
        End If
    End Sub

    ''' <summary>Lets the screen work until the condition holds, two seconds at most.</summary>
    Public Shared Function WaitFor(ByVal condition As Func(Of Boolean)) As Boolean
        ' The condition is polled between pumps for at most two seconds, and rechecked once at the
        ' end.
        Dim until As DateTime = DateTime.Now.AddSeconds(2)
        Do Until condition() OrElse DateTime.Now > until
            Pump()
        Loop
        Return condition()
    End Function

    ''' <summary>Lets the screen handle what is queued for it.</summary>
    Public Shared Sub Pump()
        ' Five rounds of DoEvents with 10 ms sleeps give the 50 ms timer time to tick.
        For i As Integer = 1 To 5
            Application.DoEvents()
            Thread.Sleep(10)
        Next
    End Sub
End Class

''' <summary>The stand-in database that the screen's stored procedures run in.</summary>
Public Class Db
    Public Shared Function Connect() As NpgsqlConnection
        Dim connection As New NpgsqlConnection("Host=127.0.0.1;Port=55432;Database=td03;Username=postgres")
        connection.Open()
        Return connection
    End Function

    Public Shared Function Scalar(ByVal sql As String, ByVal ParamArray args() As Object) As Object
        Using connection As NpgsqlConnection = Connect(), command As New NpgsqlCommand(sql, connection)
            For i As Integer = 0 To args.Length - 1
                ' Parameters are named p0, p1 and so on, matching @p0, @p1 in the SQL.
                command.Parameters.AddWithValue("p" & i, args(i))
            Next
            Return command.ExecuteScalar()
        End Using
    End Function

    ''' <summary>No tenders, then the given ones (name, idr, project) saved as TD000001, TD000002, ...</summary>
    Public Shared Sub Tenders(ByVal ParamArray tenders()() As Object)
        ' Restarting the sequence makes the seeded tenders get TD000001, TD000002 and so on again.
        Scalar("TRUNCATE mst_tender; ALTER SEQUENCE mst_tender_seq RESTART")
        For Each tender As Object() In tenders
            ' Each array supplies name, IDR and project as @p0 to @p2. The other arguments are
            ' fixed, with SU01 as the struktur unit and IDR as the currency.
            Scalar("SELECT count(*) FROM td03_msttender_insert('', @p0, now()::timestamp, '', @p1, 0, 0, false, false, 'seed', now()::timestamp, '', now()::timestamp, @p2, 'SU01', 'IDR')", tender)
        Next
    End Sub
End Class
