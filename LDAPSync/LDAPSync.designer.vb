<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LDAPSync
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ColorWithAlpha1 As Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
    Friend WithEvents ColorWithAlpha2 As Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
    Friend WithEvents ColorWithAlpha5 As Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
    Friend WithEvents ColorWithAlpha3 As Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
    Friend WithEvents ColorWithAlpha4 As Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ColorWithAlpha6 As Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
    Friend WithEvents imglstSynchronisation As System.Windows.Forms.ImageList
    Friend WithEvents SaveFileDialog2 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ColorWithAlpha7 As Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
    Friend WithEvents chkCreateProjectFolder As System.Windows.Forms.CheckBox
    Friend WithEvents lstvwRunHistory As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstvwSynchronisations As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtProjectDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtProjectName As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents PropertyGrid1 As System.Windows.Forms.PropertyGrid
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtXML As System.Windows.Forms.TextBox
    Friend WithEvents ColorWithAlpha8 As Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
    Friend WithEvents SharedRibbon1 As ComponentFactory.Krypton.Ribbon.KryptonRibbon
    Friend WithEvents btnFeedback As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents btnInfo As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents mnuSave As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KryptonContextMenuSeparator2 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator
    Friend WithEvents mnuLoad As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents mnuSaveAs As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KryptonContextMenuSeparator3 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator
    Friend WithEvents mnuClose As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents mnuControlPanel As ComponentFactory.Krypton.Ribbon.ButtonSpecAppMenu
    Friend WithEvents KryptonRibbonTab1 As ComponentFactory.Krypton.Ribbon.KryptonRibbonTab
    Friend WithEvents KryptonRibbonGroup1 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup
    Friend WithEvents KryptonRibbonGroupTriple4 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents btnSaveAs As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents btnLoad As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonGroup2 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup
    Friend WithEvents KryptonRibbonGroupTriple2 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents btnCreateReport As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonTab2 As ComponentFactory.Krypton.Ribbon.KryptonRibbonTab
    Friend WithEvents KryptonRibbonGroup3 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup
    Friend WithEvents KryptonRibbonGroupTriple3 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents btnTestSelected As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents btnRunSelected As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonGroup4 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup
    Friend WithEvents KryptonRibbonGroupTriple5 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents mnuAdd As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents mnuRemove As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonGroupLines2 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupLines
    Friend WithEvents btnUp As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents btnDown As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonGroupTriple6 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents btnTest As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents btnRun As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonGroup5 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup
    Friend WithEvents KryptonRibbonGroupLines3 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupLines
    Friend WithEvents btnProperties As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents btnHistory As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonHeaderGroup1 As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents grpHistory As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents ButtonSpecHeaderGroup2 As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
    Friend WithEvents KryptonSplitContainer1 As ComponentFactory.Krypton.Toolkit.KryptonSplitContainer
    Friend WithEvents grpProperties As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents ButtonSpecHeaderGroup1 As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
    Friend WithEvents btnDeleteHistory As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents btnDelete As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents btnOpenLog As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents btnDetails As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonRibbonGroup6 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup
    Friend WithEvents KryptonRibbonGroupTriple7 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents btnExport As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents btnImport As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents mnuTemplates As ComponentFactory.Krypton.Toolkit.KryptonContextMenu
    Friend WithEvents mnuTemplateItems As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents btnAdd As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KryptonContextMenuSeparator1 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator
    Friend WithEvents KryptonContextMenuItems1 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents KryptonRibbonGroupTriple8 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents btnNew As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonGroupSeparator2 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupSeparator
    Friend WithEvents KryptonContextMenu1 As ComponentFactory.Krypton.Toolkit.KryptonContextMenu
    Friend WithEvents KryptonContextMenuItems3 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents btnAbout As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KryptonContextMenuSeparator4 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator
    Friend WithEvents btnHelp As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents btnSupport As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KryptonRibbonTab3 As ComponentFactory.Krypton.Ribbon.KryptonRibbonTab
    Friend WithEvents KryptonRibbonGroup8 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup
    Friend WithEvents KryptonRibbonGroupTriple9 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents btnAutoRun As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonGroup7 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup
    Friend WithEvents KryptonRibbonGroupTriple10 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents btnAddIns As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents mnuAddIns As ComponentFactory.Krypton.Toolkit.KryptonContextMenu
    Friend WithEvents KryptonManager1 As ComponentFactory.Krypton.Toolkit.KryptonManager
    Friend WithEvents btnSave As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonGroupTriple1 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents KryptonRibbonGroupButton1 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents mnuStripSyncList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MoveUpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveDownToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RemoveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddInItems As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents KryptonContextMenuItem1 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
End Class
