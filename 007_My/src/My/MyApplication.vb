Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' WithEvents allows Handles clauses for Synch's events in this class.
        ''' </summary>
        Private WithEvents Synch As Agent
        Private objectHandled As Integer

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As ApplicationServices.StartupEventArgs)
            SOLVERIX.Common.SplashScreen.Show()
            main.init()
        End Sub

        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As ApplicationServices.UnhandledExceptionEventArgs)
            SOLVERIX.Common.SOLVERIXLog.TraceException("Application", e.Exception, 0, "")
            MessageBox.Show(e.Exception.Message, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub

    End Class

End Namespace
