Namespace GUI.Forms

    ''' <summary>
    ''' Adds no members to Form; Feedback derives from it.
    ''' </summary>
    Public Class FormBase
        Inherits Form
    End Class

End Namespace
