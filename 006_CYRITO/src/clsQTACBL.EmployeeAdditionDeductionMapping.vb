' Moves employee addition/deduction records and employee AEO records between business objects and
' ADODB. The two Append functions add input parameters to a Command the caller has already built,
' one per property, in a fixed sequence that the command's placeholders must follow. The copy
' function does the reverse for additions/deductions: it walks a recordset from its first row and
' fills a new collection, putting a default value in place of each database null. All three
' functions re-raise any error with this class's function name as its source instead of returning
' False.
Option Strict Off
Option Explicit On

Imports ADODB

Partial Public Class clsQTACBL

#Region "AdditionDeduction"

    ''' <summary>
    ''' Adds seventeen input parameters, from lngFKAdditionDeduction to
    ''' lngFKEmployeeAdditionDeductionPreviousYear, to rcmdTorteTec in the order a matching query or
    ''' stored procedure expects. It only appends, so calling it twice on the same command leaves
    ''' duplicate parameters. The primary key is not sent, so the command's text must identify the
    ''' row in some other way if it updates one.
    ''' </summary>
    Private Function AppendEmployeeAdditionDeductionQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjEmployeeAdditionDeduction As clsEmployeeAdditionDeduction) As Boolean

        ' Any failure while creating or appending a parameter jumps to the handler, which raises
        ' the error again, so the caller never gets a False return.
        On Error GoTo AppendEmployeeAdditionDeductionQueryParamsError

        With rcmdTorteTec

            ' Size 0 is passed for every fixed-length type (integer, boolean, currency, date),
            ' because ADO only needs a size for variable-length types such as adVarChar.
            .Parameters.Append(.CreateParameter("lngFKAdditionDeduction:", DataTypeEnum.adInteger, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAdditionDeduction.FKAdditionDeduction))

            .Parameters.Append(.CreateParameter("lngFKEmployee:", DataTypeEnum.adInteger, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAdditionDeduction.FKEmployee))

            .Parameters.Append(.CreateParameter("blnHours:", DataTypeEnum.adBoolean, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAdditionDeduction.Hours))

            ' Amounts are sent as adCurrency, so the provider receives them as fixed-point
            ' currency values even though the parameter names carry a dbl prefix.
            .Parameters.Append(.CreateParameter("dblValue:", DataTypeEnum.adCurrency, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAdditionDeduction.Value))

            .Parameters.Append(.CreateParameter("dblLoanAmount:", DataTypeEnum.adCurrency, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAdditionDeduction.LoanAmount))

            .Parameters.Append(.CreateParameter("dblBFLoanAmount:", DataTypeEnum.adCurrency, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAdditionDeduction.BFLoanAmount))

            .Parameters.Append(.CreateParameter("dblLoanDeduction:", DataTypeEnum.adCurrency, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAdditionDeduction.LoanDeduction))

            .Parameters.Append(.CreateParameter("dblBFLoanDeduction:", DataTypeEnum.adCurrency, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAdditionDeduction.BFLoanDeduction))

            ' A date read from a null column by the copy function below comes back as 1/1/1800,
            ' and that sentinel is sent here unchanged.
            .Parameters.Append(.CreateParameter("dtmRBStartDate:", DataTypeEnum.adDate, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAdditionDeduction.RBStartDate))

            .Parameters.Append(.CreateParameter("lngFKLUPaymentMethod:", DataTypeEnum.adInteger, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAdditionDeduction.FKLUPaymentMethod))

            .Parameters.Append(.CreateParameter("lngFKBankAccount:", DataTypeEnum.adInteger, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAdditionDeduction.FKBankAccount))

            .Parameters.Append(.CreateParameter("blnCISDedn:", DataTypeEnum.adBoolean, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAdditionDeduction.CISDedn))

            ' A Nothing string is replaced with the empty string on the passed object itself
            ' before binding, so the parameter always gets a string value. The parameter is
            ' declared as adVarChar with size 15.
            If vobjEmployeeAdditionDeduction.PayandBillRef Is Nothing Then vobjEmployeeAdditionDeduction.PayandBillRef = ""
            .Parameters.Append(.CreateParameter("strPayandBillRef:", DataTypeEnum.adVarChar, _
            ParameterDirectionEnum.adParamInput, 15, _
            vobjEmployeeAdditionDeduction.PayandBillRef))

            .Parameters.Append(.CreateParameter("blnUmbrellaExp:", DataTypeEnum.adBoolean, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAdditionDeduction.UmbrellaExp))

            .Parameters.Append(.CreateParameter("dblRate:", DataTypeEnum.adCurrency, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAdditionDeduction.Rate))

            .Parameters.Append(.CreateParameter("lngFKGeneralLedger:", DataTypeEnum.adInteger, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAdditionDeduction.FKGeneralLedger))

            .Parameters.Append(.CreateParameter("lngFKDepartment:", DataTypeEnum.adInteger, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAdditionDeduction.FKDepartment))

            ' This is the last parameter, so a query expecting further placeholders after it would
            ' get too few values.
            .Parameters.Append(.CreateParameter("lngFKEmployeeAdditionDeductionPreviousYear:", DataTypeEnum.adInteger, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAdditionDeduction.FKEmployeeAdditionDeductionPreviousYear))

        End With

        ' True is returned only after every parameter has been appended; no path returns False.
        AppendEmployeeAdditionDeductionQueryParams = True

        Exit Function

' When the error source is this assembly's name, it is renamed to this function so the caller can
' tell where the error came from. Number and description are passed on unchanged.
AppendEmployeeAdditionDeductionQueryParamsError:
        With Err
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendEmployeeAdditionDeductionQueryParams"
            .Raise(Err.Number, .Source, Err.Description)
        End With

        Exit Function

    End Function

    ''' <summary>
    ''' Builds a fresh collection from every row of rst and hands it back through rcol, replacing
    ''' whatever rcol held before. It returns True when the recordset had rows and False when BOF
    ''' was already set. In both cases rcol receives the new collection, so an empty recordset gives
    ''' False with an empty collection. The recordset is left positioned at EOF.
    ''' </summary>
    Private Function CopyRstToCollForEmployeeAdditionDeduction(ByRef rst As ADODB.Recordset, ByRef rcol As clsEmployeeAdditionDeductions) As Boolean

        'objects
        Dim colEmployeeAdditionDeductions As clsEmployeeAdditionDeductions
        Dim objEmployeeAdditionDeduction As clsEmployeeAdditionDeduction

        On Error GoTo CopyRstToCollErr
        ' A new collection is made on each call, so results from earlier calls are never merged
        ' in.
        colEmployeeAdditionDeductions = New clsEmployeeAdditionDeductions


        objEmployeeAdditionDeduction = New clsEmployeeAdditionDeduction

        With rst
            ' For an empty recordset, BOF is true, so the loop is skipped entirely and the
            ' function reports False.
            If Not .BOF Then
                ' Moving to the first row means rows are read from the start no matter where the
                ' caller left the cursor.
                .MoveFirst()

                Do While Not .EOF
                    ' The collection's Add creates each row's item, and that item is then filled
                    ' field by field. Every property is set on every row, so no value carries over
                    ' from the previous row.
                    objEmployeeAdditionDeduction = colEmployeeAdditionDeductions.Add("")
                    ' Null key and foreign-key columns become -1. For example, a row with
                    ' lngFKBankAccount null gives FKBankAccount = -1.
                    If IsDBNull(.Fields("lngPKEmployeeAdditionDeduction").Value) Then
                        objEmployeeAdditionDeduction.PKEmployeeAdditionDeduction = -1
                    Else
                        objEmployeeAdditionDeduction.PKEmployeeAdditionDeduction = .Fields("lngPKEmployeeAdditionDeduction").Value
                    End If
                    If IsDBNull(.Fields("lngFKAdditionDeduction").Value) Then
                        objEmployeeAdditionDeduction.FKAdditionDeduction = -1
                    Else
                        objEmployeeAdditionDeduction.FKAdditionDeduction = .Fields("lngFKAdditionDeduction").Value
                    End If
                    If IsDBNull(.Fields("lngFKEmployee").Value) Then
                        objEmployeeAdditionDeduction.FKEmployee = -1
                    Else
                        objEmployeeAdditionDeduction.FKEmployee = .Fields("lngFKEmployee").Value
                    End If
                    ' Null boolean columns become False.
                    If IsDBNull(.Fields("blnHours").Value) Then
                        objEmployeeAdditionDeduction.Hours = False
                    Else
                        objEmployeeAdditionDeduction.Hours = .Fields("blnHours").Value
                    End If
                    ' Null amount columns become 0.
                    If IsDBNull(.Fields("dblValue").Value) Then
                        objEmployeeAdditionDeduction.Value = 0
                    Else
                        objEmployeeAdditionDeduction.Value = .Fields("dblValue").Value
                    End If
                    If IsDBNull(.Fields("dblLoanAmount").Value) Then
                        objEmployeeAdditionDeduction.LoanAmount = 0
                    Else
                        objEmployeeAdditionDeduction.LoanAmount = .Fields("dblLoanAmount").Value
                    End If
                    If IsDBNull(.Fields("dblBFLoanAmount").Value) Then
                        objEmployeeAdditionDeduction.BFLoanAmount = 0
                    Else
                        objEmployeeAdditionDeduction.BFLoanAmount = .Fields("dblBFLoanAmount").Value
                    End If
                    If IsDBNull(.Fields("dblLoanDeduction").Value) Then
                        objEmployeeAdditionDeduction.LoanDeduction = 0
                    Else
                        objEmployeeAdditionDeduction.LoanDeduction = .Fields("dblLoanDeduction").Value
                    End If
                    If IsDBNull(.Fields("dblBFLoanDeduction").Value) Then
                        objEmployeeAdditionDeduction.BFLoanDeduction = 0
                    Else
                        objEmployeeAdditionDeduction.BFLoanDeduction = .Fields("dblBFLoanDeduction").Value
                    End If
                    If IsDBNull(.Fields("dtmRBStartDate").Value) Then
                        ' A null start date becomes the sentinel 1/1/1800 rather than Nothing,
                        ' because the property is assigned a real date.
                        objEmployeeAdditionDeduction.RBStartDate = #1/1/1800#
                    Else
                        objEmployeeAdditionDeduction.RBStartDate = .Fields("dtmRBStartDate").Value
                    End If
                    If IsDBNull(.Fields("lngFKLUPaymentMethod").Value) Then
                        objEmployeeAdditionDeduction.FKLUPaymentMethod = -1
                    Else
                        objEmployeeAdditionDeduction.FKLUPaymentMethod = .Fields("lngFKLUPaymentMethod").Value
                    End If
                    If IsDBNull(.Fields("lngFKBankAccount").Value) Then
                        objEmployeeAdditionDeduction.FKBankAccount = -1
                    Else
                        objEmployeeAdditionDeduction.FKBankAccount = .Fields("lngFKBankAccount").Value
                    End If
                    If IsDBNull(.Fields("blnCISDedn").Value) Then
                        objEmployeeAdditionDeduction.CISDedn = False
                    Else
                        objEmployeeAdditionDeduction.CISDedn = .Fields("blnCISDedn").Value
                    End If
                    ' A null reference becomes the empty string, which matches what the Append
                    ' function substitutes for Nothing.
                    If IsDBNull(.Fields("strPayandBillRef").Value) Then
                        objEmployeeAdditionDeduction.PayandBillRef = ""
                    Else
                        objEmployeeAdditionDeduction.PayandBillRef = .Fields("strPayandBillRef").Value
                    End If
                    If IsDBNull(.Fields("blnUmbrellaExp").Value) Then
                        objEmployeeAdditionDeduction.UmbrellaExp = False
                    Else
                        objEmployeeAdditionDeduction.UmbrellaExp = .Fields("blnUmbrellaExp").Value
                    End If
                    If IsDBNull(.Fields("dblRate").Value) Then
                        objEmployeeAdditionDeduction.Rate = 0
                    Else
                        objEmployeeAdditionDeduction.Rate = .Fields("dblRate").Value
                    End If
                    If IsDBNull(.Fields("lngFKGeneralLedger").Value) Then
                        objEmployeeAdditionDeduction.FKGeneralLedger = -1
                    Else
                        objEmployeeAdditionDeduction.FKGeneralLedger = .Fields("lngFKGeneralLedger").Value
                    End If
                    If IsDBNull(.Fields("lngFKDepartment").Value) Then
                        objEmployeeAdditionDeduction.FKDepartment = -1
                    Else
                        objEmployeeAdditionDeduction.FKDepartment = .Fields("lngFKDepartment").Value
                    End If
                    If IsDBNull(.Fields("lngFKEmployeeAdditionDeductionPreviousYear").Value) Then
                        objEmployeeAdditionDeduction.FKEmployeeAdditionDeductionPreviousYear = -1
                    Else
                        objEmployeeAdditionDeduction.FKEmployeeAdditionDeductionPreviousYear = .Fields("lngFKEmployeeAdditionDeductionPreviousYear").Value
                    End If

                    ' The cursor advances before the EOF test, so each row is read exactly once.
                    .MoveNext()
                Loop

                objEmployeeAdditionDeduction = Nothing
                ' Reaching this line means at least one row was copied.
                CopyRstToCollForEmployeeAdditionDeduction = True
            Else
                CopyRstToCollForEmployeeAdditionDeduction = False
            End If
        End With

        ' rcol is assigned after the With block, so it receives the collection on both the True
        ' and the False path.
        rcol = colEmployeeAdditionDeductions

        objEmployeeAdditionDeduction = Nothing
        colEmployeeAdditionDeductions = Nothing

        Exit Function

CopyRstToCollErr:

        ' Error 3265 is raised when a named field is absent from the recordset. Resume Next
        ' carries on with the statement after the failing one, so a recordset without some column
        ' still loads the other fields instead of aborting.
        If Err.Number = 3265 Then
            'item not found in collection
            Resume Next
        End If

        With Err
            ' Here the source is compared case-insensitively against the application title, unlike
            ' the Append functions, which compare it exactly against the assembly name.
            If UCase$(.Source) = UCase$(My.Application.Info.Title) Then .Source = "clsQTACBL.CopyRstToCollForEmployeeAdditionDeduction"
            .Raise(Err.Number, .Source, Err.Description)
        End With

        Exit Function

    End Function

#End Region

#Region "Employee AEO"

    ''' <summary>
    ''' Adds eighteen input parameters describing an employee AEO, from lngFKEmployee to
    ''' lngFKEmployeeAEOPreviousYear, to rcmdTorteTec in a fixed order. As in the addition/deduction
    ''' version, no primary key is sent, and it only appends, so it must be called once on a command
    ''' that has no parameters yet.
    ''' </summary>
    Private Function AppendEmployeeAEOQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjEmployeeAEO As clsEmployeeAEO) As Boolean

        ' Errors go to a handler that raises them again; they are never turned into a False
        ' result.
        On Error GoTo AppendEmployeeAEOQueryParamsError

        With rcmdTorteTec

            .Parameters.Append(.CreateParameter("lngFKEmployee:", DataTypeEnum.adInteger, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAEO.FKEmployee))

            .Parameters.Append(.CreateParameter("lngFKLUAEO:", DataTypeEnum.adInteger, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAEO.FKLUAEO))

            ' The money values use adCurrency in the same way as the addition/deduction
            ' parameters, so the loan fields line up by name and type across the two record kinds.
            .Parameters.Append(.CreateParameter("dblValue:", DataTypeEnum.adCurrency, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAEO.Value))

            .Parameters.Append(.CreateParameter("dblLoanAmount:", DataTypeEnum.adCurrency, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAEO.LoanAmount))

            .Parameters.Append(.CreateParameter("dblBFLoanAmount:", DataTypeEnum.adCurrency, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAEO.BFLoanAmount))

            .Parameters.Append(.CreateParameter("dblLoanDeduction:", DataTypeEnum.adCurrency, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAEO.LoanDeduction))

            .Parameters.Append(.CreateParameter("dblBFLoanDeduction:", DataTypeEnum.adCurrency, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAEO.BFLoanDeduction))

            .Parameters.Append(.CreateParameter("dtmRBStartDate:", DataTypeEnum.adDate, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAEO.RBStartDate))

            ' A Nothing reference number is replaced with the empty string on the passed object
            ' itself. The parameter is adVarChar with size 50.
            If vobjEmployeeAEO.AEOReferenceNumber Is Nothing Then vobjEmployeeAEO.AEOReferenceNumber = ""
            .Parameters.Append(.CreateParameter("strAEOReferenceNumber:", DataTypeEnum.adVarChar, _
            ParameterDirectionEnum.adParamInput, 50, _
            vobjEmployeeAEO.AEOReferenceNumber))

            ' Issue date, received date and finish date are each passed straight through as adDate
            ' with no null handling, so whatever date the object holds is sent.
            .Parameters.Append(.CreateParameter("dtmAEODateOfIssue:", DataTypeEnum.adDate, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAEO.AEODateOfIssue))

            .Parameters.Append(.CreateParameter("dtmAEODateReceived:", DataTypeEnum.adDate, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAEO.AEODateReceived))

            .Parameters.Append(.CreateParameter("dtmFinishDate:", DataTypeEnum.adDate, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAEO.FinishDate))

            ' The issuing body reference gets the same Nothing-to-empty-string handling, and the
            ' parameter name keeps the AOE spelling of the property it reads.
            If vobjEmployeeAEO.AOEIssuingBodyReference Is Nothing Then vobjEmployeeAEO.AOEIssuingBodyReference = ""
            .Parameters.Append(.CreateParameter("strAOEIssuingBodyReference:", DataTypeEnum.adVarChar, _
            ParameterDirectionEnum.adParamInput, 50, _
            vobjEmployeeAEO.AOEIssuingBodyReference))

            .Parameters.Append(.CreateParameter("blnAEOApplyAdminCharge:", DataTypeEnum.adBoolean, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAEO.AEOApplyAdminCharge))

            ' Protected earnings are sent as currency alongside the admin-charge flag before the
            ' two status booleans that follow.
            .Parameters.Append(.CreateParameter("dblProtectedEarnings:", DataTypeEnum.adCurrency, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAEO.ProtectedEarnings))

            .Parameters.Append(.CreateParameter("blnPaymentsFinished:", DataTypeEnum.adBoolean, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAEO.PaymentsFinished))

            .Parameters.Append(.CreateParameter("blnCAOEARequired:", DataTypeEnum.adBoolean, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAEO.CAOEARequired))

            .Parameters.Append(.CreateParameter("lngFKEmployeeAEOPreviousYear:", DataTypeEnum.adInteger, _
            ParameterDirectionEnum.adParamInput, 0, _
            vobjEmployeeAEO.FKEmployeeAEOPreviousYear))

        End With

        ' Reaching this line means all eighteen parameters are on the command.
        AppendEmployeeAEOQueryParams = True

        Exit Function

' Source is renamed to this function only when it equals the assembly name. Number and description
' are raised again unchanged.
AppendEmployeeAEOQueryParamsError:
        With Err
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendEmployeeAEOQueryParams"
            .Raise(Err.Number, .Source, Err.Description)
        End With

        Exit Function

    End Function

#End Region

End Class
