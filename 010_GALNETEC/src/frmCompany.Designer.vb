<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCompany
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
    Public WithEvents lblGeneral As System.Windows.Forms.Label
    Public WithEvents lblCompanyName As System.Windows.Forms.Label
    Public WithEvents txtCompanyName As System.Windows.Forms.TextBox
    Public WithEvents lblClientNumber As System.Windows.Forms.Label
    Public WithEvents txtClientNumber As System.Windows.Forms.TextBox
    Public WithEvents lblAddress1 As System.Windows.Forms.Label
    Public WithEvents txtAddress1 As System.Windows.Forms.TextBox
    Public WithEvents lblPostcode As System.Windows.Forms.Label
    Public WithEvents txtPostcode As System.Windows.Forms.TextBox
    Public WithEvents lblTaxNI As System.Windows.Forms.Label
    Public WithEvents lblTaxDistrict As System.Windows.Forms.Label
    Public WithEvents cboTaxDistrict As System.Windows.Forms.ComboBox
    Public WithEvents lblTaxDistrictName As System.Windows.Forms.Label
    Public WithEvents lblTaxRef As System.Windows.Forms.Label
    Public WithEvents txtTaxRef As System.Windows.Forms.TextBox
    Public WithEvents lblAccountOfficeRef As System.Windows.Forms.Label
    Public WithEvents txtAccountOfficeRef As System.Windows.Forms.TextBox
    Public WithEvents lblCMECReference As System.Windows.Forms.Label
    Public WithEvents txtCMECReference As System.Windows.Forms.TextBox
    Public WithEvents lblFBI As System.Windows.Forms.Label
    Public WithEvents lblSenderId As System.Windows.Forms.Label
    Public WithEvents txtSenderId As System.Windows.Forms.TextBox
    Public WithEvents lblAuthenticationValue As System.Windows.Forms.Label
    Public WithEvents txtAuthenticationValue As System.Windows.Forms.TextBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdNew As System.Windows.Forms.Button
    Public WithEvents lblPayFrequency As System.Windows.Forms.Label
    Public WithEvents cboPayFrequency As System.Windows.Forms.ComboBox
    Public WithEvents lblCalendar As System.Windows.Forms.Label
    Public WithEvents dgvCalendar As System.Windows.Forms.DataGridView
    Public WithEvents colPeriod As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents colPeriodStart As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents colPeriodEnd As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents colPayDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents cmdAcceptAllDates As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblGeneral = New System.Windows.Forms.Label()
        Me.lblCompanyName = New System.Windows.Forms.Label()
        Me.txtCompanyName = New System.Windows.Forms.TextBox()
        Me.lblClientNumber = New System.Windows.Forms.Label()
        Me.txtClientNumber = New System.Windows.Forms.TextBox()
        Me.lblAddress1 = New System.Windows.Forms.Label()
        Me.txtAddress1 = New System.Windows.Forms.TextBox()
        Me.lblPostcode = New System.Windows.Forms.Label()
        Me.txtPostcode = New System.Windows.Forms.TextBox()
        Me.lblTaxNI = New System.Windows.Forms.Label()
        Me.lblTaxDistrict = New System.Windows.Forms.Label()
        Me.cboTaxDistrict = New System.Windows.Forms.ComboBox()
        Me.lblTaxDistrictName = New System.Windows.Forms.Label()
        Me.lblTaxRef = New System.Windows.Forms.Label()
        Me.txtTaxRef = New System.Windows.Forms.TextBox()
        Me.lblAccountOfficeRef = New System.Windows.Forms.Label()
        Me.txtAccountOfficeRef = New System.Windows.Forms.TextBox()
        Me.lblCMECReference = New System.Windows.Forms.Label()
        Me.txtCMECReference = New System.Windows.Forms.TextBox()
        Me.lblFBI = New System.Windows.Forms.Label()
        Me.lblSenderId = New System.Windows.Forms.Label()
        Me.txtSenderId = New System.Windows.Forms.TextBox()
        Me.lblAuthenticationValue = New System.Windows.Forms.Label()
        Me.txtAuthenticationValue = New System.Windows.Forms.TextBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.lblPayFrequency = New System.Windows.Forms.Label()
        Me.cboPayFrequency = New System.Windows.Forms.ComboBox()
        Me.lblCalendar = New System.Windows.Forms.Label()
        Me.dgvCalendar = New System.Windows.Forms.DataGridView()
        Me.colPeriod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPeriodStart = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPeriodEnd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPayDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmdAcceptAllDates = New System.Windows.Forms.Button()
        CType(Me.dgvCalendar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblGeneral
        '
        Me.lblGeneral.Location = New System.Drawing.Point(12, 15)
        Me.lblGeneral.Name = "lblGeneral"
        Me.lblGeneral.Size = New System.Drawing.Size(456, 17)
        Me.lblGeneral.TabIndex = 0
        Me.lblGeneral.Text = "General"
        '
        'lblCompanyName
        '
        Me.lblCompanyName.Location = New System.Drawing.Point(12, 42)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(150, 17)
        Me.lblCompanyName.TabIndex = 1
        Me.lblCompanyName.Text = "Company name"
        '
        'txtCompanyName
        '
        Me.txtCompanyName.Location = New System.Drawing.Point(170, 39)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(298, 21)
        Me.txtCompanyName.TabIndex = 2
        '
        'lblClientNumber
        '
        Me.lblClientNumber.Location = New System.Drawing.Point(12, 69)
        Me.lblClientNumber.Name = "lblClientNumber"
        Me.lblClientNumber.Size = New System.Drawing.Size(150, 17)
        Me.lblClientNumber.TabIndex = 3
        Me.lblClientNumber.Text = "Client number"
        '
        'txtClientNumber
        '
        Me.txtClientNumber.Location = New System.Drawing.Point(170, 66)
        Me.txtClientNumber.Name = "txtClientNumber"
        Me.txtClientNumber.Size = New System.Drawing.Size(298, 21)
        Me.txtClientNumber.TabIndex = 4
        '
        'lblAddress1
        '
        Me.lblAddress1.Location = New System.Drawing.Point(12, 96)
        Me.lblAddress1.Name = "lblAddress1"
        Me.lblAddress1.Size = New System.Drawing.Size(150, 17)
        Me.lblAddress1.TabIndex = 5
        Me.lblAddress1.Text = "Address"
        '
        'txtAddress1
        '
        Me.txtAddress1.Location = New System.Drawing.Point(170, 93)
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Size = New System.Drawing.Size(298, 21)
        Me.txtAddress1.TabIndex = 6
        '
        'lblPostcode
        '
        Me.lblPostcode.Location = New System.Drawing.Point(12, 123)
        Me.lblPostcode.Name = "lblPostcode"
        Me.lblPostcode.Size = New System.Drawing.Size(150, 17)
        Me.lblPostcode.TabIndex = 7
        Me.lblPostcode.Text = "Postcode"
        '
        'txtPostcode
        '
        Me.txtPostcode.Location = New System.Drawing.Point(170, 120)
        Me.txtPostcode.Name = "txtPostcode"
        Me.txtPostcode.Size = New System.Drawing.Size(298, 21)
        Me.txtPostcode.TabIndex = 8
        '
        'lblTaxNI
        '
        Me.lblTaxNI.Location = New System.Drawing.Point(12, 176)
        Me.lblTaxNI.Name = "lblTaxNI"
        Me.lblTaxNI.Size = New System.Drawing.Size(456, 17)
        Me.lblTaxNI.TabIndex = 9
        Me.lblTaxNI.Text = "Tax and NI"
        '
        'lblTaxDistrict
        '
        Me.lblTaxDistrict.Location = New System.Drawing.Point(12, 203)
        Me.lblTaxDistrict.Name = "lblTaxDistrict"
        Me.lblTaxDistrict.Size = New System.Drawing.Size(150, 17)
        Me.lblTaxDistrict.TabIndex = 10
        Me.lblTaxDistrict.Text = "Tax district"
        '
        'cboTaxDistrict
        '
        Me.cboTaxDistrict.Location = New System.Drawing.Point(170, 200)
        Me.cboTaxDistrict.Name = "cboTaxDistrict"
        Me.cboTaxDistrict.Size = New System.Drawing.Size(100, 21)
        Me.cboTaxDistrict.TabIndex = 11
        '
        'lblTaxDistrictName
        '
        Me.lblTaxDistrictName.Location = New System.Drawing.Point(276, 203)
        Me.lblTaxDistrictName.Name = "lblTaxDistrictName"
        Me.lblTaxDistrictName.Size = New System.Drawing.Size(192, 17)
        '
        'lblTaxRef
        '
        Me.lblTaxRef.Location = New System.Drawing.Point(12, 230)
        Me.lblTaxRef.Name = "lblTaxRef"
        Me.lblTaxRef.Size = New System.Drawing.Size(150, 17)
        Me.lblTaxRef.TabIndex = 12
        Me.lblTaxRef.Text = "Tax district reference"
        '
        'txtTaxRef
        '
        Me.txtTaxRef.Location = New System.Drawing.Point(170, 227)
        Me.txtTaxRef.Name = "txtTaxRef"
        Me.txtTaxRef.Size = New System.Drawing.Size(298, 21)
        Me.txtTaxRef.TabIndex = 13
        '
        'lblAccountOfficeRef
        '
        Me.lblAccountOfficeRef.Location = New System.Drawing.Point(12, 257)
        Me.lblAccountOfficeRef.Name = "lblAccountOfficeRef"
        Me.lblAccountOfficeRef.Size = New System.Drawing.Size(150, 17)
        Me.lblAccountOfficeRef.TabIndex = 14
        Me.lblAccountOfficeRef.Text = "Accounts office reference"
        '
        'txtAccountOfficeRef
        '
        Me.txtAccountOfficeRef.Location = New System.Drawing.Point(170, 254)
        Me.txtAccountOfficeRef.Name = "txtAccountOfficeRef"
        Me.txtAccountOfficeRef.Size = New System.Drawing.Size(298, 21)
        Me.txtAccountOfficeRef.TabIndex = 15
        '
        'lblCMECReference
        '
        Me.lblCMECReference.Location = New System.Drawing.Point(12, 284)
        Me.lblCMECReference.Name = "lblCMECReference"
        Me.lblCMECReference.Size = New System.Drawing.Size(150, 17)
        Me.lblCMECReference.TabIndex = 16
        Me.lblCMECReference.Text = "CMEC reference"
        '
        'txtCMECReference
        '
        Me.txtCMECReference.Location = New System.Drawing.Point(170, 281)
        Me.txtCMECReference.Name = "txtCMECReference"
        Me.txtCMECReference.Size = New System.Drawing.Size(298, 21)
        Me.txtCMECReference.TabIndex = 17
        '
        'lblFBI
        '
        Me.lblFBI.Location = New System.Drawing.Point(12, 311)
        Me.lblFBI.Name = "lblFBI"
        Me.lblFBI.Size = New System.Drawing.Size(456, 17)
        Me.lblFBI.TabIndex = 18
        Me.lblFBI.Text = "File by Internet"
        '
        'lblSenderId
        '
        Me.lblSenderId.Location = New System.Drawing.Point(12, 338)
        Me.lblSenderId.Name = "lblSenderId"
        Me.lblSenderId.Size = New System.Drawing.Size(150, 17)
        Me.lblSenderId.TabIndex = 19
        Me.lblSenderId.Text = "User ID"
        '
        'txtSenderId
        '
        Me.txtSenderId.Location = New System.Drawing.Point(170, 335)
        Me.txtSenderId.Name = "txtSenderId"
        Me.txtSenderId.Size = New System.Drawing.Size(298, 21)
        Me.txtSenderId.TabIndex = 20
        '
        'lblAuthenticationValue
        '
        Me.lblAuthenticationValue.Location = New System.Drawing.Point(12, 365)
        Me.lblAuthenticationValue.Name = "lblAuthenticationValue"
        Me.lblAuthenticationValue.Size = New System.Drawing.Size(150, 17)
        Me.lblAuthenticationValue.TabIndex = 21
        Me.lblAuthenticationValue.Text = "Password"
        '
        'txtAuthenticationValue
        '
        Me.txtAuthenticationValue.Location = New System.Drawing.Point(170, 362)
        Me.txtAuthenticationValue.Name = "txtAuthenticationValue"
        Me.txtAuthenticationValue.Size = New System.Drawing.Size(298, 21)
        Me.txtAuthenticationValue.TabIndex = 22
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(280, 395)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(90, 27)
        Me.cmdOK.TabIndex = 23
        Me.cmdOK.Text = "&OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(378, 395)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 27)
        Me.cmdCancel.TabIndex = 24
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(12, 395)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(90, 27)
        Me.cmdNew.TabIndex = 25
        Me.cmdNew.Text = "&New"
        '
        'lblPayFrequency
        '
        Me.lblPayFrequency.Location = New System.Drawing.Point(12, 149)
        Me.lblPayFrequency.Name = "lblPayFrequency"
        Me.lblPayFrequency.Size = New System.Drawing.Size(150, 17)
        Me.lblPayFrequency.TabIndex = 26
        Me.lblPayFrequency.Text = "Pay frequency"
        '
        'cboPayFrequency
        '
        Me.cboPayFrequency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPayFrequency.Location = New System.Drawing.Point(170, 146)
        Me.cboPayFrequency.Name = "cboPayFrequency"
        Me.cboPayFrequency.Size = New System.Drawing.Size(150, 21)
        Me.cboPayFrequency.TabIndex = 9
        '
        'lblCalendar
        '
        Me.lblCalendar.Location = New System.Drawing.Point(486, 15)
        Me.lblCalendar.Name = "lblCalendar"
        Me.lblCalendar.Size = New System.Drawing.Size(402, 17)
        Me.lblCalendar.Text = "Calendar"
        '
        'dgvCalendar
        '
        Me.dgvCalendar.AllowUserToAddRows = False
        Me.dgvCalendar.AllowUserToDeleteRows = False
        Me.dgvCalendar.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colPeriod, Me.colPeriodStart, Me.colPeriodEnd, Me.colPayDate})
        Me.dgvCalendar.Location = New System.Drawing.Point(486, 39)
        Me.dgvCalendar.Name = "dgvCalendar"
        Me.dgvCalendar.RowHeadersVisible = False
        Me.dgvCalendar.Size = New System.Drawing.Size(402, 317)
        Me.dgvCalendar.TabIndex = 27
        '
        'colPeriod
        '
        Me.colPeriod.HeaderText = "Period"
        Me.colPeriod.Name = "colPeriod"
        Me.colPeriod.ReadOnly = True
        Me.colPeriod.Width = 80
        '
        'colPeriodStart
        '
        Me.colPeriodStart.DefaultCellStyle.Format = "dd/MM/yyyy"
        Me.colPeriodStart.HeaderText = "Period start"
        Me.colPeriodStart.Name = "colPeriodStart"
        Me.colPeriodStart.ReadOnly = True
        Me.colPeriodStart.Width = 100
        '
        'colPeriodEnd
        '
        Me.colPeriodEnd.DefaultCellStyle.Format = "dd/MM/yyyy"
        Me.colPeriodEnd.HeaderText = "Period end"
        Me.colPeriodEnd.Name = "colPeriodEnd"
        Me.colPeriodEnd.ReadOnly = True
        Me.colPeriodEnd.Width = 100
        '
        'colPayDate
        '
        Me.colPayDate.DefaultCellStyle.Format = "dd/MM/yyyy"
        Me.colPayDate.HeaderText = "Pay date"
        Me.colPayDate.Name = "colPayDate"
        Me.colPayDate.ValueType = GetType(Date)
        Me.colPayDate.Width = 100
        '
        'cmdAcceptAllDates
        '
        Me.cmdAcceptAllDates.Location = New System.Drawing.Point(486, 362)
        Me.cmdAcceptAllDates.Name = "cmdAcceptAllDates"
        Me.cmdAcceptAllDates.Size = New System.Drawing.Size(130, 27)
        Me.cmdAcceptAllDates.TabIndex = 28
        Me.cmdAcceptAllDates.Text = "&Accept all Dates"
        '
        'frmCompany
        '
        Me.ClientSize = New System.Drawing.Size(900, 434)
        Me.Controls.Add(Me.lblGeneral)
        Me.Controls.Add(Me.lblCompanyName)
        Me.Controls.Add(Me.txtCompanyName)
        Me.Controls.Add(Me.lblClientNumber)
        Me.Controls.Add(Me.txtClientNumber)
        Me.Controls.Add(Me.lblAddress1)
        Me.Controls.Add(Me.txtAddress1)
        Me.Controls.Add(Me.lblPostcode)
        Me.Controls.Add(Me.txtPostcode)
        Me.Controls.Add(Me.lblTaxNI)
        Me.Controls.Add(Me.lblTaxDistrict)
        Me.Controls.Add(Me.cboTaxDistrict)
        Me.Controls.Add(Me.lblTaxDistrictName)
        Me.Controls.Add(Me.lblTaxRef)
        Me.Controls.Add(Me.txtTaxRef)
        Me.Controls.Add(Me.lblAccountOfficeRef)
        Me.Controls.Add(Me.txtAccountOfficeRef)
        Me.Controls.Add(Me.lblCMECReference)
        Me.Controls.Add(Me.txtCMECReference)
        Me.Controls.Add(Me.lblFBI)
        Me.Controls.Add(Me.lblSenderId)
        Me.Controls.Add(Me.txtSenderId)
        Me.Controls.Add(Me.lblAuthenticationValue)
        Me.Controls.Add(Me.txtAuthenticationValue)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.lblPayFrequency)
        Me.Controls.Add(Me.cboPayFrequency)
        Me.Controls.Add(Me.lblCalendar)
        Me.Controls.Add(Me.dgvCalendar)
        Me.Controls.Add(Me.cmdAcceptAllDates)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCompany"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Company Maintenance"
        CType(Me.dgvCalendar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
