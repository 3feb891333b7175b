Option Strict Off
Option Explicit On

Imports IXVENOR.Datasets.Standard

''' <summary>
''' The account logins of the database, a company or a bureau: each account's type, identifier and
''' login, added and changed through VALRAVAN's clsAccount.
''' </summary>
Partial Friend Class frmAccountManagement
    Inherits System.Windows.Forms.Form

    ''' <summary>The title of the screen.</summary>
    Public Property strFormTitle As String
    ''' <summary>The company whose logins are shown.</summary>
    Public Property lngFKCompany As Integer
    ''' <summary>The bureau whose logins are shown.</summary>
    Public Property lngFKBureau As Integer

    Private mobjAccount As New VALRAVAN.clsAccount
    Private mdtAccounts As DataTable

    Private Sub frmAccountManagement_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not String.IsNullOrEmpty(strFormTitle) Then Me.Text = strFormTitle
        cboAccountType.DataSource = [Enum].GetValues(GetType(GalneRen.Payroll.Enums.AccountType))
        LoadAccounts()
    End Sub

    ''' <summary>Lists the accounts of the company, the bureau or, when neither is given, the database.</summary>
    Private Sub LoadAccounts()
        Dim dtCompany As New IXVENOR.Datasets.Extended.dstxSelectAccountsByCompany.spxSelectAccountsByCompanyDataTable
        Dim dtBureau As New IXVENOR.Datasets.Extended.dstxSelectAccountsByBureau.spxSelectAccountsByBureauDataTable
        Dim dtDB As New IXVENOR.Datasets.Extended.dstxSelectAccountsByDB.spxSelectAccountsByDBDataTable
        Dim drAccount As DataRow

        Try
            If lngFKCompany > 0 Then
                mobjAccount.GetRowsByCompany(lngFKCompany, dtCompany)
                mdtAccounts = dtCompany
            ElseIf lngFKBureau > 0 Then
                mobjAccount.GetRowsByBureau(lngFKBureau, dtBureau)
                mdtAccounts = dtBureau
            Else
                mobjAccount.GetRowsByDB(dtDB)
                mdtAccounts = dtDB
            End If
            dgvAccounts.Rows.Clear()
            For Each drAccount In mdtAccounts.Rows
                dgvAccounts.Rows.Add(drAccount("strAccountType"), drAccount("strIdentifier"), drAccount("strUsername"))
            Next
            dgvAccounts.ClearSelection()
            NewAccount()
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub NewAccount()
        cboAccountType.Enabled = True
        txtIdentifier.Text = ""
        txtUsername.Text = ""
        txtPassword.Text = ""
    End Sub

    Private Sub dgvAccounts_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvAccounts.SelectionChanged
        Dim drAccount As DataRow

        If dgvAccounts.SelectedRows.Count = 0 Or mdtAccounts Is Nothing Then Exit Sub
        drAccount = mdtAccounts.Rows(dgvAccounts.SelectedRows(0).Index)
        cboAccountType.SelectedItem = CType(drAccount("lngenmAccountType"), GalneRen.Payroll.Enums.AccountType)
        cboAccountType.Enabled = False
        txtIdentifier.Text = CStr(drAccount("strIdentifier"))
        txtUsername.Text = If(IsDBNull(drAccount("strUsername")), "", CStr(drAccount("strUsername")))
        txtPassword.Text = If(IsDBNull(drAccount("strPassword")), "", CStr(drAccount("strPassword")))
    End Sub

    Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
        dgvAccounts.ClearSelection()
        NewAccount()
    End Sub

    ''' <summary>
    ''' Saves the login shown: the selected account's, or a new account of a type the company, bureau
    ''' or database does not have yet.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim colMessages As New List(Of VALRAVAN.clsBLLMessage)
        Dim dtAccount As New dstAccount.tblAccountDataTable
        Dim dtCredential As New dstCredential.tblCredentialDataTable
        Dim drAccount As dstAccount.tblAccountRow
        Dim drCredential As dstCredential.tblCredentialRow
        Dim enmAccountType As GalneRen.Payroll.Enums.AccountType = cboAccountType.SelectedItem
        Dim enmCredentialType As GalneRen.Payroll.Enums.CredentialType
        Dim blnSaved As Boolean

        Try
            enmCredentialType = If(lngFKCompany > 0, GalneRen.Payroll.Enums.CredentialType.Company, If(lngFKBureau > 0, GalneRen.Payroll.Enums.CredentialType.Bureau, GalneRen.Payroll.Enums.CredentialType.DB))
            If dgvAccounts.SelectedRows.Count > 0 Then
                mobjAccount.GetAccountRow(CInt(mdtAccounts.Rows(dgvAccounts.SelectedRows(0).Index)("lngPKAccount")), dtAccount)
                drAccount = dtAccount(0)
                If drAccount.lngFKCredential > 0 AndAlso New VALRAVAN.clsCredential().GetCredentialRow(drAccount.lngFKCredential, dtCredential) AndAlso dtCredential.Count > 0 Then
                    drCredential = dtCredential(0)
                Else
                    drCredential = dtCredential.NewtblCredentialRow()
                    drCredential.lngPKCredential = 0
                    drCredential.lngFKCredentialPreviousYear = 0
                End If
            ElseIf mobjAccount.IsAccountTypeAlreadyPresent(enmAccountType, enmCredentialType, lngFKCompany, lngFKBureau) Then
                DisplayValidationMessage("There is already a " & enmAccountType.ToString() & " account.")
                Exit Sub
            Else
                drAccount = dtAccount.NewtblAccountRow()
                mobjAccount.SetRowDefaults(drAccount)
                drAccount.lngPKAccount = 0
                drAccount.lngenmAccountType = enmAccountType
                drCredential = dtCredential.NewtblCredentialRow()
                drCredential.lngPKCredential = 0
                drCredential.lngFKCredentialPreviousYear = 0
            End If
            drAccount.strIdentifier = Trim(txtIdentifier.Text)
            drCredential.strUsername = Trim(txtUsername.Text)
            drCredential.strPassword = txtPassword.Text
            Select Case enmCredentialType
                Case GalneRen.Payroll.Enums.CredentialType.Company
                    blnSaved = mobjAccount.SaveCompanyAccount(drCredential, drAccount, lngFKCompany, colMessages)
                Case GalneRen.Payroll.Enums.CredentialType.Bureau
                    blnSaved = mobjAccount.SaveBureauAccount(drCredential, drAccount, lngFKBureau, colMessages)
                Case Else
                    blnSaved = mobjAccount.SaveDBAccount(drCredential, drAccount, colMessages)
            End Select
            If blnSaved Then
                LoadAccounts()
            ElseIf colMessages.Count > 0 Then
                DisplayWarningMessage(colMessages(0).MessageDescription)
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
