<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocumentUpload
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.lblHeaderTitle = New System.Windows.Forms.Label()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.pnlHR = New System.Windows.Forms.Panel()
        Me.btnAction = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.pnlStep1 = New System.Windows.Forms.Panel()
        Me.btnRemoveItems = New System.Windows.Forms.Button()
        Me.btnSelectLocation = New System.Windows.Forms.Button()
        Me.pnlContainer = New System.Windows.Forms.Panel()
        Me.dgvFileList = New System.Windows.Forms.DataGridView()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.pnlNoDatagridRows = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbConfirm = New System.Windows.Forms.CheckBox()
        Me.lblCompanyName = New System.Windows.Forms.Label()
        Me.LoadingPanelImport = New GALNETEC.LoadingPanel()
        Me.pnlHeader.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.pnlStep1.SuspendLayout()
        Me.pnlContainer.SuspendLayout()
        CType(Me.dgvFileList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        Me.pnlNoDatagridRows.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlHeader
        '
        Me.pnlHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlHeader.AutoSize = True
        Me.pnlHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.pnlHeader.Controls.Add(Me.lblHeaderTitle)
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.MinimumSize = New System.Drawing.Size(60, 70)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(1002, 70)
        Me.pnlHeader.TabIndex = 86
        '
        'lblHeaderTitle
        '
        Me.lblHeaderTitle.AutoSize = True
        Me.lblHeaderTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderTitle.Font = New System.Drawing.Font("Segoe UI", 19.0!)
        Me.lblHeaderTitle.ForeColor = System.Drawing.Color.White
        Me.lblHeaderTitle.Location = New System.Drawing.Point(12, 19)
        Me.lblHeaderTitle.Name = "lblHeaderTitle"
        Me.lblHeaderTitle.Size = New System.Drawing.Size(339, 36)
        Me.lblHeaderTitle.TabIndex = 25
        Me.lblHeaderTitle.Tag = "headertitle"
        Me.lblHeaderTitle.Text = "Upload Documents to Portal"
        Me.lblHeaderTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlFooter.Controls.Add(Me.lblCompanyName)
        Me.pnlFooter.Controls.Add(Me.cbConfirm)
        Me.pnlFooter.Controls.Add(Me.Label1)
        Me.pnlFooter.Controls.Add(Me.pnlHR)
        Me.pnlFooter.Controls.Add(Me.btnAction)
        Me.pnlFooter.Controls.Add(Me.btnClose)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 612)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1003, 80)
        Me.pnlFooter.TabIndex = 182
        '
        'pnlHR
        '
        Me.pnlHR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlHR.BackColor = System.Drawing.Color.LightGray
        Me.pnlHR.Location = New System.Drawing.Point(-11, 2)
        Me.pnlHR.Name = "pnlHR"
        Me.pnlHR.Size = New System.Drawing.Size(1035, 1)
        Me.pnlHR.TabIndex = 13
        Me.pnlHR.Tag = "horizontalrule"
        '
        'btnAction
        '
        Me.btnAction.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAction.BackColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnAction.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAction.Enabled = False
        Me.btnAction.FlatAppearance.BorderSize = 0
        Me.btnAction.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAction.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnAction.ForeColor = System.Drawing.Color.White
        Me.btnAction.Location = New System.Drawing.Point(669, 20)
        Me.btnAction.Name = "btnAction"
        Me.btnAction.Size = New System.Drawing.Size(158, 42)
        Me.btnAction.TabIndex = 11
        Me.btnAction.Tag = "MainAction"
        Me.btnAction.Text = "Upload Documents"
        Me.btnAction.UseVisualStyleBackColor = False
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
        Me.btnClose.Location = New System.Drawing.Point(833, 20)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(158, 42)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Tag = "CancelAction"
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'pnlStep1
        '
        Me.pnlStep1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlStep1.Controls.Add(Me.btnRemoveItems)
        Me.pnlStep1.Controls.Add(Me.btnSelectLocation)
        Me.pnlStep1.Controls.Add(Me.pnlContainer)
        Me.pnlStep1.Location = New System.Drawing.Point(12, 96)
        Me.pnlStep1.Name = "pnlStep1"
        Me.pnlStep1.Size = New System.Drawing.Size(987, 492)
        Me.pnlStep1.TabIndex = 186
        Me.pnlStep1.Tag = ""
        '
        'btnRemoveItems
        '
        Me.btnRemoveItems.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveItems.BackColor = System.Drawing.Color.White
        Me.btnRemoveItems.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRemoveItems.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnRemoveItems.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRemoveItems.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnRemoveItems.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnRemoveItems.Location = New System.Drawing.Point(159, 446)
        Me.btnRemoveItems.Name = "btnRemoveItems"
        Me.btnRemoveItems.Size = New System.Drawing.Size(142, 42)
        Me.btnRemoveItems.TabIndex = 191
        Me.btnRemoveItems.Tag = "SubAction"
        Me.btnRemoveItems.Text = "Remove"
        Me.btnRemoveItems.UseVisualStyleBackColor = False
        Me.btnRemoveItems.Visible = False
        '
        'btnSelectLocation
        '
        Me.btnSelectLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSelectLocation.BackColor = System.Drawing.Color.White
        Me.btnSelectLocation.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSelectLocation.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnSelectLocation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelectLocation.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnSelectLocation.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnSelectLocation.Location = New System.Drawing.Point(16, 446)
        Me.btnSelectLocation.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSelectLocation.Name = "btnSelectLocation"
        Me.btnSelectLocation.Size = New System.Drawing.Size(140, 42)
        Me.btnSelectLocation.TabIndex = 185
        Me.btnSelectLocation.Tag = "subaction"
        Me.btnSelectLocation.Text = "Add"
        Me.btnSelectLocation.UseVisualStyleBackColor = False
        '
        'pnlContainer
        '
        Me.pnlContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlContainer.AutoScroll = True
        Me.pnlContainer.Controls.Add(Me.dgvFileList)
        Me.pnlContainer.Location = New System.Drawing.Point(9, 3)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(955, 437)
        Me.pnlContainer.TabIndex = 187
        Me.pnlContainer.Tag = ""
        '
        'dgvFileList
        '
        Me.dgvFileList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvFileList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvFileList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvFileList.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvFileList.Location = New System.Drawing.Point(3, 3)
        Me.dgvFileList.Name = "dgvFileList"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvFileList.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvFileList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFileList.Size = New System.Drawing.Size(949, 431)
        Me.dgvFileList.TabIndex = 186
        Me.dgvFileList.Visible = False
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.BackColor = System.Drawing.Color.White
        Me.pnlMain.Controls.Add(Me.Label11)
        Me.pnlMain.Controls.Add(Me.pnlStep1)
        Me.pnlMain.Controls.Add(Me.pnlNoDatagridRows)
        Me.pnlMain.Controls.Add(Me.LoadingPanelImport)
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(1003, 600)
        Me.pnlMain.TabIndex = 190
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(0, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(0, 13)
        Me.Label11.TabIndex = 129
        '
        'pnlNoDatagridRows
        '
        Me.pnlNoDatagridRows.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlNoDatagridRows.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlNoDatagridRows.Controls.Add(Me.Label7)
        Me.pnlNoDatagridRows.Controls.Add(Me.Label8)
        Me.pnlNoDatagridRows.ForeColor = System.Drawing.Color.Gray
        Me.pnlNoDatagridRows.Location = New System.Drawing.Point(28, 96)
        Me.pnlNoDatagridRows.Name = "pnlNoDatagridRows"
        Me.pnlNoDatagridRows.Size = New System.Drawing.Size(959, 437)
        Me.pnlNoDatagridRows.TabIndex = 6236
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(26, 52)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(218, 20)
        Me.Label7.TabIndex = 86
        Me.Label7.Tag = "H5"
        Me.Label7.Text = "To add documents click 'Select'."
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(26, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(326, 21)
        Me.Label8.TabIndex = 85
        Me.Label8.Tag = "H4"
        Me.Label8.Text = "No documents have been selected for upload."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(89, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(184, 21)
        Me.Label1.TabIndex = 14
        Me.Label1.Tag = "none"
        Me.Label1.Text = "Uploading documents to:"
        '
        'cbConfirm
        '
        Me.cbConfirm.AutoSize = True
        Me.cbConfirm.Location = New System.Drawing.Point(283, 45)
        Me.cbConfirm.Name = "cbConfirm"
        Me.cbConfirm.Size = New System.Drawing.Size(327, 17)
        Me.cbConfirm.TabIndex = 15
        Me.cbConfirm.Tag = "none"
        Me.cbConfirm.Text = "I confirm that the company receiving these documents is correct"
        Me.cbConfirm.UseVisualStyleBackColor = True
        '
        'lblCompanyName
        '
        Me.lblCompanyName.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblCompanyName.Location = New System.Drawing.Point(279, 20)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(371, 21)
        Me.lblCompanyName.TabIndex = 16
        Me.lblCompanyName.Tag = "none"
        Me.lblCompanyName.Text = "lblCompanyName"
        '
        'LoadingPanelImport
        '
        Me.LoadingPanelImport.BackColor = System.Drawing.Color.White
        Me.LoadingPanelImport.ErrorFormTitle = Nothing
        Me.LoadingPanelImport.ErrorList = Nothing
        Me.LoadingPanelImport.ErrorMessage = Nothing
        Me.LoadingPanelImport.ErrorPanelVisible = True
        Me.LoadingPanelImport.Location = New System.Drawing.Point(28, 148)
        Me.LoadingPanelImport.Message1 = Nothing
        Me.LoadingPanelImport.Message2 = Nothing
        Me.LoadingPanelImport.Message3 = Nothing
        Me.LoadingPanelImport.MessagePanelVisible = True
        Me.LoadingPanelImport.Name = "LoadingPanelImport"
        Me.LoadingPanelImport.Size = New System.Drawing.Size(962, 348)
        Me.LoadingPanelImport.TabIndex = 190
        '
        'frmDocumentUpload
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1003, 692)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlFooter)
        Me.MinimumSize = New System.Drawing.Size(1019, 731)
        Me.Name = "frmDocumentUpload"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Upload Documents to Portal"
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.pnlStep1.ResumeLayout(False)
        Me.pnlContainer.ResumeLayout(False)
        CType(Me.dgvFileList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.pnlNoDatagridRows.ResumeLayout(False)
        Me.pnlNoDatagridRows.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents pnlHeader As System.Windows.Forms.Panel
    Private WithEvents lblHeaderTitle As System.Windows.Forms.Label
    Private WithEvents pnlFooter As System.Windows.Forms.Panel
    Private WithEvents pnlHR As System.Windows.Forms.Panel
    Private WithEvents btnAction As System.Windows.Forms.Button
    Private WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents pnlStep1 As System.Windows.Forms.Panel
    Friend WithEvents dgvFileList As System.Windows.Forms.DataGridView
    Friend WithEvents pnlContainer As System.Windows.Forms.Panel
    Private WithEvents btnRemoveItems As System.Windows.Forms.Button
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents LoadingPanelImport As GALNETEC.LoadingPanel
    Private WithEvents pnlNoDatagridRows As System.Windows.Forms.Panel
    Private WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents btnSelectLocation As System.Windows.Forms.Button
    Friend WithEvents lblCompanyName As System.Windows.Forms.Label
    Friend WithEvents cbConfirm As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
