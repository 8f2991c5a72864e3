Imports System.IO

' The host's part for OBJAccordion: the tab and the preview on screen; once the window is closed,
' Save, Load into a new object and the export of a page into FOLDER.
Module AccordionMode
    ''' <summary>
    ''' Builds a kernel in folder with four palette colours and an accordion bound to a 150 by 82
    ''' wrapper, then shows its three tabs beside a preview that a timer repaints. Once the window
    ''' closes, the object is saved to accordion1.txt and loaded into a fresh object. The page is
    ''' exported from that fresh copy, so index.html shows only what Save and Load carried over.
    ''' </summary>
    Sub Run(ByVal folder As String)
        Directory.CreateDirectory(folder)
        Dim kernel As New CLMKernel(folder, folder)
        ' Set before any export, because FileToRelatifPathWeb builds its "../" paths from this
        ' page's folder.
        kernel.CurrentHTMLName = Path.Combine(folder, "index.html")
        ' FindColorInPalette returns False for any name not added here.
        kernel.Palette("GlobalColor1") = Color.LightSteelBlue
        kernel.Palette("GlobalColor2") = Color.SteelBlue
        kernel.Palette("GlobalSelect") = Color.Orange
        kernel.Palette("GlobalRollover") = Color.Gold
        Dim wrp As New CLMObject(kernel, "accordion1", 150, 82)
        Dim acc As New LMAccordion.OBJAccordion
        acc.Init(wrp)

        Dim form As New Form With {.Text = acc.GetPresetName(), .Size = New Size(760, 400)}
        Dim tabs As New TabControl With {.Dock = DockStyle.Left, .Width = 440}
        tabs.TabPages.Add("Accordion")
        tabs.TabPages.Add("Options")
        tabs.TabPages.Add("Position")
        acc.ShowTabElement(tabs.TabPages(0))
        Dim options As New TabOptions
        tabs.TabPages(1).Controls.Add(options)
        acc.SetTabOptions(options)
        Dim position As New TabPosition
        tabs.TabPages(2).Controls.Add(position)
        acc.SetTabPosition(position)
        Dim preview As New Panel With {.Dock = DockStyle.Fill, .BackColor = Color.White}
        AddHandler preview.Paint, Sub(s, e) acc.Draw(e.Graphics, 10, 10, wrp.w, wrp.h)
        ' The tab has no way to tell this stand-in host of an edit, so the preview is repainted often.
        Dim timer As New Timer With {.Interval = 300, .Enabled = True}
        AddHandler timer.Tick, Sub() preview.Invalidate()
        form.Controls.Add(preview)
        form.Controls.Add(tabs)
        Application.Run(form)
        ' Application.Run returns only after the form closes; stopping the timer ends further
        ' repaint requests.
        timer.Stop()

        Dim file As String = Path.Combine(folder, "accordion1.txt")
        Dim fio As New KernFileIO.KernFileIO(file, True)
        acc.Save(fio)
        ' Closed before the same file is opened again for reading.
        fio.Close()
        Dim loaded As New LMAccordion.OBJAccordion
        ' Same name and size as wrp, so the loaded copy draws and exports in the same box.
        loaded.Init(New CLMObject(kernel, "accordion1", wrp.w, wrp.h))
        fio = New KernFileIO.KernFileIO(file, False)
        loaded.Load(fio)
        fio.Close()

        fio = New KernFileIO.KernFileIO(kernel.CurrentHTMLName, True)
        fio.WriteString("<html><head><style>")
        loaded.ExportCSSObject(fio, "", "", "accordion1", 1, True, 10, 10, wrp.w, wrp.h)
        fio.WriteString("</style></head><body>")
        loaded.ExportHTMLLayoutObjectPre(fio, "", "", "", "accordion1", 0)
        fio.WriteString("<script>")
        loaded.ExportToDHTML(fio, "accordion1", "'accordion1'")
        fio.WriteString("</script></body></html>")
        fio.Close()
        ' Walks subfolders too, so files written below folder are also printed.
        For Each f As String In Directory.GetFiles(folder, "*", SearchOption.AllDirectories)
            Console.WriteLine(f)
        Next
        Console.WriteLine(System.IO.File.ReadAllText(kernel.CurrentHTMLName))
    End Sub
End Module
