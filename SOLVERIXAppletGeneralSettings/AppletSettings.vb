' Fills the applet's controls from the installed themes, the current theme, the user name and the
' recent-document limit, then writes each control's change straight back to that setting.
Imports System.ComponentModel
Imports SOLVERIX.GUI
Imports SOLVERIX.GUI.Controls.Panels
Imports SOLVERIX.Core
Imports SOLVERIX.Common

<ClassAttributes.DisplayName("Application Personalization"), _
    ClassAttributes.Description("General settings for working with the application."), _
    ClassAttributes.SOLVERIXIcon("config.ico")> _
Public Class AppletSettings
    Inherits ControlPanelApplet

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        ' Load themes
        For Each themename As String In Customization.ThemesInstalled
            cmbColor.Items.Add(themename)
        Next themename
        cmbColor.Text = Customization.ThemeScheme

        ' Load user specific values
        txtUsername.Text = SOLVERIX.Core.Environment.UserName

        ' Handlers are already wired by InitializeComponent, so if this value differs from the
        ' control's default it raises ValueChanged, which stores it and refreshes recent
        ' documents; a value outside Minimum to Maximum throws.
        numRecent.Value = Customization.MaxRecentDocuments
    End Sub

    Private Sub cmbColor_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbColor.SelectedValueChanged
        Customization.ThemeScheme = cmbColor.Text
    End Sub

    Private Sub txtUsername_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUsername.TextChanged
        ' Runs on every keystroke, so each partial or empty text is stored too.
        SOLVERIX.Core.Environment.UserName = txtUsername.Text
    End Sub

    Private Sub numRecent_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numRecent.ValueChanged
        Customization.MaxRecentDocuments = Val(numRecent.Value)
        RecentDocuments.Refresh()
    End Sub

End Class
