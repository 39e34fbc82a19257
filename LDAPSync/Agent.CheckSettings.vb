' Validates the synchronisation settings loaded for this agent before a run. CheckSettings reads
' Me.Settings and tests each required value in turn. It does not stop at the first problem: each
' failed check adds one decoded message to a collection. If any check fails, the messages are
' logged and then raised together in one exception, prefixed with the settings' group name and
' name, so the method either returns True or throws. Option Compare Text makes the string equality
' tests below case-insensitive.
Option Compare Text

#Region "Imports"

Imports System.Collections.Specialized
Imports App.Text

#End Region

Partial Public Class Agent

#Region "Private Variables"

    Private _logFileNameChangedHandler As LogFileNameChangedEventHandler
    ' History Item for current run
    ' Reference to the project that has been loaded containing settings for this run

#End Region

#Region "Check Settings"

    ''' <summary>
    ''' Does several checks to make sure the current settings work
    ''' </summary>
    ''' <returns>True if all checks are passed</returns>
    ''' <remarks></remarks>
    Public Function CheckSettings() As Boolean
        Dim sPass As StringCollection
        Dim bPass As Boolean
        Dim iConnector As Integer
        Dim directoryServerConnection As DestinationDirectoryConnection
        Dim currentAttributeMapping As AttributeMapping
        Dim currentUniquenessAttributeMapping As AttributeMapping
        Dim currentUniqueObjectAttributeMapping As ObjectUniqueIdentifyingAttributeMapping
        Dim currentSettings As Synchronisation
        Dim iCurrentConnector As Integer
        Dim directoryServerConnections() As DestinationDirectoryConnection
        Dim sError() As String

        ' bPass starts True and is only ever set to False, so one failed check fails the whole
        ' run, while sPass keeps every message in check order.
        bPass = True
        sPass = New StringCollection

        currentSettings = Me.Settings

        ' A missing connection array is an error, but an empty one passes with no message because
        ' the loop is skipped.
        If currentSettings.DestinationConnection Is Nothing Then
            sPass.Add(NativeBridge.DecodeString(52920))
            bPass = False
        ElseIf currentSettings.DestinationConnection.Length <> 0 Then
            directoryServerConnections = currentSettings.DestinationConnection

            For iCurrentConnector = 0 To directoryServerConnections.Length - 1

                directoryServerConnection = directoryServerConnections(iCurrentConnector)
                ' iConnector is the 1-based number shown in messages, while iCurrentConnector is
                ' the 0-based index, so the third connector is reported as 3.
                iConnector += 1

                ' Check Connection
                If directoryServerConnection.DirectoryServer = "" Then
                    sPass.Add(NativeBridge.DecodeString(52988) & CStr(iConnector) & NativeBridge.DecodeString(53036))
                    bPass = False
                End If

                If directoryServerConnection.ConnectionRootObject = "" Then
                    sPass.Add(NativeBridge.DecodeString(53224) & CStr(iConnector) & NativeBridge.DecodeString(53272))
                    bPass = False
                End If

            Next iCurrentConnector
        End If

        If currentSettings.DestObjectClass = "" Then
            sPass.Add(NativeBridge.DecodeString(53398))
            bPass = False
        End If

        If currentSettings.DestObjectCategoryRDNQualifier = "" Then
            sPass.Add(NativeBridge.DecodeString(53494))
            bPass = False
        End If

        If currentSettings.DestObjectCategoryRDNAttributeName = "" Then
            sPass.Add(NativeBridge.DecodeString(53616))
            bPass = False
        End If

        If currentSettings.FieldMapping.Count = 0 Then
            sPass.Add(NativeBridge.DecodeString(53770))
            bPass = False
        End If

        If currentSettings.SourceConnection.DirectoryServer = "" Then
            sPass.Add(NativeBridge.DecodeString(53838))
            bPass = False
        End If

        If currentSettings.SourceConnection.IncludeContainerDNList Is Nothing OrElse currentSettings.SourceConnection.IncludeContainerDNList.Length = 0 Then
            sPass.Add(NativeBridge.DecodeString(54012))
            bPass = False
        End If

        ' Splitting yields one more piece than there are separators, so comparing the two lengths
        ' compares the counts of opening and closing parentheses. For (&(a=1)(b=2)) both splits
        ' give 4 pieces and the check passes. Only the counts are compared, not their order.
        If currentSettings.SourceLDAPCondition.Split(New Char() {"("c}).Length <> currentSettings.SourceLDAPCondition.Split(New Char() {")"c}).Length Then
            sPass.Add(NativeBridge.DecodeString(54170))
            bPass = False
        End If

        If currentSettings.SourceObjectClass = "" Then
            sPass.Add(NativeBridge.DecodeString(54368))
            bPass = False
        End If

        'check if all attributes necessary to generate a consistent attribute mapping is in place
        If currentSettings.ObjectUniqueIdentifyingAttributeMapping.ContainsMappingForDestinationObjectClass(Me.Settings.DestObjectClass.ToLower()) Then
            ' The lookup key is the lowered destination object class. When a unique-identifying
            ' mapping exists for that class, its lowered destination field must appear among the
            ' field mappings. When no such mapping exists, the class name itself goes into the
            ' message.
            If Not currentSettings.FieldMapping.Contains(currentSettings.ObjectUniqueIdentifyingAttributeMapping.GetMappingForDestinationObjectClass(Me.Settings.DestObjectClass.ToLower()).DestinationField.ToLower()) Then
                sPass.Add(NativeBridge.DecodeString(54698) & currentSettings.ObjectUniqueIdentifyingAttributeMapping.GetMappingForDestinationObjectClass(Me.Settings.DestObjectClass.ToLower()).DestinationField.ToLower() & NativeBridge.DecodeString(54892))
                bPass = False
            End If
        Else
            sPass.Add(NativeBridge.DecodeString(54454) & Me.Settings.DestObjectClass & NativeBridge.DecodeString(54658))
            bPass = False
        End If

        For Each currentAttributeMapping In currentSettings.FieldMapping
            ' One message is added for each mapping with an empty destination field or source
            ' value, so several bad mappings repeat the same text.
            If currentAttributeMapping.DestinationField = "" Or currentAttributeMapping.SourceValue = "" Then
                sPass.Add(NativeBridge.DecodeString(54898))
                bPass = False
            End If
        Next currentAttributeMapping

        For Each currentUniquenessAttributeMapping In currentSettings.FieldMapping
            ' Any mapping whose uniqueness setting is not NoUniquenessRequired must supply the
            ' fields to check against.
            If currentUniquenessAttributeMapping.UniquenessOfAttributeValue <> AttributeMapping.enumOverallSingularity.NoUniquenessRequired And currentUniquenessAttributeMapping.UniquenessToBeCheckedInFields Is Nothing Then
                sPass.Add(NativeBridge.DecodeString(55114))
                bPass = False
            End If
        Next currentUniquenessAttributeMapping

        For Each currentUniqueObjectAttributeMapping In currentSettings.ObjectUniqueIdentifyingAttributeMapping
            ' Every unique-identifying mapping needs all four values, not only the mapping for the
            ' current destination class.
            If currentUniqueObjectAttributeMapping.DestinationField = "" Or currentUniqueObjectAttributeMapping.DestinationObjectClass = "" Or currentUniqueObjectAttributeMapping.SourceValue = "" Or currentUniqueObjectAttributeMapping.SourceObjectClass = "" Then
                sPass.Add(NativeBridge.DecodeString(55378))
                bPass = False
            End If
        Next currentUniqueObjectAttributeMapping
        ' Later lines read Me.Settings directly, so clearing this local reference does not change
        ' the error text.
        currentSettings = Nothing

        If Not bPass Then
            ' Logging happens before the throw, so the messages reach the log file however the
            ' caller handles the exception.
            Me.LogToFile(NativeBridge.DecodeString(55670) & Join(_utilities.iCollToArray(sPass), NativeBridge.DecodeString(55710)) & NativeBridge.DecodeString(55718))

            ' The five parts at indexes 0 to 4 are concatenated without extra separators: group
            ' name, a decoded text, settings name, a decoded text, then all messages joined.
            ReDim sError(4)
            sError(0) = Me.Settings.GroupName
            sError(1) = NativeBridge.DecodeString(55758)
            sError(2) = Me.Settings.Name
            sError(3) = NativeBridge.DecodeString(55764)
            sError(4) = Join(_utilities.iCollToArray(sPass), NativeBridge.DecodeString(55876))
            Throw New Exception(String.Concat(sError))
        End If

        ' Reached only when every check passed, so this is always True.
        Return bPass
    End Function

#End Region

End Class
