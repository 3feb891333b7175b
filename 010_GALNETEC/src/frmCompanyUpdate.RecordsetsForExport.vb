' Builds read-only ADO recordsets of company export data, and writes two of them,
' additions/deductions and pension funds, to CSV files. Each Buildrst function stores the company
' id in the shared gObjReportValues. It then fetches a stored query's SQL with GetSQL, appends the
' where text that BuildWhereSQL produces, and opens the statement through
' gobjCYRITO.TorteTecSelectRecordset, handing the recordset back through its ByRef parameter. All
' builders other than BuildrstEmployee assume gObjReportValues already exists, so it must be
' created before any of them runs. The two export functions each call one builder, turn flag
' fields into YES/NO, join the rows behind a header line and pass the text to
' modVizualPayroll.PrintVPRecord.
Imports ADODB
Imports CYRITO
Partial Friend Class frmCompanyUpdate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens a read-only recordset of employees and returns the result of TorteTecSelectRecordset.
    ''' vlngPKCompany is used only to set gObjReportValues.CompanyId. This is the only method here
    ''' that creates gObjReportValues when it is Nothing.
    ''' </summary>
    Function BuildrstEmployee(ByRef rrstEmployee As Recordset, ByVal vlngPKCompany As Integer) As Boolean

        On Error GoTo ErrorHandler

        Dim strSQL As String
        Dim strWhere As String
        Dim strOrderBy As String
        strWhere = ""
        strOrderBy = ""

        BuildrstEmployee = False

        If gObjReportValues Is Nothing Then gObjReportValues = New clsReportValues

        ' The id is assigned before GetSQL and BuildWhereSQL run, so any code that reads
        ' gObjReportValues during those calls sees this company.
        gObjReportValues.CompanyId = vlngPKCompany

        strSQL = GetSQL("qryExportEmployeeCSV", mcnnTorteTec, qgProcedureTypeEnum.qgProcedureTypeStoredProcedure)
        ' BuildWhereSQL is given strWhere, the code "02" and the fetched SQL; whatever strWhere
        ' holds afterwards is appended to the end of the SQL below.
        BuildWhereSQL(strWhere, "02", strSQL)

        ' Name order wins when both sort flags are True. When neither is set, no ORDER BY is added
        ' and row order is left to the query.
        If gobjGlobalData.CurrentCompany.SortByStaffName = True Then
            strOrderBy = " ORDER BY strSurname,strForenames"
        ElseIf gobjGlobalData.CurrentCompany.SortByStaffNumber = True Then
            strOrderBy = " ORDER BY strStaffNo"
        End If
        ' The ORDER BY text has to come after the where text for the joined statement to be valid
        ' SQL.
        strSQL = strSQL & strWhere & strOrderBy
        ' A new Recordset is assigned to the ByRef parameter, so the caller's variable ends up
        ' pointing at this object whatever it held before.
        rrstEmployee = New Recordset
        rrstEmployee.LockType = ADODB.LockTypeEnum.adLockReadOnly
        ' The function's result is whatever TorteTecSelectRecordset returns. The read-only lock is
        ' set both on the object and in the call.
        BuildrstEmployee = gobjCYRITO.TorteTecSelectRecordset(strSQL, rrstEmployee, ADODB.LockTypeEnum.adLockReadOnly)
        Exit Function

ErrorHandler:
        With Err
            ' Only errors whose Source is GALNETEC, in any case, are given this method's name.
            ' Errors from other components keep their own Source. Raise passes the error to the
            ' caller, so an error is never turned into a False return.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmCompanyUpdate.BuildrstEmployee"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

        Exit Function
    End Function
    ''' <summary>
    ''' Follows the BuildrstEmployee pattern without the sort step and without creating
    ''' gObjReportValues. If it is still Nothing, the assignment below raises and the error goes to
    ''' the caller through the handler.
    ''' </summary>
    Function BuildrstAdditionDeduction(ByRef rrstAdditionDeduction As Recordset, ByVal vlngPKCompany As Integer) As Boolean

        On Error GoTo ErrorHandler

        Dim strSQL As String
        Dim strWhere As String
        strWhere = ""

        BuildrstAdditionDeduction = False

        gObjReportValues.CompanyId = vlngPKCompany

        strSQL = GetSQL("qryExportAdditionDeductionCSV", mcnnTorteTec, qgProcedureTypeEnum.qgProcedureTypeStoredProcedure)
        BuildWhereSQL(strWhere, "02", strSQL)
        strSQL = strSQL & strWhere
        rrstAdditionDeduction = New Recordset
        rrstAdditionDeduction.LockType = ADODB.LockTypeEnum.adLockReadOnly
        BuildrstAdditionDeduction = gobjCYRITO.TorteTecSelectRecordset(strSQL, rrstAdditionDeduction, ADODB.LockTypeEnum.adLockReadOnly)
        Exit Function

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmCompanyUpdate.BuildrstAdditionDeduction"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function
    End Function
    ''' <summary>
    ''' Same steps for qryExportCompanyCSV, filtered by code "02" only. It relies on
    ''' gObjReportValues already existing.
    ''' </summary>
    Function BuildrstCompany(ByRef rrstCompany As Recordset, ByVal vlngPKCompany As Integer) As Boolean

        On Error GoTo ErrorHandler

        Dim strSQL As String
        Dim strWhere As String
        strWhere = ""

        BuildrstCompany = False
        gObjReportValues.CompanyId = vlngPKCompany

        strSQL = GetSQL("qryExportCompanyCSV", mcnnTorteTec, qgProcedureTypeEnum.qgProcedureTypeStoredProcedure)
        BuildWhereSQL(strWhere, "02", strSQL)
        strSQL = strSQL & strWhere
        rrstCompany = New Recordset
        rrstCompany.LockType = ADODB.LockTypeEnum.adLockReadOnly
        BuildrstCompany = gobjCYRITO.TorteTecSelectRecordset(strSQL, rrstCompany, ADODB.LockTypeEnum.adLockReadOnly)
        Exit Function

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmCompanyUpdate.BuildrstCompany"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function
    End Function
    ''' <summary>
    ''' Same steps for qryExportEmployeeAdditionDeductionCSV with the "02" filter and no ordering.
    ''' </summary>
    Function BuildrstEmployeeAdditionDeduction(ByRef rrstEmployeeAdditionDeduction As Recordset, ByVal vlngPKCompany As Integer) As Boolean

        On Error GoTo ErrorHandler

        Dim strSQL As String
        Dim strWhere As String
        strWhere = ""

        BuildrstEmployeeAdditionDeduction = False
        gObjReportValues.CompanyId = vlngPKCompany

        strSQL = GetSQL("qryExportEmployeeAdditionDeductionCSV", mcnnTorteTec, qgProcedureTypeEnum.qgProcedureTypeStoredProcedure)
        BuildWhereSQL(strWhere, "02", strSQL)
        strSQL = strSQL & strWhere
        rrstEmployeeAdditionDeduction = New Recordset
        rrstEmployeeAdditionDeduction.LockType = ADODB.LockTypeEnum.adLockReadOnly
        BuildrstEmployeeAdditionDeduction = gobjCYRITO.TorteTecSelectRecordset(strSQL, rrstEmployeeAdditionDeduction, ADODB.LockTypeEnum.adLockReadOnly)
        Exit Function

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmCompanyUpdate.BuildrstEmployeeAdditionDeduction"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function
    End Function
    ''' <summary>
    ''' Holds the select result in blnOK and leaves with Return instead of assigning to the function
    ''' name. The callers see the same Boolean either way.
    ''' </summary>
    Function BuildrstEmployeeAEO(ByRef rrstEmployeeAEO As Recordset, ByVal vlngPKCompany As Integer) As Boolean

        On Error GoTo ErrorHandler

        Dim strSQL As String
        Dim strWhere As String
        Dim blnOK As Boolean = False
        strWhere = ""

        gObjReportValues.CompanyId = vlngPKCompany

        strSQL = GetSQL("qryExportEmployeeAEO", mcnnTorteTec, qgProcedureTypeEnum.qgProcedureTypeStoredProcedure)
        BuildWhereSQL(strWhere, "02", strSQL)
        strSQL = strSQL & strWhere
        rrstEmployeeAEO = New Recordset
        rrstEmployeeAEO.LockType = ADODB.LockTypeEnum.adLockReadOnly
        blnOK = gobjCYRITO.TorteTecSelectRecordset(strSQL, rrstEmployeeAEO, ADODB.LockTypeEnum.adLockReadOnly)

        ' Return leaves before the ErrorHandler label. Without it, control would fall into the
        ' handler and call Raise with no error pending.
        Return blnOK

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmCompanyUpdate.BuildrstEmployeeAEO"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function
    End Function
    Function BuildrstEmployeeBF(ByRef rrstEmployeeBF As Recordset, ByVal vlngPKCompany As Integer) As Boolean

        On Error GoTo ErrorHandler

        Dim strSQL As String
        Dim strWhere As String
        strWhere = ""

        BuildrstEmployeeBF = False
        gObjReportValues.CompanyId = vlngPKCompany

        strSQL = GetSQL("qryExportEmployeeBFCSV", mcnnTorteTec, qgProcedureTypeEnum.qgProcedureTypeStoredProcedure)
        BuildWhereSQL(strWhere, "02", strSQL)

        ' Both BuildWhereSQL calls receive the same strWhere, "02" first and then "41". The text
        ' it holds after both calls is appended to the SQL once.
        BuildWhereSQL(strWhere, "41", strSQL)

        strSQL = strSQL & strWhere
        rrstEmployeeBF = New Recordset
        rrstEmployeeBF.LockType = ADODB.LockTypeEnum.adLockReadOnly
        BuildrstEmployeeBF = gobjCYRITO.TorteTecSelectRecordset(strSQL, rrstEmployeeBF, ADODB.LockTypeEnum.adLockReadOnly)
        Exit Function

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmCompanyUpdate.BuildrstEmployeeBF"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function
    End Function
    Function BuildrstEmployeeBFNI(ByRef rrstEmployeeBFNI As Recordset, ByVal vlngPKCompany As Integer) As Boolean

        On Error GoTo ErrorHandler

        Dim strSQL As String
        Dim strWhere As String
        Dim blnOK As Boolean = False
        Dim strOrderBy As String
        strWhere = ""
        strOrderBy = ""

        gObjReportValues.CompanyId = vlngPKCompany

        strSQL = GetSQL("qryExportEmployeeBFNICSV", mcnnTorteTec, qgProcedureTypeEnum.qgProcedureTypeStoredProcedure)
        BuildWhereSQL(strWhere, "02", strSQL)

        ' RemoveSQLClause is given the empty strOrderBy, the SQL and the marker "GROUP BY".
        ' Whatever it leaves in strOrderBy is joined back below, after the where text.
        RemoveSQLClause(strOrderBy, strSQL, "GROUP BY")
        ' The where text goes between strSQL and strOrderBy, so the part held in strOrderBy ends
        ' up behind the filter instead of in front of it.
        strSQL = strSQL & strWhere & strOrderBy
        rrstEmployeeBFNI = New Recordset
        rrstEmployeeBFNI.LockType = ADODB.LockTypeEnum.adLockReadOnly
        blnOK = gobjCYRITO.TorteTecSelectRecordset(strSQL, rrstEmployeeBFNI, ADODB.LockTypeEnum.adLockReadOnly)

        Return blnOK

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmCompanyUpdate.BuildrstEmployeeBFNI"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function
    End Function
    ''' <summary>
    ''' Same steps for qryExportEmployeePensionCSV with the "02" filter, returning through blnOK.
    ''' </summary>
    Function BuildrstEmployeePension(ByRef rrstEmployeePension As Recordset, ByVal vlngPKCompany As Integer) As Boolean

        On Error GoTo ErrorHandler

        Dim strSQL As String
        Dim strWhere As String
        Dim blnOK As Boolean = False
        strWhere = ""

        gObjReportValues.CompanyId = vlngPKCompany

        strSQL = GetSQL("qryExportEmployeePensionCSV", mcnnTorteTec, qgProcedureTypeEnum.qgProcedureTypeStoredProcedure)
        BuildWhereSQL(strWhere, "02", strSQL)
        strSQL = strSQL & strWhere
        rrstEmployeePension = New Recordset
        rrstEmployeePension.LockType = ADODB.LockTypeEnum.adLockReadOnly
        blnOK = gobjCYRITO.TorteTecSelectRecordset(strSQL, rrstEmployeePension, ADODB.LockTypeEnum.adLockReadOnly)

        Return blnOK

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmCompanyUpdate.BuildrstEmployeePension"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function
    End Function
    ''' <summary>
    ''' Same steps for qryExportPensionCSV. PensionCSVExport below uses this recordset.
    ''' </summary>
    Function BuildrstPension(ByRef rrstPension As Recordset, ByVal vlngPKCompany As Integer) As Boolean

        On Error GoTo ErrorHandler

        Dim strSQL As String
        Dim strWhere As String
        Dim blnOK As Boolean = False
        strWhere = ""

        gObjReportValues.CompanyId = vlngPKCompany

        strSQL = GetSQL("qryExportPensionCSV", mcnnTorteTec, qgProcedureTypeEnum.qgProcedureTypeStoredProcedure)
        BuildWhereSQL(strWhere, "02", strSQL)
        strSQL = strSQL & strWhere
        rrstPension = New Recordset
        rrstPension.LockType = ADODB.LockTypeEnum.adLockReadOnly
        blnOK = gobjCYRITO.TorteTecSelectRecordset(strSQL, rrstPension, ADODB.LockTypeEnum.adLockReadOnly)

        Return blnOK

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmCompanyUpdate.BuildrstPension"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function
    End Function

    ''' <summary>
    ''' Writes the current company's additions and deductions to vstrFilePath as CSV, header line
    ''' first. The recordset is built for CInt(gobjGlobalData.CurrentCompany.PKCompany).
    ''' </summary>
    Private Function AdditionDeductionCSVExport(ByVal vlngPKCompany As Integer, ByVal vstrFilePath As String) As Boolean

        On Error GoTo ErrorHandler

        Dim intCount As Integer
        Dim rrstTable As ADODB.Recordset
        Dim strAddition As String
        Dim strStandard As String
        Dim strBACSDeduction As String
        Dim strCarryForward As String
        Dim strReducingBalance As String
        Dim strGrossUp As String
        Dim strHoliday As String
        Dim strNIC As String
        Dim strPension As String
        Dim strTax As String
        Dim strQE As String
        Dim strPrinted As String
        Dim strHeader As String
        Dim strHolidayCredits As String
        Dim strHolidayPay As String

        strPrinted = ""
        ' Starts True, so an empty recordset returns True without writing a file. Only the
        ' PrintVPRecord result can change it.
        AdditionDeductionCSVExport = True

        ' The wait cursor stays on during the export. The normal exit path restores
        ' Cursors.Default.
        Cursor.Current = Cursors.WaitCursor

        rrstTable = New Recordset
        BuildrstAdditionDeduction(rrstTable, CInt(gobjGlobalData.CurrentCompany.PKCompany))
        ' The header names 18 columns in the same order as the row string built below. Adding or
        ' moving a field means changing both, or values land under the wrong heading.
        strHeader = "PKAdditionDeduction,Description,ShortDesc,Addition,Tax,NIC,Pension,Holiday,GrossUp,Multiplier,OptionalRate,ReducingBalance,CarryForwardDeficit,PayslipPriority,BACSDeduction,blnHolidayCredits,blnHolidayPay,QE" & vbCrLf

        ' Only a positive RecordCount leads into the loop and the file write. Zero, or the -1 that
        ' ADO reports when it cannot count, leaves the function with no file and no label text.
        If rrstTable.RecordCount > 0 Then
            Do While rrstTable.EOF = False

                ' Each flag field maps to "YES" only when its value equals True; any other value
                ' gives "NO". The same rule holds for all twelve flags below.
                If rrstTable.Fields("blnAddition").Value = True Then
                    strAddition = "YES"
                Else
                    strAddition = "NO"
                End If
                If rrstTable.Fields("blnTax").Value = True Then
                    strTax = "YES"
                Else
                    strTax = "NO"
                End If
                If rrstTable.Fields("blnNIC").Value = True Then
                    strNIC = "YES"
                Else
                    strNIC = "NO"
                End If
                If rrstTable.Fields("blnPension").Value = True Then
                    strPension = "YES"
                Else
                    strPension = "NO"
                End If
                If rrstTable.Fields("blnHoliday").Value = True Then
                    strHoliday = "YES"
                Else
                    strHoliday = "NO"
                End If
                If rrstTable.Fields("blnGrossUp").Value = True Then
                    strGrossUp = "YES"
                Else
                    strGrossUp = "NO"
                End If
                If rrstTable.Fields("blnReducingBalance").Value = True Then
                    strReducingBalance = "YES"
                Else
                    strReducingBalance = "NO"
                End If
                If rrstTable.Fields("blnCarryForwardDeficit").Value = True Then
                    strCarryForward = "YES"
                Else
                    strCarryForward = "NO"
                End If
                If rrstTable.Fields("blnBACSDeduction").Value = True Then
                    strBACSDeduction = "YES"
                Else
                    strBACSDeduction = "NO"
                End If
                If rrstTable.Fields("blnHolidayCredits").Value = True Then
                    strHolidayCredits = "YES"
                Else
                    strHolidayCredits = "NO"
                End If
                If rrstTable.Fields("blnHolidayPay").Value = True Then
                    strHolidayPay = "YES"
                Else
                    strHolidayPay = "NO"
                End If
                If rrstTable.Fields("blnQualifyingEarnings").Value = True Then
                    strQE = "YES"
                Else
                    strQE = "NO"
                End If
                ' intCount is 0 only for the first row, so line breaks go between rows and never
                ' after the last. With three rows the body is row1, CRLF, row2, CRLF, row3.
                If intCount <> 0 Then strPrinted = strPrinted & vbCrLf

                ' Numeric and text fields are written with their default string conversion, in the
                ' header's column order.
                strPrinted = strPrinted & rrstTable.Fields("lngPKAdditionDeduction").Value & "," & rrstTable.Fields("strDescription").Value & "," & rrstTable.Fields("strShortDesc").Value & "," & strAddition & "," & strTax & "," & strNIC & "," & strPension & "," & _
                 strHoliday & "," & strGrossUp & "," & rrstTable.Fields("dblMultiplier").Value & "," & rrstTable.Fields("dblOptionalRate").Value & "," & _
                 strReducingBalance & "," & strCarryForward & "," & rrstTable.Fields("lngPayslipPriority").Value & "," & strBACSDeduction & "," & strHolidayCredits & "," & strHolidayPay & "," & strQE
                rrstTable.MoveNext()
                ' The count is raised after MoveNext. When the loop ends it equals the number of
                ' rows written, which the label below reports.
                intCount = intCount + 1
            Loop
        End If

        'PRINT VPRecordset To A File
        If rrstTable.RecordCount > 0 Then
            ' strHeader already ends in vbCrLf, so two rows give header, CRLF, row 1, CRLF, row 2,
            ' with no trailing line break.
            Dim strVPRecord As String = strHeader & strPrinted
            ' Whatever PrintVPRecord returns becomes this function's result, replacing the initial
            ' True.
            AdditionDeductionCSVExport = modVizualPayroll.PrintVPRecord(strVPRecord, vstrFilePath)

            ' Appends to the existing label text, so messages from earlier exports stay visible
            ' above this one.
            lblInfo.Text = lblInfo.Text & intCount & " Addition Deductions" & " Created. " & vbCrLf
        End If

        ' Close is called only on an open recordset, because closing one that is not open raises
        ' an ADO error.
        If rrstTable.State = ObjectStateEnum.adStateOpen Then rrstTable.Close()
        Cursor.Current = Cursors.Default
        Exit Function
ErrorHandler:
        ' The Nothing test is needed because an error raised before the recordset is assigned
        ' leaves rrstTable as Nothing. The recordset is closed before Raise leaves the function.
        If Not rrstTable Is Nothing AndAlso rrstTable.State = ObjectStateEnum.adStateOpen Then rrstTable.Close()
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmCompanyUpdate.AdditionDeductionCSVExport"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function
    End Function
    ''' <summary>
    ''' Writes the current company's pension funds to vstrFilePath as CSV, using the same steps as
    ''' AdditionDeductionCSVExport. An empty recordset returns True and writes nothing.
    ''' </summary>
    Private Function PensionCSVExport(ByVal vlngPKCompany As Integer, ByVal vstrFilePath As String) As Boolean

        On Error GoTo ErrorHandler

        Dim intCount As Integer
        Dim rrstTable As ADODB.Recordset
        Dim strPrinted As String
        Dim strHeader As String
        Dim strGrossLessBasicRateTax As String
        Dim strHoliday As String
        Dim strIRAPP As String

        PensionCSVExport = True
        strPrinted = ""

        Cursor.Current = Cursors.WaitCursor

        rrstTable = New Recordset
        BuildrstPension(rrstTable, CInt(gobjGlobalData.CurrentCompany.PKCompany))
        ' 13 header columns, matching the order of the row string below. blnIRAPP,
        ' blnGrossLessBasicRateTax and blnHoliday are written as YES/NO, and the other fields as
        ' stored.
        strHeader = "PKPensionFund,strPensionFundName,strSchemeRef,strSCONCOMP,strSCONCOMPSuffix,lngSCONCOMPSchemeType,strSCONCOSR,strSCONCOSRSuffix,lngSCONCOSRSchemeType,blnIRAPP,lngECONSCONSelection,blnGrossLessBasicRateTax,blnHoliday" & vbCrLf

        If rrstTable.RecordCount > 0 Then
            Do While rrstTable.EOF = False

                ' A value equal to True gives "YES" and anything else gives "NO", the same rule as
                ' the addition/deduction export.
                If rrstTable.Fields("blnIRAPP").Value = True Then
                    strIRAPP = "YES"
                Else
                    strIRAPP = "NO"
                End If
                If rrstTable.Fields("blnGrossLessBasicRateTax").Value = True Then
                    strGrossLessBasicRateTax = "YES"
                Else
                    strGrossLessBasicRateTax = "NO"
                End If
                If rrstTable.Fields("blnHoliday").Value = True Then
                    strHoliday = "YES"
                Else
                    strHoliday = "NO"
                End If

                ' A line break goes before every row except the first, so the file has no trailing
                ' line break.
                If intCount <> 0 Then strPrinted = strPrinted & vbCrLf

                strPrinted = strPrinted & rrstTable.Fields("lngPKPensionFund").Value & "," & rrstTable.Fields("strPensionFundName").Value & "," & rrstTable.Fields("strSchemeRef").Value & "," & _
                 rrstTable.Fields("strSCONCOMP").Value & "," & rrstTable.Fields("strSCONCOMPSuffix").Value & "," & rrstTable.Fields("lngSCONCOMPSchemeType").Value & "," & _
                 rrstTable.Fields("strSCONCOSR").Value & "," & rrstTable.Fields("strSCONCOSRSuffix").Value & "," & rrstTable.Fields("lngSCONCOSRSchemeType").Value & "," & _
                 strIRAPP & "," & rrstTable.Fields("lngECONSCONSelection").Value & "," & strGrossLessBasicRateTax & "," & strHoliday
                rrstTable.MoveNext()
                intCount = intCount + 1
            Loop
        End If

        'PRINT VPRecordset To A File
        If rrstTable.RecordCount > 0 Then
            Dim strVPRecord As String = strHeader & strPrinted
            ' The result of PrintVPRecord becomes the function's return value.
            PensionCSVExport = modVizualPayroll.PrintVPRecord(strVPRecord, vstrFilePath)

            ' The count comes from intCount, which the loop raises once per written row.
            lblInfo.Text = lblInfo.Text & intCount & " Pensions" & " Created. " & vbCrLf
        End If

        If rrstTable.State = ObjectStateEnum.adStateOpen Then rrstTable.Close()
        Cursor.Current = Cursors.Default
        Exit Function
ErrorHandler:
        ' An open recordset is closed before the error is passed on, because Raise leaves the
        ' function and the normal close is never reached.
        If Not rrstTable Is Nothing AndAlso rrstTable.State = ObjectStateEnum.adStateOpen Then rrstTable.Close()
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmCompanyUpdate.PensionCSVExport"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function
    End Function
End Class
