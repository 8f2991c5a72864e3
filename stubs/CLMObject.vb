' Stand-in for the web-site editor (the host) that loads these parts: a page object's wrapper,
' a menu branch, and the options and position tabs that the host shows beside a part's own tab.
Namespace LMHypKernelWrp9
    Public Class CLMObject
        Private m_kernel As CLMKernel
        Public objectname As String
        Public w As Integer
        Public h As Integer

        Public Sub New(ByVal kernel As CLMKernel, ByVal name As String, ByVal w As Integer, ByVal h As Integer)
            m_kernel = kernel
            objectname = name
            Me.w = w
            Me.h = h
        End Sub

        Public Sub GetKernel(ByRef kernel As CLMKernel)
            kernel = m_kernel
        End Sub
    End Class

    Public Class CLMBranch
        Public LinkTo As String = ""
        Public Parameter As String = ""
        Public GadgetID As Integer
        Public Title As String = ""
        Public delay As Single
        Public CmdShow As Boolean = True
        Public IsProgDependant As Boolean
        Public IsCloseApp As Boolean
        Public BrowserOpenInNewWindow As Boolean
        Public BrowserWindowName As String = ""
        Public BrowserSetDefaultWH As Boolean
        Public BrowserW As Integer = 640
        Public BrowserH As Integer = 480
        Public BrowserResizeEnable As Boolean = True
        Public BrowserMenuBar As Boolean = True
        Public BrowserToolBar As Boolean = True
        Public BrowserStatus As Boolean = True
        Public BrowserScrollBar As Boolean = True

        Public Function Clone() As CLMBranch
            Return CType(MemberwiseClone(), CLMBranch)
        End Function
    End Class

    Public Class TabOptions
        Inherits Label

        Public Sub Init(ByVal obj As CLMObject, ByVal presetName As String)
            AutoSize = True
            Text = presetName & " " & obj.objectname
        End Sub
    End Class

    Public Class TabPosition
        Inherits Label

        Public Sub InitTP(ByVal obj As CLMObject, ByVal ParamArray enabled() As Boolean)
            AutoSize = True
            Text = obj.objectname & " " & obj.w & " x " & obj.h
        End Sub
    End Class
End Namespace
