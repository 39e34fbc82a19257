' Holds the settings for binding to one LDAP directory and turns the server name and root DN into
' a single connection string. The DirectoryServer setter normalizes the server text when it is
' stored. ConnectionString is rebuilt on every read from that stored server and
' ConnectionRootObject, so it always reflects their current values. The class attributes let a
' property grid expand the object and open a custom editor, and ToString supplies the collapsed
' text.
Option Compare Text

Imports System.ComponentModel
Imports System.Drawing.Design
Imports App.Text

<DefaultBindingProperty("ConnectionString"), TypeConverter(GetType(ExpandableObjectConverter)), Editor(GetType(DirectoyConnectionDesigner), GetType(System.Drawing.Design.UITypeEditor))> _
Public Class DirectoryConnection
    ''' <summary>
    ''' ActiveDirectory and Exchange55 both equal 0. Later members count on from the previous value,
    ''' so SUNOne is 1, OpenLDAP 2 and Other 3.
    ''' </summary>
    Public Enum enumDirectoryType As Integer
        ActiveDirectory = 0
        Exchange55 = 0
        SUNOne
        OpenLDAP
        Other
    End Enum

    <Description("Set the searchflag for the LDAP server to return results asynchronously.")> _
    Public Property AsynchronousQuery() As Boolean

    ''' <summary>
    ''' Every string starts at empty rather than Nothing, so ConnectionString can compare and
    ''' concatenate them at once. DirectoryServer_ is set directly, which skips the setter's prefix
    ''' stripping. Binding defaults to Secure authentication.
    ''' </summary>
    Sub New()
        BindingOptions = System.DirectoryServices.AuthenticationTypes.Secure
        ConnectionRootObject = ""
        Partition = ""
        DirectoryServer_ = ""
        User = ""
        Password = ""
    End Sub

    ''' <summary>
    ''' Property grids show this as the collapsed text of the expandable object.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.ConnectionString
    End Function

    <Description("Defined the type of directory that you will be connecting to. Correct setting is required for the synchronization to work.")> _
    Public Property DirectoryType() As enumDirectoryType

    <Description("The distinguishedName (DN) of the root object.")> _
    Public Property ConnectionRootObject() As String


    <Browsable(False), Description("The fully qualified connection string to the selected root object of your connection.")> _
    Public ReadOnly Property ConnectionString() As String
        Get
            ' The string is built fresh on every read. With no server, the root DN stands alone,
            ' and with no root, the server stands alone. With both, e.g. server "srv1" and root
            ' "dc=corp", the result is srv1, then a decoded separator, then dc=corp.
            Dim ConnectionStringS As String = ""
            If Me.DirectoryServer = "" Then
                ConnectionStringS = Me.ConnectionRootObject
            ElseIf Me.ConnectionRootObject = "" Then
                ConnectionStringS = Me.DirectoryServer
            Else
                ConnectionStringS = String.Concat(Me.DirectoryServer, NativeBridge.DecodeString(62284), Me.ConnectionRootObject)
            End If
            ' If the lowercased result already contains any of three decoded markers, no prefix is
            ' added and at most one decoded substring swap is applied; the first matching test
            ' wins. Otherwise a decoded prefix is put in front.
            If ConnectionStringS.ToLower.Contains(NativeBridge.DecodeString(62290)) Or ConnectionStringS.ToLower.Contains(NativeBridge.DecodeString(62304)) Or ConnectionStringS.ToLower.Contains(NativeBridge.DecodeString(62314)) Then
                If ConnectionStringS.ToLower.Contains(NativeBridge.DecodeString(62348)) Then
                    ConnectionStringS = ConnectionStringS.Replace(NativeBridge.DecodeString(62362), NativeBridge.DecodeString(62376))
                ElseIf ConnectionStringS.ToLower.Contains(NativeBridge.DecodeString(62390)) Then
                    ConnectionStringS = ConnectionStringS.Replace(NativeBridge.DecodeString(62406), NativeBridge.DecodeString(62422))
                ElseIf ConnectionStringS.ToLower.Contains(NativeBridge.DecodeString(62438)) Then
                    ConnectionStringS = ConnectionStringS.Replace(NativeBridge.DecodeString(62448), NativeBridge.DecodeString(62458))
                End If
            Else
                ConnectionStringS = String.Concat(NativeBridge.DecodeString(62330), ConnectionStringS)
            End If
            Return ConnectionStringS
        End Get
    End Property

    <Description("The type of authentication to be used when connecting to the directory. NOTE: Some directories do not support all types of authentication.")> _
    Public Property BindingOptions() As System.DirectoryServices.AuthenticationTypes

    <Description("Enter a valid DN to a partition if required and no default partition is supplied by the directory server (i.e.: Active Directory defaults to the common data partition).")> _
    Public Property Partition() As String


    ''' <summary>
    ''' Backing field for DirectoryServer, which ConnectionString reads through the getter.
    ''' </summary>
    Private DirectoryServer_ As String
    <Description("The DNS or WINS Name or an IP address pointing to the directory server. Localhost can be host if the directory server is located on the same machine.")> _
    Public Property DirectoryServer() As String
        Get
            Return Me.DirectoryServer_
        End Get
        Set(ByVal Value As String)
            ' Value must not be Nothing, since ToLower is called on it next. If the value starts
            ' with one decoded prefix, its first five characters are dropped. The remainder is
            ' then tested against a second prefix, which drops two more, so a single assignment
            ' can strip both.
            Me.DirectoryServer_ = Value
            If Me.DirectoryServer_.ToLower.StartsWith(NativeBridge.DecodeString(62468)) Then
                Me.DirectoryServer_ = Me.DirectoryServer_.Remove(0, 5)
            End If
            If Me.DirectoryServer_.ToLower.StartsWith(NativeBridge.DecodeString(62482)) Then
                Me.DirectoryServer_ = Me.DirectoryServer_.Remove(0, 2)
            End If
        End Set
    End Property

    <Description("REQUIRED: The username to connect to the directory.")> _
    Public Property User() As String

    ''' <summary>
    ''' PasswordPropertyText makes property grids mask the value on screen. The property still holds
    ''' the plain string in memory.
    ''' </summary>
    <System.ComponentModel.PasswordPropertyText(True), Description("REQUIRED: The password to connect to the directory. (Note: All data will be encrypted when saved.)")> _
    Public Property Password() As String
End Class
