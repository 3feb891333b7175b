<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBatchListToProcess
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
        Me.btnClearLocks = New System.Windows.Forms.Button()
        Me.pnlHR = New System.Windows.Forms.Panel()
        Me.btnAction = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnlBatchList = New System.Windows.Forms.Panel()
        Me.lstBatchList = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnDeselectAll = New System.Windows.Forms.Button()
        Me.btnSelectAll = New System.Windows.Forms.Button()
        Me.lblLockedRecords = New System.Windows.Forms.Label()
        Me.pnlNoDatagridRows = New System.Windows.Forms.Panel()
        Me.lblListOfLockedBatches = New System.Windows.Forms.Label()
        Me.lblLockedMessage = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.pnlHeader.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.pnlBatchList.SuspendLayout()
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
        Me.pnlHeader.Location = New System.Drawing.Point(1, 1)
        Me.pnlHeader.MinimumSize = New System.Drawing.Size(60, 70)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(530, 70)
        Me.pnlHeader.TabIndex = 87
        '
        'lblHeaderTitle
        '
        Me.lblHeaderTitle.AutoSize = True
        Me.lblHeaderTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderTitle.Font = New System.Drawing.Font("Segoe UI", 19.0!)
        Me.lblHeaderTitle.ForeColor = System.Drawing.Color.White
        Me.lblHeaderTitle.Location = New System.Drawing.Point(11, 18)
        Me.lblHeaderTitle.Name = "lblHeaderTitle"
        Me.lblHeaderTitle.Size = New System.Drawing.Size(305, 36)
        Me.lblHeaderTitle.TabIndex = 25
        Me.lblHeaderTitle.Tag = "headertitle"
        Me.lblHeaderTitle.Text = "Select Batches to Process"
        Me.lblHeaderTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlFooter.Controls.Add(Me.btnClearLocks)
        Me.pnlFooter.Controls.Add(Me.pnlHR)
        Me.pnlFooter.Controls.Add(Me.btnAction)
        Me.pnlFooter.Controls.Add(Me.btnClose)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 615)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(532, 80)
        Me.pnlFooter.TabIndex = 183
        '
        'btnClearLocks
        '
        Me.btnClearLocks.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClearLocks.BackColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnClearLocks.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClearLocks.FlatAppearance.BorderSize = 0
        Me.btnClearLocks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClearLocks.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnClearLocks.ForeColor = System.Drawing.Color.White
        Me.btnClearLocks.Location = New System.Drawing.Point(32, 20)
        Me.btnClearLocks.Name = "btnClearLocks"
        Me.btnClearLocks.Size = New System.Drawing.Size(122, 42)
        Me.btnClearLocks.TabIndex = 14
        Me.btnClearLocks.Tag = "MainAction"
        Me.btnClearLocks.Text = "Clear Locks"
        Me.btnClearLocks.UseVisualStyleBackColor = False
        Me.btnClearLocks.Visible = False
        '
        'pnlHR
        '
        Me.pnlHR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlHR.BackColor = System.Drawing.Color.LightGray
        Me.pnlHR.Location = New System.Drawing.Point(-11, 2)
        Me.pnlHR.Name = "pnlHR"
        Me.pnlHR.Size = New System.Drawing.Size(564, 1)
        Me.pnlHR.TabIndex = 13
        Me.pnlHR.Tag = "horizontalrule"
        '
        'btnAction
        '
        Me.btnAction.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAction.BackColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnAction.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAction.FlatAppearance.BorderSize = 0
        Me.btnAction.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAction.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnAction.ForeColor = System.Drawing.Color.White
        Me.btnAction.Location = New System.Drawing.Point(275, 20)
        Me.btnAction.Name = "btnAction"
        Me.btnAction.Size = New System.Drawing.Size(122, 42)
        Me.btnAction.TabIndex = 11
        Me.btnAction.Tag = "MainAction"
        Me.btnAction.Text = "Continue"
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
        Me.btnClose.Location = New System.Drawing.Point(403, 20)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(117, 42)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Tag = "CancelAction"
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'pnlBatchList
        '
        Me.pnlBatchList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBatchList.Controls.Add(Me.lstBatchList)
        Me.pnlBatchList.Controls.Add(Me.Label2)
        Me.pnlBatchList.Controls.Add(Me.Label1)
        Me.pnlBatchList.Controls.Add(Me.Label5)
        Me.pnlBatchList.Controls.Add(Me.btnDeselectAll)
        Me.pnlBatchList.Controls.Add(Me.btnSelectAll)
        Me.pnlBatchList.Location = New System.Drawing.Point(7, 85)
        Me.pnlBatchList.Name = "pnlBatchList"
        Me.pnlBatchList.Size = New System.Drawing.Size(513, 478)
        Me.pnlBatchList.TabIndex = 187
        Me.pnlBatchList.Tag = ""
        '
        'lstBatchList
        '
        Me.lstBatchList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstBatchList.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lstBatchList.FormattingEnabled = True
        Me.lstBatchList.ItemHeight = 15
        Me.lstBatchList.Location = New System.Drawing.Point(24, 39)
        Me.lstBatchList.Name = "lstBatchList"
        Me.lstBatchList.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstBatchList.Size = New System.Drawing.Size(469, 379)
        Me.lstBatchList.TabIndex = 196
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(259, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 21)
        Me.Label2.TabIndex = 195
        Me.Label2.Tag = "h5"
        Me.Label2.Text = "Imported By"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(137, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 21)
        Me.Label1.TabIndex = 194
        Me.Label1.Tag = "h5"
        Me.Label1.Text = "Import Date"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(20, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 21)
        Me.Label5.TabIndex = 193
        Me.Label5.Tag = "h5"
        Me.Label5.Text = "Batch Number"
        '
        'btnDeselectAll
        '
        Me.btnDeselectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeselectAll.BackColor = System.Drawing.Color.White
        Me.btnDeselectAll.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDeselectAll.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnDeselectAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeselectAll.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnDeselectAll.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnDeselectAll.Location = New System.Drawing.Point(150, 427)
        Me.btnDeselectAll.Name = "btnDeselectAll"
        Me.btnDeselectAll.Size = New System.Drawing.Size(122, 42)
        Me.btnDeselectAll.TabIndex = 191
        Me.btnDeselectAll.Tag = "SubAction"
        Me.btnDeselectAll.Text = "Deselect All"
        Me.btnDeselectAll.UseVisualStyleBackColor = False
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSelectAll.BackColor = System.Drawing.Color.White
        Me.btnSelectAll.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSelectAll.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnSelectAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelectAll.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnSelectAll.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnSelectAll.Location = New System.Drawing.Point(25, 427)
        Me.btnSelectAll.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(122, 42)
        Me.btnSelectAll.TabIndex = 185
        Me.btnSelectAll.Tag = "subaction"
        Me.btnSelectAll.Text = "Select All"
        Me.btnSelectAll.UseVisualStyleBackColor = False
        '
        'lblLockedRecords
        '
        Me.lblLockedRecords.AutoSize = True
        Me.lblLockedRecords.BackColor = System.Drawing.Color.White
        Me.lblLockedRecords.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblLockedRecords.ForeColor = System.Drawing.Color.Red
        Me.lblLockedRecords.Location = New System.Drawing.Point(27, 571)
        Me.lblLockedRecords.MaximumSize = New System.Drawing.Size(500, 0)
        Me.lblLockedRecords.Name = "lblLockedRecords"
        Me.lblLockedRecords.Size = New System.Drawing.Size(104, 19)
        Me.lblLockedRecords.TabIndex = 188
        Me.lblLockedRecords.Tag = "warning"
        Me.lblLockedRecords.Text = "Locked Records"
        Me.lblLockedRecords.Visible = False
        '
        'pnlNoDatagridRows
        '
        Me.pnlNoDatagridRows.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlNoDatagridRows.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlNoDatagridRows.Controls.Add(Me.lblListOfLockedBatches)
        Me.pnlNoDatagridRows.Controls.Add(Me.lblLockedMessage)
        Me.pnlNoDatagridRows.Controls.Add(Me.Label8)
        Me.pnlNoDatagridRows.ForeColor = System.Drawing.Color.Gray
        Me.pnlNoDatagridRows.Location = New System.Drawing.Point(7, 85)
        Me.pnlNoDatagridRows.Name = "pnlNoDatagridRows"
        Me.pnlNoDatagridRows.Size = New System.Drawing.Size(513, 481)
        Me.pnlNoDatagridRows.TabIndex = 6237
        Me.pnlNoDatagridRows.Visible = False
        '
        'lblListOfLockedBatches
        '
        Me.lblListOfLockedBatches.AutoSize = True
        Me.lblListOfLockedBatches.BackColor = System.Drawing.Color.Transparent
        Me.lblListOfLockedBatches.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListOfLockedBatches.ForeColor = System.Drawing.Color.Black
        Me.lblListOfLockedBatches.Location = New System.Drawing.Point(26, 89)
        Me.lblListOfLockedBatches.MinimumSize = New System.Drawing.Size(450, 0)
        Me.lblListOfLockedBatches.Name = "lblListOfLockedBatches"
        Me.lblListOfLockedBatches.Size = New System.Drawing.Size(450, 21)
        Me.lblListOfLockedBatches.TabIndex = 88
        Me.lblListOfLockedBatches.Tag = "H4"
        Me.lblListOfLockedBatches.Text = "List"
        Me.lblListOfLockedBatches.Visible = False
        '
        'lblLockedMessage
        '
        Me.lblLockedMessage.AutoSize = True
        Me.lblLockedMessage.BackColor = System.Drawing.Color.Transparent
        Me.lblLockedMessage.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLockedMessage.ForeColor = System.Drawing.Color.Black
        Me.lblLockedMessage.Location = New System.Drawing.Point(26, 51)
        Me.lblLockedMessage.MinimumSize = New System.Drawing.Size(450, 0)
        Me.lblLockedMessage.Name = "lblLockedMessage"
        Me.lblLockedMessage.Size = New System.Drawing.Size(450, 21)
        Me.lblLockedMessage.TabIndex = 87
        Me.lblLockedMessage.Tag = "H4"
        Me.lblLockedMessage.Text = "The following batches are locked :"
        Me.lblLockedMessage.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(26, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(232, 21)
        Me.Label8.TabIndex = 85
        Me.Label8.Tag = "H4"
        Me.Label8.Text = "There are no batches to process."
        '
        'frmBatchListToProcess
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(532, 695)
        Me.Controls.Add(Me.pnlNoDatagridRows)
        Me.Controls.Add(Me.lblLockedRecords)
        Me.Controls.Add(Me.pnlBatchList)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlHeader)
        Me.Name = "frmBatchListToProcess"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "List Of Batches to Process"
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlBatchList.ResumeLayout(False)
        Me.pnlBatchList.PerformLayout()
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
    Friend WithEvents pnlBatchList As System.Windows.Forms.Panel
    Private WithEvents btnDeselectAll As System.Windows.Forms.Button
    Private WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lstBatchList As System.Windows.Forms.ListBox
    Friend WithEvents lblLockedRecords As System.Windows.Forms.Label
    Private WithEvents btnClearLocks As System.Windows.Forms.Button
    Private WithEvents pnlNoDatagridRows As System.Windows.Forms.Panel
    Private WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents lblLockedMessage As System.Windows.Forms.Label
    Private WithEvents lblListOfLockedBatches As System.Windows.Forms.Label
End Class
