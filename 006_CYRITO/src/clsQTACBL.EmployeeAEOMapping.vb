' Two private helpers for clsQTACBL that move payroll data between ADO objects and the program's
' own classes. CopyRstToCollForEmployeeAEO reads every row of a recordset into a new
' clsEmployeeAEOs collection, replacing database nulls with fixed fallback values, and hands the
' collection back through its ByRef argument. AppendEmployeeBFQueryParams goes the other way,
' appending a clsEmployeeBF object's values as input parameters onto a command. The two share no
' state. Each re-raises any error with its Source rewritten to name the class and procedure.
Option Strict Off
Option Explicit On

Imports GALNETECDA
Imports ADODB
Imports GalneRen
Imports CYRITO.PublicFunctions
Imports CYRITO.PublicConstants

Partial Public Class clsQTACBL

    ''' <summary>
    ''' Returns True only when the recordset held at least one row. rcol is replaced in every
    ''' non-error case, so an empty recordset still hands back a new empty collection, with the
    ''' function returning False.
    ''' </summary>
    Private Function CopyRstToCollForEmployeeAEO( _
    ByRef rst As ADODB.Recordset, _
    ByRef rcol As clsEmployeeAEOs) _
    As Boolean

        'purpose : this function takes a recordset and builds a
        '          collection of employee AEO objects from it

        On Error GoTo ErrHandler

        ' Used only by ErrHandler, to stamp "clsQTACBL.<proc>" into the error source before
        ' re-raising.
        Const THIS_PROC_NAME As String = "CopyRstToCollForEmployeeAEO"

        Dim nCol As New clsEmployeeAEOs
        Dim bopSuccess As Boolean
        ' The object created here is thrown away on the first row, because each row replaces nItem
        ' with the item returned by nCol.Add.
        Dim nItem As New clsEmployeeAEO

        With rst

          ' On an empty recordset BOF and EOF are both true. Testing BOF first skips MoveFirst and
          ' the loop, leaving bopSuccess False.
          If Not .BOF Then
            ' Rewinds so every row is copied whatever the caller's cursor position was. The
            ' recordset is left at EOF afterwards.
            rst.MoveFirst()
            While Not .EOF

              ' The item is taken from the collection before its fields are filled, so it is
              ' already in nCol while the assignments below run.
              nItem = nCol.Add("")

              'main table fields
              If IsDBNull(rst("lngPKEmployeeAEO").Value) Then
                ' Each null column gets a fallback value rather than being left unset. Keys become
                ' -1, amounts 0, dates #1/1/1800#, text "" and flags False. For example, a row
                ' whose lngFKEmployeeAEOPreviousYear is null yields FKEmployeeAEOPreviousYear =
                ' -1.
                nItem.PKEmployeeAEO = -1
              Else
                nItem.PKEmployeeAEO = rst("lngPKEmployeeAEO").Value
              End If
              If IsDBNull(rst("lngFKEmployee").Value) Then
                nItem.FKEmployee = -1
              Else
                nItem.FKEmployee = rst("lngFKEmployee").Value
              End If
              If IsDBNull(rst("lngFKLUAEO").Value) Then
                nItem.FKLUAEO = -1
              Else
                nItem.FKLUAEO = rst("lngFKLUAEO").Value
              End If
              If IsDBNull(rst("dblValue").Value) Then
                nItem.Value = 0
              Else
                nItem.Value = rst("dblValue").Value
              End If
              If IsDBNull(rst("dblLoanAmount").Value) Then
                nItem.LoanAmount = 0
              Else
                nItem.LoanAmount = rst("dblLoanAmount").Value
              End If
              If IsDBNull(rst("dblBFLoanAmount").Value) Then
                nItem.BFLoanAmount = 0
              Else
                nItem.BFLoanAmount = rst("dblBFLoanAmount").Value
              End If
              If IsDBNull(rst("dblLoanDeduction").Value) Then
                nItem.LoanDeduction = 0
              Else
                nItem.LoanDeduction = rst("dblLoanDeduction").Value
              End If
              If IsDBNull(rst("dblBFLoanDeduction").Value) Then
                nItem.BFLoanDeduction = 0
              Else
                nItem.BFLoanDeduction = rst("dblBFLoanDeduction").Value
              End If
              If IsDBNull(rst("dtmRBStartDate").Value) Then
                ' #1/1/1800# stands in for a null date so the Date property always holds a value.
                ' Code reading RBStartDate, AEODateOfIssue, AEODateReceived or FinishDate sees
                ' this value for "no date".
                nItem.RBStartDate = #1/1/1800#
              Else
                nItem.RBStartDate = rst("dtmRBStartDate").Value
              End If
              If IsDBNull(rst("strAEOReferenceNumber").Value) Then
                nItem.AEOReferenceNumber = ""
              Else
                nItem.AEOReferenceNumber = rst("strAEOReferenceNumber").Value
              End If
              If IsDBNull(rst("dtmAEODateOfIssue").Value) Then
                nItem.AEODateOfIssue = #1/1/1800#
              Else
                nItem.AEODateOfIssue = rst("dtmAEODateOfIssue").Value
              End If
              If IsDBNull(rst("dtmAEODateReceived").Value) Then
                nItem.AEODateReceived = #1/1/1800#
              Else
                nItem.AEODateReceived = rst("dtmAEODateReceived").Value
              End If
              If IsDBNull(rst("dtmFinishDate").Value) Then
                nItem.FinishDate = #1/1/1800#
              Else
                nItem.FinishDate = rst("dtmFinishDate").Value
              End If
              ' The column and property are spelled "AOE" here, unlike the surrounding "AEO"
              ' names. The string must match the recordset's field name exactly.
              If IsDBNull(rst("strAOEIssuingBodyReference").Value) Then
                nItem.AOEIssuingBodyReference = ""
              Else
                nItem.AOEIssuingBodyReference = rst("strAOEIssuingBodyReference").Value
              End If
              If IsDBNull(rst("blnAEOApplyAdminCharge").Value) Then
                nItem.AEOApplyAdminCharge = False
              Else
                nItem.AEOApplyAdminCharge = rst("blnAEOApplyAdminCharge").Value
              End If
              If IsDBNull(rst("dblProtectedEarnings").Value) Then
                nItem.ProtectedEarnings = 0
              Else
                nItem.ProtectedEarnings = rst("dblProtectedEarnings").Value
              End If
              If IsDBNull(rst("blnPaymentsFinished").Value) Then
                nItem.PaymentsFinished = False
              Else
                nItem.PaymentsFinished = rst("blnPaymentsFinished").Value
              End If
              If IsDBNull(rst("blnCAOEARequired").Value) Then
                nItem.CAOEARequired = False
              Else
                nItem.CAOEARequired = rst("blnCAOEARequired").Value
              End If
              If IsDBNull(rst("lngFKEmployeeAEOPreviousYear").Value) Then
                nItem.FKEmployeeAEOPreviousYear = -1
              Else
                nItem.FKEmployeeAEOPreviousYear = rst("lngFKEmployeeAEOPreviousYear").Value
              End If

              ' Without this the loop would never reach EOF.
              .MoveNext()

            End While
            nItem = Nothing
            bopSuccess = True
          Else
            bopSuccess = False
          End If

        End With

        'set the collection to the updated one
        rcol = nCol
        ' Only the local references are dropped. The collection itself lives on through rcol.
        nItem = Nothing
        nCol = Nothing
        CopyRstToCollForEmployeeAEO = bopSuccess

ProcExit:
        Exit Function

ErrHandler:
        With Err
          ' 3265 is ADO's "item cannot be found in the collection" error, raised when a named
          ' field is absent from the recordset. Resume Next continues from the statement after the
          ' failing one instead of aborting the whole copy.
          If Err.Number = 3265 Then Resume Next
          ' Errors raised by this application are relabelled with the class and procedure name.
          ' Errors from other sources keep their own Source. Number and description pass through
          ' unchanged.
          If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "clsQTACBL." & THIS_PROC_NAME
          .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    ''' <summary>
    ''' Adds one input parameter per clsEmployeeBF field to the caller's command. The appends build
    ''' the Parameters collection in the order written, so that order has to stay in step with the
    ''' command text that consumes them. Returns True on success; on failure the error is re-raised,
    ''' so the function never returns False.
    ''' </summary>
    Private Function AppendEmployeeBFQueryParams( _
    ByRef rcmdTorteTec As ADODB.Command, _
    vobjEmployeeBF As clsEmployeeBF) _
    As Boolean

        'purpose : append the parameters into the supplied command object



        On Error GoTo ErrHandler

        Const THIS_PROC_NAME As String = "AppendEmployeeBFQueryParams"

        ' Nothing is removed from Parameters first. These appends add to whatever the command
        ' already holds, so it should not already carry this set.
        With rcmdTorteTec

          ' Integer keys use adInteger and money or quantity values use adDouble. Size 0 is passed
          ' because these fixed-length types need no size. Names keep their trailing colon as
          ' written.
          .Parameters.Append(.CreateParameter("lngFKEmployee:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.FKEmployee))


          .Parameters.Append(.CreateParameter("lngTaxWM:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.TaxWM))
          .Parameters.Append(.CreateParameter("dblGP:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.GP))
          .Parameters.Append(.CreateParameter("dblTax:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.Tax))
          .Parameters.Append(.CreateParameter("dblNetPay:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.NetPay))
          .Parameters.Append(.CreateParameter("dblRound:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.Round))
          .Parameters.Append(.CreateParameter("dblSSP:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.SSP))
          .Parameters.Append(.CreateParameter("dblSMP:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.SMP))
          .Parameters.Append(.CreateParameter("dblSMPReclaim:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.SMPReclaim))
          .Parameters.Append(.CreateParameter("dblSAP:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.SAP))
          .Parameters.Append(.CreateParameter("dblSAPReclaim:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.SAPReclaim))
          .Parameters.Append(.CreateParameter("dblSPP:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.SPP))
          .Parameters.Append(.CreateParameter("dblSPPReclaim:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.SPPReclaim))
          .Parameters.Append(.CreateParameter("dblSLoan:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.SLoan))
          .Parameters.Append(.CreateParameter("dblWFTC:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.WFTC))
          .Parameters.Append(.CreateParameter("dblNICars:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.NICars))
          .Parameters.Append(.CreateParameter("dblNIHoliday:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.NIHoliday))
          .Parameters.Append(.CreateParameter("dblTaxGrs:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.TaxGrs))
          .Parameters.Append(.CreateParameter("dblHolidayCredits:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.HolidayCredits))
          .Parameters.Append(.CreateParameter("dblHolidayAccrued:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.HolidayAccrued))
          .Parameters.Append(.CreateParameter("dblFreePay:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.FreePay))
          .Parameters.Append(.CreateParameter("dblLELToSecTEarnings:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.LELToSecTEarnings))
          .Parameters.Append(.CreateParameter("dblSecTToPriTEarnings:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.SecTToPriTEarnings))
          .Parameters.Append(.CreateParameter("dblPriTToUAPEarnings:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.PriTToUAPEarnings))
          .Parameters.Append(.CreateParameter("dblOSPP:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.OSPP))
          .Parameters.Append(.CreateParameter("dblASPP:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.ASPP))
          .Parameters.Append(.CreateParameter("dblOSPPReclaim:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.OSPPReclaim))
          .Parameters.Append(.CreateParameter("dblASPPReclaim:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.ASPPReclaim))
          .Parameters.Append(.CreateParameter("dblShPP:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.ShPP))
          .Parameters.Append(.CreateParameter("dblShPPReclaim:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.ShPPReclaim))
          .Parameters.Append(.CreateParameter("dblTaxableBenefit:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.TaxableBenefit))
          ' Link to the previous year's record. It is sent as-is, so a -1 or other value on the
          ' object goes to the command unchanged.
          .Parameters.Append(.CreateParameter("lngFKEmployeeBFPreviousYear:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjEmployeeBF.FKEmployeeBFPreviousYear))

        End With
        AppendEmployeeBFQueryParams = True

ProcExit:
        Exit Function

ErrHandler:
        With Err
          ' This handler compares Source with the assembly name, whereas the recordset copier
          ' compares it with the application title, case-insensitively. It also has no 3265 skip,
          ' so every error here is re-raised.
          If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL." & THIS_PROC_NAME
          .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

End Class
