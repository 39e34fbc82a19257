Namespace DrasaRio
Partial Class SYSATROListView
    Inherits System.Windows.Forms.ListView

    'Component overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents imglstSmall As System.Windows.Forms.ImageList

    'Required by the Windows.Forms Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SYSATROListView))
        Me.imglstSmall = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'imglstSmall
        '
        Me.imglstSmall.ImageStream = CType(resources.GetObject("imglstSmall.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstSmall.TransparentColor = System.Drawing.Color.Transparent
        Me.imglstSmall.Images.SetKeyName(0, "")
        Me.imglstSmall.Images.SetKeyName(1, "")
        Me.imglstSmall.Images.SetKeyName(2, "")
        Me.imglstSmall.Images.SetKeyName(3, "")
        Me.imglstSmall.Images.SetKeyName(4, "")
        Me.imglstSmall.Images.SetKeyName(5, "")
        Me.imglstSmall.Images.SetKeyName(6, "")
        Me.imglstSmall.Images.SetKeyName(7, "")
        Me.imglstSmall.Images.SetKeyName(8, "")
        Me.imglstSmall.Images.SetKeyName(9, "")
        Me.imglstSmall.Images.SetKeyName(10, "")
        Me.imglstSmall.Images.SetKeyName(11, "")
        Me.imglstSmall.Images.SetKeyName(12, "")
        Me.imglstSmall.Images.SetKeyName(13, "")
        Me.imglstSmall.Images.SetKeyName(14, "USER_IMAGE")
        '
        'SYSATROListView
        '
        Me.SmallImageList = Me.imglstSmall
        Me.View = System.Windows.Forms.View.Details
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
