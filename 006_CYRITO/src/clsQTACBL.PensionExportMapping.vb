' Moves pay tax credit, pension export and pension export detail data between business objects and
' ADODB. The Append functions copy one object's properties onto an ADODB.Command as input
' parameters, one Append per property, so the order of the calls fixes the order of the parameters
' on the command. The CopyRstToColl functions walk an open Recordset from its first row and build
' a fresh collection, mapping database nulls to -1, 0, an empty string or False. Each routine
' re-raises its errors, renaming the source only when the error came from this application.
Option Strict Off
Option Explicit On

Imports ADODB
Imports ADODB.DataTypeEnum
Imports ADODB.ParameterDirectionEnum
Imports System.Math
Imports GalneRen

Partial Public Class clsQTACBL


#Region "PayTaxCredit"

    ''' <summary>
    ''' Adds five input parameters (FKPay, FKTaxCredit, DaysPaid, DailyRate, CFValueToDate) to the
    ''' command and returns True; it never returns False, because any failure is re-raised from
    ''' PROC_ERR.
    ''' </summary>
    Private Function AppendPayTaxCreditQueryParams(ByRef rcmdTorteTec As ADODB.Command, _
                                        ByVal vobjPayTaxCredit As clsPayTaxCredit) As Boolean

        'appends params common to all PayTaxCredit queries

        On Error GoTo PROC_ERR

        ' Parameters go after any the command already holds, so calling this twice on one command
        ' appends the whole set twice.
        With rcmdTorteTec
            .Parameters.Append(.CreateParameter("lngFKPay:", adInteger, _
                                                adParamInput, , vobjPayTaxCredit.FKPay))
            .Parameters.Append(.CreateParameter("lngFKTaxCredit:", adInteger, _
                                                adParamInput, , vobjPayTaxCredit.FKTaxCredit))
            .Parameters.Append(.CreateParameter("lngDaysPaid:", adInteger, _
                                                adParamInput, , vobjPayTaxCredit.DaysPaid))
            .Parameters.Append(.CreateParameter("dblDailyRate:", adDouble, _
                                                adParamInput, , vobjPayTaxCredit.DailyRate))
            .Parameters.Append(.CreateParameter("dblCFValueToDate:", adDouble, _
                                                adParamInput, , vobjPayTaxCredit.CFValueToDate))

        End With

        ' Return leaves before the handler label, so the error block runs only when a statement
        ' above has failed.
        Return True

PROC_ERR:
        ' Only errors whose source is this assembly are relabelled with the routine name; errors
        ' raised by ADODB keep their own source, so their origin stays visible when re-raised.
        If Err.Source = My.Application.Info.AssemblyName Then
            Err.Source = "clsQTACBL.AppendPayTaxCreditQueryParams"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    ''' <summary>
    ''' rcol is replaced by a newly built collection in every case, so an empty recordset gives the
    ''' caller an empty collection rather than Nothing, and whatever rcol held before is dropped.
    ''' </summary>
    Private Function CopyRstToCollForPayTaxCredit(ByRef rst As ADODB.Recordset, _
                                  ByRef rcol As clsPayTaxCredits) As Boolean

        'populates rcol with the data from the passed rst
        'assumes the rst is from one table, i.e. no duplicate column names
        'doesn't close the rst so calling proc must do so
        'returns true if rows copied,  false if no rows to copy

        On Error GoTo PROC_ERR

        Dim objPayTaxCredits As New clsPayTaxCredits
        Dim objPayTaxCredit As New clsPayTaxCredit

        With rst
            ' BOF is tested because on an empty recordset BOF and EOF are both true, so this
            ' branch is skipped and the function reports no rows.
            If Not .BOF Then
                ' MoveFirst rewinds the cursor, so rows the caller already moved past are copied
                ' too and the result does not depend on where the cursor was left.
                .MoveFirst()
                Do While Not .EOF
                    'create a new obj
                    objPayTaxCredit = objPayTaxCredits.Add("")
                    ' Null key and count columns become -1 so a missing value stays apart from a
                    ' real one; for example a row with lngFKPay null and lngDaysPaid 12 gives
                    ' FKPay -1 and DaysPaid 12.
                    If IsDBNull(.Fields!lngPKPayTaxCredit.Value) Then
                        objPayTaxCredit.PKPayTaxCredit = -1
                    Else
                        objPayTaxCredit.PKPayTaxCredit = .Fields!lngPKPayTaxCredit.Value
                    End If
                    If IsDBNull(.Fields!lngFKPay.Value) Then
                        objPayTaxCredit.FKPay = -1
                    Else
                        objPayTaxCredit.FKPay = .Fields!lngFKPay.Value
                    End If
                    If IsDBNull(.Fields!lngFKTaxCredit.Value) Then
                        objPayTaxCredit.FKTaxCredit = -1
                    Else
                        objPayTaxCredit.FKTaxCredit = .Fields!lngFKTaxCredit.Value
                    End If
                    If IsDBNull(.Fields!lngDaysPaid.Value) Then
                        objPayTaxCredit.DaysPaid = -1
                    Else
                        objPayTaxCredit.DaysPaid = .Fields!lngDaysPaid.Value
                    End If
                    ' The two double columns default to 0 instead of -1, so a null daily rate or
                    ' CFValueToDate reads as a zero amount rather than a negative one.
                    If IsDBNull(.Fields!dblDailyRate.Value) Then
                        objPayTaxCredit.DailyRate = 0
                    Else
                        objPayTaxCredit.DailyRate = .Fields!dblDailyRate.Value
                    End If
                    If IsDBNull(.Fields!dblCFValueToDate.Value) Then
                        objPayTaxCredit.CFValueToDate = 0
                    Else
                        objPayTaxCredit.CFValueToDate = .Fields!dblCFValueToDate.Value
                    End If

                    ' Without this call EOF is never reached and the loop keeps adding objects for
                    ' the same row.
                    rst.MoveNext()
                Loop
                objPayTaxCredit = Nothing
                CopyRstToCollForPayTaxCredit = True
            Else
                CopyRstToCollForPayTaxCredit = False
            End If
        End With 'rst

        ' rcol is ByRef, so this hands the new collection back to the caller; clearing the local
        ' variables below does not touch the caller's reference.
        rcol = objPayTaxCredits

        objPayTaxCredit = Nothing
        objPayTaxCredits = Nothing
        Exit Function

PROC_ERR:
        ' 3265 is ADO's item-not-found error, raised when a named field is absent from the
        ' recordset; Resume Next carries on with the following statement, so a recordset from a
        ' narrower query still copies the fields it does have.
        If Err.Number = 3265 Then
            'field(s) not found in recordset so can't add these details
            Resume Next
        End If
        ' Unlike the Append routines, this compares against the application title and ignores case
        ' when deciding whether to relabel the error source.
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.CopyRstToCollForPayTaxCredit"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

#End Region


#Region "PensionExport"

    ''' <summary>
    ''' Adds fourteen input parameters describing one export definition; string properties that are
    ''' Nothing are set to an empty string on the passed object itself before binding, so the
    ''' caller's object is changed as a side effect.
    ''' </summary>
    Private Function AppendPensionExportQueryParams(ByRef rcmdTorteTec As ADODB.Command, _
                                        ByVal vobjPensionExport As clsPensionExport) As Boolean

        'appends params common to all PensionExport queries

        On Error GoTo PROC_ERR

        With rcmdTorteTec
            .Parameters.Append(.CreateParameter("lngFKBeneficiary:", adInteger,
                                                adParamInput, , vobjPensionExport.FKBeneficiary))
            ' The fourth CreateParameter argument is the maximum size: 100 here, 200 for the
            ' export folder, 1 for the delimiter and 1000 for the where clause.
            If vobjPensionExport.FileDefinitionName Is Nothing Then vobjPensionExport.FileDefinitionName = ""
            .Parameters.Append(.CreateParameter("strFileDefinitionName:", adVarChar,
                                                adParamInput, 100, vobjPensionExport.FileDefinitionName))
            If vobjPensionExport.SQL Is Nothing Then vobjPensionExport.SQL = ""
            ' A size of -1 is given for the free-text SQL, header, trailer and from columns, so
            ' ADO treats them as long strings with no fixed width.
            .Parameters.Append(.CreateParameter("strSQL:", adVarChar,
                                                adParamInput, -1, vobjPensionExport.SQL))
            If vobjPensionExport.ExportFolder Is Nothing Then vobjPensionExport.ExportFolder = ""
            .Parameters.Append(.CreateParameter("strExportFolder:", adVarChar,
                                                adParamInput, 200, vobjPensionExport.ExportFolder))
            If vobjPensionExport.Delimiter Is Nothing Then vobjPensionExport.Delimiter = ""
            ' The delimiter is declared one character wide, so only a single-character delimiter
            ' fits this parameter.
            .Parameters.Append(.CreateParameter("strDelimiter:", adVarChar,
                                                adParamInput, 1, vobjPensionExport.Delimiter))
            If vobjPensionExport.SourceQuery Is Nothing Then vobjPensionExport.SourceQuery = ""
            .Parameters.Append(.CreateParameter("strSourceQuery:", adVarChar,
                                                adParamInput, 100, vobjPensionExport.SourceQuery))
            If vobjPensionExport.SQLHeader Is Nothing Then vobjPensionExport.SQLHeader = ""
            .Parameters.Append(.CreateParameter("strSQLHeader:", adVarChar,
                                                adParamInput, -1, vobjPensionExport.SQLHeader))
            If vobjPensionExport.SQLTrailer Is Nothing Then vobjPensionExport.SQLTrailer = ""
            .Parameters.Append(.CreateParameter("strSQLTrailer:", adVarChar,
                                                adParamInput, -1, vobjPensionExport.SQLTrailer))
            If vobjPensionExport.SQLFrom Is Nothing Then vobjPensionExport.SQLFrom = ""
            .Parameters.Append(.CreateParameter("strSQLFrom:", adVarChar,
                                                adParamInput, -1, vobjPensionExport.SQLFrom))
            If vobjPensionExport.SQLWhere Is Nothing Then vobjPensionExport.SQLWhere = ""
            .Parameters.Append(.CreateParameter("strSQLWhere:", adVarChar,
                                                adParamInput, 1000, vobjPensionExport.SQLWhere))
            If vobjPensionExport.SQLOrderBy Is Nothing Then vobjPensionExport.SQLOrderBy = ""
            .Parameters.Append(.CreateParameter("strSQLOrderBy:", adVarChar,
                                                adParamInput, 100, vobjPensionExport.SQLOrderBy))
            If vobjPensionExport.SQLGroupBy Is Nothing Then vobjPensionExport.SQLGroupBy = ""
            .Parameters.Append(.CreateParameter("strSQLGroupBy:", adVarChar,
                                                adParamInput, 100, vobjPensionExport.SQLGroupBy))
            ' The boolean and the previous-year key are bound unchanged; a -1 read by
            ' CopyRstToCollForPensionExport for a null previous-year key is sent back as -1, not
            ' as a database null.
            .Parameters.Append(.CreateParameter("blnUseStaffNo:", adBoolean,
                                                adParamInput, , vobjPensionExport.UseStaffNo))
            .Parameters.Append(.CreateParameter("lngFKPensionExportPreviousYear:", adInteger,
                                                adParamInput, , vobjPensionExport.FKPensionExportPreviousYear))

        End With

        Return True

PROC_ERR:
        If Err.Source = My.Application.Info.AssemblyName Then
            Err.Source = "clsQTACBL.AppendPensionExportQueryParams"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    ''' <summary>
    ''' Same walk as the pay tax credit copy with fifteen fields per row; null strings become "", a
    ''' null blnUseStaffNo becomes False and null keys become -1.
    ''' </summary>
    Private Function CopyRstToCollForPensionExport(ByRef rst As ADODB.Recordset, _
                                  ByRef rcol As clsPensionExports) As Boolean

        'populates rcol with the data from the passed rst
        'assumes the rst is from one table, i.e. no duplicate column names
        'doesn't close the rst so calling proc must do so
        'returns true if rows copied,  false if no rows to copy

        On Error GoTo PROC_ERR

        Dim objPensionExports As New clsPensionExports
        Dim objPensionExport As New clsPensionExport

        With rst
            If Not .BOF Then
                .MoveFirst()
                Do While Not .EOF
                    'create a new obj
                    objPensionExport = objPensionExports.Add("")
                    If IsDBNull(.Fields!lngPKPensionExport.Value) Then
                        objPensionExport.PKPensionExport = -1
                    Else
                        objPensionExport.PKPensionExport = .Fields!lngPKPensionExport.Value
                    End If
                    If IsDBNull(.Fields!lngFKBeneficiary.Value) Then
                        objPensionExport.FKBeneficiary = -1
                    Else
                        objPensionExport.FKBeneficiary = .Fields!lngFKBeneficiary.Value
                    End If
                    ' Null text becomes an empty string, which is also what the Append routine
                    ' binds for Nothing, so a null read here and saved back is stored as an empty
                    ' string rather than as null.
                    If IsDBNull(.Fields!strFileDefinitionName.Value) Then
                        objPensionExport.FileDefinitionName = ""
                    Else
                        objPensionExport.FileDefinitionName = .Fields!strFileDefinitionName.Value
                    End If
                    If IsDBNull(.Fields!strSQL.Value) Then
                        objPensionExport.SQL = ""
                    Else
                        objPensionExport.SQL = .Fields!strSQL.Value
                    End If
                    If IsDBNull(.Fields!strExportFolder.Value) Then
                        objPensionExport.ExportFolder = ""
                    Else
                        objPensionExport.ExportFolder = .Fields!strExportFolder.Value
                    End If
                    If IsDBNull(.Fields!strDelimiter.Value) Then
                        objPensionExport.Delimiter = ""
                    Else
                        objPensionExport.Delimiter = .Fields!strDelimiter.Value
                    End If
                    If IsDBNull(.Fields!strSourceQuery.Value) Then
                        objPensionExport.SourceQuery = ""
                    Else
                        objPensionExport.SourceQuery = .Fields!strSourceQuery.Value
                    End If
                    If IsDBNull(.Fields!strSQLHeader.Value) Then
                        objPensionExport.SQLHeader = ""
                    Else
                        objPensionExport.SQLHeader = .Fields!strSQLHeader.Value
                    End If
                    If IsDBNull(.Fields!strSQLTrailer.Value) Then
                        objPensionExport.SQLTrailer = ""
                    Else
                        objPensionExport.SQLTrailer = .Fields!strSQLTrailer.Value
                    End If
                    If IsDBNull(.Fields!strSQLFrom.Value) Then
                        objPensionExport.SQLFrom = ""
                    Else
                        objPensionExport.SQLFrom = .Fields!strSQLFrom.Value
                    End If
                    If IsDBNull(.Fields!strSQLWhere.Value) Then
                        objPensionExport.SQLWhere = ""
                    Else
                        objPensionExport.SQLWhere = .Fields!strSQLWhere.Value
                    End If
                    If IsDBNull(.Fields!strSQLOrderBy.Value) Then
                        objPensionExport.SQLOrderBy = ""
                    Else
                        objPensionExport.SQLOrderBy = .Fields!strSQLOrderBy.Value
                    End If
                    If IsDBNull(.Fields!strSQLGroupBy.Value) Then
                        objPensionExport.SQLGroupBy = ""
                    Else
                        objPensionExport.SQLGroupBy = .Fields!strSQLGroupBy.Value
                    End If
                    ' Null is read as False so the object always holds a definite value;
                    ' afterwards a null column and a stored False cannot be told apart.
                    If IsDBNull(.Fields!blnUseStaffNo.Value) Then
                        objPensionExport.UseStaffNo = False
                    Else
                        objPensionExport.UseStaffNo = .Fields!blnUseStaffNo.Value
                    End If
                    ' -1 stands for a null previous-year key, and AppendPensionExportQueryParams
                    ' passes that value back as it is.
                    If IsDBNull(.Fields!lngFKPensionExportPreviousYear.Value) Then
                        objPensionExport.FKPensionExportPreviousYear = -1
                    Else
                        objPensionExport.FKPensionExportPreviousYear = .Fields!lngFKPensionExportPreviousYear.Value
                    End If

                    rst.MoveNext()
                Loop
                objPensionExport = Nothing
                CopyRstToCollForPensionExport = True
            Else
                CopyRstToCollForPensionExport = False
            End If
        End With 'rst

        rcol = objPensionExports

        objPensionExport = Nothing
        objPensionExports = Nothing
        Exit Function

PROC_ERR:
        If Err.Number = 3265 Then
            'field(s) not found in recordset so can't add these details
            Resume Next
        End If
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.CopyRstToCollForPensionExport"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    ''' <summary>
    ''' Adds nine input parameters for one export detail: the export, field and group keys, column
    ''' name, default value, row order, row type, format and previous-year detail key; Nothing
    ''' strings are set to "" on the passed object first.
    ''' </summary>
    Private Function AppendPensionExportDetailQueryParams(ByRef rcmdTorteTec As ADODB.Command, _
                                        ByVal vobjPensionExportDetail As clsPensionExportDetail) As Boolean

        'appends params common to all PensionExportDetail queries

        On Error GoTo PROC_ERR

        With rcmdTorteTec
            .Parameters.Append(.CreateParameter("lngFKPensionExport:", adInteger,
                                                adParamInput, , vobjPensionExportDetail.FKPensionExport))
            .Parameters.Append(.CreateParameter("lngFKPensionExportField:", adInteger,
                                                adParamInput, , vobjPensionExportDetail.FKPensionExportField))
            ' The column name is capped at 100 characters, the default value at 50 and the format
            ' at 20.
            If vobjPensionExportDetail.ColumnName Is Nothing Then vobjPensionExportDetail.ColumnName = ""
            .Parameters.Append(.CreateParameter("strColumnName:", adVarChar,
                                                adParamInput, 100, vobjPensionExportDetail.ColumnName))
            If vobjPensionExportDetail.DefaultValue Is Nothing Then vobjPensionExportDetail.DefaultValue = ""
            .Parameters.Append(.CreateParameter("strDefaultValue:", adVarChar,
                                                adParamInput, 50, vobjPensionExportDetail.DefaultValue))
            .Parameters.Append(.CreateParameter("lngRowOrder:", adInteger,
                                                adParamInput, , vobjPensionExportDetail.RowOrder))
            ' RowTypeEnum is bound as a plain integer, so its numeric value is what the command
            ' receives.
            .Parameters.Append(.CreateParameter("lngRowTypeEnum:", adInteger,
                                                adParamInput, , vobjPensionExportDetail.RowTypeEnum))
            .Parameters.Append(.CreateParameter("lngFKPensionExportGroup:", adInteger,
                                                adParamInput, , vobjPensionExportDetail.FKPensionExportGroup))
            If vobjPensionExportDetail.Format Is Nothing Then vobjPensionExportDetail.Format = ""
            .Parameters.Append(.CreateParameter("strFormat:", adVarChar,
                                                adParamInput, 20, vobjPensionExportDetail.Format))
            ' As with the export itself, the previous-year detail key is bound as it stands with
            ' no null handling, so -1 is sent as -1.
            .Parameters.Append(.CreateParameter("lngFKPensionExportDetailPreviousYear:", adInteger,
                                                adParamInput, , vobjPensionExportDetail.FKPensionExportDetailPreviousYear))

        End With

        Return True

' Same relabel-and-raise handling as the other Append routines; the caller receives the original
' error number and description unchanged.
PROC_ERR:
        If Err.Source = My.Application.Info.AssemblyName Then
            Err.Source = "clsQTACBL.AppendPensionExportDetailQueryParams"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

#End Region

End Class
