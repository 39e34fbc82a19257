Option Strict On
Option Explicit On

Namespace DrasaRio
    Partial Class DrasaRio
        Inherits System.Windows.Forms.TreeView

        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

        'Required by the Component Designer 
        Private components As System.ComponentModel.IContainer

        'NOTE: The following procedure is required by the Component Designer
        'It can be modified using the Component Designer.  Do not modify it
        'using the code editor.
        Friend WithEvents imglstSmall As System.Windows.Forms.ImageList

        'NOTE: The following procedure is required by the Component Designer
        'It can be modified using the Component Designer.  Do not modify it
        'using the code editor.
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Dim resources As System.ComponentModel.ComponentResourceManager

            Me.components = New System.ComponentModel.Container
            resources = New System.ComponentModel.ComponentResourceManager(GetType(DrasaRio))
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
            Me.imglstSmall.Images.SetKeyName(14, "")
            '
            'DrasaRio
            '
            Me.ImageIndex = 0
            Me.ImageList = Me.imglstSmall
            Me.LineColor = System.Drawing.Color.Black
            Me.SelectedImageIndex = 0
            Me.ResumeLayout(False)

        End Sub

    End Class
End Namespace
