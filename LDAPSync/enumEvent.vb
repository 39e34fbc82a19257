#Region "Public Constants"

''' <summary>
''' Each member has an explicit value, so adding or reordering members leaves the existing codes
''' unchanged. A new event needs the next unused number, which is currently 11.
''' </summary>
Public Enum enumEvent
    '------------------------------------------------------------------------------------------------------
    'Routine:           EventCodes
    'Description:       Application Events are used in conjunction with the EntryLogging class and responds to
    '                   a particular application event. Each event code is associated with a text description which is dendered 
    '                   at that left of the log button in the entry log utility as well as at the top of the details
    '                   form. Text description is a combination of item name and its description delimited by a space.
    '                   Info notifications events will be displaed as informmation, warnings as warning and errors
    '                   will be rendered as Error.  All items are sorted by Info, Warning , error and fatal error
    '------------------------------------------------------------------------------------------------------
    DestinationDirectory_BeforeMovingObject = 0
    DestinationDirectory_BeforeCreatingNewObject = 1
    DestinationDirectory_BeforeDeletingObject = 2
    General_PerformingTask = 3
    General_BeforeStartingSynchronizationProject = 4
    General_LicenseNotValid = 5
    Err_DestinationDirectory_ContainerRequiredDoesNotExist = 6
    FatalErr_CannotWriteLogFile = 7
    FatalErr_CannotCreateLogFolder = 8
    CheckingOnline = 9
    CommittingChanges = 10
End Enum

#End Region
