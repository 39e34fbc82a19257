<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SynchronisationLog
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SynchronisationLog))
        Me.AlphaGradientPanel1 = New Norrivo.Controls.Windows.Form.GradientPanel.AlphaGradientPanel
        Me.ColorWithAlpha1 = New Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
        Me.ColorWithAlpha2 = New Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.AlphaGradientPanel2 = New Norrivo.Controls.Windows.Form.GradientPanel.AlphaGradientPanel
        Me.ColorWithAlpha3 = New Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnOK = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.lnkLogFile = New System.Windows.Forms.LinkLabel
        Me.KryptonLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.logText = New System.Windows.Forms.TextBox
        Me.lnkDetails = New System.Windows.Forms.LinkLabel
        Me.TaskSynchronization = New Norrivo.Controls.Windows.Forms.Task
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.TaskFinalization = New Norrivo.Controls.Windows.Forms.Task
        Me.TaskDeprovisioning = New Norrivo.Controls.Windows.Forms.Task
        Me.TaskProvisioning = New Norrivo.Controls.Windows.Forms.Task
        Me.TaskPreparation = New Norrivo.Controls.Windows.Forms.Task
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnBreak = New System.Windows.Forms.ToolStripButton
        Me.ColorWithAlpha4 = New Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.KryptonManager1 = New ComponentFactory.Krypton.Toolkit.KryptonManager(Me.components)
        Me.AlphaGradientPanel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.AlphaGradientPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.TaskSynchronization, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TaskSynchronization.Panel.SuspendLayout()
        Me.TaskSynchronization.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.TaskFinalization, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TaskFinalization.SuspendLayout()
        CType(Me.TaskDeprovisioning, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TaskDeprovisioning.SuspendLayout()
        CType(Me.TaskProvisioning, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TaskProvisioning.SuspendLayout()
        CType(Me.TaskPreparation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TaskPreparation.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'AlphaGradientPanel1
        '
        Me.AlphaGradientPanel1.AutoSize = True
        Me.AlphaGradientPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AlphaGradientPanel1.BackColor = System.Drawing.Color.Transparent
        Me.AlphaGradientPanel1.Border = True
        Me.AlphaGradientPanel1.BorderColor = System.Drawing.SystemColors.ActiveBorder
        Me.AlphaGradientPanel1.Colors.Add(Me.ColorWithAlpha1)
        Me.AlphaGradientPanel1.Colors.Add(Me.ColorWithAlpha2)
        Me.AlphaGradientPanel1.ContentPadding = New System.Windows.Forms.Padding(0)
        Me.AlphaGradientPanel1.Controls.Add(Me.Panel3)
        Me.AlphaGradientPanel1.Controls.Add(Me.Panel2)
        Me.AlphaGradientPanel1.CornerRadius = 20
        Me.AlphaGradientPanel1.Corners = CType(0, Norrivo.Controls.Windows.Form.GradientPanel.Corner)
        Me.AlphaGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AlphaGradientPanel1.Gradient = True
        Me.AlphaGradientPanel1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.AlphaGradientPanel1.GradientOffset = 1.0!
        Me.AlphaGradientPanel1.GradientSize = New System.Drawing.Size(0, 0)
        Me.AlphaGradientPanel1.GradientWrapMode = System.Drawing.Drawing2D.WrapMode.Tile
        Me.AlphaGradientPanel1.Grayscale = False
        Me.AlphaGradientPanel1.Image = Nothing
        Me.AlphaGradientPanel1.ImageAlpha = 75
        Me.AlphaGradientPanel1.ImagePadding = New System.Windows.Forms.Padding(5)
        Me.AlphaGradientPanel1.ImagePosition = Norrivo.Controls.Windows.Form.GradientPanel.ImagePosition.Right
        Me.AlphaGradientPanel1.ImageSize = New System.Drawing.Size(48, 48)
        Me.AlphaGradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.AlphaGradientPanel1.Name = "AlphaGradientPanel1"
        Me.AlphaGradientPanel1.Rounded = True
        Me.AlphaGradientPanel1.Size = New System.Drawing.Size(790, 544)
        Me.AlphaGradientPanel1.TabIndex = 6
        '
        'ColorWithAlpha1
        '
        Me.ColorWithAlpha1.Alpha = 255
        Me.ColorWithAlpha1.Color = System.Drawing.Color.SteelBlue
        Me.ColorWithAlpha1.Parent = Me.AlphaGradientPanel1
        '
        'ColorWithAlpha2
        '
        Me.ColorWithAlpha2.Alpha = 255
        Me.ColorWithAlpha2.Color = System.Drawing.Color.SeaGreen
        Me.ColorWithAlpha2.Parent = Me.AlphaGradientPanel1
        '
        'Panel3
        '
        Me.Panel3.AutoSize = True
        Me.Panel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel3.Controls.Add(Me.AlphaGradientPanel2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 44)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(790, 500)
        Me.Panel3.TabIndex = 10
        '
        'AlphaGradientPanel2
        '
        Me.AlphaGradientPanel2.AutoSize = True
        Me.AlphaGradientPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AlphaGradientPanel2.BackColor = System.Drawing.Color.Transparent
        Me.AlphaGradientPanel2.Border = True
        Me.AlphaGradientPanel2.BorderColor = System.Drawing.SystemColors.ActiveBorder
        Me.AlphaGradientPanel2.Colors.Add(Me.ColorWithAlpha3)
        Me.AlphaGradientPanel2.ContentPadding = New System.Windows.Forms.Padding(0)
        Me.AlphaGradientPanel2.Controls.Add(Me.Panel1)
        Me.AlphaGradientPanel2.Controls.Add(Me.Panel5)
        Me.AlphaGradientPanel2.Controls.Add(Me.TaskSynchronization)
        Me.AlphaGradientPanel2.Controls.Add(Me.Label1)
        Me.AlphaGradientPanel2.CornerRadius = 20
        Me.AlphaGradientPanel2.Corners = CType(5, Norrivo.Controls.Windows.Form.GradientPanel.Corner)
        Me.AlphaGradientPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AlphaGradientPanel2.Gradient = False
        Me.AlphaGradientPanel2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.AlphaGradientPanel2.GradientOffset = 1.0!
        Me.AlphaGradientPanel2.GradientSize = New System.Drawing.Size(0, 0)
        Me.AlphaGradientPanel2.GradientWrapMode = System.Drawing.Drawing2D.WrapMode.Tile
        Me.AlphaGradientPanel2.Grayscale = False
        Me.AlphaGradientPanel2.Image = Nothing
        Me.AlphaGradientPanel2.ImageAlpha = 75
        Me.AlphaGradientPanel2.ImagePadding = New System.Windows.Forms.Padding(5)
        Me.AlphaGradientPanel2.ImagePosition = Norrivo.Controls.Windows.Form.GradientPanel.ImagePosition.Right
        Me.AlphaGradientPanel2.ImageSize = New System.Drawing.Size(48, 48)
        Me.AlphaGradientPanel2.Location = New System.Drawing.Point(0, 0)
        Me.AlphaGradientPanel2.MinimumSize = New System.Drawing.Size(400, 0)
        Me.AlphaGradientPanel2.Name = "AlphaGradientPanel2"
        Me.AlphaGradientPanel2.Padding = New System.Windows.Forms.Padding(9)
        Me.AlphaGradientPanel2.Rounded = True
        Me.AlphaGradientPanel2.Size = New System.Drawing.Size(790, 500)
        Me.AlphaGradientPanel2.TabIndex = 6
        '
        'ColorWithAlpha3
        '
        Me.ColorWithAlpha3.Alpha = 255
        Me.ColorWithAlpha3.Color = System.Drawing.Color.White
        Me.ColorWithAlpha3.Parent = Me.AlphaGradientPanel2
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Controls.Add(Me.lnkLogFile)
        Me.Panel1.Controls.Add(Me.KryptonLabel1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(9, 453)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(772, 42)
        Me.Panel1.TabIndex = 16
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(668, 8)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(98, 26)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Values.Text = "Close"
        '
        'lnkLogFile
        '
        Me.lnkLogFile.AutoEllipsis = True
        Me.lnkLogFile.Location = New System.Drawing.Point(69, 12)
        Me.lnkLogFile.Name = "lnkLogFile"
        Me.lnkLogFile.Size = New System.Drawing.Size(531, 18)
        Me.lnkLogFile.TabIndex = 15
        '
        'KryptonLabel1
        '
        Me.KryptonLabel1.Location = New System.Drawing.Point(5, 9)
        Me.KryptonLabel1.Name = "KryptonLabel1"
        Me.KryptonLabel1.Size = New System.Drawing.Size(53, 19)
        Me.KryptonLabel1.TabIndex = 14
        Me.KryptonLabel1.Values.Text = "Log File:"
        '
        'Panel5
        '
        Me.Panel5.AutoSize = True
        Me.Panel5.Controls.Add(Me.logText)
        Me.Panel5.Controls.Add(Me.lnkDetails)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(9, 375)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(772, 78)
        Me.Panel5.TabIndex = 9
        '
        'logText
        '
        Me.logText.Dock = System.Windows.Forms.DockStyle.Top
        Me.logText.Location = New System.Drawing.Point(0, 21)
        Me.logText.Multiline = True
        Me.logText.Name = "logText"
        Me.logText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.logText.Size = New System.Drawing.Size(772, 57)
        Me.logText.TabIndex = 12
        Me.logText.Visible = False
        '
        'lnkDetails
        '
        Me.lnkDetails.Dock = System.Windows.Forms.DockStyle.Top
        Me.lnkDetails.Location = New System.Drawing.Point(0, 0)
        Me.lnkDetails.Name = "lnkDetails"
        Me.lnkDetails.Size = New System.Drawing.Size(772, 21)
        Me.lnkDetails.TabIndex = 0
        Me.lnkDetails.TabStop = True
        Me.lnkDetails.Text = "Show detailed log entries on screen"
        '
        'TaskSynchronization
        '
        Me.TaskSynchronization.AutoCollapseVisible = True
        Me.TaskSynchronization.AutoSize = True
        Me.TaskSynchronization.Dock = System.Windows.Forms.DockStyle.Top
        Me.TaskSynchronization.ErrorText = "Finished with errors."
        Me.TaskSynchronization.HeaderVisibleSecondary = False
        Me.TaskSynchronization.Location = New System.Drawing.Point(9, 9)
        Me.TaskSynchronization.MarqueeAnimationSpeed = 25
        Me.TaskSynchronization.Minimum = 0
        Me.TaskSynchronization.MinimumSize = New System.Drawing.Size(700, 0)
        Me.TaskSynchronization.Name = "TaskSynchronization"
        '
        'TaskSynchronization.Panel
        '
        Me.TaskSynchronization.Panel.Controls.Add(Me.Panel4)
        Me.TaskSynchronization.Panel.Padding = New System.Windows.Forms.Padding(7)
        Me.TaskSynchronization.ProgressBarMaximum = 1000
        Me.TaskSynchronization.ProgressBarStep = 1
        Me.TaskSynchronization.ProgressBarStyle = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.TaskSynchronization.ProgressBarValue = 500
        Me.TaskSynchronization.ProgressBarVisible = True
        Me.TaskSynchronization.ProgressText = ""
        Me.TaskSynchronization.ProgressVisible = True
        Me.TaskSynchronization.Size = New System.Drawing.Size(772, 366)
        Me.TaskSynchronization.Status = Norrivo.Controls.Windows.Forms.Task.enumStatus.InProgress
        Me.TaskSynchronization.StatusExtraText = "-"
        Me.TaskSynchronization.StatusText = "Current Task:"
        Me.TaskSynchronization.StatusVisible = True
        Me.TaskSynchronization.StepExtraText = "-"
        Me.TaskSynchronization.StepText = "Source / Target:"
        Me.TaskSynchronization.StepVisible = True
        Me.TaskSynchronization.SuccessText = "Finished."
        Me.TaskSynchronization.TabIndex = 11
        Me.TaskSynchronization.TaskDescription = "1 of 1"
        Me.TaskSynchronization.TaskImage = Nothing
        Me.TaskSynchronization.TaskText = "Synchronization Task"
        Me.TaskSynchronization.TimeExtraText = ""
        Me.TaskSynchronization.TimeText = "Running Please Wait..."
        Me.TaskSynchronization.TimeVisible = True
        Me.TaskSynchronization.ValuesPrimary.Description = "1 of 1"
        Me.TaskSynchronization.ValuesPrimary.Heading = "Synchronization Task"
        Me.TaskSynchronization.ValuesPrimary.Image = Nothing
        '
        'Panel4
        '
        Me.Panel4.AutoSize = True
        Me.Panel4.Controls.Add(Me.TaskFinalization)
        Me.Panel4.Controls.Add(Me.TaskDeprovisioning)
        Me.Panel4.Controls.Add(Me.TaskProvisioning)
        Me.Panel4.Controls.Add(Me.TaskPreparation)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(7, 70)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(756, 258)
        Me.Panel4.TabIndex = 9
        '
        'TaskFinalization
        '
        Me.TaskFinalization.AutoCollapseVisible = False
        Me.TaskFinalization.AutoSize = True
        Me.TaskFinalization.Collapsed = True
        Me.TaskFinalization.Dock = System.Windows.Forms.DockStyle.Top
        Me.TaskFinalization.ErrorText = "Finished with errors."
        Me.TaskFinalization.HeaderStylePrimary = ComponentFactory.Krypton.Toolkit.HeaderStyle.Form
        Me.TaskFinalization.Location = New System.Drawing.Point(0, 223)
        Me.TaskFinalization.MarqueeAnimationSpeed = 100
        Me.TaskFinalization.Minimum = 0
        Me.TaskFinalization.MinimumSize = New System.Drawing.Size(200, 0)
        Me.TaskFinalization.Name = "TaskFinalization"
        '
        'TaskFinalization.Panel
        '
        Me.TaskFinalization.Panel.Padding = New System.Windows.Forms.Padding(7)
        Me.TaskFinalization.ProgressBarMaximum = 1000
        Me.TaskFinalization.ProgressBarStep = 1
        Me.TaskFinalization.ProgressBarStyle = System.Windows.Forms.ProgressBarStyle.Blocks
        Me.TaskFinalization.ProgressBarValue = 500
        Me.TaskFinalization.ProgressBarVisible = False
        Me.TaskFinalization.ProgressText = "Elapsed Time:"
        Me.TaskFinalization.ProgressVisible = False
        Me.TaskFinalization.Size = New System.Drawing.Size(756, 35)
        Me.TaskFinalization.Status = Norrivo.Controls.Windows.Forms.Task.enumStatus.None
        Me.TaskFinalization.StatusExtraText = "In Progress"
        Me.TaskFinalization.StatusText = "Status:"
        Me.TaskFinalization.StatusVisible = False
        Me.TaskFinalization.StepExtraText = "-"
        Me.TaskFinalization.StepText = "Step:"
        Me.TaskFinalization.StepVisible = False
        Me.TaskFinalization.SuccessText = "Finished."
        Me.TaskFinalization.TabIndex = 0
        Me.TaskFinalization.TaskDescription = ""
        Me.TaskFinalization.TaskImage = Global.My.Resources.Resources.last_32
        Me.TaskFinalization.TaskText = "Finalization"
        Me.TaskFinalization.TimeExtraText = "00:01:22"
        Me.TaskFinalization.TimeText = "Elapsed Time:"
        Me.TaskFinalization.TimeVisible = False
        Me.TaskFinalization.ValuesPrimary.Heading = "Finalization"
        Me.TaskFinalization.ValuesPrimary.Image = Global.My.Resources.Resources.last_32
        '
        'TaskDeprovisioning
        '
        Me.TaskDeprovisioning.AutoCollapseVisible = True
        Me.TaskDeprovisioning.AutoSize = True
        Me.TaskDeprovisioning.Dock = System.Windows.Forms.DockStyle.Top
        Me.TaskDeprovisioning.ErrorText = "Finished with errors."
        Me.TaskDeprovisioning.HeaderStylePrimary = ComponentFactory.Krypton.Toolkit.HeaderStyle.Form
        Me.TaskDeprovisioning.HeaderVisibleSecondary = False
        Me.TaskDeprovisioning.Location = New System.Drawing.Point(0, 129)
        Me.TaskDeprovisioning.MarqueeAnimationSpeed = 1000
        Me.TaskDeprovisioning.Minimum = 0
        Me.TaskDeprovisioning.MinimumSize = New System.Drawing.Size(200, 0)
        Me.TaskDeprovisioning.Name = "TaskDeprovisioning"
        '
        'TaskDeprovisioning.Panel
        '
        Me.TaskDeprovisioning.Panel.Padding = New System.Windows.Forms.Padding(7)
        Me.TaskDeprovisioning.ProgressBarMaximum = 1000
        Me.TaskDeprovisioning.ProgressBarStep = 1
        Me.TaskDeprovisioning.ProgressBarStyle = System.Windows.Forms.ProgressBarStyle.Blocks
        Me.TaskDeprovisioning.ProgressBarValue = 0
        Me.TaskDeprovisioning.ProgressBarVisible = False
        Me.TaskDeprovisioning.ProgressText = ""
        Me.TaskDeprovisioning.ProgressVisible = False
        Me.TaskDeprovisioning.Size = New System.Drawing.Size(756, 94)
        Me.TaskDeprovisioning.Status = Norrivo.Controls.Windows.Forms.Task.enumStatus.None
        Me.TaskDeprovisioning.StatusExtraText = "-"
        Me.TaskDeprovisioning.StatusText = "Current Object:"
        Me.TaskDeprovisioning.StatusVisible = True
        Me.TaskDeprovisioning.StepExtraText = "-"
        Me.TaskDeprovisioning.StepText = "Step:"
        Me.TaskDeprovisioning.StepVisible = False
        Me.TaskDeprovisioning.SuccessText = "Finished."
        Me.TaskDeprovisioning.TabIndex = 0
        Me.TaskDeprovisioning.TaskDescription = ""
        Me.TaskDeprovisioning.TaskImage = Global.My.Resources.Resources.split_cells_32
        Me.TaskDeprovisioning.TaskText = "Deprovisioning"
        Me.TaskDeprovisioning.TimeExtraText = "-"
        Me.TaskDeprovisioning.TimeText = "Elapsed Time:"
        Me.TaskDeprovisioning.TimeVisible = True
        Me.TaskDeprovisioning.ValuesPrimary.Heading = "Deprovisioning"
        Me.TaskDeprovisioning.ValuesPrimary.Image = Global.My.Resources.Resources.split_cells_32
        '
        'TaskProvisioning
        '
        Me.TaskProvisioning.AutoCollapseVisible = True
        Me.TaskProvisioning.AutoSize = True
        Me.TaskProvisioning.Dock = System.Windows.Forms.DockStyle.Top
        Me.TaskProvisioning.ErrorText = "Finished with errors."
        Me.TaskProvisioning.HeaderStylePrimary = ComponentFactory.Krypton.Toolkit.HeaderStyle.Form
        Me.TaskProvisioning.HeaderVisibleSecondary = False
        Me.TaskProvisioning.Location = New System.Drawing.Point(0, 35)
        Me.TaskProvisioning.MarqueeAnimationSpeed = 1000
        Me.TaskProvisioning.Minimum = 0
        Me.TaskProvisioning.MinimumSize = New System.Drawing.Size(200, 0)
        Me.TaskProvisioning.Name = "TaskProvisioning"
        '
        'TaskProvisioning.Panel
        '
        Me.TaskProvisioning.Panel.Padding = New System.Windows.Forms.Padding(7)
        Me.TaskProvisioning.ProgressBarMaximum = 1000
        Me.TaskProvisioning.ProgressBarStep = 1
        Me.TaskProvisioning.ProgressBarStyle = System.Windows.Forms.ProgressBarStyle.Blocks
        Me.TaskProvisioning.ProgressBarValue = 0
        Me.TaskProvisioning.ProgressBarVisible = False
        Me.TaskProvisioning.ProgressText = ""
        Me.TaskProvisioning.ProgressVisible = False
        Me.TaskProvisioning.Size = New System.Drawing.Size(756, 94)
        Me.TaskProvisioning.Status = Norrivo.Controls.Windows.Forms.Task.enumStatus.None
        Me.TaskProvisioning.StatusExtraText = "-"
        Me.TaskProvisioning.StatusText = "Current Object:"
        Me.TaskProvisioning.StatusVisible = True
        Me.TaskProvisioning.StepExtraText = "-"
        Me.TaskProvisioning.StepText = "Step:"
        Me.TaskProvisioning.StepVisible = False
        Me.TaskProvisioning.SuccessText = "Finished."
        Me.TaskProvisioning.TabIndex = 0
        Me.TaskProvisioning.TaskDescription = ""
        Me.TaskProvisioning.TaskImage = Global.My.Resources.Resources.merge_cells_32
        Me.TaskProvisioning.TaskText = "Provisioning"
        Me.TaskProvisioning.TimeExtraText = "-"
        Me.TaskProvisioning.TimeText = "Elapsed Time:"
        Me.TaskProvisioning.TimeVisible = True
        Me.TaskProvisioning.ValuesPrimary.Heading = "Provisioning"
        Me.TaskProvisioning.ValuesPrimary.Image = Global.My.Resources.Resources.merge_cells_32
        '
        'TaskPreparation
        '
        Me.TaskPreparation.AutoCollapseArrow = False
        Me.TaskPreparation.AutoCollapseVisible = False
        Me.TaskPreparation.AutoSize = True
        Me.TaskPreparation.Collapsed = True
        Me.TaskPreparation.Dock = System.Windows.Forms.DockStyle.Top
        Me.TaskPreparation.ErrorText = "Finished with errors."
        Me.TaskPreparation.HeaderStylePrimary = ComponentFactory.Krypton.Toolkit.HeaderStyle.Form
        Me.TaskPreparation.Location = New System.Drawing.Point(0, 0)
        Me.TaskPreparation.MarqueeAnimationSpeed = 100
        Me.TaskPreparation.Minimum = 0
        Me.TaskPreparation.MinimumSize = New System.Drawing.Size(200, 0)
        Me.TaskPreparation.Name = "TaskPreparation"
        '
        'TaskPreparation.Panel
        '
        Me.TaskPreparation.Panel.Padding = New System.Windows.Forms.Padding(7)
        Me.TaskPreparation.ProgressBarMaximum = 1000
        Me.TaskPreparation.ProgressBarStep = 1
        Me.TaskPreparation.ProgressBarStyle = System.Windows.Forms.ProgressBarStyle.Blocks
        Me.TaskPreparation.ProgressBarValue = 500
        Me.TaskPreparation.ProgressBarVisible = False
        Me.TaskPreparation.ProgressText = "Elapsed Time:"
        Me.TaskPreparation.ProgressVisible = False
        Me.TaskPreparation.Size = New System.Drawing.Size(756, 35)
        Me.TaskPreparation.Status = Norrivo.Controls.Windows.Forms.Task.enumStatus.None
        Me.TaskPreparation.StatusExtraText = "In Progress"
        Me.TaskPreparation.StatusText = "Status:"
        Me.TaskPreparation.StatusVisible = False
        Me.TaskPreparation.StepExtraText = "-"
        Me.TaskPreparation.StepText = "Step:"
        Me.TaskPreparation.StepVisible = False
        Me.TaskPreparation.SuccessText = "Finished."
        Me.TaskPreparation.TabIndex = 0
        Me.TaskPreparation.TaskDescription = ""
        Me.TaskPreparation.TaskImage = Global.My.Resources.Resources.play_32
        Me.TaskPreparation.TaskText = "Preparation"
        Me.TaskPreparation.TimeExtraText = "00:01:22"
        Me.TaskPreparation.TimeText = "Elapsed Time:"
        Me.TaskPreparation.TimeVisible = False
        Me.TaskPreparation.ValuesPrimary.Heading = "Preparation"
        Me.TaskPreparation.ValuesPrimary.Image = Global.My.Resources.Resources.play_32
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(29, 577)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Logfile:"
        Me.Label1.UseWaitCursor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ToolStrip1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(790, 44)
        Me.Panel2.TabIndex = 9
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnBreak})
        Me.ToolStrip1.Location = New System.Drawing.Point(12, 9)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(65, 25)
        Me.ToolStrip1.TabIndex = 8
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnBreak
        '
        Me.btnBreak.Image = Global.My.Resources.Resources.exitbutton
        Me.btnBreak.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBreak.Name = "btnBreak"
        Me.btnBreak.Size = New System.Drawing.Size(62, 22)
        Me.btnBreak.Text = "BREAK"
        '
        'ColorWithAlpha4
        '
        Me.ColorWithAlpha4.Alpha = 255
        Me.ColorWithAlpha4.Color = System.Drawing.Color.White
        Me.ColorWithAlpha4.Parent = Nothing
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'SynchronisationLog
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(790, 544)
        Me.Controls.Add(Me.AlphaGradientPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(730, 180)
        Me.Name = "SynchronisationLog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Synchronisation Log"
        Me.AlphaGradientPanel1.ResumeLayout(False)
        Me.AlphaGradientPanel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.AlphaGradientPanel2.ResumeLayout(False)
        Me.AlphaGradientPanel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.TaskSynchronization.Panel.ResumeLayout(False)
        Me.TaskSynchronization.Panel.PerformLayout()
        CType(Me.TaskSynchronization, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TaskSynchronization.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.TaskFinalization, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TaskFinalization.ResumeLayout(False)
        CType(Me.TaskDeprovisioning, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TaskDeprovisioning.ResumeLayout(False)
        CType(Me.TaskProvisioning, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TaskProvisioning.ResumeLayout(False)
        CType(Me.TaskPreparation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TaskPreparation.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AlphaGradientPanel1 As Norrivo.Controls.Windows.Form.GradientPanel.AlphaGradientPanel
    Friend WithEvents ColorWithAlpha1 As Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
    Friend WithEvents ColorWithAlpha2 As Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnBreak As System.Windows.Forms.ToolStripButton
    Friend WithEvents AlphaGradientPanel2 As Norrivo.Controls.Windows.Form.GradientPanel.AlphaGradientPanel
    Friend WithEvents ColorWithAlpha3 As Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ColorWithAlpha4 As Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TaskSynchronization As Norrivo.Controls.Windows.Forms.Task
    Friend WithEvents TaskFinalization As Norrivo.Controls.Windows.Forms.Task
    Friend WithEvents TaskDeprovisioning As Norrivo.Controls.Windows.Forms.Task
    Friend WithEvents TaskProvisioning As Norrivo.Controls.Windows.Forms.Task
    Friend WithEvents TaskPreparation As Norrivo.Controls.Windows.Forms.Task
    Friend WithEvents logText As System.Windows.Forms.TextBox
    Friend WithEvents lnkDetails As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkLogFile As System.Windows.Forms.LinkLabel
    Friend WithEvents KryptonLabel1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents btnOK As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonManager1 As ComponentFactory.Krypton.Toolkit.KryptonManager
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
End Class
