' Stand-in for the web-site editor (the host) that loads these parts: its text file, read or
' written a line at a time.
Imports System.IO

Namespace KernFileIO
    Public Class KernFileIO
        Private m_reader As StreamReader
        Private m_writer As StreamWriter

        Public Sub New(ByVal fileName As String, ByVal write As Boolean)
            If write Then
                m_writer = New StreamWriter(fileName) With {.NewLine = vbCrLf}
            Else
                m_reader = New StreamReader(fileName)
            End If
        End Sub

        Public Sub WriteString(ByVal str As String)
            m_writer.WriteLine(str)
        End Sub

        ' Reading past the end throws, so a caller that looks for a closing line stops.
        Public Sub LoadStringW(ByRef str As String)
            str = m_reader.ReadLine()
            If str Is Nothing Then Throw New EndOfStreamException()
        End Sub

        Public Sub Close()
            If m_writer IsNot Nothing Then m_writer.Close()
            If m_reader IsNot Nothing Then m_reader.Close()
        End Sub
    End Class
End Namespace
