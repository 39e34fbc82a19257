Partial Class frmGALSyncPro
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGALSyncPro))
        Me.ColorWithAlpha1 = New Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha()
        Me.ColorWithAlpha2 = New Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha()
        Me.lstSynchronizations = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.mnuStripSyncList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSyncListItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSyncListItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RemoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSyncListDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SharedRibbon1 = New ComponentFactory.Krypton.Ribbon.KryptonRibbon()
        Me.btnFeedback = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.btnInfo = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.KryptonContextMenu1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenu()
        Me.KryptonContextMenuItems1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.btnAbout = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KryptonContextMenuSeparator1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator()
        Me.KryptonContextMenuItem1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KryptonContextMenuItem2 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KryptonContextMenuSeparator2 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator()
        Me.KryptonContextMenuItem3 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.mnuAppCreateBackup = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KryptonContextMenuSeparator3 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator()
        Me.KryptonContextMenuItem4 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.mnuControlPanel = New ComponentFactory.Krypton.Ribbon.ButtonSpecAppMenu()
        Me.KryptonRibbonTab1 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonTab()
        Me.KryptonRibbonGroup1 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup()
        Me.KryptonRibbonGroupTriple1 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KryptonRibbonGroupButton1 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupSeparator1 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupSeparator()
        Me.KryptonRibbonGroupTriple2 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KryptonRibbonGroupButton2 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupButton3 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroup2 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup()
        Me.KryptonRibbonGroupTriple3 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.btnReportingOptions = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.btnCreateReport = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonTab2 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonTab()
        Me.KryptonRibbonGroup3 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup()
        Me.KryptonRibbonGroupTriple4 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KryptonRibbonGroupButton4 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.btnRunSync = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroup4 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup()
        Me.KryptonRibbonGroupTriple5 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.mnuAdd = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonContextMenu2 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenu()
        Me.KryptonRibbonGroupButton5 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupButton6 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupLines1 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupLines()
        Me.KryptonRibbonGroupButton7 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupLines2 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupLines()
        Me.KryptonRibbonGroupButton8 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.btnDown = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonContextMenuItems2 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KryptonManager1 = New ComponentFactory.Krypton.Toolkit.KryptonManager(Me.components)
        Me.KryptonHeaderGroup1 = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.mnuStripSyncList.SuspendLayout()
        CType(Me.SharedRibbon1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonHeaderGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonHeaderGroup1.Panel.SuspendLayout()
        Me.KryptonHeaderGroup1.SuspendLayout()
        Me.SuspendLayout()
        Me.ColorWithAlpha1.Alpha = 255
        Me.ColorWithAlpha1.Color = System.Drawing.SystemColors.Control
        Me.ColorWithAlpha1.Parent = Nothing
        Me.ColorWithAlpha2.Alpha = 255
        Me.ColorWithAlpha2.Color = System.Drawing.SystemColors.ControlLight
        Me.ColorWithAlpha2.Parent = Nothing
        Me.lstSynchronizations.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSynchronizations.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lstSynchronizations.ContextMenuStrip = Me.mnuStripSyncList
        Me.lstSynchronizations.Font = New System.Drawing.Font("", 8.5!)
        Me.lstSynchronizations.FullRowSelect = True
        Me.lstSynchronizations.GridLines = True
        Me.lstSynchronizations.HideSelection = False
        Me.lstSynchronizations.LabelEdit = True
        Me.lstSynchronizations.Location = New System.Drawing.Point(11, 13)
        Me.lstSynchronizations.MultiSelect = False
        Me.lstSynchronizations.Name = ""
        Me.lstSynchronizations.Size = New System.Drawing.Size(752, 264)
        Me.lstSynchronizations.SmallImageList = Me.ImageList1
        Me.lstSynchronizations.TabIndex = 0
        Me.lstSynchronizations.UseCompatibleStateImageBehavior = False
        Me.lstSynchronizations.View = System.Windows.Forms.View.Details
        Me.ColumnHeader1.Text = ""
        Me.ColumnHeader1.Width = 160
        Me.ColumnHeader2.Text = ""
        Me.ColumnHeader2.Width = 350
        Me.mnuStripSyncList.Font = New System.Drawing.Font("", 9.0!)
        Me.mnuStripSyncList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSyncListItem1, Me.mnuSyncListItem2, Me.ToolStripMenuItem1, Me.RemoveToolStripMenuItem, Me.ToolStripSeparator1, Me.mnuSyncListDefault})
        Me.mnuStripSyncList.Name = ""
        Me.mnuStripSyncList.Size = New System.Drawing.Size(139, 104)
        Me.mnuSyncListItem1.Name = ""
        Me.mnuSyncListItem1.Size = New System.Drawing.Size(138, 22)
        Me.mnuSyncListItem1.Text = ""
        Me.mnuSyncListItem2.Name = ""
        Me.mnuSyncListItem2.Size = New System.Drawing.Size(138, 22)
        Me.mnuSyncListItem2.Text = ""
        Me.ToolStripMenuItem1.Name = ""
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(135, 6)
        Me.RemoveToolStripMenuItem.Name = ""
        Me.RemoveToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.RemoveToolStripMenuItem.Text = ""
        Me.ToolStripSeparator1.Name = ""
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(135, 6)
        Me.mnuSyncListDefault.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Bold)
        Me.mnuSyncListDefault.Name = ""
        Me.mnuSyncListDefault.Size = New System.Drawing.Size(138, 22)
        Me.mnuSyncListDefault.Text = ""
        Me.ImageList1.ImageStream = CType(resources.GetObject(""), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.SaveFileDialog1.DefaultExt = ""
        Me.SaveFileDialog1.Filter = ""
        Me.SaveFileDialog1.Title = ""
        Me.OpenFileDialog1.FileName = ""
        Me.OpenFileDialog1.Filter = ""
        Me.OpenFileDialog1.Title = ""
        Me.SharedRibbon1.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecAny() {Me.btnFeedback, Me.btnInfo})
        Me.SharedRibbon1.Font = New System.Drawing.Font("", 8.5!)
        Me.SharedRibbon1.Name = ""
        Me.SharedRibbon1.RibbonAppButton.AppButtonImage = Nothing
        Me.SharedRibbon1.RibbonAppButton.AppButtonMenuItems.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuItem2, Me.KryptonContextMenuSeparator2, Me.KryptonContextMenuItem3, Me.mnuAppCreateBackup, Me.KryptonContextMenuSeparator3, Me.KryptonContextMenuItem4})
        Me.SharedRibbon1.RibbonAppButton.AppButtonSpecs.AddRange(New ComponentFactory.Krypton.Ribbon.ButtonSpecAppMenu() {Me.mnuControlPanel})
        Me.SharedRibbon1.RibbonTabs.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonTab() {Me.KryptonRibbonTab1, Me.KryptonRibbonTab2})
        Me.SharedRibbon1.SelectedContext = Nothing
        Me.SharedRibbon1.SelectedTab = Me.KryptonRibbonTab1
        Me.SharedRibbon1.Size = New System.Drawing.Size(777, 114)
        Me.SharedRibbon1.TabIndex = 2
        Me.btnFeedback.Text = ""
        Me.btnFeedback.UniqueName = ""
        Me.btnInfo.Image = My.Resources.Image06
        Me.btnInfo.KryptonContextMenu = Me.KryptonContextMenu1
        Me.btnInfo.ToolTipBody = ""
        Me.btnInfo.UniqueName = ""
        Me.KryptonContextMenu1.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuItems1})
        Me.KryptonContextMenuItems1.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.btnAbout, Me.KryptonContextMenuSeparator1, Me.KryptonContextMenuItem1})
        Me.btnAbout.Text = ""
        Me.KryptonContextMenuItem1.Text = ""
        Me.KryptonContextMenuItem2.Image = My.Resources.Image01
        Me.KryptonContextMenuItem2.Text = ""
        Me.KryptonContextMenuItem3.Image = My.Resources.Image03
        Me.KryptonContextMenuItem3.Text = ""
        Me.mnuAppCreateBackup.Image = My.Resources.Image02
        Me.mnuAppCreateBackup.Text = ""
        Me.KryptonContextMenuItem4.Image = My.Resources.Image04
        Me.KryptonContextMenuItem4.Text = ""
        Me.mnuControlPanel.Image = My.Resources.Image05
        Me.mnuControlPanel.Text = ""
        Me.mnuControlPanel.UniqueName = ""
        Me.KryptonRibbonTab1.Groups.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup() {Me.KryptonRibbonGroup1, Me.KryptonRibbonGroup2})
        Me.KryptonRibbonTab1.Text = ""
        Me.KryptonRibbonGroup1.DialogBoxLauncher = False
        Me.KryptonRibbonGroup1.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupTriple1, Me.KryptonRibbonGroupSeparator1, Me.KryptonRibbonGroupTriple2})
        Me.KryptonRibbonGroup1.TextLine1 = ""
        Me.KryptonRibbonGroupTriple1.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KryptonRibbonGroupButton1})
        Me.KryptonRibbonGroupButton1.ImageLarge = My.Resources.Image01
        Me.KryptonRibbonGroupButton1.TextLine1 = ""
        Me.KryptonRibbonGroupButton1.TextLine2 = ""
        Me.KryptonRibbonGroupTriple2.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KryptonRibbonGroupButton2, Me.KryptonRibbonGroupButton3})
        Me.KryptonRibbonGroupButton2.ImageLarge = My.Resources.Image02
        Me.KryptonRibbonGroupButton2.TextLine1 = ""
        Me.KryptonRibbonGroupButton2.TextLine2 = ""
        Me.KryptonRibbonGroupButton3.ImageLarge = My.Resources.Image03
        Me.KryptonRibbonGroupButton3.TextLine1 = ""
        Me.KryptonRibbonGroupButton3.TextLine2 = ""
        Me.KryptonRibbonGroup2.DialogBoxLauncher = False
        Me.KryptonRibbonGroup2.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupTriple3})
        Me.KryptonRibbonGroup2.TextLine1 = ""
        Me.KryptonRibbonGroupTriple3.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.btnReportingOptions, Me.btnCreateReport})
        Me.btnReportingOptions.ImageLarge = My.Resources.Image07
        Me.btnReportingOptions.TextLine1 = ""
        Me.btnReportingOptions.TextLine2 = ""
        Me.btnCreateReport.ImageLarge = My.Resources.Image08
        Me.btnCreateReport.TextLine1 = ""
        Me.btnCreateReport.TextLine2 = ""
        Me.KryptonRibbonTab2.Groups.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup() {Me.KryptonRibbonGroup3, Me.KryptonRibbonGroup4})
        Me.KryptonRibbonTab2.Text = ""
        Me.KryptonRibbonGroup3.DialogBoxLauncher = False
        Me.KryptonRibbonGroup3.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupTriple4})
        Me.KryptonRibbonGroup3.TextLine1 = ""
        Me.KryptonRibbonGroupTriple4.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KryptonRibbonGroupButton4, Me.btnRunSync})
        Me.KryptonRibbonGroupButton4.ImageLarge = My.Resources.Image09
        Me.KryptonRibbonGroupButton4.TextLine1 = ""
        Me.KryptonRibbonGroupButton4.TextLine2 = ""
        Me.btnRunSync.ImageLarge = My.Resources.Image10
        Me.btnRunSync.TextLine1 = ""
        Me.btnRunSync.TextLine2 = ""
        Me.KryptonRibbonGroup4.DialogBoxLauncher = False
        Me.KryptonRibbonGroup4.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupTriple5, Me.KryptonRibbonGroupLines1, Me.KryptonRibbonGroupLines2})
        Me.KryptonRibbonGroup4.TextLine1 = ""
        Me.KryptonRibbonGroupTriple5.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.mnuAdd, Me.KryptonRibbonGroupButton5, Me.KryptonRibbonGroupButton6})
        Me.mnuAdd.ButtonType = ComponentFactory.Krypton.Ribbon.GroupButtonType.DropDown
        Me.mnuAdd.ImageLarge = My.Resources.Image11
        Me.mnuAdd.KryptonContextMenu = Me.KryptonContextMenu2
        Me.mnuAdd.TextLine1 = ""
        Me.mnuAdd.TextLine2 = ""
        Me.KryptonRibbonGroupButton5.ImageLarge = My.Resources.Image12
        Me.KryptonRibbonGroupButton5.ImageSmall = My.Resources.Image13
        Me.KryptonRibbonGroupButton5.TextLine1 = ""
        Me.KryptonRibbonGroupButton5.TextLine2 = ""
        Me.KryptonRibbonGroupButton6.ImageLarge = My.Resources.Image14
        Me.KryptonRibbonGroupButton6.ImageSmall = My.Resources.Image05
        Me.KryptonRibbonGroupButton6.TextLine1 = ""
        Me.KryptonRibbonGroupButton6.TextLine2 = ""
        Me.KryptonRibbonGroupLines1.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KryptonRibbonGroupButton7})
        Me.KryptonRibbonGroupButton7.ImageSmall = My.Resources.Image15
        Me.KryptonRibbonGroupButton7.TextLine1 = ""
        Me.KryptonRibbonGroupButton7.TextLine2 = ""
        Me.KryptonRibbonGroupLines2.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KryptonRibbonGroupButton8, Me.btnDown})
        Me.KryptonRibbonGroupButton8.ImageSmall = My.Resources.Image16
        Me.KryptonRibbonGroupButton8.TextLine1 = ""
        Me.KryptonRibbonGroupButton8.TextLine2 = ""
        Me.btnDown.ImageSmall = My.Resources.Image17
        Me.btnDown.TextLine1 = ""
        Me.btnDown.TextLine2 = ""
        Me.KryptonHeaderGroup1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KryptonHeaderGroup1.Location = New System.Drawing.Point(0, 114)
        Me.KryptonHeaderGroup1.Name = ""
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.lstSynchronizations)
        Me.KryptonHeaderGroup1.Size = New System.Drawing.Size(777, 348)
        Me.KryptonHeaderGroup1.TabIndex = 3
        Me.KryptonHeaderGroup1.ValuesPrimary.Heading = ""
        Me.KryptonHeaderGroup1.ValuesPrimary.Image = My.Resources.Image18
        Me.KryptonHeaderGroup1.ValuesSecondary.Heading = ""
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(777, 462)
        Me.Controls.Add(Me.KryptonHeaderGroup1)
        Me.Controls.Add(Me.SharedRibbon1)
        Me.Font = New System.Drawing.Font("", 8.5!)
        Me.Icon = CType(resources.GetObject(""), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(550, 500)
        Me.Name = "frmGALSyncPro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.mnuStripSyncList.ResumeLayout(False)
        CType(Me.SharedRibbon1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonHeaderGroup1.Panel.ResumeLayout(False)
        CType(Me.KryptonHeaderGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonHeaderGroup1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
