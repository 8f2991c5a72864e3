' Stand-in for the web-site editor (the host) that loads these parts: its font description and
' two controls of its toolkit.
Namespace LMUtilRes9
    Public Class CLogFont
        Public lfFaceName As String
        Public lfHeight As Integer
        Public lfWeight As Integer
        Public lfItalic As Byte
        Public lfUnderline As Byte
        Public lfStrikeOut As Byte
        Public col As Color = Color.Black

        Public Sub New(ByVal face As String, ByVal height As Integer, ByVal weight As Integer)
            lfFaceName = face
            lfHeight = height
            lfWeight = weight
        End Sub

        ' The colour as #RRGGBB.
        Public Property fontcolorStr() As String
            Get
                Return String.Format("#{0:X2}{1:X2}{2:X2}", col.R, col.G, col.B)
            End Get
            Set(ByVal value As String)
                col = ColorTranslator.FromHtml(value)
            End Set
        End Property

        Public Function CreateFont() As Font
            Dim style As FontStyle = If(lfWeight >= 700, FontStyle.Bold, FontStyle.Regular)
            If lfItalic <> 0 Then style = style Or FontStyle.Italic
            If lfUnderline <> 0 Then style = style Or FontStyle.Underline
            If lfStrikeOut <> 0 Then style = style Or FontStyle.Strikeout
            Return New Font(lfFaceName.Replace("~", " "), Math.Abs(lfHeight), style, GraphicsUnit.Pixel)
        End Function
    End Class

    ' A sunken separator line.
    Public Class LMShadowLine
        Inherits Control

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            e.Graphics.DrawLine(SystemPens.ControlDark, 0, 0, Width, 0)
            e.Graphics.DrawLine(SystemPens.ControlLightLight, 0, 1, Width, 1)
        End Sub
    End Class

    ' A text box that shows a path.
    Public Class LMPathBox
        Inherits TextBox
    End Class
End Namespace
