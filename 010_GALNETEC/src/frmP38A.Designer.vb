<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmP38A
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
    Public WithEvents lstP38As As System.Windows.Forms.ListBox
    Public WithEvents lblSurname As System.Windows.Forms.Label
    Public WithEvents txtSurname As System.Windows.Forms.TextBox
    Public WithEvents lblForenames As System.Windows.Forms.Label
    Public WithEvents txtForenames As System.Windows.Forms.TextBox
    Public WithEvents lblAddress1 As System.Windows.Forms.Label
    Public WithEvents txtAddress1 As System.Windows.Forms.TextBox
    Public WithEvents txtAddress2 As System.Windows.Forms.TextBox
    Public WithEvents txtAddress3 As System.Windows.Forms.TextBox
    Public WithEvents txtAddress4 As System.Windows.Forms.TextBox
    Public WithEvents lblPostcode As System.Windows.Forms.Label
    Public WithEvents txtPostcode As System.Windows.Forms.TextBox
    Public WithEvents lblNINumber As System.Windows.Forms.Label
    Public WithEvents txtNINumber As System.Windows.Forms.TextBox
    Public WithEvents lblWorkType As System.Windows.Forms.Label
    Public WithEvents txtWorkType As System.Windows.Forms.TextBox
    Public WithEvents lblStartDate As System.Windows.Forms.Label
    Public WithEvents dtpStartDate As System.Windows.Forms.DateTimePicker
    Public WithEvents lblEndDate As System.Windows.Forms.Label
    Public WithEvents dtpEndDate As System.Windows.Forms.DateTimePicker
    Public WithEvents lblTotalPay As System.Windows.Forms.Label
    Public WithEvents txtTotalPay As System.Windows.Forms.TextBox
    Public WithEvents cmdNew As System.Windows.Forms.Button
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdDelete As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lstP38As = New System.Windows.Forms.ListBox()
        Me.lblSurname = New System.Windows.Forms.Label()
        Me.txtSurname = New System.Windows.Forms.TextBox()
        Me.lblForenames = New System.Windows.Forms.Label()
        Me.txtForenames = New System.Windows.Forms.TextBox()
        Me.lblAddress1 = New System.Windows.Forms.Label()
        Me.txtAddress1 = New System.Windows.Forms.TextBox()
        Me.txtAddress2 = New System.Windows.Forms.TextBox()
        Me.txtAddress3 = New System.Windows.Forms.TextBox()
        Me.txtAddress4 = New System.Windows.Forms.TextBox()
        Me.lblPostcode = New System.Windows.Forms.Label()
        Me.txtPostcode = New System.Windows.Forms.TextBox()
        Me.lblNINumber = New System.Windows.Forms.Label()
        Me.txtNINumber = New System.Windows.Forms.TextBox()
        Me.lblWorkType = New System.Windows.Forms.Label()
        Me.txtWorkType = New System.Windows.Forms.TextBox()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker()
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.dtpEndDate = New System.Windows.Forms.DateTimePicker()
        Me.lblTotalPay = New System.Windows.Forms.Label()
        Me.txtTotalPay = New System.Windows.Forms.TextBox()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lstP38As
        '
        Me.lstP38As.Location = New System.Drawing.Point(12, 12)
        Me.lstP38As.Name = "lstP38As"
        Me.lstP38As.Size = New System.Drawing.Size(220, 329)
        Me.lstP38As.TabIndex = 0
        '
        'lblSurname
        '
        Me.lblSurname.Location = New System.Drawing.Point(245, 15)
        Me.lblSurname.Name = "lblSurname"
        Me.lblSurname.Size = New System.Drawing.Size(95, 18)
        Me.lblSurname.Text = "Surname:"
        '
        'txtSurname
        '
        Me.txtSurname.Location = New System.Drawing.Point(345, 12)
        Me.txtSurname.Name = "txtSurname"
        Me.txtSurname.Size = New System.Drawing.Size(200, 20)
        Me.txtSurname.TabIndex = 1
        '
        'lblForenames
        '
        Me.lblForenames.Location = New System.Drawing.Point(245, 43)
        Me.lblForenames.Name = "lblForenames"
        Me.lblForenames.Size = New System.Drawing.Size(95, 18)
        Me.lblForenames.Text = "Forenames:"
        '
        'txtForenames
        '
        Me.txtForenames.Location = New System.Drawing.Point(345, 40)
        Me.txtForenames.Name = "txtForenames"
        Me.txtForenames.Size = New System.Drawing.Size(200, 20)
        Me.txtForenames.TabIndex = 2
        '
        'lblAddress1
        '
        Me.lblAddress1.Location = New System.Drawing.Point(245, 71)
        Me.lblAddress1.Name = "lblAddress1"
        Me.lblAddress1.Size = New System.Drawing.Size(95, 18)
        Me.lblAddress1.Text = "Address:"
        '
        'txtAddress1
        '
        Me.txtAddress1.Location = New System.Drawing.Point(345, 68)
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Size = New System.Drawing.Size(200, 20)
        Me.txtAddress1.TabIndex = 3
        '
        'txtAddress2
        '
        Me.txtAddress2.Location = New System.Drawing.Point(345, 96)
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.Size = New System.Drawing.Size(200, 20)
        Me.txtAddress2.TabIndex = 4
        '
        'txtAddress3
        '
        Me.txtAddress3.Location = New System.Drawing.Point(345, 124)
        Me.txtAddress3.Name = "txtAddress3"
        Me.txtAddress3.Size = New System.Drawing.Size(200, 20)
        Me.txtAddress3.TabIndex = 5
        '
        'txtAddress4
        '
        Me.txtAddress4.Location = New System.Drawing.Point(345, 152)
        Me.txtAddress4.Name = "txtAddress4"
        Me.txtAddress4.Size = New System.Drawing.Size(200, 20)
        Me.txtAddress4.TabIndex = 6
        '
        'lblPostcode
        '
        Me.lblPostcode.Location = New System.Drawing.Point(245, 183)
        Me.lblPostcode.Name = "lblPostcode"
        Me.lblPostcode.Size = New System.Drawing.Size(95, 18)
        Me.lblPostcode.Text = "Postcode:"
        '
        'txtPostcode
        '
        Me.txtPostcode.Location = New System.Drawing.Point(345, 180)
        Me.txtPostcode.Name = "txtPostcode"
        Me.txtPostcode.Size = New System.Drawing.Size(200, 20)
        Me.txtPostcode.TabIndex = 7
        '
        'lblNINumber
        '
        Me.lblNINumber.Location = New System.Drawing.Point(245, 211)
        Me.lblNINumber.Name = "lblNINumber"
        Me.lblNINumber.Size = New System.Drawing.Size(95, 18)
        Me.lblNINumber.Text = "NI number:"
        '
        'txtNINumber
        '
        Me.txtNINumber.Location = New System.Drawing.Point(345, 208)
        Me.txtNINumber.Name = "txtNINumber"
        Me.txtNINumber.Size = New System.Drawing.Size(200, 20)
        Me.txtNINumber.TabIndex = 8
        '
        'lblWorkType
        '
        Me.lblWorkType.Location = New System.Drawing.Point(245, 239)
        Me.lblWorkType.Name = "lblWorkType"
        Me.lblWorkType.Size = New System.Drawing.Size(95, 18)
        Me.lblWorkType.Text = "Work type:"
        '
        'txtWorkType
        '
        Me.txtWorkType.Location = New System.Drawing.Point(345, 236)
        Me.txtWorkType.Name = "txtWorkType"
        Me.txtWorkType.Size = New System.Drawing.Size(200, 20)
        Me.txtWorkType.TabIndex = 9
        '
        'lblStartDate
        '
        Me.lblStartDate.Location = New System.Drawing.Point(245, 267)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(95, 18)
        Me.lblStartDate.Text = "Start date:"
        '
        'dtpStartDate
        '
        Me.dtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpStartDate.Location = New System.Drawing.Point(345, 264)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(110, 20)
        Me.dtpStartDate.TabIndex = 10
        '
        'lblEndDate
        '
        Me.lblEndDate.Location = New System.Drawing.Point(245, 295)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(95, 18)
        Me.lblEndDate.Text = "End date:"
        '
        'dtpEndDate
        '
        Me.dtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpEndDate.Location = New System.Drawing.Point(345, 292)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.Size = New System.Drawing.Size(110, 20)
        Me.dtpEndDate.TabIndex = 11
        '
        'lblTotalPay
        '
        Me.lblTotalPay.Location = New System.Drawing.Point(245, 323)
        Me.lblTotalPay.Name = "lblTotalPay"
        Me.lblTotalPay.Size = New System.Drawing.Size(95, 18)
        Me.lblTotalPay.Text = "Total pay:"
        '
        'txtTotalPay
        '
        Me.txtTotalPay.Location = New System.Drawing.Point(345, 320)
        Me.txtTotalPay.Name = "txtTotalPay"
        Me.txtTotalPay.Size = New System.Drawing.Size(200, 20)
        Me.txtTotalPay.TabIndex = 12
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(169, 355)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(90, 27)
        Me.cmdNew.TabIndex = 13
        Me.cmdNew.Text = "&New"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(265, 355)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 27)
        Me.cmdSave.TabIndex = 14
        Me.cmdSave.Text = "&Save"
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(361, 355)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(90, 27)
        Me.cmdDelete.TabIndex = 15
        Me.cmdDelete.Text = "&Delete"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(457, 355)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 16
        Me.cmdClose.Text = "&Close"
        '
        'frmP38A
        '
        Me.ClientSize = New System.Drawing.Size(560, 394)
        Me.Controls.Add(Me.lstP38As)
        Me.Controls.Add(Me.lblSurname)
        Me.Controls.Add(Me.txtSurname)
        Me.Controls.Add(Me.lblForenames)
        Me.Controls.Add(Me.txtForenames)
        Me.Controls.Add(Me.lblAddress1)
        Me.Controls.Add(Me.txtAddress1)
        Me.Controls.Add(Me.txtAddress2)
        Me.Controls.Add(Me.txtAddress3)
        Me.Controls.Add(Me.txtAddress4)
        Me.Controls.Add(Me.lblPostcode)
        Me.Controls.Add(Me.txtPostcode)
        Me.Controls.Add(Me.lblNINumber)
        Me.Controls.Add(Me.txtNINumber)
        Me.Controls.Add(Me.lblWorkType)
        Me.Controls.Add(Me.txtWorkType)
        Me.Controls.Add(Me.lblStartDate)
        Me.Controls.Add(Me.dtpStartDate)
        Me.Controls.Add(Me.lblEndDate)
        Me.Controls.Add(Me.dtpEndDate)
        Me.Controls.Add(Me.lblTotalPay)
        Me.Controls.Add(Me.txtTotalPay)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmP38A"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "P38A"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
