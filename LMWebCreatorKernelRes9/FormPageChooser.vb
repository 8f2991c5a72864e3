Option Strict Off
Option Explicit On

''' <summary>
''' Lists the pages of the project. PageName holds the page on entry (selected when listed) and
''' the chosen page after OK, in the kernel's relative form such as ".\index.pag".
''' </summary>
Public Class FormPageChooser

    Public PageName As String = ""

    Public Sub New(ByVal kernel As CLMKernel)
        InitializeComponent()
        lbPages.Items.AddRange(kernel.Pages.ToArray())
    End Sub

    Private Sub FormPageChooser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lbPages.SelectedItem = PageName
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        If lbPages.SelectedItem Is Nothing Then Exit Sub
        PageName = lbPages.SelectedItem
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
