Option Strict Off
Option Explicit On

''' <summary>
''' Employee maintenance: shows the employee StartPKEmployee names and saves it through the business
''' layer; with -1 it creates an employee of the current company, starting from the payment method,
''' bank account and pay frequency the caller has put in gobjGlobalData.
''' </summary>
Partial Friend Class frmEmployeeChanges
    Inherits System.Windows.Forms.Form

    ''' <summary>The employee shown; -1 for a new one.</summary>
    Public Property StartPKEmployee As Integer
    ''' <summary>Insert or update, as the menu item asked.</summary>
    Public Property StartMode As qgModificationModeEnum
    ''' <summary>The part of the screen that takes the focus.</summary>
    Public Property StartTabIndex As qgEmployeeTabNumberEnum
    ''' <summary>True once an employee has been saved.</summary>
    Public Property EmployeeChangedandSaved As Boolean

    Private mobjEmployee As CYRITO.clsEmployee

    Private Sub frmEmployeeChanges_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim colEmployees As New CYRITO.clsEmployees
        Dim colLUPayFrequencys As New CYRITO.clsLUPayFrequencys
        Dim lngFKLUPayFrequency As Long
        Dim colLUPayrollStatuss As New CYRITO.clsLUPayrollStatuss
        Dim colLUNICodes As New CYRITO.clsLUNICodes
        Dim i As Integer

        On Error GoTo ErrHandler
        If StartPKEmployee > 0 AndAlso StartPKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee Then
            mobjEmployee = gobjGlobalData.CurrentEmployee
        ElseIf StartPKEmployee > 0 AndAlso gobjCYRITO.TorteTecSelectEntity("Employee", StartPKEmployee, colEmployees) AndAlso colEmployees.Count > 0 Then
            mobjEmployee = colEmployees.Item(1)
        End If
        If mobjEmployee IsNot Nothing Then
            With mobjEmployee
                txtStaffNo.Text = .StaffNo
                txtSurname.Text = .Surname
                txtForenames.Text = .Forenames
                txtNINumber.Text = .NINumber
                mecDOB.Text = FormatString(.DOB, "dd/MM/yyyy")
                mecJoinDate.Text = FormatString(.JoinDate, "dd/MM/yyyy")
                txtAddress1.Text = .Address1
                txtPostcode.Text = .Postcode
                txtTaxCode.Text = .CurTaxCode
                chkCumulative.Checked = .CumulativeTaxBasis
                lngFKLUPayFrequency = .FKLUPayFrequency
            End With
        Else
            Me.Text = "New Employee"
            mobjEmployee = New CYRITO.clsEmployee
            With mobjEmployee
                .PKEmployee = -1
                .FKCompany = gobjGlobalData.CurrentCompany.PKCompany
                .FKLUPaymentMethod = gobjGlobalData.FKLUPaymentMethod
                .FKBankAccount = gobjGlobalData.FKBankAccount
                ' As the employee import starts one: in the company's (None) division, department and
                ' location, active, on NI letter A, in the mode (payroll or calculator) of the user.
                .QPayMode = gobjGlobalData.CurrentUser.QPayMode
                gobjCYRITO.TorteTecSelectPrimaryKeyNone("Division", .FKCompany, .FKDivision)
                gobjCYRITO.TorteTecSelectPrimaryKeyNone("Department", .FKCompany, .FKDepartment)
                gobjCYRITO.TorteTecSelectPrimaryKeyNone("Location", .FKCompany, .FKLocation)
                If SelectLUPayrollStatusRecords(colLUPayrollStatuss) Then IdentifyLUPayrollStatusRecord("Active", colLUPayrollStatuss, .FKLUPayrollStatus)
                If SelectLUNICodeRecords(colLUNICodes) Then IdentifyLUNICodeRecord("A", colLUNICodes, .FKLUNICode)
            End With
            lngFKLUPayFrequency = PayFrequencyPK(gobjGlobalData.PayFrequency)
            chkCumulative.Checked = True
        End If
        Me.ActiveControl = txtStaffNo

        ' The pay frequencies are read last, so that the employee shows even when they cannot be read.
        If SelectLUPayFrequencyRecords(colLUPayFrequencys) Then
            For i = 1 To colLUPayFrequencys.Count
                cboPayFrequency.Items.Add(New DataItem(CStr(colLUPayFrequencys.Item(i).PKLUPayFrequency), colLUPayFrequencys.Item(i).PayFrequency))
                If colLUPayFrequencys.Item(i).PKLUPayFrequency = lngFKLUPayFrequency Then cboPayFrequency.SelectedIndex = i - 1
            Next i
        End If
        If cboPayFrequency.SelectedIndex = -1 And cboPayFrequency.Items.Count > 0 Then cboPayFrequency.SelectedIndex = 0
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmEmployeeChanges.Load"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim lngPKEmployee As Long
        Dim blnSaved As Boolean

        On Error GoTo ErrHandler
        If mobjEmployee Is Nothing Then Exit Sub
        If Trim(txtSurname.Text) = "" Then
            DisplayValidationMessage("Please enter the employee's surname.")
            Exit Sub
        End If
        If Not IsDate(mecDOB.Text) Or Not IsDate(mecJoinDate.Text) Then
            DisplayValidationMessage("Please enter the date of birth and the start date as dd/mm/yyyy.")
            Exit Sub
        End If

        With mobjEmployee
            .StaffNo = Trim(txtStaffNo.Text)
            .Surname = Trim(txtSurname.Text)
            .Forenames = Trim(txtForenames.Text)
            .NINumber = UCase(Trim(txtNINumber.Text))
            .DOB = CDate(mecDOB.Text)
            ' An employee whose NI number is not known gets the temporary number made from the date of birth.
            If .NINumber = "" Then .NINumber = CreateNINumber(.DOB, .Gender = 0)
            .JoinDate = CDate(mecJoinDate.Text)
            .Address1 = Trim(txtAddress1.Text)
            .Postcode = UCase(Trim(txtPostcode.Text))
            .CurTaxCode = UCase(Trim(txtTaxCode.Text))
            .CumulativeTaxBasis = chkCumulative.Checked
            If cboPayFrequency.SelectedIndex <> -1 Then .FKLUPayFrequency = CLng(CType(cboPayFrequency.SelectedItem, DataItem).ID)
        End With

        If mobjEmployee.PKEmployee <= 0 Then
            blnSaved = gobjCYRITO.TorteTecInsertEntity("Employee", mobjEmployee, lngPKEmployee)
            If blnSaved Then mobjEmployee.PKEmployee = lngPKEmployee
        Else
            blnSaved = gobjCYRITO.TorteTecUpdateEntity("Employee", mobjEmployee)
        End If
        If Not blnSaved Then Exit Sub
        EmployeeChangedandSaved = True
        gobjGlobalData.CurrentEmployee = mobjEmployee
        Me.Close()
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmEmployeeChanges.cmdOK_Click"
        DisplayErrorMessage(Err)
    End Sub

    ''' <summary>The LUPayFrequency key of a pay frequency, from the keys the program loaded at start.</summary>
    Private Function PayFrequencyPK(ByVal venmPayFrequency As Integer) As Long
        Select Case venmPayFrequency
            Case qgPayFrequencyEnum.qgPayFrequencyWeekly : Return gobjGlobalData.PayFrequencyWeeklyPK
            Case qgPayFrequencyEnum.qgPayFrequency2Weekly : Return gobjGlobalData.PayFrequency2WeeklyPK
            Case qgPayFrequencyEnum.qgPayFrequency4Weekly : Return gobjGlobalData.PayFrequency4WeeklyPK
            Case qgPayFrequencyEnum.qgPayFrequencyQuarterly : Return gobjGlobalData.PayFrequencyQuarterlyPK
            Case qgPayFrequencyEnum.qgPayFrequencyHalfYearly : Return gobjGlobalData.PayFrequencyHalfYearlyPK
            Case qgPayFrequencyEnum.qgPayFrequencyAnnually : Return gobjGlobalData.PayFrequencyAnnualPK
        End Select
        Return gobjGlobalData.PayFrequencyMonthlyPK
    End Function

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
