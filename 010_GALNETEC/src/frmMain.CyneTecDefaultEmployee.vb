' Replaces the application's current employee with a new employee object and fills it with
' starting values for the current company. Company-level keys come from the current company and
' from lookups of each company's "none" records. Title, payroll status and payment method defaults
' come from lookup lists searched by name. NI code and calculation type are read from combo boxes
' on this form and on the MDI form. Any error is passed back to the caller, tagged with this
' method's name when its source is this project.
Imports CYRITO.clsEmployee.enumPayrollStatus
Imports CYRITO.clsEmployee.enumEmpDetailsCalcType

Imports CYRITO
Imports CYRITO.CYNETEC
Imports IXVENOR
Imports TelreNia.clsCommon

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports TelvaLia
Imports GalneRen
Imports GalneRen.Generic.Utility
Imports GalneRen.Generic.Constants
Imports VALRAVAN
Imports System.Net.Mail

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Public Function SetCyneTecDefaultEmployee() As Boolean

        'Set current employee object to 'empty' employee.
        'The constructor sets the employee's default values and not the form.
        'Employee Object is set to Nothing and then declared as a new instance.
        Dim nTemp As Integer
        Dim oLUTitle As New CYRITO.clsLUTitles
        Dim bOk As Boolean
        Dim oLUPayrollStatus As New clsLUPayrollStatuss
        Dim oLUPaymentMethod As New clsLUPaymentMethods

        Dim oItem As DataItem
        Dim objTempPayrollgroups As New IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable
        Dim objPayrollGroups As New VALRAVAN.clsPayrollGroup

        ' Every runtime error below jumps to PROC_ERR, which re-raises it, so a failed lookup
        ' leaves CurrentEmployee only partly filled.
        On Error GoTo PROC_ERR

        gobjGlobalData.CurrentEmployee = Nothing
        ' Any object still holding the old employee is no longer the current one after this point.
        gobjGlobalData.CurrentEmployee = New CYRITO.clsEmployee

        With gobjGlobalData.CurrentEmployee
            .PKEmployee = -1
            .FKCompany = gobjGlobalData.CurrentCompany.PKCompany
            .FKBankAccount = gobjGlobalData.CurrentCompany.FKBankAccount

            ' nTemp is shared by every lookup and is copied only when the call returns True, so on
            ' a False return the property keeps the value the constructor gave it.
            If gobjCYRITO.TorteTecSelectPrimaryKeyNone("Division",
                         CInt(gobjGlobalData.CurrentCompany.PKCompany), nTemp) Then
                .FKDivision = nTemp
            End If

            If gobjCYRITO.TorteTecSelectPrimaryKeyNone("Department",
                         CInt(gobjGlobalData.CurrentCompany.PKCompany), nTemp) Then
                .FKDepartment = nTemp
            End If

            If gobjCYRITO.TorteTecSelectPrimaryKeyNone("Location",
                         CInt(gobjGlobalData.CurrentCompany.PKCompany), nTemp) Then
                .FKLocation = nTemp
            End If


            'The Payroll FK has been added to Employee Object as a NOT NULL field. It is
            'defined as not null in Database so all software must be populated with the correct Default value.
            If objPayrollGroups.GetNoneByFKCompany(gobjGlobalData.CurrentCompany.PKCompany, objTempPayrollgroups) Then

                ' Only the first returned row is used, and that row must exist whenever
                ' GetNoneByFKCompany returns True.
                .FKPayrollGroup = objTempPayrollgroups(0).lngPKPayrollGroup
            End If

            Dim poLuTitleRecords As New CYRITO.clsLUTitles
            Dim lREs As Boolean = SelectLUTitleRecords(poLuTitleRecords)
            ' The title list is loaded first and then searched for the text "Mr"; if no match is
            ' found, FKLUTitle keeps its constructor value.
            If (IdentifyLUTitleRecord("Mr", poLuTitleRecords, nTemp)) Then
                .FKLUTitle = nTemp
            End If


            'Added default Classification Code.

            PopulateLookupNICode()

            ' With no selection, the first NI code is chosen, which also changes what the form
            ' shows; an empty list makes the item access below fail and go to PROC_ERR.
            If cboNICCode.SelectedIndex = -1 Then
                cboNICCode.SelectedIndex = 0
            End If


            'Classification is taken from the selected NI code
            oItem = DirectCast(cboNICCode.Items(cboNICCode.SelectedIndex), DataItem)
            .FKLUNICode = CLng(oItem.ID)



            Dim o As New clsLUPayrollStatuss
            bOk = SelectLUPayrollStatusRecords(o)
            ' The payroll status list is searched for "Active" in the same way the title list is
            ' searched.
            If IdentifyLUPayrollStatusRecord("Active", o, nTemp) Then
                .FKLUPayrollStatus = nTemp
            End If

            bOk = SelectLUPaymentMethodRecords(oLUPaymentMethod)
            If IdentifyLUPaymentMethodRecord("Cash", oLUPaymentMethod, nTemp) Then
                .FKLUPaymentMethod = nTemp
            End If


            'VPD was never imported therefore it must be entered using GET GOLD NONE 
            If gobjCYRITO.TorteTecSelectPrimaryKeyNone("LUVPDBName",
                         CInt(gobjGlobalData.CurrentCompany.PKCompany), nTemp) Then
                .FKLUVPDBName = nTemp
            End If

            .FKLUPayFrequency = gobjGlobalData.CurrentCompany.FKLUPayFrequency
            ' The calculation type comes from the MDI form's current selection; a SelectedIndex of
            ' -1 makes Items(-1) raise an error.
            oItem = DirectCast(frmMDI.cboCalcType.Items(frmMDI.cboCalcType.SelectedIndex), DataItem)
            .CalculationType = CLng(oItem.ID)
            ' The tax code depends on the global tax year, so that year must be set before this
            ' call.
            .CurTaxCode = GetTaxCode(gobjGlobalData.TaxYear)
            .CumulativeTaxBasis = True
            ' Every date below gets the same default setting value instead of Nothing.
            .DOB = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .JoinDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .LeaveDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .Director = False
            .DirectorDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .PayDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .SSPStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .LockedDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .CreationDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .ModificationDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            ' Notes starts as a single space, not an empty string.
            .Notes = " "

            .LastPayStatus = 3
            'Defaults to 3 normal.

            .JobholderOptOut = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .OptInEnrolment = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .WorkerPostponeDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .DateEmpLastOptedOut = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .ContractualEnrolment = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING

        End With
        ' These three lookup objects are released here, while the title and status lists loaded
        ' above are left to go out of scope.
        oLUTitle = Nothing
        oLUPayrollStatus = Nothing
        oLUPaymentMethod = Nothing

' The normal path falls through to Exit Function and never reaches PROC_ERR.
PROC_EXIT:

        Exit Function

PROC_ERR:

        With Err()
            ' Only errors whose source is GALNETEC, compared in upper case, are renamed; errors
            ' from other sources keep their source text, and both kinds are raised again to the
            ' caller.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.SetCyneTecDefaultEmployee"
            End If
            .Raise(Err.Number, .Source, .Description)
        End With

    End Function

End Class
