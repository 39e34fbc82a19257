Namespace Wizard
Partial Class Wizard
    Inherits System.Windows.Forms.UserControl

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ButtonPanel = New ComponentFactory.Krypton.Toolkit.KryptonGroup
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.FinishButton = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.NextButton = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.CancelButton = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.PreviousButton = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.KryptonBorderEdge1 = New ComponentFactory.Krypton.Toolkit.KryptonBorderEdge
        Me.WizardFrame = New ComponentFactory.Krypton.Toolkit.KryptonHeader
        Me.btnForward = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny
        Me.btnPrevious = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny
        Me.btnClose = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny
        Me.Header = New ComponentFactory.Krypton.Toolkit.KryptonHeader
        Me.WizardNavigator = New System.Windows.Forms.TreeView
        Me.WizardNavigatorPanel = New ComponentFactory.Krypton.Toolkit.KryptonGroup
        Me.WizardNavigatorPanelPanel = New ComponentFactory.Krypton.Toolkit.KryptonGroup
        Me.PanelContainer = New System.Windows.Forms.Panel
        Me.ButtonPanel.Panel.SuspendLayout()
        Me.ButtonPanel.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.WizardNavigatorPanel.Panel.SuspendLayout()
        Me.WizardNavigatorPanel.SuspendLayout()
        Me.WizardNavigatorPanelPanel.Panel.SuspendLayout()
        Me.WizardNavigatorPanelPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonPanel
        '
        Me.ButtonPanel.DirtyPaletteCounter = 3
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 190)
        Me.ButtonPanel.Name = "ButtonPanel"
        '
        'ButtonPanel.Panel
        '
        Me.ButtonPanel.Panel.Controls.Add(Me.TableLayoutPanel1)
        Me.ButtonPanel.Panel.Controls.Add(Me.KryptonBorderEdge1)
        Me.ButtonPanel.Panel.Padding = New System.Windows.Forms.Padding(5)
        Me.ButtonPanel.Size = New System.Drawing.Size(482, 46)
        Me.ButtonPanel.TabIndex = 6
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.Controls.Add(Me.FinishButton, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.NextButton, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CancelButton, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PreviousButton, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(5, 6)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(470, 33)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'FinishButton
        '
        Me.FinishButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.FinishButton.DirtyPaletteCounter = 33
        Me.FinishButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FinishButton.Location = New System.Drawing.Point(387, 3)
        Me.FinishButton.MinimumSize = New System.Drawing.Size(70, 25)
        Me.FinishButton.Name = "FinishButton"
        Me.FinishButton.Size = New System.Drawing.Size(80, 27)
        Me.FinishButton.TabIndex = 0
        Me.FinishButton.Text = "&Finish"
        Me.FinishButton.Values.ExtraText = ""
        Me.FinishButton.Values.Image = Nothing
        Me.FinishButton.Values.ImageStates.ImageCheckedNormal = Nothing
        Me.FinishButton.Values.ImageStates.ImageCheckedPressed = Nothing
        Me.FinishButton.Values.ImageStates.ImageCheckedTracking = Nothing
        Me.FinishButton.Values.Text = "&Finish"
        '
        'NextButton
        '
        Me.NextButton.DirtyPaletteCounter = 33
        Me.NextButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NextButton.Location = New System.Drawing.Point(301, 3)
        Me.NextButton.MinimumSize = New System.Drawing.Size(70, 25)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(80, 27)
        Me.NextButton.TabIndex = 0
        Me.NextButton.Text = "&Next"
        Me.NextButton.Values.ExtraText = ""
        Me.NextButton.Values.Image = Nothing
        Me.NextButton.Values.ImageStates.ImageCheckedNormal = Nothing
        Me.NextButton.Values.ImageStates.ImageCheckedPressed = Nothing
        Me.NextButton.Values.ImageStates.ImageCheckedTracking = Nothing
        Me.NextButton.Values.Text = "&Next"
        '
        'CancelButton
        '
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.DirtyPaletteCounter = 31
        Me.CancelButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CancelButton.Location = New System.Drawing.Point(3, 3)
        Me.CancelButton.MinimumSize = New System.Drawing.Size(70, 25)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(80, 27)
        Me.CancelButton.TabIndex = 0
        Me.CancelButton.Text = "&Cancel"
        Me.CancelButton.Values.ExtraText = ""
        Me.CancelButton.Values.Image = Nothing
        Me.CancelButton.Values.ImageStates.ImageCheckedNormal = Nothing
        Me.CancelButton.Values.ImageStates.ImageCheckedPressed = Nothing
        Me.CancelButton.Values.ImageStates.ImageCheckedTracking = Nothing
        Me.CancelButton.Values.Text = "&Cancel"
        '
        'PreviousButton
        '
        Me.PreviousButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PreviousButton.DirtyPaletteCounter = 34
        Me.PreviousButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PreviousButton.Location = New System.Drawing.Point(215, 3)
        Me.PreviousButton.MinimumSize = New System.Drawing.Size(70, 25)
        Me.PreviousButton.Name = "PreviousButton"
        Me.PreviousButton.Size = New System.Drawing.Size(80, 27)
        Me.PreviousButton.TabIndex = 0
        Me.PreviousButton.Text = "&Previous"
        Me.PreviousButton.Values.ExtraText = ""
        Me.PreviousButton.Values.Image = Nothing
        Me.PreviousButton.Values.ImageStates.ImageCheckedNormal = Nothing
        Me.PreviousButton.Values.ImageStates.ImageCheckedPressed = Nothing
        Me.PreviousButton.Values.ImageStates.ImageCheckedTracking = Nothing
        Me.PreviousButton.Values.Text = "&Previous"
        '
        'KryptonBorderEdge1
        '
        Me.KryptonBorderEdge1.DirtyPaletteCounter = 31
        Me.KryptonBorderEdge1.Dock = System.Windows.Forms.DockStyle.Top
        Me.KryptonBorderEdge1.Location = New System.Drawing.Point(5, 5)
        Me.KryptonBorderEdge1.Name = "KryptonBorderEdge1"
        Me.KryptonBorderEdge1.Size = New System.Drawing.Size(470, 1)
        Me.KryptonBorderEdge1.TabIndex = 1
        Me.KryptonBorderEdge1.Text = "KryptonBorderEdge1"
        '
        'WizardFrame
        '
        Me.WizardFrame.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecAny() {Me.btnForward, Me.btnPrevious, Me.btnClose})
        Me.WizardFrame.DirtyPaletteCounter = 32
        Me.WizardFrame.Dock = System.Windows.Forms.DockStyle.Top
        Me.WizardFrame.Location = New System.Drawing.Point(0, 0)
        Me.WizardFrame.Name = "WizardFrame"
        Me.WizardFrame.Size = New System.Drawing.Size(482, 34)
        Me.WizardFrame.StateNormal.Border.DrawBorders = ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.None
        Me.WizardFrame.TabIndex = 7
        Me.WizardFrame.Values.Description = ""
        Me.WizardFrame.Values.Heading = ""
        Me.WizardFrame.Values.Image = Nothing
        '
        'btnForward
        '
        Me.btnForward.Edge = ComponentFactory.Krypton.Toolkit.PaletteRelativeEdgeAlign.Inherit
        Me.btnForward.ExtraText = ""
        Me.btnForward.Image = Nothing
        Me.btnForward.ImageStates.ImageDisabled = My.Resources.Resources.Forward_d
        Me.btnForward.ImageStates.ImageNormal = My.Resources.Resources.Forward
        Me.btnForward.ImageStates.ImagePressed = My.Resources.Resources.Forward
        Me.btnForward.ImageStates.ImageTracking = My.Resources.Resources.Forward_h
        Me.btnForward.Text = "Forward"
        Me.btnForward.UniqueName = "9B8AD42902DE45919B8AD42902DE4591"
        '
        'btnPrevious
        '
        Me.btnPrevious.Edge = ComponentFactory.Krypton.Toolkit.PaletteRelativeEdgeAlign.Inherit
        Me.btnPrevious.ExtraText = ""
        Me.btnPrevious.Image = Nothing
        Me.btnPrevious.ImageStates.ImageDisabled = My.Resources.Resources.Back_d
        Me.btnPrevious.ImageStates.ImageNormal = My.Resources.Resources.Back
        Me.btnPrevious.ImageStates.ImagePressed = My.Resources.Resources.Back
        Me.btnPrevious.ImageStates.ImageTracking = My.Resources.Resources.Back_h
        Me.btnPrevious.Text = "Back"
        Me.btnPrevious.UniqueName = "72ACB540AC3F445A72ACB540AC3F445A"
        '
        'btnClose
        '
        Me.btnClose.ExtraText = ""
        Me.btnClose.Image = Nothing
        Me.btnClose.Text = "Close"
        Me.btnClose.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.Close
        Me.btnClose.UniqueName = "993440548EAF45A1993440548EAF45A1"
        '
        'Header
        '
        Me.Header.DirtyPaletteCounter = 33
        Me.Header.Dock = System.Windows.Forms.DockStyle.Top
        Me.Header.Location = New System.Drawing.Point(0, 34)
        Me.Header.Name = "Header"
        Me.Header.Size = New System.Drawing.Size(482, 29)
        Me.Header.TabIndex = 8
        Me.Header.Text = "SubHeading"
        Me.Header.Values.Description = "Description"
        Me.Header.Values.Heading = "SubHeading"
        Me.Header.Values.Image = My.Resources.Resources.Configurator
        '
        'WizardNavigator
        '
        Me.WizardNavigator.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.WizardNavigator.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WizardNavigator.HotTracking = True
        Me.WizardNavigator.Location = New System.Drawing.Point(0, 0)
        Me.WizardNavigator.Name = "WizardNavigator"
        Me.WizardNavigator.ShowNodeToolTips = True
        Me.WizardNavigator.ShowRootLines = False
        Me.WizardNavigator.Size = New System.Drawing.Size(180, 123)
        Me.WizardNavigator.TabIndex = 9
        '
        'WizardNavigatorPanel
        '
        Me.WizardNavigatorPanel.DirtyPaletteCounter = 22
        Me.WizardNavigatorPanel.Dock = System.Windows.Forms.DockStyle.Left
        Me.WizardNavigatorPanel.Location = New System.Drawing.Point(0, 63)
        Me.WizardNavigatorPanel.Name = "WizardNavigatorPanel"
        '
        'WizardNavigatorPanel.Panel
        '
        Me.WizardNavigatorPanel.Panel.Controls.Add(Me.WizardNavigatorPanelPanel)
        Me.WizardNavigatorPanel.Size = New System.Drawing.Size(184, 127)
        Me.WizardNavigatorPanel.StateCommon.Back.Color1 = System.Drawing.Color.Transparent
        Me.WizardNavigatorPanel.StateCommon.Back.Color2 = System.Drawing.Color.Transparent
        Me.WizardNavigatorPanel.StateCommon.Back.ColorStyle = CType(2, ComponentFactory.Krypton.Toolkit.PaletteColorStyle)
        Me.WizardNavigatorPanel.StateCommon.Border.Draw = ComponentFactory.Krypton.Toolkit.InheritBool.[False]
        Me.WizardNavigatorPanel.StateCommon.Border.DrawBorders = CType((((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right), ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.WizardNavigatorPanel.TabIndex = 11
        '
        'WizardNavigatorPanelPanel
        '
        Me.WizardNavigatorPanelPanel.DirtyPaletteCounter = 11
        Me.WizardNavigatorPanelPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WizardNavigatorPanelPanel.Location = New System.Drawing.Point(0, 0)
        Me.WizardNavigatorPanelPanel.Name = "WizardNavigatorPanelPanel"
        '
        'WizardNavigatorPanelPanel.Panel
        '
        Me.WizardNavigatorPanelPanel.Panel.Controls.Add(Me.WizardNavigator)
        Me.WizardNavigatorPanelPanel.Size = New System.Drawing.Size(182, 125)
        Me.WizardNavigatorPanelPanel.StateCommon.Back.Color1 = System.Drawing.Color.Transparent
        Me.WizardNavigatorPanelPanel.StateCommon.Border.DrawBorders = CType((((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right), ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.WizardNavigatorPanelPanel.TabIndex = 12
        '
        'PanelContainer
        '
        Me.PanelContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelContainer.Location = New System.Drawing.Point(184, 63)
        Me.PanelContainer.Name = "PanelContainer"
        Me.PanelContainer.Size = New System.Drawing.Size(298, 127)
        Me.PanelContainer.TabIndex = 12
        '
        'Wizard
        '
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.PanelContainer)
        Me.Controls.Add(Me.WizardNavigatorPanel)
        Me.Controls.Add(Me.Header)
        Me.Controls.Add(Me.WizardFrame)
        Me.Controls.Add(Me.ButtonPanel)
        Me.DoubleBuffered = True
        Me.MinimumSize = New System.Drawing.Size(390, 100)
        Me.Name = "Wizard"
        Me.Size = New System.Drawing.Size(482, 236)
        Me.ButtonPanel.Panel.ResumeLayout(False)
        Me.ButtonPanel.Panel.PerformLayout()
        Me.ButtonPanel.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.WizardNavigatorPanel.Panel.ResumeLayout(False)
        Me.WizardNavigatorPanel.ResumeLayout(False)
        Me.WizardNavigatorPanelPanel.Panel.ResumeLayout(False)
        Me.WizardNavigatorPanelPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
    Friend WithEvents ButtonPanel As ComponentFactory.Krypton.Toolkit.KryptonGroup
    Friend WithEvents KryptonBorderEdge1 As ComponentFactory.Krypton.Toolkit.KryptonBorderEdge
    Friend WithEvents PreviousButton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Public WithEvents NextButton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents FinishButton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents WizardFrame As ComponentFactory.Krypton.Toolkit.KryptonHeader
    Friend WithEvents Header As ComponentFactory.Krypton.Toolkit.KryptonHeader
    Friend WithEvents WizardNavigator As System.Windows.Forms.TreeView
    Friend WithEvents btnForward As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents btnPrevious As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents btnClose As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents WizardNavigatorPanel As ComponentFactory.Krypton.Toolkit.KryptonGroup
    Friend WithEvents WizardNavigatorPanelPanel As ComponentFactory.Krypton.Toolkit.KryptonGroup
    Friend WithEvents PanelContainer As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CancelButton As ComponentFactory.Krypton.Toolkit.KryptonButton
End Class

End Namespace
