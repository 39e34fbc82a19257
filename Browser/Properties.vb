' Lists the attributes of a directory entry in a ListView and shows the selected attribute in a
' PropertyGrid. Assigning DirEntry calls RefreshProperties, which fills the list from the entry's
' allowedAttributes. If that throws, it builds the list from the schema class's must-contain and
' may-contain lists, and if that also throws, from the entry's cached property names. GetValue
' turns a raw attribute value into display text and is shared by the list and the selection
' handler. Selecting a row wraps its value in one of the nested xprop types, chosen by the value's
' runtime type, and hands that wrapper to the grid.
Imports System.DirectoryServices
Public Class Properties

    Private mDirEntry As DirectoryEntry
    ''' <summary>
    ''' When True, the first listing path skips attributes whose GetValue text is empty; the schema
    ''' and cached-name paths ignore it.
    ''' </summary>
    Private mShowValues As Boolean

    ''' <summary>
    ''' Setting this does not rebuild the list; the new filter applies only on the next
    ''' RefreshProperties call.
    ''' </summary>
    Public Property ShowOnlyPropertiesWithValues() As Boolean
        Get
            Return mShowValues
        End Get
        Set(ByVal value As Boolean)
            mShowValues = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning Nothing makes every listing path throw, so the call ends in a message box showing
    ''' the first exception.
    ''' </summary>
    Public Property DirEntry() As DirectoryEntry
        Get
            Return mDirEntry
        End Get
        Set(ByVal value As DirectoryEntry)
            mDirEntry = value
            RefreshProperties()
        End Set
    End Property

    ''' <summary>
    ''' Clears the list, then tries three sources in order; each Exit Sub stops the chain once a
    ''' source finishes without throwing.
    ''' </summary>
    Public Sub RefreshProperties()
        Try
            Me.ListView1.Items.Clear()
            ' Loads only the constructed allowedAttributes attribute into the cache, so the names
            ' come from the server rather than from values already cached.
            mDirEntry.RefreshCache(New String() _
                {"allowedAttributes"})
            ' Under Mono a server without it (e.g. OpenLDAP) gives no values, not an exception: the same fallbacks apply.
            If mDirEntry.Properties("allowedAttributes").Count = 0 Then mDirEntry.RefreshCache() : Throw New NotSupportedException("allowedAttributes")
            For Each ss As String In mDirEntry.Properties("allowedAttributes")
                Dim it As New ListViewItem(ss)
                ' SubItems(0) is the row's own text, so the attribute name becomes the first
                ' column and the value goes into the added second column.
                it.SubItems(0).Text = ss
                Try
                    Dim s As String = GetValue(ss, mDirEntry)
                    ' A null value counts as empty, because VB string comparison treats Nothing as
                    ' equal to "".
                    If s <> "" Or mShowValues = False Then
                        it.SubItems.Add(GetValue(ss, mDirEntry))
                        Me.ListView1.Items.Add(it)
                    End If

                Catch ex As Exception
                End Try

            Next
            Exit Sub
        Catch ex As Exception
            Try
                Dim start_must As Integer
                ' InStr is 1-based and case-sensitive; if "/cn" is absent it returns 0, the length
                ' passed to Mid becomes -1, and Mid throws, which sends control to the cached-name
                ' fallback.
                start_must = InStr(mDirEntry.Path, "/cn", CompareMethod.Binary)
                Dim ou_start As Integer
                ou_start = InStr(mDirEntry.Path, "ou", CompareMethod.Binary)
                Dim s2 As String = Mid(mDirEntry.Path, 1, start_must - 1) & "/cn="
                Dim s3 As String = ",cn=Microsoft DMD," & Mid(mDirEntry.Path, ou_start, Len(mDirEntry.Path))
                Dim s As String = s2 & mDirEntry.SchemaClassName & s3
                ' The schema entry is only read for its name lists, and Using releases it once
                ' both loops have run.
                Using de As New DirectoryEntry(s, mDirEntry.Username, "<password>", AuthenticationTypes.None)

                    For Each ss As String In de.Properties("must-contain")
                        Dim it As New ListViewItem(ss)
                        it.SubItems(0).Text = ss
                        ' Mandatory attributes are shown in blue so they stand apart from the
                        ' optional ones added below.
                        it.ForeColor = Drawing.Color.Blue

                        Try

                            ' Values are still read from the browsed entry, not the schema entry.
                            ' Rows are added even when the value is empty or cannot be read.
                            it.SubItems.Add(GetValue(ss, mDirEntry))
                        Catch ex2 As Exception
                        End Try
                        Me.ListView1.Items.Add(it)
                    Next
                    For Each ss As String In de.Properties("may-contain")
                        Dim it As New ListViewItem(ss)
                        it.SubItems(0).Text = ss
                        Try

                            it.SubItems.Add(GetValue(ss, mDirEntry))
                        Catch ex2 As Exception
                        End Try
                        Me.ListView1.Items.Add(it)
                    Next
                End Using
                Exit Sub
            Catch ex2 As Exception
                Try
                    ' Last resort: lists whatever attribute names the entry's property cache
                    ' holds, so attributes without values do not appear.
                    For Each ss As String In mDirEntry.Properties.PropertyNames
                        Dim it As New ListViewItem(ss)
                        it.SubItems(0).Text = ss
                        Try
                            it.SubItems.Add(GetValue(ss, mDirEntry))
                        Catch ex3 As Exception
                        End Try
                        Me.ListView1.Items.Add(it)
                    Next
                    Exit Sub
                Catch ex3 As Exception
                    ' Reports the exception from the first attempt, not the later ones.
                    MsgBox(ex.Message)
                End Try
            End Try


        End Try
        Return

    End Sub

    ''' <summary>
    ''' Returns Nothing, a String, or a Long (from the HighPart/LowPart case), so callers must
    ''' accept any of these.
    ''' </summary>
    Public Function GetValue(ByVal propertyName As String, ByVal dirEntry As DirectoryEntry) As String
        ' The names guid, class and path in any casing are answered from the entry itself, so they
        ' never reach the property collection.
        Select Case propertyName.ToLower
            Case "guid"
                Return dirEntry.NativeGuid
            Case "class"
                Return dirEntry.SchemaClassName
            Case "path"
                Return (dirEntry.Path)
        End Select

        Dim o As Object = dirEntry.Properties(propertyName).Value
        ' Returns Nothing unchanged; callers that assign it to a String then see it as an empty
        ' string.
        If o Is Nothing Then Return o
        ' This is late bound. COM values with HighPart and LowPart are combined as a whole number,
        ' LowPart unsigned, e.g. HighPart 1, LowPart 5 gives 4294967301. Any other COM object gives
        ' "__comObject".
        If o.GetType.IsMarshalByRef = True Then
            Try
                Return ((CLng(o.HighPart) << 32) Or (CLng(o.LowPart) And &HFFFFFFFFL))
            Catch ex As Exception
                Return "__comObject"
            End Try
        End If
        If IsArray(o) = True Then
            If o(0).GetType.IsMarshalByRef = True Then
                Return "__comObject"
            End If

            ' Byte arrays become lowercase hex, two digits per byte, so {10, 255} gives "0aff".
            If TypeOf (o) Is Byte() Then
                Dim s As String = ""
                For Each B As Byte In CType(o, Byte())

                    s += B.ToString("x2")
                Next
                Return s

            End If
            ' Other arrays are joined with an asterisk, so {"a", "b"} gives "a*b".
            Return Join(o, "*")
        Else
            Return o
        End If

    End Function

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        ' With nothing selected the grid shows the DirectoryEntry object itself rather than one
        ' attribute.
        If Me.ListView1.SelectedItems.Count = 0 Then
            PropertyGrid1.SelectedObject = mDirEntry
            Exit Sub
        End If
        Try
            ' The row text is the attribute name, so it serves as the key into the property
            ' collection.
            Dim o As Object = mDirEntry.Properties(Me.ListView1.SelectedItems(0).Text).Value
            If TypeOf o Is String Then
                mSelectedProp = New StringProp(ListView1.SelectedItems(0).Text)
                mSelectedProp.Value = CStr(mDirEntry.Properties(Me.ListView1.SelectedItems(0).Text).Value)
            ElseIf TypeOf o Is Boolean Then
                mSelectedProp = New BoolProp(ListView1.SelectedItems(0).Text)
                mSelectedProp.Value = CBool(mDirEntry.Properties(Me.ListView1.SelectedItems(0).Text).Value)
            ElseIf TypeOf o Is Date Then
                mSelectedProp = New DateProp(ListView1.SelectedItems(0).Text)
                mSelectedProp.Value = CDate(mDirEntry.Properties(Me.ListView1.SelectedItems(0).Text).Value)
            ElseIf TypeOf o Is Integer Then
                mSelectedProp = New IntProp(ListView1.SelectedItems(0).Text)
                mSelectedProp.Value = CInt(mDirEntry.Properties(Me.ListView1.SelectedItems(0).Text).Value)
            ElseIf IsArray(o) = True Then
                ' Only the first element decides the array wrapper, and each loop below converts
                ' elements to that type.
                If TypeOf o(0) Is String Then
                    mSelectedProp = New StringArray(ListView1.SelectedItems(0).Text)
                    ' Converts each element with CStr, so a later element of another type throws
                    ' and the handler falls back to the xprop with text from GetValue.
                    mSelectedProp.Value = CType(o, System.Array).Cast(Of Object).Select(Function(v) CStr(v)).ToArray()
                ElseIf TypeOf o(0) Is Boolean Then
                    mSelectedProp = New BoolArrayProp(ListView1.SelectedItems(0).Text)
                    Dim ob(CType(o, System.Array).Length - 1) As Boolean
                    Dim i As Integer = 0
                    For Each bo As Boolean In CType(o, System.Array)
                        ob(i) = bo
                        i = i + 1
                    Next
                    mSelectedProp.Value = ob
                ElseIf TypeOf o(0) Is Date Then
                    mSelectedProp = New DateArrayProp(ListView1.SelectedItems(0).Text)
                    Dim ob(CType(o, System.Array).Length - 1) As Date
                    Dim i As Integer = 0
                    For Each bo As Date In CType(o, System.Array)
                        ob(i) = bo
                        i = i + 1
                    Next
                    mSelectedProp.Value = ob
                ElseIf TypeOf o(0) Is Integer Then
                    mSelectedProp = New IntArrayProp(ListView1.SelectedItems(0).Text)
                    Dim ob(CType(o, System.Array).Length - 1) As Integer
                    Dim i As Integer = 0
                    For Each bo As Integer In CType(o, System.Array)
                        ob(i) = bo
                        i = i + 1
                    Next
                    mSelectedProp.Value = ob
                Else
                    ' Arrays of any other element type, including byte arrays, are shown as the
                    ' text GetValue makes of them.
                    mSelectedProp = New xprop(ListView1.SelectedItems(0).Text)
                    mSelectedProp.Value = GetValue(ListView1.SelectedItems(0).Text, Me.mDirEntry)
                End If

            Else
                mSelectedProp = New xprop(ListView1.SelectedItems(0).Text)
                mSelectedProp.Value = GetValue(ListView1.SelectedItems(0).Text, Me.mDirEntry)

            End If
        Catch ex As Exception
            ' The typed attempt failed, so the row is retried as a plain xprop holding the
            ' GetValue text.
            Try
                mSelectedProp = New xprop(ListView1.SelectedItems(0).Text)
                mSelectedProp.Value = GetValue(ListView1.SelectedItems(0).Text, Me.mDirEntry)
            Catch ex2 As Exception
                ' Clearing the wrapper leaves the grid empty when even the text form cannot be
                ' read.
                mSelectedProp = Nothing
                MsgBox(ex2.Message)
            End Try

        End Try
        PropertyGrid1.SelectedObject = mSelectedProp

    End Sub

    ''' <summary>
    ''' Base wrapper the PropertyGrid shows: a fixed name given at construction and a value held as
    ''' Object, which the subclasses expose with specific types.
    ''' </summary>
    Class xprop
        Private mName As String
        Private mValue As Object
        Sub New(ByVal Name As String)
            mName = Name
        End Sub
        Public Property Value() As Object
            Get
                Return mValue
            End Get
            Set(ByVal value As Object)
                mValue = value
            End Set
        End Property
        Public ReadOnly Property Name() As String
            Get
                Return mName
            End Get
        End Property
    End Class
    Class StringProp
        Inherits xprop
        Sub New(ByVal Name As String)
            MyBase.New(Name)
        End Sub
        ''' <summary>
        ''' Overloads hides the base Value by name with a typed version that still stores into the
        ''' base field, so code holding an xprop reference, such as the selection handler, assigns
        ''' through the Object property.
        ''' </summary>
        Public Overloads Property Value() As String
            Get
                Return CType(MyBase.Value, String)
            End Get
            Set(ByVal value As String)
                MyBase.Value = value
            End Set
        End Property
    End Class
    Class BoolProp
        Inherits xprop
        Sub New(ByVal Name As String)
            MyBase.New(Name)
        End Sub
        Public Overloads Property Value() As Boolean
            Get
                Return CType(MyBase.Value, Boolean)
            End Get
            Set(ByVal value As Boolean)
                MyBase.Value = value
            End Set
        End Property
    End Class
    Class DateProp
        Inherits xprop
        Sub New(ByVal Name As String)
            MyBase.New(Name)
        End Sub
        Public Overloads Property Value() As Date
            Get
                Return CType(MyBase.Value, Date)
            End Get
            Set(ByVal value As Date)
                MyBase.Value = value
            End Set
        End Property
    End Class
    Class IntProp
        Inherits xprop
        Sub New(ByVal Name As String)
            MyBase.New(Name)
        End Sub
        Public Overloads Property Value() As Integer
            Get
                Return CType(MyBase.Value, Integer)
            End Get
            Set(ByVal value As Integer)
                MyBase.Value = value
            End Set
        End Property
    End Class
    Class StringArray
        Inherits xprop
        Sub New(ByVal Name As String)
            MyBase.New(Name)
        End Sub
        Public Overloads Property Value() As String()
            Get
                Return CType(MyBase.Value, String())
            End Get
            Set(ByVal value As String())
                MyBase.Value = value
            End Set
        End Property
    End Class
    Class BoolArrayProp
        Inherits xprop
        Sub New(ByVal Name As String)
            MyBase.New(Name)
        End Sub
        Public Overloads Property Value() As Boolean()
            Get
                Return CType(MyBase.Value, Boolean())
            End Get
            Set(ByVal value As Boolean())
                MyBase.Value = value
            End Set
        End Property
    End Class
    Class IntArrayProp
        Inherits xprop
        Sub New(ByVal Name As String)
            MyBase.New(Name)
        End Sub
        Public Overloads Property Value() As Integer()
            Get
                Return CType(MyBase.Value, Integer())
            End Get
            Set(ByVal value As Integer())
                MyBase.Value = value
            End Set
        End Property
    End Class
    Class DateArrayProp
        Inherits xprop
        Sub New(ByVal Name As String)
            MyBase.New(Name)
        End Sub
        Public Overloads Property Value() As Date()
            Get
                Return CType(MyBase.Value, Date())
            End Get
            Set(ByVal value As Date())
                MyBase.Value = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Follows the same pattern as the other wrappers, exposing the stored value as a byte array.
    ''' </summary>
    Class ByteArrayProp
        Inherits xprop
        Sub New(ByVal Name As String)
            MyBase.New(Name)
        End Sub
        Public Overloads Property Value() As Byte()
            Get
                Return CType(MyBase.Value, Byte())
            End Get
            Set(ByVal value As Byte())
                MyBase.Value = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds the wrapper currently shown in the grid; each selection change replaces it.
    ''' </summary>
    Dim mSelectedProp As xprop

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Reads the button's checked state straight into the filter field, then rebuilds the list
        ' so the change shows at once.
        mShowValues = ToolStripButton1.Checked
        RefreshProperties()

    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

End Class
