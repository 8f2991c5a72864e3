''' <summary>
''' The upload dialog: the FTP settings, and the upload of the local site folder. The upload runs
''' on this thread and lets the window handle its messages after each block, so that the progress
''' panel's abort can be clicked.
''' </summary>
Public Class FormMain

    ' A folder or file to send; filename is its path under txtLocalDir and txtRemoteDir, with "/".
    Public Structure DirEntry
        Public filename As String
        Public dType As DirEntryType
    End Structure

    Public Enum DirEntryType
        DET_FILE
        DET_DIRECTORY
    End Enum

    Private ResMan As New System.Resources.ResourceManager("GALLETO.strings", GetType(FormMain).Assembly)
    ' The request under way, which an abort stops.
    Private m_request As System.Net.FtpWebRequest
    Private m_aborted As Boolean
    Private m_transferring As Boolean
    ' Progress of the pass under way.
    Private m_allBytes As Long
    Private m_doneBytes As Long
    Private m_allFiles As Integer
    Private m_fileNo As Integer
    Private m_allWatch As Stopwatch
    Private m_fileWatch As Stopwatch

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub butUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUpload.Click
        Dim started As Date = Now
        ' Files not written since then were sent by an earlier upload.
        Dim since As Date = dtDate.Value.Date + dtTime.Value.TimeOfDay
        Dim entries As New Collection
        Dim log As FormTransferLog
        Dim failed As Integer
        Dim leftOut As Integer

        ' Folders first (a folder's parent comes before it), then the files.
        For Each name As String In IO.Directory.GetDirectories(txtLocalDir.Text, "*", IO.SearchOption.AllDirectories)
            entries.Add(NewDirEntry(name, DirEntryType.DET_DIRECTORY))
        Next
        For Each name As String In IO.Directory.GetFiles(txtLocalDir.Text, "*", IO.SearchOption.AllDirectories)
            If IO.File.GetLastWriteTime(name) >= since Then
                entries.Add(NewDirEntry(name, DirEntryType.DET_FILE))
            End If
        Next

        m_aborted = False
        m_transferring = True
        UcProgress1.TransferComplete = False
        ToggleTransferWindow(True)
        ' Each pass sends the entries that the log hands back to retry.
        Do
            log = New FormTransferLog(Me)
            failed = TransferEntries(entries, log)
            If m_aborted OrElse Not log.ShowRequired Then Exit Do
            log.ShowDialog(Me)
            ' The log's buttons hide it, which under Mono leaves this window disabled.
            Me.Enabled = True
            entries = log.RetriesCollection
            ' Files left out of a retry keep the old date and time, so the next upload sends them.
            If entries IsNot Nothing Then leftOut += failed - entries.Count
            log.Dispose()
        Loop Until entries Is Nothing
        m_transferring = False
        If m_aborted Then Exit Sub

        ' Only an upload that ends with every failed file sent is the one the next upload starts from.
        If failed + leftOut = 0 Then
            dtDate.Value = started
            dtTime.Value = started
        End If
        UcProgress1.TransferComplete = True
    End Sub

    Private Function NewDirEntry(ByVal localName As String, ByVal dType As DirEntryType) As DirEntry
        Dim de As DirEntry
        de.filename = localName.Substring(txtLocalDir.Text.Length).TrimStart(IO.Path.DirectorySeparatorChar).Replace(IO.Path.DirectorySeparatorChar, "/"c)
        de.dType = dType
        Return de
    End Function

    Private Function LocalName(ByVal de As DirEntry) As String
        Return IO.Path.Combine(txtLocalDir.Text, de.filename.Replace("/"c, IO.Path.DirectorySeparatorChar))
    End Function

    ' Sends the entries in order; each one that fails goes to the log with the server's message.
    ' Returns how many failed.
    Private Function TransferEntries(ByVal entries As Collection, ByVal log As FormTransferLog) As Integer
        Dim de As DirEntry
        Dim failed As Integer

        m_allBytes = 0
        m_doneBytes = 0
        m_allFiles = 0
        m_fileNo = 0
        For Each de In entries
            If de.dType = DirEntryType.DET_FILE Then
                m_allBytes += New IO.FileInfo(LocalName(de)).Length
                m_allFiles += 1
            End If
        Next
        m_allWatch = Stopwatch.StartNew()
        For Each de In entries
            m_fileWatch = Stopwatch.StartNew()
            Try
                If de.dType = DirEntryType.DET_DIRECTORY Then
                    ShowProgress(de, 0, 0)
                    MakeDirectory(de)
                Else
                    m_fileNo += 1
                    SendFile(de)
                End If
            Catch ex As Exception
                If m_aborted Then Return failed
                log.PushDirEntry(de, ServerMessage(ex))
                failed += 1
            End Try
            Application.DoEvents()
            If m_aborted Then Return failed
        Next
        Return failed
    End Function

    ' Makes the folder on the server; one that is already there is no failure.
    Private Sub MakeDirectory(ByVal de As DirEntry)
        Try
            NewRequest(de.filename, System.Net.WebRequestMethods.Ftp.MakeDirectory).GetResponse().Close()
        Catch ex As System.Net.WebException
            ' Only a folder can be listed as one; for anything else the refusal stands.
            Try
                NewRequest(de.filename & "/", System.Net.WebRequestMethods.Ftp.ListDirectory).GetResponse().Close()
            Catch
                Throw ex
            End Try
        End Try
    End Sub

    ' Sends the file a block at a time, showing the progress and handling messages after each.
    ' An abort makes the next step of the request fail.
    Private Sub SendFile(ByVal de As DirEntry)
        Dim buffer(32767) As Byte
        Dim count As Integer
        Dim sent As Long

        Using source As IO.FileStream = IO.File.OpenRead(LocalName(de))
            ShowProgress(de, 0, source.Length)
            Using target As IO.Stream = NewRequest(de.filename, System.Net.WebRequestMethods.Ftp.UploadFile).GetRequestStream()
                Do
                    count = source.Read(buffer, 0, buffer.Length)
                    If count = 0 Then Exit Do
                    target.Write(buffer, 0, count)
                    sent += count
                    ShowProgress(de, sent, source.Length)
                    Application.DoEvents()
                Loop
            End Using
            m_request.GetResponse().Close()
            m_doneBytes += source.Length
        End Using
    End Sub

    ' A request for the path under txtRemoteDir on the server, passive or active as chkPASV says.
    Private Function NewRequest(ByVal remoteName As String, ByVal method As String) As System.Net.FtpWebRequest
        m_request = System.Net.WebRequest.Create("ftp://" & txtHost.Text & ":" & txtPort.Text & "/" & (txtRemoteDir.Text.Trim("/"c) & "/" & remoteName).TrimStart("/"c))
        m_request.Method = method
        m_request.Credentials = New System.Net.NetworkCredential(txtUsername.Text, txtPassword.Text)
        m_request.UsePassive = chkPASV.Checked
        m_request.KeepAlive = False
        Return m_request
    End Function

    ' The server's reply where it refused, else the error's own message.
    Private Function ServerMessage(ByVal ex As Exception) As String
        Dim webEx As System.Net.WebException = TryCast(ex, System.Net.WebException)
        If webEx IsNot Nothing AndAlso TypeOf webEx.Response Is System.Net.FtpWebResponse Then
            Return CType(webEx.Response, System.Net.FtpWebResponse).StatusDescription
        End If
        Return ex.Message
    End Function

    ' Shows the entry (sent bytes of size) and the whole pass on the progress panel.
    Private Sub ShowProgress(ByVal de As DirEntry, ByVal sent As Long, ByVal size As Long)
        With UcProgress1
            .lblFilename.Text = de.filename
            .lblCurrentBytes.Text = Kilobytes(sent) & " / " & Kilobytes(size)
            .pbCurrent.Value = Percent(sent, size)
            .lblCurrentSpeed.Text = Speed(sent, m_fileWatch)
            .lblCurrentTime.Text = TimeLeft(size - sent, sent, m_fileWatch)
            .lblAllFiles.Text = m_fileNo & " / " & m_allFiles
            .lblAllBytes.Text = Kilobytes(m_doneBytes + sent) & " / " & Kilobytes(m_allBytes)
            .pbAll.Value = Percent(m_doneBytes + sent, m_allBytes)
            .lblAvgSpeed.Text = Speed(m_doneBytes + sent, m_allWatch)
            .lblAllTime.Text = TimeLeft(m_allBytes - m_doneBytes - sent, m_doneBytes + sent, m_allWatch)
        End With
    End Sub

    Private Function Kilobytes(ByVal bytes As Long) As String
        Return Format(bytes / 1024, "#,##0") & " " & ResMan.GetString("KB")
    End Function

    Private Function Percent(ByVal part As Long, ByVal whole As Long) As Integer
        If whole = 0 Then Return 100
        Return CInt(part * 100 \ whole)
    End Function

    ' The speed of bytes sent in the watch's time.
    Private Function Speed(ByVal bytes As Long, ByVal watch As Stopwatch) As String
        Return Format(bytes / 1024 / Math.Max(watch.Elapsed.TotalSeconds, 0.001), "0.0") & " " & ResMan.GetString("KBS")
    End Function

    ' The time that bytesLeft take at the speed of bytes sent in the watch's time, written as
    ' TransferComplete writes it.
    Private Function TimeLeft(ByVal bytesLeft As Long, ByVal bytes As Long, ByVal watch As Stopwatch) As String
        Dim left As TimeSpan = TimeSpan.Zero
        If bytes > 0 Then left = TimeSpan.FromSeconds(bytesLeft * watch.Elapsed.TotalSeconds / bytes)
        Return Fix(left.TotalHours) & " " & ResMan.GetString("Hours") & "  " & left.Minutes & " " & ResMan.GetString("Minutes") & "  " & left.Seconds & " " & ResMan.GetString("Seconds")
    End Function

    ' Called by UCProgress's abort button, which asks first.
    Public Function AbortFtpOperation(ByVal ask As Boolean) As Boolean
        If ask AndAlso MsgBox(ResMan.GetString("AbortQuestion"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, ResMan.GetString("AbortCaption")) <> MsgBoxResult.Yes Then
            Return False
        End If
        m_aborted = True
        If m_request IsNot Nothing Then
            m_request.Abort()
        End If
        Return True
    End Function

    ' Shows the progress panel in place of the settings, or the settings again.
    Public Sub ToggleTransferWindow(ByVal show As Boolean)
        UcProgress1.Visible = show
        pnlSettings.Visible = Not show
    End Sub

    ' Closing the window during an upload is an abort, unless one is already under way.
    Private Sub FormMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If m_transferring AndAlso Not m_aborted AndAlso Not AbortFtpOperation(True) Then
            e.Cancel = True
        End If
    End Sub

End Class
