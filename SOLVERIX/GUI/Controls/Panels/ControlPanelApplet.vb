Namespace GUI.Controls.Panels

    ''' <summary>
    ''' The base of a control panel page; the control panel finds its subclasses and names them by their ClassAttributes.
    ''' </summary>
    Public Class ControlPanelApplet
        Inherits UserControl
    End Class

End Namespace
