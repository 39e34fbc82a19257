Partial Class DNSelectorForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DNSelectorForm))
        Me.Wizard1 = New WizardControl.Wizard
        Me.WizardPage1 = New WizardControl.WizardPage
        Me.txtPartition = New System.Windows.Forms.TextBox
        Me.txtServer = New System.Windows.Forms.TextBox
        Me.lstDirectoryTypes = New System.Windows.Forms.ComboBox
        Me.lstBindingOptions = New System.Windows.Forms.ComboBox
        Me.txtPWD = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtUser = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.WizardPage2 = New WizardControl.WizardPage
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.DrasaRio1 = New DrasaRio.DrasaRio
        Me.SysatroListView1 = New DrasaRio.SYSATROListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.WizardPage3 = New WizardControl.WizardPage
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtSummaryServer = New System.Windows.Forms.TextBox
        Me.txtSummaryUser = New System.Windows.Forms.TextBox
        Me.txtSummaryPWD = New System.Windows.Forms.TextBox
        Me.txtSummaryBindingOptions = New System.Windows.Forms.TextBox
        Me.txtSummaryPath = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.ColorWithAlpha1 = New Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
        Me.ColorWithAlpha2 = New Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
        Me.ColorWithAlpha3 = New Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
        Me.Wizard1.SuspendLayout()
        Me.WizardPage1.SuspendLayout()
        Me.WizardPage2.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.WizardPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Wizard1
        '
        Me.Wizard1.BackColor = System.Drawing.SystemColors.Window
        ' The Norrivo wizard has no banner image or welcome page: BannerImage, WelcomeImage and WelcomeText are left out.
        Me.Wizard1.Pages.Add(Me.WizardPage1)
        Me.Wizard1.Pages.Add(Me.WizardPage2)
        Me.Wizard1.Pages.Add(Me.WizardPage3)
        Me.Wizard1.Location = New System.Drawing.Point(0, 0)
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.Size = New System.Drawing.Size(497, 360)
        Me.Wizard1.TabIndex = 10
        Me.Wizard1.WizardFrameText = ""
        Me.Wizard1.WizardNavigatorVisible = False
        '
        'WizardPage1
        '
        Me.WizardPage1.BackColor = System.Drawing.Color.White
        Me.WizardPage1.Controls.Add(Me.txtPartition)
        Me.WizardPage1.Controls.Add(Me.txtServer)
        Me.WizardPage1.Controls.Add(Me.lstDirectoryTypes)
        Me.WizardPage1.Controls.Add(Me.lstBindingOptions)
        Me.WizardPage1.Controls.Add(Me.txtPWD)
        Me.WizardPage1.Controls.Add(Me.Label2)
        Me.WizardPage1.Controls.Add(Me.txtUser)
        Me.WizardPage1.Controls.Add(Me.Label11)
        Me.WizardPage1.Controls.Add(Me.Label3)
        Me.WizardPage1.Controls.Add(Me.Label4)
        Me.WizardPage1.Controls.Add(Me.Label10)
        Me.WizardPage1.Controls.Add(Me.Label1)
        Me.WizardPage1.SubHeaderCaption = Global.My.Resources.String1
        Me.WizardPage1.HeaderCaption = Global.My.Resources.String2
        Me.WizardPage1.ButtonNextEnabled = True
        Me.WizardPage1.Location = New System.Drawing.Point(21, 71)
        Me.WizardPage1.Name = "WizardPage1"
        Me.WizardPage1.Size = New System.Drawing.Size(456, 230)
        Me.WizardPage1.TabIndex = 0
        '
        'txtPartition
        '
        Me.txtPartition.Location = New System.Drawing.Point(247, 86)
        Me.txtPartition.Name = "txtPartition"
        Me.txtPartition.Size = New System.Drawing.Size(138, 20)
        Me.txtPartition.TabIndex = 2
        '
        'txtServer
        '
        Me.txtServer.Location = New System.Drawing.Point(247, 56)
        Me.txtServer.Name = "txtServer"
        Me.txtServer.Size = New System.Drawing.Size(138, 20)
        Me.txtServer.TabIndex = 1
        '
        'lstDirectoryTypes
        '
        Me.lstDirectoryTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstDirectoryTypes.FormattingEnabled = True
        Me.lstDirectoryTypes.Items.AddRange(New Object() {"", "", "", ""})
        Me.lstDirectoryTypes.Location = New System.Drawing.Point(247, 29)
        Me.lstDirectoryTypes.Name = "lstDirectoryTypes"
        Me.lstDirectoryTypes.Size = New System.Drawing.Size(136, 21)
        Me.lstDirectoryTypes.TabIndex = 5
        '
        'lstBindingOptions
        '
        Me.lstBindingOptions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstBindingOptions.FormattingEnabled = True
        Me.lstBindingOptions.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", ""})
        Me.lstBindingOptions.Location = New System.Drawing.Point(247, 177)
        Me.lstBindingOptions.Name = "lstBindingOptions"
        Me.lstBindingOptions.Size = New System.Drawing.Size(136, 21)
        Me.lstBindingOptions.TabIndex = 5
        '
        'txtPWD
        '
        Me.txtPWD.Location = New System.Drawing.Point(247, 149)
        Me.txtPWD.Name = "txtPWD"
        Me.txtPWD.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPWD.Size = New System.Drawing.Size(138, 20)
        Me.txtPWD.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(65, 116)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(158, 30)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = My.Resources.String8
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(247, 119)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(138, 20)
        Me.txtUser.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(65, 32)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(84, 15)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(65, 152)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 15)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = My.Resources.String7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(65, 180)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(94, 15)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = ""
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(65, 82)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(176, 30)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(65, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(176, 30)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = My.Resources.String9
        '
        'WizardPage2
        '
        Me.WizardPage2.BackColor = System.Drawing.Color.White
        Me.WizardPage2.Controls.Add(Me.LinkLabel1)
        Me.WizardPage2.Controls.Add(Me.SplitContainer1)
        Me.WizardPage2.SubHeaderCaption = Global.My.Resources.String10
        Me.WizardPage2.HeaderCaption = Global.My.Resources.String2
        Me.WizardPage2.ButtonNextEnabled = True
        Me.WizardPage2.ButtonPreviousEnabled = True
        Me.WizardPage2.Location = New System.Drawing.Point(21, 71)
        Me.WizardPage2.Name = "WizardPage2"
        Me.WizardPage2.Size = New System.Drawing.Size(456, 230)
        Me.WizardPage2.TabIndex = 1
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(311, 16)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(137, 15)
        Me.LinkLabel1.TabIndex = 3
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = My.Resources.String15
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(24, 38)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.DrasaRio1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SysatroListView1)
        Me.SplitContainer1.Panel2Collapsed = True
        Me.SplitContainer1.Size = New System.Drawing.Size(409, 189)
        Me.SplitContainer1.SplitterDistance = 127
        Me.SplitContainer1.TabIndex = 2
        '
        'DrasaRio1
        '
        Me.DrasaRio1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DrasaRio1.FullRowSelect = True
        Me.DrasaRio1.HideSelection = False
        Me.DrasaRio1.ImageIndex = 0
        Me.DrasaRio1.Location = New System.Drawing.Point(0, 0)
        Me.DrasaRio1.Name = "DrasaRio1"
        Me.DrasaRio1.RootDirectoryEntry = Nothing
        Me.DrasaRio1.SchemaFilter = CType(resources.GetObject("DrasaRio1.SchemaFilter"), System.Collections.Specialized.StringCollection)
        Me.DrasaRio1.SelectedImageIndex = 0
        Me.DrasaRio1.Size = New System.Drawing.Size(409, 189)
        Me.DrasaRio1.TabIndex = 1
        '
        'SysatroListView1
        '
        Me.SysatroListView1.CacheResults = False
        Me.SysatroListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.SysatroListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SysatroListView1.Filter = Nothing
        Me.SysatroListView1.Location = New System.Drawing.Point(0, 0)
        Me.SysatroListView1.MultiSelect = False
        Me.SysatroListView1.Name = "SysatroListView1"
        Me.SysatroListView1.PageSize = 0
        Me.SysatroListView1.ReferralChasing = System.DirectoryServices.ReferralChasingOption.None
        Me.SysatroListView1.RootDirectoryEntry = Nothing
        Me.SysatroListView1.SearchScope = System.DirectoryServices.SearchScope.Base
        Me.SysatroListView1.Size = New System.Drawing.Size(96, 100)
        Me.SysatroListView1.SizeLimit = 0
        Me.SysatroListView1.TabIndex = 0
        Me.SysatroListView1.UseCompatibleStateImageBehavior = False
        Me.SysatroListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = Global.My.Resources.String3
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = ""
        Me.ColumnHeader2.Width = 200
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = ""
        '
        'WizardPage3
        '
        Me.WizardPage3.Controls.Add(Me.Label9)
        Me.WizardPage3.Controls.Add(Me.Label8)
        Me.WizardPage3.Controls.Add(Me.txtSummaryServer)
        Me.WizardPage3.Controls.Add(Me.txtSummaryUser)
        Me.WizardPage3.Controls.Add(Me.txtSummaryPWD)
        Me.WizardPage3.Controls.Add(Me.txtSummaryBindingOptions)
        Me.WizardPage3.Controls.Add(Me.txtSummaryPath)
        Me.WizardPage3.Controls.Add(Me.Label7)
        Me.WizardPage3.Controls.Add(Me.Label6)
        Me.WizardPage3.Controls.Add(Me.Label5)
        Me.WizardPage3.ButtonPreviousEnabled = True
        Me.WizardPage3.ButtonFinishEnabled = True
        Me.WizardPage3.Location = New System.Drawing.Point(21, 71)
        Me.WizardPage3.Name = "WizardPage3"
        Me.WizardPage3.Size = New System.Drawing.Size(456, 230)
        Me.WizardPage3.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(38, 19)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(45, 15)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = My.Resources.String5
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(38, 58)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(68, 15)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = My.Resources.String6
        '
        'txtSummaryServer
        '
        Me.txtSummaryServer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSummaryServer.Enabled = False
        Me.txtSummaryServer.Location = New System.Drawing.Point(41, 35)
        Me.txtSummaryServer.Name = "txtSummaryServer"
        Me.txtSummaryServer.Size = New System.Drawing.Size(191, 20)
        Me.txtSummaryServer.TabIndex = 15
        '
        'txtSummaryUser
        '
        Me.txtSummaryUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSummaryUser.Enabled = False
        Me.txtSummaryUser.Location = New System.Drawing.Point(41, 74)
        Me.txtSummaryUser.Name = "txtSummaryUser"
        Me.txtSummaryUser.Size = New System.Drawing.Size(191, 20)
        Me.txtSummaryUser.TabIndex = 14
        '
        'txtSummaryPWD
        '
        Me.txtSummaryPWD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSummaryPWD.Enabled = False
        Me.txtSummaryPWD.Location = New System.Drawing.Point(41, 113)
        Me.txtSummaryPWD.Name = "txtSummaryPWD"
        Me.txtSummaryPWD.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSummaryPWD.Size = New System.Drawing.Size(191, 20)
        Me.txtSummaryPWD.TabIndex = 13
        '
        'txtSummaryBindingOptions
        '
        Me.txtSummaryBindingOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSummaryBindingOptions.Enabled = False
        Me.txtSummaryBindingOptions.Location = New System.Drawing.Point(41, 152)
        Me.txtSummaryBindingOptions.Name = "txtSummaryBindingOptions"
        Me.txtSummaryBindingOptions.Size = New System.Drawing.Size(191, 20)
        Me.txtSummaryBindingOptions.TabIndex = 16
        '
        'txtSummaryPath
        '
        Me.txtSummaryPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSummaryPath.Enabled = False
        Me.txtSummaryPath.Location = New System.Drawing.Point(41, 191)
        Me.txtSummaryPath.Name = "txtSummaryPath"
        Me.txtSummaryPath.Size = New System.Drawing.Size(377, 20)
        Me.txtSummaryPath.TabIndex = 17
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(38, 97)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 15)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = ""
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(38, 136)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(97, 15)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = ""
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(38, 175)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(166, 15)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = My.Resources.String14
        '
        'ColorWithAlpha1
        '
        Me.ColorWithAlpha1.Alpha = 255
        Me.ColorWithAlpha1.Color = System.Drawing.Color.White
        Me.ColorWithAlpha1.Parent = Nothing
        '
        'ColorWithAlpha2
        '
        Me.ColorWithAlpha2.Alpha = 255
        Me.ColorWithAlpha2.Color = System.Drawing.Color.Transparent
        Me.ColorWithAlpha2.Parent = Nothing
        '
        'ColorWithAlpha3
        '
        Me.ColorWithAlpha3.Alpha = 255
        Me.ColorWithAlpha3.Color = System.Drawing.Color.Black
        Me.ColorWithAlpha3.Parent = Nothing
        '
        'DNSelectorForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.ClientSize = New System.Drawing.Size(498, 359)
        Me.Controls.Add(Me.Wizard1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "DNSelectorForm"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = My.Resources.String17
        Me.TopMost = True
        Me.Wizard1.ResumeLayout(False)
        Me.WizardPage1.ResumeLayout(False)
        Me.WizardPage1.PerformLayout()
        Me.WizardPage2.ResumeLayout(False)
        Me.WizardPage2.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.WizardPage3.ResumeLayout(False)
        Me.WizardPage3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
