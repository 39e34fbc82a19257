' Stands in for the Krypton toolkit (ComponentFactory.Krypton.Ribbon): a ribbon docked at the top, with
' a caption bar (application button and button specs) over a TabControl of the ribbon tabs.
Namespace ComponentFactory.Krypton.Ribbon

    Public Enum GroupButtonType
        Check = 1
        DropDown
    End Enum

    Public Class KryptonRibbon
        Inherits HeaderHostControl
        Private Const Bar = 26
        Private ReadOnly tabs As New TabControl With {.Dock = DockStyle.Fill}
        Private ReadOnly appMenu As New ContextMenuStrip
        Private ReadOnly appRect As New Rectangle(3, 3, 50, Bar - 6)
        Private mTab As KryptonRibbonTab
        Public ReadOnly Property ButtonSpecs As New ButtonSpecCollection(Of ButtonSpecAny)(Me)
        Public ReadOnly Property RibbonAppButton As New RibbonAppButtonValues
        ''' <summary>
        ''' This is a plain list, so only tabs present when EndInit runs get a page, unlike Krypton,
        ''' whose tab collection updates the ribbon whenever it changes.
        ''' </summary>
        Public ReadOnly Property RibbonTabs As New List(Of KryptonRibbonTab)
        ''' <summary>
        ''' Stored only; it shows or hides no tab, unlike Krypton, where it picks which contextual
        ''' tabs are visible.
        ''' </summary>
        Public Property SelectedContext As String

        Public Sub New()
            Dock = DockStyle.Top
            Controls.Add(tabs)
        End Sub

        Public Property SelectedTab As KryptonRibbonTab
            Get
                Return If(RibbonTabs.Find(Function(t) t.Page Is tabs.SelectedTab), mTab)
            End Get
            Set(value As KryptonRibbonTab)
                mTab = value
                If value IsNot Nothing AndAlso tabs.TabPages.Contains(value.Page) Then tabs.SelectedTab = value.Page
            End Set
        End Property

        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Return New Rectangle(0, Bar, Width, Math.Max(0, Height - Bar))
            End Get
        End Property

        ' The tabs are built once the designer code has filled them in.
        Friend Overrides Sub InitEnd()
            Dim h = 0
            For Each t In RibbonTabs
                h = Math.Max(h, t.Build())
                tabs.TabPages.Add(t.Page)
            Next
            SelectedTab = mTab
            Height = Bar + h + 40
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            DrawBar(e.Graphics, New Rectangle(0, 0, Width, Bar), True, Nothing, ButtonSpecs)
            ControlPaint.DrawButton(e.Graphics, appRect, ButtonState.Normal)
            If RibbonAppButton.AppButtonImage IsNot Nothing Then
                e.Graphics.DrawImage(RibbonAppButton.AppButtonImage, appRect.X + 2, appRect.Y + 2, appRect.Height - 4, appRect.Height - 4)
            Else
                TextRenderer.DrawText(e.Graphics, "File", Font, appRect, ForeColor)
            End If
        End Sub

        ' The application menu: menu items, then recent documents, then the app menu specs.
        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            If Not appRect.Contains(e.Location) Then
                MyBase.OnMouseUp(e)
                Return
            End If
            Dim m = appMenu.Items, a = RibbonAppButton
            m.Clear()
            a.AppButtonMenuItems.Fill(m)
            If a.AppButtonRecentDocs.Count > 0 Then m.Add(New ToolStripSeparator)
            For Each d In a.AppButtonRecentDocs
                ' Recent documents are listed in the same menu column below a separator, unlike
                ' Krypton, which shows them in a separate column beside the menu items.
                m.Add(d.Text, Nothing, AddressOf d.RaiseClick)
            Next
            If a.AppButtonSpecs.Count > 0 Then m.Add(New ToolStripSeparator)
            For Each s In a.AppButtonSpecs.Where(Function(x) x.Visible)
                m.Add(s.Text, s.Image, AddressOf s.RaiseClick)
            Next
            appMenu.Show(Me, New Point(appRect.Left, appRect.Bottom))
        End Sub
    End Class

    Public Class RibbonAppButtonValues
        Public Property AppButtonImage As Image
        Public ReadOnly Property AppButtonMenuItems As New KryptonContextMenuItemCollection
        Public ReadOnly Property AppButtonSpecs As New List(Of ButtonSpecAppMenu)
        Public ReadOnly Property AppButtonRecentDocs As New List(Of KryptonRibbonRecentDoc)
    End Class

    Public Class ButtonSpecAppMenu
        Inherits ButtonSpec
    End Class

    Public Class KryptonRibbonRecentDoc
        Public Property Text As String
        Public Event Click As EventHandler
        Friend Sub RaiseClick(sender As Object, e As EventArgs)
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class KryptonRibbonTab
        Friend ReadOnly Page As New TabPage
        Public ReadOnly Property Groups As New List(Of KryptonRibbonGroup)
        Public Property Text As String
        ' Lays the groups out side by side on the page and returns the height they need.
        Friend Function Build() As Integer
            Dim f As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .WrapContents = False}
            For Each g In Groups
                f.Controls.Add(g.Build())
            Next
            Page.Text = Text
            Page.Controls.Add(f)
            Return f.Controls.Cast(Of Control).Select(Function(c) c.GetPreferredSize(Size.Empty).Height).DefaultIfEmpty().Max()
        End Function
    End Class

    Public Class KryptonRibbonGroup
        ''' <summary>
        ''' Stored only, so no launcher button is drawn, unlike Krypton, which shows one in the
        ''' group's corner while this is true.
        ''' </summary>
        Public Property DialogBoxLauncher As Boolean = True
        Public ReadOnly Property Items As New List(Of KryptonRibbonGroupContainer)
        Public Property TextLine1 As String
        Friend Function Build() As Control
            Dim row As New FlowLayoutPanel With {.AutoSize = True, .WrapContents = False, .Margin = Padding.Empty}
            For Each c In Items
                row.Controls.Add(c.Build())
            Next
            Dim g As New FlowLayoutPanel With {.AutoSize = True, .WrapContents = False, .FlowDirection = FlowDirection.TopDown,
                .BorderStyle = BorderStyle.FixedSingle}
            g.Controls.Add(row)
            g.Controls.Add(New Label With {.Text = TextLine1, .AutoSize = True, .Anchor = AnchorStyles.None, .ForeColor = SystemColors.GrayText})
            Return g
        End Function
    End Class

    Public MustInherit Class KryptonRibbonGroupContainer
        Friend MustOverride Function Build() As Control
    End Class

    ' Large items side by side.
    Public Class KryptonRibbonGroupTriple
        Inherits KryptonRibbonGroupContainer
        Public ReadOnly Property Items As New List(Of KryptonRibbonGroupItem)
        Friend Overrides Function Build() As Control
            Return KryptonRibbonGroupItem.Stack(Items, True)
        End Function
    End Class

    ' Small items one under the other.
    Public Class KryptonRibbonGroupLines
        Inherits KryptonRibbonGroupContainer
        Public ReadOnly Property Items As New List(Of KryptonRibbonGroupItem)
        Friend Overrides Function Build() As Control
            Return KryptonRibbonGroupItem.Stack(Items, False)
        End Function
    End Class

    Public Class KryptonRibbonGroupSeparator
        Inherits KryptonRibbonGroupContainer
        Friend Overrides Function Build() As Control
            Return New Label With {.BorderStyle = BorderStyle.Fixed3D, .Width = 2, .Height = 66}
        End Function
    End Class

    Public MustInherit Class KryptonRibbonGroupItem
        Friend MustOverride Function Build(large As Boolean) As Control
        Friend Shared Function Stack(items As List(Of KryptonRibbonGroupItem), large As Boolean) As Control
            Dim f As New FlowLayoutPanel With {.AutoSize = True, .WrapContents = False, .Margin = Padding.Empty,
                .FlowDirection = If(large, FlowDirection.LeftToRight, FlowDirection.TopDown)}
            For Each i In items
                f.Controls.Add(i.Build(large))
            Next
            Return f
        End Function
    End Class

    ' A flat button; a Check button toggles Checked before Click, a DropDown button opens its menu.
    Public Class KryptonRibbonGroupButton
        Inherits KryptonRibbonGroupItem
        Private ReadOnly b As New Button With {.FlatStyle = FlatStyle.Flat, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink}
        Private mChecked As Boolean
        Public Property ButtonType As GroupButtonType
        Public Property ImageLarge As Image
        Public Property ImageSmall As Image
        Public Property KryptonContextMenu As KryptonContextMenu
        Public Property TextLine1 As String
        Public Property TextLine2 As String
        Public Event Click As EventHandler

        Public Sub New()
            b.FlatAppearance.BorderSize = 0
            AddHandler b.Click, AddressOf Pressed
        End Sub

        Public Property Enabled As Boolean
            Get
                Return b.Enabled
            End Get
            Set(value As Boolean)
                b.Enabled = value
            End Set
        End Property

        Public Property Checked As Boolean
            Get
                Return mChecked
            End Get
            Set(value As Boolean)
                mChecked = value
                b.BackColor = If(value, Color.LightSteelBlue, Color.Transparent)
                b.FlatAppearance.BorderSize = If(value, 1, 0)
            End Set
        End Property

        Friend Overrides Function Build(large As Boolean) As Control
            Dim img = If(large, If(ImageLarge, ImageSmall), If(ImageSmall, ImageLarge)), px = If(large, 32, 16)
            If img IsNot Nothing Then b.Image = New Bitmap(img, px, px)
            b.TextImageRelation = If(large, TextImageRelation.ImageAboveText, TextImageRelation.ImageBeforeText)
            b.Text = If(large, TextLine1 & vbLf & TextLine2, Trim(TextLine1 & " " & TextLine2)) & If(ButtonType = GroupButtonType.DropDown, " ▾", "")
            b.MinimumSize = New Size(If(large, 48, 0), 0)
            Return b
        End Function

        Private Sub Pressed(sender As Object, e As EventArgs)
            If ButtonType = GroupButtonType.DropDown Then
                KryptonContextMenu?.Show(b, New Point(0, b.Height))
                Return
            End If
            If ButtonType = GroupButtonType.Check Then Checked = Not Checked
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
    End Class

End Namespace
