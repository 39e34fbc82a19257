' Starts the main form by reporting version and licence status, building its controls, and filling
' the template menu from the Templates folder before opening a new project. A failure while
' reporting status fades the splash screen, shows the error and ends the process. A failure while
' building the controls is only logged, and startup goes on.
Imports SOLVERIX.Core
Imports SOLVERIX.Common
Imports uSync = SOLVERIX.Core.Synchronisation
Imports System.IO
Imports System.Security.Cryptography.X509Certificates
Imports System.ServiceProcess
Imports System.Management
Imports System.Reflection
Imports System.Security.Cryptography
Imports SOLVERIX.GUI
Imports SOLVERIX.GUI.UserInterface
Imports SOLVERIX.GUI.Controls.Panels
Imports SOLVERIX.Core.Structure
Imports SOLVERIX.Core.Agent
Imports SOLVERIX.WinNetwork.WinADSI
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.TextBox
Imports SOLVERIX.GUI.Controls.Helper
Imports System.DirectoryServices
Imports System.Windows.Forms
Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Navigator
Imports SOLVERIX.Common.Helper
Imports Norrivo.Common
Partial Public Class LDAPSync
    Inherits KryptonForm


#Region "Constructor"
    Public Sub New()
        Try
            Application.DoEvents()
            SOLVERIXLog.TraceInformation("", "Appl. loaded ".Translate & ControlPanelApplets.Count & " control panel applets.".Translate, 0, "")
            Status = "Application Version: " & My.Application.Info.Version.ToString()
            ' The engine version line is reported only when LDAPSync.dll sits beside the
            ' executable; otherwise the status moves straight on to the licence.
            If IO.File.Exists(My.Application.Info.DirectoryPath & "\LDAPSync.dll") Then Status = "Application Synch Engine: " & VersionAttribute(Assembly.LoadFile(My.Application.Info.DirectoryPath & "\LDAPSync.dll"))
            Status = "Licensed Type: " & ApplicationLicense.LicenseState.ToString()
            Status = "Licensed Objects: " & ApplicationLicense.ValidObjectsCount

        Catch ex As Exception
            ' The fade has its own Try, so a splash-screen failure cannot hide the original error.
            Try
                SplashScreen.FadeOut(1500, True)
            Catch fadeEx As Exception
            End Try
            ' Only one level of inner exception is added to the message.
            Dim msg = ex.Message
            If Not ex.InnerException Is Nothing Then
                msg &= vbNewLine & ex.InnerException.Message
            End If
            SOLVERIXLog.TraceException("Application", ex, 0, "")
            ' After the message is dismissed, End stops the process at once.
            MessageBox.Show("The application could not be initialized: " & msg, "Critical error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End
        End Try
        ' If InitializeComponent throws, MainForm and the icon may stay unset, yet construction
        ' continues.
        Try

            InitializeComponent()
            MainForm = Me
            Me.Icon = Customization.ApplicationIcon
        Catch ex As Exception
            SOLVERIXLog.TraceException("Application", ex, 0, "")
        End Try
        AddHandler RecentDocuments.Changed, AddressOf RecentDocs
        ' The path is set even when the folder is missing; the menu stays empty in that case.
        Environment.TemplatePath = My.Application.Info.DirectoryPath & "\Templates"
        If Directory.Exists(Environment.TemplatePath) Then
            Dim instDir As New DirectoryInfo(Environment.TemplatePath)

            For Each template As FileInfo In instDir.GetFiles("*.ads")
                Dim btn As New KryptonContextMenuItem
                btn.Text = template.Name
                ' The full path goes in Tag for openTemplate, while the menu shows only the file
                ' name, such as "Users.ads".
                btn.Tag = template.FullName
                btn.Image = My.Resources.ldapsync32
                AddHandler btn.Click, AddressOf openTemplate
                mnuTemplateItems.Items.Add(btn)
            Next
        End If
        newProject()
    End Sub

#End Region

#Region "Classes"

#End Region


End Class
