<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNESTPayPeriodSubmission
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
        Me.pnlHR = New System.Windows.Forms.Panel()
        Me.lblHeaderTitle = New System.Windows.Forms.Label()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.btnSubmit = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.label5 = New System.Windows.Forms.Label()
        Me.label12 = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtUsername = New System.Windows.Forms.TextBox()
        Me.label4 = New System.Windows.Forms.Label()
        Me.pnlAuthentication = New System.Windows.Forms.Panel()
        Me.btnUseCredentials = New System.Windows.Forms.Button()
        Me.label3 = New System.Windows.Forms.Label()
        Me.pnlCriteria = New System.Windows.Forms.Panel()
        Me.lblPayFrequency = New System.Windows.Forms.Label()
        Me.cboPayPeriod = New System.Windows.Forms.ComboBox()
        Me.lblIntro = New System.Windows.Forms.Label()
        Me.lblPayPeriod = New System.Windows.Forms.Label()
        Me.cboPayFrequency = New System.Windows.Forms.ComboBox()
        Me.lblPaymentSource = New System.Windows.Forms.Label()
        Me.cboPaymentSource = New System.Windows.Forms.ComboBox()
        Me.LoadingPanel = New GALNETEC.LoadingPanel()
        Me.pnlFooter.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.pnlAuthentication.SuspendLayout()
        Me.pnlCriteria.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlHR
        '
        Me.pnlHR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlHR.BackColor = System.Drawing.Color.LightGray
        Me.pnlHR.Location = New System.Drawing.Point(-47, 358)
        Me.pnlHR.Name = "pnlHR"
        Me.pnlHR.Size = New System.Drawing.Size(719, 1)
        Me.pnlHR.TabIndex = 124
        Me.pnlHR.Tag = "pnlHR"
        '
        'lblHeaderTitle
        '
        Me.lblHeaderTitle.AutoSize = True
        Me.lblHeaderTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderTitle.Font = New System.Drawing.Font("Segoe UI", 19.0!)
        Me.lblHeaderTitle.ForeColor = System.Drawing.Color.White
        Me.lblHeaderTitle.Location = New System.Drawing.Point(12, 21)
        Me.lblHeaderTitle.Name = "lblHeaderTitle"
        Me.lblHeaderTitle.Size = New System.Drawing.Size(185, 36)
        Me.lblHeaderTitle.TabIndex = 27
        Me.lblHeaderTitle.Tag = "Title"
        Me.lblHeaderTitle.Text = "Set at Runtime"
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlFooter.Controls.Add(Me.btnSubmit)
        Me.pnlFooter.Controls.Add(Me.btnClose)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 356)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(624, 80)
        Me.pnlFooter.TabIndex = 123
        '
        'btnSubmit
        '
        Me.btnSubmit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSubmit.BackColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnSubmit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSubmit.FlatAppearance.BorderSize = 0
        Me.btnSubmit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSubmit.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnSubmit.ForeColor = System.Drawing.Color.White
        Me.btnSubmit.Location = New System.Drawing.Point(282, 18)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(158, 42)
        Me.btnSubmit.TabIndex = 123
        Me.btnSubmit.Tag = "MainAction"
        Me.btnSubmit.Text = "Submit"
        Me.btnSubmit.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.White
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.btnClose.Location = New System.Drawing.Point(446, 18)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(158, 42)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Tag = "CancelAction"
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.pnlHeader.Controls.Add(Me.lblHeaderTitle)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(624, 80)
        Me.pnlHeader.TabIndex = 122
        '
        'label5
        '
        Me.label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label5.AutoSize = True
        Me.label5.BackColor = System.Drawing.Color.Transparent
        Me.label5.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.label5.Location = New System.Drawing.Point(127, 114)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(70, 20)
        Me.label5.TabIndex = 160
        Me.label5.Tag = "controltitle"
        Me.label5.Text = "Password"
        '
        'label12
        '
        Me.label12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label12.AutoSize = True
        Me.label12.BackColor = System.Drawing.Color.Transparent
        Me.label12.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.label12.Location = New System.Drawing.Point(123, 81)
        Me.label12.Name = "label12"
        Me.label12.Size = New System.Drawing.Size(75, 20)
        Me.label12.TabIndex = 159
        Me.label12.Tag = "controltitle"
        Me.label12.Text = "Username"
        '
        'txtPassword
        '
        Me.txtPassword.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.txtPassword.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtPassword.Location = New System.Drawing.Point(215, 114)
        Me.txtPassword.MaxLength = 20
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(208, 27)
        Me.txtPassword.TabIndex = 158
        Me.txtPassword.Tag = "!"
        '
        'txtUsername
        '
        Me.txtUsername.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.txtUsername.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtUsername.Location = New System.Drawing.Point(215, 81)
        Me.txtUsername.MaxLength = 50
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(208, 27)
        Me.txtUsername.TabIndex = 157
        Me.txtUsername.Tag = "!"
        '
        'label4
        '
        Me.label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label4.BackColor = System.Drawing.Color.Transparent
        Me.label4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.label4.Location = New System.Drawing.Point(11, 38)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(541, 26)
        Me.label4.TabIndex = 156
        Me.label4.Text = "Please specify the NEST account details for the company that you are submitting."
        '
        'pnlAuthentication
        '
        Me.pnlAuthentication.Controls.Add(Me.btnUseCredentials)
        Me.pnlAuthentication.Controls.Add(Me.label3)
        Me.pnlAuthentication.Controls.Add(Me.label12)
        Me.pnlAuthentication.Controls.Add(Me.label4)
        Me.pnlAuthentication.Controls.Add(Me.label5)
        Me.pnlAuthentication.Controls.Add(Me.txtUsername)
        Me.pnlAuthentication.Controls.Add(Me.txtPassword)
        Me.pnlAuthentication.Location = New System.Drawing.Point(20, 86)
        Me.pnlAuthentication.Name = "pnlAuthentication"
        Me.pnlAuthentication.Size = New System.Drawing.Size(596, 254)
        Me.pnlAuthentication.TabIndex = 162
        '
        'btnUseCredentials
        '
        Me.btnUseCredentials.BackColor = System.Drawing.Color.White
        Me.btnUseCredentials.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUseCredentials.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnUseCredentials.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUseCredentials.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnUseCredentials.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnUseCredentials.Location = New System.Drawing.Point(198, 167)
        Me.btnUseCredentials.Name = "btnUseCredentials"
        Me.btnUseCredentials.Size = New System.Drawing.Size(158, 42)
        Me.btnUseCredentials.TabIndex = 162
        Me.btnUseCredentials.Tag = "SubAction"
        Me.btnUseCredentials.Text = "Proceed"
        Me.btnUseCredentials.UseVisualStyleBackColor = False
        '
        'label3
        '
        Me.label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label3.AutoSize = True
        Me.label3.BackColor = System.Drawing.Color.Transparent
        Me.label3.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.label3.Location = New System.Drawing.Point(11, 6)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(106, 20)
        Me.label3.TabIndex = 161
        Me.label3.Tag = "h4"
        Me.label3.Text = "Authentication"
        '
        'pnlCriteria
        '
        Me.pnlCriteria.Controls.Add(Me.lblPayFrequency)
        Me.pnlCriteria.Controls.Add(Me.cboPayPeriod)
        Me.pnlCriteria.Controls.Add(Me.lblIntro)
        Me.pnlCriteria.Controls.Add(Me.lblPayPeriod)
        Me.pnlCriteria.Controls.Add(Me.cboPayFrequency)
        Me.pnlCriteria.Controls.Add(Me.lblPaymentSource)
        Me.pnlCriteria.Controls.Add(Me.cboPaymentSource)
        Me.pnlCriteria.Location = New System.Drawing.Point(18, 86)
        Me.pnlCriteria.Name = "pnlCriteria"
        Me.pnlCriteria.Size = New System.Drawing.Size(599, 254)
        Me.pnlCriteria.TabIndex = 163
        '
        'lblPayFrequency
        '
        Me.lblPayFrequency.AutoSize = True
        Me.lblPayFrequency.BackColor = System.Drawing.Color.Transparent
        Me.lblPayFrequency.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.lblPayFrequency.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblPayFrequency.Location = New System.Drawing.Point(165, 87)
        Me.lblPayFrequency.Name = "lblPayFrequency"
        Me.lblPayFrequency.Size = New System.Drawing.Size(102, 20)
        Me.lblPayFrequency.TabIndex = 126
        Me.lblPayFrequency.Tag = "controltitle"
        Me.lblPayFrequency.Text = "Pay Frequency"
        '
        'cboPayPeriod
        '
        Me.cboPayPeriod.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.cboPayPeriod.FormattingEnabled = True
        Me.cboPayPeriod.Location = New System.Drawing.Point(285, 121)
        Me.cboPayPeriod.Name = "cboPayPeriod"
        Me.cboPayPeriod.Size = New System.Drawing.Size(50, 28)
        Me.cboPayPeriod.TabIndex = 129
        '
        'lblIntro
        '
        Me.lblIntro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblIntro.BackColor = System.Drawing.Color.Transparent
        Me.lblIntro.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.lblIntro.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblIntro.Location = New System.Drawing.Point(9, 15)
        Me.lblIntro.Name = "lblIntro"
        Me.lblIntro.Size = New System.Drawing.Size(587, 49)
        Me.lblIntro.TabIndex = 127
        Me.lblIntro.Tag = "h5"
        Me.lblIntro.Text = "Set at runtime."
        '
        'lblPayPeriod
        '
        Me.lblPayPeriod.AutoSize = True
        Me.lblPayPeriod.BackColor = System.Drawing.Color.Transparent
        Me.lblPayPeriod.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.lblPayPeriod.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblPayPeriod.Location = New System.Drawing.Point(189, 124)
        Me.lblPayPeriod.Name = "lblPayPeriod"
        Me.lblPayPeriod.Size = New System.Drawing.Size(76, 20)
        Me.lblPayPeriod.TabIndex = 125
        Me.lblPayPeriod.Tag = "controltitle"
        Me.lblPayPeriod.Text = "Tax Period"
        '
        'cboPayFrequency
        '
        Me.cboPayFrequency.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.cboPayFrequency.FormattingEnabled = True
        Me.cboPayFrequency.Location = New System.Drawing.Point(285, 84)
        Me.cboPayFrequency.Name = "cboPayFrequency"
        Me.cboPayFrequency.Size = New System.Drawing.Size(121, 28)
        Me.cboPayFrequency.TabIndex = 128
        '
        'lblPaymentSource
        '
        Me.lblPaymentSource.AutoSize = True
        Me.lblPaymentSource.BackColor = System.Drawing.Color.Transparent
        Me.lblPaymentSource.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.lblPaymentSource.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblPaymentSource.Location = New System.Drawing.Point(153, 164)
        Me.lblPaymentSource.Name = "lblPaymentSource"
        Me.lblPaymentSource.Size = New System.Drawing.Size(114, 20)
        Me.lblPaymentSource.TabIndex = 131
        Me.lblPaymentSource.Tag = "controltitle"
        Me.lblPaymentSource.Text = "Payment Source"
        '
        'cboPaymentSource
        '
        Me.cboPaymentSource.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.cboPaymentSource.FormattingEnabled = True
        Me.cboPaymentSource.Location = New System.Drawing.Point(285, 161)
        Me.cboPaymentSource.Name = "cboPaymentSource"
        Me.cboPaymentSource.Size = New System.Drawing.Size(121, 28)
        Me.cboPaymentSource.TabIndex = 132
        '
        'LoadingPanel
        '
        Me.LoadingPanel.BackColor = System.Drawing.Color.White
        Me.LoadingPanel.ErrorFormTitle = Nothing
        Me.LoadingPanel.ErrorList = Nothing
        Me.LoadingPanel.ErrorMessage = Nothing
        Me.LoadingPanel.ErrorPanelVisible = False
        Me.LoadingPanel.Location = New System.Drawing.Point(0, 82)
        Me.LoadingPanel.Message1 = Nothing
        Me.LoadingPanel.Message2 = Nothing
        Me.LoadingPanel.Message3 = Nothing
        Me.LoadingPanel.MessagePanelVisible = False
        Me.LoadingPanel.Name = "LoadingPanel"
        Me.LoadingPanel.Size = New System.Drawing.Size(623, 231)
        Me.LoadingPanel.TabIndex = 164
        '
        'frmNESTPayPeriodSubmission
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(624, 436)
        Me.Controls.Add(Me.LoadingPanel)
        Me.Controls.Add(Me.pnlCriteria)
        Me.Controls.Add(Me.pnlAuthentication)
        Me.Controls.Add(Me.pnlHR)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlHeader)
        Me.MaximumSize = New System.Drawing.Size(640, 475)
        Me.MinimumSize = New System.Drawing.Size(640, 475)
        Me.Name = "frmNESTPayPeriodSubmission"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "NEST Enrol Workers"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.pnlAuthentication.ResumeLayout(False)
        Me.pnlAuthentication.PerformLayout()
        Me.pnlCriteria.ResumeLayout(False)
        Me.pnlCriteria.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents pnlHR As System.Windows.Forms.Panel
    Private WithEvents lblHeaderTitle As System.Windows.Forms.Label
    Private WithEvents pnlFooter As System.Windows.Forms.Panel
    Private WithEvents btnSubmit As System.Windows.Forms.Button
    Private WithEvents btnClose As System.Windows.Forms.Button
    Private WithEvents pnlHeader As System.Windows.Forms.Panel
    Private WithEvents label5 As System.Windows.Forms.Label
    Private WithEvents label12 As System.Windows.Forms.Label
    Private WithEvents txtPassword As System.Windows.Forms.TextBox
    Private WithEvents txtUsername As System.Windows.Forms.TextBox
    Private WithEvents label4 As System.Windows.Forms.Label
    Friend WithEvents pnlAuthentication As System.Windows.Forms.Panel
    Private WithEvents label3 As System.Windows.Forms.Label
    Friend WithEvents pnlCriteria As System.Windows.Forms.Panel
    Private WithEvents lblPayFrequency As System.Windows.Forms.Label
    Private WithEvents lblPayPeriod As System.Windows.Forms.Label
    Private WithEvents cboPaymentSource As System.Windows.Forms.ComboBox
    Private WithEvents lblIntro As System.Windows.Forms.Label
    Private WithEvents lblPaymentSource As System.Windows.Forms.Label
    Private WithEvents cboPayFrequency As System.Windows.Forms.ComboBox
    Private WithEvents cboPayPeriod As System.Windows.Forms.ComboBox
    Private WithEvents btnUseCredentials As System.Windows.Forms.Button
    Friend WithEvents LoadingPanel As LoadingPanel
End Class
