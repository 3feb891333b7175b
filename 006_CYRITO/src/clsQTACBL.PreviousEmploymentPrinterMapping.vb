' Maps three kinds of record (previous employment, printer and printer-report) between their
' business objects and ADO. For each kind, one routine loads an object's values onto a Command as
' input parameters in a fixed order, and another walks a Recordset into a fresh typed collection,
' turning database Nulls into sentinel values. The parameter lists leave out the primary key that
' the reading routines fill in. Every routine renames errors that come from this assembly with its
' own method name and raises them again, and the reading routines skip errors for fields that are
' missing.
Option Strict Off
Option Explicit On

Imports ADODB
Imports GALNETECDA
Imports GalneRen

Partial Public Class clsQTACBL

    ''' <summary>
    ''' Appends the previous-employment values to the command as input parameters. ADO binds
    ''' parameters by position unless named binding is turned on, so the append order must match the
    ''' parameter order in the command text. It returns True or raises; it never returns False.
    ''' </summary>
    Private Function AppendPreviousEmploymentQueryParams(ByRef rcmdTorteTec As Command, vobjPreviousEmployment As clsPreviousEmployment) As Boolean
        On Error GoTo ErrorHandler

        With rcmdTorteTec
            .Parameters.Append(.CreateParameter("lngFKEmployee:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjPreviousEmployment.FKEmployee))
            .Parameters.Append(.CreateParameter("lngFKTaxDistrict:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjPreviousEmployment.FKTaxDistrict))
            .Parameters.Append(.CreateParameter("dtmDateLeft:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, , vobjPreviousEmployment.DateLeft))
            ' The object is shared with the caller, so a Nothing string is replaced by "" on the
            ' caller's object too. CreateParameter then always gets a string.
            If vobjPreviousEmployment.TaxCode Is Nothing Then vobjPreviousEmployment.TaxCode = ""
            ' The size argument sets each varchar parameter's declared maximum length: 8 here,
            ' then 35, 1, 15 and 250 for the later strings.
            .Parameters.Append(.CreateParameter("strTaxCode:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 8, vobjPreviousEmployment.TaxCode))
            .Parameters.Append(.CreateParameter("blnCumulativeTaxBasis:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, , vobjPreviousEmployment.CumulativeTaxBasis))
            .Parameters.Append(.CreateParameter("blnStudentLoan:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, , vobjPreviousEmployment.StudentLoan))
            If vobjPreviousEmployment.P453CorrelationID Is Nothing Then vobjPreviousEmployment.P453CorrelationID = ""
            .Parameters.Append(.CreateParameter("strP453CorrelationID:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 35, vobjPreviousEmployment.P453CorrelationID))
            If vobjPreviousEmployment.P453Status Is Nothing Then vobjPreviousEmployment.P453Status = ""
            .Parameters.Append(.CreateParameter("strP453Status:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1, vobjPreviousEmployment.P453Status))
            .Parameters.Append(.CreateParameter("blnPrinted:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, , vobjPreviousEmployment.Printed))
            If vobjPreviousEmployment.TaxRef Is Nothing Then vobjPreviousEmployment.TaxRef = ""
            .Parameters.Append(.CreateParameter("strTaxRef:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 15, vobjPreviousEmployment.TaxRef))
            If vobjPreviousEmployment.EOYP45Part3Error Is Nothing Then vobjPreviousEmployment.EOYP45Part3Error = ""
            .Parameters.Append(.CreateParameter("strEOYP45Part3Error:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 250, vobjPreviousEmployment.EOYP45Part3Error))
            .Parameters.Append(.CreateParameter("lngLastPayPeriod:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjPreviousEmployment.LastPayPeriod))
            .Parameters.Append(.CreateParameter("blnWeekly:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, , vobjPreviousEmployment.Weekly))
            .Parameters.Append(.CreateParameter("dblP11Tax:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjPreviousEmployment.P11Tax))
            .Parameters.Append(.CreateParameter("blnNoPayUntilApril:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, , vobjPreviousEmployment.NoPayUntilApril))
            .Parameters.Append(.CreateParameter("dblP45Tax:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjPreviousEmployment.P45Tax))
            .Parameters.Append(.CreateParameter("dblP45GP:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjPreviousEmployment.P45GP))
            ' A -1 that CopyRstToCollForPreviousEmployment stored for a Null link is sent as the
            ' integer -1, not as Null.
            .Parameters.Append(.CreateParameter("lngFKPreviousEmploymentPreviousYear:", ADODB.DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjPreviousEmployment.FKPreviousEmploymentPreviousYear))
        End With
        ' Return leaves the function before the handler, so the handler only runs after an error.
        Return True

ErrorHandler:
        Dim objError As ErrObject : objError = Err
        ' Only errors whose source is this assembly get the method name, so errors from ADO or
        ' other components keep their own source.
        If objError.Source = My.Application.Info.AssemblyName Then objError.Source = "clsQTACBL.AppendPreviousEmploymentQueryParams"
        ' Raises the error again so the caller sees it with its original number and description.
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
    End Function

    ''' <summary>
    ''' Reads every row of the recordset into a new clsPreviousEmployments, one item per row, and
    ''' hands it back through rcol. It returns True when at least one row was copied and False when
    ''' the recordset was empty.
    ''' </summary>
    Private Function CopyRstToCollForPreviousEmployment(ByRef rst As Recordset, ByRef rcol As clsPreviousEmployments) As Boolean
        On Error GoTo ErrorHandler

        ' A new collection is built, so items the caller's rcol already held are dropped, not
        ' merged.
        Dim col As New clsPreviousEmployments
        Dim obj As New clsPreviousEmployment

        With rst
            ' An empty recordset has BOF and EOF both true, so this check separates "no rows" from
            ' "rows to copy".
            If Not .BOF Then
                ' Rewinds the cursor so rows the caller has already moved past are still copied.
                ' The recordset is left at EOF afterwards.
                .MoveFirst()
                Do While Not .EOF
                    ' Add returns the new item, which is filled in field by field below.
                    obj = col.Add("")
                    ' Null keys and integers become -1, Null strings "", Null booleans False and
                    ' Null doubles 0. For example, a row with lngFKTaxDistrict Null and dblP45Tax
                    ' 1234.5 gives FKTaxDistrict -1 and P45Tax 1234.5.
                    If IsDBNull(.Fields("lngPKPreviousEmployment").Value) Then obj.PKPreviousEmployment = -1 Else obj.PKPreviousEmployment = .Fields("lngPKPreviousEmployment").Value
                    If IsDBNull(.Fields("lngFKEmployee").Value) Then obj.FKEmployee = -1 Else obj.FKEmployee = .Fields("lngFKEmployee").Value
                    If IsDBNull(.Fields("lngFKTaxDistrict").Value) Then obj.FKTaxDistrict = -1 Else obj.FKTaxDistrict = .Fields("lngFKTaxDistrict").Value
                    ' A Null leaving date becomes 1 January 1800, which stands in for "no date".
                    If IsDBNull(.Fields("dtmDateLeft").Value) Then obj.DateLeft = #1/1/1800# Else obj.DateLeft = .Fields("dtmDateLeft").Value
                    If IsDBNull(.Fields("strTaxCode").Value) Then obj.TaxCode = "" Else obj.TaxCode = .Fields("strTaxCode").Value
                    If IsDBNull(.Fields("blnCumulativeTaxBasis").Value) Then obj.CumulativeTaxBasis = False Else obj.CumulativeTaxBasis = .Fields("blnCumulativeTaxBasis").Value
                    If IsDBNull(.Fields("blnStudentLoan").Value) Then obj.StudentLoan = False Else obj.StudentLoan = .Fields("blnStudentLoan").Value
                    If IsDBNull(.Fields("strP453CorrelationID").Value) Then obj.P453CorrelationID = "" Else obj.P453CorrelationID = .Fields("strP453CorrelationID").Value
                    If IsDBNull(.Fields("strP453Status").Value) Then obj.P453Status = "" Else obj.P453Status = .Fields("strP453Status").Value
                    If IsDBNull(.Fields("blnPrinted").Value) Then obj.Printed = False Else obj.Printed = .Fields("blnPrinted").Value
                    If IsDBNull(.Fields("strTaxRef").Value) Then obj.TaxRef = "" Else obj.TaxRef = .Fields("strTaxRef").Value
                    If IsDBNull(.Fields("strEOYP45Part3Error").Value) Then obj.EOYP45Part3Error = "" Else obj.EOYP45Part3Error = .Fields("strEOYP45Part3Error").Value
                    If IsDBNull(.Fields("lngLastPayPeriod").Value) Then obj.LastPayPeriod = -1 Else obj.LastPayPeriod = .Fields("lngLastPayPeriod").Value
                    If IsDBNull(.Fields("blnWeekly").Value) Then obj.Weekly = False Else obj.Weekly = .Fields("blnWeekly").Value
                    ' A Null amount and a stored 0 both come out as 0, so callers cannot tell them
                    ' apart.
                    If IsDBNull(.Fields("dblP11Tax").Value) Then obj.P11Tax = 0 Else obj.P11Tax = .Fields("dblP11Tax").Value
                    If IsDBNull(.Fields("blnNoPayUntilApril").Value) Then obj.NoPayUntilApril = False Else obj.NoPayUntilApril = .Fields("blnNoPayUntilApril").Value
                    If IsDBNull(.Fields("dblP45Tax").Value) Then obj.P45Tax = 0 Else obj.P45Tax = .Fields("dblP45Tax").Value
                    If IsDBNull(.Fields("dblP45GP").Value) Then obj.P45GP = 0 Else obj.P45GP = .Fields("dblP45GP").Value
                    If IsDBNull(.Fields("lngFKPreviousEmploymentPreviousYear").Value) Then obj.FKPreviousEmploymentPreviousYear = -1 Else obj.FKPreviousEmploymentPreviousYear = .Fields("lngFKPreviousEmploymentPreviousYear").Value
                    .MoveNext()
                Loop
                obj = Nothing
                CopyRstToCollForPreviousEmployment = True
            Else
                ' rcol is still replaced below, with an empty collection in this case.
                CopyRstToCollForPreviousEmployment = False
            End If
        End With

        ' rcol now refers to the same collection object, so clearing col during cleanup does not
        ' empty it.
        rcol = col

CleanUpAndExit:
        obj = Nothing : col = Nothing
        Exit Function

ErrorHandler:

        Dim objError As ErrObject : objError = Err
        ' 3265 is ADO's item-not-found error, raised when a named field is not in the recordset.
        ' Resume Next skips that single-line If, so the property keeps the value the new item
        ' started with, and copying goes on.
        If objError.Number = 3265 Then
            Resume Next
        End If
        ' Here the source is compared with the application title, ignoring case, while the
        ' parameter routines compare it with the assembly name.
        If UCase(objError.Source) = UCase(My.Application.Info.Title) Then objError.Source = "clsQTACBL.CopyRstToCollForPreviousEmployment"
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing

    End Function

    ''' <summary>
    ''' Appends the printer's device name, port, default flag and previous-year link in the
    ''' positional order the command expects. It returns True or raises.
    ''' </summary>
    Private Function AppendPrinterQueryParams(ByRef rcmdTorteTec As Command, vobjPrinter As clsPrinter) As Boolean
        On Error GoTo ErrorHandler

        With rcmdTorteTec
            ' As with the other strings, a Nothing value is written back to the caller's object as
            ' "".
            If vobjPrinter.DeviceName Is Nothing Then vobjPrinter.DeviceName = ""
            ' Device name and port are each declared with a maximum length of 255 characters.
            .Parameters.Append(.CreateParameter("strDeviceName:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 255, vobjPrinter.DeviceName))
            If vobjPrinter.Port Is Nothing Then vobjPrinter.Port = ""
            .Parameters.Append(.CreateParameter("strPort:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 255, vobjPrinter.Port))
            .Parameters.Append(.CreateParameter("blnDefaultPrinter:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, , vobjPrinter.DefaultPrinter))
            .Parameters.Append(.CreateParameter("lngFKPrinterPreviousYear:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjPrinter.FKPrinterPreviousYear))
        End With
        Return True

ErrorHandler:
        Dim objError As ErrObject : objError = Err
        If objError.Source = My.Application.Info.AssemblyName Then objError.Source = "clsQTACBL.AppendPrinterQueryParams"
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
    End Function

    ''' <summary>
    ''' Works like CopyRstToCollForPreviousEmployment for printers: it returns True with one item
    ''' per row, or False with an empty collection, and in both cases it replaces rcol.
    ''' </summary>
    Private Function CopyRstToCollForPrinter(ByRef rst As Recordset, ByRef rcol As clsPrinters) As Boolean
        On Error GoTo ErrorHandler

        Dim col As New clsPrinters
        Dim obj As New clsPrinter

        With rst
            If Not .BOF Then
                .MoveFirst()
                Do While Not .EOF
                    obj = col.Add("")
                    ' A row with lngPKPrinter 7 and a Null strPort gives PKPrinter 7 and Port "".
                    If IsDBNull(.Fields("lngPKPrinter").Value) Then obj.PKPrinter = -1 Else obj.PKPrinter = .Fields("lngPKPrinter").Value
                    If IsDBNull(.Fields("strDeviceName").Value) Then obj.DeviceName = "" Else obj.DeviceName = .Fields("strDeviceName").Value
                    If IsDBNull(.Fields("strPort").Value) Then obj.Port = "" Else obj.Port = .Fields("strPort").Value
                    If IsDBNull(.Fields("blnDefaultPrinter").Value) Then obj.DefaultPrinter = False Else obj.DefaultPrinter = .Fields("blnDefaultPrinter").Value
                    ' -1 marks "no previous-year printer". A later call to
                    ' AppendPrinterQueryParams sends it as the integer -1.
                    If IsDBNull(.Fields("lngFKPrinterPreviousYear").Value) Then obj.FKPrinterPreviousYear = -1 Else obj.FKPrinterPreviousYear = .Fields("lngFKPrinterPreviousYear").Value
                    .MoveNext()
                Loop
                obj = Nothing
                CopyRstToCollForPrinter = True
            Else
                CopyRstToCollForPrinter = False
            End If
        End With

        rcol = col

CleanUpAndExit:
        obj = Nothing : col = Nothing
        Exit Function

ErrorHandler:

        Dim objError As ErrObject : objError = Err
        ' A missing column is skipped and the loop carries on with the same row's next field.
        If objError.Number = 3265 Then
            Resume Next
        End If
        ' Errors whose source is something other than the application title keep their source when
        ' raised again.
        If UCase(objError.Source) = UCase(My.Application.Info.Title) Then objError.Source = "clsQTACBL.CopyRstToCollForPrinter"
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing

    End Function

    ''' <summary>
    ''' Appends the printer link, report link, the two margin offsets and the previous-year link in
    ''' the positional order the command expects. It returns True or raises.
    ''' </summary>
    Private Function AppendPrinterReportQueryParams(ByRef rcmdTorteTec As Command, vobjPrinterReport As clsPrinterReport) As Boolean
        On Error GoTo ErrorHandler

        With rcmdTorteTec
            .Parameters.Append(.CreateParameter("lngFKPrinter:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjPrinterReport.FKPrinter))
            .Parameters.Append(.CreateParameter("lngFKReport:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjPrinterReport.FKReport))
            ' Margin offsets are sent as doubles just as the object holds them, with no rounding
            ' or unit change here.
            .Parameters.Append(.CreateParameter("dblMarginOffsetTop:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjPrinterReport.MarginOffsetTop))
            .Parameters.Append(.CreateParameter("dblMarginOffsetLeft:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjPrinterReport.MarginOffsetLeft))
            .Parameters.Append(.CreateParameter("lngFKPrinterReportPreviousYear:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjPrinterReport.FKPrinterReportPreviousYear))
        End With
        Return True

ErrorHandler:
        Dim objError As ErrObject : objError = Err
        If objError.Source = My.Application.Info.AssemblyName Then objError.Source = "clsQTACBL.AppendPrinterReportQueryParams"
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
    End Function

    ''' <summary>
    ''' Works like the other reading routines for printer-report rows: a fresh collection, one item
    ''' per row, and True only when rows exist.
    ''' </summary>
    Private Function CopyRstToCollForPrinterReport(ByRef rst As Recordset, ByRef rcol As clsPrinterReports) As Boolean
        On Error GoTo ErrorHandler

        Dim col As New clsPrinterReports
        Dim obj As New clsPrinterReport

        With rst
            If Not .BOF Then
                .MoveFirst()
                Do While Not .EOF
                    obj = col.Add("")
                    If IsDBNull(.Fields("lngPKPrinterReport").Value) Then obj.PKPrinterReport = -1 Else obj.PKPrinterReport = .Fields("lngPKPrinterReport").Value
                    If IsDBNull(.Fields("lngFKPrinter").Value) Then obj.FKPrinter = -1 Else obj.FKPrinter = .Fields("lngFKPrinter").Value
                    If IsDBNull(.Fields("lngFKReport").Value) Then obj.FKReport = -1 Else obj.FKReport = .Fields("lngFKReport").Value
                    ' A Null margin offset becomes 0, the same value as a stored zero offset.
                    If IsDBNull(.Fields("dblMarginOffsetTop").Value) Then obj.MarginOffsetTop = 0 Else obj.MarginOffsetTop = .Fields("dblMarginOffsetTop").Value
                    If IsDBNull(.Fields("dblMarginOffsetLeft").Value) Then obj.MarginOffsetLeft = 0 Else obj.MarginOffsetLeft = .Fields("dblMarginOffsetLeft").Value
                    ' -1 marks a missing previous-year link, as it does for the other keys.
                    If IsDBNull(.Fields("lngFKPrinterReportPreviousYear").Value) Then obj.FKPrinterReportPreviousYear = -1 Else obj.FKPrinterReportPreviousYear = .Fields("lngFKPrinterReportPreviousYear").Value
                    .MoveNext()
                Loop
                obj = Nothing
                CopyRstToCollForPrinterReport = True
            Else
                CopyRstToCollForPrinterReport = False
            End If
        End With

        rcol = col

CleanUpAndExit:
        obj = Nothing : col = Nothing
        Exit Function

ErrorHandler:

        Dim objError As ErrObject : objError = Err
        ' Only the missing-field error is skipped. Any other error is renamed below and raised
        ' again, so the function does not return a value.
        If objError.Number = 3265 Then
            Resume Next
        End If
        ' The source is matched against the application title, ignoring case, before it is
        ' replaced with this method's name.
        If UCase(objError.Source) = UCase(My.Application.Info.Title) Then objError.Source = "clsQTACBL.CopyRstToCollForPrinterReport"
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing

    End Function

End Class
