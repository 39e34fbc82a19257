Option Compare Text

Partial Public Class LDAPSync

    ''' <summary>
    ''' Runs every definition of the project whose Enabled is on. False makes it a test run.
    ''' </summary>
    Public Sub Run(ByVal commitChanges As Boolean)
        RunSynchronisations(SynchronisationProject.Synchronisations.Where(Function(s) s.Enabled).ToList, commitChanges)
    End Sub

    Public Sub runSelected(ByVal commitChanges As Boolean)
        If CurrentSynchronisation IsNot Nothing Then RunSynchronisations({CurrentSynchronisation}, commitChanges)
    End Sub

    ''' <summary>
    ''' Runs the definitions one after another in the log window, until one ends with StopAll or the
    ''' user stops. The licence dialog is shown once per session when the licence stopped commits.
    ''' </summary>
    Private Sub RunSynchronisations(ByVal synchs As IList(Of Synchronisation), ByVal commitChanges As Boolean)
        Dim failed, licenceStopped As Boolean
        Synch = New Agent With {.SynchronisationProject = SynchronisationProject}
        LogPopUp = New SynchronisationLog With {.SynchronizationProject = SynchronisationProject, .SynchRunning = True}
        LogPopUp.Show(Me)
        For Each s As Synchronisation In synchs
            ' A counter of 0 makes the window show a single run as "1 of 1".
            If synchs.Count > 1 Then LogPopUp.CurrentSynchronizationCounter = SynchronisationProject.Synchronisations.IndexOf(s) + 1
            Synch.Settings = s
            Try
                Dim result As enumProcessingOptions = Synch.RunSynchronisation(commitChanges)
                failed = failed Or Synch.RunHistoryItem.RunStatus <> RunHistoryItem.enumRunStatus.SuccessfullyFinishedNoError
                licenceStopped = licenceStopped Or (commitChanges And Not Synch.RunHistoryItem.CommitChanges)
                If Synch.StopRequested Or result = enumProcessingOptions.StopAll Then Exit For
            Catch ex As Exception
                failed = True
                LogPopUp.showMessage(s.Name & ": " & ex.Message)
            End Try
        Next
        LogPopUp.SynchRunning = False
        LogPopUp.Status = If(failed, Norrivo.Controls.Windows.Forms.Task.enumStatus.FinishedWithErrors, Norrivo.Controls.Windows.Forms.Task.enumStatus.SuccessfullyFinished)
        UpdateRunHistory()
        Dirty = True
        If licenceStopped And Not LicenseProblemShow Then
            LicenseProblemShow = True
            Dim licence As New LicenseRequirements With {.SynchronizationProject = SynchronisationProject}
            licence.ShowDialog(Me)
        End If
    End Sub

    ''' <summary>
    ''' The project file and type override ("", F, D or FD) of a command line "/RUN "project file" [F|D|FD]",
    ''' or Nothing for any other command line.
    ''' </summary>
    Friend Shared Function RunArguments(ByVal args As IList(Of String)) As String()
        If args.Count < 2 OrElse args(0) <> "/RUN" Then Return Nothing
        Return {args(1), If(args.Count > 2, UCase(args(2)), "")}
    End Function

End Class
