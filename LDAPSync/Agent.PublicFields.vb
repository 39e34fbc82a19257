Imports System.DirectoryServices
Imports MSScriptControl


Partial Public Class Agent

#Region "Public instance fields"


#End Region

End Class
