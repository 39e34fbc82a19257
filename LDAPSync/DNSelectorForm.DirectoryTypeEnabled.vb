' Lets callers turn the form's directory-type list on or off by reading and writing that list
' control's Enabled flag directly.
Option Strict On
Option Explicit On
Imports System.DirectoryServices
Imports System.Windows.Forms

Partial Public Class DNSelectorForm
    Inherits System.Windows.Forms.Form

#Region "Designer Variables"

    Public Property DirectoryTypeEnabled() As Boolean
        Get
            Return Me.lstDirectoryTypes.Enabled
        End Get
        Set(ByVal Value As Boolean)
            ' No separate field stores this value, so the list control's own state is what the
            ' getter returns.
            Me.lstDirectoryTypes.Enabled = Value
        End Set
    End Property
#End Region

End Class
