Imports System.Xml

''' <summary>
''' UpdatesChecker checks for the latest version of the application by pulling data from an XML feed.
''' </summary>
''' <remarks>This assumes that the download path is also in the feed.</remarks>
Friend Class UpdatesChecker
    Private Const _XmlPath As String = "ftp://ftp.peldenor.example/public/DASGroup/products/RSS/meldevel.xml"

    Private _downloadFolder As String = ""  'holds download folder property
    Private _latestVersion As String = ""   'holds latest version property

    Friend Delegate Sub ErrorHappenedDelegate(ByVal message As String)
    Friend Delegate Sub FinishedDelegate()

    Friend Event ErrorHappened As ErrorHappenedDelegate      'fires when something goes wack
    Friend Event Finished As FinishedDelegate                'fires when action is completed


    ''' <summary>
    ''' Returns the download path for the latest version of the application.
    ''' </summary>
    Friend ReadOnly Property DownloadFolder() As String
        Get
            Return _downloadFolder
        End Get
    End Property

    Friend ReadOnly Property LatestVersion() As String
        Get
            Return _latestVersion
        End Get
    End Property
    ''' <summary>
    ''' Runs on the worker thread. Exactly one of ErrorHappened or Finished is raised per run, and
    ''' both fire on this thread.
    ''' </summary>
    Private Sub CheckForUpdatesThread()
        Dim xml As XmlReader = Nothing

        Try
            xml = XmlReader.Create(_XmlPath)
        Catch ex As Security.SecurityException
            RaiseEvent ErrorHappened("Security exception when accessing update server.")
            Exit Sub
        Catch ex As System.IO.FileNotFoundException
            RaiseEvent ErrorHappened("Unable to contact update server.")
            Exit Sub
        Catch ex As Exception
            RaiseEvent ErrorHappened("Error contacting update server.")
            Exit Sub
        End Try

        ' Using closes the reader on every exit path, including the Exit Sub after a parse error.
        Using xml      'this will close the XmlReader connection when we are done
            Try
                ' Without a channel element nothing is read, and Finished still fires with the
                ' earlier values, which are empty on a first run.
                If xml.ReadToFollowing("channel") Then      'skip down to the relevant part of the xml
                    Do Until xml.EOF    'look through all of the xml nodes until we've got the download folder.  This will be under "link"
                        If xml.IsStartElement("link") Then
                            ' Each link outside an item overwrites the one before it, so the last
                            ' wins. Links inside items are consumed by the subtree reader below.
                            _downloadFolder = xml.ReadElementContentAsString        'directly below "channel"
                        ElseIf xml.IsStartElement("item") Then      'before "item" is the version number.  That is shown as the title.
                            'if we enter here, we found an item - read only the subtree so we can't go past the "</item>"
                            Using itemXml As XmlReader = xml.ReadSubtree
                                Do While itemXml.Read    'loop until the end "</item>" is found or the document ends.
                                    If itemXml.IsStartElement("title") Then
                                        ' Each item's title overwrites the previous one, so the
                                        ' version kept is the last title in the feed, not the
                                        ' highest.
                                        _latestVersion = itemXml.ReadElementContentAsString
                                    End If
                                Loop
                            End Using
                        Else
                            xml.Read()
                        End If
                    Loop       'documents possibly contain multiple versions, but here we are only concerned with the latest.
                End If
            Catch ex As Exception
                RaiseEvent ErrorHappened("Error parsing update feed.")
                Exit Sub
            End Try
        End Using

        RaiseEvent Finished()   'tell the owner that we are done.
    End Sub

    ''' <summary>
    ''' set it up as a thread - the data channel is more reliable for large data transfer but is slow to connect
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub Start()
        ' A new thread is foreground by default, so the process stays alive until the feed read
        ' ends.
        Dim thread As New Threading.Thread(AddressOf CheckForUpdatesThread)
        thread.Start()
    End Sub
End Class
