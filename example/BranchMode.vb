' branch: a menu branch's link panel (LMTabBranch) on a form, with a stand-in kernel that has 13
' gadgets and a project folder with three pages (two with anchors) and one other file. On closing
' it prints the branch's fields and the number of undo entries.
Module BranchMode
    Sub Run()
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "BranchExample")
        IO.Directory.CreateDirectory(folder)
        Dim kernel As New CLMKernel(folder, IO.Path.Combine(folder, "web"))
        kernel.GadgetIDs = Enumerable.Range(1, 13).ToArray()
        kernel.GadgetNames = Split("Clock Calendar Counter Weather News Search Poll Guestbook Map Chat Quote Gallery Contact")
        For Each page As String In {"index", "about", "contact"}
            kernel.Pages.Add(".\" & page & ".pag")
            IO.File.WriteAllText(IO.Path.Combine(folder, page & ".pag"), "")
        Next
        IO.File.WriteAllText(IO.Path.Combine(folder, "brochure.pdf"), "")
        kernel.Anchors(".\index.pag") = New List(Of String) From {"top", "news"}
        kernel.Anchors(".\about.pag") = New List(Of String) From {"team"}

        Dim branch As New CLMBranch With {.LinkTo = ".\index.pag", .Parameter = "#ANCHOR_news", .Title = "Latest news", .delay = 1}
        Dim panel As New LMWebCreatorKernelRes9.LMTabBranch
        Dim form As New Form With {.Text = "Branch link", .ClientSize = panel.Size}
        form.Controls.Add(panel)
        panel.SetKernel(kernel)
        panel.SetBranch(branch)
        Application.Run(form)

        For Each field As Reflection.FieldInfo In GetType(CLMBranch).GetFields()
            Console.WriteLine(field.Name & " = " & CStr(field.GetValue(branch)))
        Next
        Console.WriteLine("Undo entries: " & kernel.UndoLinks.Count)
    End Sub
End Module
