Option Strict Off
Option Explicit On

''' <summary>
''' The banks of the bureau: a bank is found by its sort code as it is typed, its name and branch
''' are shown and can be changed, and a new sort code can be added.
''' </summary>
Partial Friend Class frmBankMaintenance
    Inherits System.Windows.Forms.Form

    Private mcolLUBanks As CYRITO.clsLUBanks

    Private Sub frmBankMaintenance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        On Error GoTo ErrHandler
        LoadBanks("")
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmBankMaintenance.Load"
        DisplayErrorMessage(Err)
    End Sub

    ''' <summary>Fills the sort codes from LUBank and selects vstrSortCode when given.</summary>
    Private Sub LoadBanks(ByVal vstrSortCode As String)
        Dim i As Integer

        mcolLUBanks = New CYRITO.clsLUBanks
        cboSortCode.Items.Clear()
        If SelectLUBankRecords(mcolLUBanks) Then
            For i = 1 To mcolLUBanks.Count
                cboSortCode.Items.Add(New DataItem(CStr(mcolLUBanks.Item(i).PKLUBank), mcolLUBanks.Item(i).BankSortCode))
            Next i
        End If
        If vstrSortCode <> "" Then SetComboSortCode(cboSortCode, vstrSortCode, mcolLUBanks)
        PopulateLabelsforLUBank(cboSortCode, lblBankName, lblBankBranch, mcolLUBanks)
    End Sub

    Private Sub cboSortCode_TextUpdate(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSortCode.TextUpdate
        On Error GoTo ErrHandler
        ' The typed text picks the first sort code it begins.
        If Not SetComboSortCode(cboSortCode, cboSortCode.Text, mcolLUBanks) Then
            lblBankName.Text = ""
            lblBankBranch.Text = ""
        End If
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmBankMaintenance.cboSortCode_TextUpdate"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cboSortCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSortCode.SelectedIndexChanged
        On Error GoTo ErrHandler
        If cboSortCode.SelectedIndex = -1 Then Exit Sub
        PopulateLabelsforLUBank(cboSortCode, lblBankName, lblBankBranch, mcolLUBanks)
        txtBankName.Text = lblBankName.Text
        txtBankBranch.Text = lblBankBranch.Text
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmBankMaintenance.cboSortCode_SelectedIndexChanged"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim lngPKLUBank As Integer
        Dim strSortCode As String

        On Error GoTo ErrHandler
        If cboSortCode.SelectedIndex = -1 Then
            DisplayValidationMessage("Please choose the sort code of the bank to change.")
            Exit Sub
        End If
        strSortCode = cboSortCode.Text
        lngPKLUBank = CInt(CType(cboSortCode.SelectedItem, DataItem).ID)
        UpdateBankName(Trim(txtBankName.Text), lngPKLUBank)
        UpdateBankBranch(Trim(txtBankBranch.Text), lngPKLUBank)
        LoadBanks(strSortCode)
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmBankMaintenance.cmdSave_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
        Dim objLUBank As New CYRITO.clsLUBank
        Dim strSortCode As String

        On Error GoTo ErrHandler
        strSortCode = Trim(cboSortCode.Text)
        If strSortCode = "" Or ReturnListindex(cboSortCode, strSortCode) <> -1 Then
            DisplayValidationMessage("Please type a sort code that is not yet on the list.")
            Exit Sub
        End If
        With objLUBank
            .BankSortCode = strSortCode
            .BankName = Trim(txtBankName.Text)
            .BankBranch = Trim(txtBankBranch.Text)
            .Modifiable = True
            .SortOrder = mcolLUBanks.Count + 1
        End With
        If gobjCYRITO.TorteTecInsertEntity("LUBank", objLUBank) Then LoadBanks(strSortCode)
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmBankMaintenance.cmdNew_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
