Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' WithEvents allows Handles clauses for Synch's events in this class.
        ''' </summary>
        Private WithEvents Synch As Agent
        ''' <summary>
        ''' Overwritten, not summed, after each enabled run, so the closing trace reports the count
        ''' ProjectFiles held after the last run.
        ''' </summary>
        Private objectHandled As Integer

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As ApplicationServices.StartupEventArgs)
            ' Nothing means an interactive start: the splash shows, init runs, and the window
            ' opens as usual.
            Dim run() As String = Global.LDAPSync.RunArguments(e.CommandLine)
            If run Is Nothing Then SOLVERIX.Common.SplashScreen.Show()
            Global.main.init()
            If run Is Nothing Then Return
            ' /RUN: every enabled definition runs without the window; the history it adds is saved.
            e.Cancel = True
            ' run(0) names the project file; override is False, so the version and application
            ' checks in LoadProject apply.
            Dim project As SynchronisationProject = ProjectFiles.LoadProject(run(0), False, Global.main.validVersions)
            Synch = New Agent With {.SynchronisationProject = project}
            ' Settings points the one Agent at each enabled definition in turn; disabled ones are
            ' skipped.
            For Each s As Synchronisation In project.Synchronisations
                If s.Enabled Then
                    Synch.Settings = s
                    Dim result As enumProcessingOptions = Synch.RunSynchronisation(True, run(1))
                    objectHandled = ProjectFiles.objectHandled
                    ' StopAll ends the loop early and skips the later definitions, but the project
                    ' is still saved below.
                    If result = enumProcessingOptions.StopAll Then Exit For
                End If
            Next
            ' SaveProject also stamps every definition's Version with this program's version.
            ProjectFiles.SaveProject(run(0), project)
            SOLVERIX.Common.SOLVERIXLog.TraceInformation("Run", run(0) & ": " & objectHandled & " objects handled", 0, "")
        End Sub

        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As ApplicationServices.UnhandledExceptionEventArgs)
            ' The exception is logged before the modal box, which waits for the user.
            SOLVERIX.Common.SOLVERIXLog.TraceException("Application", e.Exception, 0, "")
            MessageBox.Show(e.Exception.Message, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' The user goes on with the open project.
            e.ExitApplication = False
        End Sub

    End Class

End Namespace
