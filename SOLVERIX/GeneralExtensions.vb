Public Module GeneralExtensions
    ''' <summary>
    ''' No translation tables exist, so every text is returned as it is.
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Function Translate(ByVal text As String, Optional ByVal context As String = "") As String
        Return text
    End Function
End Module
