Namespace Common

    Public Module CommonModule

        ''' <summary>
        ''' Used by MsgBox as the owner when the caller passes Nothing; until it is set, such boxes
        ''' have no owner.
        ''' </summary>
        Public MainForm As Form
        ''' <summary>
        ''' Read once, when the module is first used, from every File element under every
        ''' RecentDocuments element in the settings. The stored list is neither trimmed nor
        ''' de-duplicated until the first Add, Remove or Refresh.
        ''' </summary>
        Public ReadOnly RecentDocuments As New RecentDocumentList(From f In UserSettings.Values.Elements("RecentDocuments").Elements("File") Select f.Value)
        Private _status As String = ""
        Private _applets As List(Of Type)

        ''' <summary>
        ''' A Nothing owner falls back to MainForm, and an empty caption falls back to
        ''' Application.ProductName.
        ''' </summary>
        Public Function MsgBox(ByVal owner As IWin32Window, ByVal text As String, Optional ByVal buttons As MessageBoxButtons = MessageBoxButtons.OK, Optional ByVal caption As String = "", Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.None, Optional ByVal defaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1) As DialogResult
            Return MessageBox.Show(If(owner, MainForm), text, If(caption = "", Application.ProductName, caption), buttons, icon, defaultButton)
        End Function

        ''' <summary>
        ''' The current start-up line: traced, and shown on the splash window while it is up.
        ''' </summary>
        Public Property Status As String
            Get
                Return _status
            End Get
            Set(ByVal value As String)
                _status = value
                ' Tracing comes first, so the line is logged even when no splash window is up.
                SOLVERIXLog.TraceInformation("Status", value, 0, "")
                ' ShowStatus returns at once when no splash window exists, so after Hide or
                ' FadeOut a Status change is only traced.
                SplashScreen.ShowStatus(value)
            End Set
        End Property

        Public Function VersionAttribute(ByVal assembly As Reflection.Assembly) As String
            Dim fileVersion = Reflection.CustomAttributeExtensions.GetCustomAttribute(Of Reflection.AssemblyFileVersionAttribute)(assembly)
            Return If(fileVersion Is Nothing, assembly.GetName().Version.ToString(), fileVersion.Version)
        End Function

        ''' <summary>
        ''' The control panel applets (ControlPanelApplet subclasses) of the assemblies in the program folder.
        ''' </summary>
        Public ReadOnly Property ControlPanelApplets As List(Of Type)
            Get
                ' Built on the first read and cached for the rest of the run, so assemblies added
                ' to the folder later are not seen.
                If _applets Is Nothing Then
                    _applets = New List(Of Type)
                    Dim folder = AppDomain.CurrentDomain.BaseDirectory
                    For Each file In IO.Directory.GetFiles(folder, "*.dll").Concat(IO.Directory.GetFiles(folder, "*.exe"))
                        Try
                            ' GetAssemblyName throws BadImageFormatException for files that are
                            ' not .NET assemblies, and these are skipped without a log entry.
                            Dim types = Reflection.Assembly.Load(Reflection.AssemblyName.GetAssemblyName(file)).GetTypes()
                            ' IsSubclassOf excludes ControlPanelApplet itself, and abstract
                            ' subclasses are dropped because they cannot be created.
                            _applets.AddRange(types.Where(Function(t) t.IsSubclassOf(GetType(GUI.Controls.Panels.ControlPanelApplet)) AndAlso Not t.IsAbstract))
                        Catch ex As BadImageFormatException ' a native library, no assembly
                        Catch ex As Exception
                            ' Any other failure, such as GetTypes failing on a type that cannot
                            ' load, is logged and only this file is skipped. Applets from earlier
                            ' files are kept.
                            SOLVERIXLog.TraceException("ControlPanelApplets", ex, 0, file)
                        End Try
                    Next
                End If
                Return _applets
            End Get
        End Property

        ''' <summary>
        ''' No licence file, key or validator exists, so the program's licence is always the unlicensed one.
        ''' </summary>
        Public Function ApplicationLicense() As Core.Licensing.ILicense
            Return New Core.Licensing.NoLicense
        End Function

        ''' <summary>
        ''' Saves what must last across starts.
        ''' </summary>
        Public Sub Close()
            ' SetElementValue with Nothing removes the element, so the Add below leaves exactly
            ' one RecentDocuments element. Otherwise the reader above would merge old and new
            ' lists.
            UserSettings.Values.SetElementValue("RecentDocuments", Nothing)
            UserSettings.Values.Add(New XElement("RecentDocuments", From f In RecentDocuments Select New XElement("File", f)))
            ' Recent documents are written only here, so changes are lost if Close is not called.
            UserSettings.Save()
        End Sub

    End Module

End Namespace
