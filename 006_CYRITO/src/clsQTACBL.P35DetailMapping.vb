' Turns ADO recordset rows into a collection of P35 detail objects and builds the input parameters
' of a P38A command, as part of the business-layer class clsQTACBL. CopyRstToCollForP35Detail
' walks the recordset from its first row to EOF. It adds one item per row, fills each property
' from the column of the same meaning, and puts a default in place of each database null. The
' finished collection goes back through the ByRef argument. AppendP38AQueryParams adds parameters
' in a fixed order to a command the caller supplies. Both methods use On Error handlers that tag
' the error source with the method name before raising the error again.
Imports System.Data.SqlClient
Imports ADODB 'Needed for Connection, Recodset, Command objects 
Imports ADODB.DataTypeEnum
Imports ADODB.ParameterDirectionEnum
Imports GALNETECDA.clsQTACDL
Imports GalneRen
Partial Public Class clsQTACBL
#Region " Private Methods "
    ''' <summary>
    ''' Returns True when the recordset holds at least one row and False when it is empty. In both
    ''' cases rcol is replaced by a new collection, so an empty recordset yields an empty collection
    ''' rather than leaving the caller's old one. The recordset's cursor is left at EOF afterwards.
    ''' </summary>
    Private Function CopyRstToCollForP35Detail(ByRef rst As Recordset, ByRef rcol As clsP35Details) As Boolean
        On Error GoTo CopyRstToCollForP35Detail_Error

        ' Built locally and only handed to rcol after the loop, so rcol keeps its previous
        ' contents until the copy finishes or an unskipped error is raised.
        Dim lcolP35Details As New clsP35Details
        ' This New instance is discarded at the first Add and only gives the variable an initial
        ' value.
        Dim lobjP35Detail As New clsP35Detail

        With rst
            ' An empty recordset has BOF set, so it goes straight to the False branch. Any
            ' recordset with rows is rewound with MoveFirst, whatever the current position.
            If Not .BOF Then
                .MoveFirst()
                Do While Not .EOF
                    ' Add returns the new item, and every property below is set on that returned
                    ' object, so each row fills its own entry.
                    lobjP35Detail = lcolP35Details.Add("")
                    ' Key and link columns default to -1 when null. For example, a row whose
                    ' lngPKP35Detail is null produces PKP35Detail = -1, not 0.
                    If IsDBNull(.Fields("lngPKP35Detail").Value) Then
                        lobjP35Detail.PKP35Detail = -1
                    Else
                        lobjP35Detail.PKP35Detail = .Fields("lngPKP35Detail").Value
                    End If
                    If IsDBNull(.Fields("lngFKCompany").Value) Then
                        lobjP35Detail.FKCompany = -1
                    Else
                        lobjP35Detail.FKCompany = .Fields("lngFKCompany").Value
                    End If
                    ' Money columns default to 0 when null, so a null dblSAPRecovered reads as 0
                    ' and adds nothing to any later sum.
                    If IsDBNull(.Fields("dblSAPRecovered").Value) Then
                        lobjP35Detail.SAPRecovered = 0
                    Else
                        lobjP35Detail.SAPRecovered = .Fields("dblSAPRecovered").Value
                    End If

                    If IsDBNull(.Fields("dblSAPCompensation").Value) Then
                        lobjP35Detail.SAPCompensation = 0
                    Else
                        lobjP35Detail.SAPCompensation = .Fields("dblSAPCompensation").Value
                    End If
                    If IsDBNull(.Fields("dblSMPRecovered").Value) Then
                        lobjP35Detail.SMPRecovered = 0
                    Else
                        lobjP35Detail.SMPRecovered = .Fields("dblSMPRecovered").Value
                    End If

                    If IsDBNull(.Fields("dblSMPCompensation").Value) Then
                        lobjP35Detail.SMPCompensation = 0
                    Else
                        lobjP35Detail.SMPCompensation = .Fields("dblSMPCompensation").Value
                    End If
                    If IsDBNull(.Fields("dblSPPRecovered").Value) Then
                        lobjP35Detail.SPPRecovered = 0
                    Else
                        lobjP35Detail.SPPRecovered = .Fields("dblSPPRecovered").Value
                    End If

                    If IsDBNull(.Fields("dblSPPCompensation").Value) Then
                        lobjP35Detail.SPPCompensation = 0
                    Else
                        lobjP35Detail.SPPCompensation = .Fields("dblSPPCompensation").Value
                    End If

                    If IsDBNull(.Fields("dblSSPRecovered").Value) Then
                        lobjP35Detail.SSPRecovered = 0
                    Else
                        lobjP35Detail.SSPRecovered = .Fields("dblSSPRecovered").Value
                    End If
                    If IsDBNull(.Fields("dblStatutoryFunding").Value) Then
                        lobjP35Detail.StatutoryFunding = 0
                    Else
                        lobjP35Detail.StatutoryFunding = .Fields("dblStatutoryFunding").Value
                    End If

                    If IsDBNull(.Fields("dblCISDeductions").Value) Then
                        lobjP35Detail.CISDeductions = 0
                    Else
                        lobjP35Detail.CISDeductions = .Fields("dblCISDeductions").Value
                    End If
                    If IsDBNull(.Fields("dblSubContractorDeductions").Value) Then
                        lobjP35Detail.SubContractorDeductions = 0
                    Else
                        lobjP35Detail.SubContractorDeductions = .Fields("dblSubContractorDeductions").Value
                    End If
                    If IsDBNull(.Fields("dblTaxNIAlreadyPaid").Value) Then
                        lobjP35Detail.TaxNIAlreadyPaid = 0
                    Else
                        lobjP35Detail.TaxNIAlreadyPaid = .Fields("dblTaxNIAlreadyPaid").Value
                    End If
                    If IsDBNull(.Fields("dblTaxAdvance").Value) Then
                        lobjP35Detail.TaxAdvance = 0
                    Else
                        lobjP35Detail.TaxAdvance = .Fields("dblTaxAdvance").Value
                    End If
                    If IsDBNull(.Fields("dblTaxCreditFunding").Value) Then
                        lobjP35Detail.TaxCreditFunding = 0
                    Else
                        lobjP35Detail.TaxCreditFunding = .Fields("dblTaxCreditFunding").Value
                    End If
                    If IsDBNull(.Fields("dblTaxCredits").Value) Then
                        lobjP35Detail.TaxCredits = 0
                    Else
                        lobjP35Detail.TaxCredits = .Fields("dblTaxCredits").Value
                    End If
                    If IsDBNull(.Fields("dblTotalNICs").Value) Then
                        lobjP35Detail.TotalNICs = 0
                    Else
                        lobjP35Detail.TotalNICs = .Fields("dblTotalNICs").Value
                    End If
                    If IsDBNull(.Fields("dblTotalTax").Value) Then
                        lobjP35Detail.TotalTax = 0
                    Else
                        lobjP35Detail.TotalTax = .Fields("dblTotalTax").Value
                    End If

                    If IsDBNull(.Fields("dblTotalTaxandNIC").Value) Then
                        lobjP35Detail.TotalTaxandNIC = 0
                    Else
                        lobjP35Detail.TotalTaxandNIC = .Fields("dblTotalTaxandNIC").Value
                    End If
                    If IsDBNull(.Fields("dblTotalSLoan").Value) Then
                        lobjP35Detail.TotalSLoan = 0
                    Else
                        lobjP35Detail.TotalSLoan = .Fields("dblTotalSLoan").Value
                    End If
                    If IsDBNull(.Fields("dblIncentivePayment").Value) Then
                        lobjP35Detail.IncentivePayment = 0
                    Else
                        lobjP35Detail.IncentivePayment = .Fields("dblIncentivePayment").Value
                    End If
                    ' Flag columns default to False when null, so a null blnP14Enclosed is treated
                    ' the same as an explicit False.
                    If IsDBNull(.Fields("blnP14Enclosed").Value) Then
                        lobjP35Detail.P14Enclosed = False
                    Else
                        lobjP35Detail.P14Enclosed = .Fields("blnP14Enclosed").Value
                    End If
                    If IsDBNull(.Fields("blnFormForEveryone").Value) Then
                        lobjP35Detail.FormForEveryone = False
                    Else
                        lobjP35Detail.FormForEveryone = .Fields("blnFormForEveryone").Value
                    End If
                    If IsDBNull(.Fields("blnFreeOfTaxPayments").Value) Then
                        lobjP35Detail.FreeOfTaxPayments = False
                    Else
                        lobjP35Detail.FreeOfTaxPayments = .Fields("blnFreeOfTaxPayments").Value
                    End If
                    If IsDBNull(.Fields("blnExpensesorBenefits").Value) Then
                        lobjP35Detail.ExpensesorBenefits = False
                    Else
                        lobjP35Detail.ExpensesorBenefits = .Fields("blnExpensesorBenefits").Value
                    End If
                    If IsDBNull(.Fields("blnEmpOutOfUK").Value) Then
                        lobjP35Detail.EmpOutOfUK = False
                    Else
                        lobjP35Detail.EmpOutOfUK = .Fields("blnEmpOutOfUK").Value
                    End If
                    If IsDBNull(.Fields("blnEmpOutOfUKIsInc").Value) Then
                        lobjP35Detail.EmpOutOfUKIsInc = False
                    Else
                        lobjP35Detail.EmpOutOfUKIsInc = .Fields("blnEmpOutOfUKIsInc").Value
                    End If
                    If IsDBNull(.Fields("blnEmpPaidtoThirdParty").Value) Then
                        lobjP35Detail.EmpPaidtoThirdParty = False
                    Else
                        lobjP35Detail.EmpPaidtoThirdParty = .Fields("blnEmpPaidtoThirdParty").Value
                    End If
                    If IsDBNull(.Fields("blnEmpPaidtoThirdPartyIsInc").Value) Then
                        lobjP35Detail.EmpPaidtoThirdPartyIsInc = False
                    Else
                        lobjP35Detail.EmpPaidtoThirdPartyIsInc = .Fields("blnEmpPaidtoThirdPartyIsInc").Value
                    End If
                    If IsDBNull(.Fields("blnServicePayments").Value) Then
                        lobjP35Detail.ServicePayments = False
                    Else
                        lobjP35Detail.ServicePayments = .Fields("blnServicePayments").Value
                    End If
                    If IsDBNull(.Fields("blnServicePaymentsIsInc").Value) Then
                        lobjP35Detail.ServicePaymentsIsInc = False
                    Else
                        lobjP35Detail.ServicePaymentsIsInc = .Fields("blnServicePaymentsIsInc").Value
                    End If
                    ' NoParts uses -1 for null, unlike the money columns. A null lngNoParts
                    ' therefore gives -1 and can be told apart from a stored 0.
                    If IsDBNull(.Fields("lngNoParts").Value) Then
                        lobjP35Detail.NoParts = -1
                    Else
                        lobjP35Detail.NoParts = .Fields("lngNoParts").Value
                    End If
                    If IsDBNull(.Fields("blnP38ADue").Value) Then
                        lobjP35Detail.P38ADue = False
                    Else
                        lobjP35Detail.P38ADue = .Fields("blnP38ADue").Value
                    End If
                    If IsDBNull(.Fields("blnP11DDue").Value) Then
                        lobjP35Detail.P11DDue = False
                    Else
                        lobjP35Detail.P11DDue = .Fields("blnP11DDue").Value
                    End If
                    ' The OSPP and ASPP amounts follow the same null-to-0 rule as the other money
                    ' columns.
                    If IsDBNull(.Fields("dblOSPPRecovered").Value) Then
                        lobjP35Detail.OSPPRecovered = 0
                    Else
                        lobjP35Detail.OSPPRecovered = .Fields("dblOSPPRecovered").Value
                    End If
                    If IsDBNull(.Fields("dblOSPPCompensation").Value) Then
                        lobjP35Detail.OSPPCompensation = 0
                    Else
                        lobjP35Detail.OSPPCompensation = .Fields("dblOSPPCompensation").Value
                    End If
                    If IsDBNull(.Fields("dblASPPRecovered").Value) Then
                        lobjP35Detail.ASPPRecovered = 0
                    Else
                        lobjP35Detail.ASPPRecovered = .Fields("dblASPPRecovered").Value
                    End If

                    If IsDBNull(.Fields("dblASPPCompensation").Value) Then
                        lobjP35Detail.ASPPCompensation = 0
                    Else
                        lobjP35Detail.ASPPCompensation = .Fields("dblASPPCompensation").Value
                    End If
                    ' A null previous-year link gives -1, the same marker used for the primary and
                    ' company keys.
                    If IsDBNull(.Fields("lngFKP35DetailPreviousYear").Value) Then
                        lobjP35Detail.FKP35DetailPreviousYear = -1
                    Else
                        lobjP35Detail.FKP35DetailPreviousYear = .Fields("lngFKP35DetailPreviousYear").Value
                    End If


                    ' MoveNext must stay the last step in the loop. Without it EOF never becomes
                    ' true and the loop adds items forever.
                    .MoveNext()
                Loop
                lobjP35Detail = Nothing
                ' True only signals that rows existed. It does not mean every column was read,
                ' because error 3265 is skipped by the handler below.
                CopyRstToCollForP35Detail = True
            Else
                ' False is returned for an empty recordset, but execution still reaches the
                ' assignment to rcol below.
                CopyRstToCollForP35Detail = False
            End If
        End With

        ' Placed after the With block so both the rows and the empty branches hand a collection
        ' back through rcol.
        rcol = lcolP35Details

        ' Clearing the locals does not clear rcol, which holds its own reference to the
        ' collection.
        lobjP35Detail = Nothing
        lcolP35Details = Nothing
        Exit Function

CopyRstToCollForP35Detail_Error:

        ' Error 3265 is passed over. Resume Next continues at the statement after the one that
        ' failed, so the rest of the row and the loop go on instead of aborting the copy.
        If Err.Number = 3265 Then
            Resume Next
        End If
        With Err
            ' The comparison ignores case. A source that is just the application title is swapped
            ' for the class and method name, so the caller can see where the error arose.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForP35Detail"
            End If
            ' Raises the same number and description again, so any error other than 3265 ends the
            ' function and reaches the caller.
            .Raise(.Number, .Source, .Description)
        End With
    End Function
    ''' <summary>
    ''' Appends the P38A fields to rcmdTorteTec as input parameters. The append order sets the order
    ''' the command receives them, so it must stay in step with the query. Returns True on success.
    ''' Any error is raised again, so the function never returns False.
    ''' </summary>
    Private Function AppendP38AQueryParams(ByRef rcmdTorteTec As Command, ByVal vobjP38A As clsP38A) As Boolean


        ' Any failure while creating or appending a parameter jumps to the handler, which raises
        ' the error again with this method's name as its source.
        On Error GoTo AppendP38AQueryParams_Error

        With rcmdTorteTec
            ' Size 0 is passed for fixed-width types such as integers, dates and doubles. Only the
            ' varchar parameters carry a length.
            .Parameters.Append(.CreateParameter("lngFKCompany:", adInteger, adParamInput, 0, vobjP38A.FKCompany))
            ' A string property that is Nothing is set to "" on vobjP38A before it is appended.
            ' Each text parameter below follows the same pattern.
            If vobjP38A.Surname Is Nothing Then
                vobjP38A.Surname = ""
            End If
            ' Name, address, country, work type and section parameters are declared with length
            ' 35.
            .Parameters.Append(.CreateParameter("strSurname:", adVarChar, adParamInput, 35, vobjP38A.Surname))
            If vobjP38A.Forenames Is Nothing Then
                vobjP38A.Forenames = ""
            End If
            .Parameters.Append(.CreateParameter("strForenames:", adVarChar, adParamInput, 35, vobjP38A.Forenames))
            If vobjP38A.Address1 Is Nothing Then
                vobjP38A.Address1 = ""
            End If
            .Parameters.Append(.CreateParameter("strAddress1:", adVarChar, adParamInput, 35, vobjP38A.Address1))
            If vobjP38A.Address2 Is Nothing Then
                vobjP38A.Address2 = ""
            End If
            .Parameters.Append(.CreateParameter("strAddress2:", adVarChar, adParamInput, 35, vobjP38A.Address2))
            If vobjP38A.Address3 Is Nothing Then
                vobjP38A.Address3 = ""
            End If
            .Parameters.Append(.CreateParameter("strAddress3:", adVarChar, adParamInput, 35, vobjP38A.Address3))
            If vobjP38A.Address4 Is Nothing Then
                vobjP38A.Address4 = ""
            End If
            .Parameters.Append(.CreateParameter("strAddress4:", adVarChar, adParamInput, 35, vobjP38A.Address4))
            If vobjP38A.Postcode Is Nothing Then
                vobjP38A.Postcode = ""
            End If
            ' Postcode is declared with length 8, shorter than the other address fields.
            .Parameters.Append(.CreateParameter("strPostcode:", adVarChar, adParamInput, 8, vobjP38A.Postcode))
            If vobjP38A.Country Is Nothing Then
                vobjP38A.Country = ""
            End If
            .Parameters.Append(.CreateParameter("strCountry:", adVarChar, adParamInput, 35, vobjP38A.Country))
            If vobjP38A.NINumber Is Nothing Then
                vobjP38A.NINumber = ""
            End If
            ' NINumber is declared with length 10.
            .Parameters.Append(.CreateParameter("strNINumber:", adVarChar, adParamInput, 10, vobjP38A.NINumber))
            If vobjP38A.WorkType Is Nothing Then
                vobjP38A.WorkType = ""
            End If
            .Parameters.Append(.CreateParameter("strWorkType:", adVarChar, adParamInput, 35, vobjP38A.WorkType))
            ' The dates and TotalPay are appended as they stand, with no Nothing check like the
            ' string fields get.
            .Parameters.Append(.CreateParameter("dtmStartDate:", adDate, adParamInput, 0, vobjP38A.StartDate))
            .Parameters.Append(.CreateParameter("dtmEndDate:", adDate, adParamInput, 0, vobjP38A.EndDate))
            .Parameters.Append(.CreateParameter("dblTotalPay:", adDouble, adParamInput, 0, vobjP38A.TotalPay))
            If vobjP38A.Section Is Nothing Then
                vobjP38A.Section = ""
            End If
            .Parameters.Append(.CreateParameter("strSection:", adVarChar, adParamInput, 35, vobjP38A.Section))

            ' The correlation and previous-year links are appended last. Adding a parameter
            ' anywhere in this list shifts the position of every one after it.
            .Parameters.Append(.CreateParameter("lngFKP38ACorrelationID:", adInteger, adParamInput, 0, vobjP38A.FKP38ACorrelationID))
            .Parameters.Append(.CreateParameter("lngFKP38APreviousYear:", adInteger, adParamInput, 0, vobjP38A.FKP38APreviousYear))
        End With
        AppendP38AQueryParams = True
        Exit Function

AppendP38AQueryParams_Error:

        With Err
            ' Unlike the handler in CopyRstToCollForP35Detail, this test is case-sensitive and
            ' compares against the assembly name rather than the application title.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendP38AQueryParams"

            End If
            ' Raises the error again with its original number and description, so the caller
            ' receives the error instead of a False return value.
            .Raise(.Number, .Source, .Description)
        End With

    End Function
#End Region
End Class
