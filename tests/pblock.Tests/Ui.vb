Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program from its own start (My.Application with main as MainForm) on one UI
''' thread that every test uses, runs the tests' steps there, and answers its dialogs and message
''' boxes. Settings and ports live in a folder of the test run's own.
''' </summary>
Public Module Ui
    Public ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "pblock-tests-" & Process.GetCurrentProcess().Id)
    Public ReadOnly Ports As String = IO.Path.Combine(Folder, "ports")
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly answers As New Queue(Of DialogResult)
    Private ReadOnly waiting As New List(Of Tuple(Of Form, Action(Of Form)))
    Private main As main
    Private failure As Exception
    Private ticker As Windows.Forms.Timer

    Public ReadOnly Property Main_ As main
        Get
            Start()
            Return main
        End Get
    End Property

    Private Sub Start()
        If main IsNot Nothing Then
            Return
        End If
        IO.Directory.CreateDirectory(Ports)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Folder)
        Environment.SetEnvironmentVariable("PBLOCK_PORTS", Ports)
        Dim t As New Thread(Sub() pblock.My.MyApplication.Main(New String() {}))
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Dim until As Date = Now.AddSeconds(60)
        Do While main Is Nothing And Now < until
            Thread.Sleep(100)
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                If TypeOf f Is main AndAlso f.IsHandleCreated AndAlso f.Visible Then
                    main = f
                End If
            Next
        Loop
        If main Is Nothing Then
            Throw New TimeoutException("the main window did not open")
        End If
        Run(Sub()
                ticker = New Windows.Forms.Timer With {.Interval = 50}
                AddHandler ticker.Tick, AddressOf AnswerMessageBoxes
                ticker.Start()
            End Sub)
    End Sub

    ''' <summary>Runs a test's steps on the UI thread and waits for them.</summary>
    Public Sub Run(ByVal action As Action)
        Start()
        Dim done As New ManualResetEvent(False)
        failure = Nothing
        main.BeginInvoke(New MethodInvoker(Sub()
                                               Try
                                                   action()
                                               Catch ex As Exception
                                                   If failure Is Nothing Then failure = ex
                                               Finally
                                                   done.Set()
                                               End Try
                                           End Sub))
        If Not done.WaitOne(60000) Then
            Throw New TimeoutException("the program did not come back")
        End If
        If failure IsNot Nothing Then
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
        End If
    End Sub

    ''' <summary>
    ''' Runs action in the dialog once it shows and has set its controls in Activated. Where the window
    ''' manager has not activated it by then (it does not always, under Xvfb), the test raises Activated
    ''' as the activation would.
    ''' </summary>
    Public Sub OnShown(Of T As Form)(ByVal dialog As T, ByVal action As Action(Of T))
        Dim activated As Boolean = False
        Dim h As EventHandler = Sub(s, e) activated = True
        AddHandler dialog.Activated, h
        WhenVisible(dialog, Sub(f)
                                RemoveHandler dialog.Activated, h
                                If Not activated Then
                                    Raise(dialog, "Activated", EventArgs.Empty)
                                End If
                                action(dialog)
                            End Sub)
    End Sub

    ''' <summary>Runs action in the form once it shows, whether or not it is activated.</summary>
    Public Sub WhenVisible(ByVal form As Form, ByVal action As Action(Of Form))
        waiting.Add(Tuple.Create(form, action))
    End Sub

    ''' <summary>The answers for the next message boxes, in turn; a box with none left gets OK.</summary>
    Public Sub Answer(ByVal ParamArray results() As DialogResult)
        For Each r As DialogResult In results
            answers.Enqueue(r)
        Next
    End Sub

    Private Sub AnswerMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each w In waiting.Where(Function(x) x.Item1.Visible).ToArray()
            waiting.Remove(w)
            w.Item1.BeginInvoke(New MethodInvoker(Sub()
                                                      Try
                                                          w.Item2.Invoke(w.Item1)
                                                      Catch ex As Exception
                                                          If failure Is Nothing Then failure = ex
                                                          w.Item1.Close()
                                                      End Try
                                                  End Sub))
        Next
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible AndAlso f.Tag Is Nothing Then
                f.Tag = "answered"
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = If(answers.Count > 0, answers.Dequeue(), DialogResult.OK)
            End If
        Next
    End Sub

    ''' <summary>A new grid with nothing selected, no edits, the first settings and no message left over.</summary>
    Public Sub Reset()
        Run(Sub()
                sComport = "COM1"
                sXTAL_OUTER = "1"
                sCOM_AUTO = "1"
                SetField(main, "iEditState", 0)
                main.mnu_new.PerformClick()
                Messages.Clear()
                answers.Clear()
            End Sub)
    End Sub

    ''' <summary>Raises a control's event as the control itself does (its protected On... method).</summary>
    Public Sub Raise(ByVal target As Object, ByVal name As String, ByVal e As EventArgs)
        Dim t As Type = target.GetType()
        Dim m As MethodInfo = Nothing
        Do While m Is Nothing
            m = t.GetMethod("On" & name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
            t = t.BaseType
        Loop
        m.Invoke(target, New Object() {e})
    End Sub

    Public Function GetField(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function

    Public Sub SetField(ByVal target As Object, ByVal name As String, ByVal value As Object)
        target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(target, value)
    End Sub

    ''' <summary>The colour at the middle of an image of the program's resources.</summary>
    Public Function Shade(ByVal b As Bitmap) As Color
        Return b.GetPixel(b.Width \ 2, b.Height \ 2)
    End Function
End Module
