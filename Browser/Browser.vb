' Hosts a directory browser window in which a tree control and a list control show entries below a
' directory root, and menu items or a double click open a Properties form for the chosen entry.
' Assigning CurrentConnection builds the root DirectoryEntry and hands the same entry to both
' controls. Connection choices come from the public xx collection, which must be filled before the
' form loads because Browser_Load copies it into lstConnections once. Nested keyed collections of
' connections, named queries and named property lists convert to indented UTF-16 XML text and
' back.
Imports System.Xml
Imports System.Xml.Serialization
Imports DrasaRio
Public Class Browser
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keyed by each connection's URL, so adding a second connection with a URL already present
    ''' throws an ArgumentException.
    ''' </summary>
    Private mConnections As New Browser.Connections()

    Private Updating As Boolean = False
    ''' <summary>
    ''' Because And binds tighter than OrElse, the test reads as (list has no root And the tree has
    ''' a selection) OrElse the two paths differ, so picking a node whose path the list already
    ''' shows does not reassign the list root.
    ''' </summary>
    Private Sub DrasaRio1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles DrasaRio1.AfterSelect
        If SysatroListView1.RootDirectoryEntry Is Nothing And DrasaRio1.SelectedDirectoryEntry IsNot Nothing OrElse Not SysatroListView1.RootDirectoryEntry.Path = DrasaRio1.SelectedDirectoryEntry.Path Then
            SysatroListView1.RootDirectoryEntry = DrasaRio1.SelectedDirectoryEntry

        End If
    End Sub


    ''' <summary>
    ''' Reads the list's selection; the handler below does the same for the tree's selection.
    ''' </summary>
    Private Sub PropertiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PropertiesToolStripMenuItem.Click
        If SysatroListView1.SelectedDirectoryEntry IsNot Nothing Then
            ShowProps(SysatroListView1.SelectedDirectoryEntry)
        End If
    End Sub

    Private Sub PropertiesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PropertiesToolStripMenuItem1.Click
        If DrasaRio1.SelectedDirectoryEntry IsNot Nothing Then
            ShowProps(DrasaRio1.SelectedDirectoryEntry)
        End If
    End Sub

    ''' <summary>
    ''' Shows the form modeless with this window as owner, so several Properties windows can stay
    ''' open beside the browser; the null check lets any caller pass Nothing safely.
    ''' </summary>
    Sub ShowProps(ByVal DirEntry As DirectoryServices.DirectoryEntry)
        If DirEntry IsNot Nothing Then
            Dim p As New Properties()
            p.DirEntry = DirEntry
            p.Show(Me)

        End If
    End Sub
    ''' <summary>
    ''' Unlike ShowProps, this opens the form modally, and the Using block disposes it after
    ''' ShowDialog returns, since closing a dialog shown that way does not dispose it.
    ''' </summary>
    Private Sub SysatroListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SysatroListView1.DoubleClick
        If SysatroListView1.SelectedDirectoryEntry IsNot Nothing Then
            Using P As New Properties()
                P.DirEntry = SysatroListView1.SelectedDirectoryEntry
                P.ShowDialog()
            End Using

        End If

    End Sub
    Private mConnection As Connection
    ''' <summary>
    ''' Setting this property performs the connect: it stores the connection, builds a
    ''' DirectoryEntry for it, makes that entry the root of both controls and then updates the
    ''' status bar and title.
    ''' </summary>
    Public Property CurrentConnection() As Connection
        Get
            Return mConnection
        End Get
        Set(ByVal value As Connection)
            mConnection = value
            Me.UseWaitCursor = True
            Status.Text = "Connecting... Please wait."

            ' DoEvents lets the wait cursor and the status text paint before the directory work
            ' below holds the UI thread.
            System.Windows.Forms.Application.DoEvents()
            Dim d As DirectoryServices.DirectoryEntry
            ' VB string comparison treats Nothing like "", so a connection whose user is Nothing
            ' or empty binds with only the URL and the current security context; otherwise user,
            ' password and the AuthenticationTypes flags are all passed.
            If mConnection.User <> "" Then

                d = New DirectoryServices.DirectoryEntry(mConnection.URL, mConnection.User, mConnection.PWD, mConnection.BindingOptions)
            Else
                d = New DirectoryServices.DirectoryEntry(mConnection.URL)

            End If

            Try

            Catch ex As Exception

            End Try
            ' Old list items are removed first, then both controls receive the same root entry d.
            SysatroListView1.Items.Clear()
            DrasaRio1.RootDirectoryEntry = d
            SysatroListView1.RootDirectoryEntry = d
            Me.UseWaitCursor = False
            Status.Text = "Connected to " & d.Path
            System.Windows.Forms.Application.DoEvents()
            ' The window title becomes the entry path, a dash, then the application title from the
            ' assembly info.
            Me.Text = d.Path & " - " & My.Application.Info.Title
        End Set
    End Property

    Private Sub btnConnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConnect.Click
        ' xx is read at the combo box's SelectedIndex, so its items must be kept in the same order
        ' as lstConnections. With nothing selected the index is -1 and there is nothing to connect to.
        If lstConnections.SelectedIndex = -1 Then Exit Sub
        ' The selected item's ConnectionString becomes the new Connection's URL, and assigning
        ' CurrentConnection triggers the connect in its setter.
        CurrentConnection = New Connection(xx.Item(lstConnections.SelectedIndex).ConnectionString, xx.Item(lstConnections.SelectedIndex).User, xx.Item(lstConnections.SelectedIndex).Password, xx.Item(lstConnections.SelectedIndex).BindingOptions)

    End Sub
    ''' <summary>
    ''' Public so the code creating the form can fill it before the form is shown; items added after
    ''' Load do not reach lstConnections.
    ''' </summary>
    Public xx As New Collections.ObjectModel.Collection(Of DirectoryConnection)

    Private Sub Browser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lstConnections.Items.AddRange(xx.ToArray())
        ' Preselecting the first item lets btnConnect work without a manual pick; with an empty
        ' collection nothing is selected and btnConnect exits early.
        If xx.Count > 0 Then lstConnections.SelectedIndex = 0
    End Sub


#Region "Connections"
    ''' <summary>
    ''' The same XML round trip is repeated below for Queries and PropertyColls, differing only in
    ''' item type and key.
    ''' </summary>
    <Serializable()> _
    Public Class Connections
        Inherits System.Collections.ObjectModel.KeyedCollection(Of String, Connection)
        Protected Overrides Function GetKeyForItem(ByVal item As Connection) As String
            Return item.URL
        End Function
        ''' <summary>
        ''' Encodes the text as UTF-16 bytes in a memory stream and deserializes a new Connections
        ''' from it, leaving this instance unchanged. On any failure it shows the message and stack
        ''' trace in a message box and returns this same instance.
        ''' </summary>
        Public Function NewFromString(ByVal SerializerString As String) As Connections
            Try


                Dim FromXml As Connections
                Dim Stream As New System.IO.MemoryStream
                Dim Bytes() As Byte = System.Text.Encoding.Unicode.GetBytes(SerializerString)
                Stream.Write(Bytes, 0, Bytes.Length)
                Stream.Flush()
                ' After Write the position sits at the end, so without rewinding the reader would
                ' find no data.
                Stream.Position = 0
                Dim readXml As Xml.XmlReader = XmlReader.Create(Stream)
                Dim ser As XmlSerializer = New XmlSerializer(GetType(Connections))
                FromXml = CType(ser.Deserialize(readXml), Connections)
                Return FromXml
            Catch ex As Exception
                MessageBox.Show("General Error: " & ex.Message & ex.StackTrace)
                Return Me
            End Try
        End Function
        ''' <summary>
        ''' Serializes this collection as indented UTF-16 XML into a memory stream, rewinds it and
        ''' reads it back as a string; since both directions use UTF-16, this text is the form
        ''' NewFromString reads.
        ''' </summary>
        Public Overloads Function ToString() As String
            Dim ser As New XmlSerializer(GetType(Connections))
            Dim s As New System.IO.MemoryStream()
            Dim writer As New XmlTextWriter(s, System.Text.Encoding.Unicode)

            writer.Formatting = System.Xml.Formatting.Indented
            ser.Serialize(writer, Me)
            ' Serialize leaves the stream positioned at its end, so the reader needs it rewound to
            ' the start.
            s.Seek(0, System.IO.SeekOrigin.Begin)
            Dim sr As New System.IO.StreamReader(s)
            Return sr.ReadToEnd

        End Function
    End Class
    <Serializable()> _
    Public Class Connection
        Private mUSer As String
        Private mURL As String
        Private mPWD As String
        Private mBinding As DirectoryServices.AuthenticationTypes
        ''' <summary>
        ''' Goes through the property setters, so any logic later added to them also runs on
        ''' construction.
        ''' </summary>
        Sub New(ByVal URL As String, ByVal User As String, ByVal PWD As String, ByVal bindingOptions As DirectoryServices.AuthenticationTypes)
            Me.URL = URL
            Me.User = User
            Me.PWD = PWD
            Me.BindingOptions = bindingOptions
        End Sub
        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to rebuild items; it then sets
        ''' the public properties from the XML elements.
        ''' </summary>
        Sub New()

        End Sub
        Public Property PWD() As String
            Get
                Return mPWD
            End Get
            Set(ByVal value As String)
                mPWD = value
            End Set
        End Property

        Public Property User() As String
            Get
                Return mUSer
            End Get
            Set(ByVal value As String)
                mUSer = value
            End Set
        End Property

        Public Property URL() As String
            Get
                Return mURL
            End Get
            Set(ByVal value As String)
                mURL = value
            End Set
        End Property
        Public Property BindingOptions() As DirectoryServices.AuthenticationTypes
            Get
                Return mBinding
            End Get
            Set(ByVal value As DirectoryServices.AuthenticationTypes)
                mBinding = value
            End Set
        End Property
    End Class
#End Region

#Region "Queries"
    ''' <summary>
    ''' Named queries keyed by Name, so two queries with the same name cannot coexist in one
    ''' collection.
    ''' </summary>
    <Serializable()> _
    Public Class Queries
        Inherits System.Collections.ObjectModel.KeyedCollection(Of String, Query)
        Protected Overrides Function GetKeyForItem(ByVal item As Query) As String
            Return item.Name
        End Function
        ''' <summary>
        ''' Same round trip as Connections.NewFromString: a fresh Queries on success, this instance
        ''' after a message box on failure.
        ''' </summary>
        Public Function NewFromString(ByVal SerializerString As String) As Queries
            Try


                Dim FromXml As Queries
                Dim Stream As New System.IO.MemoryStream
                Dim Bytes() As Byte = System.Text.Encoding.Unicode.GetBytes(SerializerString)
                Stream.Write(Bytes, 0, Bytes.Length)
                Stream.Flush()
                Stream.Position = 0
                Dim readXml As XmlReader = XmlReader.Create(Stream)
                Dim ser As XmlSerializer = New XmlSerializer(GetType(Queries))
                FromXml = CType(ser.Deserialize(readXml), Queries)
                Return FromXml
            Catch ex As Exception
                MessageBox.Show("General Error: " & ex.Message & ex.StackTrace)
                Return Me
            End Try
        End Function
        ''' <summary>
        ''' Same indented UTF-16 output as Connections.ToString, for the query list.
        ''' </summary>
        Public Overloads Function ToString() As String
            Dim ser As New XmlSerializer(GetType(Queries))
            Dim s As New System.IO.MemoryStream()
            Dim writer As New XmlTextWriter(s, System.Text.Encoding.Unicode)
            writer.Formatting = Formatting.Indented
            ser.Serialize(writer, Me)
            s.Seek(0, System.IO.SeekOrigin.Begin)
            Dim sr As New System.IO.StreamReader(s)
            Return sr.ReadToEnd

        End Function
    End Class
    ''' <summary>
    ''' Pairs a name, used as the collection key, with the query text.
    ''' </summary>
    <Serializable()> _
    Public Class Query
        Private mName As String
        Private mQuery As String
        Sub New(ByVal Name As String, ByVal Query As String)
            Me.Name = Name
            Me.Query = Query
        End Sub
        ''' <summary>
        ''' Parameterless constructor required by XmlSerializer when rebuilding queries.
        ''' </summary>
        Sub New()

        End Sub
        Public Property Name() As String
            Get
                Return mName
            End Get
            Set(ByVal value As String)
                mName = value
            End Set
        End Property
        Public Property Query() As String
            Get
                Return mQuery
            End Get
            Set(ByVal value As String)
                mQuery = value
            End Set
        End Property
    End Class
#End Region

#Region "PropertyCollections"
    ''' <summary>
    ''' Named property lists keyed by Name; adding a duplicate name throws.
    ''' </summary>
    <Serializable()> _
    Public Class PropertyColls
        Inherits System.Collections.ObjectModel.KeyedCollection(Of String, PropertyColl)
        Protected Overrides Function GetKeyForItem(ByVal item As PropertyColl) As String
            Return item.Name
        End Function
        ''' <summary>
        ''' Same deserialization path and failure behavior as the other NewFromString methods.
        ''' </summary>
        Public Function NewFromString(ByVal SerializerString As String) As PropertyColls
            Try


                Dim FromXml As PropertyColls
                Dim Stream As New System.IO.MemoryStream
                Dim Bytes() As Byte = System.Text.Encoding.Unicode.GetBytes(SerializerString)
                Stream.Write(Bytes, 0, Bytes.Length)
                Stream.Flush()
                Stream.Position = 0
                Dim readXml As XmlReader = XmlReader.Create(Stream)
                Dim ser As XmlSerializer = New XmlSerializer(GetType(PropertyColls))
                FromXml = CType(ser.Deserialize(readXml), PropertyColls)
                Return FromXml
            Catch ex As Exception
                MessageBox.Show("General Error: " & ex.Message & ex.StackTrace)
                Return Me
            End Try
        End Function
        Public Overloads Function ToString() As String
            Dim ser As New XmlSerializer(GetType(PropertyColls))
            Dim s As New System.IO.MemoryStream()
            Dim writer As New XmlTextWriter(s, System.Text.Encoding.Unicode)

            writer.Formatting = Formatting.Indented
            ser.Serialize(writer, Me)
            s.Seek(0, System.IO.SeekOrigin.Begin)
            Dim sr As New System.IO.StreamReader(s)
            Return sr.ReadToEnd

        End Function
    End Class
    <Serializable()> _
    Public Class PropertyColl
        Private mName As String
        ''' <summary>
        ''' Holds the array reference as given, so later changes the caller makes to that array show
        ''' through this object.
        ''' </summary>
        Private mProperties() As String
        Sub New(ByVal Name As String, ByVal Properties() As String)
            Me.Name = Name
            Me.Properties = Properties
        End Sub
        ''' <summary>
        ''' Parameterless constructor required by XmlSerializer; Properties stays Nothing until the
        ''' XML or a caller sets it.
        ''' </summary>
        Sub New()

        End Sub
        Public Property Name() As String
            Get
                Return mName
            End Get
            Set(ByVal value As String)
                mName = value
            End Set
        End Property
        Public Property Properties() As String()
            Get
                Return mProperties
            End Get
            Set(ByVal value As String())
                mProperties = value
            End Set
        End Property
    End Class
#End Region

End Class
