Imports RennoRio.LDAPSync
Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Ribbon
Imports SOLVERIXCommon.Forms
Partial Public Class LDAPSync
    Inherits KryptonForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LDAPSync))
        Me.imglstSynchronisation = New System.Windows.Forms.ImageList(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.SaveFileDialog2 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog
        Me.ColorWithAlpha3 = New Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
        Me.ColorWithAlpha5 = New Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
        Me.ColorWithAlpha7 = New Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
        Me.ColorWithAlpha8 = New Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
        Me.chkCreateProjectFolder = New System.Windows.Forms.CheckBox
        Me.lstvwRunHistory = New System.Windows.Forms.ListView
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.lstvwSynchronisations = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.mnuStripSyncList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MoveUpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MoveDownToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.RemoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtProjectDesc = New System.Windows.Forms.TextBox
        Me.txtProjectName = New System.Windows.Forms.TextBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.PropertyGrid1 = New System.Windows.Forms.PropertyGrid
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.txtXML = New System.Windows.Forms.TextBox
        Me.ColorWithAlpha4 = New Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
        Me.ColorWithAlpha6 = New Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
        Me.ColorWithAlpha2 = New Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
        Me.ColorWithAlpha1 = New Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
        Me.SharedRibbon1 = New ComponentFactory.Krypton.Ribbon.KryptonRibbon
        Me.btnFeedback = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny
        Me.btnInfo = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny
        Me.KryptonContextMenu1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenu
        Me.KryptonContextMenuItems3 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
        Me.btnAbout = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
        Me.KryptonContextMenuSeparator4 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator
        Me.btnHelp = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
        Me.btnSupport = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
        Me.mnuSave = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
        Me.KryptonContextMenuSeparator2 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator
        Me.mnuLoad = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
        Me.mnuSaveAs = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
        Me.KryptonContextMenuSeparator3 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator
        Me.mnuClose = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
        Me.mnuControlPanel = New ComponentFactory.Krypton.Ribbon.ButtonSpecAppMenu
        Me.KryptonRibbonTab1 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonTab
        Me.KryptonRibbonGroup1 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup
        Me.KryptonRibbonGroupTriple8 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
        Me.btnNew = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
        Me.KryptonRibbonGroupSeparator2 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupSeparator
        Me.KryptonRibbonGroupTriple4 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
        Me.btnLoad = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
        Me.btnSave = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
        Me.btnSaveAs = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
        Me.KryptonRibbonGroup6 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup
        Me.KryptonRibbonGroupTriple7 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
        Me.btnExport = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
        Me.btnImport = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
        Me.KryptonRibbonGroupTriple1 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
        Me.KryptonRibbonGroupButton1 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
        Me.mnuTemplates = New ComponentFactory.Krypton.Toolkit.KryptonContextMenu
        Me.mnuTemplateItems = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
        Me.btnAdd = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
        Me.KryptonContextMenuSeparator1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator
        Me.KryptonRibbonGroup2 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup
        Me.KryptonRibbonGroupTriple2 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
        Me.btnCreateReport = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
        Me.KryptonRibbonGroup5 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup
        Me.KryptonRibbonGroupLines3 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupLines
        Me.btnProperties = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
        Me.btnHistory = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
        Me.KryptonRibbonTab2 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonTab
        Me.KryptonRibbonGroup3 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup
        Me.KryptonRibbonGroupTriple3 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
        Me.btnTestSelected = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
        Me.btnRunSelected = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
        Me.KryptonRibbonGroupTriple6 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
        Me.btnTest = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
        Me.btnRun = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
        Me.KryptonRibbonGroup4 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup
        Me.KryptonRibbonGroupTriple5 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
        Me.mnuAdd = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
        Me.mnuRemove = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
        Me.KryptonRibbonGroupLines2 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupLines
        Me.btnUp = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
        Me.btnDown = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
        Me.KryptonRibbonTab3 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonTab
        Me.KryptonRibbonGroup8 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup
        Me.KryptonRibbonGroupTriple9 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
        Me.btnAutoRun = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
        Me.KryptonRibbonGroup7 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup
        Me.KryptonRibbonGroupTriple10 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
        Me.btnAddIns = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
        Me.mnuAddIns = New ComponentFactory.Krypton.Toolkit.KryptonContextMenu
        Me.mnuAddInItems = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
        Me.KryptonHeaderGroup1 = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
        Me.KryptonSplitContainer1 = New ComponentFactory.Krypton.Toolkit.KryptonSplitContainer
        Me.grpHistory = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
        Me.ButtonSpecHeaderGroup2 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
        Me.btnDeleteHistory = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.btnDelete = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.btnOpenLog = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.btnDetails = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.grpProperties = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
        Me.ButtonSpecHeaderGroup1 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
        Me.KryptonContextMenuItems1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
        Me.KryptonManager1 = New ComponentFactory.Krypton.Toolkit.KryptonManager(Me.components)
        Me.KryptonContextMenuItem1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
        Me.mnuStripSyncList.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.SharedRibbon1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonHeaderGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonHeaderGroup1.Panel.SuspendLayout()
        Me.KryptonHeaderGroup1.SuspendLayout()
        CType(Me.KryptonSplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonSplitContainer1.Panel1.SuspendLayout()
        Me.KryptonSplitContainer1.Panel2.SuspendLayout()
        Me.KryptonSplitContainer1.SuspendLayout()
        CType(Me.grpHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpHistory.Panel.SuspendLayout()
        Me.grpHistory.SuspendLayout()
        CType(Me.grpProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpProperties.Panel.SuspendLayout()
        Me.grpProperties.SuspendLayout()
        Me.SuspendLayout()
        '
        'imglstSynchronisation
        '
        Me.imglstSynchronisation.ImageStream = CType(resources.GetObject("imglstSynchronisation.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstSynchronisation.TransparentColor = System.Drawing.Color.Transparent
        Me.imglstSynchronisation.Images.SetKeyName(0, "SOLVERIXSync Orange.png")
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "*.adse"
        Me.OpenFileDialog1.Filter = "LDAPSync Encrypted Project File (*.adse)|*.adse|LDAPSync Project File (*.adsp)|*." & _
            "adsp|All Files (*.*)|*.*"
        Me.OpenFileDialog1.Title = "Please enter or select the Synchronisation Project File to load:"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "*.adse"
        Me.SaveFileDialog1.Filter = "LDAPSync Encrypted Project File (*.adse)|*.adse|LDAPSync Project File (*.adsp)|*." & _
            "adsp|All Files (*.*)|*.*"
        Me.SaveFileDialog1.Title = "Please enter or select the Synchronisation Project Filename:"
        '
        'SaveFileDialog2
        '
        Me.SaveFileDialog2.DefaultExt = "*.ads"
        Me.SaveFileDialog2.Filter = "LDAPSync Files (*.ads)|*.ads|All Files (*.*)|*.*"
        Me.SaveFileDialog2.Title = "Please enter or select the Synchronisation Settings File for export:"
        '
        'OpenFileDialog2
        '
        Me.OpenFileDialog2.DefaultExt = "*.ads"
        Me.OpenFileDialog2.Filter = "LDAPSync Files (*.ads)|*.ads|All Files (*.*)|*.*"
        Me.OpenFileDialog2.Title = "Please enter or select the Synchronisation Settings File to Import:"
        '
        'ColorWithAlpha3
        '
        Me.ColorWithAlpha3.Alpha = 255
        Me.ColorWithAlpha3.Color = System.Drawing.Color.SteelBlue
        Me.ColorWithAlpha3.Parent = Nothing
        '
        'ColorWithAlpha5
        '
        Me.ColorWithAlpha5.Alpha = 255
        Me.ColorWithAlpha5.Color = System.Drawing.Color.SeaGreen
        Me.ColorWithAlpha5.Parent = Nothing
        '
        'ColorWithAlpha7
        '
        Me.ColorWithAlpha7.Alpha = 255
        Me.ColorWithAlpha7.Color = System.Drawing.Color.White
        Me.ColorWithAlpha7.Parent = Nothing
        '
        'ColorWithAlpha8
        '
        Me.ColorWithAlpha8.Alpha = 255
        Me.ColorWithAlpha8.Color = System.Drawing.Color.White
        Me.ColorWithAlpha8.Parent = Nothing
        '
        'chkCreateProjectFolder
        '
        Me.chkCreateProjectFolder.AutoSize = True
        Me.chkCreateProjectFolder.BackColor = System.Drawing.Color.Transparent
        Me.chkCreateProjectFolder.Checked = True
        Me.chkCreateProjectFolder.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCreateProjectFolder.Location = New System.Drawing.Point(19, 51)
        Me.chkCreateProjectFolder.Name = "chkCreateProjectFolder"
        Me.chkCreateProjectFolder.Size = New System.Drawing.Size(175, 17)
        Me.chkCreateProjectFolder.TabIndex = 12
        Me.chkCreateProjectFolder.Text = "Create project folder for Logfiles"
        Me.chkCreateProjectFolder.UseVisualStyleBackColor = False
        '
        'lstvwRunHistory
        '
        Me.lstvwRunHistory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstvwRunHistory.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader13, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader12, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader11, Me.ColumnHeader10})
        Me.lstvwRunHistory.Location = New System.Drawing.Point(3, 3)
        Me.lstvwRunHistory.MinimumSize = New System.Drawing.Size(4, 150)
        Me.lstvwRunHistory.MultiSelect = False
        Me.lstvwRunHistory.Name = "lstvwRunHistory"
        Me.lstvwRunHistory.Size = New System.Drawing.Size(898, 150)
        Me.lstvwRunHistory.TabIndex = 10
        Me.lstvwRunHistory.UseCompatibleStateImageBehavior = False
        Me.lstvwRunHistory.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "ID"
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Start"
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "End"
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Status"
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Commit"
        Me.ColumnHeader12.Width = 50
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Created"
        Me.ColumnHeader6.Width = 55
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Changed"
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Deleted"
        Me.ColumnHeader8.Width = 55
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Errors"
        Me.ColumnHeader9.Width = 45
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Critical"
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "LogFile"
        Me.ColumnHeader10.Width = 200
        '
        'lstvwSynchronisations
        '
        Me.lstvwSynchronisations.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lstvwSynchronisations.ContextMenuStrip = Me.mnuStripSyncList
        Me.lstvwSynchronisations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstvwSynchronisations.FullRowSelect = True
        Me.lstvwSynchronisations.HideSelection = False
        Me.lstvwSynchronisations.Location = New System.Drawing.Point(0, 0)
        Me.lstvwSynchronisations.Name = "lstvwSynchronisations"
        Me.lstvwSynchronisations.Size = New System.Drawing.Size(477, 234)
        Me.lstvwSynchronisations.SmallImageList = Me.imglstSynchronisation
        Me.lstvwSynchronisations.TabIndex = 10
        Me.lstvwSynchronisations.UseCompatibleStateImageBehavior = False
        Me.lstvwSynchronisations.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 120
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Description"
        Me.ColumnHeader2.Width = 250
        '
        'mnuStripSyncList
        '
        Me.mnuStripSyncList.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.mnuStripSyncList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MoveUpToolStripMenuItem, Me.MoveDownToolStripMenuItem, Me.ToolStripMenuItem1, Me.RemoveToolStripMenuItem})
        Me.mnuStripSyncList.Name = "mnuStripSyncList"
        Me.mnuStripSyncList.Size = New System.Drawing.Size(139, 76)
        '
        'MoveUpToolStripMenuItem
        '
        Me.MoveUpToolStripMenuItem.Name = "MoveUpToolStripMenuItem"
        Me.MoveUpToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.MoveUpToolStripMenuItem.Text = "Move Up"
        '
        'MoveDownToolStripMenuItem
        '
        Me.MoveDownToolStripMenuItem.Name = "MoveDownToolStripMenuItem"
        Me.MoveDownToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.MoveDownToolStripMenuItem.Text = "Move Down"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(135, 6)
        '
        'RemoveToolStripMenuItem
        '
        Me.RemoveToolStripMenuItem.Name = "RemoveToolStripMenuItem"
        Me.RemoveToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.RemoveToolStripMenuItem.Text = "Remove"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(18, 73)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 13)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Description"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(19, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(192, 13)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Project Name (also project folder name)"
        '
        'txtProjectDesc
        '
        Me.txtProjectDesc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjectDesc.Location = New System.Drawing.Point(18, 89)
        Me.txtProjectDesc.Multiline = True
        Me.txtProjectDesc.Name = "txtProjectDesc"
        Me.txtProjectDesc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProjectDesc.Size = New System.Drawing.Size(865, 51)
        Me.txtProjectDesc.TabIndex = 8
        '
        'txtProjectName
        '
        Me.txtProjectName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjectName.Location = New System.Drawing.Point(19, 25)
        Me.txtProjectName.Name = "txtProjectName"
        Me.txtProjectName.Size = New System.Drawing.Size(864, 20)
        Me.txtProjectName.TabIndex = 8
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.ImageList = Me.imglstSynchronisation
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(455, 234)
        Me.TabControl1.TabIndex = 7
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.PropertyGrid1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(447, 207)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Synchronization Settings"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'PropertyGrid1
        '
        Me.PropertyGrid1.BackColor = System.Drawing.Color.AliceBlue
        Me.PropertyGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid1.Location = New System.Drawing.Point(3, 3)
        Me.PropertyGrid1.Name = "PropertyGrid1"
        Me.PropertyGrid1.Size = New System.Drawing.Size(441, 201)
        Me.PropertyGrid1.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.txtXML)
        Me.TabPage2.Location = New System.Drawing.Point(4, 23)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(447, 207)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "XML"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'txtXML
        '
        Me.txtXML.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtXML.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtXML.Location = New System.Drawing.Point(3, 31)
        Me.txtXML.Multiline = True
        Me.txtXML.Name = "txtXML"
        Me.txtXML.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtXML.Size = New System.Drawing.Size(424, 173)
        Me.txtXML.TabIndex = 4
        '
        'ColorWithAlpha4
        '
        Me.ColorWithAlpha4.Alpha = 20
        Me.ColorWithAlpha4.Color = System.Drawing.Color.Transparent
        Me.ColorWithAlpha4.Parent = Nothing
        '
        'ColorWithAlpha6
        '
        Me.ColorWithAlpha6.Alpha = 255
        Me.ColorWithAlpha6.Color = System.Drawing.SystemColors.Window
        Me.ColorWithAlpha6.Parent = Nothing
        '
        'ColorWithAlpha2
        '
        Me.ColorWithAlpha2.Alpha = 255
        Me.ColorWithAlpha2.Color = System.Drawing.Color.Transparent
        Me.ColorWithAlpha2.Parent = Nothing
        '
        'ColorWithAlpha1
        '
        Me.ColorWithAlpha1.Alpha = 20
        Me.ColorWithAlpha1.Color = System.Drawing.Color.Transparent
        Me.ColorWithAlpha1.Parent = Nothing
        '
        'SharedRibbon1
        '
        Me.SharedRibbon1.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecAny() {Me.btnFeedback, Me.btnInfo})
        Me.SharedRibbon1.Font = New System.Drawing.Font("Segoe UI", 8.5!)
        Me.SharedRibbon1.Name = "SharedRibbon1"
        Me.SharedRibbon1.RibbonAppButton.AppButtonImage = Nothing
        Me.SharedRibbon1.RibbonAppButton.AppButtonMenuItems.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.mnuSave, Me.KryptonContextMenuSeparator2, Me.mnuLoad, Me.mnuSaveAs, Me.KryptonContextMenuSeparator3, Me.mnuClose})
        Me.SharedRibbon1.RibbonAppButton.AppButtonSpecs.AddRange(New ComponentFactory.Krypton.Ribbon.ButtonSpecAppMenu() {Me.mnuControlPanel})
        Me.SharedRibbon1.RibbonTabs.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonTab() {Me.KryptonRibbonTab1, Me.KryptonRibbonTab2, Me.KryptonRibbonTab3})
        Me.SharedRibbon1.SelectedContext = Nothing
        Me.SharedRibbon1.SelectedTab = Me.KryptonRibbonTab1
        Me.SharedRibbon1.Size = New System.Drawing.Size(939, 114)
        Me.SharedRibbon1.TabIndex = 9
        '
        'btnFeedback
        '
        Me.btnFeedback.Text = "Send Feedback"
        Me.btnFeedback.UniqueName = "67CBE8947B90408629902CF8F4D298CD"
        '
        'btnInfo
        '
        Me.btnInfo.Image = Global.My.Resources.Resources.help_16
        Me.btnInfo.KryptonContextMenu = Me.KryptonContextMenu1
        Me.btnInfo.ToolTipBody = "Program Information"
        Me.btnInfo.UniqueName = "0181C84714944A2903844C0B07E54A18"
        '
        'KryptonContextMenu1
        '
        Me.KryptonContextMenu1.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuItems3})
        '
        'KryptonContextMenuItems3
        '
        Me.KryptonContextMenuItems3.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.btnAbout, Me.KryptonContextMenuSeparator4, Me.btnHelp, Me.btnSupport})
        '
        'btnAbout
        '
        Me.btnAbout.Text = "About..."
        '
        'btnHelp
        '
        Me.btnHelp.Text = "Help"
        '
        'btnSupport
        '
        Me.btnSupport.Text = "Support Center"
        '
        'mnuSave
        '
        Me.mnuSave.Image = Global.My.Resources.Resources.diskette_48
        Me.mnuSave.Text = "Save"
        '
        'mnuLoad
        '
        Me.mnuLoad.Image = Global.My.Resources.Resources.files_48
        Me.mnuLoad.Text = "Load..."
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Image = Global.My.Resources.Resources.diskette_48
        Me.mnuSaveAs.Text = "Save As..."
        '
        'mnuClose
        '
        Me.mnuClose.Image = Global.My.Resources.Resources.close_b_32
        Me.mnuClose.Text = "Close"
        '
        'mnuControlPanel
        '
        Me.mnuControlPanel.Image = Global.My.Resources.Resources.misc
        Me.mnuControlPanel.Text = "Control Panel"
        Me.mnuControlPanel.UniqueName = "4667E32D794540A7728BCA40264ED118"
        '
        'KryptonRibbonTab1
        '
        Me.KryptonRibbonTab1.Groups.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup() {Me.KryptonRibbonGroup1, Me.KryptonRibbonGroup6, Me.KryptonRibbonGroup2, Me.KryptonRibbonGroup5})
        Me.KryptonRibbonTab1.Text = "Project"
        '
        'KryptonRibbonGroup1
        '
        Me.KryptonRibbonGroup1.DialogBoxLauncher = False
        Me.KryptonRibbonGroup1.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupTriple8, Me.KryptonRibbonGroupSeparator2, Me.KryptonRibbonGroupTriple4})
        Me.KryptonRibbonGroup1.TextLine1 = "Synchronization Project"
        '
        'KryptonRibbonGroupTriple8
        '
        Me.KryptonRibbonGroupTriple8.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.btnNew})
        '
        'btnNew
        '
        Me.btnNew.ImageLarge = Global.My.Resources.Resources.document
        Me.btnNew.TextLine1 = "New"
        Me.btnNew.TextLine2 = "sync project"
        '
        'KryptonRibbonGroupTriple4
        '
        Me.KryptonRibbonGroupTriple4.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.btnLoad, Me.btnSave, Me.btnSaveAs})
        '
        'btnLoad
        '
        Me.btnLoad.ImageLarge = Global.My.Resources.Resources.files_48
        Me.btnLoad.TextLine1 = "Load synchronization"
        Me.btnLoad.TextLine2 = "project..."
        '
        'btnSave
        '
        Me.btnSave.ImageLarge = Global.My.Resources.Resources.diskette_48
        Me.btnSave.TextLine1 = "Save synchronization"
        Me.btnSave.TextLine2 = "project"
        '
        'btnSaveAs
        '
        Me.btnSaveAs.ImageLarge = Global.My.Resources.Resources.diskette_48
        Me.btnSaveAs.TextLine1 = "Save synchronization"
        Me.btnSaveAs.TextLine2 = "project as..."
        '
        'KryptonRibbonGroup6
        '
        Me.KryptonRibbonGroup6.DialogBoxLauncher = False
        Me.KryptonRibbonGroup6.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupTriple7, Me.KryptonRibbonGroupTriple1})
        Me.KryptonRibbonGroup6.TextLine1 = "Synchronization Definition"
        '
        'KryptonRibbonGroupTriple7
        '
        Me.KryptonRibbonGroupTriple7.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.btnExport, Me.btnImport})
        '
        'btnExport
        '
        Me.btnExport.ImageLarge = Global.My.Resources.Resources.relation_save_48
        Me.btnExport.TextLine1 = "Export selected"
        Me.btnExport.TextLine2 = "sync definition"
        '
        'btnImport
        '
        Me.btnImport.ImageLarge = Global.My.Resources.Resources.relation_up_48
        Me.btnImport.TextLine1 = "Import"
        Me.btnImport.TextLine2 = "sync definition"
        '
        'KryptonRibbonGroupTriple1
        '
        Me.KryptonRibbonGroupTriple1.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KryptonRibbonGroupButton1})
        '
        'KryptonRibbonGroupButton1
        '
        Me.KryptonRibbonGroupButton1.ButtonType = ComponentFactory.Krypton.Ribbon.GroupButtonType.DropDown
        Me.KryptonRibbonGroupButton1.ImageLarge = Global.My.Resources.Resources.relation_add_48
        Me.KryptonRibbonGroupButton1.KryptonContextMenu = Me.mnuTemplates
        Me.KryptonRibbonGroupButton1.TextLine1 = "Add new"
        Me.KryptonRibbonGroupButton1.TextLine2 = "Definition"
        '
        'mnuTemplates
        '
        Me.mnuTemplates.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.mnuTemplateItems})
        '
        'mnuTemplateItems
        '
        Me.mnuTemplateItems.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.btnAdd, Me.KryptonContextMenuSeparator1})
        '
        'btnAdd
        '
        Me.btnAdd.Image = Global.My.Resources.Resources.ldapsync32
        Me.btnAdd.Text = "New default sync definition"
        '
        'KryptonRibbonGroup2
        '
        Me.KryptonRibbonGroup2.DialogBoxLauncher = False
        Me.KryptonRibbonGroup2.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupTriple2})
        Me.KryptonRibbonGroup2.TextLine1 = "Reporting"
        '
        'KryptonRibbonGroupTriple2
        '
        Me.KryptonRibbonGroupTriple2.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.btnCreateReport})
        '
        'btnCreateReport
        '
        Me.btnCreateReport.ImageLarge = Global.My.Resources.Resources.printer_zoom_48
        Me.btnCreateReport.TextLine1 = "Create Configuration"
        Me.btnCreateReport.TextLine2 = "report"
        '
        'KryptonRibbonGroup5
        '
        Me.KryptonRibbonGroup5.DialogBoxLauncher = False
        Me.KryptonRibbonGroup5.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupLines3})
        '
        'KryptonRibbonGroupLines3
        '
        Me.KryptonRibbonGroupLines3.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.btnProperties, Me.btnHistory})
        '
        'btnProperties
        '
        Me.btnProperties.ButtonType = ComponentFactory.Krypton.Ribbon.GroupButtonType.Check
        Me.btnProperties.ImageLarge = Global.My.Resources.Resources.misc
        Me.btnProperties.ImageSmall = Global.My.Resources.Resources.SOLVERIXPanelOnlyPropGrid_properties
        Me.btnProperties.TextLine1 = "Project Properties"
        '
        'btnHistory
        '
        Me.btnHistory.ButtonType = ComponentFactory.Krypton.Ribbon.GroupButtonType.Check
        Me.btnHistory.ImageSmall = Global.My.Resources.Resources.SOLVERIXPanelCounters_line_chart_16
        Me.btnHistory.TextLine1 = "Synchronization History"
        '
        'KryptonRibbonTab2
        '
        Me.KryptonRibbonTab2.Groups.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup() {Me.KryptonRibbonGroup3, Me.KryptonRibbonGroup4})
        Me.KryptonRibbonTab2.Text = "Synchronization"
        '
        'KryptonRibbonGroup3
        '
        Me.KryptonRibbonGroup3.DialogBoxLauncher = False
        Me.KryptonRibbonGroup3.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupTriple3, Me.KryptonRibbonGroupTriple6})
        Me.KryptonRibbonGroup3.TextLine1 = "Sync"
        '
        'KryptonRibbonGroupTriple3
        '
        Me.KryptonRibbonGroupTriple3.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.btnTestSelected, Me.btnRunSelected})
        '
        'btnTestSelected
        '
        Me.btnTestSelected.ImageLarge = Global.My.Resources.Resources.relation_ok_48
        Me.btnTestSelected.TextLine1 = "Test selected"
        Me.btnTestSelected.TextLine2 = "Synchronization"
        '
        'btnRunSelected
        '
        Me.btnRunSelected.ImageLarge = Global.My.Resources.Resources.relation_refresh_48
        Me.btnRunSelected.TextLine1 = "Run selected"
        Me.btnRunSelected.TextLine2 = "Synchronization"
        '
        'KryptonRibbonGroupTriple6
        '
        Me.KryptonRibbonGroupTriple6.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.btnTest, Me.btnRun})
        '
        'btnTest
        '
        Me.btnTest.ImageLarge = Global.My.Resources.Resources.entity_relation_ok_48
        Me.btnTest.TextLine1 = "Test all"
        Me.btnTest.TextLine2 = "Synchronizations"
        '
        'btnRun
        '
        Me.btnRun.ImageLarge = Global.My.Resources.Resources.entity_relation_refresh_48
        Me.btnRun.TextLine1 = "Run all"
        Me.btnRun.TextLine2 = "Synchronizations"
        '
        'KryptonRibbonGroup4
        '
        Me.KryptonRibbonGroup4.DialogBoxLauncher = False
        Me.KryptonRibbonGroup4.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupTriple5, Me.KryptonRibbonGroupLines2})
        Me.KryptonRibbonGroup4.TextLine1 = "Sync Definitions"
        '
        'KryptonRibbonGroupTriple5
        '
        Me.KryptonRibbonGroupTriple5.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.mnuAdd, Me.mnuRemove})
        '
        'mnuAdd
        '
        Me.mnuAdd.ButtonType = ComponentFactory.Krypton.Ribbon.GroupButtonType.DropDown
        Me.mnuAdd.ImageLarge = Global.My.Resources.Resources.relation_add_48
        Me.mnuAdd.KryptonContextMenu = Me.mnuTemplates
        Me.mnuAdd.TextLine1 = "Add new"
        Me.mnuAdd.TextLine2 = "Definition"
        '
        'mnuRemove
        '
        Me.mnuRemove.ImageLarge = Global.My.Resources.Resources.relation_delete_48
        Me.mnuRemove.TextLine1 = "Remove"
        Me.mnuRemove.TextLine2 = "selected"
        '
        'KryptonRibbonGroupLines2
        '
        Me.KryptonRibbonGroupLines2.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.btnUp, Me.btnDown})
        '
        'btnUp
        '
        Me.btnUp.ImageSmall = Global.My.Resources.Resources._1uparrow
        Me.btnUp.TextLine1 = "Move"
        Me.btnUp.TextLine2 = "up"
        '
        'btnDown
        '
        Me.btnDown.ImageSmall = Global.My.Resources.Resources._1downarrow
        Me.btnDown.TextLine1 = "Move"
        Me.btnDown.TextLine2 = "down"
        '
        'KryptonRibbonTab3
        '
        Me.KryptonRibbonTab3.Groups.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup() {Me.KryptonRibbonGroup8, Me.KryptonRibbonGroup7})
        Me.KryptonRibbonTab3.Text = "Extensions"
        '
        'KryptonRibbonGroup8
        '
        Me.KryptonRibbonGroup8.DialogBoxLauncher = False
        Me.KryptonRibbonGroup8.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupTriple9})
        Me.KryptonRibbonGroup8.TextLine1 = "Scheduling"
        '
        'KryptonRibbonGroupTriple9
        '
        Me.KryptonRibbonGroupTriple9.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.btnAutoRun})
        '
        'btnAutoRun
        '
        Me.btnAutoRun.ImageLarge = CType(resources.GetObject("btnAutoRun.ImageLarge"), System.Drawing.Image)
        Me.btnAutoRun.TextLine1 = "Show Autorun"
        Me.btnAutoRun.TextLine2 = "configuration options"
        '
        'KryptonRibbonGroup7
        '
        Me.KryptonRibbonGroup7.DialogBoxLauncher = False
        Me.KryptonRibbonGroup7.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupTriple10})
        Me.KryptonRibbonGroup7.TextLine1 = "Add Ins"
        '
        'KryptonRibbonGroupTriple10
        '
        Me.KryptonRibbonGroupTriple10.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.btnAddIns})
        '
        'btnAddIns
        '
        Me.btnAddIns.ButtonType = ComponentFactory.Krypton.Ribbon.GroupButtonType.DropDown
        Me.btnAddIns.ImageLarge = Global.My.Resources.Resources.osi_model_32
        Me.btnAddIns.ImageSmall = Global.My.Resources.Resources.SOLVERIXAppletGeneral_Config
        Me.btnAddIns.KryptonContextMenu = Me.mnuAddIns
        Me.btnAddIns.TextLine1 = "Installed"
        Me.btnAddIns.TextLine2 = "add-ins"
        '
        'mnuAddIns
        '
        Me.mnuAddIns.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.mnuAddInItems})
        '
        'KryptonHeaderGroup1
        '
        Me.KryptonHeaderGroup1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KryptonHeaderGroup1.HeaderVisibleSecondary = False
        Me.KryptonHeaderGroup1.Location = New System.Drawing.Point(0, 114)
        Me.KryptonHeaderGroup1.Name = "KryptonHeaderGroup1"
        '
        'KryptonHeaderGroup1.Panel
        '
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.KryptonSplitContainer1)
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.grpHistory)
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.grpProperties)
        Me.KryptonHeaderGroup1.Size = New System.Drawing.Size(939, 313)
        Me.KryptonHeaderGroup1.TabIndex = 10
        Me.KryptonHeaderGroup1.ValuesPrimary.Heading = "Synchronization Project"
        Me.KryptonHeaderGroup1.ValuesPrimary.Image = Global.My.Resources.Resources.ldapsync32
        '
        'KryptonSplitContainer1
        '
        Me.KryptonSplitContainer1.Cursor = System.Windows.Forms.Cursors.Default
        Me.KryptonSplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KryptonSplitContainer1.Location = New System.Drawing.Point(0, 21)
        Me.KryptonSplitContainer1.Name = "KryptonSplitContainer1"
        '
        'KryptonSplitContainer1.Panel1
        '
        Me.KryptonSplitContainer1.Panel1.Controls.Add(Me.lstvwSynchronisations)
        '
        'KryptonSplitContainer1.Panel2
        '
        Me.KryptonSplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.KryptonSplitContainer1.Size = New System.Drawing.Size(937, 234)
        Me.KryptonSplitContainer1.SplitterDistance = 477
        Me.KryptonSplitContainer1.TabIndex = 14
        '
        'grpHistory
        '
        Me.grpHistory.AutoSize = True
        Me.grpHistory.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup() {Me.ButtonSpecHeaderGroup2})
        Me.grpHistory.Collapsed = True
        Me.grpHistory.CollapseTarget = ComponentFactory.Krypton.Toolkit.HeaderGroupCollapsedTarget.CollapsedToSecondary
        Me.grpHistory.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grpHistory.GroupBackStyle = CType(56, ComponentFactory.Krypton.Toolkit.PaletteBackStyle)
        Me.grpHistory.HeaderVisiblePrimary = False
        Me.grpHistory.Location = New System.Drawing.Point(0, 255)
        Me.grpHistory.Name = "grpHistory"
        '
        'grpHistory.Panel
        '
        Me.grpHistory.Panel.Controls.Add(Me.btnDeleteHistory)
        Me.grpHistory.Panel.Controls.Add(Me.btnDelete)
        Me.grpHistory.Panel.Controls.Add(Me.btnOpenLog)
        Me.grpHistory.Panel.Controls.Add(Me.btnDetails)
        Me.grpHistory.Panel.Controls.Add(Me.lstvwRunHistory)
        Me.grpHistory.Size = New System.Drawing.Size(937, 21)
        Me.grpHistory.TabIndex = 15
        Me.grpHistory.ValuesSecondary.Heading = "Synchronization History"
        '
        'ButtonSpecHeaderGroup2
        '
        Me.ButtonSpecHeaderGroup2.HeaderLocation = ComponentFactory.Krypton.Toolkit.HeaderLocation.SecondaryHeader
        Me.ButtonSpecHeaderGroup2.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.ArrowUp
        Me.ButtonSpecHeaderGroup2.UniqueName = "E8EB9CD1CC69424AA48DA9733D07AD85"
        '
        'btnDeleteHistory
        '
        Me.btnDeleteHistory.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteHistory.Location = New System.Drawing.Point(735, 121)
        Me.btnDeleteHistory.Name = "btnDeleteHistory"
        Me.btnDeleteHistory.Size = New System.Drawing.Size(186, 25)
        Me.btnDeleteHistory.TabIndex = 11
        Me.btnDeleteHistory.Values.Text = "Delete all entries"
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Location = New System.Drawing.Point(735, 81)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(186, 25)
        Me.btnDelete.TabIndex = 11
        Me.btnDelete.Values.Text = "Delete Entry"
        '
        'btnOpenLog
        '
        Me.btnOpenLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenLog.Location = New System.Drawing.Point(735, 40)
        Me.btnOpenLog.Name = "btnOpenLog"
        Me.btnOpenLog.Size = New System.Drawing.Size(186, 25)
        Me.btnOpenLog.TabIndex = 11
        Me.btnOpenLog.Values.Text = "Open Logfile"
        '
        'btnDetails
        '
        Me.btnDetails.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDetails.Location = New System.Drawing.Point(735, 9)
        Me.btnDetails.Name = "btnDetails"
        Me.btnDetails.Size = New System.Drawing.Size(186, 25)
        Me.btnDetails.TabIndex = 11
        Me.btnDetails.Values.Text = "Show Details..."
        '
        'grpProperties
        '
        Me.grpProperties.AutoSize = True
        Me.grpProperties.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup() {Me.ButtonSpecHeaderGroup1})
        Me.grpProperties.Collapsed = True
        Me.grpProperties.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpProperties.GroupBackStyle = CType(56, ComponentFactory.Krypton.Toolkit.PaletteBackStyle)
        Me.grpProperties.HeaderStylePrimary = ComponentFactory.Krypton.Toolkit.HeaderStyle.Secondary
        Me.grpProperties.HeaderVisibleSecondary = False
        Me.grpProperties.Location = New System.Drawing.Point(0, 0)
        Me.grpProperties.Name = "grpProperties"
        '
        'grpProperties.Panel
        '
        Me.grpProperties.Panel.Controls.Add(Me.chkCreateProjectFolder)
        Me.grpProperties.Panel.Controls.Add(Me.Label7)
        Me.grpProperties.Panel.Controls.Add(Me.txtProjectName)
        Me.grpProperties.Panel.Controls.Add(Me.txtProjectDesc)
        Me.grpProperties.Panel.Controls.Add(Me.Label10)
        Me.grpProperties.Size = New System.Drawing.Size(937, 21)
        Me.grpProperties.TabIndex = 13
        Me.grpProperties.ValuesPrimary.Heading = "Properties"
        Me.grpProperties.ValuesPrimary.Image = Nothing
        '
        'ButtonSpecHeaderGroup1
        '
        Me.ButtonSpecHeaderGroup1.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.ArrowDown
        Me.ButtonSpecHeaderGroup1.UniqueName = "39FFC19C37044174EA8F9968D4634E75"
        '
        'KryptonContextMenuItem1
        '
        Me.KryptonContextMenuItem1.Text = "Menu Item"
        '
        'LDAPSync
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.ClientSize = New System.Drawing.Size(939, 427)
        Me.Controls.Add(Me.KryptonHeaderGroup1)
        Me.Controls.Add(Me.SharedRibbon1)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(650, 400)
        Me.Name = "LDAPSync"
        Me.Text = "LDAPSync"
        Me.TextExtra = ""
        Me.mnuStripSyncList.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.SharedRibbon1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonHeaderGroup1.Panel.ResumeLayout(False)
        Me.KryptonHeaderGroup1.Panel.PerformLayout()
        CType(Me.KryptonHeaderGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonHeaderGroup1.ResumeLayout(False)
        Me.KryptonSplitContainer1.Panel1.ResumeLayout(False)
        Me.KryptonSplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.KryptonSplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonSplitContainer1.ResumeLayout(False)
        Me.grpHistory.Panel.ResumeLayout(False)
        CType(Me.grpHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpHistory.ResumeLayout(False)
        Me.grpProperties.Panel.ResumeLayout(False)
        Me.grpProperties.Panel.PerformLayout()
        CType(Me.grpProperties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpProperties.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
