Public Class LMUploader
    Public Sub UploadSite(ByRef parent As System.Windows.Forms.Form, ByVal kernel As LMHypKernelWrp9.CLMKernel, ByVal project As LMHypAppWRP9.CLMProject, ByVal ftpOffer As Boolean)
        UploadSiteInternal(parent, kernel, project, ftpOffer)
    End Sub

    ''' <summary>
    ''' Values are written back and saved however the dialog was closed.
    ''' </summary>
    Public Sub UploadSiteInternal(ByRef parent As System.Windows.Forms.Form, ByVal kernel As LMHypKernelWrp9.CLMKernel, ByVal project As LMHypAppWRP9.CLMProject, ByVal ftpOffer As Boolean)
        Dim frmMain As GALLETO.FormMain

        frmMain = New GALLETO.FormMain()

        With frmMain

            'Fill in dialog with current project properties
            .txtLocalDir.Text = kernel.WebPath
            .txtHost.Text = project.FTPaddress
            .txtUsername.Text = project.FTPuser
            .txtPassword.Text = project.FTPpassword
            .chkPASV.Checked = (project.FTPpasv <> 0)
            .txtPort.Text = project.FTPport.ToString
            .txtRemoteDir.Text = project.FTPremotedir
            ' One Try covers both pickers, so a date that fails to set also skips the time. An empty
            ' date (no upload yet) would set them to now, so it too leaves their early default.
            Try
                If project.FTPdate = "" Then Exit Try
                .dtDate.Text = project.FTPdate
                .dtTime.Text = project.FTPtime
            Catch
            End Try
            If Not ftpOffer Then
                .LinkLabel2.Visible = False
                .Label8.Visible = False
            End If

            'Run dialog
            .ShowDialog(parent)

            'Copy dialog back to project properties
            project.FTPaddress = .txtHost.Text
            ' An empty or non-numeric port falls back to 21, the standard FTP port.
            If Not Integer.TryParse(.txtPort.Text, project.FTPport) Then
                project.FTPport = 21
            End If
            project.FTPuser = .txtUsername.Text
            project.FTPpassword = .txtPassword.Text
            project.FTPremotedir = .txtRemoteDir.Text
            ' CInt(True) is -1, so a checked box stores -1. Any nonzero value reads back as
            ' passive.
            project.FTPpasv = CInt(.chkPASV.Checked)
            Try
                ' Fixed formats keep the stored text independent of the user's locale.
                project.FTPdate = Format(.dtDate.Value, "yyyy-MM-dd")
                project.FTPtime = Format(.dtTime.Value, "HH:mm:ss")
            Catch
            End Try
        End With
        frmMain.Dispose()

        ' Save the project to ensure that all properties including new ftp ones are saved.
        project.Save()

    End Sub

End Class
