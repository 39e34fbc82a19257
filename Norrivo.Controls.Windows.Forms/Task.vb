''' <summary>
''' Shows a task's progress: the constructor creates a header holding result buttons and a collapse
''' arrow, plus a body with an elapsed-time label, a progress bar, a progress label, a status line
''' and a step line. Callers drive the display only through the properties and the two methods
''' below, which forward to these child controls and to the header's own Text and ValuesPrimary.
''' Most setters call Invalidate afterwards so the control repaints. The only state of its own is
''' the Status value, which decides which result button is visible, and a cached progress bar
''' visibility flag.
''' </summary>
Public Class Task

    Public Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        btnSuccess = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
        btnError = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
        ButtonSpecHeaderGroup1 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
        ButtonSpecHeaderGroup2 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
        KryptonGroup1 = New ComponentFactory.Krypton.Toolkit.KryptonGroup
        lblProgress = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        lblTime = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        pBar = New System.Windows.Forms.ProgressBar
        lblState = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        lblStep = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        ' BeginInit and SuspendLayout on this control, its Panel and the inner group defer
        ' initialization and layout until every property below is set. Each call is matched at the
        ' end of the constructor, and the two SuspendLayout calls on Me are balanced by two
        ' ResumeLayout calls.
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel.SuspendLayout()
        Me.SuspendLayout()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup1.Panel.SuspendLayout()
        Me.KryptonGroup1.SuspendLayout()
        Me.SuspendLayout()
        '
        'KryptonHeaderGroup1
        '
        Me.AutoSize = True
        ' The collapse arrow and the two result buttons join the header's button specs in this
        ' array order.
        Me.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup() {ButtonSpecHeaderGroup1, Me.btnSuccess, Me.btnError})
        Me.Location = New System.Drawing.Point(94, 33)
        ' A minimum height of 0 leaves the height unconstrained, so AutoSize governs the height
        ' while the width never drops below 200.
        Me.MinimumSize = New System.Drawing.Size(200, 0)
        Me.Name = "KryptonHeaderGroup1"
        '
        'btnSuccess
        '
        Me.btnSuccess.ExtraText = ""
        ' The result buttons take their images from the project resources; their Text is what
        ' ErrorText and SuccessText read and replace.
        Me.btnSuccess.Image = My.Resources.Resources.Check
        Me.btnSuccess.Text = "Finished."
        Me.btnSuccess.ToolTipImage = Nothing
        Me.btnSuccess.UniqueName = "1B7BF3566A81474B1B7BF3566A81474B"
        ' Both result buttons start hidden, which matches the default Status of None; only the
        ' Status setter changes this.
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
        'Panel
        '
        Me.Panel.Controls.Add(Me.lblStep)
        Me.Panel.Controls.Add(Me.lblState)
        Me.Panel.Controls.Add(Me.KryptonGroup1)
        Me.Panel.Padding = New System.Windows.Forms.Padding(7)
        '
        'ButtonSpecHeaderGroup1
        '
        Me.ButtonSpecHeaderGroup1.ExtraText = ""
        Me.ButtonSpecHeaderGroup1.Image = Nothing
        Me.ButtonSpecHeaderGroup1.Text = ""
        Me.ButtonSpecHeaderGroup1.ToolTipImage = Nothing
        ' This arrow button is the one AutoCollapseVisible shows or hides; it starts visible.
        Me.ButtonSpecHeaderGroup1.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.ArrowUp
        Me.ButtonSpecHeaderGroup1.UniqueName = "D5984D9C2BA340A8D5984D9C2BA340A8"
        '
        'ButtonSpecHeaderGroup2
        '
        Me.ButtonSpecHeaderGroup2.ExtraText = ""
        Me.ButtonSpecHeaderGroup2.Image = Nothing
        Me.ButtonSpecHeaderGroup2.Text = ""
        Me.ButtonSpecHeaderGroup2.ToolTipImage = Nothing
        Me.ButtonSpecHeaderGroup2.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.ArrowDown
        Me.ButtonSpecHeaderGroup2.UniqueName = "2B8602D029D645822B8602D029D64582"
        '
        'KryptonGroup1
        '
        Me.KryptonGroup1.Dock = System.Windows.Forms.DockStyle.Top
        Me.KryptonGroup1.GroupBorderStyle = ComponentFactory.Krypton.Toolkit.PaletteBorderStyle.GridBackgroundSheet
        Me.KryptonGroup1.Location = New System.Drawing.Point(7, 7)
        Me.KryptonGroup1.Name = "KryptonGroup1"
        '
        'KryptonGroup1.Panel
        '
        Me.KryptonGroup1.Panel.Controls.Add(Me.pBar)
        Me.KryptonGroup1.Panel.Controls.Add(Me.lblTime)
        Me.KryptonGroup1.Panel.Controls.Add(Me.lblProgress)
        Me.KryptonGroup1.Size = New System.Drawing.Size(184, 26)
        Me.KryptonGroup1.TabIndex = 0
        '
        'lblProgress
        '
        Me.lblProgress.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblProgress.Location = New System.Drawing.Point(82, 0)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(52, 24)
        Me.lblProgress.TabIndex = 0
        Me.lblProgress.Text = "Progress"
        Me.lblProgress.Values.ExtraText = ""
        Me.lblProgress.Values.Image = Nothing
        Me.lblProgress.Values.Text = "Progress"
        '
        'lblTime
        '
        Me.lblTime.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblTime.Location = New System.Drawing.Point(0, 0)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(50, 24)
        Me.lblTime.TabIndex = 0
        Me.lblTime.Text = "Elapsed Time"
        Me.lblTime.Values.ExtraText = ""
        Me.lblTime.Values.Image = Nothing
        Me.lblTime.Values.Text = "Elapsed Time"
        '
        'pBar
        '
        Me.pBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pBar.Location = New System.Drawing.Point(52, 0)
        Me.pBar.Name = "pBar"
        Me.pBar.Size = New System.Drawing.Size(30, 24)
        Me.pBar.TabIndex = 1
        '
        'lblState
        '
        Me.lblState.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblState.Location = New System.Drawing.Point(7, 33)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(184, 21)
        ' Both text parts are aligned Near. Only the short text (Values.Text) gets word-ellipsis
        ' trimming, while the extra text keeps the palette's default trimming.
        Me.lblState.StateNormal.LongText.TextH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Near
        Me.lblState.StateNormal.ShortText.TextH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Near
        Me.lblState.StateNormal.ShortText.Trim = ComponentFactory.Krypton.Toolkit.PaletteTextTrim.EllipsisWord
        Me.lblState.TabIndex = 1
        Me.lblState.Text = "Current Object:"
        ' StatusExtraText reads and replaces this value at run time.
        Me.lblState.Values.ExtraText = "LDAP://cn=jane sample,ou=administration,dc=example,dc=com"
        Me.lblState.Values.Image = Nothing
        Me.lblState.Values.Text = "Current Object:"
        '
        'lblStep
        '
        Me.lblStep.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblStep.Location = New System.Drawing.Point(28, 33)
        Me.lblStep.Name = "lblStep"
        Me.lblStep.Size = New System.Drawing.Size(184, 21)
        Me.lblStep.StateNormal.LongText.TextH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Near
        Me.lblStep.StateNormal.ShortText.TextH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Near
        Me.lblStep.StateNormal.ShortText.Trim = ComponentFactory.Krypton.Toolkit.PaletteTextTrim.EllipsisWord
        Me.lblStep.TabIndex = 1
        Me.lblStep.Text = "Step:"
        Me.lblStep.Values.ExtraText = "-"
        Me.lblStep.Values.Image = Nothing
        Me.lblStep.Values.Text = "Step:"
        ' Each container is resumed with ResumeLayout(False) so no intermediate layout runs. Only
        ' the PerformLayout calls lay out the children, and the last one runs on this control once
        ' every container has been resumed.
        CType(Me.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel.ResumeLayout(False)
        Me.Panel.PerformLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.Panel.ResumeLayout(False)
        Me.KryptonGroup1.Panel.PerformLayout()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#Region "Allgemeine Eigenschaften"
    ''' <summary>
    ''' Lifecycle of the displayed task. Its value only affects which result button the header
    ''' shows.
    ''' </summary>
    Enum enumStatus
        None
        InProgress
        FinishedWithErrors
        SuccessfullyFinished
    End Enum
    ''' <summary>
    ''' Backing field of Status. It starts at None, the first enum value, but button visibility is
    ''' only synchronised when Status is assigned.
    ''' </summary>
    Private mStatus As enumStatus

    <System.ComponentModel.Category("Status")> _
    Public Property StatusText() As String
        Get
            Return lblState.Values.Text
        End Get
        Set(ByVal value As String)
            ' Values.Text is the label's leading text, shown before its ExtraText. Every text and
            ' visibility setter in this region follows the same pattern of assigning and then
            ' invalidating.
            lblState.Values.Text = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Status")> _
    Public Property StepText() As String
        Get
            Return lblStep.Values.Text
        End Get
        Set(ByVal value As String)
            lblStep.Values.Text = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Status")> _
    Public Property TimeText() As String
        Get
            Return lblTime.Values.Text
        End Get
        Set(ByVal value As String)
            lblTime.Values.Text = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Status")> _
    Public Property StatusExtraText() As String
        Get
            Return lblState.Values.ExtraText
        End Get
        Set(ByVal value As String)
            lblState.Values.ExtraText = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Status")> _
    Public Property StepExtraText() As String
        Get
            Return lblStep.Values.ExtraText
        End Get
        Set(ByVal value As String)
            lblStep.Values.ExtraText = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Status")> _
    Public Property TimeExtraText() As String
        Get
            Return lblTime.Values.ExtraText
        End Get
        Set(ByVal value As String)
            lblTime.Values.ExtraText = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Status")> _
    Public Property StatusVisible() As Boolean
        Get
            Return lblState.Visible
        End Get
        Set(ByVal value As Boolean)
            lblState.Visible = value
            Invalidate()
        End Set
    End Property
    <System.ComponentModel.Category("Status")> _
    Public Property StepVisible() As Boolean
        Get
            Return lblStep.Visible
        End Get
        Set(ByVal value As Boolean)
            lblStep.Visible = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Hides only the progress label; the bar itself is controlled separately by
    ''' ProgressBarVisible.
    ''' </summary>
    <System.ComponentModel.Category("Status")> _
    Public Property ProgressVisible() As Boolean
        Get
            Return lblProgress.Visible
        End Get
        Set(ByVal value As Boolean)
            lblProgress.Visible = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Status")> _
    Public Property TimeVisible() As Boolean
        Get
            Return lblTime.Visible
        End Get
        Set(ByVal value As Boolean)
            lblTime.Visible = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Status")> _
    Public Property ProgressText() As String
        Get
            Return lblProgress.Text
        End Get
        Set(ByVal value As String)
            ' Unlike the other label properties, this one goes through lblProgress.Text rather
            ' than Values.Text.
            lblProgress.Text = value
            Invalidate()
        End Set
    End Property

    'ErrorText
    <System.ComponentModel.Category("Status")> _
    Public Property ErrorText() As String
        Get
            Return btnError.Text
        End Get
        Set(ByVal value As String)
            btnError.Text = value
            Invalidate()
        End Set
    End Property
    'SuccessText
    <System.ComponentModel.Category("Status")> _
    Public Property SuccessText() As String
        Get
            Return btnSuccess.Text
        End Get
        Set(ByVal value As String)
            btnSuccess.Text = value
            Invalidate()
        End Set
    End Property
    <System.ComponentModel.Category("Status")> _
    Public Property Status() As enumStatus
        Get
            Return mStatus
        End Get
        Set(ByVal value As enumStatus)
            mStatus = value
            ' Traced mapping: FinishedWithErrors shows btnError and hides btnSuccess, and
            ' SuccessfullyFinished does the reverse. None and InProgress hide both, so after this
            ' setter at most one result button is visible.
            Select Case mStatus
                Case enumStatus.None
                    btnError.Visible = False
                    btnSuccess.Visible = False
                Case enumStatus.InProgress
                    btnError.Visible = False
                    btnSuccess.Visible = False
                Case enumStatus.FinishedWithErrors
                    btnError.Visible = True
                    btnSuccess.Visible = False
                Case enumStatus.SuccessfullyFinished
                    btnError.Visible = False
                    btnSuccess.Visible = True
            End Select

            Invalidate()
        End Set
    End Property
#End Region
#Region "Progressbar"
    ''' <summary>
    ''' Stellt den Progressbartyp ein.
    ''' </summary>
    ''' <returns>ProgressBarStyle</returns>
    <System.ComponentModel.Category("ProgressBar")> _
    Public Property ProgressBarStyle() As System.Windows.Forms.ProgressBarStyle
        Get
            ' In Marquee style the bar ignores Value, PerformStep and Increment visually and
            ' animates at MarqueeAnimationSpeed instead.
            Return pBar.Style
        End Get
        Set(ByVal value As System.Windows.Forms.ProgressBarStyle)
            pBar.Style = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("ProgressBar")> _
    Public Property ProgressBarStep() As Integer
        Get
            Return pBar.Step
        End Get
        Set(ByVal value As Integer)
            ' Step is the amount PerformStep adds. For example, Step 10 on a bar at 95 with
            ' Maximum 100 ends at 100, because ProgressBar clamps to its range.
            pBar.Step = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("ProgressBar")> _
    Public Property Minimum() As Integer
        Get
            Return pBar.Minimum
        End Get
        Set(ByVal value As Integer)
            ' ProgressBar rejects a negative Minimum with an exception. A Minimum above the
            ' current Maximum also raises Maximum to the same value.
            pBar.Minimum = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("ProgressBar")> _
    Public Property MarqueeAnimationSpeed() As Integer
        Get
            Return pBar.MarqueeAnimationSpeed
        End Get
        Set(ByVal value As Integer)
            ' Speed of the marquee animation in milliseconds between updates; it only has an
            ' effect when ProgressBarStyle is Marquee.
            pBar.MarqueeAnimationSpeed = value
        End Set
    End Property
    ''' <summary>
    ''' Holds the last value assigned through ProgressBarVisible; it defaults to False.
    ''' </summary>
    Private pBarVisible As Boolean
    ''' <summary>Sichtbarkeit ProgressBar
    ''' </summary>
    ''' <value>Gibt die Sichtbarkeit der ProgressBar zurück </value>
    ''' <remarks>Grundeinstellung = False</remarks>
    <System.ComponentModel.Category("Progress")> _
    Public Property ProgressBarVisible() As Boolean
        Get
            ' Returns the cached flag rather than pBar.Visible, which in WinForms reads False
            ' whenever a parent is hidden. Before the first assignment this reports False
            ' regardless of the bar's own visibility.
            Return pBarVisible
        End Get
        Set(ByVal value As Boolean)
            pBar.Visible = value
            pBarVisible = value
            Invalidate()
        End Set
    End Property
    ''' <summary>ProgressBar performstep auführen
    ''' </summary>
    ''' <remarks>Entspricht der Methode PerformStep der ProgressBar </remarks>
    Public Sub PerformStep()
        ' Adds ProgressBarStep to the bar's value, clamped to the Minimum to Maximum range.
        pBar.PerformStep()
    End Sub
    ''' <summary>Erhöhung der Daten der ProgressBar Value
    ''' </summary>
    ''' <param name="Value">Wert um den sich die Daten der ProgressBar erhöhen sollen</param>
    ''' <remarks>Entspricht der Methode Increment der ProgressBar</remarks>
    Public Sub Increment(ByVal Value As Integer)
        ' Negative values move the bar backwards. Increment clamps, so Increment(-30) at Value 20
        ' with Minimum 0 leaves 0 instead of throwing.
        pBar.Increment(Value)
    End Sub
    ''' <summary>Werte der Progressbar
    ''' </summary>
    ''' <value>Setzen der Daten der ProgressBar Value</value>
    ''' <returns>Gibt den Wert der ProgressBar zurück</returns>
    ''' <remarks>Entspricht den selben Eigenschaften der ProgressBar Value</remarks>
    <System.ComponentModel.Category("ProgressBar")> _
    Public Property ProgressBarValue() As Integer
        Get
            Return pBar.Value
        End Get
        Set(ByVal value As Integer)
            ' Unlike Increment and PerformStep, assigning a value outside Minimum to Maximum
            ' throws ArgumentOutOfRangeException. Set Minimum and Maximum before Value; for
            ' example, Value 150 with the default Maximum of 100 fails.
            pBar.Value = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("ProgressBar")> _
    Public Property ProgressBarMaximum() As Integer
        Get
            Return pBar.Maximum
        End Get
        Set(ByVal value As Integer)
            ' Setting Maximum below Minimum also lowers Minimum to match, and a current Value
            ' above the new Maximum is pulled down to it.
            pBar.Maximum = value
            Invalidate()
        End Set
    End Property
#End Region
#Region "Task Header"
    <System.ComponentModel.Category("TaskHeader")> _
    Public Property AutoCollapseVisible() As Boolean
        Get
            Return ButtonSpecHeaderGroup1.Visible
        End Get
        Set(ByVal value As Boolean)
            ' Toggles the ArrowUp button spec added to the header in the constructor.
            ButtonSpecHeaderGroup1.Visible = value

        End Set
    End Property
    <System.ComponentModel.Category("TaskHeader")> _
    Public Property TaskText() As String
        Get
            ' TaskText is this control's own Text, while the description and image below are set
            ' on ValuesPrimary of the same header.
            Return Text
        End Get
        Set(ByVal value As String)
            Text = value
            Invalidate()
        End Set
    End Property
    <System.ComponentModel.Category("TaskHeader")> _
    Public Property TaskDescription() As String
        Get
            Return ValuesPrimary.Description
        End Get
        Set(ByVal value As String)
            ' Assigns the header's description and then invalidates, following the same pattern as
            ' the status properties.
            ValuesPrimary.Description = value
            Invalidate()
        End Set
    End Property
    <System.ComponentModel.Category("TaskHeader")> _
    Public Property TaskImage() As System.Drawing.Image
        Get
            Return ValuesPrimary.Image
        End Get
        Set(ByVal value As System.Drawing.Image)
            ValuesPrimary.Image = value
            Invalidate()
        End Set
    End Property
#End Region
End Class
