''' <summary>
''' Contract for add-ins: each reports a name and version, and receives the LDAPSync instance
''' through Init.
''' </summary>
Public Interface AddInBase

    ReadOnly Property Name As String
    ReadOnly Property Version As Version

    Sub Init(GUI As LDAPSync)

End Interface
