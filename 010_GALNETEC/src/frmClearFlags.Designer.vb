<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClearFlags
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
    Public WithEvents lblCompanyCaption As System.Windows.Forms.Label
    Public WithEvents lblCompany As System.Windows.Forms.Label
    Public WithEvents lblFlag As System.Windows.Forms.Label
    Public WithEvents cboFlag As System.Windows.Forms.ComboBox
    Public WithEvents chkPrinted As System.Windows.Forms.CheckBox
    Public WithEvents lblResult As System.Windows.Forms.Label
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblCompanyCaption = New System.Windows.Forms.Label()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.lblFlag = New System.Windows.Forms.Label()
        Me.cboFlag = New System.Windows.Forms.ComboBox()
        Me.chkPrinted = New System.Windows.Forms.CheckBox()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblCompanyCaption
        '
        Me.lblCompanyCaption.Location = New System.Drawing.Point(12, 15)
        Me.lblCompanyCaption.Name = "lblCompanyCaption"
        Me.lblCompanyCaption.Size = New System.Drawing.Size(150, 17)
        Me.lblCompanyCaption.TabIndex = 0
        Me.lblCompanyCaption.Text = "Company"
        '
        'lblCompany
        '
        Me.lblCompany.Location = New System.Drawing.Point(170, 15)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(298, 17)
        Me.lblCompany.TabIndex = 1
        '
        'lblFlag
        '
        Me.lblFlag.Location = New System.Drawing.Point(12, 42)
        Me.lblFlag.Name = "lblFlag"
        Me.lblFlag.Size = New System.Drawing.Size(150, 17)
        Me.lblFlag.TabIndex = 2
        Me.lblFlag.Text = "Printed flag"
        '
        'cboFlag
        '
        Me.cboFlag.Location = New System.Drawing.Point(170, 39)
        Me.cboFlag.Name = "cboFlag"
        Me.cboFlag.Size = New System.Drawing.Size(298, 21)
        Me.cboFlag.TabIndex = 3
        Me.cboFlag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'chkPrinted
        '
        Me.chkPrinted.Location = New System.Drawing.Point(170, 66)
        Me.chkPrinted.Name = "chkPrinted"
        Me.chkPrinted.Size = New System.Drawing.Size(298, 21)
        Me.chkPrinted.TabIndex = 4
        Me.chkPrinted.Text = "Mark as printed (clear to reprint)"
        '
        'lblResult
        '
        Me.lblResult.Location = New System.Drawing.Point(12, 96)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(456, 17)
        Me.lblResult.TabIndex = 5
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(282, 121)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(90, 27)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "&Apply"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 121)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 7
        Me.cmdClose.Text = "&Close"
        '
        'frmClearFlags
        '
        Me.ClientSize = New System.Drawing.Size(480, 160)
        Me.Controls.Add(Me.lblCompanyCaption)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.lblFlag)
        Me.Controls.Add(Me.cboFlag)
        Me.Controls.Add(Me.chkPrinted)
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmClearFlags"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Clear Printed Flags"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
