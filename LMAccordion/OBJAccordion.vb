' Implements an accordion page element for the host application: a stack of titled sections, each
' showing a page, that is drawn at design time, saved and loaded as a line-based text block, and
' exported as a jQuery UI accordion with CSS rules and PNG header backgrounds. The public fields
' hold the working state, but m_code holds the serialized text, and parseCode rebuilds the fields
' from it before sizing, CSS export and HTML export. A field edit therefore lasts only if Save,
' which rebuilds m_code, runs first. Load fills m_code, then parseCode and CalculateDraw size the
' object. Draw paints headers and body from m_accSettings colors through GetBrush and
' AddRoundRect, and ExportCSSObject writes one PNG per header state through Export2DImageToFile
' before ExportHTMLLayoutObjectPre emits the markup whose ids those CSS rules target.
Imports System.IO
Imports LMHypKernelWrp9

Public Class OBJAccordion
    Inherits KernelManageObject.CLMManageObject

    Private m_kernel As CLMKernel
    ''' <summary>
    ''' Title text size in points, read from m_accSettings(0) by parseCode; Draw and
    ''' ExportDrawToFile derive the header height from it as (m_tSize + 1) * 3.
    ''' </summary>
    Public m_tSize As Long
    Public m_netcomclass As AccordionPropertyClass
    Public m_clf As LMUtilRes9.CLogFont
    ''' <summary>
    ''' Serialized form written by Save and read by Load: the section count, N titles, N page paths,
    ''' body height, width, font color, and the comma-separated settings on the last line.
    ''' </summary>
    Public m_code As String = ""
    ''' <summary>
    ''' Section count; m_titles and m_pages are parallel lists indexed 0 to m_numBellows - 1, so all
    ''' three must change together.
    ''' </summary>
    Public m_numBellows As Integer = 0
    Public m_titles As ArrayList
    Public m_pages As ArrayList
    ''' <summary>
    ''' Ten entries as built in Init: index 0 is the text size, 1 and 2 the passive header palette
    ''' colors, 3 and 4 the active ones, 5 and 6 the hover ones, and 7, 8 and 9 the GetBrush
    ''' gradient styles for passive, active and hover.
    ''' </summary>
    Public m_accSettings() As String
    Public m_font() As String
    Public m_style() As String
    Public m_filenames() As String
    ''' <summary>
    ''' Height of the open section's body; Draw recomputes it from the object height and the section
    ''' count.
    ''' </summary>
    Public m_height As Integer
    Public m_width As Integer
    Public m_bmpDraw As Bitmap
    Private m_ResMan As Resources.ResourceManager = New Resources.ResourceManager("LMAccordion.strings", Me.GetType().Assembly)


    ''' <summary>
    ''' m_privateobjectwrp must be assigned before anything reads m_objectwrp, because that property
    ''' only casts it; the kernel is fetched from the wrapper right after that.
    ''' </summary>
    Public Overrides Sub Init(ByVal objet As Object)
        m_privateobjectwrp = objet
        m_objectwrp.GetKernel(m_kernel)

        m_netcomclass = New AccordionPropertyClass(m_objectwrp, Me)

        'Must fill some data
        m_titles = New ArrayList
        ' One section pointing at a default page gives parseCode-compatible state before any Load;
        ' parseCode leaves these defaults alone while m_code is empty.
        m_titles.Add("Section 1")
        m_pages = New ArrayList
        m_pages.Add(".\index.pag")
        m_numBellows = 1
        ' All three gradient styles start at 0, so each header state is filled with a solid brush
        ' of its first color.
        m_accSettings = {"8", "GlobalColor1", "GlobalColor2", "GlobalSelect", "GlobalSelect", "GlobalRollover", "GlobalRollover", _
                         "0", "0", "0"}

        m_tSize = 8
        m_height = 50
        m_width = 150
        m_clf = New LMUtilRes9.CLogFont("arial", -11, 400)

        Me.SupportsApparition = True
    End Sub

    Public Overrides Sub ShowTabElement(ByVal tab As TabPage)
        Dim ctrl As New TabAccordion(Me, m_objectwrp)

        ctrl.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
        ctrl.ForeColor = Color.FromKnownColor(System.Drawing.KnownColor.WindowText)
        tab.Controls.Add(ctrl)
        ' Init runs only after the control has been added to the tab page.
        ctrl.Init()
    End Sub

    Public Overrides ReadOnly Property ObjectName() As String
        Get
            ' The wrapper is unset until Init, so an empty name is returned in that case.
            If m_objectwrp Is Nothing Then
                Return ""
            End If
            Return m_objectwrp.objectname
        End Get
    End Property
    ''' <summary>
    ''' Casts the wrapper handed to Init; returns Nothing before Init has run.
    ''' </summary>
    Public ReadOnly Property m_objectwrp() As CLMObject
        Get
            Return CType(m_privateobjectwrp, CLMObject)
        End Get
    End Property

    Public Overrides Sub GetAnchorFlags(ByRef bMove As Boolean, ByRef bForceProportional As Boolean, ByRef bLeft As Boolean, ByRef bTop As Boolean, ByRef bRight As Boolean, ByRef bBottom As Boolean)
        ' The element may be moved and anchors to all four edges without keeping its proportions.
        bMove = True
        bForceProportional = False
        bLeft = True
        bTop = True
        bRight = True
        bBottom = True
    End Sub

    Public Overrides Function SetPageMarkerTag() As String
        Return "Accordion {"
    End Function

    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim Str As String

        ' The block is bracketed by markers that Load checks for and stops at.
        fio.WriteString("[HTMLCODE]")
        ' Number of sections, then one title per line
        m_code = m_numBellows & vbCrLf
        For iBell As Integer = 0 To m_numBellows - 1 Step 1
            m_code += m_titles(iBell) & vbCrLf
        Next
        For iBell As Integer = 0 To m_numBellows - 1 Step 1
            Str = CStr(m_pages(iBell))
            ' Paths are stored relative to the project; Load and parseCode turn them back into
            ' absolute paths.
            m_code += m_kernel.FileToRelatifPath(Str) & vbCrLf
        Next
        ' Body height
        m_code += m_height & vbCrLf
        ' Width
        m_code += m_width & vbCrLf
        'font color
        m_code += m_clf.fontcolorStr & vbCrLf
        ' Settings, comma-separated
        For i As Integer = 0 To m_accSettings.Length - 1 Step 1
            ' No comma after the last entry, so Split in parseCode yields exactly the stored
            ' entries.
            If i = m_accSettings.Length - 1 Then
                m_code += m_accSettings(i)
            Else
                m_code += m_accSettings(i) & ","
            End If
        Next
        fio.WriteString(m_code)
        fio.WriteString("[/HTMLCODE]")
        Save = True
    End Function

    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim Str As String = ""

        fio.LoadStringW(Str)
        ' Any other first line rejects the block and leaves m_code unchanged.
        If Str <> "[HTMLCODE]" Then
            Return False
        End If
        While True
            fio.LoadStringW(Str)
            ' Blank lines are kept too, so an empty title keeps its place and parseCode finds
            ' every later field at its index.
            If Str = "[/HTMLCODE]" Then Exit While
            ' Only lines that look like a relative page path are made absolute here; parseCode
            ' converts the page lines once more when it reads them.
            If Str.Contains(".\") And Str.ToLower.Contains(".pag") Then
                Str = m_kernel.FileToAbsolutePath(Str)
            End If
            m_code += Str & vbCrLf
        End While

        ' Removes the CRLF appended after the last line; otherwise Split would produce an empty
        ' final element and parseCode would read the settings from it.
        m_code = m_code.Substring(0, m_code.Length - 2) 'Delete the last vbCrLf
        parseCode()
        ' CalculateDraw calls parseCode again, so the fields reflect m_code either way.
        CalculateDraw()

        Load = True
    End Function

    ''' <summary>
    ''' Grows m_width so the widest title fits: the width becomes the widest measured title plus 30
    ''' pixels, leaving room for the 25-pixel text indent used by Draw. It never shrinks a wider
    ''' setting. Example: a title measuring 100 pixels needs 130, so a width of 150 is kept.
    ''' </summary>
    Public Sub CalculateDraw()
        parseCode()

        ' The object height is read before the loop and written back unchanged; only the width can
        ' change here.
        Dim height As Integer = m_objectwrp.h
        Dim f As Font
        Dim width As Integer = 0

        f = m_clf.CreateFont()

        For n_titles As Integer = 0 To m_titles.Count - 1
            Dim titleWidth As Integer = TextRenderer.MeasureText(CStr(m_titles(n_titles)), f).Width
            If titleWidth > width Then width = titleWidth
        Next
        ' The font comes from CreateFont and is disposed here once measuring is done.
        f.Dispose()

        If m_width < width + 30 Then m_width = width + 30
        m_objectwrp.w = m_width
        m_objectwrp.h = height
    End Sub

    Public Overrides Sub Draw(ByVal graf As System.Drawing.Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        Dim alpha As Double

        m_width = m_objectwrp.w
        ' Reserves (m_tSize + 2) * 3 pixels per section plus 2 for the border and gives the rest
        ' to the body. Example: height 82, one section, size 8 gives 82 - 30 - 2 = 50.
        m_height = CInt(m_objectwrp.h - m_numBellows * ((m_tSize + 2) * 3) - 2)
        ' Header row height; size 8 gives 27, and each row advances by nh + 1 = 28.
        Dim nh As Integer = CInt(m_tSize + 1) * 3
        Dim fillcol As Color
        Dim fillcol2 As Color
        Dim r, g1, b, a, ialpha As Integer
        Dim f As Font = m_clf.CreateFont
        Dim yoffset As Integer = 0
        Dim gp As System.Drawing.Drawing2D.GraphicsPath

        gp = New System.Drawing.Drawing2D.GraphicsPath
        Dim round As Integer = 3
        Dim pen As Pen = New Pen(Color.Gray)

        ' The palette lookup returns alpha as a fraction that is scaled to 0–255 here; entries 3
        ' and 4 with style 8 fill the selected header.
        m_kernel.FindColorInPalette(m_accSettings(3), alpha, r, g1, b, a, -1)
        ialpha = CInt(alpha * 255)
        fillcol = Color.FromArgb(ialpha, r, g1, b)
        m_kernel.FindColorInPalette(m_accSettings(4), alpha, r, g1, b, a, -1)
        ialpha = CInt(alpha * 255)
        fillcol2 = Color.FromArgb(ialpha, r, g1, b)
        Dim selectBrush As Brush = GetBrush(CInt(m_accSettings(8)), fillcol, fillcol2, 0, 0, m_width, nh)

        ' Entries 1 and 2 with style 7 fill the unselected headers.
        m_kernel.FindColorInPalette(m_accSettings(1), alpha, r, g1, b, a, -1)
        ialpha = CInt(alpha * 255)
        fillcol = Color.FromArgb(ialpha, r, g1, b)
        m_kernel.FindColorInPalette(m_accSettings(2), alpha, r, g1, b, a, -1)
        ialpha = CInt(alpha * 255)
        fillcol2 = Color.FromArgb(ialpha, r, g1, b)
        Dim unselectBrush As Brush = GetBrush(CInt(m_accSettings(7)), fillcol, fillcol2, 0, 0, m_width, nh)

        ' The first N - 1 headers are drawn as unselected, so with one section this loop and the
        ' next are skipped.
        For i As Integer = 1 To m_numBellows - 1
            AddRoundRect(gp, xi, yi + yoffset, wi - 2, nh + 2, round)
            graf.DrawPath(pen, gp)
            yoffset += nh + 1
        Next

        ' The fills restart at the top so they land inside the outlines just drawn, inset by one
        ' pixel.
        yoffset = 0
        gp.Reset()
        For i As Integer = 1 To m_numBellows - 1
            AddRoundRect(gp, xi + 1, yi + yoffset + 1, wi - 3, nh, round)
            graf.FillPath(unselectBrush, gp)
            yoffset += nh + 1
        Next

        gp.Reset()
        ' The last header is drawn as the selected one, directly above the body.
        AddRoundRect(gp, xi, yi + yoffset, wi - 2, nh + 2, round)
        graf.DrawPath(pen, gp)

        gp.Reset()
        AddRoundRect(gp, xi + 1, yi + yoffset + 1, wi - 3, nh, round)
        graf.FillPath(selectBrush, gp)
        yoffset += nh + 1

        gp.Reset()
        ' Body outline below the selected header, using the m_height computed above.
        AddRoundRect(gp, xi, yi + yoffset, wi - 2, m_height + 2, round)
        graf.DrawPath(pen, gp)

        gp.Reset()
        ' Vertical text offset inside each header: 27 / 4 + 1 = 7.75, which CInt rounds to 8.
        yoffset = CInt(nh / 4 + 1)
        For i As Integer = 0 To m_numBellows - 1
            ' Titles are drawn for all N sections at 25 pixels in, one per header row.
            TextRenderer.DrawText(graf, CStr(m_titles(i)), f, New Point(25 + xi, yoffset + yi), m_clf.col)
            yoffset += nh + 1
        Next
        gp.Dispose()
        f.Dispose()
        pen.Dispose()
        selectBrush.Dispose()
        unselectBrush.Dispose()
    End Sub

    ''' <summary>
    ''' Renders one header background for the state named by addon ("hover", "active" or "passive")
    ''' into a 32-bit ARGB bitmap of m_width by nh + 10 pixels and saves it as PNG. Returns the path
    ''' built by ExportCreateFilename.
    ''' </summary>
    Public Function ExportDrawToFile(ByVal backtrans As Boolean, ByVal action As String, ByVal addon As String) As String
        Dim img As Bitmap
        Dim filename As String
        Dim alpha As Double
        Dim r As Integer, g1 As Integer, b As Integer
        Dim g As Graphics
        Dim a As Integer
        Dim nh As Integer
        Dim fillcol As Color
        Dim fillcol2 As Color
        Dim i As Integer
        Dim selectBrush As Brush

        nh = CInt((m_tSize + 1) * 3)

        img = New Bitmap(m_width, nh + 10, System.Drawing.Imaging.PixelFormat.Format32bppArgb)

        filename = ExportCreateFilename(addon)

        g = Graphics.FromImage(img)
        m_kernel.FindColorInPalette(action, alpha, r, g1, b, a, -1)

        If addon = "hover" Then
            m_kernel.FindColorInPalette(m_accSettings(5), alpha, r, g1, b, a, -1)
            i = CInt(alpha * 255)
            fillcol = Color.FromArgb(i, r, g1, b)
            m_kernel.FindColorInPalette(m_accSettings(6), alpha, r, g1, b, a, -1)
            i = CInt(alpha * 255)
            fillcol2 = Color.FromArgb(i, r, g1, b)
            ' Each state uses its own color pair and gradient style; the gradient spans nh + 5
            ' rows, while FillRectangle is given height 400 so the entire bitmap is covered.
            selectBrush = GetBrush(CInt(m_accSettings(9)), fillcol, fillcol2, 0, 0, m_width, nh + 5)
            g.FillRectangle(selectBrush, 0, 0, m_width, 400)
        ElseIf addon = "active" Then
            m_kernel.FindColorInPalette(m_accSettings(3), alpha, r, g1, b, a, -1)
            i = CInt(alpha * 255)
            fillcol = Color.FromArgb(i, r, g1, b)
            m_kernel.FindColorInPalette(m_accSettings(4), alpha, r, g1, b, a, -1)
            i = CInt(alpha * 255)
            fillcol2 = Color.FromArgb(i, r, g1, b)
            selectBrush = GetBrush(CInt(m_accSettings(8)), fillcol, fillcol2, 0, 0, m_width, nh + 5)
            g.FillRectangle(selectBrush, 0, 0, m_width, 400)
        ElseIf addon = "passive" Then
            m_kernel.FindColorInPalette(m_accSettings(1), alpha, r, g1, b, a, -1)
            i = CInt(alpha * 255)
            fillcol = Color.FromArgb(i, r, g1, b)
            m_kernel.FindColorInPalette(m_accSettings(2), alpha, r, g1, b, a, -1)
            i = CInt(alpha * 255)
            fillcol2 = Color.FromArgb(i, r, g1, b)
            selectBrush = GetBrush(CInt(m_accSettings(7)), fillcol, fillcol2, 0, 0, m_width, nh + 5)
            g.FillRectangle(selectBrush, 0, 0, m_width, 400)
        End If

        If backtrans Then
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        End If

        ' PNG keeps the alpha channel of the 32-bit ARGB bitmap, so palette colors with alpha
        ' below 1 stay translucent.
        img.Save(filename, System.Drawing.Imaging.ImageFormat.Png)
        If selectBrush IsNot Nothing Then selectBrush.Dispose()
        g.Dispose()
        img.Dispose()
        ExportDrawToFile = filename
    End Function

    ''' <summary>
    ''' Puts the file in an "images" folder beside the current HTML page and creates that folder if
    ''' needed. Example: page "site\page.html", object "acc1", suffix "hover" gives
    ''' "site\images\page_acc1hover.png".
    ''' </summary>
    Public Function ExportCreateFilename(ByVal suffix As String) As String
        Dim htmlfilename As String = ""
        Dim fileinfo As System.IO.FileInfo

        m_kernel.GetCurrentHTMLName(htmlfilename)
        fileinfo = New System.IO.FileInfo(htmlfilename)

        Directory.CreateDirectory(Path.Combine(fileinfo.DirectoryName, "images"))

        ExportCreateFilename = Path.Combine(fileinfo.DirectoryName, "images", fileinfo.Name.Substring(0, fileinfo.Name.Length - fileinfo.Extension.Length) & _
                                 "_" & m_objectwrp.objectname & suffix & ".png")
    End Function

    Public Function Export2DImageToFile(ByVal action As String, ByVal suffix As String) As String
        Dim alpha As Double
        Dim r As Integer, g As Integer, b As Integer, a As Integer
        Dim col As Integer
        Dim filename As String
        Dim backtrans As Boolean

        m_kernel.FindColorInPalette(action, alpha, r, g, b, a, -1)
        col = CInt(alpha * 255)
        backtrans = False
        ' A color whose alpha is below 1 marks the background as translucent. Example: alpha 0.5
        ' gives CInt(127.5) = 128, which is below 255.
        If col < 255 Then backtrans = True
        filename = ExportDrawToFile(backtrans, action, suffix)
        Export2DImageToFile = filename
    End Function

    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        w = 150
        h = 82
    End Sub

    ''' <summary>
    ''' Adds one closed rounded rectangle to gp: four straight edges joined by clockwise quarter
    ''' arcs of diameter 2 * radius, starting at 270, 0, 90 and 180 degrees. Coordinates are
    ''' truncated with Int before CInt. A radius of 0 skips the arcs and yields a plain rectangle.
    ''' The caller resets gp between shapes so each draw or fill uses only one figure.
    ''' </summary>
    Public Sub AddRoundRect(ByVal gp As System.Drawing.Drawing2D.GraphicsPath, ByVal X As Double, ByVal Y As Double, ByVal width As Double, ByVal height As Double, ByVal radius As Double)
        ' upper side to the right
        gp.AddLine(CInt(Int(X + radius)), CInt(Int(Y)), CInt(Int(X + width - radius * 2)), CInt(Int(Y)))
        ' upper right corner
        If radius > 0.0 Then gp.AddArc(CInt(Int(X + width - radius * 2)), CInt(Int(Y)), CInt(Int(radius * 2)), CInt(Int(radius * 2)), 270, 90)
        ' right side down
        gp.AddLine(CInt(Int(X + width)), CInt(Int(Y + radius)), CInt(Int(X + width)), CInt(Int(Y + height - radius * 2)))
        ' lower right corner
        If radius > 0.0 Then gp.AddArc(CInt(Int(X + width - radius * 2)), CInt(Int(Y + height - radius * 2)), CInt(Int(radius * 2)), CInt(Int(radius * 2)), 0, 90)
        ' bottom side to the left
        gp.AddLine(CInt(Int(X + width - radius * 2)), CInt(Int(Y + height)), CInt(Int(X + radius)), CInt(Int(Y + height)))
        ' lower left corner
        If radius > 0.0 Then gp.AddArc(CInt(Int(X)), CInt(Int(Y + height - radius * 2)), CInt(Int(radius * 2)), CInt(Int(radius * 2)), 90, 90)
        ' left side up
        gp.AddLine(CInt(Int(X)), CInt(Int(Y + height - radius * 2)), CInt(Int(X)), CInt(Int(Y + radius)))
        ' upper left corner
        If radius > 0.0 Then gp.AddArc(CInt(Int(X)), CInt(Int(Y)), CInt(Int(radius * 2)), CInt(Int(radius * 2)), 180, 90)
        ' Closing the figure joins the last edge back to the starting point before the path is
        ' stroked or filled.
        gp.CloseFigure()
    End Sub

    '**************************************************************************
    '!BROWSEREXPORTCSS
    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, _
                                                  ByVal strCSSObj As String, _
                                                  ByVal strCSSFrame As String, _
                                                  ByVal userid As String, _
                                                  ByVal zindex As Integer, _
                                                  ByVal visible As Boolean, _
                                                  ByVal x As Integer, _
                                                  ByVal y As Integer, _
                                                  ByVal w As Integer, _
                                                  ByVal h As Integer) As Boolean
        ' Refreshes the fields from m_code so the CSS matches the saved state.
        parseCode()
        Dim imgActive As String = "active"
        Dim weight As String
        Dim fontStyle As String
        Dim imgPassive As String = "passive"
        Dim imgHover As String = "hover"
        Dim italic As String = "font-style:italic;"
        Dim underline As String = "text-decoration:"
        Dim fontFamily As String

        weight = "font-weight: " & m_clf.lfWeight & ";"
        Dim file As String
        Dim fontColor As String

        ' CSS rgb() color from the font color; its alpha is not carried over.
        fontColor = "rgb(" & m_clf.col.R & "," & m_clf.col.G & "," & m_clf.col.B & ")"

        ' One PNG per header state: active uses entry 3, passive entry 1 and hover entry 5, and
        ' each entry's alpha decides the translucency flag.
        file = Export2DImageToFile(m_accSettings(3), imgActive)
        imgActive = "url(" & m_kernel.FileToRelatifPathWeb(file) & ")"
        file = Export2DImageToFile(m_accSettings(1), imgPassive)
        imgPassive = "url(" & m_kernel.FileToRelatifPathWeb(file) & ")"
        file = Export2DImageToFile(m_accSettings(5), imgHover)
        imgHover = "url(" & m_kernel.FileToRelatifPathWeb(file) & ")"

        If m_clf.lfItalic = 0 Then italic = ""
        If m_clf.lfUnderline = 1 Then underline &= " underline"
        If m_clf.lfStrikeOut = 1 Then underline &= " line-through"
        fontFamily = m_clf.lfFaceName.Replace("~", " ")
        ' Example: italic with underline at weight 700 gives "font-style:italic;text-decoration:
        ' underline;font-weight: 700;"; with neither, the result is "text-decoration:;font-weight:
        ' 700;".
        fontStyle = italic & underline & ";" & weight

        ' The base rules are written first, so the accordion-specific rules after them apply on
        ' top.
        MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)
        ' Add custom code
        fio.WriteString("#" & userid & " .ui-icon { display: none; padding:0px; margin:0px; }")
        ' Ids are numbered from 1, matching the bellow and bellowTitle ids written by
        ' ExportHTMLLayoutObjectPre.
        For iBellow As Integer = 0 To m_numBellows - 1 Step 1
            fio.WriteString("#bellow" & userid & "_" & (iBellow + 1).ToString & "{padding:0px; margin:0px; top:0px; border-radius:0px}")
            fio.WriteString("#bellowTitle" & userid & "_" & (iBellow + 1).ToString & "{ font-family:'" & fontFamily & "'; color:" & fontColor & ";" & fontStyle & " font-size:" & m_tSize & _
                                    "pt;margin-left:-5px;paddin-left:-5px}")
        Next

        ' These three rules override the jQuery UI state classes inside this element only, so the
        ' exported PNGs become the active, default and hover header backgrounds.
        fio.WriteString("#" & userid & " .ui-state-active, #" & userid & " .ui-widget-content .ui-state-active, #" & userid & "" & " .ui-widget-header .ui-state-active { border: 1px solid #aaaaaa/*{borderColorActive}*/; " & _
                            "background:" & imgActive & " /*{bgColorDefault}*/ /*{bgImgUrlDefault}*/ 50%/*{bgDefaultXPos}*/ 50%/*{bgDefaultYPos}*/ repeat-x/*{bgDefaultRepeat}*/; font-weight: normal/*{fwDefault}*/; color: #212121/*{fcActive}*/; }")
        fio.WriteString("#" & userid & " .ui-state-default, #" & userid & " .ui-widget-content .ui-state-default, #" & userid & "" & " .ui-widget-header .ui-state-default { border: 1px solid #d3d3d3/*{borderColorDefault}*/; " & _
                            "background:" & imgPassive & " /*{bgColorDefault}*/ /*{bgImgUrlDefault}*/ 50%/*{bgDefaultXPos}*/ 50%/*{bgDefaultYPos}*/ repeat-x/*{bgDefaultRepeat}*/ ; font-weight: normal/*{fwDefault}*/; color: #555555/*{fcDefault}*/; }")
        fio.WriteString("#" & userid & " .ui-state-hover, #" & userid & " .ui-widget-content .ui-state-hover, #" & userid & "" & " .ui-widget-header .ui-state-hover, #" & userid & " .ui-state-focus, #" & userid & " .ui-widget-content .ui-state-focus, #" & userid & "" & " .ui-widget-header .ui-state-focus { border: 1px solid #999999/*{borderColorHover}*/; " & _
                            "background:" & imgHover & " /*{bgColorDefault}*/ /*{bgImgUrlDefault}*/ 50%/*{bgDefaultXPos}*/ 50%/*{bgDefaultYPos}*/ repeat-x/*{bgDefaultRepeat}*/ ; font-weight: normal/*{fwDefault}*/; color: #212121/*{fcHover}*/; }")
        Return True
    End Function

    '**************************************************************************
    '!BROWSEREXPORTHTMLLAYOUT
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, _
                                                        ByVal strFrameStart As String, _
                                                        ByVal strFrameEnd As String, _
                                                        ByVal alt As String, _
                                                        ByVal userid As String, ByRef tab As Integer) As Boolean
        Dim str As String = ""

        ' Like the CSS export, the markup is built from the fields as parseCode rebuilds them from
        ' m_code.
        parseCode()

        fio.WriteString("<div>")
        fio.WriteString("<script>")
        fio.WriteString(vbTab & "$(function() {")
        ' Binds the jQuery UI accordion widget to the container div written below, with sliding
        ' animation, no auto height and no collapsing.
        fio.WriteString(vbTab & "    $( '#" & userid & "' ).accordion({")
        fio.WriteString("           disabled:false,")
        fio.WriteString("           animated:'slide',")
        fio.WriteString("           autoHeight: false,")
        fio.WriteString("           clearStyle: false,")
        fio.WriteString("           collapsible: false,")
        fio.WriteString("           fillSpace:false,")
        fio.WriteString("           navigation: false});")
        fio.WriteString(vbTab & "});")
        fio.WriteString("</script>")
        fio.WriteString("")

        fio.WriteString("<div id='" & userid & "'>")

        ' The frame start and end strings wrap the accordion markup only when they are non-empty.
        If strFrameStart.Length > 0 Then
            fio.WriteString(strFrameStart)
        End If

        fio.WriteString("")
        For iBellow As Integer = 0 To m_numBellows - 1 Step 1
            str = m_kernel.GetWebExtensionFromPageFile(CStr(m_pages(iBellow)))
            Dim url As String
            ' Each section's iframe source is the exported name of its page, made relative for the
            ' web.
            m_kernel.GetExportName(CStr(m_pages(iBellow)), url)
            url = m_kernel.FileToRelatifPathWeb(url)
            Dim act As String = ""
            ' Only the first header carries the expanded and selected ARIA attributes.
            If (iBellow = 0) Then
                act = " aria-expanded=" & """true"" aria-selected=""true"""
            End If
            fio.WriteString("<div id=" & """" & userid & "Header" & (iBellow + 1).ToString & """" & act & "><a href='#' id='bellowTitle" & userid & _
                            "_" & (iBellow + 1).ToString & "'>" & m_titles(iBellow) & "</a></div>")
            ' The iframe is 2 pixels narrower than the element, and its height is the body height,
            ' the same two insets Draw uses.
            fio.WriteString("<iframe id='bellow" & userid & "_" & _
                            (iBellow + 1).ToString & "' src='" & url & _
                            "' width='" & (m_width - 2).ToString & _
                            "px' scrolling= 'no' height='" & (m_height).ToString & "px'></iframe>")
            fio.WriteString("")
        Next
        fio.WriteString("</div>")

        fio.WriteString("</div>")

        If strFrameEnd.Length > 0 Then
            fio.WriteString(strFrameEnd)
        End If
        ExportHTMLLayoutObjectPre = True
    End Function

    '**************************************************************************
    '!BROWSEREXPORTPRE
    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        ' Registers the element as a plain div object in the page's object list.
        fio.WriteString("LMObjects[objindex++] = LMDiv(" & strBaseParam & ");")
        Return True
    End Function

    '**************************************************************************
    '!PRESETMENU
    Public Overrides Function GetPresetName() As String
        Return m_ResMan.GetString("RES_ABRVNAME")
    End Function

    Public Overrides Function GetPropertyClass() As Object
        Return m_netcomclass
    End Function

    '**************************************************************************
    '!PAINTPROPERTYMODE
    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        ' tab is typed Object, so Init and Visible are resolved at run time through late binding.
        tab.Init(m_objectwrp, m_ResMan.GetString("RES_ABRVNAME"))
        tab.Visible = True
    End Sub

    Public Overrides Sub SetTabPosition(ByVal tab As Object)
        tab.InitTP(m_objectwrp, True, True, True, False, False, True, True, True, True)
        tab.Visible = True
    End Sub

    Public Overrides Sub CopyFrom(ByVal obj As KernelManageObject.CLMManageObject)
        ' The ArrayLists and the settings array are copied, so an edit to one object leaves
        ' the other unchanged.
        Dim a As OBJAccordion = CType(obj, OBJAccordion)

        ' The serialized text is copied too, so a later parseCode on this object restores the same
        ' values.
        m_code = a.m_code
        m_titles = New ArrayList(a.m_titles)
        m_pages = New ArrayList(a.m_pages)
        m_accSettings = CType(a.m_accSettings.Clone(), String())
        m_numBellows = a.m_numBellows
        m_height = a.m_height
        m_width = a.m_width
        m_clf = a.m_clf
        m_tSize = a.m_tSize
    End Sub

    Public Overrides Function WantLink() As Integer
        Return 0
    End Function

    Public Overrides Function WantDefaultMouseEvents() As Boolean
        Return False
    End Function

    Public Overrides Function WantDefaultVisualActions() As Boolean
        Return True
    End Function

    Public Overrides Function WantDefaultControlBarActions() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Rebuilds every field from m_code by position; does nothing while m_code is empty, so Init's
    ''' defaults stay. A non-numeric count, height, width or size line makes CInt or CLng throw.
    ''' </summary>
    Private Sub parseCode()
        Dim code() As String
        Dim s As String

        If m_code <> "" Then
            code = Split(m_code, vbCrLf)
            ' The settings are always taken from the last line, whatever the count says.
            m_accSettings = Split(code(code.Length - 1), ",")
            m_numBellows = CInt(code(0))
            m_titles = New ArrayList()
            m_pages = New ArrayList()
            For i As Integer = 1 To m_numBellows
                m_titles.Add(code(i))
                s = m_kernel.FileToAbsolutePath(code(i + m_numBellows))
                m_pages.Add(s)
            Next
            m_height = CInt(code(m_numBellows * 2 + 1))
            m_width = CInt(code(m_numBellows * 2 + 2))
            m_clf.fontcolorStr = code(m_numBellows * 2 + 3)
            m_tSize = CLng(m_accSettings(0))
        End If
    End Sub

    ''' <summary>
    ''' Builds the brush for a gradient style over the rectangle (frx, fry, frw, frh): 0 solid col1,
    ''' 1 horizontal, 2 vertical, 3 and 4 the two diagonals, 5 radial with col1 at the center. Any
    ''' other value returns Nothing. The caller disposes the result.
    ''' </summary>
    Private Function GetBrush(ByVal GradientStyle As Integer, ByVal col1 As Color, ByVal col2 As Color, ByVal frx As Integer, ByVal fry As Integer, ByVal frw As Integer, ByVal frh As Integer) As Brush
        Dim selectBrush As Brush = Nothing
        Dim r As Double

        Select Case GradientStyle
            Case 0   'solide
                selectBrush = New SolidBrush(col1)
            Case 1 'horizontal
                Dim lgBrush As New Drawing2D.LinearGradientBrush(New Point(frx, fry), _
                    New Point(frx + frw, fry), col1, col2)
                lgBrush.GammaCorrection = True
                selectBrush = lgBrush
            Case 2 'vertical
                Dim lgBrush As New Drawing2D.LinearGradientBrush(New Point(frx, fry), _
                    New Point(frx, fry + frh), col1, col2)
                lgBrush.GammaCorrection = True
                selectBrush = lgBrush
            Case 3 'diagonal down-right
                Dim lgBrush As New Drawing2D.LinearGradientBrush(New Point(frx, fry), _
                    New Point(frx + frw, fry + frh), col1, col2)
                lgBrush.GammaCorrection = True
                selectBrush = lgBrush
            Case 4 'diagonal up-right
                Dim lgBrush As New Drawing2D.LinearGradientBrush(New Point(frx, fry + frh), _
                    New Point(frx + frw, fry), col1, col2)
                lgBrush.GammaCorrection = True
                selectBrush = lgBrush
            Case 5 'circle
                Dim pth As New System.Drawing.Drawing2D.GraphicsPath()
                ' The radius is half the rectangle's diagonal, so the circle reaches the corners.
                ' Example: 150 by 27 gives about 76.2.
                r = System.Math.Sqrt(frw * frw / 4 + frh * frh / 4)
                pth.AddEllipse(New Rectangle(frx, fry, CInt(2 * r), CInt(2 * r)))
                Dim pg As New System.Drawing.Drawing2D.PathGradientBrush(pth)
                pg.CenterColor = col1
                pg.SurroundColors = New Color() {col2}
                Dim p As PointF
                p = pg.CenterPoint
                p.X = CSng(frx + r)
                p.Y = CSng(fry + r)
                pg.CenterPoint = p
                ' The ellipse is built at (frx, fry) with its center at (frx + r, fry + r); this
                ' translation shifts it so the center lands at the middle of the rectangle.
                p.X = CSng(frw / 2 - r)
                p.Y = CSng(frh / 2 - r)
                pg.TranslateTransform(p.X, p.Y)
                selectBrush = pg
        End Select
        Return selectBrush
    End Function
End Class
