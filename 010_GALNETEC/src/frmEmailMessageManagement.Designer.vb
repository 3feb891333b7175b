<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmailMessageManagement
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(Disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Public WithEvents lstCompanyEmailMessages As System.Windows.Forms.ListBox
    Public WithEvents lblFunctionCaption As System.Windows.Forms.Label
    Public WithEvents cboFunction As System.Windows.Forms.ComboBox
    Public WithEvents lblRecipientCaption As System.Windows.Forms.Label
    Public WithEvents cboRecipient As System.Windows.Forms.ComboBox
    Public WithEvents lblMessageCaption As System.Windows.Forms.Label
    Public WithEvents cboMessage As System.Windows.Forms.ComboBox
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdDelete As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lstCompanyEmailMessages = New System.Windows.Forms.ListBox()
        Me.lblFunctionCaption = New System.Windows.Forms.Label()
        Me.cboFunction = New System.Windows.Forms.ComboBox()
        Me.lblRecipientCaption = New System.Windows.Forms.Label()
        Me.cboRecipient = New System.Windows.Forms.ComboBox()
        Me.lblMessageCaption = New System.Windows.Forms.Label()
        Me.cboMessage = New System.Windows.Forms.ComboBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lstCompanyEmailMessages
        '
        Me.lstCompanyEmailMessages.Location = New System.Drawing.Point(12, 12)
        Me.lstCompanyEmailMessages.Name = "lstCompanyEmailMessages"
        Me.lstCompanyEmailMessages.Size = New System.Drawing.Size(456, 108)
        Me.lstCompanyEmailMessages.TabIndex = 0
        '
        'lblFunctionCaption
        '
        Me.lblFunctionCaption.Location = New System.Drawing.Point(12, 133)
        Me.lblFunctionCaption.Name = "lblFunctionCaption"
        Me.lblFunctionCaption.Size = New System.Drawing.Size(120, 17)
        Me.lblFunctionCaption.TabIndex = 1
        Me.lblFunctionCaption.Text = "Function"
        '
        'cboFunction
        '
        Me.cboFunction.Location = New System.Drawing.Point(140, 130)
        Me.cboFunction.Name = "cboFunction"
        Me.cboFunction.Size = New System.Drawing.Size(200, 21)
        Me.cboFunction.TabIndex = 2
        Me.cboFunction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblRecipientCaption
        '
        Me.lblRecipientCaption.Location = New System.Drawing.Point(12, 160)
        Me.lblRecipientCaption.Name = "lblRecipientCaption"
        Me.lblRecipientCaption.Size = New System.Drawing.Size(120, 17)
        Me.lblRecipientCaption.TabIndex = 3
        Me.lblRecipientCaption.Text = "Recipient"
        '
        'cboRecipient
        '
        Me.cboRecipient.Location = New System.Drawing.Point(140, 157)
        Me.cboRecipient.Name = "cboRecipient"
        Me.cboRecipient.Size = New System.Drawing.Size(200, 21)
        Me.cboRecipient.TabIndex = 4
        Me.cboRecipient.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblMessageCaption
        '
        Me.lblMessageCaption.Location = New System.Drawing.Point(12, 187)
        Me.lblMessageCaption.Name = "lblMessageCaption"
        Me.lblMessageCaption.Size = New System.Drawing.Size(120, 17)
        Me.lblMessageCaption.TabIndex = 5
        Me.lblMessageCaption.Text = "Message"
        '
        'cboMessage
        '
        Me.cboMessage.Location = New System.Drawing.Point(140, 184)
        Me.cboMessage.Name = "cboMessage"
        Me.cboMessage.Size = New System.Drawing.Size(200, 21)
        Me.cboMessage.TabIndex = 6
        Me.cboMessage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(186, 214)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 27)
        Me.cmdSave.TabIndex = 7
        Me.cmdSave.Text = "&Save"
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(282, 214)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(90, 27)
        Me.cmdDelete.TabIndex = 8
        Me.cmdDelete.Text = "&Delete"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 214)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.Text = "&Close"
        '
        'frmEmailMessageManagement
        '
        Me.ClientSize = New System.Drawing.Size(480, 249)
        Me.Controls.Add(Me.lstCompanyEmailMessages)
        Me.Controls.Add(Me.lblFunctionCaption)
        Me.Controls.Add(Me.cboFunction)
        Me.Controls.Add(Me.lblRecipientCaption)
        Me.Controls.Add(Me.cboRecipient)
        Me.Controls.Add(Me.lblMessageCaption)
        Me.Controls.Add(Me.cboMessage)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEmailMessageManagement"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "E-mail Message Management"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
