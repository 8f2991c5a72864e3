' Does the host's part for one of the three parts, chosen by the first argument:
'   accordion FOLDER | branch | upload FOLDER PORT
Module Program
    Sub Main(ByVal args() As String)
        Select Case args(0)
            Case "accordion"
                AccordionMode.Run(args(1))
            Case "branch"
                BranchMode.Run()
            Case "upload"
                UploadMode.Run(args(1), CInt(args(2)))
        End Select
    End Sub
End Module
