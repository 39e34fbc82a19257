' Keyed collections of attribute mappings, plus a base class for one mapping from a source value
' to a destination field. The collections are keyed by destination: object class plus field for
' the unique-identifying mappings, and the field alone for the others. They also offer
' case-insensitive linear lookups. The base class holds the destination field, the source value
' and the mapping type, swaps script templates from resources in and out when the type changes,
' and gives a one-line summary for property-grid display. Option Compare Text makes the file's =
' string comparisons case-insensitive.
Option Compare Text

#Region " Imports "

Imports System.ComponentModel
Imports System.ComponentModel.Design

#End Region

Public Class ObjectUniqueIdentifyingAttributeMappings
    Inherits ObjectModel.KeyedCollection(Of String, ObjectUniqueIdentifyingAttributeMapping)

#Region " Constructor "

    Public Sub New()

        MyBase.New()

    End Sub

#End Region

#Region " Protected methods "

    ''' <summary>
    ''' The key joins class and field, so "user" and "cn" give "user_cn". One class can have several
    ''' mappings, but adding a second item with the same key throws ArgumentException.
    ''' </summary>
    Protected Overrides Function GetKeyForItem(ByVal item As ObjectUniqueIdentifyingAttributeMapping) As String

        Return item.DestinationObjectClass & "_" & item.DestinationField

    End Function

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Scans in collection order and compares lower-cased text, so "User" matches "user". An empty
    ''' collection gives False. A Nothing argument throws once any mapping exists.
    ''' </summary>
    Public Function ContainsMappingForSourceObjectClass(ByVal sourceObjectClass As String) As Boolean

        For Each mapping As ObjectUniqueIdentifyingAttributeMapping In Me

            If mapping.SourceObjectClass.ToLower.Equals(sourceObjectClass.ToLower) Then Return True

        Next

        Return False

    End Function

    Public Function ContainsMappingForDestinationObjectClass(ByVal destinationObjectClass As String) As Boolean

        For Each mapping As ObjectUniqueIdentifyingAttributeMapping In Me

            If mapping.DestinationObjectClass.ToLower.Equals(destinationObjectClass.ToLower) Then Return True

        Next

        Return False

    End Function

    ''' <summary>
    ''' Returns the first mapping in collection order whose source class matches. Later mappings for
    ''' the same class are never returned. Returns Nothing when none matches.
    ''' </summary>
    Public Function GetMappingForSourceObjectClass(ByVal sourceObjectClass As String) As ObjectUniqueIdentifyingAttributeMapping

        For Each mapping As ObjectUniqueIdentifyingAttributeMapping In Me

            If mapping.SourceObjectClass.ToLower.Equals(sourceObjectClass.ToLower) Then Return mapping

        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Several mappings can share a destination class, since their keys also include the field.
    ''' Only the first match is returned.
    ''' </summary>
    Public Function GetMappingForDestinationObjectClass(ByVal destinationObjectClass As String) As ObjectUniqueIdentifyingAttributeMapping

        For Each mapping As ObjectUniqueIdentifyingAttributeMapping In Me

            If mapping.DestinationObjectClass.ToLower.Equals(destinationObjectClass.ToLower) Then Return mapping

        Next

        Return Nothing

    End Function

#End Region

End Class

Public Class AttributeMappings
    Inherits ObjectModel.KeyedCollection(Of String, AttributeMapping)

#Region " Constructor "

    Public Sub New()

        MyBase.New()

    End Sub

#End Region

#Region " Protected methods "

    Protected Overrides Function GetKeyForItem(ByVal item As AttributeMapping) As String

        ' Keys are compared by the collection's default comparer, which is case-sensitive.
        ' ContainsMappingForDestination below does a case-insensitive check instead.
        Return item.DestinationField

    End Function

#End Region

#Region " Public Methods "

    Public Function ContainsMappingForDestination(ByVal DestinationField As String) As Boolean

        For Each mapping As AttributeMapping In Me

            ' Uses a linear scan instead of the keyed Contains so that "Mail" and "mail" count as
            ' the same destination.
            If mapping.DestinationField.ToLower = DestinationField.ToLower Then Return True

        Next

        Return False

    End Function

#End Region

End Class

<System.ComponentModel.TypeConverter(GetType(ExpandableObjectConverter))> _
<System.ComponentModel.DefaultProperty("DestinationField")> _
<System.ComponentModel.DefaultBindingProperty("DestinationField")> _
Public Class AttributeMappingBase

    Private _DestinationField As String
    Private _SourceValue As String
    Private _MappingType As MappingTypes

#Region " Constructors "

    Public Sub New()

        MyBase.New()

    End Sub

#End Region

#Region " Public properties "

    'Defines the possible mapping types.
    Public Enum MappingTypes
        Direct = 0
        VBScript = 1
        VBScriptReturnFunction = 2
        FixedValue = 3
        SimpleText = 4
    End Enum

    ''' <summary>
    ''' The numbered category names make the property grid list Source before Destination.
    ''' </summary>
    <System.ComponentModel.Category("2. Destination")> _
    <System.ComponentModel.Description("The destination attribute name where the value will be written to. This is the name of the attribute itself - special values are 'path' which will refer to the path of the object and allows dynamic moving of objects.")> _
    Public Property DestinationField() As String
        Get
            Return _DestinationField
        End Get
        Set(ByVal value As String)
            ' Stored lower-cased. Setting Nothing throws, because ToLower is called on it.
            _DestinationField = value.ToLower
        End Set
    End Property

    <System.ComponentModel.Category("1. Source")> _
    <System.ComponentModel.Description("The source value which will be written into the destination field. Either type a name of a attribute when selecting a mapping tpye of 'Direct' or enter a valid Visual Basic Script Expression. When using VBScript you can get direct access to the source object using object name 'srcObj' and to the destination object when using 'destObj', e.g.: 'Len(srcObj.mail)' will result in the length of the mail attribute from the source object.")> _
    <System.ComponentModel.Editor(GetType(MultilineStringEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property SourceValue() As String
        Get
            Return _SourceValue
        End Get
        Set(ByVal value As String)

            _SourceValue = value

            If Left(_SourceValue.ToUpper, 4) = "function " Then

                _SourceValue = Mid(_SourceValue, 5, Len(_SourceValue) - 5)

            End If

        End Set
    End Property

    <System.ComponentModel.Category("1. Source")> _
    Public Property MappingType() As MappingTypes
        Get
            Return _MappingType
        End Get
        Set(ByVal value As MappingTypes)

            ' Both templates are read on every set, so they can be compared with the current
            ' source text below.
            Dim ShortTemplate As Object = My.Resources.mappingVBScriptReturnTemplateShort
            Dim NewText As String = My.Resources.mappingVBScriptReturnTemplate

            _MappingType = value

            ' A source of Nothing also counts as "" here. The template only replaces an empty
            ' value or the other template, so text the user typed is kept. FixedValue and
            ' SimpleText never change the value.
            If value = MappingTypes.VBScriptReturnFunction And (Me._SourceValue = "" Or Me._SourceValue = NewText) Then

                Me._SourceValue = CStr(ShortTemplate)

            ElseIf value = MappingTypes.VBScript And (Me._SourceValue = "" Or Me._SourceValue = ShortTemplate) Then

                ' Going from the short template to VBScript puts the full template in its place,
                ' and the VBScriptReturnFunction branch does the reverse.
                Me._SourceValue = NewText

            ElseIf value = MappingTypes.Direct And (Me._SourceValue = ShortTemplate Or Me._SourceValue = NewText) Then

                'Switching to 'Direct' mapping will clear the value if it was a template!
                Me._SourceValue = ""

            End If

        End Set
    End Property

#End Region

#Region " Public methods "

    Public Overrides Function ToString() As String

        ' With no source value the default ToString, the type name, is shown.
        If Me.SourceValue Is Nothing Then Return MyBase.ToString

        ' Example: source "srcObj.mail" (11 characters), destination "email", type Direct gives
        ' "srcObj.mai... --> 'email' (Mapping: Direct)".
        If Me.SourceValue.Length > 10 Then

            Dim tmpString(5) As String

            tmpString(0) = Me.SourceValue.Substring(0, 10)
            tmpString(1) = "... --> '"
            tmpString(2) = Me.DestinationField
            tmpString(3) = "' (Mapping: "
            tmpString(4) = Me.MappingType.ToString
            tmpString(5) = ")"

            Return String.Concat(tmpString)

        Else

            Dim tmpString(5) As String

            ' Short values are shown whole, for example "cn --> 'cn' (Mapping: Direct)". A Nothing
            ' destination shows as empty text.
            tmpString(0) = Me.SourceValue
            tmpString(1) = " --> '"
            tmpString(2) = Me.DestinationField
            tmpString(3) = "' (Mapping: "
            tmpString(4) = Me.MappingType.ToString
            tmpString(5) = ")"

            Return String.Concat(tmpString)

        End If

    End Function

#End Region

End Class
