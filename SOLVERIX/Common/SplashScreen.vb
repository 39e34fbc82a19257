Namespace Common

    ''' <summary>
    ''' One plain window with the program's title, version, copyright, company and the Status line:
    ''' shown at start (Show), hidden once the main window is up (Hide), and shown as About box (ShowDialog).
    ''' </summary>
    Public NotInheritable Class SplashScreen

        Private Shared Window As Form
        Private Shared StatusLabel As Label

        ''' <summary>
        ''' StatusLabel is replaced on every call, including dialog calls, and starts with the
        ''' current Status.
        ''' </summary>
        Private Shared Function Create(ByVal dialog As Boolean) As Form
            Dim info As New ApplicationServices.AssemblyInfo(If(Reflection.Assembly.GetEntryAssembly(), Reflection.Assembly.GetExecutingAssembly()))
            Dim f As New Form With {.Text = info.Title, .ClientSize = New Size(420, 200), .StartPosition = FormStartPosition.CenterScreen, .BackColor = Color.White,
                .FormBorderStyle = If(dialog, FormBorderStyle.FixedDialog, FormBorderStyle.FixedSingle), .ControlBox = dialog, .MaximizeBox = False, .MinimizeBox = False, .ShowInTaskbar = dialog}
            StatusLabel = New Label With {.Dock = DockStyle.Bottom, .Height = 28, .Padding = New Padding(20, 0, 0, 6), .Text = Status}
            ' Docked controls are laid out from the last added to the first. The OK button and the
            ' status label claim the bottom, the title claims the top, and this Fill label, added
            ' first, takes the space left over.
            f.Controls.Add(New Label With {.Dock = DockStyle.Fill, .Padding = New Padding(20, 0, 0, 0), .Text = "Version " & info.Version.ToString() & vbCrLf & info.Copyright & vbCrLf & info.CompanyName})
            f.Controls.Add(New Label With {.Dock = DockStyle.Top, .Height = 60, .Padding = New Padding(16, 16, 0, 0), .Font = New Font(f.Font.FontFamily, 16, FontStyle.Bold), .Text = info.Title})
            f.Controls.Add(StatusLabel)
            If dialog Then
                Dim ok As New Button With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
                f.Controls.Add(ok)
                f.AcceptButton = ok
            End If
            Return f
        End Function

        Public Shared Sub Show()
            If Window Is Nothing Then Window = Create(False)
            Window.Show()
            ' Lets the window paint before start-up work continues on the same thread.
            Application.DoEvents()
        End Sub

        Public Shared Sub Hide()
            If Window Is Nothing Then Return
            ' Close disposes a window shown with Show. Clearing Window makes the next Show build a
            ' new one and makes ShowStatus do nothing.
            Window.Close()
            Window = Nothing
        End Sub

        Public Shared Sub ShowDialog(ByVal owner As IWin32Window)
            ' Always builds a separate window from the splash. Using disposes it once the modal
            ' call returns.
            Using f = Create(True)
                f.StartPosition = FormStartPosition.CenterParent
                f.ShowDialog(owner)
            End Using
        End Sub

        ''' <summary>
        ''' Fades the splash window out over the given time and closes it; with wait the call returns only then.
        ''' </summary>
        Public Shared Sub FadeOut(ByVal milliseconds As Integer, ByVal wait As Boolean)
            Dim f = Window
            If f Is Nothing Then Return
            ' Cleared at once, so Show, Hide and ShowStatus no longer reach this window while it
            ' fades.
            Window = Nothing
            Dim steps = 20
            ' Each of the 20 ticks lasts a twentieth of the time: 500 ms gives 25 ms. Below 20 ms
            ' the integer division gives 0, and the floor of 1 keeps the interval valid.
            Dim timer As New Timer With {.Interval = Math.Max(1, milliseconds \ steps)}
            AddHandler timer.Tick, Sub()
                                       steps -= 1
                                       ' Opacity goes 0.95, 0.90 and so on down to 0 at the
                                       ' twentieth tick, where the timer is disposed and the
                                       ' window closed.
                                       f.Opacity = steps / 20
                                       If steps = 0 Then
                                           timer.Dispose()
                                           f.Close()
                                       End If
                                   End Sub
            timer.Start()
            ' Pumping messages keeps the timer ticking while the caller waits. Closing disposes
            ' the form, which ends the loop.
            While wait AndAlso Not f.IsDisposed
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            End While
        End Sub

        Friend Shared Sub ShowStatus(ByVal text As String)
            If Window Is Nothing Then Return
            StatusLabel.Text = text
            ' Repaints the label while start-up blocks the message loop.
            Application.DoEvents()
        End Sub

    End Class

End Namespace
