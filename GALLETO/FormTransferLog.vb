''' <summary>
''' Lists failed transfers and hands back the entries to retry. The buttons hide the form rather
''' than close it, so the caller can still read RetriesCollection afterwards.
''' </summary>
Public Class FormTransferLog

    Private m_frmmain As FormMain
    ''' <summary>
    ''' Holds both failed files and failed directories, but only non-directories are shown in the
    ''' list view.
    ''' </summary>
    Private m_colFailed As New Collection
    Private m_retriesCollection As Collection = Nothing

    Sub New(ByVal frmmain As FormMain)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        '
        m_frmmain = frmmain
    End Sub

    ' Called by FormMain
    Friend Sub PushDirEntry(ByRef de As FormMain.DirEntry, ByVal errorMsg As String)
        ' Add the failed file to the list for possible later retry.
        m_colFailed.Add(de)

        'If its a file show it in the listview log.
        If de.dType <> FormMain.DirEntryType.DET_DIRECTORY Then
            'Display failed file.
            With lvwLog.Items.Add(de.filename)
                ' Line breaks are removed so the message fits on one list row.
                .SubItems.Add(Replace(errorMsg, vbCrLf, ""))
                .Tag = de
            End With
        End If
    End Sub

    Public ReadOnly Property ShowRequired() As Boolean
        Get
            ' Only show the log if it contains at least 1 file entry.
            Dim de As FormMain.DirEntry
            Dim lx As Integer
            ' Collection items are numbered from 1.
            For lx = 1 To m_colFailed.Count
                de = m_colFailed.Item(lx)
                If de.dType = FormMain.DirEntryType.DET_FILE Then
                    Return True
                End If
            Next
            Return False
        End Get
    End Property
    Public ReadOnly Property RetriesCollection() As Collection
        Get
            Return m_retriesCollection
        End Get
    End Property

    Private Sub butRetryAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRetryAll.Click
        'Retry all failed uploads
        m_retriesCollection = m_colFailed
        Me.Hide()
    End Sub

    Private Sub butRetrySelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRetrySelected.Click
        Dim de As FormMain.DirEntry

        'First retry any failed directories.
        '… makes it easier to obtain directory listing when retrying.
        m_retriesCollection = New Collection
        Dim lx As Integer
        For lx = 1 To m_colFailed.Count
            de = m_colFailed(lx)
            If de.dType = FormMain.DirEntryType.DET_DIRECTORY Then
                m_retriesCollection.Add(de)
            End If
        Next

        'Retry selected entries
        For lx = 0 To lvwLog.Items.Count - 1
            ' List view items are numbered from 0, unlike the Collection above. Failed directories
            ' are added whatever the selection.
            If lvwLog.Items(lx).Selected Then
                de = lvwLog.Items(lx).Tag
                m_retriesCollection.Add(de)
            End If
        Next
        Me.Hide()
    End Sub

    Private Sub butClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClose.Click
        'User doesn't want to retry any failed uploads
        m_retriesCollection = Nothing
        Me.Hide()
    End Sub

    Private Sub lvwLog_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwLog.SelectedIndexChanged
        Me.butRetrySelected.Enabled = (Me.lvwLog.SelectedIndices.Count >= 1)
    End Sub

End Class
