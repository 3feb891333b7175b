' Turns stored end-of-year total rows into clsEOYTotal objects and builds the input parameters for
' an end-of-year validation command, as two private helpers of clsQTACBL. CopyRstToCollForEOYTotal
' reads every row of an ADO recordset into a fresh clsEOYTotals collection and hands it back
' through its ByRef argument. AppendEOYValidationQueryParams adds six input parameters, in a fixed
' order, to a caller's ADODB.Command from one clsEOYValidation. The two helpers share no state.
' Each uses an On Error GoTo handler that tags Err.Source with the class and method name before
' raising the error again to its caller.
Option Strict Off
Option Explicit On

Imports ADODB
Imports GALNETECDA
Imports GalneRen
Imports VB = Microsoft.VisualBasic
Partial Public Class clsQTACBL
    ''' <summary>
    ''' Walks the recordset from its first row and fills one collection item per row, replacing
    ''' database nulls with fixed defaults. It returns False only when the recordset is at BOF on
    ''' entry, which covers an empty recordset. Even then rcol receives an empty collection rather
    ''' than Nothing. If an error other than a missing column occurs, it is raised to the caller and
    ''' rcol is left unassigned.
    ''' </summary>
    Private Function CopyRstToCollForEOYTotal(ByRef rst As Recordset, ByRef rcol As clsEOYTotals) As Boolean
        ' Every runtime error in the body jumps to the handler at the end, which either resumes or
        ' raises the error again.
        On Error GoTo CopyRstToCollForEOYTotal_Error

        Const THIS_PROC As String = "CopyRstToCollForEOYTotal"

        Dim colRet As clsEOYTotals
        Dim objEOYTotal As clsEOYTotal
        Dim blnRtn As Boolean

        ' The collection is created before the recordset is checked, so a recordset with no rows
        ' still yields an empty collection for the caller.
        colRet = New clsEOYTotals
        objEOYTotal = New clsEOYTotal

        Dim rstThis As Recordset

        ' rstThis refers to the caller's recordset object, so moving through it also moves the
        ' caller's cursor.
        rstThis = rst
        With rstThis
            ' An empty ADO recordset has BOF set, so it skips the loop entirely and gives a False
            ' result.
            If Not .BOF Then
                ' Reading starts at the first row whatever the cursor position on entry. When the
                ' loop ends, the caller's recordset is left at EOF.
                .MoveFirst()
                Do While Not .EOF
                    ' Each row gets its own item from the collection's Add, and that item is
                    ' filled in place through the returned reference.
                    objEOYTotal = colRet.Add("")
                    ' Nulls are mapped by column prefix: lng columns become -1, dbl columns 0, bln
                    ' columns False and str columns "". As a result, a null amount cannot be told
                    ' apart from a stored zero once it is copied; a null dblTaxFunding, for
                    ' example, gives TaxFunding = 0.
                    If IsDBNull(.Fields("lngPKEOYTotal").Value) Then
                        objEOYTotal.PKEOYTotal = -1
                    Else
                        objEOYTotal.PKEOYTotal = .Fields("lngPKEOYTotal").Value
                    End If
                    If IsDBNull(.Fields("lngFKCompany").Value) Then
                        objEOYTotal.FKCompany = -1
                    Else
                        objEOYTotal.FKCompany = .Fields("lngFKCompany").Value
                    End If
                    If IsDBNull(.Fields("lngMonthNumber").Value) Then
                        objEOYTotal.MonthNumber = -1
                    Else
                        objEOYTotal.MonthNumber = .Fields("lngMonthNumber").Value
                    End If
                    If IsDBNull(.Fields("dblTaxFunding").Value) Then
                        objEOYTotal.TaxFunding = 0
                    Else
                        objEOYTotal.TaxFunding = .Fields("dblTaxFunding").Value
                    End If
                    If IsDBNull(.Fields("dblSAPSMPSPPSSPFunding").Value) Then
                        objEOYTotal.SAPSMPSPPSSPFunding = 0
                    Else
                        objEOYTotal.SAPSMPSPPSSPFunding = .Fields("dblSAPSMPSPPSSPFunding").Value
                    End If
                    If IsDBNull(.Fields("dblTaxCreditFunding").Value) Then
                        objEOYTotal.TaxCreditFunding = 0
                    Else
                        objEOYTotal.TaxCreditFunding = .Fields("dblTaxCreditFunding").Value
                    End If
                    If IsDBNull(.Fields("dblIncentive").Value) Then
                        objEOYTotal.Incentive = 0
                    Else
                        objEOYTotal.Incentive = .Fields("dblIncentive").Value
                    End If
                    If IsDBNull(.Fields("dblCISDeductions").Value) Then
                        objEOYTotal.CISDeductions = 0
                    Else
                        objEOYTotal.CISDeductions = .Fields("dblCISDeductions").Value
                    End If
                    If IsDBNull(.Fields("dblSubContractorPayments").Value) Then
                        objEOYTotal.SubContractorPayments = 0
                    Else
                        objEOYTotal.SubContractorPayments = .Fields("dblSubContractorPayments").Value
                    End If
                    If IsDBNull(.Fields("dblIRPayments").Value) Then
                        objEOYTotal.IRPayments = 0
                    Else
                        objEOYTotal.IRPayments = .Fields("dblIRPayments").Value
                    End If
                    If IsDBNull(.Fields("dblSSPRecovery").Value) Then
                        objEOYTotal.SSPRecovery = 0
                    Else
                        objEOYTotal.SSPRecovery = .Fields("dblSSPRecovery").Value
                    End If
                    If IsDBNull(.Fields("dblSMPRecovery").Value) Then
                        objEOYTotal.SMPRecovery = 0
                    Else
                        objEOYTotal.SMPRecovery = .Fields("dblSMPRecovery").Value
                    End If
                    If IsDBNull(.Fields("dblSMPNIComp").Value) Then
                        objEOYTotal.SMPNIComp = 0
                    Else
                        objEOYTotal.SMPNIComp = .Fields("dblSMPNIComp").Value
                    End If
                    If IsDBNull(.Fields("dblSPPRecovery").Value) Then
                        objEOYTotal.SPPRecovery = 0
                    Else
                        objEOYTotal.SPPRecovery = .Fields("dblSPPRecovery").Value
                    End If
                    If IsDBNull(.Fields("dblSPPNIComp").Value) Then
                        objEOYTotal.SPPNIComp = 0
                    Else
                        objEOYTotal.SPPNIComp = .Fields("dblSPPNIComp").Value
                    End If
                    If IsDBNull(.Fields("dblSAPRecovery").Value) Then
                        objEOYTotal.SAPRecovery = 0
                    Else
                        objEOYTotal.SAPRecovery = .Fields("dblSAPRecovery").Value
                    End If
                    If IsDBNull(.Fields("dblSAPNIComp").Value) Then
                        objEOYTotal.SAPNIComp = 0
                    Else
                        objEOYTotal.SAPNIComp = .Fields("dblSAPNIComp").Value
                    End If
                    If IsDBNull(.Fields("dblCalculatedIRReturns").Value) Then
                        objEOYTotal.CalculatedIRReturns = 0
                    Else
                        objEOYTotal.CalculatedIRReturns = .Fields("dblCalculatedIRReturns").Value
                    End If
                    ' A null flag reads as False, the same as a stored false value.
                    If IsDBNull(.Fields("blnAlreadySentByBacs").Value) Then
                        objEOYTotal.AlreadySentByBacs = False
                    Else
                        objEOYTotal.AlreadySentByBacs = .Fields("blnAlreadySentByBacs").Value
                    End If
                    ' Null text columns become empty strings, so callers can use these properties
                    ' without checking for Nothing.
                    If IsDBNull(.Fields("strCISMRCorrelationID").Value) Then
                        objEOYTotal.CISMRCorrelationID = ""
                    Else
                        objEOYTotal.CISMRCorrelationID = .Fields("strCISMRCorrelationID").Value
                    End If
                    If IsDBNull(.Fields("strCISMRStatus").Value) Then
                        objEOYTotal.CISMRStatus = ""
                    Else
                        objEOYTotal.CISMRStatus = .Fields("strCISMRStatus").Value
                    End If
                    If IsDBNull(.Fields("strCISMRError").Value) Then
                        objEOYTotal.CISMRError = ""
                    Else
                        objEOYTotal.CISMRError = .Fields("strCISMRError").Value
                    End If
                    If IsDBNull(.Fields("dblOverpaymentWithheld").Value) Then
                        objEOYTotal.OverpaymentWithheld = 0
                    Else
                        objEOYTotal.OverpaymentWithheld = .Fields("dblOverpaymentWithheld").Value
                    End If
                    If IsDBNull(.Fields("dblASPPRecovery").Value) Then
                        objEOYTotal.ASPPRecovery = 0
                    Else
                        objEOYTotal.ASPPRecovery = .Fields("dblASPPRecovery").Value
                    End If
                    If IsDBNull(.Fields("dblASPPCompensation").Value) Then
                        objEOYTotal.ASPPCompensation = 0
                    Else
                        objEOYTotal.ASPPCompensation = .Fields("dblASPPCompensation").Value
                    End If
                    If IsDBNull(.Fields("dblOSPPRecovery").Value) Then
                        objEOYTotal.OSPPRecovery = 0
                    Else
                        objEOYTotal.OSPPRecovery = .Fields("dblOSPPRecovery").Value
                    End If
                    If IsDBNull(.Fields("dblOSPPCompensation").Value) Then
                        objEOYTotal.OSPPCompensation = 0
                    Else
                        objEOYTotal.OSPPCompensation = .Fields("dblOSPPCompensation").Value
                    End If
                    If IsDBNull(.Fields("lngFKRTILog").Value) Then
                        objEOYTotal.FKRTILog = -1
                    Else
                        objEOYTotal.FKRTILog = .Fields("lngFKRTILog").Value
                    End If
                    If IsDBNull(.Fields("strRTIError").Value) Then
                        objEOYTotal.RTIError = ""
                    Else
                        objEOYTotal.RTIError = .Fields("strRTIError").Value
                    End If
                    If IsDBNull(.Fields("dblNICHoliday").Value) Then
                        objEOYTotal.NICHoliday = 0
                    Else
                        objEOYTotal.NICHoliday = .Fields("dblNICHoliday").Value
                    End If
                    If IsDBNull(.Fields("strNotes").Value) Then
                        objEOYTotal.Notes = ""
                    Else
                        objEOYTotal.Notes = .Fields("strNotes").Value
                    End If
                    If IsDBNull(.Fields("strNotes2").Value) Then
                        objEOYTotal.Notes2 = ""
                    Else
                        objEOYTotal.Notes2 = .Fields("strNotes2").Value
                    End If
                    If IsDBNull(.Fields("blnP32ReportRun").Value) Then
                        objEOYTotal.P32ReportRun = False
                    Else
                        objEOYTotal.P32ReportRun = .Fields("blnP32ReportRun").Value
                    End If
                    If IsDBNull(.Fields("dblEmploymentAllowance").Value) Then
                        objEOYTotal.EmploymentAllowance = 0
                    Else
                        objEOYTotal.EmploymentAllowance = .Fields("dblEmploymentAllowance").Value
                    End If
                    If IsDBNull(.Fields("dblShPPRecovery").Value) Then
                        objEOYTotal.ShPPRecovery = 0
                    Else
                        objEOYTotal.ShPPRecovery = .Fields("dblShPPRecovery").Value
                    End If
                    If IsDBNull(.Fields("dblShPPCompensation").Value) Then
                        objEOYTotal.ShPPCompensation = 0
                    Else
                        objEOYTotal.ShPPCompensation = .Fields("dblShPPCompensation").Value
                    End If
                    If IsDBNull(.Fields("dblEmpAllowanceDue").Value) Then
                        objEOYTotal.EmpAllowanceDue = 0
                    Else
                        objEOYTotal.EmpAllowanceDue = .Fields("dblEmpAllowanceDue").Value
                    End If
                    If IsDBNull(.Fields("lngWPKEOYTotal").Value) Then
                        objEOYTotal.WPKEOYTotal = -1
                    Else
                        objEOYTotal.WPKEOYTotal = .Fields("lngWPKEOYTotal").Value
                    End If

                    ' The portal row status follows the lng rule, so a null status is stored as -1
                    ' rather than as a member of any enumeration value shown here.
                    If IsDBNull(.Fields("lngenmPortalRowStatus").Value) Then
                        objEOYTotal.enmPortalRowStatus = -1
                    Else
                        objEOYTotal.enmPortalRowStatus = .Fields("lngenmPortalRowStatus").Value
                    End If

                    If IsDBNull(.Fields("dblApprenticeLevyPaid").Value) Then
                        objEOYTotal.ApprenticeLevyPaid = 0
                    Else
                        objEOYTotal.ApprenticeLevyPaid = .Fields("dblApprenticeLevyPaid").Value
                    End If

                    If IsDBNull(.Fields("dblApprenticeLevyAllowanceYTD").Value) Then
                        objEOYTotal.ApprenticeLevyAllowanceYTD = 0
                    Else
                        objEOYTotal.ApprenticeLevyAllowanceYTD = .Fields("dblApprenticeLevyAllowanceYTD").Value
                    End If

                    If IsDBNull(.Fields("dblApprenticeLevyCreditYTD").Value) Then
                        objEOYTotal.ApprenticeLevyCreditYTD = 0
                    Else
                        objEOYTotal.ApprenticeLevyCreditYTD = .Fields("dblApprenticeLevyCreditYTD").Value
                    End If

                    If IsDBNull(.Fields("dblApprenticeLevyCredit").Value) Then
                        objEOYTotal.ApprenticeLevyCredit = 0
                    Else
                        objEOYTotal.ApprenticeLevyCredit = .Fields("dblApprenticeLevyCredit").Value
                    End If

                    If IsDBNull(.Fields("dblApprenticeLevyDue").Value) Then
                        objEOYTotal.ApprenticeLevyDue = 0
                    Else
                        objEOYTotal.ApprenticeLevyDue = .Fields("dblApprenticeLevyDue").Value
                    End If

                    ' A null link to the previous year's total comes through as -1, the same
                    ' marker the other key columns use.
                    If IsDBNull(.Fields("lngFKEOYTotalPreviousYear").Value) Then
                        objEOYTotal.FKEOYTotalPreviousYear = -1
                    Else
                        objEOYTotal.FKEOYTotalPreviousYear = .Fields("lngFKEOYTotalPreviousYear").Value
                    End If

                    If IsDBNull(.Fields("strID").Value) Then
                        objEOYTotal.ID = ""
                    Else
                        objEOYTotal.ID = .Fields("strID").Value
                    End If


                    ' Without this MoveNext the loop never reaches EOF and keeps adding items for
                    ' the same row.
                    .MoveNext()
                Loop
                objEOYTotal = Nothing
                ' True is set only after every row has been copied without an error being raised
                ' to the caller.
                blnRtn = True
            Else
                blnRtn = False
            End If
        End With
        rstThis = Nothing

        ' The collection is handed over even when blnRtn is False, so the caller always gets a
        ' non-Nothing collection on a normal return.
        rcol = colRet

        objEOYTotal = Nothing
        ' Only the local reference is cleared; the caller still holds the collection through rcol.
        colRet = Nothing

        CopyRstToCollForEOYTotal = blnRtn

        Exit Function

CopyRstToCollForEOYTotal_Error:
        With Err
            ' ADO raises error 3265 when a named field is not in the recordset's Fields
            ' collection. Resume Next lets the copy carry on with the remaining columns, so a
            ' recordset that lacks some columns still loads, and those properties are not taken
            ' from the row.
            If Err.Number = 3265 Then
                Resume Next
            End If
            ' Errors raised under the application's own title, compared without regard to case,
            ' are re-labelled with the class and method name. Errors from other sources keep their
            ' original source.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL." & THIS_PROC
            End If
            ' The error is passed on to the caller with its original number and description, so
            ' the function never returns normally after a failure.
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Appends six input parameters to the caller's command, in this order: company key,
    ''' description, employee name, staff number, pay period and previous-year key. The order of the
    ''' Append calls sets the order of the command's parameters, which must match what the command
    ''' text expects. Parameters are added to any the command already holds, so calling this twice
    ''' on the same command duplicates them.
    ''' </summary>
    Private Function AppendEOYValidationQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjEOYValidation As clsEOYValidation) As Boolean

        On Error GoTo AppendEOYValidationQueryParams_Error

        With rcmdTorteTec

            ' The integer parameters take no size; only the varchar parameters below declare a
            ' length.
            .Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjEOYValidation.FKCompany))

            ' A Nothing description is replaced with "" on the caller's own object, so the
            ' parameter gets an empty string and the caller sees the change afterwards.
            If vobjEOYValidation.Description Is Nothing Then
                vobjEOYValidation.Description = ""
            End If
            ' Description is declared as varchar of length 250, employee name as 100 and staff
            ' number as 50.
            .Parameters.Append(.CreateParameter("strDescription:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 250, vobjEOYValidation.Description))

            If vobjEOYValidation.EmployeeName Is Nothing Then
                vobjEOYValidation.EmployeeName = ""
            End If
            .Parameters.Append(.CreateParameter("strEmployeeName:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 100, vobjEOYValidation.EmployeeName))

            If vobjEOYValidation.EmployeeStaffNo Is Nothing Then
                vobjEOYValidation.EmployeeStaffNo = ""
            End If
            .Parameters.Append(.CreateParameter("strEmployeeStaffNo:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjEOYValidation.EmployeeStaffNo))

            ' PayPeriod and FKEOYValidationPreviousYear are passed as given, with no null
            ' handling, unlike the three string properties.
            .Parameters.Append(.CreateParameter("lngPayPeriod:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjEOYValidation.PayPeriod))
            .Parameters.Append(.CreateParameter("lngFKEOYValidationPreviousYear:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjEOYValidation.FKEOYValidationPreviousYear))

        End With

        ' The function returns True only when all six appends succeed; any failure is raised to
        ' the caller instead of returning False.
        AppendEOYValidationQueryParams = True

        Exit Function

AppendEOYValidationQueryParams_Error:

        With Err
            ' Unlike CopyRstToCollForEOYTotal, this handler compares the source to the assembly
            ' name and is case-sensitive. It never resumes, so any error, including a missing
            ' value, stops the appends and is raised to the caller.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendEOYValidationQueryParams"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

End Class
