' Moves temporary payslip deduction and pension records between business objects and ADODB: two
' functions append an object's properties to a caller-supplied Command as input parameters, and
' one reads a Recordset row by row into a fresh deductions collection. Parameters are appended in
' a fixed order, so the command receives values in that sequence. On the read side, database nulls
' are swapped for defaults (-1 for integer keys, 0 for amounts, an empty string for text, False
' for flags), so callers never see DBNull. Every function re-raises any error to its caller, so a
' failure surfaces as an exception rather than as a False return.
Option Strict Off
Option Explicit On

Imports ADODB
Imports ADODB.DataTypeEnum
Imports ADODB.ParameterDirectionEnum
Imports GALNETECDA
Imports CYRITO.clsQTACBL
Imports GalneRen

Partial Public Class clsQTACBL

    ''' <summary>
    ''' Appends the fields of one clsTempPayslipDeductions to rcmdTorteTec as input parameters.
    ''' </summary>
    Private Function AppendTempPayslipDeductionsQueryParams(ByRef rcmdTorteTec As ADODB.Command, _
                                ByVal vobjTempPayslipDeductions As clsTempPayslipDeductions) As Boolean

        'Returns True/False on Success/Failure
        'Appends all parameters to Query passed by reference

        On Error GoTo Err_Handler

        ' Parameters are added after any the command already holds and nothing is cleared here, so
        ' the caller must pass a command with no leftover parameters and call this once per
        ' command.
        With rcmdTorteTec
            ' The four integer keys go through unchanged, so a key of -1 (the value the read side
            ' gives a null key) is sent as -1, not as a null.
            .Parameters.Append(.CreateParameter("lngFKUser:", adInteger, adParamInput, , vobjTempPayslipDeductions.FKUser))
            .Parameters.Append(.CreateParameter("lngFKPay:", adInteger, adParamInput, , vobjTempPayslipDeductions.FKPay))
            .Parameters.Append(.CreateParameter("lngPayWM:", adInteger, adParamInput, , vobjTempPayslipDeductions.PayWM))
            .Parameters.Append(.CreateParameter("lngFKEmployee:", adInteger, adParamInput, , vobjTempPayslipDeductions.FKEmployee))
            ' RemainingDeductions is the only value between the keys and the seven numbered
            ' deduction slots.
            .Parameters.Append(.CreateParameter("dblRemainingDeductions:", adDouble, adParamInput, , vobjTempPayslipDeductions.RemainingDeductions))
            ' A description that is Nothing is set to an empty string so the varchar parameter
            ' gets a string value; the same guard repeats for each of the seven slots.
            If vobjTempPayslipDeductions.Description1 Is Nothing Then vobjTempPayslipDeductions.Description1 = ""
            .Parameters.Append(.CreateParameter("strDescription1:", adVarChar, adParamInput, 50, vobjTempPayslipDeductions.Description1))
            ' Each slot is appended as description, admin-charge flag, then amount; that triple
            ' order is the same for slots 1 through 7.
            .Parameters.Append(.CreateParameter("blnAdminCharge1:", adBoolean, adParamInput, , vobjTempPayslipDeductions.AdminCharge1))
            .Parameters.Append(.CreateParameter("dblAmount1:", adDouble, adParamInput, , vobjTempPayslipDeductions.Amount1))
            If vobjTempPayslipDeductions.Description2 Is Nothing Then vobjTempPayslipDeductions.Description2 = ""
            .Parameters.Append(.CreateParameter("strDescription2:", adVarChar, adParamInput, 50, vobjTempPayslipDeductions.Description2))
            .Parameters.Append(.CreateParameter("blnAdminCharge2:", adBoolean, adParamInput, , vobjTempPayslipDeductions.AdminCharge2))
            .Parameters.Append(.CreateParameter("dblAmount2:", adDouble, adParamInput, , vobjTempPayslipDeductions.Amount2))
            If vobjTempPayslipDeductions.Description3 Is Nothing Then vobjTempPayslipDeductions.Description3 = ""
            .Parameters.Append(.CreateParameter("strDescription3:", adVarChar, adParamInput, 50, vobjTempPayslipDeductions.Description3))
            .Parameters.Append(.CreateParameter("blnAdminCharge3:", adBoolean, adParamInput, , vobjTempPayslipDeductions.AdminCharge3))
            .Parameters.Append(.CreateParameter("dblAmount3:", adDouble, adParamInput, , vobjTempPayslipDeductions.Amount3))
            If vobjTempPayslipDeductions.Description4 Is Nothing Then vobjTempPayslipDeductions.Description4 = ""
            .Parameters.Append(.CreateParameter("strDescription4:", adVarChar, adParamInput, 50, vobjTempPayslipDeductions.Description4))
            .Parameters.Append(.CreateParameter("blnAdminCharge4:", adBoolean, adParamInput, , vobjTempPayslipDeductions.AdminCharge4))
            .Parameters.Append(.CreateParameter("dblAmount4:", adDouble, adParamInput, , vobjTempPayslipDeductions.Amount4))
            If vobjTempPayslipDeductions.Description5 Is Nothing Then vobjTempPayslipDeductions.Description5 = ""
            .Parameters.Append(.CreateParameter("strDescription5:", adVarChar, adParamInput, 50, vobjTempPayslipDeductions.Description5))
            .Parameters.Append(.CreateParameter("blnAdminCharge5:", adBoolean, adParamInput, , vobjTempPayslipDeductions.AdminCharge5))
            .Parameters.Append(.CreateParameter("dblAmount5:", adDouble, adParamInput, , vobjTempPayslipDeductions.Amount5))
            If vobjTempPayslipDeductions.Description6 Is Nothing Then vobjTempPayslipDeductions.Description6 = ""
            .Parameters.Append(.CreateParameter("strDescription6:", adVarChar, adParamInput, 50, vobjTempPayslipDeductions.Description6))
            .Parameters.Append(.CreateParameter("blnAdminCharge6:", adBoolean, adParamInput, , vobjTempPayslipDeductions.AdminCharge6))
            .Parameters.Append(.CreateParameter("dblAmount6:", adDouble, adParamInput, , vobjTempPayslipDeductions.Amount6))
            If vobjTempPayslipDeductions.Description7 Is Nothing Then vobjTempPayslipDeductions.Description7 = ""
            .Parameters.Append(.CreateParameter("strDescription7:", adVarChar, adParamInput, 50, vobjTempPayslipDeductions.Description7))
            .Parameters.Append(.CreateParameter("blnAdminCharge7:", adBoolean, adParamInput, , vobjTempPayslipDeductions.AdminCharge7))
            .Parameters.Append(.CreateParameter("dblAmount7:", adDouble, adParamInput, , vobjTempPayslipDeductions.Amount7))

            ' CompanyMargin comes last, giving 27 parameters in all: 4 integer keys,
            ' RemainingDeductions, 7 slots of 3 values each (21), then this one (4 + 1 + 21 + 1 =
            ' 27).
            .Parameters.Append(.CreateParameter("dblCompanyMargin:", adDouble, adParamInput, , vobjTempPayslipDeductions.CompanyMargin))

        End With

        ' True is only reached when every append succeeds; any failure jumps to the handler and is
        ' raised, so False is never returned.
        AppendTempPayslipDeductionsQueryParams = True
        Exit Function

Err_Handler:
        With Err
            ' Source is renamed only when it equals the assembly name, so errors raised inside
            ' ADODB keep their own source when re-raised.
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendTempPayslipDeductionsQueryParams"
            .Raise(.Number, .Source, .Description)
        End With

    End Function

    ''' <summary>
    ''' Builds a new collection from every row of rst, then points rcol at it, replacing whatever
    ''' collection the caller passed in. Returns True when rows were read and False when BOF is
    ''' true, which covers an empty recordset.
    ''' </summary>
    Private Function CopyRstToCollForTempPayslipDeductions(ByRef rst As ADODB.Recordset, ByRef rcol As clsTempPayslipDeductionss) As Boolean

        'Returns True/False on Success/Failure
        'Copies recordset to passed collection

        Dim blnResult As Boolean
        ' All rows are added to this local collection first; the caller's rcol is only replaced
        ' after the loop ends.
        Dim objTempPayslipDeductions As New clsTempPayslipDeductionss
        ' This starting instance is replaced by the first item that Add returns, so only items
        ' created by Add are filled in.
        Dim objNewTempPayslipDeductions As New clsTempPayslipDeductions

        On Error GoTo Err_Handler

        With rst
            If Not .BOF Then
                ' MoveFirst puts the cursor back on the first row, so all rows are read even if
                ' the recordset was left positioned further along.
                .MoveFirst()
                Do While Not .EOF
                    ' Each row gets a new item from the collection's Add, and the field copies
                    ' below fill in that item.
                    objNewTempPayslipDeductions = objTempPayslipDeductions.Add("")

                    'Copy field values to object properties
                    'String fields - Assign "" to Null values

                    If IsDBNull(.Fields("lngPKTempPayslipDeductions").Value) Then
                        ' A null primary key becomes -1. The key is read back here although the
                        ' append function never sends it.
                        objNewTempPayslipDeductions.PKTempPayslipDeductions = -1
                    Else
                        objNewTempPayslipDeductions.PKTempPayslipDeductions = .Fields("lngPKTempPayslipDeductions").Value
                    End If

                    ' The integer foreign keys follow the same rule: for example, a row with a
                    ' null lngFKUser and lngFKPay of 12 gives FKUser = -1 and FKPay = 12.
                    If IsDBNull(.Fields("lngFKUser").Value) Then
                        objNewTempPayslipDeductions.FKUser = -1
                    Else
                        objNewTempPayslipDeductions.FKUser = .Fields("lngFKUser").Value
                    End If

                    If IsDBNull(.Fields("lngFKPay").Value) Then
                        objNewTempPayslipDeductions.FKPay = -1
                    Else
                        objNewTempPayslipDeductions.FKPay = .Fields("lngFKPay").Value
                    End If

                    ' PayWM also uses -1 for null, so -1 marks a missing value for all five
                    ' integer columns.
                    If IsDBNull(.Fields("lngPayWM").Value) Then
                        objNewTempPayslipDeductions.PayWM = -1
                    Else
                        objNewTempPayslipDeductions.PayWM = .Fields("lngPayWM").Value
                    End If

                    If IsDBNull(.Fields("lngFKEmployee").Value) Then
                        objNewTempPayslipDeductions.FKEmployee = -1
                    Else
                        objNewTempPayslipDeductions.FKEmployee = .Fields("lngFKEmployee").Value
                    End If

                    ' Unlike the integer keys, a null double becomes 0; for example, a null
                    ' dblRemainingDeductions reads as 0 and cannot be told apart from a stored
                    ' zero.
                    If IsDBNull(.Fields("dblRemainingDeductions").Value) Then
                        objNewTempPayslipDeductions.RemainingDeductions = 0
                    Else
                        objNewTempPayslipDeductions.RemainingDeductions = .Fields("dblRemainingDeductions").Value
                    End If

                    ' A null description becomes an empty string, matching the empty string the
                    ' append function sends for a missing description.
                    If IsDBNull(.Fields("strDescription1").Value) Then
                        objNewTempPayslipDeductions.Description1 = ""
                    Else
                        objNewTempPayslipDeductions.Description1 = .Fields("strDescription1").Value
                    End If

                    ' A null admin-charge flag reads as False, the same as a stored False.
                    If IsDBNull(.Fields("blnAdminCharge1").Value) Then
                        objNewTempPayslipDeductions.AdminCharge1 = False
                    Else
                        objNewTempPayslipDeductions.AdminCharge1 = .Fields("blnAdminCharge1").Value
                    End If

                    ' A null amount reads as 0, so slot totals can be summed without null checks.
                    If IsDBNull(.Fields("dblAmount1").Value) Then
                        objNewTempPayslipDeductions.Amount1 = 0
                    Else
                        objNewTempPayslipDeductions.Amount1 = .Fields("dblAmount1").Value
                    End If

                    If IsDBNull(.Fields("strDescription2").Value) Then
                        objNewTempPayslipDeductions.Description2 = ""
                    Else
                        objNewTempPayslipDeductions.Description2 = .Fields("strDescription2").Value
                    End If

                    If IsDBNull(.Fields("blnAdminCharge2").Value) Then
                        objNewTempPayslipDeductions.AdminCharge2 = False
                    Else
                        objNewTempPayslipDeductions.AdminCharge2 = .Fields("blnAdminCharge2").Value
                    End If

                    If IsDBNull(.Fields("dblAmount2").Value) Then
                        objNewTempPayslipDeductions.Amount2 = 0
                    Else
                        objNewTempPayslipDeductions.Amount2 = .Fields("dblAmount2").Value
                    End If

                    If IsDBNull(.Fields("strDescription3").Value) Then
                        objNewTempPayslipDeductions.Description3 = ""
                    Else
                        objNewTempPayslipDeductions.Description3 = .Fields("strDescription3").Value
                    End If

                    If IsDBNull(.Fields("blnAdminCharge3").Value) Then
                        objNewTempPayslipDeductions.AdminCharge3 = False
                    Else
                        objNewTempPayslipDeductions.AdminCharge3 = .Fields("blnAdminCharge3").Value
                    End If

                    If IsDBNull(.Fields("dblAmount3").Value) Then
                        objNewTempPayslipDeductions.Amount3 = 0
                    Else
                        objNewTempPayslipDeductions.Amount3 = .Fields("dblAmount3").Value
                    End If

                    If IsDBNull(.Fields("strDescription4").Value) Then
                        objNewTempPayslipDeductions.Description4 = ""
                    Else
                        objNewTempPayslipDeductions.Description4 = .Fields("strDescription4").Value
                    End If

                    If IsDBNull(.Fields("blnAdminCharge4").Value) Then
                        objNewTempPayslipDeductions.AdminCharge4 = False
                    Else
                        objNewTempPayslipDeductions.AdminCharge4 = .Fields("blnAdminCharge4").Value
                    End If

                    If IsDBNull(.Fields("dblAmount4").Value) Then
                        objNewTempPayslipDeductions.Amount4 = 0
                    Else
                        objNewTempPayslipDeductions.Amount4 = .Fields("dblAmount4").Value
                    End If


                    ' Slots 5 to 7 repeat the description, flag and amount pattern used for slots
                    ' 1 to 4, with the same defaults.
                    If IsDBNull(.Fields("strDescription5").Value) Then
                        objNewTempPayslipDeductions.Description5 = ""
                    Else
                        objNewTempPayslipDeductions.Description5 = .Fields("strDescription5").Value
                    End If

                    If IsDBNull(.Fields("blnAdminCharge5").Value) Then
                        objNewTempPayslipDeductions.AdminCharge5 = False
                    Else
                        objNewTempPayslipDeductions.AdminCharge5 = .Fields("blnAdminCharge5").Value
                    End If

                    If IsDBNull(.Fields("dblAmount5").Value) Then
                        objNewTempPayslipDeductions.Amount5 = 0
                    Else
                        objNewTempPayslipDeductions.Amount5 = .Fields("dblAmount5").Value
                    End If

                    If IsDBNull(.Fields("strDescription6").Value) Then
                        objNewTempPayslipDeductions.Description6 = ""
                    Else
                        objNewTempPayslipDeductions.Description6 = .Fields("strDescription6").Value
                    End If

                    If IsDBNull(.Fields("blnAdminCharge6").Value) Then
                        objNewTempPayslipDeductions.AdminCharge6 = False
                    Else
                        objNewTempPayslipDeductions.AdminCharge6 = .Fields("blnAdminCharge6").Value
                    End If

                    If IsDBNull(.Fields("dblAmount6").Value) Then
                        objNewTempPayslipDeductions.Amount6 = 0
                    Else
                        objNewTempPayslipDeductions.Amount6 = .Fields("dblAmount6").Value
                    End If

                    If IsDBNull(.Fields("strDescription7").Value) Then
                        objNewTempPayslipDeductions.Description7 = ""
                    Else
                        objNewTempPayslipDeductions.Description7 = .Fields("strDescription7").Value
                    End If

                    If IsDBNull(.Fields("blnAdminCharge7").Value) Then
                        objNewTempPayslipDeductions.AdminCharge7 = False
                    Else
                        objNewTempPayslipDeductions.AdminCharge7 = .Fields("blnAdminCharge7").Value
                    End If

                    If IsDBNull(.Fields("dblAmount7").Value) Then
                        objNewTempPayslipDeductions.Amount7 = 0
                    Else
                        objNewTempPayslipDeductions.Amount7 = .Fields("dblAmount7").Value
                    End If

                    ' CompanyMargin is the last column copied; a null reads as 0, like the other
                    ' doubles.
                    If IsDBNull(.Fields("dblCompanyMargin").Value) Then
                        objNewTempPayslipDeductions.CompanyMargin = 0
                    Else
                        objNewTempPayslipDeductions.CompanyMargin = .Fields("dblCompanyMargin").Value
                    End If

                    ' Without MoveNext the cursor would stay on the same row and the loop would
                    ' never reach EOF.
                    .MoveNext()
                Loop

                ' The loop variable still holds the last row's item, and releasing it here does
                ' not remove that item from the collection.
                objNewTempPayslipDeductions = Nothing
                blnResult = True
            Else
                ' No rows leaves blnResult False, but rcol is still replaced below with the new
                ' empty collection.
                blnResult = False
            End If
        End With

        'Copy new collection to referenced collection
        rcol = objTempPayslipDeductions

        objNewTempPayslipDeductions = Nothing
        objTempPayslipDeductions = Nothing
        ' The result reports only whether rows were read; errors other than a missing field do not
        ' return False but are raised from the handler.
        CopyRstToCollForTempPayslipDeductions = blnResult
        Exit Function

Err_Handler:
        With Err
            ' 3265 is ADO's item-not-found error, which a missing column raises; Resume Next
            ' carries on with the following statement, so a recordset without one of these columns
            ' does not abort the copy.
            If Err.Number = 3265 Then Resume Next
            ' This handler compares Source to the application title without regard to case,
            ' whereas the two append functions compare it to the assembly name exactly.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "clsQTACBL.CopyRstToCollForTempPayslipDeductions"
            .Raise(.Number, .Source, .Description)
        End With

    End Function

    ''' <summary>
    ''' Appends the fields of one clsTempPayslipPensions to rcmdTorteTec as input parameters.
    ''' </summary>
    Private Function AppendTempPayslipPensionsQueryParams(ByRef rcmdTorteTec As ADODB.Command, _
                                ByVal vobjTempPayslipPensions As clsTempPayslipPensions) As Boolean

        'Returns True/False on Success/Failure
        'Appends all parameters to Query passed by reference

        On Error GoTo Err_Handler

        ' As with the deductions, parameters are appended onto any already present and nothing is
        ' cleared, so the caller must supply a fresh command for each call.
        With rcmdTorteTec
            ' The same four integer keys open the list in the same order as for deductions, passed
            ' through unchanged.
            .Parameters.Append(.CreateParameter("lngFKUser:", adInteger, adParamInput, , vobjTempPayslipPensions.FKUser))
            .Parameters.Append(.CreateParameter("lngFKPay:", adInteger, adParamInput, , vobjTempPayslipPensions.FKPay))
            .Parameters.Append(.CreateParameter("lngPayWM:", adInteger, adParamInput, , vobjTempPayslipPensions.PayWM))
            .Parameters.Append(.CreateParameter("lngFKEmployee:", adInteger, adParamInput, , vobjTempPayslipPensions.FKEmployee))
            ' A fund name that is Nothing is set to an empty string before being sent. Fund names
            ' use a 45-character varchar, while deduction descriptions use 50.
            If vobjTempPayslipPensions.PensionFundName1 Is Nothing Then vobjTempPayslipPensions.PensionFundName1 = ""
            .Parameters.Append(.CreateParameter("strPensionFundName1:", adVarChar, adParamInput, 45, vobjTempPayslipPensions.PensionFundName1))
            ' Each fund slot is appended as name, then MPEE, then MPER; slots 2 and 3 keep that
            ' order.
            .Parameters.Append(.CreateParameter("dblMPEE1:", adDouble, adParamInput, , vobjTempPayslipPensions.MPEE1))
            .Parameters.Append(.CreateParameter("dblMPER1:", adDouble, adParamInput, , vobjTempPayslipPensions.MPER1))


            If vobjTempPayslipPensions.PensionFundName2 Is Nothing Then vobjTempPayslipPensions.PensionFundName2 = ""
            .Parameters.Append(.CreateParameter("strPensionFundName2:", adVarChar, adParamInput, 45, vobjTempPayslipPensions.PensionFundName2))
            .Parameters.Append(.CreateParameter("dblMPEE2:", adDouble, adParamInput, , vobjTempPayslipPensions.MPEE2))
            .Parameters.Append(.CreateParameter("dblMPER2:", adDouble, adParamInput, , vobjTempPayslipPensions.MPER2))

            If vobjTempPayslipPensions.PensionFundName3 Is Nothing Then vobjTempPayslipPensions.PensionFundName3 = ""
            .Parameters.Append(.CreateParameter("strPensionFundName3:", adVarChar, adParamInput, 45, vobjTempPayslipPensions.PensionFundName3))
            .Parameters.Append(.CreateParameter("dblMPEE3:", adDouble, adParamInput, , vobjTempPayslipPensions.MPEE3))
            .Parameters.Append(.CreateParameter("dblMPER3:", adDouble, adParamInput, , vobjTempPayslipPensions.MPER3))

            ' PensionCalculationOperation is last, making 14 parameters: 4 keys, 3 slots of 3
            ' values (9), then this integer (4 + 9 + 1 = 14).
            .Parameters.Append(.CreateParameter("lngPensionCalculationOperation:", adInteger, adParamInput, , vobjTempPayslipPensions.PensionCalculationOperation))

        End With

        ' As in the deductions version, True is only reached when every append succeeds, since
        ' failures are raised rather than returned as False.
        AppendTempPayslipPensionsQueryParams = True
        Exit Function

Err_Handler:
        With Err
            ' Only errors whose source is the assembly name are renamed before being raised again;
            ' others keep the source they came with.
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendTempPayslipPensionsQueryParams"
            .Raise(.Number, .Source, .Description)
        End With

    End Function

End Class
