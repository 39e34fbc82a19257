' Stands in for the Krypton toolkit (ComponentFactory.Krypton.Toolkit): context menus, shown as a
' ContextMenuStrip built from the current items each time the menu opens.
Namespace ComponentFactory.Krypton.Toolkit

    Public Class KryptonContextMenu
        Private ReadOnly strip As New ContextMenuStrip
        Public ReadOnly Property Items As New KryptonContextMenuItemCollection
        Friend Sub Show(c As Control, p As Point)
            strip.Items.Clear()
            Items.Fill(strip.Items)
            strip.Show(c, p)
        End Sub
    End Class

    Public Class KryptonContextMenuItemCollection
        Inherits List(Of KryptonContextMenuItemBase)
        Friend Sub Fill(t As ToolStripItemCollection)
            For Each i In Me
                i.AddTo(t)
            Next
        End Sub
    End Class

    Public MustInherit Class KryptonContextMenuItemBase
        Friend MustOverride Sub AddTo(t As ToolStripItemCollection)
    End Class

    Public Class KryptonContextMenuItems
        Inherits KryptonContextMenuItemBase
        Public ReadOnly Property Items As New KryptonContextMenuItemCollection
        ''' <summary>
        ''' Nested items are flattened into the parent strip with no grouping or heading, unlike
        ''' Krypton, which draws a KryptonContextMenuItems block as its own section.
        ''' </summary>
        Friend Overrides Sub AddTo(t As ToolStripItemCollection)
            Items.Fill(t)
        End Sub
    End Class

    Public Class KryptonContextMenuSeparator
        Inherits KryptonContextMenuItemBase
        Friend Overrides Sub AddTo(t As ToolStripItemCollection)
            t.Add(New ToolStripSeparator)
        End Sub
    End Class

    Public Class KryptonContextMenuItem
        Inherits KryptonContextMenuItemBase
        Public Property Text As String
        Public Property Image As Image
        Public Property Tag As Object
        Public Event Click As EventHandler
        Friend Overrides Sub AddTo(t As ToolStripItemCollection)
            t.Add(Text, Image, AddressOf RaiseClick)
        End Sub
        Private Sub RaiseClick(sender As Object, e As EventArgs)
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
    End Class

End Namespace
