Option Strict Off
Option Explicit On

''' <summary>
''' The general ledger codes of a company: the GL code that each posting of the payroll journal
''' (the balance sheet "BS_" and profit and loss "PL_" keys of CompanyStandardGL) goes to, chosen
''' from the company's GL codes.
''' </summary>
Partial Friend Class frmStandardGLCodes
    Inherits System.Windows.Forms.Form

    ''' <summary>The company whose records are shown; -1 when no company is selected.</summary>
    Public Property StartPKCompany As Integer

    Private mobjCompanyStandardGL As CYRITO.clsCompanyStandardGL
    Private mcolPostings As New List(Of String)

    Private Sub frmStandardGLCodes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim colCompanyStandardGLs As New CYRITO.clsCompanyStandardGLs
        Dim colGeneralLedgers As New CYRITO.clsGeneralLedgers
        Dim colGLCodes As New List(Of DataItem) From {New DataItem("0", "(none)")}
        Dim objGeneralLedger As CYRITO.clsGeneralLedger
        Dim colGLCode As New DataGridViewComboBoxColumn With {.Name = "GLCode", .HeaderText = "GL code", .Width = 300, .ValueMember = "ID", .DisplayMember = "Value"}
        Dim objProperty As Reflection.PropertyInfo

        On Error GoTo ErrHandler
        If StartPKCompany <= 0 Then
            DisplayInformationMessage("Please choose a company first.")
            cmdSave.Enabled = False
            Exit Sub
        End If
        lblCompany.Text = gobjGlobalData.CurrentCompany.CompanyName
        gobjCYRITO.TorteTecSelectEntityByFK("GeneralLedger", "Company", StartPKCompany, colGeneralLedgers)
        For Each objGeneralLedger In colGeneralLedgers.CollectionObj
            colGLCodes.Add(New DataItem(CStr(objGeneralLedger.PKGeneralLedger), objGeneralLedger.GLCode & " " & objGeneralLedger.GLDescription))
        Next
        If gobjCYRITO.TorteTecSelectEntityByFK("CompanyStandardGL", "Company", StartPKCompany, colCompanyStandardGLs) AndAlso colCompanyStandardGLs.Count > 0 Then
            mobjCompanyStandardGL = colCompanyStandardGLs.Item(1)
        Else
            mobjCompanyStandardGL = New CYRITO.clsCompanyStandardGL With {.FKCompany = StartPKCompany}
        End If

        colGLCode.DataSource = colGLCodes
        dgvPostings.AllowUserToAddRows = False
        dgvPostings.Columns.Add("Posting", "Posting")
        dgvPostings.Columns(0).ReadOnly = True
        dgvPostings.Columns(0).Width = 180
        dgvPostings.Columns.Add(colGLCode)
        For Each objProperty In GetType(CYRITO.clsCompanyStandardGL).GetProperties()
            If objProperty.Name.StartsWith("FK") And objProperty.Name <> "FKCompany" And Not objProperty.Name.EndsWith("PreviousYear") Then
                mcolPostings.Add(objProperty.Name)
                dgvPostings.Rows.Add(Mid(objProperty.Name, 3), CStr(CallByName(mobjCompanyStandardGL, objProperty.Name, CallType.Get)))
            End If
        Next
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmStandardGLCodes.Load"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim intRow As Integer
        Dim blnSaved As Boolean

        On Error GoTo ErrHandler
        For intRow = 0 To mcolPostings.Count - 1
            CallByName(mobjCompanyStandardGL, mcolPostings(intRow), CallType.Let, CInt(dgvPostings.Rows(intRow).Cells("GLCode").Value))
        Next intRow
        If mobjCompanyStandardGL.PKCompanyStandardGL > 0 Then
            blnSaved = gobjCYRITO.TorteTecUpdateEntity("CompanyStandardGL", mobjCompanyStandardGL)
        Else
            blnSaved = gobjCYRITO.TorteTecInsertEntity("CompanyStandardGL", mobjCompanyStandardGL)
        End If
        If blnSaved Then Me.Close()
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmStandardGLCodes.cmdSave_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
