Option Strict Off
Option Explicit On

Imports IXVENOR.Datasets.Standard.dstBeneficiary

''' <summary>
''' The beneficiaries that payments and pensions are made to. PensionMode limits the list to pension
''' providers. They are kept in Beneficiary through VALRAVAN's clsBeneficiary; each text box txtX
''' shows the column strX.
''' </summary>
Partial Friend Class frmBeneficiaries
    Inherits System.Windows.Forms.Form

    ''' <summary>True to show pension providers only.</summary>
    Public Property PensionMode As Boolean

    Private ReadOnly mstrFields() As String = {"Beneficiary", "Address1", "Postcode", "PhoneNumber", "Email"}
    Private mobjBeneficiary As New VALRAVAN.clsBeneficiary
    Private mcolBeneficiaries As New List(Of tblBeneficiaryRow)
    Private mdrBeneficiary As tblBeneficiaryRow

    Private Sub frmBeneficiaries_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        On Error GoTo ErrHandler
        LoadBeneficiaries("")
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmBeneficiaries.Load"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub LoadBeneficiaries(ByVal vstrBeneficiary As String)
        Dim dtBeneficiary As New tblBeneficiaryDataTable
        Dim drBeneficiary As tblBeneficiaryRow

        mcolBeneficiaries.Clear()
        lstBeneficiaries.Items.Clear()
        NewBeneficiary()
        mobjBeneficiary.GetBeneficiaryRows(dtBeneficiary)
        For Each drBeneficiary In dtBeneficiary
            If drBeneficiary.blnPensions Or Not PensionMode Then
                mcolBeneficiaries.Add(drBeneficiary)
                lstBeneficiaries.Items.Add(drBeneficiary.strBeneficiary)
            End If
        Next
        lstBeneficiaries.SelectedIndex = lstBeneficiaries.Items.IndexOf(vstrBeneficiary)
    End Sub

    Private Sub NewBeneficiary()
        Dim strField As String

        mdrBeneficiary = Nothing
        For Each strField In mstrFields
            Me.Controls("txt" & strField).Text = ""
        Next
        chkPensions.Checked = PensionMode
    End Sub

    Private Sub lstBeneficiaries_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstBeneficiaries.SelectedIndexChanged
        Dim strField As String

        If lstBeneficiaries.SelectedIndex = -1 Then Exit Sub
        mdrBeneficiary = mcolBeneficiaries(lstBeneficiaries.SelectedIndex)
        For Each strField In mstrFields
            Me.Controls("txt" & strField).Text = mdrBeneficiary("str" & strField)
        Next
        chkPensions.Checked = mdrBeneficiary.blnPensions
    End Sub

    Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
        lstBeneficiaries.ClearSelected()
        NewBeneficiary()
        txtBeneficiary.Focus()
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim colMessages As New List(Of VALRAVAN.clsBLLMessage)
        Dim intPKBeneficiary As Integer
        Dim strField As String

        On Error GoTo ErrHandler
        If Trim(txtBeneficiary.Text) = "" Then
            DisplayValidationMessage("Please enter the beneficiary's name.")
            Exit Sub
        End If
        If mdrBeneficiary Is Nothing Then
            mdrBeneficiary = New tblBeneficiaryDataTable().NewtblBeneficiaryRow()
            mobjBeneficiary.SetRowDefaults(mdrBeneficiary)
            mdrBeneficiary.lngPKBeneficiary = 0
        End If
        For Each strField In mstrFields
            mdrBeneficiary("str" & strField) = Trim(Me.Controls("txt" & strField).Text)
        Next
        mdrBeneficiary.blnPensions = chkPensions.Checked
        If mobjBeneficiary.SaveRow(mdrBeneficiary, intPKBeneficiary, colMessages) Then
            LoadBeneficiaries(Trim(txtBeneficiary.Text))
        ElseIf colMessages.Count > 0 Then
            DisplayWarningMessage(colMessages(0).MessageDescription)
        End If
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmBeneficiaries.cmdSave_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
