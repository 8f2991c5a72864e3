Imports System.IO
Imports LMAccordion

' OBJAccordion as the host joins it: a stand-in kernel on a fresh project folder (exports go to
' its web folder), a CLMObject of the default size, then Init.
Public Class AccordionTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh folder under the system temp path for each instance. xUnit builds a new instance per
    ''' test, so no test sees another's files, and Dispose removes the folder.
    ''' </summary>
    Private ReadOnly m_dir As String = Path.Combine(Path.GetTempPath(), "acc" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The project folder is m_dir and the web folder is m_dir\web, so the exported HTML and state
    ''' images land inside the folder that Dispose deletes.
    ''' </summary>
    Private ReadOnly m_kernel As New CLMKernel(m_dir, Path.Combine(m_dir, "web"))
    ''' <summary>
    ''' The wrapper is 150 x 82, the size the first test expects from GetDefaultWH.
    ''' </summary>
    Private ReadOnly m_wrp As New CLMObject(m_kernel, "acc1", 150, 82)
    Private ReadOnly m_acc As New OBJAccordion

    Public Sub New()
        ' The web folder must exist before anything opens CurrentHTMLName for writing, because a
        ' StreamWriter does not create missing folders.
        Directory.CreateDirectory(m_kernel.WebPath)
        m_kernel.CurrentHTMLName = Path.Combine(m_kernel.WebPath, "index.html")
        ' The four palette names that the settings refer to get four distinct colours, so a pixel
        ' check can tell which name was painted: GlobalColor1 red, GlobalColor2 blue, GlobalSelect
        ' lime, GlobalRollover yellow.
        m_kernel.Palette("GlobalColor1") = Color.Red
        m_kernel.Palette("GlobalColor2") = Color.Blue
        m_kernel.Palette("GlobalSelect") = Color.Lime
        m_kernel.Palette("GlobalRollover") = Color.Yellow
        ' Init comes after the palette and the HTML name are set, so each test starts from the
        ' defaults checked in the first test.
        m_acc.Init(m_wrp)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(m_dir, True)
    End Sub

    Private Function NewAccordion(ByVal name As String) As OBJAccordion
        ' A second accordion on the same kernel but with its own wrapper, used as the target of
        ' Load and CopyFrom.
        Dim acc As New OBJAccordion
        acc.Init(New CLMObject(m_kernel, name, 150, 82))
        Return acc
    End Function

    Private Function SaveToFile(ByVal acc As OBJAccordion, ByVal name As String) As String
        Dim file As String = Path.Combine(m_dir, name)
        Dim fio As New KernFileIO.KernFileIO(file, True)
        acc.Save(fio)
        ' Close flushes the writer; reading the file before this could miss lines.
        fio.Close()
        Return file
    End Function

    ' Three sections whose pages are absolute paths in the project folder, text size 12.
    Private Sub ThreeSections()
        ' Settings layout: position 0 holds the text size as a string (kept equal to m_tSize),
        ' positions 1 to 6 hold palette names, and positions 7 to 9 hold gradient style numbers.
        m_acc.m_titles = New ArrayList From {"Home", "News", "Contact"}
        m_acc.m_pages = New ArrayList From {Path.Combine(m_dir, "home.pag"), Path.Combine(m_dir, "news.pag"), Path.Combine(m_dir, "contact.pag")}
        m_acc.m_numBellows = 3
        m_acc.m_tSize = 12
        m_acc.m_accSettings = {"12", "GlobalColor2", "GlobalColor1", "GlobalRollover", "GlobalSelect", "GlobalSelect", "GlobalColor1", "1", "2", "3"}
    End Sub

    ''' <summary>
    ''' Init on a 150 x 82 wrapper gives one section titled "Section 1" on ".\index.pag", text size
    ''' 8 and the preset name "Accordion".
    ''' </summary>
    <Fact>
    Public Sub Init_GivesOneDefaultSectionAndThePresetName()
        Dim w, h As Integer
        m_acc.GetDefaultWH(w, h)
        Assert.Equal({150, 82}, {w, h})
        Assert.Equal({"Section 1"}, m_acc.m_titles.Cast(Of String))
        Assert.Equal({".\index.pag"}, m_acc.m_pages.Cast(Of String))
        Assert.Equal(1, m_acc.m_numBellows)
        Assert.Equal(8, m_acc.m_tSize)
        Assert.Equal({"8", "GlobalColor1", "GlobalColor2", "GlobalSelect", "GlobalSelect", "GlobalRollover", "GlobalRollover", "0", "0", "0"}, m_acc.m_accSettings)
        Assert.Equal("Accordion", m_acc.GetPresetName())
    End Sub

    ''' <summary>
    ''' Each tab control writes to a fixed settings position. nudSize sets position 0 to "10",
    ''' txtColor3 sets position 3 to "GlobalColor1" in place of "GlobalSelect", and cboGradient3
    ''' sets position 9 to "5". Two adds and one remove leave two sections.
    ''' </summary>
    <Fact>
    Public Sub TabEdit_SurvivesParseCodeAndReachesSave()
        SaveToFile(m_acc, "first.txt") ' m_code now holds the fields as they were
        ' Declared as Object so the late-bound calls below can look up controls by name and reach
        ' members of their real types.
        Dim tab As Object = OpenTab(m_acc) ' its controls are found by name
        tab.Controls("butAdd").PerformClick()
        tab.Controls("butAdd").PerformClick()
        tab.Controls("butRemove").PerformClick() ' removes section 3, section 2 is selected
        tab.Controls("txtTitle").Text = "News"
        tab.Controls("txtPage").Text = ".\news.pag"
        tab.Controls("nudSize").Value = 10
        tab.Controls("txtColor3").Text = "GlobalColor1"
        tab.Controls("cboGradient3").SelectedIndex = 5
        Assert.Equal({"Section 1", "News"}, CType(tab.Controls("lbSections").Items, IEnumerable).Cast(Of String))
        m_acc.CalculateDraw()
        ' Saved layout: an opening marker, the section count, every title, every page, three more
        ' values ("50", "150", "#000000"), the settings joined by commas, then a closing marker.
        Assert.Equal({"[HTMLCODE]", "2", "Section 1", "News", ".\index.pag", ".\news.pag", "50", "150", "#000000",
                      "10,GlobalColor1,GlobalColor2,GlobalColor1,GlobalSelect,GlobalRollover,GlobalRollover,0,0,5", "[/HTMLCODE]"},
                     File.ReadAllLines(SaveToFile(m_acc, "second.txt")))
    End Sub

    ''' <summary>
    ''' Save writes each page in the project folder as ".\" plus its file name. Skip(5) passes the
    ''' marker, the count "3" and the three titles to reach the pages. Loading into another
    ''' accordion restores the count, titles, pages, size and settings.
    ''' </summary>
    <Fact>
    Public Sub SaveThenLoad_KeepsThreeSections()
        ThreeSections()
        m_acc.m_titles(1) = "" ' an empty title keeps its line
        Dim file As String = SaveToFile(m_acc, "acc.txt")
        Assert.Equal({".\home.pag", ".\news.pag", ".\contact.pag"}, System.IO.File.ReadAllLines(file).Skip(5).Take(3))

        Dim loaded As OBJAccordion = NewAccordion("acc2")
        Dim fio As New KernFileIO.KernFileIO(file, False)
        Assert.True(loaded.Load(fio))
        fio.Close()
        Assert.Equal(3, loaded.m_numBellows)
        Assert.Equal(m_acc.m_titles, loaded.m_titles)
        Assert.Equal(m_acc.m_pages, loaded.m_pages)
        Assert.Equal(12, loaded.m_tSize)
        Assert.Equal(m_acc.m_accSettings, loaded.m_accSettings)
    End Sub

    ''' <summary>
    ''' Two sections are drawn at 150 x 82 into a 150 x 100 white bitmap. Header 1 covers y 0 to 26
    ''' and header 2 covers y 28 to 54, so y 14 and y 42 fall in their middles and y 70 lies below
    ''' both.
    ''' </summary>
    <Fact>
    Public Sub Draw_PaintsClosedHeadersAndTheLastOneSelected()
        m_acc.m_titles.Add("Section 2")
        m_acc.m_pages.Add(".\index.pag")
        m_acc.m_numBellows = 2
        Dim bmp As New Bitmap(150, 100)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            m_acc.Draw(g, 0, 0, 150, 82)
        End Using
        ' Headers are 27 px high, one every 28 px; the text starts at x = 25.
        Assert.Equal(Color.Red.ToArgb, bmp.GetPixel(130, 14).ToArgb)
        ' The last section is the selected one, so its header shows GlobalSelect (lime), while the
        ' closed header above it shows GlobalColor1 (red).
        Assert.Equal(Color.Lime.ToArgb, bmp.GetPixel(130, 42).ToArgb)
        Assert.Equal(Color.White.ToArgb, bmp.GetPixel(130, 70).ToArgb)
        ' Red has R = 255, so a pixel with R below 128 on the first header's row between x 25 and
        ' 69 can only come from the title text.
        Assert.True(Enumerable.Range(25, 45).Any(Function(x) bmp.GetPixel(x, 14).R < 128)) ' the first title
    End Sub

    ''' <summary>
    ''' Runs the three export calls in the host's order into the kernel's current HTML file, then
    ''' checks the text and the images folder.
    ''' </summary>
    <Fact>
    Public Sub Export_WritesCssStateImagesAndOneHeaderAndIframePerSection()
        ThreeSections()
        Dim fio As New KernFileIO.KernFileIO(m_kernel.CurrentHTMLName, True)
        Dim tabIndex As Integer
        Assert.True(m_acc.ExportCSSObject(fio, "", "", "acc1", 3, True, 10, 20, 150, 82))
        Assert.True(m_acc.ExportHTMLLayoutObjectPre(fio, "", "", "", "acc1", tabIndex))
        Assert.True(m_acc.ExportToDHTML(fio, "acc1", "'acc1'"))
        fio.Close()
        Dim text As String = File.ReadAllText(m_kernel.CurrentHTMLName)

        ' The expected rule follows the base ExportCSSObject format, with position, size and
        ' z-index taken from the arguments.
        Assert.Contains("#acc1 { position:absolute; left:10px; top:20px; width:150px; height:82px; z-index:3;", text)
        ' Section ids join a prefix, the user id and the 1-based section number, so bellowacc1_3
        ' belongs to the third section.
        Assert.Contains("#bellowacc1_3{padding:0px;", text)
        Assert.Contains("#bellowTitleacc1_3{ font-family:'arial'; color:rgb(0,0,0);", text)
        For Each state As String In {"active", "passive", "hover"}
            Assert.Contains("background:url(images/index_acc1" & state & ".png)", text)
        Next
        ' Exactly these three files must exist. They are sorted because Directory.GetFiles gives
        ' no fixed order.
        Assert.Equal({"index_acc1active.png", "index_acc1hover.png", "index_acc1passive.png"},
                     Directory.GetFiles(Path.Combine(m_kernel.WebPath, "images")).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))

        Assert.Contains("<div id=""acc1Header1"" aria-expanded=""true"" aria-selected=""true""><a href='#' id='bellowTitleacc1_1'>Home</a></div>", text)
        Assert.Contains("<div id=""acc1Header3""><a href='#' id='bellowTitleacc1_3'>Contact</a></div>", text)
        ' The frame source is the page name with .html in place of .pag, and its width is 148, two
        ' less than the width of 150.
        Assert.Contains("<iframe id='bellowacc1_2' src='news.html' width='148px' scrolling= 'no' height='50px'></iframe>", text)
        ' Splitting on a marker gives one more piece than there are markers, so subtracting one
        ' counts them: three frames for three sections.
        Assert.Equal(3, text.Split({"<iframe "}, StringSplitOptions.None).Length - 1)
        Assert.Equal(1, text.Split({"aria-expanded"}, StringSplitOptions.None).Length - 1)
        Assert.Contains("LMObjects[objindex++] = LMDiv('acc1');", text)
    End Sub

    ''' <summary>
    ''' CopyFrom must carry over every saved field, since the copy's file must equal the original's.
    ''' GetPropertyClass must return an AccordionPropertyClass whose m_obj is this very copy.
    ''' </summary>
    <Fact>
    Public Sub CopyFrom_TakesTheOtherAccordionAndHandsTheHostItsPropertyObject()
        ThreeSections()
        Dim saved As String = File.ReadAllText(SaveToFile(m_acc, "a.txt"))
        Dim copy As OBJAccordion = NewAccordion("acc2")
        copy.CopyFrom(m_acc)
        copy.CalculateDraw()
        Assert.Equal(saved, File.ReadAllText(SaveToFile(copy, "b.txt")))
        Assert.Same(copy, Assert.IsType(Of AccordionPropertyClass)(copy.GetPropertyClass()).m_obj)
    End Sub

    Private Function OpenTab(ByVal acc As OBJAccordion) As Object
        ' ShowTabElement fills the page, and its first control is the accordion's editor.
        Dim page As New TabPage
        acc.ShowTabElement(page)
        Return page.Controls(0)
    End Function

    ''' <summary>
    ''' The original's file must stay the same after the copy's tab adds a section and changes
    ''' colour 1. That fails if CopyFrom leaves the two sharing the title list, the page list or the
    ''' settings array.
    ''' </summary>
    <Fact>
    Public Sub CopyFrom_ThenAnEditInTheCopysTab_LeavesTheFirstUnchanged()
        OpenTab(m_acc).Controls("txtTitle").Text = "Only section" ' m_code is now empty
        Dim saved As String = File.ReadAllText(SaveToFile(m_acc, "a.txt"))
        Dim copy As OBJAccordion = NewAccordion("acc2")
        copy.CopyFrom(m_acc)
        Dim tab As Object = OpenTab(copy)
        tab.Controls("butAdd").PerformClick()
        tab.Controls("txtColor1").Text = "GlobalSelect"
        Assert.Equal(saved, File.ReadAllText(SaveToFile(m_acc, "b.txt")))
    End Sub

    ' Save writes one title a line and the settings comma-separated.
    <Fact>
    Public Sub TabKeepsEmptyTitlesAndColourNamesWithACommaOutOfTheSavedObject()
        ' The tab is expected to keep an empty title and a colour name containing a comma out of
        ' the fields, so the loaded copy still has "Section 1" and "GlobalColor1".
        Dim tab As Object = OpenTab(m_acc)
        tab.Controls("txtTitle").Text = ""
        tab.Controls("txtColor1").Text = "Global,Color1"
        Dim loaded As OBJAccordion = NewAccordion("acc2")
        Dim fio As New KernFileIO.KernFileIO(SaveToFile(m_acc, "acc.txt"), False)
        Assert.True(loaded.Load(fio))
        fio.Close()
        Assert.Equal({"Section 1"}, loaded.m_titles.Cast(Of String))
        Assert.Equal("GlobalColor1", loaded.m_accSettings(1))
    End Sub

    ''' <summary>
    ''' Thirty W characters measure more than 120 px, so the measured width plus 30 exceeds 150.
    ''' Both m_width and the wrapper's w take that value while h stays 82. A short title afterwards
    ''' does not reduce w.
    ''' </summary>
    <Fact>
    Public Sub CalculateDraw_WidensToTheWidestTitleAndNeverShrinks()
        Dim title As New String("W"c, 30)
        m_acc.m_titles(0) = title
        m_acc.CalculateDraw()
        Dim wide As Integer = TextRenderer.MeasureText(title, m_acc.m_clf.CreateFont()).Width + 30
        Assert.True(wide > 150)
        Assert.Equal({wide, wide, 82}, {m_acc.m_width, m_wrp.w, m_wrp.h})
        m_acc.m_titles(0) = "W"
        m_acc.CalculateDraw()
        Assert.Equal(wide, m_wrp.w)
    End Sub

    ' The passive image (settings 1 and 2: red to blue, style in setting 7), narrowed to 40 px so
    ' that the two diagonals differ: for each style, one point that must be mostly red and one
    ' mostly blue. The gradient spans 40 x 32 px.
    <Fact>
    Public Sub GradientStyles_RunFromTheFirstColourToTheSecond()
        m_acc.m_width = 40
        ' Each tuple holds a style number, a point expected to be red and one expected to be blue.
        ' Style 1 runs left to right, 2 top to bottom, 3 top-left to bottom-right, 4 bottom-left
        ' to top-right, and 5 from the centre to a corner. Style 0 must give the same colour at
        ' both points.
        For Each c In {(0, New Point(2, 2), New Point(37, 30)), (1, New Point(1, 16), New Point(38, 16)),
                       (2, New Point(20, 1), New Point(20, 31)), (3, New Point(1, 1), New Point(38, 31)),
                       (4, New Point(1, 31), New Point(38, 1)), (5, New Point(20, 16), New Point(1, 1))}
            m_acc.m_accSettings(7) = CStr(c.Item1)
            ' ExportDrawToFile returns the path of the image it wrote. Loading its bytes through a
            ' MemoryStream keeps the Bitmap from locking that file while it is open.
            Using bmp As New Bitmap(New MemoryStream(File.ReadAllBytes(m_acc.ExportDrawToFile(False, "GlobalColor1", "passive"))))
                Dim p1 As Color = bmp.GetPixel(c.Item2.X, c.Item2.Y)
                Dim p2 As Color = bmp.GetPixel(c.Item3.X, c.Item3.Y)
                ' "Mostly red" means R exceeds B by more than 100.
                Assert.True(p1.R > p1.B + 100, c.Item1 & ": " & p1.ToString)
                If c.Item1 = 0 Then
                    Assert.Equal(p1, p2)
                Else
                    Assert.True(p2.B > p2.R + 100, c.Item1 & ": " & p2.ToString)
                End If
            End Using
        Next
    End Sub
End Class
