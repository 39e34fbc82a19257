Namespace GUI.Forms

    ''' <summary>
    ''' Lists the control panel applets found in the program folder and hosts the chosen one.
    ''' </summary>
    Public Class ControlPanel
        Inherits FormBase

        ''' <summary>
        ''' With IntegralHeight off, the list fills its docked height exactly instead of snapping to
        ''' whole rows.
        ''' </summary>
        Private ReadOnly AppletList As New ListBox With {.Dock = DockStyle.Left, .Width = 190, .IntegralHeight = False}
        Private ReadOnly Heading As New Label With {.Dock = DockStyle.Top, .Height = 44, .Padding = New Padding(8, 6, 0, 0)}
        Private ReadOnly Host As New Panel With {.Dock = DockStyle.Fill, .AutoScroll = True}

        Public Sub New()
            Text = "Control Panel"
            ClientSize = New Size(700, 380)
            StartPosition = FormStartPosition.CenterParent
            Dim closeButton As New Button With {.Text = "Close", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.Cancel}
            CancelButton = closeButton
            ' Docking runs from the last added control: the Close button takes the bottom, the
            ' list the left, the heading the top of what remains, and Host fills the rest.
            Controls.AddRange(New Control() {Host, Heading, AppletList, closeButton})
            ' Items follow the cached list's order, so a list index is also an index into
            ' ControlPanelApplets.
            For Each applet In Common.ControlPanelApplets
                AppletList.Items.Add(AttributeText(Of Core.ClassAttributes.DisplayName)(applet, applet.Name))
            Next
            AddHandler AppletList.SelectedIndexChanged, AddressOf AppletSelected
            ' Set after the handler is attached, so the first applet loads while the form is
            ' built.
            If AppletList.Items.Count > 0 Then AppletList.SelectedIndex = 0
        End Sub

        Private Sub AppletSelected(ByVal sender As Object, ByVal e As EventArgs)
            ' Copied first because disposing a control removes it from Host.Controls during the
            ' loop.
            For Each old As Control In Host.Controls.Cast(Of Control).ToList()
                old.Dispose()
            Next
            ' -1 means nothing is selected; the old page is still removed.
            If AppletList.SelectedIndex < 0 Then Return
            Dim applet = Common.ControlPanelApplets(AppletList.SelectedIndex)
            ' Text is the selected item's display name, so the heading shows that name with the
            ' Description below it.
            Heading.Text = AppletList.Text & vbCrLf & AttributeText(Of Core.ClassAttributes.Description)(applet, "")
            ' Needs a public parameterless constructor. Each selection creates a new instance.
            Dim page = CType(Activator.CreateInstance(applet), Control)
            page.Dock = DockStyle.Fill
            Host.Controls.Add(page)
        End Sub

        Private Shared Function AttributeText(Of T As Core.ClassAttributes.TextAttribute)(ByVal type As Type, ByVal fallback As String) As String
            ' Nothing when the type lacks the attribute, which selects the fallback.
            Dim found = CType(Attribute.GetCustomAttribute(type, GetType(T)), T)
            Return If(found Is Nothing, fallback, found.Text)
        End Function

    End Class

End Namespace
