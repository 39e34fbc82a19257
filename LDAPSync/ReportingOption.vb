' Describes one reporting rule for editing in a property grid: a report kind, a message text and
' optional alternate recipients. The expandable converter lets a grid nest it under a parent
' object, and ToString gives a one-line summary.
Imports System.ComponentModel.Design
Imports System.ComponentModel
Imports System.Drawing.Design
Imports App.Text

<TypeConverter(GetType(ExpandableObjectConverter))> _
Public Class ReportingOption
    Sub New()
    End Sub
    Public Overrides Function ToString() As String
        ' Joins the enum name of the kind and the message with a decoded separator. A Nothing
        ' message concatenates as empty, leaving just the kind and the separator.
        Return Me.ReportKind.ToString + NativeBridge.DecodeString(62490) + Me.Message
    End Function

    Private ReportKind_ As enumReportingOptions
    ''' <summary>
    ''' The numeric prefixes in DisplayName make the grid's alphabetical sort show kind, then
    ''' message, then recipients.
    ''' </summary>
    <DisplayName("1. ReportingOption"), Description(""), Category("Reporting")> Public Property ReportKind() As enumReportingOptions
        Get
            Return Me.ReportKind_
        End Get
        Set(ByVal Value As enumReportingOptions)
            Me.ReportKind_ = Value
        End Set
    End Property

    Private Message_ As String
    ''' <summary>
    ''' MultilineStringEditor lets the message span several lines when edited in the grid.
    ''' </summary>
    <DisplayName("2. Message"), Description(""), Category("Reporting"), Editor(GetType(MultilineStringEditor), GetType(UITypeEditor))> Public Property Message() As String
        Get
            Return Me.Message_
        End Get
        Set(ByVal Value As String)
            Me.Message_ = Value
        End Set
    End Property

    Private AlternateRecipients_ As String
    <Description(""), DisplayName("3. Optional Alternate Recipients"), Category("Reporting")> Public Property AlternateRecipients() As String
        Get
            Return Me.AlternateRecipients_
        End Get
        Set(ByVal Value As String)
            Me.AlternateRecipients_ = Value
        End Set
    End Property


End Class
