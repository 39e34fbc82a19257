' Builds and shows a command line that runs LDAPSync.exe from the application's own folder with
' /RUN and the quoted project path. The form load and button 4 show the line with no trailing
' argument. Buttons 1 to 3 show it with a suffix of D, F or FD.
Option Compare Text

Public Class AutoRun

    Private strPath As String = ""
    Public Property Path() As String
        Get
            ' An empty path is replaced by the placeholder text, so the quoted path in the command
            ' is never empty. Setting Path to "" brings the placeholder back on the next read.
            If strPath = "" Then strPath = "[PathToSynchronizationProject]"
            Return strPath
        End Get

        Set(ByVal value As String)
            Me.strPath = value
        End Set
    End Property

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub KryptonCheckButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonCheckButton2.Click

        ' Each handler replaces the text box contents rather than appending to them, so the last
        ' button clicked decides the suffix.
        Me.txtCmdLine.Text = """" + My.Application.Info.DirectoryPath + "\LDAPSync.exe"" /RUN """ + Path + """ F"
    End Sub

    Private Sub KryptonCheckButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonCheckButton1.Click
        Me.txtCmdLine.Text = """" + My.Application.Info.DirectoryPath + "\LDAPSync.exe"" /RUN """ + Path + """ D"
    End Sub

    Private Sub KryptonCheckButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonCheckButton3.Click
        Me.txtCmdLine.Text = """" + My.Application.Info.DirectoryPath + "\LDAPSync.exe"" /RUN """ + Path + """ FD"

    End Sub

    Private Sub AutoRun_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.txtCmdLine.Text = """" + My.Application.Info.DirectoryPath + "\LDAPSync.exe"" /RUN """ + Path + """"

    End Sub

    Private Sub KryptonCheckButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonCheckButton4.Click
        Me.txtCmdLine.Text = """" + My.Application.Info.DirectoryPath + "\LDAPSync.exe"" /RUN """ + Path + """"

    End Sub
End Class
