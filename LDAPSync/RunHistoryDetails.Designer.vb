<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RunHistoryDetails
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.OK_Button = New System.Windows.Forms.Button
        Me.AlphaGradientPanel1 = New Norrivo.Controls.Windows.Form.GradientPanel.AlphaGradientPanel
        Me.ColorWithAlpha1 = New Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
        Me.ColorWithAlpha2 = New Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
        Me.AlphaGradientPanel2 = New Norrivo.Controls.Windows.Form.GradientPanel.AlphaGradientPanel
        Me.ColorWithAlpha3 = New Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
        Me.txtComputer = New System.Windows.Forms.TextBox
        Me.txtErrors = New System.Windows.Forms.TextBox
        Me.txtCreated = New System.Windows.Forms.TextBox
        Me.txtChanged = New System.Windows.Forms.TextBox
        Me.txtFinished = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtUser = New System.Windows.Forms.TextBox
        Me.lblLog = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtDeleted = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtUSN = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtCritical = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.txtDebug = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtID = New System.Windows.Forms.TextBox
        Me.txtDestObjects = New System.Windows.Forms.TextBox
        Me.txtSourceObjects = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtRunStarted = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.AlphaGradientPanel1.SuspendLayout()
        Me.AlphaGradientPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Location = New System.Drawing.Point(481, 300)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'AlphaGradientPanel1
        '
        Me.AlphaGradientPanel1.BackColor = System.Drawing.Color.Transparent
        Me.AlphaGradientPanel1.Border = True
        Me.AlphaGradientPanel1.BorderColor = System.Drawing.SystemColors.ActiveBorder
        Me.AlphaGradientPanel1.Colors.Add(Me.ColorWithAlpha1)
        Me.AlphaGradientPanel1.Colors.Add(Me.ColorWithAlpha2)
        Me.AlphaGradientPanel1.ContentPadding = New System.Windows.Forms.Padding(0)
        Me.AlphaGradientPanel1.Controls.Add(Me.AlphaGradientPanel2)
        Me.AlphaGradientPanel1.CornerRadius = 20
        Me.AlphaGradientPanel1.Corners = Norrivo.Controls.Windows.Form.GradientPanel.Corner.None
        Me.AlphaGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AlphaGradientPanel1.Gradient = True
        Me.AlphaGradientPanel1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.AlphaGradientPanel1.GradientOffset = 1.0!
        Me.AlphaGradientPanel1.GradientSize = New System.Drawing.Size(0, 0)
        Me.AlphaGradientPanel1.GradientWrapMode = System.Drawing.Drawing2D.WrapMode.Tile
        Me.AlphaGradientPanel1.Grayscale = False
        Me.AlphaGradientPanel1.Image = Nothing
        Me.AlphaGradientPanel1.ImageAlpha = 75
        Me.AlphaGradientPanel1.ImagePadding = New System.Windows.Forms.Padding(5)
        Me.AlphaGradientPanel1.ImagePosition = Norrivo.Controls.Windows.Form.GradientPanel.ImagePosition.None
        Me.AlphaGradientPanel1.ImageSize = New System.Drawing.Size(48, 48)
        Me.AlphaGradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.AlphaGradientPanel1.Name = "AlphaGradientPanel1"
        Me.AlphaGradientPanel1.Rounded = True
        Me.AlphaGradientPanel1.Size = New System.Drawing.Size(572, 361)
        Me.AlphaGradientPanel1.TabIndex = 7
        '
        'ColorWithAlpha1
        '
        Me.ColorWithAlpha1.Alpha = 255
        Me.ColorWithAlpha1.Color = System.Drawing.Color.SteelBlue
        Me.ColorWithAlpha1.Parent = Me.AlphaGradientPanel1
        '
        'ColorWithAlpha2
        '
        Me.ColorWithAlpha2.Alpha = 255
        Me.ColorWithAlpha2.Color = System.Drawing.Color.SeaGreen
        Me.ColorWithAlpha2.Parent = Me.AlphaGradientPanel1
        '
        'AlphaGradientPanel2
        '
        Me.AlphaGradientPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AlphaGradientPanel2.BackColor = System.Drawing.Color.Transparent
        Me.AlphaGradientPanel2.Border = True
        Me.AlphaGradientPanel2.BorderColor = System.Drawing.SystemColors.ActiveBorder
        Me.AlphaGradientPanel2.Colors.Add(Me.ColorWithAlpha3)
        Me.AlphaGradientPanel2.ContentPadding = New System.Windows.Forms.Padding(0)
        Me.AlphaGradientPanel2.Controls.Add(Me.txtComputer)
        Me.AlphaGradientPanel2.Controls.Add(Me.txtErrors)
        Me.AlphaGradientPanel2.Controls.Add(Me.txtCreated)
        Me.AlphaGradientPanel2.Controls.Add(Me.txtChanged)
        Me.AlphaGradientPanel2.Controls.Add(Me.txtFinished)
        Me.AlphaGradientPanel2.Controls.Add(Me.Label10)
        Me.AlphaGradientPanel2.Controls.Add(Me.Label6)
        Me.AlphaGradientPanel2.Controls.Add(Me.Label9)
        Me.AlphaGradientPanel2.Controls.Add(Me.Label4)
        Me.AlphaGradientPanel2.Controls.Add(Me.Label2)
        Me.AlphaGradientPanel2.Controls.Add(Me.txtUser)
        Me.AlphaGradientPanel2.Controls.Add(Me.lblLog)
        Me.AlphaGradientPanel2.Controls.Add(Me.Label12)
        Me.AlphaGradientPanel2.Controls.Add(Me.txtDeleted)
        Me.AlphaGradientPanel2.Controls.Add(Me.Label8)
        Me.AlphaGradientPanel2.Controls.Add(Me.Label5)
        Me.AlphaGradientPanel2.Controls.Add(Me.txtUSN)
        Me.AlphaGradientPanel2.Controls.Add(Me.Label14)
        Me.AlphaGradientPanel2.Controls.Add(Me.txtCritical)
        Me.AlphaGradientPanel2.Controls.Add(Me.Label7)
        Me.AlphaGradientPanel2.Controls.Add(Me.txtStatus)
        Me.AlphaGradientPanel2.Controls.Add(Me.txtDebug)
        Me.AlphaGradientPanel2.Controls.Add(Me.Label11)
        Me.AlphaGradientPanel2.Controls.Add(Me.Label13)
        Me.AlphaGradientPanel2.Controls.Add(Me.txtID)
        Me.AlphaGradientPanel2.Controls.Add(Me.txtDestObjects)
        Me.AlphaGradientPanel2.Controls.Add(Me.txtSourceObjects)
        Me.AlphaGradientPanel2.Controls.Add(Me.Label3)
        Me.AlphaGradientPanel2.Controls.Add(Me.Label17)
        Me.AlphaGradientPanel2.Controls.Add(Me.Label15)
        Me.AlphaGradientPanel2.Controls.Add(Me.txtRunStarted)
        Me.AlphaGradientPanel2.Controls.Add(Me.Label1)
        Me.AlphaGradientPanel2.Controls.Add(Me.OK_Button)
        Me.AlphaGradientPanel2.CornerRadius = 20
        Me.AlphaGradientPanel2.Corners = CType(((Norrivo.Controls.Windows.Form.GradientPanel.Corner.TopLeft Or Norrivo.Controls.Windows.Form.GradientPanel.Corner.BottomLeft) _
                    Or Norrivo.Controls.Windows.Form.GradientPanel.Corner.BottomRight), Norrivo.Controls.Windows.Form.GradientPanel.Corner)
        Me.AlphaGradientPanel2.Gradient = False
        Me.AlphaGradientPanel2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.AlphaGradientPanel2.GradientOffset = 1.0!
        Me.AlphaGradientPanel2.GradientSize = New System.Drawing.Size(0, 0)
        Me.AlphaGradientPanel2.GradientWrapMode = System.Drawing.Drawing2D.WrapMode.Tile
        Me.AlphaGradientPanel2.Grayscale = False
        Me.AlphaGradientPanel2.Image = Nothing
        Me.AlphaGradientPanel2.ImageAlpha = 75
        Me.AlphaGradientPanel2.ImagePadding = New System.Windows.Forms.Padding(5)
        Me.AlphaGradientPanel2.ImagePosition = Norrivo.Controls.Windows.Form.GradientPanel.ImagePosition.None
        Me.AlphaGradientPanel2.ImageSize = New System.Drawing.Size(48, 48)
        Me.AlphaGradientPanel2.Location = New System.Drawing.Point(12, 12)
        Me.AlphaGradientPanel2.Name = "AlphaGradientPanel2"
        Me.AlphaGradientPanel2.Rounded = True
        Me.AlphaGradientPanel2.Size = New System.Drawing.Size(560, 337)
        Me.AlphaGradientPanel2.TabIndex = 6
        '
        'ColorWithAlpha3
        '
        Me.ColorWithAlpha3.Alpha = 255
        Me.ColorWithAlpha3.Color = System.Drawing.Color.White
        Me.ColorWithAlpha3.Parent = Me.AlphaGradientPanel2
        '
        'txtComputer
        '
        Me.txtComputer.Enabled = False
        Me.txtComputer.Location = New System.Drawing.Point(433, 250)
        Me.txtComputer.Name = "txtComputer"
        Me.txtComputer.Size = New System.Drawing.Size(111, 20)
        Me.txtComputer.TabIndex = 2
        '
        'txtErrors
        '
        Me.txtErrors.Enabled = False
        Me.txtErrors.Location = New System.Drawing.Point(433, 182)
        Me.txtErrors.Name = "txtErrors"
        Me.txtErrors.Size = New System.Drawing.Size(111, 20)
        Me.txtErrors.TabIndex = 2
        '
        'txtCreated
        '
        Me.txtCreated.Enabled = False
        Me.txtCreated.Location = New System.Drawing.Point(155, 155)
        Me.txtCreated.Name = "txtCreated"
        Me.txtCreated.Size = New System.Drawing.Size(111, 20)
        Me.txtCreated.TabIndex = 2
        '
        'txtChanged
        '
        Me.txtChanged.Enabled = False
        Me.txtChanged.Location = New System.Drawing.Point(433, 155)
        Me.txtChanged.Name = "txtChanged"
        Me.txtChanged.Size = New System.Drawing.Size(111, 20)
        Me.txtChanged.TabIndex = 2
        '
        'txtFinished
        '
        Me.txtFinished.Enabled = False
        Me.txtFinished.Location = New System.Drawing.Point(433, 69)
        Me.txtFinished.Name = "txtFinished"
        Me.txtFinished.Size = New System.Drawing.Size(111, 20)
        Me.txtFinished.TabIndex = 2
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(291, 253)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(136, 13)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Run performed at computer"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(291, 185)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Count of errors"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(13, 158)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(123, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Count of objects created"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(291, 158)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(129, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Count of objects changed"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(291, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Run Finished"
        '
        'txtUser
        '
        Me.txtUser.Enabled = False
        Me.txtUser.Location = New System.Drawing.Point(155, 250)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(111, 20)
        Me.txtUser.TabIndex = 2
        '
        'lblLog
        '
        Me.lblLog.AutoEllipsis = True
        Me.lblLog.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLog.ForeColor = System.Drawing.Color.Blue
        Me.lblLog.Location = New System.Drawing.Point(152, 279)
        Me.lblLog.Name = "lblLog"
        Me.lblLog.Size = New System.Drawing.Size(392, 13)
        Me.lblLog.TabIndex = 1
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(13, 279)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 13)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "Logfile:"
        '
        'txtDeleted
        '
        Me.txtDeleted.Enabled = False
        Me.txtDeleted.Location = New System.Drawing.Point(155, 182)
        Me.txtDeleted.Name = "txtDeleted"
        Me.txtDeleted.Size = New System.Drawing.Size(111, 20)
        Me.txtDeleted.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(13, 253)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(114, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Run performed by user"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 185)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(122, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Count of objects deleted"
        '
        'txtUSN
        '
        Me.txtUSN.Enabled = False
        Me.txtUSN.Location = New System.Drawing.Point(433, 43)
        Me.txtUSN.Name = "txtUSN"
        Me.txtUSN.Size = New System.Drawing.Size(111, 20)
        Me.txtUSN.TabIndex = 2
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(291, 46)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(134, 13)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "Highest USN synchronised"
        '
        'txtCritical
        '
        Me.txtCritical.Enabled = False
        Me.txtCritical.Location = New System.Drawing.Point(155, 209)
        Me.txtCritical.Name = "txtCritical"
        Me.txtCritical.Size = New System.Drawing.Size(111, 20)
        Me.txtCritical.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(13, 212)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(109, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Count of critical errors"
        '
        'txtStatus
        '
        Me.txtStatus.Enabled = False
        Me.txtStatus.Location = New System.Drawing.Point(433, 17)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(111, 20)
        Me.txtStatus.TabIndex = 2
        '
        'txtDebug
        '
        Me.txtDebug.Enabled = False
        Me.txtDebug.Location = New System.Drawing.Point(155, 43)
        Me.txtDebug.Name = "txtDebug"
        Me.txtDebug.Size = New System.Drawing.Size(111, 20)
        Me.txtDebug.TabIndex = 2
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(291, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 13)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Run Status"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(13, 46)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(72, 13)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "DebugMode?"
        '
        'txtID
        '
        Me.txtID.Enabled = False
        Me.txtID.Location = New System.Drawing.Point(155, 17)
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(111, 20)
        Me.txtID.TabIndex = 2
        '
        'txtDestObjects
        '
        Me.txtDestObjects.Enabled = False
        Me.txtDestObjects.Location = New System.Drawing.Point(433, 112)
        Me.txtDestObjects.Name = "txtDestObjects"
        Me.txtDestObjects.Size = New System.Drawing.Size(111, 20)
        Me.txtDestObjects.TabIndex = 2
        '
        'txtSourceObjects
        '
        Me.txtSourceObjects.Enabled = False
        Me.txtSourceObjects.Location = New System.Drawing.Point(155, 115)
        Me.txtSourceObjects.Name = "txtSourceObjects"
        Me.txtSourceObjects.Size = New System.Drawing.Size(111, 20)
        Me.txtSourceObjects.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(18, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "ID"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(291, 119)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(97, 13)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "Destination objects"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(13, 119)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(78, 13)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "Source objects"
        '
        'txtRunStarted
        '
        Me.txtRunStarted.Enabled = False
        Me.txtRunStarted.Location = New System.Drawing.Point(155, 69)
        Me.txtRunStarted.Name = "txtRunStarted"
        Me.txtRunStarted.Size = New System.Drawing.Size(111, 20)
        Me.txtRunStarted.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Run started"
        '
        'RunHistoryDetails
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(572, 361)
        Me.Controls.Add(Me.AlphaGradientPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RunHistoryDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Synchronisation Run History Details"
        Me.AlphaGradientPanel1.ResumeLayout(False)
        Me.AlphaGradientPanel2.ResumeLayout(False)
        Me.AlphaGradientPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ColorWithAlpha3 As Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
    Friend WithEvents AlphaGradientPanel2 As Norrivo.Controls.Windows.Form.GradientPanel.AlphaGradientPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents AlphaGradientPanel1 As Norrivo.Controls.Windows.Form.GradientPanel.AlphaGradientPanel
    Friend WithEvents ColorWithAlpha1 As Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
    Friend WithEvents ColorWithAlpha2 As Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
    Friend WithEvents txtRunStarted As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtErrors As System.Windows.Forms.TextBox
    Friend WithEvents txtChanged As System.Windows.Forms.TextBox
    Friend WithEvents txtFinished As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDeleted As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtComputer As System.Windows.Forms.TextBox
    Friend WithEvents txtCreated As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCritical As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblLog As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtUSN As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtDebug As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtDestObjects As System.Windows.Forms.TextBox
    Friend WithEvents txtSourceObjects As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
End Class
