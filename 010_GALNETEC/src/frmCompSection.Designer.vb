<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCompSection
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
    Public WithEvents lvwCompanies As System.Windows.Forms.ListView
    Public WithEvents lblSection As System.Windows.Forms.Label
    Public WithEvents cboSection As System.Windows.Forms.ComboBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lvwCompanies = New System.Windows.Forms.ListView()
        Me.lblSection = New System.Windows.Forms.Label()
        Me.cboSection = New System.Windows.Forms.ComboBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lvwCompanies
        '
        Me.lvwCompanies.Location = New System.Drawing.Point(12, 12)
        Me.lvwCompanies.Name = "lvwCompanies"
        Me.lvwCompanies.Size = New System.Drawing.Size(536, 300)
        Me.lvwCompanies.TabIndex = 0
        Me.lvwCompanies.View = System.Windows.Forms.View.Details
        Me.lvwCompanies.FullRowSelect = True
        Me.lvwCompanies.HideSelection = False
        '
        'lblSection
        '
        Me.lblSection.Location = New System.Drawing.Point(12, 325)
        Me.lblSection.Name = "lblSection"
        Me.lblSection.Size = New System.Drawing.Size(150, 17)
        Me.lblSection.TabIndex = 1
        Me.lblSection.Text = "Move the companies chosen to"
        '
        'cboSection
        '
        Me.cboSection.Location = New System.Drawing.Point(170, 322)
        Me.cboSection.Name = "cboSection"
        Me.cboSection.Size = New System.Drawing.Size(250, 21)
        Me.cboSection.TabIndex = 2
        Me.cboSection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(362, 361)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(90, 27)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "&Apply"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(458, 361)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "&Close"
        '
        'frmCompSection
        '
        Me.ClientSize = New System.Drawing.Size(560, 400)
        Me.Controls.Add(Me.lvwCompanies)
        Me.Controls.Add(Me.lblSection)
        Me.Controls.Add(Me.cboSection)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCompSection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Company Sections"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
