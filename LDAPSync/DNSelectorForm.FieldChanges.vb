' Keeps the form's Dirty flag, Next button and summary boxes in step with the connection fields as
' the user edits them. Each handler compares its own field with its stored last value: a mismatch
' sets Dirty outright, and a match sets Dirty from whether any of the other four fields still
' differs. Option Compare Text makes every = and <> string test here ignore case. Only the
' password, checked with StrComp in binary mode, counts a change of case as an edit.
Option Compare Text

Partial Public Class DNSelectorForm
    Inherits Form

    Private Sub txtServer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtServer.TextChanged
        ' Option Compare Text already makes this comparison ignore case, so ToLower changes
        ' nothing. A field back at its last value leaves Dirty set while another field differs.
        If txtServer.Text.ToLower = lastServer Then
            Dirty = txtUser.Text <> lastUser Or StrComp(txtPWD.Text, lastPWD, CompareMethod.Binary) <> 0 Or lstBindingOptions.Text <> lastBindingMethod Or txtPartition.Text.ToLower <> lastPartition
        Else
            Dirty = True
        End If

        If Not Wizard1.NextButton Is Nothing Then
            ' Next stays disabled while the server box is empty; only the server and user handlers
            ' refresh it.
            Wizard1.NextButton.Enabled = Not txtServer.Text = ""
        End If

        ' The summary page gets the text as typed, not the lowered form used for comparison.
        txtSummaryServer.Text = txtServer.Text
    End Sub

    Private Sub txtUser_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUser.TextChanged
        If txtUser.Text = lastUser Then 'Not dirty if same as last user and the other fields are unchanged
            ' With Option Compare Text, a user of "Admin" against a stored "admin" counts as
            ' unchanged, so Dirty rests on the other fields.
            Dirty = txtServer.Text.ToLower <> lastServer Or StrComp(txtPWD.Text, lastPWD, CompareMethod.Binary) <> 0 Or lstBindingOptions.Text <> lastBindingMethod Or txtPartition.Text.ToLower <> lastPartition
        Else
            Dirty = True
        End If

        If Not Wizard1.NextButton Is Nothing Then
            Wizard1.NextButton.Enabled = Not txtServer.Text = ""
        End If

        txtSummaryUser.Text = txtUser.Text
    End Sub

    Private Sub txtPWD_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPWD.TextChanged
        ' Binary comparison: a password that differs only in case is a change.
        If StrComp(txtPWD.Text, lastPWD, CompareMethod.Binary) = 0 Then
            Dirty = txtServer.Text.ToLower <> lastServer Or txtUser.Text <> lastUser Or lstBindingOptions.Text <> lastBindingMethod Or txtPartition.Text.ToLower <> lastPartition
        Else
            Dirty = True
        End If
        txtSummaryPWD.Text = txtPWD.Text
    End Sub

    Private Sub lstBindingOptions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstBindingOptions.SelectedIndexChanged
        ' This compares the displayed text of the selection with the stored method name, ignoring
        ' case.
        If lstBindingOptions.Text = lastBindingMethod Then
            Dirty = txtServer.Text.ToLower <> lastServer Or txtUser.Text <> lastUser Or StrComp(txtPWD.Text, lastPWD, CompareMethod.Binary) <> 0 Or txtPartition.Text.ToLower <> lastPartition
        Else
            Dirty = True
        End If

        txtSummaryBindingOptions.Text = lstBindingOptions.Text
    End Sub

    Private Sub txtPartition_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPartition.TextChanged
        If txtPartition.Text.ToLower = lastPartition Then
            Dirty = txtServer.Text.ToLower <> lastServer Or txtUser.Text <> lastUser Or StrComp(txtPWD.Text, lastPWD, CompareMethod.Binary) <> 0 Or lstBindingOptions.Text <> lastBindingMethod
        Else
            Dirty = True
        End If
    End Sub

End Class
