Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' WithEvents allows Handles clauses for Synch's events in this class.
        ''' </summary>
        Private WithEvents Synch As Agent
        Private objectHandled As Integer

    End Class

End Namespace
