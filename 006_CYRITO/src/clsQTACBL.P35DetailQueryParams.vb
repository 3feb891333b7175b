' Turns one P35 detail object into the input parameters of an ADO command by appending one
' parameter per property onto the caller's command. Each value is typed by what it holds: integers
' for keys and counts, doubles for amounts, and booleans for flags. The order of the Append calls
' is the order the command receives the values, so it must match the query the command runs. The
' function returns True once every append has succeeded; otherwise it re-raises the error with its
' source tagged.
Imports ADODB
Imports ADODB.DataTypeEnum
Imports ADODB.ParameterDirectionEnum
Imports GALNETECDA
Imports GalneRen

Partial Public Class clsQTACBL

    ''' <summary>
    ''' Parameters are added to whatever the command already holds, so the caller should pass a
    ''' command whose collection is empty or already holds only the parameters that precede these.
    ''' Thirty-eight parameters are appended in all.
    ''' </summary>
    Private Function AppendP35DetailQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjP35Detail As clsP35Detail) As Boolean

        ' Any failure while creating or appending a parameter, or while reading a property, jumps
        ' to the handler. The function never returns False: it either returns True or raises.
        On Error GoTo vbErrorHandler
        With rcmdTorteTec
            ' Size is passed as 0 throughout because integer, double and boolean parameters are
            ' fixed-length types that need no explicit size. The key is sent as adInteger, a
            ' 32-bit value.
            .Parameters.Append(.CreateParameter("lngFKCompany:", adInteger, adParamInput, 0, _
                                                vobjP35Detail.FKCompany))
            ' Amounts such as recovered and compensation figures are sent as adDouble. The values
            ' pass straight through, so no rounding happens here.
            .Parameters.Append(.CreateParameter("dblSAPRecovered:", adDouble, adParamInput, 0, _
                                                vobjP35Detail.SAPRecovered))
            .Parameters.Append(.CreateParameter("dblSAPCompensation:", adDouble, adParamInput, 0, _
                                                vobjP35Detail.SAPCompensation))
            .Parameters.Append(.CreateParameter("dblSMPRecovered:", adDouble, adParamInput, 0, _
                                                vobjP35Detail.SMPRecovered))

            .Parameters.Append(.CreateParameter("dblSMPCompensation:", adDouble, adParamInput, 0, _
                                                vobjP35Detail.SMPCompensation))
            .Parameters.Append(.CreateParameter("dblSPPRecovered:", adDouble, adParamInput, 0, _
                                                vobjP35Detail.SPPRecovered))
            .Parameters.Append(.CreateParameter("dblSPPCompensation:", adDouble, adParamInput, 0, _
                                                vobjP35Detail.SPPCompensation))
            .Parameters.Append(.CreateParameter("dblSSPRecovered:", adDouble, adParamInput, 0, _
                                                vobjP35Detail.SSPRecovered))

            .Parameters.Append(.CreateParameter("dblStatutoryFunding:", adDouble, adParamInput, 0, _
                                                vobjP35Detail.StatutoryFunding))
            .Parameters.Append(.CreateParameter("dblCISDeductions:", adDouble, adParamInput, 0, _
                                                vobjP35Detail.CISDeductions))
            .Parameters.Append(.CreateParameter("dblSubContractorDeductions:", adDouble, adParamInput, 0, _
                                                vobjP35Detail.SubContractorDeductions))
            .Parameters.Append(.CreateParameter("dblTaxNIAlreadyPaid:", adDouble, adParamInput, 0, _
                                                vobjP35Detail.TaxNIAlreadyPaid))

            .Parameters.Append(.CreateParameter("dblTaxAdvance:", adDouble, adParamInput, 0, _
                                                vobjP35Detail.TaxAdvance))
            .Parameters.Append(.CreateParameter("dblTaxCreditFunding:", adDouble, adParamInput, 0, _
                                                vobjP35Detail.TaxCreditFunding))
            .Parameters.Append(.CreateParameter("dblTaxCredits:", adDouble, adParamInput, 0, _
                                                vobjP35Detail.TaxCredits))
            .Parameters.Append(.CreateParameter("dblTotalNICs:", adDouble, adParamInput, 0, _
                                                vobjP35Detail.TotalNICs))

            .Parameters.Append(.CreateParameter("dblTotalTax:", adDouble, adParamInput, 0, _
                                                vobjP35Detail.TotalTax))
            .Parameters.Append(.CreateParameter("dblTotalTaxandNIC:", adDouble, adParamInput, 0, _
                                                vobjP35Detail.TotalTaxandNIC))
            .Parameters.Append(.CreateParameter("dblTotalSLoan:", adDouble, adParamInput, 0, _
                                                vobjP35Detail.TotalSLoan))
            .Parameters.Append(.CreateParameter("dblIncentivePayment:", adDouble, adParamInput, 0, _
                                                vobjP35Detail.IncentivePayment))

            ' Flags switch to adBoolean here, but the order still follows the query, not the type.
            ' Later appends mix types again, such as NoParts and the OSPP and ASPP amounts.
            .Parameters.Append(.CreateParameter("blnP14Enclosed:", adBoolean, adParamInput, 0, _
                                                vobjP35Detail.P14Enclosed))
            .Parameters.Append(.CreateParameter("blnFormForEveryone:", adBoolean, adParamInput, 0, _
                                                vobjP35Detail.FormForEveryone))
            .Parameters.Append(.CreateParameter("blnFreeOfTaxPayments:", adBoolean, adParamInput, 0, _
                                                vobjP35Detail.FreeOfTaxPayments))
            .Parameters.Append(.CreateParameter("blnExpensesorBenefits:", adBoolean, adParamInput, 0, _
                                                vobjP35Detail.ExpensesorBenefits))

            .Parameters.Append(.CreateParameter("blnEmpOutOfUK:", adBoolean, adParamInput, 0, _
                                                vobjP35Detail.EmpOutOfUK))
            .Parameters.Append(.CreateParameter("blnEmpOutOfUKIsInc:", adBoolean, adParamInput, 0, _
                                                vobjP35Detail.EmpOutOfUKIsInc))
            .Parameters.Append(.CreateParameter("blnEmpPaidtoThirdParty:", adBoolean, adParamInput, 0, _
                                                vobjP35Detail.EmpPaidtoThirdParty))
            .Parameters.Append(.CreateParameter("blnEmpPaidtoThirdPartyIsInc:", adBoolean, adParamInput, 0, _
                                                vobjP35Detail.EmpPaidtoThirdPartyIsInc))

            .Parameters.Append(.CreateParameter("blnServicePayments:", adBoolean, adParamInput, 0, _
                                                vobjP35Detail.ServicePayments))
            .Parameters.Append(.CreateParameter("blnServicePaymentsIsInc:", adBoolean, adParamInput, 0, _
                                                vobjP35Detail.ServicePaymentsIsInc))
            ' NoParts is an integer count placed among the boolean flags. Moving it to group it
            ' with the other integers would shift every later value onto the wrong placeholder.
            .Parameters.Append(.CreateParameter("lngNoParts:", adInteger, adParamInput, 0, _
                                                vobjP35Detail.NoParts))
            .Parameters.Append(.CreateParameter("blnP38ADue:", adBoolean, adParamInput, 0, _
                                                vobjP35Detail.P38ADue))

            .Parameters.Append(.CreateParameter("blnP11DDue:", adBoolean, adParamInput, 0, _
                                                vobjP35Detail.P11DDue))
            ' These OSPP and ASPP amounts come after the P38A and P11D flags rather than beside
            ' the other statutory-pay amounts. That is the position the query expects them in.
            .Parameters.Append(.CreateParameter("dblOSPPRecovered:", adDouble, adParamInput, 0, _
                                                vobjP35Detail.OSPPRecovered))
            .Parameters.Append(.CreateParameter("dblOSPPCompensation:", adDouble, adParamInput, 0, _
                                                vobjP35Detail.OSPPCompensation))
            .Parameters.Append(.CreateParameter("dblASPPRecovered:", adDouble, adParamInput, 0, _
                                                vobjP35Detail.ASPPRecovered))

            .Parameters.Append(.CreateParameter("dblASPPCompensation:", adDouble, adParamInput, 0, _
                                                vobjP35Detail.ASPPCompensation))
            ' The previous-year link goes last, as an integer key like FKCompany.
            .Parameters.Append(.CreateParameter("lngFKP35DetailPreviousYear:", adInteger, adParamInput, 0, _
                                                vobjP35Detail.FKP35DetailPreviousYear))

        End With

        ' This line is reached only after all thirty-eight appends have run without error.
        AppendP35DetailQueryParams = True

        ' Exit Function keeps the success path from falling through into the error handler below.
        Exit Function
        'Error Handling
vbErrorHandler:

        ' Parameters appended before a failure stay on the command, because nothing here removes
        ' them.
        With Err
            ' The source is replaced only when the error was raised inside this assembly. Errors
            ' coming from ADO or other components keep their own source.
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendP35DetailQueryParams"
            ' The original error number and description are re-raised unchanged, so the caller
            ' handles the failure. Only the source may differ from the original error.
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function


End Class
