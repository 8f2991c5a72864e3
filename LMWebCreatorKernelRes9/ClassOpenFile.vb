Option Strict Off
Option Explicit On
Imports System.IO

Public Class ClassOpenFile

    Public m_kernel As CLMKernel

    ''' <summary>
    ''' Asks for a file, starting from the current link when it is a file. Returns "" when
    ''' cancelled. With blnRelative the chosen file comes back relative to the project (".\..."),
    ''' the form the kernel stores links in.
    ''' </summary>
    Public Function GetLinkFile(ByVal owner As IWin32Window, ByVal current As String, ByVal blnRelative As Boolean) As String
        Dim strFile As String = m_kernel.FileToAbsolutePath(current)

        Using dlg As New OpenFileDialog
            If current <> "" AndAlso File.Exists(strFile) Then
                dlg.InitialDirectory = Path.GetDirectoryName(strFile)
                dlg.FileName = Path.GetFileName(strFile)
            Else
                dlg.InitialDirectory = m_kernel.ProjectPath
            End If

            If dlg.ShowDialog(owner) <> DialogResult.OK Then Return ""
            strFile = dlg.FileName
        End Using

        If blnRelative Then strFile = m_kernel.FileToRelatifPath(strFile)
        Return strFile
    End Function

End Class
