' Stand-in for the program's hidden strings. The texts behind NativeBridge.DecodeString(N) and the
' SelviVel.NetredirectCommon constants are not part of these sources; each gives a marker naming it.
Namespace App.Text
    Friend Module NativeBridge
        Public Function DecodeString(ByVal N As Integer) As String
            Return "[" & N & "]"
        End Function
    End Module
End Namespace

Namespace SelviVel.NetredirectCommon
    Friend Module NetredirectCommon
        Public Const _LDAP As String = "[_LDAP]"
        Public Const _ADSPATH1 As String = "[_ADSPATH1]"
        Public Const _ADSPATH2 As String = "[_ADSPATH2]"
    End Module
End Namespace
