Partial Public Class Agent

    ''' <summary>
    ''' The DN of an ADsPath: "LDAP://server:389/cn=a,dc=b" and "LDAP://cn=a,dc=b" give "cn=a,dc=b".
    ''' </summary>
    Public Function ConvertPathToDN(ByVal Path As String) As String
        Dim dn As String = Path
        If dn.Contains("://") Then dn = dn.Substring(dn.IndexOf("://") + 3)
        ' A server part ends at a "/" that comes before the first "=".
        If dn.IndexOf("/") >= 0 AndAlso dn.IndexOf("/") < dn.IndexOf("=") Then dn = dn.Substring(dn.IndexOf("/") + 1)
        Return dn
    End Function

    Public Function SynchronizeDestination(ByVal results As DirectoryServices.SearchResultCollection) As enumProcessingOptions
        Throw New NotImplementedException("[provisioning]")
    End Function

    Public Function SynchronizeObjectAttributes(ByVal update As Boolean, ByVal searchResult As DirectoryServices.SearchResult, ByVal destObject As DirectoryServices.DirectoryEntry, ByVal destContainer As DirectoryServices.DirectoryEntry, ByVal changeMarker As String, ByVal destConnection As DirectoryConnection) As enumProcessingOptions
        Throw New NotImplementedException("[provisioning]")
    End Function

    Public Function GetSourceValueForAttributeMapping(ByVal mapping As AttributeMappingBase, ByVal searchResult As DirectoryServices.SearchResult, ByVal destConnection As DirectoryConnection) As Object
        Throw New NotImplementedException("[provisioning]")
    End Function

    Public Function ResolveMappedSourceValue(ByVal mapping As AttributeMappingBase, ByVal entry As DirectoryServices.DirectoryEntry, ByVal destConnection As DirectoryConnection) As Object
        Throw New NotImplementedException("[provisioning]")
    End Function

End Class
