Option Strict Off
Option Explicit On

''' <summary>
''' The pension schemes of a company: the company's funds are listed, one is shown and can be
''' changed, and a new one can be added, each checked by TorteTecValidatePensionFund before it is
''' saved as a PensionFund.
''' </summary>
Partial Friend Class frmPensionMaintenance
    Inherits System.Windows.Forms.Form

    ''' <summary>The company whose records are shown; -1 when no company is selected.</summary>
    Public Property StartPKCompany As Integer

    Private mcolPensionFunds As CYRITO.clsPensionFunds
    Private mobjPensionFund As CYRITO.clsPensionFund

    Private Sub frmPensionMaintenance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim rsCompanies As New ADODB.Recordset

        On Error GoTo ErrHandler
        PopulateCompanyComboFaster(cboCompany, rsCompanies)
        If StartPKCompany <> -1 Then cboCompany.SelectedIndex = GetListIndexFromItemDataCbo(cboCompany, StartPKCompany)
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmPensionMaintenance.Load"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cboCompany_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCompany.SelectedIndexChanged
        On Error GoTo ErrHandler
        LoadPensionFunds("")
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmPensionMaintenance.cboCompany_SelectedIndexChanged"
        DisplayErrorMessage(Err)
    End Sub

    ''' <summary>Lists the chosen company's funds and shows the one named vstrName, or a new one.</summary>
    Private Sub LoadPensionFunds(ByVal vstrName As String)
        Dim i As Integer

        mcolPensionFunds = New CYRITO.clsPensionFunds
        lstPensionFunds.Items.Clear()
        NewPensionFund()
        If cboCompany.SelectedIndex = -1 Then Exit Sub
        If gobjCYRITO.TorteTecSelectPensionFundsForCompany(CInt(cboCompany.SelectedItem.ID), mcolPensionFunds) Then
            For i = 1 To mcolPensionFunds.Count
                lstPensionFunds.Items.Add(mcolPensionFunds.Item(i).PensionFundName)
            Next i
        End If
        If vstrName <> "" Then lstPensionFunds.SelectedIndex = lstPensionFunds.Items.IndexOf(vstrName)
    End Sub

    Private Sub NewPensionFund()
        mobjPensionFund = New CYRITO.clsPensionFund With {.PKPensionFund = -1, .CreationDate = Now,
            .LockedDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING,
            .SchemeSetupSubmissionSent = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING}
        ShowPensionFund()
    End Sub

    Private Sub ShowPensionFund()
        With mobjPensionFund
            txtName.Text = .PensionFundName
            txtSchemeRef.Text = .SchemeRef
            txtEePercentage.Text = CStr(.EePercentage)
            txtErPercentage.Text = CStr(.ErPercentage)
            chkNetPayArrangement.Checked = .NetPayArrangement
            chkQualifyingScheme.Checked = .QualifyingScheme
        End With
    End Sub

    Private Sub lstPensionFunds_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPensionFunds.SelectedIndexChanged
        If lstPensionFunds.SelectedIndex = -1 Then Exit Sub
        mobjPensionFund = mcolPensionFunds.Item(lstPensionFunds.SelectedIndex + 1)
        ShowPensionFund()
    End Sub

    Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
        lstPensionFunds.ClearSelected()
        NewPensionFund()
        txtName.Focus()
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim colErrors As CYRITO.clsQTACErrors = Nothing
        Dim blnSaved As Boolean

        On Error GoTo ErrHandler
        If cboCompany.SelectedIndex = -1 Then Exit Sub
        If Not IsNumeric(txtEePercentage.Text) Or Not IsNumeric(txtErPercentage.Text) Then
            DisplayValidationMessage("Please enter the employee's and the employer's percentages as numbers.")
            Exit Sub
        End If
        With mobjPensionFund
            .FKCompany = CInt(cboCompany.SelectedItem.ID)
            .PensionFundName = Trim(txtName.Text)
            .SchemeRef = Trim(txtSchemeRef.Text)
            .EePercentage = CDbl(txtEePercentage.Text)
            .ErPercentage = CDbl(txtErPercentage.Text)
            .NetPayArrangement = chkNetPayArrangement.Checked
            .QualifyingScheme = chkQualifyingScheme.Checked
            .ModificationDate = Now
        End With
        If Not gobjCYRITO.TorteTecValidatePensionFund(mobjPensionFund, colErrors) Then
            DisplayValidationMessage(colErrors.Item(1).ErrorDescription)
            Exit Sub
        End If
        If mobjPensionFund.PKPensionFund = -1 Then
            blnSaved = gobjCYRITO.TorteTecInsertEntity("PensionFund", mobjPensionFund)
        Else
            blnSaved = gobjCYRITO.TorteTecUpdateEntity("PensionFund", mobjPensionFund)
        End If
        If blnSaved Then LoadPensionFunds(mobjPensionFund.PensionFundName)
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmPensionMaintenance.cmdSave_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
