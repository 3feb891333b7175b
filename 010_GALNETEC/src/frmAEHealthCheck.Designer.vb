<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAEHealthCheck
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
    Public WithEvents lvwWorkers As System.Windows.Forms.ListView
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.lvwWorkers = New System.Windows.Forms.ListView()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblCompany
        '
        Me.lblCompany.AutoSize = True
        Me.lblCompany.Location = New System.Drawing.Point(12, 12)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.TabIndex = 0
        '
        'lvwWorkers
        '
        Me.lvwWorkers.FullRowSelect = True
        Me.lvwWorkers.Location = New System.Drawing.Point(12, 36)
        Me.lvwWorkers.Name = "lvwWorkers"
        Me.lvwWorkers.Size = New System.Drawing.Size(836, 260)
        Me.lvwWorkers.TabIndex = 1
        Me.lvwWorkers.View = System.Windows.Forms.View.Details
        Me.lvwWorkers.Columns.Add("Staff No", 70)
        Me.lvwWorkers.Columns.Add("Surname", 100)
        Me.lvwWorkers.Columns.Add("Forenames", 100)
        Me.lvwWorkers.Columns.Add("Contractual enrolment", 130)
        Me.lvwWorkers.Columns.Add("Worker postponement", 130)
        Me.lvwWorkers.Columns.Add("EJ postponement", 110)
        Me.lvwWorkers.Columns.Add("Opted out", 80)
        Me.lvwWorkers.Columns.Add("Pension end", 80)
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(758, 304)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "&Close"
        '
        'frmAEHealthCheck
        '
        Me.ClientSize = New System.Drawing.Size(860, 343)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.lvwWorkers)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAEHealthCheck"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Auto Enrolment Health Check"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
