<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCompanyInvoiceSettings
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
    Public WithEvents chkEnableInvoicing As System.Windows.Forms.CheckBox
    Public WithEvents chkVATApplicable As System.Windows.Forms.CheckBox
    Public WithEvents lblBillingModel As System.Windows.Forms.Label
    Public WithEvents cboBillingModel As System.Windows.Forms.ComboBox
    Public WithEvents lblPriceList As System.Windows.Forms.Label
    Public WithEvents cboPriceList As System.Windows.Forms.ComboBox
    Public WithEvents lblInvoiceMethod As System.Windows.Forms.Label
    Public WithEvents cboInvoiceMethod As System.Windows.Forms.ComboBox
    Public WithEvents lblInvoiceDateOption As System.Windows.Forms.Label
    Public WithEvents cboInvoiceDateOption As System.Windows.Forms.ComboBox
    Public WithEvents lblInvoiceDueDays As System.Windows.Forms.Label
    Public WithEvents txtInvoiceDueDays As System.Windows.Forms.TextBox
    Public WithEvents lblInvoicePrefix As System.Windows.Forms.Label
    Public WithEvents txtInvoicePrefix As System.Windows.Forms.TextBox
    Public WithEvents lblInvoiceSuffix As System.Windows.Forms.Label
    Public WithEvents txtInvoiceSuffix As System.Windows.Forms.TextBox
    Public WithEvents lblInvoiceNumberSeed As System.Windows.Forms.Label
    Public WithEvents txtInvoiceNumberSeed As System.Windows.Forms.TextBox
    Public WithEvents lblAccountingReference As System.Windows.Forms.Label
    Public WithEvents txtAccountingReference As System.Windows.Forms.TextBox
    Public WithEvents lblInvoiceDiscountAmount As System.Windows.Forms.Label
    Public WithEvents txtInvoiceDiscountAmount As System.Windows.Forms.TextBox
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.chkEnableInvoicing = New System.Windows.Forms.CheckBox()
        Me.chkVATApplicable = New System.Windows.Forms.CheckBox()
        Me.lblBillingModel = New System.Windows.Forms.Label()
        Me.cboBillingModel = New System.Windows.Forms.ComboBox()
        Me.lblPriceList = New System.Windows.Forms.Label()
        Me.cboPriceList = New System.Windows.Forms.ComboBox()
        Me.lblInvoiceMethod = New System.Windows.Forms.Label()
        Me.cboInvoiceMethod = New System.Windows.Forms.ComboBox()
        Me.lblInvoiceDateOption = New System.Windows.Forms.Label()
        Me.cboInvoiceDateOption = New System.Windows.Forms.ComboBox()
        Me.lblInvoiceDueDays = New System.Windows.Forms.Label()
        Me.txtInvoiceDueDays = New System.Windows.Forms.TextBox()
        Me.lblInvoicePrefix = New System.Windows.Forms.Label()
        Me.txtInvoicePrefix = New System.Windows.Forms.TextBox()
        Me.lblInvoiceSuffix = New System.Windows.Forms.Label()
        Me.txtInvoiceSuffix = New System.Windows.Forms.TextBox()
        Me.lblInvoiceNumberSeed = New System.Windows.Forms.Label()
        Me.txtInvoiceNumberSeed = New System.Windows.Forms.TextBox()
        Me.lblAccountingReference = New System.Windows.Forms.Label()
        Me.txtAccountingReference = New System.Windows.Forms.TextBox()
        Me.lblInvoiceDiscountAmount = New System.Windows.Forms.Label()
        Me.txtInvoiceDiscountAmount = New System.Windows.Forms.TextBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'chkEnableInvoicing
        '
        Me.chkEnableInvoicing.Location = New System.Drawing.Point(140, 12)
        Me.chkEnableInvoicing.Name = "chkEnableInvoicing"
        Me.chkEnableInvoicing.Size = New System.Drawing.Size(150, 20)
        Me.chkEnableInvoicing.TabIndex = 0
        Me.chkEnableInvoicing.Text = "Invoicing enabled"
        '
        'chkVATApplicable
        '
        Me.chkVATApplicable.Location = New System.Drawing.Point(300, 12)
        Me.chkVATApplicable.Name = "chkVATApplicable"
        Me.chkVATApplicable.Size = New System.Drawing.Size(170, 20)
        Me.chkVATApplicable.TabIndex = 1
        Me.chkVATApplicable.Text = "VAT applicable"
        '
        'lblBillingModel
        '
        Me.lblBillingModel.Location = New System.Drawing.Point(12, 45)
        Me.lblBillingModel.Name = "lblBillingModel"
        Me.lblBillingModel.Size = New System.Drawing.Size(125, 18)
        Me.lblBillingModel.Text = "Billing Model:"
        '
        'cboBillingModel
        '
        Me.cboBillingModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBillingModel.Location = New System.Drawing.Point(140, 42)
        Me.cboBillingModel.Name = "cboBillingModel"
        Me.cboBillingModel.Size = New System.Drawing.Size(250, 21)
        Me.cboBillingModel.TabIndex = 2
        '
        'lblPriceList
        '
        Me.lblPriceList.Location = New System.Drawing.Point(12, 75)
        Me.lblPriceList.Name = "lblPriceList"
        Me.lblPriceList.Size = New System.Drawing.Size(125, 18)
        Me.lblPriceList.Text = "Price List:"
        '
        'cboPriceList
        '
        Me.cboPriceList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPriceList.Location = New System.Drawing.Point(140, 72)
        Me.cboPriceList.Name = "cboPriceList"
        Me.cboPriceList.Size = New System.Drawing.Size(250, 21)
        Me.cboPriceList.TabIndex = 3
        '
        'lblInvoiceMethod
        '
        Me.lblInvoiceMethod.Location = New System.Drawing.Point(12, 105)
        Me.lblInvoiceMethod.Name = "lblInvoiceMethod"
        Me.lblInvoiceMethod.Size = New System.Drawing.Size(125, 18)
        Me.lblInvoiceMethod.Text = "Invoice Method:"
        '
        'cboInvoiceMethod
        '
        Me.cboInvoiceMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInvoiceMethod.Location = New System.Drawing.Point(140, 102)
        Me.cboInvoiceMethod.Name = "cboInvoiceMethod"
        Me.cboInvoiceMethod.Size = New System.Drawing.Size(250, 21)
        Me.cboInvoiceMethod.TabIndex = 4
        '
        'lblInvoiceDateOption
        '
        Me.lblInvoiceDateOption.Location = New System.Drawing.Point(12, 135)
        Me.lblInvoiceDateOption.Name = "lblInvoiceDateOption"
        Me.lblInvoiceDateOption.Size = New System.Drawing.Size(125, 18)
        Me.lblInvoiceDateOption.Text = "Invoice Date:"
        '
        'cboInvoiceDateOption
        '
        Me.cboInvoiceDateOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInvoiceDateOption.Location = New System.Drawing.Point(140, 132)
        Me.cboInvoiceDateOption.Name = "cboInvoiceDateOption"
        Me.cboInvoiceDateOption.Size = New System.Drawing.Size(250, 21)
        Me.cboInvoiceDateOption.TabIndex = 5
        '
        'lblInvoiceDueDays
        '
        Me.lblInvoiceDueDays.Location = New System.Drawing.Point(12, 165)
        Me.lblInvoiceDueDays.Name = "lblInvoiceDueDays"
        Me.lblInvoiceDueDays.Size = New System.Drawing.Size(125, 18)
        Me.lblInvoiceDueDays.Text = "Due Days:"
        '
        'txtInvoiceDueDays
        '
        Me.txtInvoiceDueDays.Location = New System.Drawing.Point(140, 162)
        Me.txtInvoiceDueDays.Name = "txtInvoiceDueDays"
        Me.txtInvoiceDueDays.Size = New System.Drawing.Size(250, 20)
        Me.txtInvoiceDueDays.TabIndex = 6
        '
        'lblInvoicePrefix
        '
        Me.lblInvoicePrefix.Location = New System.Drawing.Point(12, 195)
        Me.lblInvoicePrefix.Name = "lblInvoicePrefix"
        Me.lblInvoicePrefix.Size = New System.Drawing.Size(125, 18)
        Me.lblInvoicePrefix.Text = "Invoice Prefix:"
        '
        'txtInvoicePrefix
        '
        Me.txtInvoicePrefix.Location = New System.Drawing.Point(140, 192)
        Me.txtInvoicePrefix.Name = "txtInvoicePrefix"
        Me.txtInvoicePrefix.Size = New System.Drawing.Size(250, 20)
        Me.txtInvoicePrefix.TabIndex = 7
        '
        'lblInvoiceSuffix
        '
        Me.lblInvoiceSuffix.Location = New System.Drawing.Point(12, 225)
        Me.lblInvoiceSuffix.Name = "lblInvoiceSuffix"
        Me.lblInvoiceSuffix.Size = New System.Drawing.Size(125, 18)
        Me.lblInvoiceSuffix.Text = "Invoice Suffix:"
        '
        'txtInvoiceSuffix
        '
        Me.txtInvoiceSuffix.Location = New System.Drawing.Point(140, 222)
        Me.txtInvoiceSuffix.Name = "txtInvoiceSuffix"
        Me.txtInvoiceSuffix.Size = New System.Drawing.Size(250, 20)
        Me.txtInvoiceSuffix.TabIndex = 8
        '
        'lblInvoiceNumberSeed
        '
        Me.lblInvoiceNumberSeed.Location = New System.Drawing.Point(12, 255)
        Me.lblInvoiceNumberSeed.Name = "lblInvoiceNumberSeed"
        Me.lblInvoiceNumberSeed.Size = New System.Drawing.Size(125, 18)
        Me.lblInvoiceNumberSeed.Text = "Next Number:"
        '
        'txtInvoiceNumberSeed
        '
        Me.txtInvoiceNumberSeed.Location = New System.Drawing.Point(140, 252)
        Me.txtInvoiceNumberSeed.Name = "txtInvoiceNumberSeed"
        Me.txtInvoiceNumberSeed.Size = New System.Drawing.Size(250, 20)
        Me.txtInvoiceNumberSeed.TabIndex = 9
        '
        'lblAccountingReference
        '
        Me.lblAccountingReference.Location = New System.Drawing.Point(12, 285)
        Me.lblAccountingReference.Name = "lblAccountingReference"
        Me.lblAccountingReference.Size = New System.Drawing.Size(125, 18)
        Me.lblAccountingReference.Text = "Accounting Ref.:"
        '
        'txtAccountingReference
        '
        Me.txtAccountingReference.Location = New System.Drawing.Point(140, 282)
        Me.txtAccountingReference.Name = "txtAccountingReference"
        Me.txtAccountingReference.Size = New System.Drawing.Size(250, 20)
        Me.txtAccountingReference.TabIndex = 10
        '
        'lblInvoiceDiscountAmount
        '
        Me.lblInvoiceDiscountAmount.Location = New System.Drawing.Point(12, 315)
        Me.lblInvoiceDiscountAmount.Name = "lblInvoiceDiscountAmount"
        Me.lblInvoiceDiscountAmount.Size = New System.Drawing.Size(125, 18)
        Me.lblInvoiceDiscountAmount.Text = "Discount:"
        '
        'txtInvoiceDiscountAmount
        '
        Me.txtInvoiceDiscountAmount.Location = New System.Drawing.Point(140, 312)
        Me.txtInvoiceDiscountAmount.Name = "txtInvoiceDiscountAmount"
        Me.txtInvoiceDiscountAmount.Size = New System.Drawing.Size(250, 20)
        Me.txtInvoiceDiscountAmount.TabIndex = 11
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(282, 350)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 27)
        Me.cmdSave.TabIndex = 12
        Me.cmdSave.Text = "&Save"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 350)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 13
        Me.cmdClose.Text = "&Close"
        '
        'frmCompanyInvoiceSettings
        '
        Me.ClientSize = New System.Drawing.Size(480, 389)
        Me.Controls.Add(Me.chkEnableInvoicing)
        Me.Controls.Add(Me.chkVATApplicable)
        Me.Controls.Add(Me.lblBillingModel)
        Me.Controls.Add(Me.cboBillingModel)
        Me.Controls.Add(Me.lblPriceList)
        Me.Controls.Add(Me.cboPriceList)
        Me.Controls.Add(Me.lblInvoiceMethod)
        Me.Controls.Add(Me.cboInvoiceMethod)
        Me.Controls.Add(Me.lblInvoiceDateOption)
        Me.Controls.Add(Me.cboInvoiceDateOption)
        Me.Controls.Add(Me.lblInvoiceDueDays)
        Me.Controls.Add(Me.txtInvoiceDueDays)
        Me.Controls.Add(Me.lblInvoicePrefix)
        Me.Controls.Add(Me.txtInvoicePrefix)
        Me.Controls.Add(Me.lblInvoiceSuffix)
        Me.Controls.Add(Me.txtInvoiceSuffix)
        Me.Controls.Add(Me.lblInvoiceNumberSeed)
        Me.Controls.Add(Me.txtInvoiceNumberSeed)
        Me.Controls.Add(Me.lblAccountingReference)
        Me.Controls.Add(Me.txtAccountingReference)
        Me.Controls.Add(Me.lblInvoiceDiscountAmount)
        Me.Controls.Add(Me.txtInvoiceDiscountAmount)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCompanyInvoiceSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Company Invoice Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
