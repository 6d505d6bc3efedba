' Sets up application-wide exception handling at startup and shows a splash screen. Three hooks
' get exceptions: the application framework event, the AppDomain event and the Windows Forms
' thread event. Each one checks whether the stack trace mentions System.IO.Ports.SerialStream.
' Such serial-port exceptions are ignored, and all others go to FatalExceptionDialog.
Namespace My
    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            ' Both handlers are added before the splash is shown, so an exception thrown while
            ' showing it already reaches them.
            AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf UnhandledExceptionHandler
            AddHandler Windows.Forms.Application.ThreadException, AddressOf ThreadExceptionHandler
            Global.MeldeVel.SplashScreen2.Show()
            Global.MeldeVel.SplashScreen2.Activate()
            ' Refresh paints the splash now instead of waiting for the message loop.
            Global.MeldeVel.SplashScreen2.Refresh()
        End Sub

        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            If e.Exception.StackTrace.Contains("System.IO.Ports.SerialStream") Then
                ' Setting this to False keeps the application running after a serial stream
                ' exception.
                e.ExitApplication = False
            Else
                FatalError.FatalExceptionDialog.Show(e.Exception)
            End If
        End Sub

        Private Sub UnhandledExceptionHandler(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
            Dim exc As Exception = CType(e.ExceptionObject, Exception)
            ' The empty Then branch ignores serial stream exceptions.
            If exc.StackTrace.Contains("System.IO.Ports.SerialStream") Then
            Else
                FatalError.FatalExceptionDialog.Show(exc)
            End If

        End Sub

        Private Sub ThreadExceptionHandler(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
            If e.Exception.StackTrace.Contains("System.IO.Ports.SerialStream") Then
            Else
                FatalError.FatalExceptionDialog.Show(e.Exception)
            End If

        End Sub

    End Class


End Namespace
