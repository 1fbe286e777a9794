Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports ACSControl
Imports TorreVo
Imports Xunit

''' <summary>
''' Drives the program's screens as a user does (tests run under Xvfb): logged in as admin at Sede Principal on
''' a test machine, in the program's Spanish culture. While a test waits, each message box is answered (with the
''' answer queued by Answer, else its first button: Yes or OK) and its text kept in Messages, and a window awaited
''' by WhenShown gets its action; grids are awaited until they have bound what they fetched.
''' </summary>
Module Screens
    Public Const ScreensMachine As String = "TEST-SCREENS"
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly Answers As New Queue(Of DialogResult)
    Private ReadOnly Answered As New HashSet(Of Form)
    Private ReadOnly Awaited As New List(Of Tuple(Of Func(Of Form, Boolean), Action(Of Form)))
    Private Clock As Windows.Forms.Timer
    Private Ui As WindowsFormsSynchronizationContext

    Public Sub LogIn()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-CO")
        References.ctx = New SecurityContext()
        Using Context As New AcsContext
            References.ctx.Login("admin", "admin", Context.TMTN_BRANCHES.Find(1L))
        End Using
        AppModule.MachineId = ScreensMachine
        AnswerMessages()
    End Sub

    ''' <summary>From now on answers the message boxes of every thread, while this thread waits.</summary>
    Public Sub AnswerMessages()
        ' Worker completions are posted here and run by Application.DoEvents on the test thread. Mono posts for every
        ' WindowsFormsSynchronizationContext through one control, made on the thread that makes the first: made here,
        ' before ShellTests start the program on a thread that ends, it serves every later screen test.
        Ui = New WindowsFormsSynchronizationContext()
        SynchronizationContext.SetSynchronizationContext(Ui)
        Messages.Clear()
        Answers.Clear()
        Answered.Clear()
        Awaited.Clear()
        If Clock IsNot Nothing Then Clock.Dispose()
        Clock = New Windows.Forms.Timer With {.Interval = 20}
        AddHandler Clock.Tick, AddressOf Attend
        Clock.Start()
    End Sub

    ''' <summary>The answers to give the next message boxes, in turn.</summary>
    Public Sub Answer(ParamArray Replies() As DialogResult)
        Array.ForEach(Replies, AddressOf Answers.Enqueue)
    End Sub

    Private Sub Attend(sender As Object, e As EventArgs)
        Try
            For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(o) o.Visible AndAlso Not Answered.Contains(o)).ToList()
                If f.GetType().Name = "MessageBoxForm" Then
                    ' Mono shows a message box as a form of its own, which keeps the text in msgbox_text.
                    Answered.Add(f)
                    Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                    Dim Reply = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.None)
                    Dim Click As MethodInvoker = Sub() If Reply = DialogResult.None Then f.Controls.OfType(Of Button)().First().PerformClick() Else f.DialogResult = Reply
                    ' A box that another thread shows is answered on that thread.
                    If f.InvokeRequired Then f.BeginInvoke(Click) Else Click()
                    Return
                End If
                Dim Waiting = Awaited.FirstOrDefault(Function(w) w.Item1(f))
                If Waiting IsNot Nothing Then
                    Awaited.Remove(Waiting)
                    f.BeginInvoke(Waiting.Item2, f)
                    Return
                End If
            Next
        Catch ex As InvalidOperationException
            ' Another thread opened or closed a window meanwhile: looked at again on the next tick.
        End Try
    End Sub

    ''' <summary>Does Action on the next shown window of type T that Ready finds ready (e.g. a modal dialog a click opens).</summary>
    Public Sub WhenShown(Of T As Form)(Ready As Func(Of T, Boolean), Action As Action(Of T))
        Awaited.Add(Tuple.Create(Of Func(Of Form, Boolean), Action(Of Form))(Function(f) TypeOf f Is T AndAlso Ready(CType(f, T)), Sub(f) Action(CType(f, T))))
    End Sub

    ''' <summary>Pumps this thread's messages until Condition gives a value that is not Nothing or False, and gives it back.</summary>
    Public Function WaitFor(Of T)(Condition As Func(Of T)) As T
        UseScreensContext()
        Dim Limit = Date.Now.AddSeconds(60)
        Do
            Try
                Dim Value = Condition()
                If Value IsNot Nothing AndAlso Not Value.Equals(False) Then Return Value
            Catch ex As InvalidOperationException
            End Try
            Attend(Nothing, EventArgs.Empty)
            Application.DoEvents()
            Thread.Sleep(10)
        Loop Until Date.Now > Limit
        Throw New TimeoutException("the screen did not get there in time; messages: " & String.Join(" | ", Messages))
    End Function

    ''' <summary>Puts this thread's context back in place of the one xunit wraps it in while a test runs. After the
    ''' test, xunit waits for each worker begun under its own, and would post that wait's end to this thread, which
    ''' by then pumps no more: a worker a test leaves running would hang the run.</summary>
    Private Sub UseScreensContext()
        SynchronizationContext.SetSynchronizationContext(Ui)
    End Sub

    ''' <summary>The last shown window of type T, once there is one.</summary>
    Public Function Window(Of T As Form)() As T
        Return WaitFor(Function() Application.OpenForms.OfType(Of T)().LastOrDefault(Function(f) f.Visible))
    End Function

    Public Function Shown(Of T As Form)(Screen As T) As T
        UseScreensContext()
        Screen.Show()
        Application.DoEvents()
        Return Screen
    End Function

    Public Function Grid(Screen As Form) As BRIVIVIADatagridControl
        Return CType(Screen.Controls.Find("BRIVIVIADatagridControl1", True).Single(), BRIVIVIADatagridControl)
    End Function

    ''' <summary>Runs Load (a search, a delete, a reload) and waits until the grid has bound what it fetched.</summary>
    Public Sub Loading(Grid As BRIVIVIADatagridControl, Load As System.Action)
        Dim Done = False
        Dim Handler As BRIVIVIADatagridControl.BRIVIVIABackgroundWorkerRunWorkerCompletedEventHandler = Sub(s, e) Done = True
        AddHandler Grid.BRIVIVIABackgroundWorkerRunWorkerCompleted, Handler
        Load()
        WaitFor(Function() Done)
        Application.DoEvents()
        RemoveHandler Grid.BRIVIVIABackgroundWorkerRunWorkerCompleted, Handler
    End Sub

    ''' <summary>Presses the screen's Buscar once its lists are loaded, and waits for the grid.</summary>
    Public Sub Search(Screen As Form)
        Dim Button = CType(Screen.Controls.Find("BtnSearch", True).Single(), Button)
        WaitFor(Function() Button.Enabled)
        Loading(Grid(Screen), AddressOf Button.PerformClick)
    End Sub

    Public Function Column(Grid As BRIVIVIADatagridControl, Name As String) As List(Of String)
        Return Grid.BRIVIVIADatos.Tables("Datos").Rows.Cast(Of DataRow)().Select(Function(r) r(Name).ToString()).ToList()
    End Function

    ''' <summary>Makes the row whose column Name shows Value the current one, as a click on it does.</summary>
    Public Sub Pick(Grid As BRIVIVIADatagridControl, Name As String, Value As Object)
        Dim Row = WaitFor(Function() Grid.BRIVIVIADataGridView.Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(r) CType(r.DataBoundItem, DataRowView).Row(Name).ToString() = Value.ToString()))
        Grid.BRIVIVIADataGridView.CurrentCell = Row.Cells.Cast(Of DataGridViewCell)().First(Function(c) c.Visible)
        Application.DoEvents()
    End Sub

    ''' <summary>Presses the grid's toolbar item of that name (also one inside a drop-down).</summary>
    Public Sub Press(Grid As BRIVIVIADatagridControl, Name As String)
        Dim Bar = Grid.BRIVIVIAToolBarr
        Dim Item = If(Bar.Items.Find(Name, True).FirstOrDefault(), Bar.Items.OfType(Of ToolStripDropDownButton)().SelectMany(Function(b) b.DropDownItems.Cast(Of ToolStripItem)()).First(Function(i) i.Name = Name))
        Item.PerformClick()
    End Sub
End Module
