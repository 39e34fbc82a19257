' Holds the settings of one synchronisation business rule and shows them in a property grid, where
' the Category and DisplayName attributes group and order the fields and ExpandableObjectConverter
' lets the rule expand inside its parent's grid. Two setters tie fields together: an event whose
' lowercased name starts with LDAPSync.BR_ON_CREATE forces the processing options to StopAll, and
' an instruction option puts a template into the Instruction text. ToString returns Name, so lists
' show the rule by its name.
Option Compare Text
Imports System.ComponentModel

<DefaultBindingProperty("Name")> _
<TypeConverter(GetType(ExpandableObjectConverter))> _
Public Class BusinessRule

    ''' <summary>
    ''' Despite its prefix this holds an enumEvent, not a string.
    ''' </summary>
    Private _sProcessingEvent As enumEvent
    Private _eInstructionOptions As enumInstructionOptions
    Private _eProcessingOptions As enumProcessingOptions
    ''' <summary>
    ''' Stored as a string although the Instruction property exposes it as Object, and the
    ''' InstructionOptions setter also writes it when it puts in a template.
    ''' </summary>
    Private _objInstruction As String
    Private _oAttributeMappings As AttributeMappings
    Private _sAdditionalCondition As String
    Private _sName As String
    ''' <summary>
    ''' The constructor does not create this array, so it stays Nothing until a caller assigns one.
    ''' </summary>
    Private _oReportingOptions() As ReportingOption

    Public Sub New()
        MyBase.New()

    End Sub

    Public Overrides Function ToString() As String
        Return Name
    End Function

    <System.ComponentModel.Category(" Name")> _
    <System.ComponentModel.Description("Enter a name for this business rule.")> _
     <System.ComponentModel.DisplayName("1. Name")> _
     Public Property Name() As String
        Get
            Return _sName
        End Get
        Set(ByVal Value As String)
            _sName = Value
        End Set
    End Property

    <System.ComponentModel.DisplayName("2. Event")> _
    <System.ComponentModel.Description("")> _
    <System.ComponentModel.Category("Business Rule")> _
    Public Property ProcessingEvent() As enumEvent
        Get
            Return _sProcessingEvent
        End Get
        Set(ByVal Value As enumEvent)
            _sProcessingEvent = Value
            ' The event name is lowercased before the prefix test, so the match does not depend on
            ' how the enum member is cased.
            If Value.ToString.ToLower.StartsWith(LDAPSync.BR_ON_CREATE) Then
                Me._eProcessingOptions = enumProcessingOptions.StopAll
            End If

        End Set
    End Property

    <System.ComponentModel.DisplayName("3. Additional Condition")> _
    <System.ComponentModel.Editor(GetType(System.ComponentModel.Design.MultilineStringEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <System.ComponentModel.Category("Business Rule")> _
    <System.ComponentModel.Description("")> _
Public Property AdditionalCondition() As String
        Get
            Return _sAdditionalCondition
        End Get
        Set(ByVal Value As String)
            _sAdditionalCondition = Value
        End Set
    End Property

    <System.ComponentModel.Category("Special processing")> _
    <System.ComponentModel.DisplayName("1. InstructionOptions")> _
    <System.ComponentModel.Description("")> _
    Public Property InstructionOptions() As enumInstructionOptions
        Get
            Return _eInstructionOptions
        End Get
        Set(ByVal Value As enumInstructionOptions)
            _eInstructionOptions = Value
            Dim sDefaultCustomerFunc As String = "'  1. HINT: use e.InstructionOptions_Instruction to pass a specific value to your function" & vbCrLf & _
                "'  2. HINT: use mCfgAtr() and mSrcAtr() scripting functions do get and set attribute values, if needed"
            Dim sDefaultInstruction As String = "'" & vbCrLf & _
                "e.Processingoptions_ProcessingOptions = gc.CustomerBusinessRules_Base.enumProcessingOptions.Continue" & vbCrLf & _
                "e.InstructionOptions_Instruction = " & sDefaultCustomerFunc
            ' A template goes in only when Instruction is empty or still holds the other option's
            ' template, so this setter does not overwrite text the user wrote. Under Option
            ' Compare Text these equality tests ignore case, and a Nothing field counts as equal
            ' to an empty string.
            If Value = enumInstructionOptions.MoveTargetObjectTo And (Me._objInstruction = "" Or Me._objInstruction = sDefaultCustomerFunc) Then
                _objInstruction = sDefaultInstruction
            ElseIf Value = enumInstructionOptions.ExecuteProcessingFunction And (Me._objInstruction = "" Or Me._objInstruction = sDefaultInstruction) Then
                _objInstruction = sDefaultCustomerFunc
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Special processing")> _
    <System.ComponentModel.DisplayName("2. Instruction")> _
    <System.ComponentModel.Editor(GetType(System.ComponentModel.Design.MultilineStringEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <System.ComponentModel.Description("")> _
Public Property Instruction() As Object
        Get
            Return _objInstruction
        End Get
        Set(ByVal Value As Object)
            ' CStr turns Nothing into Nothing and throws for a value that cannot be converted to a
            ' string.
            _objInstruction = CStr(Value)
        End Set
    End Property

    <System.ComponentModel.Category("Processing")> _
    <System.ComponentModel.Description("")> _
    <System.ComponentModel.DisplayName("1. Options")> _
    Public Property ProcessingOptions() As enumProcessingOptions
        Get
            ' The getter writes StopAll back into the field, so for on-create events any value
            ' given to the setter is lost on the next read.
            If Me.ProcessingEvent.ToString.ToLower.StartsWith(LDAPSync.BR_ON_CREATE) Then Me._eProcessingOptions = enumProcessingOptions.StopAll
            Return Me._eProcessingOptions
        End Get
        Set(ByVal Value As enumProcessingOptions)
            Me._eProcessingOptions = Value
        End Set
    End Property

    <System.ComponentModel.Category("Reporting")> _
    <System.ComponentModel.DisplayName("1. ReportingOptions")> _
    <System.ComponentModel.Description("")> _
    Public Property ReportingOptions() As ReportingOption()
        Get
            ' Returns the stored array itself, so a caller that changes its elements changes this
            ' rule.
            Return Me._oReportingOptions
        End Get
        Set(ByVal Value() As ReportingOption)
            Me._oReportingOptions = Value
        End Set
    End Property

End Class
