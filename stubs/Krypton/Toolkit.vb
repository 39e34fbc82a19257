' Stands in for the Krypton toolkit (ComponentFactory.Krypton.Toolkit): forms, panels, labels, buttons,
' palette values and manager, built on plain Windows Forms controls.
Namespace ComponentFactory.Krypton.Toolkit

    <Flags> Public Enum PaletteDrawBorders
        None = 0
        Top = 1
        Bottom = 2
        Left = 4
        Right = 8
    End Enum
    Public Enum PaletteButtonSpecStyle
        Close = 1
        ArrowUp
        ArrowDown
    End Enum
    Public Enum HeaderStyle
        Secondary = 1
        Form
    End Enum
    Public Enum InheritBool
        [False] = 1
    End Enum
    Public Enum PaletteBackStyle
        PanelAlternate = 1
    End Enum
    Public Enum PaletteBorderStyle
        GridBackgroundSheet = 1
    End Enum
    Public Enum PaletteColorStyle
        Solid = 1
    End Enum
    Public Enum PaletteRelativeAlign
        Near = 1
    End Enum
    Public Enum PaletteRelativeEdgeAlign
        Inherit = 0
    End Enum
    Public Enum PaletteTextTrim
        EllipsisWord = 1
    End Enum
    Public Enum PaletteModeManager
        Custom = 1
    End Enum
    Public Enum HeaderLocation
        SecondaryHeader = 1
    End Enum
    Public Enum HeaderGroupCollapsedTarget
        CollapsedToSecondary = 1
    End Enum
    ' -1 and 0, so that CType(CInt(aBoolean), ButtonEnabled) gives the matching value.
    Public Enum ButtonEnabled
        [True] = -1
        [False] = 0
    End Enum

    ' Palette values are kept for the callers that set and read them; nothing is drawn from them.
    Public Class PaletteStateValues
        Public ReadOnly Property Back As New PaletteBackValues
        Public ReadOnly Property Border As New PaletteBorderValues
        Public ReadOnly Property Content As New PaletteContentValues
        Public ReadOnly Property LongText As New PaletteTextValues
        Public ReadOnly Property ShortText As New PaletteTextValues
    End Class
    Public Class PaletteBackValues
        Public Property Color1 As Color
        Public Property Color2 As Color
        Public Property ColorStyle As PaletteColorStyle
    End Class
    Public Class PaletteBorderValues
        Public Property Draw As InheritBool
        Public Property DrawBorders As PaletteDrawBorders = PaletteDrawBorders.Top Or PaletteDrawBorders.Bottom Or PaletteDrawBorders.Left Or PaletteDrawBorders.Right
        Public Property Rounding As Integer
        Public Property Width As Integer = 1
    End Class
    Public Class PaletteContentValues
        Public ReadOnly Property LongText As New PaletteTextValues
        Public ReadOnly Property ShortText As New PaletteTextValues
        Public Property Padding As Padding
    End Class
    Public Class PaletteTextValues
        Public Property TextH As PaletteRelativeAlign
        Public Property Trim As PaletteTextTrim
        Public Property Font As Font
    End Class

    Public Class ButtonImageStates
        Public Property ImageDisabled As Image
        Public Property ImageNormal As Image
        Public Property ImagePressed As Image
        Public Property ImageTracking As Image
        Public Property ImageCheckedNormal As Image
        Public Property ImageCheckedPressed As Image
        Public Property ImageCheckedTracking As Image
    End Class

    ' Values of a label or button: Text is the control's own Text.
    Public Class ContentValues
        Private ReadOnly owner As Control
        Private mExtra As String = ""
        Private mImage As Image
        Friend Sub New(owner As Control)
            Me.owner = owner
        End Sub
        Public Property Text As String
            Get
                Return owner.Text
            End Get
            Set(value As String)
                owner.Text = value
            End Set
        End Property
        Public Property ExtraText As String
            Get
                Return mExtra
            End Get
            Set(value As String)
                mExtra = value
                owner.Invalidate()
            End Set
        End Property
        Public Property Image As Image
            Get
                Return mImage
            End Get
            Set(value As Image)
                mImage = value
                If TypeOf owner Is ButtonBase Then DirectCast(owner, ButtonBase).Image = value
                owner.Invalidate()
            End Set
        End Property
        Public ReadOnly Property ImageStates As New ButtonImageStates
    End Class

    Public Class KryptonForm
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' Both are stored only, so no caption buttons or extra title text appear, unlike Krypton,
        ''' which draws them in the form's caption bar.
        ''' </summary>
        Public ReadOnly Property ButtonSpecs As New List(Of ButtonSpecAny)
        Public Property TextExtra As String
    End Class

    Public Class KryptonPanel
        Inherits System.Windows.Forms.Panel
        Implements ISupportInitialize
        Public Property PanelBackStyle As PaletteBackStyle
        Private Sub InitBegin() Implements ISupportInitialize.BeginInit : End Sub
        Private Sub InitEnd() Implements ISupportInitialize.EndInit : End Sub
    End Class

    Public Class KryptonGroup
        Inherits System.Windows.Forms.Panel
        Implements ISupportInitialize
        Public ReadOnly Property Panel As New KryptonPanel With {.Dock = DockStyle.Fill}
        Public ReadOnly Property StateCommon As New PaletteStateValues
        ''' <summary>
        ''' Stored only; the border is always the single line set in New, unlike Krypton, which
        ''' draws the chosen border style.
        ''' </summary>
        Public Property GroupBorderStyle As PaletteBorderStyle
        Public Property DirtyPaletteCounter As Integer
        Public Sub New()
            BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Controls.Add(Panel)
        End Sub
        Private Sub InitBegin() Implements ISupportInitialize.BeginInit : End Sub
        Private Sub InitEnd() Implements ISupportInitialize.EndInit : End Sub
    End Class

    ' Shows Values.Text followed by Values.ExtraText.
    Public Class KryptonLabel
        Inherits Label
        Implements ISupportInitialize
        Public ReadOnly Property Values As New ContentValues(Me)
        Public ReadOnly Property StateCommon As New PaletteStateValues
        Public ReadOnly Property StateNormal As New PaletteStateValues
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim x = 0
            If Values.Image IsNot Nothing Then
                e.Graphics.DrawImage(Values.Image, 0, 0)
                x = Values.Image.Width + 2
            End If
            TextRenderer.DrawText(e.Graphics, Trim(Text & " " & Values.ExtraText), Font, New Rectangle(x, 0, Width - x, Height), ForeColor,
                                  TextFormatFlags.WordBreak Or TextFormatFlags.EndEllipsis)
        End Sub
        Private Sub InitBegin() Implements ISupportInitialize.BeginInit : End Sub
        Private Sub InitEnd() Implements ISupportInitialize.EndInit : End Sub
    End Class

    Public Class KryptonButton
        Inherits Button
        ''' <summary>
        ''' Values.ExtraText and Values.ImageStates are kept, but the button never draws them,
        ''' unlike Krypton, which shows the extra text and the per-state images.
        ''' </summary>
        Public ReadOnly Property Values As New ContentValues(Me)
        Public Property DirtyPaletteCounter As Integer
    End Class

    Public Class KryptonCheckButton
        Inherits CheckBox
        Public ReadOnly Property Values As New ContentValues(Me)
        Public Sub New()
            Appearance = System.Windows.Forms.Appearance.Button
            TextAlign = ContentAlignment.MiddleCenter
        End Sub
    End Class

    ' Keeps exactly one of its buttons checked.
    Public Class KryptonCheckSet
        Inherits Component
        Implements ISupportInitialize
        Private mChecked As KryptonCheckButton
        Public ReadOnly Property CheckButtons As New ObjectModel.ObservableCollection(Of KryptonCheckButton)
        Public Sub New(container As IContainer)
            container.Add(Me)
            AddHandler CheckButtons.CollectionChanged,
                Sub(s, e)
                    For Each b As KryptonCheckButton In e.NewItems
                        AddHandler b.CheckedChanged, AddressOf ButtonChanged
                    Next
                End Sub
        End Sub
        Public Property CheckedButton As KryptonCheckButton
            Get
                Return mChecked
            End Get
            Set(value As KryptonCheckButton)
                mChecked = value
                For Each b In CheckButtons
                    b.Checked = b Is value
                Next
            End Set
        End Property
        Private Sub ButtonChanged(sender As Object, e As EventArgs)
            Dim b = DirectCast(sender, KryptonCheckButton)
            If b.Checked Then
                CheckedButton = b
            ElseIf b Is mChecked Then
                b.Checked = True
            End If
        End Sub
        Private Sub InitBegin() Implements ISupportInitialize.BeginInit : End Sub
        Private Sub InitEnd() Implements ISupportInitialize.EndInit : End Sub
    End Class

    Public Class KryptonTextBox
        Inherits TextBox
    End Class

    Public Class KryptonComboBox
        Inherits ComboBox
        Implements ISupportInitialize
        Private Sub InitBegin() Implements ISupportInitialize.BeginInit : End Sub
        Private Sub InitEnd() Implements ISupportInitialize.EndInit : End Sub
    End Class

    Public Class KryptonNumericUpDown
        Inherits NumericUpDown
    End Class

    Public Class KryptonSplitContainer
        Inherits SplitContainer
    End Class

    ' A one-pixel separator line.
    Public Class KryptonBorderEdge
        Inherits Control
        Public Property DirtyPaletteCounter As Integer
        Public Sub New()
            BackColor = SystemColors.ControlDark
        End Sub
    End Class

    Public Class KryptonManager
        Inherits Component
        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub
        ''' <summary>
        ''' Setting either property restyles no control here, unlike Krypton, where the manager
        ''' applies the global palette to the Krypton controls.
        ''' </summary>
        Public Property GlobalPalette As KryptonPalette
        Public Property GlobalPaletteMode As PaletteModeManager
    End Class

    ' Import reads the palette file as XML; a missing or broken file throws.
    Public Class KryptonPalette
        Public Sub Import(filename As String)
            ' The parsed document is discarded, so no palette value is applied, unlike Krypton,
            ' which takes the imported colours and styles into the palette.
            Call New System.Xml.XmlDocument().Load(filename)
        End Sub
    End Class

End Namespace
