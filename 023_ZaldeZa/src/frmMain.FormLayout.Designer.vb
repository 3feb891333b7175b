Partial Class frmMain
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me._cmdBrowse_0 = New System.Windows.Forms.Button
		Me.cmdView = New System.Windows.Forms.Button
		Me.cmdMigrate = New System.Windows.Forms.Button
		Me.lblCommentsFile = New System.Windows.Forms.Label
		Me.lblCompanyCount = New System.Windows.Forms.Label
		Me.lblCompanySelectionQty = New System.Windows.Forms.Label
		Me.lblCompanyTotalQty = New System.Windows.Forms.Label
		Me.lblEmployeeQty = New System.Windows.Forms.Label
		Me.lblEmployeeSelectionQty = New System.Windows.Forms.Label
		Me._cmdSelectCompanies_0 = New System.Windows.Forms.Button
		Me._cmdSelectCompanies_1 = New System.Windows.Forms.Button
		Me.cmdInvertSelection = New System.Windows.Forms.Button
		Me._optListCompanies_1 = New System.Windows.Forms.RadioButton
		Me._optListCompanies_0 = New System.Windows.Forms.RadioButton
		Me._fraWizard_3 = New System.Windows.Forms.GroupBox
		Me.Label18 = New System.Windows.Forms.Label
		Me.lblScottishRate1 = New System.Windows.Forms.Label
		Me.lblScottishtax1 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label15 = New System.Windows.Forms.Label
		Me.lblTaxCodeUplift3 = New System.Windows.Forms.Label
		Me._cmdBack_3 = New System.Windows.Forms.Button
		Me.cmdNo = New System.Windows.Forms.Button
		Me._cmdContinue_3 = New System.Windows.Forms.Button
		Me.Label17 = New System.Windows.Forms.Label
		Me.lblTaxCodeUplift1 = New System.Windows.Forms.Label
		Me.lblTaxCodeUplift2 = New System.Windows.Forms.Label
		Me._fraWizard_1 = New System.Windows.Forms.GroupBox
		Me._cmdBack_1 = New System.Windows.Forms.Button
		Me.txtSourceFolder = New System.Windows.Forms.TextBox
		Me._cmdContinue_1 = New System.Windows.Forms.Button
		Me._cmdExit_1 = New System.Windows.Forms.Button
		Me.Label7 = New System.Windows.Forms.Label
		Me.lblLastYearsData1 = New System.Windows.Forms.Label
		Me.lblLastYearsData2 = New System.Windows.Forms.Label
		Me._fraWizard_0 = New System.Windows.Forms.GroupBox
		Me.lblSER2 = New System.Windows.Forms.Label
		Me.lblSER1 = New System.Windows.Forms.Label
		Me.lblSERCaption = New System.Windows.Forms.Label
		Me._cmdBack_0 = New System.Windows.Forms.Button
		Me._cmdExit_0 = New System.Windows.Forms.Button
		Me._cmdContinue_0 = New System.Windows.Forms.Button
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.lblArchive = New System.Windows.Forms.Label
		Me.fraP9X = New System.Windows.Forms.GroupBox
		Me.Label8 = New System.Windows.Forms.Label
		Me.Label13 = New System.Windows.Forms.Label
		Me.Label14 = New System.Windows.Forms.Label
		Me._lblTaxCodeUplift_1 = New System.Windows.Forms.Label
		Me._lblTaxCodeGroup_1 = New System.Windows.Forms.Label
		Me._lblTaxCodeUplift_0 = New System.Windows.Forms.Label
		Me._lblTaxCodeGroup_0 = New System.Windows.Forms.Label
		Me._lblTaxCodeUplift_3 = New System.Windows.Forms.Label
		Me._lblTaxCodeGroup_3 = New System.Windows.Forms.Label
		Me._lblTaxCodeUplift_2 = New System.Windows.Forms.Label
		Me._lblTaxCodeGroup_2 = New System.Windows.Forms.Label
		Me._lblFormLabel_0 = New System.Windows.Forms.Label
		Me._lblFormLabel_1 = New System.Windows.Forms.Label
		Me._lblTaxCodeGroup_7 = New System.Windows.Forms.Label
		Me._lblTaxCodeUplift_7 = New System.Windows.Forms.Label
		Me._lblTaxCodeGroup_6 = New System.Windows.Forms.Label
		Me._lblTaxCodeUplift_6 = New System.Windows.Forms.Label
		Me._lblTaxCodeUplift_5 = New System.Windows.Forms.Label
		Me._lblTaxCodeGroup_5 = New System.Windows.Forms.Label
		Me._lblTaxCodeUplift_4 = New System.Windows.Forms.Label
		Me._lblTaxCodeGroup_4 = New System.Windows.Forms.Label
		Me._fraWizard_5 = New System.Windows.Forms.GroupBox
		Me.lblMessage = New System.Windows.Forms.Label
		Me._cmdBack_5 = New System.Windows.Forms.Button
		Me._cmdExit_2 = New System.Windows.Forms.Button
		Me.prgMigration = New System.Windows.Forms.ProgressBar
		Me.lblCommentsTitle = New System.Windows.Forms.Label
		Me.Label32 = New System.Windows.Forms.Label
		Me.Label31 = New System.Windows.Forms.Label
		Me.Label30 = New System.Windows.Forms.Label
		Me.Label29 = New System.Windows.Forms.Label
		Me.Label28 = New System.Windows.Forms.Label
		Me.Label21 = New System.Windows.Forms.Label
		Me._fraWizard_4 = New System.Windows.Forms.GroupBox
		Me._cmdContinue_4 = New System.Windows.Forms.Button
		Me._cmdBack_4 = New System.Windows.Forms.Button
		Me.lblUpliftTaxCode = New System.Windows.Forms.Label
		Me.lblP9X = New System.Windows.Forms.Label
		Me.lblAreYouSure = New System.Windows.Forms.Label
		Me._fraWizard_2 = New System.Windows.Forms.GroupBox
		Me.Label5 = New System.Windows.Forms.Label
		Me.chkAllPayFrequencys = New System.Windows.Forms.CheckBox
		Me.fraPayFrequency = New System.Windows.Forms.GroupBox
		Me.optPayFrequency_1 = New System.Windows.Forms.RadioButton
		Me.optPayFrequency_2 = New System.Windows.Forms.RadioButton
		Me.optPayFrequency_3 = New System.Windows.Forms.RadioButton
		Me.optPayFrequency_4 = New System.Windows.Forms.RadioButton
		Me.fraSection = New System.Windows.Forms.GroupBox
		Me.txtDescription = New System.Windows.Forms.TextBox
		Me.cboSection = New System.Windows.Forms.ComboBox
		Me._cmdBack_2 = New System.Windows.Forms.Button
		Me._cmdContinue_2 = New System.Windows.Forms.Button
		Me.lstCompanies = New System.Windows.Forms.ListBox
		Me.fraCompanyOption = New System.Windows.Forms.GroupBox
		Me._lblFormLabel_15 = New System.Windows.Forms.Label
		Me._cmdExit_3 = New System.Windows.Forms.Button
		Me.cmdBack = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
		Me.cmdBrowse = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
		Me.cmdContinue = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
		Me.cmdExit = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
		Me.cmdSelectCompanies = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
		Me.fraWizard = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
		Me.lblFormLabel = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.lblTaxCodeGroup = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.lblTaxCodeUplift = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.optListCompanies = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.fraWizardEmpAllowance = New System.Windows.Forms.GroupBox
		Me.Label24 = New System.Windows.Forms.Label
		Me.cmdEmpAllowBack = New System.Windows.Forms.Button
		Me.cmdEmpAllowExit = New System.Windows.Forms.Button
		Me.cmdEmpAllowContinue = New System.Windows.Forms.Button
		Me.Label9 = New System.Windows.Forms.Label
		Me.lblEmploymentAllowance = New System.Windows.Forms.Label
		Me.fraWizardUpliftPensions = New System.Windows.Forms.GroupBox
		Me.Label37 = New System.Windows.Forms.Label
		Me.lnkAEUplift = New System.Windows.Forms.LinkLabel
		Me.Label36 = New System.Windows.Forms.Label
		Me.Label35 = New System.Windows.Forms.Label
		Me.Label34 = New System.Windows.Forms.Label
		Me.Label33 = New System.Windows.Forms.Label
		Me.Label27 = New System.Windows.Forms.Label
		Me.Label26 = New System.Windows.Forms.Label
		Me.Label20 = New System.Windows.Forms.Label
		Me.Label25 = New System.Windows.Forms.Label
		Me.Label23 = New System.Windows.Forms.Label
		Me.Label22 = New System.Windows.Forms.Label
		Me.Label19 = New System.Windows.Forms.Label
		Me.Label16 = New System.Windows.Forms.Label
		Me.Label12 = New System.Windows.Forms.Label
		Me.radNoPensionChange = New System.Windows.Forms.RadioButton
		Me.rad8PercentTotalContribution = New System.Windows.Forms.RadioButton
		Me.rad5PercentTotalContribution = New System.Windows.Forms.RadioButton
		Me.Label4 = New System.Windows.Forms.Label
		Me.cmdPensionUpliftBack = New System.Windows.Forms.Button
		Me.cmdPensionUpliftExit = New System.Windows.Forms.Button
		Me.cmdPensionUpliftContinue = New System.Windows.Forms.Button
		Me.Label10 = New System.Windows.Forms.Label
		Me.Label11 = New System.Windows.Forms.Label
		Me._fraWizard_3.SuspendLayout()
		Me._fraWizard_1.SuspendLayout()
		Me._fraWizard_0.SuspendLayout()
		Me.fraP9X.SuspendLayout()
		Me._fraWizard_5.SuspendLayout()
		Me._fraWizard_4.SuspendLayout()
		Me._fraWizard_2.SuspendLayout()
		Me.fraPayFrequency.SuspendLayout()
		Me.fraSection.SuspendLayout()
		Me.fraCompanyOption.SuspendLayout()
		CType(Me.cmdBack, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdBrowse, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdContinue, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdExit, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdSelectCompanies, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.fraWizard, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblFormLabel, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblTaxCodeGroup, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblTaxCodeUplift, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optListCompanies, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fraWizardEmpAllowance.SuspendLayout()
		Me.fraWizardUpliftPensions.SuspendLayout()
		Me.SuspendLayout()
		'
		'_cmdBrowse_0
		'
		Me._cmdBrowse_0.BackColor = System.Drawing.SystemColors.Control
		Me._cmdBrowse_0.CausesValidation = False
		Me._cmdBrowse_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdBrowse_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdBrowse_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBrowse.SetIndex(Me._cmdBrowse_0, CType(0, Short))
		Me._cmdBrowse_0.Location = New System.Drawing.Point(368, 200)
		Me._cmdBrowse_0.Name = "_cmdBrowse_0"
		Me._cmdBrowse_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdBrowse_0.Size = New System.Drawing.Size(57, 21)
		Me._cmdBrowse_0.TabIndex = 3
		Me._cmdBrowse_0.Text = "&Browse..."
		Me.ToolTip1.SetToolTip(Me._cmdBrowse_0, "Click to browse your computer's folders and select a Source Folder")
		Me._cmdBrowse_0.UseVisualStyleBackColor = False
		'
		'cmdView
		'
		Me.cmdView.BackColor = System.Drawing.SystemColors.Control
		Me.cmdView.CausesValidation = False
		Me.cmdView.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdView.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdView.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdView.Location = New System.Drawing.Point(61, 409)
		Me.cmdView.Name = "cmdView"
		Me.cmdView.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdView.Size = New System.Drawing.Size(99, 31)
		Me.cmdView.TabIndex = 17
		Me.cmdView.Text = "&View Comments"
		Me.ToolTip1.SetToolTip(Me.cmdView, "Click to view the problems file (if one has been created)")
		Me.cmdView.UseVisualStyleBackColor = False
		'
		'cmdMigrate
		'
		Me.cmdMigrate.BackColor = System.Drawing.SystemColors.Control
		Me.cmdMigrate.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMigrate.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdMigrate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdMigrate.Location = New System.Drawing.Point(262, 409)
		Me.cmdMigrate.Name = "cmdMigrate"
		Me.cmdMigrate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMigrate.Size = New System.Drawing.Size(81, 31)
		Me.cmdMigrate.TabIndex = 19
		Me.cmdMigrate.Text = "&Migrate"
		Me.ToolTip1.SetToolTip(Me.cmdMigrate, "Click to migrate the selected Companies")
		Me.cmdMigrate.UseVisualStyleBackColor = False
		'
		'lblCommentsFile
		'
		Me.lblCommentsFile.BackColor = System.Drawing.SystemColors.Control
		Me.lblCommentsFile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblCommentsFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCommentsFile.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCommentsFile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCommentsFile.Location = New System.Drawing.Point(16, 160)
		Me.lblCommentsFile.Name = "lblCommentsFile"
		Me.lblCommentsFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCommentsFile.Size = New System.Drawing.Size(409, 36)
		Me.lblCommentsFile.TabIndex = 59
		Me.lblCommentsFile.Text = "(Set at runtime)"
		Me.ToolTip1.SetToolTip(Me.lblCommentsFile, "The name of the problems file (if appropriate), and the folder in which it has be" & _
		"en created")
		'
		'lblCompanyCount
		'
		Me.lblCompanyCount.BackColor = System.Drawing.SystemColors.Control
		Me.lblCompanyCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblCompanyCount.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCompanyCount.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCompanyCount.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCompanyCount.Location = New System.Drawing.Point(297, 40)
		Me.lblCompanyCount.Name = "lblCompanyCount"
		Me.lblCompanyCount.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCompanyCount.Size = New System.Drawing.Size(57, 21)
		Me.lblCompanyCount.TabIndex = 57
		Me.lblCompanyCount.Text = "(Set at runtime)"
		Me.lblCompanyCount.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.ToolTip1.SetToolTip(Me.lblCompanyCount, "The number of migrated Companies (including the one currently being processed)")
		'
		'lblCompanySelectionQty
		'
		Me.lblCompanySelectionQty.BackColor = System.Drawing.SystemColors.Control
		Me.lblCompanySelectionQty.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblCompanySelectionQty.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCompanySelectionQty.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCompanySelectionQty.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCompanySelectionQty.Location = New System.Drawing.Point(217, 40)
		Me.lblCompanySelectionQty.Name = "lblCompanySelectionQty"
		Me.lblCompanySelectionQty.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCompanySelectionQty.Size = New System.Drawing.Size(57, 21)
		Me.lblCompanySelectionQty.TabIndex = 56
		Me.lblCompanySelectionQty.Text = "(Set at runtime)"
		Me.lblCompanySelectionQty.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.ToolTip1.SetToolTip(Me.lblCompanySelectionQty, "The number of Companies that have been selected for migration")
		'
		'lblCompanyTotalQty
		'
		Me.lblCompanyTotalQty.BackColor = System.Drawing.SystemColors.Control
		Me.lblCompanyTotalQty.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblCompanyTotalQty.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCompanyTotalQty.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCompanyTotalQty.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCompanyTotalQty.Location = New System.Drawing.Point(137, 40)
		Me.lblCompanyTotalQty.Name = "lblCompanyTotalQty"
		Me.lblCompanyTotalQty.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCompanyTotalQty.Size = New System.Drawing.Size(57, 21)
		Me.lblCompanyTotalQty.TabIndex = 55
		Me.lblCompanyTotalQty.Text = "(Set at runtime)"
		Me.lblCompanyTotalQty.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.ToolTip1.SetToolTip(Me.lblCompanyTotalQty, "The total number of Companies available for migration")
		'
		'lblEmployeeQty
		'
		Me.lblEmployeeQty.BackColor = System.Drawing.SystemColors.Control
		Me.lblEmployeeQty.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblEmployeeQty.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblEmployeeQty.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEmployeeQty.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblEmployeeQty.Location = New System.Drawing.Point(297, 68)
		Me.lblEmployeeQty.Name = "lblEmployeeQty"
		Me.lblEmployeeQty.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblEmployeeQty.Size = New System.Drawing.Size(57, 21)
		Me.lblEmployeeQty.TabIndex = 54
		Me.lblEmployeeQty.Text = "(Set at runtime)"
		Me.lblEmployeeQty.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.ToolTip1.SetToolTip(Me.lblEmployeeQty, "The number of migrated Companies (including the one currently being processed)")
		'
		'lblEmployeeSelectionQty
		'
		Me.lblEmployeeSelectionQty.BackColor = System.Drawing.SystemColors.Control
		Me.lblEmployeeSelectionQty.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblEmployeeSelectionQty.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblEmployeeSelectionQty.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEmployeeSelectionQty.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblEmployeeSelectionQty.Location = New System.Drawing.Point(217, 68)
		Me.lblEmployeeSelectionQty.Name = "lblEmployeeSelectionQty"
		Me.lblEmployeeSelectionQty.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblEmployeeSelectionQty.Size = New System.Drawing.Size(57, 21)
		Me.lblEmployeeSelectionQty.TabIndex = 53
		Me.lblEmployeeSelectionQty.Text = "(Set at runtime)"
		Me.lblEmployeeSelectionQty.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.ToolTip1.SetToolTip(Me.lblEmployeeSelectionQty, "The number of Companies that have been selected for migration")
		'
		'_cmdSelectCompanies_0
		'
		Me._cmdSelectCompanies_0.BackColor = System.Drawing.SystemColors.Control
		Me._cmdSelectCompanies_0.CausesValidation = False
		Me._cmdSelectCompanies_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdSelectCompanies_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdSelectCompanies_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSelectCompanies.SetIndex(Me._cmdSelectCompanies_0, CType(0, Short))
		Me._cmdSelectCompanies_0.Location = New System.Drawing.Point(23, 409)
		Me._cmdSelectCompanies_0.Name = "_cmdSelectCompanies_0"
		Me._cmdSelectCompanies_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdSelectCompanies_0.Size = New System.Drawing.Size(74, 33)
		Me._cmdSelectCompanies_0.TabIndex = 52
		Me._cmdSelectCompanies_0.Text = "&Select All"
		Me.ToolTip1.SetToolTip(Me._cmdSelectCompanies_0, "Click to select all the listed Companies")
		Me._cmdSelectCompanies_0.UseVisualStyleBackColor = False
		'
		'_cmdSelectCompanies_1
		'
		Me._cmdSelectCompanies_1.BackColor = System.Drawing.SystemColors.Control
		Me._cmdSelectCompanies_1.CausesValidation = False
		Me._cmdSelectCompanies_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdSelectCompanies_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdSelectCompanies_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSelectCompanies.SetIndex(Me._cmdSelectCompanies_1, CType(1, Short))
		Me._cmdSelectCompanies_1.Location = New System.Drawing.Point(102, 409)
		Me._cmdSelectCompanies_1.Name = "_cmdSelectCompanies_1"
		Me._cmdSelectCompanies_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdSelectCompanies_1.Size = New System.Drawing.Size(74, 33)
		Me._cmdSelectCompanies_1.TabIndex = 7
		Me._cmdSelectCompanies_1.Text = "&Unselect All"
		Me.ToolTip1.SetToolTip(Me._cmdSelectCompanies_1, "Click to clear the currently-selected Companies")
		Me._cmdSelectCompanies_1.UseVisualStyleBackColor = False
		'
		'cmdInvertSelection
		'
		Me.cmdInvertSelection.BackColor = System.Drawing.SystemColors.Control
		Me.cmdInvertSelection.CausesValidation = False
		Me.cmdInvertSelection.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdInvertSelection.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdInvertSelection.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdInvertSelection.Location = New System.Drawing.Point(181, 409)
		Me.cmdInvertSelection.Name = "cmdInvertSelection"
		Me.cmdInvertSelection.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdInvertSelection.Size = New System.Drawing.Size(74, 33)
		Me.cmdInvertSelection.TabIndex = 8
		Me.cmdInvertSelection.Text = "&Invert Selection"
		Me.ToolTip1.SetToolTip(Me.cmdInvertSelection, "Click to select all the unselected Companies and unselect all the selected Compan" & _
		"ies")
		Me.cmdInvertSelection.UseVisualStyleBackColor = False
		'
		'_optListCompanies_1
		'
		Me._optListCompanies_1.BackColor = System.Drawing.SystemColors.Control
		Me._optListCompanies_1.Checked = True
		Me._optListCompanies_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optListCompanies_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optListCompanies_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optListCompanies.SetIndex(Me._optListCompanies_1, CType(1, Short))
		Me._optListCompanies_1.Location = New System.Drawing.Point(8, 12)
		Me._optListCompanies_1.Name = "_optListCompanies_1"
		Me._optListCompanies_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optListCompanies_1.Size = New System.Drawing.Size(169, 13)
		Me._optListCompanies_1.TabIndex = 49
		Me._optListCompanies_1.TabStop = True
		Me._optListCompanies_1.Text = "&All Companies"
		Me.ToolTip1.SetToolTip(Me._optListCompanies_1, "Select this option to list all Companies, including those that have already been " & _
		"migrated")
		Me._optListCompanies_1.UseVisualStyleBackColor = False
		'
		'_optListCompanies_0
		'
		Me._optListCompanies_0.BackColor = System.Drawing.SystemColors.Control
		Me._optListCompanies_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optListCompanies_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optListCompanies_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optListCompanies.SetIndex(Me._optListCompanies_0, CType(0, Short))
		Me._optListCompanies_0.Location = New System.Drawing.Point(8, 28)
		Me._optListCompanies_0.Name = "_optListCompanies_0"
		Me._optListCompanies_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optListCompanies_0.Size = New System.Drawing.Size(169, 13)
		Me._optListCompanies_0.TabIndex = 48
		Me._optListCompanies_0.TabStop = True
		Me._optListCompanies_0.Text = "&Non-Migrated Companies Only"
		Me.ToolTip1.SetToolTip(Me._optListCompanies_0, "Select this option to list only those Companies that have not yet been migrated")
		Me._optListCompanies_0.UseVisualStyleBackColor = False
		'
		'_fraWizard_3
		'
		Me._fraWizard_3.BackColor = System.Drawing.SystemColors.Control
		Me._fraWizard_3.Controls.Add(Me.Label18)
		Me._fraWizard_3.Controls.Add(Me.lblScottishRate1)
		Me._fraWizard_3.Controls.Add(Me.lblScottishtax1)
		Me._fraWizard_3.Controls.Add(Me.Label6)
		Me._fraWizard_3.Controls.Add(Me.Label15)
		Me._fraWizard_3.Controls.Add(Me.lblTaxCodeUplift3)
		Me._fraWizard_3.Controls.Add(Me._cmdBack_3)
		Me._fraWizard_3.Controls.Add(Me.cmdNo)
		Me._fraWizard_3.Controls.Add(Me._cmdContinue_3)
		Me._fraWizard_3.Controls.Add(Me.Label17)
		Me._fraWizard_3.Controls.Add(Me.lblTaxCodeUplift1)
		Me._fraWizard_3.Controls.Add(Me.lblTaxCodeUplift2)
		Me._fraWizard_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraWizard_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraWizard.SetIndex(Me._fraWizard_3, CType(3, Short))
		Me._fraWizard_3.Location = New System.Drawing.Point(1101, 29)
		Me._fraWizard_3.Name = "_fraWizard_3"
		Me._fraWizard_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraWizard_3.Size = New System.Drawing.Size(450, 451)
		Me._fraWizard_3.TabIndex = 28
		Me._fraWizard_3.TabStop = False
		Me._fraWizard_3.Text = "Tax Code Uplift"
		'
		'Label18
		'
		Me.Label18.BackColor = System.Drawing.SystemColors.Control
		Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label18.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label18.ForeColor = System.Drawing.Color.Red
		Me.Label18.Location = New System.Drawing.Point(17, 326)
		Me.Label18.Name = "Label18"
		Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label18.Size = New System.Drawing.Size(418, 41)
		Me.Label18.TabIndex = 41
		Me.Label18.Text = "b) Viewing Tax Code notices for the company on the HMRC website."
		'
		'lblScottishRate1
		'
		Me.lblScottishRate1.BackColor = System.Drawing.SystemColors.Control
		Me.lblScottishRate1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblScottishRate1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblScottishRate1.ForeColor = System.Drawing.Color.Red
		Me.lblScottishRate1.Location = New System.Drawing.Point(17, 285)
		Me.lblScottishRate1.Name = "lblScottishRate1"
		Me.lblScottishRate1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblScottishRate1.Size = New System.Drawing.Size(418, 41)
		Me.lblScottishRate1.TabIndex = 40
		Me.lblScottishRate1.Text = "a) Retrieving the P9X (2016) coding notices from HMRC using the Payroll Desktop V" & _
		"iewer. This will allow export of revised tax codes for employees including their" & _
		" Tax Regime"
		'
		'lblScottishtax1
		'
		Me.lblScottishtax1.BackColor = System.Drawing.SystemColors.Control
		Me.lblScottishtax1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblScottishtax1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblScottishtax1.ForeColor = System.Drawing.Color.Red
		Me.lblScottishtax1.Location = New System.Drawing.Point(17, 244)
		Me.lblScottishtax1.Name = "lblScottishtax1"
		Me.lblScottishtax1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblScottishtax1.Size = New System.Drawing.Size(418, 41)
		Me.lblScottishtax1.TabIndex = 39
		Me.lblScottishtax1.Text = "You will need to check whether employees are Scottish Rate tax payers. This can b" & _
		"e done by either :"
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.Color.Red
		Me.Label6.Location = New System.Drawing.Point(17, 224)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(392, 20)
		Me.Label6.TabIndex = 38
		Me.Label6.Text = "Scottish Rate of Income Tax"
		'
		'Label15
		'
		Me.Label15.BackColor = System.Drawing.SystemColors.Control
		Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label15.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label15.Location = New System.Drawing.Point(168, 369)
		Me.Label15.Name = "Label15"
		Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label15.Size = New System.Drawing.Size(235, 21)
		Me.Label15.TabIndex = 37
		Me.Label15.Text = "Do you want to uplift employees tax codes?"
		'
		'lblTaxCodeUplift3
		'
		Me.lblTaxCodeUplift3.BackColor = System.Drawing.SystemColors.Control
		Me.lblTaxCodeUplift3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTaxCodeUplift3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTaxCodeUplift3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTaxCodeUplift3.Location = New System.Drawing.Point(17, 160)
		Me.lblTaxCodeUplift3.Name = "lblTaxCodeUplift3"
		Me.lblTaxCodeUplift3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTaxCodeUplift3.Size = New System.Drawing.Size(395, 57)
		Me.lblTaxCodeUplift3.TabIndex = 36
		Me.lblTaxCodeUplift3.Text = "Employees who elect to transfer personal allowances can only do so after 6th Apri" & _
		"l 2015 and you will receive a tax code notification from HMRC to advise you of a" & _
		"ny change."
		'
		'_cmdBack_3
		'
		Me._cmdBack_3.BackColor = System.Drawing.SystemColors.Control
		Me._cmdBack_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdBack_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdBack_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBack.SetIndex(Me._cmdBack_3, CType(3, Short))
		Me._cmdBack_3.Location = New System.Drawing.Point(194, 409)
		Me._cmdBack_3.Name = "_cmdBack_3"
		Me._cmdBack_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdBack_3.Size = New System.Drawing.Size(85, 33)
		Me._cmdBack_3.TabIndex = 12
		Me._cmdBack_3.Text = "&Back"
		Me._cmdBack_3.UseVisualStyleBackColor = False
		'
		'cmdNo
		'
		Me.cmdNo.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNo.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdNo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNo.Location = New System.Drawing.Point(362, 409)
		Me.cmdNo.Name = "cmdNo"
		Me.cmdNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNo.Size = New System.Drawing.Size(73, 33)
		Me.cmdNo.TabIndex = 14
		Me.cmdNo.Text = "&No"
		Me.cmdNo.UseVisualStyleBackColor = False
		'
		'_cmdContinue_3
		'
		Me._cmdContinue_3.BackColor = System.Drawing.SystemColors.Control
		Me._cmdContinue_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdContinue_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdContinue_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdContinue.SetIndex(Me._cmdContinue_3, CType(3, Short))
		Me._cmdContinue_3.Location = New System.Drawing.Point(282, 409)
		Me._cmdContinue_3.Name = "_cmdContinue_3"
		Me._cmdContinue_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdContinue_3.Size = New System.Drawing.Size(73, 33)
		Me._cmdContinue_3.TabIndex = 13
		Me._cmdContinue_3.Text = "&Yes"
		Me._cmdContinue_3.UseVisualStyleBackColor = False
		'
		'Label17
		'
		Me.Label17.BackColor = System.Drawing.SystemColors.Control
		Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label17.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label17.Location = New System.Drawing.Point(16, 24)
		Me.Label17.Name = "Label17"
		Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label17.Size = New System.Drawing.Size(385, 25)
		Me.Label17.TabIndex = 35
		Me.Label17.Text = "Do you want to uplift employee's tax codes?"
		Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblTaxCodeUplift1
		'
		Me.lblTaxCodeUplift1.BackColor = System.Drawing.SystemColors.Control
		Me.lblTaxCodeUplift1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTaxCodeUplift1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTaxCodeUplift1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTaxCodeUplift1.Location = New System.Drawing.Point(17, 48)
		Me.lblTaxCodeUplift1.Name = "lblTaxCodeUplift1"
		Me.lblTaxCodeUplift1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTaxCodeUplift1.Size = New System.Drawing.Size(395, 40)
		Me.lblTaxCodeUplift1.TabIndex = 34
		Me.lblTaxCodeUplift1.Text = "In his Pre-Budget Statement the Chancellor of the Exchequer announced that the inc" & _
		"ome tax personal allowance will be increased to £4,895 for 2005-2006."
		'
		'lblTaxCodeUplift2
		'
		Me.lblTaxCodeUplift2.BackColor = System.Drawing.SystemColors.Control
		Me.lblTaxCodeUplift2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTaxCodeUplift2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTaxCodeUplift2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTaxCodeUplift2.Location = New System.Drawing.Point(17, 88)
		Me.lblTaxCodeUplift2.Name = "lblTaxCodeUplift2"
		Me.lblTaxCodeUplift2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTaxCodeUplift2.Size = New System.Drawing.Size(395, 57)
		Me.lblTaxCodeUplift2.TabIndex = 33
		Me.lblTaxCodeUplift2.Text = resources.GetString("lblTaxCodeUplift2.Text")
		'
		'_fraWizard_1
		'
		Me._fraWizard_1.BackColor = System.Drawing.SystemColors.Control
		Me._fraWizard_1.Controls.Add(Me._cmdBack_1)
		Me._fraWizard_1.Controls.Add(Me._cmdBrowse_0)
		Me._fraWizard_1.Controls.Add(Me.txtSourceFolder)
		Me._fraWizard_1.Controls.Add(Me._cmdContinue_1)
		Me._fraWizard_1.Controls.Add(Me._cmdExit_1)
		Me._fraWizard_1.Controls.Add(Me.Label7)
		Me._fraWizard_1.Controls.Add(Me.lblLastYearsData1)
		Me._fraWizard_1.Controls.Add(Me.lblLastYearsData2)
		Me._fraWizard_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraWizard_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraWizard.SetIndex(Me._fraWizard_1, CType(1, Short))
		Me._fraWizard_1.Location = New System.Drawing.Point(1129, 466)
		Me._fraWizard_1.Name = "_fraWizard_1"
		Me._fraWizard_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraWizard_1.Size = New System.Drawing.Size(450, 451)
		Me._fraWizard_1.TabIndex = 26
		Me._fraWizard_1.TabStop = False
		Me._fraWizard_1.Text = "Source Folder"
		'
		'_cmdBack_1
		'
		Me._cmdBack_1.BackColor = System.Drawing.SystemColors.Control
		Me._cmdBack_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdBack_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdBack_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBack.SetIndex(Me._cmdBack_1, CType(1, Short))
		Me._cmdBack_1.Location = New System.Drawing.Point(32, 409)
		Me._cmdBack_1.Name = "_cmdBack_1"
		Me._cmdBack_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdBack_1.Size = New System.Drawing.Size(85, 33)
		Me._cmdBack_1.TabIndex = 4
		Me._cmdBack_1.Text = "Back"
		Me._cmdBack_1.UseVisualStyleBackColor = False
		Me._cmdBack_1.Visible = False
		'
		'txtSourceFolder
		'
		Me.txtSourceFolder.AcceptsReturn = True
		Me.txtSourceFolder.BackColor = System.Drawing.SystemColors.Window
		Me.txtSourceFolder.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSourceFolder.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSourceFolder.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSourceFolder.Location = New System.Drawing.Point(25, 200)
		Me.txtSourceFolder.MaxLength = 0
		Me.txtSourceFolder.Name = "txtSourceFolder"
		Me.txtSourceFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSourceFolder.Size = New System.Drawing.Size(340, 20)
		Me.txtSourceFolder.TabIndex = 46
		'
		'_cmdContinue_1
		'
		Me._cmdContinue_1.BackColor = System.Drawing.SystemColors.Control
		Me._cmdContinue_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdContinue_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdContinue_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdContinue.SetIndex(Me._cmdContinue_1, CType(1, Short))
		Me._cmdContinue_1.Location = New System.Drawing.Point(248, 409)
		Me._cmdContinue_1.Name = "_cmdContinue_1"
		Me._cmdContinue_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdContinue_1.Size = New System.Drawing.Size(85, 33)
		Me._cmdContinue_1.TabIndex = 5
		Me._cmdContinue_1.Text = "&Continue"
		Me._cmdContinue_1.UseVisualStyleBackColor = False
		'
		'_cmdExit_1
		'
		Me._cmdExit_1.BackColor = System.Drawing.SystemColors.Control
		Me._cmdExit_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdExit_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdExit_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExit.SetIndex(Me._cmdExit_1, CType(1, Short))
		Me._cmdExit_1.Location = New System.Drawing.Point(336, 409)
		Me._cmdExit_1.Name = "_cmdExit_1"
		Me._cmdExit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdExit_1.Size = New System.Drawing.Size(85, 33)
		Me._cmdExit_1.TabIndex = 6
		Me._cmdExit_1.Text = "&Exit"
		Me._cmdExit_1.UseVisualStyleBackColor = False
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(21, 24)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(425, 22)
		Me.Label7.TabIndex = 32
		Me.Label7.Text = "Select the folder where last years application is held"
		'
		'lblLastYearsData1
		'
		Me.lblLastYearsData1.BackColor = System.Drawing.SystemColors.Control
		Me.lblLastYearsData1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLastYearsData1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLastYearsData1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLastYearsData1.Location = New System.Drawing.Point(21, 64)
		Me.lblLastYearsData1.Name = "lblLastYearsData1"
		Me.lblLastYearsData1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLastYearsData1.Size = New System.Drawing.Size(392, 57)
		Me.lblLastYearsData1.TabIndex = 31
		Me.lblLastYearsData1.Text = resources.GetString("lblLastYearsData1.Text")
		'
		'lblLastYearsData2
		'
		Me.lblLastYearsData2.BackColor = System.Drawing.SystemColors.Control
		Me.lblLastYearsData2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLastYearsData2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLastYearsData2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLastYearsData2.Location = New System.Drawing.Point(21, 128)
		Me.lblLastYearsData2.Name = "lblLastYearsData2"
		Me.lblLastYearsData2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLastYearsData2.Size = New System.Drawing.Size(392, 57)
		Me.lblLastYearsData2.TabIndex = 30
		Me.lblLastYearsData2.Text = resources.GetString("lblLastYearsData2.Text")
		'
		'_fraWizard_0
		'
		Me._fraWizard_0.BackColor = System.Drawing.SystemColors.Control
		Me._fraWizard_0.Controls.Add(Me.lblSER2)
		Me._fraWizard_0.Controls.Add(Me.lblSER1)
		Me._fraWizard_0.Controls.Add(Me.lblSERCaption)
		Me._fraWizard_0.Controls.Add(Me._cmdBack_0)
		Me._fraWizard_0.Controls.Add(Me._cmdExit_0)
		Me._fraWizard_0.Controls.Add(Me._cmdContinue_0)
		Me._fraWizard_0.Controls.Add(Me.Label1)
		Me._fraWizard_0.Controls.Add(Me.Label2)
		Me._fraWizard_0.Controls.Add(Me.Label3)
		Me._fraWizard_0.Controls.Add(Me.lblArchive)
		Me._fraWizard_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraWizard_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraWizard.SetIndex(Me._fraWizard_0, CType(0, Short))
		Me._fraWizard_0.Location = New System.Drawing.Point(42, 574)
		Me._fraWizard_0.Name = "_fraWizard_0"
		Me._fraWizard_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraWizard_0.Size = New System.Drawing.Size(450, 451)
		Me._fraWizard_0.TabIndex = 21
		Me._fraWizard_0.TabStop = False
		Me._fraWizard_0.Text = "Warning"
		'
		'lblSER2
		'
		Me.lblSER2.BackColor = System.Drawing.SystemColors.Control
		Me.lblSER2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSER2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSER2.ForeColor = System.Drawing.Color.Red
		Me.lblSER2.Location = New System.Drawing.Point(16, 313)
		Me.lblSER2.Name = "lblSER2"
		Me.lblSER2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSER2.Size = New System.Drawing.Size(361, 57)
		Me.lblSER2.TabIndex = 66
		Me.lblSER2.Text = "Companies that have increased their personnel count, or have increased employees " & _
		"pay, should check that they are still entitled to this relief in the new tax yea" & _
		"r."
		'
		'lblSER1
		'
		Me.lblSER1.BackColor = System.Drawing.SystemColors.Control
		Me.lblSER1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSER1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSER1.ForeColor = System.Drawing.Color.Red
		Me.lblSER1.Location = New System.Drawing.Point(16, 256)
		Me.lblSER1.Name = "lblSER1"
		Me.lblSER1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSER1.Size = New System.Drawing.Size(361, 57)
		Me.lblSER1.TabIndex = 65
		Me.lblSER1.Text = "NOTE:- Companies that have Small Employer Relief on statutory payments indicated " & _
		"will be migrated with this indicator set."
		'
		'lblSERCaption
		'
		Me.lblSERCaption.BackColor = System.Drawing.SystemColors.Control
		Me.lblSERCaption.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSERCaption.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
		Me.lblSERCaption.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSERCaption.Location = New System.Drawing.Point(16, 223)
		Me.lblSERCaption.Name = "lblSERCaption"
		Me.lblSERCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSERCaption.Size = New System.Drawing.Size(289, 15)
		Me.lblSERCaption.TabIndex = 64
		Me.lblSERCaption.Text = "SMALL EMPLOYER RELIEF WARNING!"
		'
		'_cmdBack_0
		'
		Me._cmdBack_0.BackColor = System.Drawing.SystemColors.Control
		Me._cmdBack_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdBack_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdBack_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBack.SetIndex(Me._cmdBack_0, CType(0, Short))
		Me._cmdBack_0.Location = New System.Drawing.Point(80, 409)
		Me._cmdBack_0.Name = "_cmdBack_0"
		Me._cmdBack_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdBack_0.Size = New System.Drawing.Size(85, 33)
		Me._cmdBack_0.TabIndex = 0
		Me._cmdBack_0.Text = "Back"
		Me._cmdBack_0.UseVisualStyleBackColor = False
		Me._cmdBack_0.Visible = False
		'
		'_cmdExit_0
		'
		Me._cmdExit_0.BackColor = System.Drawing.SystemColors.Control
		Me._cmdExit_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdExit_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdExit_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExit.SetIndex(Me._cmdExit_0, CType(0, Short))
		Me._cmdExit_0.Location = New System.Drawing.Point(336, 409)
		Me._cmdExit_0.Name = "_cmdExit_0"
		Me._cmdExit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdExit_0.Size = New System.Drawing.Size(85, 33)
		Me._cmdExit_0.TabIndex = 2
		Me._cmdExit_0.Text = "&Exit"
		Me._cmdExit_0.UseVisualStyleBackColor = False
		'
		'_cmdContinue_0
		'
		Me._cmdContinue_0.BackColor = System.Drawing.SystemColors.Control
		Me._cmdContinue_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdContinue_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdContinue_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdContinue.SetIndex(Me._cmdContinue_0, CType(0, Short))
		Me._cmdContinue_0.Location = New System.Drawing.Point(248, 409)
		Me._cmdContinue_0.Name = "_cmdContinue_0"
		Me._cmdContinue_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdContinue_0.Size = New System.Drawing.Size(85, 33)
		Me._cmdContinue_0.TabIndex = 1
		Me._cmdContinue_0.Text = "&Continue"
		Me._cmdContinue_0.UseVisualStyleBackColor = False
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.Color.Red
		Me.Label1.Location = New System.Drawing.Point(16, 24)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(398, 25)
		Me.Label1.TabIndex = 25
		Me.Label1.Text = "WARNING!"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(16, 56)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(345, 17)
		Me.Label2.TabIndex = 24
		Me.Label2.Text = "You are about to run the Migration Utility"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(16, 83)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(361, 49)
		Me.Label3.TabIndex = 23
		Me.Label3.Text = "Before continuing with this process you should ensure that you have taken an up-t" & _
		"o-date archive copy of your existing Payroll data"
		'
		'lblArchive
		'
		Me.lblArchive.BackColor = System.Drawing.SystemColors.Control
		Me.lblArchive.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblArchive.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblArchive.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblArchive.Location = New System.Drawing.Point(16, 135)
		Me.lblArchive.Name = "lblArchive"
		Me.lblArchive.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblArchive.Size = New System.Drawing.Size(361, 45)
		Me.lblArchive.TabIndex = 22
		Me.lblArchive.Text = "If you need to make an up-to-date archive copy then close this Year End utility, " & _
		"make the archive copy, and then re-run this utility"
		'
		'fraP9X
		'
		Me.fraP9X.BackColor = System.Drawing.SystemColors.Control
		Me.fraP9X.Controls.Add(Me.Label8)
		Me.fraP9X.Controls.Add(Me.Label13)
		Me.fraP9X.Controls.Add(Me.Label14)
		Me.fraP9X.Controls.Add(Me._lblTaxCodeUplift_1)
		Me.fraP9X.Controls.Add(Me._lblTaxCodeGroup_1)
		Me.fraP9X.Controls.Add(Me._lblTaxCodeUplift_0)
		Me.fraP9X.Controls.Add(Me._lblTaxCodeGroup_0)
		Me.fraP9X.Controls.Add(Me._lblTaxCodeUplift_3)
		Me.fraP9X.Controls.Add(Me._lblTaxCodeGroup_3)
		Me.fraP9X.Controls.Add(Me._lblTaxCodeUplift_2)
		Me.fraP9X.Controls.Add(Me._lblTaxCodeGroup_2)
		Me.fraP9X.Controls.Add(Me._lblFormLabel_0)
		Me.fraP9X.Controls.Add(Me._lblFormLabel_1)
		Me.fraP9X.Controls.Add(Me._lblTaxCodeGroup_7)
		Me.fraP9X.Controls.Add(Me._lblTaxCodeUplift_7)
		Me.fraP9X.Controls.Add(Me._lblTaxCodeGroup_6)
		Me.fraP9X.Controls.Add(Me._lblTaxCodeUplift_6)
		Me.fraP9X.Controls.Add(Me._lblTaxCodeUplift_5)
		Me.fraP9X.Controls.Add(Me._lblTaxCodeGroup_5)
		Me.fraP9X.Controls.Add(Me._lblTaxCodeUplift_4)
		Me.fraP9X.Controls.Add(Me._lblTaxCodeGroup_4)
		Me.fraP9X.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraP9X.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraP9X.Location = New System.Drawing.Point(24, 188)
		Me.fraP9X.Name = "fraP9X"
		Me.fraP9X.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraP9X.Size = New System.Drawing.Size(377, 156)
		Me.fraP9X.TabIndex = 61
		Me.fraP9X.TabStop = False
		Me.fraP9X.Text = "P9X (2005)"
		'
		'Label8
		'
		Me.Label8.BackColor = System.Drawing.SystemColors.Control
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Location = New System.Drawing.Point(192, 40)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(161, 65)
		Me.Label8.TabIndex = 82
		Me.Label8.Text = "Note that all Week 1 / Month 1 settings will be reset"
		'
		'Label13
		'
		Me.Label13.BackColor = System.Drawing.SystemColors.Control
		Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label13.Location = New System.Drawing.Point(120, 16)
		Me.Label13.Name = "Label13"
		Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label13.Size = New System.Drawing.Size(65, 17)
		Me.Label13.TabIndex = 81
		Me.Label13.Text = "Uplift"
		'
		'Label14
		'
		Me.Label14.BackColor = System.Drawing.SystemColors.Control
		Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label14.Location = New System.Drawing.Point(8, 16)
		Me.Label14.Name = "Label14"
		Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label14.Size = New System.Drawing.Size(49, 17)
		Me.Label14.TabIndex = 80
		Me.Label14.Text = "Code"
		'
		'_lblTaxCodeUplift_1
		'
		Me._lblTaxCodeUplift_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeUplift_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeUplift_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeUplift_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeUplift_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTaxCodeUplift.SetIndex(Me._lblTaxCodeUplift_1, CType(1, Short))
		Me._lblTaxCodeUplift_1.Location = New System.Drawing.Point(120, 64)
		Me._lblTaxCodeUplift_1.Name = "_lblTaxCodeUplift_1"
		Me._lblTaxCodeUplift_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeUplift_1.Size = New System.Drawing.Size(49, 21)
		Me._lblTaxCodeUplift_1.TabIndex = 79
		Me._lblTaxCodeUplift_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblTaxCodeGroup_1
		'
		Me._lblTaxCodeGroup_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeGroup_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeGroup_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeGroup_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeGroup_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTaxCodeGroup.SetIndex(Me._lblTaxCodeGroup_1, CType(1, Short))
		Me._lblTaxCodeGroup_1.Location = New System.Drawing.Point(8, 64)
		Me._lblTaxCodeGroup_1.Name = "_lblTaxCodeGroup_1"
		Me._lblTaxCodeGroup_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeGroup_1.Size = New System.Drawing.Size(105, 21)
		Me._lblTaxCodeGroup_1.TabIndex = 78
		'
		'_lblTaxCodeUplift_0
		'
		Me._lblTaxCodeUplift_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeUplift_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeUplift_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeUplift_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeUplift_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTaxCodeUplift.SetIndex(Me._lblTaxCodeUplift_0, CType(0, Short))
		Me._lblTaxCodeUplift_0.Location = New System.Drawing.Point(120, 40)
		Me._lblTaxCodeUplift_0.Name = "_lblTaxCodeUplift_0"
		Me._lblTaxCodeUplift_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeUplift_0.Size = New System.Drawing.Size(49, 21)
		Me._lblTaxCodeUplift_0.TabIndex = 77
		Me._lblTaxCodeUplift_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblTaxCodeGroup_0
		'
		Me._lblTaxCodeGroup_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeGroup_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeGroup_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeGroup_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeGroup_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTaxCodeGroup.SetIndex(Me._lblTaxCodeGroup_0, CType(0, Short))
		Me._lblTaxCodeGroup_0.Location = New System.Drawing.Point(8, 40)
		Me._lblTaxCodeGroup_0.Name = "_lblTaxCodeGroup_0"
		Me._lblTaxCodeGroup_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeGroup_0.Size = New System.Drawing.Size(105, 21)
		Me._lblTaxCodeGroup_0.TabIndex = 76
		'
		'_lblTaxCodeUplift_3
		'
		Me._lblTaxCodeUplift_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeUplift_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeUplift_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeUplift_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeUplift_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTaxCodeUplift.SetIndex(Me._lblTaxCodeUplift_3, CType(3, Short))
		Me._lblTaxCodeUplift_3.Location = New System.Drawing.Point(120, 112)
		Me._lblTaxCodeUplift_3.Name = "_lblTaxCodeUplift_3"
		Me._lblTaxCodeUplift_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeUplift_3.Size = New System.Drawing.Size(49, 21)
		Me._lblTaxCodeUplift_3.TabIndex = 75
		Me._lblTaxCodeUplift_3.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblTaxCodeGroup_3
		'
		Me._lblTaxCodeGroup_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeGroup_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeGroup_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeGroup_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeGroup_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTaxCodeGroup.SetIndex(Me._lblTaxCodeGroup_3, CType(3, Short))
		Me._lblTaxCodeGroup_3.Location = New System.Drawing.Point(8, 112)
		Me._lblTaxCodeGroup_3.Name = "_lblTaxCodeGroup_3"
		Me._lblTaxCodeGroup_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeGroup_3.Size = New System.Drawing.Size(105, 21)
		Me._lblTaxCodeGroup_3.TabIndex = 74
		'
		'_lblTaxCodeUplift_2
		'
		Me._lblTaxCodeUplift_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeUplift_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeUplift_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeUplift_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeUplift_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTaxCodeUplift.SetIndex(Me._lblTaxCodeUplift_2, CType(2, Short))
		Me._lblTaxCodeUplift_2.Location = New System.Drawing.Point(120, 88)
		Me._lblTaxCodeUplift_2.Name = "_lblTaxCodeUplift_2"
		Me._lblTaxCodeUplift_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeUplift_2.Size = New System.Drawing.Size(49, 21)
		Me._lblTaxCodeUplift_2.TabIndex = 73
		Me._lblTaxCodeUplift_2.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblTaxCodeGroup_2
		'
		Me._lblTaxCodeGroup_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeGroup_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeGroup_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeGroup_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeGroup_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTaxCodeGroup.SetIndex(Me._lblTaxCodeGroup_2, CType(2, Short))
		Me._lblTaxCodeGroup_2.Location = New System.Drawing.Point(8, 88)
		Me._lblTaxCodeGroup_2.Name = "_lblTaxCodeGroup_2"
		Me._lblTaxCodeGroup_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeGroup_2.Size = New System.Drawing.Size(105, 21)
		Me._lblTaxCodeGroup_2.TabIndex = 72
		'
		'_lblFormLabel_0
		'
		Me._lblFormLabel_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblFormLabel_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblFormLabel_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblFormLabel_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFormLabel.SetIndex(Me._lblFormLabel_0, CType(0, Short))
		Me._lblFormLabel_0.Location = New System.Drawing.Point(184, 24)
		Me._lblFormLabel_0.Name = "_lblFormLabel_0"
		Me._lblFormLabel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblFormLabel_0.Size = New System.Drawing.Size(37, 13)
		Me._lblFormLabel_0.TabIndex = 71
		Me._lblFormLabel_0.Text = "Code"
		Me._lblFormLabel_0.Visible = False
		'
		'_lblFormLabel_1
		'
		Me._lblFormLabel_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblFormLabel_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblFormLabel_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblFormLabel_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFormLabel.SetIndex(Me._lblFormLabel_1, CType(1, Short))
		Me._lblFormLabel_1.Location = New System.Drawing.Point(308, 24)
		Me._lblFormLabel_1.Name = "_lblFormLabel_1"
		Me._lblFormLabel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblFormLabel_1.Size = New System.Drawing.Size(29, 13)
		Me._lblFormLabel_1.TabIndex = 70
		Me._lblFormLabel_1.Text = "Uplift"
		Me._lblFormLabel_1.Visible = False
		'
		'_lblTaxCodeGroup_7
		'
		Me._lblTaxCodeGroup_7.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeGroup_7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeGroup_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeGroup_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeGroup_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTaxCodeGroup.SetIndex(Me._lblTaxCodeGroup_7, CType(7, Short))
		Me._lblTaxCodeGroup_7.Location = New System.Drawing.Point(176, 112)
		Me._lblTaxCodeGroup_7.Name = "_lblTaxCodeGroup_7"
		Me._lblTaxCodeGroup_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeGroup_7.Size = New System.Drawing.Size(105, 21)
		Me._lblTaxCodeGroup_7.TabIndex = 69
		Me._lblTaxCodeGroup_7.Visible = False
		'
		'_lblTaxCodeUplift_7
		'
		Me._lblTaxCodeUplift_7.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeUplift_7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeUplift_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeUplift_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeUplift_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTaxCodeUplift.SetIndex(Me._lblTaxCodeUplift_7, CType(7, Short))
		Me._lblTaxCodeUplift_7.Location = New System.Drawing.Point(288, 112)
		Me._lblTaxCodeUplift_7.Name = "_lblTaxCodeUplift_7"
		Me._lblTaxCodeUplift_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeUplift_7.Size = New System.Drawing.Size(49, 21)
		Me._lblTaxCodeUplift_7.TabIndex = 68
		Me._lblTaxCodeUplift_7.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblTaxCodeUplift_7.Visible = False
		'
		'_lblTaxCodeGroup_6
		'
		Me._lblTaxCodeGroup_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeGroup_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeGroup_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeGroup_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeGroup_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTaxCodeGroup.SetIndex(Me._lblTaxCodeGroup_6, CType(6, Short))
		Me._lblTaxCodeGroup_6.Location = New System.Drawing.Point(176, 88)
		Me._lblTaxCodeGroup_6.Name = "_lblTaxCodeGroup_6"
		Me._lblTaxCodeGroup_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeGroup_6.Size = New System.Drawing.Size(105, 21)
		Me._lblTaxCodeGroup_6.TabIndex = 67
		Me._lblTaxCodeGroup_6.Visible = False
		'
		'_lblTaxCodeUplift_6
		'
		Me._lblTaxCodeUplift_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeUplift_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeUplift_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeUplift_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeUplift_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTaxCodeUplift.SetIndex(Me._lblTaxCodeUplift_6, CType(6, Short))
		Me._lblTaxCodeUplift_6.Location = New System.Drawing.Point(288, 88)
		Me._lblTaxCodeUplift_6.Name = "_lblTaxCodeUplift_6"
		Me._lblTaxCodeUplift_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeUplift_6.Size = New System.Drawing.Size(49, 21)
		Me._lblTaxCodeUplift_6.TabIndex = 66
		Me._lblTaxCodeUplift_6.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblTaxCodeUplift_6.Visible = False
		'
		'_lblTaxCodeUplift_5
		'
		Me._lblTaxCodeUplift_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeUplift_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeUplift_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeUplift_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeUplift_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTaxCodeUplift.SetIndex(Me._lblTaxCodeUplift_5, CType(5, Short))
		Me._lblTaxCodeUplift_5.Location = New System.Drawing.Point(288, 64)
		Me._lblTaxCodeUplift_5.Name = "_lblTaxCodeUplift_5"
		Me._lblTaxCodeUplift_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeUplift_5.Size = New System.Drawing.Size(49, 21)
		Me._lblTaxCodeUplift_5.TabIndex = 65
		Me._lblTaxCodeUplift_5.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblTaxCodeUplift_5.Visible = False
		'
		'_lblTaxCodeGroup_5
		'
		Me._lblTaxCodeGroup_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeGroup_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeGroup_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeGroup_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeGroup_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTaxCodeGroup.SetIndex(Me._lblTaxCodeGroup_5, CType(5, Short))
		Me._lblTaxCodeGroup_5.Location = New System.Drawing.Point(176, 64)
		Me._lblTaxCodeGroup_5.Name = "_lblTaxCodeGroup_5"
		Me._lblTaxCodeGroup_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeGroup_5.Size = New System.Drawing.Size(105, 21)
		Me._lblTaxCodeGroup_5.TabIndex = 64
		Me._lblTaxCodeGroup_5.Visible = False
		'
		'_lblTaxCodeUplift_4
		'
		Me._lblTaxCodeUplift_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeUplift_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeUplift_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeUplift_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeUplift_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTaxCodeUplift.SetIndex(Me._lblTaxCodeUplift_4, CType(4, Short))
		Me._lblTaxCodeUplift_4.Location = New System.Drawing.Point(288, 40)
		Me._lblTaxCodeUplift_4.Name = "_lblTaxCodeUplift_4"
		Me._lblTaxCodeUplift_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeUplift_4.Size = New System.Drawing.Size(49, 21)
		Me._lblTaxCodeUplift_4.TabIndex = 63
		Me._lblTaxCodeUplift_4.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblTaxCodeUplift_4.Visible = False
		'
		'_lblTaxCodeGroup_4
		'
		Me._lblTaxCodeGroup_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeGroup_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeGroup_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeGroup_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeGroup_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTaxCodeGroup.SetIndex(Me._lblTaxCodeGroup_4, CType(4, Short))
		Me._lblTaxCodeGroup_4.Location = New System.Drawing.Point(176, 40)
		Me._lblTaxCodeGroup_4.Name = "_lblTaxCodeGroup_4"
		Me._lblTaxCodeGroup_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeGroup_4.Size = New System.Drawing.Size(105, 21)
		Me._lblTaxCodeGroup_4.TabIndex = 62
		Me._lblTaxCodeGroup_4.Visible = False
		'
		'_fraWizard_5
		'
		Me._fraWizard_5.BackColor = System.Drawing.SystemColors.Control
		Me._fraWizard_5.Controls.Add(Me.lblMessage)
		Me._fraWizard_5.Controls.Add(Me._cmdBack_5)
		Me._fraWizard_5.Controls.Add(Me._cmdExit_2)
		Me._fraWizard_5.Controls.Add(Me.cmdView)
		Me._fraWizard_5.Controls.Add(Me.cmdMigrate)
		Me._fraWizard_5.Controls.Add(Me.prgMigration)
		Me._fraWizard_5.Controls.Add(Me.lblCommentsTitle)
		Me._fraWizard_5.Controls.Add(Me.lblCommentsFile)
		Me._fraWizard_5.Controls.Add(Me.lblCompanyCount)
		Me._fraWizard_5.Controls.Add(Me.lblCompanySelectionQty)
		Me._fraWizard_5.Controls.Add(Me.lblCompanyTotalQty)
		Me._fraWizard_5.Controls.Add(Me.lblEmployeeQty)
		Me._fraWizard_5.Controls.Add(Me.lblEmployeeSelectionQty)
		Me._fraWizard_5.Controls.Add(Me.Label32)
		Me._fraWizard_5.Controls.Add(Me.Label31)
		Me._fraWizard_5.Controls.Add(Me.Label30)
		Me._fraWizard_5.Controls.Add(Me.Label29)
		Me._fraWizard_5.Controls.Add(Me.Label28)
		Me._fraWizard_5.Controls.Add(Me.Label21)
		Me._fraWizard_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraWizard_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraWizard.SetIndex(Me._fraWizard_5, CType(5, Short))
		Me._fraWizard_5.Location = New System.Drawing.Point(564, 53)
		Me._fraWizard_5.Name = "_fraWizard_5"
		Me._fraWizard_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraWizard_5.Size = New System.Drawing.Size(504, 451)
		Me._fraWizard_5.TabIndex = 39
		Me._fraWizard_5.TabStop = False
		Me._fraWizard_5.Text = "Progress"
		'
		'lblMessage
		'
		Me.lblMessage.AutoSize = True
		Me.lblMessage.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMessage.Location = New System.Drawing.Point(16, 200)
		Me.lblMessage.MaximumSize = New System.Drawing.Size(420, 0)
		Me.lblMessage.Name = "lblMessage"
		Me.lblMessage.Size = New System.Drawing.Size(43, 14)
		Me.lblMessage.TabIndex = 61
		Me.lblMessage.Text = "Label5"
		'
		'_cmdBack_5
		'
		Me._cmdBack_5.BackColor = System.Drawing.SystemColors.Control
		Me._cmdBack_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdBack_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdBack_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBack.SetIndex(Me._cmdBack_5, CType(5, Short))
		Me._cmdBack_5.Location = New System.Drawing.Point(166, 409)
		Me._cmdBack_5.Name = "_cmdBack_5"
		Me._cmdBack_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdBack_5.Size = New System.Drawing.Size(85, 31)
		Me._cmdBack_5.TabIndex = 18
		Me._cmdBack_5.Text = "&Back"
		Me._cmdBack_5.UseVisualStyleBackColor = False
		'
		'_cmdExit_2
		'
		Me._cmdExit_2.BackColor = System.Drawing.SystemColors.Control
		Me._cmdExit_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdExit_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdExit_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExit.SetIndex(Me._cmdExit_2, CType(2, Short))
		Me._cmdExit_2.Location = New System.Drawing.Point(350, 409)
		Me._cmdExit_2.Name = "_cmdExit_2"
		Me._cmdExit_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdExit_2.Size = New System.Drawing.Size(85, 31)
		Me._cmdExit_2.TabIndex = 20
		Me._cmdExit_2.Text = "&Exit"
		Me._cmdExit_2.UseVisualStyleBackColor = False
		'
		'prgMigration
		'
		Me.prgMigration.Location = New System.Drawing.Point(16, 112)
		Me.prgMigration.Name = "prgMigration"
		Me.prgMigration.Size = New System.Drawing.Size(397, 25)
		Me.prgMigration.TabIndex = 58
		'
		'lblCommentsTitle
		'
		Me.lblCommentsTitle.BackColor = System.Drawing.SystemColors.Control
		Me.lblCommentsTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCommentsTitle.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCommentsTitle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCommentsTitle.Location = New System.Drawing.Point(16, 140)
		Me.lblCommentsTitle.Name = "lblCommentsTitle"
		Me.lblCommentsTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCommentsTitle.Size = New System.Drawing.Size(145, 14)
		Me.lblCommentsTitle.TabIndex = 60
		Me.lblCommentsTitle.Text = "Comments File:"
		'
		'Label32
		'
		Me.Label32.BackColor = System.Drawing.SystemColors.Control
		Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label32.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label32.Location = New System.Drawing.Point(153, 16)
		Me.Label32.Name = "Label32"
		Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label32.Size = New System.Drawing.Size(33, 17)
		Me.Label32.TabIndex = 45
		Me.Label32.Text = "Total"
		'
		'Label31
		'
		Me.Label31.BackColor = System.Drawing.SystemColors.Control
		Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label31.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label31.Location = New System.Drawing.Point(225, 16)
		Me.Label31.Name = "Label31"
		Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label31.Size = New System.Drawing.Size(57, 17)
		Me.Label31.TabIndex = 44
		Me.Label31.Text = "Selected"
		'
		'Label30
		'
		Me.Label30.BackColor = System.Drawing.SystemColors.Control
		Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label30.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label30.Location = New System.Drawing.Point(297, 16)
		Me.Label30.Name = "Label30"
		Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label30.Size = New System.Drawing.Size(65, 17)
		Me.Label30.TabIndex = 43
		Me.Label30.Text = "Processed"
		'
		'Label29
		'
		Me.Label29.BackColor = System.Drawing.SystemColors.Control
		Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label29.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label29.Location = New System.Drawing.Point(15, 48)
		Me.Label29.Name = "Label29"
		Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label29.Size = New System.Drawing.Size(73, 17)
		Me.Label29.TabIndex = 42
		Me.Label29.Text = "Companies"
		'
		'Label28
		'
		Me.Label28.BackColor = System.Drawing.SystemColors.Control
		Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label28.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label28.Location = New System.Drawing.Point(15, 72)
		Me.Label28.Name = "Label28"
		Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label28.Size = New System.Drawing.Size(156, 17)
		Me.Label28.TabIndex = 41
		Me.Label28.Text = "Employees"
		'
		'Label21
		'
		Me.Label21.BackColor = System.Drawing.SystemColors.Control
		Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label21.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label21.Location = New System.Drawing.Point(16, 96)
		Me.Label21.Name = "Label21"
		Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label21.Size = New System.Drawing.Size(250, 17)
		Me.Label21.TabIndex = 40
		Me.Label21.Text = "Employees Migrated"
		'
		'_fraWizard_4
		'
		Me._fraWizard_4.BackColor = System.Drawing.SystemColors.Control
		Me._fraWizard_4.Controls.Add(Me._cmdContinue_4)
		Me._fraWizard_4.Controls.Add(Me._cmdBack_4)
		Me._fraWizard_4.Controls.Add(Me.fraP9X)
		Me._fraWizard_4.Controls.Add(Me.lblUpliftTaxCode)
		Me._fraWizard_4.Controls.Add(Me.lblP9X)
		Me._fraWizard_4.Controls.Add(Me.lblAreYouSure)
		Me._fraWizard_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraWizard_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraWizard.SetIndex(Me._fraWizard_4, CType(4, Short))
		Me._fraWizard_4.Location = New System.Drawing.Point(42, 93)
		Me._fraWizard_4.Name = "_fraWizard_4"
		Me._fraWizard_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraWizard_4.Size = New System.Drawing.Size(450, 451)
		Me._fraWizard_4.TabIndex = 29
		Me._fraWizard_4.TabStop = False
		Me._fraWizard_4.Text = "Tax Code Uplift Warning"
		'
		'_cmdContinue_4
		'
		Me._cmdContinue_4.BackColor = System.Drawing.SystemColors.Control
		Me._cmdContinue_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdContinue_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdContinue_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdContinue.SetIndex(Me._cmdContinue_4, CType(4, Short))
		Me._cmdContinue_4.Location = New System.Drawing.Point(344, 409)
		Me._cmdContinue_4.Name = "_cmdContinue_4"
		Me._cmdContinue_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdContinue_4.Size = New System.Drawing.Size(73, 33)
		Me._cmdContinue_4.TabIndex = 15
		Me._cmdContinue_4.Text = "&Yes"
		Me._cmdContinue_4.UseVisualStyleBackColor = False
		'
		'_cmdBack_4
		'
		Me._cmdBack_4.BackColor = System.Drawing.SystemColors.Control
		Me._cmdBack_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdBack_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdBack_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBack.SetIndex(Me._cmdBack_4, CType(4, Short))
		Me._cmdBack_4.Location = New System.Drawing.Point(264, 409)
		Me._cmdBack_4.Name = "_cmdBack_4"
		Me._cmdBack_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdBack_4.Size = New System.Drawing.Size(73, 33)
		Me._cmdBack_4.TabIndex = 16
		Me._cmdBack_4.Text = "&Back"
		Me._cmdBack_4.UseVisualStyleBackColor = False
		'
		'lblUpliftTaxCode
		'
		Me.lblUpliftTaxCode.BackColor = System.Drawing.SystemColors.Control
		Me.lblUpliftTaxCode.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUpliftTaxCode.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblUpliftTaxCode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUpliftTaxCode.Location = New System.Drawing.Point(32, 40)
		Me.lblUpliftTaxCode.Name = "lblUpliftTaxCode"
		Me.lblUpliftTaxCode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUpliftTaxCode.Size = New System.Drawing.Size(361, 33)
		Me.lblUpliftTaxCode.TabIndex = 38
		Me.lblUpliftTaxCode.Text = "You have/havenot chosen to uplift employees tax automatically during the Year End" & _
		" migration"
		'
		'lblP9X
		'
		Me.lblP9X.BackColor = System.Drawing.SystemColors.Control
		Me.lblP9X.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblP9X.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblP9X.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblP9X.Location = New System.Drawing.Point(32, 96)
		Me.lblP9X.Name = "lblP9X"
		Me.lblP9X.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblP9X.Size = New System.Drawing.Size(361, 41)
		Me.lblP9X.TabIndex = 37
		Me.lblP9X.Text = "The P9X instructions will therefore not be/be carried out."
		'
		'lblAreYouSure
		'
		Me.lblAreYouSure.BackColor = System.Drawing.SystemColors.Control
		Me.lblAreYouSure.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAreYouSure.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAreYouSure.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAreYouSure.Location = New System.Drawing.Point(32, 152)
		Me.lblAreYouSure.Name = "lblAreYouSure"
		Me.lblAreYouSure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAreYouSure.Size = New System.Drawing.Size(369, 41)
		Me.lblAreYouSure.TabIndex = 36
		Me.lblAreYouSure.Text = "Are you sure this is the correct?"
		'
		'_fraWizard_2
		'
		Me._fraWizard_2.BackColor = System.Drawing.SystemColors.Control
		Me._fraWizard_2.Controls.Add(Me.Label5)
		Me._fraWizard_2.Controls.Add(Me.chkAllPayFrequencys)
		Me._fraWizard_2.Controls.Add(Me.fraPayFrequency)
		Me._fraWizard_2.Controls.Add(Me.fraSection)
		Me._fraWizard_2.Controls.Add(Me._cmdBack_2)
		Me._fraWizard_2.Controls.Add(Me._cmdContinue_2)
		Me._fraWizard_2.Controls.Add(Me._cmdSelectCompanies_0)
		Me._fraWizard_2.Controls.Add(Me._cmdSelectCompanies_1)
		Me._fraWizard_2.Controls.Add(Me.cmdInvertSelection)
		Me._fraWizard_2.Controls.Add(Me.lstCompanies)
		Me._fraWizard_2.Controls.Add(Me.fraCompanyOption)
		Me._fraWizard_2.Controls.Add(Me._lblFormLabel_15)
		Me._fraWizard_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraWizard_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraWizard.SetIndex(Me._fraWizard_2, CType(2, Short))
		Me._fraWizard_2.Location = New System.Drawing.Point(592, 517)
		Me._fraWizard_2.Name = "_fraWizard_2"
		Me._fraWizard_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraWizard_2.Size = New System.Drawing.Size(450, 451)
		Me._fraWizard_2.TabIndex = 27
		Me._fraWizard_2.TabStop = False
		Me._fraWizard_2.Text = "List Companies"
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!)
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(14, 370)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(399, 32)
		Me.Label5.TabIndex = 82
		Me.Label5.Text = "NOTE:- If employees have Quarterly, Half-Yearly or Annual pay frequencies then Al" & _
		"l Pay Frequencies must be selected to migrate these employees."
		'
		'chkAllPayFrequencys
		'
		Me.chkAllPayFrequencys.AutoSize = True
		Me.chkAllPayFrequencys.Checked = True
		Me.chkAllPayFrequencys.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkAllPayFrequencys.Location = New System.Drawing.Point(169, 265)
		Me.chkAllPayFrequencys.Name = "chkAllPayFrequencys"
		Me.chkAllPayFrequencys.Size = New System.Drawing.Size(122, 18)
		Me.chkAllPayFrequencys.TabIndex = 81
		Me.chkAllPayFrequencys.Text = "All Pay Frequencies"
		Me.chkAllPayFrequencys.UseVisualStyleBackColor = True
		'
		'fraPayFrequency
		'
		Me.fraPayFrequency.BackColor = System.Drawing.SystemColors.Control
		Me.fraPayFrequency.Controls.Add(Me.optPayFrequency_1)
		Me.fraPayFrequency.Controls.Add(Me.optPayFrequency_2)
		Me.fraPayFrequency.Controls.Add(Me.optPayFrequency_3)
		Me.fraPayFrequency.Controls.Add(Me.optPayFrequency_4)
		Me.fraPayFrequency.Enabled = False
		Me.fraPayFrequency.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraPayFrequency.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraPayFrequency.Location = New System.Drawing.Point(310, 262)
		Me.fraPayFrequency.Name = "fraPayFrequency"
		Me.fraPayFrequency.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraPayFrequency.Size = New System.Drawing.Size(97, 105)
		Me.fraPayFrequency.TabIndex = 80
		Me.fraPayFrequency.TabStop = False
		Me.fraPayFrequency.Text = "Pay Frequency"
		'
		'optPayFrequency_1
		'
		Me.optPayFrequency_1.BackColor = System.Drawing.SystemColors.Control
		Me.optPayFrequency_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.optPayFrequency_1.Enabled = False
		Me.optPayFrequency_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optPayFrequency_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optPayFrequency_1.Location = New System.Drawing.Point(8, 16)
		Me.optPayFrequency_1.Name = "optPayFrequency_1"
		Me.optPayFrequency_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optPayFrequency_1.Size = New System.Drawing.Size(65, 17)
		Me.optPayFrequency_1.TabIndex = 10
		Me.optPayFrequency_1.Text = "Weekly"
		Me.optPayFrequency_1.UseVisualStyleBackColor = False
		'
		'optPayFrequency_2
		'
		Me.optPayFrequency_2.BackColor = System.Drawing.SystemColors.Control
		Me.optPayFrequency_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.optPayFrequency_2.Enabled = False
		Me.optPayFrequency_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optPayFrequency_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optPayFrequency_2.Location = New System.Drawing.Point(8, 40)
		Me.optPayFrequency_2.Name = "optPayFrequency_2"
		Me.optPayFrequency_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optPayFrequency_2.Size = New System.Drawing.Size(73, 17)
		Me.optPayFrequency_2.TabIndex = 11
		Me.optPayFrequency_2.Text = "2 Weekly"
		Me.optPayFrequency_2.UseVisualStyleBackColor = False
		'
		'optPayFrequency_3
		'
		Me.optPayFrequency_3.BackColor = System.Drawing.SystemColors.Control
		Me.optPayFrequency_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.optPayFrequency_3.Enabled = False
		Me.optPayFrequency_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optPayFrequency_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optPayFrequency_3.Location = New System.Drawing.Point(8, 62)
		Me.optPayFrequency_3.Name = "optPayFrequency_3"
		Me.optPayFrequency_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optPayFrequency_3.Size = New System.Drawing.Size(73, 17)
		Me.optPayFrequency_3.TabIndex = 12
		Me.optPayFrequency_3.Text = "4 Weekly"
		Me.optPayFrequency_3.UseVisualStyleBackColor = False
		'
		'optPayFrequency_4
		'
		Me.optPayFrequency_4.BackColor = System.Drawing.SystemColors.Control
		Me.optPayFrequency_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.optPayFrequency_4.Enabled = False
		Me.optPayFrequency_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optPayFrequency_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optPayFrequency_4.Location = New System.Drawing.Point(8, 83)
		Me.optPayFrequency_4.Name = "optPayFrequency_4"
		Me.optPayFrequency_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optPayFrequency_4.Size = New System.Drawing.Size(65, 17)
		Me.optPayFrequency_4.TabIndex = 13
		Me.optPayFrequency_4.Text = "Monthly"
		Me.optPayFrequency_4.UseVisualStyleBackColor = False
		'
		'fraSection
		'
		Me.fraSection.Controls.Add(Me.txtDescription)
		Me.fraSection.Controls.Add(Me.cboSection)
		Me.fraSection.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraSection.Location = New System.Drawing.Point(7, 265)
		Me.fraSection.Name = "fraSection"
		Me.fraSection.Size = New System.Drawing.Size(147, 71)
		Me.fraSection.TabIndex = 53
		Me.fraSection.TabStop = False
		Me.fraSection.Text = "Section"
		'
		'txtDescription
		'
		Me.txtDescription.Location = New System.Drawing.Point(6, 45)
		Me.txtDescription.Name = "txtDescription"
		Me.txtDescription.Size = New System.Drawing.Size(130, 20)
		Me.txtDescription.TabIndex = 1
		'
		'cboSection
		'
		Me.cboSection.FormattingEnabled = True
		Me.cboSection.Location = New System.Drawing.Point(6, 16)
		Me.cboSection.Name = "cboSection"
		Me.cboSection.Size = New System.Drawing.Size(92, 22)
		Me.cboSection.TabIndex = 0
		'
		'_cmdBack_2
		'
		Me._cmdBack_2.BackColor = System.Drawing.SystemColors.Control
		Me._cmdBack_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdBack_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdBack_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBack.SetIndex(Me._cmdBack_2, CType(2, Short))
		Me._cmdBack_2.Location = New System.Drawing.Point(260, 409)
		Me._cmdBack_2.Name = "_cmdBack_2"
		Me._cmdBack_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdBack_2.Size = New System.Drawing.Size(74, 33)
		Me._cmdBack_2.TabIndex = 9
		Me._cmdBack_2.Text = "Back"
		Me._cmdBack_2.UseVisualStyleBackColor = False
		'
		'_cmdContinue_2
		'
		Me._cmdContinue_2.BackColor = System.Drawing.SystemColors.Control
		Me._cmdContinue_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdContinue_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdContinue_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdContinue.SetIndex(Me._cmdContinue_2, CType(2, Short))
		Me._cmdContinue_2.Location = New System.Drawing.Point(339, 409)
		Me._cmdContinue_2.Name = "_cmdContinue_2"
		Me._cmdContinue_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdContinue_2.Size = New System.Drawing.Size(74, 33)
		Me._cmdContinue_2.TabIndex = 10
		Me._cmdContinue_2.Text = "&Continue"
		Me._cmdContinue_2.UseVisualStyleBackColor = False
		'
		'lstCompanies
		'
		Me.lstCompanies.BackColor = System.Drawing.SystemColors.Window
		Me.lstCompanies.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstCompanies.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstCompanies.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstCompanies.ItemHeight = 14
		Me.lstCompanies.Location = New System.Drawing.Point(6, 28)
		Me.lstCompanies.Name = "lstCompanies"
		Me.lstCompanies.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstCompanies.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me.lstCompanies.Size = New System.Drawing.Size(420, 228)
		Me.lstCompanies.TabIndex = 50
		'
		'fraCompanyOption
		'
		Me.fraCompanyOption.BackColor = System.Drawing.SystemColors.Control
		Me.fraCompanyOption.Controls.Add(Me._optListCompanies_1)
		Me.fraCompanyOption.Controls.Add(Me._optListCompanies_0)
		Me.fraCompanyOption.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraCompanyOption.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraCompanyOption.Location = New System.Drawing.Point(136, 40)
		Me.fraCompanyOption.Name = "fraCompanyOption"
		Me.fraCompanyOption.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraCompanyOption.Size = New System.Drawing.Size(193, 49)
		Me.fraCompanyOption.TabIndex = 47
		Me.fraCompanyOption.TabStop = False
		Me.fraCompanyOption.Visible = False
		'
		'_lblFormLabel_15
		'
		Me._lblFormLabel_15.BackColor = System.Drawing.SystemColors.Control
		Me._lblFormLabel_15.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblFormLabel_15.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblFormLabel_15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFormLabel.SetIndex(Me._lblFormLabel_15, CType(15, Short))
		Me._lblFormLabel_15.Location = New System.Drawing.Point(8, 16)
		Me._lblFormLabel_15.Name = "_lblFormLabel_15"
		Me._lblFormLabel_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblFormLabel_15.Size = New System.Drawing.Size(105, 17)
		Me._lblFormLabel_15.TabIndex = 51
		Me._lblFormLabel_15.Text = "Source Companies"
		'
		'_cmdExit_3
		'
		Me._cmdExit_3.BackColor = System.Drawing.SystemColors.Control
		Me._cmdExit_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdExit_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdExit_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExit.SetIndex(Me._cmdExit_3, CType(3, Short))
		Me._cmdExit_3.Location = New System.Drawing.Point(1030, 947)
		Me._cmdExit_3.Name = "_cmdExit_3"
		Me._cmdExit_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdExit_3.Size = New System.Drawing.Size(64, 33)
		Me._cmdExit_3.TabIndex = 11
		Me._cmdExit_3.Text = "&Exit"
		Me._cmdExit_3.UseVisualStyleBackColor = False
		Me._cmdExit_3.Visible = False
		'
		'fraWizardEmpAllowance
		'
		Me.fraWizardEmpAllowance.BackColor = System.Drawing.SystemColors.Control
		Me.fraWizardEmpAllowance.Controls.Add(Me.Label24)
		Me.fraWizardEmpAllowance.Controls.Add(Me.cmdEmpAllowBack)
		Me.fraWizardEmpAllowance.Controls.Add(Me.cmdEmpAllowExit)
		Me.fraWizardEmpAllowance.Controls.Add(Me.cmdEmpAllowContinue)
		Me.fraWizardEmpAllowance.Controls.Add(Me.Label9)
		Me.fraWizardEmpAllowance.Controls.Add(Me.lblEmploymentAllowance)
		Me.fraWizardEmpAllowance.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraWizardEmpAllowance.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraWizardEmpAllowance.Location = New System.Drawing.Point(548, 370)
		Me.fraWizardEmpAllowance.Name = "fraWizardEmpAllowance"
		Me.fraWizardEmpAllowance.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraWizardEmpAllowance.Size = New System.Drawing.Size(450, 451)
		Me.fraWizardEmpAllowance.TabIndex = 40
		Me.fraWizardEmpAllowance.TabStop = False
		'
		'Label24
		'
		Me.Label24.BackColor = System.Drawing.SystemColors.Control
		Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label24.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label24.Location = New System.Drawing.Point(6, 24)
		Me.Label24.Margin = New System.Windows.Forms.Padding(0)
		Me.Label24.Name = "Label24"
		Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label24.Size = New System.Drawing.Size(417, 25)
		Me.Label24.TabIndex = 45
		Me.Label24.Text = "Claiming Employment Allowance"
		Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'cmdEmpAllowBack
		'
		Me.cmdEmpAllowBack.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEmpAllowBack.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEmpAllowBack.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdEmpAllowBack.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEmpAllowBack.Location = New System.Drawing.Point(176, 409)
		Me.cmdEmpAllowBack.Name = "cmdEmpAllowBack"
		Me.cmdEmpAllowBack.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEmpAllowBack.Size = New System.Drawing.Size(85, 33)
		Me.cmdEmpAllowBack.TabIndex = 12
		Me.cmdEmpAllowBack.Text = "&Back"
		Me.cmdEmpAllowBack.UseVisualStyleBackColor = False
		'
		'cmdEmpAllowExit
		'
		Me.cmdEmpAllowExit.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEmpAllowExit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEmpAllowExit.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdEmpAllowExit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEmpAllowExit.Location = New System.Drawing.Point(344, 409)
		Me.cmdEmpAllowExit.Name = "cmdEmpAllowExit"
		Me.cmdEmpAllowExit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEmpAllowExit.Size = New System.Drawing.Size(73, 33)
		Me.cmdEmpAllowExit.TabIndex = 14
		Me.cmdEmpAllowExit.Text = "&Exit"
		Me.cmdEmpAllowExit.UseVisualStyleBackColor = False
		'
		'cmdEmpAllowContinue
		'
		Me.cmdEmpAllowContinue.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEmpAllowContinue.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEmpAllowContinue.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdEmpAllowContinue.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEmpAllowContinue.Location = New System.Drawing.Point(264, 409)
		Me.cmdEmpAllowContinue.Name = "cmdEmpAllowContinue"
		Me.cmdEmpAllowContinue.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEmpAllowContinue.Size = New System.Drawing.Size(73, 33)
		Me.cmdEmpAllowContinue.TabIndex = 13
		Me.cmdEmpAllowContinue.Text = "&Continue"
		Me.cmdEmpAllowContinue.UseVisualStyleBackColor = False
		'
		'Label9
		'
		Me.Label9.BackColor = System.Drawing.SystemColors.Control
		Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label9.Location = New System.Drawing.Point(6, 56)
		Me.Label9.Name = "Label9"
		Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label9.Size = New System.Drawing.Size(418, 64)
		Me.Label9.TabIndex = 34
		Me.Label9.Text = resources.GetString("Label9.Text")
		'
		'lblEmploymentAllowance
		'
		Me.lblEmploymentAllowance.BackColor = System.Drawing.SystemColors.Control
		Me.lblEmploymentAllowance.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblEmploymentAllowance.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEmploymentAllowance.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblEmploymentAllowance.Location = New System.Drawing.Point(6, 120)
		Me.lblEmploymentAllowance.Name = "lblEmploymentAllowance"
		Me.lblEmploymentAllowance.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblEmploymentAllowance.Size = New System.Drawing.Size(411, 60)
		Me.lblEmploymentAllowance.TabIndex = 33
		Me.lblEmploymentAllowance.Text = "Companies for which you have already submitted an Employment Allowance claim will" & _
		" continue to receive the allowance in the 2016-2017 tax year, up to a limit of £" & _
		"3000, and you need not claim it again."
		'
		'fraWizardUpliftPensions
		'
		Me.fraWizardUpliftPensions.BackColor = System.Drawing.SystemColors.Control
		Me.fraWizardUpliftPensions.Controls.Add(Me.Label37)
		Me.fraWizardUpliftPensions.Controls.Add(Me.lnkAEUplift)
		Me.fraWizardUpliftPensions.Controls.Add(Me.Label36)
		Me.fraWizardUpliftPensions.Controls.Add(Me.Label35)
		Me.fraWizardUpliftPensions.Controls.Add(Me.Label34)
		Me.fraWizardUpliftPensions.Controls.Add(Me.Label33)
		Me.fraWizardUpliftPensions.Controls.Add(Me.Label27)
		Me.fraWizardUpliftPensions.Controls.Add(Me.Label26)
		Me.fraWizardUpliftPensions.Controls.Add(Me.Label20)
		Me.fraWizardUpliftPensions.Controls.Add(Me.Label25)
		Me.fraWizardUpliftPensions.Controls.Add(Me.Label23)
		Me.fraWizardUpliftPensions.Controls.Add(Me.Label22)
		Me.fraWizardUpliftPensions.Controls.Add(Me.Label19)
		Me.fraWizardUpliftPensions.Controls.Add(Me.Label16)
		Me.fraWizardUpliftPensions.Controls.Add(Me.Label12)
		Me.fraWizardUpliftPensions.Controls.Add(Me.radNoPensionChange)
		Me.fraWizardUpliftPensions.Controls.Add(Me.rad8PercentTotalContribution)
		Me.fraWizardUpliftPensions.Controls.Add(Me.rad5PercentTotalContribution)
		Me.fraWizardUpliftPensions.Controls.Add(Me.Label4)
		Me.fraWizardUpliftPensions.Controls.Add(Me.cmdPensionUpliftBack)
		Me.fraWizardUpliftPensions.Controls.Add(Me.cmdPensionUpliftExit)
		Me.fraWizardUpliftPensions.Controls.Add(Me.cmdPensionUpliftContinue)
		Me.fraWizardUpliftPensions.Controls.Add(Me.Label10)
		Me.fraWizardUpliftPensions.Controls.Add(Me.Label11)
		Me.fraWizardUpliftPensions.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraWizardUpliftPensions.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraWizardUpliftPensions.Location = New System.Drawing.Point(185, 20)
		Me.fraWizardUpliftPensions.Name = "fraWizardUpliftPensions"
		Me.fraWizardUpliftPensions.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraWizardUpliftPensions.Size = New System.Drawing.Size(450, 451)
		Me.fraWizardUpliftPensions.TabIndex = 41
		Me.fraWizardUpliftPensions.TabStop = False
		'
		'Label37
		'
		Me.Label37.BackColor = System.Drawing.SystemColors.Control
		Me.Label37.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label37.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label37.Location = New System.Drawing.Point(62, 231)
		Me.Label37.Name = "Label37"
		Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label37.Size = New System.Drawing.Size(111, 20)
		Me.Label37.TabIndex = 1471
		Me.Label37.Text = "for more information."
		'
		'lnkAEUplift
		'
		Me.lnkAEUplift.AutoSize = True
		Me.lnkAEUplift.Location = New System.Drawing.Point(7, 231)
		Me.lnkAEUplift.Name = "lnkAEUplift"
		Me.lnkAEUplift.Size = New System.Drawing.Size(54, 14)
		Me.lnkAEUplift.TabIndex = 1470
		Me.lnkAEUplift.TabStop = True
		Me.lnkAEUplift.Text = "Click here"
		'
		'Label36
		'
		Me.Label36.BackColor = System.Drawing.SystemColors.Control
		Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label36.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label36.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label36.Location = New System.Drawing.Point(9, 198)
		Me.Label36.Name = "Label36"
		Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label36.Size = New System.Drawing.Size(418, 34)
		Me.Label36.TabIndex = 62
		Me.Label36.Text = "It is possible to uplift percentage and fixed pension contributions at a later da" & _
		"te in Auto Enrolment > Uplift AE Contributions in next year's software.."
		'
		'Label35
		'
		Me.Label35.AutoSize = True
		Me.Label35.Location = New System.Drawing.Point(298, 113)
		Me.Label35.Name = "Label35"
		Me.Label35.Size = New System.Drawing.Size(108, 14)
		Me.Label35.TabIndex = 61
		Me.Label35.Text = "8% Total Contribution"
		'
		'Label34
		'
		Me.Label34.AutoSize = True
		Me.Label34.Location = New System.Drawing.Point(180, 113)
		Me.Label34.Name = "Label34"
		Me.Label34.Size = New System.Drawing.Size(73, 14)
		Me.Label34.TabIndex = 60
		Me.Label34.Text = "3% Employer "
		'
		'Label33
		'
		Me.Label33.AutoSize = True
		Me.Label33.Location = New System.Drawing.Point(298, 99)
		Me.Label33.Name = "Label33"
		Me.Label33.Size = New System.Drawing.Size(108, 14)
		Me.Label33.TabIndex = 59
		Me.Label33.Text = "5% Total Contribution"
		'
		'Label27
		'
		Me.Label27.AutoSize = True
		Me.Label27.Location = New System.Drawing.Point(180, 99)
		Me.Label27.Name = "Label27"
		Me.Label27.Size = New System.Drawing.Size(70, 14)
		Me.Label27.TabIndex = 58
		Me.Label27.Text = "2% Employer"
		'
		'Label26
		'
		Me.Label26.AutoSize = True
		Me.Label26.Location = New System.Drawing.Point(298, 85)
		Me.Label26.Name = "Label26"
		Me.Label26.Size = New System.Drawing.Size(108, 14)
		Me.Label26.TabIndex = 57
		Me.Label26.Text = "2% Total Contribution"
		'
		'Label20
		'
		Me.Label20.AutoSize = True
		Me.Label20.Location = New System.Drawing.Point(180, 85)
		Me.Label20.Name = "Label20"
		Me.Label20.Size = New System.Drawing.Size(70, 14)
		Me.Label20.TabIndex = 56
		Me.Label20.Text = "1% Employer"
		'
		'Label25
		'
		Me.Label25.BackColor = System.Drawing.SystemColors.Control
		Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label25.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label25.Location = New System.Drawing.Point(32, 364)
		Me.Label25.Name = "Label25"
		Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label25.Size = New System.Drawing.Size(181, 16)
		Me.Label25.TabIndex = 55
		Me.Label25.Text = "to 8% Total Contribution."
		'
		'Label23
		'
		Me.Label23.BackColor = System.Drawing.SystemColors.Control
		Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label23.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label23.Location = New System.Drawing.Point(32, 327)
		Me.Label23.Name = "Label23"
		Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label23.Size = New System.Drawing.Size(181, 16)
		Me.Label23.TabIndex = 54
		Me.Label23.Text = "to 5% Total Contribution."
		'
		'Label22
		'
		Me.Label22.BackColor = System.Drawing.SystemColors.Control
		Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label22.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label22.Location = New System.Drawing.Point(9, 259)
		Me.Label22.Name = "Label22"
		Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label22.Size = New System.Drawing.Size(418, 18)
		Me.Label22.TabIndex = 53
		Me.Label22.Text = "What would you like to do?"
		'
		'Label19
		'
		Me.Label19.BackColor = System.Drawing.SystemColors.Control
		Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label19.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label19.Location = New System.Drawing.Point(9, 113)
		Me.Label19.Name = "Label19"
		Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label19.Size = New System.Drawing.Size(115, 23)
		Me.Label19.TabIndex = 51
		Me.Label19.Text = "From 6th April 2019"
		'
		'Label16
		'
		Me.Label16.BackColor = System.Drawing.SystemColors.Control
		Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label16.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label16.Location = New System.Drawing.Point(9, 99)
		Me.Label16.Name = "Label16"
		Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label16.Size = New System.Drawing.Size(115, 20)
		Me.Label16.TabIndex = 50
		Me.Label16.Text = "From 6th April 2018"
		'
		'Label12
		'
		Me.Label12.BackColor = System.Drawing.SystemColors.Control
		Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label12.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label12.Location = New System.Drawing.Point(9, 85)
		Me.Label12.Name = "Label12"
		Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label12.Size = New System.Drawing.Size(135, 14)
		Me.Label12.TabIndex = 49
		Me.Label12.Text = "Up to 6th April 2018"
		'
		'radNoPensionChange
		'
		Me.radNoPensionChange.AutoSize = True
		Me.radNoPensionChange.Location = New System.Drawing.Point(16, 285)
		Me.radNoPensionChange.Name = "radNoPensionChange"
		Me.radNoPensionChange.Size = New System.Drawing.Size(202, 18)
		Me.radNoPensionChange.TabIndex = 48
		Me.radNoPensionChange.Text = "Do not change Pension Contributions"
		Me.radNoPensionChange.UseVisualStyleBackColor = True
		'
		'rad8PercentTotalContribution
		'
		Me.rad8PercentTotalContribution.AutoSize = True
		Me.rad8PercentTotalContribution.Location = New System.Drawing.Point(16, 343)
		Me.rad8PercentTotalContribution.Name = "rad8PercentTotalContribution"
		Me.rad8PercentTotalContribution.Size = New System.Drawing.Size(345, 18)
		Me.rad8PercentTotalContribution.TabIndex = 47
		Me.rad8PercentTotalContribution.Text = "Increase from Current Basic Legal Minimum (2% Total Contribution)"
		Me.rad8PercentTotalContribution.UseVisualStyleBackColor = True
		'
		'rad5PercentTotalContribution
		'
		Me.rad5PercentTotalContribution.AutoSize = True
		Me.rad5PercentTotalContribution.Checked = True
		Me.rad5PercentTotalContribution.Location = New System.Drawing.Point(16, 309)
		Me.rad5PercentTotalContribution.Name = "rad5PercentTotalContribution"
		Me.rad5PercentTotalContribution.Size = New System.Drawing.Size(345, 18)
		Me.rad5PercentTotalContribution.TabIndex = 46
		Me.rad5PercentTotalContribution.TabStop = True
		Me.rad5PercentTotalContribution.Text = "Increase from Current Basic Legal Minimum (2% Total Contribution)"
		Me.rad5PercentTotalContribution.UseVisualStyleBackColor = True
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(9, 24)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(403, 25)
		Me.Label4.TabIndex = 45
		Me.Label4.Text = "Uplift Auto Enrolment Pension Contributions"
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'cmdPensionUpliftBack
		'
		Me.cmdPensionUpliftBack.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPensionUpliftBack.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPensionUpliftBack.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdPensionUpliftBack.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPensionUpliftBack.Location = New System.Drawing.Point(199, 406)
		Me.cmdPensionUpliftBack.Name = "cmdPensionUpliftBack"
		Me.cmdPensionUpliftBack.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPensionUpliftBack.Size = New System.Drawing.Size(85, 33)
		Me.cmdPensionUpliftBack.TabIndex = 12
		Me.cmdPensionUpliftBack.Text = "&Back"
		Me.cmdPensionUpliftBack.UseVisualStyleBackColor = False
		'
		'cmdPensionUpliftExit
		'
		Me.cmdPensionUpliftExit.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPensionUpliftExit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPensionUpliftExit.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdPensionUpliftExit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPensionUpliftExit.Location = New System.Drawing.Point(367, 406)
		Me.cmdPensionUpliftExit.Name = "cmdPensionUpliftExit"
		Me.cmdPensionUpliftExit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPensionUpliftExit.Size = New System.Drawing.Size(73, 33)
		Me.cmdPensionUpliftExit.TabIndex = 14
		Me.cmdPensionUpliftExit.Text = "&Exit"
		Me.cmdPensionUpliftExit.UseVisualStyleBackColor = False
		'
		'cmdPensionUpliftContinue
		'
		Me.cmdPensionUpliftContinue.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPensionUpliftContinue.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPensionUpliftContinue.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdPensionUpliftContinue.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPensionUpliftContinue.Location = New System.Drawing.Point(287, 406)
		Me.cmdPensionUpliftContinue.Name = "cmdPensionUpliftContinue"
		Me.cmdPensionUpliftContinue.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPensionUpliftContinue.Size = New System.Drawing.Size(73, 33)
		Me.cmdPensionUpliftContinue.TabIndex = 13
		Me.cmdPensionUpliftContinue.Text = "&Continue"
		Me.cmdPensionUpliftContinue.UseVisualStyleBackColor = False
		'
		'Label10
		'
		Me.Label10.BackColor = System.Drawing.SystemColors.Control
		Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label10.Location = New System.Drawing.Point(9, 135)
		Me.Label10.Name = "Label10"
		Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label10.Size = New System.Drawing.Size(418, 75)
		Me.Label10.TabIndex = 34
		Me.Label10.Text = resources.GetString("Label10.Text")
		'
		'Label11
		'
		Me.Label11.BackColor = System.Drawing.SystemColors.Control
		Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label11.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label11.Location = New System.Drawing.Point(9, 53)
		Me.Label11.Name = "Label11"
		Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label11.Size = New System.Drawing.Size(406, 28)
		Me.Label11.TabIndex = 33
		Me.Label11.Text = "The minimum contribu tion for an Auto Enrolment pension will be increased in pha" & _
		"ses until 6th April 2019:"
		'
		'frmMain
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(1684, 1024)
		Me.Controls.Add(Me.fraWizardUpliftPensions)
		Me.Controls.Add(Me.fraWizardEmpAllowance)
		Me.Controls.Add(Me._fraWizard_3)
		Me.Controls.Add(Me._fraWizard_1)
		Me.Controls.Add(Me._fraWizard_4)
		Me.Controls.Add(Me._fraWizard_5)
		Me.Controls.Add(Me._cmdExit_3)
		Me.Controls.Add(Me._fraWizard_2)
		Me.Controls.Add(Me._fraWizard_0)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = mstr_MODULE_NAME
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "(Set at runtime)"
		Me._fraWizard_3.ResumeLayout(False)
		Me._fraWizard_1.ResumeLayout(False)
		Me._fraWizard_1.PerformLayout()
		Me._fraWizard_0.ResumeLayout(False)
		Me.fraP9X.ResumeLayout(False)
		Me._fraWizard_5.ResumeLayout(False)
		Me._fraWizard_5.PerformLayout()
		Me._fraWizard_4.ResumeLayout(False)
		Me._fraWizard_2.ResumeLayout(False)
		Me._fraWizard_2.PerformLayout()
		Me.fraPayFrequency.ResumeLayout(False)
		Me.fraSection.ResumeLayout(False)
		Me.fraSection.PerformLayout()
		Me.fraCompanyOption.ResumeLayout(False)
		CType(Me.cmdBack, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdBrowse, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdContinue, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdExit, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdSelectCompanies, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.fraWizard, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblFormLabel, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblTaxCodeGroup, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblTaxCodeUplift, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optListCompanies, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraWizardEmpAllowance.ResumeLayout(False)
		Me.fraWizardUpliftPensions.ResumeLayout(False)
		Me.fraWizardUpliftPensions.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
