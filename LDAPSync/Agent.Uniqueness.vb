' Checks whether the values a source search result would write into mapped destination attributes
' are still unused, so a sync can be refused when uniqueness would break. For each mapping that
' demands uniqueness, the source value is resolved, split into single values, and tested in every
' listed field. The test runs against the destination connection, and for the two cross-directory
' modes also against each additional configured server. Option Compare Text makes string
' comparisons here case-insensitive.
Option Compare Text
Option Explicit On


Imports System.DirectoryServices
Imports Norrivo.Common
Imports Norrivo.Common.LDAPSync
Imports UnidentityDirectoryService



Partial Public Class Agent



#Region "Deletions/Ausschlüsse/Singularität von Objekten und Attributen"

    ''' <summary>
    ''' Returns True only when every uniqueness test passed; a stop request returns Nothing, which a
    ''' Boolean function turns into False, after marking the run as aborted.
    ''' </summary>
    Public Function AttributeSingularityFulfilled(ByVal searchResult As SearchResult, ByVal destObject As DirectoryEntry, ByVal destConnection As DirectoryConnection) As Boolean
        Dim ret As Boolean = True

        For Each attributeMapping As AttributeMapping In Me.Settings.FieldMapping
            If Me.StopRequested Then
                Me.WriteEventLog(My.Resources.CancelledByUser)
                Me.RunHistoryItem.RunStatus = RunHistoryItem.enumRunStatus.Aborted
                Return Nothing
            End If

            Dim result
            If attributeMapping.UniquenessOfAttributeValue <> AttributeMapping.enumOverallSingularity.NoUniquenessRequired Then

                result = Me.GetSourceValueForAttributeMapping(attributeMapping, searchResult, destConnection)
                ' A missing or DBNull source value has nothing to collide with, so it counts as
                ' unique and leaves ret unchanged.
                If IsNothing(result) Or TypeOf (result) Is DBNull Then
                    If Me.Settings.Verbose Then
                        Me.WriteEventLog((My.Resources.SkippingSychronizationBecauseOfEmptyResultingAttributeValue & attributeMapping.DestinationField) & ".")
                    End If
                    ret = ret And True
                Else
                    ' Wraps a single value so the loop below handles single- and multi-valued
                    ' results alike, e.g. "a@x" becomes {"a@x"}.
                    If Not IsArray(result) AndAlso result.ToString <> "" Then
                        result = New String() {CStr(result)}
                    End If


                    For Each value As Object In result
                        For Each attributeName As String In attributeMapping.UniquenessToBeCheckedInFields
                            ' Uses And instead of AndAlso, so every value and field is still
                            ' checked after the first failure.
                            ret = ret And Me.isObjectValueUnique(destObject, attributeMapping, attributeName, value.ToString, destConnection)
                        Next
                    Next

                    ' Only the two cross-directory uniqueness modes reach the extra servers, and
                    ' only when that server list is configured.
                    If ((attributeMapping.UniquenessOfAttributeValue = AttributeMapping.enumOverallSingularity.UniqueInDestinationAndOtherDirectoriesAndDoNotReplicate) Or (attributeMapping.UniquenessOfAttributeValue = AttributeMapping.enumOverallSingularity.UniqueInDestinationAndOtherDirectoriesAndReplicate)) AndAlso (Me.Settings.DestAdditionalServerToCheckForMailAddresses IsNot Nothing) Then
                        'Interenterprise-Eindeutigkeit

                        For Each destinationConnection As DirectoryConnection In Me.Settings.DestAdditionalServerToCheckForMailAddresses
                            If Not IsArray(result) AndAlso result.ToString <> "" Then
                                result = New String() {CStr(result)}
                            End If

                            For Each val2 As Object In result
                                For Each attributeName As String In attributeMapping.UniquenessToBeCheckedInFields
                                    ret = ret And Me.isObjectValueUnique(destObject, attributeMapping, attributeName, val2.ToString, destinationConnection)
                                Next
                            Next


                        Next
                    End If

                End If

            End If
        Next
        Return ret
    End Function


#End Region


End Class
