' Two private helpers of clsQTACBL move end-of-year data between ADO and the application's own
' objects. CopyRstToCollForEndOfYearPayAEO reads every row of an open Recordset into a new
' clsEndOfYearPayAEOs collection. It replaces database nulls with -1 for key columns and 0 for
' amounts. AppendEOYTotalQueryParams goes the other way: it turns a clsEOYTotal into positional
' input parameters on a Command, which the caller then runs. Both helpers pass errors back to the
' caller by re-raising them, after relabelling the source to name the failing helper.
Option Strict On
Option Explicit On
Imports ADODB

Partial Public Class clsQTACBL
#Region "P11D Functions"
#Region "EndOfYearPayAEO"
    Private Function CopyRstToCollForEndOfYearPayAEO(ByRef rst As Recordset, ByRef rcol As clsEndOfYearPayAEOs) As Boolean
        ' DESCRIPTION:
        ' copies the contents of the passed ADO 'rst' to the passed custom 'rcol'
        ' PARAMETERS:
        ' rst - HEADER: the ADO rst holding the data to copy
        ' rcol - IO: the custom collection of flds to copy to
        ' RETURNS: True - success, False - failure

        On Error GoTo Err_Handler

        ' The rows are built in a local collection and handed to rcol only at the end, so whatever
        ' rcol held before is replaced on every call that gets that far.
        Dim rcolFlds As New clsEndOfYearPayAEOs
        ' This starting instance is thrown away on the first Add; rfld only serves as a handle to
        ' the item currently being filled.
        Dim rfld As New clsEndOfYearPayAEO

        With rst
            ' An empty recordset has BOF True, so the loop is skipped and the function returns
            ' False, yet rcol still receives the empty collection.
            If .BOF = False Then

                ' MoveFirst rewinds the recordset, so rows the caller has already moved past are
                ' still copied.
                .MoveFirst()

                While .EOF = False
                    ' Each row gets a fresh item from the collection, added with an empty key; the
                    ' lines below fill that item in place.
                    rfld = rcolFlds.Add("")
                    ' Null foreign and primary keys become -1, meaning no link; a row with a null
                    ' lngFKEmployeeAEO is therefore stored with FKEmployeeAEO = -1, not 0.
                    If IsDBNull(.Fields("lngPKEndOfYearPayAEO").Value) = True Then
                        rfld.PKEndOfYearPayAEO = -1
                    Else
                        rfld.PKEndOfYearPayAEO = CLng(.Fields("lngPKEndOfYearPayAEO").Value)
                    End If
                    If IsDBNull(.Fields("lngFKEmployeeAEO").Value) = True Then
                        rfld.FKEmployeeAEO = -1
                    Else
                        rfld.FKEmployeeAEO = CLng(.Fields("lngFKEmployeeAEO").Value)
                    End If
                    ' Null monetary columns become 0. A null dblBFLoanAmount therefore reads as 0,
                    ' the same as a real zero balance, and the two cases can no longer be told
                    ' apart.
                    If IsDBNull(.Fields("dblBFLoanAmount").Value) = True Then
                        rfld.BFLoanAmount = 0
                    Else
                        rfld.BFLoanAmount = CDbl(.Fields("dblBFLoanAmount").Value)
                    End If
                    If IsDBNull(.Fields("dblBFLoanDeduction").Value) = True Then
                        rfld.BFLoanDeduction = 0
                    Else
                        rfld.BFLoanDeduction = CDbl(.Fields("dblBFLoanDeduction").Value)
                    End If
                    If IsDBNull(.Fields("dblCFDeficitAmount").Value) = True Then
                        rfld.CFDeficitAmount = 0
                    Else
                        rfld.CFDeficitAmount = CDbl(.Fields("dblCFDeficitAmount").Value)
                    End If
                    If IsDBNull(.Fields("dblCFPERAmount").Value) = True Then
                        rfld.CFPERAmount = 0
                    Else
                        rfld.CFPERAmount = CDbl(.Fields("dblCFPERAmount").Value)
                    End If
                    ' The previous-year link uses the same -1 rule as the other keys.
                    If IsDBNull(.Fields("lngFKEndOfYearPayAEOPreviousYear").Value) = True Then
                        rfld.FKEndOfYearPayAEOPreviousYear = -1
                    Else
                        rfld.FKEndOfYearPayAEOPreviousYear = CLng(.Fields("lngFKEndOfYearPayAEOPreviousYear").Value)
                    End If

                    ' MoveNext is the only thing that advances the loop toward EOF; without it the
                    ' first row would be added again and again.
                    .MoveNext()
                End While
                rfld = Nothing

                ' True is returned only when at least one row was copied.
                CopyRstToCollForEndOfYearPayAEO = True
            Else
                CopyRstToCollForEndOfYearPayAEO = False
            End If
        End With
        rcol = rcolFlds
        rfld = Nothing
        rcolFlds = Nothing
        Exit Function

Err_Handler:
        ' ADO error 3265 means a named field is not in the recordset, so a missing column does not
        ' abort the copy; execution resumes after the failing statement.
        If Err.Number = 3265 Then Resume Next
        ' The source is rewritten only when it still names this application; errors raised by ADO
        ' keep their own source.
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.CopyRstToCollForEndOfYearPayAEO"
        End If
        ' Re-raising sends the error to the caller, so the function never returns False because of
        ' an error.
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Exit Function

    End Function

#End Region

#Region "EOYTotal"
    ''' <summary>
    ''' Appends parameters to rcmdTorteTec in a fixed sequence. Keep this sequence in step with the
    ''' parameter list of the query the command runs. Returns True on success; any failure is raised
    ''' as an error, never returned as False.
    ''' </summary>
    Private Function AppendEOYTotalQueryParams(ByRef rcmdTorteTec As Command, vobjEOYTotal As clsEOYTotal) As Boolean
        '* DESCRIPTION:
        '* appends the EOYTotal query parameters to the passed ADO Command
        '* PARAMETERS:
        '* rcmdTorteTec - IO: the Command to append parameters to
        '* RETURNS: True - success, False - failure

        On Error GoTo Err_Handler

        With rcmdTorteTec
            ' Each parameter is created as an input with a type matching its field: adInteger for
            ' keys, the month and the status, adDouble for amounts, and adBoolean for flags.
            .Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.FKCompany))
            .Parameters.Append(.CreateParameter("lngMonthNumber:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.MonthNumber))
            .Parameters.Append(.CreateParameter("dblTaxFunding:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.TaxFunding))
            .Parameters.Append(.CreateParameter("dblSAPSMPSPPSSPFunding:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.SAPSMPSPPSSPFunding))
            .Parameters.Append(.CreateParameter("dblTaxCreditFunding:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.TaxCreditFunding))
            .Parameters.Append(.CreateParameter("dblIncentive:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.Incentive))
            .Parameters.Append(.CreateParameter("dblCISDeductions:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.CISDeductions))
            .Parameters.Append(.CreateParameter("dblSubContractorPayments:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.SubContractorPayments))
            .Parameters.Append(.CreateParameter("dblIRPayments:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.IRPayments))
            .Parameters.Append(.CreateParameter("dblSSPRecovery:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.SSPRecovery))
            .Parameters.Append(.CreateParameter("dblSMPRecovery:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.SMPRecovery))
            .Parameters.Append(.CreateParameter("dblSMPNIComp:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.SMPNIComp))
            .Parameters.Append(.CreateParameter("dblSPPRecovery:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.SPPRecovery))
            .Parameters.Append(.CreateParameter("dblSPPNIComp:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.SPPNIComp))
            .Parameters.Append(.CreateParameter("dblSAPRecovery:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.SAPRecovery))
            .Parameters.Append(.CreateParameter("dblSAPNIComp:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.SAPNIComp))
            .Parameters.Append(.CreateParameter("dblCalculatedIRReturns:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.CalculatedIRReturns))
            ' Boolean flags such as AlreadySentByBacs and P32ReportRun are passed as adBoolean.
            .Parameters.Append(.CreateParameter("blnAlreadySentByBacs:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.AlreadySentByBacs))
            ' A Nothing string is replaced with "" on the caller's own object before the parameter
            ' is built, so the object comes back changed.
            If vobjEOYTotal.CISMRCorrelationID Is Nothing Then vobjEOYTotal.CISMRCorrelationID = ""
            ' The declared sizes here and below (32, 1, 250, 25, 250, 1000, 36) set the adVarChar
            ' length for each parameter; a longer value can fail when the command runs.
            .Parameters.Append(.CreateParameter("strCISMRCorrelationID:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 32, vobjEOYTotal.CISMRCorrelationID))
            If vobjEOYTotal.CISMRStatus Is Nothing Then vobjEOYTotal.CISMRStatus = ""
            ' The status is declared one character long, so CISMRStatus is expected to be a
            ' single-letter code.
            .Parameters.Append(.CreateParameter("strCISMRStatus:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1, vobjEOYTotal.CISMRStatus))
            If vobjEOYTotal.CISMRError Is Nothing Then vobjEOYTotal.CISMRError = ""
            .Parameters.Append(.CreateParameter("strCISMRError:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 250, vobjEOYTotal.CISMRError))
            .Parameters.Append(.CreateParameter("dblOverpaymentWithheld:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.OverpaymentWithheld))
            .Parameters.Append(.CreateParameter("dblASPPRecovery:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.ASPPRecovery))
            .Parameters.Append(.CreateParameter("dblASPPCompensation:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.ASPPCompensation))
            .Parameters.Append(.CreateParameter("dblOSPPRecovery:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.OSPPRecovery))
            .Parameters.Append(.CreateParameter("dblOSPPCompensation:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.OSPPCompensation))
            ' FKRTILog is passed as it stands, with no adjustment.
            .Parameters.Append(.CreateParameter("lngFKRTILog:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.FKRTILog))
            If vobjEOYTotal.RTIError Is Nothing Then vobjEOYTotal.RTIError = ""
            .Parameters.Append(.CreateParameter("strRTIError:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 25, vobjEOYTotal.RTIError))
            .Parameters.Append(.CreateParameter("dblNICHoliday:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.NICHoliday))
            If vobjEOYTotal.Notes Is Nothing Then vobjEOYTotal.Notes = ""
            .Parameters.Append(.CreateParameter("strNotes:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 250, vobjEOYTotal.Notes))
            If vobjEOYTotal.Notes2 Is Nothing Then vobjEOYTotal.Notes2 = ""
            ' Notes2 has the largest declared length, 1000 characters, against 250 for Notes.
            .Parameters.Append(.CreateParameter("strNotes2:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1000, vobjEOYTotal.Notes2))
            .Parameters.Append(.CreateParameter("blnP32ReportRun:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.P32ReportRun))
            .Parameters.Append(.CreateParameter("dblEmploymentAllowance:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.EmploymentAllowance))
            .Parameters.Append(.CreateParameter("dblShPPRecovery:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.ShPPRecovery))
            .Parameters.Append(.CreateParameter("dblShPPCompensation:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.ShPPCompensation))
            .Parameters.Append(.CreateParameter("dblEmpAllowanceDue:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.EmpAllowanceDue))
            .Parameters.Append(.CreateParameter("lngWPKEOYTotal:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.WPKEOYTotal))
            ' The enmPortalRowStatus value is sent as a plain integer.
            .Parameters.Append(.CreateParameter("lngenmPortalRowStatus:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.enmPortalRowStatus))
            .Parameters.Append(.CreateParameter("dblApprenticeLevyPaid:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.ApprenticeLevyPaid))
            .Parameters.Append(.CreateParameter("dblApprenticeLevyAllowanceYTD:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.ApprenticeLevyAllowanceYTD))
            .Parameters.Append(.CreateParameter("dblApprenticeLevyCreditYTD:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.ApprenticeLevyCreditYTD))
            .Parameters.Append(.CreateParameter("dblApprenticeLevyCredit:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.ApprenticeLevyCredit))
            .Parameters.Append(.CreateParameter("dblApprenticeLevyDue:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.ApprenticeLevyDue))
            ' The previous-year key is passed without any change; this class's own readers use -1
            ' to mean no previous year.
            .Parameters.Append(.CreateParameter("lngFKEOYTotalPreviousYear:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjEOYTotal.FKEOYTotalPreviousYear))
            ' A GUID is generated only for a record not yet stored and still without an ID. With
            ' PKEOYTotal 0 and ID Nothing, a new 36-character GUID is assigned to the object. With
            ' PKEOYTotal 12 and ID "", the empty ID is sent unchanged.
            If vobjEOYTotal.PKEOYTotal < 1 And (vobjEOYTotal.ID Is Nothing Or vobjEOYTotal.ID = "") Then vobjEOYTotal.ID = System.Guid.NewGuid.ToString
            ' The declared length of 36 fits the hyphenated text form of a GUID produced above.
            .Parameters.Append(.CreateParameter("strID:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 36, vobjEOYTotal.ID))
        End With

        ' Reaching this line means every parameter was appended; any failure before it goes to the
        ' handler.
        AppendEOYTotalQueryParams = True

        Exit Function

Err_Handler:

        ' The source is relabelled only when it exactly matches the assembly name, unlike the
        ' case-insensitive title check in the copy routine.
        If Err.Source = My.Application.Info.AssemblyName Then
            Err.Source = "clsQTACBL.AppendEOYTotalQueryParams"
        End If
        ' Every error is re-raised, so callers must handle it rather than test for a False result.
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Exit Function

    End Function

#End Region

#End Region
End Class
