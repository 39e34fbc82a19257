' Drives the main LDAPSync form: loading a project file, showing and editing its run history,
' reordering synchronisations, discovering add-ins and applying the colour theme. Run history rows
' are built in the same order as the project's RunHistory collection, so the selected row's index
' is also its index in that collection. The delete, details and open-log actions depend on that.
' The file also holds a case-insensitive column comparer for list views and a module with the
' shared add-in collection and file-extension setup. Option Compare Text makes the string
' comparisons written in this file case-insensitive.
Option Compare Text

Imports System.IO

Partial Public Class LDAPSync
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

#Region "Variables"

    ''' <summary>
    ''' Moved up or down by one on each reorder of the synchronisation list, alongside the
    ''' collection change.
    ''' </summary>
    Private CurListPos As Integer

#End Region

#Region "File"

    Private Sub btnLoad_ButtonClick(ByVal sender As System.Object, ByVal e As EventArgs) Handles mnuLoad.Click, btnLoad.Click
        ' If CloseFile returns False, the open dialog is not shown and the current project stays
        ' loaded.
        If Not CloseFile() Then Return
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            OpenSettingsFile(OpenFileDialog1.FileName)
        End If
    End Sub

#End Region

#Region "Status"
    ''' <summary>
    ''' Delegate with no arguments for a handler that needs no event data.
    ''' </summary>
    Public Delegate Sub SelectedSynchronizationChangedEventHandler()
#End Region

#Region "Run History"
    Public Sub UpdateRunHistory()
        ' Rows are cleared first so rebuilding does not duplicate entries. Clear raises no
        ' SelectedIndexChanged, so the row buttons are set for the now empty selection here.
        lstvwRunHistory.Items.Clear()
        lstvwRunHistory_SelectedIndexChanged(Nothing, New System.EventArgs)

        Dim i As ListViewItem
        ' Each row's text (subitem 0) is the synchronisation ID, followed by ten added columns.
        ' The log path is the last of them, at subitem index 10, which btnOpenLog_Click relies on.
        ' The text passed to each Add is replaced at once by the Text assignment, so those digits
        ' have no effect.
        For Each HistItem As RunHistoryItem In Me.mSynchronisationProject.RunHistory
            i = Me.lstvwRunHistory.Items.Add(HistItem.SynchronisationID)
            i.SubItems.Add(CStr(1)).Text = HistItem.RunStartDate
            i.SubItems.Add(CStr(2)).Text = HistItem.RunFinishedDate
            i.SubItems.Add(CStr(2)).Text = HistItem.RunStatus.ToString()
            i.SubItems.Add(CStr(2)).Text = HistItem.CommitChanges
            i.SubItems.Add(CStr(3)).Text = HistItem.CounterCreated
            i.SubItems.Add(CStr(4)).Text = HistItem.CounterChanged
            i.SubItems.Add(CStr(5)).Text = HistItem.CounterDelete
            i.SubItems.Add(CStr(6)).Text = HistItem.CounterError
            i.SubItems.Add(CStr(7)).Text = HistItem.CounterCritical
            i.SubItems.Add(CStr(8)).Text = HistItem.LogFilePath
        Next
    End Sub

    Private Sub chkCreateProjectFolder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCreateProjectFolder.CheckedChanged
        ' The property is updated and the project is marked dirty. Nothing is written until the
        ' project is saved.
        Me.SynchronisationProject.CreateProjectFolder = Me.chkCreateProjectFolder.Checked
        Me.Dirty = True
    End Sub

    Private Sub lstvwRunHistory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstvwRunHistory.SelectedIndexChanged
        ' The row actions only apply to a single entry, so they are enabled only for exactly one
        ' selected row and disabled for zero or several. UpdateRunHistory and
        ' btnDeleteHistory_Click also call this directly.
        If Me.lstvwRunHistory.SelectedItems.Count = 1 Then
            Me.btnDeleteHistory.Enabled = True
            Me.btnDetails.Enabled = True
            Me.btnOpenLog.Enabled = True
            Me.btnDelete.Enabled = True
        Else
            Me.btnDeleteHistory.Enabled = False
            Me.btnDetails.Enabled = False
            Me.btnOpenLog.Enabled = False
            Me.btnDelete.Enabled = False
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If SOLVERIX.Common.MsgBox(Me, "Are you sure, you want to delete the selected run history entry? (This change will only be finally once you save your project.)".Translate, MessageBoxButtons.YesNo) = DialogResult.Yes Then
            ' The row's index is read while the row still exists, and it addresses RunHistory
            ' directly because rows and collection share one order. Only then is the row removed,
            ' which keeps both lists aligned.
            Me.SynchronisationProject.RunHistory.RemoveAt(Me.lstvwRunHistory.SelectedItems(0).Index)
            Me.lstvwRunHistory.SelectedItems(0).Remove()
            Me.Dirty = True
        End If

    End Sub

    Private Sub btnDeleteHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteHistory.Click
        If SOLVERIX.Common.MsgBox(Me, "Are you sure, you want to empty the run history? (This change will only be finally once you save your project.)".Translate, MessageBoxButtons.YesNo) = DialogResult.Yes Then
            Me.SynchronisationProject.RunHistory.Clear()
            Me.lstvwRunHistory.Items.Clear()
            ' Clearing the rows does not raise the selection event, so the buttons are refreshed
            ' by hand and end up disabled.
            lstvwRunHistory_SelectedIndexChanged(Nothing, New System.EventArgs)
            Me.Dirty = True
        End If
    End Sub

    Private Sub btnOpenLog_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpenLog.Click
        ' Subitem 10 is the log path column written by UpdateRunHistory.
        Dim path As String = Me.lstvwRunHistory.SelectedItems(0).SubItems(10).Text
        If File.Exists(path) Then
            Try
                ' The path is wrapped in double quotes so that a path containing spaces reaches
                ' the editor as one argument.
                System.Diagnostics.Process.Start("notepad.exe".Translate, Chr(34) & path & Chr(34))
            Catch ex As Exception
                ' A failure to start the process is reported to the user rather than thrown.
                SOLVERIX.Common.MsgBox(Me, ex.Source & ":" & ex.Message)
            End Try

        Else
            ' Reached when the recorded log file no longer exists at the stored path.
            SOLVERIX.Common.MsgBox(Me, "Could not open the File: [".Translate & path & "]")
        End If

    End Sub

    Private Sub btnDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetails.Click
        Dim details As New RunHistoryDetails
        ' The selected row's index picks the matching RunHistory entry because both share the same
        ' order.
        Dim item As RunHistoryItem = Me.SynchronisationProject.RunHistory.Item(Me.lstvwRunHistory.SelectedItems(0).Index)

        details.txtFinished.Text = item.RunFinishedDate
        details.txtStatus.Text = item.RunStatus.ToString()
        details.txtDebug.Text = item.CommitChanges
        details.txtCreated.Text = item.CounterCreated
        details.txtChanged.Text = item.CounterChanged
        details.txtDeleted.Text = item.CounterDelete
        details.txtErrors.Text = item.CounterError
        details.txtCritical.Text = item.CounterCritical
        details.lblLog.Text = item.LogFilePath
        details.txtUser.Text = item.RunByUser
        details.txtComputer.Text = item.RunAtComputerName
        details.txtUSN.Text = item.HighestCommitedUSN
        details.txtID.Text = item.SynchronisationID
        details.txtRunStarted.Text = item.RunStartDate
        details.txtSourceObjects.Text = item.SourceObjectCounter
        details.txtDestObjects.Text = item.DestinationObjectCounter

        ' Shown modally with this form as owner, so the main window is blocked until the details
        ' dialog is closed.
        details.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Progress callback from a running synchronisation. It only updates the log popup when one
    ''' exists, and it leaves Cancel and CancelReason as they came.
    ''' </summary>
    Private Sub Synch_CounterChanged(ByRef Settings As Synchronisation, ByVal objectpath As String, ByVal CurrentEntry As Integer, ByVal MaxEntries As Integer, ByRef Cancel As Boolean, ByRef CancelReason As String) Handles Synch.CounterChanged
        If MaxEntries > 0 Then
            If Not LogPopUp Is Nothing Then
                LogPopUp.Maximum = MaxEntries
            End If
            ' Value is CurrentEntry + 1 only while CurrentEntry < MaxEntries, so it never passes
            ' Maximum. With MaxEntries 10, entry 9 gives Value 10, and entry 10 leaves Value
            ' unchanged.
            If Not LogPopUp Is Nothing And CurrentEntry < MaxEntries Then
                LogPopUp.Value = CurrentEntry + 1
            End If
            If Not (LogPopUp Is Nothing) Then
                LogPopUp.CurrentObject = objectpath
            End If
        ElseIf Not LogPopUp Is Nothing Then
            ' A count of zero or less resets the progress to 0 of 0 while still showing the
            ' current object path.
            LogPopUp.Maximum = 0
            LogPopUp.Value = 0
            LogPopUp.CurrentObject = objectpath
        End If

    End Sub

#End Region

#Region "Run Synchronisations"
    Private Sub btnRunSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunSelected.Click
        ' Run and test share runSelected and differ only in the flag: True here, False for test.
        runSelected(True)
    End Sub

    Private Sub btnTestSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestSelected.Click
        runSelected(False)
    End Sub

    Private Sub mnuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClose.Click
        Me.Close()
    End Sub

#End Region

#Region "Arrange Synchronisations"
    Private Sub btnUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUp.Click
        Try
            ' With no selected row this throws, and the empty Catch turns the click into a no-op.
            ' The moved item is mCurrentSynchronisation, which is taken to be the selected one.
            Dim index As Integer = Me.lstvwSynchronisations.SelectedIndices(0)
            Dim sync As Synchronisation = Me.mCurrentSynchronisation
            Me.mSynchronisationProject.Synchronisations.RemoveAt(index)
            index -= 1
            ' The item is removed, then reinserted one place earlier. From index 2 it lands at 1.
            ' From index 0 the clamp puts it back at 0, so the order is unchanged.
            If index < 0 Then index = 0
            Me.mSynchronisationProject.Synchronisations.Insert(index, sync)
            Me.CurListPos -= 1
            ' Assigning the property to itself runs its setter again, so the form is refreshed
            ' from the reordered collection.
            Me.SynchronisationProject = Me.SynchronisationProject
            ' The moved definition stays the selected one, in place of the first that the setter selects.
            Me.lstvwSynchronisations.SelectedItems.Clear()
            Me.lstvwSynchronisations.Items(index).Selected = True
            Dirty = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDown.Click
        Try
            Dim index As Integer = Me.lstvwSynchronisations.SelectedIndices(0)
            Dim sync As Synchronisation = Me.mCurrentSynchronisation
            Me.mSynchronisationProject.Synchronisations.RemoveAt(index)
            index += 1
            ' Items.Count still counts every row, because only the collection was shortened. With
            ' 5 rows and the last at 4 selected, index becomes 5 and is clamped back to 4. In the
            ' 4-item collection that appends, so the item stays last.
            If index > Me.lstvwSynchronisations.Items.Count - 1 Then index -= 1
            Me.mSynchronisationProject.Synchronisations.Insert(index, sync)
            Me.CurListPos += 1
            Me.SynchronisationProject = Me.SynchronisationProject
            ' The moved definition stays the selected one, in place of the first that the setter selects.
            Me.lstvwSynchronisations.SelectedItems.Clear()
            Me.lstvwSynchronisations.Items(index).Selected = True
            Dirty = True
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Add-In Extension"

    Public ReadOnly Property AddInMenu() As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemCollection
        Get
            ' Add-ins are handed this form in Init, and through this property they can reach the
            ' add-in menu's item collection.
            Return Me.mnuAddInItems.Items
        End Get

    End Property
#End Region

#Region "AutoRun"

    Private Sub btnAutoRun_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAutoRun.Click
        Dim ar As New AutoRun
        ' The dialog is given the current project's file path.
        ar.Path = Me.FilePath
        ar.ShowDialog(Me)
    End Sub
#End Region

#Region "Init GUI"

    Private Sub LDAPSync_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The theme is applied before recent documents load and add-ins are created.
        ColorSchemeChanged()
        RecentDocs(Me, EventArgs.Empty)
        ' Add-ins are the AddInBase implementations in the assemblies of the program folder.
        For Each file As String In Directory.GetFiles(My.Application.Info.DirectoryPath, "*.dll")
            ' Each file has its own Try. A DLL that cannot be loaded, or a type that fails, is
            ' logged and the scan moves on to the next file. The remaining types of that same file
            ' are skipped.
            Try
                For Each t As Type In Reflection.Assembly.LoadFrom(file).GetExportedTypes()
                    ' Interfaces and abstract classes are excluded because Activator cannot
                    ' instantiate them. A type without a public parameterless constructor throws
                    ' here and ends that file's scan.
                    If GetType(AddInBase).IsAssignableFrom(t) AndAlso t.IsClass AndAlso Not t.IsAbstract Then
                        Dim addIn As AddInBase = CType(Activator.CreateInstance(t), AddInBase)
                        ' The add-in is added before Init runs, so one whose Init throws is still
                        ' in AddIns.
                        AddIns.Add(addIn)
                        addIn.Init(Me)
                    End If
                Next
            Catch ex As Exception
                SOLVERIX.Common.SOLVERIXLog.TraceException(Me.ToString, ex, 0, file)
            End Try
        Next
    End Sub

    Private Sub LDAPSync_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The theme-change subscription starts once the form is first shown. From then on every
        ' theme change reapplies the palette.
        AddHandler SOLVERIX.GUI.Customization.SOLVERIX_ThemeChanged, AddressOf Me.ThemeChanged
        ' The splash screen is hidden only when the main window is visible.
        SOLVERIX.Common.SplashScreen.Hide()
    End Sub

#End Region

#Region "Look & Feel"

    Public Sub ThemeChanged(ByVal sender As SOLVERIX.GUI.Customization, ByVal e As EventArgs)
        Me.ColorSchemeChanged()
    End Sub

    ''' <summary>
    ''' A new palette is imported from the theme file and made the global custom palette. If the
    ''' import fails, the error is logged and the existing palette stays in use.
    ''' </summary>
    Private Sub ColorSchemeChanged()
        Try
            Dim pal As New ComponentFactory.Krypton.Toolkit.KryptonPalette
            Try
                pal.Import(SOLVERIX.GUI.Customization.ThemeFileName(""))
                Me.KryptonManager1.GlobalPalette = pal
                ' Custom mode is set after the palette is assigned, so the manager switches to the
                ' palette just imported.
                Me.KryptonManager1.GlobalPaletteMode = ComponentFactory.Krypton.Toolkit.PaletteModeManager.Custom
            Catch ex As Exception
                SOLVERIX.Common.SOLVERIXLog.TraceException(Me.ToString, ex, 0, "")
            End Try

        Catch ex As Exception
            SOLVERIX.Common.SOLVERIXLog.TraceException(Me.ToString, ex, 0, "")
        End Try
    End Sub

    Private Sub btnAbout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAbout.Click
        SOLVERIX.Common.SplashScreen.ShowDialog(Me)
    End Sub

    Private Sub btnFeedback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFeedback.Click
        Dim feedback As New SOLVERIX.GUI.Forms.Feedback
        feedback.ShowDialog()
        ' The dialog is disposed once it closes, because ShowDialog does not dispose the form.
        feedback.Dispose()
        feedback = Nothing
    End Sub

    Private Sub mnuControlPanel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuControlPanel.Click
        Dim cp As New SOLVERIX.GUI.Forms.ControlPanel
        cp.ShowDialog(Me)
        cp.Dispose()
    End Sub


    Private Sub btnSupport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSupport.Click
        ' The support address is opened through the shell, which uses the system's default
        ' handler.
        System.Diagnostics.Process.Start(SOLVERIX.GUI.Customization.SupportURL)
    End Sub

#End Region

#Region "Init Ribbon"

    Private Sub btnProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProperties.Click
        ' The text boxes are sized to the group width minus 30 before the group opens. A 300-wide
        ' group gives 270-wide boxes.
        Me.txtProjectName.Width = grpProperties.Width - 30
        Me.txtProjectDesc.Width = grpProperties.Width - 30
        ' The group's state follows the button: checked means expanded.
        Me.grpProperties.Collapsed = Not btnProperties.Checked
    End Sub

    Private Sub btnHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHistory.Click
        Me.lstvwRunHistory.Width = grpHistory.Width - 10
        Me.grpHistory.Collapsed = Not btnHistory.Checked
    End Sub

    Private Sub grpHistory_CollapsedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grpHistory.CollapsedChanged
        ' Keeps the ribbon button in step when the group is collapsed or expanded by other means,
        ' and resizes the list to fit.
        Me.btnHistory.Checked = Not Me.grpHistory.Collapsed
        Me.lstvwRunHistory.Width = grpHistory.Width - 10
    End Sub

    Private Sub grpProperties_CollapsedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grpProperties.CollapsedChanged
        Me.btnProperties.Checked = Not Me.grpProperties.Collapsed
        Me.txtProjectName.Width = grpProperties.Width - 30
        Me.txtProjectDesc.Width = grpProperties.Width - 30
    End Sub
#End Region

    Private Sub MoveUpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveUpToolStripMenuItem.Click
        ' The context-menu entries reuse the button handlers. Nothing is passed as sender, which
        ' those handlers do not read.
        Me.btnUp_Click(Nothing, New System.EventArgs)
    End Sub

    Private Sub MoveDownToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveDownToolStripMenuItem.Click
        Me.btnDown_Click(Nothing, New System.EventArgs)
    End Sub

    Private Sub RemoveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveToolStripMenuItem.Click
        ' Forwards to the remove handler in the same way.
        mnuRemove_Click(Nothing, New System.EventArgs)
    End Sub
End Class

#Region "Sort"
' Implements the manual sorting of items by columns.
Public Class ListViewColumnSorter
    Implements System.Collections.IComparer

    ' Specifies the column to be sorted
    Private ColumnToSort As Integer
    ' Specifies the order in which to sort (i.e. 'Ascending').
    Private OrderOfSort As SortOrder
    ' Case insensitive comparer object
    Private ObjectCompare As CaseInsensitiveComparer

    ' Class constructor.  Initializes various elements
    Public Sub New()
        ' Initialize the column to '0'.
        ColumnToSort = 0

        ' Initialize the sort order to 'none'.
        OrderOfSort = SortOrder.None

        ' Initialize the CaseInsensitiveComparer object.
        ObjectCompare = New CaseInsensitiveComparer()
    End Sub

    ' This method is inherited from the IComparer interface.
    ' It compares the two objects passed using a case insensitive comparison.
    ' x: First object to be compared
    ' y: Second object to be compared
    ' The result of the comparison. "0" if equal.
    '         "negative" if 'x' is less than 'y'.
    '         "positive" if 'x' is greater than 'y'
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
         Implements IComparer.Compare

        Dim compareResult As Integer
        Dim listviewX As ListViewItem
        Dim listviewY As ListViewItem

        ' Cast the objects to be compared to ListViewItem objects
        listviewX = DirectCast(x, ListViewItem)
        ' Subitem texts are compared as strings, without regard to case, so numeric columns sort
        ' by characters: "10" comes before "9". A column index past a row's subitems throws. A
        ' non-ListViewItem argument makes DirectCast throw.
        listviewY = DirectCast(y, ListViewItem)

        ' Compare the two items
        compareResult = ObjectCompare.Compare(listviewX.SubItems(ColumnToSort).Text, listviewY.SubItems(ColumnToSort).Text)

        ' Calculate correct return value based on object comparison
        If OrderOfSort = SortOrder.Ascending Then
            ' Ascending sort is selected, return normal result of compare operation
            Return compareResult

        ElseIf OrderOfSort = SortOrder.Descending Then
            ' Descending sort is selected, return negative result of compare operation
            Return (-compareResult)

        Else
            ' Return '0' to indicate they are equal
            Return 0

        End If
    End Function

    ' Gets or sets the number of the column to which to apply the sorting
    ' operation (Defaults to '0').
    Public Property SortColumn() As Integer
        Set(ByVal Value As Integer)
            ' The value is stored without checks. It must be a valid subitem index for every row
            ' compared.
            ColumnToSort = Value
        End Set
        Get
            Return ColumnToSort
        End Get
    End Property

    ' Gets or sets the order of sorting to apply (for example, 'Ascending' or 'Descending').
    Public Property Order() As SortOrder
        Set(ByVal Value As SortOrder)
            ' Set to SortOrder.None, Compare reports every pair as equal.
            OrderOfSort = Value
        End Set
        Get
            Return OrderOfSort
        End Get
    End Property

End Class
#End Region

#Region "Module1"
Module main
    ''' <summary>
    ''' Filled by the main form's Load handler with one instance per add-in type found.
    ''' </summary>
    Public AddIns As New Collections.ObjectModel.Collection(Of AddInBase)
    Public advanced As Boolean
    Public validVersions As String() = {"1.5.", "1.6"}
    ''' <summary>
    ''' CreateType is called once for each of the two extensions, adsp and adse. Both use this
    ''' executable and its first icon. The same registrar object is reused, with every field set
    ''' again before the second call. Any exception is swallowed, so a failed registration is
    ''' silent.
    ''' </summary>
    Sub init()
        Try
            Dim entry As New FileTypeRegistrar
            With entry
                .FullPath = Application.ExecutablePath
                .FileExtension = "adsp"
                .ContentType = "application/LDAPSync Synchronisation Project Definition File"
                .IconIndex = 0
                .IconPath = .FullPath
                .ProperName = My.Application.Info.AssemblyName & ".exe"
                .CreateType()
            End With
            With entry
                .FullPath = Application.ExecutablePath
                .FileExtension = "adse"
                .ContentType = "application/LDAPSync Encrypted Synchronisation Project Definition File"
                .IconIndex = 0
                .IconPath = .FullPath
                .ProperName = My.Application.Info.AssemblyName & ".exe"
                .CreateType()
            End With
        Catch ex As Exception

        End Try
    End Sub
End Module
#End Region
