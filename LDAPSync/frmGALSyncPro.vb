' The fields, components and constructor of frmGALSyncPro, whose designer file declares none.
' A window of another version: nothing in this program opens it.
Partial Class frmGALSyncPro

    ''' <summary>
    ''' As in the other forms, Dispose releases this container only when it is not Nothing, together
    ''' with anything that was added to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ColorWithAlpha1 As Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
    Friend WithEvents ColorWithAlpha2 As Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
    ''' <summary>
    ''' A ListView shows a column only once its ColumnHeader is in the view's Columns collection, so
    ''' the two header fields alone place nothing.
    ''' </summary>
    Friend WithEvents lstSynchronizations As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' This is a standard ContextMenuStrip, separate from the Krypton context menus below, and the
    ''' ToolStrip fields that follow appear in it only once added to its Items. Go by the declared
    ''' type: ToolStripMenuItem1 is a separator.
    ''' </summary>
    Friend WithEvents mnuStripSyncList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuSyncListItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSyncListItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RemoveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSyncListDefault As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Images are picked from an ImageList by index or key, so reordering it shifts every image
    ''' chosen by index.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' ShowDialog blocks until the dialog closes, so FileName is meaningful only after it returns
    ''' OK.
    ''' </summary>
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' A Krypton ribbon nests tabs, then groups, then Triple, Lines or Separator containers, then
    ''' buttons; the order of these fields places nothing, since each item appears only where it is
    ''' added to its parent.
    ''' </summary>
    Friend WithEvents SharedRibbon1 As ComponentFactory.Krypton.Ribbon.KryptonRibbon
    ''' <summary>
    ''' ButtonSpecAny entries are buttons drawn inside a Krypton header or caption, not standalone
    ''' controls.
    ''' </summary>
    Friend WithEvents btnFeedback As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents btnInfo As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    ''' <summary>
    ''' A KryptonContextMenu holds its entries through a KryptonContextMenuItems collection, so the
    ''' items and separators below are separate fields from the menu that shows them.
    ''' </summary>
    Friend WithEvents KryptonContextMenu1 As ComponentFactory.Krypton.Toolkit.KryptonContextMenu
    Friend WithEvents KryptonContextMenuItems1 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents btnAbout As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KryptonContextMenuSeparator1 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator
    Friend WithEvents KryptonContextMenuItem1 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KryptonContextMenuItem2 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KryptonContextMenuSeparator2 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator
    Friend WithEvents KryptonContextMenuItem3 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents mnuAppCreateBackup As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KryptonContextMenuSeparator3 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator
    Friend WithEvents KryptonContextMenuItem4 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    ''' <summary>
    ''' ButtonSpecAppMenu puts a button in the ribbon's application menu area, not in a tab.
    ''' </summary>
    Friend WithEvents mnuControlPanel As ComponentFactory.Krypton.Ribbon.ButtonSpecAppMenu
    Friend WithEvents KryptonRibbonTab1 As ComponentFactory.Krypton.Ribbon.KryptonRibbonTab
    Friend WithEvents KryptonRibbonGroup1 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup
    Friend WithEvents KryptonRibbonGroupTriple1 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents KryptonRibbonGroupButton1 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonGroupSeparator1 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupSeparator
    Friend WithEvents KryptonRibbonGroupTriple2 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents KryptonRibbonGroupButton2 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonGroupButton3 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonGroup2 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup
    Friend WithEvents KryptonRibbonGroupTriple3 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents btnReportingOptions As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents btnCreateReport As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonTab2 As ComponentFactory.Krypton.Ribbon.KryptonRibbonTab
    Friend WithEvents KryptonRibbonGroup3 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup
    Friend WithEvents KryptonRibbonGroupTriple4 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents KryptonRibbonGroupButton4 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents btnRunSync As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonGroup4 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup
    Friend WithEvents KryptonRibbonGroupTriple5 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents mnuAdd As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonContextMenu2 As ComponentFactory.Krypton.Toolkit.KryptonContextMenu
    Friend WithEvents KryptonRibbonGroupButton5 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonGroupButton6 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonGroupLines1 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupLines
    Friend WithEvents KryptonRibbonGroupButton7 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonGroupLines2 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupLines
    Friend WithEvents KryptonRibbonGroupButton8 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents btnDown As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonContextMenuItems2 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    ''' <summary>
    ''' KryptonManager's GlobalPalette applies to every Krypton control in the process that uses the
    ''' global palette, so changing it here also changes other open Krypton windows.
    ''' </summary>
    Friend WithEvents KryptonManager1 As ComponentFactory.Krypton.Toolkit.KryptonManager
    Friend WithEvents KryptonHeaderGroup1 As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup

    ''' <summary>
    ''' InitializeComponent runs before New returns, so no caller sees the form before it has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed members are released only when disposing is True, never during finalization; the
        ' base Dispose runs either way.
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

End Class
