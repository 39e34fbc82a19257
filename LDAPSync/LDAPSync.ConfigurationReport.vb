Partial Public Class LDAPSync

    Private Sub btnCreateReport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCreateReport.Click
        ' Starts empty so that a failure before the report path is returned shows empty brackets
        ' in the message.
        Dim report As String = ""
        Try
            report = CreateConfigurationReport(Me.SynchronisationProject)
            System.Diagnostics.Process.Start(report)
        Catch ex As Exception
            Common.MsgBox(Me, "Could not create or open the configuration report: [".Translate & report & "]" & vbCrLf & ex.Source & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the project's configuration as HTML, named and grouped as the property grid shows it and without
    ''' passwords, into the folder the run's reports use when no log path is set: the project folder, or the
    ''' program folder for an unsaved project. Returns the file.
    ''' </summary>
    Public Shared Function CreateConfigurationReport(ByVal project As SynchronisationProject) As String
        Dim html As New Text.StringBuilder("<html><head><meta charset=""utf-8""><title>")
        ' Every project text passes through Enc, so characters such as < or & in names cannot
        ' break the markup.
        html.Append(Enc(project.Name)).Append("</title></head><body><h1>").Append(Enc(project.Name)).Append("</h1><p>").Append(Enc(project.Description)).Append("</p>")
        If project.Synchronisations.Count = 0 Then html.Append("<p>This project contains no synchronisation definitions.</p>")
        For Each synch As Synchronisation In project.Synchronisations
            html.Append("<h2>").Append(Enc(synch.Name)).Append("</h2>")
            AppendProperties(html, synch)
        Next
        html.Append("<p>").Append(Enc(My.Application.Info.Title & " " & My.Application.Info.Version.ToString & " - " & Now)).Append("</p></body></html>")

        ' The agent is used only for its folder and file-name helpers, with its settings carrying
        ' an empty log path.
        Dim agent As New Agent With {.Settings = New Synchronisation With {.LogFilePath = ""}}
        Dim folder As String = agent.DetermineLogFileDirectory(project)
        If folder = "" Then folder = My.Application.Info.DirectoryPath
        ' Does nothing when the folder already exists.
        IO.Directory.CreateDirectory(folder)
        ' The name is the escaped project name plus "_Configuration.html", and CreateText
        ' overwrites, so a new report for the same project replaces the old one.
        Dim file As String = IO.Path.Combine(folder, agent.EscapeFileName(project.Name) & "_Configuration.html")
        Dim sw As IO.StreamWriter = IO.File.CreateText(file)
        sw.Write(html.ToString)
        sw.Close()
        Return file
    End Function

    Private Shared Sub AppendProperties(ByVal html As Text.StringBuilder, ByVal obj As Object)
        Dim category As String = Nothing
        html.Append("<table border=""1"">")
        ' Only browsable properties are listed, sorted by category and then display name, so each
        ' category's rows sit together under one header.
        For Each p As ComponentModel.PropertyDescriptor In ComponentModel.TypeDescriptor.GetProperties(obj, {ComponentModel.BrowsableAttribute.Yes}).Cast(Of ComponentModel.PropertyDescriptor).OrderBy(Function(d) d.Category).ThenBy(Function(d) d.DisplayName)
            If p.Attributes.Contains(ComponentModel.PasswordPropertyTextAttribute.Yes) Then Continue For
            ' Because category starts as Nothing, which VB compares as "", the first property
            ' writes a header unless its own category is empty.
            If p.Category <> category Then
                category = p.Category
                html.Append("<tr><th colspan=""2"">").Append(Enc(category)).Append("</th></tr>")
            End If
            html.Append("<tr><td>").Append(Enc(p.DisplayName)).Append("</td><td>")
            ' The value may be a whole nested table when it is one of the program's own objects.
            AppendValue(html, p.GetValue(obj))
            html.Append("</td></tr>")
        Next
        html.Append("</table>")
    End Sub

    ' Lists show each item; the program's own classes (connections, mappings, rules) show their properties.
    Private Shared Sub AppendValue(ByVal html As Text.StringBuilder, ByVal value As Object)
        ' Strings are excluded because they are enumerable as characters and would otherwise print
        ' one character per line.
        If TypeOf value Is IEnumerable AndAlso Not TypeOf value Is String Then
            For Each item As Object In CType(value, IEnumerable)
                AppendValue(html, item)
            Next
        ElseIf value IsNot Nothing AndAlso Not value.GetType.IsEnum AndAlso value.GetType.Assembly Is GetType(Synchronisation).Assembly Then
            AppendProperties(html, value)
        Else
            ' Convert.ToString turns Nothing into "", and each value ends with a line break, so
            ' list items stack inside one cell.
            html.Append(Enc(Convert.ToString(value))).Append("<br>")
        End If
    End Sub

    Private Shared Function Enc(ByVal text As String) As String
        Return Net.WebUtility.HtmlEncode(text)
    End Function

End Class
