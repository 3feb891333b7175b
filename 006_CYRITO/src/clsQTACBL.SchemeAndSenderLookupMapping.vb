Option Strict Off
Option Explicit On
Imports ADODB
Imports System.Data.SqlClient

Partial Public Class clsQTACBL

    Private Function CopyRstToCollForLUPaymentMethod(ByRef rst As ADODB.Recordset, ByRef rcol As clsLUPaymentMethods) As Boolean
        '-----------------------------------------------------------------------'
        ' Description   : Takes data from a recordset and places it in a
        '               : collection.
        ' Parameters    : rst, the recordset to copy the data from
        '               : rcol, the collection to copy the data to
        '-----------------------------------------------------------------------'
        On Error GoTo ErrorHandler

        'define an collection
        Dim objLUPaymentMethods As New clsLUPaymentMethods
        'define a variable for the objects to be copied into the collection
        Dim objLUPaymentMethod As New clsLUPaymentMethod

        With rst
            ' An empty recordset has both BOF and EOF set, so this branch is skipped and the
            ' function returns False. The caller's collection is still replaced with a new empty
            ' one further down.
            If Not .BOF Then
                ' This rewinds so rows the caller has already read are included. It needs a cursor
                ' that can move back to the first row.
                .MoveFirst()
                Do While Not .EOF
                    ' The fields are written to the object returned by Add after the call. They
                    ' reach the collection only because that object is the item that was stored.
                    objLUPaymentMethod = objLUPaymentMethods.Add("")
                    'with the object copy the value of the properties from the fields.
                    If IsDBNull(.Fields("lngPKLUPaymentMethod").Value) Then
                        ' -1 marks a null numeric column. The key, sort order, enum and
                        ' previous-year link all use it, so code reading these objects must treat
                        ' -1 as "no value", not as a real id.
                        objLUPaymentMethod.PKLUPaymentMethod = -1
                    Else
                        objLUPaymentMethod.PKLUPaymentMethod = .Fields("lngPKLUPaymentMethod").Value
                    End If
                    If IsDBNull(.Fields("lngSortOrder").Value) Then
                        objLUPaymentMethod.SortOrder = -1
                    Else
                        objLUPaymentMethod.SortOrder = .Fields("lngSortOrder").Value
                    End If
                    If IsDBNull(.Fields("blnModifiable").Value) Then
                        ' A null flag is read as False, so null and an explicit False cannot be
                        ' told apart afterwards.
                        objLUPaymentMethod.Modifiable = False
                    Else
                        objLUPaymentMethod.Modifiable = .Fields("blnModifiable").Value
                    End If
                    If IsDBNull(.Fields("strPaymentMethod").Value) Then
                        ' A null string becomes "", so PaymentMethod is never Nothing after the
                        ' copy.
                        objLUPaymentMethod.PaymentMethod = ""
                    Else
                        objLUPaymentMethod.PaymentMethod = .Fields("strPaymentMethod").Value
                    End If
                    If IsDBNull(.Fields("lngenmPaymentMethod").Value) Then
                        objLUPaymentMethod.enmPaymentMethod = -1
                    Else
                        objLUPaymentMethod.enmPaymentMethod = .Fields("lngenmPaymentMethod").Value
                    End If
                    If IsDBNull(.Fields("lngFKLUPaymentMethodPreviousYear").Value) Then
                        objLUPaymentMethod.FKLUPaymentMethodPreviousYear = -1
                    Else
                        objLUPaymentMethod.FKLUPaymentMethodPreviousYear = .Fields("lngFKLUPaymentMethodPreviousYear").Value
                    End If
                    .MoveNext()
                Loop
                objLUPaymentMethod = Nothing
                ' True means at least one row was copied.
                CopyRstToCollForLUPaymentMethod = True
            Else
                ' False means there were no rows. It is not an error; errors are raised, not
                ' returned.
                CopyRstToCollForLUPaymentMethod = False
            End If
        End With
        'assign the private collection to the one passed in.
        rcol = objLUPaymentMethods
        ' Releasing the locals does not affect rcol, which already holds its own reference to the
        ' collection.
        objLUPaymentMethod = Nothing
        objLUPaymentMethods = Nothing

        Exit Function

ErrorHandler:
        ' Error 3265 is ADO's item-not-found error, raised when a recordset lacks one of the named
        ' fields. Execution resumes at the next statement, so a recordset missing a column still
        ' yields a collection instead of failing the whole copy. Any other error falls through and
        ' is re-raised.
        If Err.Number = 3265 Then
            'the variable doesn't exist in that table
            Resume Next
        End If
        ' The source is renamed only when the error came from this application itself. Errors from
        ' ADO or the provider keep their own source, so the re-raised error still shows where it
        ' started.
        With Err
            'make sure that the source is the name of this procedure
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "clsQTACBL.CopyRstToCollForLUPaymentMethod"
            'then re-raise the error so that that it's handled correctly
            'and put us into break mode if the option is set
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function


    Private Function AppendLUPayrollStatusQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjLUPayrollStatus As clsLUPayrollStatus) As Boolean
        'Purpose : this function sets up the parameters for the command object
        'Inputs  : The command object to add the params to
        '           the lookup object that contains the rule info
        'Outputs : the command object with the added parameters
        'Date    : 20/02/2002
        'Notes   : used in conjunction with the stored procs with KC_AUDIT_TRAIL

        On Error GoTo ErrorHandler

        With rcmdTorteTec

            ' ADO binds stored-procedure parameters by position, so these Append calls must stay
            ' in the order of the procedure's parameter list. The names are not used to match
            ' them. Inserting or reordering a line shifts every value that follows.
            .Parameters.Append(.CreateParameter("lngSortOrder:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjLUPayrollStatus.SortOrder))
            .Parameters.Append(.CreateParameter("blnModifiable:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, , vobjLUPayrollStatus.Modifiable))
            ' A Nothing string is replaced with "" so the procedure receives an empty string
            ' rather than a null. This changes the caller's object as well, because it is a
            ' reference.
            If vobjLUPayrollStatus.PayrollStatus Is Nothing Then vobjLUPayrollStatus.PayrollStatus = ""
            ' 20 is the length declared to the provider and has to agree with the procedure's
            ' parameter. Nothing here shortens a longer value.
            .Parameters.Append(.CreateParameter("strPayrollStatus:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 20, vobjLUPayrollStatus.PayrollStatus))
            ' A value read back as -1 from a null column is sent as -1, not as a database null.
            .Parameters.Append(.CreateParameter("lngenmPayrollStatus:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjLUPayrollStatus.enmPayrollStatus))
            .Parameters.Append(.CreateParameter("lngFKLUPayrollStatusPreviousYear:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjLUPayrollStatus.FKLUPayrollStatusPreviousYear))

        End With

        ' True is the only value this returns. Any failure while building the parameters is
        ' re-raised by the handler below.
        AppendLUPayrollStatusQueryParams = True

        Exit Function

ErrorHandler:
        'then re-raise the error so that that it's handled correctly
        'and put us into break mode if the option is set
        With Err
            'make sure that the source is the name of this procedure
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendLUPayrollStatusQueryParams"
            ' Unlike the copy routines, the source is compared with the assembly name, and the
            ' comparison is case-sensitive. An error whose source differs only in case keeps its
            ' original source.
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function
    End Function

    ''' <summary>
    ''' This follows the same rules as CopyRstToCollForLUPaymentMethod. A missing field is tolerated
    ''' through error 3265, nulls map to -1, False or "", and an empty recordset returns False with
    ''' an empty collection.
    ''' </summary>
    Private Function CopyRstToCollForLUPayrollStatus(ByRef rst As ADODB.Recordset, ByRef rcol As clsLUPayrollStatuss) As Boolean
        '-----------------------------------------------------------------------'
        ' Description   : Takes data from a recordset and places it in a
        '               : collection.
        ' Parameters    : rst, the recordset to copy the data from
        '               : rcol, the collection to copy the data to
        '-----------------------------------------------------------------------'
        On Error GoTo ErrorHandler

        'define an collection
        Dim objLUPayrollStatuss As New clsLUPayrollStatuss
        'define a variable for the objects to be copied into the collection
        Dim objLUPayrollStatus As New clsLUPayrollStatus

        With rst
            If Not .BOF Then
                .MoveFirst()
                Do While Not .EOF
                    ' The object returned by Add is filled in place, so it must be the stored item
                    ' for the row to keep its values.
                    objLUPayrollStatus = objLUPayrollStatuss.Add("")
                    'with the object copy the value of the properties from the fields.
                    If IsDBNull(.Fields("lngPKLUPayrollStatus").Value) Then
                        objLUPayrollStatus.PKLUPayrollStatus = -1
                    Else
                        objLUPayrollStatus.PKLUPayrollStatus = .Fields("lngPKLUPayrollStatus").Value
                    End If
                    If IsDBNull(.Fields("lngSortOrder").Value) Then
                        objLUPayrollStatus.SortOrder = -1
                    Else
                        objLUPayrollStatus.SortOrder = .Fields("lngSortOrder").Value
                    End If
                    If IsDBNull(.Fields("blnModifiable").Value) Then
                        objLUPayrollStatus.Modifiable = False
                    Else
                        objLUPayrollStatus.Modifiable = .Fields("blnModifiable").Value
                    End If
                    If IsDBNull(.Fields("strPayrollStatus").Value) Then
                        objLUPayrollStatus.PayrollStatus = ""
                    Else
                        objLUPayrollStatus.PayrollStatus = .Fields("strPayrollStatus").Value
                    End If
                    If IsDBNull(.Fields("lngenmPayrollStatus").Value) Then
                        objLUPayrollStatus.enmPayrollStatus = -1
                    Else
                        objLUPayrollStatus.enmPayrollStatus = .Fields("lngenmPayrollStatus").Value
                    End If
                    If IsDBNull(.Fields("lngFKLUPayrollStatusPreviousYear").Value) Then
                        objLUPayrollStatus.FKLUPayrollStatusPreviousYear = -1
                    Else
                        objLUPayrollStatus.FKLUPayrollStatusPreviousYear = .Fields("lngFKLUPayrollStatusPreviousYear").Value
                    End If
                    .MoveNext()
                Loop
                objLUPayrollStatus = Nothing
                CopyRstToCollForLUPayrollStatus = True
            Else
                CopyRstToCollForLUPayrollStatus = False
            End If
        End With
        'assign the private collection to the one passed in.
        rcol = objLUPayrollStatuss
        objLUPayrollStatus = Nothing
        objLUPayrollStatuss = Nothing

        Exit Function

ErrorHandler:
        ' A missing column only skips ahead; all other errors are re-raised with this procedure's
        ' name as the source.
        If Err.Number = 3265 Then
            'the variable doesn't exist in that table
            Resume Next
        End If
        With Err
            'make sure that the source is the name of this procedure
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "clsQTACBL.CopyRstToCollForLUPayrollStatus"
            'then re-raise the error so that that it's handled correctly
            'and put us into break mode if the option is set
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function


    ''' <summary>
    ''' These parameters bind by position, so their order must match the stored procedure's
    ''' signature. MainPension and AdditionalPension sit between the description and the enum.
    ''' </summary>
    Private Function AppendLUPensionSchemeTypeQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjLUPensionSchemeType As clsLUPensionSchemeType) As Boolean
        'Purpose : this function sets up the parameters for the command object
        'Inputs  : The command object to add the params to
        '           the lookup object that contains the rule info
        'Outputs : the command object with the added parameters
        'Date    : 20/02/2002
        'Notes   : used in conjunction with the stored procs with KC_AUDIT_TRAIL

        On Error GoTo ErrorHandler

        With rcmdTorteTec

            .Parameters.Append(.CreateParameter("lngSortOrder:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjLUPensionSchemeType.SortOrder))
            .Parameters.Append(.CreateParameter("blnModifiable:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, , vobjLUPensionSchemeType.Modifiable))
            ' The empty-string default avoids sending a null description and also writes "" back
            ' into the caller's object.
            If vobjLUPensionSchemeType.Description Is Nothing Then vobjLUPensionSchemeType.Description = ""
            ' The description is declared as 50 characters, wider than the 20 used for the other
            ' lookup names.
            .Parameters.Append(.CreateParameter("strDescription:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjLUPensionSchemeType.Description))
            .Parameters.Append(.CreateParameter("blnMainPension:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, , vobjLUPensionSchemeType.MainPension))
            .Parameters.Append(.CreateParameter("blnAdditionalPension:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, , vobjLUPensionSchemeType.AdditionalPension))
            .Parameters.Append(.CreateParameter("lngenmPensionSchemeType:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjLUPensionSchemeType.enmPensionSchemeType))
            .Parameters.Append(.CreateParameter("lngFKLUPensionSchemeTypePreviousYear:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjLUPensionSchemeType.FKLUPensionSchemeTypePreviousYear))

        End With

        AppendLUPensionSchemeTypeQueryParams = True

        Exit Function

ErrorHandler:
        'then re-raise the error so that that it's handled correctly
        'and put us into break mode if the option is set
        With Err
            'make sure that the source is the name of this procedure
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendLUPensionSchemeTypeQueryParams"
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function
    End Function

    ''' <summary>
    ''' The mapping rules are the same as for the other lookup copies. The two pension flags read as
    ''' False when null.
    ''' </summary>
    Private Function CopyRstToCollForLUPensionSchemeType(ByRef rst As ADODB.Recordset, ByRef rcol As clsLUPensionSchemeTypes) As Boolean
        '-----------------------------------------------------------------------'
        ' Description   : Takes data from a recordset and places it in a
        '               : collection.
        ' Parameters    : rst, the recordset to copy the data from
        '               : rcol, the collection to copy the data to
        '-----------------------------------------------------------------------'
        On Error GoTo ErrorHandler

        'define an collection
        Dim objLUPensionSchemeTypes As New clsLUPensionSchemeTypes
        'define a variable for the objects to be copied into the collection
        Dim objLUPensionSchemeType As New clsLUPensionSchemeType

        With rst
            If Not .BOF Then
                .MoveFirst()
                Do While Not .EOF
                    objLUPensionSchemeType = objLUPensionSchemeTypes.Add("")
                    'with the object copy the value of the properties from the fields.
                    If IsDBNull(.Fields("lngPKLUPensionSchemeType").Value) Then
                        objLUPensionSchemeType.PKLUPensionSchemeType = -1
                    Else
                        objLUPensionSchemeType.PKLUPensionSchemeType = .Fields("lngPKLUPensionSchemeType").Value
                    End If
                    If IsDBNull(.Fields("lngSortOrder").Value) Then
                        objLUPensionSchemeType.SortOrder = -1
                    Else
                        objLUPensionSchemeType.SortOrder = .Fields("lngSortOrder").Value
                    End If
                    If IsDBNull(.Fields("blnModifiable").Value) Then
                        objLUPensionSchemeType.Modifiable = False
                    Else
                        objLUPensionSchemeType.Modifiable = .Fields("blnModifiable").Value
                    End If
                    If IsDBNull(.Fields("strDescription").Value) Then
                        objLUPensionSchemeType.Description = ""
                    Else
                        objLUPensionSchemeType.Description = .Fields("strDescription").Value
                    End If
                    If IsDBNull(.Fields("blnMainPension").Value) Then
                        objLUPensionSchemeType.MainPension = False
                    Else
                        objLUPensionSchemeType.MainPension = .Fields("blnMainPension").Value
                    End If
                    If IsDBNull(.Fields("blnAdditionalPension").Value) Then
                        objLUPensionSchemeType.AdditionalPension = False
                    Else
                        objLUPensionSchemeType.AdditionalPension = .Fields("blnAdditionalPension").Value
                    End If
                    If IsDBNull(.Fields("lngenmPensionSchemeType").Value) Then
                        objLUPensionSchemeType.enmPensionSchemeType = -1
                    Else
                        objLUPensionSchemeType.enmPensionSchemeType = .Fields("lngenmPensionSchemeType").Value
                    End If
                    If IsDBNull(.Fields("lngFKLUPensionSchemeTypePreviousYear").Value) Then
                        objLUPensionSchemeType.FKLUPensionSchemeTypePreviousYear = -1
                    Else
                        objLUPensionSchemeType.FKLUPensionSchemeTypePreviousYear = .Fields("lngFKLUPensionSchemeTypePreviousYear").Value
                    End If
                    .MoveNext()
                Loop
                objLUPensionSchemeType = Nothing
                CopyRstToCollForLUPensionSchemeType = True
            Else
                CopyRstToCollForLUPensionSchemeType = False
            End If
        End With
        'assign the private collection to the one passed in.
        rcol = objLUPensionSchemeTypes
        objLUPensionSchemeType = Nothing
        objLUPensionSchemeTypes = Nothing

        Exit Function

ErrorHandler:
        ' A missing column does not abort the copy, and execution continues with the next
        ' statement.
        If Err.Number = 3265 Then
            'the variable doesn't exist in that table
            Resume Next
        End If
        With Err
            'make sure that the source is the name of this procedure
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "clsQTACBL.CopyRstToCollForLUPensionSchemeType"
            'then re-raise the error so that that it's handled correctly
            'and put us into break mode if the option is set
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function


    ''' <summary>
    ''' The sender has no Modifiable flag, so only three parameters are appended. The stored
    ''' procedure it feeds must expect exactly this order.
    ''' </summary>
    Private Function AppendLUSenderQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjLUSender As clsLUSender) As Boolean
        'Purpose : this function sets up the parameters for the command object
        'Inputs  : The command object to add the params to
        '           the lookup object that contains the rule info
        'Outputs : the command object with the added parameters
        'Date    : 20/02/2002
        'Notes   : used in conjunction with the stored procs with KC_AUDIT_TRAIL

        On Error GoTo ErrorHandler

        With rcmdTorteTec

            .Parameters.Append(.CreateParameter("lngSortOrder:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjLUSender.SortOrder))
            ' An unset Sender is sent as "" rather than null, and the caller's object keeps the
            ' "".
            If vobjLUSender.Sender Is Nothing Then vobjLUSender.Sender = ""
            .Parameters.Append(.CreateParameter("strSender:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 20, vobjLUSender.Sender))
            .Parameters.Append(.CreateParameter("lngFKLUSenderPreviousYear:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjLUSender.FKLUSenderPreviousYear))

        End With

        AppendLUSenderQueryParams = True

        Exit Function

ErrorHandler:
        'then re-raise the error so that that it's handled correctly
        'and put us into break mode if the option is set
        With Err
            'make sure that the source is the name of this procedure
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendLUSenderQueryParams"
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function
    End Function

    ''' <summary>
    ''' The sender recordset is read without a Modifiable field. Nulls map to -1 for numbers and ""
    ''' for the name.
    ''' </summary>
    Private Function CopyRstToCollForLUSender(ByRef rst As ADODB.Recordset, ByRef rcol As clsLUSenders) As Boolean
        '-----------------------------------------------------------------------'
        ' Description   : Takes data from a recordset and places it in a
        '               : collection.
        ' Parameters    : rst, the recordset to copy the data from
        '               : rcol, the collection to copy the data to
        '-----------------------------------------------------------------------'
        On Error GoTo ErrorHandler

        'define an collection
        Dim objLUSenders As New clsLUSenders
        'define a variable for the objects to be copied into the collection
        Dim objLUSender As New clsLUSender

        With rst
            If Not .BOF Then
                .MoveFirst()
                Do While Not .EOF
                    ' The row's values land on the object returned by Add, so that object must be
                    ' the one kept in the collection.
                    objLUSender = objLUSenders.Add("")
                    'with the object copy the value of the properties from the fields.
                    If IsDBNull(.Fields("lngPKLUSender").Value) Then
                        objLUSender.PKLUSender = -1
                    Else
                        objLUSender.PKLUSender = .Fields("lngPKLUSender").Value
                    End If
                    If IsDBNull(.Fields("lngSortOrder").Value) Then
                        objLUSender.SortOrder = -1
                    Else
                        objLUSender.SortOrder = .Fields("lngSortOrder").Value
                    End If
                    If IsDBNull(.Fields("strSender").Value) Then
                        objLUSender.Sender = ""
                    Else
                        objLUSender.Sender = .Fields("strSender").Value
                    End If
                    If IsDBNull(.Fields("lngFKLUSenderPreviousYear").Value) Then
                        objLUSender.FKLUSenderPreviousYear = -1
                    Else
                        objLUSender.FKLUSenderPreviousYear = .Fields("lngFKLUSenderPreviousYear").Value
                    End If
                    .MoveNext()
                Loop
                objLUSender = Nothing
                CopyRstToCollForLUSender = True
            Else
                CopyRstToCollForLUSender = False
            End If
        End With
        'assign the private collection to the one passed in.
        rcol = objLUSenders
        objLUSender = Nothing
        objLUSenders = Nothing

        Exit Function

ErrorHandler:
        ' Only the item-not-found error is skipped over; every other error is re-raised.
        If Err.Number = 3265 Then
            'the variable doesn't exist in that table
            Resume Next
        End If
        With Err
            'make sure that the source is the name of this procedure
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "clsQTACBL.CopyRstToCollForLUSender"
            'then re-raise the error so that that it's handled correctly
            'and put us into break mode if the option is set
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function


    ''' <summary>
    ''' The order is sort order, modifiable, tax year, then the previous-year link. It must match
    ''' the procedure's positional parameters.
    ''' </summary>
    Private Function AppendLUTaxYearQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjLUTaxYear As clsLUTaxYear) As Boolean
        'Purpose : this function sets up the parameters for the command object
        'Inputs  : The command object to add the params to
        '           the lookup object that contains the rule info
        'Outputs : the command object with the added parameters
        'Date    : 20/02/2002
        'Notes   : used in conjunction with the stored procs with KC_AUDIT_TRAIL

        On Error GoTo ErrorHandler

        With rcmdTorteTec

            .Parameters.Append(.CreateParameter("lngSortOrder:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjLUTaxYear.SortOrder))
            .Parameters.Append(.CreateParameter("blnModifiable:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, , vobjLUTaxYear.Modifiable))
            ' A Nothing TaxYear is sent as "" and also left as "" on the caller's object.
            If vobjLUTaxYear.TaxYear Is Nothing Then vobjLUTaxYear.TaxYear = ""
            ' TaxYear is declared as 10 characters. The text is passed unchanged, so values longer
            ' than that depend on the provider's handling.
            .Parameters.Append(.CreateParameter("strTaxYear:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjLUTaxYear.TaxYear))
            .Parameters.Append(.CreateParameter("lngFKLUTaxYearPreviousYear:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjLUTaxYear.FKLUTaxYearPreviousYear))

        End With

        AppendLUTaxYearQueryParams = True

        Exit Function

ErrorHandler:
        'then re-raise the error so that that it's handled correctly
        'and put us into break mode if the option is set
        With Err
            'make sure that the source is the name of this procedure
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendLUTaxYearQueryParams"
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function
    End Function

End Class
