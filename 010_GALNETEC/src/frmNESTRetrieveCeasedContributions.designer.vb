<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNESTRetrieveCeasedContributions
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
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.lblHeaderTitle = New System.Windows.Forms.Label()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.pnlHR = New System.Windows.Forms.Panel()
        Me.btnRetrieveCeasedMembers = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnlAuthentication = New System.Windows.Forms.Panel()
        Me.label3 = New System.Windows.Forms.Label()
        Me.label12 = New System.Windows.Forms.Label()
        Me.label4 = New System.Windows.Forms.Label()
        Me.label5 = New System.Windows.Forms.Label()
        Me.txtUsername = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.LoadingPanel = New GALNETEC.LoadingPanel()
        Me.pnlHeader.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.pnlAuthentication.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlHeader
        '
        Me.pnlHeader.AutoSize = True
        Me.pnlHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.pnlHeader.Controls.Add(Me.lblHeaderTitle)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.MinimumSize = New System.Drawing.Size(60, 70)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(624, 70)
        Me.pnlHeader.TabIndex = 71
        '
        'lblHeaderTitle
        '
        Me.lblHeaderTitle.AutoSize = True
        Me.lblHeaderTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderTitle.Font = New System.Drawing.Font("Segoe UI", 19.0!)
        Me.lblHeaderTitle.ForeColor = System.Drawing.Color.White
        Me.lblHeaderTitle.Location = New System.Drawing.Point(21, 16)
        Me.lblHeaderTitle.Name = "lblHeaderTitle"
        Me.lblHeaderTitle.Size = New System.Drawing.Size(489, 36)
        Me.lblHeaderTitle.TabIndex = 25
        Me.lblHeaderTitle.Tag = "headertitle"
        Me.lblHeaderTitle.Text = "Retrieve Members Stopped Contributions"
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlFooter.Controls.Add(Me.pnlHR)
        Me.pnlFooter.Controls.Add(Me.btnRetrieveCeasedMembers)
        Me.pnlFooter.Controls.Add(Me.btnClose)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 356)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(624, 80)
        Me.pnlFooter.TabIndex = 82
        '
        'pnlHR
        '
        Me.pnlHR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlHR.BackColor = System.Drawing.Color.LightGray
        Me.pnlHR.Location = New System.Drawing.Point(-11, 2)
        Me.pnlHR.Name = "pnlHR"
        Me.pnlHR.Size = New System.Drawing.Size(656, 1)
        Me.pnlHR.TabIndex = 13
        Me.pnlHR.Tag = "horizontalrule"
        '
        'btnRetrieveCeasedMembers
        '
        Me.btnRetrieveCeasedMembers.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRetrieveCeasedMembers.BackColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnRetrieveCeasedMembers.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRetrieveCeasedMembers.FlatAppearance.BorderSize = 0
        Me.btnRetrieveCeasedMembers.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRetrieveCeasedMembers.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnRetrieveCeasedMembers.ForeColor = System.Drawing.Color.White
        Me.btnRetrieveCeasedMembers.Location = New System.Drawing.Point(273, 19)
        Me.btnRetrieveCeasedMembers.Name = "btnRetrieveCeasedMembers"
        Me.btnRetrieveCeasedMembers.Size = New System.Drawing.Size(158, 43)
        Me.btnRetrieveCeasedMembers.TabIndex = 11
        Me.btnRetrieveCeasedMembers.Tag = "MainAction"
        Me.btnRetrieveCeasedMembers.Text = "Retrieve Members"
        Me.btnRetrieveCeasedMembers.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.White
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.btnClose.Location = New System.Drawing.Point(441, 19)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(158, 43)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Tag = "CancelAction"
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'pnlAuthentication
        '
        Me.pnlAuthentication.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlAuthentication.Controls.Add(Me.label3)
        Me.pnlAuthentication.Controls.Add(Me.label12)
        Me.pnlAuthentication.Controls.Add(Me.label4)
        Me.pnlAuthentication.Controls.Add(Me.label5)
        Me.pnlAuthentication.Controls.Add(Me.txtUsername)
        Me.pnlAuthentication.Controls.Add(Me.txtPassword)
        Me.pnlAuthentication.Location = New System.Drawing.Point(12, 76)
        Me.pnlAuthentication.Name = "pnlAuthentication"
        Me.pnlAuthentication.Size = New System.Drawing.Size(600, 274)
        Me.pnlAuthentication.TabIndex = 164
        '
        'label3
        '
        Me.label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label3.AutoSize = True
        Me.label3.BackColor = System.Drawing.Color.Transparent
        Me.label3.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.label3.Location = New System.Drawing.Point(60, 28)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(106, 20)
        Me.label3.TabIndex = 161
        Me.label3.Tag = "h4"
        Me.label3.Text = "Authentication"
        '
        'label12
        '
        Me.label12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label12.AutoSize = True
        Me.label12.BackColor = System.Drawing.Color.Transparent
        Me.label12.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.label12.Location = New System.Drawing.Point(135, 104)
        Me.label12.Name = "label12"
        Me.label12.Size = New System.Drawing.Size(75, 20)
        Me.label12.TabIndex = 159
        Me.label12.Tag = "controltitle"
        Me.label12.Text = "Username"
        '
        'label4
        '
        Me.label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label4.BackColor = System.Drawing.Color.Transparent
        Me.label4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.label4.Location = New System.Drawing.Point(60, 56)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(541, 28)
        Me.label4.TabIndex = 156
        Me.label4.Text = "Please specify the NEST account details for the company that you are submitting."
        '
        'label5
        '
        Me.label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label5.AutoSize = True
        Me.label5.BackColor = System.Drawing.Color.Transparent
        Me.label5.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.label5.Location = New System.Drawing.Point(139, 137)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(70, 20)
        Me.label5.TabIndex = 160
        Me.label5.Tag = "controltitle"
        Me.label5.Text = "Password"
        '
        'txtUsername
        '
        Me.txtUsername.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.txtUsername.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtUsername.Location = New System.Drawing.Point(227, 101)
        Me.txtUsername.MaxLength = 50
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(208, 27)
        Me.txtUsername.TabIndex = 157
        Me.txtUsername.Tag = "!"
        '
        'txtPassword
        '
        Me.txtPassword.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.txtPassword.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtPassword.Location = New System.Drawing.Point(227, 134)
        Me.txtPassword.MaxLength = 20
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(208, 27)
        Me.txtPassword.TabIndex = 158
        Me.txtPassword.Tag = "!"
        '
        'LoadingPanel
        '
        Me.LoadingPanel.BackColor = System.Drawing.Color.White
        Me.LoadingPanel.ErrorFormTitle = Nothing
        Me.LoadingPanel.ErrorList = Nothing
        Me.LoadingPanel.ErrorMessage = Nothing
        Me.LoadingPanel.ErrorPanelVisible = False
        Me.LoadingPanel.Location = New System.Drawing.Point(0, 72)
        Me.LoadingPanel.Message1 = Nothing
        Me.LoadingPanel.Message2 = Nothing
        Me.LoadingPanel.Message3 = Nothing
        Me.LoadingPanel.MessagePanelVisible = False
        Me.LoadingPanel.Name = "LoadingPanel"
        Me.LoadingPanel.Size = New System.Drawing.Size(624, 231)
        Me.LoadingPanel.TabIndex = 162
        '
        'frmNESTRetrieveCeasedContributions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(624, 436)
        Me.Controls.Add(Me.pnlAuthentication)
        Me.Controls.Add(Me.LoadingPanel)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlHeader)
        Me.MaximumSize = New System.Drawing.Size(640, 475)
        Me.MinimumSize = New System.Drawing.Size(640, 475)
        Me.Name = "frmNESTRetrieveCeasedContributions"
        Me.Text = "Retrieve Members Stopped Contributions"
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlAuthentication.ResumeLayout(False)
        Me.pnlAuthentication.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents pnlHeader As System.Windows.Forms.Panel
    Private WithEvents lblHeaderTitle As System.Windows.Forms.Label
    Private WithEvents pnlFooter As System.Windows.Forms.Panel
    Private WithEvents btnRetrieveCeasedMembers As System.Windows.Forms.Button
    Private WithEvents btnClose As System.Windows.Forms.Button
    Private WithEvents pnlHR As System.Windows.Forms.Panel
    Friend WithEvents pnlAuthentication As System.Windows.Forms.Panel
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents label12 As System.Windows.Forms.Label
    Private WithEvents label4 As System.Windows.Forms.Label
    Private WithEvents label5 As System.Windows.Forms.Label
    Private WithEvents txtUsername As System.Windows.Forms.TextBox
    Private WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents LoadingPanel As LoadingPanel
End Class
