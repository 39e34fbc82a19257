' When the label is clicked, opens the log file whose path the label shows with the shell's
' default handler, and reports failures in a message box.
Imports SOLVERIX.Common
Imports System.Windows.Forms
Imports System.IO
Imports System.Drawing.Drawing2D
Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Ribbon
Imports RennoRio.LDAPSync

Public Class RunHistoryDetails
    Private Sub lblLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLog.Click
        If File.Exists(lblLog.Text) Then
            Try
                System.Diagnostics.Process.Start("""" & lblLog.Text & """")
            Catch ex As Exception
                ' Launch errors, such as having no associated program, are shown to the user
                ' instead of propagating.
                MsgBox(Me, ex.Source & ":" & ex.Message)
            End Try
        Else
            MsgBox(Me, "Could not open the File: " & lblLog.Text)
        End If
    End Sub
End Class
