' Turns a directory object into a list view row whose cells follow the column headers of the
' owning SYSATROListView. Assigning the DirectoryEntry property stores the entry, then walks the
' columns in order. The first column becomes the item text and each later column adds a sub-item.
' Afterwards an icon key is chosen from the small image list of the owning view. The item
' therefore has to be added to that view before the property is assigned.
Imports System.DirectoryServices

Namespace DrasaRio
Public Class SYSATROListViewItem
    Inherits System.Windows.Forms.ListViewItem
    Private _de As DirectoryEntry
    Private _result As SearchResult
    Private components As System.ComponentModel.IContainer = Nothing

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

#End Region

    ''' <summary>
    ''' Reading returns the stored entry. Assigning also builds the row's cells and icon from the
    ''' entry.
    ''' </summary>
    Public Property DirectoryEntry() As DirectoryEntry
        Get
            Return _de
        End Get
        Set(ByVal value As DirectoryEntry)
            _de = value
            ' Stays empty unless a ParentGUID column yields a value, and then decides the icon key
            ' at the end of the setter.
            Dim natParentGUID As String = ""
            ' The item must already be in a SYSATROListView, because its columns decide which values
            ' are shown.
            Dim sysatroLV As SYSATROListView = CType(Me.ListView, SYSATROListView)
            Dim propValue As Object = Nothing
            Dim colIndex As Integer
            ' If the item is not in a list view, the cast gives Nothing and this loop throws,
            ' because no Try surrounds it.
            For Each column As ColumnHeader In sysatroLV.Columns
                Dim colName As String = column.Text
                Try
                    If colName.ToUpper = "PARENTGUID" Then
                        ' Takes the last value of a multi-valued property; with three values the
                        ' index is 2. With no values the index is -1, the lookup throws, and the
                        ' empty Catch leaves natParentGUID empty.
                        Dim parentID As Integer = _
                        value.Properties(colName).Count - 1
                        natParentGUID = CStr(value.Properties(colName)(parentID))
                    End If
                Catch ex As Exception
                End Try
                ' colIndex starts at 0, so only the first column header sets Text and every later
                ' header appends one sub-item in header order.
                If colIndex = 0 Then
                    Try
                        ' Header text is compared in lower case, so "Name" and "NAME" both map to
                        ' the entry name. "path" and "adspath" both give Path. "class" and
                        ' "schemaclassname" both give SchemaClassName.
                        Select Case colName.ToLower
                            Case "name"
                                Me.Text = value.Name
                            Case "class"
                                Me.Text = value.SchemaClassName
                            Case "objectguid"
                                Me.Text = value.NativeGuid
                            Case "path"
                                Me.Text = value.Path
                            Case "adspath"
                                Me.Text = value.Path
                            Case "schemaclassname"
                                Me.Text = value.SchemaClassName
                            Case Else
                                ' Any other header is treated as a property name, and its Value is
                                ' read from the entry's property collection.
                                propValue = value.Properties(colName).Value
                                If propValue IsNot Nothing Then
                                    ' Array values go through ByteArrayToString (hex digits, no
                                    ' separator) rather than CStr.
                                    If IsArray(propValue) Then
                                        Me.Text = Global.Agent.ByteArrayToString( _
                                        value.Properties(colName).Value)
                                    Else
                                        Me.Text = CStr(propValue)
                                    End If
                                Else
                                    Me.Text = ""
                                End If
                        End Select
                    Catch ex As Exception
                        ' On failure the cell is set to an empty string, so one bad column does
                        ' not stop the others.
                        Me.Text = ""
                    End Try
                Else
                    Try
                        Select Case colName.ToLower
                            Case "name"
                                Me.SubItems.Add(value.Name)
                            Case "class"
                                Me.SubItems.Add(value.SchemaClassName)
                            Case "objectguid"
                                Me.SubItems.Add(value.NativeGuid)
                            Case "path"
                                Me.SubItems.Add(value.Path)
                            Case "adspath"
                                Me.SubItems.Add(value.Path)
                            Case "schemaclassname"
                                Me.SubItems.Add(value.SchemaClassName)
                            Case Else
                                propValue = value.Properties(colName).Value
                                If propValue IsNot Nothing Then
                                    If IsArray(propValue) Then
                                        Me.SubItems.Add(Global.Agent.ByteArrayToString( _
                                        value.Properties(colName).Value))
                                    Else
                                        Me.SubItems.Add(propValue)
                                    End If
                                Else
                                    Me.SubItems.Add("")
                                End If
                        End Select
                    Catch ex As Exception
                        ' Adding an empty sub-item on failure keeps one sub-item per column, so
                        ' later values stay under their own headers.
                        Me.SubItems.Add("")
                    End Try
                End If
                colIndex += 1
            Next
            Try
                ' With no parent value, the lower-cased schema class name is used as the key. For
                ' example, "user" selects the "user" image if the list has one.
                If natParentGUID = "" Then
                    natParentGUID = _de.SchemaClassName.ToLower
                End If
                ' Keys are lower-cased before lookup, and any key missing from the image list
                ' falls back to "default". Errors here are swallowed and leave ImageKey unchanged.
                If sysatroLV.imglstSmall.Images.ContainsKey(natParentGUID.ToLower) Then
                    Me.ImageKey = natParentGUID.ToLower
                Else
                    Me.ImageKey = "default"
                End If
            Catch ex As Exception
            End Try
        End Set
    End Property
End Class
End Namespace
