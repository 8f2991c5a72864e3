Option Strict Off
Option Explicit On

''' <summary>
''' Lists the pages of the project with their anchors. AnchorName holds the anchor on entry
''' (selected when listed) and the chosen one after OK: "page.pag#ANCHOR_name", or
''' "#ANCHOR_name" alone when chkThisPage is checked (the anchor of the page being shown).
''' </summary>
Public Class FormAnchorPageChooser

    Public AnchorName As String = ""

    Public Sub New(ByVal kernel As CLMKernel)
        InitializeComponent()

        Dim lstAnchors As List(Of String) = Nothing
        For Each strPage As String In kernel.Pages
            Dim nodePage As TreeNode = tvAnchors.Nodes.Add(strPage)
            If kernel.Anchors.TryGetValue(strPage, lstAnchors) Then
                For Each strAnchor As String In lstAnchors
                    nodePage.Nodes.Add(strAnchor)
                Next
            End If
        Next
        tvAnchors.ExpandAll()
    End Sub

    Private Sub FormAnchorPageChooser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim start As Integer = AnchorName.IndexOf("#ANCHOR_")
        If start = -1 Then Exit Sub

        ' An anchor alone selects the first anchor of that name.
        chkThisPage.Checked = (start = 0)
        For Each nodePage As TreeNode In tvAnchors.Nodes
            For Each nodeAnchor As TreeNode In nodePage.Nodes
                If (start = 0 Or nodePage.Text = AnchorName.Substring(0, start)) And "#ANCHOR_" & nodeAnchor.Text = AnchorName.Substring(start) Then
                    tvAnchors.SelectedNode = nodeAnchor
                    Exit Sub
                End If
            Next
        Next
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        ' A page node is not an anchor.
        If tvAnchors.SelectedNode Is Nothing OrElse tvAnchors.SelectedNode.Parent Is Nothing Then Exit Sub

        AnchorName = "#ANCHOR_" & tvAnchors.SelectedNode.Text
        If chkThisPage.Checked = False Then AnchorName = tvAnchors.SelectedNode.Parent.Text & AnchorName
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
