<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTaxRates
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
    Public WithEvents lblTaxYear As System.Windows.Forms.Label
    Public WithEvents txtTaxYear As System.Windows.Forms.TextBox
    Public WithEvents lstRates As System.Windows.Forms.ListBox
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblTaxYear = New System.Windows.Forms.Label()
        Me.txtTaxYear = New System.Windows.Forms.TextBox()
        Me.lstRates = New System.Windows.Forms.ListBox()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblTaxYear
        '
        Me.lblTaxYear.Location = New System.Drawing.Point(12, 15)
        Me.lblTaxYear.Name = "lblTaxYear"
        Me.lblTaxYear.Size = New System.Drawing.Size(150, 17)
        Me.lblTaxYear.TabIndex = 0
        Me.lblTaxYear.Text = "Tax year"
        '
        'txtTaxYear
        '
        Me.txtTaxYear.Location = New System.Drawing.Point(170, 12)
        Me.txtTaxYear.Name = "txtTaxYear"
        Me.txtTaxYear.Size = New System.Drawing.Size(298, 21)
        Me.txtTaxYear.TabIndex = 1
        Me.txtTaxYear.ReadOnly = True
        '
        'lstRates
        '
        Me.lstRates.Location = New System.Drawing.Point(12, 42)
        Me.lstRates.Name = "lstRates"
        Me.lstRates.Size = New System.Drawing.Size(456, 270)
        Me.lstRates.TabIndex = 2
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 321)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "&Close"
        '
        'frmTaxRates
        '
        Me.ClientSize = New System.Drawing.Size(480, 360)
        Me.Controls.Add(Me.lblTaxYear)
        Me.Controls.Add(Me.txtTaxYear)
        Me.Controls.Add(Me.lstRates)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTaxRates"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tax Rates"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
