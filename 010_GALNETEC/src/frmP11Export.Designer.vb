<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmP11Export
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
    Public WithEvents lblPeriods As System.Windows.Forms.Label
    Public WithEvents cboStart As System.Windows.Forms.ComboBox
    Public WithEvents cboEnd As System.Windows.Forms.ComboBox
    Public WithEvents txtFolder As System.Windows.Forms.TextBox
    Public WithEvents cmdExport As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblPeriods = New System.Windows.Forms.Label()
        Me.cboStart = New System.Windows.Forms.ComboBox()
        Me.cboEnd = New System.Windows.Forms.ComboBox()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblPeriods
        '
        Me.lblPeriods.Location = New System.Drawing.Point(12, 15)
        Me.lblPeriods.Size = New System.Drawing.Size(90, 20)
        Me.lblPeriods.Text = "Tax periods"
        '
        'cboStart
        '
        Me.cboStart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStart.Location = New System.Drawing.Point(105, 12)
        Me.cboStart.Name = "cboStart"
        Me.cboStart.Size = New System.Drawing.Size(60, 21)
        Me.cboStart.TabIndex = 0
        '
        'cboEnd
        '
        Me.cboEnd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEnd.Location = New System.Drawing.Point(175, 12)
        Me.cboEnd.Name = "cboEnd"
        Me.cboEnd.Size = New System.Drawing.Size(60, 21)
        Me.cboEnd.TabIndex = 1
        '
        'txtFolder
        '
        Me.txtFolder.Location = New System.Drawing.Point(12, 45)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.Size = New System.Drawing.Size(456, 20)
        Me.txtFolder.TabIndex = 2
        '
        'cmdExport
        '
        Me.cmdExport.Location = New System.Drawing.Point(282, 75)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(90, 27)
        Me.cmdExport.TabIndex = 3
        Me.cmdExport.Text = "&Export"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 75)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "&Close"
        '
        'frmP11Export
        '
        Me.ClientSize = New System.Drawing.Size(480, 114)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblPeriods, Me.cboStart, Me.cboEnd, Me.txtFolder, Me.cmdExport, Me.cmdClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmP11Export"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "P11 Export"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
