' Reads employee pension fund rows from an ADO recordset into a clsEmployeePensionFunds
' collection, and appends the input parameters for an employee statutory adoption pay record to an
' ADO Command. The recordset copier walks every row from the first, fills a new collection item
' per row, and swaps each database null for a fixed default so callers never see DBNull. The
' parameter builder only appends parameters; the caller owns the Command and must have set its
' query text so that the twelve parameters match it in order. Both functions send any error back
' up with Err.Raise after labelling its source with the function name.
Option Strict Off
Option Explicit On

Imports System.Math
Imports CYRITO.modTALMEVIKEnums
Imports CYRITO.modTALMEVIKConsts
Imports VB = Microsoft.VisualBasic
Imports ADODB

Partial Public Class clsQTACBL

	''' <summary>
	''' Copies the whole recordset, not just the rows after its current position, and hands the
	''' filled collection back through rcol. It returns True when the recordset had rows and False
	''' when it was empty. Every column named below must exist in the recordset the caller opened.
	''' </summary>
	Private Function CopyRstToCollForEmployeePensionFund(ByRef rst As Recordset, ByRef rcol As clsEmployeePensionFunds) As Boolean

        ' Errors go to PROC_ERR, which skips error 3265 and re-raises any other error, so a caller
        ' sees either a result or an exception.
        On Error GoTo PROC_ERR

        Dim colEmployeePensionFunds As clsEmployeePensionFunds
        Dim objEmployeePensionFund As clsEmployeePensionFund
        Dim blnRecordsFound As Boolean

        colEmployeePensionFunds = New clsEmployeePensionFunds
        objEmployeePensionFund = New clsEmployeePensionFund

        With rst

            ' An empty recordset reports BOF as True, so this test separates "no rows" from "rows
            ' present" without counting records.
            If .BOF = False Then

                ' Rewinds to the first row in case the caller has already moved the cursor, so the
                ' loop always sees the full set.
                .MoveFirst()

                Do While Not .EOF

                    ' Each row gets a new item from the collection's Add, and every assignment
                    ' below writes onto the object that Add returned.
                    objEmployeePensionFund = colEmployeePensionFunds.Add("")

                    ' The integer key and lookup columns that follow use -1 for null, so code
                    ' reading these objects must treat -1 as "not set" and not as a real key.
                    If IsDBNull(rst.Fields("lngPKEmployeePensionFund").Value) Then
                        objEmployeePensionFund.PKEmployeePensionFund = -1
                    Else
                        objEmployeePensionFund.PKEmployeePensionFund = .Fields("lngPKEmployeePensionFund").Value
                    End If

                    If IsDBNull(rst.Fields("lngFKEmployee").Value) Then
                        objEmployeePensionFund.FKEmployee = -1
                    Else
                        objEmployeePensionFund.FKEmployee = .Fields("lngFKEmployee").Value
                    End If

                    If IsDBNull(rst.Fields("lngFKPensionFund").Value) Then
                        objEmployeePensionFund.FKPensionFund = -1
                    Else
                        objEmployeePensionFund.FKPensionFund = .Fields("lngFKPensionFund").Value
                    End If

                    If IsDBNull(rst.Fields("lngFKLUPensionSchemeType").Value) Then
                        objEmployeePensionFund.FKLUPensionSchemeType = -1
                    Else
                        objEmployeePensionFund.FKLUPensionSchemeType = .Fields("lngFKLUPensionSchemeType").Value
                    End If

                    ' Null text columns become an empty string.
                    If IsDBNull(rst.Fields("strEmployeeSchemeRef").Value) Then
                        objEmployeePensionFund.EmployeeSchemeRef = ""
                    Else
                        objEmployeePensionFund.EmployeeSchemeRef = .Fields("strEmployeeSchemeRef").Value
                    End If

                    ' Null numeric amounts and percentages become 0, so a missing contribution
                    ' figure cannot be told apart from a true zero.
                    If IsDBNull(rst.Fields("dblMPEE").Value) Then
                        objEmployeePensionFund.MPEE = 0
                    Else
                        objEmployeePensionFund.MPEE = .Fields("dblMPEE").Value
                    End If

                    If IsDBNull(rst.Fields("dblMPER").Value) Then
                        objEmployeePensionFund.MPER = 0
                    Else
                        objEmployeePensionFund.MPER = .Fields("dblMPER").Value
                    End If

                    ' Null flags become False.
                    If IsDBNull(rst.Fields("blnMainPension").Value) Then
                        objEmployeePensionFund.MainPension = False
                    Else
                        objEmployeePensionFund.MainPension = .Fields("blnMainPension").Value
                    End If

                    If IsDBNull(rst.Fields("blnEmployeePercentage").Value) Then
                        objEmployeePensionFund.EmployeePercentage = False
                    Else
                        objEmployeePensionFund.EmployeePercentage = .Fields("blnEmployeePercentage").Value
                    End If

                    If IsDBNull(rst.Fields("blnEmployerPercentage").Value) Then
                        objEmployeePensionFund.EmployerPercentage = False
                    Else
                        objEmployeePensionFund.EmployerPercentage = .Fields("blnEmployerPercentage").Value
                    End If

                    If IsDBNull(rst.Fields("dblEePercent").Value) Then
                        objEmployeePensionFund.EePercent = 0
                    Else
                        objEmployeePensionFund.EePercent = .Fields("dblEePercent").Value
                    End If

                    If IsDBNull(rst.Fields("dblErPercent").Value) Then
                        objEmployeePensionFund.ErPercent = 0
                    Else
                        objEmployeePensionFund.ErPercent = .Fields("dblErPercent").Value
                    End If

                    If IsDBNull(rst.Fields("blnLimits").Value) Then
                        objEmployeePensionFund.Limits = False
                    Else
                        objEmployeePensionFund.Limits = .Fields("blnLimits").Value
                    End If

                    If IsDBNull(rst.Fields("blnEmployerPaysEeNIRebate").Value) Then
                        objEmployeePensionFund.EmployerPaysEeNIRebate = False
                    Else
                        objEmployeePensionFund.EmployerPaysEeNIRebate = .Fields("blnEmployerPaysEeNIRebate").Value
                    End If

                    ' PenNo follows the same -1 default as the key columns, even though it is not
                    ' named as a foreign key.
                    If IsDBNull(rst.Fields("lngPenNo").Value) Then
                        objEmployeePensionFund.PenNo = -1
                    Else
                        objEmployeePensionFund.PenNo = .Fields("lngPenNo").Value
                    End If

                    If IsDBNull(rst.Fields("blnOptedOut").Value) Then
                        objEmployeePensionFund.OptedOut = False
                    Else
                        objEmployeePensionFund.OptedOut = .Fields("blnOptedOut").Value
                    End If

                    If IsDBNull(rst.Fields("blnAEPension").Value) Then
                        objEmployeePensionFund.AEPension = False
                    Else
                        objEmployeePensionFund.AEPension = .Fields("blnAEPension").Value
                    End If

                    ' A null end date becomes 1 January 1800. Date checks elsewhere should treat
                    ' that value as "no end date" rather than comparing it as a real date.
                    If IsDBNull(rst.Fields("dtmPensionEndDate").Value) Then
                        objEmployeePensionFund.PensionEndDate = #1/1/1800#
                    Else
                        objEmployeePensionFund.PensionEndDate = .Fields("dtmPensionEndDate").Value
                    End If

                    If IsDBNull(rst.Fields("blnEeAVCPercentage").Value) Then
                        objEmployeePensionFund.EeAVCPercentage = False
                    Else
                        objEmployeePensionFund.EeAVCPercentage = .Fields("blnEeAVCPercentage").Value
                    End If

                    If IsDBNull(rst.Fields("dblEmpAVCValue").Value) Then
                        objEmployeePensionFund.EmpAVCValue = 0
                    Else
                        objEmployeePensionFund.EmpAVCValue = .Fields("dblEmpAVCValue").Value
                    End If

                    If IsDBNull(rst.Fields("dblEEPerAVCValue").Value) Then
                        objEmployeePensionFund.EEPerAVCValue = 0
                    Else
                        objEmployeePensionFund.EEPerAVCValue = .Fields("dblEEPerAVCValue").Value
                    End If

                    If IsDBNull(rst.Fields("blnDBTransitionalPeriod").Value) Then
                        objEmployeePensionFund.DBTransitionalPeriod = False
                    Else
                        objEmployeePensionFund.DBTransitionalPeriod = .Fields("blnDBTransitionalPeriod").Value
                    End If

                    If IsDBNull(rst.Fields("blnSalaryExchange").Value) Then
                        objEmployeePensionFund.SalaryExchange = False
                    Else
                        objEmployeePensionFund.SalaryExchange = .Fields("blnSalaryExchange").Value
                    End If

                    If IsDBNull(rst.Fields("dblErNICReinvestment").Value) Then
                        objEmployeePensionFund.ErNICReinvestment = 0
                    Else
                        objEmployeePensionFund.ErNICReinvestment = .Fields("dblErNICReinvestment").Value
                    End If

                    ' OptIn is stored as an integer, so its null default is -1 and not False.
                    If IsDBNull(rst.Fields("lngOptIn").Value) Then
                        objEmployeePensionFund.OptIn = -1
                    Else
                        objEmployeePensionFund.OptIn = .Fields("lngOptIn").Value
                    End If

                    If IsDBNull(rst.Fields("lngFKAEGroup").Value) Then
                        objEmployeePensionFund.FKAEGroup = -1
                    Else
                        objEmployeePensionFund.FKAEGroup = .Fields("lngFKAEGroup").Value
                    End If

                    If IsDBNull(rst.Fields("lngFKPaymentSource").Value) Then
                        objEmployeePensionFund.FKPaymentSource = -1
                    Else
                        objEmployeePensionFund.FKPaymentSource = .Fields("lngFKPaymentSource").Value
                    End If

                    ' The enm-prefixed columns are loaded as raw integers, and -1 stands for null.
                    ' Code that converts them to enum values must cope with -1.
                    If IsDBNull(rst.Fields("lngenmPostponementState").Value) Then
                        objEmployeePensionFund.enmPostponementState = -1
                    Else
                        objEmployeePensionFund.enmPostponementState = .Fields("lngenmPostponementState").Value
                    End If

                    If IsDBNull(rst.Fields("lngWPKEmployeePensionFund").Value) Then
                        objEmployeePensionFund.WPKEmployeePensionFund = -1
                    Else
                        objEmployeePensionFund.WPKEmployeePensionFund = .Fields("lngWPKEmployeePensionFund").Value
                    End If

                    If IsDBNull(rst.Fields("lngenmPortalRowStatus").Value) Then
                        objEmployeePensionFund.enmPortalRowStatus = -1
                    Else
                        objEmployeePensionFund.enmPortalRowStatus = .Fields("lngenmPortalRowStatus").Value
                    End If

                    If IsDBNull(rst.Fields("lngenmAERateUpliftState").Value) Then
                        objEmployeePensionFund.enmAERateUpliftState = -1
                    Else
                        objEmployeePensionFund.enmAERateUpliftState = .Fields("lngenmAERateUpliftState").Value
                    End If

                    If IsDBNull(rst.Fields("lngFKEmployeePensionFundPreviousYear").Value) Then
                        objEmployeePensionFund.FKEmployeePensionFundPreviousYear = -1
                    Else
                        objEmployeePensionFund.FKEmployeePensionFundPreviousYear = .Fields("lngFKEmployeePensionFundPreviousYear").Value
                    End If

                    If IsDBNull(rst.Fields("blnReinvestAllEmployeeSavings").Value) Then
                        objEmployeePensionFund.ReinvestAllEmployeeSavings = False
                    Else
                        objEmployeePensionFund.ReinvestAllEmployeeSavings = .Fields("blnReinvestAllEmployeeSavings").Value
                    End If

                    ' ID is the last column copied. A new column on the table must be added to
                    ' this sequence to reach the object.
                    If IsDBNull(rst.Fields("strID").Value) Then
                        objEmployeePensionFund.ID = ""
                    Else
                        objEmployeePensionFund.ID = .Fields("strID").Value
                    End If
                    ' Moving on only after all fields are copied means an error mid-row still
                    ' leaves the item for that row in the collection.
                    .MoveNext()

                Loop

                objEmployeePensionFund = Nothing
                ' True is set only after the loop has finished, so a run that reaches here has
                ' copied every row.
                blnRecordsFound = True

            Else

                ' For an empty recordset the function still falls through to assign rcol, so the
                ' caller receives an empty collection, not Nothing.
                blnRecordsFound = False

            End If

        End With
        ' rcol is replaced in both branches, so whatever collection the caller passed in is
        ' discarded.
        rcol = colEmployeePensionFunds
        objEmployeePensionFund = Nothing
        colEmployeePensionFunds = Nothing
        ' The return value reports whether any rows were found. It does not report whether each
        ' field copied cleanly.
        CopyRstToCollForEmployeePensionFund = blnRecordsFound
        Exit Function

PROC_ERR:
        ' Error 3265 is not raised. Execution resumes at the statement after the failing one, so
        ' the copy goes on instead of aborting.
        If Err.Number = 3265 Then
            Resume Next
        End If
        ' Only errors raised under the application's own title are relabelled, compared
        ' case-insensitively. Errors from ADO or other components keep their original source.
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.CopyRstToCollForEmployeePensionFund"
        End If
        ' Re-raising keeps the original number and description, so callers can still test
        ' Err.Number.
        Err.Raise(Err.Number, Err.Source, Err.Description)


    End Function


    ''' <summary>
    ''' Appends the input parameters for an employee's statutory adoption pay record to rcmdTorteTec.
    ''' Returns True once all twelve are appended, and re-raises on failure rather than returning
    ''' False.
    ''' </summary>
    Private Function AppendEmployeeSAPQueryParams(ByRef rcmdTorteTec As Command, vobjEmployeeSAP As clsEmployeeSAP) As Boolean

        ' Any failure in creating or appending a parameter jumps to PROC_ERR, so the function
        ' never returns False.
        On Error GoTo PROC_ERR

        With rcmdTorteTec

            'Run Through Parameters For Query Below Here
            .Parameters.Append(.CreateParameter("lngFKEmployee:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeSAP.FKEmployee))
            ' Each parameter is appended in a fixed order, and that order is its position in the
            ' command's collection. A new field must go in the place the caller's query expects
            ' it, not simply at the end.
            .Parameters.Append(.CreateParameter("dtmMatchNotified:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeSAP.MatchNotified))
            ' Date values are passed straight from the object. Whatever sentinel the object holds
            ' for "no date" reaches the database unchanged.
            .Parameters.Append(.CreateParameter("dtmExpectedDate:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeSAP.ExpectedDate))
            .Parameters.Append(.CreateParameter("dtmActualDate:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeSAP.ActualDate))
            .Parameters.Append(.CreateParameter("dtmNotifiedLeaveStart:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeSAP.NotifiedLeaveStart))
            .Parameters.Append(.CreateParameter("dtmSAPStop:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeSAP.SAPStop))
            .Parameters.Append(.CreateParameter("lngBasicAdjustment:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeSAP.BasicAdjustment))
            ' Size 0 is passed for the double, integer and date parameters, because these
            ' fixed-length types take no size.
            .Parameters.Append(.CreateParameter("dblAverageWeeklyEarnings:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeSAP.AverageWeeklyEarnings))
            .Parameters.Append(.CreateParameter("dblLEL:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeSAP.LEL))
            .Parameters.Append(.CreateParameter("lngLatestWeekNo:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeSAP.LatestWeekNo))
            .Parameters.Append(.CreateParameter("dtmNotifiedLeaveEnd:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeSAP.NotifiedLeaveEnd))
            ' The link to the previous year's record is appended last. Whatever value the object
            ' holds for "no previous year" reaches the database unchanged.
            .Parameters.Append(.CreateParameter("lngFKEmployeeSAPPreviousYear:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeSAP.FKEmployeeSAPPreviousYear))

        End With

        ' Reaching here means all twelve parameters were appended.
        AppendEmployeeSAPQueryParams = True
        Exit Function

PROC_ERR:
        ' Unlike the copier's handler, this test compares against the assembly name and is
        ' case-sensitive. A source that differs only in case keeps its original label.
        If Err.Source = My.Application.Info.AssemblyName Then
            Err.Source = "clsQTACBL.AppendEmployeeSAPQueryParams"
        End If
        ' The error goes back to the caller with its number intact, and the Command may be left
        ' holding the parameters appended before the failure.
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function


End Class
