Option Strict On
Option Explicit On 

Imports System
Imports System.Resources
Imports System.Drawing

Public Class UCProgress
    Inherits System.Windows.Forms.UserControl

    ' Form variables
    Public ResMan As ResourceManager                ' Globalization
    Private m_frmMain As FormMain
    Private m_complete As Boolean = False

#Region " Windows Form Designer generated code "

    ' Progress window
    Public Sub New(ByRef frmMain As FormMain)
        MyBase.New()

        ' Globalization 
        ResMan = New ResourceManager("GALLETO.strings", Me.GetType().Assembly)

        ' Both button handlers hide the panel or abort through this form.
        m_frmMain = frmMain

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

    Public Property TransferComplete() As Boolean
        Get
            Return (m_complete)
        End Get
        Set(ByVal Value As Boolean)
            m_complete = Value

            If (Value = True) Then
                Me.lblFilename.ForeColor = Color.FromArgb(0, 100, 0)
                Me.lblFilename.Font = New System.Drawing.Font(Control.DefaultFont, System.Drawing.FontStyle.Bold)
                Me.lblFilename.Text = ResMan.GetString("TransferComplete")
                Me.butAbort.Visible = False
                Me.ButClose.Visible = True
                Me.lblCurrentSpeed.Text = "0 " & ResMan.GetString("KBS")
                Me.lblAllTime.Text = "0 " & ResMan.GetString("Hours") & "  0 " & ResMan.GetString("Minutes") & "  0 " & ResMan.GetString("Seconds")
                Me.lblCurrentTime.Text = "0 " & ResMan.GetString("Hours") & "  0 " & ResMan.GetString("Minutes") & "  0 " & ResMan.GetString("Seconds")
                ' Bars are forced to Maximum so the panel reads full whatever progress was last
                ' reported.
                Me.pbAll.Value = pbAll.Maximum
                Me.pbCurrent.Value = pbCurrent.Maximum

                m_complete = True
            Else
                ' Unsetting restores colour, font and buttons only; filename, times, speed and
                ' bars keep their last values.
                Me.lblFilename.ForeColor = Color.FromArgb(0, 0, 0)
                Me.lblFilename.Font = System.Windows.Forms.Control.DefaultFont
                Me.butAbort.Visible = True
                Me.ButClose.Visible = False
            End If
        End Set
    End Property

    Private Sub butAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAbort.Click
        ' Once complete, abort acts as close; otherwise the window goes only when
        ' AbortFtpOperation returns True, so a refused abort leaves it open.
        If (m_complete) Then
            m_frmMain.ToggleTransferWindow(False)
        Else
            ' Abort
            If (m_frmMain.AbortFtpOperation(True)) Then
                ' Remove transfer window
                m_frmMain.ToggleTransferWindow(False)
            End If
        End If
    End Sub

    ' Close transfer window
    Private Sub ButClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButClose.Click
        ' Toggle transfer window
        m_frmMain.ToggleTransferWindow(False)
    End Sub

    'Path ellipses doesn't work on transparent controls
    ' therefore we have to draw the text manually
    Private Sub lblFilename_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFilename.TextChanged
        ' Force the groupbox to repaint
        GroupBox1.Refresh()
    End Sub

    ''' <summary>
    ''' The label is hidden on each paint and its text is drawn here with path ellipsis; Text, Font
    ''' and ForeColor are still read from that hidden label, so setting them is how the shown name
    ''' changes.
    ''' </summary>
    Private Sub GroupBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GroupBox1.Paint
        Me.lblFilename.Visible = False

        ' Create a StringFormat object that keeps the text on one line.
        Dim stringFormat As New StringFormat(StringFormatFlags.NoWrap)

        ' Set the text trimming style to path ellipsis.
        stringFormat.Trimming = StringTrimming.EllipsisPath

        Using brush As New System.Drawing.SolidBrush(Me.lblFilename.ForeColor)
            e.Graphics.DrawString(Me.lblFilename.Text, Me.lblFilename.Font, brush, New RectangleF(Me.lblFilename.Left, Me.lblFilename.Top, Me.lblFilename.Width, Me.lblFilename.Height), stringFormat)
        End Using
        stringFormat.Dispose()
    End Sub

End Class
