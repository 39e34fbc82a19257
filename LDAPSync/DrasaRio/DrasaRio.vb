' Shows a directory-services hierarchy as a tree. Setting RootDirectoryEntry clears the nodes,
' rewrites the entry's path, copies any SchemaFilter strings onto the entry's children filter and
' hands the entry to Connect. Connect adds one root SYSATROTreeNode that holds the entry. Each
' expansion is passed to the expanding node's fireOnBeforeExpand, and SelectedDirectoryEntry reads
' the entry back from the selected node. SchemaFilter must be filled before RootDirectoryEntry is
' set, because the filter is copied only at that moment.
Option Strict On
Option Explicit On

Imports System.DirectoryServices

Namespace DrasaRio
    Public Class DrasaRio

        Public Sub New()
            MyBase.New()

            'This call is required by the Component Designer.
            InitializeComponent()

            With Me.imglstSmall

                Dim oBMP As System.Drawing.Bitmap

                ' Each image in the list is copied pixel by pixel onto the last image in the list,
                ' so the last image ends up holding the pixels of the final pass.
                For Each oBMP In .Images
                    Dim oTestImage As System.Drawing.Bitmap
                    Dim x As Integer
                    Dim y As Integer
                    oTestImage = CType(.Images(.Images.Count - 1), Bitmap)
                    For x = 0 To oTestImage.Width - 1
                        For y = 0 To oTestImage.Height - 1
                            oTestImage.SetPixel(x, y, oBMP.GetPixel(x, y))
                        Next y
                    Next x
                Next

            End With
        End Sub

        Public Sub AddBitmap(ByVal oImageList As ImageList, ByVal oBmpSource As System.Drawing.Bitmap)
            ' The bitmap is turned into an icon through its GetHicon handle before it is added.
            oImageList.Images.Add(System.Drawing.Icon.FromHandle(oBmpSource.GetHicon))
        End Sub

        ''' <summary>
        ''' Returns an image as specified in the resources file.
        ''' Used in Me.imglstSmall
        ''' </summary>
        ''' <param name="strName">image name as specified in Resource file</param>
        Public Function GetMyResourcesImage(ByVal strName As String) As Drawing.Image
            ' A name that is not in the resources gives Nothing, while a resource that is not an
            ' Image makes DirectCast throw.
            Return DirectCast(My.Resources.ResourceManager.GetObject(strName), Drawing.Image)
        End Function

        Private WithEvents mDirectoryEntry As System.DirectoryServices.DirectoryEntry

        Protected Overrides Sub OnBeforeExpand(ByVal e As System.Windows.Forms.TreeViewCancelEventArgs)

            ' Every node in this tree must be a SYSATROTreeNode. Any other node type makes this cast
            ' throw.
            With CType(e.Node, SYSATROTreeNode)
                .fireOnBeforeExpand(e)

            End With
        End Sub
        Private m_SchemaFilter As Collections.Specialized.StringCollection
        Public Property SchemaFilter() As Collections.Specialized.StringCollection
            Get
                ' Created on first read, so the getter never returns Nothing, even after Nothing
                ' is assigned.
                If m_SchemaFilter Is Nothing Then
                    m_SchemaFilter = New Collections.Specialized.StringCollection
                End If
                Return m_SchemaFilter
            End Get

            Set(ByVal Value As Collections.Specialized.StringCollection)
                m_SchemaFilter = Value
            End Set
        End Property

        Public Property RootDirectoryEntry() As DirectoryEntry
            Get
                Return Me.mDirectoryEntry
            End Get
            Set(ByVal Value As DirectoryEntry)
                Me.mDirectoryEntry = Value
                ' The nodes are cleared first, so assigning Nothing leaves an empty tree.
                Me.Nodes.Clear()

                If Value IsNot Nothing Then
                    If Value.Path.ToLower.StartsWith("") Then
                        ' Mid is 1-based, so Mid(path, 7) keeps the path from the seventh
                        ' character on and drops the first six.
                        Value.Path = Mid(Value.Path, 7)
                        Value.Path = "" & Value.Path
                    ElseIf Value.Path.ToLower.StartsWith("") Then
                        Value.Path = Mid(Value.Path, 6)
                        Value.Path = "" & Value.Path
                    Else
                        Value.Path = "" & Value.Path
                    End If

                    ' This checks the field rather than the property, so a filter that was never
                    ' read or assigned is skipped.
                    If m_SchemaFilter IsNot Nothing Then

                        Dim s As String

                        For Each s In m_SchemaFilter
                            Value.Children.SchemaFilter.Add(s)
                        Next s
                    End If

                    Me.Connect(Value)
                End If

            End Set
        End Property
        Public ReadOnly Property SelectedDirectoryEntry() As System.DirectoryServices.DirectoryEntry
            Get
                Dim oNode As SYSATROTreeNode
                oNode = CType(Me.SelectedNode, SYSATROTreeNode)
                If oNode Is Nothing Then
                    Return Nothing
                Else
                    Return oNode.DirectoryEntry
                End If
            End Get
        End Property

        ''' <summary>
        ''' Connect does not clear the tree, so each call adds another root node.
        ''' </summary>
        Public Sub Connect(ByVal value As System.DirectoryServices.DirectoryEntry)
            Dim nod As New SYSATROTreeNode

            Try

                ' If assigning the entry or reading its path throws, the node added here is
                ' removed again and the message is shown.
                Me.Nodes.Add(nod)

                nod.DirectoryEntry = value

                ' Using the path as the node's Name lets the collection find this node by its
                ' path.
                nod.Name = value.Path

            Catch ex As System.Exception
                Me.Nodes.Remove(nod)

                MsgBox(ex.Message, MsgBoxStyle.OkOnly, "")
            End Try
        End Sub


        Private Sub DrasaRio_BeforeCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles Me.BeforeCheck

        End Sub
    End Class
End Namespace
