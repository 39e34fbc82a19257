#Region "Public Enumerations"

''' <summary>
''' Values are plain sequential integers rather than bit flags, which matches the rule that a result
''' carries exactly one instruction.
''' </summary>
Public Enum enumInstructionOptions
    '------------------------------------------------------------------------------------------------------------------
    'Description:   InstructionOptions enumeration is used by the business rule processing function and function options
    '               to inform the calling code regarding the validity of the results and indicates if the calling code
    '               should modify the results by using the InstructionOption parameter. Only one instruction can be set.
    '------------------------------------------------------------------------------------------------------------------
    DoNothing = 0   'indicates that no specific instrucition is set. Instead, overwrite results set by business rule processing function if needed.
    ExecuteProcessingFunction = 1   'indicated that the calling code should run the function processing function. This only applies to business rule processing function options
    DeleteTargetObject = 2  'indicates that the target object should be deleted (if exists) 
    ''' <summary>
    ''' The enumeration value cannot hold the destination container, so that destination has to be
    ''' passed with the result separately.
    ''' </summary>
    MoveTargetObjectTo = 3  'indicates that the target object should be moved to the desitnation container
End Enum

''' <summary>
''' Members are numbered by how much work they skip, from one attribute (1) up to all processing
''' (5), so a larger value stops a wider scope. Keep any new member in that order.
''' </summary>
Public Enum enumProcessingOptions
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    'Description:   ProcessingOption enumeration is used by the business rule processing function and function options program
    '               to inform the calling code regarding the validity of the results and number of levels the calling code
    '               should skip in the overal work flow.
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    ContinueAfterBusinessRuleProcessing = 0     'This is just a definition. Normallly the code calling the business rule processing will not return this value for a process options result
    ''' <summary>
    ''' Zero is the only value that lets processing go on; every non-zero member skips at least the
    ''' current attribute.
    ''' </summary>
    StopProcessingCurrentAttribute = 1          'Indicates to code calling the business rule processing to ignore any other option function for the current target attribute currently being processed and move to the next target attribute.
    'Note that this option is reserved for processing options applied to the target attribute. The code should interpret this option as a warning and decide based on 
    'destination directory option settings how to proceeed.
    'This option should not be returned as a result to a differeny type of proccessing function other than a target atribute processing function (attribute processing options)
    StopProcessingCurrentObject = 2             'Indicates to code calling the business rule processing to ignore any other option function for the current target object and move to the next target object.
    ''' <summary>
    ''' Values 3 to 5 all end the run and clean up. They differ only in whether the destination
    ''' directory, the project or all processing is stopped.
    ''' </summary>
    StopProcessingCurrentDestinationDirectory = 3  'Indicates to code calling the business rule processing to terminate any other action during this run, close and cleanup all objects and stop processing the destination directory
    StopProcessingCurrentSynchronization = 4    'Indicates to code calling the business rule processing to terminate any other action during this run, close and cleanup all objects and stop processing the current project
    StopAll = 5                                 'Indicates to code calling the business rule processing to terminate any other action during this run, close and cleanup all objects and stop processing
End Enum

Public Enum enumReportingOptions
    '---------------------------------------------------------------------------------------------------------------------------------------------
    'Description:   ReportingOption enumberation is used by the business rule processing funtion or business rule function options to report
    '                any warning or result that needs to be reported. Details about what is reported depend of the business rule processing function.
    '                The code calling the business rule processing decides what option will be available depending on the object, attribute, context
    '                in which this is used. Note that more than one options can be set by the business rule processing.
    '---------------------------------------------------------------------------------------------------------------------------------------------
    DoNothing = 0                               'Indicates that at the time of using this option it was agreed that no reporting action is required. This normally is only used as a definition.
    AddToEntryLogFile = 1                       'Ask the code that generatesd the result to use the basic Application logging object to record the result
    WriteToEventLog = 2                         'Ask the code that generated the result to use the basic Application logging library to write result to Event Log
    SendMessageToMailRecipient = 3              'Asks the code that genearted the results to Send a message to the destination directory default mail recipient
    ''' <summary>
    ''' The two mail options differ only in which recipient set on the destination directory gets
    ''' the message.
    ''' </summary>
    SendMessageToAlternateMailRecipient = 4     'Asks the code that genearted the results to Send a message to the destination directory alternate mail recipient
End Enum

#End Region
