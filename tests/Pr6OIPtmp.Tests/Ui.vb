''' <summary>
''' Runs the program's forms on one UI thread, as the program runs them, over a fresh copy of the
''' shipped database, and answers the message boxes and dialogs they show.
''' </summary>
Public Module Ui
    Private host As Control
    Private ReadOnly answers As New Queue(Of DialogResult)
    Private ReadOnly handlers As New List(Of KeyValuePair(Of Type, Action(Of Form)))
    Private ReadOnly handled As New HashSet(Of Form)
    Private failure As Exception
    ''' <summary>The texts of the message boxes shown since the last Fresh, in order.</summary>
    Public ReadOnly Shown As New List(Of String)

    Private Sub StartThread()
        If host IsNot Nothing Then Exit Sub
        Dim ready As New ManualResetEvent(False)
        Dim t As New Thread(Sub()
                                host = New Control()
                                host.CreateControl()
                                Dim timer As New Windows.Forms.Timer With {.Interval = 50}
                                AddHandler timer.Tick, AddressOf Answer
                                timer.Start()
                                ready.Set()
                                Application.Run()
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        ready.WaitOne()
    End Sub

    Private Sub Answer(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If Not f.Visible OrElse handled.Contains(f) Then Continue For
            If f.GetType.Name = "MessageBoxForm" Then
                handled.Add(f)
                Shown.Add(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                f.DialogResult = If(answers.Count > 0, answers.Dequeue, DialogResult.OK)
                Continue For
            End If
            Dim i As Integer = handlers.FindIndex(Function(h) h.Key Is f.GetType)
            If i < 0 Then Continue For
            Dim act As Action(Of Form) = handlers(i).Value
            handlers.RemoveAt(i)
            handled.Add(f)
            ' Run outside this tick, so that the timer goes on answering the message boxes act brings up.
            host.BeginInvoke(Sub()
                                 Try
                                     act(f)
                                 Catch ex As Exception
                                     failure = ex
                                     f.Close()
                                 End Try
                             End Sub)
        Next
    End Sub

    ''' <summary>Does act on the next form of type T that the program shows (a modal dialog, say).</summary>
    Public Sub [When](Of T As Form)(act As Action(Of T))
        [When](GetType(T), Sub(f) act(CType(f, T)))
    End Sub

    Public Sub [When](formType As Type, act As Action(Of Form))
        handlers.Add(New KeyValuePair(Of Type, Action(Of Form))(formType, act))
    End Sub

    ''' <summary>Runs work on the UI thread; the message boxes it shows get the answers in turn, then OK.</summary>
    Public Sub Run(work As Action, ParamArray answer() As DialogResult)
        StartThread()
        host.Invoke(Sub()
                        answers.Clear()
                        For Each a As DialogResult In answer
                            answers.Enqueue(a)
                        Next
                        failure = Nothing
                        Try
                            work()
                        Finally
                            handlers.Clear()
                        End Try
                        If failure IsNot Nothing Then Throw failure
                    End Sub)
    End Sub

    Private Sub CloseAll()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            f.Dispose()
        Next
        Pr_6OIP_tmp.My.MyProject.Forms.frmГлавная = Nothing
        handled.Clear()
    End Sub

    ''' <summary>A fresh copy of the shipped database, no settings, no forms open.</summary>
    Public Sub Fresh()
        Run(AddressOf CloseAll)
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "pristine.mdb"), Параметры.strBD.Replace("\", "/"), True)
        Параметры.codeSub = "" : Параметры.codeLes = "" : Параметры.codeYear = "" : Параметры.codePeriod = ""
        Параметры.ds = New DataSet
        Shown.Clear()
        IO.File.Delete(Environment.GetEnvironmentVariable("OPENER_LOG"))
    End Sub

    ''' <summary>What the program handed to the opener (stubs/Shell) since the last Fresh.</summary>
    Public Function Opened() As String()
        Dim log As String = Environment.GetEnvironmentVariable("OPENER_LOG")
        Return If(IO.File.Exists(log), IO.File.ReadAllLines(log), {})
    End Function

    ''' <summary>Starts the program as its application framework does and shows the main form.</summary>
    Public Function Start() As frmГлавная
        Dim app As New Pr_6OIP_tmp.My.MyApplication()
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        GetType(Pr_6OIP_tmp.My.MyApplication).GetMethod("OnCreateMainForm", flags).Invoke(app, Nothing)
        Dim main As frmГлавная = GetType(Pr_6OIP_tmp.My.MyApplication).GetProperty("MainForm", flags).GetValue(app)
        main.Show()
        Return main
    End Function

    ''' <summary>Starts the program with subject 29, forestry les, period 1 and year 2026 confirmed.</summary>
    Public Function Settled(Optional les As String = "01", Optional periodAndYear As Boolean = True) As frmГлавная
        Dim main As frmГлавная = Start()
        main.cmbox_Субъект.SelectedValue = "29"
        main.cmbox_Лесничество.SelectedValue = les
        main.btn_SaveSettings.PerformClick()
        If periodAndYear Then
            main.cmbox_ПериодR.SelectedValue = "1"
            main.btn_SavePeriodR.PerformClick()
            main.cmbox_ГодR.SelectedValue = "2026"
            main.btn_SaveYear.PerformClick()
        End If
        Return main
    End Function
End Module

''' <summary>A user's clicks on grid cells and keys in toolbar boxes, raised as the controls raise them.</summary>
Public Module Grid
    ''' <summary>Enter typed in a toolbar box, through its window procedure. Under Mono this clears the box's
    ''' SelectedIndex, keeps its text and raises no SelectedIndexChanged.</summary>
    Public Sub PressEnter(box As ToolStripComboBox)
        GetType(ComboBox).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .Invoke(box.ComboBox, {Message.Create(box.ComboBox.Handle, &H102, New IntPtr(13), IntPtr.Zero)})
    End Sub

    Public Sub ClickCell(grid As DataGridView, column As String, row As Integer, Optional double_ As Boolean = False)
        grid.CurrentCell = grid.Rows(row).Cells(If(grid.Columns(column).Visible, column, grid.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.Visible).Name))
        grid.Rows(row).Selected = True
        Dim raise As String = If(double_, "OnCellDoubleClick", "OnCellContentClick")
        GetType(DataGridView).GetMethod(raise, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .Invoke(grid, {New DataGridViewCellEventArgs(grid.Columns(column).Index, row)})
    End Sub

    ''' <summary>A left click as the mouse makes it: button down and up on the cell's painted rectangle, through the
    ''' grid's window procedure, then what the click posted. The cell is made current first: Mono's grid scrolls
    ''' sideways when the button goes down on a cell that is not yet current.</summary>
    Public Sub MouseClickCell(grid As DataGridView, column As String, row As Integer)
        grid.CurrentCell = grid.Rows(row).Cells(column)
        Dim r As Drawing.Rectangle = grid.GetCellDisplayRectangle(grid.Columns(column).Index, row, False)
        Dim xy As New IntPtr((r.Y + r.Height \ 2) << 16 Or (r.X + r.Width \ 2))
        Dim wndProc As MethodInfo = GetType(DataGridView).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance)
        For Each msg As Integer In {&H201, &H202}
            wndProc.Invoke(grid, {Message.Create(grid.Handle, msg, New IntPtr(If(msg = &H201, 1, 0)), xy)})
            Application.DoEvents()
        Next
    End Sub
End Module
