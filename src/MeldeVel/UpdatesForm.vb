' Shows the running version and checks a feed for a newer one. Load records the version, hides the
' download button, wires the checker's events and starts it on a worker thread. The checker's
' events arrive on that thread, so the display helpers marshal onto the UI thread before touching
' controls. Finished compares versions and may reveal the button, whose click opens the feed's
' download location.
Imports System.Reflection

Friend Class UpdatesForm
    Private Delegate Sub SetDownloadDisplayDelegate(ByVal show As Boolean)
    Private Delegate Sub UpdateStatusDelegate(ByVal message As String)

    Private _updater As New UpdatesChecker
    Private _currentVersion As String = ""
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub UpdatesForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        _currentVersion = [Assembly].GetExecutingAssembly().GetName().Version.ToString()

        _uxRunningVersion.Text = String.Format("You are running version: {0}", _currentVersion)
        SetDownloadDisplay(False)
        UpdateStatus("Checking for updates...")

        ' Handlers are attached before Start, so an event raised quickly by the worker is not
        ' missed.
        AddHandler _updater.ErrorHappened, AddressOf Updater_ErrorHappened
        AddHandler _updater.Finished, AddressOf Updater_Finished
        AddHandler _uxDownloadButton.Click, AddressOf DownloadButton_Click

        _updater.Start()

    End Sub
    ''' <summary>
    ''' When called from the worker thread, this re-invokes itself on the UI thread, where
    ''' InvokeRequired is false.
    ''' </summary>
    Private Sub SetDownloadDisplay(ByVal show As Boolean)
        If _uxDownloadButton.InvokeRequired Then
            Dim d As New SetDownloadDisplayDelegate(AddressOf SetDownloadDisplay)
            _uxDownloadButton.Invoke(d, New Object() {show})
        Else
            _uxDownloadButton.Visible = show
        End If
    End Sub

    Private Sub UpdateStatus(ByVal message As String)
        If _uxStatus.InvokeRequired Then
            Dim d As New UpdateStatusDelegate(AddressOf UpdateStatus)
            _uxStatus.Invoke(d, New Object() {message})
        Else
            _uxStatus.Text = message
        End If
    End Sub

    Private Sub DownloadButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim downloadUri As Uri = Nothing
        If TryGetDownloadUri(_updater.DownloadFolder, downloadUri) Then
            Process.Start(downloadUri.AbsoluteUri)
        Else
            UpdateStatus("The download location in the update feed is not a web or FTP address.")
        End If
    End Sub

    Private Shared Function TryGetDownloadUri(ByVal location As String, ByRef downloadUri As Uri) As Boolean
        If String.IsNullOrEmpty(location) Then Return False
        If Not Uri.TryCreate(location.Trim(), UriKind.Absolute, downloadUri) Then Return False
        Return downloadUri.Scheme = Uri.UriSchemeHttp OrElse _
               downloadUri.Scheme = Uri.UriSchemeHttps OrElse _
               downloadUri.Scheme = Uri.UriSchemeFtp
    End Function

    Private Sub Updater_ErrorHappened(ByVal message As String)
        UpdateStatus(message)
    End Sub

    Private Sub Updater_Finished()
        Dim latestVersion As String = _updater.LatestVersion

        If LatestIsNewer(_currentVersion, latestVersion) Then
            UpdateStatus(String.Format("New version available: {0}", latestVersion))
            SetDownloadDisplay(True)
        Else
            UpdateStatus("This is the latest version.")
        End If
    End Sub

    Private Function LatestIsNewer(ByVal currentVersion As String, ByVal latestVersion As String) As Boolean
        Dim current As New Version(currentVersion)
        Dim latest As New Version(latestVersion)

        Return (latest > current)
    End Function
End Class
