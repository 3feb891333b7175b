Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Linq
Imports GALNETECDA

Partial Public Class clsQTACBL

    'Member Variables
    '***************************************************************************************************************

    Public Function TorteTecUpdateEmployeeP451RTIDetailsForCompany(ByVal vlngFKCompany As Integer, _
                                        ByVal vstrP451CorrelationID As String, ByVal vstrStatus As String) As Boolean

        'Purpose : This function updates Employee P451RTIDetails

        'Dependencies: (External Components e.g. DLLs) None

        Dim lcmdTorteTec As ADODB.Command
        ' This starts at zero, so unless the execute call sets it, the method returns False.
        Dim llngNoOfRecords As Integer
        Dim lblnOK As Boolean

        On Error GoTo PROC_ERR

        'Create the command
        lcmdTorteTec = New ADODB.Command
        lcmdTorteTec.CommandTimeout = TimeDelay

        'Open the Adodb commnd
        With lcmdTorteTec
            'Link ADODB command to QGForms connection
            .ActiveConnection = mcnnTorteTec

            'Set command type to Stored Procedure
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc

            'Add parameter for stored procedure
            .CommandText = "qryUpdateEmployeeP451RTIDetailsForCompany"
            ' ADO binds stored procedure parameters by position, so the order of these appends
            ' must follow the procedure's parameter list.
            .Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, _
                                                ADODB.ParameterDirectionEnum.adParamInput, , _
                                                CInt(vlngFKCompany)))
            .Parameters.Append(.CreateParameter("strP451CorrelationID:", ADODB.DataTypeEnum.adVarChar, _
                                                ADODB.ParameterDirectionEnum.adParamInput, _
                                                Len(vstrP451CorrelationID), vstrP451CorrelationID))
            ' The status is declared with size 1, so it is passed as a single-character code.
            .Parameters.Append(.CreateParameter("strStatus:", ADODB.DataTypeEnum.adVarChar, _
                                                ADODB.ParameterDirectionEnum.adParamInput, 1, _
                                                CStr(vstrStatus)))

        End With

        'Execute the command
        lblnOK = mobjQtacDA.QtacExecuteCommand(lcmdTorteTec, llngNoOfRecords, "")

        'Destroy the command
        lcmdTorteTec = Nothing

        'Set success return
        If llngNoOfRecords = 0 Then

            ' A command that runs without error but affects no rows is still reported as failure.
            lblnOK = False
        End If

        ' Returning here keeps the success path from running into the error handler below.
        Return lblnOK

PROC_ERR:
        With Err()
            ' Errors raised inside this application carry its title as Source, and those are
            ' relabelled with this method's name. Errors from other components keep their own
            ' source. The error is then raised again, so failures reach the caller as errors and
            ' never as a False return.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecUpdateEmployeeP451RTIDetailsForCompany"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    '***************************************************************************************************************

    Public Function TorteTecUpdateEmployeeASPPRTIDetails(ByVal vlngFKRTILog As Integer, ByVal vstrStatus As String) As Boolean

        'Purpose : This function updates Employee ASPP RTI details

        'Dependencies: (External Components e.g. DLLs) None

        Dim lcmdTorteTec As ADODB.Command
        ' This starts at zero, so unless the execute call sets it, the method returns False.
        Dim llngNoOfRecords As Integer
        Dim lblnOK As Boolean

        On Error GoTo PROC_ERR

        'Create the command
        lcmdTorteTec = New ADODB.Command
        lcmdTorteTec.CommandTimeout = TimeDelay

        'Open the Adodb commnd
        With lcmdTorteTec
            'Link ADODB command to QGForms connection
            .ActiveConnection = mcnnTorteTec

            'Set command type to Stored Procedure
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc

            'Add parameter for stored procedure
            .CommandText = "qryUpdateEmployeeASPPRTIDetails"
            .Parameters.Append(.CreateParameter("lngFKRTILog:", ADODB.DataTypeEnum.adInteger, _
                                                ADODB.ParameterDirectionEnum.adParamInput, , _
                                                CInt(vlngFKRTILog)))
            ' The status is declared with size 1, so it is passed as a single-character code.
            .Parameters.Append(.CreateParameter("strStatus:", ADODB.DataTypeEnum.adVarChar, _
                                                ADODB.ParameterDirectionEnum.adParamInput, 1, _
                                                CStr(vstrStatus)))

        End With

        'Execute the command
        lblnOK = mobjQtacDA.QtacExecuteCommand(lcmdTorteTec, llngNoOfRecords, "")

        'Destroy the command
        lcmdTorteTec = Nothing

        'Set success return
        If llngNoOfRecords = 0 Then

            ' A command that runs without error but affects no rows is still reported as failure.
            lblnOK = False
        End If

        ' Returning here keeps the success path from running into the error handler below.
        Return lblnOK

PROC_ERR:
        With Err()
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecUpdateEmployeeASPPRTIDetails"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    '***************************************************************************************************************

    Public Function QTACSelectP46VariantForEmployeeRst(ByVal vlngFKEmployee As Integer, ByVal vstrStatus As String, _
                                                        ByRef rRst As ADODB.Recordset, _
                                                        ByVal vintSelectOption As qgP46SelectOptions) As Boolean

        'Purpose : This query selects PENDING or SUBMITTED P46 declarations for given employee

        'Dependencies: (External Components e.g. DLLs) None

        Dim lcmdTorteTec As ADODB.Command
        Dim llngNoOfRecords As Integer

        On Error GoTo PROC_ERR

        'Set up to retrieve data to resource
        rRst = New ADODB.Recordset
        ' Any recordset the caller passed in is replaced. The caller gets this new one back even
        ' when the function returns False.
        With rRst
            .CursorLocation = CursorLocationProperty
            ' A keyset cursor gives a real RecordCount, and the success test below depends on it.
            ' A forward-only cursor would report -1, so no rows would ever count as found.
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        'Create the command
        lcmdTorteTec = New ADODB.Command
        lcmdTorteTec.CommandTimeout = TimeDelay

        'Open the Adodb commnd
        With lcmdTorteTec
            'Link ADODB command to QGForms connection
            .ActiveConnection = mcnnTorteTec

            'Set command type to Stored Procedure
            Select Case vintSelectOption
                ' Each option selects its own procedure. All three receive the same employee and
                ' status parameters.
                Case qgP46SelectOptions.qgP46Declaration
                    .CommandText = "qrySelectP46DeclarationForEmployee"
                Case qgP46SelectOptions.qgP46ExPatDeclaration
                    .CommandText = "qrySelectP46ExPatDeclarationForEmployee"
                Case qgP46SelectOptions.qgP46Pension
                    .CommandText = "qrySelectP46PensionForEmployee"
            End Select

            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc

            'Add parameter for stored procedure
            .Parameters.Append(.CreateParameter("lngFKEmployee:", ADODB.DataTypeEnum.adInteger, _
                                                ADODB.ParameterDirectionEnum.adParamInput, , _
                                                CInt(vlngFKEmployee)))
            ' The status is declared with size 1, so it is passed as a single-character code.
            .Parameters.Append(.CreateParameter("strStatus:", ADODB.DataTypeEnum.adVarChar, _
                                                ADODB.ParameterDirectionEnum.adParamInput, 1, _
                                                CStr(vstrStatus)))

        End With

        'Execute the command
        QTACSelectP46VariantForEmployeeRst = mobjQtacDA.QtacGetRecordset(lcmdTorteTec, rRst, 1)

        'Set success return
        If rRst.RecordCount > 0 Then
            ' This overwrites the result of QtacGetRecordset. Success means at least one row, so
            ' an empty result returns False even when the fetch itself worked.
            QTACSelectP46VariantForEmployeeRst = True
        Else
            QTACSelectP46VariantForEmployeeRst = False
        End If

        'Destroy the command
        lcmdTorteTec = Nothing

' Without this exit, a successful run would fall into PROC_ERR and raise again.
PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err()
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.QTACSelectP46VariantForEmployeeRst"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    '***************************************************************************************************************

    Public Function QTACSelectRTIFPSNILettersAndValues(ByVal vlngPKEmployee As Integer, ByVal vlngTaxWM As Integer, _
                                            ByVal vlngFKLUPayFrequency As Integer, _
                                            ByRef rRst As ADODB.Recordset) As Boolean

        'Purpose : This function selects Payroll data for the monthly NI letters and NI values

        'Dependencies: (External Components e.g. DLLs) None

        Dim lcmdTorteTec As ADODB.Command
        Dim llngNoOfRecords As Integer

        On Error GoTo PROC_ERR

        'Set up to retrieve data to resource
        rRst = New ADODB.Recordset
        With rRst
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        'Create the command
        lcmdTorteTec = New ADODB.Command
        lcmdTorteTec.CommandTimeout = TimeDelay

        'Open the Adodb commnd
        With lcmdTorteTec
            'Link ADODB command to QGForms connection
            .ActiveConnection = mcnnTorteTec

            'Set command type to Stored Procedure
            .CommandText = "qryReportP11NIRTI"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc

            'Add parameter for stored procedure
            .Parameters.Append(.CreateParameter("lngPKEmployee:", ADODB.DataTypeEnum.adInteger, _
                                                ADODB.ParameterDirectionEnum.adParamInput, , _
                                                CInt(vlngPKEmployee)))
            .Parameters.Append(.CreateParameter("lngTaxWM:", ADODB.DataTypeEnum.adInteger, _
                                                ADODB.ParameterDirectionEnum.adParamInput, , _
                                                CInt(vlngTaxWM)))
            .Parameters.Append(.CreateParameter("lngFKLUPayFrequency:", ADODB.DataTypeEnum.adInteger, _
                                                ADODB.ParameterDirectionEnum.adParamInput, , _
                                                CInt(vlngFKLUPayFrequency)))
        End With

        'Execute the command
        QTACSelectRTIFPSNILettersAndValues = mobjQtacDA.QtacGetRecordset(lcmdTorteTec, rRst, 1)

        'Set success return
        If rRst.RecordCount > 0 Then

            ' The fetch result is replaced by the row test, so only a non-empty result gives True.
            QTACSelectRTIFPSNILettersAndValues = True
        Else
            QTACSelectRTIFPSNILettersAndValues = False
        End If

        'Destroy the command
        lcmdTorteTec = Nothing

PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err()
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.QTACSelectRTIFPSNILettersAndValues"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    '***************************************************************************************************************

    Public Function QTACSelectPendingSubmissionsForCompany(ByVal vlngFKCompany As Integer, _
                                                ByVal vstrStatus As String, _
                                                ByRef rRst As ADODB.Recordset) As Boolean

        'Purpose : This function returns a recordset of all submissions that have been made for EPS

        'Dependencies: (External Components e.g. DLLs) None

        Dim lcmdTorteTec As ADODB.Command
        Dim llngNoOfRecords As Integer

        On Error GoTo PROC_ERR

        'Set up to retrieve data to resource
        rRst = New ADODB.Recordset
        With rRst
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        'Create the command
        lcmdTorteTec = New ADODB.Command
        lcmdTorteTec.CommandTimeout = TimeDelay

        'Open the Adodb commnd
        With lcmdTorteTec
            'Link ADODB command to QGForms connection
            .ActiveConnection = mcnnTorteTec

            'Set command type to Stored Procedure
            .CommandText = "qrySelectPendingSubmissionsForCompany"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc

            'Add parameter for stored procedure
            .Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, _
                                                ADODB.ParameterDirectionEnum.adParamInput, , _
                                                CInt(vlngFKCompany)))
            ' The status is declared with size 1, so it is passed as a single-character code.
            .Parameters.Append(.CreateParameter("strStatus:", ADODB.DataTypeEnum.adVarChar, _
                                                ADODB.ParameterDirectionEnum.adParamInput, 1, _
                                                CStr(vstrStatus)))

        End With

        'Execute the command
        QTACSelectPendingSubmissionsForCompany = mobjQtacDA.QtacGetRecordset(lcmdTorteTec, rRst, 1)

        'Set success return
        If rRst.RecordCount > 0 Then

            ' The fetch result is replaced by the row test, so only a non-empty result gives True.
            QTACSelectPendingSubmissionsForCompany = True
        Else
            QTACSelectPendingSubmissionsForCompany = False
        End If

        'Destroy the command
        lcmdTorteTec = Nothing

PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err()
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.QTACSelectPendingSubmissionsForCompany"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Returns the company's combined tax and NI total as a whole number through rdblTotalTaxAndNI.
    ''' It returns True when a row comes back, and False with a zero total when none does.
    ''' </summary>
    Public Function QTACSelectCompanyTotalTaxAndNI(ByVal vlngFKCompany As Integer, ByRef rdblTotalTaxAndNI As Integer) As Boolean

        'Purpose : Find total Tax&Ni for a company(P32 report)

        'Dependencies: (External Components e.g. DLLs) None
        Dim lcmdQtac As ADODB.Command
        Dim lrstQtac As ADODB.Recordset
        Dim llngNoOfRecords As Integer
        On Error GoTo PROC_ERR


        lrstQtac = New ADODB.Recordset
        With lrstQtac
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        'Create the command
        lcmdQtac = New ADODB.Command
        lcmdQtac.CommandTimeout = TimeDelay

        'Open the Adodb commnd
        With lcmdQtac
            'Link ADODB command to QGForms connection
            .ActiveConnection = mcnnTorteTec
            'Set command type to Stored Procedure
            .CommandText = "qrySelectCompanyTotalTaxAndNI"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc

            'Add parameter for stored procedure
            .Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, _
                                                ADODB.ParameterDirectionEnum.adParamInput, , _
                                                CInt(vlngFKCompany)))
            ' The output parameter is seeded with the caller's current value, but its value after
            ' execution is never read. The result comes from the recordset below.
            .Parameters.Append(.CreateParameter("dblTotalTaxAndNI:", ADODB.DataTypeEnum.adDouble, _
                                                ADODB.ParameterDirectionEnum.adParamOutput, , _
                                                rdblTotalTaxAndNI))


        End With

        'Execute the command
        QTACSelectCompanyTotalTaxAndNI = mobjQtacDA.QtacGetRecordset(lcmdQtac, lrstQtac, 1)

        'Set success return
        If lrstQtac.RecordCount > 0 Then
            ' This makes sure the total is read from the first row, whatever position the fetch
            ' left the cursor in.
            lrstQtac.MoveFirst()

            ' The total is read from the first row's column, not from the output parameter. CInt
            ' rounds to the nearest whole number, with halves going to the even side, so 1234.5
            ' becomes 1234 and 1235.5 becomes 1236. A null column value makes CInt raise, which
            ' lands in PROC_ERR. The Tax and NI methods map null to zero instead.
            rdblTotalTaxAndNI = CInt(lrstQtac.Fields("dblTotalTaxAndNIForCompany").Value)

            QTACSelectCompanyTotalTaxAndNI = True
        Else
            rdblTotalTaxAndNI = 0
            QTACSelectCompanyTotalTaxAndNI = False
        End If

        'Destroy the command
        lcmdQtac = Nothing

PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err()
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.QTACSelectCompanyTotalTaxAndNI"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function


    ''' <summary>
    ''' Returns the company's tax total as a whole number through rdblTotalTax. A null total gives
    ''' zero with True, and no rows gives zero with False.
    ''' </summary>
    Public Function QTACSelectCompanyTotalTax(ByVal vlngFKCompany As Integer, ByRef rdblTotalTax As Integer) As Boolean


        Dim lcmdQtac As ADODB.Command
        Dim lrstQtac As ADODB.Recordset
        Dim llngNoOfRecords As Integer
        On Error GoTo PROC_ERR


        lrstQtac = New ADODB.Recordset
        With lrstQtac
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        'Create the command
        lcmdQtac = New ADODB.Command
        lcmdQtac.CommandTimeout = TimeDelay

        'Open the Adodb commnd
        With lcmdQtac
            'Link ADODB command to QGForms connection
            .ActiveConnection = mcnnTorteTec
            'Set command type to Stored Procedure
            .CommandText = "qrySelectCompanyTotalTax"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc

            'Add parameter for stored procedure
            .Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, _
                                                ADODB.ParameterDirectionEnum.adParamInput, , _
                                                CInt(vlngFKCompany)))
            ' The output parameter is seeded from rdblTotalTax and never read back. The result is
            ' taken from the returned row.
            .Parameters.Append(.CreateParameter("dblTotalTax:", ADODB.DataTypeEnum.adDouble, _
                                                ADODB.ParameterDirectionEnum.adParamOutput, , _
                                                rdblTotalTax))
        End With

        'Execute the command
        QTACSelectCompanyTotalTax = mobjQtacDA.QtacGetRecordset(lcmdQtac, lrstQtac, 1)

        'Set success return
        If lrstQtac.RecordCount > 0 Then
            lrstQtac.MoveFirst()

            ' This column name carries a leading @ and must match the procedure's result exactly.
            ' A null total is returned as zero, and the method still reports True.
            If IsDBNull(lrstQtac.Fields("@dblTotalTaxForCompany").Value) Then
                rdblTotalTax = 0
            Else

                ' CInt rounds halves to even, so 99.5 becomes 100 and 98.5 becomes 98.
                rdblTotalTax = CInt(lrstQtac.Fields("@dblTotalTaxForCompany").Value)
            End If
            QTACSelectCompanyTotalTax = True

        Else
            rdblTotalTax = 0
            QTACSelectCompanyTotalTax = False
        End If
        'Destroy the recordset and command
        lrstQtac = Nothing
        lcmdQtac = Nothing
PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err()
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.QTACSelectCompanyTotalTax"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Returns the company's NI total as a whole number through rdblTotalNI. A null total gives
    ''' zero with True, and no rows gives zero with False.
    ''' </summary>
    Public Function QTACSelectCompanyTotalNI(ByVal vlngFKCompany As Integer, ByRef rdblTotalNI As Integer) As Boolean


        Dim lcmdQtac As ADODB.Command
        Dim lrstQtac As ADODB.Recordset
        Dim llngNoOfRecords As Integer
        On Error GoTo PROC_ERR


        lrstQtac = New ADODB.Recordset
        With lrstQtac
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        'Create the command
        lcmdQtac = New ADODB.Command
        lcmdQtac.CommandTimeout = TimeDelay

        'Open the Adodb commnd
        With lcmdQtac
            'Link ADODB command to QGForms connection
            .ActiveConnection = mcnnTorteTec
            'Set command type to Stored Procedure
            .CommandText = "qrySelectCompanyTotalNI"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc

            'Add parameter for stored procedure
            .Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, _
                                                ADODB.ParameterDirectionEnum.adParamInput, , _
                                                CInt(vlngFKCompany)))
            ' The output parameter is seeded from rdblTotalNI and never read back. The result is
            ' taken from the returned row.
            .Parameters.Append(.CreateParameter("dblTotalNI:", ADODB.DataTypeEnum.adDouble, _
                                                ADODB.ParameterDirectionEnum.adParamOutput, , _
                                                rdblTotalNI))
        End With

        'Execute the command
        QTACSelectCompanyTotalNI = mobjQtacDA.QtacGetRecordset(lcmdQtac, lrstQtac, 1)

        'Set success return
        If lrstQtac.RecordCount > 0 Then
            lrstQtac.MoveFirst()

            ' This column name carries a leading @ and must match the procedure's result exactly.
            ' A null total is returned as zero, and the method still reports True.
            If IsDBNull(lrstQtac.Fields("@dblTotalNIForCompany").Value) Then
                rdblTotalNI = 0
            Else

                ' CInt rounds halves to even, so 99.5 becomes 100 and 98.5 becomes 98.
                rdblTotalNI = CInt(lrstQtac.Fields("@dblTotalNIForCompany").Value)
            End If
            QTACSelectCompanyTotalNI = True
        Else
            rdblTotalNI = 0
            QTACSelectCompanyTotalNI = False
        End If
        'Destroy the command and recordset
        lcmdQtac = Nothing
        lrstQtac = Nothing
PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err()
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.QTACSelectCompanyTotalNI"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Fills rRst with the company's pay dates between the two given dates. It returns True only
    ''' when at least one row comes back.
    ''' </summary>
    Public Function QTACSelectCompanyPayBetweenDates(ByVal vlngFKCompany As Integer, _
                                            ByVal vdtmPayDateFrom As Date, _
                                            ByVal vdtmPayDateTo As Date, _
                                             ByRef rRst As ADODB.Recordset) As Boolean


        'Purpose : Call Store procedure which select distinct Paydate for Company Pay between given dates

        'Dependencies: (External Components e.g. DLLs) None
        Dim lcmdQtac As ADODB.Command
        Dim llngNoOfRecords As Integer
        On Error GoTo PROC_ERR

        'Set up to retrieve data to resource
        rRst = New ADODB.Recordset
        With rRst
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        'Create the command
        lcmdQtac = New ADODB.Command
        lcmdQtac.CommandTimeout = TimeDelay

        'Open the Adodb commnd
        With lcmdQtac
            'Link ADODB command to QGForms connection
            .ActiveConnection = mcnnTorteTec
            'Set command type to Stored Procedure
            .CommandText = "qrySelectCompanyPayBetweenPayDates"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc

            'Add parameter for stored procedure
            .Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, _
                                                ADODB.ParameterDirectionEnum.adParamInput, , _
                                                CInt(vlngFKCompany)))
            .Parameters.Append(.CreateParameter("dtmPaydateFrom:", ADODB.DataTypeEnum.adDate, _
                                                ADODB.ParameterDirectionEnum.adParamInput, , _
                                                CDate(vdtmPayDateFrom)))
            .Parameters.Append(.CreateParameter("dtmPaydateTo:", ADODB.DataTypeEnum.adDate, _
                                                ADODB.ParameterDirectionEnum.adParamInput, , _
                                               CDate(vdtmPayDateTo)))

        End With

        'Execute the command
        QTACSelectCompanyPayBetweenDates = mobjQtacDA.QtacGetRecordset(lcmdQtac, rRst, 1)

        'Set success return
        If rRst.RecordCount > 0 Then

            ' The fetch result is replaced by the row test, so only a non-empty result gives True.
            QTACSelectCompanyPayBetweenDates = True
        Else
            QTACSelectCompanyPayBetweenDates = False
        End If

        'Destroy the command
        lcmdQtac = Nothing

PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err()
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.QTACSelectCompanyPayBetweenDates"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function


    ''' <summary>
    ''' Fills rcolCompanys with the companies that share the given tax district and reference. The
    ''' collection is filled only when the fetch succeeds. The result is then whatever the copy
    ''' reports, with no row count check.
    ''' </summary>
    Public Function QTACSelectCompaniesWithSameTaxRef(ByVal vlngFKTaxDistrict As Integer, _
                                                  ByVal vstrTaxRef As String, _
                                                  ByRef rcolCompanys As clsCompanys) As Boolean

        'Purpose : Get the companies which has the same Tax ref
        Dim lcmdQtac As ADODB.Command
        Dim lrstQTac As ADODB.Recordset
        Dim llngNoOfRecords As Integer
        On Error GoTo PROC_ERR

        lrstQTac = New ADODB.Recordset
        With lrstQTac
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        'Create the command
        lcmdQtac = New ADODB.Command
        lcmdQtac.CommandTimeout = TimeDelay

        'Open the Adodb commnd
        With lcmdQtac
            'Link ADODB command to QGForms connection
            .ActiveConnection = mcnnTorteTec
            'Set command type to Stored Procedure
            .CommandText = "qrySelectCompaniesWithSameTaxRef"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc

            'Add parameter for stored procedure
            .Parameters.Append(.CreateParameter("lngFKTaxDistrict:", ADODB.DataTypeEnum.adInteger, _
                                                ADODB.ParameterDirectionEnum.adParamInput, , _
                                                CInt(vlngFKTaxDistrict)))
            ' The tax reference is declared with size 15.
            .Parameters.Append(.CreateParameter("strTaxRef:", ADODB.DataTypeEnum.adVarChar, _
                                                ADODB.ParameterDirectionEnum.adParamInput, 15, _
                                                vstrTaxRef))
        End With
        ' If the fetch returns False, rcolCompanys is left as the caller passed it.
        QTACSelectCompaniesWithSameTaxRef = mobjQtacDA.QtacGetRecordset(lcmdQtac, lrstQTac, 1)
        If QTACSelectCompaniesWithSameTaxRef Then
            QTACSelectCompaniesWithSameTaxRef = CopyRstToCollForCompany(lrstQTac, rcolCompanys)
        End If
        'Destroy the command and recordset
        lcmdQtac = Nothing
        lrstQTac = Nothing
PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err()
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.QTACSelectCompaniesWithSameTaxRef"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function
    ''' <summary>
    ''' The whole section list is sent to the procedure as one string and is not split here. As with
    ''' the tax reference query, the result is the fetch result followed by whatever the copy
    ''' reports.
    ''' </summary>
    Public Function QTACSelectCompaniesBySectionList(ByVal vstrSectionList As String, _
                                                       ByRef rcolCompanys As clsCompanys) As Boolean


        'Purpose : Gets companies base on the section list

        'Dependencies: (External Components e.g. DLLs) None
        Dim lcmdQtac As ADODB.Command
        Dim lrstQtac As ADODB.Recordset
        Dim llngNoOfRecords As Integer
        On Error GoTo PROC_ERR

        lrstQtac = New ADODB.Recordset
        With lrstQtac
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        'Create the command
        lcmdQtac = New ADODB.Command
        lcmdQtac.CommandTimeout = TimeDelay

        'Open the Adodb commnd
        With lcmdQtac
            'Link ADODB command to QGForms connection
            .ActiveConnection = mcnnTorteTec
            'Set command type to Stored Procedure
            .CommandText = "qrySelectCompaniesBySectionList"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc

            'Add parameter for stored procedure
            .Parameters.Append(.CreateParameter("strSection:", ADODB.DataTypeEnum.adVarChar, _
                                                ADODB.ParameterDirectionEnum.adParamInput, Len(vstrSectionList), _
                                                vstrSectionList))

        End With

        ' If the fetch returns False, rcolCompanys is left as the caller passed it.
        QTACSelectCompaniesBySectionList = mobjQtacDA.QtacGetRecordset(lcmdQtac, lrstQtac, 1)
        If QTACSelectCompaniesBySectionList Then
            QTACSelectCompaniesBySectionList = CopyRstToCollForCompany(lrstQtac, rcolCompanys)

        End If

        'Destroy the command and recordset
        lcmdQtac = Nothing
        lrstQtac = Nothing
PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err()
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.QTACSelectCompaniesBySectionList"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function


    '**********************************************************************************************************

End Class
