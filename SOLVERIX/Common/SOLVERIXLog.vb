Namespace Common

    Public NotInheritable Class SOLVERIXLog

        Public Shared Sub TraceInformation(ByVal source As String, ByVal message As String, ByVal id As Integer, ByVal extra As String)
            ' Writes "source [id] message extra". For example, Status writes "Status [0] Loading
            ' ".
            Trace.TraceInformation("{0} [{1}] {2} {3}", source, id, message, extra)
        End Sub

        Public Shared Sub TraceException(ByVal source As String, ByVal ex As Exception, ByVal id As Integer, ByVal extra As String)
            ' Formatting the exception uses its ToString, so the type, message and stack trace are
            ' all logged.
            Trace.TraceError("{0} [{1}] {2} {3}", source, id, ex, extra)
        End Sub

    End Class

End Namespace
