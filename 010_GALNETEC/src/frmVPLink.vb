Option Strict Off
Option Explicit On

''' <summary>
''' The status of the link to the personnel manager: the current company's personnel manager
''' reference and the personnel manager database each of its employees is linked to.
''' </summary>
Partial Friend Class frmVPLink
    Inherits System.Windows.Forms.Form

    Private mcolEmployees As CYRITO.clsEmployees
    Private mcolLUVPDBNames As CYRITO.clsLUVPDBNames

    Private Sub frmVPLink_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objLUVPDBName As CYRITO.clsLUVPDBName

        On Error GoTo ErrHandler
        lblCompany.Text = gobjGlobalData.CurrentCompany.CompanyName
        txtVPCompanyRef.Text = gobjGlobalData.CurrentCompany.VPCompanyRef
        SelectLUVPDBNameRecords(mcolLUVPDBNames)
        For Each objLUVPDBName In mcolLUVPDBNames.CollectionObj
            cboVPDBName.Items.Add(objLUVPDBName.VPDBName)
        Next
        FillEmployees()
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmVPLink.Load"
        DisplayErrorMessage(Err)
    End Sub

    ''' <summary>Lists the company's employees with the name of the database each is linked to.</summary>
    Private Sub FillEmployees()
        Dim objEmployee As CYRITO.clsEmployee
        Dim objLUVPDBName As CYRITO.clsLUVPDBName
        Dim strVPDBName As String

        mcolEmployees = New CYRITO.clsEmployees
        dgvEmployees.Rows.Clear()
        gobjCYRITO.TorteTecSelectEntityByFK("Employee", "Company", CInt(gobjGlobalData.CurrentCompany.PKCompany), mcolEmployees)
        For Each objEmployee In mcolEmployees.CollectionObj
            strVPDBName = ""
            For Each objLUVPDBName In mcolLUVPDBNames.CollectionObj
                If objLUVPDBName.PKLUVPDBName = objEmployee.FKLUVPDBName Then strVPDBName = objLUVPDBName.VPDBName
            Next
            dgvEmployees.Rows.Add(objEmployee.StaffNo, objEmployee.Forenames & " " & objEmployee.Surname, strVPDBName)
        Next
    End Sub

    ''' <summary>
    ''' Saves the company's reference, unless another company already holds it, and links the
    ''' selected employees to the database chosen.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim colCompanys As CYRITO.clsCompanys = Nothing
        Dim objEmployee As CYRITO.clsEmployee
        Dim objRow As DataGridViewRow
        Dim lngPKCompany As Integer
        Dim lngPKLUVPDBName As Integer

        On Error GoTo ErrHandler
        With gobjGlobalData.CurrentCompany
            If Trim(txtVPCompanyRef.Text) <> .VPCompanyRef Then
                SelectCompanyRecords(colCompanys)
                IdentifyCompanyRecordByVPCompanyRef(txtVPCompanyRef.Text, colCompanys, lngPKCompany)
                If lngPKCompany <> -1 And lngPKCompany <> .PKCompany And Trim(txtVPCompanyRef.Text) <> "" Then
                    DisplayInformationMessage("Another company already has the reference " & Trim(txtVPCompanyRef.Text) & ".")
                    Exit Sub
                End If
                .VPCompanyRef = Trim(txtVPCompanyRef.Text)
                gobjCYRITO.TorteTecUpdateEntity("Company", gobjGlobalData.CurrentCompany)
            End If
        End With
        If cboVPDBName.SelectedIndex <> -1 Then
            IdentifyLUVPDBNameRecord(cboVPDBName.Text, mcolLUVPDBNames, lngPKLUVPDBName)
            For Each objRow In dgvEmployees.SelectedRows
                objEmployee = mcolEmployees.Item(objRow.Index + 1)
                objEmployee.FKLUVPDBName = lngPKLUVPDBName
                gobjCYRITO.TorteTecUpdateEntity("Employee", objEmployee)
            Next
            FillEmployees()
        End If
        DisplayInformationMessage("The link has been saved.")
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmVPLink.cmdSave_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
