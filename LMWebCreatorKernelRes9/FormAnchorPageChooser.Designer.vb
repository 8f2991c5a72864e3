Partial Class FormAnchorPageChooser
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tvAnchors As System.Windows.Forms.TreeView
    Friend WithEvents chkThisPage As System.Windows.Forms.CheckBox
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tvAnchors = New System.Windows.Forms.TreeView
        Me.chkThisPage = New System.Windows.Forms.CheckBox
        Me.butOK = New System.Windows.Forms.Button
        Me.butCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'tvAnchors
        '
        Me.tvAnchors.HideSelection = False
        Me.tvAnchors.Location = New System.Drawing.Point(8, 8)
        Me.tvAnchors.Name = "tvAnchors"
        Me.tvAnchors.Size = New System.Drawing.Size(264, 212)
        '
        'chkThisPage
        '
        Me.chkThisPage.Location = New System.Drawing.Point(8, 226)
        Me.chkThisPage.Name = "chkThisPage"
        Me.chkThisPage.Size = New System.Drawing.Size(264, 20)
        Me.chkThisPage.Text = "Anchor of the page being shown (no page)"
        '
        'butOK
        '
        Me.butOK.Location = New System.Drawing.Point(116, 252)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(75, 24)
        Me.butOK.Text = "OK"
        '
        'butCancel
        '
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Location = New System.Drawing.Point(197, 252)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(75, 24)
        Me.butCancel.Text = "Cancel"
        '
        'FormAnchorPageChooser
        '
        Me.AcceptButton = Me.butOK
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(280, 284)
        Me.Controls.Add(Me.tvAnchors)
        Me.Controls.Add(Me.chkThisPage)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.butCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormAnchorPageChooser"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Link to an anchor"
        Me.ResumeLayout(False)

    End Sub
End Class
