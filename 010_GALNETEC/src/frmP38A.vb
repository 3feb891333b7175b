Option Strict Off
Option Explicit On

''' <summary>
''' Enter P38A's: the current company's P38A return, one entry for each person paid whom the payroll
''' does not hold (name, address, NI number, work type, dates and total pay). An entry is checked by
''' TorteTecValidateP38A before it is saved; entries are added, changed and deleted here.
''' </summary>
Partial Friend Class frmP38A
    Inherits System.Windows.Forms.Form

    Private mcolP38As As CYRITO.clsP38As
    ' The entry shown; its key is 0 until it is saved.
    Private mobjP38A As CYRITO.clsP38A

    Private Sub frmP38A_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text &= " - " & gobjGlobalData.CurrentCompany.CompanyName
        ListP38As()
        NewP38A()
    End Sub

    Private Sub ListP38As()
        mcolP38As = New CYRITO.clsP38As
        lstP38As.Items.Clear()
        If Not gobjCYRITO.TorteTecSelectEntityByFK("P38A", "Company", CInt(gobjGlobalData.CurrentCompany.PKCompany), mcolP38As, "") Then Exit Sub
        For Each objP38A As CYRITO.clsP38A In mcolP38As.CollectionObj
            lstP38As.Items.Add(objP38A.Surname & ", " & objP38A.Forenames & " - " & Format(objP38A.TotalPay, "0.00"))
        Next
    End Sub

    Private Sub lstP38As_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstP38As.SelectedIndexChanged
        If lstP38As.SelectedIndex = -1 Then Exit Sub
        mobjP38A = mcolP38As.CollectionObj(lstP38As.SelectedIndex + 1)
        With mobjP38A
            txtSurname.Text = .Surname
            txtForenames.Text = .Forenames
            txtAddress1.Text = .Address1
            txtAddress2.Text = .Address2
            txtAddress3.Text = .Address3
            txtAddress4.Text = .Address4
            txtPostcode.Text = .Postcode
            txtNINumber.Text = .NINumber
            txtWorkType.Text = .WorkType
            dtpStartDate.Value = If(.StartDate.Year < 1900, Today, .StartDate)
            dtpEndDate.Value = If(.EndDate.Year < 1900, Today, .EndDate)
            txtTotalPay.Text = Format(.TotalPay, "0.00")
        End With
    End Sub

    Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
        NewP38A()
    End Sub

    ' Clears the fields for a new entry.
    Private Sub NewP38A()
        mobjP38A = New CYRITO.clsP38A With {.FKCompany = gobjGlobalData.CurrentCompany.PKCompany}
        lstP38As.ClearSelected()
        For Each txtField As TextBox In {txtSurname, txtForenames, txtAddress1, txtAddress2, txtAddress3, txtAddress4, txtPostcode, txtNINumber, txtWorkType, txtTotalPay}
            txtField.Text = ""
        Next
        dtpStartDate.Value = GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearStart
        dtpEndDate.Value = GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearStart.AddYears(1).AddDays(-1)
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim colErrors As New CYRITO.clsQTACErrors
        Dim blnAccept As Boolean
        Dim lngPKP38A As Long

        Try
            With mobjP38A
                .Surname = Trim(txtSurname.Text)
                .Forenames = Trim(txtForenames.Text)
                .Address1 = Trim(txtAddress1.Text)
                .Address2 = Trim(txtAddress2.Text)
                .Address3 = Trim(txtAddress3.Text)
                .Address4 = Trim(txtAddress4.Text)
                .Postcode = Trim(txtPostcode.Text)
                .NINumber = UCase(Replace(txtNINumber.Text, " ", ""))
                .WorkType = Trim(txtWorkType.Text)
                .StartDate = dtpStartDate.Value.Date
                .EndDate = dtpEndDate.Value.Date
                .TotalPay = Val(txtTotalPay.Text)
            End With
            If Not gobjCYRITO.TorteTecValidateP38A(mobjP38A, colErrors) Then
                DisplayTorteTec2ValidationErrors(colErrors, "Save", blnAccept)
                Exit Sub
            End If
            If mobjP38A.PKP38A > 0 Then
                gobjCYRITO.TorteTecUpdateEntity("P38A", mobjP38A)
            ElseIf gobjCYRITO.TorteTecInsertEntity("P38A", mobjP38A, lngPKP38A) Then
                mobjP38A.PKP38A = lngPKP38A
            End If
            ListP38As()
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        If mobjP38A.PKP38A = 0 Then Exit Sub
        gobjCYRITO.TorteTecDeleteEntity("P38A", mobjP38A)
        ListP38As()
        NewP38A()
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
