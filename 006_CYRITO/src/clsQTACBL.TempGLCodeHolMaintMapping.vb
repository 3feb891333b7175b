' Turns ADODB recordsets into typed collections of temporary GL code rows and temporary holiday
' maintenance rows, and binds a holiday maintenance item's values to a command as input
' parameters. Each copy function rewinds the recordset, walks it to EOF and fills one new
' collection item per row. DBNull columns become -1 for keys and counts, an empty string for text,
' and 0 for amount and hours. All three functions handle errors the same way: they re-raise to the
' caller, after renaming the error source to the function when it names the application. The two
' copy functions also skip ADO error 3265.
Option Strict Off
Option Explicit On

Imports ADODB
Imports GALNETECDA
Imports GalneRen
Partial Public Class clsQTACBL

    ''' <summary>
    ''' Returns True when at least one row was copied. It returns False for an empty recordset, and
    ''' in that case rcol still receives a new, empty clsTempGLCodes.
    ''' </summary>
    Private Function CopyRstToCollForTempGLCode(ByRef rst As ADODB.Recordset, ByRef rcol As clsTempGLCodes) As Boolean

        On Error GoTo ErrHandler
        Dim lcolTempGLCodes As clsTempGLCodes
        Dim lobjTempGLCode As clsTempGLCode
        Dim lrst As ADODB.Recordset
        Dim lblnResult As Boolean

        lcolTempGLCodes = New clsTempGLCodes
        lobjTempGLCode = New clsTempGLCode

        lrst = rst
        ' BOF is True on an empty recordset, so zero rows skip the loop and give a False result.
        If lrst.BOF = False Then


            ' Rewinds so that rows before the current cursor position are copied too.
            lrst.MoveFirst()

            Do While Not lrst.EOF

                ' The object returned by Add is the one populated below, so each row fills its own
                ' entry in the collection.
                lobjTempGLCode = lcolTempGLCodes.Add("")


                ' Every column follows one pattern: DBNull maps to -1 here, and to an empty string
                ' for the string columns that follow. A row with a null lngFKDepartment and a
                ' department name of "Sales" yields FKDepartment = -1 and DepartmentName =
                ' "Sales".
                If IsDBNull(lrst.Fields("lngPKTempGLCode").Value) Then lobjTempGLCode.PKTempGLCode = -1 Else lobjTempGLCode.PKTempGLCode = lrst.Fields("lngPKTempGLCode").Value
                If IsDBNull(lrst.Fields("lngFKDivision").Value) Then lobjTempGLCode.FKDivision = -1 Else lobjTempGLCode.FKDivision = lrst.Fields("lngFKDivision").Value
                If IsDBNull(lrst.Fields("lngFKDepartment").Value) Then lobjTempGLCode.FKDepartment = -1 Else lobjTempGLCode.FKDepartment = lrst.Fields("lngFKDepartment").Value
                If IsDBNull(lrst.Fields("lngFKLocation").Value) Then lobjTempGLCode.FKLocation = -1 Else lobjTempGLCode.FKLocation = lrst.Fields("lngFKLocation").Value
                If IsDBNull(lrst.Fields("strGLTypeEvent").Value) Then lobjTempGLCode.GLTypeEvent = "" Else lobjTempGLCode.GLTypeEvent = lrst.Fields("strGLTypeEvent").Value
                If IsDBNull(lrst.Fields("strDepartmentName").Value) Then lobjTempGLCode.DepartmentName = "" Else lobjTempGLCode.DepartmentName = lrst.Fields("strDepartmentName").Value
                If IsDBNull(lrst.Fields("strDivisionName").Value) Then lobjTempGLCode.DivisionName = "" Else lobjTempGLCode.DivisionName = lrst.Fields("strDivisionName").Value
                If IsDBNull(lrst.Fields("strLocationName").Value) Then lobjTempGLCode.LocationName = "" Else lobjTempGLCode.LocationName = lrst.Fields("strLocationName").Value


                If IsDBNull(lrst.Fields("strGLCode").Value) Then lobjTempGLCode.GLCode = "" Else lobjTempGLCode.GLCode = lrst.Fields("strGLCode").Value

                If IsDBNull(lrst.Fields("strCompanyName").Value) Then lobjTempGLCode.CompanyName = "" Else lobjTempGLCode.CompanyName = lrst.Fields("strCompanyName").Value
                If IsDBNull(lrst.Fields("strTaxYear").Value) Then lobjTempGLCode.TaxYear = "" Else lobjTempGLCode.TaxYear = lrst.Fields("strTaxYear").Value
                ' Nulls in the amount and hours columns become 0, not -1.
                If IsDBNull(lrst.Fields("dblAmount").Value) Then lobjTempGLCode.Amount = 0 Else lobjTempGLCode.Amount = lrst.Fields("dblAmount").Value
                If IsDBNull(lrst.Fields("strPayFrequency").Value) Then lobjTempGLCode.PayFrequency = "" Else lobjTempGLCode.PayFrequency = lrst.Fields("strPayFrequency").Value
                If IsDBNull(lrst.Fields("strPayPeriod").Value) Then lobjTempGLCode.PayPeriod = "" Else lobjTempGLCode.PayPeriod = lrst.Fields("strPayPeriod").Value
                If IsDBNull(lrst.Fields("strDescription").Value) Then lobjTempGLCode.Description = "" Else lobjTempGLCode.Description = lrst.Fields("strDescription").Value
                If IsDBNull(lrst.Fields("strGLCodeEvent").Value) Then lobjTempGLCode.GLCodeEvent = "" Else lobjTempGLCode.GLCodeEvent = lrst.Fields("strGLCodeEvent").Value
                If IsDBNull(lrst.Fields("dblHours").Value) Then lobjTempGLCode.Hours = 0 Else lobjTempGLCode.Hours = lrst.Fields("dblHours").Value
                If IsDBNull(lrst.Fields("strFullGLCode").Value) Then lobjTempGLCode.FullGLCode = "" Else lobjTempGLCode.FullGLCode = lrst.Fields("strFullGLCode").Value

                ' Without this advance the loop would never reach EOF.
                lrst.MoveNext()

            Loop

            lobjTempGLCode = Nothing

            lblnResult = True

        Else
            lblnResult = False

        End If

        lrst = Nothing

        ' rcol is assigned on both the True and False paths, so callers always get a collection
        ' back unless an error is raised.
        rcol = lcolTempGLCodes

        lobjTempGLCode = Nothing
        lcolTempGLCodes = Nothing

        CopyRstToCollForTempGLCode = lblnResult

        Exit Function

ErrHandler:

        ' Error 3265 is the ADO error for a name not found in the Fields collection. Resuming past
        ' it lets a recordset that lacks one of these columns still be copied.
        If Err.Number = 3265 Then
            Resume Next
        End If

        With Err
            ' The comparison ignores case. Only errors whose source is the application title are
            ' renamed, so the source of ADO and other library errors is kept.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForTempGLCode"
            End If
            ' Any error other than 3265 goes back to the caller instead of turning into a False
            ' result.
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Appends the six holiday-maintenance parameters to rcmdTorteTec. The append order is the order
    ''' the command receives them, so it must match the placeholders in its query.
    ''' </summary>
    Private Function AppendTempHolMaintQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjTempHolMaint As clsTempHolMaint) As Boolean

        On Error GoTo ErrHandler

        'Append query parameters
        With rcmdTorteTec

            ' Writes the empty string back onto vobjTempHolMaint itself, so a Nothing value is not
            ' passed to CreateParameter.
            If vobjTempHolMaint.EmployeeNumber Is Nothing Then
                vobjTempHolMaint.EmployeeNumber = ""
            End If
            ' The declared sizes are 20 characters for the employee number and 100 for the
            ' employee name.
            .Parameters.Append(.CreateParameter("strEmployeeNumber:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 20, vobjTempHolMaint.EmployeeNumber))
            If vobjTempHolMaint.EmployeeName Is Nothing Then
                vobjTempHolMaint.EmployeeName = ""
            End If
            .Parameters.Append(.CreateParameter("strEmployeeName:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 100, vobjTempHolMaint.EmployeeName))
            ' The four integer parameters take no size. A -1 that CopyRstToCollForTempHolMaint
            ' stored for a null column is sent as -1, not as a database null.
            .Parameters.Append(.CreateParameter("lngPreviousEntitlement:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjTempHolMaint.PreviousEntitlement))
            .Parameters.Append(.CreateParameter("lngHolidayTaken:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjTempHolMaint.HolidayTaken))
            .Parameters.Append(.CreateParameter("lngHolidayCF:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjTempHolMaint.HolidayCF))
            .Parameters.Append(.CreateParameter("lngAdjustedEntitlement:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjTempHolMaint.AdjustedEntitlement))
        End With

        ' True is the only value this function returns; a failure while appending is raised
        ' instead.
        AppendTempHolMaintQueryParams = True

        Exit Function

ErrHandler:
        With Err
            ' Unlike the copy functions, this check compares the source with the assembly name,
            ' and it is case-sensitive.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendTempHolMaintQueryParams"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Mirrors CopyRstToCollForTempGLCode for holiday maintenance rows. It returns False with an
    ''' empty clsTempHolMaints when the recordset has no rows.
    ''' </summary>
    Private Function CopyRstToCollForTempHolMaint(ByRef rst As ADODB.Recordset, ByRef rcol As clsTempHolMaints) As Boolean

        On Error GoTo ErrHandler
        Dim lcolTempHolMaints As clsTempHolMaints
        Dim lobjTempHolMaint As clsTempHolMaint
        Dim lrst As ADODB.Recordset
        Dim lblnResult As Boolean

        lcolTempHolMaints = New clsTempHolMaints
        lobjTempHolMaint = New clsTempHolMaint

        lrst = rst
        If lrst.BOF = False Then

            lrst.MoveFirst()

            Do While Not lrst.EOF

                lobjTempHolMaint = lcolTempHolMaints.Add("")


                ' The key and all four holiday count columns map DBNull to -1. For example, a null
                ' lngHolidayCF with lngHolidayTaken = 5 gives HolidayCF = -1 and HolidayTaken = 5.
                If IsDBNull(lrst.Fields("lngPKTempHolMaint").Value) Then lobjTempHolMaint.PKTempHolMaint = -1 Else lobjTempHolMaint.PKTempHolMaint = lrst.Fields("lngPKTempHolMaint").Value
                If IsDBNull(lrst.Fields("strEmployeeNumber").Value) Then lobjTempHolMaint.EmployeeNumber = "" Else lobjTempHolMaint.EmployeeNumber = lrst.Fields("strEmployeeNumber").Value
                If IsDBNull(lrst.Fields("strEmployeeName").Value) Then lobjTempHolMaint.EmployeeName = "" Else lobjTempHolMaint.EmployeeName = lrst.Fields("strEmployeeName").Value
                If IsDBNull(lrst.Fields("lngPreviousEntitlement").Value) Then lobjTempHolMaint.PreviousEntitlement = -1 Else lobjTempHolMaint.PreviousEntitlement = lrst.Fields("lngPreviousEntitlement").Value
                If IsDBNull(lrst.Fields("lngHolidayTaken").Value) Then lobjTempHolMaint.HolidayTaken = -1 Else lobjTempHolMaint.HolidayTaken = lrst.Fields("lngHolidayTaken").Value
                If IsDBNull(lrst.Fields("lngHolidayCF").Value) Then lobjTempHolMaint.HolidayCF = -1 Else lobjTempHolMaint.HolidayCF = lrst.Fields("lngHolidayCF").Value
                If IsDBNull(lrst.Fields("lngAdjustedEntitlement").Value) Then lobjTempHolMaint.AdjustedEntitlement = -1 Else lobjTempHolMaint.AdjustedEntitlement = lrst.Fields("lngAdjustedEntitlement").Value

                ' Moves to the next row so that the loop ends at EOF.
                lrst.MoveNext()

            Loop

            lobjTempHolMaint = Nothing
            lblnResult = True
        Else
            lblnResult = False
        End If

        lrst = Nothing

        ' The collection is handed to rcol before the local reference is cleared, so the caller
        ' keeps the filled collection.
        rcol = lcolTempHolMaints

        lobjTempHolMaint = Nothing
        lcolTempHolMaints = Nothing

        CopyRstToCollForTempHolMaint = lblnResult

        Exit Function

ErrHandler:

        ' As in the GL code copy, a missing field name (ADO error 3265) is skipped so the copy can
        ' continue.
        If Err.Number = 3265 Then
            Resume Next
        End If

        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForTempHolMaint"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

End Class
