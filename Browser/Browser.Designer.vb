<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Browser
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Browser))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.lstConnections = New System.Windows.Forms.ToolStripComboBox
        Me.btnConnect = New System.Windows.Forms.ToolStripButton
        Me.StatusBar = New System.Windows.Forms.StatusStrip
        Me.progress = New System.Windows.Forms.ToolStripProgressBar
        Me.Status = New System.Windows.Forms.ToolStripStatusLabel
        Me.KryptonSplitContainer1 = New ComponentFactory.Krypton.Toolkit.KryptonSplitContainer
        Me.DrasaRio1 = New DrasaRio.DrasaRio
        Me.cmnTree = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PropertiesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.SysatroListView1 = New DrasaRio.SYSATROListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.cmnShowProp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ToolStrip1.SuspendLayout()
        Me.StatusBar.SuspendLayout()
        CType(Me.KryptonSplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonSplitContainer1.Panel1.SuspendLayout()
        Me.KryptonSplitContainer1.Panel2.SuspendLayout()
        Me.KryptonSplitContainer1.SuspendLayout()
        Me.cmnTree.SuspendLayout()
        Me.cmnShowProp.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lstConnections, Me.btnConnect})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(673, 25)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'lstConnections
        '
        Me.lstConnections.Name = "lstConnections"
        Me.lstConnections.Size = New System.Drawing.Size(300, 25)
        '
        'btnConnect
        '
        Me.btnConnect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnConnect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(56, 22)
        Me.btnConnect.Text = "Connect"
        '
        'StatusBar
        '
        Me.StatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.progress, Me.Status})
        Me.StatusBar.Location = New System.Drawing.Point(0, 242)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Size = New System.Drawing.Size(673, 22)
        Me.StatusBar.TabIndex = 31
        Me.StatusBar.Text = "StatusStrip1"
        '
        'progress
        '
        Me.progress.Name = "progress"
        Me.progress.Size = New System.Drawing.Size(100, 16)
        '
        'Status
        '
        Me.Status.Name = "Status"
        Me.Status.Size = New System.Drawing.Size(42, 17)
        Me.Status.Text = "Ready."
        '
        'KryptonSplitContainer1
        '
        Me.KryptonSplitContainer1.Cursor = System.Windows.Forms.Cursors.Default
        Me.KryptonSplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KryptonSplitContainer1.Location = New System.Drawing.Point(0, 25)
        Me.KryptonSplitContainer1.Name = "KryptonSplitContainer1"
        '
        'KryptonSplitContainer1.Panel1
        '
        Me.KryptonSplitContainer1.Panel1.Controls.Add(Me.DrasaRio1)
        '
        'KryptonSplitContainer1.Panel2
        '
        Me.KryptonSplitContainer1.Panel2.Controls.Add(Me.SysatroListView1)
        Me.KryptonSplitContainer1.Size = New System.Drawing.Size(673, 217)
        Me.KryptonSplitContainer1.SplitterDistance = 301
        Me.KryptonSplitContainer1.TabIndex = 32
        '
        'DrasaRio1
        '
        Me.DrasaRio1.ContextMenuStrip = Me.cmnTree
        Me.DrasaRio1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DrasaRio1.HideSelection = False
        Me.DrasaRio1.ImageIndex = 0
        Me.DrasaRio1.Location = New System.Drawing.Point(0, 0)
        Me.DrasaRio1.Name = "DrasaRio1"
        Me.DrasaRio1.RootDirectoryEntry = Nothing
        Me.DrasaRio1.SelectedImageIndex = 0
        Me.DrasaRio1.Size = New System.Drawing.Size(301, 217)
        Me.DrasaRio1.TabIndex = 0
        '
        'cmnTree
        '
        Me.cmnTree.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.cmnTree.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PropertiesToolStripMenuItem1})
        Me.cmnTree.Name = "cmnTree"
        Me.cmnTree.Size = New System.Drawing.Size(137, 26)
        '
        'PropertiesToolStripMenuItem1
        '
        Me.PropertiesToolStripMenuItem1.Name = "PropertiesToolStripMenuItem1"
        Me.PropertiesToolStripMenuItem1.Size = New System.Drawing.Size(136, 22)
        Me.PropertiesToolStripMenuItem1.Text = "Properties"
        '
        'SysatroListView1
        '
        Me.SysatroListView1.AllowColumnReorder = True
        Me.SysatroListView1.CacheResults = False
        Me.SysatroListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader6})
        Me.SysatroListView1.ContextMenuStrip = Me.cmnShowProp
        Me.SysatroListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SysatroListView1.Filter = Nothing
        Me.SysatroListView1.FullRowSelect = True
        Me.SysatroListView1.HideSelection = False
        Me.SysatroListView1.LabelWrap = False
        Me.SysatroListView1.Location = New System.Drawing.Point(0, 0)
        Me.SysatroListView1.Name = "SysatroListView1"
        Me.SysatroListView1.PageSize = 10
        Me.SysatroListView1.ReferralChasing = System.DirectoryServices.ReferralChasingOption.None
        Me.SysatroListView1.RootDirectoryEntry = Nothing
        Me.SysatroListView1.SearchScope = System.DirectoryServices.SearchScope.Base
        Me.SysatroListView1.Size = New System.Drawing.Size(367, 217)
        Me.SysatroListView1.SizeLimit = 0
        Me.SysatroListView1.TabIndex = 0
        Me.SysatroListView1.UseCompatibleStateImageBehavior = False
        Me.SysatroListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 120
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Class"
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Path"
        Me.ColumnHeader6.Width = 180
        '
        'cmnShowProp
        '
        Me.cmnShowProp.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.cmnShowProp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PropertiesToolStripMenuItem})
        Me.cmnShowProp.Name = "cmnShowProp"
        Me.cmnShowProp.Size = New System.Drawing.Size(140, 26)
        '
        'PropertiesToolStripMenuItem
        '
        Me.PropertiesToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.PropertiesToolStripMenuItem.Name = "PropertiesToolStripMenuItem"
        Me.PropertiesToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.PropertiesToolStripMenuItem.Text = "Properties"
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Name"
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Class"
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Path"
        '
        'Browser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(673, 264)
        Me.Controls.Add(Me.KryptonSplitContainer1)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "Browser"
        Me.ShowIcon = False
        Me.Text = "Tiny LDAP Browser"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusBar.ResumeLayout(False)
        Me.StatusBar.PerformLayout()
        Me.KryptonSplitContainer1.Panel1.ResumeLayout(False)
        Me.KryptonSplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.KryptonSplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonSplitContainer1.ResumeLayout(False)
        Me.cmnTree.ResumeLayout(False)
        Me.cmnShowProp.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents StatusBar As System.Windows.Forms.StatusStrip
    Friend WithEvents progress As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents Status As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents KryptonSplitContainer1 As ComponentFactory.Krypton.Toolkit.KryptonSplitContainer
    Friend WithEvents DrasaRio1 As DrasaRio.DrasaRio
    Friend WithEvents SysatroListView1 As DrasaRio.SYSATROListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmnShowProp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PropertiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnTree As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PropertiesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstConnections As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents btnConnect As System.Windows.Forms.ToolStripButton

End Class
