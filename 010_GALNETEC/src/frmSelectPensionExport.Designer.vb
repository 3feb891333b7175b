<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectPensionExport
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
    Public WithEvents lblProvider As System.Windows.Forms.Label
    Public WithEvents txtProvider As System.Windows.Forms.TextBox
    Public WithEvents lblDefinition As System.Windows.Forms.Label
    Public WithEvents cboDefinition As System.Windows.Forms.ComboBox
    Public WithEvents lblPayFrequency As System.Windows.Forms.Label
    Public WithEvents cboPayFrequency As System.Windows.Forms.ComboBox
    Public WithEvents lblPayPeriod As System.Windows.Forms.Label
    Public WithEvents cboPayPeriod As System.Windows.Forms.ComboBox
    Public WithEvents cmdExport As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblProvider = New System.Windows.Forms.Label()
        Me.txtProvider = New System.Windows.Forms.TextBox()
        Me.lblDefinition = New System.Windows.Forms.Label()
        Me.cboDefinition = New System.Windows.Forms.ComboBox()
        Me.lblPayFrequency = New System.Windows.Forms.Label()
        Me.cboPayFrequency = New System.Windows.Forms.ComboBox()
        Me.lblPayPeriod = New System.Windows.Forms.Label()
        Me.cboPayPeriod = New System.Windows.Forms.ComboBox()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblProvider
        '
        Me.lblProvider.Location = New System.Drawing.Point(12, 15)
        Me.lblProvider.Name = "lblProvider"
        Me.lblProvider.Size = New System.Drawing.Size(150, 17)
        Me.lblProvider.TabIndex = 0
        Me.lblProvider.Text = "Pension provider"
        '
        'txtProvider
        '
        Me.txtProvider.ReadOnly = True
        Me.txtProvider.Location = New System.Drawing.Point(170, 12)
        Me.txtProvider.Name = "txtProvider"
        Me.txtProvider.Size = New System.Drawing.Size(298, 21)
        Me.txtProvider.TabIndex = 1
        '
        'lblDefinition
        '
        Me.lblDefinition.Location = New System.Drawing.Point(12, 42)
        Me.lblDefinition.Name = "lblDefinition"
        Me.lblDefinition.Size = New System.Drawing.Size(150, 17)
        Me.lblDefinition.TabIndex = 2
        Me.lblDefinition.Text = "Pension file"
        '
        'cboDefinition
        '
        Me.cboDefinition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefinition.Location = New System.Drawing.Point(170, 39)
        Me.cboDefinition.Name = "cboDefinition"
        Me.cboDefinition.Size = New System.Drawing.Size(298, 21)
        Me.cboDefinition.TabIndex = 3
        '
        'lblPayFrequency
        '
        Me.lblPayFrequency.Location = New System.Drawing.Point(12, 69)
        Me.lblPayFrequency.Name = "lblPayFrequency"
        Me.lblPayFrequency.Size = New System.Drawing.Size(150, 17)
        Me.lblPayFrequency.TabIndex = 4
        Me.lblPayFrequency.Text = "Pay frequency"
        '
        'cboPayFrequency
        '
        Me.cboPayFrequency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPayFrequency.Location = New System.Drawing.Point(170, 66)
        Me.cboPayFrequency.Name = "cboPayFrequency"
        Me.cboPayFrequency.Size = New System.Drawing.Size(298, 21)
        Me.cboPayFrequency.TabIndex = 5
        '
        'lblPayPeriod
        '
        Me.lblPayPeriod.Location = New System.Drawing.Point(12, 96)
        Me.lblPayPeriod.Name = "lblPayPeriod"
        Me.lblPayPeriod.Size = New System.Drawing.Size(150, 17)
        Me.lblPayPeriod.TabIndex = 6
        Me.lblPayPeriod.Text = "Pay period"
        '
        'cboPayPeriod
        '
        Me.cboPayPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPayPeriod.Location = New System.Drawing.Point(170, 93)
        Me.cboPayPeriod.Name = "cboPayPeriod"
        Me.cboPayPeriod.Size = New System.Drawing.Size(298, 21)
        Me.cboPayPeriod.TabIndex = 7
        '
        'cmdExport
        '
        Me.cmdExport.Location = New System.Drawing.Point(282, 123)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(90, 27)
        Me.cmdExport.TabIndex = 8
        Me.cmdExport.Text = "&Export"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 123)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.Text = "&Close"
        '
        'frmSelectPensionExport
        '
        Me.ClientSize = New System.Drawing.Size(480, 162)
        Me.Controls.Add(Me.lblProvider)
        Me.Controls.Add(Me.txtProvider)
        Me.Controls.Add(Me.lblDefinition)
        Me.Controls.Add(Me.cboDefinition)
        Me.Controls.Add(Me.lblPayFrequency)
        Me.Controls.Add(Me.cboPayFrequency)
        Me.Controls.Add(Me.lblPayPeriod)
        Me.Controls.Add(Me.cboPayPeriod)
        Me.Controls.Add(Me.cmdExport)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectPensionExport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pension Export"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
