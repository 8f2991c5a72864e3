Imports LMHypKernelWrp9

''' <summary>
''' The accordion's property tab. Each edit goes straight into the object's fields; pages are
''' shown relative to the project and kept absolute.
''' </summary>
Public Class TabAccordion
    Private m_obj As OBJAccordion
    Private m_kernel As CLMKernel
    Private m_section As Integer
    ' True until Init has filled the controls, so that nothing is written back before.
    Private m_filling As Boolean = True

    Public Sub New(ByVal obj As OBJAccordion, ByVal objwrp As CLMObject)
        InitializeComponent()
        m_obj = obj
        objwrp.GetKernel(m_kernel)
    End Sub

    Public Sub Init()
        lbSections.Items.AddRange(m_obj.m_titles.ToArray())
        nudSize.Value = m_obj.m_tSize
        For Each txt As TextBox In {txtColor1, txtColor2, txtColor3, txtColor4, txtColor5, txtColor6}
            txt.Text = m_obj.m_accSettings(CInt(txt.Tag))
        Next
        For Each cbo As ComboBox In {cboGradient1, cboGradient2, cboGradient3}
            cbo.SelectedIndex = CInt(m_obj.m_accSettings(CInt(cbo.Tag)))
        Next
        m_filling = False
        lbSections.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' parseCode rebuilds the fields from m_code whenever m_code is not empty, so m_code is
    ''' emptied to keep the edit; the next Save writes it again. The object then widens to its
    ''' widest title.
    ''' </summary>
    Private Sub Changed()
        m_obj.m_code = ""
        m_obj.CalculateDraw()
    End Sub

    Private Sub lbSections_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbSections.SelectedIndexChanged
        If m_filling Or lbSections.SelectedIndex < 0 Then Exit Sub
        m_section = lbSections.SelectedIndex
        m_filling = True
        txtTitle.Text = CStr(m_obj.m_titles(m_section))
        txtPage.Text = m_kernel.FileToRelatifPath(CStr(m_obj.m_pages(m_section)))
        m_filling = False
    End Sub

    ' While the box is empty the section keeps its last title, so no section is saved without one.
    Private Sub txtTitle_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged
        If m_filling Or txtTitle.Text = "" Then Exit Sub
        m_obj.m_titles(m_section) = txtTitle.Text
        m_filling = True
        lbSections.Items(m_section) = txtTitle.Text
        m_filling = False
        Changed()
    End Sub

    Private Sub txtPage_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPage.TextChanged
        If m_filling Then Exit Sub
        m_obj.m_pages(m_section) = m_kernel.FileToAbsolutePath(txtPage.Text)
        Changed()
    End Sub

    Private Sub butAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butAdd.Click
        m_obj.m_titles.Add("Section " & (m_obj.m_titles.Count + 1))
        m_obj.m_pages.Add(m_kernel.FileToAbsolutePath(".\index.pag"))
        m_obj.m_numBellows = m_obj.m_titles.Count
        lbSections.Items.Add(m_obj.m_titles(m_obj.m_numBellows - 1))
        lbSections.SelectedIndex = m_obj.m_numBellows - 1
        Changed()
    End Sub

    ' The last section stays: the tab always has one to edit.
    Private Sub butRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butRemove.Click
        Dim i As Integer = m_section

        If m_obj.m_numBellows = 1 Then Exit Sub
        m_obj.m_titles.RemoveAt(i)
        m_obj.m_pages.RemoveAt(i)
        m_obj.m_numBellows = m_obj.m_titles.Count
        lbSections.Items.RemoveAt(i)
        lbSections.SelectedIndex = Math.Min(i, m_obj.m_numBellows - 1)
        Changed()
    End Sub

    Private Sub nudSize_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudSize.ValueChanged
        If m_filling Then Exit Sub
        m_obj.m_tSize = CLng(nudSize.Value)
        m_obj.m_accSettings(0) = CStr(nudSize.Value)
        Changed()
    End Sub

    ' Tag holds the settings index: 1-2 passive, 3-4 active, 5-6 hover colours (palette names).
    ' The settings are saved comma-separated, so a name with a comma is not taken.
    Private Sub txtColor_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtColor1.TextChanged, txtColor2.TextChanged, txtColor3.TextChanged, txtColor4.TextChanged, txtColor5.TextChanged, txtColor6.TextChanged
        If m_filling Or InStr(sender.Text, ",") > 0 Then Exit Sub
        m_obj.m_accSettings(CInt(sender.Tag)) = sender.Text
        Changed()
    End Sub

    ' Tag holds the settings index: 7 passive, 8 active, 9 hover; the item index is the style.
    Private Sub cboGradient_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGradient1.SelectedIndexChanged, cboGradient2.SelectedIndexChanged, cboGradient3.SelectedIndexChanged
        If m_filling Then Exit Sub
        m_obj.m_accSettings(CInt(sender.Tag)) = CStr(sender.SelectedIndex)
        Changed()
    End Sub
End Class
