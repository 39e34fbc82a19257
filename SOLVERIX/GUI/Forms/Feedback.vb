Namespace GUI.Forms

    ''' <summary>
    ''' The user writes a message, which is sent through the system's mail program with a mailto: link.
    ''' </summary>
    Public Class Feedback
        Inherits FormBase

        ''' <summary>
        ''' Added to Controls first, so it is docked last and takes whatever space the top label and
        ''' bottom button leave.
        ''' </summary>
        Private ReadOnly Message As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ScrollBars = ScrollBars.Vertical}

        Public Sub New()
            Text = "Send Feedback"
            ClientSize = New Size(420, 260)
            StartPosition = FormStartPosition.CenterParent
            Dim send As New Button With {.Text = "Send", .Dock = DockStyle.Bottom}
            AddHandler send.Click, AddressOf SendClick
            Controls.AddRange(New Control() {Message, New Label With {.Dock = DockStyle.Top, .Text = "Your message:"}, send})
        End Sub

        Private Sub SendClick(ByVal sender As Object, ByVal e As EventArgs)
            Try
                ' The subject and message are escaped with EscapeDataString so that spaces, '&'
                ' and line breaks can't break the query; for example "a & b" becomes
                ' "a%20%26%20b".
                Process.Start(Customization.SupportURL & "?subject=" & Uri.EscapeDataString(Application.ProductName & " Feedback") & "&body=" & Uri.EscapeDataString(Message.Text))
                Close()
            Catch ex As Exception
                Common.MsgBox(Me, "Your computer doesn't seem to have a default mail client. Please configure a mail client and try again.")
            End Try
        End Sub

    End Class

End Namespace
