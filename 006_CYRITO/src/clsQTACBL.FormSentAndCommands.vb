Option Strict Off
Option Explicit On

Imports GALNETECDA.clsQTACDA
Imports GalneRen.modRecordSetFunctions

Partial Public Class clsQTACBL

    Public Function TorteTecUpdateP38AToSent(ByVal vstrSQLCompanies As String, ByRef rlngRecordsAffected As Integer) As Boolean

        On Error GoTo PROC_ERR

        Dim lcmdTorteTec As New ADODB.Command
        lcmdTorteTec.CommandTimeout = TimeDelay

        With lcmdTorteTec
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            .CommandText = "UPDATE tblP38ACorrelationID " & _
                            "SET tblP38ACorrelationID.strEOYP38AStatus = 'S' " & _
                            "FROM tblP38ACorrelationID RIGHT JOIN (tblCompany LEFT JOIN tblP38A ON tblCompany.lngPKCompany = tblP38A.lngFKCompany) " & _
                            "ON tblP38ACorrelationID.lngPKP38ACorrelationID = tblP38A.lngFKP38ACorrelationID " & _
                            " WHERE tblP38ACorrelationID.strEOYP38AStatus='P' " & _
                            "AND tblCompany.lngPKCompany IN " & vstrSQLCompanies

        End With

        Dim rstP38 = New ADODB.Recordset

        TorteTecUpdateP38AToSent = mobjQtacDA.QtacExecuteCommand(lcmdTorteTec, rlngRecordsAffected, "")

        lcmdTorteTec = Nothing
        rstP38 = Nothing

        If rlngRecordsAffected = 0 Then
            TorteTecUpdateP38AToSent = False
        End If


PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.TorteTecUpdateP38AToSent"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function TorteTecUpdateCisMonthlyToSent(ByVal vstrSQLCompanies As String, ByRef rlngRecordsAffected As Integer) As Boolean

        On Error GoTo PROC_ERR

        Dim lcmdTorteTec As New ADODB.Command
        lcmdTorteTec.CommandTimeout = TimeDelay

        With lcmdTorteTec
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            .CommandText = "UPDATE tblEOYTotal SET strCISMRStatus = 'S'" & _
                            " WHERE tblEOYTotal.strCISMRStatus='P'" & _
                            " AND tblEOYTotal.lngFKCompany IN " & vstrSQLCompanies

        End With

        Dim rstP38 = New ADODB.Recordset

        TorteTecUpdateCisMonthlyToSent = mobjQtacDA.QtacExecuteCommand(lcmdTorteTec, rlngRecordsAffected, "")

        lcmdTorteTec = Nothing
        rstP38 = Nothing

        If rlngRecordsAffected = 0 Then
            TorteTecUpdateCisMonthlyToSent = False
        End If


PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.TorteTecUpdateCisMonthlyToSent"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function TorteTecUpdateCisVerToSent(ByVal vstrSQLCompanies As String, ByRef rlngRecordsAffected As Integer) As Boolean

        On Error GoTo PROC_ERR

        Dim lcmdTorteTec As New ADODB.Command
        lcmdTorteTec.CommandTimeout = TimeDelay

        With lcmdTorteTec
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            .CommandText = "UPDATE tblEmployee SET strCISStatus = 'S'" & _
                            " WHERE tblEmployee.strCISStatus='P'" & _
                            " AND tblEmployee.lngFKCompany IN " & vstrSQLCompanies

        End With

        Dim rstP38 = New ADODB.Recordset

        TorteTecUpdateCisVerToSent = mobjQtacDA.QtacExecuteCommand(lcmdTorteTec, rlngRecordsAffected, "")

        lcmdTorteTec = Nothing
        rstP38 = Nothing

        If rlngRecordsAffected = 0 Then
            TorteTecUpdateCisVerToSent = False
        End If


PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.TorteTecUpdateCisVerToSent"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function TorteTecUpdateWNUToSent(ByVal vstrSQLCompanies As String, ByRef rlngRecordsAffected As Integer) As Boolean

        On Error GoTo PROC_ERR

        Dim lcmdTorteTec As New ADODB.Command
        lcmdTorteTec.CommandTimeout = TimeDelay

        With lcmdTorteTec
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            .CommandText = "UPDATE tblEmployee SET strWNUStatus = 'S'" & _
                            " WHERE tblEmployee.strWNUStatus='P'" & _
                            " AND tblEmployee.lngFKCompany IN " & vstrSQLCompanies

        End With

        Dim rstP38 = New ADODB.Recordset

        TorteTecUpdateWNUToSent = mobjQtacDA.QtacExecuteCommand(lcmdTorteTec, rlngRecordsAffected, "")

        lcmdTorteTec = Nothing
        rstP38 = Nothing

        If rlngRecordsAffected = 0 Then
            TorteTecUpdateWNUToSent = False
        End If


PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.TorteTecUpdateWNUToSent"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function
    Public Function TorteTecUpdateP46ToSent(ByVal vstrSQLCompanies As String, ByRef rlngRecordsAffected As Integer) As Boolean

        On Error GoTo PROC_ERR

        Dim lcmdTorteTec As New ADODB.Command
        lcmdTorteTec.CommandTimeout = TimeDelay

        With lcmdTorteTec
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            .CommandText = "UPDATE tblP46Declaration" & _
                            " SET tblP46Declaration.strP46Status = 'S' " & _
                            "from tblEmployee LEFT JOIN tblP46Declaration ON tblEmployee.lngPKEmployee = tblP46Declaration.lngFKEmployee" & _
                            " WHERE tblP46Declaration.strP46Status='P'" & _
                            " AND tblEmployee.lngFKCompany IN " & vstrSQLCompanies

        End With

        Dim rstP38 = New ADODB.Recordset

        TorteTecUpdateP46ToSent = mobjQtacDA.QtacExecuteCommand(lcmdTorteTec, rlngRecordsAffected, "")

        lcmdTorteTec = Nothing
        rstP38 = Nothing

        If rlngRecordsAffected = 0 Then
            TorteTecUpdateP46ToSent = False
        End If


PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.TorteTecUpdateP46ToSent"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function
    Public Function TorteTecUpdateP453ToSent(ByVal vstrSQLCompanies As String, ByRef rlngRecordsAffected As Integer) As Boolean

        On Error GoTo PROC_ERR

        Dim lcmdTorteTec As New ADODB.Command
        lcmdTorteTec.CommandTimeout = TimeDelay

        With lcmdTorteTec
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            .CommandText = "UPDATE tblPreviousEmployment" & _
                            " SET  tblPreviousEmployment.strP453Status = 'S' " & _
                            "FROM tblEmployee LEFT OUTER JOIN " & _
                            " tblPreviousEmployment ON tblEmployee.lngPKEmployee = tblPreviousEmployment.lngFKEmployee LEFT OUTER JOIN" & _
                            " tblCompany ON tblEmployee.lngFKCompany = tblCompany.lngPKCompany " & _
                            " WHERE tblPreviousEmployment.strP453Status='P'" & _
                            " AND tblEmployee.lngFKCompany in " & vstrSQLCompanies

        End With

        Dim rstP38 = New ADODB.Recordset

        TorteTecUpdateP453ToSent = mobjQtacDA.QtacExecuteCommand(lcmdTorteTec, rlngRecordsAffected, "")

        lcmdTorteTec = Nothing
        rstP38 = Nothing

        If rlngRecordsAffected = 0 Then
            TorteTecUpdateP453ToSent = False
        End If


PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.TorteTecUpdateP453ToSent"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function TorteTecSelectRecordset(ByVal vstrSQL As String, ByRef rstTorteTec As ADODB.Recordset, Optional ByVal vlngLockType As Object = ADODB.LockTypeEnum.adLockReadOnly) As Boolean

        On Error GoTo PROC_ERR

        rstTorteTec = New ADODB.Recordset
        With rstTorteTec
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = vlngLockType
        End With

        Dim lcmdSelect As New ADODB.Command
        lcmdSelect.CommandTimeout = TimeDelay

        With lcmdSelect
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            .CommandText = vstrSQL
        End With

        TorteTecSelectRecordset = mobjQtacDA.QtacGetRecordset(lcmdSelect, rstTorteTec, vlngLockType)
        lcmdSelect = Nothing

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.TorteTecSelectRecordset"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function TorteTecUpdateStatistics() As Boolean

        Dim lcmdTorteTec As ADODB.Command
        Dim lngRecordsAffected As Integer

        On Error GoTo PROC_ERR

        lcmdTorteTec = New ADODB.Command
        lcmdTorteTec.CommandTimeout = TimeDelay

        With lcmdTorteTec
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            .CommandText = "exec usp_updatestats qtac0910sql"
        End With

        TorteTecUpdateStatistics = mobjQtacDA.QtacExecuteCommand(lcmdTorteTec, lngRecordsAffected, "")

        lcmdTorteTec = Nothing

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.TorteTecUpdateStatistics"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function TorteTecExecuteStoredProcedure(ByVal vstrStoredProcedure As String, ByVal vstrParameters As String) As Boolean

        Dim lcmdTorteTec As ADODB.Command
        Dim lngRecordsAffected As Integer

        On Error GoTo PROC_ERR

        lcmdTorteTec = New ADODB.Command
        lcmdTorteTec.CommandTimeout = TimeDelay

        With lcmdTorteTec
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            'no parameters
            If vstrParameters = "" Then
                .CommandText = "exec " & vstrStoredProcedure
            Else
                .CommandText = "exec " & vstrStoredProcedure & " " & vstrParameters
            End If
        End With

        TorteTecExecuteStoredProcedure = mobjQtacDA.QtacExecuteCommand(lcmdTorteTec, lngRecordsAffected, "")

        lcmdTorteTec = Nothing

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.TorteTecExecuteStoredProcedure"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function TorteTecExecuteCommand(ByVal vstrCommand As String) As Boolean

        Dim lcmdTorteTec As ADODB.Command
        Dim lngRecordsAffected As Integer


        On Error GoTo PROC_ERR

        lcmdTorteTec = New ADODB.Command
        lcmdTorteTec.CommandTimeout = TimeDelay

        With lcmdTorteTec
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText

            .CommandText = vstrCommand
        End With

        TorteTecExecuteCommand = mobjQtacDA.QtacExecuteCommand(lcmdTorteTec, lngRecordsAffected, "")

        lcmdTorteTec = Nothing

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.TorteTecExecuteCommand"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

#Region "Help Window Options"

    Function IsNumericNet(ByVal sText As String) As Boolean
        Dim strText As String = sText
        Dim dblResult As Double = 32
        If Double.TryParse(strText, dblResult) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function TorteTecReturnPrinterPK(ByVal strPrinterName As String) As Integer
        On Error GoTo PROC_ERR

        Dim lcmdSelect As ADODB.Command
        Dim lrstSelect As ADODB.Recordset
        Dim lngPKPrinter As Integer
        Dim strSQL As String
        Dim blnOK As Boolean

        lcmdSelect = New ADODB.Command
        lcmdSelect.CommandTimeout = TimeDelay

        With lcmdSelect
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            strSQL = "SELECT lngPKPrinter from tblPrinter where strDeviceName =  ?"
            .CommandText = strSQL
            .Parameters.Append(.CreateParameter("strDeviceName", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(Len(strPrinterName), 1), If(strPrinterName, "")))
        End With

        lrstSelect = New ADODB.Recordset
        lrstSelect.LockType = ADODB.LockTypeEnum.adLockReadOnly
        blnOK = mobjQtacDA.QtacGetRecordset(lcmdSelect, lrstSelect, 1)
        lcmdSelect = Nothing

        If Not (lrstSelect.EOF And lrstSelect.BOF) Then
            lrstSelect.MoveFirst()
            lngPKPrinter = lrstSelect.Fields("lngPKPrinter").Value
        Else
            lngPKPrinter = 0
        End If
        lrstSelect = Nothing

        TorteTecReturnPrinterPK = lngPKPrinter

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.TorteTecReturnPrinterPK"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

    Public Function TorteTecReturnUserReportPrinterPK(ByVal vlngFKUser As Integer, ByVal vlngFKReport As Integer) As Integer
        On Error GoTo PROC_ERR

        Dim lcmdSelect As ADODB.Command
        Dim lrstSelect As ADODB.Recordset
        Dim lngPKPrinter As Integer
        Dim strSQL As String
        Dim blnOK As Boolean

        lcmdSelect = New ADODB.Command
        lcmdSelect.CommandTimeout = TimeDelay

        With lcmdSelect
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            strSQL = "SELECT lngPKUserReportPrinter from tblUserReportPrinter where lngFKUser =  " & vlngFKUser & " and lngFKReport =  " & vlngFKReport
            .CommandText = strSQL
        End With

        lrstSelect = New ADODB.Recordset
        lrstSelect.LockType = ADODB.LockTypeEnum.adLockReadOnly
        blnOK = mobjQtacDA.QtacGetRecordset(lcmdSelect, lrstSelect, 1)
        lcmdSelect = Nothing

        If Not (lrstSelect.EOF And lrstSelect.BOF) Then
            lrstSelect.MoveFirst()
            lngPKPrinter = lrstSelect.Fields("lngPKUserReportPrinter").Value
        Else
            lngPKPrinter = 0
        End If
        lrstSelect = Nothing

        TorteTecReturnUserReportPrinterPK = lngPKPrinter

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.TorteTecReturnUserReportPrinterPK"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function

#End Region

    Public Function TorteTecSelectUserCompanysForUserandCompany(ByVal vlngFKUser As Integer, ByVal vlngFKCompany As Integer, _
                                                             ByRef rcolUserCompanys As clsUserCompanys) As Boolean
        On Error GoTo PROC_ERR

        Dim lrstSelect As ADODB.Recordset
        Dim lcmdSelect As ADODB.Command
        lrstSelect = New ADODB.Recordset
        With lrstSelect
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        lcmdSelect = New ADODB.Command
        lcmdSelect.CommandTimeout = TimeDelay

        With lcmdSelect
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectUserCompanyForUserAndCompany"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKUser:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngFKUser))
            .Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngFKCompany))
        End With

        TorteTecSelectUserCompanysForUserandCompany = mobjQtacDA.QtacGetRecordset(lcmdSelect, lrstSelect, 1)

        If TorteTecSelectUserCompanysForUserandCompany = True Then
            TorteTecSelectUserCompanysForUserandCompany = CopyRstToCollForUserCompany(lrstSelect, rcolUserCompanys)
        End If
        lcmdSelect = Nothing
        lrstSelect = Nothing

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.TorteTecSelectUserCompanysForUserandCompany"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT
    End Function

    Public Function ConvertDateToXMLDateString(ByVal dtmDateToConvert As Date) As String
        Dim strXMLDateString As String = ""
        Try
            strXMLDateString = dtmDateToConvert.ToString("yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture)
            Return strXMLDateString
        Catch ex As Exception
            MsgBox(Err.Description)
        Finally
            ConvertDateToXMLDateString = strXMLDateString
        End Try
    End Function
End Class
