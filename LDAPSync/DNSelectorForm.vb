' Holds the designer-managed part of a wizard form for choosing a directory connection: its
' controls cover the server, partition, user, password, directory type and binding option across
' three wizard pages, and its fields keep the last-entered connection values and a directory
' connection. With Option Compare Text, string comparisons in this file ignore case.
Option Compare Text

Imports System.ComponentModel
Imports System.DirectoryServices
Imports Norrivo.Controls.Windows.Form
Imports RennoRio.Common

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class DNSelectorForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposing the component container only when disposing is True follows the standard
        ' pattern; during finalization, managed objects must not be touched.
        If disposing Then
            ' components stays Nothing when no designer component needed a container, so it is
            ' checked first.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form's disposal runs in both cases so its handle and child controls are
        ' released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Wizard1 As WizardControl.Wizard
    Friend WithEvents WizardPage1 As WizardControl.WizardPage
    Friend WithEvents txtPartition As System.Windows.Forms.TextBox
    Friend WithEvents txtServer As System.Windows.Forms.TextBox
    Friend WithEvents lstDirectoryTypes As System.Windows.Forms.ComboBox
    Friend WithEvents lstBindingOptions As System.Windows.Forms.ComboBox
    Friend WithEvents txtPWD As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents WizardPage2 As WizardControl.WizardPage
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents DrasaRio1 As DrasaRio.DrasaRio
    Friend WithEvents WizardPage3 As WizardControl.WizardPage

    Public Dirty As Boolean

    ''' <summary>
    ''' All five are Strings declared together; each is Nothing until assigned.
    ''' </summary>
    Public lastServer, lastUser, lastPWD, lastBindingMethod, lastPartition As String
    Private _connection As DirectoryConnection
    Private _containerSelectionEnabled As Boolean
    ''' <summary>
    ''' ReadOnly keeps this bound to the project's resource manager for the form's lifetime.
    ''' </summary>
    Private ReadOnly RM As System.Resources.ResourceManager = My.Resources.ResourceManager
#End Region
End Class
