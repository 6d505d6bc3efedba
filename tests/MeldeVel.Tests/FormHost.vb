Imports System.IO
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the tests' form work on one thread with a message loop, as the program's own UI thread,
''' and makes frmMain the way the program does (My.Forms), once for all tests.
''' </summary>
Public Module FormHost

    Private ReadOnly Ui As Control = StartUiThread()

    Private Function StartUiThread() As Control
        Dim ready As New ManualResetEvent(False)
        Dim host As Control = Nothing
        Dim t As New Thread(Sub()
                                host = New Control
                                host.CreateControl()
                                Dim h As IntPtr = host.Handle
                                ready.Set()
                                Application.Run()
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        ready.WaitOne()
        ' The thread ends before the runtime stops it: stopped inside a message, it would hand the
        ' abort to the program's handler for unhandled exceptions and wait on its error dialog.
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub(s, e)
                                                            host.Invoke(New MethodInvoker(AddressOf EndUiThread))
                                                            t.Join(5000)
                                                        End Sub
        Return host
    End Function

    ' frmMain once MainForm has shown it
    Private Shown As frmMain

    ''' <summary>
    ''' Disposes frmMain without closing it (no save prompt, no settings written), then ends the loop.
    ''' </summary>
    Private Sub EndUiThread()
        If Shown IsNot Nothing Then Shown.Dispose()
        Application.ExitThread()
    End Sub

    ''' <summary>
    ''' Runs action on the UI thread and waits; an exception (a failed Assert) is thrown here.
    ''' </summary>
    Public Sub OnUi(ByVal action As Action)
        Dim failure As Exception = Nothing
        Ui.Invoke(New MethodInvoker(Sub()
                                        Try
                                            action()
                                        Catch ex As Exception
                                            failure = ex
                                        End Try
                                    End Sub))
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' frmMain as the program makes it, shown so that Load and Shown have run. UI thread only.
    ''' </summary>
    Public Function MainForm() As frmMain
        Dim form As frmMain = MeldeVel.My.MyProject.Forms.frmMain
        If Not form.Visible Then
            form.Show()
            Application.DoEvents()
        End If
        Shown = form
        Return form
    End Function

    ''' <summary>
    ''' Pumps messages until condition holds or timeout (ms) passes. UI thread only.
    ''' </summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean), ByVal timeout As Integer) As Boolean
        Dim watch As Stopwatch = Stopwatch.StartNew
        Do Until condition()
            If watch.ElapsedMilliseconds > timeout Then Return False
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
        Return True
    End Function

    ''' <summary>
    ''' Answers the next dialog of type T (with that title, if given) once it shows: a modal dialog
    ''' returns only when answer has closed it. UI thread of the dialog only.
    ''' </summary>
    Public Sub WhenShown(Of T As Form)(ByVal answer As Action(Of T), Optional ByVal title As String = Nothing)
        Dim look As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler look.Tick, Sub()
                                  For Each open As Form In Application.OpenForms
                                      If TypeOf open Is T AndAlso open.Visible AndAlso (title Is Nothing OrElse open.Text = title) Then
                                          look.Dispose()
                                          answer(CType(open, T))
                                          Exit For
                                      End If
                                  Next
                              End Sub
        look.Start()
    End Sub

    ''' <summary>
    ''' Runs body on an STA thread with that thread's own frmMain, shown, then disposes the form.
    ''' The UI thread waits meanwhile: libgdiplus does not draw on two threads at once.
    ''' </summary>
    Public Sub OnOwnForm(ByVal body As Action(Of frmMain))
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Dim f As frmMain = Nothing
                                Try
                                    f = Global.MeldeVel.My.MyProject.Forms.frmMain
                                    f.Show()
                                    f.WindowState = FormWindowState.Normal
                                    Application.DoEvents()
                                    body(f)
                                Catch ex As Exception
                                    failure = ex
                                End Try
                                ' Stops what FormClosing stops, without its save prompt and settings
                                Try
                                    f.tmrRTChart.Enabled = False
                                    For Each w As String In {"cWatcher", "dWatcher"}
                                        TryCast(GetType(frmMain).GetProperty(w, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), IDisposable)?.Dispose()
                                    Next
                                    f.Dispose()
                                Catch ex As Exception
                                    failure = If(failure, ex)
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        OnUi(Sub()
                 t.Start()
                 t.Join()
             End Sub)
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' The addresses that the browser stand-ins (stubs/browser) are asked to open while action
    ''' runs, one line each, after a wait for late ones.
    ''' </summary>
    Public Function BrowserLog(ByVal action As Action) As String()
        Dim log As String = Path.GetTempFileName()
        Environment.SetEnvironmentVariable("ZENTATOR_BROWSER_LOG", log)
        Try
            action()
            Thread.Sleep(2000)
            Return File.ReadAllLines(log)
        Finally
            Environment.SetEnvironmentVariable("ZENTATOR_BROWSER_LOG", Nothing)
            File.Delete(log)
        End Try
    End Function

    ''' <summary>
    ''' Calls a private method of the program's, as its own event or caller would.
    ''' </summary>
    Public Function CallPrivate(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return target.GetType.GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, args)
    End Function

    Public ReadOnly Property RepoRoot As String
        Get
            Dim dir As String = Path.GetDirectoryName(New Uri(GetType(FormHost).Assembly.CodeBase).LocalPath)
            Do Until File.Exists(Path.Combine(dir, "ZENTATOR.slnx"))
                dir = Path.GetDirectoryName(dir)
            Loop
            Return dir
        End Get
    End Property

End Module
