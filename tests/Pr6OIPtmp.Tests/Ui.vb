Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs the program's forms on one UI thread, as the program runs them, over a fresh copy of the
''' shipped database, and answers the message boxes they show.
''' </summary>
Public Module Ui
    Private host As Control
    Private ReadOnly answers As New Queue(Of DialogResult)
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
            If f.GetType.Name = "MessageBoxForm" AndAlso f.Visible AndAlso f.Tag Is Nothing Then
                f.Tag = "answered"
                Shown.Add(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                f.DialogResult = If(answers.Count > 0, answers.Dequeue, DialogResult.OK)
            End If
        Next
    End Sub

    ''' <summary>Runs work on the UI thread; the message boxes it shows get the answers in turn, then OK.</summary>
    Public Sub Run(work As Action, ParamArray answer() As DialogResult)
        StartThread()
        host.Invoke(Sub()
                        answers.Clear()
                        For Each a As DialogResult In answer
                            answers.Enqueue(a)
                        Next
                        work()
                    End Sub)
    End Sub

    ''' <summary>A fresh copy of the shipped database, no settings, no forms open.</summary>
    Public Sub Fresh()
        Run(Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                    f.Dispose()
                Next
                Pr_6OIP_tmp.My.MyProject.Forms.frmГлавная = Nothing
            End Sub)
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "pristine.mdb"), Параметры.strBD.Replace("\", "/"), True)
        Параметры.codeSub = "" : Параметры.codeLes = "" : Параметры.codeYear = "" : Параметры.codePeriod = ""
        Параметры.ds = New DataSet
        Shown.Clear()
    End Sub

    ''' <summary>Starts the program as its application framework does and shows the main form.</summary>
    Public Function Start() As frmГлавная
        Dim app As New Pr_6OIP_tmp.My.MyApplication()
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        GetType(Pr_6OIP_tmp.My.MyApplication).GetMethod("OnCreateMainForm", flags).Invoke(app, Nothing)
        Dim main As frmГлавная = GetType(Pr_6OIP_tmp.My.MyApplication).GetProperty("MainForm", flags).GetValue(app)
        main.Show()
        Return main
    End Function
End Module
