''' <summary>
''' A collapsible task card built as a user control: a header with an expand button, status and time
''' labels, a progress bar plus a second bar, error and success buttons, and a container that stacks
''' child panels. Collapsing hides the status label, time label and panel container after saving
''' their visibility, and expanding restores it. Status decides which of the two bars and two
''' buttons show, and the bars take their visibility from pBarVisible and pBar2Visible. Any control
''' added to the card is put into Panels, whose Added and ItemRemoved handlers move it into or out
''' of PanelContainer.
''' </summary>
<System.ComponentModel.ToolboxItem(True)> _
<ToolboxBitmapAttribute(GetType(Task), "Wizard.WizardTemplate.bmp"), SerializableAttribute()> _
Public Class Task2

    Inherits UserControl


    Public Event ExpandedCollapsedChanged()
    ''' <summary>
    ''' WithEvents ties Added and ItemRemoved to the handlers at the end of the class. Assigning a
    ''' new collection through Panels moves those handlers to the new object.
    ''' </summary>
    Dim WithEvents m_colPages As New TaskPanelCollection
    ''' <summary>
    ''' The visibility saved at the last collapse. It starts True, so the first expand of a card
    ''' that was never collapsed shows the status label, time label and panel container.
    ''' </summary>
    Dim wasStatusVisible As Boolean = True
    Dim wasPanelVisible As Boolean = True
    Dim wasTimeVisible As Boolean = True

    ''' <summary>
    ''' Turns on double buffering and user painting so the card draws itself. ResizeRedraw repaints
    ''' it whenever its size changes. UpdateStyles applies the new styles to the window.
    ''' </summary>
    Sub New()
        MyBase.New()
        Me.InitializeComponent()
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.UserMouse, True)
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.SetStyle(ControlStyles.ContainerControl, True)

        Me.SetStyle(ControlStyles.Selectable, True)
        Me.SetStyle(ControlStyles.DoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)

        Me.UpdateStyles()
    End Sub

#Region "TaskProperties"


    Private mExpandEnabled As Boolean
    Private mStatus As enumStatus

    <System.ComponentModel.Category("Display")> _
    Public Property IsExpanded() As Boolean
        Get
            ' The arrow on the expand button is the only record of the state. ArrowUp means
            ' expanded; any other button type reads as collapsed.
            Return Me.Expand.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.ArrowUp
        End Get
        Set(ByVal Value As Boolean)
            ' Layout is suspended while up to three child visibilities and the height change, then
            ' resumed with one pass. Listeners of ExpandedCollapsedChanged run after that pass.
            Me.SuspendLayout()
            Me.Height += 1
            If Value = True Then
                Me.Expand.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.ArrowUp
                ' Example: StatusVisible is False, then the card is collapsed and expanded. The
                ' saved False comes back, so the status label stays hidden.
                Me.StatusVisible = Me.wasStatusVisible
                Me.TimeVisible = Me.wasTimeVisible
                Me.PanelVisible = Me.wasPanelVisible
            Else
                ' Collapsing records what was visible so that expanding can restore it. Only an
                ' expanded task records it, so collapsing twice in a row keeps what the first saw.
                If Me.IsExpanded Then
                    Me.wasStatusVisible = Me.StatusVisible
                    Me.wasTimeVisible = Me.TimeVisible
                    Me.wasPanelVisible = Me.PanelVisible
                End If
                Me.Expand.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.ArrowDown
                Me.StatusVisible = False
                Me.TimeVisible = False
                Me.PanelVisible = False
            End If
            Me.ResumeLayout(True)
            MyBase.OnResize(Nothing)
            RaiseEvent ExpandedCollapsedChanged()
        End Set
    End Property

    <System.ComponentModel.Category("Display")> _
  Public Property AutoExpandContract() As Boolean

        Get
            Return mExpandEnabled
        End Get
        Set(ByVal Value As Boolean)
            ' This only shows or hides the expand button and sets AutoSize. A card that is
            ' collapsed when this is turned off stays collapsed.
            mExpandEnabled = Value
            If mExpandEnabled = True Then
                Me.AutoSize = True
                Me.Expand.Visible = True
            Else
                Me.AutoSize = False
                Me.Expand.Visible = False

            End If
        End Set
    End Property
    Private Sub Expand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Expand.Click
        ' Toggles the state: a down arrow (collapsed) expands the card, and any other arrow
        ' collapses it.
        Me.IsExpanded = (Me.Expand.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.ArrowDown)
    End Sub

    <System.ComponentModel.Category("Display")> _
    Public Property PanelVisible() As Boolean

        Get
            Return Me.PanelContainer.Visible
        End Get
        Set(ByVal Value As Boolean)
            Me.PanelContainer.Visible = Value
            Me.Invalidate()
        End Set

    End Property


    <System.ComponentModel.Category("Display")> _
    Public Property PanelBorder() As BorderStyle

        Get
            Return Me.PanelContainer.BorderStyle
        End Get
        Set(ByVal Value As BorderStyle)
            Me.PanelContainer.BorderStyle = Value
        End Set

    End Property

    <System.ComponentModel.Category("Display")> _
    Public Property PanelBackColor() As Color

        Get
            Return Me.PanelContainer.BackColor
        End Get
        Set(ByVal Value As Color)
            Me.PanelContainer.BackColor = Value
        End Set

    End Property


    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content), System.ComponentModel.Category("Wizard")> _
   Public Property Panels() As TaskPanelCollection
        Get
            ' When m_colPages is Nothing, a new empty collection is returned but not stored. Its
            ' events are therefore not wired to the handlers below.
            Return IIf(m_colPages Is Nothing, New TaskPanelCollection, m_colPages)
        End Get
        Set(ByVal Value As TaskPanelCollection)
            m_colPages = Value
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Status")> _
    Public Property StatusText() As String
        Get
            Return lblStatus.Values.Text
        End Get
        Set(ByVal Value As String)
            lblStatus.Values.Text = Value
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Status")> _
    Public Property TimeText() As String
        Get
            Return lblTime.Values.Text
        End Get
        Set(ByVal Value As String)
            lblTime.Values.Text = Value
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Status")> _
    Public Property StatusExtraText() As String
        Get
            Return lblStatus.Values.ExtraText
        End Get
        Set(ByVal Value As String)
            lblStatus.Values.ExtraText = Value
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Status")> _
    Public Property TimeExtraText() As String
        Get
            Return lblTime.Values.ExtraText
        End Get
        Set(ByVal Value As String)
            lblTime.Values.ExtraText = Value
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Status")> _
    Public Property StatusVisible() As Boolean
        Get
            Return Me.lblStatus.Visible
        End Get
        Set(ByVal Value As Boolean)
            Me.lblStatus.Visible = Value
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Status")> _
    Public Property TimeVisible() As Boolean
        Get
            Return Me.lblTime.Visible
        End Get
        Set(ByVal Value As Boolean)
            Me.lblTime.Visible = Value
            Me.Invalidate()
        End Set
    End Property


    <System.ComponentModel.Category("Status")> _
    Public Property ProgressText() As String
        Get
            ' The getter reads only the first bar, while the setter writes the same text to both
            ' bars.
            Return Me.pBar.Text
        End Get
        Set(ByVal Value As String)
            Me.pBar.Text = Value
            Me.pBar2.Text = Value
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Status")> _
    Public Property ErrorText() As String
        Get
            Return Me.btnError.Text
        End Get
        Set(ByVal Value As String)
            Me.btnError.Text = Value
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Status")> _
    Public Property SuccessText() As String
        Get
            Return Me.btnSuccess.Text
        End Get
        Set(ByVal Value As String)
            Me.btnSuccess.Text = Value
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Status")> _
    Public Property Status() As enumStatus
        Get
            Return mStatus

        End Get
        Set(ByVal Value As enumStatus)

            mStatus = Value

            ' Each case sets all four indicators, so the result does not depend on the previous
            ' status. None, FinishedWithErrors and SuccessfullyFinished hide both bars. Only
            ' InProgress looks at the saved bar flags.
            Select Case mStatus

                Case enumStatus.None
                    Me.pBar.Visible = False
                    Me.pBar2.Visible = False
                    Me.btnError.Visible = False
                    Me.btnSuccess.Visible = False

                Case enumStatus.InProgress
                    ' Shows each bar only if ProgressBarVisible or SpinbarVisible last set it.
                    ' Both flags start False, so InProgress shows no bar until one is set.
                    ' Example: ProgressBarVisible is True, then FinishedWithErrors hides the bar,
                    ' and a later InProgress shows it again.
                    Me.pBar.Visible = pBarVisible
                    Me.pBar2.Visible = pBar2Visible
                    Me.btnError.Visible = False
                    Me.btnSuccess.Visible = False


                Case enumStatus.FinishedWithErrors
                    Me.pBar.Visible = False
                    Me.pBar2.Visible = False
                    Me.btnError.Visible = True
                    Me.btnSuccess.Visible = False

                Case enumStatus.SuccessfullyFinished
                    Me.pBar.Visible = False
                    Me.pBar2.Visible = False
                    Me.btnError.Visible = False
                    Me.btnSuccess.Visible = True

            End Select

            Me.Invalidate()

        End Set
    End Property

#End Region

#Region "TaskHeader"
    Public ReadOnly Property ButtonSpecs() As ComponentFactory.Krypton.Toolkit.KryptonHeader.HeaderButtonSpecCollection
        Get
            Return Me.TaskHeader.ButtonSpecs
        End Get
    End Property

#End Region

#Region "ProgressBar"

    ''' <summary>
    ''' This property and the ones below up to ProgressBarHeight, together with PerformStep and
    ''' Increment, act only on pBar. pBar2 is shared only through ProgressText and SpinbarVisible.
    ''' </summary>
    <System.ComponentModel.Category("ProgressBar")> _
    Public Property ProgressBarStyle() As ProgressBarStyle
        Get
            Return Me.pBar.Style

        End Get
        Set(ByVal Value As ProgressBarStyle)

            Me.pBar.Style = Value
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("ProgressBar")> _
    Public Property ProgressBarStep() As Integer
        Get
            Return Me.pBar.ProgressBarStep

        End Get
        Set(ByVal Value As Integer)

            Me.pBar.ProgressBarStep = Value
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("ProgressBar")> _
     Public Property Minimum() As Integer
        Get
            Return Me.pBar.Minimum

        End Get
        Set(ByVal Value As Integer)

            Me.pBar.Minimum = Value
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("ProgressBar")> _
    Public Property MarqueeAnimationSpeed() As Integer
        Get
            Return Me.pBar.MarqueeAnimationSpeed

        End Get
        Set(ByVal Value As Integer)
            Me.pBar.MarqueeAnimationSpeed = Value
        End Set
    End Property

    ''' <summary>
    ''' The visibility wanted for pBar while the status is InProgress. The Status setter reads it to
    ''' bring the bar back.
    ''' </summary>
    Dim pBarVisible As Boolean

    <System.ComponentModel.Category("Progress")> _
    Public Property ProgressBarVisible() As Boolean
        Get
            Return pBarVisible
        End Get
        Set(ByVal Value As Boolean)
            ' Shows or hides the bar at once, whatever the current Status. It also stores the
            ' choice so the next InProgress uses it.
            Me.pBar.Visible = Value
            pBarVisible = Value
            Me.Invalidate()
        End Set
    End Property


    Public Sub PerformStep()

        Me.pBar.PerformStep()
    End Sub

    Public Sub Increment(ByVal Value As Integer)

        Me.pBar.Increment(Value)
    End Sub


    <System.ComponentModel.Category("ProgressBar")> _
    Public Property ProgressBarValue() As Integer

        Get
            Return Me.pBar.Value

        End Get
        Set(ByVal Value As Integer)

            Me.pBar.Value = Value
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("ProgressBar")> _
    Public Property ProgressBarMaximum() As Integer
        Get
            Return Me.pBar.Maximum

        End Get
        Set(ByVal Value As Integer)

            Me.pBar.Maximum = Value
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("ProgressBar")> _
    Public Property ProgressBarWidth() As Integer
        Get
            Return Me.pBar.Width

        End Get
        Set(ByVal Value As Integer)

            Me.pBar.Width = Value
            Me.Invalidate()

        End Set
    End Property

    <System.ComponentModel.Category("ProgressBar")> _
    Public Property ProgressBarHeight() As Integer
        Get
            Return Me.pBar.Height

        End Get
        Set(ByVal Value As Integer)

            Me.pBar.Height = Value
            Me.Invalidate()

        End Set
    End Property

    ''' <summary>
    ''' The visibility wanted for pBar2 while the status is InProgress, with the same rules as
    ''' pBarVisible.
    ''' </summary>
    Dim pBar2Visible As Boolean

    <System.ComponentModel.Category("Progress")> _
    Public Property SpinbarVisible() As Boolean
        Get
            Return pBar2Visible
        End Get
        Set(ByVal Value As Boolean)
            ' Like ProgressBarVisible, but for pBar2.
            Me.pBar2.Visible = Value
            pBar2Visible = Value
            Me.Invalidate()
        End Set
    End Property

#End Region

#Region "TaskHeader"
    <System.ComponentModel.Category("TaskHeader")> _
   Public Property TaskText() As String
        Get
            Return Me.TaskHeader.Text
        End Get
        Set(ByVal Value As String)
            Me.TaskHeader.Text = Value
            Me.Invalidate()
        End Set

    End Property

    <System.ComponentModel.Category("TaskHeader")> _
    Public Property TaskDescription() As String
        Get
            Return Me.TaskHeader.Values.Description
        End Get
        Set(ByVal Value As String)
            Me.TaskHeader.Values.Description = Value
            Me.Invalidate()
        End Set

    End Property

    <System.ComponentModel.Category("TaskHeader")> _
    Public Property TaskImage() As Image
        Get
            Return Me.TaskHeader.Values.Image
        End Get
        Set(ByVal Value As Image)
            Me.TaskHeader.Values.Image = Value
            Me.Invalidate()
        End Set

    End Property

    <System.ComponentModel.Category("TaskHeader")> _
    Public Property TaskHeaderStyle() As ComponentFactory.Krypton.Toolkit.HeaderStyle
        Get
            Return Me.TaskHeader.HeaderStyle
        End Get
        Set(ByVal Value As ComponentFactory.Krypton.Toolkit.HeaderStyle)
            Me.TaskHeader.HeaderStyle = Value
            Me.Invalidate()
        End Set

    End Property

#End Region

    'MouseClick events
    Public Delegate Sub ErrorClickEventHandler()
    ''' <summary>
    ''' ErrorClick, SuccessClick and ProgressBarClick carry no arguments. Handlers learn only which
    ''' element was clicked, not the sender or the mouse position.
    ''' </summary>
    Public Event ErrorClick As ErrorClickEventHandler

    Public Delegate Sub SuccessClickEventHandler()
    Public Event SuccessClick As SuccessClickEventHandler

    Public Delegate Sub ProgressBarClickEventHandler()
    Public Event ProgressBarClick As ProgressBarClickEventHandler


    Private Sub btnError_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnError.Click
        RaiseEvent ErrorClick()
    End Sub

    Private Sub btnSuccess_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSuccess.Click
        RaiseEvent SuccessClick()
    End Sub

    Private Sub pBar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pBar.Click

        RaiseEvent ProgressBarClick()
    End Sub

    ''' <summary>
    ''' Selects which indicator the Status setter shows. None hides all four; InProgress shows the
    ''' bars; the two finished values show the error or success button.
    ''' </summary>
    Public Enum enumStatus
        None
        InProgress
        FinishedWithErrors
        SuccessfullyFinished
    End Enum

    ''' <summary>
    ''' Any control added straight to the card is passed to Panels unless it is already there.
    ''' Adding it to the collection triggers m_colPages_Added, which moves it into PanelContainer.
    ''' Any exception, including one from a control Panels will not accept, is swallowed.
    ''' </summary>
    Private Sub Task_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles MyBase.ControlAdded
        Try
            If Me.Panels.Contains(e.Control) Then

            Else
                Me.Panels.Add(e.Control)
            End If
        Catch error1 As Exception

        End Try
    End Sub

    ''' <summary>
    ''' sender is the item just added to the collection. A Nothing sender, or a control already
    ''' inside PanelContainer, leaves the container unchanged.
    ''' </summary>
    Private Sub m_colPages_Added(ByVal sender As Object) Handles m_colPages.Added
        Try

            If sender IsNot Nothing Then
                Dim c As Control = CType(sender, Control)
                If PanelContainer.Controls.Contains(c) = False Then

                    ' Adding the control to PanelContainer takes it out of the card's own
                    ' Controls, because a Windows Forms control has only one parent. With
                    ' DockStyle.Top, the control added last is docked first, so each new panel
                    ' sits above the earlier ones.
                    PanelContainer.Controls.Add(c)

                    c.Dock = DockStyle.Top

                    c.Parent = PanelContainer

                End If
            End If

        Catch ex As Exception

            ' Wraps any failure with its source and message joined by a colon. The original is
            ' kept as the inner exception.
            Throw New Exception(ex.Source + ":" + ex.Message, ex)

        End Try

        Me.Invalidate()

    End Sub

    ''' <summary>
    ''' The cast sits outside the Try, so a sender that is not a TaskPanel throws out of this
    ''' handler. Failures inside the Try are swallowed.
    ''' </summary>
    Private Sub m_colPages_ItemRemoved(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_colPages.ItemRemoved
        Dim tp As TaskPanel = CType(sender, TaskPanel)
        Try


            If tp.Visible = True Then

                ' Hides the panel before it leaves the container. Removing it does not dispose it,
                ' so the caller still owns it.
                tp.Visible = False
            End If

            If tp IsNot Nothing Then
                PanelContainer.Controls.Remove(tp)
            End If

            ' Refresh repaints the card at once rather than only marking it for a later paint, so
            ' the removed panel's area redraws now.
            Me.Refresh()

        Catch error1 As Exception
        End Try
    End Sub
End Class
