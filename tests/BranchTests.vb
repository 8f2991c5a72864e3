' LMTabBranch (LMWebCreatorKernelRes9) on a shown form, with the stand-in kernel and branch.
' Its dialogs (InputBox, MsgBox, the choosers, the file dialog) are answered from a timer.
Public Class BranchTests
    Implements IDisposable

    ''' <summary>
    ''' One fixed folder under the temp path, used by every test in this class as the kernel's
    ''' project folder. The file test creates its files there.
    ''' </summary>
    Private ReadOnly m_folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "BranchTests")
    ''' <summary>
    ''' The tab sits on a shown form, so its controls have handles and its events and dialogs behave
    ''' as they would in the host.
    ''' </summary>
    Private ReadOnly m_form As New Form
    Private ReadOnly m_tab As New LMWebCreatorKernelRes9.LMTabBranch
    Private ReadOnly m_kernel As New CLMKernel(m_folder, IO.Path.Combine(m_folder, "web"))
    Private ReadOnly m_seen As New List(Of String)
    Private m_error As Exception

    Public Sub New()
        ' Position 12 has ID 4, which the gadget chooser leaves out; position 3 has ID 30.
        m_kernel.GadgetIDs = {1, 2, 3, 30, 5, 6, 7, 8, 9, 10, 11, 12, 4, 14}
        ' The names G0 to G13 follow positions, so a name shows where its ID sits: ID 8 at
        ' position 7 is G7.
        m_kernel.GadgetNames = Enumerable.Range(0, 14).Select(Function(i) "G" & i).ToArray()
        ' These pages and their anchors are what the page and anchor choosers list.
        m_kernel.Pages.AddRange({".\index.pag", ".\about.pag"})
        m_kernel.Anchors(".\index.pag") = New List(Of String) From {"top"}
        m_kernel.Anchors(".\about.pag") = New List(Of String) From {"team", "map"}
        m_form.Controls.Add(m_tab)
        m_form.Show()
        m_tab.SetKernel(m_kernel)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_form.Close()
        m_form.Dispose()
    End Sub

    Private Function Ctl(Of T As Control)(ByVal name As String) As T
        ' Passing True makes Find search nested containers, so controls inside panels are found.
        ' Indexing with (0) throws if the name is missing.
        Return CType(m_tab.Controls.Find(name, True)(0), T)
    End Function

    Private Sub Show(ByVal branch As CLMBranch)
        m_tab.SetBranch(branch)
        ' DoEvents lets the messages queued by SetBranch run before the asserts read the controls.
        Application.DoEvents()
    End Sub

    Private Function Link() As String
        Return Ctl(Of TextBox)("txtLink").Text
    End Function

    Private Function Undos() As Integer
        ' Each committed change is expected to push one entry holding the branch as it was before.
        ' The tests count these entries.
        Return m_kernel.UndoLinks.Count
    End Function

    ' Answers the next dialog that opens: act gets its form; the form's title is noted in m_seen.
    ' A failure inside act closes the dialog and is thrown again by Click or Key.
    Private Sub Answer(ByVal act As Action(Of Form))
        ' The forms open now are recorded, so the first visible form not among them is taken as
        ' the dialog.
        Dim before As Form() = Application.OpenForms.Cast(Of Form).ToArray()
        ' A Windows Forms timer ticks on the UI thread and keeps ticking while a modal dialog runs
        ' its own message loop. That lets a dialog opened by a click be answered while the click
        ' is still running.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible And Not before.Contains(x))
                               If f Is Nothing Then Exit Sub
                               ' The timer is disposed at once, so one Answer handles only one
                               ' dialog. An act that leads to a further dialog must arm another
                               ' Answer first.
                               t.Dispose()
                               m_seen.Add(f.Text)
                               Try
                                   act(f)
                               Catch ex As Exception
                                   ' The exception cannot travel out of the dialog's message loop,
                                   ' so it is stored. Closing the dialog lets the click return and
                                   ' rethrow it.
                                   m_error = ex
                                   f.Close()
                               End Try
                           End Sub
        t.Start()
    End Sub

    ' Types text into the dialog's first editable box (the file name in the file dialog), then
    ' presses its OK button.
    Private Shared Function Typing(ByVal text As String) As Action(Of Form)
        Return Sub(f)
                   ' A DropDown combo box is editable, unlike a DropDownList, so it is treated as
                   ' a text box here.
                   Descendants(f).First(Function(c) TypeOf c Is TextBox OrElse (TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown)).Text = text
                   Ok(f)
               End Sub
    End Function

    Private Shared Function Descendants(ByVal c As Control) As IEnumerable(Of Control)
        ' Depth first, with each control coming before its own children.
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(Descendants(x)))
    End Function

    Private Shared Sub Ok(ByVal f As Form)
        ' If the dialog has no AcceptButton, the cast gives Nothing and PerformClick throws, which
        ' Answer stores in m_error.
        CType(f.AcceptButton, Button).PerformClick()
    End Sub

    Private Sub Click(ByVal name As String)
        ' PerformClick runs the handler synchronously, including any modal dialog, so by the time
        ' it returns the answered dialog has closed.
        Ctl(Of Button)(name).PerformClick()
        Application.DoEvents()
        If m_error IsNot Nothing Then Throw m_error
    End Sub

    Private Shared Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        ' OnKeyUp and OnLostFocus are protected, so reflection raises them without real input.
        GetType(Control).GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {e})
    End Sub

    ' Types text into a box and commits it with Enter (or leaves it with Escape).
    Private Sub Key(ByVal name As String, ByVal text As String, Optional ByVal k As Keys = Keys.Enter)
        Dim box As TextBox = Ctl(Of TextBox)(name)
        box.Text = text
        ' Only the key-up is raised, and the tab commits or restores the text on it.
        Raise(box, "OnKeyUp", New KeyEventArgs(k))
        If m_error IsNot Nothing Then Throw m_error
    End Sub

    ''' <summary>
    ''' cboTarget follows the window name: index 0 for none, 1 for "_parent", 2 for "_top", 3 for
    ''' "_blank", and 4 for any other name. The width box shows 640 instead of BrowserW while
    ''' BrowserSetDefaultWH is off. The name box stays empty for "_top", and filling the controls
    ''' adds no undo entry.
    ''' </summary>
    <Fact>
    Public Sub FillControlsShowsEachLinkKindAndTarget()
        Dim target As ComboBox = Ctl(Of ComboBox)("cboTarget")
        Show(New CLMBranch With {.LinkTo = "http://example.com", .BrowserWindowName = "_top", .BrowserW = 900, .delay = 2, .Title = "Go"})
        Assert.Equal("http://example.com", Link())
        Assert.Equal(2, target.SelectedIndex)
        Assert.Equal({"640", "", "2", "Go"}, {Ctl(Of TextBox)("txtWidth").Text, Ctl(Of TextBox)("txtWindowName").Text, Ctl(Of TextBox)("txtDelay").Text, Ctl(Of TextBox)("txtTitle").Text})
        Assert.False(Ctl(Of Panel)("PanelNewBrowser").Enabled)

        Show(New CLMBranch With {.LinkTo = "MailTo:a@b.org", .BrowserWindowName = "popup", .BrowserSetDefaultWH = True, .BrowserW = 900, .BrowserMenuBar = False})
        Assert.Equal("MailTo:a@b.org", Link())
        Assert.Equal(4, target.SelectedIndex)
        Assert.Equal("900", Ctl(Of TextBox)("txtWidth").Text)
        Assert.False(Ctl(Of CheckBox)("chkMenuBar").Checked)
        Assert.True(Ctl(Of Panel)("panWindowName").Enabled And Ctl(Of Panel)("PanelNewBrowser").Enabled)

        Show(New CLMBranch With {.LinkTo = ".\about.pag", .Parameter = "#ANCHOR_team", .BrowserWindowName = "_blank"})
        ' The link box shows LinkTo and Parameter joined.
        Assert.Equal(".\about.pag#ANCHOR_team", Link())
        Assert.Equal(3, target.SelectedIndex)

        Show(New CLMBranch With {.LinkTo = "GADGET : 8", .GadgetID = 8, .BrowserWindowName = "_parent"})
        ' The box shows the gadget's name rather than the ID in LinkTo: ID 8 sits at position 7,
        ' so it shows G7.
        Assert.Equal("GADGET : G7", Link())
        Assert.Equal(1, target.SelectedIndex)

        Show(New CLMBranch)
        Assert.Equal("", Link())
        Assert.Equal(0, target.SelectedIndex)
        Assert.False(Ctl(Of Button)("butDelLink").Enabled)
        Assert.Equal(0, Undos())
    End Sub

    <Fact>
    Public Sub UrlAddsHttpToWwwAndWarnsWithoutProtocol()
        Show(New CLMBranch With {.LinkTo = "GADGET : 8", .GadgetID = 8})
        Answer(Typing("www.example.com"))
        Click("butURL")
        Assert.Equal("http://www.example.com", Link())
        Assert.Equal(1, Undos())
        Assert.Equal(8, m_kernel.UndoLinks(0).GadgetID)

        ' Cancel (empty answer) changes nothing; a text without "://" is warned about, then stored.
        Answer(Typing(""))
        Click("butURL")
        Dim shown As String = Nothing
        ' The prompt is pre-filled with the current link. A nested Answer is armed before typing,
        ' so the Error message shown after "intranet" gets acknowledged.
        Answer(Sub(f)
                   shown = Descendants(f).OfType(Of TextBox).First().Text
                   Answer(AddressOf Ok)
                   Typing("intranet")(f)
               End Sub)
        Click("butURL")
        Assert.Equal({"http://www.example.com", "Error", "intranet"}, {shown, m_seen.Last(), Link()})
        ' Two entries, for the www address and for "intranet"; the cancelled prompt adds none.
        Assert.Equal(2, Undos())
    End Sub

    ''' <summary>
    ''' The prompt shows the address without its "mailto:" prefix, and the answer is stored with the
    ''' prefix added.
    ''' </summary>
    <Fact>
    Public Sub EmailAddsMailtoPrefix()
        Dim branch As New CLMBranch With {.LinkTo = "mailto:old@b.org"}
        Show(branch)
        Dim shown As String = Nothing
        Answer(Sub(f)
                   shown = Descendants(f).OfType(Of TextBox).First().Text
                   Typing("new@b.org")(f)
               End Sub)
        Click("butEmail")
        Assert.Equal({"old@b.org", "mailto:new@b.org"}, {shown, branch.LinkTo})
        Assert.Equal("mailto:old@b.org", m_kernel.UndoLinks.Single().LinkTo)
    End Sub

    ''' <summary>
    ''' The chooser lists the kernel's pages with none selected, even though the branch links to the
    ''' first one. Choosing a page clears the anchor parameter.
    ''' </summary>
    <Fact>
    Public Sub PageChooserLinksThePage()
        Dim branch As New CLMBranch With {.LinkTo = ".\index.pag", .Parameter = "#ANCHOR_top"}
        Show(branch)
        Dim shown As String() = Nothing
        Answer(Sub(f)
                   Dim list As ListBox = Descendants(f).OfType(Of ListBox).Single()
                   shown = list.Items.Cast(Of String).Concat({list.SelectedItem}).ToArray()
                   list.SelectedItem = ".\about.pag"
                   Ok(f)
               End Sub)
        Click("butPage")
        Assert.Equal({".\index.pag", ".\about.pag", Nothing}, shown)
        Assert.Equal({".\about.pag", "", ".\about.pag"}, {branch.LinkTo, branch.Parameter, Link()})
        Assert.Equal(1, Undos())
    End Sub

    ''' <summary>
    ''' The current ID 2 (position 1, shown as G1) is preselected, and G3 and G9 to G12 are not
    ''' offered. Choosing G7 stores ID 8 in both GadgetID and LinkTo.
    ''' </summary>
    <Fact>
    Public Sub GadgetChooserOffersItsListAndStoresTheId()
        Dim branch As New CLMBranch With {.LinkTo = "GADGET : 2", .GadgetID = 2}
        Show(branch)
        Dim shown As String() = Nothing
        Answer(Sub(f)
                   Dim list As ListBox = Descendants(f).OfType(Of ListBox).Single()
                   shown = list.Items.Cast(Of String).Concat({list.SelectedItem}).ToArray()
                   list.SelectedItem = "G7"
                   Ok(f)
               End Sub)
        Click("butGadget")
        Assert.Equal({"G0", "G1", "G5", "G7", "G8", "G6", "G2", "G4", "G13", "G1"}, shown)
        Assert.Equal({"GADGET : 8", "GADGET : G7"}, {branch.LinkTo, Link()})
        Assert.Equal(8, branch.GadgetID)
        Assert.Equal(1, Undos())

        ' Cancel leaves everything as it was.
        Answer(Sub(f) f.CancelButton.PerformClick())
        Click("butGadget")
        Assert.Equal(1, Undos())
    End Sub

    ''' <summary>
    ''' The tree's top nodes are pages and their children are anchors, and FullPath joins them with
    ''' "\". Nodes(1).Nodes(1) is "map" on ".\about.pag", which is stored as the page in LinkTo and
    ''' "#ANCHOR_map" in Parameter.
    ''' </summary>
    <Fact>
    Public Sub AnchorChooserSplitsPageAndAnchor()
        Dim branch As New CLMBranch With {.LinkTo = ".\about.pag", .Parameter = "#ANCHOR_team"}
        Show(branch)
        Dim shown As String = Nothing
        Answer(Sub(f)
                   Dim tree As TreeView = Descendants(f).OfType(Of TreeView).Single()
                   shown = tree.SelectedNode.FullPath
                   tree.SelectedNode = tree.Nodes(1).Nodes(1)
                   Ok(f)
               End Sub)
        Click("butAnchor")
        Assert.Equal({".\about.pag\team", ".\about.pag", "#ANCHOR_map", ".\about.pag#ANCHOR_map"}, {shown, branch.LinkTo, branch.Parameter, Link()})

        ' The anchor alone (on the page shown) goes wholly into LinkTo.
        Answer(Sub(f)
                   Descendants(f).OfType(Of CheckBox).Single().Checked = True
                   Ok(f)
               End Sub)
        Click("butAnchor")
        Assert.Equal({"#ANCHOR_map", ""}, {branch.LinkTo, branch.Parameter})
        Assert.Equal(2, Undos())
    End Sub

    ''' <summary>
    ''' A file inside the project folder is stored relative to it, with a ".\" prefix.
    ''' </summary>
    <Fact>
    Public Sub FileLinkIsRelativeAndPagesAreRefused()
        IO.Directory.CreateDirectory(IO.Path.Combine(m_folder, "docs"))
        Dim pdf As String = IO.Path.Combine(m_folder, "docs", "a.pdf")
        Dim pag As String = IO.Path.Combine(m_folder, "home.pag")
        IO.File.WriteAllText(pdf, "")
        IO.File.WriteAllText(pag, "")
        Dim branch As New CLMBranch With {.LinkTo = "http://example.com"}
        Show(branch)

        Answer(Typing(pdf))
        Click("butFile")
        Assert.Equal(".\docs\a.pdf", branch.LinkTo)
        Assert.Equal(1, Undos())

        ' The same file again, or a page, adds no undo entry; the page is refused with a message.
        Answer(Typing(pdf))
        Click("butFile")
        ' Choosing a page is followed by an Error message, which the nested Answer acknowledges.
        Answer(Sub(f)
                   Answer(AddressOf Ok)
                   Typing(pag)(f)
               End Sub)
        Click("butFile")
        Assert.Equal("Error", m_seen.Last())
        Assert.Equal(".\docs\a.pdf", branch.LinkTo)
        Assert.Equal(1, Undos())
    End Sub

    ''' <summary>
    ''' Deleting clears LinkTo, Parameter and the link box but keeps Title. It pushes the old link
    ''' for undo and disables the button.
    ''' </summary>
    <Fact>
    Public Sub DeleteClearsTheLink()
        Dim branch As New CLMBranch With {.LinkTo = ".\index.pag", .Parameter = "#ANCHOR_top", .Title = "T"}
        Show(branch)
        Click("butDelLink")
        Assert.Equal({"", "", "", "T"}, {branch.LinkTo, branch.Parameter, Link(), branch.Title})
        Assert.Equal(".\index.pag", m_kernel.UndoLinks.Single().LinkTo)
        Assert.False(Ctl(Of Button)("butDelLink").Enabled)
    End Sub

    ''' <summary>
    ''' Five entries: target 1, target 4, "win2", the cleared name and the menu-bar box. The refused
    ''' "1win" adds none.
    ''' </summary>
    <Fact>
    Public Sub TargetAndWindowNameRules()
        Dim branch As New CLMBranch
        Show(branch)
        Dim target As ComboBox = Ctl(Of ComboBox)("cboTarget")
        target.SelectedIndex = 1
        Assert.Equal("_parent", branch.BrowserWindowName)
        Assert.Equal(1, Undos())

        ' A named window whose name starts with "_" falls back to "_blank" and the box is cleared.
        Ctl(Of TextBox)("txtWindowName").Text = "_x"
        target.SelectedIndex = 4
        Assert.Equal({"_blank", ""}, {branch.BrowserWindowName, Ctl(Of TextBox)("txtWindowName").Text})
        Assert.True(Ctl(Of Panel)("PanelNewBrowser").Enabled)

        ' A name that is no JavaScript name is refused with a message; a cleared name is "_blank".
        Answer(AddressOf Ok)
        ' "1win" starts with a digit, which IsObjectNameValid refuses.
        Key("txtWindowName", "1win")
        Assert.Equal({"Error", "_blank"}, {m_seen.Single(), branch.BrowserWindowName})
        Key("txtWindowName", "win2")
        Assert.Equal("win2", branch.BrowserWindowName)
        Key("txtWindowName", "")
        Assert.Equal("_blank", branch.BrowserWindowName)
        Ctl(Of CheckBox)("chkMenuBar").Checked = False
        Assert.False(branch.BrowserMenuBar)
        Assert.Equal(5, Undos())
    End Sub

    ''' <summary>
    ''' Width and height are clamped to 0 to 5000 and rounded to whole pixels (640.6 gives 641).
    ''' Text that is not a number puts the last value back, and Escape restores without storing.
    ''' Five entries: the dimension box, 7000, -5, 640.6 and the first 9999; the second 9999 changes
    ''' nothing.
    ''' </summary>
    <Fact>
    Public Sub WidthAndHeightAreClampedAndEscapeRestores()
        Dim branch As New CLMBranch With {.BrowserWindowName = "_blank"}
        Show(branch)
        Dim width As TextBox = Ctl(Of TextBox)("txtWidth")
        Ctl(Of CheckBox)("chkDimension").Checked = True
        Assert.True(branch.BrowserSetDefaultWH And width.Enabled)
        Key("txtWidth", "7000")
        Assert.Equal(5000, branch.BrowserW)
        Key("txtWidth", "-5")
        Assert.Equal(0, branch.BrowserW)
        Key("txtWidth", "640.6")
        Assert.Equal(641, branch.BrowserW)
        Key("txtWidth", "abc")
        Assert.Equal("641", width.Text)
        Key("txtWidth", "12", Keys.Escape)
        Assert.Equal("641", width.Text)
        Key("txtHeight", "9999")
        Key("txtHeight", "9999")
        Assert.Equal(5000, branch.BrowserH)
        Key("txtHeight", "x")
        Assert.Equal("5000", Ctl(Of TextBox)("txtHeight").Text)
        Key("txtHeight", "1", Keys.Escape)
        Assert.Equal("5000", Ctl(Of TextBox)("txtHeight").Text)
        Assert.Equal(5, Undos())
    End Sub

    ''' <summary>
    ''' A delay below 0 becomes 0, and the repeated "2.5" adds no entry. The title is committed when
    ''' its box loses focus. Three entries: 2.5, -1 and "Home".
    ''' </summary>
    <Fact>
    Public Sub DelayAndTitle()
        Dim branch As New CLMBranch
        Show(branch)
        Key("txtDelay", "2.5")
        Key("txtDelay", "2.5")
        Assert.Equal(2.5F, branch.delay)
        Key("txtDelay", "-1")
        Assert.Equal(0F, branch.delay)
        Key("txtDelay", "soon")
        Assert.Equal("0", Ctl(Of TextBox)("txtDelay").Text)
        Key("txtDelay", "9", Keys.Escape)
        Assert.Equal("0", Ctl(Of TextBox)("txtDelay").Text)

        Dim title As TextBox = Ctl(Of TextBox)("txtTitle")
        title.Text = "Home"
        Raise(title, "OnLostFocus", EventArgs.Empty)
        Assert.Equal("Home", branch.Title)
        Key("txtTitle", "Other", Keys.Escape)
        Assert.Equal("Home", title.Text)
        Assert.Equal(3, Undos())
    End Sub

    ''' <summary>
    ''' Each case gives the input, the expected page and the expected anchor. "#ANCHOR_" must appear
    ''' in full and with that case; otherwise both outputs are empty. An anchor with no page before
    ''' it gives an empty page.
    ''' </summary>
    <Fact>
    Public Sub SplitPageAnchorCases()
        Dim page As String = Nothing, anchor As String = Nothing
        For Each c As String() In {({"index.pag#ANCHOR_top", "index.pag", "#ANCHOR_top"}), ({"#ANCHOR_top", "", "#ANCHOR_top"}),
                                    ({"index.pag", "", ""}), ({"a.pag#anchor_x", "", ""}), ({"#AN", "", ""})}
            m_tab.SplitPageAnchor(c(0), page, anchor)
            Assert.Equal({c(1), c(2)}, {page, anchor})
        Next
    End Sub

    ''' <summary>
    ''' Accepted names start with a letter (non-ASCII included), "_" or "$". An empty name, a
    ''' leading digit, a space, a hyphen and the words "new" and "this" are refused.
    ''' </summary>
    <Fact>
    Public Sub IsObjectNameValidRules()
        Dim helper As New LMWebCreatorKernelRes9.VBHelpers
        For Each name As String In {"win", "_w2", "$a", "été"}
            Assert.True(helper.IsObjectNameValid(m_kernel, name), name)
        Next
        For Each name As String In {"", "2w", "a b", "a-b", "new", "this"}
            Assert.False(helper.IsObjectNameValid(m_kernel, name), name)
        Next
    End Sub
End Class
