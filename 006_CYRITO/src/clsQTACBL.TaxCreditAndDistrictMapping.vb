' Turns ADO recordsets into in-memory collections of submissions, tax credits and tax districts,
' and appends ADO command input parameters from tax credit, tax district and pending batch input
' objects. Each copy routine walks the recordset from its first row, adds one item per row, and
' swaps database nulls for sentinels: -1 for keys and integer codes, 1/1/1800 for dates, an empty
' string for text and 0 for doubles. Each append routine adds its parameters in a fixed order onto
' a command the caller owns, so the caller builds the command text to match that order. All
' routines share one error pattern: they tag the error source with the routine name when it still
' carries the application's own name, then re-raise.
Option Strict Off
Option Explicit On

Imports ADODB
Imports GALNETECDA

Partial Public Class clsQTACBL

    ''' <summary>
    ''' Fills rcol with one clsSubmission per row of rst. Returns True when the recordset has at
    ''' least one row and False when it is empty; in both cases rcol is replaced with a new
    ''' collection.
    ''' </summary>
    Private Function CopyRstToCollForSubmission(ByRef rst As ADODB.Recordset, ByRef rcol As clsSubmissions) As Boolean

        On Error GoTo PROC_ERR

        Dim objSubmissions As New clsSubmissions
        Dim objSubmission As New clsSubmission

        With rst
            ' An empty recordset has BOF and EOF both True, so this skips the loop and MoveFirst
            ' entirely.
            If .BOF = False Then
                .MoveFirst()
                Do While Not .EOF
                    ' The item comes back from the collection's Add, so the instance created by
                    ' New at the declaration is discarded on the first row.
                    objSubmission = objSubmissions.Add("")
                    ' Nulled keys become -1. A row whose lngPKSubmission is null therefore looks
                    ' the same as one holding -1.
                    If IsDBNull(.Fields("lngPKSubmission").Value) Then
                        objSubmission.PKSubmission = -1
                    Else
                        objSubmission.PKSubmission = .Fields("lngPKSubmission").Value
                    End If
                    If IsDBNull(.Fields("lngFKCompany").Value) Then
                        objSubmission.FKCompany = -1
                    Else
                        objSubmission.FKCompany = .Fields("lngFKCompany").Value
                    End If
                    If IsDBNull(.Fields("dtmFBIScheduleDateTime").Value) Then
                        ' Null dates become 1/1/1800 rather than Nothing, so callers test for that
                        ' date to spot a missing schedule time.
                        objSubmission.FBIScheduleDateTime = #1/1/1800#
                    Else
                        objSubmission.FBIScheduleDateTime = .Fields("dtmFBIScheduleDateTime").Value
                    End If
                    If IsDBNull(.Fields("strEOYFileName").Value) Then
                        objSubmission.EOYFileName = ""
                    Else
                        objSubmission.EOYFileName = .Fields("strEOYFileName").Value
                    End If
                    If IsDBNull(.Fields("lngFKSubmissionPreviousYear").Value) Then
                        objSubmission.FKSubmissionPreviousYear = -1
                    Else
                        objSubmission.FKSubmissionPreviousYear = .Fields("lngFKSubmissionPreviousYear").Value
                    End If
                    .MoveNext()
                Loop
                objSubmission = Nothing
                CopyRstToCollForSubmission = True
            Else
                CopyRstToCollForSubmission = False
            End If
        End With

        ' This runs after the With block for both outcomes, so an empty recordset still hands back
        ' an empty collection rather than leaving the caller's old one in place.
        rcol = objSubmissions
        objSubmission = Nothing
        ' Clearing the locals only drops these references; rcol keeps the collection alive.
        objSubmissions = Nothing

PROC_EXIT:
        Exit Function

PROC_ERR:
        ' Resume Next continues after the failing statement, so a field name absent from the
        ' recordset does not abort the copy, and that field keeps whatever value the item already
        ' had.
        If Err.Number = 3265 Then
            '3265 = item cannot be found in the collection
            'possibly because the collection has no items.
            Resume Next
        Else
            ' The check ignores case. Only errors still sourced to the application title get
            ' renamed; errors from ADO or other components keep their own source.
            If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
                Err.Source = "clsQTACBL.CopyRstToCollForSubmission"
            End If
            ' Raising again with the same number and description sends the error on to the caller,
            ' so the function never returns normally after any error other than 3265.
            Err.Raise(Err.Number, Err.Source, Err.Description)
        End If

    End Function

    ''' <summary>
    ''' Appends the tax credit fields to rcmdTorteTec as input parameters. Returns True or raises, and
    ''' never returns False. Each call appends another full set, so call it once per command.
    ''' </summary>
    Private Function AppendTaxCreditQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjTaxCredit As clsTaxCredit) As Boolean

        On Error GoTo PROC_ERR

        With rcmdTorteTec

            ' The append order fixes each parameter's ordinal in the Parameters collection, so it
            ' has to match the command text's placeholders. The names with a trailing colon are
            ' only labels and are not used for lookup here.
            .Parameters.Append(.CreateParameter("lngFKEmployee:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjTaxCredit.FKEmployee))
            .Parameters.Append(.CreateParameter("lngTaxCreditType:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjTaxCredit.TaxCreditType))
            ' Dates go through unchanged, so a credit read with a null start date by
            ' CopyRstToCollForTaxCredit is written back as 1/1/1800, not as null.
            .Parameters.Append(.CreateParameter("dtmStartDate:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, , vobjTaxCredit.StartDate))
            .Parameters.Append(.CreateParameter("dtmStopDate:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, , vobjTaxCredit.StopDate))
            .Parameters.Append(.CreateParameter("dtmEndDate:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, , vobjTaxCredit.EndDate))
            .Parameters.Append(.CreateParameter("dblDayRate:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTaxCredit.DayRate))
            .Parameters.Append(.CreateParameter("dblAwardValue:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTaxCredit.AwardValue))
            .Parameters.Append(.CreateParameter("dblAmountPaidLastTaxYear:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTaxCredit.AmountPaidLastTaxYear))

        End With

        AppendTaxCreditQueryParams = True

PROC_EXIT:
        Exit Function

PROC_ERR:
        ' Unlike the copy routines, this check compares against AssemblyName and is
        ' case-sensitive.
        If Err.Source = My.Application.Info.AssemblyName Then
            Err.Source = "clsQTACBL.AppendTaxCreditQueryParams"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    ''' <summary>
    ''' Fills rcol with one clsTaxCredit per row, with the same return value and empty-recordset
    ''' behaviour as CopyRstToCollForSubmission.
    ''' </summary>
    Private Function CopyRstToCollForTaxCredit(ByRef rst As ADODB.Recordset, ByRef rcol As clsTaxCredits) As Boolean

        On Error GoTo PROC_ERR

        Dim objTaxCredits As New clsTaxCredits
        Dim objTaxCredit As New clsTaxCredit

        With rst
            If .BOF = False Then
                .MoveFirst()
                Do While Not .EOF
                    objTaxCredit = objTaxCredits.Add("")
                    If IsDBNull(.Fields("lngPKTaxCredit").Value) Then
                        objTaxCredit.PKTaxCredit = -1
                    Else
                        objTaxCredit.PKTaxCredit = .Fields("lngPKTaxCredit").Value
                    End If
                    If IsDBNull(.Fields("lngFKEmployee").Value) Then
                        objTaxCredit.FKEmployee = -1
                    Else
                        objTaxCredit.FKEmployee = .Fields("lngFKEmployee").Value
                    End If
                    ' A null credit type becomes -1 in the same way as the keys.
                    If IsDBNull(.Fields("lngTaxCreditType").Value) Then
                        objTaxCredit.TaxCreditType = -1
                    Else
                        objTaxCredit.TaxCreditType = .Fields("lngTaxCreditType").Value
                    End If
                    If IsDBNull(.Fields("dtmStartDate").Value) Then
                        objTaxCredit.StartDate = #1/1/1800#
                    Else
                        objTaxCredit.StartDate = .Fields("dtmStartDate").Value
                    End If
                    If IsDBNull(.Fields("dtmStopDate").Value) Then
                        objTaxCredit.StopDate = #1/1/1800#
                    Else
                        objTaxCredit.StopDate = .Fields("dtmStopDate").Value
                    End If
                    If IsDBNull(.Fields("dtmEndDate").Value) Then
                        objTaxCredit.EndDate = #1/1/1800#
                    Else
                        objTaxCredit.EndDate = .Fields("dtmEndDate").Value
                    End If
                    ' Null doubles become 0, so a null day rate can't be told apart from a stored
                    ' rate of 0.
                    If IsDBNull(.Fields("dblDayRate").Value) Then
                        objTaxCredit.DayRate = 0.0#
                    Else
                        objTaxCredit.DayRate = .Fields("dblDayRate").Value
                    End If
                    If IsDBNull(.Fields("dblAwardValue").Value) Then
                        objTaxCredit.AwardValue = 0.0#
                    Else
                        objTaxCredit.AwardValue = .Fields("dblAwardValue").Value
                    End If
                    If IsDBNull(.Fields("dblAmountPaidLastTaxYear").Value) Then
                        objTaxCredit.AmountPaidLastTaxYear = 0.0#
                    Else
                        objTaxCredit.AmountPaidLastTaxYear = .Fields("dblAmountPaidLastTaxYear").Value
                    End If
                    .MoveNext()
                Loop
                objTaxCredit = Nothing
                CopyRstToCollForTaxCredit = True
            Else
                CopyRstToCollForTaxCredit = False
            End If
        End With

        ' Assigned after the With block, so an empty recordset still yields an empty collection.
        rcol = objTaxCredits
        objTaxCredit = Nothing
        objTaxCredits = Nothing

PROC_EXIT:
        Exit Function

PROC_ERR:
        ' The same handling as the other copy routines applies: a missing field is skipped and the
        ' loop goes on.
        If Err.Number = 3265 Then
            '3265 = item cannot be found in the collection
            'possibly because the collection has no items.
            Resume Next
        Else
            If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
                Err.Source = "clsQTACBL.CopyRstToCollForTaxCredit"
            End If
            Err.Raise(Err.Number, Err.Source, Err.Description)
        End If

    End Function

    ''' <summary>
    ''' Appends the tax district fields to rcmdTorteTec. Each call appends another set, so use it once
    ''' per command.
    ''' </summary>
    Private Function AppendTaxDistrictQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjTaxDistrict As clsTaxDistrict) As Boolean

        On Error GoTo PROC_ERR

        With rcmdTorteTec
            ' A Nothing string is replaced with an empty string on the passed object before
            ' binding, so the parameter gets an empty string value.
            If vobjTaxDistrict.TaxDistrict Is Nothing Then vobjTaxDistrict.TaxDistrict = ""
            ' The parameter is declared with a size of 12 characters; the description below is
            ' declared with 50.
            .Parameters.Append(.CreateParameter("strTaxDistrict:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 12, vobjTaxDistrict.TaxDistrict))
            If vobjTaxDistrict.Description Is Nothing Then vobjTaxDistrict.Description = ""
            .Parameters.Append(.CreateParameter("strDescription:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjTaxDistrict.Description))
            ' A previous-year key of -1, the copy routines' null sentinel, is sent through as -1
            ' and not as null.
            .Parameters.Append(.CreateParameter("lngFKTaxDistrictPreviousYear:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjTaxDistrict.FKTaxDistrictPreviousYear))
        End With

        AppendTaxDistrictQueryParams = True

PROC_EXIT:
        Exit Function

PROC_ERR:
        If Err.Source = My.Application.Info.AssemblyName Then
            Err.Source = "clsQTACBL.AppendTaxDistrictQueryParams"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    ''' <summary>
    ''' Fills rcol with one clsTaxDistrict per row. It returns True when there are rows and False
    ''' when the recordset is empty, and replaces rcol either way.
    ''' </summary>
    Private Function CopyRstToCollForTaxDistrict(ByRef rst As ADODB.Recordset, ByRef rcol As clsTaxDistricts) As Boolean

        On Error GoTo PROC_ERR

        Dim objTaxDistricts As New clsTaxDistricts
        Dim objTaxDistrict As New clsTaxDistrict

        With rst
            If .BOF = False Then
                .MoveFirst()
                Do While Not .EOF
                    objTaxDistrict = objTaxDistricts.Add("")
                    If IsDBNull(.Fields("lngPKTaxDistrict").Value) Then
                        objTaxDistrict.PKTaxDistrict = -1
                    Else
                        objTaxDistrict.PKTaxDistrict = .Fields("lngPKTaxDistrict").Value
                    End If
                    ' Null text becomes an empty string, so the strings
                    ' AppendTaxDistrictQueryParams receives are never Nothing for districts built
                    ' here.
                    If IsDBNull(.Fields("strTaxDistrict").Value) Then
                        objTaxDistrict.TaxDistrict = ""
                    Else
                        objTaxDistrict.TaxDistrict = .Fields("strTaxDistrict").Value
                    End If
                    If IsDBNull(.Fields("strDescription").Value) Then
                        objTaxDistrict.Description = ""
                    Else
                        objTaxDistrict.Description = .Fields("strDescription").Value
                    End If
                    If IsDBNull(.Fields("lngFKTaxDistrictPreviousYear").Value) Then
                        objTaxDistrict.FKTaxDistrictPreviousYear = -1
                    Else
                        objTaxDistrict.FKTaxDistrictPreviousYear = .Fields("lngFKTaxDistrictPreviousYear").Value
                    End If
                    .MoveNext()
                Loop
                objTaxDistrict = Nothing
                CopyRstToCollForTaxDistrict = True
            Else
                CopyRstToCollForTaxDistrict = False
            End If
        End With

        ' Assigned after the With block for both branches.
        rcol = objTaxDistricts
        objTaxDistrict = Nothing
        objTaxDistricts = Nothing

PROC_EXIT:
        Exit Function

PROC_ERR:
        ' Error 3265 resumes at the next statement; any other error is tagged and re-raised.
        If Err.Number = 3265 Then
            '3265 = item cannot be found in the collection
            'possibly because the collection has no items.
            Resume Next
        Else
            If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
                Err.Source = "clsQTACBL.CopyRstToCollForTaxDistrict"
            End If
            Err.Raise(Err.Number, Err.Source, Err.Description)
        End If

    End Function

    ''' <summary>
    ''' Appends fourteen pending batch input fields to rcmdTorteTec. Returns True or raises. Each call
    ''' appends another full set, so call it once per command.
    ''' </summary>
    Private Function AppendTempBatchInputQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjTempBatchInput As clsTempBatchInput) As Boolean

        On Error GoTo PROC_ERR

        With rcmdTorteTec

            ' This appends fourteen parameters in a fixed order, which fixes their ordinals.
            ' Integers, doubles, booleans and dates are passed without a size; the three strings
            ' carry explicit sizes.
            .Parameters.Append(.CreateParameter("lngFKEmployee:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjTempBatchInput.FKEmployee))
            .Parameters.Append(.CreateParameter("lngFKAdditionDeduction:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjTempBatchInput.FKAdditionDeduction))
            .Parameters.Append(.CreateParameter("lngBatchExtraInputType:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjTempBatchInput.BatchExtraInputType))
            .Parameters.Append(.CreateParameter("lngBatchCode:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjTempBatchInput.BatchCode))
            .Parameters.Append(.CreateParameter("lngSequenceNumber:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjTempBatchInput.SequenceNumber))
            .Parameters.Append(.CreateParameter("dblHours:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempBatchInput.Hours))
            .Parameters.Append(.CreateParameter("dblAmount:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempBatchInput.Amount))
            .Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjTempBatchInput.FKCompany))
            ' Value, VarName and ShortCode each have Nothing replaced with an empty string on the
            ' passed object before they are bound.
            If vobjTempBatchInput.Value Is Nothing Then vobjTempBatchInput.Value = ""
            .Parameters.Append(.CreateParameter("strValue:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjTempBatchInput.Value))
            ' FileImport and Processed are bound as adBoolean.
            .Parameters.Append(.CreateParameter("blnFileImport:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, , vobjTempBatchInput.FileImport))
            .Parameters.Append(.CreateParameter("dtmCreatedDate:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, , vobjTempBatchInput.CreatedDate))
            .Parameters.Append(.CreateParameter("blnProcessed:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, , vobjTempBatchInput.Processed))
            If vobjTempBatchInput.VarName Is Nothing Then vobjTempBatchInput.VarName = ""
            .Parameters.Append(.CreateParameter("strVarName:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjTempBatchInput.VarName))
            If vobjTempBatchInput.ShortCode Is Nothing Then vobjTempBatchInput.ShortCode = ""
            ' ShortCode is declared with a size of 10, while Value and VarName use 50.
            .Parameters.Append(.CreateParameter("strShortCode:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjTempBatchInput.ShortCode))

        End With

        AppendTempBatchInputQueryParams = True

PROC_EXIT:
        Exit Function

PROC_ERR:
        ' As in the other append routines, only a source equal to the assembly name is renamed
        ' before the error is raised again.
        If Err.Source = My.Application.Info.AssemblyName Then
            Err.Source = "clsQTACBL.AppendTempBatchInputQueryParams"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

End Class
