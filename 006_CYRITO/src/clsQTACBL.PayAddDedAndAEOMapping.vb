' Moves pay data between ADODB objects and the class's pay objects. Each copy function walks a
' recordset from its first row to EOF and adds one new item per row to a fresh collection, which
' is handed back through the ByRef collection argument. Database nulls are swapped for fixed
' defaults on the way in: -1 for keys and numbers, 0 for amounts, False for flags, an empty string
' for text and 1/1/1800 for dates. Each append function adds named input parameters to an ADODB
' command in a fixed order, taking the values from one pay AEO or pay history object. Every
' function rethrows unhandled errors to its caller after tagging the source.
Option Strict Off
Option Explicit On

Imports ADODB
Imports GALNETECDA
Imports GalneRen

Partial Public Class clsQTACBL

    ''' <summary>
    ''' Builds a new clsPayAdditionDeductions from every row of rst and assigns it to rcol,
    ''' replacing whatever the caller passed in. It returns True when rows were read and False when
    ''' BOF is already set, as on an empty recordset. In both cases rcol ends up holding a
    ''' collection, which is empty in the second case.
    ''' </summary>
    Private Function CopyRstToCollForPayAdditionDeduction(ByRef rst As ADODB.Recordset, ByRef rcol As clsPayAdditionDeductions) As Boolean
        'To Copy the data of the ADODB recordset argument to the collection argument
        'Arguments:  rst - ADODB.Recordset
        '            rcol - pointer to a collection of clsPayAdditionDeductions instances
        'Returns:    Boolean indicating success or failure
        'Date:       10/09/2009

        On Error GoTo ErrorHandler

        ' A new collection is made on each call, so results never accumulate across calls that
        ' reuse the same rcol.
        Dim colResults As New clsPayAdditionDeductions
        Dim objPayAdditionDeduction As clsPayAdditionDeduction

        objPayAdditionDeduction = New clsPayAdditionDeduction

        With rst
            ' An empty recordset has BOF and EOF both true, so zero rows gives False here while
            ' rcol still receives the empty colResults below.
            If Not .BOF Then
                ' Rewinds to the first row so that rows the caller has already moved past are
                ' still copied.
                .MoveFirst()
                While Not .EOF
                    'populate the collection
                    objPayAdditionDeduction = colResults.Add("")
                    ' Each column gets the same guard: a DBNull becomes the type's default (-1 for
                    ' keys, 0 for doubles, False for flags, "" for strings). A stored -1 therefore
                    ' can't be told apart from a null key afterwards.
                    If IsDBNull(.Fields("lngPKPayAdditionDeduction").Value) Then
                        objPayAdditionDeduction.PKPayAdditionDeduction = -1
                    Else
                        ' Field.Value is an Object; the assignment to the typed property relies on
                        ' the implicit conversion allowed by Option Strict Off.
                        objPayAdditionDeduction.PKPayAdditionDeduction = .Fields("lngPKPayAdditionDeduction").Value
                    End If
                    If IsDBNull(.Fields("lngFKPay").Value) Then
                        objPayAdditionDeduction.FKPay = -1
                    Else
                        objPayAdditionDeduction.FKPay = .Fields("lngFKPay").Value
                    End If
                    If IsDBNull(.Fields("lngFKAdditionDeduction").Value) Then
                        objPayAdditionDeduction.FKAdditionDeduction = -1
                    Else
                        objPayAdditionDeduction.FKAdditionDeduction = .Fields("lngFKAdditionDeduction").Value
                    End If
                    If IsDBNull(.Fields("blnHours").Value) Then
                        objPayAdditionDeduction.Hours = False
                    Else
                        objPayAdditionDeduction.Hours = .Fields("blnHours").Value
                    End If
                    If IsDBNull(.Fields("dblNumberOfHours").Value) Then
                        objPayAdditionDeduction.NumberOfHours = 0
                    Else
                        objPayAdditionDeduction.NumberOfHours = .Fields("dblNumberOfHours").Value
                    End If
                    If IsDBNull(.Fields("dblRate").Value) Then
                        objPayAdditionDeduction.Rate = 0
                    Else
                        objPayAdditionDeduction.Rate = .Fields("dblRate").Value
                    End If
                    If IsDBNull(.Fields("dblAmount").Value) Then
                        objPayAdditionDeduction.Amount = 0
                    Else
                        objPayAdditionDeduction.Amount = .Fields("dblAmount").Value
                    End If
                    If IsDBNull(.Fields("dblGrossedUpAmount").Value) Then
                        objPayAdditionDeduction.GrossedUpAmount = 0
                    Else
                        objPayAdditionDeduction.GrossedUpAmount = .Fields("dblGrossedUpAmount").Value
                    End If
                    If IsDBNull(.Fields("dblBFLoanAmount").Value) Then
                        objPayAdditionDeduction.BFLoanAmount = 0
                    Else
                        objPayAdditionDeduction.BFLoanAmount = .Fields("dblBFLoanAmount").Value
                    End If
                    If IsDBNull(.Fields("dblBFLoanDeduction").Value) Then
                        objPayAdditionDeduction.BFLoanDeduction = 0
                    Else
                        objPayAdditionDeduction.BFLoanDeduction = .Fields("dblBFLoanDeduction").Value
                    End If
                    If IsDBNull(.Fields("lngFKLUPaymentMethod").Value) Then
                        objPayAdditionDeduction.FKLUPaymentMethod = -1
                    Else
                        objPayAdditionDeduction.FKLUPaymentMethod = .Fields("lngFKLUPaymentMethod").Value
                    End If
                    If IsDBNull(.Fields("lngFKBankAccount").Value) Then
                        objPayAdditionDeduction.FKBankAccount = -1
                    Else
                        objPayAdditionDeduction.FKBankAccount = .Fields("lngFKBankAccount").Value
                    End If
                    If IsDBNull(.Fields("blnInvoice").Value) Then
                        objPayAdditionDeduction.Invoice = False
                    Else
                        objPayAdditionDeduction.Invoice = .Fields("blnInvoice").Value
                    End If
                    If IsDBNull(.Fields("blnCISDedn").Value) Then
                        objPayAdditionDeduction.CISDedn = False
                    Else
                        objPayAdditionDeduction.CISDedn = .Fields("blnCISDedn").Value
                    End If
                    If IsDBNull(.Fields("strPayandBillRef").Value) Then
                        objPayAdditionDeduction.PayandBillRef = ""
                    Else
                        objPayAdditionDeduction.PayandBillRef = .Fields("strPayandBillRef").Value
                    End If
                    If IsDBNull(.Fields("blnUmbrellaExp").Value) Then
                        objPayAdditionDeduction.UmbrellaExp = False
                    Else
                        objPayAdditionDeduction.UmbrellaExp = .Fields("blnUmbrellaExp").Value
                    End If
                    If IsDBNull(.Fields("lngInvoiceNumber").Value) Then
                        objPayAdditionDeduction.InvoiceNumber = -1
                    Else
                        objPayAdditionDeduction.InvoiceNumber = .Fields("lngInvoiceNumber").Value
                    End If
                    If IsDBNull(.Fields("strVarName").Value) Then
                        objPayAdditionDeduction.VarName = ""
                    Else
                        objPayAdditionDeduction.VarName = .Fields("strVarName").Value
                    End If
                    If IsDBNull(.Fields("lngFKGeneralLedger").Value) Then
                        objPayAdditionDeduction.FKGeneralLedger = -1
                    Else
                        objPayAdditionDeduction.FKGeneralLedger = .Fields("lngFKGeneralLedger").Value
                    End If
                    If IsDBNull(.Fields("lngFKDepartment").Value) Then
                        objPayAdditionDeduction.FKDepartment = -1
                    Else
                        objPayAdditionDeduction.FKDepartment = .Fields("lngFKDepartment").Value
                    End If
                    If IsDBNull(.Fields("blnSalaryExchange").Value) Then
                        objPayAdditionDeduction.SalaryExchange = False
                    Else
                        objPayAdditionDeduction.SalaryExchange = .Fields("blnSalaryExchange").Value
                    End If
                    If IsDBNull(.Fields("dblOriginalRateForVar").Value) Then
                        objPayAdditionDeduction.OriginalRateForVar = 0
                    Else
                        objPayAdditionDeduction.OriginalRateForVar = .Fields("dblOriginalRateForVar").Value
                    End If
                    '20050814 Fault 9567
                    If IsDBNull(.Fields("strID").Value) Then
                        objPayAdditionDeduction.ID = ""
                    Else
                        ' The strID column is read like the others; unlike the numeric keys, its
                        ' null default is an empty string.
                        objPayAdditionDeduction.ID = .Fields("strID").Value
                    End If
                    'End of 20050814 Fault 9567
                    .MoveNext()
                End While
                'Clean up
                objPayAdditionDeduction = Nothing
                ' True only says that the loop ran; it does not promise that any row was non-null.
                CopyRstToCollForPayAdditionDeduction = True
            Else
                CopyRstToCollForPayAdditionDeduction = False
            End If
        End With
        'Return the collection of instances
        'Clean up + exit
        rcol = colResults
        ' Both locals are released after rcol has taken its reference, so the caller's collection
        ' stays alive.
        objPayAdditionDeduction = Nothing
        colResults = Nothing
        ' Exit Function keeps the normal path from falling through into the handler below.
        Exit Function
ErrorHandler:
        ' 3265 is ADO's "item cannot be found in the collection" error, raised when a named field
        ' is absent from the recordset. Resume Next carries on from the statement after the
        ' failing one, so a missing column does not abort the copy.
        If Err.Number = 3265 Then
            'disregard item not found in collection error
            Resume Next
        End If
        ' Only errors whose source is the application title are relabelled with this function's
        ' name; errors from ADO or other libraries keep their own source. The comparison ignores
        ' case.
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.CopyRstToCollForPayAdditionDeduction"
        End If
        ' Any other error is re-raised, so the caller gets an exception rather than a False
        ' return.
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function

    ''' <summary>
    ''' Appends thirteen input parameters to the command, in a fixed order, from vobjPayAEO. It
    ''' appends without clearing, so calling it twice on one command leaves duplicate entries. The
    ''' order of the appends is the order the parameters sit in the command's collection.
    ''' </summary>
    Private Function AppendPayAEOQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjPayAEO As clsPayAEO) As Boolean
        '20051014 Fault 9888
        'To alter the SQL in the command object changing the parameter values submitted
        'to those of the argument
        'Arguments: rcmdTorteTec - pointer to a command object
        '           vobjPayAEO - custom object instance holding the relevant values
        'Returns:   Boolean indicating success or failure
        'Date:      13/10/2005

        On Error GoTo ErrorHandler

        'Do it
        With rcmdTorteTec
            ' Size 0 is given for the fixed-width integer, double and date types; only the varchar
            ' parameters below carry a length.
            .Parameters.Append(.CreateParameter("lngFKPay:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjPayAEO.FKPay))
            .Parameters.Append(.CreateParameter("lngFKLUAEO:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjPayAEO.FKLUAEO))
            .Parameters.Append(.CreateParameter("lngFKEmployeeAEO:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjPayAEO.FKEmployeeAEO))
            .Parameters.Append(.CreateParameter("dblAmount:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjPayAEO.Amount))
            .Parameters.Append(.CreateParameter("dblBFLoanAmount:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjPayAEO.BFLoanAmount))
            .Parameters.Append(.CreateParameter("dblBFLoanDeduction:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjPayAEO.BFLoanDeduction))
            .Parameters.Append(.CreateParameter("dblAdminCharge:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjPayAEO.AdminCharge))
            .Parameters.Append(.CreateParameter("dblCFDeficitAmount:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjPayAEO.CFDeficitAmount))
            .Parameters.Append(.CreateParameter("dblCFPERAmount:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjPayAEO.CFPERAmount))
            ' A Nothing Reason is replaced by "" on the caller's object itself, because clsPayAEO
            ' is passed by reference even though the argument is ByVal. This way a string, not a
            ' null, is bound.
            If vobjPayAEO.Reason Is Nothing Then vobjPayAEO.Reason = ""
            ' 30 is the declared varchar size for the reason.
            .Parameters.Append(.CreateParameter("strReason:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 30, vobjPayAEO.Reason))
            ' Dates are passed through unchanged, so an AEO loaded by CopyRstToCollForPayAEO from
            ' null dates will bind 1/1/1800 here.
            .Parameters.Append(.CreateParameter("dtmStartDate:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjPayAEO.StartDate))
            .Parameters.Append(.CreateParameter("dtmEndDate:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjPayAEO.EndDate))
            '20060505 Fault 11338
            If vobjPayAEO.ID Is Nothing Then vobjPayAEO.ID = ""
            ' The ID has the same Nothing-to-"" guard as Reason, with a varchar size of 36.
            .Parameters.Append(.CreateParameter("strID:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 36, vobjPayAEO.ID))
            'end of 20060505 Fault 11338
        End With

        ' Return ends the function before the ErrorHandler label; the handler is reached only
        ' through On Error.
        Return True

ErrorHandler:
        With Err
            ' Unlike the copy functions, this compares with the assembly name, not the application
            ' title, and the comparison is case-sensitive.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendPayAEOQueryParams"
            End If
            ' Every error reaching here is re-raised, so the function returns True or throws and
            ' never returns False.
            .Raise(.Number, .Source, .Description)
        End With
    End Function

    ''' <summary>
    ''' Builds a new clsPayAEOs from every row of rst and assigns it to rcol. It returns True when
    ''' rows were read and False when BOF is set, with rcol then holding an empty collection.
    ''' </summary>
    Private Function CopyRstToCollForPayAEO(ByRef rst As ADODB.Recordset, ByRef rcol As clsPayAEOs) As Boolean
        'To Copy the data of the ADODB recordset argument to the collection argument
        'Arguments:  rst - ADODB.Recordset
        '            rcol - pointer to a collection of clsPayAEOs instances
        'Returns:    Boolean indicating success or failure
        'Date:       04/10/2005

        On Error GoTo ErrorHandler

        ' A fresh collection on each call means rcol never keeps items from an earlier load.
        Dim colResults As New clsPayAEOs
        Dim objPayAEO As clsPayAEO

        objPayAEO = New clsPayAEO

        With rst
            ' With zero rows, BOF is true, so the loop is skipped and the function returns False.
            If Not .BOF Then
                ' Moves back to the first row so the whole recordset is copied whatever the
                ' cursor's current position.
                .MoveFirst()
                While Not .EOF
                    'populate the collection
                    objPayAEO = colResults.Add("")
                    ' Key columns fall back to -1 when null, the same convention as the
                    ' addition/deduction copy.
                    If IsDBNull(.Fields("lngPKPayAEO").Value) Then
                        objPayAEO.PKPayAEO = -1
                    Else
                        objPayAEO.PKPayAEO = .Fields("lngPKPayAEO").Value
                    End If
                    If IsDBNull(.Fields("lngFKPay").Value) Then
                        objPayAEO.FKPay = -1
                    Else
                        objPayAEO.FKPay = .Fields("lngFKPay").Value
                    End If
                    If IsDBNull(.Fields("lngFKLUAEO").Value) Then
                        objPayAEO.FKLUAEO = -1
                    Else
                        objPayAEO.FKLUAEO = .Fields("lngFKLUAEO").Value
                    End If
                    If IsDBNull(.Fields("lngFKEmployeeAEO").Value) Then
                        objPayAEO.FKEmployeeAEO = -1
                    Else
                        objPayAEO.FKEmployeeAEO = .Fields("lngFKEmployeeAEO").Value
                    End If
                    ' Amount-type columns fall back to 0 when null.
                    If IsDBNull(.Fields("dblAmount").Value) Then
                        objPayAEO.Amount = 0
                    Else
                        objPayAEO.Amount = .Fields("dblAmount").Value
                    End If
                    If IsDBNull(.Fields("dblBFLoanAmount").Value) Then
                        objPayAEO.BFLoanAmount = 0
                    Else
                        objPayAEO.BFLoanAmount = .Fields("dblBFLoanAmount").Value
                    End If
                    If IsDBNull(.Fields("dblBFLoanDeduction").Value) Then
                        objPayAEO.BFLoanDeduction = 0
                    Else
                        objPayAEO.BFLoanDeduction = .Fields("dblBFLoanDeduction").Value
                    End If
                    If IsDBNull(.Fields("dblAdminCharge").Value) Then
                        objPayAEO.AdminCharge = 0
                    Else
                        objPayAEO.AdminCharge = .Fields("dblAdminCharge").Value
                    End If
                    If IsDBNull(.Fields("dblCFDeficitAmount").Value) Then
                        objPayAEO.CFDeficitAmount = 0
                    Else
                        objPayAEO.CFDeficitAmount = .Fields("dblCFDeficitAmount").Value
                    End If
                    If IsDBNull(.Fields("dblCFPERAmount").Value) Then
                        objPayAEO.CFPERAmount = 0
                    Else
                        objPayAEO.CFPERAmount = .Fields("dblCFPERAmount").Value
                    End If
                    If IsDBNull(.Fields("strReason").Value) Then
                        objPayAEO.Reason = ""
                    Else
                        objPayAEO.Reason = .Fields("strReason").Value
                    End If
                    If IsDBNull(.Fields("dtmStartDate").Value) Then
                        ' A null start date becomes 1/1/1800, a fixed value the rest of the code
                        ' can recognise as "no date". A real 1/1/1800 in the table would be read
                        ' the same way.
                        objPayAEO.StartDate = #1/1/1800#
                    Else
                        objPayAEO.StartDate = .Fields("dtmStartDate").Value
                    End If
                    If IsDBNull(.Fields("dtmEndDate").Value) Then
                        ' A null end date gets the same 1/1/1800 marker.
                        objPayAEO.EndDate = #1/1/1800#
                    Else
                        objPayAEO.EndDate = .Fields("dtmEndDate").Value
                    End If
                    ' A null strID becomes "", which AppendPayAEOQueryParams binds back as an
                    ' empty 36-character varchar.
                    If IsDBNull(.Fields("strID").Value) Then
                        objPayAEO.ID = ""
                    Else
                        objPayAEO.ID = .Fields("strID").Value
                    End If
                    .MoveNext()
                End While
                'Clean up
                objPayAEO = Nothing
                ' True only means the loop ran at least once.
                CopyRstToCollForPayAEO = True
            Else
                CopyRstToCollForPayAEO = False
            End If
        End With
        'Return the collection of instances
        'Clean up + exit
        rcol = colResults
        ' The locals are released after rcol has taken its reference to the collection.
        objPayAEO = Nothing
        colResults = Nothing
        Exit Function
ErrorHandler:
        ' A missing named field raises 3265; Resume Next skips past the failing statement and the
        ' row copy continues.
        If Err.Number = 3265 Then
            'disregard item not found in collection error
            Resume Next
        End If
        ' Errors raised by this application are relabelled with this function's name; errors from
        ' other sources keep theirs.
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.CopyRstToCollForPayAEO"
        End If
        ' Remaining errors propagate to the caller rather than giving a False return.
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function

    ''' <summary>
    ''' Appends eight input parameters to the command, in a fixed order, from vobjPayHistory. There
    ''' is no null guard here because no parameter is a string. As in the AEO version, the
    ''' parameters are appended, not replaced.
    ''' </summary>
    Private Function AppendPayHistoryQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjPayHistory As clsPayHistory) As Boolean
        '20020815 Fault 3705
        'To alter the SQL in the command object changing the parameter values submitted
        'to those of the argument
        'Arguments: rcmdTorteTec - pointer to a command object
        '           vobjPayHistory - custom object instance holding the relevant values
        'Returns:   Boolean indicating success or failure
        'Date:      30/03/2000

        On Error GoTo ErrorHandler

        'Do it
        With rcmdTorteTec
            .Parameters.Append(.CreateParameter("lngFKEmployee:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjPayHistory.FKEmployee))
            .Parameters.Append(.CreateParameter("lngFKPayFrequency:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjPayHistory.FKPayFrequency))
            .Parameters.Append(.CreateParameter("dtmStartDate:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjPayHistory.StartDate))
            ' Salaried is bound as an ADO boolean rather than an integer.
            .Parameters.Append(.CreateParameter("blnSalaried:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjPayHistory.Salaried))
            .Parameters.Append(.CreateParameter("dblPayRate:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjPayHistory.PayRate))
            .Parameters.Append(.CreateParameter("dblStdHours:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjPayHistory.StdHours))
            .Parameters.Append(.CreateParameter("dblSalary:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjPayHistory.Salary))
            '20021209
            .Parameters.Append(.CreateParameter("lngCalculationType:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjPayHistory.CalculationType))
            'End of 20021209
        End With

        ' Return skips the handler on the success path.
        Return True

ErrorHandler:
        With Err
            ' Only errors sourced from this assembly get this function's name; the check is a
            ' case-sensitive match.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendPayHistoryQueryParams"
            End If
            ' The error is re-raised, so a failure here reaches the caller as an exception.
            .Raise(.Number, .Source, .Description)
        End With
    End Function

End Class
