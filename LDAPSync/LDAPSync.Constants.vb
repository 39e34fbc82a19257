Partial Public Class LDAPSync
    ' Lower-case name of the enumEvent that BusinessRule ties to StopAll.
    Public Const BR_ON_CREATE As String = "destinationdirectory_beforecreatingnewobject"
End Class
