<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRetrievePensionSyncUpdates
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
    Public WithEvents lstResults As System.Windows.Forms.ListBox
    Public WithEvents cmdRetrieve As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblProvider = New System.Windows.Forms.Label()
        Me.txtProvider = New System.Windows.Forms.TextBox()
        Me.lstResults = New System.Windows.Forms.ListBox()
        Me.cmdRetrieve = New System.Windows.Forms.Button()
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
        'lstResults
        '
        Me.lstResults.Location = New System.Drawing.Point(12, 39)
        Me.lstResults.Name = "lstResults"
        Me.lstResults.Size = New System.Drawing.Size(456, 120)
        Me.lstResults.TabIndex = 2
        '
        'cmdRetrieve
        '
        Me.cmdRetrieve.Location = New System.Drawing.Point(282, 168)
        Me.cmdRetrieve.Name = "cmdRetrieve"
        Me.cmdRetrieve.Size = New System.Drawing.Size(90, 27)
        Me.cmdRetrieve.TabIndex = 3
        Me.cmdRetrieve.Text = "&Retrieve"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 168)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "&Close"
        '
        'frmRetrievePensionSyncUpdates
        '
        Me.ClientSize = New System.Drawing.Size(480, 207)
        Me.Controls.Add(Me.lblProvider)
        Me.Controls.Add(Me.txtProvider)
        Me.Controls.Add(Me.lstResults)
        Me.Controls.Add(Me.cmdRetrieve)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRetrievePensionSyncUpdates"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "PensionSync Worker Changes"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
