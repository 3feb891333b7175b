' Moves rows from ADO recordsets into typed collections and appends input parameters to ADO
' commands, as private helpers of clsQTACBL. The three copy functions share one pattern. Each
' builds a new collection locally, walks the recordset from its first row and adds one item per
' row. Null columns become -1, "" or False, and the finished collection goes back through the
' ByRef argument. The Append functions add parameters to a Command in a fixed order, so they must
' run before the command is executed. Every function sets the error Source to its own name when
' the error came from this application, then raises it again.
Option Strict Off
Option Explicit On

Imports ADODB
Imports ADODB.DataTypeEnum
Imports ADODB.ParameterDirectionEnum
Imports GALNETECDA
Imports GalneRen

Partial Public Class clsQTACBL

    ''' <summary>
    ''' Returns True when the recordset had at least one row and False when it was empty; rcol
    ''' receives the built collection in both cases. A column missing from the recordset raises
    ''' error 3265, which the handler skips over, so the copy keeps going instead of failing. For
    ''' any other error rcol is left as the caller passed it, because the assignment to rcol comes
    ''' after the loop.
    ''' </summary>
    Private Function CopyRstToCollForVariant(ByRef rst As Recordset, ByRef rcol As clsVariants) As Boolean

        'Generic function to move all the returned records in the passed recordset
        'to the passed collection.
        'The returned records must be all be based on the same table/stored procedure
        'as the passed collection is based on.
        'The collection MUST contain a Private or Public variable named cobjInfo
        'that is of the type of a corresponding clsxxxxx object which contains a
        'corresponding Public property for each field in the table/stored procedure columns.

        On Error GoTo PROC_ERR

        ' Built separately from rcol so the caller's collection is only replaced once the whole
        ' recordset has been read.
        Dim col As New clsVariants
        ' The New instance is only a placeholder; pobjVariant is reassigned to whatever col.Add
        ' returns for each row, and every property below is set through that reference.
        Dim pobjVariant As New clsVariant
        Dim fOK As Boolean

        With rst
            ' An empty recordset has BOF true, so the loop is skipped, fOK stays False and the
            ' caller still gets an empty collection.
            If Not .BOF Then
                ' MoveFirst makes the copy start at the first row whatever position the caller
                ' left the cursor in.
                .MoveFirst()
                Do While Not .EOF

                    ' Every row is added with the same empty key, so rows are told apart only by
                    ' the properties set below, not by key.
                    pobjVariant = col.Add("")

                    ' Numeric key columns that are null become -1. For example, a row whose
                    ' lngPKVariant is null ends up with PKVariant = -1 rather than 0.
                    If IsDBNull(.Fields("lngPKVariant").Value) Then
                        pobjVariant.PKVariant = CLng("-1")
                    Else
                        pobjVariant.PKVariant = .Fields("lngPKVariant").Value
                    End If

                    If IsDBNull(.Fields("lngVariantType").Value) Then
                        pobjVariant.VariantType = CLng("-1")
                    Else
                        pobjVariant.VariantType = .Fields("lngVariantType").Value
                    End If

                    If IsDBNull(.Fields("strApplicationTitle").Value) Then
                        pobjVariant.ApplicationTitle = ""
                    Else
                        pobjVariant.ApplicationTitle = .Fields("strApplicationTitle").Value
                    End If

                    ' Null boolean flags default to False, so a lock or link flag is treated as
                    ' off when the column has no value.
                    If IsDBNull(.Fields("blnEnableVPLink").Value) Then
                        pobjVariant.EnableVPLink = False
                    Else
                        pobjVariant.EnableVPLink = .Fields("blnEnableVPLink").Value
                    End If

                    If IsDBNull(.Fields("strVPFileLocation").Value) Then
                        pobjVariant.VPFileLocation = ""
                    Else
                        pobjVariant.VPFileLocation = .Fields("strVPFileLocation").Value
                    End If

                    If IsDBNull(.Fields("blnVPImportLocked").Value) Then
                        pobjVariant.VPImportLocked = False
                    Else
                        pobjVariant.VPImportLocked = .Fields("blnVPImportLocked").Value
                    End If

                    If IsDBNull(.Fields("blnBatchImportLocked").Value) Then
                        pobjVariant.BatchImportLocked = False
                    Else
                        pobjVariant.BatchImportLocked = .Fields("blnBatchImportLocked").Value
                    End If

                    If IsDBNull(.Fields("strBatchLockedUser").Value) Then
                        pobjVariant.BatchLockedUser = ""
                    Else
                        pobjVariant.BatchLockedUser = .Fields("strBatchLockedUser").Value
                    End If

                    If IsDBNull(.Fields("strBatchPath").Value) Then
                        pobjVariant.BatchPath = ""
                    Else
                        pobjVariant.BatchPath = .Fields("strBatchPath").Value
                    End If

                    If IsDBNull(.Fields("strImportFilePath").Value) Then
                        pobjVariant.ImportFilePath = ""
                    Else
                        pobjVariant.ImportFilePath = .Fields("strImportFilePath").Value
                    End If

                    If IsDBNull(.Fields("strPaySSFilePath").Value) Then
                        pobjVariant.PaySSFilePath = ""
                    Else
                        pobjVariant.PaySSFilePath = .Fields("strPaySSFilePath").Value
                    End If

                    If IsDBNull(.Fields("strCSVEmployeeImportPath").Value) Then
                        pobjVariant.CSVEmployeeImportPath = ""
                    Else
                        pobjVariant.CSVEmployeeImportPath = .Fields("strCSVEmployeeImportPath").Value
                    End If

                    If IsDBNull(.Fields("strCSVCompanyExportPath").Value) Then
                        pobjVariant.CSVCompanyExportPath = ""
                    Else
                        pobjVariant.CSVCompanyExportPath = .Fields("strCSVCompanyExportPath").Value
                    End If

                    If IsDBNull(.Fields("strCompanyName").Value) Then
                        pobjVariant.CompanyName = ""
                    Else
                        pobjVariant.CompanyName = .Fields("strCompanyName").Value
                    End If

                    If IsDBNull(.Fields("strTelephoneNumber").Value) Then
                        pobjVariant.TelephoneNumber = ""
                    Else
                        pobjVariant.TelephoneNumber = .Fields("strTelephoneNumber").Value
                    End If

                    If IsDBNull(.Fields("strRenewWebsite").Value) Then
                        pobjVariant.RenewWebsite = ""
                    Else
                        pobjVariant.RenewWebsite = .Fields("strRenewWebsite").Value
                    End If

                    If IsDBNull(.Fields("strOrderformWebsite").Value) Then
                        pobjVariant.OrderformWebsite = ""
                    Else
                        pobjVariant.OrderformWebsite = .Fields("strOrderformWebsite").Value
                    End If

                    If IsDBNull(.Fields("strBulletinWebsite").Value) Then
                        pobjVariant.BulletinWebsite = ""
                    Else
                        pobjVariant.BulletinWebsite = .Fields("strBulletinWebsite").Value
                    End If

                    ' Same -1 default as the other numeric keys. A variant whose
                    ' lngFKVariantPreviousYear is null therefore gets FKVariantPreviousYear = -1.
                    If IsDBNull(.Fields("lngFKVariantPreviousYear").Value) Then
                        pobjVariant.FKVariantPreviousYear = CLng("-1")
                    Else
                        pobjVariant.FKVariantPreviousYear = .Fields("lngFKVariantPreviousYear").Value
                    End If

                    .MoveNext()
                Loop

                ' Releases only this local reference; the item itself stays in col.
                pobjVariant = Nothing

                fOK = True
            Else
                'Empty recordset
                'return a blank collection
                fOK = False
            End If
        End With

        ' Assigned even when fOK is False, so callers can always iterate rcol after a successful
        ' call.
        rcol = col

        pobjVariant = Nothing
        col = Nothing

        CopyRstToCollForVariant = fOK

        Exit Function

PROC_ERR:

        ' Only error 3265 is resumed. Execution carries on after the statement that failed, so the
        ' remaining fields and rows are still copied.
        If Err.Number = 3265 Then
            'Item cannot be found in the collection
            Resume Next
        Else
            With Err
                ' Compared without regard to case. Errors raised inside this application get this
                ' method's name as their Source, while errors from ADO or other components keep
                ' their own Source.
                If UCase(.Source) = UCase(My.Application.Info.Title) Then
                    .Source = "clsQTACBL.CopyRstToCollForVariant"
                End If
                ' Raising again with the same number and description passes the error on to the
                ' caller.
                .Raise(.Number, .Source, .Description)
            End With
        End If

    End Function

    ''' <summary>
    ''' Follows the same steps, return value and 3265 handling as CopyRstToCollForVariant, but fills
    ''' automated report items. Null foreign keys, report ID and ReportAction become -1, and a null
    ''' blnYTD becomes False.
    ''' </summary>
    Private Function CopyRstToCollForAutomatedReport(ByRef rst As Recordset, ByRef rcol As clsAutomatedReports) As Boolean

        'Generic function to move all the returned AutomatedReports in the passed recordset
        'to the passed collection.
        'The returned records must be all be based on the same table/stored procedure
        'as the passed collection is based on.
        'The collection MUST contain a Private or Public variable named cobjInfo
        'that is of the type of a corresponding clsxxxxx object which contains a
        'corresponding Public property for each field in the table/stored procedure columns.

        On Error GoTo PROC_ERR

        Dim col As New clsAutomatedReports
        Dim pobjAutomatedReport As New clsAutomatedReport
        Dim fOK As Boolean

        With rst
            If Not .BOF Then
                .MoveFirst()
                Do While Not .EOF

                    ' Each row is added with an empty key; the returned item is filled in through
                    ' pobjAutomatedReport.
                    pobjAutomatedReport = col.Add("")

                    If IsDBNull(.Fields("lngPKAutomatedReport").Value) Then
                        pobjAutomatedReport.PKAutomatedReport = CLng("-1")
                    Else
                        pobjAutomatedReport.PKAutomatedReport = .Fields("lngPKAutomatedReport").Value
                    End If

                    If IsDBNull(.Fields("lngFKCompany").Value) Then
                        pobjAutomatedReport.FKCompany = CLng("-1")
                    Else
                        pobjAutomatedReport.FKCompany = .Fields("lngFKCompany").Value
                    End If

                    If IsDBNull(.Fields("lngFKPayFrequency").Value) Then
                        pobjAutomatedReport.FKPayFrequency = CLng("-1")
                    Else
                        pobjAutomatedReport.FKPayFrequency = .Fields("lngFKPayFrequency").Value
                    End If

                    If IsDBNull(.Fields("lngFKReportID").Value) Then
                        pobjAutomatedReport.FKReportID = CLng("-1")
                    Else
                        pobjAutomatedReport.FKReportID = .Fields("lngFKReportID").Value
                    End If

                    If IsDBNull(.Fields("blnYTD").Value) Then
                        pobjAutomatedReport.YTD = False
                    Else
                        pobjAutomatedReport.YTD = .Fields("blnYTD").Value
                    End If

                    ' A null action gives -1, the same default used for the numeric keys above it.
                    If IsDBNull(.Fields("lngReportAction").Value) Then
                        pobjAutomatedReport.ReportAction = CLng("-1")
                    Else
                        pobjAutomatedReport.ReportAction = .Fields("lngReportAction").Value
                    End If
                    .MoveNext()
                Loop

                pobjAutomatedReport = Nothing

                fOK = True
            Else
                'Empty recordset
                'return a blank collection
                fOK = False
            End If
        End With

        ' The caller receives the collection even when it is empty, with the function then
        ' returning False.
        rcol = col

        pobjAutomatedReport = Nothing
        col = Nothing

        CopyRstToCollForAutomatedReport = fOK

        Exit Function

PROC_ERR:

        If Err.Number = 3265 Then
            'Item cannot be found in the collection
            Resume Next
        Else
            With Err
                If UCase(.Source) = UCase(My.Application.Info.Title) Then
                    .Source = "clsQTACBL.CopyRstToCollForAutomatedReport"
                End If
                .Raise(.Number, .Source, .Description)
            End With
        End If

    End Function

    ''' <summary>
    ''' Copies employee rows into a clsEmployeesForCompanys collection, returning True for a
    ''' non-empty recordset and False for an empty one. Unlike the two functions above, it has no
    ''' case for error 3265: a missing column raises an error and rcolEmployees keeps its previous
    ''' value.
    ''' </summary>
    Private Function CopyEmployeesForBatchRstToColl(ByRef rrstEmployees As Recordset, ByRef rcolEmployees As clsEmployeesForCompanys) As Boolean

        'Generic function to move returned employees from the passed recordset to the
        'passed collection.
        'The returned records must be all based on the same table/stored procedure
        'as the passed collection is based on.
        'The collection MUST contain a Private or Public variable named cobjInfo
        'that is of the type of a corresponding clsxxxxx object which contains a
        'corresponding Public property for each field in the table/stored procedure columns.

        On Error GoTo PROC_ERR

        Dim colEmployees As New clsEmployeesForCompanys
        Dim objEmployeeForCompany As New clsEmployeesForCompany
        Dim fOK As Boolean

        ' Same BOF check as above: an empty recordset skips the loop and still hands back an empty
        ' collection.
        With rrstEmployees
            If Not .BOF Then
                .MoveFirst()
                Do While Not .EOF
                    objEmployeeForCompany = colEmployees.Add("")
                    ' Assigned directly with no null check, so lngPKEmployee is expected to hold a
                    ' value in every row.
                    objEmployeeForCompany.PKEmployee = .Fields("lngPKEmployee").Value
                    ' Concatenating with "" turns a DBNull column into an empty string in VB, so
                    ' these text fields need no IsDBNull test. For example, a null strTradingName
                    ' gives TradingName = "".
                    objEmployeeForCompany.StaffNo = "" & .Fields("strStaffNO").Value
                    objEmployeeForCompany.Surname = "" & .Fields("strSurname").Value
                    objEmployeeForCompany.Forenames = "" & .Fields("strForenames").Value
                    objEmployeeForCompany.TradingName = "" & .Fields("strTradingName").Value
                    objEmployeeForCompany.PartnershipName = "" & .Fields("strPartnershipName").Value

                    .MoveNext()
                Loop

                objEmployeeForCompany = Nothing

                fOK = True
            Else
                'Empty rrstEmployees
                'return a blank collection
                fOK = False
            End If
        End With

        ' Assigned only after every row has been copied, because any error jumps to PROC_ERR
        ' before this line.
        rcolEmployees = colEmployees

        objEmployeeForCompany = Nothing
        colEmployees = Nothing

        CopyEmployeesForBatchRstToColl = fOK

        Exit Function

' Every error is raised again here, including 3265, so a missing or misspelled column name stops
' the whole copy.
PROC_ERR:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyEmployeesForBatchRstToColl"
            End If
            .Raise(.Number, .Source, .Description)
        End With

    End Function

    ''' <summary>
    ''' Appends 22 input parameters describing one pay addition or deduction to rcmdTorteTec, in the
    ''' order the command expects them. The function either returns True or raises an error, so it
    ''' never returns False. Parameters appended before an error stay on the command.
    ''' </summary>
    Private Function AppendPayAddDedQueryParams(ByRef rcmdTorteTec As Command, vobjPayAdditionDeduction As clsPayAdditionDeduction) As Boolean

        'Generic function for the passed command to add its associated parameters

        On Error GoTo PROC_ERR

        ' Size 0 is used for the fixed-size numeric and boolean types. Only the three adVarChar
        ' parameters give an explicit maximum length.
        With rcmdTorteTec
            .Parameters.Append(.CreateParameter("lngFKPay:", adInteger, adParamInput, 0, vobjPayAdditionDeduction.FKPay))
            .Parameters.Append(.CreateParameter("lngFKAdditionDeduction:", adInteger, adParamInput, 0, vobjPayAdditionDeduction.FKAdditionDeduction))
            .Parameters.Append(.CreateParameter("blnHours:", adBoolean, adParamInput, 0, vobjPayAdditionDeduction.Hours))
            .Parameters.Append(.CreateParameter("dblNumberOfHours:", adDouble, adParamInput, 0, vobjPayAdditionDeduction.NumberOfHours))
            .Parameters.Append(.CreateParameter("dblRate:", adDouble, adParamInput, 0, vobjPayAdditionDeduction.Rate))
            .Parameters.Append(.CreateParameter("dblAmount:", adDouble, adParamInput, 0, vobjPayAdditionDeduction.Amount))
            .Parameters.Append(.CreateParameter("dblGrossedUpAmount:", adDouble, adParamInput, 0, vobjPayAdditionDeduction.GrossedUpAmount))
            .Parameters.Append(.CreateParameter("dblBFLoanAmount:", adDouble, adParamInput, 0, vobjPayAdditionDeduction.BFLoanAmount))
            .Parameters.Append(.CreateParameter("dblBFLoanDeduction:", adDouble, adParamInput, 0, vobjPayAdditionDeduction.BFLoanDeduction))
            .Parameters.Append(.CreateParameter("lngFKLUPaymentMethod:", adInteger, adParamInput, 0, vobjPayAdditionDeduction.FKLUPaymentMethod))
            .Parameters.Append(.CreateParameter("lngFKBankAccount:", adInteger, adParamInput, 0, vobjPayAdditionDeduction.FKBankAccount))
            ' Passed as adInteger, unlike the other bln parameters, which use adBoolean.
            .Parameters.Append(.CreateParameter("blnInvoice:", adInteger, adParamInput, 0, vobjPayAdditionDeduction.Invoice))
            .Parameters.Append(.CreateParameter("blnCISDedn:", adBoolean, adParamInput, 0, vobjPayAdditionDeduction.CISDedn))
            ' A Nothing reference is replaced by "" on the passed object itself, so the caller's
            ' object also holds "" after this call.
            If vobjPayAdditionDeduction.PayandBillRef Is Nothing Then vobjPayAdditionDeduction.PayandBillRef = ""
            ' The 15 here is the declared maximum length of PayandBillRef.
            .Parameters.Append(.CreateParameter("strPayandBillRef:", adVarChar, adParamInput, 15, vobjPayAdditionDeduction.PayandBillRef))
            .Parameters.Append(.CreateParameter("blnUmbrellaExp:", adBoolean, adParamInput, 0, vobjPayAdditionDeduction.UmbrellaExp))
            .Parameters.Append(.CreateParameter("lngInvoiceNumber:", adInteger, adParamInput, 0, vobjPayAdditionDeduction.InvoiceNumber))
            ' Same replacement of Nothing by "" on the caller's object, done before the
            ' 90-character VarName parameter is created.
            If vobjPayAdditionDeduction.VarName Is Nothing Then vobjPayAdditionDeduction.VarName = ""
            .Parameters.Append(.CreateParameter("strVarName:", adVarChar, adParamInput, 90, vobjPayAdditionDeduction.VarName))
            .Parameters.Append(.CreateParameter("lngFKGeneralLedger:", adInteger, adParamInput, 0, vobjPayAdditionDeduction.FKGeneralLedger))
            .Parameters.Append(.CreateParameter("lngFKDepartment:", adInteger, adParamInput, 0, vobjPayAdditionDeduction.FKDepartment))
            .Parameters.Append(.CreateParameter("blnSalaryExchange:", adBoolean, adParamInput, 0, vobjPayAdditionDeduction.SalaryExchange))
            .Parameters.Append(.CreateParameter("dblOriginalRateForVar:", adDouble, adParamInput, 0, vobjPayAdditionDeduction.OriginalRateForVar))
            ' ID is given the same default, then sent as a varchar of length 36.
            If vobjPayAdditionDeduction.ID Is Nothing Then vobjPayAdditionDeduction.ID = ""
            .Parameters.Append(.CreateParameter("strID:", adVarChar, adParamInput, 36, vobjPayAdditionDeduction.ID))

        End With

        AppendPayAddDedQueryParams = True

        Exit Function

PROC_ERR:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.AppendPayAddDedQueryParams"
            End If
            .Raise(.Number, .Source, .Description)
        End With

    End Function

    ''' <summary>
    ''' Appends a single integer key parameter. Any command whose only input is a primary key can
    ''' use it.
    ''' </summary>
    Private Function AppendGenericQueryParamPK(ByRef rcmdTorteTec As Command, vlngPKGeneric As Integer) As Boolean

        'Generic function for the passed command to add its associated parameters

        On Error GoTo PROC_ERR

        With rcmdTorteTec
            ' This is the only parameter added, so the command must expect exactly one input.
            .Parameters.Append(.CreateParameter("lngPKGeneric:", adInteger, adParamInput, 0, vlngPKGeneric))
        End With

        AppendGenericQueryParamPK = True

        Exit Function

PROC_ERR:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.AppendGenericQueryParamPK"
            End If
            .Raise(.Number, .Source, .Description)
        End With

    End Function

    ''' <summary>
    ''' Appends the employee key and then the pay frequency key from a brought-forward pay frequency
    ''' record. Returns True, or raises the error under this method's name.
    ''' </summary>
    Private Function AppendEmployeePayFrequencyBFQueryParams(ByRef rcmdTorteTec As Command, vobjEmployeePayFrequencyBF As clsEmployeePayFrequencyBF) As Boolean

        'Generic function for the passed command to add its associated parameters

        On Error GoTo PROC_ERR

        With rcmdTorteTec
            ' The employee parameter is appended first and the pay frequency second. A command
            ' expecting them the other way round would receive them swapped.
            .Parameters.Append(.CreateParameter("lngFKEmployee:", adInteger, adParamInput, 0, vobjEmployeePayFrequencyBF.FKEmployee))
            .Parameters.Append(.CreateParameter("lngFKLUPayFrequency:", adInteger, adParamInput, 0, vobjEmployeePayFrequencyBF.FKLUPayFrequency))
        End With

        AppendEmployeePayFrequencyBFQueryParams = True

        Exit Function

PROC_ERR:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.AppendEmployeePayFrequencyBFQueryParams"
            End If
            .Raise(.Number, .Source, .Description)
        End With

    End Function

    ''' <summary>
    ''' Appends the same two parameters, in the same order, as
    ''' AppendEmployeePayFrequencyBFQueryParams, but takes them from a clsEmployeePayFrequencyCurr
    ''' object. The same command text can therefore be fed from either class.
    ''' </summary>
    Private Function AppendEmployeePayFrequencyCurrQueryParams(ByRef rcmdTorteTec As Command, vobjEmployeePayFrequencyCurr As clsEmployeePayFrequencyCurr) As Boolean

        'Generic function for the passed command to add its associated parameters

        On Error GoTo PROC_ERR

        With rcmdTorteTec
            ' The order must match that of the BF version: employee first, pay frequency second.
            .Parameters.Append(.CreateParameter("lngFKEmployee:", adInteger, adParamInput, 0, vobjEmployeePayFrequencyCurr.FKEmployee))
            .Parameters.Append(.CreateParameter("lngFKLUPayFrequency:", adInteger, adParamInput, 0, vobjEmployeePayFrequencyCurr.FKLUPayFrequency))
        End With

        AppendEmployeePayFrequencyCurrQueryParams = True

        Exit Function

PROC_ERR:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.AppendEmployeePayFrequencyCurrQueryParams"
            End If
            .Raise(.Number, .Source, .Description)
        End With

    End Function

End Class
