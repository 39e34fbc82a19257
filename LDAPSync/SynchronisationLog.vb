' Shows the live progress of a directory synchronisation project in a form that the synchronising
' code drives through its public members. Each phase change goes through TaskStatus, which picks
' the panel that currentTask points to: preparation, provisioning, deprovisioning or finalization.
' Maximum, Value and CurrentObject then update that panel, and Status ends the run. A timer turns
' StartTime and samples of the progress value into elapsed time, speed and remaining time. The
' BREAK button shares the Stopped flag with the timer and the Status setter, and closing the form
' is refused while SynchRunning is true.
Imports Norrivo.Controls.Windows.Forms.Task.enumStatus
Imports SOLVERIX.Common
Imports SOLVERIX.LDAPSync

Public Class SynchronisationLog

    ''' <summary>
    ''' Raised from btnBreak_Click only after Stopped is set and the timer is off, so no tick runs
    ''' while the handlers work.
    ''' </summary>
    Event RequestingStop()

    ''' <summary>
    ''' Position of the running synchronisation in the project. A value above zero gives "n of
    ''' total" text, for example 2 with five synchronisations gives "2 of 5"; zero falls back to "1
    ''' of 1" or the bare name.
    ''' </summary>
    Public Property CurrentSynchronizationCounter() As Int32
        Set(ByVal value As Int32)
            mCounter = value
        End Set
        Get
            Return mCounter
        End Get
    End Property

    ''' <summary>
    ''' The getter reads back from the synchronisation panel. Values other than the two finished
    ''' states are only forwarded to it.
    ''' </summary>
    Public Property Status() As Norrivo.Controls.Windows.Forms.Task.enumStatus
        Set(ByVal Value As Norrivo.Controls.Windows.Forms.Task.enumStatus)
            TaskSynchronization.Status = Value
            ' FinishedWithErrors and SuccessfullyFinished both end the run. If BREAK already set Stopped, the stop text is
            ' shown. Otherwise Stopped is set here so pending timer ticks exit.
            If Value = FinishedWithErrors Or Value = Norrivo.Controls.Windows.Forms.Task.enumStatus.SuccessfullyFinished Then
                Timer1.Enabled = False
                If Stopped Then
                    TaskSynchronization.StatusExtraText = "Stopped by user."
                    TaskSynchronization.StepExtraText = "-"
                Else
                    Stopped = True

                    If Value = FinishedWithErrors Then
                        currentTask.TaskDescription = "Finished with errors."
                    Else
                        currentTask.TaskDescription = "Finished."
                    End If
                    TaskSynchronization.StatusExtraText = "Finished."


                End If
                ' A positive counter needs SynchronizationProject to be set first, because its
                ' Synchronisations count supplies the total.
                If mCounter > 0 Then
                    TaskSynchronization.TaskDescription = CStr(mCounter) & " of " & CStr(mSynchronizationProject.Synchronisations.Count)
                Else
                    TaskSynchronization.TaskDescription = "1 of 1"
                End If

                ' The stopped branch sets no description on the current panel, so it gets
                ' "Finished." here unless the error text was set above.
                If currentTask.TaskDescription <> "Finished with errors." Then currentTask.TaskDescription = "Finished."
                TaskSynchronization.ProgressBarVisible = False
                TaskSynchronization.TimeText = ""

                btnBreak.Enabled = False
                TaskDeprovisioning.Status = Norrivo.Controls.Windows.Forms.Task.enumStatus.None
                TaskProvisioning.Status = Norrivo.Controls.Windows.Forms.Task.enumStatus.None
                TaskDeprovisioning.StatusExtraText = "-"
                TaskProvisioning.StatusExtraText = "-"
                TaskPreparation.Status = Norrivo.Controls.Windows.Forms.Task.enumStatus.None
                TaskFinalization.Status = Norrivo.Controls.Windows.Forms.Task.enumStatus.None

                ' A details log that is still hidden at the end can no longer be opened; a log
                ' already open stays usable.
                If lnkDetails.Text.ToLower.StartsWith("show") Then
                    lnkDetails.Enabled = False
                End If

            End If
        End Set
        Get
            Return TaskSynchronization.Status
        End Get
    End Property

    ''' <summary>
    ''' Called at each agent phase change. It restarts the timing so the timer's elapsed time and
    ''' speed describe the new phase. Assigning currentTask below makes its setter label the old
    ''' panel "Finished." and the new one "Running... Please Wait.".
    ''' </summary>
    Public Sub TaskStatus(ByVal Value As Agent.enumStatus, ByVal Description As String)

        TaskSynchronization.StatusExtraText = Value.ToString

        ' The outgoing panel is cleared before the switch, and the new panel is set to InProgress
        ' after the Select.
        currentTask.Status = Norrivo.Controls.Windows.Forms.Task.enumStatus.None
        currentTask.StepExtraText = "-"

        ' StartTime is reset here, so the timer measures from the start of this phase and not of
        ' the whole run.
        StartTime = Now
        ObjPerSeconds = 0
        TaskDeprovisioning.StatusExtraText = "-"
        TaskProvisioning.StatusExtraText = "-"

        Select Case Value
            ' NoProcessing keeps the current panel and leaves it at None, because the InProgress
            ' step after the Select skips this value.
            Case Agent.enumStatus.NoProcessing
                currentTask.Status = Norrivo.Controls.Windows.Forms.Task.enumStatus.None
                TaskSynchronization.StepExtraText = "-"
            Case Agent.enumStatus.Finalizing
                currentTask = TaskFinalization
                TaskSynchronization.StepExtraText = "-"
            ' Preparing begins a new synchronisation, so leftover progress, description and time
            ' text from the previous one is cleared.
            Case Agent.enumStatus.Preparing
                currentTask = TaskPreparation

                TaskProvisioning.ProgressBarVisible = False
                TaskDeprovisioning.ProgressBarVisible = False
                TaskProvisioning.ProgressText = ""
                TaskDeprovisioning.ProgressText = ""
                TaskProvisioning.TaskDescription = ""
                TaskDeprovisioning.TaskDescription = ""
                TaskFinalization.TaskDescription = ""
                TaskSynchronization.StepExtraText = ""
                TaskProvisioning.TimeExtraText = "-"
                TaskDeprovisioning.TimeExtraText = "-"
            ' A query phase has no count yet, so progress is zeroed and a waiting notice is
            ' appended to the status text that was set at the top of this method.
            Case Agent.enumStatus.QueryingSourceForChanges
                currentTask = TaskProvisioning

                TaskSynchronization.StatusExtraText = TaskSynchronization.StatusExtraText & " -> Please wait - this might take several minutes..."
                currentTask.ProgressBarValue = 0
                TaskSynchronization.StepExtraText = Description

            Case Agent.enumStatus.ProvisioningSourceObjects
                currentTask = TaskProvisioning
                currentTask.ProgressBarVisible = True
                TaskSynchronization.StepExtraText = Description
            Case Agent.enumStatus.Deprovisioning
                currentTask = TaskDeprovisioning
                currentTask.ProgressBarVisible = True
                TaskSynchronization.StepExtraText = Description
            ' Both deprovisioning query phases report on the same deprovisioning panel.
            Case Agent.enumStatus.QueryingSourceForDeprovisionedObjects, Agent.enumStatus.QueryingDestinationForObjectsToBeDeprovisioned
                currentTask = TaskDeprovisioning

                TaskSynchronization.StatusExtraText = TaskSynchronization.StatusExtraText & " -> Please wait - this might take several minutes..."
                currentTask.ProgressBarValue = 0
                TaskSynchronization.StepExtraText = Description

        End Select
        If Value <> Agent.enumStatus.NoProcessing Then currentTask.Status = Norrivo.Controls.Windows.Forms.Task.enumStatus.InProgress


    End Sub

    ''' <summary>
    ''' Shows the object now being processed. While the current panel is collapsed the value is
    ''' dropped, not kept for later.
    ''' </summary>
    Public WriteOnly Property CurrentObject() As String

        Set(ByVal value As String)

            If Not currentTask.Collapsed Then
                currentTask.StatusVisible = True
                currentTask.StatusExtraText = value
            End If


        End Set
    End Property

    ''' <summary>
    ''' Progress of whichever panel currentTask points to, so its meaning changes after each
    ''' TaskStatus switch.
    ''' </summary>
    Public Property Value() As Integer

        Get
            Return currentTask.ProgressBarValue
        End Get
        Set(ByVal value As Integer)
            ' Any exception from the panel is ignored so the timer and text handling below still
            ' run.
            Try
                currentTask.ProgressBarValue = value
            Catch ex As Exception
            End Try

            ' Zero progress with a zero maximum means no counted work, so the timer stops. Set
            ' Maximum first: with Maximum 500, Value 0 starts the timer and shows "0/500".
            If value = 0 And Maximum = 0 Then

                Timer1.Enabled = False
                StartTime = Now
                currentTask.ProgressVisible = False
                currentTask.ProgressText = ""
                currentTask.TaskDescription = ""
            Else

                ' A Date left at Nothing is Date.MinValue. StartTime is only filled here when
                ' neither TaskStatus nor the idle branch has set it.
                If StartTime = Nothing Then
                    StartTime = Now
                End If
                Timer1.Enabled = True
                If Not TaskSynchronization.Collapsed And Not currentTask.Collapsed Then
                    currentTask.ProgressVisible = True
                    currentTask.ProgressBarVisible = True
                    currentTask.ProgressText = CStr(value) & "/" & CStr(Maximum)
                    currentTask.TaskDescription = ""

                End If

            End If
        End Set

    End Property

    ''' <summary>
    ''' The maximum of the current panel, used by the timer's remaining-time estimate and the
    ''' "value/maximum" text.
    ''' </summary>
    Public Property Maximum() As Integer
        Get
            Return currentTask.ProgressBarMaximum
        End Get
        Set(ByVal value As Integer)
            Try
                currentTask.ProgressBarMaximum = value
            Catch ex As Exception
            End Try

        End Set
    End Property

    ''' <summary>
    ''' The Boolean is shown as text, for example "Commit changes: True".
    ''' </summary>
    Public WriteOnly Property CommittingChanges() As Boolean
        Set(ByVal value As Boolean)
            TaskSynchronization.ProgressText = "Commit changes: " & value

        End Set
    End Property
    Public Property SynchronizationProject() As SynchronisationProject
        Get
            Return mSynchronizationProject
        End Get
        Set(ByVal value As SynchronisationProject)
            mSynchronizationProject = value
        End Set
    End Property
    ''' <summary>
    ''' Sets CommittingChanges from the synchronisation before the name and counter text are shown.
    ''' </summary>
    Public WriteOnly Property CurrentSynchronization() As Synchronisation
        Set(ByVal value As Synchronisation)

            CommittingChanges = value.CommitChanges
            mSynchronization = value
            If mCounter > 0 Then
                TaskSynchronization.TaskText = mSynchronization.Name
                TaskSynchronization.TaskDescription = CStr(mCounter) & " of " & CStr(mSynchronizationProject.Synchronisations.Count)
            Else
                TaskSynchronization.TaskText = value.Name
            End If

        End Set
    End Property

    ''' <summary>
    ''' Stopped is set first so pending timer ticks exit and the Status setter later takes its
    ''' stopped path. Refresh and DoEvents paint "Stopping..." before the RequestingStop handlers
    ''' run.
    ''' </summary>
    Private Sub btnBreak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBreak.Click
        Stopped = True
        Timer1.Enabled = False
        TaskSynchronization.TimeText = "Stopping...Please wait."
        Refresh()
        System.Windows.Forms.Application.DoEvents()
        RaiseEvent RequestingStop()
        ' Runs only after every RequestingStop handler has returned.
        TaskSynchronization.StatusExtraText = "Stop by user."
        TaskSynchronization.Status = Norrivo.Controls.Windows.Forms.Task.enumStatus.None
    End Sub


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' SynchRunning is public and set by the caller. While it is true, every close is cancelled,
    ''' including the one from btnOK.
    ''' </summary>
    Private Sub SynchronisationLog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If SynchRunning Then
            MsgBox(Me, "Please wait until the synchronisations have stopped. Click BREAK to stop the current synchronisation in the project.")

            e.Cancel = True
        End If

    End Sub


    Public Sub showMessage(ByVal Message As String)
        MsgBox(Me, Message)

    End Sub
    ''' <summary>
    ''' The link text is the file path; it is wrapped in quotes so paths with spaces stay one
    ''' argument.
    ''' </summary>
    Private Sub lnkLogFile_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLogFile.LinkClicked
        If System.IO.File.Exists(lnkLogFile.Text) Then
            Try
                Process.Start("""" & lnkLogFile.Text & """")
            Catch ex As Exception
                MsgBox(Me, ex.Source & ":" & ex.Message)
            End Try
        Else
            MsgBox(Me, "Could not open the File: " & lnkLogFile.Text)
        End If

    End Sub
    ''' <summary>
    ''' Text is appended as given with no line break added. While the log is hidden, entries are
    ''' discarded.
    ''' </summary>
    Public Sub NewLogEntry(ByVal Text As String)
        If logText.Visible Then

            logText.AppendText(Text)

        End If
    End Sub

    Private Sub Task2_ExpandedCollapsedChanged()
        logText.Text = ""
        lnkLogFile.Text = "Show Details"
        logText.Visible = False
    End Sub
    ''' <summary>
    ''' Hiding also clears the log, so reopening starts empty. The Status setter tests the same
    ''' "show" prefix to tell whether the log is hidden.
    ''' </summary>
    Private Sub lnkDetails_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDetails.LinkClicked

        If lnkDetails.Text.ToLower.StartsWith("show") Then
            lnkDetails.Text = "Hide Details"
            logText.Visible = True
        Else
            lnkDetails.Text = "Show Details"
            logText.Visible = False
            logText.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Falls back to TaskPreparation while mTask is still Nothing.
    ''' </summary>
    Public Property currentTask() As Norrivo.Controls.Windows.Forms.Task
        Get
            If mTask Is Nothing Then mTask = TaskPreparation
            Return mTask
        End Get
        Set(ByVal value As Norrivo.Controls.Windows.Forms.Task)
            mTask.TaskDescription = "Finished."
            mTask = value
            mTask.TaskDescription = "Running... Please Wait."
        End Set
    End Property

    ''' <summary>
    ''' The panel collapse state decides where the figures go. Expanded panels get TimeExtraText, a
    ''' collapsed sub-panel gets a description, and a collapsed synchronisation panel gets a summary
    ''' that starts with its status text.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick


        If Stopped Then
            Timer1.Enabled = False
            Exit Sub
        End If
        ' The first eight characters of a TimeSpan under one day are hh:mm:ss, for example
        ' "00:02:15.1234567" becomes "00:02:15".
        Dim Elapsed As TimeSpan = Now - StartTime
        If Not TaskSynchronization.Collapsed Then

            If Not currentTask.Collapsed Then
                currentTask.TimeVisible = True

                ' Nothing is written until some progress exists.
                If Value > 0 Then
                    If ObjPerSeconds > 0 Then
                        ' Remaining seconds are (Maximum - Value) / ObjPerSeconds: with 1000
                        ' total, 400 done and 200/s that is 3 s, shown as "00:00:03". Avg is Value
                        ' over all elapsed seconds.
                        currentTask.TimeExtraText = Elapsed.ToString.Substring(0, 8) & " (" & New TimeSpan(0, 0, (Maximum - Value) / ObjPerSeconds).ToString & ") - Speed: " & ObjPerSeconds & "/s - Avg: " & Math.Round(Value / Elapsed.TotalSeconds, 2) & "/s"
                    Else

                        currentTask.TimeExtraText = Elapsed.ToString.Substring(0, 8) & " (Calculating Remaining...) - Speed: " & ObjPerSeconds & "/s - Avg: " & Math.Round(Value / Elapsed.TotalSeconds, 2) & "/s"

                    End If
                End If
            Else
                If Value > 0 Then
                    If ObjPerSeconds > 0 Then
                        currentTask.TaskDescription = Elapsed.ToString.Substring(0, 8) & " (" & New TimeSpan(0, 0, (Maximum - Value) / ObjPerSeconds).ToString & ") - Speed: " & ObjPerSeconds & "/s - " & Value & "/" & Maximum

                    Else

                        currentTask.TaskDescription = Elapsed.ToString.Substring(0, 8) & " (Calculating Remaining...) - Speed: " & ObjPerSeconds & "/s - " & Value & "/" & Maximum

                    End If
                End If
            End If

            ' The counter text is rewritten on each tick.
            If mCounter > 0 Then
                TaskSynchronization.TaskDescription = CStr(mCounter) & " of " & CStr(mSynchronizationProject.Synchronisations.Count)
            Else
                TaskSynchronization.TaskDescription = "1 of 1"
            End If

        Else
            If Value > 0 Then
                If ObjPerSeconds > 0 Then
                    TaskSynchronization.TaskDescription = TaskSynchronization.StatusExtraText & " " & Elapsed.ToString.Substring(0, 8) & " (" & New TimeSpan(0, 0, (Maximum - Value) / ObjPerSeconds).ToString & ") - Speed: " & ObjPerSeconds & "/s - " & Value & "/" & Maximum
                Else

                    TaskSynchronization.TaskDescription = TaskSynchronization.StatusExtraText & " " & Elapsed.ToString.Substring(0, 8) & " (Calculating Remaining...) - Speed: " & ObjPerSeconds & "/s - " & Value & "/" & Maximum

                End If
            End If
        End If

        ' Speed is the change in Value since the previous tick divided by the seconds between
        ' ticks, rounded to two places. For example, 300 at the last tick and 500 one second later
        ' gives 200/s. PreviousTickTime starts at construction, so the first sample spans all the time
        ' since the form was created.
        ObjPerSeconds = Math.Round((Value - PreviousTickValue) / (Now - PreviousTickTime).TotalSeconds, 2)
        ' The sample is saved for the next tick's speed calculation.
        PreviousTickTime = Now
        PreviousTickValue = Value

    End Sub

    Public Sub New()
        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' When maximized, the log fills the form height minus a fixed 300 and both panel heights;
    ''' otherwise it returns to a fixed 170.
    ''' </summary>
    Private Sub SynchronisationLog_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        If Me.WindowState = FormWindowState.Maximized Then
            logText.Height = Me.Height - 300 - TaskProvisioning.Height - TaskDeprovisioning.Height

        Else
            logText.Height = 170

        End If

    End Sub

    ''' <summary>
    ''' Collapsing a panel changes its height, so the maximized log height is recalculated with the
    ''' same formula as SizeChanged.
    ''' </summary>
    Private Sub TaskDeprovisioning_CollapsedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TaskDeprovisioning.CollapsedChanged
        If Me.WindowState = FormWindowState.Maximized Then
            logText.Height = Me.Height - 300 - TaskProvisioning.Height - TaskDeprovisioning.Height
        End If
    End Sub

    Private Sub TaskProvisioning_CollapsedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TaskProvisioning.CollapsedChanged
        If Me.WindowState = FormWindowState.Maximized Then
            logText.Height = Me.Height - 300 - TaskProvisioning.Height - TaskDeprovisioning.Height
        End If
    End Sub


    ''' <summary>
    ''' Set by BREAK or when the run finishes, and nothing in the form sets it back to False, so
    ''' ticks keep exiting after that.
    ''' </summary>
    Dim Stopped As Boolean = False
    Public SynchRunning As Boolean = False
    Dim mCounter As Integer = 0
    Dim mTask As Norrivo.Controls.Windows.Forms.Task = TaskPreparation
    ''' <summary>
    ''' Stays Nothing until TaskStatus or the Value setter fills it.
    ''' </summary>
    Dim StartTime As Date
    Dim mSynchronizationProject As SynchronisationProject
    Private mSynchronization As Synchronisation
    Dim PreviousTickTime As Date = Now
    Dim PreviousTickValue As Integer = 0
    ''' <summary>
    ''' The last measured speed. Zero shows "Calculating Remaining..." in place of dividing by it.
    ''' </summary>
    Dim ObjPerSeconds As Single = 0
End Class
