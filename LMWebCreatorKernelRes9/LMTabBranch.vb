' Edits one branch object's link, title, delay and browser-window options through a Windows Forms
' panel. The host calls SetKernel and then SetBranch, which copies the branch into the controls.
' Each user edit records an undo step through the kernel's PushUndoLink before it writes to the
' branch. Link-choosing handlers also clear every link field with ResetBranch before storing the
' new target. While FillControls runs, the m_blnInitDone flag stops the change handlers from
' writing back, and ManageControlStates then sets which controls are enabled from the target
' combo, the link box and the size checkbox.
Option Strict Off
Option Explicit On
Imports LMHypKernelWrp9.CLMTypes

Imports System.Windows.Forms.Application
Imports System.Windows.Forms


Public Class LMTabBranch

    ''' <summary>
    ''' Branch being edited; null until SetBranch, and every handler reads and writes it directly
    ''' rather than keeping a copy.
    ''' </summary>
    Dim m_branch As CLMBranch
    ''' <summary>
    ''' Supplies the gadget list, the page and anchor choosers and the undo stack; most handlers
    ''' call it without a null check, so SetKernel is expected before the user edits anything.
    ''' </summary>
    Dim m_kernel As CLMKernel

    ''' <summary>
    ''' Looks up the localized dialog titles and messages from the "strings" resources of this
    ''' control's assembly.
    ''' </summary>
    Dim ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("LMWebCreatorKernelRes9.strings", Me.GetType().Assembly)
    ''' <summary>
    ''' File picker helper kept for the control's lifetime; butFile_Click sets its kernel again on
    ''' every click.
    ''' </summary>
    Dim OpenFile As New ClassOpenFile

    ''' <summary>
    ''' False while FillControls is writing to the controls, so the CheckedChanged,
    ''' SelectedIndexChanged and TextChanged handlers return early instead of recording undo steps
    ''' or writing the values back into the branch.
    ''' </summary>
    Dim m_blnInitDone As Boolean = False

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        VBHelpers.LMInitControlsButton(Me.Controls)
    End Sub

    ''' <summary>
    ''' Switches to another branch and refreshes every control at once; no undo step is recorded for
    ''' the switch.
    ''' </summary>
    Public Sub SetBranch(ByVal newBranch As CLMBranch)
        m_branch = newBranch
        FillControls()
    End Sub

    ''' <summary>
    ''' Only stores the kernel; nothing is refreshed, so it should be called before SetBranch if the
    ''' fill needs gadget names.
    ''' </summary>
    Public Sub SetKernel(ByVal newKernel As CLMKernel)
        m_kernel = newKernel
    End Sub

    ''' <summary>
    ''' Empty, "_self", "_parent" and "_top" stay in the current window; "_blank" and any custom
    ''' name such as "help" count as a new window.
    ''' </summary>
    Private Function OpensInNewWindow() As Boolean
        Dim strWindow As String = m_branch.BrowserWindowName
        Select Case strWindow
            Case "_self", ""
                Return False
            Case "_parent"
                Return False
            Case "_top"
                Return False
            Case "_blank"
                Return True
            Case Else
                Return True
        End Select

    End Function

    ''' <summary>
    ''' Returns without touching the controls when no branch is set.
    ''' </summary>
    Private Sub FillControls()

        If m_branch Is Nothing Then Exit Sub

        ' Cleared first because each control assignment below can raise a change handler, and
        ' those handlers must not treat the fill as an edit.
        m_blnInitDone = False

        ' Emptied first so the fallback near the end can tell whether any of the link rules below
        ' filled it.
        txtLink.Text = ""

        txtDelay.Text = m_branch.delay
        txtWindowName.Text = m_branch.BrowserWindowName

        ' The combo's item order must match the TARGETS values, because the window name is mapped
        ' straight to an index here.
        Select Case m_branch.BrowserWindowName
            Case "_self", ""
                cboTarget.SelectedIndex = TARGETS.SELF
            Case "_parent"
                cboTarget.SelectedIndex = TARGETS.PARENT
            Case "_top"
                cboTarget.SelectedIndex = TARGETS.TOP
            Case "_blank"
                cboTarget.SelectedIndex = TARGETS.BLANK
            Case Else
                cboTarget.SelectedIndex = TARGETS.NAMED
        End Select

        ' Only new-window targets keep their own window options; in-frame targets show the
        ' defaults instead.
        If OpensInNewWindow() = True Then
            chkDimension.Checked = m_branch.BrowserSetDefaultWH
            ' The size boxes show this branch's size even while unticked, so ticking the box
            ' never writes the previous branch's size into this one.
            txtWidth.Text = m_branch.BrowserW
            txtHeight.Text = m_branch.BrowserH
            chkResizable.Checked = m_branch.BrowserResizeEnable
            chkMenuBar.Checked = m_branch.BrowserMenuBar
            chkToolBar.Checked = m_branch.BrowserToolBar
            chkStatusBar.Checked = m_branch.BrowserStatus
            chkScrollbars.Checked = m_branch.BrowserScrollBar

        Else
            ' This also clears the window-name box that was filled a few lines above.
            FillControlsWithDefaultValues()
        End If

        txtTitle.Text = m_branch.Title

        Dim strLinkTo As String
        ' Upper-cased copy used only for matching; the box always shows the stored text in its
        ' original casing.
        strLinkTo = m_branch.LinkTo.ToUpper
        ' An empty link skips every rule below but still sets the control states and re-arms the
        ' change handlers.
        If strLinkTo = "" Then
            txtLink.Text = ""
            ManageControlStates()
            m_blnInitDone = True
            Exit Sub
        End If


        ' Each of these prefix and suffix rules shows the stored link unchanged; only the gadget
        ' and page-with-anchor cases below produce different text.
        If strLinkTo.StartsWith("MAILTO") Then
            txtLink.Text = m_branch.LinkTo
        End If

        If strLinkTo.StartsWith("#ANCHOR_") Then
            txtLink.Text = m_branch.LinkTo
        End If

        If strLinkTo.StartsWith("JAVASCRIPT:") Then
            txtLink.Text = m_branch.LinkTo
        End If

        If strLinkTo.Contains("://") Then
            txtLink.Text = m_branch.LinkTo
        End If

        If strLinkTo.EndsWith("PAG") Then
            txtLink.Text = m_branch.LinkTo
        End If

        If strLinkTo.EndsWith("EXE") Then
            txtLink.Text = m_branch.LinkTo
        End If

        If strLinkTo.EndsWith("COM") Then
            txtLink.Text = m_branch.LinkTo
        End If

        ' A gadget link is stored as "GADGET : id" but shown by name, e.g. GadgetID 12 is found in
        ' the kernel list and shown as "GADGET : " plus that entry's name.
        If strLinkTo.StartsWith("GADGET") And m_branch.GadgetID > 0 Then

            Dim lstr() As String
            Dim lGadgetID() As Integer
            Dim i As Integer
            Dim ls_GadgetName As String

            ' Lecture de la liste des gadgets
            m_kernel.GetListGadget(lGadgetID, lstr)

            ' Scans the whole list, so if an ID appears twice the last name wins; if none matches,
            ' the name stays Nothing and only "GADGET : " is shown.
            For i = 0 To UBound(lGadgetID)
                If lGadgetID(i) = m_branch.GadgetID Then
                    ls_GadgetName = lstr(i)
                End If
            Next

            txtLink.Text = "GADGET : " & ls_GadgetName
        End If

        ' Joins a page and the anchor held in Parameter, e.g. "home.pag" and "#ANCHOR_top" give
        ' "home.pag#ANCHOR_top", which is the reverse of SplitPageAnchor.
        If m_branch.Parameter.ToUpper.StartsWith("#ANCHOR_") And strLinkTo.EndsWith(".PAG") Then
            txtLink.Text = m_branch.LinkTo & m_branch.Parameter
        End If

        ' Any link not matched above is shown as stored.
        If txtLink.Text = "" Then
            txtLink.Text = m_branch.LinkTo
        End If


        ManageControlStates()

        ' Re-armed only after ManageControlStates, so from now on user changes record undo steps.
        m_blnInitDone = True

    End Sub


    ''' <summary>
    ''' Asks for a URL, prefilling the current one only when the stored link already contains "://".
    ''' </summary>
    Private Sub butURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butURL.Click, lblUrl.Click

        Dim reponse As String, ls_Defval As String
        Dim lsTitle, ls_Text As Object

        ls_Defval = ""

        If m_branch.LinkTo.Contains("://") Then
            ls_Defval = txtLink.Text
        End If

        ' Lecture du titre et du message
        lsTitle = ResMan.GetString("RES_URLTITLE")
        ls_Text = ResMan.GetString("RES_URLTEXT")

        reponse = InputBox(ls_Text, lsTitle, ls_Defval)

        ' An empty answer, which InputBox also returns on Cancel, leaves the branch untouched.
        If reponse = "" Then Exit Sub

        If reponse.ToUpper.StartsWith("WWW.") Then reponse = "http://" & reponse

        ' The warning does not stop the save: the text is stored below even when it has neither
        ' "://" nor "./".
        If reponse.Contains("://") = False And reponse.Contains("./") = False Then
            MsgBox(ResMan.GetString("RES_URL_BAD_FORMAT"), MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
        End If

        ' The undo snapshot is taken before ResetBranch so that undo brings back the whole
        ' previous link, including gadget and parameter.
        m_kernel.PushUndoLink(m_branch, False)

        ResetBranch()

        txtLink.Text = reponse
        m_branch.LinkTo = reponse

        ManageControlStates()

    End Sub

    ''' <summary>
    ''' Asks for an e-mail address and stores it as a "mailto:" link.
    ''' </summary>
    Private Sub butEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butEmail.Click, lblEmail.Click

        Dim ls_Defval As String
        Dim ls_response As String
        Dim lsTitle As Object, lsMessage As Object

        ls_Defval = ""
        If txtLink.Text.ToUpper.StartsWith("MAILTO") Then
            ls_Defval = Mid(txtLink.Text, 8)
        End If

        ' Lecture du titre et du message
        lsTitle = ResMan.GetString("RES_EmailTitle")
        lsMessage = ResMan.GetString("RES_EmailText")

        ls_response = InputBox(lsMessage, lsTitle, ls_Defval)

        If ls_response = "" Then Exit Sub

        m_kernel.PushUndoLink(m_branch, False)

        ResetBranch()

        ' The prefix is always written in lower case, whatever case the old link used.
        txtLink.Text = "mailto:" & ls_response
        m_branch.LinkTo = txtLink.Text

        ManageControlStates()

    End Sub

    ''' <summary>
    ''' Returns every link-related field to a neutral state so nothing from the previous link type
    ''' carries over; title, delay and window options are kept, and the link box is left to the
    ''' caller.
    ''' </summary>
    Private Sub ResetBranch()
        m_branch.LinkTo = ""
        m_branch.GadgetID = 0
        m_branch.BrowserOpenInNewWindow = False
        m_branch.CmdShow = True
        m_branch.IsProgDependant = False
        m_branch.IsCloseApp = False
        m_branch.Parameter = ""
        ManageControlStates()
    End Sub

    ''' <summary>
    ''' Records the undo step first, then empties the box and the branch link; with an empty box
    ''' ManageControlStates disables this button.
    ''' </summary>
    Private Sub butDelLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelLink.Click

        m_kernel.PushUndoLink(m_branch, False)
        txtLink.Text = ""
        ResetBranch()
        ManageControlStates()
    End Sub

    ''' <summary>
    ''' Opens the page chooser modally, preselecting the page named in the link box.
    ''' </summary>
    Private Sub butPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPage.Click, lblPage.Click

        Dim lFormChooser As FormPageChooser
        lFormChooser = New FormPageChooser(m_kernel)

        lFormChooser.PageName = txtLink.Text

        ' The first open form of the application is used as the dialog's owner.
        lFormChooser.ShowDialog(Application.OpenForms(0))

        If lFormChooser.DialogResult = DialogResult.OK Then

            m_kernel.PushUndoLink(m_branch, False)

            ResetBranch()

            txtLink.Text = lFormChooser.PageName
            m_branch.LinkTo = lFormChooser.PageName

            ManageControlStates()
        End If
        ' The chooser is disposed whether the user confirmed or cancelled.
        lFormChooser.Dispose()

    End Sub

    ''' <summary>
    ''' Builds the gadget list: entries 0, 1, 5, 7, 8, 6, 2 and 4 come first in that fixed order, so
    ''' the kernel list must have at least nine entries.
    ''' </summary>
    Private Sub butGadget_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butGadget.Click, lblGadget.Click
        Dim lChooser As New FormGadget(m_kernel)
        Dim i As Integer
        Dim lGadgetName() As String
        Dim lGadgetID() As Integer

        m_kernel.GetListGadget(lGadgetID, lGadgetName)

        lChooser.lbGadgets.Items.Add(lGadgetName(0))
        lChooser.lbGadgets.Items.Add(lGadgetName(1))
        lChooser.lbGadgets.Items.Add(lGadgetName(5))
        lChooser.lbGadgets.Items.Add(lGadgetName(7))
        lChooser.lbGadgets.Items.Add(lGadgetName(8))
        lChooser.lbGadgets.Items.Add(lGadgetName(6))
        lChooser.lbGadgets.Items.Add(lGadgetName(2))
        lChooser.lbGadgets.Items.Add(lGadgetName(4))

        ' Entries from index 12 onward are appended, skipping any whose ID is 4; when the list
        ' ends before index 12 this adds nothing.
        For i = 12 To UBound(lGadgetID)
            If lGadgetID(i) <> 4 Then
                lChooser.lbGadgets.Items.Add(lGadgetName(i))
            End If
        Next

        ' Preselects the current gadget by name so the dialog opens on it.
        If Me.txtLink.Text.ToUpper.StartsWith("GADGET") Then
            For i = 0 To UBound(lGadgetID)
                If lGadgetID(i) = m_branch.GadgetID Then
                    lChooser.lbGadgets.SelectedItem = lGadgetName(i)
                End If
            Next
        End If

        lChooser.ShowDialog(Application.OpenForms(0))
        If lChooser.blnOkPressed = True Then

            m_kernel.PushUndoLink(m_branch, False)

            ResetBranch()

            ' The chosen name is mapped back to its ID by text, so if two gadgets share a name the
            ' later ID is stored.
            For i = 0 To UBound(lGadgetName)
                If lGadgetName(i) = lChooser.lbGadgets.SelectedItem Then
                    m_branch.GadgetID = lGadgetID(i)
                End If
            Next

            ' The box shows the name but the branch stores the ID, e.g. ID 15 gives "GADGET : 15";
            ' FillControls turns it back into the name.
            txtLink.Text = "GADGET : " + lChooser.lbGadgets.SelectedItem
            m_branch.LinkTo = "GADGET : " + CStr(m_branch.GadgetID)

            ManageControlStates()
        End If
        lChooser.Dispose()

    End Sub

    ''' <summary>
    ''' Lets the user pick an anchor, optionally on another page, and stores it split into page and
    ''' anchor.
    ''' </summary>
    Private Sub butAnchor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAnchor.Click, lblAnchor.Click

        Dim page As String
        Dim anchor As String

        Dim lFormChooser As FormAnchorPageChooser
        lFormChooser = New FormAnchorPageChooser(m_kernel)

        lFormChooser.AnchorName = txtLink.Text

        lFormChooser.ShowDialog(Application.OpenForms(0))

        If lFormChooser.DialogResult = DialogResult.OK Then

            m_kernel.PushUndoLink(m_branch, False)
            ResetBranch()

            txtLink.Text = lFormChooser.AnchorName
            SplitPageAnchor(txtLink.Text, page, anchor)

            ' An anchor on the same page goes into LinkTo alone; otherwise the page goes into
            ' LinkTo and the anchor into Parameter, which FillControls joins again.
            If page = "" Then
                m_branch.LinkTo = anchor
            Else
                m_branch.LinkTo = page
                m_branch.Parameter = anchor
            End If

            ManageControlStates()
        End If
        lFormChooser.Dispose()
    End Sub

    ''' <summary>
    ''' Splits at the first case-sensitive "#ANCHOR_": "home.pag#ANCHOR_top" gives "home.pag" and
    ''' "#ANCHOR_top", "#ANCHOR_top" gives an empty page and the whole text, and text with no marker
    ''' or shorter than four characters gives two empty strings.
    ''' </summary>
    Public Sub SplitPageAnchor(ByVal link As String, ByRef page As String, ByRef anchor As String)

        page = ""
        anchor = ""

        If link.Length < 4 Then Exit Sub

        Dim start As Long
        start = link.IndexOf("#ANCHOR_")

        If start = -1 Then
            Exit Sub
        ElseIf start = 0 Then
            anchor = link
            Exit Sub
        End If

        page = link.Substring(0, start)
        anchor = link.Substring(start)

    End Sub

    ''' <summary>
    ''' Links the branch to a file picked through OpenFile, starting from the current link.
    ''' </summary>
    Private Sub butFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFile.Click, lblFile.Click

        Dim Filename As String = txtLink.Text
        OpenFile.m_kernel = m_kernel
        Filename = OpenFile.GetLinkFile(Me, Filename, True)



        ' An empty result, or the same name as before, leaves the branch unchanged and adds no
        ' undo step.
        If Filename = "" Or Filename = txtLink.Text Then Exit Sub

        ' Page files are refused here; the message points the user to linking pages a different
        ' way.
        If Filename.ToUpper.EndsWith(".PAG") Then
            MsgBox(ResMan.GetString("RES_DONT_LINK_TO_PAGE"), MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If

        m_kernel.PushUndoLink(m_branch, False)

        ResetBranch()
        txtLink.Text = Filename
        m_branch.LinkTo = Filename

        ManageControlStates()


    End Sub

    ''' <summary>
    ''' Defaults shown for in-frame targets: 640 by 480, every window option on, the size box
    ''' unticked and no window name.
    ''' </summary>
    Private Sub FillControlsWithDefaultValues()
        chkDimension.Checked = False
        txtWidth.Text = "640"
        txtHeight.Text = "480"
        chkResizable.Checked = True
        chkMenuBar.Checked = True
        chkToolBar.Checked = True
        chkStatusBar.Checked = True
        chkScrollbars.Checked = True
        txtWindowName.Text = ""
    End Sub

    ''' <summary>
    ''' Records undo and stores the size choice; ManageControlStates turns the width and height
    ''' boxes on or off to match the checkbox.
    ''' </summary>
    Private Sub chkDimension_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDimension.CheckedChanged

        If m_blnInitDone = False Then Exit Sub
        If m_kernel Is Nothing Then Exit Sub

        m_kernel.PushUndoLink(m_branch, False)

        ManageControlStates()
        If Not m_branch Is Nothing Then m_branch.BrowserSetDefaultWH = chkDimension.Checked
    End Sub

    ''' <summary>
    ''' Each window-option checkbox follows the same pattern: it is ignored during the fill or
    ''' without a kernel, otherwise it records undo and copies its state to the branch.
    ''' </summary>
    Private Sub chkMenuBar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMenuBar.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If m_kernel Is Nothing Then Exit Sub

        m_kernel.PushUndoLink(m_branch, False)

        If Not m_branch Is Nothing Then m_branch.BrowserMenuBar = chkMenuBar.Checked
    End Sub

    Private Sub chkResizable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkResizable.CheckedChanged

        If m_blnInitDone = False Then Exit Sub
        If m_kernel Is Nothing Then Exit Sub

        m_kernel.PushUndoLink(m_branch, False)

        If Not m_branch Is Nothing Then m_branch.BrowserResizeEnable = chkResizable.Checked
    End Sub

    Private Sub chkScrollbars_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkScrollbars.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If m_kernel Is Nothing Then Exit Sub

        m_kernel.PushUndoLink(m_branch, False)

        If Not m_branch Is Nothing Then m_branch.BrowserScrollBar = chkScrollbars.Checked
    End Sub

    Private Sub chkToolBar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkToolBar.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If m_kernel Is Nothing Then Exit Sub

        m_kernel.PushUndoLink(m_branch, False)

        If Not m_branch Is Nothing Then m_branch.BrowserToolBar = chkToolBar.Checked
    End Sub

    Private Sub chkStatusBar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStatusBar.CheckedChanged

        If m_blnInitDone = False Then Exit Sub
        If m_kernel Is Nothing Then Exit Sub

        m_kernel.PushUndoLink(m_branch, False)

        If Not m_branch Is Nothing Then m_branch.BrowserStatus = chkStatusBar.Checked
    End Sub


    '=========================================================================================
    ' Message    : Set the text in the linkto value
    '=========================================================================================
    Private Sub txtLink_TextChanged() Handles txtLink.TextChanged

        ' During the fill this returns early; FillControls calls ManageControlStates itself once
        ' it is done.
        If m_blnInitDone = False Then Exit Sub
        ManageControlStates()

    End Sub

    '=========================================================================================
    ' Message    : Set the information typed in delay
    '=========================================================================================
    Private Sub txtDelay_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDelay.KeyUp

        ' Enter commits the value the same way as leaving the box.
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            ' Enter press : like lostFocus
            txtDelay_LostFocus(Nothing, Nothing)
        End If

        ' Escape discards the typed text, shows the stored delay again and moves the caret to the
        ' end.
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            ' Escape
            Me.txtDelay.Text = m_branch.delay
            txtDelay.SelectionStart = txtDelay.Text.Length
        End If

    End Sub

    '=========================================================================================
    ' Message    : Set the information typed in delay
    '=========================================================================================
    Private Sub txtDelay_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDelay.LostFocus

        ' CSng throws on text that is not a number, and the Catch then restores the stored delay;
        ' negatives are clamped, e.g. "-2" stores 0, and an undo step is recorded only when the
        ' value actually changes.
        Try
            Dim leDelay As Single
            leDelay = CSng(txtDelay.Text)
            If (leDelay < 0) Then
                leDelay = 0.0
            End If
            If (m_branch.delay <> leDelay) Then
                m_kernel.PushUndoLink(m_branch, False)
                m_branch.delay = leDelay
            End If
        Catch
            txtDelay.Text = m_branch.delay
            txtDelay.SelectionStart = txtDelay.Text.Length
        End Try

    End Sub

    '=========================================================================================
    ' Message    : Set the width typed
    '=========================================================================================
    Private Sub txtWidth_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWidth.KeyUp

        ' Enter commits the width the same way as leaving the box.
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            ' Enter press : like lostFocus
            txtWidth_LostFocus(Nothing, Nothing)
        End If

        ' Escape
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.txtWidth.Text = m_branch.BrowserW
            Me.txtWidth.SelectionStart = Me.txtWidth.Text.Length
        End If

    End Sub

    '=========================================================================================
    ' Message    : Set the information typed in width
    '=========================================================================================
    Private Sub txtWidth_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWidth.LostFocus

        ' The width is clamped to 0..5000 and CInt rounds, e.g. "7000" stores 5000 and "640.6"
        ' stores 641; the box keeps the typed text rather than the clamped value.
        If m_branch Is Nothing Then Exit Sub
        Try
            Dim Value As Integer
            Value = CInt(txtWidth.Text)
            If (Value < 0) Then
                Value = 0
            End If
            If (Value > 5000) Then
                Value = 5000
            End If

            If (m_branch.BrowserW <> Value) Then
                m_kernel.PushUndoLink(m_branch, False)
                m_branch.BrowserW = Value
            End If

        Catch
            txtWidth.Text = m_branch.BrowserW
            txtWidth.SelectionStart = txtWidth.Text.Length
        End Try

    End Sub

    '=========================================================================================
    ' Message    : Set the height typed
    '=========================================================================================
    Private Sub txtHeight_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHeight.KeyUp

        ' Enter press : like lostFocus
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            ' Enter commits the height the same way as leaving the box.
            txtHeight_LostFocus(Nothing, Nothing)
        End If

        ' Escape
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.txtHeight.Text = m_branch.BrowserH
            Me.txtHeight.SelectionStart = Me.txtHeight.Text.Length

        End If

    End Sub

    '=========================================================================================
    ' Message    : Set the information typed in height
    '=========================================================================================
    Private Sub txtHeight_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHeight.LostFocus

        ' Same rules as the width: clamped to 0..5000, undo only when the value changes, and text
        ' that is not a number is replaced by the stored height.
        If m_branch Is Nothing Then Exit Sub

        Try
            Dim Value As Integer

            Value = CInt(txtHeight.Text)
            If (Value < 0) Then
                Value = 0
            End If
            If (Value > 5000) Then
                Value = 5000
            End If


            If (m_branch.BrowserH <> Value) Then
                m_kernel.PushUndoLink(m_branch, False)
                m_branch.BrowserH = Value
            End If
        Catch
            txtHeight.Text = m_branch.BrowserH
            txtHeight.SelectionStart = txtHeight.Text.Length
        End Try

    End Sub

    ''' <summary>
    ''' Enter commits the title; Escape shows the stored title again.
    ''' </summary>
    Private Sub txtTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTitle.KeyUp
        ' Enter press : like lostFocus
        If (e.KeyCode = System.Windows.Forms.Keys.Enter) Then
            txtTitle_LostFocus(Nothing, Nothing)
        End If

        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.txtTitle.Text = m_branch.Title
            txtTitle.SelectionStart = txtTitle.Text.Length
        End If

    End Sub

    Private Sub txtTitle_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.LostFocus

        If m_branch Is Nothing Then Exit Sub

        Try
            ' An undo step is recorded only when the title really differs.
            If m_branch.Title <> txtTitle.Text Then
                m_kernel.PushUndoLink(m_branch, False)
                m_branch.Title = txtTitle.Text
            End If
        Catch
            txtTitle.Text = m_branch.Title
            txtTitle.SelectionStart = txtTitle.Text.Length
        End Try

    End Sub

    ''' <summary>
    ''' Only Enter is handled here; unlike the other boxes there is no Escape restore.
    ''' </summary>
    Private Sub txtWindowName_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWindowName.KeyUp

        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            ' Enter press : like lostFocus
            txtWindowName_LostFocus(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Non-empty names must pass IsObjectNameValid; a rejected name shows a message and leaves both
    ''' the branch and the box as they are.
    ''' </summary>
    Private Sub txtWindowName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWindowName.LostFocus

        If m_branch Is Nothing Then Exit Sub

        Try
            Dim ltestcar As New VBHelpers

            If txtWindowName.Text <> "" Then
                If ltestcar.IsObjectNameValid(m_kernel, txtWindowName.Text) = False Then
                    MsgBox(ResMan.GetString("RES_GENERAL_BAD_JAVASCRIPT_NAME"), MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
                    Exit Sub
                End If
            End If

            If m_branch.BrowserWindowName <> txtWindowName.Text Then
                m_kernel.PushUndoLink(m_branch, False)
                ' Clearing the name stores "_blank", so the branch always keeps some target name.
                If txtWindowName.Text = "" Then
                    m_branch.BrowserWindowName = "_blank"
                Else
                    m_branch.BrowserWindowName = txtWindowName.Text
                End If

            End If
        Catch
        End Try

    End Sub


    ''' <summary>
    ''' Each value is an index into cboTarget; FillControls, the combo handler and
    ''' ManageControlStates all depend on this order.
    ''' </summary>
    Public Enum TARGETS As Integer
        SELF = 0
        PARENT = 1
        TOP = 2
        BLANK = 3
        NAMED = 4
    End Enum
    ''' <summary>
    ''' Every selection change after the fill records an undo step and stores the matching target
    ''' name.
    ''' </summary>
    Private Sub cboTarget_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTarget.SelectedIndexChanged

        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoLink(m_branch, False)

        Select Case cboTarget.SelectedIndex
            Case TARGETS.SELF
                m_branch.BrowserWindowName = "_self"
            Case TARGETS.PARENT
                m_branch.BrowserWindowName = "_parent"
            Case TARGETS.TOP
                m_branch.BrowserWindowName = "_top"
            Case TARGETS.BLANK
                m_branch.BrowserWindowName = "_blank"
            Case TARGETS.NAMED
                ' A named target needs a real name: an empty box, or one starting with "_", falls
                ' back to "_blank", and the underscore name is also cleared from the box.
                If txtWindowName.Text = "" Then
                    m_branch.BrowserWindowName = "_blank"
                ElseIf txtWindowName.Text.StartsWith("_") Then
                    txtWindowName.Text = ""
                    m_branch.BrowserWindowName = "_blank"
                Else
                    m_branch.BrowserWindowName = txtWindowName.Text
                End If
        End Select
        ManageControlStates()
    End Sub

    ''' <summary>
    ''' Called after every change: the name panel is on only for a named target, the new-browser
    ''' panel for blank or named, the delete button whenever the link box has text, and the size
    ''' boxes follow the size checkbox.
    ''' </summary>
    Private Sub ManageControlStates()

        PanWindow.Enabled = True
        panWindowName.Enabled = (cboTarget.SelectedIndex = TARGETS.NAMED)
        PanelNewBrowser.Enabled = (cboTarget.SelectedIndex = TARGETS.BLANK) Or (cboTarget.SelectedIndex = TARGETS.NAMED)

        If (txtLink.Text = "") Then
            butDelLink.Enabled = False
        Else
            butDelLink.Enabled = True
        End If

        ' Width Height
        txtWidth.Enabled = chkDimension.Checked
        txtHeight.Enabled = chkDimension.Checked

    End Sub


End Class
