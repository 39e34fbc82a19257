' Defines WizardPage, a Krypton panel holding one page of a wizard, and WizardTypeConverter, which
' serializes such a page. Every page setter stores its value and then raises an event: ItemChanged
' for captions, style, image and navigator settings, or a per-button state event for the four
' navigation buttons. Each button event carries both the enabled and the visible flag, so a
' handler always gets the whole state of one button at once. Docking is pinned to Fill. The
' converter lets the form designer write a page as a call to its parameterless constructor.
#Region " Namespaces "
Imports System.ComponentModel           ' .NET Component Model Namespace
Imports System.ComponentModel.Design    ' .NET Control Design Namespace
Imports System.Drawing.Design           ' .NET Drawing Design Namespace
Imports System.ComponentModel.Design.Serialization ' .NET Serialization Design Namespace
#End Region

Namespace Wizard
#Region "Page"

    ''' <summary>
    ''' Hidden from the toolbox, so pages are created in code or by the designer rather than dragged
    ''' onto a form.
    ''' </summary>
    <ToolboxItem(False)> Public Class WizardPage
        Inherits ComponentFactory.Krypton.Toolkit.KryptonPanel

		Private m_bSelected As Boolean = False
		Private m_sText As String = "Wizard Item"
		Private m_sSubText As String = "Panel Item"
		Private m_bVisible As Boolean = False
		Private m_PageStyle As PageStyle = PageStyle.eWPS_Interior
		''' <summary>
		''' Initial button state: only Cancel is enabled; Previous, Next and Finish stay disabled
		''' until their Enabled properties are set.
		''' </summary>
		Private m_bHasPreviousButton As Boolean = False
		Private m_bHasNextButton As Boolean = False
		Private m_bHasFinishButton As Boolean = False
		Private m_bHasCancelButton As Boolean = True
		''' <summary>
		''' All four visibility flags start True, so a new page shows every button, with only Cancel
		''' enabled.
		''' </summary>
		Private m_bPreviousButtonVisible As Boolean = True
		Private m_bNextButtonVisible As Boolean = True
		Private m_bFinishButtonVisible As Boolean = True
		Private m_bCancelButtonVisible As Boolean = True

        ''' <summary>
        ''' The setter raises ItemChanged without comparing old and new values, so assigning the
        ''' same value still notifies; the other setters in this class behave the same way.
        ''' </summary>
        <Category("WizardNavigator")> _
        Public Property WizardNavigatorIsSubNode() As enumNodeLevel
            Get
                Return mWizardNavigatorIsSubNode
            End Get
            Set(ByVal value As enumNodeLevel)
                mWizardNavigatorIsSubNode = value
                OnItemChanged(Me, New EventArgs)
            End Set
        End Property
        ''' <summary>
        ''' Left uninitialized, so it starts as RootNode (0).
        ''' </summary>
        Private mWizardNavigatorIsSubNode As enumNodeLevel

        <Category("WizardNavigator")> _
        Public Property WizardNavigatorSelectedImageIndex() As Integer
            Get
                Return mWizardNavigatorSelectedImageIndex
            End Get
            Set(ByVal value As Integer)
                mWizardNavigatorSelectedImageIndex = value
                OnItemChanged(Me, New EventArgs)
            End Set
        End Property
        ''' <summary>
        ''' The three image-index fields start at 0 because they are never initialized.
        ''' </summary>
        Private mWizardNavigatorSelectedImageIndex As Integer

        <Category("WizardNavigator")> _
        Public Property WizardNavigatorDeselectedImageIndex() As Integer
            Get
                Return mWizardNavigatorDeselectedImageIndex
            End Get
            Set(ByVal value As Integer)
                mWizardNavigatorDeselectedImageIndex = value
                OnItemChanged(Me, New EventArgs)
            End Set
        End Property
        Private mWizardNavigatorDeselectedImageIndex As Integer

        <Category("WizardNavigator")> _
        Public Property WizardNavigatorStepAlreadyPerformedImageIndex() As Integer
            Get
                Return mWizardNavigatorStepAlreadyPerformedImageIndex
            End Get
            Set(ByVal value As Integer)
                mWizardNavigatorStepAlreadyPerformedImageIndex = value
                OnItemChanged(Me, New EventArgs)
            End Set
        End Property
        Private mWizardNavigatorStepAlreadyPerformedImageIndex As Integer

        Public Property PanelImage() As Image
            Get
                Return mPanelImage
            End Get
            Set(ByVal value As Image)
                mPanelImage = value
                OnItemChanged(Me, New EventArgs)
            End Set
        End Property
        ''' <summary>
        ''' May be Nothing; the setter passes any value straight through.
        ''' </summary>
        Private mPanelImage As Image

		''' <summary>
		''' Backed by m_sText, which starts as "Wizard Item"; it is separate from the control's
		''' Text, which the designer uses as the page name.
		''' </summary>
		<Description("Main Header caption for pages with interior Pagestyle")> _
		Public Property HeaderCaption() As String
			Get
				Return m_sText
			End Get
			Set(ByVal value As String)
				m_sText = value
				OnItemChanged(Me, New EventArgs)
			End Set
		End Property

		<Editor(GetType(System.ComponentModel.Design.MultilineStringEditor), GetType(System.Drawing.Design.UITypeEditor)), _
		Description("Sub header caption ('Description') for pages with interior Pagestyle")> _
		Public Property SubHeaderCaption() As String
			Get
				Return m_sSubText
			End Get
			Set(ByVal value As String)
				m_sSubText = value
				OnItemChanged(Me, New EventArgs)
			End Set
		End Property

		<Description("Sets the page Style (Interior or Exterior)")> _
		Public Property PageStyle() As PageStyle
			Get
				Return m_PageStyle
			End Get
			Set(ByVal value As PageStyle)
				m_PageStyle = value
				OnItemChanged(Me, New EventArgs)
			End Set
		End Property

		''' <summary>
		''' Sends the new enabled value together with the stored visible flag; for example, setting
		''' this to True while Next is hidden raises NextButtonStateChange(Me, True, False).
		''' </summary>
		<Description("Enables/Disables The Next Button"), _
		Category("Buttons")> _
		Public Property ButtonNextEnabled() As Boolean
			Get
				Return m_bHasNextButton
			End Get
			Set(ByVal value As Boolean)
				m_bHasNextButton = value
				OnNextButtonStateChange(Me, value, m_bNextButtonVisible)
			End Set
		End Property

		<Description("Enables/Disables The Previous Button"), _
		Category("Buttons")> _
		Public Property ButtonPreviousEnabled() As Boolean
			Get
				Return m_bHasPreviousButton
			End Get
			Set(ByVal value As Boolean)
				m_bHasPreviousButton = value
				OnPreviousButtonStateChange(Me, value, m_bPreviousButtonVisible)
			End Set
		End Property

		<Description("Enables/Disables The Finish Button"), _
		Category("Buttons")> _
		Public Property ButtonFinishEnabled() As Boolean
			Get
				Return m_bHasFinishButton
			End Get
			Set(ByVal value As Boolean)
				m_bHasFinishButton = value
				OnFinishButtonStateChange(Me, value, m_bFinishButtonVisible)
			End Set
		End Property

		<Description("Enables/Disables The Cancel Button"), _
		Category("Buttons")> _
		Public Property ButtonCancelEnabled() As Boolean
			Get
				Return m_bHasCancelButton
			End Get
			Set(ByVal value As Boolean)
				m_bHasCancelButton = value
				OnCancelButtonStateChange(Me, value, m_bCancelButtonVisible)
			End Set
		End Property

		''' <summary>
		''' The visibility setters do the opposite of the Enabled setters: they send the new visible
		''' value with the stored enabled flag, so both properties of one button raise the same
		''' event.
		''' </summary>
		<Category("Buttons")> _
		Public Property ButtonCancelVisible() As Boolean
			Get
				Return m_bCancelButtonVisible
			End Get
			Set(ByVal value As Boolean)
				m_bCancelButtonVisible = value
				OnCancelButtonStateChange(Me, m_bHasCancelButton, value)
			End Set
		End Property

		<Category("Buttons")> _
		Public Property ButtonNextVisible() As Boolean
			Get
				Return m_bNextButtonVisible
			End Get
			Set(ByVal value As Boolean)
				m_bNextButtonVisible = value
				OnNextButtonStateChange(Me, m_bHasNextButton, value)
			End Set
		End Property

		<Category("Buttons")> _
		Public Property ButtonFinishVisible() As Boolean
			Get
				Return m_bFinishButtonVisible
			End Get
			Set(ByVal value As Boolean)
				m_bFinishButtonVisible = value
				OnFinishButtonStateChange(Me, m_bHasFinishButton, value)
			End Set
		End Property

		<Category("Buttons")> _
		Public Property ButtonPreviousVisible() As Boolean
			Get
				Return m_bPreviousButtonVisible
			End Get
			Set(ByVal value As Boolean)
				m_bPreviousButtonVisible = value
				OnPreviousButtonStateChange(Me, m_bHasPreviousButton, value)
			End Set
		End Property

		'Change of item notifier
		Public Event ItemChanged(ByVal sender As Object, ByVal e As EventArgs)
		'raises the ItemChanged event
		Protected Friend Sub OnItemChanged(ByVal sender As Object, ByVal e As EventArgs)
			' Forwards the given sender unchanged, so a caller may raise ItemChanged on behalf of
			' another object.
			RaiseEvent ItemChanged(sender, e)
		End Sub
		'button states changed
		Public Event CancelButtonStateChange(ByVal sender As Object, ByVal bEnabled As Boolean, ByVal bVisible As Boolean)

		''' <summary>
		''' Protected Friend, so other classes in this assembly can raise the button events without
		''' changing the stored flags.
		''' </summary>
		Protected Friend Sub OnCancelButtonStateChange(ByVal sender As Object, ByVal bEnabled As Boolean, ByVal bVisible As Boolean)
			RaiseEvent CancelButtonStateChange(sender, bEnabled, bVisible)
		End Sub

		Public Event NextButtonStateChange(ByVal sender As Object, ByVal bEnabled As Boolean, ByVal bVisible As Boolean)

		Protected Friend Sub OnNextButtonStateChange(ByVal sender As Object, ByVal bEnabled As Boolean, ByVal bVisible As Boolean)
			RaiseEvent NextButtonStateChange(sender, bEnabled, bVisible)
		End Sub

		Public Event PreviousButtonStateChange(ByVal sender As Object, ByVal bEnabled As Boolean, ByVal bVisible As Boolean)

		Protected Friend Sub OnPreviousButtonStateChange(ByVal sender As Object, ByVal bEnabled As Boolean, ByVal bVisible As Boolean)
			RaiseEvent PreviousButtonStateChange(sender, bEnabled, bVisible)
		End Sub

		Public Event FinishButtonStateChange(ByVal sender As Object, ByVal bEnabled As Boolean, ByVal bVisible As Boolean)

		Protected Friend Sub OnFinishButtonStateChange(ByVal sender As Object, ByVal bEnabled As Boolean, ByVal bVisible As Boolean)
			RaiseEvent FinishButtonStateChange(sender, bEnabled, bVisible)
		End Sub

#Region "Overrides"
		''' <summary>
		''' The getter always reports Fill, and the setter ignores Value and forces Fill on the
		''' base. Because this is Shadows and not an override, code that reaches the property
		''' through a Control or Panel reference uses the base Dock instead.
		''' </summary>
		Public Shadows Property Dock() As DockStyle
			Get
				Return DockStyle.Fill
			End Get
			Set(ByVal Value As DockStyle)
				MyBase.Dock = DockStyle.Fill
			End Set
		End Property


		''' <summary>
		''' Overriding without calling the base suppresses the DockChanged event for this page.
		''' </summary>
		Protected Overrides Sub OnDockChanged(ByVal e As EventArgs)

		End Sub
#End Region

        ''' <summary>
        ''' Explicit values 0 to 2; RootNode is also the default of an unset field.
        ''' </summary>
        Public Enum enumNodeLevel
            RootNode = 0
            SubNodeOfPrevious = 1
            SameLevelAsPrevious = 2
        End Enum
    End Class
#End Region

#Region "TypeConverter"
	''' <summary>
	''' Lets design-time serialization express a WizardPage as an InstanceDescriptor.
	''' </summary>
	Friend Class WizardTypeConverter
		Inherits TypeConverter

		Public Sub New()
			MyBase.New()
		End Sub

		''' <summary>
		''' InstanceDescriptor is the only destination added here; any other type is left to the
		''' base converter.
		''' </summary>
		Public Overrides Function CanConvertTo(ByVal context As ITypeDescriptorContext, ByVal destType As System.Type) As Boolean
			If destType Is GetType(InstanceDescriptor) Then
				Return True
			End If

			Return MyBase.CanConvertTo(context, destType)
		End Function


		Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destType As System.Type) As Object
			' Applies only when the value really is a WizardPage; any other combination falls
			' through to the base conversion.
			If (destType Is GetType(InstanceDescriptor)) AndAlso (TypeOf value Is WizardPage) Then
				' An empty Type array selects the parameterless constructor.
				Dim cInfo As Reflection.ConstructorInfo = GetType(WizardPage).GetConstructor(New Type(-1) {})
				' isComplete is False, so the serializer still writes the page's properties after
				' the constructor call.
				Return New InstanceDescriptor(cInfo, New Object(-1) {}, False)
			End If

			Return MyBase.ConvertTo(context, culture, value, destType)
		End Function
	End Class 'WizardTypeConverter

#End Region

End Namespace
