' Extends the directory connection settings with filters for a source search: containers to
' include, DN lists to exclude, an LDAP condition and class names. Only the include list has
' logic. Its getter falls back to the inherited ConnectionRootObject, so a search has a starting
' entry. The last three properties are hidden from property grids but can still be set in code.
Option Compare Text

Imports System.ComponentModel

Public Class SourceDirectoryConnection
    Inherits DirectoryConnection
    ''' <summary>
    ''' Stays Nothing until it is assigned or first read through IncludeContainerDNList.
    ''' </summary>
    Private IncludeContainerDNList_() As String
    Private ExcludeContainerDNList_() As String
    Private ExcludeObjectDNList_() As String
    Private LDAPCondition_ As String
    Private IncludeClassNames_() As String

    <Description("Define here the subcontainers to include in the synchronisation in full qualified LDAP DN form, e.g. 'LDAP://server/cn=me,ou=you,dc=domain,dc=com'. Each defined container will be searched. Use the SourceContainers Wizard for assistance.")> _
    Public Property IncludeContainerDNList() As String()
        Get
            'Set to tree root 
            If IncludeContainerDNList_ Is Nothing OrElse ((IncludeContainerDNList_.Length = 0) OrElse (IncludeContainerDNList_.Length = 1 And IncludeContainerDNList_(0).Trim = "")) Then IncludeContainerDNList_ = New String() {Me.ConnectionRootObject}
            Return IncludeContainerDNList_
        End Get
        Set(ByVal Value() As String)
            ' Assigning Nothing or an empty array brings back the root fallback on the next read.
            IncludeContainerDNList_ = Value
        End Set
    End Property

    <DisplayName("ExcludeDNList"), Description("Case insensitive substring search in the objects DN to define excluded areas. Define here the subcontainers to exclude from the synchronisation in LDAP DN form, e.g. 'cn=me,ou=you,dc=domain,dc=com'. If the path to the object contains any of the values defined here, it will be excluded.")> _
    Public Property ExcludeContainerDNList() As String()
        Get
            Return ExcludeContainerDNList_
        End Get
        Set(ByVal Value() As String)
            ExcludeContainerDNList_ = Value
        End Set
    End Property

    ''' <summary>
    ''' Browsable(False) only hides this from the grid; callers can still read and write it.
    ''' </summary>
    <Browsable(False)> _
    Public Property ExcludeObjectDNList() As String()
        Get
            Return ExcludeObjectDNList_
        End Get
        Set(ByVal Value() As String)
            ExcludeObjectDNList_ = Value
        End Set
    End Property

    <Browsable(False)> _
    Public Property LDAPCondition() As String
        Get
            Return LDAPCondition_
        End Get
        Set(ByVal Value As String)
            LDAPCondition_ = Value
        End Set
    End Property

    <Browsable(False)> _
    Public Property IncludeClassNames() As String()
        Get
            Return IncludeClassNames_
        End Get
        Set(ByVal Value() As String)
            IncludeClassNames_ = Value
        End Set
    End Property
End Class
