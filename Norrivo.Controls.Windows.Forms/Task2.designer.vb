<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Task2
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblStatus As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents Expand As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents lblTime As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents pBar As ProgressButton
    Friend WithEvents btnSuccess As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents btnError As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents PanelContainer As System.Windows.Forms.Panel
    Friend WithEvents pBar2 As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents TaskHeader As ComponentFactory.Krypton.Toolkit.KryptonHeader

    'NOTE: The following procedure is required by the component designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.TaskHeader = New ComponentFactory.Krypton.Toolkit.KryptonHeader()
        Me.pBar = New ProgressButton()
        Me.btnSuccess = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.btnError = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.Expand = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.pBar2 = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.lblStatus = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lblTime = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.PanelContainer = New System.Windows.Forms.Panel()
        CType(Me.TaskHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TaskHeader
        '
        Me.TaskHeader.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecAny() {Me.pBar, Me.pBar2, Me.btnSuccess, Me.btnError, Me.Expand})
        Me.TaskHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.TaskHeader.HeaderStyle = ComponentFactory.Krypton.Toolkit.HeaderStyle.Secondary
        Me.TaskHeader.Location = New System.Drawing.Point(0, 0)
        Me.TaskHeader.Name = "TaskHeader"
        Me.TaskHeader.Size = New System.Drawing.Size(238, 22)
        Me.TaskHeader.StateCommon.Border.DrawBorders = ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom
        Me.TaskHeader.TabIndex = 5
        Me.TaskHeader.Text = "TaskText"
        Me.TaskHeader.Values.Description = "Description"
        Me.TaskHeader.Values.Heading = "TaskText"
        Me.TaskHeader.Values.Image = Nothing
        '
        'pBar
        '
        Me.pBar.ExtraText = ""
        Me.pBar.Height = 16
        Me.pBar.Image = Nothing
        Me.pBar.MarqueeAnimationSpeed = 100
        Me.pBar.Maximum = 1000
        Me.pBar.Minimum = 0
        Me.pBar.ProgressBarStep = 1
        Me.pBar.ProgressBarStyle = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pBar.Text = "50%"
        Me.pBar.ToolTipImage = Nothing
        Me.pBar.UniqueName = "010D55CD5A4C45A5010D55CD5A4C42A5"
        Me.pBar.Value = 500
        Me.pBar.Visible = False
        Me.pBar.Width = 50
        '
        'btnSuccess
        '
        Me.btnSuccess.ExtraText = ""
        Me.btnSuccess.Image = My.Resources.Resources.Check
        Me.btnSuccess.Text = "Finished."
        Me.btnSuccess.ToolTipImage = Nothing
        Me.btnSuccess.UniqueName = "1B7BF3566A81474B1B7BF3566A81474B"
        Me.btnSuccess.Visible = False
        '
        'btnError
        '
        Me.btnError.ExtraText = ""
        Me.btnError.Image = My.Resources.Resources._Error
        Me.btnError.Text = "Finished with errors."
        Me.btnError.ToolTipImage = Nothing
        Me.btnError.UniqueName = "7DA49616AA234CA17DA49616AA234CA1"
        Me.btnError.Visible = False
        '
        'Expand
        '
        Me.Expand.ExtraText = ""
        Me.Expand.Image = Nothing
        Me.Expand.Text = ""
        Me.Expand.ToolTipImage = Nothing
        Me.Expand.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.ArrowUp
        Me.Expand.UniqueName = "1BF171B8C3CE4D111BF171B8C3CE4D11"
        Me.Expand.Visible = False
        '
        'pBar2
        '
        Me.pBar2.ExtraText = ""
        Me.pBar2.Image = My.Resources.Resources.syncerrors
        Me.pBar2.Text = "50%"
        Me.pBar2.ToolTipImage = Nothing
        Me.pBar2.UniqueName = "440E5F9EA4EA459D440E5F9EA4EA459D"
        Me.pBar2.Visible = False
        '
        'lblStatus
        '
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblStatus.Location = New System.Drawing.Point(0, 22)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(238, 21)
        Me.lblStatus.StateCommon.LongText.TextH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Near
        Me.lblStatus.StateCommon.ShortText.TextH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Near
        Me.lblStatus.TabIndex = 6
        Me.lblStatus.Text = "Status:"
        Me.lblStatus.Values.ExtraText = "In Progress"
        Me.lblStatus.Values.Image = Nothing
        Me.lblStatus.Values.Text = "Status:"
        '
        'lblTime
        '
        Me.lblTime.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTime.Location = New System.Drawing.Point(0, 43)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(238, 21)
        Me.lblTime.StateCommon.LongText.TextH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Near
        Me.lblTime.StateCommon.ShortText.TextH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Near
        Me.lblTime.TabIndex = 7
        Me.lblTime.Text = "Elapsed Time:"
        Me.lblTime.Values.ExtraText = "00:01:22"
        Me.lblTime.Values.Image = Nothing
        Me.lblTime.Values.Text = "Elapsed Time:"
        '
        'PanelContainer
        '
        Me.PanelContainer.AutoSize = True
        Me.PanelContainer.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelContainer.Location = New System.Drawing.Point(0, 64)
        Me.PanelContainer.Name = "PanelContainer"
        Me.PanelContainer.Size = New System.Drawing.Size(238, 0)
        Me.PanelContainer.TabIndex = 8
        '
        'Task
        '
        Me.Controls.Add(Me.PanelContainer)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.TaskHeader)
        Me.Name = "Task"
        Me.Size = New System.Drawing.Size(238, 99)
        CType(Me.TaskHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
