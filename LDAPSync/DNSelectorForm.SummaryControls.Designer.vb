Option Compare Text

Partial Class DNSelectorForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ColorWithAlpha1 As Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
    Friend WithEvents ColorWithAlpha2 As Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
    Friend WithEvents ColorWithAlpha3 As Norrivo.Controls.Windows.Form.GradientPanel.ColorWithAlpha
    Friend WithEvents SysatroListView1 As DrasaRio.SYSATROListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtSummaryServer As System.Windows.Forms.TextBox
    Friend WithEvents txtSummaryUser As System.Windows.Forms.TextBox
    Friend WithEvents txtSummaryPWD As System.Windows.Forms.TextBox
    Friend WithEvents txtSummaryBindingOptions As System.Windows.Forms.TextBox
    Friend WithEvents txtSummaryPath As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label

End Class
