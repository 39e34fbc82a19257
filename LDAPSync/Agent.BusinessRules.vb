Partial Public Class Agent

    ''' <summary>
    ''' Runs the definition's business rules whose ProcessingEvent is processingEvent for the current object and
    ''' returns the processing option the caller honours.
    ''' </summary>
    Friend Function ProcessBusinessRules(ByVal processingEvent As enumEvent, ByVal searchResult As DirectoryServices.SearchResult, ByVal destObject As DirectoryServices.DirectoryEntry) As enumProcessingOptions
        Dim result As enumProcessingOptions = enumProcessingOptions.ContinueAfterBusinessRuleProcessing
        ' With no rules configured, the default option is returned unchanged.
        If Settings.BusinessRules Is Nothing Then Return result
        For Each rule As BusinessRule In Settings.BusinessRules
            If rule.ProcessingEvent <> processingEvent Then Continue For
            Try
                ' PrepareScript resets the shared script control, so code and objects added while
                ' handling one rule do not carry over into the next.
                Dim script = PrepareScript(searchResult, destObject)
                ' A blank or all-space condition means the rule always applies. Otherwise the
                ' condition is evaluated as VBScript, and a False result skips the whole rule,
                ' including its processing option.
                If Trim(rule.AdditionalCondition) <> "" AndAlso Not CBool(script.Eval(rule.AdditionalCondition)) Then Continue For
                If rule.ProcessingOptions > result Then result = rule.ProcessingOptions
                ' The name used in messages is the destination path, then the source path, then
                ' the settings name.
                Dim objectName As String = If(destObject IsNot Nothing, destObject.Path, If(searchResult IsNot Nothing, searchResult.Path, Settings.Name))
                Select Case rule.InstructionOptions
                    Case enumInstructionOptions.ExecuteProcessingFunction
                        script.ExecuteStatement(CStr(rule.Instruction))
                    Case enumInstructionOptions.DeleteTargetObject
                        If destObject IsNot Nothing Then
                            LogToFile("Business rule " & rule.Name & ": deleting " & objectName)
                            ' In a single-line If, both statements after Then depend on the
                            ' licence check. Without the licence the delete is only logged, and
                            ' objectHandled counts only committed deletes.
                            If LicenceAllowsCommit() Then destObject.DeleteTree() : ProjectFiles.objectHandled += 1
                            ' CounterDelete is raised whether or not the delete was committed.
                            RunHistoryItem.CounterDelete += 1
                            ' A deleted object is not processed further.
                            If result < enumProcessingOptions.StopProcessingCurrentObject Then result = enumProcessingOptions.StopProcessingCurrentObject
                        End If
                    Case enumInstructionOptions.MoveTargetObjectTo
                        If destObject IsNot Nothing Then
                            Dim conn As DirectoryConnection = Settings.DestinationConnection.FirstOrDefault(Function(c) destObject.Path.IndexOf("/" & c.DirectoryServer & "/", StringComparison.OrdinalIgnoreCase) >= 0)
                            ' With no match, the first connection is used. An empty connection
                            ' array throws here, and the exception is handled by the rule's Catch.
                            If conn Is Nothing Then conn = Settings.DestinationConnection(0)
                            Dim target As String = CStr(rule.Instruction)
                            If Not target.Contains("://") Then target = "LDAP://" & conn.DirectoryServer & "/" & target
                            LogToFile("Business rule " & rule.Name & ": moving " & objectName & " to " & target)
                            If LicenceAllowsCommit() Then destObject.MoveTo(authDirectoryEntry(target, conn.User, conn.Password, conn.BindingOptions)) : ProjectFiles.objectHandled += 1
                        End If
                End Select
                ' Reports run after the instruction, even when the licence prevented a commit.
                If rule.ReportingOptions IsNot Nothing Then
                    For Each report As ReportingOption In rule.ReportingOptions
                        Dim message As String = "Business rule " & rule.Name & " (" & objectName & "): " & report.Message
                        Select Case report.ReportKind
                            Case enumReportingOptions.AddToEntryLogFile
                                LogToFile(message)
                            Case enumReportingOptions.WriteToEventLog
                                ProjectFiles.LogToEvent(message, EventLogEntryType.Information)
                            Case enumReportingOptions.SendMessageToMailRecipient, enumReportingOptions.SendMessageToAlternateMailRecipient
                                ' The first mail kind uses the settings recipient, and the
                                ' alternate kind uses the report's own AlternateRecipients.
                                Dim recipient As String = If(report.ReportKind = enumReportingOptions.SendMessageToMailRecipient, Settings.MailRecipient, report.AlternateRecipients)
                                Call New Norrivo.Common.Mail().SendMail(Settings.MailServer, Settings.MailSender, recipient, My.Application.Info.ProductName & " - " & Settings.Name & " - " & rule.Name, message, "", Nothing, Settings.MailUser, Settings.MailPassword)
                        End Select
                    Next
                End If
            Catch ex As Exception
                LogToFile("Business rule " & rule.Name & ": error: " & ex.Message)
                RunHistoryItem.CounterError += 1
            End Try
        Next
        Return result
    End Function

    ''' <summary>
    ''' The value of a VBScript or VBScriptReturnFunction mapping for the current object.
    ''' </summary>
    Friend Function EvaluateScriptMapping(ByVal mapping As AttributeMappingBase, ByVal searchResult As DirectoryServices.SearchResult, ByVal destObject As DirectoryServices.DirectoryEntry) As Object
        Try
            Dim script = PrepareScript(searchResult, destObject)
            ' A VBScript mapping is one expression whose value is returned directly.
            If mapping.MappingType = AttributeMappingBase.MappingTypes.VBScript Then Return script.Eval(mapping.SourceValue)
            script.AddCode(mapping.SourceValue)
            ' Otherwise the code is added and the first declared Function is called with no
            ' arguments. For example, "Function GetName() … End Function" is evaluated as
            ' "GetName()".
            Return script.Eval(Text.RegularExpressions.Regex.Match(mapping.SourceValue, "Function\s+(\w+)", Text.RegularExpressions.RegexOptions.IgnoreCase).Groups(1).Value & "()")
        Catch ex As Exception
            ' The message names the destination field, and the original exception is kept as the
            ' inner exception.
            Throw New Exception("Script error in the mapping to " & mapping.DestinationField & ": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' The run's script control, emptied of the last script's code and objects, holding this object as srcObj, and the target as destObject and destObj.
    ''' </summary>
    Private Function PrepareScript(ByVal searchResult As DirectoryServices.SearchResult, ByVal destObject As DirectoryServices.DirectoryEntry) As MSScriptControl.ScriptControl
        ' The script control is created on first use and then reused for the rest of the run.
        If _scriptControl Is Nothing Then _scriptControl = New MSScriptControl.ScriptControl With {.Language = "VBScript"}
        ' Reset clears code and objects left by the previous script.
        _scriptControl.Reset()
        If searchResult IsNot Nothing Then _scriptControl.AddObject("srcObj", New DEWrapper(searchResult), False)
        If destObject IsNot Nothing Then
            ' The destination is registered under two names, so scripts may use either destObject
            ' or destObj.
            _scriptControl.AddObject("destObject", destObject, False)
            _scriptControl.AddObject("destObj", destObject, False)
        End If
        Return _scriptControl
    End Function

End Class
