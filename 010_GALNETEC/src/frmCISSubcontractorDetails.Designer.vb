<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCISSubcontractorDetails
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
    Public WithEvents lvwSubcontractors As System.Windows.Forms.ListView
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lvwSubcontractors = New System.Windows.Forms.ListView()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lvwSubcontractors
        '
        Me.lvwSubcontractors.FullRowSelect = True
        Me.lvwSubcontractors.Location = New System.Drawing.Point(12, 12)
        Me.lvwSubcontractors.Name = "lvwSubcontractors"
        Me.lvwSubcontractors.Size = New System.Drawing.Size(656, 260)
        Me.lvwSubcontractors.TabIndex = 0
        Me.lvwSubcontractors.View = System.Windows.Forms.View.Details
        Me.lvwSubcontractors.Columns.Add("Staff No", 70)
        Me.lvwSubcontractors.Columns.Add("Surname", 110)
        Me.lvwSubcontractors.Columns.Add("Forenames", 110)
        Me.lvwSubcontractors.Columns.Add("Trading name", 130)
        Me.lvwSubcontractors.Columns.Add("Gross pay", 75)
        Me.lvwSubcontractors.Columns.Add("Materials", 75)
        Me.lvwSubcontractors.Columns.Add("Tax deducted", 80)
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(578, 280)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "&Close"
        '
        'frmCISSubcontractorDetails
        '
        Me.ClientSize = New System.Drawing.Size(680, 319)
        Me.Controls.Add(Me.lvwSubcontractors)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCISSubcontractorDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Subcontractor Details"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
