Option Explicit On 

Imports System.DirectoryServices
Imports Norrivo.Common

Public Class SYSATROTreeNode
    Inherits TriStateTreeNode

    Private _de As DirectoryEntry

    Private _boLoaded As Boolean

    Public Event OnBeforeExpand(ByVal e As TreeViewCancelEventArgs)

    Friend Sub fireOnBeforeExpand(ByVal e As TreeViewCancelEventArgs)
        RaiseEvent OnBeforeExpand(e)

        Me.TreeView.Cursor = Cursors.WaitCursor
        ' Children load once; listeners are notified on every expand.
        If Me._boLoaded Then
            Me.TreeView.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim s As String

        Dim nStep As Long

        Dim node As SYSATROTreeNode
        Dim de As DirectoryEntry
        Try
            For Each de In Me._de.Children
                nStep += 1
                node = New SYSATROTreeNode
                node.Name = de.Path
                ' The node must join the tree before DirectoryEntry is set, because the setter
                ' reads TreeView as a DrasaRio.
                Me.Nodes.Add(node)
                node.DirectoryEntry = de

                ' Pass the parent's schema filter on to the child entry, when the tree has one
                ' (Mono's DirectoryEntries.SchemaFilter throws when read).
                If CType(Me.TreeView, DrasaRio.DrasaRio).SchemaFilter.Count > 0 Then
                    For Each s In Me._de.Children.SchemaFilter
                        de.Children.SchemaFilter.Add(s)
                    Next
                End If
                ' Every 100 children, pump messages so the window stays responsive.
                If nStep Mod 100 = 0 Then
                    Application.DoEvents()
                End If
            Next
        Catch e2 As Exception
            Me.TreeView.Cursor = Cursors.Default
            ' A failed enumeration is shown; the node keeps only its placeholder, stays closed and
            ' unloaded, so the next expand loads it again.
            MsgBox(e2.Message)
            Do While Me.Nodes.Count > 1
                Me.LastNode.Remove()
            Loop
            e.Cancel = True
            Exit Sub
        End Try
        ' Drops the "Empty" placeholder, which the setter added before any real child.
        Me.FirstNode.Remove()
        Me._boLoaded = True
        Me.TreeView.Cursor = Cursors.Default
    End Sub

    Public ReadOnly Property Loaded() As Boolean
        Get
            Return _boLoaded
        End Get
    End Property

    Public Property DirectoryEntry() As DirectoryEntry
        Get
            Return Me._de
        End Get
        Set(ByVal Value As DirectoryEntry)
            Dim s As String
            Dim browser As DrasaRio.DrasaRio
            Me._de = Value

            Text = Me._de.Name
            s = Me._de.SchemaClassName.ToLower
            browser = CType(Me.TreeView, DrasaRio.DrasaRio)
            If browser.imglstSmall.Images.ContainsKey(s) Then
                Me.ImageKey = s.ToLower
                Me.SelectedImageKey = s.ToLower
            Else
                Me.ImageKey = "Closed"
                Me.SelectedImageKey = "Closed"
            End If
            Me._boLoaded = False
            ' Placeholder child so the expand marker shows before children load.
            Me.Nodes.Add("Empty")
        End Set
    End Property

End Class
