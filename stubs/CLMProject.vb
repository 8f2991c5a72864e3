' Stand-in for the web-site editor (the host) that loads these parts: the open project, with the
' FTP settings that the upload dialog reads and writes, saved as name=value lines.
Namespace LMHypAppWRP9
    Public Class CLMProject
        Public FileName As String
        Public FTPaddress As String = ""
        Public FTPuser As String = ""
        Public FTPpassword As String = ""
        Public FTPpasv As Integer
        Public FTPport As Integer = 21
        Public FTPremotedir As String = ""
        Public FTPdate As String = ""
        Public FTPtime As String = ""

        Public Sub New(ByVal fileName As String)
            Me.FileName = fileName
        End Sub

        Public Function Save() As Boolean
            System.IO.File.WriteAllLines(FileName, {"FTPaddress=" & FTPaddress, "FTPuser=" & FTPuser, "FTPpassword=" & FTPpassword,
                "FTPpasv=" & FTPpasv, "FTPport=" & FTPport, "FTPremotedir=" & FTPremotedir, "FTPdate=" & FTPdate, "FTPtime=" & FTPtime})
            Return True
        End Function
    End Class
End Namespace
