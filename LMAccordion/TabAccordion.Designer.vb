Partial Class TabAccordion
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

    Friend WithEvents lblSections As System.Windows.Forms.Label
    Friend WithEvents lbSections As System.Windows.Forms.ListBox
    Friend WithEvents butAdd As System.Windows.Forms.Button
    Friend WithEvents butRemove As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblPage As System.Windows.Forms.Label
    Friend WithEvents txtPage As System.Windows.Forms.TextBox
    Friend WithEvents lblSize As System.Windows.Forms.Label
    Friend WithEvents nudSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblColor1 As System.Windows.Forms.Label
    Friend WithEvents lblColor2 As System.Windows.Forms.Label
    Friend WithEvents lblGradient As System.Windows.Forms.Label
    Friend WithEvents lblPassive As System.Windows.Forms.Label
    Friend WithEvents txtColor1 As System.Windows.Forms.TextBox
    Friend WithEvents txtColor2 As System.Windows.Forms.TextBox
    Friend WithEvents cboGradient1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblActive As System.Windows.Forms.Label
    Friend WithEvents txtColor3 As System.Windows.Forms.TextBox
    Friend WithEvents txtColor4 As System.Windows.Forms.TextBox
    Friend WithEvents cboGradient2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblHover As System.Windows.Forms.Label
    Friend WithEvents txtColor5 As System.Windows.Forms.TextBox
    Friend WithEvents txtColor6 As System.Windows.Forms.TextBox
    Friend WithEvents cboGradient3 As System.Windows.Forms.ComboBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblSections = New System.Windows.Forms.Label
        Me.lbSections = New System.Windows.Forms.ListBox
        Me.butAdd = New System.Windows.Forms.Button
        Me.butRemove = New System.Windows.Forms.Button
        Me.lblTitle = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.lblPage = New System.Windows.Forms.Label
        Me.txtPage = New System.Windows.Forms.TextBox
        Me.lblSize = New System.Windows.Forms.Label
        Me.nudSize = New System.Windows.Forms.NumericUpDown
        Me.lblColor1 = New System.Windows.Forms.Label
        Me.lblColor2 = New System.Windows.Forms.Label
        Me.lblGradient = New System.Windows.Forms.Label
        Me.lblPassive = New System.Windows.Forms.Label
        Me.txtColor1 = New System.Windows.Forms.TextBox
        Me.txtColor2 = New System.Windows.Forms.TextBox
        Me.cboGradient1 = New System.Windows.Forms.ComboBox
        Me.lblActive = New System.Windows.Forms.Label
        Me.txtColor3 = New System.Windows.Forms.TextBox
        Me.txtColor4 = New System.Windows.Forms.TextBox
        Me.cboGradient2 = New System.Windows.Forms.ComboBox
        Me.lblHover = New System.Windows.Forms.Label
        Me.txtColor5 = New System.Windows.Forms.TextBox
        Me.txtColor6 = New System.Windows.Forms.TextBox
        Me.cboGradient3 = New System.Windows.Forms.ComboBox
        CType(Me.nudSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.lblSections.AutoSize = True
        Me.lblSections.Location = New System.Drawing.Point(8, 8)
        Me.lblSections.Text = "Sections:"
        Me.lblSections.Name = "lblSections"
        Me.lbSections.Location = New System.Drawing.Point(8, 26)
        Me.lbSections.Size = New System.Drawing.Size(200, 82)
        Me.lbSections.Name = "lbSections"
        Me.butAdd.Location = New System.Drawing.Point(216, 26)
        Me.butAdd.Size = New System.Drawing.Size(75, 23)
        Me.butAdd.Text = "Add"
        Me.butAdd.Name = "butAdd"
        Me.butRemove.Location = New System.Drawing.Point(216, 55)
        Me.butRemove.Size = New System.Drawing.Size(75, 23)
        Me.butRemove.Text = "Remove"
        Me.butRemove.Name = "butRemove"
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Location = New System.Drawing.Point(8, 119)
        Me.lblTitle.Text = "Title:"
        Me.lblTitle.Name = "lblTitle"
        Me.txtTitle.Location = New System.Drawing.Point(70, 116)
        Me.txtTitle.Size = New System.Drawing.Size(221, 20)
        Me.txtTitle.Name = "txtTitle"
        Me.lblPage.AutoSize = True
        Me.lblPage.Location = New System.Drawing.Point(8, 145)
        Me.lblPage.Text = "Page:"
        Me.lblPage.Name = "lblPage"
        Me.txtPage.Location = New System.Drawing.Point(70, 142)
        Me.txtPage.Size = New System.Drawing.Size(221, 20)
        Me.txtPage.Name = "txtPage"
        Me.lblSize.AutoSize = True
        Me.lblSize.Location = New System.Drawing.Point(8, 171)
        Me.lblSize.Text = "Text size:"
        Me.lblSize.Name = "lblSize"
        Me.nudSize.Location = New System.Drawing.Point(70, 168)
        Me.nudSize.Minimum = New Decimal(1)
        Me.nudSize.Maximum = New Decimal(72)
        Me.nudSize.Size = New System.Drawing.Size(60, 20)
        Me.nudSize.Value = New Decimal(8)
        Me.nudSize.Name = "nudSize"
        Me.lblColor1.AutoSize = True
        Me.lblColor1.Location = New System.Drawing.Point(70, 196)
        Me.lblColor1.Text = "Colour 1"
        Me.lblColor1.Name = "lblColor1"
        Me.lblColor2.AutoSize = True
        Me.lblColor2.Location = New System.Drawing.Point(176, 196)
        Me.lblColor2.Text = "Colour 2"
        Me.lblColor2.Name = "lblColor2"
        Me.lblGradient.AutoSize = True
        Me.lblGradient.Location = New System.Drawing.Point(282, 196)
        Me.lblGradient.Text = "Gradient"
        Me.lblGradient.Name = "lblGradient"
        Me.lblPassive.AutoSize = True
        Me.lblPassive.Location = New System.Drawing.Point(8, 217)
        Me.lblPassive.Text = "Passive:"
        Me.lblPassive.Name = "lblPassive"
        Me.txtColor1.Location = New System.Drawing.Point(70, 214)
        Me.txtColor1.Size = New System.Drawing.Size(100, 20)
        Me.txtColor1.Tag = "1"
        Me.txtColor1.Name = "txtColor1"
        Me.txtColor2.Location = New System.Drawing.Point(176, 214)
        Me.txtColor2.Size = New System.Drawing.Size(100, 20)
        Me.txtColor2.Tag = "2"
        Me.txtColor2.Name = "txtColor2"
        Me.cboGradient1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGradient1.Items.AddRange(New Object() {"Solid", "Horizontal", "Vertical", "Diagonal down-right", "Diagonal up-right", "Circle"})
        Me.cboGradient1.Location = New System.Drawing.Point(282, 214)
        Me.cboGradient1.Size = New System.Drawing.Size(130, 21)
        Me.cboGradient1.Tag = "7"
        Me.cboGradient1.Name = "cboGradient1"
        Me.lblActive.AutoSize = True
        Me.lblActive.Location = New System.Drawing.Point(8, 243)
        Me.lblActive.Text = "Active:"
        Me.lblActive.Name = "lblActive"
        Me.txtColor3.Location = New System.Drawing.Point(70, 240)
        Me.txtColor3.Size = New System.Drawing.Size(100, 20)
        Me.txtColor3.Tag = "3"
        Me.txtColor3.Name = "txtColor3"
        Me.txtColor4.Location = New System.Drawing.Point(176, 240)
        Me.txtColor4.Size = New System.Drawing.Size(100, 20)
        Me.txtColor4.Tag = "4"
        Me.txtColor4.Name = "txtColor4"
        Me.cboGradient2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGradient2.Items.AddRange(New Object() {"Solid", "Horizontal", "Vertical", "Diagonal down-right", "Diagonal up-right", "Circle"})
        Me.cboGradient2.Location = New System.Drawing.Point(282, 240)
        Me.cboGradient2.Size = New System.Drawing.Size(130, 21)
        Me.cboGradient2.Tag = "8"
        Me.cboGradient2.Name = "cboGradient2"
        Me.lblHover.AutoSize = True
        Me.lblHover.Location = New System.Drawing.Point(8, 269)
        Me.lblHover.Text = "Hover:"
        Me.lblHover.Name = "lblHover"
        Me.txtColor5.Location = New System.Drawing.Point(70, 266)
        Me.txtColor5.Size = New System.Drawing.Size(100, 20)
        Me.txtColor5.Tag = "5"
        Me.txtColor5.Name = "txtColor5"
        Me.txtColor6.Location = New System.Drawing.Point(176, 266)
        Me.txtColor6.Size = New System.Drawing.Size(100, 20)
        Me.txtColor6.Tag = "6"
        Me.txtColor6.Name = "txtColor6"
        Me.cboGradient3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGradient3.Items.AddRange(New Object() {"Solid", "Horizontal", "Vertical", "Diagonal down-right", "Diagonal up-right", "Circle"})
        Me.cboGradient3.Location = New System.Drawing.Point(282, 266)
        Me.cboGradient3.Size = New System.Drawing.Size(130, 21)
        Me.cboGradient3.Tag = "9"
        Me.cboGradient3.Name = "cboGradient3"
        '
        'TabAccordion
        '
        Me.Controls.Add(Me.lblSections)
        Me.Controls.Add(Me.lbSections)
        Me.Controls.Add(Me.butAdd)
        Me.Controls.Add(Me.butRemove)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblPage)
        Me.Controls.Add(Me.txtPage)
        Me.Controls.Add(Me.lblSize)
        Me.Controls.Add(Me.nudSize)
        Me.Controls.Add(Me.lblColor1)
        Me.Controls.Add(Me.lblColor2)
        Me.Controls.Add(Me.lblGradient)
        Me.Controls.Add(Me.lblPassive)
        Me.Controls.Add(Me.txtColor1)
        Me.Controls.Add(Me.txtColor2)
        Me.Controls.Add(Me.cboGradient1)
        Me.Controls.Add(Me.lblActive)
        Me.Controls.Add(Me.txtColor3)
        Me.Controls.Add(Me.txtColor4)
        Me.Controls.Add(Me.cboGradient2)
        Me.Controls.Add(Me.lblHover)
        Me.Controls.Add(Me.txtColor5)
        Me.Controls.Add(Me.txtColor6)
        Me.Controls.Add(Me.cboGradient3)
        Me.Name = "TabAccordion"
        Me.Size = New System.Drawing.Size(420, 296)
        CType(Me.nudSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
