' Stands in for the Krypton toolkit (ComponentFactory.Krypton.Toolkit): button specs, headers and header
' groups, drawn on plain Windows Forms controls.
Namespace ComponentFactory.Krypton.Toolkit

    Public Class ButtonSpec
        Friend Owner As Control
        Private mVisible As Boolean = True
        Public Property Text As String
        ''' <summary>
        ''' Never drawn in this stub, unlike Krypton, which shows the extra text beside Text.
        ''' </summary>
        Public Property ExtraText As String
        Public Property Image As Image
        Public Property ToolTipImage As Image
        Public Property ToolTipBody As String
        Public Property UniqueName As String
        Public Property Type As PaletteButtonSpecStyle
        Public Property Enabled As ButtonEnabled = ButtonEnabled.True
        ''' <summary>
        ''' Ignored here, because every visible spec is laid out leftward from the right edge,
        ''' unlike Krypton, where Near places a spec at the start of the header.
        ''' </summary>
        Public Property Edge As PaletteRelativeEdgeAlign
        Public Property KryptonContextMenu As KryptonContextMenu
        ''' <summary>
        ''' Kept but never read, so the stub draws Image in every state, unlike Krypton, which takes
        ''' the disabled, pressed or tracking image from these.
        ''' </summary>
        Public ReadOnly Property ImageStates As New ButtonImageStates
        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                Owner?.Invalidate()
            End Set
        End Property
        Public Event Click As EventHandler
        Friend Sub RaiseClick(sender As Object, e As EventArgs)
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
    End Class
    Public Class ButtonSpecAny
        Inherits ButtonSpec
    End Class
    Public Class ButtonSpecHeaderGroup
        Inherits ButtonSpec
        Public Property HeaderLocation As HeaderLocation
    End Class

    ' Specs added here are drawn by the owner, which repaints when one is shown or hidden.
    Public Class ButtonSpecCollection(Of T As ButtonSpec)
        Inherits ObjectModel.Collection(Of T)
        Private ReadOnly owner As Control
        Friend Sub New(owner As Control)
            Me.owner = owner
        End Sub
        Public Sub AddRange(specs As T())
            For Each s In specs
                Add(s)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As T)
            MyBase.InsertItem(index, item)
            item.Owner = owner
            owner.Invalidate()
        End Sub
    End Class

    Public Class HeaderValues
        Public Property Heading As String
        Public Property Description As String
        Public Property Image As Image
    End Class

    ' A control that draws header bars (image, heading, description, button specs) and clicks the specs.
    Public MustInherit Class HeaderHostControl
        Inherits Control
        Implements ISupportInitialize
        Private ReadOnly hits As New List(Of Tuple(Of Rectangle, ButtonSpec))

        Friend Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Friend Sub DrawBar(g As Graphics, r As Rectangle, primary As Boolean, v As HeaderValues, specs As IEnumerable(Of ButtonSpec))
            Using b As New Drawing2D.LinearGradientBrush(r, Color.White, If(primary, Color.LightSteelBlue, Color.Gainsboro), 90.0F)
                g.FillRectangle(b, r)
            End Using
            Dim x = r.Right
            For Each s In specs.Where(Function(p) p.Visible)
                Dim w = If(s.Type = 0, TextRenderer.MeasureText(If(s.Text, ""), Font).Width + If(s.Image Is Nothing, 4, 22), r.Height - 6)
                x -= w + 3
                Dim sr As New Rectangle(x, r.Y + 3, w, r.Height - 6)
                hits.Add(Tuple.Create(sr, CType(s, ButtonSpec)))
                Select Case s.Type
                    Case PaletteButtonSpecStyle.ArrowUp, PaletteButtonSpecStyle.ArrowDown
                        ControlPaint.DrawScrollButton(g, sr, If(s.Type = PaletteButtonSpecStyle.ArrowUp, ScrollButton.Up, ScrollButton.Down), ButtonState.Flat)
                    Case PaletteButtonSpecStyle.Close
                        ControlPaint.DrawCaptionButton(g, sr, CaptionButton.Close, ButtonState.Flat)
                    Case Else
                        ControlPaint.DrawButton(g, sr, ButtonState.Flat)
                        If s.Image IsNot Nothing Then g.DrawImage(s.Image, sr.X + 3, sr.Y + (sr.Height - 16) \ 2, 16, 16)
                        TextRenderer.DrawText(g, s.Text, Font, New Rectangle(sr.X + If(s.Image Is Nothing, 2, 20), sr.Y, w, sr.Height),
                                              If(s.Enabled = ButtonEnabled.False, SystemColors.GrayText, ForeColor), TextFormatFlags.VerticalCenter)
                End Select
            Next
            If v Is Nothing Then Return
            Dim lx = r.X + 4
            If v.Image IsNot Nothing Then
                g.DrawImage(v.Image, lx, r.Y + 3, r.Height - 6, r.Height - 6)
                lx += r.Height - 2
            End If
            Const flags = TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.SingleLine
            Using f As New Font(Font, If(primary, FontStyle.Bold, FontStyle.Regular))
                TextRenderer.DrawText(g, v.Heading, f, New Rectangle(lx, r.Y, x - lx, r.Height), ForeColor, flags)
                lx += TextRenderer.MeasureText(If(v.Heading, ""), f).Width + 6
            End Using
            TextRenderer.DrawText(g, v.Description, Font, New Rectangle(lx, r.Y, x - lx, r.Height), ForeColor, flags)
        End Sub

        Friend Overridable Sub SpecClick(s As ButtonSpec, r As Rectangle)
            s.RaiseClick(s, EventArgs.Empty)
            s.KryptonContextMenu?.Show(Me, New Point(r.Left, r.Bottom))
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            hits.Clear()
            MyBase.OnPaint(e)
        End Sub
        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Dim h = hits.FirstOrDefault(Function(t) t.Item1.Contains(e.Location))
            If e.Button = MouseButtons.Left AndAlso h IsNot Nothing AndAlso h.Item2.Enabled <> ButtonEnabled.False Then SpecClick(h.Item2, h.Item1)
        End Sub
        Private Sub InitBegin() Implements ISupportInitialize.BeginInit : End Sub
        Friend Overridable Sub InitEnd() Implements ISupportInitialize.EndInit : End Sub
    End Class

    ' A single header bar; Text is Values.Heading.
    Public Class KryptonHeader
        Inherits HeaderHostControl
        Public ReadOnly Property Values As New HeaderValues
        Public ReadOnly Property ButtonSpecs As New HeaderButtonSpecCollection(Me)
        Public ReadOnly Property StateCommon As New PaletteStateValues
        Public ReadOnly Property StateNormal As New PaletteStateValues
        Public Property HeaderStyle As HeaderStyle
        Public Property DirtyPaletteCounter As Integer
        Public Sub New()
            Height = 28
        End Sub
        Public Overrides Property Text As String
            Get
                Return If(Values.Heading, "")
            End Get
            Set(value As String)
                Values.Heading = value
                Invalidate()
            End Set
        End Property
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            DrawBar(e.Graphics, ClientRectangle, HeaderStyle <> HeaderStyle.Secondary, Values, ButtonSpecs)
        End Sub
        Public Class HeaderButtonSpecCollection
            Inherits ButtonSpecCollection(Of ButtonSpecAny)
            Friend Sub New(owner As Control)
                MyBase.New(owner)
            End Sub
        End Class
    End Class

    ' A primary header, the Panel and a secondary header. Collapsing hides the Panel and every header but
    ' the one CollapseTarget names; an ArrowUp/ArrowDown spec toggles Collapsed unless AutoCollapseArrow is off.
    Public Class KryptonHeaderGroup
        Inherits HeaderHostControl
        Private mCollapsed As Boolean
        Private expandedHeight As Integer
        Public ReadOnly Property Panel As New KryptonPanel With {.Dock = DockStyle.Fill}
        Public ReadOnly Property ValuesPrimary As New HeaderValues
        Public ReadOnly Property ValuesSecondary As New HeaderValues
        Public ReadOnly Property ButtonSpecs As New ButtonSpecCollection(Of ButtonSpecHeaderGroup)(Me)
        Public ReadOnly Property StateCommon As New PaletteStateValues
        Public Property HeaderStylePrimary As HeaderStyle
        Public Property HeaderVisiblePrimary As Boolean = True
        Public Property HeaderVisibleSecondary As Boolean = True
        Public Property CollapseTarget As HeaderGroupCollapsedTarget
        Public Property AutoCollapseArrow As Boolean = True
        ''' <summary>
        ''' Stored only; nothing is painted from it, unlike Krypton, which draws the group
        ''' background in this back style.
        ''' </summary>
        Public Property GroupBackStyle As PaletteBackStyle
        Public Event CollapsedChanged As EventHandler

        Public Sub New()
            Controls.Add(Panel)
        End Sub

        Public Overrides Property Text As String
            Get
                Return If(ValuesPrimary.Heading, "")
            End Get
            Set(value As String)
                ValuesPrimary.Heading = value
                Invalidate()
            End Set
        End Property

        Public Property Collapsed As Boolean
            Get
                Return mCollapsed
            End Get
            Set(value As Boolean)
                If value = mCollapsed Then Return
                If value Then expandedHeight = Height
                mCollapsed = value
                Panel.Visible = Not value
                If AutoSize Then
                    Parent?.PerformLayout()
                Else
                    Height = If(value, BarHeight(True) + BarHeight(False), expandedHeight)
                End If
                PerformLayout()
                Invalidate()
                RaiseEvent CollapsedChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Private Function BarHeight(primary As Boolean) As Integer
            If Not If(primary, HeaderVisiblePrimary, HeaderVisibleSecondary) Then Return 0
            If mCollapsed AndAlso primary = (CollapseTarget = HeaderGroupCollapsedTarget.CollapsedToSecondary) Then Return 0
            Return If(primary AndAlso HeaderStylePrimary <> HeaderStyle.Secondary, 30, 24)
        End Function

        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Return New Rectangle(0, BarHeight(True), Width, Math.Max(0, Height - BarHeight(True) - BarHeight(False)))
            End Get
        End Property

        Public Overrides Function GetPreferredSize(proposedSize As Size) As Size
            Return New Size(Width, BarHeight(True) + BarHeight(False) + If(mCollapsed, 0, Panel.GetPreferredSize(Size.Empty).Height))
        End Function

        ' The Panel takes the group's width at once, so that controls anchored in it keep their distances.
        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            Panel.Width = Width
            MyBase.OnSizeChanged(e)
        End Sub

        Friend Overrides Sub SpecClick(s As ButtonSpec, r As Rectangle)
            If AutoCollapseArrow AndAlso (s.Type = PaletteButtonSpecStyle.ArrowUp OrElse s.Type = PaletteButtonSpecStyle.ArrowDown) Then Collapsed = Not Collapsed
            MyBase.SpecClick(s, r)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim t = BarHeight(True), b = BarHeight(False)
            If t > 0 Then DrawBar(e.Graphics, New Rectangle(0, 0, Width, t), HeaderStylePrimary <> HeaderStyle.Secondary, ValuesPrimary,
                                  ButtonSpecs.Where(Function(s) s.HeaderLocation <> HeaderLocation.SecondaryHeader))
            If b > 0 Then DrawBar(e.Graphics, New Rectangle(0, Height - b, Width, b), False, ValuesSecondary,
                                  ButtonSpecs.Where(Function(s) s.HeaderLocation = HeaderLocation.SecondaryHeader))
        End Sub
    End Class

End Namespace
