Namespace Global.Norrivo.Controls.Windows.Form.GradientPanel

    ''' <summary>
    ''' The values are bit flags, so they can be combined. AddCorner rounds each corner whose bit is
    ''' set.
    ''' </summary>
    <Flags()> Public Enum Corner
        None = 0
        TopLeft = 1
        TopRight = 2
        BottomLeft = 4
        BottomRight = 8
    End Enum

    Public Enum ImagePosition
        None
        Right
    End Enum

    ''' <summary>One colour of an AlphaGradientPanel; Alpha is 0-255. A change repaints the Parent panel.</summary>
    Public Class ColorWithAlpha
        Inherits System.ComponentModel.Component
        Private mColor As System.Drawing.Color = System.Drawing.Color.White
        Private mAlpha As Integer = 255
        ''' <summary>
        ''' A change repaints only after this has been assigned. Nothing in AlphaGradientPanel
        ''' assigns it.
        ''' </summary>
        Public Property Parent As AlphaGradientPanel

        Public Property Color() As System.Drawing.Color
            Get
                Return mColor
            End Get
            Set(ByVal value As System.Drawing.Color)
                mColor = value
                If Parent IsNot Nothing Then Parent.Invalidate()
            End Set
        End Property

        Public Property Alpha() As Integer
            Get
                Return mAlpha
            End Get
            Set(ByVal value As Integer)
                ' The value is stored unchecked. OnPaint passes it to Color.FromArgb, which throws
                ' when it is outside 0-255.
                mAlpha = value
                If Parent IsNot Nothing Then Parent.Invalidate()
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A panel that fills its outline (with the rounded Corners when Rounded) with its Colors, as a
    ''' gradient when Gradient is set, draws its Border and its Image at ImagePosition with ImageAlpha.
    ''' </summary>
    Public Class AlphaGradientPanel
        Inherits System.Windows.Forms.Panel

        Public Sub New()
            ' ResizeRedraw is needed because the outline and the gradient both depend on the
            ' current size.
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        ''' <summary>
        ''' With no entries, nothing is filled. With one entry, the fill is solid. With more, the
        ''' fill is a gradient, or only the first colour when Gradient is False.
        ''' </summary>
        Public ReadOnly Property Colors As New List(Of ColorWithAlpha)
        Public Property Border As Boolean
        Public Property BorderColor As Color = SystemColors.ActiveBorder
        Public Property Gradient As Boolean = True
        Public Property GradientMode As Drawing2D.LinearGradientMode
        Public Property GradientWrapMode As Drawing2D.WrapMode
        ''' <summary>Scales the gradient's length; beyond it the GradientWrapMode repeats it.</summary>
        Public Property GradientOffset As Single = 1
        ''' <summary>The size the gradient spans; empty means the panel's size.</summary>
        Public Property GradientSize As Size
        Public Property Grayscale As Boolean
        Public Property Rounded As Boolean
        ''' <summary>
        ''' This is a radius. The arcs use twice this value, capped at the smaller side of the
        ''' panel.
        ''' </summary>
        Public Property CornerRadius As Integer = 20
        Public Property Corners As Corner
        Public Property Image As Image
        Public Property ImageAlpha As Integer = 255
        Public Property ImagePadding As Padding
        Public Property ImagePosition As ImagePosition
        Public Property ImageSize As Size
        Public Property ContentPadding As Padding

        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Dim r = MyBase.DisplayRectangle, p = ContentPadding
                ' Example: a 200x100 base rectangle with ContentPadding of 10 on every side gives
                ' (10,10,180,80).
                Return New Rectangle(r.X + p.Left, r.Y + p.Top, r.Width - p.Horizontal, r.Height - p.Vertical)
            End Get
        End Property

        ' Docked children count towards the size an auto-sized panel asks for.
        Public Overrides Function GetPreferredSize(ByVal proposedSize As Size) As Size
            Dim size As Size = MyBase.GetPreferredSize(proposedSize)
            For Each c As Control In Controls
                ' Only the width grows, to the child's preferred width plus this panel's padding
                ' and the child's margin. The height comes from the base call alone.
                If c.Visible AndAlso c.Dock <> DockStyle.None Then size.Width = Math.Max(size.Width, c.GetPreferredSize(Size.Empty).Width + Padding.Horizontal + c.Margin.Horizontal)
            Next
            Return size
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            ' Width-1 and Height-1 keep the border's right and bottom pixels inside the control.
            Dim g = e.Graphics, r As New Rectangle(0, 0, Width - 1, Height - 1)
            If r.Width < 1 OrElse r.Height < 1 Then Return
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            ' Alpha is merged in before Shade, and Shade keeps it.
            Dim cols = Colors.Select(Function(c) Shade(System.Drawing.Color.FromArgb(c.Alpha, c.Color))).ToArray()
            Using path = Outline(r)
                If cols.Length = 1 OrElse (cols.Length > 1 AndAlso Not Gradient) Then
                    Using b As New SolidBrush(cols(0))
                        g.FillPath(b, path)
                    End Using
                ElseIf cols.Length > 1 Then
                    Dim s = If(GradientSize.IsEmpty, r.Size, GradientSize)
                    ' Example: a 301x101 panel gives r as 300x100. With offset 0.5 the gradient
                    ' spans 150x50 and the wrap mode repeats it across the rest. The floor of 1
                    ' stops a zero offset from producing an empty rectangle.
                    Dim gr As New RectangleF(0, 0, Math.Max(1, s.Width * GradientOffset), Math.Max(1, s.Height * GradientOffset))
                    Using b As New Drawing2D.LinearGradientBrush(gr, cols(0), cols(cols.Length - 1), GradientMode)
                        b.InterpolationColors = New Drawing2D.ColorBlend With {.Colors = cols,
                            .Positions = Enumerable.Range(0, cols.Length).Select(Function(i) CSng(i / (cols.Length - 1))).ToArray()}
                        b.WrapMode = GradientWrapMode
                        g.FillPath(b, path)
                    End Using
                End If
                If Image IsNot Nothing AndAlso ImagePosition = ImagePosition.Right Then
                    Dim s = If(ImageSize.IsEmpty, Image.Size, ImageSize)
                    ' Every other matrix entry starts as identity, so only alpha is scaled. For
                    ' example, 128 gives about 0.5.
                    Dim m As New Imaging.ColorMatrix With {.Matrix33 = ImageAlpha / 255.0F}
                    If Grayscale Then
                        For i = 0 To 2
                            For j = 0 To 2
                                ' Each channel row gets its luminance weight in all three output
                                ' columns. Every output channel then becomes 0.3R+0.59G+0.11B,
                                ' matching Shade.
                                m(i, j) = {0.3F, 0.59F, 0.11F}(i)
                            Next
                        Next
                    End If
                    Using a As New Imaging.ImageAttributes
                        a.SetColorMatrix(m)
                        ' The image is anchored at the top right. ImagePadding.Left and Bottom are
                        ' not used.
                        g.DrawImage(Image, New Rectangle(r.Right - ImagePadding.Right - s.Width, ImagePadding.Top, s.Width, s.Height),
                                    0, 0, Image.Width, Image.Height, GraphicsUnit.Pixel, a)
                    End Using
                End If
                If Border Then
                    Using p As New Pen(BorderColor)
                        g.DrawPath(p, path)
                    End Using
                End If
            End Using
            ' The Paint event is raised after the panel's own drawing, so handlers draw on top of
            ' it.
            MyBase.OnPaint(e)
        End Sub

        Private Function Shade(ByVal c As Color) As Color
            If Not Grayscale Then Return c
            Dim v = CInt(c.R * 0.3 + c.G * 0.59 + c.B * 0.11)
            Return System.Drawing.Color.FromArgb(c.A, v, v, v)
        End Function

        Private Function Outline(ByVal r As Rectangle) As Drawing2D.GraphicsPath
            ' d is the arc diameter. Example: CornerRadius 20 on a 30x100 rectangle gives d = 30.
            Dim p As New Drawing2D.GraphicsPath, d = Math.Min(CornerRadius * 2, Math.Min(r.Width, r.Height))
            If Not Rounded OrElse d <= 0 Then
                p.AddRectangle(r)
                Return p
            End If
            ' Corners are added clockwise from the top left, and each arc sweeps 90 degrees from
            ' its start angle.
            AddCorner(p, Corner.TopLeft, r.X, r.Y, d, 180, r.Location)
            AddCorner(p, Corner.TopRight, r.Right - d, r.Y, d, 270, New Point(r.Right, r.Y))
            AddCorner(p, Corner.BottomRight, r.Right - d, r.Bottom - d, d, 0, New Point(r.Right, r.Bottom))
            AddCorner(p, Corner.BottomLeft, r.X, r.Bottom - d, d, 90, New Point(r.X, r.Bottom))
            p.CloseFigure()
            Return p
        End Function

        Private Sub AddCorner(ByVal p As Drawing2D.GraphicsPath, ByVal c As Corner, ByVal x As Integer, ByVal y As Integer, ByVal d As Integer, ByVal angle As Single, ByVal pt As Point)
            ' An unselected corner adds a zero-length line at its point. The connecting edges then
            ' meet there, leaving that corner square.
            If (Corners And c) <> 0 Then p.AddArc(x, y, d, d, angle, 90) Else p.AddLine(pt, pt)
        End Sub
    End Class
End Namespace
