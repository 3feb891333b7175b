' Moves pension-fund and SAP pay records between business objects and ADO. Two helpers append
' typed input parameters to a caller-supplied Command, in a fixed order, from a clsPayPensionFund
' or a clsPaySAP. A third walks a Recordset and builds a new clsPayPensionFunds collection, one
' object per row. The append helpers replace Nothing strings with "" on the object passed in, and
' the copy helper turns NULL columns into -1, 0, False or "". Each function re-raises any error,
' tagging it with its own name when the source is this application.
Option Strict Off
Option Explicit On

Imports GALNETECDA.clsQTACDA
Imports GalneRen.clsQTACEnumerations
Imports GalneRen.clsQTACParams
Imports GalneRen.clsQTACUtilities
Imports ADODB
Imports ADODB.DataTypeEnum
Imports ADODB.ParameterDirectionEnum

Partial Public Class clsQTACBL

#Region "Private Methods"

    ''' <summary>
    ''' Appends 29 input parameters to whatever the command already holds, so the caller must pass a
    ''' Command whose collection holds only what should precede them. The function returns True on
    ''' success; on any failure the handler re-raises, so it never returns False.
    ''' </summary>
    Private Function AppendPayPensionFundQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjPayPensionFund As clsPayPensionFund) As Boolean

        'PURPOSE: Appends parameters to Command Object passed in for PayPensionFunds

        'Returns: True/False

        On Error GoTo ErrHnd

        With rcmdTorteTec

            ' Parameters are appended by position and nothing here looks them up by their
            ' colon-suffixed names, so reordering these lines changes which value lands in which
            ' slot.
            .Parameters.Append(.CreateParameter("lngFKPay:", adInteger, adParamInput, , vobjPayPensionFund.FKPay))
            .Parameters.Append(.CreateParameter("lngFKPensionFund:", adInteger, adParamInput, , vobjPayPensionFund.FKPensionFund))
            .Parameters.Append(.CreateParameter("lngFKLUPensionSchemeType:", adInteger, adParamInput, , vobjPayPensionFund.FKLUPensionSchemeType))
            ' Nothing is swapped for an empty string on the object itself before the value is
            ' handed to CreateParameter, so a varchar value is always supplied.
            If vobjPayPensionFund.EmployeeSchemeRef Is Nothing Then vobjPayPensionFund.EmployeeSchemeRef = ""
            ' The 25 is the declared maximum size for this varchar parameter; the schedule
            ' reference below uses 30 and the ID uses 36.
            .Parameters.Append(.CreateParameter("strEmployeeSchemeRef:", adVarChar, adParamInput, 25, vobjPayPensionFund.EmployeeSchemeRef))
            .Parameters.Append(.CreateParameter("dblMPEE:", adDouble, adParamInput, , vobjPayPensionFund.MPEE))
            .Parameters.Append(.CreateParameter("dblMPER:", adDouble, adParamInput, , vobjPayPensionFund.MPER))
            .Parameters.Append(.CreateParameter("blnMainPension:", adBoolean, adParamInput, , vobjPayPensionFund.MainPension))
            .Parameters.Append(.CreateParameter("blnEmployeePercentage:", adBoolean, adParamInput, , vobjPayPensionFund.EmployeePercentage))
            .Parameters.Append(.CreateParameter("blnEmployerPercentage:", adBoolean, adParamInput, , vobjPayPensionFund.EmployerPercentage))
            .Parameters.Append(.CreateParameter("dblEePercent:", adDouble, adParamInput, , vobjPayPensionFund.EePercent))
            .Parameters.Append(.CreateParameter("dblErPercent:", adDouble, adParamInput, , vobjPayPensionFund.ErPercent))
            .Parameters.Append(.CreateParameter("blnLimits:", adBoolean, adParamInput, , vobjPayPensionFund.Limits))
            .Parameters.Append(.CreateParameter("blnEmployerPaysEeNIRebate:", adBoolean, adParamInput, , vobjPayPensionFund.EmployerPaysEeNIRebate))
            .Parameters.Append(.CreateParameter("dblEePensionablePay:", adDouble, adParamInput, , vobjPayPensionFund.EePensionablePay))
            .Parameters.Append(.CreateParameter("dblErPensionablePay:", adDouble, adParamInput, , vobjPayPensionFund.ErPensionablePay))
            .Parameters.Append(.CreateParameter("blnAEPension:", adBoolean, adParamInput, , vobjPayPensionFund.AEPension))
            .Parameters.Append(.CreateParameter("blnEeAVCPercentage:", adBoolean, adParamInput, , vobjPayPensionFund.EeAVCPercentage))
            .Parameters.Append(.CreateParameter("dblEmpAVCValue:", adDouble, adParamInput, , vobjPayPensionFund.EmpAVCValue))
            .Parameters.Append(.CreateParameter("dblEEPerAVCValue:", adDouble, adParamInput, , vobjPayPensionFund.EEPerAVCValue))
            .Parameters.Append(.CreateParameter("dblGovPenContribution:", adDouble, adParamInput, , vobjPayPensionFund.GovPenContribution))
            ' Key fields such as this one are sent as adInteger exactly as held, so the -1 that
            ' CopyRstToCollForPayPensionFund stores for a NULL column is written back as -1, not
            ' as NULL.
            .Parameters.Append(.CreateParameter("lngFKPaymentSource:", adInteger, adParamInput, , vobjPayPensionFund.FKPaymentSource))
            .Parameters.Append(.CreateParameter("blnSalaryExchange:", adBoolean, adParamInput, , vobjPayPensionFund.SalaryExchange))
            .Parameters.Append(.CreateParameter("lngFKAEGroup:", adInteger, adParamInput, , vobjPayPensionFund.FKAEGroup))
            .Parameters.Append(.CreateParameter("blnERNISavingIncluded:", adBoolean, adParamInput, , vobjPayPensionFund.ERNISavingIncluded))
            If vobjPayPensionFund.ScheduleRefNumber Is Nothing Then vobjPayPensionFund.ScheduleRefNumber = ""
            .Parameters.Append(.CreateParameter("strScheduleRefNumber:", adVarChar, adParamInput, 30, vobjPayPensionFund.ScheduleRefNumber))
            .Parameters.Append(.CreateParameter("lngFKSchemeSetupSubmissionID:", adInteger, adParamInput, , vobjPayPensionFund.FKSchemeSetupSubmissionID))
            ' The status is sent as a plain adInteger; a NULL status read by
            ' CopyRstToCollForPayPensionFund is sent back as -1.
            .Parameters.Append(.CreateParameter("lngenmPensionSchemeStatus:", adInteger, adParamInput, , vobjPayPensionFund.enmPensionSchemeStatus))
            .Parameters.Append(.CreateParameter("blnReinvestAllEmployeeSavings:", adBoolean, adParamInput, , vobjPayPensionFund.ReinvestAllEmployeeSavings))
            ' Same Nothing-to-"" guard as the other strings; a NULL strID read by
            ' CopyRstToCollForPayPensionFund is also held as "", so it round-trips as an empty
            ' string.
            If vobjPayPensionFund.ID Is Nothing Then vobjPayPensionFund.ID = ""
            .Parameters.Append(.CreateParameter("strID:", adVarChar, adParamInput, 36, vobjPayPensionFund.ID))
        End With

        AppendPayPensionFundQueryParams = True

        Exit Function

ErrHnd:
        With Err
            ' Errors raised in this assembly are relabelled with the qualified function name so
            ' the caller can see where they happened, while errors from ADO keep their own source;
            ' number and description pass through unchanged.
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendPayPensionFundQueryParams"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Always replaces rcol with a fresh collection, even when there are no rows. Returns True when
    ''' the recordset had rows and False when it was empty; other errors are re-raised.
    ''' </summary>
    Private Function CopyRstToCollForPayPensionFund(ByRef rst As ADODB.Recordset, ByRef rcol As clsPayPensionFunds) As Boolean

        'PURPOSE: Copy an ADO recordset of PayPensionFund records to a class collection of clsPayPensionFund objects

        'Parameters: rst - ADO recordset obtained from QTAC_DA
        '            rcol - Collection of clsPayPensionFunds

        'Returns: True/False

        On Error GoTo ErrHnd

        Dim lclsPayPensionFunds As New clsPayPensionFunds
        Dim lblnOK As Boolean
        ' This instance is only a placeholder; the first Add in the loop replaces it.
        Dim lclsPayPensionFund As New clsPayPensionFund

        With rst

            ' An empty recordset has BOF set, so the Else branch runs: rcol receives an empty
            ' collection and the result is False. With three rows, three objects are added and the
            ' result is True.
            If Not .BOF Then

                ' Reading starts from the first row wherever the caller left the cursor.
                .MoveFirst()

                Do While Not .EOF

                    ' Add returns the new member, and the lines below fill it in field by field.
                    lclsPayPensionFund = lclsPayPensionFunds.Add("")

                    'Copy Plain Columns
                    If IsDBNull(.Fields("lngPKPayPensionFund").Value) Then lclsPayPensionFund.PKPayPensionFund = -1 Else lclsPayPensionFund.PKPayPensionFund = .Fields("lngPKPayPensionFund").Value
                    ' NULL columns get fixed defaults: long and key fields -1, doubles 0, booleans
                    ' False, strings "". For example, a NULL lngFKPay yields FKPay = -1.
                    If IsDBNull(.Fields("lngFKPay").Value) Then lclsPayPensionFund.FKPay = -1 Else lclsPayPensionFund.FKPay = CLng(.Fields("lngFKPay").Value)
                    If IsDBNull(.Fields("lngFKPensionFund").Value) Then lclsPayPensionFund.FKPensionFund = -1 Else lclsPayPensionFund.FKPensionFund = CLng(.Fields("lngFKPensionFund").Value)
                    If IsDBNull(.Fields("lngFKLUPensionSchemeType").Value) Then lclsPayPensionFund.FKLUPensionSchemeType = -1 Else lclsPayPensionFund.FKLUPensionSchemeType = CLng(.Fields("lngFKLUPensionSchemeType").Value)
                    ' String and boolean columns are assigned without an explicit conversion,
                    ' which Option Strict Off permits.
                    If IsDBNull(.Fields("strEmployeeSchemeRef").Value) Then lclsPayPensionFund.EmployeeSchemeRef = "" Else lclsPayPensionFund.EmployeeSchemeRef = .Fields("strEmployeeSchemeRef").Value
                    If IsDBNull(.Fields("dblMPEE").Value) Then lclsPayPensionFund.MPEE = 0 Else lclsPayPensionFund.MPEE = CDbl(.Fields("dblMPEE").Value)
                    If IsDBNull(.Fields("dblMPER").Value) Then lclsPayPensionFund.MPER = 0 Else lclsPayPensionFund.MPER = CDbl(.Fields("dblMPER").Value)
                    If IsDBNull(.Fields("blnMainPension").Value) Then lclsPayPensionFund.MainPension = False Else lclsPayPensionFund.MainPension = .Fields("blnMainPension").Value
                    If IsDBNull(.Fields("blnEmployeePercentage").Value) Then lclsPayPensionFund.EmployeePercentage = False Else lclsPayPensionFund.EmployeePercentage = .Fields("blnEmployeePercentage").Value
                    If IsDBNull(.Fields("blnEmployerPercentage").Value) Then lclsPayPensionFund.EmployerPercentage = False Else lclsPayPensionFund.EmployerPercentage = .Fields("blnEmployerPercentage").Value
                    If IsDBNull(.Fields("dblEePercent").Value) Then lclsPayPensionFund.EePercent = 0 Else lclsPayPensionFund.EePercent = CDbl(.Fields("dblEePercent").Value)
                    If IsDBNull(.Fields("dblErPercent").Value) Then lclsPayPensionFund.ErPercent = 0 Else lclsPayPensionFund.ErPercent = CDbl(.Fields("dblErPercent").Value)
                    If IsDBNull(.Fields("blnLimits").Value) Then lclsPayPensionFund.Limits = False Else lclsPayPensionFund.Limits = .Fields("blnLimits").Value
                    If IsDBNull(.Fields("blnEmployerPaysEeNIRebate").Value) Then lclsPayPensionFund.EmployerPaysEeNIRebate = False Else lclsPayPensionFund.EmployerPaysEeNIRebate = .Fields("blnEmployerPaysEeNIRebate").Value
                    If IsDBNull(.Fields("dblEePensionablePay").Value) Then lclsPayPensionFund.EePensionablePay = 0 Else lclsPayPensionFund.EePensionablePay = CDbl(.Fields("dblEePensionablePay").Value)
                    If IsDBNull(.Fields("dblErPensionablePay").Value) Then lclsPayPensionFund.ErPensionablePay = 0 Else lclsPayPensionFund.ErPensionablePay = CDbl(.Fields("dblErPensionablePay").Value)
                    If IsDBNull(.Fields("blnAEPension").Value) Then lclsPayPensionFund.AEPension = False Else lclsPayPensionFund.AEPension = .Fields("blnAEPension").Value
                    If IsDBNull(.Fields("blnEeAVCPercentage").Value) Then lclsPayPensionFund.EeAVCPercentage = False Else lclsPayPensionFund.EeAVCPercentage = .Fields("blnEeAVCPercentage").Value
                    If IsDBNull(.Fields("dblEmpAVCValue").Value) Then lclsPayPensionFund.EmpAVCValue = 0 Else lclsPayPensionFund.EmpAVCValue = CDbl(.Fields("dblEmpAVCValue").Value)
                    If IsDBNull(.Fields("dblEEPerAVCValue").Value) Then lclsPayPensionFund.EEPerAVCValue = 0 Else lclsPayPensionFund.EEPerAVCValue = CDbl(.Fields("dblEEPerAVCValue").Value)
                    If IsDBNull(.Fields("dblGovPenContribution").Value) Then lclsPayPensionFund.GovPenContribution = 0 Else lclsPayPensionFund.GovPenContribution = CDbl(.Fields("dblGovPenContribution").Value)
                    If IsDBNull(.Fields("lngFKPaymentSource").Value) Then lclsPayPensionFund.FKPaymentSource = -1 Else lclsPayPensionFund.FKPaymentSource = CLng(.Fields("lngFKPaymentSource").Value)
                    If IsDBNull(.Fields("blnSalaryExchange").Value) Then lclsPayPensionFund.SalaryExchange = False Else lclsPayPensionFund.SalaryExchange = .Fields("blnSalaryExchange").Value
                    If IsDBNull(.Fields("lngFKAEGroup").Value) Then lclsPayPensionFund.FKAEGroup = -1 Else lclsPayPensionFund.FKAEGroup = CLng(.Fields("lngFKAEGroup").Value)
                    If IsDBNull(.Fields("blnERNISavingIncluded").Value) Then lclsPayPensionFund.ERNISavingIncluded = False Else lclsPayPensionFund.ERNISavingIncluded = .Fields("blnERNISavingIncluded").Value
                    If IsDBNull(.Fields("strScheduleRefNumber").Value) Then lclsPayPensionFund.ScheduleRefNumber = "" Else lclsPayPensionFund.ScheduleRefNumber = .Fields("strScheduleRefNumber").Value
                    If IsDBNull(.Fields("lngFKSchemeSetupSubmissionID").Value) Then lclsPayPensionFund.FKSchemeSetupSubmissionID = -1 Else lclsPayPensionFund.FKSchemeSetupSubmissionID = CLng(.Fields("lngFKSchemeSetupSubmissionID").Value)
                    ' The status enum follows the same rule as the key fields, so a NULL status
                    ' becomes -1.
                    If IsDBNull(.Fields("lngenmPensionSchemeStatus").Value) Then lclsPayPensionFund.enmPensionSchemeStatus = -1 Else lclsPayPensionFund.enmPensionSchemeStatus = CLng(.Fields("lngenmPensionSchemeStatus").Value)
                    If IsDBNull(.Fields("blnReinvestAllEmployeeSavings").Value) Then lclsPayPensionFund.ReinvestAllEmployeeSavings = False Else lclsPayPensionFund.ReinvestAllEmployeeSavings = .Fields("blnReinvestAllEmployeeSavings").Value
                    If IsDBNull(.Fields("strID").Value) Then lclsPayPensionFund.ID = "" Else lclsPayPensionFund.ID = .Fields("strID").Value

                    ' MoveNext is the only thing that advances toward EOF; removing it would loop
                    ' forever on the first row.
                    .MoveNext()

                Loop

                ' Only the local reference is released; the object stays in the collection.
                lclsPayPensionFund = Nothing

                lblnOK = True

            Else

                lblnOK = False

            End If

        End With

        'Copy local PayPensionFunds object to outgoing parameter object
        rcol = lclsPayPensionFunds

        ' rcol already holds the collection, so clearing these locals does not empty what the
        ' caller receives.
        lclsPayPensionFund = Nothing
        lclsPayPensionFunds = Nothing

        CopyRstToCollForPayPensionFund = lblnOK

        Exit Function

ErrHnd:
        With Err
            ' 3265 is ADO's item-not-found error, raised when a named column is missing from the
            ' recordset. Resume Next skips the whole single-line If, so that property keeps the
            ' value Add gave it and copying carries on with the next field.
            If .Number = 3265 Then Resume Next 'Object not in collection
            ' Unlike the append helpers, this compares the source against the application title,
            ' ignoring case, before relabelling.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "clsQTACBL.CopyRstToCollForPayPensionFund"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Appends 11 input parameters for a SAP pay record to the caller's Command, in a fixed
    ''' positional order. It returns True or re-raises, and never returns False.
    ''' </summary>
    Private Function AppendPaySAPQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjPaySAP As clsPaySAP) As Boolean

        'PURPOSE: Appends parameters to Command Object passed in for PaySAP

        'Returns: True/False

        On Error GoTo ErrHnd

        With rcmdTorteTec

            .Parameters.Append(.CreateParameter("lngFKPay:", adInteger, adParamInput, , vobjPaySAP.FKPay))
            ' Both dates go out as adDate, and the amount and the two KIT day counts as adDouble.
            .Parameters.Append(.CreateParameter("dtmSAPStartDate:", adDate, adParamInput, , vobjPaySAP.SAPStartDate))
            .Parameters.Append(.CreateParameter("dtmSAPEndDate:", adDate, adParamInput, , vobjPaySAP.SAPEndDate))
            .Parameters.Append(.CreateParameter("dblSAPAmount:", adDouble, adParamInput, , vobjPaySAP.SAPAmount))
            .Parameters.Append(.CreateParameter("blnSAPNotDue:", adBoolean, adParamInput, , vobjPaySAP.SAPNotDue))
            ' The not-due reason is forced from Nothing to "" on the passed object and then sent
            ' as varchar with a declared size of 50.
            If vobjPaySAP.SAPNotDueReason Is Nothing Then vobjPaySAP.SAPNotDueReason = ""
            .Parameters.Append(.CreateParameter("strSAPNotDueReason:", adVarChar, adParamInput, 50, vobjPaySAP.SAPNotDueReason))
            .Parameters.Append(.CreateParameter("dblBFKITDays:", adDouble, adParamInput, , vobjPaySAP.BFKITDays))
            .Parameters.Append(.CreateParameter("dblKITDays:", adDouble, adParamInput, , vobjPaySAP.KITDays))
            .Parameters.Append(.CreateParameter("lngWeekNo:", adInteger, adParamInput, , vobjPaySAP.WeekNo))
            .Parameters.Append(.CreateParameter("blnFirstSixWeeks:", adBoolean, adParamInput, , vobjPaySAP.FirstSixWeeks))
            ' The ID gets the same Nothing-to-"" guard and declared size of 36 as in
            ' AppendPayPensionFundQueryParams.
            If vobjPaySAP.ID Is Nothing Then vobjPaySAP.ID = ""
            .Parameters.Append(.CreateParameter("strID:", adVarChar, adParamInput, 36, vobjPaySAP.ID))
        End With

        AppendPaySAPQueryParams = True

        Exit Function

ErrHnd:
        With Err
            ' Same relabelling rule as AppendPayPensionFundQueryParams: only errors whose source
            ' is this assembly get the function name.
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendPaySAPQueryParams"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

#End Region

End Class
