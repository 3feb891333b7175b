Partial Class frmSystemOptions
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSystemOptions))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.txtDatabase = New System.Windows.Forms.TextBox()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.chkWindDefPrinter = New System.Windows.Forms.CheckBox()
        Me.chkUseBureauEmailMessage = New System.Windows.Forms.CheckBox()
        Me.chkPasswordGlobalIRRem = New System.Windows.Forms.CheckBox()
        Me.chkPasswordEmployeePayslips = New System.Windows.Forms.CheckBox()
        Me.chkThreePartP45 = New System.Windows.Forms.CheckBox()
        Me.txtReportTimeDelay = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.chkDisablePayForAllUsers = New System.Windows.Forms.CheckBox()
        Me.chkHourlyNetCalc = New System.Windows.Forms.CheckBox()
        Me.chkDoNotAdjust = New System.Windows.Forms.CheckBox()
        Me.chkAutoAdjustForStatutoryFunding = New System.Windows.Forms.CheckBox()
        Me.chkAutoAllocateFunding = New System.Windows.Forms.CheckBox()
        Me.chkLeaveClosed = New System.Windows.Forms.CheckBox()
        Me.chkCompRef = New System.Windows.Forms.CheckBox()
        Me.chkNoParallelRun = New System.Windows.Forms.CheckBox()
        Me.fraNumOfCompanies = New System.Windows.Forms.GroupBox()
        Me.chkCompress = New System.Windows.Forms.CheckBox()
        Me.chkNoFBIDelay = New System.Windows.Forms.CheckBox()
        Me.cdlDatabaseFileOpen = New System.Windows.Forms.OpenFileDialog()
        Me.lblFormLabel = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.picProgress = New System.Windows.Forms.PictureBox()
        Me.fraPasswordPolicy = New System.Windows.Forms.GroupBox()
        Me.chkChangePaswordEvery30Days = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtMinimumPasswordLength = New System.Windows.Forms.TextBox()
        Me.lblMinimumPasswordLength = New System.Windows.Forms.Label()
        Me.chkEnforcePasswordPolicy = New System.Windows.Forms.CheckBox()
        Me.grpReportsFileNameAndPath = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdBrowsePDFReports = New System.Windows.Forms.Button()
        Me.txtPDFReports = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmdBrowseP32 = New System.Windows.Forms.Button()
        Me.cmdBrowseEP45 = New System.Windows.Forms.Button()
        Me.cmdBrowseEP60 = New System.Windows.Forms.Button()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.txtP32pdf = New System.Windows.Forms.TextBox()
        Me.txtEP45pdf = New System.Windows.Forms.TextBox()
        Me.txtP32EmailSubject = New System.Windows.Forms.TextBox()
        Me.txtP45EmailSubject = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtP60EmailSubject = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtEP60pdf = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPayslipEmailSubject = New System.Windows.Forms.TextBox()
        Me.txtPayslipPDFPayslipsFolder = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.txtOtherReportsPDFFilenameFormat = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.txtEP32PDFFilenameFormat = New System.Windows.Forms.TextBox()
        Me.txtEP45PDFFilenameFormat = New System.Windows.Forms.TextBox()
        Me.txtEP60PDFFilenameFormat = New System.Windows.Forms.TextBox()
        Me.txtEPayslipPDFFilenameFormat = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.btnBrowseAutomatedReportsPDFFilePath = New System.Windows.Forms.Button()
        Me.txtAutomatedReportsPDFFilePath = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblFolderInfo = New System.Windows.Forms.Label()
        Me.cboAutomatedReportsExportFolderStructure = New System.Windows.Forms.ComboBox()
        Me.lnkPDFFileFormat = New System.Windows.Forms.LinkLabel()
        Me.tabSystemOptions = New System.Windows.Forms.TabControl()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.grpGeneral = New System.Windows.Forms.GroupBox()
        Me.tabPDFFileNameAndPath = New System.Windows.Forms.TabPage()
        Me.grpPDFFileNameAndPath = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Frame1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.fraNumOfCompanies.SuspendLayout()
        CType(Me.picProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraPasswordPolicy.SuspendLayout()
        Me.grpReportsFileNameAndPath.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabSystemOptions.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.grpGeneral.SuspendLayout()
        Me.tabPDFFileNameAndPath.SuspendLayout()
        Me.grpPDFFileNameAndPath.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(964, 446)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(81, 33)
        Me.cmdClose.TabIndex = 70
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.Enabled = False
        Me.cmdSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(1051, 446)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(81, 33)
        Me.cmdSave.TabIndex = 71
        Me.cmdSave.Text = "&Save"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdSearch
        '
        Me.cmdSearch.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSearch.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSearch.Location = New System.Drawing.Point(1058, 250)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSearch.Size = New System.Drawing.Size(30, 20)
        Me.cmdSearch.TabIndex = 61
        Me.cmdSearch.Text = "..."
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'txtDatabase
        '
        Me.txtDatabase.AcceptsReturn = True
        Me.txtDatabase.BackColor = System.Drawing.SystemColors.Window
        Me.txtDatabase.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDatabase.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDatabase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDatabase.Location = New System.Drawing.Point(659, 250)
        Me.txtDatabase.MaxLength = 0
        Me.txtDatabase.Name = "txtDatabase"
        Me.txtDatabase.ReadOnly = True
        Me.txtDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDatabase.Size = New System.Drawing.Size(391, 20)
        Me.txtDatabase.TabIndex = 60
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.chkWindDefPrinter)
        Me.Frame1.Controls.Add(Me.chkUseBureauEmailMessage)
        Me.Frame1.Controls.Add(Me.chkPasswordGlobalIRRem)
        Me.Frame1.Controls.Add(Me.chkPasswordEmployeePayslips)
        Me.Frame1.Controls.Add(Me.chkThreePartP45)
        Me.Frame1.Controls.Add(Me.txtReportTimeDelay)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(415, 17)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(309, 270)
        Me.Frame1.TabIndex = 2
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Reports"
        '
        'chkWindDefPrinter
        '
        Me.chkWindDefPrinter.BackColor = System.Drawing.SystemColors.Control
        Me.chkWindDefPrinter.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkWindDefPrinter.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWindDefPrinter.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWindDefPrinter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkWindDefPrinter.Location = New System.Drawing.Point(6, 150)
        Me.chkWindDefPrinter.Name = "chkWindDefPrinter"
        Me.chkWindDefPrinter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWindDefPrinter.Size = New System.Drawing.Size(214, 17)
        Me.chkWindDefPrinter.TabIndex = 20
        Me.chkWindDefPrinter.Text = "Always use Windows default printer"
        Me.chkWindDefPrinter.UseVisualStyleBackColor = False
        '
        'chkUseBureauEmailMessage
        '
        Me.chkUseBureauEmailMessage.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseBureauEmailMessage.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUseBureauEmailMessage.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseBureauEmailMessage.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseBureauEmailMessage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseBureauEmailMessage.Location = New System.Drawing.Point(7, 120)
        Me.chkUseBureauEmailMessage.Name = "chkUseBureauEmailMessage"
        Me.chkUseBureauEmailMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUseBureauEmailMessage.Size = New System.Drawing.Size(213, 24)
        Me.chkUseBureauEmailMessage.TabIndex = 19
        Me.chkUseBureauEmailMessage.Text = "Use Bureau Email Message"
        Me.chkUseBureauEmailMessage.UseVisualStyleBackColor = False
        '
        'chkPasswordGlobalIRRem
        '
        Me.chkPasswordGlobalIRRem.BackColor = System.Drawing.SystemColors.Control
        Me.chkPasswordGlobalIRRem.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPasswordGlobalIRRem.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPasswordGlobalIRRem.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPasswordGlobalIRRem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPasswordGlobalIRRem.Location = New System.Drawing.Point(7, 96)
        Me.chkPasswordGlobalIRRem.Name = "chkPasswordGlobalIRRem"
        Me.chkPasswordGlobalIRRem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPasswordGlobalIRRem.Size = New System.Drawing.Size(213, 24)
        Me.chkPasswordGlobalIRRem.TabIndex = 18
        Me.chkPasswordGlobalIRRem.Text = "Password P32 Report"
        Me.chkPasswordGlobalIRRem.UseVisualStyleBackColor = False
        '
        'chkPasswordEmployeePayslips
        '
        Me.chkPasswordEmployeePayslips.BackColor = System.Drawing.SystemColors.Control
        Me.chkPasswordEmployeePayslips.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPasswordEmployeePayslips.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPasswordEmployeePayslips.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPasswordEmployeePayslips.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPasswordEmployeePayslips.Location = New System.Drawing.Point(7, 73)
        Me.chkPasswordEmployeePayslips.Name = "chkPasswordEmployeePayslips"
        Me.chkPasswordEmployeePayslips.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPasswordEmployeePayslips.Size = New System.Drawing.Size(213, 24)
        Me.chkPasswordEmployeePayslips.TabIndex = 17
        Me.chkPasswordEmployeePayslips.Text = "Password Global Employee Payslips"
        Me.chkPasswordEmployeePayslips.UseVisualStyleBackColor = False
        '
        'chkThreePartP45
        '
        Me.chkThreePartP45.BackColor = System.Drawing.SystemColors.Control
        Me.chkThreePartP45.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkThreePartP45.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkThreePartP45.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkThreePartP45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkThreePartP45.Location = New System.Drawing.Point(6, 21)
        Me.chkThreePartP45.Name = "chkThreePartP45"
        Me.chkThreePartP45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkThreePartP45.Size = New System.Drawing.Size(214, 15)
        Me.chkThreePartP45.TabIndex = 15
        Me.chkThreePartP45.Text = "3-Part P45"
        Me.chkThreePartP45.UseVisualStyleBackColor = False
        '
        'txtReportTimeDelay
        '
        Me.txtReportTimeDelay.AcceptsReturn = True
        Me.txtReportTimeDelay.BackColor = System.Drawing.SystemColors.Window
        Me.txtReportTimeDelay.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReportTimeDelay.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportTimeDelay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReportTimeDelay.Location = New System.Drawing.Point(129, 43)
        Me.txtReportTimeDelay.MaxLength = 2
        Me.txtReportTimeDelay.Name = "txtReportTimeDelay"
        Me.txtReportTimeDelay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReportTimeDelay.Size = New System.Drawing.Size(39, 20)
        Me.txtReportTimeDelay.TabIndex = 16
        Me.txtReportTimeDelay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(176, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(49, 16)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Seconds"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(121, 16)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Report Print Time Delay"
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.chkDisablePayForAllUsers)
        Me.Frame2.Controls.Add(Me.chkHourlyNetCalc)
        Me.Frame2.Controls.Add(Me.chkDoNotAdjust)
        Me.Frame2.Controls.Add(Me.chkAutoAdjustForStatutoryFunding)
        Me.Frame2.Controls.Add(Me.chkAutoAllocateFunding)
        Me.Frame2.Controls.Add(Me.chkLeaveClosed)
        Me.Frame2.Controls.Add(Me.chkCompRef)
        Me.Frame2.Controls.Add(Me.chkNoParallelRun)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(6, 17)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(403, 270)
        Me.Frame2.TabIndex = 1
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Misc"
        '
        'chkDisablePayForAllUsers
        '
        Me.chkDisablePayForAllUsers.BackColor = System.Drawing.SystemColors.Control
        Me.chkDisablePayForAllUsers.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDisablePayForAllUsers.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDisablePayForAllUsers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDisablePayForAllUsers.Location = New System.Drawing.Point(14, 215)
        Me.chkDisablePayForAllUsers.Name = "chkDisablePayForAllUsers"
        Me.chkDisablePayForAllUsers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDisablePayForAllUsers.Size = New System.Drawing.Size(218, 17)
        Me.chkDisablePayForAllUsers.TabIndex = 9
        Me.chkDisablePayForAllUsers.Text = "Disable Pay All for all users"
        Me.chkDisablePayForAllUsers.UseVisualStyleBackColor = False
        '
        'chkHourlyNetCalc
        '
        Me.chkHourlyNetCalc.BackColor = System.Drawing.SystemColors.Control
        Me.chkHourlyNetCalc.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkHourlyNetCalc.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHourlyNetCalc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHourlyNetCalc.Location = New System.Drawing.Point(14, 187)
        Me.chkHourlyNetCalc.Name = "chkHourlyNetCalc"
        Me.chkHourlyNetCalc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkHourlyNetCalc.Size = New System.Drawing.Size(250, 17)
        Me.chkHourlyNetCalc.TabIndex = 8
        Me.chkHourlyNetCalc.Text = "Allow Non-Salaried Net to Gross Calculations"
        Me.chkHourlyNetCalc.UseVisualStyleBackColor = False
        '
        'chkDoNotAdjust
        '
        Me.chkDoNotAdjust.BackColor = System.Drawing.SystemColors.Control
        Me.chkDoNotAdjust.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDoNotAdjust.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDoNotAdjust.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDoNotAdjust.Location = New System.Drawing.Point(14, 159)
        Me.chkDoNotAdjust.Name = "chkDoNotAdjust"
        Me.chkDoNotAdjust.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDoNotAdjust.Size = New System.Drawing.Size(367, 17)
        Me.chkDoNotAdjust.TabIndex = 7
        Me.chkDoNotAdjust.Text = "Do not adjust effective dates on employee update import"
        Me.chkDoNotAdjust.UseVisualStyleBackColor = False
        '
        'chkAutoAdjustForStatutoryFunding
        '
        Me.chkAutoAdjustForStatutoryFunding.BackColor = System.Drawing.SystemColors.Control
        Me.chkAutoAdjustForStatutoryFunding.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutoAdjustForStatutoryFunding.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoAdjustForStatutoryFunding.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAutoAdjustForStatutoryFunding.Location = New System.Drawing.Point(14, 131)
        Me.chkAutoAdjustForStatutoryFunding.Name = "chkAutoAdjustForStatutoryFunding"
        Me.chkAutoAdjustForStatutoryFunding.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutoAdjustForStatutoryFunding.Size = New System.Drawing.Size(218, 17)
        Me.chkAutoAdjustForStatutoryFunding.TabIndex = 6
        Me.chkAutoAdjustForStatutoryFunding.Text = "Auto-Adjust For Statutory Funding"
        Me.chkAutoAdjustForStatutoryFunding.UseVisualStyleBackColor = False
        '
        'chkAutoAllocateFunding
        '
        Me.chkAutoAllocateFunding.BackColor = System.Drawing.SystemColors.Control
        Me.chkAutoAllocateFunding.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutoAllocateFunding.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoAllocateFunding.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAutoAllocateFunding.Location = New System.Drawing.Point(14, 103)
        Me.chkAutoAllocateFunding.Name = "chkAutoAllocateFunding"
        Me.chkAutoAllocateFunding.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutoAllocateFunding.Size = New System.Drawing.Size(218, 17)
        Me.chkAutoAllocateFunding.TabIndex = 5
        Me.chkAutoAllocateFunding.Text = "Auto-Allocate Funding"
        Me.chkAutoAllocateFunding.UseVisualStyleBackColor = False
        '
        'chkLeaveClosed
        '
        Me.chkLeaveClosed.BackColor = System.Drawing.SystemColors.Control
        Me.chkLeaveClosed.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLeaveClosed.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLeaveClosed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLeaveClosed.Location = New System.Drawing.Point(14, 47)
        Me.chkLeaveClosed.Name = "chkLeaveClosed"
        Me.chkLeaveClosed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLeaveClosed.Size = New System.Drawing.Size(367, 17)
        Me.chkLeaveClosed.TabIndex = 2
        Me.chkLeaveClosed.Text = "Leave closed at previous period when back-processing"
        Me.chkLeaveClosed.UseVisualStyleBackColor = False
        '
        'chkCompRef
        '
        Me.chkCompRef.BackColor = System.Drawing.SystemColors.Control
        Me.chkCompRef.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCompRef.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCompRef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCompRef.Location = New System.Drawing.Point(14, 75)
        Me.chkCompRef.Name = "chkCompRef"
        Me.chkCompRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCompRef.Size = New System.Drawing.Size(218, 17)
        Me.chkCompRef.TabIndex = 3
        Me.chkCompRef.Text = "Order Company by Company Ref"
        Me.chkCompRef.UseVisualStyleBackColor = False
        '
        'chkNoParallelRun
        '
        Me.chkNoParallelRun.BackColor = System.Drawing.SystemColors.Control
        Me.chkNoParallelRun.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNoParallelRun.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNoParallelRun.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNoParallelRun.Location = New System.Drawing.Point(14, 19)
        Me.chkNoParallelRun.Name = "chkNoParallelRun"
        Me.chkNoParallelRun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNoParallelRun.Size = New System.Drawing.Size(204, 17)
        Me.chkNoParallelRun.TabIndex = 1
        Me.chkNoParallelRun.Text = "No Parallel Run"
        Me.chkNoParallelRun.UseVisualStyleBackColor = False
        '
        'fraNumOfCompanies
        '
        Me.fraNumOfCompanies.BackColor = System.Drawing.SystemColors.Control
        Me.fraNumOfCompanies.Controls.Add(Me.chkCompress)
        Me.fraNumOfCompanies.Controls.Add(Me.chkNoFBIDelay)
        Me.fraNumOfCompanies.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraNumOfCompanies.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraNumOfCompanies.Location = New System.Drawing.Point(730, 19)
        Me.fraNumOfCompanies.Name = "fraNumOfCompanies"
        Me.fraNumOfCompanies.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraNumOfCompanies.Size = New System.Drawing.Size(360, 97)
        Me.fraNumOfCompanies.TabIndex = 3
        Me.fraNumOfCompanies.TabStop = False
        Me.fraNumOfCompanies.Text = "RTI"
        '
        'chkCompress
        '
        Me.chkCompress.BackColor = System.Drawing.SystemColors.Control
        Me.chkCompress.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCompress.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCompress.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCompress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCompress.Location = New System.Drawing.Point(10, 59)
        Me.chkCompress.Name = "chkCompress"
        Me.chkCompress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCompress.Size = New System.Drawing.Size(273, 20)
        Me.chkCompress.TabIndex = 22
        Me.chkCompress.Text = "Compress RTI submissions"
        Me.chkCompress.UseVisualStyleBackColor = False
        '
        'chkNoFBIDelay
        '
        Me.chkNoFBIDelay.BackColor = System.Drawing.SystemColors.Control
        Me.chkNoFBIDelay.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNoFBIDelay.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNoFBIDelay.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNoFBIDelay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNoFBIDelay.Location = New System.Drawing.Point(10, 21)
        Me.chkNoFBIDelay.Name = "chkNoFBIDelay"
        Me.chkNoFBIDelay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNoFBIDelay.Size = New System.Drawing.Size(273, 33)
        Me.chkNoFBIDelay.TabIndex = 21
        Me.chkNoFBIDelay.Text = "No delay on FBI scheduled submissions"
        Me.chkNoFBIDelay.UseVisualStyleBackColor = False
        '
        'cdlDatabaseFileOpen
        '
        Me.cdlDatabaseFileOpen.FileName = "0"
        '
        'lblFormLabel
        '
        Me.lblFormLabel.BackColor = System.Drawing.SystemColors.Control
        Me.lblFormLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFormLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFormLabel.Location = New System.Drawing.Point(601, 250)
        Me.lblFormLabel.Name = "lblFormLabel"
        Me.lblFormLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFormLabel.Size = New System.Drawing.Size(60, 17)
        Me.lblFormLabel.TabIndex = 20
        Me.lblFormLabel.Text = "Database "
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Location = New System.Drawing.Point(12, 246)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(0, 14)
        Me.lblInfo.TabIndex = 22
        '
        'picProgress
        '
        Me.picProgress.Image = CType(resources.GetObject("picProgress.Image"), System.Drawing.Image)
        Me.picProgress.Location = New System.Drawing.Point(659, 279)
        Me.picProgress.Name = "picProgress"
        Me.picProgress.Size = New System.Drawing.Size(391, 25)
        Me.picProgress.TabIndex = 23
        Me.picProgress.TabStop = False
        Me.picProgress.Visible = False
        '
        'fraPasswordPolicy
        '
        Me.fraPasswordPolicy.BackColor = System.Drawing.SystemColors.Control
        Me.fraPasswordPolicy.Controls.Add(Me.chkChangePaswordEvery30Days)
        Me.fraPasswordPolicy.Controls.Add(Me.Label10)
        Me.fraPasswordPolicy.Controls.Add(Me.txtMinimumPasswordLength)
        Me.fraPasswordPolicy.Controls.Add(Me.lblMinimumPasswordLength)
        Me.fraPasswordPolicy.Controls.Add(Me.chkEnforcePasswordPolicy)
        Me.fraPasswordPolicy.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraPasswordPolicy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPasswordPolicy.Location = New System.Drawing.Point(730, 122)
        Me.fraPasswordPolicy.Name = "fraPasswordPolicy"
        Me.fraPasswordPolicy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPasswordPolicy.Size = New System.Drawing.Size(360, 165)
        Me.fraPasswordPolicy.TabIndex = 20
        Me.fraPasswordPolicy.TabStop = False
        Me.fraPasswordPolicy.Text = "Password Policy"
        '
        'chkChangePaswordEvery30Days
        '
        Me.chkChangePaswordEvery30Days.BackColor = System.Drawing.SystemColors.Control
        Me.chkChangePaswordEvery30Days.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkChangePaswordEvery30Days.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkChangePaswordEvery30Days.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkChangePaswordEvery30Days.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkChangePaswordEvery30Days.Location = New System.Drawing.Point(8, 68)
        Me.chkChangePaswordEvery30Days.Name = "chkChangePaswordEvery30Days"
        Me.chkChangePaswordEvery30Days.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkChangePaswordEvery30Days.Size = New System.Drawing.Size(275, 25)
        Me.chkChangePaswordEvery30Days.TabIndex = 24
        Me.chkChangePaswordEvery30Days.Text = "Change Pasword Every 30 Days"
        Me.chkChangePaswordEvery30Days.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(8, 42)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(272, 14)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = " (1 Upper, 1 Lower, 1 Number and 1 Special Character)"
        '
        'txtMinimumPasswordLength
        '
        Me.txtMinimumPasswordLength.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinimumPasswordLength.Location = New System.Drawing.Point(257, 107)
        Me.txtMinimumPasswordLength.MaxLength = 2
        Me.txtMinimumPasswordLength.Name = "txtMinimumPasswordLength"
        Me.txtMinimumPasswordLength.Size = New System.Drawing.Size(27, 20)
        Me.txtMinimumPasswordLength.TabIndex = 25
        Me.txtMinimumPasswordLength.Tag = "MinimumPasswordLength"
        Me.txtMinimumPasswordLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMinimumPasswordLength
        '
        Me.lblMinimumPasswordLength.BackColor = System.Drawing.SystemColors.Control
        Me.lblMinimumPasswordLength.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMinimumPasswordLength.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinimumPasswordLength.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMinimumPasswordLength.Location = New System.Drawing.Point(8, 100)
        Me.lblMinimumPasswordLength.Name = "lblMinimumPasswordLength"
        Me.lblMinimumPasswordLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMinimumPasswordLength.Size = New System.Drawing.Size(141, 29)
        Me.lblMinimumPasswordLength.TabIndex = 21
        Me.lblMinimumPasswordLength.Text = "Minimum Password Length (6 -16) Characters"
        '
        'chkEnforcePasswordPolicy
        '
        Me.chkEnforcePasswordPolicy.BackColor = System.Drawing.SystemColors.Control
        Me.chkEnforcePasswordPolicy.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEnforcePasswordPolicy.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnforcePasswordPolicy.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnforcePasswordPolicy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEnforcePasswordPolicy.Location = New System.Drawing.Point(8, 22)
        Me.chkEnforcePasswordPolicy.Name = "chkEnforcePasswordPolicy"
        Me.chkEnforcePasswordPolicy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnforcePasswordPolicy.Size = New System.Drawing.Size(275, 25)
        Me.chkEnforcePasswordPolicy.TabIndex = 23
        Me.chkEnforcePasswordPolicy.Text = "Enforce Password Policy"
        Me.chkEnforcePasswordPolicy.UseVisualStyleBackColor = False
        '
        'grpReportsFileNameAndPath
        '
        Me.grpReportsFileNameAndPath.BackColor = System.Drawing.SystemColors.Control
        Me.grpReportsFileNameAndPath.Controls.Add(Me.Label18)
        Me.grpReportsFileNameAndPath.Controls.Add(Me.Label17)
        Me.grpReportsFileNameAndPath.Controls.Add(Me.Label5)
        Me.grpReportsFileNameAndPath.Controls.Add(Me.cmdBrowsePDFReports)
        Me.grpReportsFileNameAndPath.Controls.Add(Me.txtPDFReports)
        Me.grpReportsFileNameAndPath.Controls.Add(Me.Label9)
        Me.grpReportsFileNameAndPath.Controls.Add(Me.cmdBrowseP32)
        Me.grpReportsFileNameAndPath.Controls.Add(Me.cmdBrowseEP45)
        Me.grpReportsFileNameAndPath.Controls.Add(Me.cmdBrowseEP60)
        Me.grpReportsFileNameAndPath.Controls.Add(Me.cmdBrowse)
        Me.grpReportsFileNameAndPath.Controls.Add(Me.txtP32pdf)
        Me.grpReportsFileNameAndPath.Controls.Add(Me.txtEP45pdf)
        Me.grpReportsFileNameAndPath.Controls.Add(Me.txtP32EmailSubject)
        Me.grpReportsFileNameAndPath.Controls.Add(Me.txtP45EmailSubject)
        Me.grpReportsFileNameAndPath.Controls.Add(Me.Label8)
        Me.grpReportsFileNameAndPath.Controls.Add(Me.Label7)
        Me.grpReportsFileNameAndPath.Controls.Add(Me.txtP60EmailSubject)
        Me.grpReportsFileNameAndPath.Controls.Add(Me.Label3)
        Me.grpReportsFileNameAndPath.Controls.Add(Me.txtEP60pdf)
        Me.grpReportsFileNameAndPath.Controls.Add(Me.Label6)
        Me.grpReportsFileNameAndPath.Controls.Add(Me.txtPayslipEmailSubject)
        Me.grpReportsFileNameAndPath.Controls.Add(Me.txtPayslipPDFPayslipsFolder)
        Me.grpReportsFileNameAndPath.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpReportsFileNameAndPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpReportsFileNameAndPath.Location = New System.Drawing.Point(601, 10)
        Me.grpReportsFileNameAndPath.Name = "grpReportsFileNameAndPath"
        Me.grpReportsFileNameAndPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpReportsFileNameAndPath.Size = New System.Drawing.Size(499, 237)
        Me.grpReportsFileNameAndPath.TabIndex = 1474
        Me.grpReportsFileNameAndPath.TabStop = False
        Me.grpReportsFileNameAndPath.Text = "PDF File Path for EDoc Emailing"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(9, 26)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(300, 16)
        Me.Label18.TabIndex = 1517
        Me.Label18.Text = "This fields are for use with EDoc emailing only."
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(198, 53)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(149, 16)
        Me.Label17.TabIndex = 1516
        Me.Label17.Text = "File Path"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(63, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(116, 16)
        Me.Label5.TabIndex = 1515
        Me.Label5.Text = "Email subject"
        '
        'cmdBrowsePDFReports
        '
        Me.cmdBrowsePDFReports.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowsePDFReports.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowsePDFReports.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowsePDFReports.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowsePDFReports.Location = New System.Drawing.Point(456, 77)
        Me.cmdBrowsePDFReports.Name = "cmdBrowsePDFReports"
        Me.cmdBrowsePDFReports.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowsePDFReports.Size = New System.Drawing.Size(30, 20)
        Me.cmdBrowsePDFReports.TabIndex = 46
        Me.cmdBrowsePDFReports.Text = "..."
        Me.cmdBrowsePDFReports.UseVisualStyleBackColor = False
        '
        'txtPDFReports
        '
        Me.txtPDFReports.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPDFReports.Location = New System.Drawing.Point(199, 78)
        Me.txtPDFReports.MaxLength = 100
        Me.txtPDFReports.Name = "txtPDFReports"
        Me.txtPDFReports.Size = New System.Drawing.Size(252, 20)
        Me.txtPDFReports.TabIndex = 45
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(9, 81)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(86, 14)
        Me.Label9.TabIndex = 1513
        Me.Label9.Text = _str_PDF_REPORTS
        '
        'cmdBrowseP32
        '
        Me.cmdBrowseP32.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowseP32.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseP32.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseP32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowseP32.Location = New System.Drawing.Point(457, 175)
        Me.cmdBrowseP32.Name = "cmdBrowseP32"
        Me.cmdBrowseP32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseP32.Size = New System.Drawing.Size(30, 20)
        Me.cmdBrowseP32.TabIndex = 58
        Me.cmdBrowseP32.Text = "..."
        Me.cmdBrowseP32.UseVisualStyleBackColor = False
        '
        'cmdBrowseEP45
        '
        Me.cmdBrowseEP45.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowseEP45.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseEP45.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseEP45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowseEP45.Location = New System.Drawing.Point(457, 150)
        Me.cmdBrowseEP45.Name = "cmdBrowseEP45"
        Me.cmdBrowseEP45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseEP45.Size = New System.Drawing.Size(30, 20)
        Me.cmdBrowseEP45.TabIndex = 55
        Me.cmdBrowseEP45.Text = "..."
        Me.cmdBrowseEP45.UseVisualStyleBackColor = False
        '
        'cmdBrowseEP60
        '
        Me.cmdBrowseEP60.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowseEP60.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseEP60.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseEP60.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowseEP60.Location = New System.Drawing.Point(457, 127)
        Me.cmdBrowseEP60.Name = "cmdBrowseEP60"
        Me.cmdBrowseEP60.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseEP60.Size = New System.Drawing.Size(30, 20)
        Me.cmdBrowseEP60.TabIndex = 52
        Me.cmdBrowseEP60.Text = "..."
        Me.cmdBrowseEP60.UseVisualStyleBackColor = False
        '
        'cmdBrowse
        '
        Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowse.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowse.Location = New System.Drawing.Point(457, 104)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowse.Size = New System.Drawing.Size(30, 20)
        Me.cmdBrowse.TabIndex = 49
        Me.cmdBrowse.Text = "..."
        Me.cmdBrowse.UseVisualStyleBackColor = False
        '
        'txtP32pdf
        '
        Me.txtP32pdf.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtP32pdf.Location = New System.Drawing.Point(197, 176)
        Me.txtP32pdf.MaxLength = 100
        Me.txtP32pdf.Name = "txtP32pdf"
        Me.txtP32pdf.Size = New System.Drawing.Size(252, 20)
        Me.txtP32pdf.TabIndex = 57
        '
        'txtEP45pdf
        '
        Me.txtEP45pdf.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEP45pdf.Location = New System.Drawing.Point(197, 151)
        Me.txtEP45pdf.MaxLength = 100
        Me.txtEP45pdf.Name = "txtEP45pdf"
        Me.txtEP45pdf.Size = New System.Drawing.Size(252, 20)
        Me.txtEP45pdf.TabIndex = 54
        '
        'txtP32EmailSubject
        '
        Me.txtP32EmailSubject.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtP32EmailSubject.Location = New System.Drawing.Point(66, 176)
        Me.txtP32EmailSubject.MaxLength = 100
        Me.txtP32EmailSubject.Name = "txtP32EmailSubject"
        Me.txtP32EmailSubject.Size = New System.Drawing.Size(125, 20)
        Me.txtP32EmailSubject.TabIndex = 56
        '
        'txtP45EmailSubject
        '
        Me.txtP45EmailSubject.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtP45EmailSubject.Location = New System.Drawing.Point(66, 151)
        Me.txtP45EmailSubject.MaxLength = 100
        Me.txtP45EmailSubject.Name = "txtP45EmailSubject"
        Me.txtP45EmailSubject.Size = New System.Drawing.Size(125, 20)
        Me.txtP45EmailSubject.TabIndex = 53
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 177)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(41, 17)
        Me.Label8.TabIndex = 1490
        Me.Label8.Text = _str_PDF_P32S
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(7, 154)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(41, 17)
        Me.Label7.TabIndex = 1488
        Me.Label7.Text = "eP45"
        '
        'txtP60EmailSubject
        '
        Me.txtP60EmailSubject.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtP60EmailSubject.Location = New System.Drawing.Point(66, 127)
        Me.txtP60EmailSubject.MaxLength = 100
        Me.txtP60EmailSubject.Name = "txtP60EmailSubject"
        Me.txtP60EmailSubject.Size = New System.Drawing.Size(125, 20)
        Me.txtP60EmailSubject.TabIndex = 50
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(52, 19)
        Me.Label3.TabIndex = 1486
        Me.Label3.Text = _str_PDF_PAYSLIPS
        '
        'txtEP60pdf
        '
        Me.txtEP60pdf.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEP60pdf.Location = New System.Drawing.Point(197, 127)
        Me.txtEP60pdf.MaxLength = 100
        Me.txtEP60pdf.Name = "txtEP60pdf"
        Me.txtEP60pdf.Size = New System.Drawing.Size(252, 20)
        Me.txtEP60pdf.TabIndex = 51
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(8, 130)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(41, 17)
        Me.Label6.TabIndex = 1482
        Me.Label6.Text = "eP60"
        '
        'txtPayslipEmailSubject
        '
        Me.txtPayslipEmailSubject.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPayslipEmailSubject.Location = New System.Drawing.Point(66, 104)
        Me.txtPayslipEmailSubject.MaxLength = 100
        Me.txtPayslipEmailSubject.Name = "txtPayslipEmailSubject"
        Me.txtPayslipEmailSubject.Size = New System.Drawing.Size(125, 20)
        Me.txtPayslipEmailSubject.TabIndex = 47
        '
        'txtPayslipPDFPayslipsFolder
        '
        Me.txtPayslipPDFPayslipsFolder.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPayslipPDFPayslipsFolder.Location = New System.Drawing.Point(197, 104)
        Me.txtPayslipPDFPayslipsFolder.MaxLength = 100
        Me.txtPayslipPDFPayslipsFolder.Name = "txtPayslipPDFPayslipsFolder"
        Me.txtPayslipPDFPayslipsFolder.Size = New System.Drawing.Size(252, 20)
        Me.txtPayslipPDFPayslipsFolder.TabIndex = 48
        '
        'TextBox4
        '
        Me.TextBox4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(536, 135)
        Me.TextBox4.MaxLength = 255
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ReadOnly = True
        Me.TextBox4.Size = New System.Drawing.Size(29, 20)
        Me.TextBox4.TabIndex = 1505
        Me.TextBox4.TabStop = False
        Me.TextBox4.Text = ".pdf"
        '
        'TextBox5
        '
        Me.TextBox5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox5.Location = New System.Drawing.Point(536, 39)
        Me.TextBox5.MaxLength = 255
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.ReadOnly = True
        Me.TextBox5.Size = New System.Drawing.Size(29, 20)
        Me.TextBox5.TabIndex = 1516
        Me.TextBox5.TabStop = False
        Me.TextBox5.Text = ".pdf"
        '
        'TextBox3
        '
        Me.TextBox3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(536, 112)
        Me.TextBox3.MaxLength = 255
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(29, 20)
        Me.TextBox3.TabIndex = 1504
        Me.TextBox3.TabStop = False
        Me.TextBox3.Text = ".pdf"
        '
        'txtOtherReportsPDFFilenameFormat
        '
        Me.txtOtherReportsPDFFilenameFormat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOtherReportsPDFFilenameFormat.Location = New System.Drawing.Point(84, 40)
        Me.txtOtherReportsPDFFilenameFormat.MaxLength = 255
        Me.txtOtherReportsPDFFilenameFormat.Name = "txtOtherReportsPDFFilenameFormat"
        Me.txtOtherReportsPDFFilenameFormat.Size = New System.Drawing.Size(447, 20)
        Me.txtOtherReportsPDFFilenameFormat.TabIndex = 35
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(536, 88)
        Me.TextBox2.MaxLength = 255
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(29, 20)
        Me.TextBox2.TabIndex = 1503
        Me.TextBox2.TabStop = False
        Me.TextBox2.Text = ".pdf"
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(536, 62)
        Me.TextBox1.MaxLength = 255
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(29, 20)
        Me.TextBox1.TabIndex = 1502
        Me.TextBox1.TabStop = False
        Me.TextBox1.Text = ".pdf"
        '
        'txtEP32PDFFilenameFormat
        '
        Me.txtEP32PDFFilenameFormat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEP32PDFFilenameFormat.Location = New System.Drawing.Point(85, 138)
        Me.txtEP32PDFFilenameFormat.MaxLength = 255
        Me.txtEP32PDFFilenameFormat.Name = "txtEP32PDFFilenameFormat"
        Me.txtEP32PDFFilenameFormat.Size = New System.Drawing.Size(447, 20)
        Me.txtEP32PDFFilenameFormat.TabIndex = 39
        '
        'txtEP45PDFFilenameFormat
        '
        Me.txtEP45PDFFilenameFormat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEP45PDFFilenameFormat.Location = New System.Drawing.Point(85, 113)
        Me.txtEP45PDFFilenameFormat.MaxLength = 255
        Me.txtEP45PDFFilenameFormat.Name = "txtEP45PDFFilenameFormat"
        Me.txtEP45PDFFilenameFormat.Size = New System.Drawing.Size(447, 20)
        Me.txtEP45PDFFilenameFormat.TabIndex = 38
        '
        'txtEP60PDFFilenameFormat
        '
        Me.txtEP60PDFFilenameFormat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEP60PDFFilenameFormat.Location = New System.Drawing.Point(85, 89)
        Me.txtEP60PDFFilenameFormat.MaxLength = 255
        Me.txtEP60PDFFilenameFormat.Name = "txtEP60PDFFilenameFormat"
        Me.txtEP60PDFFilenameFormat.Size = New System.Drawing.Size(447, 20)
        Me.txtEP60PDFFilenameFormat.TabIndex = 37
        '
        'txtEPayslipPDFFilenameFormat
        '
        Me.txtEPayslipPDFFilenameFormat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEPayslipPDFFilenameFormat.Location = New System.Drawing.Point(85, 66)
        Me.txtEPayslipPDFFilenameFormat.MaxLength = 255
        Me.txtEPayslipPDFFilenameFormat.Name = "txtEPayslipPDFFilenameFormat"
        Me.txtEPayslipPDFFilenameFormat.Size = New System.Drawing.Size(447, 20)
        Me.txtEPayslipPDFFilenameFormat.TabIndex = 36
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.TextBox6)
        Me.GroupBox1.Controls.Add(Me.btnBrowseAutomatedReportsPDFFilePath)
        Me.GroupBox1.Controls.Add(Me.txtAutomatedReportsPDFFilePath)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.lblFolderInfo)
        Me.GroupBox1.Controls.Add(Me.cboAutomatedReportsExportFolderStructure)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(579, 175)
        Me.GroupBox1.TabIndex = 1475
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Automated Reports PDF File Path"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(12, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(121, 16)
        Me.Label4.TabIndex = 1523
        Me.Label4.Text = "Export Location"
        '
        'TextBox6
        '
        Me.TextBox6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox6.Location = New System.Drawing.Point(946, 88)
        Me.TextBox6.MaxLength = 255
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.ReadOnly = True
        Me.TextBox6.Size = New System.Drawing.Size(29, 20)
        Me.TextBox6.TabIndex = 1522
        Me.TextBox6.Text = ".pdf"
        '
        'btnBrowseAutomatedReportsPDFFilePath
        '
        Me.btnBrowseAutomatedReportsPDFFilePath.BackColor = System.Drawing.SystemColors.Control
        Me.btnBrowseAutomatedReportsPDFFilePath.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnBrowseAutomatedReportsPDFFilePath.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowseAutomatedReportsPDFFilePath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBrowseAutomatedReportsPDFFilePath.Location = New System.Drawing.Point(543, 67)
        Me.btnBrowseAutomatedReportsPDFFilePath.Name = "btnBrowseAutomatedReportsPDFFilePath"
        Me.btnBrowseAutomatedReportsPDFFilePath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnBrowseAutomatedReportsPDFFilePath.Size = New System.Drawing.Size(30, 20)
        Me.btnBrowseAutomatedReportsPDFFilePath.TabIndex = 28
        Me.btnBrowseAutomatedReportsPDFFilePath.Text = "..."
        Me.btnBrowseAutomatedReportsPDFFilePath.UseVisualStyleBackColor = False
        '
        'txtAutomatedReportsPDFFilePath
        '
        Me.txtAutomatedReportsPDFFilePath.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAutomatedReportsPDFFilePath.Location = New System.Drawing.Point(136, 65)
        Me.txtAutomatedReportsPDFFilePath.MaxLength = 100
        Me.txtAutomatedReportsPDFFilePath.Name = "txtAutomatedReportsPDFFilePath"
        Me.txtAutomatedReportsPDFFilePath.Size = New System.Drawing.Size(401, 20)
        Me.txtAutomatedReportsPDFFilePath.TabIndex = 27
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(12, 67)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(121, 16)
        Me.Label11.TabIndex = 1519
        Me.Label11.Text = "PDF Reports File Path"
        '
        'lblFolderInfo
        '
        Me.lblFolderInfo.AutoSize = True
        Me.lblFolderInfo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolderInfo.Location = New System.Drawing.Point(136, 96)
        Me.lblFolderInfo.Name = "lblFolderInfo"
        Me.lblFolderInfo.Size = New System.Drawing.Size(129, 14)
        Me.lblFolderInfo.TabIndex = 1509
        Me.lblFolderInfo.Text = "If blank default file path is"
        '
        'cboAutomatedReportsExportFolderStructure
        '
        Me.cboAutomatedReportsExportFolderStructure.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAutomatedReportsExportFolderStructure.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAutomatedReportsExportFolderStructure.FormattingEnabled = True
        Me.cboAutomatedReportsExportFolderStructure.Location = New System.Drawing.Point(136, 36)
        Me.cboAutomatedReportsExportFolderStructure.Name = "cboAutomatedReportsExportFolderStructure"
        Me.cboAutomatedReportsExportFolderStructure.Size = New System.Drawing.Size(434, 22)
        Me.cboAutomatedReportsExportFolderStructure.TabIndex = 26
        '
        'lnkPDFFileFormat
        '
        Me.lnkPDFFileFormat.AutoSize = True
        Me.lnkPDFFileFormat.Location = New System.Drawing.Point(82, 23)
        Me.lnkPDFFileFormat.Name = "lnkPDFFileFormat"
        Me.lnkPDFFileFormat.Size = New System.Drawing.Size(327, 14)
        Me.lnkPDFFileFormat.TabIndex = 29
        Me.lnkPDFFileFormat.TabStop = True
        Me.lnkPDFFileFormat.Text = "PDF File Name Format for Automated Reports and Emailing"
        '
        'tabSystemOptions
        '
        Me.tabSystemOptions.Controls.Add(Me.tabGeneral)
        Me.tabSystemOptions.Controls.Add(Me.tabPDFFileNameAndPath)
        Me.tabSystemOptions.Location = New System.Drawing.Point(15, 12)
        Me.tabSystemOptions.Name = "tabSystemOptions"
        Me.tabSystemOptions.SelectedIndex = 0
        Me.tabSystemOptions.Size = New System.Drawing.Size(1123, 428)
        Me.tabSystemOptions.TabIndex = 1476
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.grpGeneral)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 23)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(1115, 401)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'grpGeneral
        '
        Me.grpGeneral.Controls.Add(Me.Frame2)
        Me.grpGeneral.Controls.Add(Me.Frame1)
        Me.grpGeneral.Controls.Add(Me.fraNumOfCompanies)
        Me.grpGeneral.Controls.Add(Me.fraPasswordPolicy)
        Me.grpGeneral.Location = New System.Drawing.Point(13, 8)
        Me.grpGeneral.Name = "grpGeneral"
        Me.grpGeneral.Size = New System.Drawing.Size(1096, 310)
        Me.grpGeneral.TabIndex = 0
        Me.grpGeneral.TabStop = False
        '
        'tabPDFFileNameAndPath
        '
        Me.tabPDFFileNameAndPath.Controls.Add(Me.grpPDFFileNameAndPath)
        Me.tabPDFFileNameAndPath.Location = New System.Drawing.Point(4, 23)
        Me.tabPDFFileNameAndPath.Name = "tabPDFFileNameAndPath"
        Me.tabPDFFileNameAndPath.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPDFFileNameAndPath.Size = New System.Drawing.Size(1115, 401)
        Me.tabPDFFileNameAndPath.TabIndex = 1
        Me.tabPDFFileNameAndPath.Text = "PDF File Name and Path"
        Me.tabPDFFileNameAndPath.UseVisualStyleBackColor = True
        '
        'grpPDFFileNameAndPath
        '
        Me.grpPDFFileNameAndPath.Controls.Add(Me.GroupBox2)
        Me.grpPDFFileNameAndPath.Controls.Add(Me.GroupBox1)
        Me.grpPDFFileNameAndPath.Controls.Add(Me.picProgress)
        Me.grpPDFFileNameAndPath.Controls.Add(Me.grpReportsFileNameAndPath)
        Me.grpPDFFileNameAndPath.Controls.Add(Me.txtDatabase)
        Me.grpPDFFileNameAndPath.Controls.Add(Me.lblFormLabel)
        Me.grpPDFFileNameAndPath.Controls.Add(Me.cmdSearch)
        Me.grpPDFFileNameAndPath.Location = New System.Drawing.Point(8, 6)
        Me.grpPDFFileNameAndPath.Name = "grpPDFFileNameAndPath"
        Me.grpPDFFileNameAndPath.Size = New System.Drawing.Size(1143, 385)
        Me.grpPDFFileNameAndPath.TabIndex = 0
        Me.grpPDFFileNameAndPath.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.TextBox4)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.TextBox5)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.TextBox3)
        Me.GroupBox2.Controls.Add(Me.lnkPDFFileFormat)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtOtherReportsPDFFilenameFormat)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.TextBox2)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.TextBox9)
        Me.GroupBox2.Controls.Add(Me.TextBox1)
        Me.GroupBox2.Controls.Add(Me.txtEPayslipPDFFilenameFormat)
        Me.GroupBox2.Controls.Add(Me.txtEP32PDFFilenameFormat)
        Me.GroupBox2.Controls.Add(Me.txtEP60PDFFilenameFormat)
        Me.GroupBox2.Controls.Add(Me.txtEP45PDFFilenameFormat)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(10, 191)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox2.Size = New System.Drawing.Size(579, 169)
        Me.GroupBox2.TabIndex = 1476
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "EDoc/Automated Reports File Name"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(7, 40)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(70, 21)
        Me.Label12.TabIndex = 1527
        Me.Label12.Text = _str_PDF_REPORTS
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(6, 136)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(41, 24)
        Me.Label13.TabIndex = 1526
        Me.Label13.Text = _str_PDF_P32S
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(5, 113)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(41, 24)
        Me.Label14.TabIndex = 1525
        Me.Label14.Text = "eP45"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(6, 63)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(52, 26)
        Me.Label15.TabIndex = 1524
        Me.Label15.Text = _str_PDF_PAYSLIPS
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(6, 89)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(41, 24)
        Me.Label16.TabIndex = 1523
        Me.Label16.Text = "eP60"
        '
        'TextBox9
        '
        Me.TextBox9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox9.Location = New System.Drawing.Point(946, 88)
        Me.TextBox9.MaxLength = 255
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.ReadOnly = True
        Me.TextBox9.Size = New System.Drawing.Size(29, 20)
        Me.TextBox9.TabIndex = 1522
        Me.TextBox9.Text = ".pdf"
        '
        'frmSystemOptions
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(1182, 488)
        Me.Controls.Add(Me.tabSystemOptions)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSave)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = mstr_MODULE_NAME
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "System Options"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.fraNumOfCompanies.ResumeLayout(False)
        CType(Me.picProgress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraPasswordPolicy.ResumeLayout(False)
        Me.fraPasswordPolicy.PerformLayout()
        Me.grpReportsFileNameAndPath.ResumeLayout(False)
        Me.grpReportsFileNameAndPath.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabSystemOptions.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.grpGeneral.ResumeLayout(False)
        Me.tabPDFFileNameAndPath.ResumeLayout(False)
        Me.grpPDFFileNameAndPath.ResumeLayout(False)
        Me.grpPDFFileNameAndPath.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
