' Moves period-month, period-week and personal-rep records between business objects and ADO. The
' Append methods push one object's values onto a caller-supplied command as input parameters, in a
' fixed order. The CopyRstToColl methods walk a recordset from its first row and return a freshly
' built collection through the ByRef argument. All copies share one null convention: null ids and
' numbers become -1, null dates become #1/1/1800#, and null text becomes "". Errors are re-raised
' to the caller after the source is tagged with the method name.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB

Partial Public Class clsQTACBL

#Region "Methods - Private"
	
    ''' <summary>
    ''' Adds five input parameters built from the period month to the caller's command. Any
    ''' parameters already on the command stay, and these follow them in append order. It returns
    ''' True on success; a failure is raised rather than returned as False.
    ''' </summary>
    Private Function AppendPeriodMonthQueryParams(ByRef rcmdTorteTec As ADODB.Command, _
                                                  ByVal vobjPeriodMonth As clsPeriodMonth) As Boolean

        ' Any failure jumps to ErrHandler, which re-raises it, so callers see an error instead of
        ' a False result.
        On Error GoTo ErrHandler

        With rcmdTorteTec
            ' The Parameters collection follows append order: tax year, month number, start date,
            ' end date, pay date. Command text that binds by position must list them the same way.
            .Parameters.Append(.CreateParameter("lngFKLUTaxYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjPeriodMonth.FKLUTaxYear))
            .Parameters.Append(.CreateParameter("lngMonthNumber:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjPeriodMonth.MonthNumber))
            ' Integer and date parameters are fixed-size types, so the size argument is left
            ' empty.
            .Parameters.Append(.CreateParameter("dtmMonthStartDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjPeriodMonth.MonthStartDate))
            .Parameters.Append(.CreateParameter("dtmMonthEndDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjPeriodMonth.MonthEndDate))
            .Parameters.Append(.CreateParameter("dtmPayDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjPeriodMonth.PayDate))
        End With

        ' This is reached only after all five appends succeed.
        AppendPeriodMonthQueryParams = True

        Exit Function

ErrHandler:

        With VB.Err
            ' The source is replaced only when the error came from this assembly. Errors raised by
            ' ADO or other components keep their original source.
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendPeriodMonthQueryParams"
            ' The error is re-raised with the same number and description, so the caller's own
            ' handler receives it unchanged apart from the source.
            .Raise(VB.Err.Number, .Source, VB.Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Copies every row of rst into a new clsPeriodMonths and returns True if there was at least
    ''' one row. For example, three rows give a collection of three items and True. An empty
    ''' recordset gives an empty new collection and False.
    ''' </summary>
    Private Function CopyRstToCollForPeriodMonth(ByRef rst As ADODB.Recordset, _
                                                 ByRef rcol As clsPeriodMonths) As Boolean

        On Error GoTo ErrHandler

        ' The new collection is handed back through rcol even when no rows exist. The caller's
        ' previous collection is therefore always replaced on a normal exit.
        Dim objPeriodMonths As clsPeriodMonths = New clsPeriodMonths()
        Dim blnSomethingCopied As Boolean
        ' This first instance is thrown away as soon as the first Add returns an item.
        Dim objPeriodMonth As clsPeriodMonth = New clsPeriodMonth()

        With rst
            ' An empty recordset reports BOF and skips the loop. Otherwise MoveFirst rewinds, so
            ' rows are copied from the start wherever the caller left the cursor.
            If Not .BOF Then

                .MoveFirst()

                Do While Not .EOF

                    ' Each row starts a new entry through Add, and the object it returns receives
                    ' that row's fields below.
                    objPeriodMonth = objPeriodMonths.Add("")

                    ' Null numeric fields become -1 rather than 0, so a real id or number of 0
                    ' stays distinguishable from a missing value.
                    If IsDBNull(.Fields("lngPKPeriodMonth").Value) = True Then
                        objPeriodMonth.PKPeriodMonth = -1
                    Else
                        objPeriodMonth.PKPeriodMonth = .Fields("lngPKPeriodMonth").Value
                    End If

                    If IsDBNull(.Fields("lngFKLUTaxYear").Value) = True Then
                        objPeriodMonth.FKLUTaxYear = -1
                    Else
                        objPeriodMonth.FKLUTaxYear = .Fields("lngFKLUTaxYear").Value
                    End If

                    If IsDBNull(.Fields("lngMonthNumber").Value) = True Then
                        objPeriodMonth.MonthNumber = -1
                    Else
                        objPeriodMonth.MonthNumber = .Fields("lngMonthNumber").Value
                    End If

                    If IsDBNull(.Fields("dtmMonthStartDate").Value) = True Then
                        ' A null start date is stored as #1/1/1800#. Code reading MonthStartDate
                        ' should treat that date as "no value" rather than as a real date.
                        objPeriodMonth.MonthStartDate = #1/1/1800#
                    Else
                        objPeriodMonth.MonthStartDate = .Fields("dtmMonthStartDate").Value
                    End If

                    If IsDBNull(.Fields("dtmMonthEndDate").Value) = True Then
                        objPeriodMonth.MonthEndDate = #1/1/1800#
                    Else
                        objPeriodMonth.MonthEndDate = .Fields("dtmMonthEndDate").Value
                    End If

                    If IsDBNull(.Fields("dtmPayDate").Value) = True Then
                        objPeriodMonth.PayDate = #1/1/1800#
                    Else
                        objPeriodMonth.PayDate = .Fields("dtmPayDate").Value
                    End If

                    ' Advancing is the last step of each pass. Without it the loop would never
                    ' reach EOF.
                    .MoveNext()

                Loop

                objPeriodMonth = Nothing

                ' The flag is set only after the whole recordset has been walked, so True means
                ' every row was visited.
                blnSomethingCopied = True

            Else
                blnSomethingCopied = False
            End If

        End With

        ' rcol is ByRef, so the caller's variable now refers to the collection built here.
        rcol = objPeriodMonths

        objPeriodMonth = Nothing
        ' Clearing these locals drops only this method's references; the caller still holds the
        ' collection through rcol.
        objPeriodMonths = Nothing

        CopyRstToCollForPeriodMonth = blnSomethingCopied

        Exit Function

ErrHandler:

        With VB.Err
            ' ADO error 3265 means a named item, here a field, was not found in the collection.
            ' Resume Next carries on with the next statement instead of abandoning the whole copy.
            If .Number = 3265 Then
                Resume Next
            ElseIf UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForPeriodMonth"
            End If
            .Raise(VB.Err.Number, .Source, VB.Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Mirrors the month version for weeks. Five input parameters are appended in the order tax
    ''' year, week number, start date, end date, pay date.
    ''' </summary>
    Private Function AppendPeriodWeekQueryParams(ByRef rcmdTorteTec As ADODB.Command, _
                                                 ByVal vobjPeriodWeek As clsPeriodWeek) As Boolean

        On Error GoTo ErrHandler

        With rcmdTorteTec
            .Parameters.Append(.CreateParameter("lngFKLUTaxYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjPeriodWeek.FKLUTaxYear))
            .Parameters.Append(.CreateParameter("lngWeekNumber:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjPeriodWeek.WeekNumber))
            ' As in the month case, dates go out as adDate with no size.
            .Parameters.Append(.CreateParameter("dtmWeekStartDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjPeriodWeek.WeekStartDate))
            .Parameters.Append(.CreateParameter("dtmWeekEndDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjPeriodWeek.WeekEndDate))
            .Parameters.Append(.CreateParameter("dtmPayDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjPeriodWeek.PayDate))
        End With

        ' Reached only when every append succeeded.
        AppendPeriodWeekQueryParams = True

        Exit Function

ErrHandler:

        With VB.Err
            ' The source is retagged only for errors raised inside this assembly.
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendPeriodWeekQueryParams"
            .Raise(VB.Err.Number, .Source, VB.Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Builds a new clsPeriodWeeks from every row and returns True when at least one row existed.
    ''' The null rules and cursor handling follow the month copy.
    ''' </summary>
    Private Function CopyRstToCollForPeriodWeek(ByRef rst As ADODB.Recordset, _
                                                ByRef rcol As clsPeriodWeeks) As Boolean

        On Error GoTo ErrHandler

        Dim objPeriodWeeks As clsPeriodWeeks = New clsPeriodWeeks()
        Dim blnSomethingCopied As Boolean
        Dim objPeriodWeek As clsPeriodWeek = New clsPeriodWeek()

        With rst
            ' An empty recordset skips straight to returning an empty collection and False.
            If Not .BOF Then

                .MoveFirst()

                Do While Not .EOF

                    ' Each row adds one entry, so the collection's count equals the number of rows
                    ' read.
                    objPeriodWeek = objPeriodWeeks.Add("")

                    ' A null id becomes -1, the same marker used for the other numeric fields.
                    If IsDBNull(.Fields("lngPKPeriodWeek").Value) = True Then
                        objPeriodWeek.PKPeriodWeek = -1
                    Else
                        objPeriodWeek.PKPeriodWeek = .Fields("lngPKPeriodWeek").Value
                    End If

                    If IsDBNull(.Fields("lngFKLUTaxYear").Value) = True Then
                        objPeriodWeek.FKLUTaxYear = -1
                    Else
                        objPeriodWeek.FKLUTaxYear = .Fields("lngFKLUTaxYear").Value
                    End If

                    If IsDBNull(.Fields("lngWeekNumber").Value) = True Then
                        objPeriodWeek.WeekNumber = -1
                    Else
                        objPeriodWeek.WeekNumber = .Fields("lngWeekNumber").Value
                    End If

                    If IsDBNull(.Fields("dtmWeekStartDate").Value) = True Then
                        ' Null week dates fall back to #1/1/1800#, matching the month copy.
                        objPeriodWeek.WeekStartDate = #1/1/1800#
                    Else
                        objPeriodWeek.WeekStartDate = .Fields("dtmWeekStartDate").Value
                    End If

                    If IsDBNull(.Fields("dtmWeekEndDate").Value) = True Then
                        objPeriodWeek.WeekEndDate = #1/1/1800#
                    Else
                        objPeriodWeek.WeekEndDate = .Fields("dtmWeekEndDate").Value
                    End If

                    If IsDBNull(.Fields("dtmPayDate").Value) = True Then
                        objPeriodWeek.PayDate = #1/1/1800#
                    Else
                        objPeriodWeek.PayDate = .Fields("dtmPayDate").Value
                    End If

                    ' Advancing here moves the loop toward EOF.
                    .MoveNext()

                Loop

                objPeriodWeek = Nothing

                blnSomethingCopied = True

            Else
                blnSomethingCopied = False
            End If

        End With

        ' The caller's rcol is overwritten with the new collection whether or not any rows were
        ' copied.
        rcol = objPeriodWeeks

        objPeriodWeek = Nothing
        objPeriodWeeks = Nothing

        CopyRstToCollForPeriodWeek = blnSomethingCopied

        Exit Function

ErrHandler:

        With VB.Err
            ' A missing field (3265) does not abort the copy; execution resumes with the following
            ' statement.
            If .Number = 3265 Then
                Resume Next
            ElseIf UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForPeriodWeek"
            End If
            .Raise(VB.Err.Number, .Source, VB.Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Appends eleven input parameters for a personal rep. The order is the title and employee
    ''' keys, the name and address text fields, then the previous-year key last.
    ''' </summary>
    Private Function AppendPersonalRepQueryParams(ByRef rcmdTorteTec As ADODB.Command, _
                                                  ByVal vobjPersonalRep As clsPersonalRep) As Boolean

        On Error GoTo ErrHandler

        With rcmdTorteTec
            .Parameters.Append(.CreateParameter("lngFKTitlePersonalRep:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjPersonalRep.FKTitlePersonalRep))
            .Parameters.Append(.CreateParameter("lngFKEmployee:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjPersonalRep.FKEmployee))
            ' A Nothing string is replaced with "" on the passed object itself before binding.
            ' Each text parameter therefore carries a string value rather than Nothing.
            If vobjPersonalRep.PersonalRepSurname Is Nothing Then vobjPersonalRep.PersonalRepSurname = ""
            ' Each text parameter is declared as adVarChar with size 50.
            .Parameters.Append(.CreateParameter("strPersonalRepSurname:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjPersonalRep.PersonalRepSurname))
            If vobjPersonalRep.PersonalRepForenames Is Nothing Then vobjPersonalRep.PersonalRepForenames = ""
            .Parameters.Append(.CreateParameter("strPersonalRepForenames:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjPersonalRep.PersonalRepForenames))
            If vobjPersonalRep.PersonalRepAddress1 Is Nothing Then vobjPersonalRep.PersonalRepAddress1 = ""
            .Parameters.Append(.CreateParameter("strPersonalRepAddress1:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjPersonalRep.PersonalRepAddress1))
            If vobjPersonalRep.PersonalRepAddress2 Is Nothing Then vobjPersonalRep.PersonalRepAddress2 = ""
            .Parameters.Append(.CreateParameter("strPersonalRepAddress2:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjPersonalRep.PersonalRepAddress2))
            If vobjPersonalRep.PersonalRepAddress3 Is Nothing Then vobjPersonalRep.PersonalRepAddress3 = ""
            .Parameters.Append(.CreateParameter("strPersonalRepAddress3:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjPersonalRep.PersonalRepAddress3))
            If vobjPersonalRep.PersonalRepAddress4 Is Nothing Then vobjPersonalRep.PersonalRepAddress4 = ""
            .Parameters.Append(.CreateParameter("strPersonalRepAddress4:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjPersonalRep.PersonalRepAddress4))
            If vobjPersonalRep.PersonalRepPostCode Is Nothing Then vobjPersonalRep.PersonalRepPostCode = ""
            .Parameters.Append(.CreateParameter("strPersonalRepPostCode:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjPersonalRep.PersonalRepPostCode))
            ' The previous-year key is appended after the postcode, so it is the eleventh
            ' parameter.
            .Parameters.Append(.CreateParameter("lngFKPersonalRepPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjPersonalRep.FKPersonalRepPreviousYear))
        End With

        ' Reached only after all eleven parameters were appended.
        AppendPersonalRepQueryParams = True

        Exit Function

ErrHandler:

        With VB.Err
            ' Only errors sourced from this assembly get the method name as their source.
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendPersonalRepQueryParams"
            .Raise(VB.Err.Number, .Source, VB.Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Builds a new clsPersonalReps from every row and returns True when at least one row existed.
    ''' It follows the same loop and error handling as the period copies.
    ''' </summary>
    Private Function CopyRstToCollForPersonalRep(ByRef rst As ADODB.Recordset, _
                                                 ByRef rcol As clsPersonalReps) As Boolean

        On Error GoTo ErrHandler

        Dim objPersonalReps As clsPersonalReps = New clsPersonalReps()
        Dim blnSomethingCopied As Boolean
        Dim objPersonalRep As clsPersonalRep = New clsPersonalRep()

        With rst
            ' A recordset with no rows leaves the collection empty and the result False.
            If Not .BOF Then

                .MoveFirst()

                Do While Not .EOF

                    ' One entry is added per row, and the returned object takes that row's values.
                    objPersonalRep = objPersonalReps.Add("")

                    ' Null keys become -1, consistent with the other copies.
                    If IsDBNull(.Fields("lngPKPersonalRep").Value) = True Then
                        objPersonalRep.PKPersonalRep = -1
                    Else
                        objPersonalRep.PKPersonalRep = .Fields("lngPKPersonalRep").Value
                    End If

                    If IsDBNull(.Fields("lngFKTitlePersonalRep").Value) = True Then
                        objPersonalRep.FKTitlePersonalRep = -1
                    Else
                        objPersonalRep.FKTitlePersonalRep = .Fields("lngFKTitlePersonalRep").Value
                    End If

                    If IsDBNull(.Fields("lngFKEmployee").Value) = True Then
                        objPersonalRep.FKEmployee = -1
                    Else
                        objPersonalRep.FKEmployee = .Fields("lngFKEmployee").Value
                    End If

                    ' Null text fields become "" rather than -1 or a date marker. Callers
                    ' therefore never receive Nothing for these properties from this copy.
                    If IsDBNull(.Fields("strPersonalRepSurname").Value) = True Then
                        objPersonalRep.PersonalRepSurname = ""
                    Else
                        objPersonalRep.PersonalRepSurname = .Fields("strPersonalRepSurname").Value
                    End If

                    If IsDBNull(.Fields("strPersonalRepForenames").Value) = True Then
                        objPersonalRep.PersonalRepForenames = ""
                    Else
                        objPersonalRep.PersonalRepForenames = .Fields("strPersonalRepForenames").Value
                    End If

                    If IsDBNull(.Fields("strPersonalRepAddress1").Value) = True Then
                        objPersonalRep.PersonalRepAddress1 = ""
                    Else
                        objPersonalRep.PersonalRepAddress1 = .Fields("strPersonalRepAddress1").Value
                    End If

                    If IsDBNull(.Fields("strPersonalRepAddress2").Value) = True Then
                        objPersonalRep.PersonalRepAddress2 = ""
                    Else
                        objPersonalRep.PersonalRepAddress2 = .Fields("strPersonalRepAddress2").Value
                    End If

                    If IsDBNull(.Fields("strPersonalRepAddress3").Value) = True Then
                        objPersonalRep.PersonalRepAddress3 = ""
                    Else
                        objPersonalRep.PersonalRepAddress3 = .Fields("strPersonalRepAddress3").Value
                    End If

                    If IsDBNull(.Fields("strPersonalRepAddress4").Value) = True Then
                        objPersonalRep.PersonalRepAddress4 = ""
                    Else
                        objPersonalRep.PersonalRepAddress4 = .Fields("strPersonalRepAddress4").Value
                    End If

                    If IsDBNull(.Fields("strPersonalRepPostCode").Value) = True Then
                        objPersonalRep.PersonalRepPostCode = ""
                    Else
                        objPersonalRep.PersonalRepPostCode = .Fields("strPersonalRepPostCode").Value
                    End If

                    ' A null previous-year key also becomes -1.
                    If IsDBNull(.Fields("lngFKPersonalRepPreviousYear").Value) = True Then
                        objPersonalRep.FKPersonalRepPreviousYear = -1
                    Else
                        objPersonalRep.FKPersonalRepPreviousYear = .Fields("lngFKPersonalRepPreviousYear").Value
                    End If

                    ' Advancing here keeps the loop moving toward EOF.
                    .MoveNext()

                Loop

                objPersonalRep = Nothing

                blnSomethingCopied = True

            Else
                blnSomethingCopied = False
            End If

        End With

        ' rcol now refers to the new collection, even when it is empty.
        rcol = objPersonalReps

        objPersonalRep = Nothing
        objPersonalReps = Nothing

        CopyRstToCollForPersonalRep = blnSomethingCopied

        Exit Function

ErrHandler:

        With VB.Err
            ' Error 3265 (field not found) is skipped so the remaining statements still run.
            If .Number = 3265 Then
                Resume Next
            ElseIf UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForPersonalRep"
            End If
            .Raise(VB.Err.Number, .Source, VB.Err.Description)
        End With

    End Function

#End Region

End Class
