' Provides a tree view whose nodes cycle through custom check states shown as state images, plus a
' three-state node for it. When the view gets a handle without a state image list, it draws
' unchecked, checked and mixed check-box images. Clicks on a state image and the Space key both go
' through one path: it raises BeforeCheck, lets a non-cancelled node that implements the interface
' advance its own state, then raises AfterCheck. The node keeps StateImageIndex equal to its
' CheckState value, so it depends on the image order the view builds.
Imports System.Windows.Forms

#Region "  StateTreeView  "
<CLSCompliant(True)> _
Public Class StateTreeView
  Inherits TreeView

  Public Sub New()
    If VisualStyles.VisualStyleInformation.IsSupportedByOS Then
      ShowRootLines = False
      ShowLines = False
    End If
  End Sub

  ''' <summary>
  ''' If a BeforeCheck handler sets Cancel, both the state change and AfterCheck are skipped; a node
  ''' that does not implement the interface still raises both events but keeps its state.
  ''' </summary>
  Protected Sub OnCustomCheck(ByVal node As TreeNode, ByVal action As TreeViewAction)
    Dim te As New TreeViewCancelEventArgs(node, False, action)
    OnBeforeCheck(te)
    If te.Cancel Then Return
    If TypeOf (node) Is IStateTreeNode Then DirectCast(node, IStateTreeNode).UpdateState(te)
    OnAfterCheck(New TreeViewEventArgs(node, action))
  End Sub

  ''' <summary>
  ''' Images are added as unchecked, checked, mixed, giving indices 0, 1 and 2, which match the
  ''' CheckState values the node uses. A single bitmap is redrawn for each image. Without visual
  ''' styles, ControlPaint draws Normal, Checked and Pushed mixed boxes.
  ''' </summary>
  Protected Overridable Sub CreateStateImages()
    Dim rndr As Windows.Forms.VisualStyles.VisualStyleRenderer = Nothing
    If VisualStyles.VisualStyleRenderer.IsSupported Then
      rndr = New VisualStyles.VisualStyleRenderer(VisualStyles.VisualStyleElement.Button.CheckBox.UncheckedNormal)
    End If
    Dim rct As New Rectangle(0, 0, StateImageList.ImageSize.Width, StateImageList.ImageSize.Height)
    With StateImageList.ImageSize
      Dim bmp As New Bitmap(.Width, StateImageList.ImageSize.Height)
      Dim grfx As Graphics = Graphics.FromImage(bmp)
      If rndr Is Nothing Then
        ControlPaint.DrawMixedCheckBox(grfx, rct, ButtonState.Normal)
      Else
        rndr.SetParameters(VisualStyles.VisualStyleElement.Button.CheckBox.UncheckedNormal)
        rndr.DrawBackground(grfx, rct)
      End If
      StateImageList.Images.Add(bmp, Color.Transparent)
      If rndr Is Nothing Then
        ControlPaint.DrawMixedCheckBox(grfx, rct, ButtonState.Checked)
      Else
        rndr.SetParameters(VisualStyles.VisualStyleElement.Button.CheckBox.CheckedNormal)
        rndr.DrawBackground(grfx, rct)
      End If
      StateImageList.Images.Add(bmp, Color.Transparent)
      If rndr Is Nothing Then
        ControlPaint.DrawMixedCheckBox(grfx, rct, ButtonState.Pushed)
      Else
        rndr.SetParameters(VisualStyles.VisualStyleElement.Button.CheckBox.MixedNormal)
        rndr.DrawBackground(grfx, rct)
      End If
      StateImageList.Images.Add(bmp, Color.Transparent)
      grfx.Dispose()
    End With
  End Sub

  Protected Overrides Sub OnHandleCreated(ByVal e As System.EventArgs)
    MyBase.OnHandleCreated(e)
    ' A state image list assigned before the handle exists is kept and never filled.
    If StateImageList Is Nothing Then
      StateImageList = New ImageList
      CreateStateImages()
    End If
  End Sub

  Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
    Dim hti As TreeViewHitTestInfo = HitTest(e.X, e.Y)
    ' The hit location is compared by its enum name, so only clicks on the state image toggle, and
    ' this happens before the base handler runs.
    If Not hti.Node Is Nothing And hti.Location.ToString = "StateImage" Then
      OnCustomCheck(hti.Node, TreeViewAction.ByMouse)
    End If
    MyBase.OnMouseDown(e)
  End Sub

  Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
    Select Case e.KeyCode
      ' Space is marked handled, and the base handler is not called for it.
      Case Keys.Space
        OnCustomCheck(SelectedNode, TreeViewAction.ByKeyboard)
        e.Handled = True
      Case Else
        MyBase.OnKeyDown(e)
    End Select
  End Sub
End Class
#End Region


#Region "  StateTreeNode Classes  "
Public Interface IStateTreeNode
  Sub UpdateState(ByVal e As System.Windows.Forms.TreeViewCancelEventArgs)
End Interface

''' <summary>
''' Implements an IStateTreeNode with three states
''' </summary>
<CLSCompliant(True)> _
Public Class TriStateTreeNode
  Inherits TreeNode
  Implements IStateTreeNode

  Sub New()
    MyBase.New()
  End Sub

  ''' <summary>
  ''' Hides the base Checked: Indeterminate also reads as True, and assigning True or False never
  ''' produces Indeterminate.
  ''' </summary>
  Public Overloads Property [Checked]() As Boolean
    Get
      Return _checkState <> CheckState.Unchecked
    End Get

    Set(ByVal Value As Boolean)
      CheckState = If(Value, CheckState.Checked, CheckState.Unchecked)
    End Set
  End Property

  Dim _checkState As CheckState
  Public Overridable Property CheckState() As CheckState
    Get
      Return _checkState
    End Get
    Set(ByVal Value As CheckState)
      _checkState = Value
      ' For example, Indeterminate is 2, so the node shows the third image, the mixed box.
      StateImageIndex = Value
    End Set
  End Property

  Public Sub UpdateState(ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Implements IStateTreeNode.UpdateState
    ' Each call advances the state from Checked to Indeterminate to Unchecked and back to Checked.
    Select Case CheckState
      Case CheckState.Checked
        CheckState = CheckState.Indeterminate
      Case CheckState.Indeterminate
        CheckState = CheckState.Unchecked
      Case CheckState.Unchecked
        CheckState = CheckState.Checked
    End Select
  End Sub
End Class
#End Region
