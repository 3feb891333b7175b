<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEPSSelection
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
    Public WithEvents lblCompany As System.Windows.Forms.Label
    Public WithEvents lblFromMonth As System.Windows.Forms.Label
    Public WithEvents cboFromMonth As System.Windows.Forms.ComboBox
    Public WithEvents lblToMonth As System.Windows.Forms.Label
    Public WithEvents cboToMonth As System.Windows.Forms.ComboBox
    Public WithEvents cmdSubmit As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.lblFromMonth = New System.Windows.Forms.Label()
        Me.cboFromMonth = New System.Windows.Forms.ComboBox()
        Me.lblToMonth = New System.Windows.Forms.Label()
        Me.cboToMonth = New System.Windows.Forms.ComboBox()
        Me.cmdSubmit = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblCompany
        '
        Me.lblCompany.Location = New System.Drawing.Point(12, 15)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(456, 17)
        Me.lblCompany.TabIndex = 0
        '
        'lblFromMonth
        '
        Me.lblFromMonth.Location = New System.Drawing.Point(12, 45)
        Me.lblFromMonth.Name = "lblFromMonth"
        Me.lblFromMonth.Size = New System.Drawing.Size(110, 17)
        Me.lblFromMonth.Text = "Inactive from month"
        '
        'cboFromMonth
        '
        Me.cboFromMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFromMonth.Location = New System.Drawing.Point(128, 42)
        Me.cboFromMonth.Name = "cboFromMonth"
        Me.cboFromMonth.Size = New System.Drawing.Size(70, 21)
        Me.cboFromMonth.TabIndex = 1
        '
        'lblToMonth
        '
        Me.lblToMonth.Location = New System.Drawing.Point(12, 75)
        Me.lblToMonth.Name = "lblToMonth"
        Me.lblToMonth.Size = New System.Drawing.Size(110, 17)
        Me.lblToMonth.Text = "to month"
        '
        'cboToMonth
        '
        Me.cboToMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboToMonth.Location = New System.Drawing.Point(128, 72)
        Me.cboToMonth.Name = "cboToMonth"
        Me.cboToMonth.Size = New System.Drawing.Size(70, 21)
        Me.cboToMonth.TabIndex = 2
        '
        'cmdSubmit
        '
        Me.cmdSubmit.Location = New System.Drawing.Point(282, 105)
        Me.cmdSubmit.Name = "cmdSubmit"
        Me.cmdSubmit.Size = New System.Drawing.Size(90, 27)
        Me.cmdSubmit.TabIndex = 3
        Me.cmdSubmit.Text = "&Submit"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 105)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "&Close"
        '
        'frmEPSSelection
        '
        Me.ClientSize = New System.Drawing.Size(480, 144)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.lblFromMonth)
        Me.Controls.Add(Me.cboFromMonth)
        Me.Controls.Add(Me.lblToMonth)
        Me.Controls.Add(Me.cboToMonth)
        Me.Controls.Add(Me.cmdSubmit)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEPSSelection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Employer Payment Submission"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
