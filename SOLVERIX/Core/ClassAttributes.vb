Namespace Core.ClassAttributes

    ''' <summary>
    ''' A text that tags a class or member; the control panel lists applets by their DisplayName and Description.
    ''' </summary>
    <AttributeUsage(AttributeTargets.All)>
    Public MustInherit Class TextAttribute
        Inherits Attribute
        ''' <summary>
        ''' Set only by the constructor. The attribute's type, not the text, tells a reader what the
        ''' text means.
        ''' </summary>
        Public ReadOnly Text As String
        ''' <summary>
        ''' Protected, so only the subclasses below can be applied.
        ''' </summary>
        Protected Sub New(ByVal text As String)
            Me.Text = text
        End Sub
    End Class

    ''' <summary>
    ''' Read by the control panel as an applet's list entry; without it, the type name is shown.
    ''' </summary>
    Public Class DisplayName
        Inherits TextAttribute
        Public Sub New(ByVal text As String)
            MyBase.New(text)
        End Sub
    End Class

    ''' <summary>
    ''' Read by the control panel as the second heading line.
    ''' </summary>
    Public Class Description
        Inherits TextAttribute
        Public Sub New(ByVal text As String)
            MyBase.New(text)
        End Sub
    End Class

    ''' <summary>
    ''' Holds a file name in Text.
    ''' </summary>
    Public Class SOLVERIXIcon
        Inherits TextAttribute
        Public Sub New(ByVal fileName As String)
            MyBase.New(fileName)
        End Sub
    End Class

    ''' <summary>
    ''' Stores its text in Text like the others.
    ''' </summary>
    Public Class lClassAttributes
        Inherits TextAttribute
        Public Sub New(ByVal text As String)
            MyBase.New(text)
        End Sub
    End Class

End Namespace
