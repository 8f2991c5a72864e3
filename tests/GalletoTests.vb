Imports System.IO
Imports System.Net

' The FTP server of the upload tests: pyftpdlib serving a fresh folder on a free 127.0.0.1 port,
' for user tester, password secret; stopped after the test class.
Public Class GalletoFtpServer
    Implements IDisposable

    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "ftp" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Port As Integer
    Private ReadOnly m_server As Process

    Public Sub New()
        Directory.CreateDirectory(Root)
        Dim listener As New Sockets.TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Port = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        m_server = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p " & Port & " -w -d " & Root & " -u tester -P secret") With {.UseShellExecute = False, .RedirectStandardError = True})
        m_server.BeginErrorReadLine() ' its log is read and dropped, so that it never blocks on it
        For i As Integer = 1 To 100
            Try
                Using client As New Sockets.TcpClient("127.0.0.1", Port)
                End Using
                Return
            Catch ex As Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_server.Kill()
        m_server.WaitForExit()
        Directory.Delete(Root, True)
    End Sub
End Class

' LMUploader.UploadSite as the host calls it, on a stand-in kernel whose WebPath is a fresh site
' folder and a project set to the test server. Its dialogs are answered by a timer (see Upload).
Public Class GalletoTests
    Implements IClassFixture(Of GalletoFtpServer), IDisposable

    Private ReadOnly m_ftp As GalletoFtpServer
    Private ReadOnly m_site As String = Path.Combine(Path.GetTempPath(), "site" & Guid.NewGuid().ToString("N"))
    Private m_complete As String

    Public Sub New(ByVal ftp As GalletoFtpServer)
        m_ftp = ftp
        Directory.CreateDirectory(m_site)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(m_site, True)
        File.Delete(m_site & ".prj")
    End Sub

    ' Files (content: their own name) and folders (ending in "/") of the site, written a day ago.
    Private Sub MakeSite(ByVal ParamArray names() As String)
        For Each name As String In names
            Dim file As String = Path.Combine(m_site, name)
            Directory.CreateDirectory(Path.GetDirectoryName(file))
            If Not name.EndsWith("/") Then
                IO.File.WriteAllText(file, name)
                IO.File.SetLastWriteTime(file, Now.AddDays(-1))
            End If
        Next
    End Sub

    ' A project that sends into the folder remoteDir of the server (made there), passive.
    Private Function NewProject(ByVal remoteDir As String) As LMHypAppWRP9.CLMProject
        Directory.CreateDirectory(Served(remoteDir))
        Return New LMHypAppWRP9.CLMProject(m_site & ".prj") With {.FTPaddress = "127.0.0.1", .FTPport = m_ftp.Port,
            .FTPuser = "tester", .FTPpassword = "secret", .FTPremotedir = remoteDir, .FTPpasv = -1}
    End Function

    Private Function Served(ByVal name As String) As String
        Return Path.Combine(m_ftp.Root, name)
    End Function

    ' The time the project holds for its last upload.
    Private Shared Function Stored(ByVal project As LMHypAppWRP9.CLMProject) As Date
        Return Date.ParseExact(project.FTPdate & " " & project.FTPtime, "yyyy-MM-dd HH:mm:ss", Nothing)
    End Function

    ' Runs UploadSite while a timer answers the dialogs: on each tick the next step gets the upload
    ' dialog, and it is done once it returns True. Clicks that run on (upload, abort) are posted,
    ' so that the ticks go on meanwhile. After 30 s or a failed step, every window is hidden, which
    ' ends the dialogs.
    Private Sub Upload(ByVal project As LMHypAppWRP9.CLMProject, ByVal ftpOffer As Boolean, ByVal ParamArray steps() As Func(Of Form, Boolean))
        Dim stepNo As Integer
        Dim failure As Exception = Nothing
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 20}
        AddHandler timer.Tick, Sub()
                                   Dim main As Form = Application.OpenForms.OfType(Of GALLETO.FormMain)().FirstOrDefault(Function(f) f.Visible)
                                   Try
                                       If failure Is Nothing AndAlso watch.Elapsed.TotalSeconds < 30 Then
                                           If main IsNot Nothing AndAlso stepNo < steps.Length AndAlso steps(stepNo)(main) Then stepNo += 1
                                           Return
                                       End If
                                   Catch ex As Exception
                                       failure = ex
                                   End Try
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       f.Hide()
                                   Next
                               End Sub
        timer.Start()
        Try
            Dim parent As Form = Nothing
            Call New GALLETO.LMUploader().UploadSite(parent, New CLMKernel(m_site, m_site), project, ftpOffer)
        Finally
            timer.Dispose()
        End Try
        Assert.Null(failure)
        Assert.Equal(steps.Length, stepNo)
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Function Click(ByVal button As Button) As Boolean
        button.PerformClick()
        Return True
    End Function

    Private Shared Function Post(ByVal button As Button) As Boolean
        button.BeginInvoke(New MethodInvoker(AddressOf button.PerformClick))
        Return True
    End Function

    Private Shared Function Progress(ByVal main As Form) As Control
        Return Find(Of Control)(main, "UcProgress1")
    End Function

    Private Shared Function StartUpload(ByVal main As Form) As Boolean
        Return Post(Find(Of Button)(main, "butUpload"))
    End Function

    ' Once the settings show again: the dialog's own close button.
    Private Shared Function CloseDialog(ByVal main As Form) As Boolean
        Dim settings As Control = Find(Of Control)(main, "pnlSettings")
        Return settings.Visible AndAlso Click(Find(Of Button)(settings, "butClose"))
    End Function

    ' Once the upload has ended: the progress panel's state (into m_complete), then its close button.
    Private Function Completed(ByVal main As Form) As Boolean
        Dim panel As Control = Progress(main)
        If Not Find(Of Button)(panel, "ButClose").Visible Then Return False
        m_complete = String.Join("|", {"lblFilename", "lblCurrentTime", "lblAllTime", "lblCurrentSpeed"}.Select(Function(n) panel.Controls.Find(n, True)(0).Text)) &
            "|" & Find(Of Button)(panel, "butAbort").Visible & "|" & Find(Of ProgressBar)(panel, "pbAll").Value
        Return Click(Find(Of Button)(panel, "ButClose"))
    End Function

    ' Once the question is asked: the message box's button of that text.
    Private Shared Function Answer(ByVal text As String) As Func(Of Form, Boolean)
        Return Function(main)
                   Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.GetType().Name = "MessageBoxForm")
                   Return box IsNot Nothing AndAlso Click(box.Controls.OfType(Of Button)().First(Function(b) b.Text.Contains(text)))
               End Function
    End Function

    Private Shared Function VisibleLog() As Form
        Return Application.OpenForms.OfType(Of GALLETO.FormTransferLog)().FirstOrDefault(Function(f) f.Visible)
    End Function

    <Fact>
    Public Sub UploadSite_FillsTheDialogFromTheProjectAndSavesItBack()
        Dim project As LMHypAppWRP9.CLMProject = NewProject("g1")
        project.FTPport = 2121
        project.FTPpasv = 0
        project.FTPdate = "2024-05-01"
        project.FTPtime = "13:45:10"
        Dim shown As String = Nothing
        Upload(project, False, Function(main)
                                   shown = String.Join("|", {"txtLocalDir", "txtHost", "txtUsername", "txtPassword", "txtPort", "txtRemoteDir", "dtDate", "dtTime"}.Select(Function(n) main.Controls.Find(n, True)(0).Text)) &
                                       "|" & Find(Of CheckBox)(main, "chkPASV").Checked & "|" & Find(Of Control)(main, "LinkLabel2").Visible & "|" & Find(Of Control)(main, "Label8").Visible
                                   ' An empty port falls back to 21 in the project.
                                   Find(Of TextBox)(main, "txtPort").Text = ""
                                   Find(Of TextBox)(main, "txtHost").Text = "localhost"
                                   Find(Of CheckBox)(main, "chkPASV").Checked = True
                                   Return CloseDialog(main)
                               End Function)
        Assert.Equal(m_site & "|127.0.0.1|tester|secret|2121|g1|2024-05-01|13:45:10|False|False|False", shown)
        Assert.Equal({"FTPaddress=localhost", "FTPuser=tester", "FTPpassword=secret", "FTPpasv=-1", "FTPport=21", "FTPremotedir=g1",
                      "FTPdate=2024-05-01", "FTPtime=13:45:10"}, File.ReadAllLines(project.FileName))
    End Sub

    <Fact>
    Public Sub Upload_SendsTheWholeSiteThenOnlyWhatChangedSince()
        MakeSite("index.html", "sub/a.html", "sub/deep/b.css", "empty/")
        Dim project As LMHypAppWRP9.CLMProject = NewProject("g2")
        Dim offer As Boolean
        Dim before As Date = Now.AddSeconds(-1)
        ' No upload yet (no stored date): everything goes, passive.
        Upload(project, True, Function(main)
                                  offer = Find(Of Control)(main, "LinkLabel2").Visible AndAlso Find(Of Control)(main, "Label8").Visible
                                  Return StartUpload(main)
                              End Function, AddressOf Completed, AddressOf CloseDialog)
        Assert.True(offer)
        Assert.Equal("Transfer complete|0 Hours  0 Minutes  0 Seconds|0 Hours  0 Minutes  0 Seconds|0 KB/s|False|100", m_complete)
        For Each name As String In {"index.html", "sub/a.html", "sub/deep/b.css"}
            Assert.Equal(name, File.ReadAllText(Served("g2/" & name)))
        Next
        Assert.True(Directory.Exists(Served("g2/empty")))
        Assert.InRange(Stored(project), before, Now)

        ' Last upload an hour after the files were written; one file changed since. Active mode,
        ' and the folders are already there, which is no failure (else the date would stay).
        project.FTPdate = Format(Now.AddDays(-1).AddHours(1), "yyyy-MM-dd")
        project.FTPtime = Format(Now.AddDays(-1).AddHours(1), "HH:mm:ss")
        project.FTPpasv = 0
        File.WriteAllText(Path.Combine(m_site, "sub", "a.html"), "changed")
        File.WriteAllText(Served("g2/index.html"), "old")
        File.WriteAllText(Served("g2/sub/deep/b.css"), "old")
        before = Now.AddSeconds(-1)
        Upload(project, False, AddressOf StartUpload, AddressOf Completed, AddressOf CloseDialog)
        Assert.Equal({"old", "changed", "old"}, {"index.html", "sub/a.html", "sub/deep/b.css"}.Select(Function(n) File.ReadAllText(Served("g2/" & n))))
        Assert.InRange(Stored(project), before, Now)
    End Sub

    <Fact>
    Public Sub Abort_AsksThenStopsTheTransfer()
        File.WriteAllBytes(Path.Combine(m_site, "big.bin"), New Byte(8 * 1024 * 1024 - 1) {})
        Dim project As LMHypAppWRP9.CLMProject = NewProject("g3")
        Dim ticks As Integer
        ' The first progress of the file clicks abort (answered No, the transfer goes on), the
        ' tenth clicks it again (answered Yes).
        Upload(project, False, Function(main)
                                   Dim abort As Button = Find(Of Button)(Progress(main), "butAbort")
                                   AddHandler Find(Of Label)(Progress(main), "lblCurrentBytes").TextChanged,
                                       Sub()
                                           ticks += 1
                                           If ticks = 2 OrElse ticks = 10 Then Post(abort)
                                       End Sub
                                   Return StartUpload(main)
                               End Function, Answer("No"), Answer("Yes"), AddressOf CloseDialog)
        Assert.Equal(10, ticks) ' no progress after the abort
        Assert.InRange(New FileInfo(Served("g3/big.bin")).Length, 0, 8 * 1024 * 1024 - 1)
        Assert.Equal("2000-01-01", project.FTPdate) ' an aborted upload moves no date
    End Sub

    <Fact>
    Public Sub Failures_GoToTheLogAndAreRetried()
        MakeSite("index.html", "sub/a.html")
        Dim project As LMHypAppWRP9.CLMProject = NewProject("g4")
        File.WriteAllText(Served("g4/sub"), "a file where the folder goes")
        Dim firstLog As Form = Nothing
        Dim logged As String = Nothing
        Dim before As Date = Now.AddSeconds(-1)
        Upload(project, False, AddressOf StartUpload,
               Function(main)
                   ' The cause is still there: all are sent again, and fail again.
                   firstLog = VisibleLog()
                   Return firstLog IsNot Nothing AndAlso Click(Find(Of Button)(firstLog, "butRetryAll"))
               End Function,
               Function(main)
                   ' The cause gone: the selected file is sent again, with the failed folder.
                   Dim log As Form = VisibleLog()
                   If log Is Nothing OrElse log Is firstLog Then Return False
                   Dim list As ListView = Find(Of ListView)(log, "lvwLog")
                   logged = String.Join("|", list.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & ": " & i.SubItems(1).Text))
                   File.Delete(Served("g4/sub"))
                   list.Items(0).Selected = True
                   Return Click(Find(Of Button)(log, "butRetrySelected"))
               End Function, AddressOf Completed, AddressOf CloseDialog)
        Assert.Equal("sub/a.html: 550 Not a directory.", logged)
        Assert.Equal("sub/a.html", File.ReadAllText(Served("g4/sub/a.html")))
        Assert.Equal("index.html", File.ReadAllText(Served("g4/index.html")))
        Assert.InRange(Stored(project), before, Now)
    End Sub

    <Fact>
    Public Sub RetrySelected_LeavesTheDateSoTheNextUploadSendsTheOtherFiles()
        MakeSite("sub/a.html", "sub/b.html")
        Dim project As LMHypAppWRP9.CLMProject = NewProject("g5")
        File.WriteAllText(Served("g5/sub"), "a file where the folder goes")
        Dim other As String = Nothing
        Upload(project, False, AddressOf StartUpload,
               Function(main)
                   Dim log As Form = VisibleLog()
                   If log Is Nothing Then Return False
                   Dim list As ListView = Find(Of ListView)(log, "lvwLog")
                   other = list.Items(1).Text
                   File.Delete(Served("g5/sub"))
                   list.Items(0).Selected = True
                   Return Click(Find(Of Button)(log, "butRetrySelected"))
               End Function, AddressOf Completed, AddressOf CloseDialog)
        Assert.False(File.Exists(Served("g5/" & other)))
        Assert.Equal(New Date(2000, 1, 1), Stored(project))
        Upload(project, False, AddressOf StartUpload, AddressOf Completed, AddressOf CloseDialog)
        Assert.Equal(other, File.ReadAllText(Served("g5/" & other)))
    End Sub
End Class
