' Copies ADO recordsets into collections of EOY validation and error-log objects, and builds
' stored-procedure input parameters for error-log and year-end total records. Each copy function
' starts at the first row, adds one item per row to a new collection, replaces database nulls with
' placeholder values, and returns the collection through rcol. Each append function pushes
' parameters onto a caller-supplied ADODB.Command in a fixed order, so the command must be set up
' before the call and executed after it. All four functions re-raise errors with the source tagged
' by method name. The copy functions differ in that they step past ADO error 3265, a missing field
' name.
Option Strict Off
Option Explicit On

Imports ADODB
Imports ADODB.DataTypeEnum
Imports ADODB.ParameterDirectionEnum
Imports GALNETECDA
Imports GalneRen


Partial Public Class clsQTACBL

    ''' <summary>
    ''' Returns True when the recordset had rows and False when BOF was set on entry, which includes
    ''' an empty recordset. In both cases rcol receives a collection, empty in the False case, so
    ''' callers can test the result or iterate rcol without a null check.
    ''' </summary>
    Private Function CopyRstToCollForEOYValidation(ByRef rst As ADODB.Recordset, ByRef rcol As clsEOYValidations) As Boolean
        On Error GoTo CopyRstToCollForEOYValidation_Error
        Dim colEOYValidations As New clsEOYValidations
        Dim objEOYValidation As New clsEOYValidation

        With rst
            If Not .BOF Then
                'Loop through the recordset adding the items to the collection...
                .MoveFirst()
                Do While Not .EOF
                    ' Each row's values are written into the object returned by Add, and nothing
                    ' else puts that object into the collection.
                    objEOYValidation = colEOYValidations.Add("")
                    ' Null numeric columns become -1 and null text columns become an empty string,
                    ' so a row with a null lngFKCompany gives FKCompany = -1. Callers must treat
                    ' -1 as "no value" rather than as a real key or period.
                    If IsDBNull(.Fields("lngPKEOYValidation").Value) Then
                        objEOYValidation.PKEOYValidation = -1
                    Else
                        ' With Option Strict Off, the field's Object value is converted implicitly
                        ' to the property's type, and a value that cannot convert raises an error
                        ' that goes to the handler below.
                        objEOYValidation.PKEOYValidation = .Fields("lngPKEOYValidation").Value
                    End If
                    If IsDBNull(.Fields("lngFKCompany").Value) Then
                        objEOYValidation.FKCompany = -1
                    Else
                        objEOYValidation.FKCompany = .Fields("lngFKCompany").Value
                    End If
                    If IsDBNull(.Fields("strDescription").Value) Then
                        objEOYValidation.Description = ""
                    Else
                        objEOYValidation.Description = .Fields("strDescription").Value
                    End If
                    If IsDBNull(.Fields("strEmployeeName").Value) Then
                        objEOYValidation.EmployeeName = ""
                    Else
                        objEOYValidation.EmployeeName = .Fields("strEmployeeName").Value
                    End If
                    If IsDBNull(.Fields("strEmployeeStaffNo").Value) Then
                        objEOYValidation.EmployeeStaffNo = ""
                    Else
                        objEOYValidation.EmployeeStaffNo = .Fields("strEmployeeStaffNo").Value
                    End If
                    If IsDBNull(.Fields("lngPayPeriod").Value) Then
                        objEOYValidation.PayPeriod = -1
                    Else
                        objEOYValidation.PayPeriod = .Fields("lngPayPeriod").Value
                    End If
                    If IsDBNull(.Fields("lngFKEOYValidationPreviousYear").Value) Then
                        objEOYValidation.FKEOYValidationPreviousYear = -1
                    Else
                        objEOYValidation.FKEOYValidationPreviousYear = .Fields("lngFKEOYValidationPreviousYear").Value
                    End If

                    'Move to the next record...
                    .MoveNext()

                Loop

                objEOYValidation = Nothing
                CopyRstToCollForEOYValidation = True

            Else
                CopyRstToCollForEOYValidation = False
            End If

        End With

        ' Assigned after the With block, so both the populated and the empty branch return a
        ' collection.
        rcol = colEOYValidations

        objEOYValidation = Nothing
        colEOYValidations = Nothing

        Exit Function

CopyRstToCollForEOYValidation_Error:

        ' ADO error 3265 means a field name was not found in the recordset. Resume Next continues
        ' at the statement after the failing one, so a recordset without some column is still
        ' copied instead of aborting.
        If Err.Number = 3265 Then
            Resume Next
        End If

        With Err
            ' Only errors whose source is the application title, compared case-insensitively, are
            ' retagged with this method's name. Errors from ADO or other components keep their own
            ' source.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForEOYValidation"
            End If
            ' The original error number and description are passed on, so the caller's handler
            ' sees the same error with a more specific source.
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Appends the error-log procedure's input parameters to rcmdTorteTec. ADO binds them by position,
    ''' so the order of these Append calls must match the procedure's parameter list. Failures are
    ''' raised rather than returned, and any parameters appended before a failure stay on the
    ''' command.
    ''' </summary>
    Private Function AppendErrorLogQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjErrorLog As clsErrorLog) As Boolean
        On Error GoTo AppendErrorLogQueryParams_Error
        'Append all of the parameters to the stored procedure
        With rcmdTorteTec
            ' Date and integer parameters take no size argument, because ADO fixes their length
            ' from the type.
            .Parameters.Append(.CreateParameter("dtmErrorDate:", adDate, adParamInput, , vobjErrorLog.ErrorDate))
            ' Nothing strings are replaced with "" on the passed object before binding, so the
            ' parameter always has a string value.
            If vobjErrorLog.UserName Is Nothing Then
                vobjErrorLog.UserName = ""
            End If
            ' The size argument gives the declared maximum length of the varchar parameter: 15
            ' here, 255 for the description and 100 for the source.
            .Parameters.Append(.CreateParameter("strUserName:", adVarChar, adParamInput, 15, vobjErrorLog.UserName))
            .Parameters.Append(.CreateParameter("lngErrorNumber:", adInteger, adParamInput, , vobjErrorLog.ErrorNumber))
            If vobjErrorLog.ErrorDescription Is Nothing Then
                vobjErrorLog.ErrorDescription = ""
            End If
            .Parameters.Append(.CreateParameter("strErrorDescription:", adVarChar, adParamInput, 255, vobjErrorLog.ErrorDescription))
            If vobjErrorLog.ErrorSource Is Nothing Then
                vobjErrorLog.ErrorSource = ""
            End If
            .Parameters.Append(.CreateParameter("strErrorSource:", adVarChar, adParamInput, 100, vobjErrorLog.ErrorSource))
        End With

        ' Reached only when every Append succeeded. A failure never returns False, it raises
        ' instead, so callers cannot rely on the return value alone.
        AppendErrorLogQueryParams = True


        Exit Function

AppendErrorLogQueryParams_Error:

        With Err
            ' Unlike the copy functions, this compares Source with the assembly name and is
            ' case-sensitive.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendErrorLogQueryParams"
            End If
            .Raise _
            (Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Works like the EOY validation copy: True when rows were copied, False when BOF was set on
    ''' entry, and rcol always receives a collection.
    ''' </summary>
    Private Function CopyRstToCollForErrorLog(ByRef rst As ADODB.Recordset, ByRef rcol As clsErrorLogs) As Boolean
        On Error GoTo CopyRstToCollForErrorLog_Error
        Dim colErrorLogs As New clsErrorLogs
        Dim objErrorLog As New clsErrorLog

        With rst
            If Not .BOF Then
                'Loop through the recordset adding the items to the collection...
                .MoveFirst()
                Do While Not .EOF
                    ' Each row's values are written into the object returned by Add, and nothing
                    ' else adds that object to the collection.
                    objErrorLog = colErrorLogs.Add("")
                    If IsDBNull(.Fields("lngPKErrorLog").Value) Then
                        objErrorLog.PKErrorLog = -1
                    Else
                        objErrorLog.PKErrorLog = .Fields("lngPKErrorLog").Value
                    End If
                    If IsDBNull(.Fields("dtmErrorDate").Value) Then
                        ' A null date becomes 1 January 1800, the date placeholder. Null numbers
                        ' become -1 and null strings become an empty string.
                        objErrorLog.ErrorDate = #1/1/1800#
                    Else
                        objErrorLog.ErrorDate = .Fields("dtmErrorDate").Value
                    End If
                    If IsDBNull(.Fields("strUserName").Value) Then
                        objErrorLog.UserName = ""
                    Else
                        objErrorLog.UserName = .Fields("strUserName").Value
                    End If
                    If IsDBNull(.Fields("lngErrorNumber").Value) Then
                        objErrorLog.ErrorNumber = -1
                    Else
                        objErrorLog.ErrorNumber = .Fields("lngErrorNumber").Value
                    End If
                    If IsDBNull(.Fields("strErrorDescription").Value) Then
                        objErrorLog.ErrorDescription = ""
                    Else
                        objErrorLog.ErrorDescription = .Fields("strErrorDescription").Value
                    End If
                    If IsDBNull(.Fields("strErrorSource").Value) Then
                        objErrorLog.ErrorSource = ""
                    Else
                        objErrorLog.ErrorSource = .Fields("strErrorSource").Value
                    End If

                    'Move to the next record...
                    .MoveNext()

                Loop

                objErrorLog = Nothing
                CopyRstToCollForErrorLog = True

            Else
                CopyRstToCollForErrorLog = False
            End If

        End With

        rcol = colErrorLogs

        objErrorLog = Nothing
        colErrorLogs = Nothing

        Exit Function

CopyRstToCollForErrorLog_Error:

        ' Error 3265 means a column is missing from the recordset. Execution resumes after the
        ' failing statement, so the remaining fields and rows are still copied.
        If Err.Number = 3265 Then
            Resume Next
        End If

        With Err
            ' Only errors raised under the application's own title are retagged with this method's
            ' name.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForErrorLog"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Appends the 23 year-end total parameters to rcmdTorteTec. Their order must match the stored
    ''' procedure's parameter list, because ADO binds them by position. Parameters appended before a
    ''' failure remain on the command.
    ''' </summary>
    Private Function AppendEYUQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjEYU As clsEYU) As Boolean
        On Error GoTo AppendEYUQueryParams_Error

        With rcmdTorteTec
            ' The three foreign keys come first: employee, tax year and RTI log. Their positions
            ' must match the procedure's first three parameters.
            .Parameters.Append(.CreateParameter("lngFKEmployee:", adInteger, adParamInput, , vobjEYU.FKEmployee))
            .Parameters.Append(.CreateParameter("lngFKLUTaxYear:", adInteger, adParamInput, , vobjEYU.FKLUTaxYear))
            .Parameters.Append(.CreateParameter("lngFKRTILog:", adInteger, adParamInput, , vobjEYU.FKRTILog))
            ' Monetary totals are sent as adDouble, so they are passed as floating-point values
            ' with no fixed scale.
            .Parameters.Append(.CreateParameter("dblTaxableGross:", adDouble, adParamInput, , vobjEYU.TaxableGross))
            .Parameters.Append(.CreateParameter("dblTaxPaid:", adDouble, adParamInput, , vobjEYU.TaxPaid))
            .Parameters.Append(.CreateParameter("dblStudentLoan:", adDouble, adParamInput, , vobjEYU.StudentLoan))
            .Parameters.Append(.CreateParameter("dblSSP:", adDouble, adParamInput, , vobjEYU.SSP))
            .Parameters.Append(.CreateParameter("dblSMP:", adDouble, adParamInput, , vobjEYU.SMP))
            .Parameters.Append(.CreateParameter("dblSAP:", adDouble, adParamInput, , vobjEYU.SAP))
            .Parameters.Append(.CreateParameter("dblOSPP:", adDouble, adParamInput, , vobjEYU.OSPP))
            .Parameters.Append(.CreateParameter("dblASPP:", adDouble, adParamInput, , vobjEYU.ASPP))
            ' A Nothing tax code is set to "" on the passed object so the varchar parameter,
            ' limited to 8 characters, always has a value.
            If vobjEYU.TaxCode Is Nothing Then
                vobjEYU.TaxCode = ""
            End If
            .Parameters.Append(.CreateParameter("strTaxCode:", adVarChar, adParamInput, 8, vobjEYU.TaxCode))
            .Parameters.Append(.CreateParameter("dblTriv1:", adDouble, adParamInput, , vobjEYU.Triv1))
            .Parameters.Append(.CreateParameter("dblTriv2:", adDouble, adParamInput, , vobjEYU.Triv2))
            .Parameters.Append(.CreateParameter("dblTriv3:", adDouble, adParamInput, , vobjEYU.Triv3))
            .Parameters.Append(.CreateParameter("dblSPP:", adDouble, adParamInput, , vobjEYU.SPP))
            .Parameters.Append(.CreateParameter("dblShPP:", adDouble, adParamInput, , vobjEYU.ShPP))
            .Parameters.Append(.CreateParameter("dblEePenContsPaidUnderNPA:", adDouble, adParamInput, , vobjEYU.EePenContsPaidUnderNPA))
            .Parameters.Append(.CreateParameter("dblEePenContsNotPaidUnderNPA:", adDouble, adParamInput, , vobjEYU.EePenContsNotPaidUnderNPA))
            ' The previous-year key sits between the pension and benefits totals, so the parameter
            ' list is not grouped by type. Any new parameter must go in the position the procedure
            ' expects.
            .Parameters.Append(.CreateParameter("lngFKEYUPreviousYear:", adInteger, adParamInput, , vobjEYU.FKEYUPreviousYear))
            .Parameters.Append(.CreateParameter("dblBenefitsTaxedViaPayroll:", adDouble, adParamInput, , vobjEYU.BenefitsTaxedViaPayroll))
            .Parameters.Append(.CreateParameter("dblStudentLoanRecovered:", adDouble, adParamInput, , vobjEYU.StudentLoanRecovered))
            .Parameters.Append(.CreateParameter("dblTrivialCommutationPayment:", adDouble, adParamInput, , vobjEYU.TrivialCommutationPayment))
        End With

        ' Reached only when all 23 parameters were appended. Any earlier failure is raised to the
        ' caller.
        AppendEYUQueryParams = True


        Exit Function

AppendEYUQueryParams_Error:

        With Err
            ' As with the error-log parameters, this is a case-sensitive comparison with the
            ' assembly name.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendEYUQueryParams"
            End If
            .Raise _
            (Err.Number, .Source, Err.Description)
        End With

    End Function

End Class
