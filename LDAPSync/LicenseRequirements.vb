' Lists each distinct source and destination directory connection string of the assigned
' synchronisation project, and lets the user start a mail message carrying that list.
' SynchronizationProject must be set before the form loads.
Option Compare Text

Public Class LicenseRequirements
    Public SynchronizationProject As SynchronisationProject
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub LicenseRequirements_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim aDomains As New Collections.Specialized.StringCollection
            Me.txtDomains.Text = ""
            For Each oSync As Synchronisation In Me.SynchronizationProject.Synchronisations
                ' Lowercased copies make the duplicate check ignore case, while the text box keeps
                ' the first spelling seen.
                If aDomains.Contains(oSync.SourceConnection.ConnectionString.ToLower()) = False Then
                    aDomains.Add(oSync.SourceConnection.ConnectionString.ToLower())
                    Me.txtDomains.AppendText(oSync.SourceConnection.ConnectionString & Environment.NewLine)
                End If
                If oSync.DestinationConnection IsNot Nothing Then
                    For Each oDestDirectory As DirectoryConnection In oSync.DestinationConnection
                        If aDomains.Contains(oDestDirectory.ConnectionString.ToLower()) = False Then
                            aDomains.Add(oDestDirectory.ConnectionString.ToLower())
                            Me.txtDomains.AppendText(oDestDirectory.ConnectionString & Environment.NewLine)
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            ' A failure, such as an unset project, leaves the list as filled so far.
            MsgBox(ex.Source & ": " & ex.Message)
        End Try
    End Sub

    Private Sub lnkMail_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMail.LinkClicked
        ' Spaces in the product name become '+' and line breaks become encoded CR LF, so the list
        ' fits in the URL.
        Dim sURL As String = "mailto:" & My.Application.Info.ProductName.Replace(" ", "+") & "+%2D%2D+Upgrade%20Request" & "&body=Requested Domains: " & Me.txtDomains.Text.ToString().Replace(Environment.NewLine, "%0D%0A")
        Try
            ' The default mailto handler opens it; if none exists the call throws and control
            ' reaches the message below.
            Process.Start(sURL)
            Exit Sub
        Catch
        End Try

        MsgBox("Your computer doesn't seam to have a default mail client. Please configure a mail client and try again.")
    End Sub
End Class
