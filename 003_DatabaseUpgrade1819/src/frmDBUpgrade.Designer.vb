<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDBUpgrade
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblUpgradeMessage = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.prgBar = New System.Windows.Forms.ProgressBar
        Me.SuspendLayout()
        '
        'lblUpgradeMessage
        '
        Me.lblUpgradeMessage.AutoSize = True
        Me.lblUpgradeMessage.Location = New System.Drawing.Point(36, 29)
        Me.lblUpgradeMessage.Name = "lblUpgradeMessage"
        Me.lblUpgradeMessage.Size = New System.Drawing.Size(327, 13)
        Me.lblUpgradeMessage.TabIndex = 38
        Me.lblUpgradeMessage.Text = "Set at runtime ...................................................................................."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(36, 67)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(114, 13)
        Me.Label1.TabIndex = 37
        Me.Label1.Text = "Upgrading Database..."
        '
        'prgBar
        '
        Me.prgBar.Location = New System.Drawing.Point(39, 83)
        Me.prgBar.Name = "prgBar"
        Me.prgBar.Size = New System.Drawing.Size(326, 24)
        Me.prgBar.TabIndex = 36
        '
        'frmDBUpgrade
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(401, 136)
        Me.Controls.Add(Me.lblUpgradeMessage)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.prgBar)
        Me.Name = "frmDBUpgrade"
        Me.Text = "Database Upgrade"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblUpgradeMessage As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents prgBar As System.Windows.Forms.ProgressBar
End Class
