Imports System.IO

''' <summary>
''' Check For Updates against the stand-in feed that scripts/services.sh serves over FTP.
''' </summary>
Public Class UpdatesTests

    ''' <summary>
    ''' The feed file the FTP server serves; its directory comes from an environment variable when
    ''' set, otherwise a fixed path under /tmp.
    ''' </summary>
    Private Shared ReadOnly FeedFile As String = Path.Combine(If(Environment.GetEnvironmentVariable("ZENTATOR_FEED_DIR"), "/tmp/zentator-ftp"), "public/DASGroup/products/RSS/meldevel.xml")
    ''' <summary>
    ''' The feed kept with the repository, copied back over FeedFile after each check so later tests
    ''' see it.
    ''' </summary>
    Private Shared ReadOnly FeedStub As String = Path.Combine(FormHost.RepoRoot, "stubs/updates/meldevel.xml")

    ''' <summary>
    ''' Serves the given feed (Nothing: no feed at all), opens UpdatesForm and waits for its verdict.
    ''' </summary>
    Private Shared Sub Check(ByVal feed As String, ByVal verdict As Action(Of UpdatesForm))
        ' Deleting the file leaves the server with no feed to send.
        If feed Is Nothing Then
            File.Delete(FeedFile)
        Else
            File.WriteAllText(FeedFile, feed)
        End If
        Try
            FormHost.OnUi(Sub()
                              Using form As New UpdatesForm
                                  form.Show()
                                  ' The wait ends when the status leaves its checking text or
                                  ' after 20 seconds; its result is not checked, so a timeout
                                  ' surfaces as a failed assertion on the status.
                                  FormHost.WaitFor(Function() form._uxStatus.Text <> "Checking for updates...", 20000)
                                  verdict(form)
                              End Using
                          End Sub)
        Finally
            ' The served feed is restored even when the check or the verdict failed.
            File.Copy(FeedStub, FeedFile, True)
        End Try
    End Sub

    <Fact>
    Public Sub ReportsANewerVersionAndShowsTheDownloadButton()
        ' The feed as served, then written without whitespace, its one item right after the link
        Dim compact As String = Text.RegularExpressions.Regex.Replace(File.ReadAllText(FeedStub), ">\s+<", "><").Replace("<item><title>1.0.0.0</title></item>", "")
        For Each feed As String In {File.ReadAllText(FeedStub), compact}
            Check(feed, Sub(form)
                            Assert.Equal("New version available: 1.2.0.0", form._uxStatus.Text)
                            ' The worker shows the button after the status
                            Assert.True(FormHost.WaitFor(Function() form._uxDownloadButton.Visible, 5000))
                        End Sub)
        Next
    End Sub

    <Fact>
    Public Sub ReportsTheLatestVersionWhenTheFeedHoldsTheProgramsOwn()
        Dim own As String = GetType(UpdatesForm).Assembly.GetName.Version.ToString
        ' Indented like the real feed
        Check(File.ReadAllText(FeedStub).Replace("1.2.0.0", own), _
              Sub(form)
                  Assert.Equal("This is the latest version.", form._uxStatus.Text)
                  Assert.False(form._uxDownloadButton.Visible)
              End Sub)
    End Sub

    <Fact>
    Public Sub ReportsTheErrorWhenTheFeedCannotBeRead()
        ' With no file served, the check fails and the status shows the error text.
        Check(Nothing, Sub(form) Assert.Equal("Error contacting update server.", form._uxStatus.Text))
    End Sub

    <Fact>
    Public Sub DownloadInACheckOpenedAgainOpensTheFeedsAddressOnce()
        Dim opened() As String = Nothing
        FormHost.OnUi(Sub()
                          Dim f As frmMain = FormHost.MainForm()
                          opened = FormHost.BrowserLog(Sub()
                                                           ' The log must hold exactly one launch over two
                                                           ' checks, so closing the first form without
                                                           ' downloading, or opening the second, must start no
                                                           ' browser; only the Download click does.
                                                           For Each download As Boolean In {False, True}
                                                               ' The answer is armed before the menu click so it is
                                                               ' already waiting when the form appears.
                                                               FormHost.WhenShown(Of UpdatesForm)(Sub(form)
                                                                                                      ' The download button appears only once the worker
                                                                                                      ' has found a newer version, so the answer waits up
                                                                                                      ' to 20 seconds before clicking.
                                                                                                      FormHost.WaitFor(Function() form._uxDownloadButton.Visible, 20000)
                                                                                                      If download Then form._uxDownloadButton.PerformClick()
                                                                                                      form.Close()
                                                                                                  End Sub)
                                                               f.CheckForUpdatesToolStripMenuItem.PerformClick()
                                                           Next
                                                       End Sub)
                      End Sub)
        Assert.Equal(New String() {"xdg-open ftp://ftp.peldenor.example/public/DASGroup/products/meldevel/setup.exe"}, opened)
    End Sub

End Class
