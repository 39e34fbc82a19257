' Defines the licensing vocabulary: a license type, the state a license check ends in, and the
' result of looking for a license file. The ILicense contract exposes a license's owner, limits,
' validity window, permitted hardware IDs and users, and its resulting state. ILicensedComponent
' ties a component to its License instance. Descriptions are attached to members through
' lClassAttributes.
Option Explicit On
Option Strict On

Imports SOLVERIX.Core.ClassAttributes
Imports System.ComponentModel
Imports SOLVERIX.Core.Serialization
Imports System.ComponentModel.TypeConverter
Imports SOLVERIX.Core.BaseClasses


Namespace Core.Licensing
#Region "Enumerations"
    ''' <summary>
    ''' Apart from Void, the values are distinct bits (1, 2, 4). There is no Flags attribute, so a
    ''' combination such as DesignTime Or Developer = 6 has no named member and ToString gives "6".
    ''' </summary>
    Public Enum LicenseTypes As Integer
        Void = 0
        Runtime = 1
        DesignTime = 2
        Developer = 4
    End Enum

    ''' <summary>
    ''' NotChecked has value zero, so an uninitialised state reads as not yet checked.
    ''' </summary>
    Public Enum LicenseState As Integer
        NotChecked
        Licensed
        Evaluation
        EvaluationExpired
        UserNotValid
        HardwareNotMatched
        InvalidSignature
        ServerValidationFailed
        LicenseExpired
        VersionNotValid
        ApplicationNotValid
        Void
    End Enum

    ''' <summary>
    ''' LicenseFileValid has value zero, so a default-initialised status reads as valid until
    ''' something sets it.
    ''' </summary>
    Public Enum LicenseFileStatus
		LicenseFileValid
		LicenseFileNotFound
		LicenseFileNotValid
	End Enum
#End Region

#Region "Interfaces"
    <lClassAttributes("This interface provides the functionality for licensing.")>
    Public Interface ILicense

        <lClassAttributes("The Hardware ID of the current machine / Product ID .")>
        ReadOnly Property HardwareID() As String

        <lClassAttributes("Flag to determine whether the current license is valid - that is whether the control can be used at all or not.")>
        ReadOnly Property IsLicenseValid() As Boolean

        <lClassAttributes("Information on the current license status and how to obtain a valid license.")>
        ReadOnly Property LicenseHelpText() As String

        <lClassAttributes("Defines the name of the company / person that owns license.")>
        ReadOnly Property LicenseOwner() As String

		<lClassAttributes("Defines the DisplayName for the license.")>
		ReadOnly Property DisplayName() As String

		<lClassAttributes("The date and time this license has been created.")>
		ReadOnly Property LicenseCreated() As Date

		<lClassAttributes("")>
		ReadOnly Property LicenseType() As LicenseTypes

        <lClassAttributes("Defines whether this license is a trial license only.")>
        ReadOnly Property IsTrialLicense() As Boolean

		ReadOnly Property ValidApplication() As String



		<lClassAttributes("Defines the link to the license provider.")>
		ReadOnly Property LicenseProviderLink() As String

		<lClassAttributes("Defines the contact to the license provider.")>
		ReadOnly Property LicenseProviderContact() As String

		<lClassAttributes("Defines the number how many objects can be processed with the licensed component.")>
		ReadOnly Property ValidObjectsCount() As Integer

		ReadOnly Property ValidExecutionCount As Integer
		ReadOnly Property ValidExecutionDays As Integer
		ReadOnly Property ValidVersion() As String
		''' <summary>
		''' Hardware IDs and users are read-only collections, so callers cannot add or remove
		''' entries through these properties.
		''' </summary>
		ReadOnly Property ValidHWIDs() As ObjectModel.ReadOnlyCollection(Of String)
		ReadOnly Property ValidUsers() As ObjectModel.ReadOnlyCollection(Of String)

		ReadOnly Property ValidTo As Date
		ReadOnly Property ValidDaysRemainingTotal As Integer
		ReadOnly Property ValidInstances As Integer

        <lClassAttributes("Defines the license information.")>
        ReadOnly Property LicenseInformation() As SerializableKeyValueCollection

        <lClassAttributes("Specifies the state of the license.")>
        ReadOnly Property LicenseState() As LicenseState


    End Interface

    <lClassAttributes("Defines the required interface for any licensed component")> _
    Public Interface ILicensedComponent
        ''' <summary>
        ''' Returns the concrete License class rather than ILicense, so implementers are bound to
        ''' that class.
        ''' </summary>
        <lClassAttributes("")> _
    ReadOnly Property License As License

    End Interface


#End Region


End Namespace
