' Stand-in for the web-site editor (the host) that loads these parts: its kernel, with only the
' members that the parts call. Pages live in the project folder, exported pages in WebPath.
Imports System.IO

Namespace LMHypKernelWrp9
    Public Class CLMKernel
        Public ProjectPath As String
        Public WebPath As String
        ' The HTML page being exported; the host sets it before each page's export.
        Public CurrentHTMLName As String = ""
        ' Named colours, filled by the caller.
        Public Palette As New Dictionary(Of String, Color)
        Public GadgetIDs() As Integer = {}
        Public GadgetNames() As String = {}
        ' Page files of the project (relative, such as ".\index.pag") and the anchors of each.
        Public Pages As New List(Of String)
        Public Anchors As New Dictionary(Of String, List(Of String))
        ' Copies of the branches as they were before each change.
        Public UndoLinks As New List(Of CLMBranch)

        Public Sub New(ByVal projectPath As String, ByVal webPath As String)
            Me.ProjectPath = projectPath
            Me.WebPath = webPath
        End Sub

        Public Function FileToRelatifPath(ByVal file As String) As String
            Dim root As String = ProjectPath.TrimEnd("\"c, "/"c)
            If file.StartsWith(root & "\") OrElse file.StartsWith(root & "/") Then
                Return ".\" & file.Substring(root.Length + 1).Replace("/"c, "\"c)
            End If
            Return file
        End Function

        Public Function FileToAbsolutePath(ByVal file As String) As String
            If Not file.StartsWith(".\") Then Return file
            Return Path.Combine(ProjectPath, file.Substring(2).Replace("\"c, Path.DirectorySeparatorChar))
        End Function

        ' The path of file relative to the folder of the current HTML page, with "/".
        Public Function FileToRelatifPathWeb(ByVal file As String) As String
            Dim from() As String = CurrentHTMLName.Replace("\"c, "/"c).Split("/"c)
            Dim target() As String = file.Replace("\"c, "/"c).Split("/"c)
            Dim i As Integer = 0
            While i < from.Length - 1 AndAlso i < target.Length - 1 AndAlso from(i) = target(i)
                i += 1
            End While
            Return String.Concat(Enumerable.Repeat("../", from.Length - 1 - i)) & String.Join("/", target.Skip(i))
        End Function

        Public Sub GetCurrentHTMLName(ByRef name As String)
            name = CurrentHTMLName
        End Sub

        Public Sub GetExportName(ByVal page As String, ByRef url As String)
            url = Path.Combine(WebPath, Path.GetFileNameWithoutExtension(page.Replace("\"c, "/"c)) & GetWebExtensionFromPageFile(page))
        End Sub

        Public Function GetWebExtensionFromPageFile(ByVal page As String) As String
            Return ".html"
        End Function

        Public Function FindColorInPalette(ByVal name As String, ByRef alpha As Double, ByRef r As Integer, ByRef g As Integer, ByRef b As Integer, ByRef a As Integer, ByVal index As Integer) As Boolean
            Dim col As Color
            If Not Palette.TryGetValue(name, col) Then Return False
            alpha = col.A / 255
            r = col.R
            g = col.G
            b = col.B
            a = col.A
            Return True
        End Function

        Public Sub GetListGadget(ByRef ids() As Integer, ByRef names() As String)
            ids = CType(GadgetIDs.Clone(), Integer())
            names = CType(GadgetNames.Clone(), String())
        End Sub

        Public Sub PushUndoLink(ByVal branch As CLMBranch, ByVal merge As Boolean)
            UndoLinks.Add(branch.Clone())
        End Sub
    End Class
End Namespace
