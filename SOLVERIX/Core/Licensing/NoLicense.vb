Namespace Core.Licensing

    ''' <summary>
    ''' The licence of the program while no licence is installed: nothing is licensed and no object may be processed.
    ''' </summary>
    Friend NotInheritable Class NoLicense
        Implements ILicense

        ''' <summary>
        ''' The only property given a value; it reports the Void state.
        ''' </summary>
        Public ReadOnly Property LicenseState As LicenseState = LicenseState.Void Implements ILicense.LicenseState
        ''' <summary>
        ''' With no initializer and no setter, each remaining property keeps its type's default for
        ''' the object's life: 0 for counts, False for flags and Nothing for strings.
        ''' </summary>
        Public ReadOnly Property ValidObjectsCount As Integer Implements ILicense.ValidObjectsCount
        ''' <summary>
        ''' Always False, so every validity check fails.
        ''' </summary>
        Public ReadOnly Property IsLicenseValid As Boolean Implements ILicense.IsLicenseValid
        Public ReadOnly Property LicenseType As LicenseTypes Implements ILicense.LicenseType
        Public ReadOnly Property HardwareID As String Implements ILicense.HardwareID
        Public ReadOnly Property LicenseHelpText As String Implements ILicense.LicenseHelpText
        Public ReadOnly Property LicenseOwner As String Implements ILicense.LicenseOwner
        Public ReadOnly Property DisplayName As String Implements ILicense.DisplayName
        ''' <summary>
        ''' Holds Date.MinValue, as does ValidTo.
        ''' </summary>
        Public ReadOnly Property LicenseCreated As Date Implements ILicense.LicenseCreated
        Public ReadOnly Property IsTrialLicense As Boolean Implements ILicense.IsTrialLicense
        Public ReadOnly Property ValidApplication As String Implements ILicense.ValidApplication
        Public ReadOnly Property LicenseProviderLink As String Implements ILicense.LicenseProviderLink
        Public ReadOnly Property LicenseProviderContact As String Implements ILicense.LicenseProviderContact
        ''' <summary>
        ''' A count of 0; ValidExecutionDays, ValidDaysRemainingTotal and ValidInstances are also 0.
        ''' </summary>
        Public ReadOnly Property ValidExecutionCount As Integer Implements ILicense.ValidExecutionCount
        Public ReadOnly Property ValidExecutionDays As Integer Implements ILicense.ValidExecutionDays
        Public ReadOnly Property ValidVersion As String Implements ILicense.ValidVersion
        ''' <summary>
        ''' Nothing, not an empty collection, so callers must check before enumerating; ValidUsers
        ''' is the same.
        ''' </summary>
        Public ReadOnly Property ValidHWIDs As ObjectModel.ReadOnlyCollection(Of String) Implements ILicense.ValidHWIDs
        Public ReadOnly Property ValidUsers As ObjectModel.ReadOnlyCollection(Of String) Implements ILicense.ValidUsers
        Public ReadOnly Property ValidTo As Date Implements ILicense.ValidTo
        Public ReadOnly Property ValidDaysRemainingTotal As Integer Implements ILicense.ValidDaysRemainingTotal
        Public ReadOnly Property ValidInstances As Integer Implements ILicense.ValidInstances
        ''' <summary>
        ''' Also Nothing.
        ''' </summary>
        Public ReadOnly Property LicenseInformation As Serialization.SerializableKeyValueCollection Implements ILicense.LicenseInformation

    End Class

End Namespace
