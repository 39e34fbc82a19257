' Holds the per-attribute options of a sync mapping, grouped for a property grid by the Category
' attributes, whose number prefixes make the groups sort in order. Each property simply stores and
' returns its backing field, except UniquenessToBeCheckedInFields, whose setter normalises the
' field list it is given. The nested enums list the choices for update timing, delta analysis,
' multi-value handling and uniqueness. The class only holds these settings and does not act on
' them itself. DestinationField, named by the binding attributes, comes from AttributeMappingBase.
Option Compare Text

''' <summary>
''' Makes the inherited DestinationField the default binding property and the property a property
''' grid selects first.
''' </summary>
<System.ComponentModel.DefaultBindingProperty("DestinationField")> _
<System.ComponentModel.DefaultProperty("DestinationField")> _
Public Class AttributeMapping
    Inherits AttributeMappingBase

    ''' <summary>
    ''' Unassigned enum fields start at their zero member, so a new mapping requires no uniqueness,
    ''' overwrites multi-valued attributes and sets values both when creating and when updating
    ''' objects.
    ''' </summary>
    Private _uniquenessOfAttributeValue As enumOverallSingularity
    Private _uniquenessToBeCheckedInFields() As String
    Private mvb As enumMultiValueBehavior
    Private mvs As enumMultiValueSingularity
    Private _UpdateType As enumUpdateType
    ''' <summary>
    ''' Starts as TypeCode.Empty, the zero member, until a type is chosen.
    ''' </summary>
    Private _enforceType As System.TypeCode
    ''' <summary>
    ''' Starts as DetermineDelta, the first member.
    ''' </summary>
    Private _valueDeltaAnalysis As enumValueDeltaAnalysis
    ''' <summary>
    ''' The Boolean flags start False and the DN attribute names start as Nothing.
    ''' </summary>
    Private _DNResolvingUsingGlobalCatalog As Boolean
    Private _DNResolveFromField As String
    Private _DNResolveToField As String
    Private _DNValueCorrectionRequired As Boolean
    Private _intermediateCommit As Boolean
    <System.ComponentModel.Category("3. Options")> _
    Public Property UpdateType() As enumUpdateType
        Get
            Return _UpdateType
        End Get
        Set(ByVal value As enumUpdateType)
            _UpdateType = value
        End Set
    End Property
    <System.ComponentModel.Description("Enforces a specific type to be used when writing into the target directory.")> _
    <System.ComponentModel.Category("3. Options")> _
    Public Property EnforceType() As System.TypeCode
        Get
            Return _enforceType
        End Get
        Set(ByVal value As System.TypeCode)
            _enforceType = value
        End Set
    End Property
    <System.ComponentModel.Category("3. Options")> _
    Public Property ValueDeltaAnalysis() As enumValueDeltaAnalysis
        Get
            Return _valueDeltaAnalysis
        End Get
        Set(ByVal value As enumValueDeltaAnalysis)
            _valueDeltaAnalysis = value
        End Set
    End Property

    <System.ComponentModel.Category("3. Options")> _
    <System.ComponentModel.Description("Use the global catalog to resolve DNs - this is required if the source domain contains objects from a forest of which the target domain is a member and you use universal groups.")> _
    Public Property ValueDNResolvingUsingGlobalCatalog() As Boolean
        Get
            Return _DNResolvingUsingGlobalCatalog
        End Get
        Set(ByVal value As Boolean)
            _DNResolvingUsingGlobalCatalog = value
        End Set
    End Property
    <System.ComponentModel.Category("3. Options")> _
    <System.ComponentModel.Description("Defines the attribute that is stored in the source reference, e.g.: the 'distinguishedName', ...")> _
    Public Property ValueDNResolveFrom() As String
        Get
            Return _DNResolveFromField
        End Get
        Set(ByVal value As String)
            _DNResolveFromField = value
        End Set
    End Property
    <System.ComponentModel.Description("Defines the attribute that will be stored in the target reference, e.g.: the 'distinguishedName', ...")> _
    <System.ComponentModel.Category("3. Options")> _
    Public Property ValueDNResolveTo() As String
        Get
            Return _DNResolveToField
        End Get
        Set(ByVal value As String)
            _DNResolveToField = value
        End Set
    End Property
    <System.ComponentModel.Description("Are the resulting values reference DNs and need to be translated into target directory ReferenceDNs? (Also set the appropriate DNResoling Mappings so that related objects can be found in the destination directory).")> _
    <System.ComponentModel.Category("3. Options")> _
    Public Property ValueDNResolvingRequired() As Boolean
        Get
            Return _DNValueCorrectionRequired
        End Get
        Set(ByVal value As Boolean)
            _DNValueCorrectionRequired = value
        End Set
    End Property
    <System.ComponentModel.Description("Defines whether all changes will be written to the target object after this attribute mapping has been processed.")> _
    <System.ComponentModel.Category("3. Options")> _
    Public Property IntermediateCommit() As Boolean
        Get
            Return _intermediateCommit
        End Get
        Set(ByVal value As Boolean)
            _intermediateCommit = value
        End Set
    End Property

    <System.ComponentModel.Category("4. Value Singularity")> _
    Public Property MultiValueSingularity() As enumMultiValueSingularity
        Get
            Return mvs
        End Get
        Set(ByVal Value As enumMultiValueSingularity)
            mvs = Value
        End Set
    End Property
    <System.ComponentModel.Category("3. Options")> _
    Public Property MultiValueBehavior() As enumMultiValueBehavior
        Get
            Return mvb
        End Get
        Set(ByVal Value As enumMultiValueBehavior)
            mvb = Value
        End Set
    End Property
    ''' <summary>
    ''' Input is normalised before storing. Each entry is trimmed of spaces and blank entries are
    ''' dropped. The rest are joined with semicolons and then split on them, so {" a ", "",
    ''' "b;c"} is stored as {"a", "b", "c"}.
    ''' </summary>
    <System.ComponentModel.Category("4. Value Singularity")> _
    Public Property UniquenessToBeCheckedInFields() As String()
        Get
            Return _uniquenessToBeCheckedInFields
        End Get
        Set(ByVal value As String())
            ' Builds one semicolon-joined string first, so an entry that itself holds semicolons
            ' is split into separate field names afterwards. The value must not be Nothing,
            ' because For Each over Nothing raises an exception.
            Dim s As String = ""
            For Each t As String In value
                ' Blank entries are tested before splitting, so an entry such as "a;;b" still
                ' yields an empty middle name. Spaces next to inner semicolons also stay, so "a ;
                ' b" gives "a " and " b".
                If t.Trim(" "c) <> "" Then
                    s = s & ";" & t.Trim(" "c)
                End If
            Next
            ' Drops the leading semicolon added in front of the first kept entry.
            If s <> "" Then s = s.Remove(0, 1)
            ' A list with no non-blank entries, including an empty array, is stored as Nothing, so
            ' callers of the getter must allow for Nothing rather than an empty array.
            If s = "" Then
                _uniquenessToBeCheckedInFields = Nothing
            Else
                _uniquenessToBeCheckedInFields = s.Split(";"c)
            End If
        End Set
    End Property
    <System.ComponentModel.Category("4. Value Singularity")> _
    Public Property UniquenessOfAttributeValue() As enumOverallSingularity
        Get
            Return _uniquenessOfAttributeValue
        End Get
        Set(ByVal Value As enumOverallSingularity)
            _uniquenessOfAttributeValue = Value
        End Set
    End Property

    Public Enum enumMultiValueSingularity
        NoUniquenessRequired = 0
        ReplicateOnlyUniqueValuesInDestination = 1
        ReplicateOnlyUniqueValuesInDestinationAndOtherDirectories = 2
    End Enum

    Public Enum enumOverallSingularity
        NoUniquenessRequired = 0
        UniqueInDestinationAndReplicate = 1
        UniqueInDestinationAndOtherDirectoriesAndReplicate = 2
        UniqueInDestinationAndDoNotReplicate = 3
        UniqueInDestinationAndOtherDirectoriesAndDoNotReplicate = 4
    End Enum

    Public Enum enumMultiValueBehavior
        OverWrite = 0
        KeepExistingValues = 1
    End Enum

    ''' <summary>
    ''' Members have no explicit values, so they number 0, 1 and 2 in order, and the first is the
    ''' value UpdateType starts with.
    ''' </summary>
    Public Enum enumUpdateType
        SetWhenCreatingNewAndWhenUpdatingExistingObjects
        OnlySetWhenCreatingNewObjects
        OnlySetWhenUpdatingExistingObjects
    End Enum

    ''' <summary>
    ''' Numbered 0 to 2 in order; DetermineDelta, at 0, is the value a new mapping starts with.
    ''' </summary>
    Public Enum enumValueDeltaAnalysis
        DetermineDelta
        DetermineValue
        DoNotUseAlwaysWrite
    End Enum
End Class
