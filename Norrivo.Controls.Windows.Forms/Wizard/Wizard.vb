' Hosts an ordered collection of wizard pages in a panel and shows only the page at index
' m_lCurrentItem. Around it sit a Krypton header, a navigation tree, a button panel and an
' optional frame with its own back, forward and close buttons. Every navigation path (Next,
' Previous, GotoPage, CurrentPageIndex, a pick in the tree) writes m_lCurrentItem first and then
' calls DisplayCurrentPage. That method toggles page visibility, restyles the tree nodes and the
' header, and ends in CheckState to set the buttons. Changes to the page collection arrive through
' its events, and a DimGray node colour doubles as the marker that blocks selecting that tree
' node.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design
Imports Norrivo.Controls.Windows.Forms.Wizard
Imports ComponentFactory.Krypton.Toolkit


Namespace Wizard
<ToolboxBitmap(GetType(Wizard), "Wizard.WizardTemplate.bmp")> _
<ToolboxItem(True)> _
<Designer(GetType(WizardTemplateDesigner), GetType(IDesigner))> _
<DefaultEvent("OnMoveNext")> _
<Serializable()> _
Partial Public Class Wizard

#Region "Events"
    ''' <summary>
    ''' Raised with the newly shown page after Next or the frame's forward button moves on, and
    ''' after a pick in the navigator tree; moving back and GotoPage do not raise it.
    ''' </summary>
    Event OnMoveNext(ByVal NextWizPanel As WizardPage)
    ''' <summary>
    ''' Raised by the Cancel button, the frame's close button and CloseWizard alike; the control
    ''' itself closes nothing.
    ''' </summary>
    Event CancelClick()
    ''' <summary>
    ''' Raised only by the Finish button; whether Finish can be pressed follows the current page's
    ''' ButtonFinishEnabled and ButtonFinishVisible flags, applied in CheckState.
    ''' </summary>
    Event FinishClick()
#End Region

#Region "Member variables"

    ''' <summary>
    ''' WithEvents lets the Handles clauses below bind to this collection; assigning a new
    ''' collection through Pages moves those handlers to the new one.
    ''' </summary>
    Private WithEvents m_colPages As New WizardPageCollection
    Private m_SelectedItem As WizardPage = Nothing
    ''' <summary>
    ''' Page to show when layout starts; kept in range by the StartItemIndex setter and used by
    ''' CheckState as the lowest index Previous can go back to.
    ''' </summary>
    Private m_lStartItem As Integer
    ''' <summary>
    ''' Index into Pages of the shown page; every navigation path writes it before calling
    ''' DisplayCurrentPage, which derives visibility, tree styling and button state from it.
    ''' </summary>
    Private m_lCurrentItem As Integer
    Private m_HeaderPicture As Image
    Private m_HeaderSmallPicture As Image
    Private m_HeaderTitle As String = "GN Wizard"
    Private m_HeaderSubHeading As String = "Please add a panel"
    ''' <summary>
    ''' Read in InitLayout: when True at run time the frame is hidden and its button specs and text
    ''' move onto a KryptonForm parent.
    ''' </summary>
    Private boolWizardFrameIntegrateIntoForm As Boolean
#End Region

#Region "Constructor"

    Sub New()
        MyBase.New()
        InitializeComponent()
        ' ResizeRedraw repaints the whole control when its size changes, not just the newly
        ' exposed strip.
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.UserMouse, True)
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.SetStyle(ControlStyles.ContainerControl, True)
        Me.SetStyle(ControlStyles.Selectable, True)
        ' Painting happens only in WM_PAINT and into a back buffer, so the many Invalidate calls
        ' from setters and handlers do not flicker when pages swap.
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer, True)
        ' Applies the style flags set above to the already created control.
        Me.UpdateStyles()
    End Sub

#End Region

#Region "Private Events"

#Region "Wizard Collections"
    ''' <summary>
    ''' Rebuilds the navigator tree from scratch in page order whenever the collection reports a
    ''' change, then refreshes the current page and notifies the designer.
    ''' </summary>
    Private Sub m_colPages_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_colPages.Changed
        Try

            ' Clearing first keeps the tree an exact mirror of the collection; each node gets the
            ' page Name as its key, which DisplayCurrentPage later looks up with Nodes.Find.
            WizardNavigator.Nodes.Clear()
            Dim pane As WizardPage
            Dim CurrentNode As TreeNode = Nothing
            For Each pane In m_colPages
                ' The first page always becomes a root node because CurrentNode is still Nothing,
                ' whatever its level. Each SubNodeOfPrevious page nests under the node made just
                ' before it, so pages A (root), B (sub), C (sub) give A > B > C, while C set to
                ' SameLevelAsPrevious gives A with children B and C.
                If pane.WizardNavigatorIsSubNode = WizardPage.enumNodeLevel.RootNode Or CurrentNode Is Nothing Then
                    CurrentNode = WizardNavigator.Nodes.Add(pane.Name, pane.HeaderCaption)
                ElseIf pane.WizardNavigatorIsSubNode = WizardPage.enumNodeLevel.SubNodeOfPrevious Then
                    CurrentNode = CurrentNode.Nodes.Add(pane.Name, pane.HeaderCaption)
                    ' EnsureVisible expands the parents so a nested step is not hidden inside a
                    ' collapsed branch.
                    CurrentNode.EnsureVisible()
                ElseIf pane.WizardNavigatorIsSubNode = WizardPage.enumNodeLevel.SameLevelAsPrevious Then
                    ' A same-level page that follows a root node becomes another root.
                    If CurrentNode.Parent Is Nothing Then
                        CurrentNode = WizardNavigator.Nodes.Add(pane.Name, pane.HeaderCaption)
                    Else
                        CurrentNode = CurrentNode.Parent.Nodes.Add(pane.Name, pane.HeaderCaption)
                        CurrentNode.EnsureVisible()
                    End If
                End If
            Next

            DisplayCurrentPage()
            ' Only acts in design mode: tells the designer the wizard changed and selects the
            ' current page on the design surface.
            UpdateDesignTimeComponents()
            Invalidate()
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Runs when a page joins the collection: parents it in PanelContainer docked to fill, and in
    ''' design mode jumps to it so the new page is the one being edited.
    ''' </summary>
    Private Sub m_colPages_Added(ByVal sender As Object) Handles m_colPages.Added
        Try
            If sender IsNot Nothing Then
                Dim ctl As Control = CType(sender, Control)
                ' The Contains check stops a page that is already hosted from being added a second
                ' time.
                If (Not PanelContainer.Controls.Contains(ctl)) Then
                    PanelContainer.Controls.Add(ctl)
                    ctl.Dock = DockStyle.Fill
                    ctl.Parent = PanelContainer
                End If
                If Me.DesignMode Then
                    m_lCurrentItem = Me.Pages.IndexOf(CType(sender, WizardPage))
                End If
                DisplayCurrentPage()
            End If
        Catch ex As Exception
            ' Any failure is rethrown with the inner error's source and message in the text and
            ' the error itself kept as InnerException.
            Throw New Exception(ex.Source & ":" & ex.Message, ex)
        End Try
        Invalidate()
    End Sub

    ''' <summary>
    ''' Hides the removed page and takes it out of PanelContainer; any error here is ignored and
    ''' m_lCurrentItem is left as it was.
    ''' </summary>
    Private Sub m_colPages_ItemRemoved(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_colPages.ItemRemoved
        Dim pg As WizardPage = CType(sender, WizardPage)
        Try
            If pg.Visible Then pg.Visible = False
            If Not pg Is Nothing Then PanelContainer.Controls.Remove(pg)
            Refresh()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only in design mode: reports the wizard as changed so the designer treats it as modified,
    ''' then makes the current page the selected component.
    ''' </summary>
    Friend Sub UpdateDesignTimeComponents()
        If Me.DesignMode Then
            Dim pChangeService As IComponentChangeService = CType(Me.GetService(GetType(System.ComponentModel.Design.IComponentChangeService)), IComponentChangeService)
            pChangeService.OnComponentChanged(Me, Nothing, Nothing, Nothing)

            pChangeService = Nothing
            ' SelectedPane returns the page at m_lCurrentItem, so the designer selection follows
            ' whichever page is shown.
            If Not SelectedPane Is Nothing Then
                Dim selService As ISelectionService = CType(Me.GetService(GetType(ISelectionService)), ISelectionService)
                Dim selectComps As New ArrayList
                selectComps.Add(SelectedPane)
                selService.SetSelectedComponents(selectComps)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Pages can raise their button-state events at any time; only the current page's request
    ''' reaches the shared buttons, and a non-current page's flags are read by CheckState once that
    ''' page is shown.
    ''' </summary>
    Private Sub m_colPages_CancelButtonStateChange(ByVal sender As Object, ByVal bEnabled As Boolean, ByVal bVisible As Boolean) _
                        Handles m_colPages.CancelButtonStateChange
        If sender Is Me.CurrentPage Then
            CancelButton.Enabled = bEnabled
            CancelButton.Visible = bVisible
        End If
        Invalidate()
    End Sub

    Private Sub m_colPages_FinishButtonStateChange(ByVal sender As Object, ByVal bEnabled As Boolean, ByVal bVisible As Boolean) _
                        Handles m_colPages.FinishButtonStateChange
        If sender Is Me.CurrentPage Then
            FinishButton.Enabled = bEnabled
            FinishButton.Visible = bVisible
        End If
        Invalidate()
    End Sub

    ''' <summary>
    ''' Same filter as the Cancel handler, but the state is also mirrored onto the frame's forward
    ''' button and the tree node Next leads to is recoloured.
    ''' </summary>
    Private Sub m_colPages_NextButtonStateChange(ByVal sender As Object, ByVal bEnabled As Boolean, ByVal bVisible As Boolean) _
                        Handles m_colPages.NextButtonStateChange
        If sender Is Me.CurrentPage Then

            NextButton.Enabled = bEnabled
            NextButton.Visible = bVisible

            ' Both branches below assign btnForward.Enabled again, so the frame button ends up
            ' following NextButton.Enabled.
            btnForward.Enabled = CType(CInt(bEnabled), ButtonEnabled)
            btnForward.Visible = bVisible

            ' The node Next leads to is the current node's first child if it has one, else its
            ' next sibling; the tree colour makes it clickable, while DimGray makes BeforeSelect
            ' refuse it.
            If NextButton.Enabled Then
                btnForward.Enabled = ButtonEnabled.True
                If WizardNavigator.Visible = True And Not WizardNavigator.SelectedNode Is Nothing Then
                    If Not WizardNavigator.SelectedNode.FirstNode Is Nothing Then
                        WizardNavigator.SelectedNode.FirstNode.ForeColor = WizardNavigator.ForeColor
                    Else
                        If Not WizardNavigator.SelectedNode.NextNode Is Nothing Then
                            WizardNavigator.SelectedNode.NextNode.ForeColor = WizardNavigator.ForeColor
                        End If
                    End If
                End If

            Else
                btnForward.Enabled = ButtonEnabled.False
                If WizardNavigator.Visible = True And Not WizardNavigator.SelectedNode Is Nothing Then
                    If Not WizardNavigator.SelectedNode.FirstNode Is Nothing Then
                        WizardNavigator.SelectedNode.FirstNode.ForeColor = Color.DimGray
                    Else
                        If Not WizardNavigator.SelectedNode.NextNode Is Nothing Then
                            WizardNavigator.SelectedNode.NextNode.ForeColor = Color.DimGray
                        End If
                    End If
                End If
            End If
        End If
        Invalidate()
    End Sub

    ''' <summary>
    ''' Mirrors the current page's Previous state onto the frame's back button and colours the node
    ''' Previous would reach: the current node's parent, or else its previous sibling.
    ''' </summary>
    Private Sub m_colPages_PreviousButtonStateChange(ByVal sender As Object, ByVal bEnabled As Boolean, ByVal bVisible As Boolean) _
                        Handles m_colPages.PreviousButtonStateChange
        If sender Is Me.CurrentPage Then
            PreviousButton.Enabled = bEnabled
            PreviousButton.Visible = bVisible
            If PreviousButton.Enabled Then

                btnPrevious.Enabled = ButtonEnabled.True
                If WizardNavigator.Visible = True And Not WizardNavigator.SelectedNode Is Nothing Then
                    If Not WizardNavigator.SelectedNode.Parent Is Nothing Then
                        WizardNavigator.SelectedNode.Parent.ForeColor = WizardNavigator.ForeColor
                    Else
                        If Not WizardNavigator.SelectedNode.PrevNode Is Nothing Then
                            WizardNavigator.SelectedNode.PrevNode.ForeColor = WizardNavigator.ForeColor
                        End If
                    End If
                End If
            Else
                btnPrevious.Enabled = ButtonEnabled.False
                If WizardNavigator.Visible = True And Not WizardNavigator.SelectedNode Is Nothing Then
                    If Not WizardNavigator.SelectedNode.Parent Is Nothing Then
                        WizardNavigator.SelectedNode.Parent.ForeColor = Color.DimGray
                    Else
                        If Not WizardNavigator.SelectedNode.PrevNode Is Nothing Then
                            WizardNavigator.SelectedNode.PrevNode.ForeColor = Color.DimGray
                        End If
                    End If
                End If
            End If
            btnPrevious.Visible = bVisible

        End If
        Invalidate()
    End Sub
#End Region

#Region "Toolstrip"
    ''' <summary>
    ''' Each appearance setter here and in the regions below forwards the value to a child control
    ''' and then reruns DisplayCurrentPage, so page, header and button states are reapplied after
    ''' the change.
    ''' </summary>
    <Category("Buttons")> _
    Public Property ButtonCancelText() As String
        Get
            Return Me.CancelButton.Text
        End Get
        Set(ByVal Value As String)
            CancelButton.Text = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("Buttons")> _
    Public Property ButtonPreviousText() As String
        Get
            Return Me.PreviousButton.Text
        End Get
        Set(ByVal Value As String)
            PreviousButton.Text = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("Buttons")> _
    Public Property ButtonFinishText() As String
        Get
            Return Me.FinishButton.Text
        End Get
        Set(ByVal Value As String)
            FinishButton.Text = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("Buttons")> _
    Public Property ButtonNextText() As String
        Get
            Return Me.NextButton.Text
        End Get
        Set(ByVal Value As String)
            Me.NextButton.Text = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

#End Region

#Region "WizardHeader"
    ''' <summary>
    ''' Header is the Krypton header shown above interior-style pages; these properties read and
    ''' write its StateCommon values directly, with no copy kept in the wizard.
    ''' </summary>
    <Category("WizardHeader")> _
    Public Property HeaderBorderRounding() As Integer
        Get
            Return Header.StateCommon.Border.Rounding
        End Get
        Set(ByVal Value As Integer)
            Header.StateCommon.Border.Rounding = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("WizardHeader")> _
    Public Property HeaderBorderDrawBorders() As PaletteDrawBorders
        Get
            Return Header.StateCommon.Border.DrawBorders
        End Get
        Set(ByVal Value As PaletteDrawBorders)
            Header.StateCommon.Border.DrawBorders = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("WizardHeader")> _
    Public Property HeaderBorderWidth() As Integer
        Get
            Return Header.StateCommon.Border.Width
        End Get
        Set(ByVal Value As Integer)
            Header.StateCommon.Border.Width = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("WizardHeader")> _
    Public Property HeaderStyle() As HeaderStyle
        Get
            Return Header.HeaderStyle
        End Get
        Set(ByVal Value As HeaderStyle)
            Header.HeaderStyle = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("WizardHeader")> _
    Public Property HeaderDescriptionFont() As Font
        Get
            Return Header.StateCommon.Content.LongText.Font
        End Get
        Set(ByVal Value As Font)
            Header.StateCommon.Content.LongText.Font = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("WizardHeader")> _
    Public Property HeaderFont() As Font
        Get
            Return Header.StateCommon.Content.ShortText.Font
        End Get
        Set(ByVal Value As Font)
            Header.StateCommon.Content.ShortText.Font = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("WizardHeader")> _
    Public Property HeaderPadding() As Padding
        Get
            Return Header.StateCommon.Content.Padding
        End Get
        Set(ByVal Value As Padding)
            Header.StateCommon.Content.Padding = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property
#End Region

#Region "WizardFrame"

    <Category("WizardFrame")> _
    Public Property WizardFrameStyle() As HeaderStyle
        Get
            Return WizardFrame.HeaderStyle
        End Get
        Set(ByVal Value As HeaderStyle)
            Me.WizardFrame.HeaderStyle = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Hiding the frame is also what InitLayout does when WizardFrameIntegrateIntoForm is set at
    ''' run time.
    ''' </summary>
    <Category("WizardFrame")> _
    Public Property WizardFrameVisible() As Boolean
        Get
            Return Me.WizardFrame.Visible
        End Get
        Set(ByVal Value As Boolean)
            WizardFrame.Visible = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Only stored here; it takes effect when InitLayout runs, so setting it later does not move
    ''' the frame's buttons onto the form.
    ''' </summary>
    <Category("WizardFrame")> _
    Public Property WizardFrameIntegrateIntoForm() As Boolean
        Get
            Return boolWizardFrameIntegrateIntoForm
        End Get
        Set(ByVal value As Boolean)
            boolWizardFrameIntegrateIntoForm = value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("WizardFrame")> _
    Public Property WizardFrameText() As String
        Get
            Return Me.WizardFrame.Text
        End Get
        Set(ByVal Value As String)
            WizardFrame.Text = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("WizardFrame")> _
    Public Property WizardFrameCloseButtonVisible() As Boolean
        Get
            Return btnClose.Visible
        End Get
        Set(ByVal Value As Boolean)
            btnClose.Visible = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("WizardFrame")> _
    Public Property WizardFrameCloseButtonText() As String
        Get
            Return btnClose.Text
        End Get
        Set(ByVal Value As String)
            btnClose.Text = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("WizardFrame")> _
Public Property WizardFramePreviousButtonText() As String
        Get
            Return btnPrevious.Text
        End Get
        Set(ByVal Value As String)
            btnPrevious.Text = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("WizardFrame")> _
    Public Property WizardFrameNextButtonText() As String
        Get
            Return btnForward.Text
        End Get
        Set(ByVal Value As String)
            btnForward.Text = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Read-only with Content serialization: the designer writes out the settings inside the
    ''' button's ImageStates rather than replacing the object.
    ''' </summary>
    <Category("WizardFrame"), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property WizardFramePreviousButtonImage() As ButtonImageStates
        Get
            Return btnPrevious.ImageStates
        End Get
    End Property

    <Category("WizardFrame"), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property WizardFrameNextButtonImage() As ButtonImageStates
        Get
            Return btnForward.ImageStates
        End Get
    End Property
#End Region

#Region "WizardNavigator"

    ''' <summary>
    ''' Hiding the panel only hides the buttons; CheckState still sets their Enabled and Visible
    ''' values.
    ''' </summary>
    <Category("Buttons")> _
    Public Property ButtonPanelVisible() As Boolean
        Get
            Return Me.ButtonPanel.Visible
        End Get
        Set(ByVal Value As Boolean)
            Me.ButtonPanel.Visible = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("WizardNavigator")> _
     Public Property WizardNavigatorHideSelection() As Boolean
        Get
            Return WizardNavigator.HideSelection
        End Get
        Set(ByVal Value As Boolean)
            WizardNavigator.HideSelection = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("WizardNavigator")> _
     Public Property WizardNavigatorShowRootLines() As Boolean
        Get
            Return WizardNavigator.ShowRootLines
        End Get
        Set(ByVal Value As Boolean)
            WizardNavigator.ShowRootLines = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("WizardNavigator")> _
     Public Property WizardNavigatorShowLines() As Boolean
        Get
            Return WizardNavigator.ShowLines
        End Get
        Set(ByVal Value As Boolean)
            WizardNavigator.ShowLines = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("WizardNavigator")> _
     Public Property WizardNavigatorShowPlusMinus() As Boolean
        Get
            Return WizardNavigator.ShowPlusMinus
        End Get
        Set(ByVal Value As Boolean)
            WizardNavigator.ShowPlusMinus = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("WizardNavigator")> _
     Public Property WizardNavigatorEnabled() As Boolean
        Get
            Return WizardNavigator.Enabled
        End Get
        Set(ByVal Value As Boolean)
            WizardNavigator.Enabled = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("WizardNavigator")> _
     Public Property WizardNavigatorBorderDrawBorders() As PaletteDrawBorders
        Get
            Return WizardNavigatorPanelPanel.StateCommon.Border.DrawBorders
        End Get
        Set(ByVal Value As PaletteDrawBorders)
            WizardNavigatorPanelPanel.StateCommon.Border.DrawBorders = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("WizardNavigator")> _
     Public Property WizardNavigatorBorderRounding() As Integer
        Get
            Return WizardNavigatorPanelPanel.StateCommon.Border.Rounding
        End Get
        Set(ByVal Value As Integer)
            WizardNavigatorPanelPanel.StateCommon.Border.Rounding = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("WizardNavigator")> _
     Public Property WizardNavigatorPadding() As Padding
        Get
            Return WizardNavigatorPanel.Panel.Padding
        End Get
        Set(ByVal Value As Padding)
            WizardNavigatorPanel.Panel.Padding = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("WizardNavigator")> _
     Public Property WizardNavigatorBorderWidth() As Integer
        Get
            Return WizardNavigatorPanelPanel.StateCommon.Border.Width
        End Get
        Set(ByVal Value As Integer)
            WizardNavigatorPanelPanel.StateCommon.Border.Width = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("WizardNavigator")> _
    Public Property WizardNavigatorItemHeight() As Integer
        Get
            Return Me.WizardNavigator.ItemHeight
        End Get
        Set(ByVal Value As Integer)
            WizardNavigator.ItemHeight = Value
            WizardNavigator.Invalidate()
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("WizardNavigator")> _
    Public Property WizardNavigatorImageList() As ImageList
        Get
            Return Me.WizardNavigator.ImageList
        End Get
        Set(ByVal Value As ImageList)
            WizardNavigator.ImageList = Value
            WizardNavigator.Invalidate()
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Also sets the back colour of the Krypton panel around the tree, so the area around the nodes
    ''' matches the tree itself.
    ''' </summary>
    <Category("WizardNavigator")> _
        Public Property WizardNavigatorBackColor() As Drawing.Color
        Get
            Return WizardNavigator.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            WizardNavigator.BackColor = Value
            WizardNavigatorPanelPanel.StateCommon.Back.Color1 = Value
            WizardNavigator.Invalidate()
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("WizardNavigator")> _
        Public Property WizardNavigatorForeColor() As Drawing.Color
        Get
            Return WizardNavigator.ForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            WizardNavigator.ForeColor = Value
            WizardNavigator.Invalidate()
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Width is taken from WizardNavigatorPanel, the container, not from the tree control.
    ''' </summary>
    <Category("WizardNavigator")> _
     Public Property WizardNavigatorWidth() As Integer
        Get
            Return WizardNavigatorPanel.Width
        End Get
        Set(ByVal Value As Integer)
            WizardNavigatorPanel.Width = Value
            WizardNavigator.Invalidate()
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Fonts DisplayCurrentPage gives the current page's node and the nodes after it; Nothing until
    ''' set or first read.
    ''' </summary>
    Private m_SelectedFont As Font
    Private m_DeselectedFont As Font
    <Category("WizardNavigator")> _
     Public Property WizardNavigatorSelectedFont() As Drawing.Font
        Get
            ' On first read with no value set, the tree's font at that moment is captured and
            ' kept, so later WizardNavigatorFont changes do not alter it.
            If m_SelectedFont Is Nothing Then m_SelectedFont = WizardNavigator.Font
            Return m_SelectedFont
        End Get
        Set(ByVal Value As Drawing.Font)
            m_SelectedFont = Value
            WizardNavigator.Invalidate()
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("WizardNavigator")> _
        Public Property WizardNavigatorDeselectedFont() As Drawing.Font
        Get
            If m_DeselectedFont Is Nothing Then m_DeselectedFont = WizardNavigator.Font
            Return m_DeselectedFont
        End Get
        Set(ByVal Value As System.Drawing.Font)
            m_DeselectedFont = Value
            WizardNavigator.Invalidate()
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("WizardNavigator")> _
        Public Property WizardNavigatorFont() As Drawing.Font
        Get
            Return WizardNavigator.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            WizardNavigator.Font = Value
            WizardNavigator.Invalidate()
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' DisplayCurrentPage restyles nodes only when the tree reports Visible, which WinForms gives
    ''' as False while this panel or any other parent is hidden.
    ''' </summary>
    <Category("WizardNavigator")> _
        Public Property WizardNavigatorVisible() As Boolean
        Get
            Return Me.WizardNavigatorPanel.Visible
        End Get
        Set(ByVal Value As Boolean)
            Me.WizardNavigatorPanel.Visible = Value
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property
#End Region

#End Region

#Region "Properties"

    ''' <summary>
    ''' Returns -1 when there are no pages; otherwise the position of CurrentPage in Pages.
    ''' </summary>
    Public Property CurrentPageIndex() As Integer
        Get
            If Pages Is Nothing Then
                Return -1
            Else
                If Pages.Count < 1 Then
                    Return -1
                Else
                    Return Pages.IndexOf(CurrentPage)
                End If
            End If
        End Get
        Set(ByVal Value As Integer)
            Try
                ' Values at or above the page count are ignored; negatives reach GotoPage, which
                ' rejects them without changing the page, and any error is swallowed.
                If Value < InternalItemCount() Then GotoPage(Value)
                DisplayCurrentPage()
            Catch ex As Exception
            End Try
            Invalidate()
        End Set
    End Property

    <Category("Wizard"), _
    Description("Determines what page you want the Wizard to start at")> _
   Public Property StartItemIndex() As Integer
        Get
            Return m_lStartItem
        End Get
        Set(ByVal value As Integer)
            ' Clamped into 0 to Count-1: with 3 pages, 5 becomes 2 and -1 becomes 0; with no pages
            ' Count-1 is -1 and the second check lifts it to 0. Setting it also moves the current
            ' page to the start page.
            m_lStartItem = value

            If m_lStartItem >= Pages.Count Then m_lStartItem = Pages.Count - 1
            If m_lStartItem < 0 Then m_lStartItem = 0

            m_lCurrentItem = m_lStartItem
            DisplayCurrentPage()
            Invalidate()
        End Set
    End Property

    <Category("Wizard"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content), _
    Description("Wizard page collection")> _
    Public Property Pages() As WizardPageCollection
        Get
            ' When the field is Nothing a new empty collection is returned but not stored in
            ' m_colPages, so none of its events reach the handlers above.
            Return IIf(m_colPages Is Nothing, New WizardPageCollection, m_colPages)
        End Get
        Set(ByVal Value As WizardPageCollection)
            ' Replacing the collection does not rebuild the tree or reposition pages by itself;
            ' that happens when the new collection raises its own events.
            m_colPages = Value
            Invalidate()
        End Set
    End Property

    <Category("Wizard"), _
    Description("Returns the viewed page")> _
    Public ReadOnly Property CurrentPage() As WizardPage
        Get
            ' Indexes Pages directly with m_lCurrentItem, so it depends on the navigation methods
            ' keeping that index in range.
            Return Me.Pages(m_lCurrentItem)
        End Get
    End Property

    <Category("Wizard"), _
        DefaultValue(GetType(WizardPage), Nothing)> _
        Friend Property SelectedPane() As WizardPage
        Get
            ' Returns the current page, not the value given to the setter; CheckState, OnGotFocus
            ' and UpdateDesignTimeComponents all read this.
            Return Me.Pages(m_lCurrentItem)
        End Get
        Set(ByVal Value As WizardPage)
            Try
                m_SelectedItem = Value
            Catch ex As Exception
            End Try
            Invalidate()
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' An out-of-range index raises an exception that is caught here, so the call only repaints and
    ''' leaves the current page as it was; OnMoveNext is not raised.
    ''' </summary>
    Public Sub GotoPage(ByVal Index As Integer)
        Try
            If Index < 0 Or Index >= Pages.Count Then Throw New Exception("No panel with that index exists!")
            m_lCurrentItem = Index

            If m_lCurrentItem >= Pages.Count Then m_lCurrentItem = Pages.Count - 1
            If m_lCurrentItem < 0 Then m_lCurrentItem = 0

            DisplayCurrentPage()
        Catch ex As Exception
        End Try
        Invalidate()
    End Sub


    ''' <summary>
    ''' Matches the page Name ignoring case and moves to the first match; unlike the index overload,
    ''' a miss escapes as an exception.
    ''' </summary>
    Public Sub GotoPage(ByVal Name As String)
        Dim CurrentIndex As Integer

        For Each obj As WizardPage In Pages
            If obj.Name.ToLower() = Name.ToLower() Then
                m_lCurrentItem = CurrentIndex
                DisplayCurrentPage()
                Invalidate()
                Return
            End If

            CurrentIndex += 1
        Next

        Throw New Exception("No panel with that name exists!")
    End Sub

    ''' <summary>
    ''' Derives each navigation button's Enabled and Visible from the current page's flags, narrows
    ''' Previous and Next by position, then mirrors the result onto the frame buttons and tree
    ''' colours.
    ''' </summary>
    Private Sub CheckState()
        Me.PreviousButton.Enabled = m_lCurrentItem > 0

        ' In the designer Next and Previous stay enabled so pages can be stepped through while
        ' editing, and Cancel and Finish stay disabled.
        If Me.DesignMode Then
            NextButton.Enabled = True
            PreviousButton.Enabled = True
            CancelButton.Enabled = False
            FinishButton.Enabled = False
        ElseIf Pages.Count > 0 Then
            If SelectedPane IsNot Nothing Then
                FinishButton.Enabled = SelectedPane.ButtonFinishEnabled
                NextButton.Enabled = SelectedPane.ButtonNextEnabled
                PreviousButton.Enabled = SelectedPane.ButtonPreviousEnabled
                CancelButton.Enabled = SelectedPane.ButtonCancelEnabled

                FinishButton.Visible = SelectedPane.ButtonFinishVisible
                NextButton.Visible = SelectedPane.ButtonNextVisible
                PreviousButton.Visible = SelectedPane.ButtonPreviousVisible
                CancelButton.Visible = SelectedPane.ButtonCancelVisible

                btnForward.Visible = SelectedPane.ButtonNextVisible
                btnPrevious.Visible = SelectedPane.ButtonPreviousVisible

                ' Previous never goes below the start page: with StartItemIndex 2 it is disabled
                ' on page 2 and enabled from page 3 on, and then only if the page allows it.
                If m_lStartItem > 0 Then
                    PreviousButton.Enabled = m_lCurrentItem > m_lStartItem And SelectedPane.ButtonPreviousEnabled
                Else
                    PreviousButton.Enabled = m_lCurrentItem > 0 And SelectedPane.ButtonPreviousEnabled
                End If
                ' Next can only be narrowed here, never forced on: on the last of 4 pages, 3 < 3
                ' is False and Next is disabled even if the page enables it.
                If NextButton.Enabled Then
                    NextButton.Enabled = m_lCurrentItem < Pages.Count - 1
                End If
            Else
                FinishButton.Enabled = False
                NextButton.Enabled = False
                PreviousButton.Enabled = False
                CancelButton.Enabled = False
            End If
        Else
            FinishButton.Enabled = False
            NextButton.Enabled = False
            PreviousButton.Enabled = False
            CancelButton.Enabled = False
        End If

        ' Same node colouring as the page button-state handlers, but without their check that the
        ' tree is visible.
        If NextButton.Enabled Then
            btnForward.Enabled = ButtonEnabled.True
            If Not WizardNavigator.SelectedNode Is Nothing Then
                If Not WizardNavigator.SelectedNode.FirstNode Is Nothing Then
                    WizardNavigator.SelectedNode.FirstNode.ForeColor = WizardNavigator.ForeColor
                Else
                    If Not WizardNavigator.SelectedNode.NextNode Is Nothing Then
                        WizardNavigator.SelectedNode.NextNode.ForeColor = WizardNavigator.ForeColor
                    End If
                End If
            End If
        Else
            btnForward.Enabled = ButtonEnabled.False
            If Not WizardNavigator.SelectedNode Is Nothing Then
                If Not WizardNavigator.SelectedNode.FirstNode Is Nothing Then
                    WizardNavigator.SelectedNode.FirstNode.ForeColor = Color.DimGray
                Else
                    If Not WizardNavigator.SelectedNode.NextNode Is Nothing Then
                        WizardNavigator.SelectedNode.NextNode.ForeColor = Color.DimGray
                    End If
                End If
            End If
        End If


        If PreviousButton.Enabled Then
            btnPrevious.Enabled = ButtonEnabled.True
            If Not WizardNavigator.SelectedNode Is Nothing Then
                If Not WizardNavigator.SelectedNode.Parent Is Nothing Then
                    WizardNavigator.SelectedNode.Parent.ForeColor = WizardNavigator.ForeColor
                Else
                    If Not WizardNavigator.SelectedNode.PrevNode Is Nothing Then
                        WizardNavigator.SelectedNode.PrevNode.ForeColor = WizardNavigator.ForeColor
                    End If
                End If
            End If
        Else
            btnPrevious.Enabled = ButtonEnabled.False
            If Not WizardNavigator.SelectedNode Is Nothing Then
                If Not WizardNavigator.SelectedNode.Parent Is Nothing Then
                    WizardNavigator.SelectedNode.Parent.ForeColor = Color.DimGray
                Else
                    If Not WizardNavigator.SelectedNode.PrevNode Is Nothing Then
                        WizardNavigator.SelectedNode.PrevNode.ForeColor = Color.DimGray
                    End If
                End If
            End If
        End If

        ' Invalidate, Update and Refresh make the tree repaint at once, so recoloured nodes show
        ' without waiting for the message loop.
        WizardNavigator.Invalidate()
        WizardNavigator.Update()
        WizardNavigator.Refresh()
    End Sub

    ''' <summary>
    ''' Any control added directly to the wizard triggers a full DisplayCurrentPage pass.
    ''' </summary>
    Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
        MyBase.OnControlAdded(e)
        Try
            DisplayCurrentPage()
            Invalidate()
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Protected Overrides Sub OnControlRemoved(ByVal e As ControlEventArgs)
        MyBase.OnControlRemoved(e)
        ' Only controls whose exact type is WizardPage are handled; an instance of a subclass
        ' fails this type check.
        If e.Control.GetType() Is GetType(WizardPage) Then
            ' The index is looked up before Pages.Remove below; if the removed page was current
            ' the wizard steps back one, so index 2 becomes 1 and 0 stays 0.
            If Me.Pages.IndexOf(CType(e.Control, WizardPage)) = m_lCurrentItem Then
                m_lCurrentItem -= 1
                If m_lCurrentItem < 0 Then m_lCurrentItem = 0
                DisplayCurrentPage()
            End If
            If Not (Me.FindForm() Is Nothing) Then
                Me.FindForm.Controls.Remove(e.Control)
            End If
            Pages.Remove(CType(e.Control, WizardPage))
            ' In design mode InitLayout then resets the current page to StartItemIndex and
            ' refreshes page and buttons.
            If Me.DesignMode Then
                m_lCurrentItem = 0
                InitLayout()
            End If
            ' DoEvents processes pending window messages so the removal is painted before this
            ' handler returns.
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Passes focus on to the shown page so keyboard input lands inside it instead of on the wizard
    ''' container.
    ''' </summary>
    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        MyBase.OnGotFocus(e)
        If Not (SelectedPane Is Nothing) Then
            CType(SelectedPane, Control).Focus()
        End If
    End Sub

    ''' <summary>
    ''' Runs when the control is laid out in its container: starts at StartItemIndex, refreshes page
    ''' and buttons, and at run time can merge the frame into a KryptonForm parent.
    ''' </summary>
    Protected Overrides Sub InitLayout()
        m_lCurrentItem = StartItemIndex
        DisplayCurrentPage()
        CheckState()

        Try
            If WizardFrameIntegrateIntoForm And Not Me.DesignMode Then

                WizardFrameVisible = False
                If TypeOf Me.ParentForm Is KryptonForm Then
                    Dim form As KryptonForm = CType(Me.ParentForm, KryptonForm)

                    ' Each of the frame's button specs is added to the form's own ButtonSpecs, so
                    ' those buttons appear on the form while the frame is hidden.
                    For Each spec As ButtonSpec In WizardFrame.ButtonSpecs
                        form.ButtonSpecs.Add(spec)
                    Next

                    ' An empty frame text leaves the form's title unchanged.
                    If Me.WizardFrame.Text <> "" Then
                        form.Text = WizardFrame.Text
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
        Me.Invalidate()
    End Sub

#End Region

#Region "Delegates"
    Private Sub wizard_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.EnabledChanged
        Invalidate()
    End Sub

#End Region

#Region "Private Events"
    Private Sub WizardTemplate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        DisplayCurrentPage()
        Invalidate()
    End Sub

    ''' <summary>
    ''' Shared by NextButton and the frame's forward button. The index is advanced first; past the
    ''' last page it is put back with no event, so 3 pages at index 2 go to 3 and then back to 2.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click, _
                                                                                                    btnForward.Click
        m_lCurrentItem += 1
        If m_lCurrentItem <= Pages.Count - 1 Then
            DisplayCurrentPage()
            ' Raised after the new page is displayed, so handlers already see the wizard on it.
            RaiseEvent OnMoveNext(Pages(m_lCurrentItem))
            Invalidate()
        Else
            m_lCurrentItem = Pages.Count - 1
            Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Shared by PreviousButton and the frame's back button; at index 0 the decrement is undone and
    ''' nothing else happens, and moving back raises no event.
    ''' </summary>
    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviousButton.Click, _
                                                                                                        btnPrevious.Click
        m_lCurrentItem -= 1
        If m_lCurrentItem < 0 Then
            m_lCurrentItem = 0
        Else
            If m_lCurrentItem < 0 Then m_lCurrentItem = 0
            ' CheckState also runs at the end of DisplayCurrentPage, so the buttons are set twice
            ' on this path.
            CheckState()
            DisplayCurrentPage()
            Invalidate()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        RaiseEvent CancelClick()
        Invalidate()
    End Sub

    Private Sub btnFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FinishButton.Click
        RaiseEvent FinishClick()
        Invalidate()
    End Sub

    ''' <summary>
    ''' In the designer a mouse-up on Previous performs its click, so pages can be stepped through
    ''' on the design surface.
    ''' </summary>
    Private Sub btnPrevious_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PreviousButton.MouseUp
        If (Me.DesignMode) Then PreviousButton.PerformClick()
    End Sub
    Private Sub btnNext_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NextButton.MouseUp
        If (Me.DesignMode) Then
            NextButton.Select()
            NextButton.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' The MouseEventArgs are in the button's coordinates and are passed on unchanged to the
    ''' wizard's own OnMouseDown.
    ''' </summary>
    Private Sub btnNext_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NextButton.MouseDown
        If (Me.DesignMode) Then NextButton.Select()
        MyBase.OnMouseDown(e)
    End Sub

    Private Sub btnPrevious_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PreviousButton.MouseDown
        If (Me.DesignMode) Then PreviousButton.Select()
        MyBase.OnMouseDown(e)
    End Sub

    ''' <summary>
    ''' Shows only the page at m_lCurrentItem, restyles each tree node by its position against the
    ''' current page, sets up or hides the header, then calls CheckState. Layout is suspended
    ''' throughout and resumed in Finally even on error.
    ''' </summary>
    Friend Sub DisplayCurrentPage()
        Dim page As WizardPage, WizardFrameHeight As Integer, ButtonPanelHeight As Integer, NavigatorPanelWidth As Integer
        Try
            SuspendLayout()
            If WizardFrameVisible Then WizardFrameHeight = WizardFrame.Height
            If ButtonPanel.Visible Then ButtonPanelHeight = ButtonPanel.Height
            If WizardNavigatorVisible Then NavigatorPanelWidth = WizardNavigatorPanel.Width

            If Me.Pages.Count > 0 Then
                For Each page In Pages
                    ' Each page is visible only when its index equals m_lCurrentItem; an index
                    ' outside the range leaves every page hidden.
                    page.Visible = (m_lCurrentItem = Pages.IndexOf(page))
                Next

                If Not (CurrentPage Is Nothing) Then
                    page = CurrentPage
                    If WizardNavigator.Visible Then
                        ' isCurrent is declared outside the loop and never reset, so once the
                        ' current page's node is reached it stays True for every later page. With
                        ' pages A, B, C, D and C current, A and B get the already-performed image,
                        ' C the selected font and image, D the deselected look in DimGray.
                        Dim thisNode As TreeNode, pg As WizardPage, isCurrent As Boolean
                        For Each pg In Pages
                            ' Nodes are found by key across all levels, matching the page Name
                            ' used as key when the tree was built; pages with no node are skipped.
                            If WizardNavigator.Nodes.Find(pg.Name, True).Length > 0 Then
                                thisNode = WizardNavigator.Nodes.Find(pg.Name, True)(0)
                                If thisNode.Name = page.Name Then isCurrent = True
                                thisNode.SelectedImageIndex = pg.WizardNavigatorSelectedImageIndex
                                If isCurrent Then
                                    thisNode.ImageIndex = WizardNavigator.ImageIndex
                                    If thisNode.Name = page.Name Then
                                        ' The colour is set before SelectedNode so BeforeSelect,
                                        ' which cancels DimGray nodes, lets this selection
                                        ' through; the AfterSelect that follows is ignored because
                                        ' the node is the current page's.
                                        thisNode.ForeColor = WizardNavigator.ForeColor
                                        thisNode.NodeFont = WizardNavigatorSelectedFont
                                        thisNode.ImageIndex = pg.WizardNavigatorSelectedImageIndex
                                        WizardNavigator.SelectedNode = thisNode
                                    Else
                                        thisNode.NodeFont = WizardNavigatorDeselectedFont
                                        ' DimGray marks pages ahead of the current one, which
                                        ' BeforeSelect refuses, so the tree cannot jump forward;
                                        ' CheckState may then restore the colour of the node Next
                                        ' leads to.
                                        thisNode.ForeColor = Color.DimGray
                                        thisNode.ImageIndex = pg.WizardNavigatorDeselectedImageIndex
                                    End If
                                Else
                                    thisNode.NodeFont = WizardNavigatorDeselectedFont
                                    ' Pages before the current one get the normal colour so they
                                    ' stay selectable for going back; CheckState can still dim the
                                    ' node Previous would reach.
                                    thisNode.ImageIndex = pg.WizardNavigatorStepAlreadyPerformedImageIndex
                                    thisNode.ForeColor = WizardNavigator.ForeColor
                                End If
                                ' Sets the text again after NodeFont changed, so the node is laid
                                ' out anew with its new font.
                                thisNode.Text = thisNode.Text
                            End If
                        Next
                    End If
                    ' Interior pages use the shared header with their caption, sub caption and
                    ' image; any other style hides the header and brings the page to the front to
                    ' take its place.
                    If page.PageStyle = PageStyle.eWPS_Interior Then
                        Header.Visible = True
                        Header.Text = page.HeaderCaption
                        Header.Values.Description = page.SubHeaderCaption
                        Header.Values.Image = page.PanelImage
                        Me.Header.Invalidate()
                    Else
                        Header.Visible = False
                        CType(page, Control).BringToFront()
                    End If
                End If
            Else
                ' With no pages the header stays visible with its text cleared.
                Header.Visible = True
                Header.Text = Nothing
            End If
            CheckState()
        Catch ex As Exception
            ' Errors are shown in a message box instead of being thrown, so a failing refresh does
            ' not propagate to the setter or handler that called it.
            MsgBox(ex.Source & ":" & ex.Message)
        Finally
            Me.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' Page count, 0 when Pages is Nothing; the CurrentPageIndex setter uses it as its upper bound.
    ''' </summary>
    Friend Function InternalItemCount() As Integer
        Try
            If Pages Is Nothing Then
                Return 0
            Else
                Return Pages.Count
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        RaiseEvent CancelClick()
    End Sub

    ''' <summary>
    ''' Raises CancelClick just as the Cancel and close buttons do, leaving any closing to the
    ''' handler.
    ''' </summary>
    Public Sub CloseWizard()
        RaiseEvent CancelClick()
    End Sub

    ''' <summary>
    ''' A size change reruns DisplayCurrentPage so the page, header and tree styling are reapplied.
    ''' </summary>
    Private Sub WizardTemplate_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        DisplayCurrentPage()
        Invalidate()
    End Sub

    Private Sub WizardTemplate_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Validated
        DisplayCurrentPage()
        Invalidate()
    End Sub

    ''' <summary>
    ''' Maps the picked node back to a page by Name, ignoring case, moves there with GotoPage and
    ''' raises OnMoveNext, even when the pick goes backwards.
    ''' </summary>
    Private Sub WizardNavigator_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles WizardNavigator.AfterSelect
        Dim currentIndex As Integer
        For Each itm As WizardPage In Pages
            ' DimGray nodes are skipped, in case one gets selected without going through
            ' BeforeSelect. The current page's node is skipped too: DisplayCurrentPage selects it
            ' after Next, Previous and GotoPage, which is no pick by the user.
            If itm.Name.ToLower() = e.Node.Name.ToLower() And e.Node.ForeColor <> Color.DimGray And currentIndex <> m_lCurrentItem Then
                GotoPage(currentIndex)
                RaiseEvent OnMoveNext(itm)
                Return
            End If
            currentIndex += 1
        Next
    End Sub

    ''' <summary>
    ''' Cancelling here keeps DimGray nodes, those ahead of the current page or next to a disabled
    ''' Next or Previous, from becoming selected.
    ''' </summary>
    Private Sub WizardNavigator_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles WizardNavigator.BeforeSelect
        If e.Node.ForeColor = Color.DimGray Then
            e.Cancel = True
        End If
    End Sub

#End Region

End Class

End Namespace
