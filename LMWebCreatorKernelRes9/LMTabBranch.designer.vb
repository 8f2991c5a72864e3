Partial Class LMTabBranch
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cboTarget As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine3 As LMUtilRes9.LMShadowLine
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents panWindowName As System.Windows.Forms.Panel
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents lblUrl As System.Windows.Forms.Label
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine1 As LMUtilRes9.LMShadowLine
    Friend WithEvents butEmail As System.Windows.Forms.Button
    Friend WithEvents butURL As System.Windows.Forms.Button
    Friend WithEvents butDelLink As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtLink As LMUtilRes9.LMPathBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDelay As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblGadget As System.Windows.Forms.Label
    Friend WithEvents butGadget As System.Windows.Forms.Button
    Friend WithEvents lblAnchor As System.Windows.Forms.Label
    Friend WithEvents butAnchor As System.Windows.Forms.Button
    Friend WithEvents butFile As System.Windows.Forms.Button
    Friend WithEvents lblPage As System.Windows.Forms.Label
    Friend WithEvents butPage As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine2 As LMUtilRes9.LMShadowLine
    Friend WithEvents PanelNewBrowser As System.Windows.Forms.Panel
    Friend WithEvents txtWidth As System.Windows.Forms.TextBox
    Friend WithEvents txtHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkScrollbars As System.Windows.Forms.CheckBox
    Friend WithEvents chkMenuBar As System.Windows.Forms.CheckBox
    Friend WithEvents chkDimension As System.Windows.Forms.CheckBox
    Friend WithEvents chkResizable As System.Windows.Forms.CheckBox
    Friend WithEvents chkToolBar As System.Windows.Forms.CheckBox
    Friend WithEvents chkStatusBar As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtWindowName As System.Windows.Forms.TextBox
    Friend WithEvents PanWindow As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LMTabBranch))
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.Label43 = New System.Windows.Forms.Label
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.butFile = New System.Windows.Forms.Button
        Me.lblAnchor = New System.Windows.Forms.Label
        Me.butAnchor = New System.Windows.Forms.Button
        Me.lblGadget = New System.Windows.Forms.Label
        Me.butGadget = New System.Windows.Forms.Button
        Me.lblEmail = New System.Windows.Forms.Label
        Me.lblUrl = New System.Windows.Forms.Label
        Me.lblFile = New System.Windows.Forms.Label
        Me.lblPage = New System.Windows.Forms.Label
        Me.butEmail = New System.Windows.Forms.Button
        Me.butURL = New System.Windows.Forms.Button
        Me.butPage = New System.Windows.Forms.Button
        Me.butDelLink = New System.Windows.Forms.Button
        Me.LmShadowLine1 = New LMUtilRes9.LMShadowLine
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtLink = New LMUtilRes9.LMPathBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDelay = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.LmShadowLine2 = New LMUtilRes9.LMShadowLine
        Me.PanelNewBrowser = New System.Windows.Forms.Panel
        Me.chkDimension = New System.Windows.Forms.CheckBox
        Me.txtWidth = New System.Windows.Forms.TextBox
        Me.txtHeight = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.chkScrollbars = New System.Windows.Forms.CheckBox
        Me.chkMenuBar = New System.Windows.Forms.CheckBox
        Me.chkStatusBar = New System.Windows.Forms.CheckBox
        Me.chkToolBar = New System.Windows.Forms.CheckBox
        Me.chkResizable = New System.Windows.Forms.CheckBox
        Me.txtWindowName = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.PanWindow = New System.Windows.Forms.Panel
        Me.Label15 = New System.Windows.Forms.Label
        Me.cboTarget = New System.Windows.Forms.ComboBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.panWindowName = New System.Windows.Forms.Panel
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.LmShadowLine3 = New LMUtilRes9.LMShadowLine
        Me.Panel8.SuspendLayout()
        Me.PanelNewBrowser.SuspendLayout()
        Me.PanWindow.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.panWindowName.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Magenta
        Me.ImageUtilList.Images.SetKeyName(0, "")
        Me.ImageUtilList.Images.SetKeyName(1, "")
        Me.ImageUtilList.Images.SetKeyName(2, "")
        Me.ImageUtilList.Images.SetKeyName(3, "")
        Me.ImageUtilList.Images.SetKeyName(4, "")
        Me.ImageUtilList.Images.SetKeyName(5, "")
        Me.ImageUtilList.Images.SetKeyName(6, "")
        '
        'Label43
        '
        Me.Label43.AccessibleDescription = Nothing
        Me.Label43.AccessibleName = Nothing
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.Font = Nothing
        Me.Label43.Name = "Label43"
        Me.ToolTip1.SetToolTip(Me.Label43, resources.GetString("Label43.ToolTip"))
        '
        'Panel8
        '
        Me.Panel8.AccessibleDescription = Nothing
        Me.Panel8.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel8, "Panel8")
        Me.Panel8.BackgroundImage = Nothing
        Me.Panel8.Controls.Add(Me.butFile)
        Me.Panel8.Controls.Add(Me.lblAnchor)
        Me.Panel8.Controls.Add(Me.butAnchor)
        Me.Panel8.Controls.Add(Me.lblGadget)
        Me.Panel8.Controls.Add(Me.butGadget)
        Me.Panel8.Controls.Add(Me.lblEmail)
        Me.Panel8.Controls.Add(Me.lblUrl)
        Me.Panel8.Controls.Add(Me.lblFile)
        Me.Panel8.Controls.Add(Me.lblPage)
        Me.Panel8.Controls.Add(Me.butEmail)
        Me.Panel8.Controls.Add(Me.butURL)
        Me.Panel8.Controls.Add(Me.butPage)
        Me.Panel8.Font = Nothing
        Me.Panel8.Name = "Panel8"
        Me.ToolTip1.SetToolTip(Me.Panel8, resources.GetString("Panel8.ToolTip"))
        '
        'butFile
        '
        Me.butFile.AccessibleDescription = Nothing
        Me.butFile.AccessibleName = Nothing
        resources.ApplyResources(Me.butFile, "butFile")
        Me.butFile.BackgroundImage = Nothing
        Me.butFile.Font = Nothing
        Me.butFile.ImageList = Me.ImageUtilList
        Me.butFile.Name = "butFile"
        Me.ToolTip1.SetToolTip(Me.butFile, resources.GetString("butFile.ToolTip"))
        '
        'lblAnchor
        '
        Me.lblAnchor.AccessibleDescription = Nothing
        Me.lblAnchor.AccessibleName = Nothing
        resources.ApplyResources(Me.lblAnchor, "lblAnchor")
        Me.lblAnchor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblAnchor.Font = Nothing
        Me.lblAnchor.Name = "lblAnchor"
        Me.ToolTip1.SetToolTip(Me.lblAnchor, resources.GetString("lblAnchor.ToolTip"))
        '
        'butAnchor
        '
        Me.butAnchor.AccessibleDescription = Nothing
        Me.butAnchor.AccessibleName = Nothing
        resources.ApplyResources(Me.butAnchor, "butAnchor")
        Me.butAnchor.BackgroundImage = Nothing
        Me.butAnchor.Font = Nothing
        Me.butAnchor.ImageList = Me.ImageUtilList
        Me.butAnchor.Name = "butAnchor"
        Me.ToolTip1.SetToolTip(Me.butAnchor, resources.GetString("butAnchor.ToolTip"))
        '
        'lblGadget
        '
        Me.lblGadget.AccessibleDescription = Nothing
        Me.lblGadget.AccessibleName = Nothing
        resources.ApplyResources(Me.lblGadget, "lblGadget")
        Me.lblGadget.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblGadget.Font = Nothing
        Me.lblGadget.Name = "lblGadget"
        Me.ToolTip1.SetToolTip(Me.lblGadget, resources.GetString("lblGadget.ToolTip"))
        '
        'butGadget
        '
        Me.butGadget.AccessibleDescription = Nothing
        Me.butGadget.AccessibleName = Nothing
        resources.ApplyResources(Me.butGadget, "butGadget")
        Me.butGadget.BackgroundImage = Nothing
        Me.butGadget.Font = Nothing
        Me.butGadget.ImageList = Me.ImageUtilList
        Me.butGadget.Name = "butGadget"
        Me.ToolTip1.SetToolTip(Me.butGadget, resources.GetString("butGadget.ToolTip"))
        '
        'lblEmail
        '
        Me.lblEmail.AccessibleDescription = Nothing
        Me.lblEmail.AccessibleName = Nothing
        resources.ApplyResources(Me.lblEmail, "lblEmail")
        Me.lblEmail.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblEmail.Font = Nothing
        Me.lblEmail.Name = "lblEmail"
        Me.ToolTip1.SetToolTip(Me.lblEmail, resources.GetString("lblEmail.ToolTip"))
        '
        'lblUrl
        '
        Me.lblUrl.AccessibleDescription = Nothing
        Me.lblUrl.AccessibleName = Nothing
        resources.ApplyResources(Me.lblUrl, "lblUrl")
        Me.lblUrl.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblUrl.Font = Nothing
        Me.lblUrl.Name = "lblUrl"
        Me.ToolTip1.SetToolTip(Me.lblUrl, resources.GetString("lblUrl.ToolTip"))
        '
        'lblFile
        '
        Me.lblFile.AccessibleDescription = Nothing
        Me.lblFile.AccessibleName = Nothing
        resources.ApplyResources(Me.lblFile, "lblFile")
        Me.lblFile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblFile.Font = Nothing
        Me.lblFile.Name = "lblFile"
        Me.ToolTip1.SetToolTip(Me.lblFile, resources.GetString("lblFile.ToolTip"))
        '
        'lblPage
        '
        Me.lblPage.AccessibleDescription = Nothing
        Me.lblPage.AccessibleName = Nothing
        resources.ApplyResources(Me.lblPage, "lblPage")
        Me.lblPage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblPage.Font = Nothing
        Me.lblPage.Name = "lblPage"
        Me.ToolTip1.SetToolTip(Me.lblPage, resources.GetString("lblPage.ToolTip"))
        '
        'butEmail
        '
        Me.butEmail.AccessibleDescription = Nothing
        Me.butEmail.AccessibleName = Nothing
        resources.ApplyResources(Me.butEmail, "butEmail")
        Me.butEmail.BackgroundImage = Nothing
        Me.butEmail.Font = Nothing
        Me.butEmail.ImageList = Me.ImageUtilList
        Me.butEmail.Name = "butEmail"
        Me.ToolTip1.SetToolTip(Me.butEmail, resources.GetString("butEmail.ToolTip"))
        '
        'butURL
        '
        Me.butURL.AccessibleDescription = Nothing
        Me.butURL.AccessibleName = Nothing
        resources.ApplyResources(Me.butURL, "butURL")
        Me.butURL.BackgroundImage = Nothing
        Me.butURL.Font = Nothing
        Me.butURL.ImageList = Me.ImageUtilList
        Me.butURL.Name = "butURL"
        Me.ToolTip1.SetToolTip(Me.butURL, resources.GetString("butURL.ToolTip"))
        '
        'butPage
        '
        Me.butPage.AccessibleDescription = Nothing
        Me.butPage.AccessibleName = Nothing
        resources.ApplyResources(Me.butPage, "butPage")
        Me.butPage.BackgroundImage = Nothing
        Me.butPage.Font = Nothing
        Me.butPage.ImageList = Me.ImageUtilList
        Me.butPage.Name = "butPage"
        Me.ToolTip1.SetToolTip(Me.butPage, resources.GetString("butPage.ToolTip"))
        '
        'butDelLink
        '
        Me.butDelLink.AccessibleDescription = Nothing
        Me.butDelLink.AccessibleName = Nothing
        resources.ApplyResources(Me.butDelLink, "butDelLink")
        Me.butDelLink.BackgroundImage = Nothing
        Me.butDelLink.Font = Nothing
        Me.butDelLink.ImageList = Me.ImageUtilList
        Me.butDelLink.Name = "butDelLink"
        Me.ToolTip1.SetToolTip(Me.butDelLink, resources.GetString("butDelLink.ToolTip"))
        '
        'LmShadowLine1
        '
        Me.LmShadowLine1.AccessibleDescription = Nothing
        Me.LmShadowLine1.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine1, "LmShadowLine1")
        Me.LmShadowLine1.BackgroundImage = Nothing
        Me.LmShadowLine1.Font = Nothing
        Me.LmShadowLine1.Name = "LmShadowLine1"
        Me.ToolTip1.SetToolTip(Me.LmShadowLine1, resources.GetString("LmShadowLine1.ToolTip"))
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'txtLink
        '
        Me.txtLink.AccessibleDescription = Nothing
        Me.txtLink.AccessibleName = Nothing
        resources.ApplyResources(Me.txtLink, "txtLink")
        Me.txtLink.BackgroundImage = Nothing
        Me.txtLink.Font = Nothing
        Me.txtLink.Name = "txtLink"
        Me.ToolTip1.SetToolTip(Me.txtLink, resources.GetString("txtLink.ToolTip"))
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        Me.ToolTip1.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'txtDelay
        '
        Me.txtDelay.AccessibleDescription = Nothing
        Me.txtDelay.AccessibleName = Nothing
        resources.ApplyResources(Me.txtDelay, "txtDelay")
        Me.txtDelay.BackgroundImage = Nothing
        Me.txtDelay.Font = Nothing
        Me.txtDelay.Name = "txtDelay"
        Me.ToolTip1.SetToolTip(Me.txtDelay, resources.GetString("txtDelay.ToolTip"))
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.Label4.Name = "Label4"
        Me.ToolTip1.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'LmShadowLine2
        '
        Me.LmShadowLine2.AccessibleDescription = Nothing
        Me.LmShadowLine2.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine2, "LmShadowLine2")
        Me.LmShadowLine2.BackgroundImage = Nothing
        Me.LmShadowLine2.Font = Nothing
        Me.LmShadowLine2.Name = "LmShadowLine2"
        Me.ToolTip1.SetToolTip(Me.LmShadowLine2, resources.GetString("LmShadowLine2.ToolTip"))
        '
        'PanelNewBrowser
        '
        Me.PanelNewBrowser.AccessibleDescription = Nothing
        Me.PanelNewBrowser.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelNewBrowser, "PanelNewBrowser")
        Me.PanelNewBrowser.BackgroundImage = Nothing
        Me.PanelNewBrowser.Controls.Add(Me.chkDimension)
        Me.PanelNewBrowser.Controls.Add(Me.txtWidth)
        Me.PanelNewBrowser.Controls.Add(Me.txtHeight)
        Me.PanelNewBrowser.Controls.Add(Me.Label6)
        Me.PanelNewBrowser.Controls.Add(Me.Label7)
        Me.PanelNewBrowser.Controls.Add(Me.chkScrollbars)
        Me.PanelNewBrowser.Controls.Add(Me.chkMenuBar)
        Me.PanelNewBrowser.Controls.Add(Me.chkStatusBar)
        Me.PanelNewBrowser.Controls.Add(Me.chkToolBar)
        Me.PanelNewBrowser.Controls.Add(Me.chkResizable)
        Me.PanelNewBrowser.Font = Nothing
        Me.PanelNewBrowser.Name = "PanelNewBrowser"
        Me.ToolTip1.SetToolTip(Me.PanelNewBrowser, resources.GetString("PanelNewBrowser.ToolTip"))
        '
        'chkDimension
        '
        Me.chkDimension.AccessibleDescription = Nothing
        Me.chkDimension.AccessibleName = Nothing
        resources.ApplyResources(Me.chkDimension, "chkDimension")
        Me.chkDimension.BackgroundImage = Nothing
        Me.chkDimension.Font = Nothing
        Me.chkDimension.Name = "chkDimension"
        Me.ToolTip1.SetToolTip(Me.chkDimension, resources.GetString("chkDimension.ToolTip"))
        '
        'txtWidth
        '
        Me.txtWidth.AccessibleDescription = Nothing
        Me.txtWidth.AccessibleName = Nothing
        resources.ApplyResources(Me.txtWidth, "txtWidth")
        Me.txtWidth.BackgroundImage = Nothing
        Me.txtWidth.Font = Nothing
        Me.txtWidth.Name = "txtWidth"
        Me.ToolTip1.SetToolTip(Me.txtWidth, resources.GetString("txtWidth.ToolTip"))
        '
        'txtHeight
        '
        Me.txtHeight.AccessibleDescription = Nothing
        Me.txtHeight.AccessibleName = Nothing
        resources.ApplyResources(Me.txtHeight, "txtHeight")
        Me.txtHeight.BackgroundImage = Nothing
        Me.txtHeight.Font = Nothing
        Me.txtHeight.Name = "txtHeight"
        Me.ToolTip1.SetToolTip(Me.txtHeight, resources.GetString("txtHeight.ToolTip"))
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Font = Nothing
        Me.Label6.Name = "Label6"
        Me.ToolTip1.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Font = Nothing
        Me.Label7.Name = "Label7"
        Me.ToolTip1.SetToolTip(Me.Label7, resources.GetString("Label7.ToolTip"))
        '
        'chkScrollbars
        '
        Me.chkScrollbars.AccessibleDescription = Nothing
        Me.chkScrollbars.AccessibleName = Nothing
        resources.ApplyResources(Me.chkScrollbars, "chkScrollbars")
        Me.chkScrollbars.BackgroundImage = Nothing
        Me.chkScrollbars.Checked = True
        Me.chkScrollbars.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkScrollbars.Font = Nothing
        Me.chkScrollbars.Name = "chkScrollbars"
        Me.ToolTip1.SetToolTip(Me.chkScrollbars, resources.GetString("chkScrollbars.ToolTip"))
        '
        'chkMenuBar
        '
        Me.chkMenuBar.AccessibleDescription = Nothing
        Me.chkMenuBar.AccessibleName = Nothing
        resources.ApplyResources(Me.chkMenuBar, "chkMenuBar")
        Me.chkMenuBar.BackgroundImage = Nothing
        Me.chkMenuBar.Checked = True
        Me.chkMenuBar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMenuBar.Font = Nothing
        Me.chkMenuBar.Name = "chkMenuBar"
        Me.ToolTip1.SetToolTip(Me.chkMenuBar, resources.GetString("chkMenuBar.ToolTip"))
        '
        'chkStatusBar
        '
        Me.chkStatusBar.AccessibleDescription = Nothing
        Me.chkStatusBar.AccessibleName = Nothing
        resources.ApplyResources(Me.chkStatusBar, "chkStatusBar")
        Me.chkStatusBar.BackgroundImage = Nothing
        Me.chkStatusBar.Checked = True
        Me.chkStatusBar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStatusBar.Font = Nothing
        Me.chkStatusBar.Name = "chkStatusBar"
        Me.ToolTip1.SetToolTip(Me.chkStatusBar, resources.GetString("chkStatusBar.ToolTip"))
        '
        'chkToolBar
        '
        Me.chkToolBar.AccessibleDescription = Nothing
        Me.chkToolBar.AccessibleName = Nothing
        resources.ApplyResources(Me.chkToolBar, "chkToolBar")
        Me.chkToolBar.BackgroundImage = Nothing
        Me.chkToolBar.Checked = True
        Me.chkToolBar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkToolBar.Font = Nothing
        Me.chkToolBar.Name = "chkToolBar"
        Me.ToolTip1.SetToolTip(Me.chkToolBar, resources.GetString("chkToolBar.ToolTip"))
        '
        'chkResizable
        '
        Me.chkResizable.AccessibleDescription = Nothing
        Me.chkResizable.AccessibleName = Nothing
        resources.ApplyResources(Me.chkResizable, "chkResizable")
        Me.chkResizable.BackgroundImage = Nothing
        Me.chkResizable.Checked = True
        Me.chkResizable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkResizable.Font = Nothing
        Me.chkResizable.Name = "chkResizable"
        Me.ToolTip1.SetToolTip(Me.chkResizable, resources.GetString("chkResizable.ToolTip"))
        '
        'txtWindowName
        '
        Me.txtWindowName.AccessibleDescription = Nothing
        Me.txtWindowName.AccessibleName = Nothing
        resources.ApplyResources(Me.txtWindowName, "txtWindowName")
        Me.txtWindowName.BackgroundImage = Nothing
        Me.txtWindowName.Font = Nothing
        Me.txtWindowName.Name = "txtWindowName"
        Me.ToolTip1.SetToolTip(Me.txtWindowName, resources.GetString("txtWindowName.ToolTip"))
        '
        'Label8
        '
        Me.Label8.AccessibleDescription = Nothing
        Me.Label8.AccessibleName = Nothing
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Font = Nothing
        Me.Label8.Name = "Label8"
        Me.ToolTip1.SetToolTip(Me.Label8, resources.GetString("Label8.ToolTip"))
        '
        'PanWindow
        '
        Me.PanWindow.AccessibleDescription = Nothing
        Me.PanWindow.AccessibleName = Nothing
        resources.ApplyResources(Me.PanWindow, "PanWindow")
        Me.PanWindow.BackgroundImage = Nothing
        Me.PanWindow.Controls.Add(Me.Label1)
        Me.PanWindow.Controls.Add(Me.LmShadowLine2)
        Me.PanWindow.Controls.Add(Me.Label15)
        Me.PanWindow.Controls.Add(Me.cboTarget)
        Me.PanWindow.Controls.Add(Me.Panel1)
        Me.PanWindow.Font = Nothing
        Me.PanWindow.Name = "PanWindow"
        Me.ToolTip1.SetToolTip(Me.PanWindow, resources.GetString("PanWindow.ToolTip"))
        '
        'Label15
        '
        Me.Label15.AccessibleDescription = Nothing
        Me.Label15.AccessibleName = Nothing
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Font = Nothing
        Me.Label15.Name = "Label15"
        Me.ToolTip1.SetToolTip(Me.Label15, resources.GetString("Label15.ToolTip"))
        '
        'cboTarget
        '
        Me.cboTarget.AccessibleDescription = Nothing
        Me.cboTarget.AccessibleName = Nothing
        resources.ApplyResources(Me.cboTarget, "cboTarget")
        Me.cboTarget.BackgroundImage = Nothing
        Me.cboTarget.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTarget.Font = Nothing
        Me.cboTarget.FormattingEnabled = True
        Me.cboTarget.Items.AddRange(New Object() {resources.GetString("cboTarget.Items"), resources.GetString("cboTarget.Items1"), resources.GetString("cboTarget.Items2"), resources.GetString("cboTarget.Items3"), resources.GetString("cboTarget.Items4")})
        Me.cboTarget.Name = "cboTarget"
        Me.ToolTip1.SetToolTip(Me.cboTarget, resources.GetString("cboTarget.ToolTip"))
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Controls.Add(Me.PanelNewBrowser)
        Me.Panel1.Controls.Add(Me.panWindowName)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'panWindowName
        '
        Me.panWindowName.AccessibleDescription = Nothing
        Me.panWindowName.AccessibleName = Nothing
        resources.ApplyResources(Me.panWindowName, "panWindowName")
        Me.panWindowName.BackgroundImage = Nothing
        Me.panWindowName.Controls.Add(Me.txtWindowName)
        Me.panWindowName.Controls.Add(Me.Label8)
        Me.panWindowName.Font = Nothing
        Me.panWindowName.Name = "panWindowName"
        Me.ToolTip1.SetToolTip(Me.panWindowName, resources.GetString("panWindowName.ToolTip"))
        '
        'Label9
        '
        Me.Label9.AccessibleDescription = Nothing
        Me.Label9.AccessibleName = Nothing
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Font = Nothing
        Me.Label9.Name = "Label9"
        Me.ToolTip1.SetToolTip(Me.Label9, resources.GetString("Label9.ToolTip"))
        '
        'txtTitle
        '
        Me.txtTitle.AccessibleDescription = Nothing
        Me.txtTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.txtTitle, "txtTitle")
        Me.txtTitle.BackgroundImage = Nothing
        Me.txtTitle.Font = Nothing
        Me.txtTitle.Name = "txtTitle"
        Me.ToolTip1.SetToolTip(Me.txtTitle, resources.GetString("txtTitle.ToolTip"))
        '
        'Label16
        '
        Me.Label16.AccessibleDescription = Nothing
        Me.Label16.AccessibleName = Nothing
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Font = Nothing
        Me.Label16.Name = "Label16"
        Me.ToolTip1.SetToolTip(Me.Label16, resources.GetString("Label16.ToolTip"))
        '
        'LmShadowLine3
        '
        Me.LmShadowLine3.AccessibleDescription = Nothing
        Me.LmShadowLine3.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine3, "LmShadowLine3")
        Me.LmShadowLine3.BackgroundImage = Nothing
        Me.LmShadowLine3.Font = Nothing
        Me.LmShadowLine3.Name = "LmShadowLine3"
        Me.ToolTip1.SetToolTip(Me.LmShadowLine3, resources.GetString("LmShadowLine3.ToolTip"))
        '
        'LMTabBranch
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.LmShadowLine3)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.PanWindow)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtDelay)
        Me.Controls.Add(Me.txtLink)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label43)
        Me.Controls.Add(Me.butDelLink)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.LmShadowLine1)
        Me.Name = "LMTabBranch"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.PanelNewBrowser.ResumeLayout(False)
        Me.PanelNewBrowser.PerformLayout()
        Me.PanWindow.ResumeLayout(False)
        Me.PanWindow.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.panWindowName.ResumeLayout(False)
        Me.panWindowName.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
