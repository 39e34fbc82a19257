' The fields, components and constructor of frmConfigure, whose designer file declares none.
' A window of another version: nothing in this program opens it.
Partial Class frmConfigure

    ''' <summary>
    ''' Dispose releases this container only when it is not Nothing, so a form that never assigns it
    ''' still disposes without error.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents makes each field a property, so assigning a new control moves any Handles-bound
    ''' handlers from the old instance to the new one; every field holds Nothing until assigned.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents chkUsers As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroups As System.Windows.Forms.CheckBox
    Friend WithEvents chkPublicFolders As System.Windows.Forms.CheckBox
    Friend WithEvents chkContacts As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The four query links are LinkLabels, so a click on a link arrives as LinkClicked as well as
    ''' Click.
    ''' </summary>
    Friend WithEvents lblUserQuery As System.Windows.Forms.LinkLabel
    Friend WithEvents lblGroupsQuery As System.Windows.Forms.LinkLabel
    Friend WithEvents lblPFQuery As System.Windows.Forms.LinkLabel
    Friend WithEvents lblContactQuery As System.Windows.Forms.LinkLabel
    Friend WithEvents chkFull As System.Windows.Forms.CheckBox
    Friend WithEvents btnContacts As System.Windows.Forms.Button
    Friend WithEvents btnPFs As System.Windows.Forms.Button
    Friend WithEvents lstContactAs As System.Windows.Forms.ComboBox
    Friend WithEvents lstContactFrom As System.Windows.Forms.ComboBox
    Friend WithEvents lstPFAs As System.Windows.Forms.ComboBox
    Friend WithEvents lstGroupsAs As System.Windows.Forms.ComboBox
    Friend WithEvents btnGroups As System.Windows.Forms.Button
    Friend WithEvents btnUsers As System.Windows.Forms.Button
    Friend WithEvents btnDestCon As System.Windows.Forms.Button
    Friend WithEvents btnSrcCon As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSyncName As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSourceConnection As System.Windows.Forms.Label
    Friend WithEvents lblDestinationConnection As System.Windows.Forms.Label
    Friend WithEvents lstGroupsFrom As System.Windows.Forms.ComboBox
    Friend WithEvents lstPFFrom As System.Windows.Forms.ComboBox
    Friend WithEvents lstUserAs As System.Windows.Forms.ComboBox
    Friend WithEvents lstUserFrom As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Closing the form with a dialog result from these buttons needs their DialogResult, or the
    ''' form's AcceptButton and CancelButton, to be set.
    ''' </summary>
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    ''' <summary>
    ''' InitializeComponent runs inside New, so a caller never receives the form before it has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when the runtime finalizes the form, and managed members are not
        ' touched then. AndAlso skips components.Dispose when the container is Nothing, and the
        ' base call runs in both cases.
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

End Class
