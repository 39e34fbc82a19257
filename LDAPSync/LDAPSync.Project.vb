' Manages one synchronisation project inside the main form: it opens, imports, exports and saves
' XML definitions of Synchronisation objects, and relays progress from Synch to the LogPopUp
' window. The list view, PropertyGrid1 and txtXML each show the same Synchronisation in their own
' way. Selecting a list item sets CurrentSynchronisation, and Synchronise then writes its XML into
' txtXML. ParseXML reads edited XML back into the project. Any change raises Dirty, which marks
' the title bar with " *". CloseFile must return True before a new project is created, another
' file is opened or the form closes. Option Compare Text makes every string comparison here
' case-insensitive.
Option Compare Text
Imports System.IO
Imports SOLVERIX
Imports SelviVel
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports RennoRio.LDAPSync
Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Ribbon

Partial Public Class LDAPSync
    Inherits KryptonForm



    ''' <summary>
    ''' Context menu items carry a file path in their Tag, and that file is imported into the
    ''' current project as one more synchronisation; the current project is not replaced.
    ''' </summary>
    Public Sub openTemplate(ByVal sender As Object, ByVal e As EventArgs)

        ImportFile(CStr(DirectCast(sender, KryptonContextMenuItem).Tag))
    End Sub
    ''' <summary>
    ''' Rebuilds the ribbon's recent list from Common.RecentDocuments. Clearing it first stops
    ''' entries from piling up when this runs more than once, and each entry's Text holds the full
    ''' path that RecentDocOpen reads back.
    ''' </summary>
    Public Sub RecentDocs(ByVal sender As Object, ByVal e As System.EventArgs)

        SharedRibbon1.RibbonAppButton.AppButtonRecentDocs.Clear()

        For Each RecentDoc As String In Common.RecentDocuments
            Dim kbtn As New KryptonRibbonRecentDoc
            kbtn.Text = RecentDoc
            AddHandler kbtn.Click, AddressOf RecentDocOpen
            SharedRibbon1.RibbonAppButton.AppButtonRecentDocs.Add(kbtn)
        Next
    End Sub

    ''' <summary>
    ''' The entry text is used directly as the path. The file opens only after CloseFile agrees, so
    ''' a cancelled save prompt leaves the current project open.
    ''' </summary>
    Public Sub RecentDocOpen(ByVal sender As Object, ByVal e As EventArgs)
        Dim F As String = CType(sender, KryptonRibbonRecentDoc).Text

        If File.Exists(F) Then
            If CloseFile() Then
                OpenSettingsFile(F)
            End If

        Else
            Common.MsgBox(Me, "The file does not exist any longer or could not be found. It will be removed from the recent documents list.".Translate)
            Common.RecentDocuments.Remove(F)
        End If

    End Sub


    ''' <summary>
    ''' Only two event IDs are handled and all others are ignored. On CommittingChanges, Message is
    ''' shown only while DomainLicenseProblemShow is still False. Nothing in this file sets it back,
    ''' so the message appears once.
    ''' </summary>
    Private Sub Synch_GlobalEvent(ByVal EventID As enumEvent,
                                  ByVal Message As String,
                                  ByRef Settings As Synchronisation,
                                  ByRef srcObject As System.DirectoryServices.DirectoryEntry,
                                  ByRef destObject As System.DirectoryServices.DirectoryEntry,
                                  ByRef destDirectory As DirectoryConnection,
                                  ByVal attrName As String,
                                  ByVal oldValue As Object,
                                  ByRef newValue As Object, ByRef ProcessingOptions As enumProcessingOptions) Handles Synch.GlobalEvent


        Select Case EventID

            Case enumEvent.CheckingOnline
                If Not LogPopUp Is Nothing Then LogPopUp.CurrentSynchronization = Settings

            Case enumEvent.CommittingChanges
                If Not LogPopUp Is Nothing Then LogPopUp.CommittingChanges = False
                If Not DomainLicenseProblemShow Then Common.MsgBox(Me, Message)
                DomainLicenseProblemShow = True


        End Select
    End Sub

    Private Sub Synch_LogFileNameChanged(ByVal LogFileName As String) Handles Synch.LogFileNameChanged
        If Not LogPopUp Is Nothing Then LogPopUp.lnkLogFile.Text = LogFileName
    End Sub

    ''' <summary>
    ''' CRLF is appended so that each entry starts on its own line. DoEvents lets the form repaint
    ''' and handle input between entries, which is how the log window updates and a stop request
    ''' from it can get through.
    ''' </summary>
    Private Sub Synch_NewLogEntry(ByVal LogText As String) Handles Synch.NewLogEntry
        If Not LogPopUp Is Nothing Then LogPopUp.NewLogEntry(LogText & vbCrLf)
        Application.DoEvents()

    End Sub

    Private Sub Synch_StatusChanges(ByVal NewStatus As Agent.enumStatus, ByVal Description As String) Handles Synch.StatusChanges
        LogPopUp.TaskStatus(NewStatus, Description)
    End Sub

    Friend Sub Import()

        If OpenFileDialog2.ShowDialog = vbOK Then
            Dim strFileName As String = OpenFileDialog2.FileName
            ImportFile(strFileName)
        End If
    End Sub

    ''' <summary>
    ''' Deserialises a single Synchronisation, not a whole project. Because the Add comes after
    ''' deserialisation, a malformed file reaches the Catch and the project stays unchanged.
    ''' </summary>
    Public Sub ImportFile(ByVal FileName As String)

        If Not File.Exists(FileName) Then
            Common.MsgBox(Me, "The file does not exist any longer or could not be found.".Translate)
            Exit Sub
        End If

        Try
            Dim ser As System.Xml.Serialization.XmlSerializer
            ser = New System.Xml.Serialization.XmlSerializer(GetType(Synchronisation))

            Dim NewSynch As Synchronisation
            Using reader As System.Xml.XmlReader = System.Xml.XmlReader.Create(FileName)
                NewSynch = CType(ser.Deserialize(reader), Synchronisation)
            End Using

            ' An ID already in the project collection or among the list view keys counts as a
            ' clash. The collection is indexed by uniqueID elsewhere in this file as well.
            If SynchronisationProject.Synchronisations.Contains(NewSynch.uniqueID) Or lstvwSynchronisations.Items.ContainsKey(NewSynch.uniqueID) Then
                If Common.MsgBox(Me, "The Synchronisation that you like to import has a uniqueID that already exists in your project and cannot be imported unless the uniqueID is changed. Do you want ".Translate + My.Application.Info.Title + " to create a new random ID for the Synchronisation you like to import or cancel the import ?".Translate, MessageBoxButtons.OKCancel) = vbCancel Then
                    Exit Sub
                Else
                    ' Clearing uniqueID is the "new ID" the prompt offers. The list item below is
                    ' keyed by whatever uniqueID holds after this assignment.
                    NewSynch.uniqueID = ""

                End If
            End If
            SynchronisationProject.Synchronisations.Add(NewSynch)

            ' Each list item is keyed by uniqueID, shows Name with image 0 and has Description as
            ' its sub-item. The same layout is used wherever items are added, and list order has
            ' to match collection order because selection maps list index to collection index.
            Dim lst As ListViewItem = lstvwSynchronisations.Items.Add(NewSynch.uniqueID, NewSynch.Name, 0)
            lst.SubItems.Add(NewSynch.Description)
            Dirty = True

        Catch ex As Exception
            Common.MsgBox(Me, "Error importing definition".Translate + vbCrLf + ex.Message)
        End Try
    End Sub

    Private Sub btnSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveAs.Click, btnSaveAs.Click
        SaveAs()
    End Sub

    ''' <summary>
    ''' Picks the default name in this order: the current path, any name already in the dialog, the
    ''' project name plus ".adse", and finally the title FileName plus ".adse". For example, with no
    ''' path, no dialog name and project "HR", the dialog proposes "HR.adse". The result is Not
    ''' Dirty, so True means the save really cleared the changes.
    ''' </summary>
    Public Function SaveAs() As Boolean

        If FilePath <> "" Then SaveFileDialog1.FileName = FilePath
        If SaveFileDialog1.FileName = "" Then SaveFileDialog1.FilterIndex = 0
        If SaveFileDialog1.FileName = "" And Not txtProjectName.Text = "" Then SaveFileDialog1.FileName = txtProjectName.Text & ".adse"
        If SaveFileDialog1.FileName = "" Then SaveFileDialog1.FileName = FileName & ".adse"

        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            SaveSettingsFiles(SaveFileDialog1.FileName)
            Return Not Dirty
        Else

            Return False

        End If

    End Function

    ''' <summary>
    ''' Assigning a project resets all controls, including disabling the buttons that need a
    ''' selection, and then refills them from the new value. Nothing blanks the fields. The getter
    ''' creates an empty project on first use, so code that goes through this property never gets
    ''' Nothing.
    ''' </summary>
    Public Property SynchronisationProject() As SynchronisationProject
        Set(ByVal value As SynchronisationProject)

            mSynchronisationProject = value
            PropertyGrid1.SelectedObject = Nothing
            lstvwSynchronisations.Items.Clear()
            lstvwRunHistory.Items.Clear()
            btnDeleteHistory.Enabled = False
            btnDetails.Enabled = False

            btnOpenLog.Enabled = False
            btnDelete.Enabled = False
            btnExport.Enabled = False
            If value Is Nothing Then

                txtProjectName.Text = ""
                txtProjectDesc.Text = ""
                chkCreateProjectFolder.Checked = False

            Else
                txtProjectName.Text = mSynchronisationProject.Name
                txtProjectDesc.Text = mSynchronisationProject.Description
                chkCreateProjectFolder.Checked = mSynchronisationProject.CreateProjectFolder
                For Each Synch As Synchronisation In mSynchronisationProject.Synchronisations
                    Dim lst As ListViewItem = lstvwSynchronisations.Items.Add(Synch.uniqueID, Synch.Name, 0)
                    lst.SubItems.Add(Synch.Description)

                Next

                UpdateRunHistory()

                ' Selecting the first item raises SelectedIndexChanged, which sets
                ' CurrentSynchronisation and fills txtXML.
                If mSynchronisationProject.Synchronisations.Count > 0 Then
                    PropertyGrid1.SelectedObject = mSynchronisationProject.Synchronisations(0)

                    lstvwSynchronisations.Items(0).Selected = True
                End If

            End If

        End Set
        Get

            If mSynchronisationProject Is Nothing Then
                mSynchronisationProject = New SynchronisationProject
            End If

            Return mSynchronisationProject

        End Get
    End Property

    ''' <summary>
    ''' Returns True only when the dialog is confirmed. mnuRemove depends on this to decide whether
    ''' removal goes ahead.
    ''' </summary>
    Public Function Export() As Boolean

        If SaveFileDialog2.ShowDialog() = vbOK Then
            ExportSynchronisationFile(SaveFileDialog2.FileName)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' File.Create overwrites an existing file at that path, and only the current synchronisation
    ''' is written.
    ''' </summary>
    Friend Sub ExportSynchronisationFile(ByVal strFileName As String)
        Dim ser As System.Xml.Serialization.XmlSerializer
        ser = New System.Xml.Serialization.XmlSerializer(GetType(Synchronisation))
        ' Create a new file stream to write the serialized object to a file

        Dim writer As System.IO.Stream = File.Create(strFileName)
        ser.Serialize(writer, CurrentSynchronisation)
        writer.Close()


    End Sub

    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click
        Run(True)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        If CloseFile() Then newProject()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        Dim strHelpFile As String = My.Application.Info.DirectoryPath & "\" & My.Application.Info.ProductName & ".pdf"

        If File.Exists(strHelpFile) Then
            Try
                System.Diagnostics.Process.Start(strHelpFile)
            Catch ex As Exception
                Common.MsgBox(Me, "Could not open help file: [".Translate + strHelpFile + "]" & vbCrLf & ex.Source & ":" & ex.Message)
            End Try
        Else
            Common.MsgBox(Me, "The help file [".Translate & strHelpFile & "] could not be found. You might want to reinstall the application.".Translate)
        End If
    End Sub

    ''' <summary>
    ''' When uniqueID is edited in the grid, the list item that was keyed by the old ID is re-keyed
    ''' to the new one, so later lookups by ID still find it. Then the XML view is refreshed.
    ''' </summary>
    Private Sub PropertyGrid1_PropertyValueChanged(ByVal s As System.Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles PropertyGrid1.PropertyValueChanged
        If e.ChangedItem.Label.ToLower = "uniqueid" Then
            If lstvwSynchronisations.Items.ContainsKey(e.OldValue) Then
                lstvwSynchronisations.Items.Item(e.OldValue).name = mCurrentSynchronisation.uniqueID
            End If
        End If

        Synchronise()

    End Sub


    ''' <summary>
    ''' Assigning FileName to itself rebuilds the title, with or without " *", each time the flag
    ''' changes.
    ''' </summary>
    Public Property Dirty As Boolean
        Set(value As Boolean)
            mDirty = value
            FileName = FileName
        End Set
        Get
            Return mDirty

        End Get

    End Property
    ''' <summary>
    ''' The title takes the form "&lt;app title&gt; - Sales.adse", with " *" added while Dirty is
    ''' True.
    ''' </summary>
    Public Property FileName As String
        Set(value As String)
            mFileName = value
            If Dirty Then
                Me.Text = My.Application.Info.Title & " - " & FileName & " *"
            Else
                Me.Text = My.Application.Info.Title & " - " & FileName
            End If

        End Set
        Get
            Return mFileName

        End Get

    End Property

    ''' <summary>
    ''' Only the name part of the path becomes FileName. An empty path leaves FileName as it was.
    ''' </summary>
    Public Property FilePath As String
        Set(value As String)
            mFilePath = value
            If value <> "" Then FileName = New FileInfo(value).Name

        End Set
        Get
            Return mFilePath

        End Get

    End Property

    ''' <summary>
    ''' True means the caller may go ahead. A clean project, or the answer No, returns True and
    ''' nothing is saved.
    ''' </summary>
    Private Function CloseFile() As Boolean


        Try

            If Dirty Then
                Dim Result As MsgBoxResult
                If FilePath <> "" Then
                    Result = Common.MsgBox(Me, "Your Synchronisation Project File has been changed. Do you want to save the changes?".Translate, MessageBoxButtons.YesNoCancel)

                    If Result = MsgBoxResult.Yes Then
                        SaveSettingsFiles(FilePath)
                        ' A failed save leaves the project dirty, and it stays open with its changes.
                        If Dirty Then Return False
                    ElseIf Result = MsgBoxResult.Cancel Then
                        Return False
                    End If
                Else
                    Result = Common.MsgBox(Me, "Your Synchronisation Project File has been changed. Do you want to save the changes?".Translate, MessageBoxButtons.YesNoCancel)
                    If Result = MsgBoxResult.Yes Then
                        ' The save dialog's result decides the close. Cancelling it or a failed
                        ' save returns False and the project stays open.
                        Return SaveAs()

                    ElseIf Result = MsgBoxResult.Cancel Then
                        Return False
                    End If

                End If
            End If
        Catch ex As Exception
            Common.MsgBox(Me, ex.Source & ":" & ex.Message)
        End Try
        Return True
    End Function

    ''' <summary>
    ''' End stops the process straight after Common.Close, so no other closing code in the form runs
    ''' after this point.
    ''' </summary>
    Private Sub LDAPSync_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is cancelled when the user cancels the save prompt or the Save As dialog, or
        ' when the save fails.
        e.Cancel = Not CloseFile()


        If e.Cancel = False Then
            Common.Close()
            End
        End If

    End Sub

    ''' <summary>
    ''' A project that has never been saved has no FilePath, so Save goes through the Save As
    ''' dialog.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSave.Click, btnSave.Click
        If FilePath = "" Then
            SaveAs()
        Else
            SaveSettingsFiles(FilePath)

        End If
    End Sub

    ''' <summary>
    ''' Sets the stop flag on Synch when the log window raises RequestingStop.
    ''' </summary>
    Private Sub LogPopUp_RequestingStop() Handles LogPopUp.RequestingStop
        Synch.StopRequested = True
    End Sub

    Private Sub PropertyGrid1_SelectedObjectsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PropertyGrid1.SelectedObjectsChanged
        Synchronise()
    End Sub


    ''' <summary>
    ''' Encodes the text as UTF-16 into a memory stream. The first reader pass reads to the end only
    ''' to check well-formedness, so an XmlException is raised before anything in the project is
    ''' replaced.
    ''' </summary>
    Public Function ParseXML() As Boolean

        Try
            Dim objStream As Object = New IO.MemoryStream
            Dim b() As Byte = System.Text.Encoding.Unicode.GetBytes(txtXML.Text)
            objStream.Write(b, 0, b.Length)
            objStream.Flush()
            objStream.Position = 0
            Dim reader As Xml.XmlReader = System.Xml.XmlReader.Create(objStream)

            Do While reader.Read
            Loop
            Dim memStream As IO.MemoryStream = CType(objStream, IO.MemoryStream)
            memStream.Flush()
            memStream.Position = 0
            reader = System.Xml.XmlReader.Create(memStream)
            Dim ser As System.Xml.Serialization.XmlSerializer
            ser = New System.Xml.Serialization.XmlSerializer(GetType(Synchronisation))
            ' Finds the current synchronisation by uniqueID, takes its position, and puts the
            ' newly deserialised object in that same slot. This keeps list order and collection
            ' order aligned.
            mSynchronisationProject.Synchronisations(mSynchronisationProject.Synchronisations.IndexOf(mSynchronisationProject.Synchronisations(CurrentSynchronisation.uniqueID))) = ser.Deserialize(reader)
            ' The object just stored is fetched again so that PropertyGrid1 and the Changed
            ' handler point at the new instance rather than the replaced one.
            CurrentSynchronisation = mSynchronisationProject.Synchronisations(CurrentSynchronisation.uniqueID)
            objStream.Close()
            objStream.Dispose()
            memStream.Close()
            memStream.Dispose()
            reader.Close()
            Dirty = True


            Return True
        Catch x As Xml.XmlException
            Common.MsgBox(Me, "Xml Error: ".Translate & x.Message)
            Return False

        Catch x As Xml.Schema.XmlSchemaException
            Common.MsgBox(Me, "Xml Validation Error: ".Translate & x.Message)
            Return False

        Catch x As Exception
            Common.MsgBox(Me, "General Error: ".Translate & x.Source & ":" & x.Message & x.StackTrace)
            Return False

        End Try

    End Function


    ''' <summary>
    ''' Does the reverse of ParseXML: it serialises the current synchronisation as indented UTF-16
    ''' XML into txtXML. No directory work happens here, and the result is always True.
    ''' </summary>
    Private Function Synchronise() As Boolean

        Dim ms As MemoryStream
        Dim tw As XmlTextWriter
        Dim ser As XmlSerializer
        Dim sr As StreamReader
        ser = New XmlSerializer(GetType(Synchronisation))
        ms = New MemoryStream
        tw = New XmlTextWriter(ms, System.Text.Encoding.Unicode)
        tw.Formatting = System.Xml.Formatting.Indented
        ser.Serialize(tw, mCurrentSynchronisation)
        ' The stream is rewound before reading, otherwise ReadToEnd would start at the end and
        ' return nothing.
        ms.Seek(0, SeekOrigin.Begin)

        sr = New StreamReader(ms)
        txtXML.Text = sr.ReadToEnd
        tw.Close()
        sr.Close()

        Return True
    End Function


    Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTest.Click
        Run(False)
    End Sub

    ''' <summary>
    ''' A default Synchronisation is appended to both the collection and the list. The selection is
    ''' cleared first so that selecting the new item leaves exactly one selected, and
    ''' SelectedIndexChanged then loads it.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        Dim NewSynch As New Synchronisation

        mSynchronisationProject.Synchronisations.Add(NewSynch)
        lstvwSynchronisations.SelectedItems.Clear()


        Dim lst As ListViewItem = lstvwSynchronisations.Items.Add(NewSynch.uniqueID, NewSynch.Name, 0)
        lst.SubItems.Add(NewSynch.Description)
        lstvwSynchronisations.Items(NewSynch.uniqueID).Selected = True
        Dirty = True

    End Sub

    ''' <summary>
    ''' With one item selected, its list index is used as the collection index, which depends on
    ''' both being in the same order.
    ''' </summary>
    Private Sub lstvwSynchronisations_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstvwSynchronisations.SelectedIndexChanged


        If lstvwSynchronisations.SelectedItems.Count = 1 Then

            CurrentSynchronisation = mSynchronisationProject.Synchronisations(lstvwSynchronisations.SelectedItems(0).Index)
            mnuRemove.Enabled = True
            RemoveToolStripMenuItem.Enabled = True
            btnExport.Enabled = True
            btnRunSelected.Enabled = True
            btnTestSelected.Enabled = True
            CurListPos = lstvwSynchronisations.SelectedIndices(0)
            Synchronise()
        ElseIf lstvwSynchronisations.SelectedItems.Count > 1 Then
            Dim Synchs(lstvwSynchronisations.SelectedItems.Count - 1) As Synchronisation
            Dim x As Integer = 0
            For Each lstL1 As ListViewItem In lstvwSynchronisations.SelectedItems
                Synchs(x) = mSynchronisationProject.Synchronisations(lstL1.Index)
                x = x + 1
            Next
            PropertyGrid1.SelectedObjects = Synchs
            mnuRemove.Enabled = False
            RemoveToolStripMenuItem.Enabled = False
            btnRunSelected.Enabled = False
            btnTestSelected.Enabled = False
            btnExport.Enabled = False
            txtXML.Text = ""
        Else
            RemoveToolStripMenuItem.Enabled = False
            mnuRemove.Enabled = False
            btnExport.Enabled = False
            btnRunSelected.Enabled = False
            btnTestSelected.Enabled = False
        End If

        ' Up and Down depend on position. For example, with 3 items and index 2 selected, Up is
        ' enabled and Down is disabled.
        If lstvwSynchronisations.Items.Count > 1 And lstvwSynchronisations.SelectedItems.Count = 1 Then
            If lstvwSynchronisations.SelectedIndices(0) = 0 Then
                btnUp.Enabled = False
                MoveUpToolStripMenuItem.Enabled = False
            Else
                btnUp.Enabled = True
                MoveUpToolStripMenuItem.Enabled = True
            End If

            If lstvwSynchronisations.SelectedIndices(0) = lstvwSynchronisations.Items.Count - 1 Then
                btnDown.Enabled = False
                MoveDownToolStripMenuItem.Enabled = False
            Else
                btnDown.Enabled = True
                MoveDownToolStripMenuItem.Enabled = True
            End If

        Else
            btnUp.Enabled = False
            btnDown.Enabled = False
        End If


        RaiseEvent SelectedSynchronizationChanged()

    End Sub

    ''' <summary>
    ''' Setting this also shows the value in PropertyGrid1. The mCurrentSynchronisation.Changed
    ''' handler follows whichever object is assigned here.
    ''' </summary>
    Public Property CurrentSynchronisation As Synchronisation
        Set(ByVal value As Synchronisation)
            mCurrentSynchronisation = value
            PropertyGrid1.SelectedObject = mCurrentSynchronisation
        End Set
        Get
            Return mCurrentSynchronisation
        End Get


    End Property

    ''' <summary>
    ''' Yes exports first and removes only if the export dialog was confirmed, No removes without
    ''' exporting, and Cancel does nothing. After a removal the last synchronisation in the
    ''' collection becomes current.
    ''' </summary>
    Private Sub mnuRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemove.Click
        Try

            Dim response As MsgBoxResult = Common.MsgBox(Me, "Do you want to export the synchronisation before removing it from the synchronisation project?".Translate, MessageBoxButtons.YesNoCancel)
            If response = MsgBoxResult.Yes Then

                Dim result As Boolean = Export()

                ' If the file was not exported we do not delete the item


                If result Then
                    lstvwSynchronisations.Items(mCurrentSynchronisation.uniqueID).Remove()
                    mSynchronisationProject.Synchronisations.Remove(mCurrentSynchronisation)
                    If mSynchronisationProject.Synchronisations.Count > 0 Then CurrentSynchronisation = mSynchronisationProject.Synchronisations(mSynchronisationProject.Synchronisations.Count - 1)
                    Dirty = True


                End If
            ElseIf response = MsgBoxResult.No Then

                lstvwSynchronisations.Items(mCurrentSynchronisation.uniqueID).Remove()
                mSynchronisationProject.Synchronisations.Remove(mCurrentSynchronisation)
                If mSynchronisationProject.Synchronisations.Count > 0 Then CurrentSynchronisation = mSynchronisationProject.Synchronisations(mSynchronisationProject.Synchronisations.Count - 1)
                Dirty = True


            End If
        Catch ex As Exception


        End Try

    End Sub

    Private Sub mSynchronisationProject_Changed() Handles mSynchronisationProject.Changed
        Dirty = True
    End Sub

    ''' <summary>
    ''' Updates the list text and description for the current synchronisation. If its key is not
    ''' found, every item whose text matches Name, compared without regard to case, is re-keyed to
    ''' the current uniqueID.
    ''' </summary>
    Private Sub mCurrentSynchronisation_Changed() Handles mCurrentSynchronisation.Changed

        Try
            Dirty = True
            If lstvwSynchronisations.Items.ContainsKey(mCurrentSynchronisation.uniqueID) Then
                lstvwSynchronisations.Items(mCurrentSynchronisation.uniqueID).Text = mCurrentSynchronisation.Name
                lstvwSynchronisations.Items(mCurrentSynchronisation.uniqueID).SubItems(1).Text = mCurrentSynchronisation.Description

            Else
                For Each l As ListViewItem In lstvwSynchronisations.Items
                    If l.Text = mCurrentSynchronisation.Name Then
                        l.Name = mCurrentSynchronisation.uniqueID
                    End If
                Next
            End If

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' The stored name is copied back into the text box. If the property changed the value, that
    ''' assignment raises this handler once more with the changed text.
    ''' </summary>
    Private Sub txtProjectName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProjectName.TextChanged
        SynchronisationProject.Name = txtProjectName.Text
        txtProjectName.Text = SynchronisationProject.Name
        ' An empty project name clears chkCreateProjectFolder, which is bound to CreateProjectFolder.
        If txtProjectName.Text = "" Then
            chkCreateProjectFolder.Checked = False


        End If
    End Sub

    Private Sub txtProjectDesc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProjectDesc.TextChanged
        SynchronisationProject.Description = txtProjectDesc.Text
    End Sub

    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        Import()
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        Export()
    End Sub
    ''' <summary>
    ''' Order matters here. Setting the project to Nothing clears the form, and setting
    ''' txtProjectName then goes through the getter, which creates a fresh project and names it.
    ''' FileName is set before FilePath because an empty path leaves FileName unchanged. Dirty is
    ''' cleared last, because the text handlers and change events above can set it.
    ''' </summary>
    Public Sub newProject()

        SynchronisationProject = Nothing
        chkCreateProjectFolder.Checked = True
        txtProjectName.Text = "Untitled LDAPSync Project".Translate

        FileName = "Untitled LDAPSync Project File".Translate

        FilePath = ""
        SaveFileDialog1.FileName = ""

        Dirty = False
    End Sub



End Class
