' The host's part for LMUploader: the upload dialog for the site in FOLDER, set to the FTP server
' on 127.0.0.1:PORT (user demo, password demo); once the dialog is closed, the project's FTP
' settings as saved.
Module UploadMode
    Sub Run(ByVal folder As String, ByVal port As Integer)
        Dim project As New LMHypAppWRP9.CLMProject(IO.Path.Combine(IO.Path.GetTempPath(), "upload-example.prj"))
        project.FTPaddress = "127.0.0.1"
        project.FTPport = port
        project.FTPuser = "demo"
        project.FTPpassword = "demo"
        project.FTPpasv = -1
        Dim kernel As New CLMKernel(folder, folder)
        Dim parent As Form = Nothing

        Call New GALLETO.LMUploader().UploadSite(parent, kernel, project, True)
        Console.WriteLine(IO.File.ReadAllText(project.FileName))
    End Sub
End Module
