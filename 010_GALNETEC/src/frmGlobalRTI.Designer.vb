<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlobalRTI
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
    Public WithEvents lblSection As System.Windows.Forms.Label
    Public WithEvents cboSection As System.Windows.Forms.ComboBox
    Public WithEvents lblCompanies As System.Windows.Forms.Label
    Public WithEvents lstCompanies As System.Windows.Forms.ListBox
    Public WithEvents lblPayFrequency As System.Windows.Forms.Label
    Public WithEvents cboPayFrequency As System.Windows.Forms.ComboBox
    Public WithEvents lblPayPeriod As System.Windows.Forms.Label
    Public WithEvents cboPayPeriod As System.Windows.Forms.ComboBox
    Public WithEvents lstResults As System.Windows.Forms.ListBox
    Public WithEvents cmdSubmit As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblSection = New System.Windows.Forms.Label()
        Me.cboSection = New System.Windows.Forms.ComboBox()
        Me.lblCompanies = New System.Windows.Forms.Label()
        Me.lstCompanies = New System.Windows.Forms.ListBox()
        Me.lblPayFrequency = New System.Windows.Forms.Label()
        Me.cboPayFrequency = New System.Windows.Forms.ComboBox()
        Me.lblPayPeriod = New System.Windows.Forms.Label()
        Me.cboPayPeriod = New System.Windows.Forms.ComboBox()
        Me.lstResults = New System.Windows.Forms.ListBox()
        Me.cmdSubmit = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblSection
        '
        Me.lblSection.Location = New System.Drawing.Point(12, 15)
        Me.lblSection.Name = "lblSection"
        Me.lblSection.Size = New System.Drawing.Size(95, 18)
        Me.lblSection.Text = "Section:"
        '
        'cboSection
        '
        Me.cboSection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSection.Location = New System.Drawing.Point(110, 12)
        Me.cboSection.Name = "cboSection"
        Me.cboSection.Size = New System.Drawing.Size(358, 21)
        Me.cboSection.TabIndex = 0
        '
        'lblCompanies
        '
        Me.lblCompanies.Location = New System.Drawing.Point(12, 45)
        Me.lblCompanies.Name = "lblCompanies"
        Me.lblCompanies.Size = New System.Drawing.Size(95, 18)
        Me.lblCompanies.Text = "Companies:"
        '
        'lstCompanies
        '
        Me.lstCompanies.Location = New System.Drawing.Point(110, 42)
        Me.lstCompanies.Name = "lstCompanies"
        Me.lstCompanies.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstCompanies.Size = New System.Drawing.Size(358, 147)
        Me.lstCompanies.TabIndex = 1
        '
        'lblPayFrequency
        '
        Me.lblPayFrequency.Location = New System.Drawing.Point(12, 205)
        Me.lblPayFrequency.Name = "lblPayFrequency"
        Me.lblPayFrequency.Size = New System.Drawing.Size(95, 18)
        Me.lblPayFrequency.Text = "Pay Frequency:"
        '
        'cboPayFrequency
        '
        Me.cboPayFrequency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPayFrequency.Location = New System.Drawing.Point(110, 202)
        Me.cboPayFrequency.Name = "cboPayFrequency"
        Me.cboPayFrequency.Size = New System.Drawing.Size(200, 21)
        Me.cboPayFrequency.TabIndex = 2
        '
        'lblPayPeriod
        '
        Me.lblPayPeriod.Location = New System.Drawing.Point(12, 235)
        Me.lblPayPeriod.Name = "lblPayPeriod"
        Me.lblPayPeriod.Size = New System.Drawing.Size(95, 18)
        Me.lblPayPeriod.Text = "Pay Period:"
        '
        'cboPayPeriod
        '
        Me.cboPayPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPayPeriod.Location = New System.Drawing.Point(110, 232)
        Me.cboPayPeriod.Name = "cboPayPeriod"
        Me.cboPayPeriod.Size = New System.Drawing.Size(80, 21)
        Me.cboPayPeriod.TabIndex = 3
        '
        'lstResults
        '
        Me.lstResults.HorizontalScrollbar = True
        Me.lstResults.Location = New System.Drawing.Point(12, 265)
        Me.lstResults.Name = "lstResults"
        Me.lstResults.Size = New System.Drawing.Size(456, 147)
        Me.lstResults.TabIndex = 4
        '
        'cmdSubmit
        '
        Me.cmdSubmit.Location = New System.Drawing.Point(282, 425)
        Me.cmdSubmit.Name = "cmdSubmit"
        Me.cmdSubmit.Size = New System.Drawing.Size(90, 27)
        Me.cmdSubmit.TabIndex = 5
        Me.cmdSubmit.Text = "&Submit"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 425)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 6
        Me.cmdClose.Text = "&Close"
        '
        'frmGlobalRTI
        '
        Me.ClientSize = New System.Drawing.Size(480, 464)
        Me.Controls.Add(Me.lblSection)
        Me.Controls.Add(Me.cboSection)
        Me.Controls.Add(Me.lblCompanies)
        Me.Controls.Add(Me.lstCompanies)
        Me.Controls.Add(Me.lblPayFrequency)
        Me.Controls.Add(Me.cboPayFrequency)
        Me.Controls.Add(Me.lblPayPeriod)
        Me.Controls.Add(Me.cboPayPeriod)
        Me.Controls.Add(Me.lstResults)
        Me.Controls.Add(Me.cmdSubmit)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGlobalRTI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Global RTI"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
