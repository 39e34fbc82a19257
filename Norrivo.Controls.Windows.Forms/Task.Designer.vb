<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Task
    Inherits ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.  Do not modify it
    ' using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Task))
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ValuesPrimary
        '
        Me.ValuesPrimary.Description = ""
        Me.ValuesPrimary.Heading = "Heading"
        Me.ValuesPrimary.Image = CType(resources.GetObject("UserControl1.ValuesPrimary.Image"), System.Drawing.Image)
        '
        'ValuesSecondary
        '
        Me.ValuesSecondary.Description = ""
        Me.ValuesSecondary.Heading = "Description"
        Me.ValuesSecondary.Image = Nothing
        CType(Me.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#Region "Designer"
    Private WithEvents ButtonSpecHeaderGroup1 As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
    Friend WithEvents ButtonSpecHeaderGroup2 As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
    Friend WithEvents lblState As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lblStep As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonGroup1 As ComponentFactory.Krypton.Toolkit.KryptonGroup
    Friend WithEvents pBar As System.Windows.Forms.ProgressBar
    Friend WithEvents lblTime As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lblProgress As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents btnSuccess As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
    Friend WithEvents btnError As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
#End Region

End Class
