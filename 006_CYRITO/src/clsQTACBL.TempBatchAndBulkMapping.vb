' Moves data between ADO and this class's in-memory item collections for four kinds of temporary
' records. The CopyRstToColl functions walk a Recordset from its first row. For each row they add
' one item to a new collection and fill it field by field, using fixed defaults for NULL columns.
' They then hand the collection back through the ByRef argument. The Append...QueryParams
' functions go the other way, appending input parameters to the caller's Command in a fixed order
' taken from one item's properties. Each error handler tags the error with its own method name
' when the source is the application itself, then re-raises it, so callers get an exception rather
' than a False result.
Imports ADODB
Imports ADODB.DataTypeEnum
Imports ADODB.ParameterDirectionEnum

Partial Public Class clsQTACBL

#Region "clsTempBatchInput"

    ''' <summary>
    ''' Returns True when the recordset had at least one row and False when it was empty. In both
    ''' cases rcol is replaced by a new collection, which is empty for an empty recordset, and a
    ''' non-empty recordset is left positioned at EOF.
    ''' </summary>
    Private Function CopyRstToCollForTempBatchInput(ByRef rst As Recordset, ByRef rcol As clsTempBatchInputs) As Boolean
        On Error GoTo CopyRstToCollForTempBatchInput_Error

        ' The collection is built locally and only assigned to rcol after the loop, so if an error
        ' is re-raised partway through, the caller's rcol still refers to whatever it held before
        ' the call.
        Dim rcolTempBatchInputs As New clsTempBatchInputs
        Dim robjTempBatchInput As New clsTempBatchInput

        With rst
            ' BOF is True on an empty recordset, which selects the False branch below. MoveFirst
            ' makes the copy start at the first row even if the caller had already moved the
            ' cursor.
            If Not .BOF Then
                .MoveFirst()

                Do While Not .EOF
                    ' Add("") creates the item inside the collection and returns it, so every
                    ' property set below lands directly on the stored item.
                    robjTempBatchInput = rcolTempBatchInputs.Add("")

                    ' Every column follows the same pattern: NULL maps to a fixed default,
                    ' otherwise the field value is assigned to the property. Keys and codes
                    ' default to -1 rather than 0, so a row with lngFKEmployee NULL and
                    ' lngBatchCode 7 yields FKEmployee = -1 and BatchCode = 7.
                    If IsDBNull(.Fields("lngPKTempBatchInput").Value) Then
                        robjTempBatchInput.PKTempBatchInput = -1
                    Else
                        robjTempBatchInput.PKTempBatchInput = .Fields("lngPKTempBatchInput").Value
                    End If

                    If IsDBNull(.Fields("lngFKEmployee").Value) Then
                        robjTempBatchInput.FKEmployee = -1
                    Else
                        robjTempBatchInput.FKEmployee = .Fields("lngFKEmployee").Value
                    End If

                    If IsDBNull(.Fields("lngFKAdditionDeduction").Value) Then
                        robjTempBatchInput.FKAdditionDeduction = -1
                    Else
                        robjTempBatchInput.FKAdditionDeduction = .Fields("lngFKAdditionDeduction").Value
                    End If

                    If IsDBNull(.Fields("lngBatchExtraInputType").Value) Then
                        robjTempBatchInput.BatchExtraInputType = -1
                    Else
                        robjTempBatchInput.BatchExtraInputType = .Fields("lngBatchExtraInputType").Value
                    End If

                    If IsDBNull(.Fields("lngBatchCode").Value) Then
                        robjTempBatchInput.BatchCode = -1
                    Else
                        robjTempBatchInput.BatchCode = .Fields("lngBatchCode").Value
                    End If

                    If IsDBNull(.Fields("lngSequenceNumber").Value) Then
                        robjTempBatchInput.SequenceNumber = -1
                    Else
                        robjTempBatchInput.SequenceNumber = .Fields("lngSequenceNumber").Value
                    End If

                    ' Hours and Amount default to 0 instead of -1, so dblHours NULL with dblAmount
                    ' 125.5 gives Hours 0 and Amount 125.5, and a NULL amount cannot be told apart
                    ' from a stored zero.
                    If IsDBNull(.Fields("dblHours").Value) Then
                        robjTempBatchInput.Hours = 0
                    Else
                        robjTempBatchInput.Hours = .Fields("dblHours").Value
                    End If

                    If IsDBNull(.Fields("dblAmount").Value) Then
                        robjTempBatchInput.Amount = 0
                    Else
                        robjTempBatchInput.Amount = .Fields("dblAmount").Value
                    End If

                    If IsDBNull(.Fields("lngFKCompany").Value) Then
                        robjTempBatchInput.FKCompany = -1
                    Else
                        robjTempBatchInput.FKCompany = .Fields("lngFKCompany").Value
                    End If

                    ' Strings default to "" and flags to False, so a NULL strValue reads the same
                    ' as an empty one.
                    If IsDBNull(.Fields("strValue").Value) Then
                        robjTempBatchInput.Value = ""
                    Else
                        robjTempBatchInput.Value = .Fields("strValue").Value
                    End If

                    If IsDBNull(.Fields("blnFileImport").Value) Then
                        robjTempBatchInput.FileImport = False
                    Else
                        robjTempBatchInput.FileImport = .Fields("blnFileImport").Value
                    End If

                    ' A NULL creation date becomes the fixed literal below, which callers must
                    ' compare against rather than testing for an unset date.
                    If IsDBNull(.Fields("dtmCreatedDate").Value) Then
                        robjTempBatchInput.CreatedDate = #1/1/1800#
                    Else
                        robjTempBatchInput.CreatedDate = .Fields("dtmCreatedDate").Value
                    End If

                    If IsDBNull(.Fields("blnProcessed").Value) Then
                        robjTempBatchInput.Processed = False
                    Else
                        robjTempBatchInput.Processed = .Fields("blnProcessed").Value
                    End If

                    If IsDBNull(.Fields("strVarName").Value) Then
                        robjTempBatchInput.VarName = ""
                    Else
                        robjTempBatchInput.VarName = .Fields("strVarName").Value
                    End If

                    If IsDBNull(.Fields("strShortCode").Value) Then
                        robjTempBatchInput.ShortCode = ""
                    Else
                        robjTempBatchInput.ShortCode = .Fields("strShortCode").Value
                    End If

                    ' Advancing here is what lets the loop reach EOF.
                    .MoveNext()
                Loop

                ' Releases only the local reference; the item itself stays held by the collection.
                robjTempBatchInput = Nothing
                CopyRstToCollForTempBatchInput = True
            Else
                'rst is empty
                CopyRstToCollForTempBatchInput = False
            End If
        End With

        ' Once rcol holds the collection, clearing the locals below does not affect what the
        ' caller receives.
        rcol = rcolTempBatchInputs
        robjTempBatchInput = Nothing
        rcolTempBatchInputs = Nothing

        Exit Function

CopyRstToCollForTempBatchInput_Error:

        With Err
            ' 3265 is the ADO item-not-found error, raised when Fields is asked for a column the
            ' recordset does not contain. Resume Next continues at the statement after the failing
            ' one, so a query that lacks one of these columns does not stop the copy.
            If Err.Number = 3265 Then
                Resume Next
            End If

            ' Errors whose source is the application title, compared without case, are renamed to
            ' this method so the re-raised error shows where it occurred. Errors from ADO or other
            ' components keep their own source.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForTempBatchInput"
            End If
            ' Re-raising keeps the original number and description, so callers can still test
            ' Err.Number.
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

#End Region

#Region "clsTempBulkEmpAddDed"

    ''' <summary>
    ''' Appends four input parameters built from one clsTempBulkEmpAddDed, in the order number,
    ''' name, description, amount. The command's placeholders must expect that sequence. Any failure
    ''' is re-raised, so the function either returns True or throws.
    ''' </summary>
    Private Function AppendTempBulkEmpAddDedQueryParams(ByRef rcmdTorteTec As Command, vobjTempBulkEmpAddDed As clsTempBulkEmpAddDed) As Boolean
        'Add parameters to the passed Command object, the new parameter values are 
        'contained in the passed clsTempBulkEmpAddDed object

        On Error GoTo AppendTempBulkEmpAddDedQueryParams_Error

        With rcmdTorteTec

            ' A string that is Nothing is replaced by "" on the passed object itself, so the
            ' caller's item is changed as a side effect and the parameter carries an empty string
            ' rather than NULL.
            If vobjTempBulkEmpAddDed.EmployeeNumber Is Nothing Then vobjTempBulkEmpAddDed.EmployeeNumber = ""
            ' The size argument is the declared varchar length. EmployeeNumber is sent as up to 20
            ' characters, EmployeeName as 100 and Description as 50.
            .Parameters.Append(.CreateParameter("strEmployeeNumber:", adVarChar, adParamInput, 20, vobjTempBulkEmpAddDed.EmployeeNumber))

            If vobjTempBulkEmpAddDed.EmployeeName Is Nothing Then vobjTempBulkEmpAddDed.EmployeeName = ""
            .Parameters.Append(.CreateParameter("strEmployeeName:", adVarChar, adParamInput, 100, vobjTempBulkEmpAddDed.EmployeeName))

            If vobjTempBulkEmpAddDed.Description Is Nothing Then vobjTempBulkEmpAddDed.Description = ""
            .Parameters.Append(.CreateParameter("strDescription:", adVarChar, adParamInput, 50, vobjTempBulkEmpAddDed.Description))

            ' Doubles are fixed length, so the size argument is 0, and Amount gets no Nothing
            ' check.
            .Parameters.Append(.CreateParameter("dblAmount:", adDouble, adParamInput, 0, vobjTempBulkEmpAddDed.Amount))

        End With
        AppendTempBulkEmpAddDedQueryParams = True
        Exit Function

AppendTempBulkEmpAddDedQueryParams_Error:

        With Err
            ' Unlike the copy functions, this compares the source with the assembly name rather
            ' than the title, and the comparison is case sensitive.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendTempBulkEmpAddDedQueryParams"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Same copy pattern as the batch input version, over five columns. It returns False and hands
    ''' back an empty collection when the recordset has no rows.
    ''' </summary>
    Private Function CopyRstToCollForTempBulkEmpAddDed(ByRef rst As Recordset, ByRef rcol As clsTempBulkEmpAddDeds) As Boolean
        On Error GoTo CopyRstToCollForTempBulkEmpAddDed_Error

        Dim rcolTempBulkEmpAddDeds As New clsTempBulkEmpAddDeds
        Dim robjTempBulkEmpAddDed As New clsTempBulkEmpAddDed

        With rst
            If Not .BOF Then
                .MoveFirst()

                Do While Not .EOF
                    robjTempBulkEmpAddDed = rcolTempBulkEmpAddDeds.Add("")

                    ' A NULL key becomes -1, while a NULL amount below becomes 0.
                    If IsDBNull(.Fields("lngPKTempBulkEmpAddDed").Value) Then
                        robjTempBulkEmpAddDed.PKTempBulkEmpAddDed = -1
                    Else
                        robjTempBulkEmpAddDed.PKTempBulkEmpAddDed = .Fields("lngPKTempBulkEmpAddDed").Value
                    End If

                    If IsDBNull(.Fields("strEmployeeNumber").Value) Then
                        robjTempBulkEmpAddDed.EmployeeNumber = ""
                    Else
                        robjTempBulkEmpAddDed.EmployeeNumber = .Fields("strEmployeeNumber").Value
                    End If

                    If IsDBNull(.Fields("strEmployeeName").Value) Then
                        robjTempBulkEmpAddDed.EmployeeName = ""
                    Else
                        robjTempBulkEmpAddDed.EmployeeName = .Fields("strEmployeeName").Value
                    End If

                    If IsDBNull(.Fields("strDescription").Value) Then
                        robjTempBulkEmpAddDed.Description = ""
                    Else
                        robjTempBulkEmpAddDed.Description = .Fields("strDescription").Value
                    End If

                    If IsDBNull(.Fields("dblAmount").Value) Then
                        robjTempBulkEmpAddDed.Amount = 0
                    Else
                        robjTempBulkEmpAddDed.Amount = .Fields("dblAmount").Value
                    End If

                    .MoveNext()
                Loop

                robjTempBulkEmpAddDed = Nothing
                CopyRstToCollForTempBulkEmpAddDed = True
            Else
                'rst is empty
                CopyRstToCollForTempBulkEmpAddDed = False
            End If
        End With

        rcol = rcolTempBulkEmpAddDeds
        robjTempBulkEmpAddDed = Nothing
        rcolTempBulkEmpAddDeds = Nothing

        Exit Function

CopyRstToCollForTempBulkEmpAddDed_Error:

        With Err
            ' A column missing from the recordset is skipped rather than aborting the copy, as in
            ' the batch input version.
            If Err.Number = 3265 Then
                Resume Next
            End If

            ' Only errors raised by the application itself get this method's name as their source.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForTempBulkEmpAddDed"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

#End Region

#Region "clsTempBulkPayment"

    ''' <summary>
    ''' Appends employee number, name, previous rate and new rate, in that order. The command text
    ''' must list its placeholders the same way.
    ''' </summary>
    Private Function AppendTempBulkPaymentQueryParams(ByRef rcmdTorteTec As Command, vobjTempBulkPayment As clsTempBulkPayment) As Boolean
        'Add parameters to the passed Command object, the new parameter values are 
        'contained in the passed clsTempBulkPayment object

        On Error GoTo AppendTempBulkPaymentQueryParams_Error

        With rcmdTorteTec

            ' Replacing Nothing with "" also writes the empty string back onto the caller's
            ' object.
            If vobjTempBulkPayment.EmployeeNumber Is Nothing Then vobjTempBulkPayment.EmployeeNumber = ""
            .Parameters.Append(.CreateParameter("strEmployeeNumber:", adVarChar, adParamInput, 20, vobjTempBulkPayment.EmployeeNumber))

            If vobjTempBulkPayment.EmployeeName Is Nothing Then vobjTempBulkPayment.EmployeeName = ""
            .Parameters.Append(.CreateParameter("strEmployeeName:", adVarChar, adParamInput, 100, vobjTempBulkPayment.EmployeeName))

            ' The two rates have no Nothing check and are sent unchanged as doubles, with size 0.
            .Parameters.Append(.CreateParameter("dblPreviousRate:", adDouble, adParamInput, 0, vobjTempBulkPayment.PreviousRate))

            .Parameters.Append(.CreateParameter("dblNewRate:", adDouble, adParamInput, 0, vobjTempBulkPayment.NewRate))

        End With
        AppendTempBulkPaymentQueryParams = True
        Exit Function

AppendTempBulkPaymentQueryParams_Error:

        With Err
            ' A case-sensitive match against the assembly name decides whether the source is
            ' replaced.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendTempBulkPaymentQueryParams"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Copies the five bulk payment columns into a new collection. It returns True only when the
    ''' recordset had rows, and leaves the cursor at EOF.
    ''' </summary>
    Private Function CopyRstToCollForTempBulkPayment(ByRef rst As Recordset, ByRef rcol As clsTempBulkPayments) As Boolean
        On Error GoTo CopyRstToCollForTempBulkPayment_Error

        Dim rcolTempBulkPayments As New clsTempBulkPayments
        Dim robjTempBulkPayment As New clsTempBulkPayment

        With rst
            If Not .BOF Then
                .MoveFirst()

                Do While Not .EOF
                    robjTempBulkPayment = rcolTempBulkPayments.Add("")

                    If IsDBNull(.Fields("lngPKTempBulkPayment").Value) Then
                        robjTempBulkPayment.PKTempBulkPayment = -1
                    Else
                        robjTempBulkPayment.PKTempBulkPayment = .Fields("lngPKTempBulkPayment").Value
                    End If

                    If IsDBNull(.Fields("strEmployeeNumber").Value) Then
                        robjTempBulkPayment.EmployeeNumber = ""
                    Else
                        robjTempBulkPayment.EmployeeNumber = .Fields("strEmployeeNumber").Value
                    End If

                    If IsDBNull(.Fields("strEmployeeName").Value) Then
                        robjTempBulkPayment.EmployeeName = ""
                    Else
                        robjTempBulkPayment.EmployeeName = .Fields("strEmployeeName").Value
                    End If

                    ' NULL rates become 0, so a row whose previous rate is NULL and new rate is
                    ' 12.5 yields PreviousRate 0 and NewRate 12.5.
                    If IsDBNull(.Fields("dblPreviousRate").Value) Then
                        robjTempBulkPayment.PreviousRate = 0
                    Else
                        robjTempBulkPayment.PreviousRate = .Fields("dblPreviousRate").Value
                    End If

                    If IsDBNull(.Fields("dblNewRate").Value) Then
                        robjTempBulkPayment.NewRate = 0
                    Else
                        robjTempBulkPayment.NewRate = .Fields("dblNewRate").Value
                    End If

                    .MoveNext()
                Loop

                robjTempBulkPayment = Nothing
                CopyRstToCollForTempBulkPayment = True
            Else
                'rst is empty
                CopyRstToCollForTempBulkPayment = False
            End If
        End With

        rcol = rcolTempBulkPayments
        robjTempBulkPayment = Nothing
        rcolTempBulkPayments = Nothing

        Exit Function

CopyRstToCollForTempBulkPayment_Error:

        With Err
            ' Missing columns are tolerated here through the same 3265 check.
            If Err.Number = 3265 Then
                Resume Next
            End If

            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForTempBulkPayment"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

#End Region

#Region "clsTempGLCode"

    ''' <summary>
    ''' Appends seventeen input parameters for one clsTempGLCode in a fixed sequence. Any reordering
    ''' here must be matched in the command text, because nothing checks that names and placeholders
    ''' line up.
    ''' </summary>
    Private Function AppendTempGLCodeQueryParams(ByRef rcmdTorteTec As Command, vobjTempGLCode As clsTempGLCode) As Boolean
        'Add parameters to the passed Command object, the new parameter values are 
        'contained in the passed clsTempGLCode object

        On Error GoTo AppendTempGLCodeQueryParams_Error

        With rcmdTorteTec

            ' The three integer keys are sent as they are, with no default substituted.
            .Parameters.Append(.CreateParameter("lngFKDivision:", adInteger, adParamInput, 0, vobjTempGLCode.FKDivision))

            .Parameters.Append(.CreateParameter("lngFKDepartment:", adInteger, adParamInput, 0, vobjTempGLCode.FKDepartment))

            .Parameters.Append(.CreateParameter("lngFKLocation:", adInteger, adParamInput, 0, vobjTempGLCode.FKLocation))

            ' Each string property that is Nothing is set to "" on the passed object before its
            ' parameter is created.
            If vobjTempGLCode.GLTypeEvent Is Nothing Then vobjTempGLCode.GLTypeEvent = ""
            .Parameters.Append(.CreateParameter("strGLTypeEvent:", adVarChar, adParamInput, 50, vobjTempGLCode.GLTypeEvent))

            If vobjTempGLCode.DepartmentName Is Nothing Then vobjTempGLCode.DepartmentName = ""
            ' The names follow the order department, division, location, while the keys above
            ' follow division, department, location. The command must expect this exact mix.
            .Parameters.Append(.CreateParameter("strDepartmentName:", adVarChar, adParamInput, 40, vobjTempGLCode.DepartmentName))

            If vobjTempGLCode.DivisionName Is Nothing Then vobjTempGLCode.DivisionName = ""
            .Parameters.Append(.CreateParameter("strDivisionName:", adVarChar, adParamInput, 40, vobjTempGLCode.DivisionName))

            If vobjTempGLCode.LocationName Is Nothing Then vobjTempGLCode.LocationName = ""
            .Parameters.Append(.CreateParameter("strLocationName:", adVarChar, adParamInput, 40, vobjTempGLCode.LocationName))

            If vobjTempGLCode.GLCode Is Nothing Then vobjTempGLCode.GLCode = ""
            .Parameters.Append(.CreateParameter("strGLCode:", adVarChar, adParamInput, 20, vobjTempGLCode.GLCode))

            If vobjTempGLCode.CompanyName Is Nothing Then vobjTempGLCode.CompanyName = ""
            .Parameters.Append(.CreateParameter("strCompanyName:", adVarChar, adParamInput, 50, vobjTempGLCode.CompanyName))

            ' TaxYear is sent as text of up to 10 characters, not as a number.
            If vobjTempGLCode.TaxYear Is Nothing Then vobjTempGLCode.TaxYear = ""
            .Parameters.Append(.CreateParameter("strTaxYear:", adVarChar, adParamInput, 10, vobjTempGLCode.TaxYear))

            ' Amount sits between the tax year and the pay frequency rather than next to Hours.
            .Parameters.Append(.CreateParameter("dblAmount:", adDouble, adParamInput, 0, vobjTempGLCode.Amount))

            If vobjTempGLCode.PayFrequency Is Nothing Then vobjTempGLCode.PayFrequency = ""
            .Parameters.Append(.CreateParameter("strPayFrequency:", adVarChar, adParamInput, 12, vobjTempGLCode.PayFrequency))

            If vobjTempGLCode.PayPeriod Is Nothing Then vobjTempGLCode.PayPeriod = ""
            .Parameters.Append(.CreateParameter("strPayPeriod:", adVarChar, adParamInput, 10, vobjTempGLCode.PayPeriod))

            If vobjTempGLCode.Description Is Nothing Then vobjTempGLCode.Description = ""
            .Parameters.Append(.CreateParameter("strDescription:", adVarChar, adParamInput, 100, vobjTempGLCode.Description))

            If vobjTempGLCode.GLCodeEvent Is Nothing Then vobjTempGLCode.GLCodeEvent = ""
            .Parameters.Append(.CreateParameter("strGLCodeEvent:", adVarChar, adParamInput, 50, vobjTempGLCode.GLCodeEvent))

            ' Hours comes after GLCodeEvent and before FullGLCode, so it is the sixteenth
            ' parameter.
            .Parameters.Append(.CreateParameter("dblHours:", adDouble, adParamInput, 0, vobjTempGLCode.Hours))

            If vobjTempGLCode.FullGLCode Is Nothing Then vobjTempGLCode.FullGLCode = ""
            .Parameters.Append(.CreateParameter("strFullGLCode:", adVarChar, adParamInput, 50, vobjTempGLCode.FullGLCode))

        End With
        ' Reached only when every append succeeded.
        AppendTempGLCodeQueryParams = True
        Exit Function

AppendTempGLCodeQueryParams_Error:

        With Err
            ' As in the other append functions, only an exact match on the assembly name replaces
            ' the source before re-raising.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendTempGLCodeQueryParams"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

#End Region

End Class
