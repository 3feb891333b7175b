' Sets which employee popup-menu items and the main-menu P45 report on frmMDI are enabled or
' visible. The inputs are the node selected in tvwCompany, the current user's mode, the company's
' permissions and the current employee's records. The blocks run in a fixed order, and later ones
' override earlier ones. QPayMode sets a baseline, the view, edit and delete permissions then
' switch items off, and the employee's left status, subcontractor flag and linked P46 and
' previous-employment records set the print items last. All inputs come from gobjGlobalData, so
' the current company and employee must be loaded before this is called.
Imports CYRITO

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

#Region "Enable Popup Menus"
    Public Function EnablePopupMenus() As Boolean
        On Error GoTo PROC_ERR

        Dim objP46Declarations As clsP46Declarations
        Dim objPreviousEmployments As clsPreviousEmployments
        Dim strSelNodeName As String

        ' With no selected node the function exits before any menu is touched and returns the
        ' default Boolean value, False.
        If tvwCompany.SelectedNode Is Nothing Then Exit Function

        strSelNodeName = tvwCompany.SelectedNode.Name
        'The printing of P45 certificate should only be available for the employees who have been left. 
        If LeftString(strSelNodeName, 3) = "Emp" Then
            ' The main-menu P45 report is enabled only when the employee has left and is not a
            ' subcontractor. Non-employee nodes leave it unchanged.
            If IsEmployeeLeft(CInt(gobjGlobalData.CurrentEmployee.PKEmployee)) = True And gobjGlobalData.CurrentEmployee.Subcontractor = False Then
                frmMDI.mnuReportsEmployeeP45.Enabled = True
            Else
                frmMDI.mnuReportsEmployeeP45.Enabled = False
            End If
        End If
        ' Sets the baseline. QPay mode enables the six top-level employee items. Any other mode
        ' disables most of them, but Delete and Load stay enabled.
        If gobjGlobalData.CurrentUser.QPayMode = True Then
            With frmMDI
                .mnuPopupEmployeeChanges.Enabled = True
                .mnuPopupEmployeeClosePayPeriod.Enabled = True
                .mnuPopupEmployeeDelete.Enabled = True
                .mnuPopupEmployeeLoad.Enabled = True
                .mnuPopupEmployeeOpenandPay.Enabled = True
                .mnuPopupEmployeePrint.Enabled = True
            End With
        Else
            With frmMDI
                .mnuPopupEmployeeChanges.Enabled = False
                .mnuPopupEmployeeClosePayPeriod.Enabled = False
                .mnuPopupEmployeeDelete.Enabled = True
                .mnuPopupEmployeeLoad.Enabled = True
                .mnuPopupEmployeeOpenandPay.Enabled = False
                ' While cmdSave is visible, the Print item stays disabled in non-QPay mode.
                If cmdSave.Visible Then
                    .mnuPopupEmployeePrint.Enabled = False
                Else
                    .mnuPopupEmployeePrint.Enabled = True
                End If

                ' Several of these print items can be set again further down: the P45 certificate,
                ' P45 starter, P46 declaration and year-end items. The record card, notes, labels,
                ' giros and P11 items are not touched again, so they stay disabled.
                .mnuPopupEmployeePrintEmployeeRecordCard.Enabled = False
                .mnuPopupEmployeePrintEmployeeNotes.Enabled = False
                .mnuPopupEmployeePrintPayrollLabels38mm.Enabled = False
                .mnuPopupEmployeePrintPayrollLabels.Enabled = False
                .mnuPopupEmployeePrintGiros.Enabled = False
                .mnuPopupEmployeePrintP11NIC.Enabled = False
                .mnuPopupEmployeePrintP11Tax.Enabled = False
                .mnuPopupEmployeePrintP11Combo.Enabled = False
                .mnuPopupEmployeePrintP45Certificate.Enabled = False
                .mnuPopupEmployeePrintP45Starter.Enabled = False
                .mnuPopupEmployeePrintP46Declaration.Enabled = False
                .mnuPopupEmployeePrintYearEnd(1).Enabled = False
                .mnuPopupEmployeePrintYearEnd(2).Enabled = False
                .mnuPopupEmployeePrintYearEnd(3).Enabled = False
                .mnuPopupEmployeePrintYearEnd(4).Enabled = False

                .mnuPopupEmployeeSubcontractorDetails.Enabled = False
            End With
        End If
        ' This runs after the QPay baseline, so a company without EmployeeView loses these five
        ' items even in QPay mode.
        If gobjGlobalData.CurrentUserCompany.EmployeeView = False Then
            With frmMDI
                .mnuPopupEmployeeChanges.Enabled = False
                .mnuPopupEmployeeClosePayPeriod.Enabled = False
                .mnuPopupEmployeeLoad.Enabled = False
                .mnuPopupEmployeeOpenandPay.Enabled = False
                .mnuPopupEmployeePrint.Enabled = False
            End With
        End If

        ' Changes and Print are left as the earlier blocks set them. Only the pay-period, load and
        ' open-and-pay items depend on EmployeeEdit.
        If gobjGlobalData.CurrentUserCompany.EmployeeEdit = False Then
            With frmMDI
                .mnuPopupEmployeeClosePayPeriod.Enabled = False
                .mnuPopupEmployeeLoad.Enabled = False
                .mnuPopupEmployeeOpenandPay.Enabled = False
            End With
        End If

        ' Delete follows only the EmployeeDelete permission. This replaces the True that both
        ' baseline branches gave it.
        If gobjGlobalData.CurrentUserCompany.EmployeeDelete = False Then
            frmMDI.mnuPopupEmployeeDelete.Enabled = False
        Else
            frmMDI.mnuPopupEmployeeDelete.Enabled = True
        End If

        ' A PKEmployee of -1 always disables the certificate. Otherwise the left-status check
        ' applies only when PKCompany is not -1 and the node name starts with "Emp". In any other
        ' case the certificate keeps its earlier state.
        If gobjGlobalData.CurrentEmployee.PKEmployee = -1 Then
            frmMDI.mnuPopupEmployeePrintP45Certificate.Enabled = False
        Else
            If gobjGlobalData.CurrentCompany.PKCompany <> -1 Then
                strSelNodeName = tvwCompany.SelectedNode.Name
                'The printing of P45 certificate should only be available for the employees who have been left. 
                If LeftString(strSelNodeName, 3) = "Emp" Then
                    ' Unlike the main-menu report above, this check ignores the subcontractor
                    ' flag. The subcontractor block at the end then disables the certificate for
                    ' subcontractors anyway.
                    If IsEmployeeLeft(CInt(gobjGlobalData.CurrentEmployee.PKEmployee)) = True Then
                        frmMDI.mnuPopupEmployeePrintP45Certificate.Enabled = True
                    Else
                        frmMDI.mnuPopupEmployeePrintP45Certificate.Enabled = False
                    End If
                End If
            End If
        End If

        ' The RTI maintenance item, the separator and the second-payment item are shown only when
        ' mnuBureau is visible, Bureau or Specialist is set, and QPayMode is on. Once shown, they
        ' are enabled only when LastPayStatus equals 3.
        If frmMDI.mnuBureau.Visible = True Then
            If (gobjGlobalData.Bureau = True Or gobjGlobalData.Specialist = True) And gobjGlobalData.CurrentUser.QPayMode = True Then
                frmMDI.mnuEmployeeMaintenance(mint_RTI_ON).Visible = True
                frmMDI.mnuPopupSeparator0.Visible = True
                frmMDI.mnuPopupEmployeeSecondPayment.Visible = True
                If gobjGlobalData.CurrentEmployee.LastPayStatus = 3 Then
                    frmMDI.mnuEmployeeMaintenance(mint_RTI_ON).Enabled = True
                    frmMDI.mnuPopupEmployeeSecondPayment.Enabled = True
                Else
                    frmMDI.mnuEmployeeMaintenance(mint_RTI_ON).Enabled = False
                    frmMDI.mnuPopupEmployeeSecondPayment.Enabled = False
                End If
            Else
                frmMDI.mnuEmployeeMaintenance(mint_RTI_ON).Visible = False
                frmMDI.mnuPopupSeparator0.Visible = False
                frmMDI.mnuPopupEmployeeSecondPayment.Visible = False
            End If
        Else
            frmMDI.mnuEmployeeMaintenance(mint_RTI_ON).Visible = False
            frmMDI.mnuPopupSeparator0.Visible = False
            frmMDI.mnuPopupEmployeeSecondPayment.Visible = False
        End If

        objP46Declarations = New clsP46Declarations
        ' P46 printing is enabled exactly when the lookup for a P46Declaration linked to this
        ' employee's key returns True.
        If gobjCYRITO.TorteTecSelectEntityByFK("P46Declaration", "Employee", CInt(gobjGlobalData.CurrentEmployee.PKEmployee), objP46Declarations) = True Then
            frmMDI.mnuPopupEmployeePrintP46Declaration.Enabled = True
        Else
            frmMDI.mnuPopupEmployeePrintP46Declaration.Enabled = False
        End If

        objPreviousEmployments = New clsPreviousEmployments
        ' The same lookup pattern decides the P45 starter item, using a PreviousEmployment linked
        ' to the employee.
        If gobjCYRITO.TorteTecSelectEntityByFK("PreviousEmployment", "Employee", CInt(gobjGlobalData.CurrentEmployee.PKEmployee), objPreviousEmployments) = True Then
            frmMDI.mnuPopupEmployeePrintP45Starter.Enabled = True
        Else
            frmMDI.mnuPopupEmployeePrintP45Starter.Enabled = False
        End If

        ' For non-subcontractors the four year-end items end up enabled, even after the non-QPay
        ' block disabled them. For subcontractors both they and the P45 certificate are disabled,
        ' whatever the earlier steps chose.
        If gobjGlobalData.CurrentEmployee.Subcontractor = True Then
            frmMDI.mnuPopupEmployeePrintP45Certificate.Enabled = False
            frmMDI.mnuPopupEmployeePrintYearEnd(1).Enabled = False
            frmMDI.mnuPopupEmployeePrintYearEnd(2).Enabled = False
            frmMDI.mnuPopupEmployeePrintYearEnd(3).Enabled = False
            frmMDI.mnuPopupEmployeePrintYearEnd(4).Enabled = False
        Else
            frmMDI.mnuPopupEmployeePrintYearEnd(1).Enabled = True
            frmMDI.mnuPopupEmployeePrintYearEnd(2).Enabled = True
            frmMDI.mnuPopupEmployeePrintYearEnd(3).Enabled = True
            frmMDI.mnuPopupEmployeePrintYearEnd(4).Enabled = True
        End If

        ' True is returned only when every step above completed without an error.
        Return True
PROC_EXIT:
        Exit Function
PROC_ERR:
        ' Only errors whose source is "GALNETEC" are relabelled with this method's name. Other
        ' errors keep their own source.
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMain.EnablePopupMenus"
        End If
        ' Re-raising hands the error to the caller. A failure part-way through therefore leaves
        ' the menus in the mix of states set by the steps that had already run.
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume PROC_EXIT
    End Function

#End Region

End Class
