Option Strict Off
Option Explicit On

Imports IXVENOR.Datasets.Standard

''' <summary>
''' The details of the bureau: the bureaux of the database, a new one added, and the one the current
''' company's payroll is run by (whose account logins the Company menu manages).
''' </summary>
Partial Friend Class frmBureauDetails
    Inherits System.Windows.Forms.Form

    Private mobjBureau As New VALRAVAN.clsBureau
    Private mdtBureaux As dstBureau.tblBureauDataTable

    Private Sub frmBureauDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        On Error GoTo ErrHandler
        lblCompany.Text = gobjGlobalData.CurrentCompany.CompanyName
        LoadBureaux(CInt(gobjGlobalData.CurrentCompany.FKContactBureau))
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmBureauDetails.Load"
        DisplayErrorMessage(Err)
    End Sub

    ''' <summary>Lists the bureaux and selects the one whose key is given.</summary>
    Private Sub LoadBureaux(ByVal vlngPKBureau As Integer)
        Dim drBureau As dstBureau.tblBureauRow

        mdtBureaux = New dstBureau.tblBureauDataTable
        mobjBureau.GetBureauRows(mdtBureaux)
        lstBureaux.Items.Clear()
        For Each drBureau In mdtBureaux
            lstBureaux.Items.Add(drBureau.strBureauName)
            If drBureau.lngPKBureau = vlngPKBureau Then lstBureaux.SelectedIndex = lstBureaux.Items.Count - 1
        Next
    End Sub

    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        Dim colMessages As New List(Of VALRAVAN.clsBLLMessage)
        Dim drBureau As dstBureau.tblBureauRow
        Dim intPKBureau As Integer

        On Error GoTo ErrHandler
        If Trim(txtBureauName.Text) = "" Then
            DisplayValidationMessage("Please enter the bureau's name.")
            Exit Sub
        End If
        drBureau = mdtBureaux.NewtblBureauRow()
        drBureau.strBureauName = Trim(txtBureauName.Text)
        drBureau.lngFKBureauPreviousYear = 0
        If mobjBureau.InsertRow(drBureau, intPKBureau, colMessages) Then
            txtBureauName.Text = ""
            LoadBureaux(intPKBureau)
        End If
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmBureauDetails.cmdAdd_Click"
        DisplayErrorMessage(Err)
    End Sub

    ''' <summary>Makes the selected bureau the one the current company's payroll is run by.</summary>
    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        On Error GoTo ErrHandler
        If lstBureaux.SelectedIndex = -1 Then Exit Sub
        gobjGlobalData.CurrentCompany.FKContactBureau = mdtBureaux(lstBureaux.SelectedIndex).lngPKBureau
        If gobjCYRITO.TorteTecUpdateEntity("Company", gobjGlobalData.CurrentCompany) Then DisplayInformationMessage("The company's bureau has been saved.")
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmBureauDetails.cmdSave_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
