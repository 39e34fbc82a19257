Imports System.DirectoryServices

Partial Public Class Agent

    ''' <summary>
    ''' Runs the definition's business rules whose ProcessingEvent is processingEvent for the current object and
    ''' returns the processing option the caller honours.
    ''' </summary>
    Friend Function ProcessBusinessRules(ByVal processingEvent As enumEvent, ByVal searchResult As SearchResult, ByVal destObject As DirectoryEntry) As enumProcessingOptions
        Return enumProcessingOptions.ContinueAfterBusinessRuleProcessing
    End Function

    ''' <summary>
    ''' The value of a VBScript or VBScriptReturnFunction mapping for the current object.
    ''' </summary>
    Friend Function EvaluateScriptMapping(ByVal mapping As AttributeMappingBase, ByVal searchResult As SearchResult, ByVal destObject As DirectoryEntry) As Object
        Throw New NotImplementedException("[business-rules]")
    End Function

End Class
