' Property-grid editor that opens a modal DNSelectorForm to pick or change a directory connection.
' It returns the form's connection when the dialog ends with OK and otherwise returns the value it
' was given.
Option Compare Text
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing.Design

Public Class DirectoyConnectionDesigner
    Inherits System.Drawing.Design.UITypeEditor

    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        GetEditStyle = UITypeEditorEditStyle.Modal
    End Function

    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object

        Dim frm As DNSelectorForm

        ' Only Nothing or an object whose direct base class is DirectoryConnection gets the
        ' dialog; any other value is returned unchanged.
        If value Is Nothing OrElse value.GetType.BaseType Is GetType(DirectoryConnection) Then
            frm = New DNSelectorForm()
            Using frm
                frm.DirectoryConnection = CType(value, DirectoryConnection)
                ' Container selection is turned on for source connections only.
                If TypeOf value Is SourceDirectoryConnection Then
                    frm.ContainerSelectionEnabled = True
                End If
                If frm.ShowDialog() = DialogResult.OK Then
                    Return frm.DirectoryConnection
                End If
                Return value
            End Using
        End If

        Return value

    End Function


End Class
