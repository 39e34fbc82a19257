Partial Public Class LDAPSync

    Public Sub OpenSettingsFile(ByVal file As String)
        Try
            SynchronisationProject = ProjectFiles.LoadProject(file, False, validVersions)
            ' FilePath and Dirty are set only after a successful load, so a failed load keeps the
            ' current path and unsaved state.
            FilePath = file
            Dirty = False
            Common.RecentDocuments.Add(file)
        Catch ex As Exception
            Common.MsgBox(Me, "Error loading the project file".Translate & vbCrLf & ex.Message)
        End Try
    End Sub

    Public Sub SaveSettingsFiles(ByVal file As String)
        Try
            ProjectFiles.SaveProject(file, SynchronisationProject)
            FilePath = file
            ' Dirty is cleared only when the save succeeds, so SaveAs and CloseFile read it
            ' afterwards to tell whether the save worked.
            Dirty = False
            Common.RecentDocuments.Add(file)
        Catch ex As Exception
            Common.MsgBox(Me, "Error saving the project file".Translate & vbCrLf & ex.Message)
        End Try
    End Sub

    ' An edit of the XML view is applied when the text box loses the focus.
    Private Sub txtXML_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtXML.Leave
        If txtXML.Modified AndAlso ParseXML() Then
            ' A failed parse leaves Modified set, so the edit is parsed again on the next Leave.
            txtXML.Modified = False
            mCurrentSynchronisation_Changed()
        End If
    End Sub

End Class
