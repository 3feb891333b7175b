using System;
namespace VALDEVEL
{
    public partial class frmAEUpliftPercentages : System.Windows.Forms.Form
    {
        [global::System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            if (disposing && components is object)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        // Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;
        [global::System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(frmAEUpliftPercentages));
            var dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            var dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            var dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            var dataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
            var dataGridViewCellStyle5 = new System.Windows.Forms.DataGridViewCellStyle();
            txtERPensionContributionFrom = new System.Windows.Forms.TextBox();
            pnlUpliftOptions = new System.Windows.Forms.Panel();
            radNotUpliftedFromMigration = new System.Windows.Forms.RadioButton();
            radManualAdjust = new System.Windows.Forms.RadioButton();
            pnlOwnContributions = new System.Windows.Forms.Panel();
            txtEEPensionContributionTo = new System.Windows.Forms.TextBox();
            label10 = new System.Windows.Forms.Label();
            label9 = new System.Windows.Forms.Label();
            lblReliefAtSourceWarning = new System.Windows.Forms.Label();
            Label8 = new System.Windows.Forms.Label();
            Label7 = new System.Windows.Forms.Label();
            Label6 = new System.Windows.Forms.Label();
            txtEEPensionContributionFrom = new System.Windows.Forms.TextBox();
            Label5 = new System.Windows.Forms.Label();
            Label4 = new System.Windows.Forms.Label();
            txtERPensionContributionTo = new System.Windows.Forms.TextBox();
            Label2 = new System.Windows.Forms.Label();
            radOwnDefinedContribution = new System.Windows.Forms.RadioButton();
            rad8PercentTotalContribution = new System.Windows.Forms.RadioButton();
            rad5PercentTotalContribution = new System.Windows.Forms.RadioButton();
            Label1 = new System.Windows.Forms.Label();
            pnlFooter = new System.Windows.Forms.Panel();
            btnExport = new System.Windows.Forms.Button();
            btnBack = new System.Windows.Forms.Button();
            pnlPaging = new System.Windows.Forms.Panel();
            btnPage5 = new System.Windows.Forms.Button();
            btnNext = new System.Windows.Forms.Button();
            btnPage4 = new System.Windows.Forms.Button();
            btnPrevious = new System.Windows.Forms.Button();
            btnPage3 = new System.Windows.Forms.Button();
            btnPage1 = new System.Windows.Forms.Button();
            btnPage2 = new System.Windows.Forms.Button();
            cboPageSize = new System.Windows.Forms.ComboBox();
            pnlHR = new System.Windows.Forms.Panel();
            btnMainAction = new System.Windows.Forms.Button();
            btnClose = new System.Windows.Forms.Button();
            cboPensionFund = new System.Windows.Forms.ComboBox();
            Label3 = new System.Windows.Forms.Label();
            lblHeaderTitle = new System.Windows.Forms.Label();
            pnlHeader = new System.Windows.Forms.Panel();
            pnlPensionFund = new System.Windows.Forms.Panel();
            pnlHeaderUpliftInformation = new System.Windows.Forms.Panel();
            lblPensionsNotUplifted = new System.Windows.Forms.Label();
            lblRowsAffected = new System.Windows.Forms.Label();
            pnlEmployeesUplifted = new System.Windows.Forms.Panel();
            pnlLoading = new System.Windows.Forms.Panel();
            lblMessage1 = new System.Windows.Forms.Label();
            lblImage = new System.Windows.Forms.Label();
            dgvEmployeesRequiringUplift = new System.Windows.Forms.DataGridView();
            pnlPensionNumericType = new System.Windows.Forms.Panel();
            lblPensionType = new System.Windows.Forms.Label();
            cboPensionNumericType = new System.Windows.Forms.ComboBox();
            label11 = new System.Windows.Forms.Label();
            pnlUpliftOptions.SuspendLayout();
            pnlOwnContributions.SuspendLayout();
            pnlFooter.SuspendLayout();
            pnlPaging.SuspendLayout();
            pnlHeader.SuspendLayout();
            pnlPensionFund.SuspendLayout();
            pnlHeaderUpliftInformation.SuspendLayout();
            pnlEmployeesUplifted.SuspendLayout();
            pnlLoading.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)dgvEmployeesRequiringUplift).BeginInit();
            pnlPensionNumericType.SuspendLayout();
            SuspendLayout();
            // 
            // txtERPensionContributionFrom
            // 
            txtERPensionContributionFrom.Font = new System.Drawing.Font("Segoe UI", 9.0f);
            txtERPensionContributionFrom.Location = new System.Drawing.Point(68, 51);
            txtERPensionContributionFrom.MaxLength = 5;
            txtERPensionContributionFrom.Name = "txtERPensionContributionFrom";
            txtERPensionContributionFrom.Size = new System.Drawing.Size(45, 23);
            txtERPensionContributionFrom.TabIndex = 118;
            txtERPensionContributionFrom.Text = "1.00";
            txtERPensionContributionFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            txtERPensionContributionFrom.KeyPress += new System.Windows.Forms.KeyPressEventHandler(txtERPensionContributionFrom_KeyPress);
            txtERPensionContributionFrom.Leave += new System.EventHandler(txtERPensionContributionFrom_Leave);
            // 
            // pnlUpliftOptions
            // 
            pnlUpliftOptions.Controls.Add(radNotUpliftedFromMigration);
            pnlUpliftOptions.Controls.Add(radManualAdjust);
            pnlUpliftOptions.Controls.Add(pnlOwnContributions);
            pnlUpliftOptions.Controls.Add(radOwnDefinedContribution);
            pnlUpliftOptions.Controls.Add(rad8PercentTotalContribution);
            pnlUpliftOptions.Controls.Add(rad5PercentTotalContribution);
            pnlUpliftOptions.Controls.Add(Label1);
            pnlUpliftOptions.Location = new System.Drawing.Point(19, 86);
            pnlUpliftOptions.Name = "pnlUpliftOptions";
            pnlUpliftOptions.Size = new System.Drawing.Size(934, 437);
            pnlUpliftOptions.TabIndex = 98;
            pnlUpliftOptions.Tag = "";
            pnlUpliftOptions.Visible = false;
            // 
            // radNotUpliftedFromMigration
            // 
            radNotUpliftedFromMigration.AutoSize = true;
            radNotUpliftedFromMigration.Font = new System.Drawing.Font("Segoe UI", 11.0f);
            radNotUpliftedFromMigration.Location = new System.Drawing.Point(23, 166);
            radNotUpliftedFromMigration.Name = "radNotUpliftedFromMigration";
            radNotUpliftedFromMigration.Size = new System.Drawing.Size(424, 24);
            radNotUpliftedFromMigration.TabIndex = 109;
            radNotUpliftedFromMigration.Tag = "h5";
            radNotUpliftedFromMigration.Text = "Employee Pension Funds not Uplifted in Year End Migration.";
            radNotUpliftedFromMigration.UseVisualStyleBackColor = true;
            radNotUpliftedFromMigration.CheckedChanged += new System.EventHandler(radNotUpliftedFromMigration_CheckedChanged);
            // 
            // radManualAdjust
            // 
            radManualAdjust.AutoSize = true;
            radManualAdjust.Font = new System.Drawing.Font("Segoe UI", 11.0f);
            radManualAdjust.Location = new System.Drawing.Point(23, 136);
            radManualAdjust.Name = "radManualAdjust";
            radManualAdjust.Size = new System.Drawing.Size(303, 24);
            radManualAdjust.TabIndex = 108;
            radManualAdjust.Tag = "h5";
            radManualAdjust.Text = "Manually Adjust Employee Pension Funds.";
            radManualAdjust.UseVisualStyleBackColor = true;
            radManualAdjust.CheckedChanged += new System.EventHandler(radManualAdjust_CheckedChanged);
            // 
            // pnlOwnContributions
            // 
            pnlOwnContributions.Controls.Add(txtEEPensionContributionTo);
            pnlOwnContributions.Controls.Add(label10);
            pnlOwnContributions.Controls.Add(label9);
            pnlOwnContributions.Controls.Add(lblReliefAtSourceWarning);
            pnlOwnContributions.Controls.Add(txtERPensionContributionFrom);
            pnlOwnContributions.Controls.Add(Label8);
            pnlOwnContributions.Controls.Add(Label7);
            pnlOwnContributions.Controls.Add(Label6);
            pnlOwnContributions.Controls.Add(txtEEPensionContributionFrom);
            pnlOwnContributions.Controls.Add(Label5);
            pnlOwnContributions.Controls.Add(Label4);
            pnlOwnContributions.Controls.Add(txtERPensionContributionTo);
            pnlOwnContributions.Controls.Add(Label2);
            pnlOwnContributions.Location = new System.Drawing.Point(20, 222);
            pnlOwnContributions.Name = "pnlOwnContributions";
            pnlOwnContributions.Size = new System.Drawing.Size(572, 115);
            pnlOwnContributions.TabIndex = 107;
            pnlOwnContributions.Tag = "";
            // 
            // txtEEPensionContributionTo
            // 
            txtEEPensionContributionTo.Font = new System.Drawing.Font("Segoe UI", 9.0f);
            txtEEPensionContributionTo.Location = new System.Drawing.Point(408, 14);
            txtEEPensionContributionTo.MaxLength = 5;
            txtEEPensionContributionTo.Name = "txtEEPensionContributionTo";
            txtEEPensionContributionTo.Size = new System.Drawing.Size(45, 23);
            txtEEPensionContributionTo.TabIndex = 122;
            txtEEPensionContributionTo.Text = "3.00";
            txtEEPensionContributionTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            // 
            // label10
            // 
            label10.AutoSize = true;
            label10.Font = new System.Drawing.Font("Segoe UI", 8.25f);
            label10.Location = new System.Drawing.Point(116, 55);
            label10.Name = "label10";
            label10.Size = new System.Drawing.Size(16, 13);
            label10.TabIndex = 121;
            label10.Tag = "";
            label10.Text = "%";
            // 
            // label9
            // 
            label9.AutoSize = true;
            label9.Font = new System.Drawing.Font("Segoe UI", 8.25f);
            label9.Location = new System.Drawing.Point(116, 19);
            label9.Name = "label9";
            label9.Size = new System.Drawing.Size(16, 13);
            label9.TabIndex = 120;
            label9.Tag = "";
            label9.Text = "%";
            // 
            // lblReliefAtSourceWarning
            // 
            lblReliefAtSourceWarning.AutoSize = true;
            lblReliefAtSourceWarning.Font = new System.Drawing.Font("Segoe UI", 11.0f);
            lblReliefAtSourceWarning.ForeColor = System.Drawing.Color.Red;
            lblReliefAtSourceWarning.Location = new System.Drawing.Point(19, 81);
            lblReliefAtSourceWarning.Name = "lblReliefAtSourceWarning";
            lblReliefAtSourceWarning.Size = new System.Drawing.Size(433, 20);
            lblReliefAtSourceWarning.TabIndex = 119;
            lblReliefAtSourceWarning.Tag = "";
            lblReliefAtSourceWarning.Text = "Have you adjusted Employee Contributions for Relief at Source?";
            lblReliefAtSourceWarning.Visible = false;
            // 
            // Label8
            // 
            Label8.AutoSize = true;
            Label8.Font = new System.Drawing.Font("Segoe UI", 11.0f);
            Label8.Location = new System.Drawing.Point(19, 50);
            Label8.Name = "Label8";
            Label8.Size = new System.Drawing.Size(43, 20);
            Label8.TabIndex = 117;
            Label8.Tag = "h5";
            Label8.Text = "From";
            // 
            // Label7
            // 
            Label7.AutoSize = true;
            Label7.Font = new System.Drawing.Font("Segoe UI", 11.0f);
            Label7.Location = new System.Drawing.Point(19, 14);
            Label7.Name = "Label7";
            Label7.Size = new System.Drawing.Size(43, 20);
            Label7.TabIndex = 116;
            Label7.Tag = "h5";
            Label7.Text = "From";
            // 
            // Label6
            // 
            Label6.AutoSize = true;
            Label6.Font = new System.Drawing.Font("Segoe UI", 11.0f);
            Label6.Location = new System.Drawing.Point(151, 15);
            Label6.Name = "Label6";
            Label6.Size = new System.Drawing.Size(239, 20);
            Label6.TabIndex = 115;
            Label6.Tag = "h5";
            Label6.Text = "Employee Pension Contribution to ";
            // 
            // txtEEPensionContributionFrom
            // 
            txtEEPensionContributionFrom.Font = new System.Drawing.Font("Segoe UI", 9.0f);
            txtEEPensionContributionFrom.Location = new System.Drawing.Point(68, 15);
            txtEEPensionContributionFrom.MaxLength = 5;
            txtEEPensionContributionFrom.Name = "txtEEPensionContributionFrom";
            txtEEPensionContributionFrom.Size = new System.Drawing.Size(45, 23);
            txtEEPensionContributionFrom.TabIndex = 114;
            txtEEPensionContributionFrom.Text = "1.00";
            txtEEPensionContributionFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            txtEEPensionContributionFrom.KeyPress += new System.Windows.Forms.KeyPressEventHandler(txtEEPensionContributionFrom_KeyPress);
            txtEEPensionContributionFrom.Leave += new System.EventHandler(txtEEPensionContributionFrom_Leave);
            txtEEPensionContributionFrom.Validated += new System.EventHandler(txtEEPensionContributionFrom_Validated);
            // 
            // Label5
            // 
            Label5.AutoSize = true;
            Label5.Font = new System.Drawing.Font("Segoe UI", 8.25f);
            Label5.Location = new System.Drawing.Point(459, 55);
            Label5.Name = "Label5";
            Label5.Size = new System.Drawing.Size(16, 13);
            Label5.TabIndex = 112;
            Label5.Tag = "";
            Label5.Text = "%";
            // 
            // Label4
            // 
            Label4.AutoSize = true;
            Label4.Font = new System.Drawing.Font("Segoe UI", 8.25f);
            Label4.Location = new System.Drawing.Point(459, 19);
            Label4.Name = "Label4";
            Label4.Size = new System.Drawing.Size(16, 13);
            Label4.TabIndex = 111;
            Label4.Tag = "";
            Label4.Text = "%";
            // 
            // txtERPensionContributionTo
            // 
            txtERPensionContributionTo.Font = new System.Drawing.Font("Segoe UI", 9.0f);
            txtERPensionContributionTo.Location = new System.Drawing.Point(408, 51);
            txtERPensionContributionTo.MaxLength = 5;
            txtERPensionContributionTo.Name = "txtERPensionContributionTo";
            txtERPensionContributionTo.Size = new System.Drawing.Size(43, 23);
            txtERPensionContributionTo.TabIndex = 110;
            txtERPensionContributionTo.Text = "2.00";
            txtERPensionContributionTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            txtERPensionContributionTo.KeyPress += new System.Windows.Forms.KeyPressEventHandler(txtERPensionContributionTo_KeyPress);
            txtERPensionContributionTo.Leave += new System.EventHandler(txtERPensionContributionTo_Leave);
            // 
            // Label2
            // 
            Label2.AutoSize = true;
            Label2.Font = new System.Drawing.Font("Segoe UI", 11.0f);
            Label2.Location = new System.Drawing.Point(151, 50);
            Label2.Name = "Label2";
            Label2.Size = new System.Drawing.Size(232, 20);
            Label2.TabIndex = 108;
            Label2.Tag = "h5";
            Label2.Text = "Employer Pension Contribution to";
            // 
            // radOwnDefinedContribution
            // 
            radOwnDefinedContribution.AutoSize = true;
            radOwnDefinedContribution.Font = new System.Drawing.Font("Segoe UI", 11.0f);
            radOwnDefinedContribution.Location = new System.Drawing.Point(23, 196);
            radOwnDefinedContribution.Name = "radOwnDefinedContribution";
            radOwnDefinedContribution.Size = new System.Drawing.Size(310, 24);
            radOwnDefinedContribution.TabIndex = 94;
            radOwnDefinedContribution.Tag = "h5";
            radOwnDefinedContribution.Text = "Increase to my Own Defined Contributions.";
            radOwnDefinedContribution.UseVisualStyleBackColor = true;
            radOwnDefinedContribution.CheckedChanged += new System.EventHandler(radOwnDefinedContribution_CheckedChanged);
            // 
            // rad8PercentTotalContribution
            // 
            rad8PercentTotalContribution.AutoSize = true;
            rad8PercentTotalContribution.Font = new System.Drawing.Font("Segoe UI", 11.0f);
            rad8PercentTotalContribution.Location = new System.Drawing.Point(23, 106);
            rad8PercentTotalContribution.Name = "rad8PercentTotalContribution";
            rad8PercentTotalContribution.Size = new System.Drawing.Size(643, 24);
            rad8PercentTotalContribution.TabIndex = 93;
            rad8PercentTotalContribution.Tag = "h5";
            rad8PercentTotalContribution.Text = "Increase from Current Basic Legal Minimum (2% Total Contribution) to 8% Total Contribution.";
            rad8PercentTotalContribution.UseVisualStyleBackColor = true;
            rad8PercentTotalContribution.CheckedChanged += new System.EventHandler(rad8PercentTotalContribution_CheckedChanged);
            // 
            // rad5PercentTotalContribution
            // 
            rad5PercentTotalContribution.AutoSize = true;
            rad5PercentTotalContribution.Checked = true;
            rad5PercentTotalContribution.Font = new System.Drawing.Font("Segoe UI", 11.0f);
            rad5PercentTotalContribution.Location = new System.Drawing.Point(23, 76);
            rad5PercentTotalContribution.Name = "rad5PercentTotalContribution";
            rad5PercentTotalContribution.Size = new System.Drawing.Size(643, 24);
            rad5PercentTotalContribution.TabIndex = 92;
            rad5PercentTotalContribution.TabStop = true;
            rad5PercentTotalContribution.Tag = "h5";
            rad5PercentTotalContribution.Text = "Increase from Current Basic Legal Minimum (2% Total Contribution) to 5% Total Contribution.";
            rad5PercentTotalContribution.UseVisualStyleBackColor = true;
            rad5PercentTotalContribution.CheckedChanged += new System.EventHandler(rad5PercentTotalContribution_CheckedChanged);
            // 
            // Label1
            // 
            Label1.AutoSize = true;
            Label1.Font = new System.Drawing.Font("Segoe UI", 15.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            Label1.Location = new System.Drawing.Point(12, 33);
            Label1.Name = "Label1";
            Label1.Size = new System.Drawing.Size(493, 28);
            Label1.TabIndex = 91;
            Label1.Tag = "h2";
            Label1.Text = "How do you want to uplift the minimum contributions?";
            // 
            // pnlFooter
            // 
            pnlFooter.BackColor = System.Drawing.Color.WhiteSmoke;
            pnlFooter.Controls.Add(btnExport);
            pnlFooter.Controls.Add(btnBack);
            pnlFooter.Controls.Add(pnlPaging);
            pnlFooter.Controls.Add(pnlHR);
            pnlFooter.Controls.Add(btnMainAction);
            pnlFooter.Controls.Add(btnClose);
            pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom;
            pnlFooter.Location = new System.Drawing.Point(0, 620);
            pnlFooter.Name = "pnlFooter";
            pnlFooter.Size = new System.Drawing.Size(1006, 82);
            pnlFooter.TabIndex = 96;
            // 
            // btnExport
            // 
            btnExport.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            btnExport.BackColor = System.Drawing.Color.FromArgb(68, 142, 239);
            btnExport.Cursor = System.Windows.Forms.Cursors.Hand;
            btnExport.FlatAppearance.BorderSize = 0;
            btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            btnExport.Font = new System.Drawing.Font("Segoe UI", 12.0f);
            btnExport.ForeColor = System.Drawing.Color.White;
            btnExport.Location = new System.Drawing.Point(384, 20);
            btnExport.Name = "btnExport";
            btnExport.Size = new System.Drawing.Size(130, 42);
            btnExport.TabIndex = 197;
            btnExport.Tag = "MainAction";
            btnExport.Text = "Export";
            btnExport.UseVisualStyleBackColor = false;
            btnExport.Visible = false;
            btnExport.Click += new System.EventHandler(btnExport_Click);
            // 
            // btnBack
            // 
            btnBack.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            btnBack.BackColor = System.Drawing.Color.FromArgb(68, 142, 239);
            btnBack.Cursor = System.Windows.Forms.Cursors.Hand;
            btnBack.Enabled = false;
            btnBack.FlatAppearance.BorderSize = 0;
            btnBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            btnBack.Font = new System.Drawing.Font("Segoe UI", 12.0f);
            btnBack.ForeColor = System.Drawing.Color.White;
            btnBack.Location = new System.Drawing.Point(531, 20);
            btnBack.Name = "btnBack";
            btnBack.Size = new System.Drawing.Size(130, 42);
            btnBack.TabIndex = 196;
            btnBack.Tag = "MainAction";
            btnBack.Text = "Back";
            btnBack.UseVisualStyleBackColor = false;
            btnBack.Click += new System.EventHandler(btnBack_Click);
            // 
            // pnlPaging
            // 
            pnlPaging.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            pnlPaging.Controls.Add(btnPage5);
            pnlPaging.Controls.Add(btnNext);
            pnlPaging.Controls.Add(btnPage4);
            pnlPaging.Controls.Add(btnPrevious);
            pnlPaging.Controls.Add(btnPage3);
            pnlPaging.Controls.Add(btnPage1);
            pnlPaging.Controls.Add(btnPage2);
            pnlPaging.Controls.Add(cboPageSize);
            pnlPaging.Location = new System.Drawing.Point(26, 23);
            pnlPaging.Name = "pnlPaging";
            pnlPaging.Size = new System.Drawing.Size(319, 37);
            pnlPaging.TabIndex = 195;
            pnlPaging.Visible = false;
            // 
            // btnPage5
            // 
            btnPage5.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            btnPage5.BackColor = System.Drawing.Color.White;
            btnPage5.Cursor = System.Windows.Forms.Cursors.Hand;
            btnPage5.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            btnPage5.Font = new System.Drawing.Font("Segoe UI", 9.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            btnPage5.ForeColor = System.Drawing.Color.FromArgb(68, 142, 239);
            btnPage5.Location = new System.Drawing.Point(247, 3);
            btnPage5.Name = "btnPage5";
            btnPage5.Size = new System.Drawing.Size(30, 30);
            btnPage5.TabIndex = 117;
            btnPage5.Text = "5";
            btnPage5.UseVisualStyleBackColor = false;
            btnPage5.Click += new System.EventHandler(btnPage5_Click);
            // 
            // btnNext
            // 
            btnNext.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            btnNext.BackColor = System.Drawing.Color.FromArgb(132, 45, 145);
            btnNext.Cursor = System.Windows.Forms.Cursors.Hand;
            btnNext.FlatAppearance.BorderSize = 0;
            btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            btnNext.Font = new System.Drawing.Font("Segoe UI", 9.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            btnNext.ForeColor = System.Drawing.Color.White;
            btnNext.Location = new System.Drawing.Point(283, 3);
            btnNext.Name = "btnNext";
            btnNext.Size = new System.Drawing.Size(33, 30);
            btnNext.TabIndex = 10;
            btnNext.Text = ">>";
            btnNext.UseVisualStyleBackColor = false;
            btnNext.Click += new System.EventHandler(btnNext_Click);
            // 
            // btnPage4
            // 
            btnPage4.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            btnPage4.BackColor = System.Drawing.Color.White;
            btnPage4.Cursor = System.Windows.Forms.Cursors.Hand;
            btnPage4.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            btnPage4.Font = new System.Drawing.Font("Segoe UI", 9.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            btnPage4.ForeColor = System.Drawing.Color.FromArgb(68, 142, 239);
            btnPage4.Location = new System.Drawing.Point(211, 3);
            btnPage4.Name = "btnPage4";
            btnPage4.Size = new System.Drawing.Size(30, 30);
            btnPage4.TabIndex = 116;
            btnPage4.Text = "4";
            btnPage4.UseVisualStyleBackColor = false;
            btnPage4.Click += new System.EventHandler(btnPage4_Click);
            // 
            // btnPrevious
            // 
            btnPrevious.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            btnPrevious.BackColor = System.Drawing.Color.FromArgb(132, 45, 145);
            btnPrevious.Cursor = System.Windows.Forms.Cursors.Hand;
            btnPrevious.FlatAppearance.BorderSize = 0;
            btnPrevious.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            btnPrevious.Font = new System.Drawing.Font("Segoe UI", 9.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            btnPrevious.ForeColor = System.Drawing.Color.White;
            btnPrevious.Location = new System.Drawing.Point(64, 3);
            btnPrevious.Name = "btnPrevious";
            btnPrevious.Size = new System.Drawing.Size(33, 30);
            btnPrevious.TabIndex = 9;
            btnPrevious.Text = "<<";
            btnPrevious.UseVisualStyleBackColor = false;
            btnPrevious.Click += new System.EventHandler(btnPrevious_Click);
            // 
            // btnPage3
            // 
            btnPage3.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            btnPage3.BackColor = System.Drawing.Color.White;
            btnPage3.Cursor = System.Windows.Forms.Cursors.Hand;
            btnPage3.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            btnPage3.Font = new System.Drawing.Font("Segoe UI", 9.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            btnPage3.ForeColor = System.Drawing.Color.FromArgb(68, 142, 239);
            btnPage3.Location = new System.Drawing.Point(175, 3);
            btnPage3.Name = "btnPage3";
            btnPage3.Size = new System.Drawing.Size(30, 30);
            btnPage3.TabIndex = 115;
            btnPage3.Text = "3";
            btnPage3.UseVisualStyleBackColor = false;
            btnPage3.Click += new System.EventHandler(btnPage3_Click);
            // 
            // btnPage1
            // 
            btnPage1.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            btnPage1.BackColor = System.Drawing.Color.FromArgb(68, 142, 239);
            btnPage1.Cursor = System.Windows.Forms.Cursors.Hand;
            btnPage1.FlatAppearance.BorderSize = 0;
            btnPage1.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            btnPage1.Font = new System.Drawing.Font("Segoe UI", 9.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            btnPage1.ForeColor = System.Drawing.Color.White;
            btnPage1.Location = new System.Drawing.Point(103, 3);
            btnPage1.Name = "btnPage1";
            btnPage1.Size = new System.Drawing.Size(30, 30);
            btnPage1.TabIndex = 8;
            btnPage1.Text = "1";
            btnPage1.UseVisualStyleBackColor = false;
            btnPage1.Click += new System.EventHandler(btnPage1_Click);
            // 
            // btnPage2
            // 
            btnPage2.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            btnPage2.BackColor = System.Drawing.Color.White;
            btnPage2.Cursor = System.Windows.Forms.Cursors.Hand;
            btnPage2.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            btnPage2.Font = new System.Drawing.Font("Segoe UI", 9.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            btnPage2.ForeColor = System.Drawing.Color.FromArgb(68, 142, 239);
            btnPage2.Location = new System.Drawing.Point(139, 3);
            btnPage2.Name = "btnPage2";
            btnPage2.Size = new System.Drawing.Size(30, 30);
            btnPage2.TabIndex = 114;
            btnPage2.Text = "2";
            btnPage2.UseVisualStyleBackColor = false;
            btnPage2.Click += new System.EventHandler(btnPage2_Click);
            // 
            // cboPageSize
            // 
            cboPageSize.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            cboPageSize.Font = new System.Drawing.Font("Segoe UI", 9.0f);
            cboPageSize.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64);
            cboPageSize.FormattingEnabled = true;
            cboPageSize.Items.AddRange(new object[] { "25", "50", "75", "100", "125", "150", "175", "200" });
            cboPageSize.Location = new System.Drawing.Point(8, 6);
            cboPageSize.MinimumSize = new System.Drawing.Size(50, 0);
            cboPageSize.Name = "cboPageSize";
            cboPageSize.Size = new System.Drawing.Size(50, 23);
            cboPageSize.TabIndex = 59;
            cboPageSize.SelectedIndexChanged += new System.EventHandler(cboPageSize_SelectedIndexChanged);
            // 
            // pnlHR
            // 
            pnlHR.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right))));
            pnlHR.BackColor = System.Drawing.Color.LightGray;
            pnlHR.Location = new System.Drawing.Point(-11, 4);
            pnlHR.Name = "pnlHR";
            pnlHR.Size = new System.Drawing.Size(1038, 1);
            pnlHR.TabIndex = 13;
            pnlHR.Tag = "horizontalrule";
            // 
            // btnMainAction
            // 
            btnMainAction.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            btnMainAction.BackColor = System.Drawing.Color.FromArgb(68, 142, 239);
            btnMainAction.Cursor = System.Windows.Forms.Cursors.Hand;
            btnMainAction.Enabled = false;
            btnMainAction.FlatAppearance.BorderSize = 0;
            btnMainAction.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            btnMainAction.Font = new System.Drawing.Font("Segoe UI", 12.0f);
            btnMainAction.ForeColor = System.Drawing.Color.White;
            btnMainAction.Location = new System.Drawing.Point(676, 20);
            btnMainAction.Name = "btnMainAction";
            btnMainAction.Size = new System.Drawing.Size(130, 42);
            btnMainAction.TabIndex = 11;
            btnMainAction.Tag = "MainAction";
            btnMainAction.Text = "Next";
            btnMainAction.UseVisualStyleBackColor = false;
            btnMainAction.Click += new System.EventHandler(btnMainAction_Click);
            // 
            // btnClose
            // 
            btnClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            btnClose.BackColor = System.Drawing.Color.White;
            btnClose.Cursor = System.Windows.Forms.Cursors.Hand;
            btnClose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(132, 45, 145);
            btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            btnClose.Font = new System.Drawing.Font("Segoe UI", 12.0f);
            btnClose.ForeColor = System.Drawing.Color.FromArgb(132, 45, 145);
            btnClose.Location = new System.Drawing.Point(823, 20);
            btnClose.Name = "btnClose";
            btnClose.Size = new System.Drawing.Size(130, 42);
            btnClose.TabIndex = 7;
            btnClose.Tag = "CancelAction";
            btnClose.Text = "Cancel";
            btnClose.UseVisualStyleBackColor = false;
            btnClose.Click += new System.EventHandler(btnClose_Click);
            // 
            // cboPensionFund
            // 
            cboPensionFund.Font = new System.Drawing.Font("Segoe UI", 9.0f);
            cboPensionFund.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64);
            cboPensionFund.FormattingEnabled = true;
            cboPensionFund.Location = new System.Drawing.Point(8, 77);
            cboPensionFund.MinimumSize = new System.Drawing.Size(50, 0);
            cboPensionFund.Name = "cboPensionFund";
            cboPensionFund.Size = new System.Drawing.Size(305, 23);
            cboPensionFund.TabIndex = 90;
            cboPensionFund.SelectedIndexChanged += new System.EventHandler(cboPensionFund_SelectedIndexChanged);
            // 
            // Label3
            // 
            Label3.AutoSize = true;
            Label3.Font = new System.Drawing.Font("Segoe UI", 15.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            Label3.Location = new System.Drawing.Point(3, 32);
            Label3.Name = "Label3";
            Label3.Size = new System.Drawing.Size(688, 28);
            Label3.TabIndex = 91;
            Label3.Tag = "h3";
            Label3.Text = "Select the Pension Fund for which minumum contributions should be uplifted.";
            // 
            // lblHeaderTitle
            // 
            lblHeaderTitle.AutoSize = true;
            lblHeaderTitle.BackColor = System.Drawing.Color.Transparent;
            lblHeaderTitle.Font = new System.Drawing.Font("Segoe UI", 19.0f);
            lblHeaderTitle.ForeColor = System.Drawing.Color.White;
            lblHeaderTitle.Location = new System.Drawing.Point(9, 18);
            lblHeaderTitle.Name = "lblHeaderTitle";
            lblHeaderTitle.Size = new System.Drawing.Size(734, 36);
            lblHeaderTitle.TabIndex = 25;
            lblHeaderTitle.Tag = "headertitle";
            lblHeaderTitle.Text = "Uplift the basic legal minimum contribution percentages for AE";
            lblHeaderTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // pnlHeader
            // 
            pnlHeader.BackColor = System.Drawing.Color.FromArgb(132, 45, 145);
            pnlHeader.Controls.Add(lblHeaderTitle);
            pnlHeader.Dock = System.Windows.Forms.DockStyle.Top;
            pnlHeader.Location = new System.Drawing.Point(0, 0);
            pnlHeader.MinimumSize = new System.Drawing.Size(60, 70);
            pnlHeader.Name = "pnlHeader";
            pnlHeader.Size = new System.Drawing.Size(1006, 80);
            pnlHeader.TabIndex = 95;
            // 
            // pnlPensionFund
            // 
            pnlPensionFund.Controls.Add(Label3);
            pnlPensionFund.Controls.Add(cboPensionFund);
            pnlPensionFund.Location = new System.Drawing.Point(28, 90);
            pnlPensionFund.Name = "pnlPensionFund";
            pnlPensionFund.Size = new System.Drawing.Size(846, 338);
            pnlPensionFund.TabIndex = 97;
            pnlPensionFund.Tag = "";
            // 
            // pnlHeaderUpliftInformation
            // 
            pnlHeaderUpliftInformation.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            pnlHeaderUpliftInformation.BackColor = System.Drawing.Color.FromArgb(132, 45, 145);
            pnlHeaderUpliftInformation.Controls.Add(lblPensionsNotUplifted);
            pnlHeaderUpliftInformation.Controls.Add(lblRowsAffected);
            pnlHeaderUpliftInformation.Location = new System.Drawing.Point(0, 81);
            pnlHeaderUpliftInformation.MinimumSize = new System.Drawing.Size(60, 35);
            pnlHeaderUpliftInformation.Name = "pnlHeaderUpliftInformation";
            pnlHeaderUpliftInformation.Size = new System.Drawing.Size(1006, 70);
            pnlHeaderUpliftInformation.TabIndex = 6239;
            pnlHeaderUpliftInformation.Tag = "nostyle";
            pnlHeaderUpliftInformation.Visible = false;
            // 
            // lblPensionsNotUplifted
            // 
            lblPensionsNotUplifted.AutoSize = true;
            lblPensionsNotUplifted.BackColor = System.Drawing.Color.Transparent;
            lblPensionsNotUplifted.Font = new System.Drawing.Font("Segoe UI", 12.0f);
            lblPensionsNotUplifted.ForeColor = System.Drawing.Color.White;
            lblPensionsNotUplifted.Location = new System.Drawing.Point(15, 38);
            lblPensionsNotUplifted.Name = "lblPensionsNotUplifted";
            lblPensionsNotUplifted.Size = new System.Drawing.Size(678, 21);
            lblPensionsNotUplifted.TabIndex = 26;
            lblPensionsNotUplifted.Tag = "nostyle";
            lblPensionsNotUplifted.Text = "0 employee pensions not uplifted. Select employees and click edit to uplift pension contributions.";
            lblPensionsNotUplifted.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // lblRowsAffected
            // 
            lblRowsAffected.AutoSize = true;
            lblRowsAffected.BackColor = System.Drawing.Color.Transparent;
            lblRowsAffected.Font = new System.Drawing.Font("Segoe UI", 12.0f);
            lblRowsAffected.ForeColor = System.Drawing.Color.White;
            lblRowsAffected.Location = new System.Drawing.Point(15, 11);
            lblRowsAffected.Name = "lblRowsAffected";
            lblRowsAffected.Size = new System.Drawing.Size(735, 21);
            lblRowsAffected.TabIndex = 25;
            lblRowsAffected.Tag = "nostyle";
            lblRowsAffected.Text = "0 pensions uplifted from 0.8% to 2.4% employee contribution and from 1% to 2% employer contribution.";
            lblRowsAffected.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // pnlEmployeesUplifted
            // 
            pnlEmployeesUplifted.AutoScroll = true;
            pnlEmployeesUplifted.BackColor = System.Drawing.Color.White;
            pnlEmployeesUplifted.Controls.Add(pnlLoading);
            pnlEmployeesUplifted.Controls.Add(dgvEmployeesRequiringUplift);
            pnlEmployeesUplifted.Location = new System.Drawing.Point(12, 157);
            pnlEmployeesUplifted.Name = "pnlEmployeesUplifted";
            pnlEmployeesUplifted.Size = new System.Drawing.Size(982, 419);
            pnlEmployeesUplifted.TabIndex = 6240;
            pnlEmployeesUplifted.Visible = false;
            // 
            // pnlLoading
            // 
            pnlLoading.Controls.Add(lblMessage1);
            pnlLoading.Controls.Add(lblImage);
            pnlLoading.Location = new System.Drawing.Point(115, 71);
            pnlLoading.Name = "pnlLoading";
            pnlLoading.Size = new System.Drawing.Size(654, 277);
            pnlLoading.TabIndex = 134;
            pnlLoading.Visible = false;
            // 
            // lblMessage1
            // 
            lblMessage1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right))));
            lblMessage1.BackColor = System.Drawing.Color.Transparent;
            lblMessage1.Font = new System.Drawing.Font("Segoe UI", 17.0f);
            lblMessage1.ForeColor = System.Drawing.Color.FromArgb(132, 45, 145);
            lblMessage1.Location = new System.Drawing.Point(160, 191);
            lblMessage1.Name = "lblMessage1";
            lblMessage1.Size = new System.Drawing.Size(443, 34);
            lblMessage1.TabIndex = 133;
            lblMessage1.Tag = "nostyle";
            lblMessage1.Text = "All Pensions Updated";
            lblMessage1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            lblMessage1.Visible = false;
            // 
            // lblImage
            // 
            lblImage.Anchor = ((System.Windows.Forms.AnchorStyles)(((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right))));
            lblImage.Image = (System.Drawing.Image)resources.GetObject("lblImage.Image");
            lblImage.ImageAlign = System.Drawing.ContentAlignment.BottomCenter;
            lblImage.Location = new System.Drawing.Point(140, 19);
            lblImage.Name = "lblImage";
            lblImage.Size = new System.Drawing.Size(488, 152);
            lblImage.TabIndex = 132;
            // 
            // dgvEmployeesRequiringUplift
            // 
            dgvEmployeesRequiringUplift.AllowUserToAddRows = false;
            dgvEmployeesRequiringUplift.AllowUserToDeleteRows = false;
            dgvEmployeesRequiringUplift.AllowUserToResizeColumns = false;
            dgvEmployeesRequiringUplift.AllowUserToResizeRows = false;
            dataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(238, 238, 238);
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.ControlDark;
            dgvEmployeesRequiringUplift.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle1;
            dgvEmployeesRequiringUplift.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right))));
            dgvEmployeesRequiringUplift.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells;
            dgvEmployeesRequiringUplift.BackgroundColor = System.Drawing.Color.White;
            dgvEmployeesRequiringUplift.BorderStyle = System.Windows.Forms.BorderStyle.None;
            dgvEmployeesRequiringUplift.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None;
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            dgvEmployeesRequiringUplift.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle2;
            dgvEmployeesRequiringUplift.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(132, 45, 145);
            dataGridViewCellStyle3.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            dataGridViewCellStyle3.ForeColor = System.Drawing.Color.White;
            dataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.MenuHighlight;
            dataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.White;
            dataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            dgvEmployeesRequiringUplift.DefaultCellStyle = dataGridViewCellStyle3;
            dgvEmployeesRequiringUplift.Location = new System.Drawing.Point(3, 0);
            dgvEmployeesRequiringUplift.MultiSelect = false;
            dgvEmployeesRequiringUplift.Name = "dgvEmployeesRequiringUplift";
            dataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle4.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            dataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            dgvEmployeesRequiringUplift.RowHeadersDefaultCellStyle = dataGridViewCellStyle4;
            dgvEmployeesRequiringUplift.RowHeadersVisible = false;
            dataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.ControlDark;
            dgvEmployeesRequiringUplift.RowsDefaultCellStyle = dataGridViewCellStyle5;
            dgvEmployeesRequiringUplift.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            dgvEmployeesRequiringUplift.Size = new System.Drawing.Size(976, 416);
            dgvEmployeesRequiringUplift.TabIndex = 130;
            dgvEmployeesRequiringUplift.Visible = false;
            // 
            // pnlPensionNumericType
            // 
            pnlPensionNumericType.BackColor = System.Drawing.Color.WhiteSmoke;
            pnlPensionNumericType.Controls.Add(label11);
            pnlPensionNumericType.Controls.Add(lblPensionType);
            pnlPensionNumericType.Controls.Add(cboPensionNumericType);
            pnlPensionNumericType.Dock = System.Windows.Forms.DockStyle.Bottom;
            pnlPensionNumericType.Location = new System.Drawing.Point(0, 586);
            pnlPensionNumericType.Name = "pnlPensionNumericType";
            pnlPensionNumericType.Size = new System.Drawing.Size(1006, 34);
            pnlPensionNumericType.TabIndex = 6241;
            pnlPensionNumericType.Visible = false;
            // 
            // lblPensionType
            // 
            lblPensionType.AutoSize = true;
            lblPensionType.Location = new System.Drawing.Point(19, 10);
            lblPensionType.Name = "lblPensionType";
            lblPensionType.Size = new System.Drawing.Size(178, 13);
            lblPensionType.TabIndex = 1;
            lblPensionType.Text = "Percentage or Fixed Value Pensions";
            // 
            // cboPensionNumericType
            // 
            cboPensionNumericType.AutoCompleteCustomSource.AddRange(new string[] { "All", "Percentage", "Static Value" });
            cboPensionNumericType.FormattingEnabled = true;
            cboPensionNumericType.Location = new System.Drawing.Point(257, 7);
            cboPensionNumericType.Name = "cboPensionNumericType";
            cboPensionNumericType.Size = new System.Drawing.Size(313, 21);
            cboPensionNumericType.TabIndex = 0;
            cboPensionNumericType.SelectedIndexChanged += new System.EventHandler(cboPensionNumericType_SelectedIndexChanged);
            // 
            // label11
            // 
            label11.AutoSize = true;
            label11.Location = new System.Drawing.Point(590, 10);
            label11.Name = "label11";
            label11.Size = new System.Drawing.Size(257, 13);
            label11.TabIndex = 2;
            label11.Text = "Select an option other than All to enable Multi Select.";
            // 
            // frmAEUpliftPercentages
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(6.0f, 13.0f);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            BackColor = System.Drawing.Color.White;
            ClientSize = new System.Drawing.Size(1006, 702);
            Controls.Add(pnlPensionNumericType);
            Controls.Add(pnlHeaderUpliftInformation);
            Controls.Add(pnlFooter);
            Controls.Add(pnlHeader);
            Controls.Add(pnlPensionFund);
            Controls.Add(pnlUpliftOptions);
            Controls.Add(pnlEmployeesUplifted);
            Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
            Name = "frmAEUpliftPercentages";
            StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            Text = "Uplift Minimum Percentages for AE";
            Load += new System.EventHandler(frmAEUpliftPercentages_Load);
            pnlUpliftOptions.ResumeLayout(false);
            pnlUpliftOptions.PerformLayout();
            pnlOwnContributions.ResumeLayout(false);
            pnlOwnContributions.PerformLayout();
            pnlFooter.ResumeLayout(false);
            pnlPaging.ResumeLayout(false);
            pnlHeader.ResumeLayout(false);
            pnlHeader.PerformLayout();
            pnlPensionFund.ResumeLayout(false);
            pnlPensionFund.PerformLayout();
            pnlHeaderUpliftInformation.ResumeLayout(false);
            pnlHeaderUpliftInformation.PerformLayout();
            pnlEmployeesUplifted.ResumeLayout(false);
            pnlLoading.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)dgvEmployeesRequiringUplift).EndInit();
            pnlPensionNumericType.ResumeLayout(false);
            pnlPensionNumericType.PerformLayout();
            ResumeLayout(false);
        }
    }
}
