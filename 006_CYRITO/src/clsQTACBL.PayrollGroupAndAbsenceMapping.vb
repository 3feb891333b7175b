Option Strict Off
Option Explicit On

Imports ADODB
Imports ADODB.DataTypeEnum
Imports ADODB.ParameterDirectionEnum
Imports GalneRen.clsEnums
Imports System.Math

Partial Public Class clsQTACBL

    ''' <summary>
    ''' Appends six input parameters to the caller's command: company, name, portal status, the W
    ''' key, the previous-year group and the ID. It can return only True, because any failure is
    ''' raised again from ErrLabel. The name and ID may be assigned on the passed object before they
    ''' are appended.
    ''' </summary>
    Private Function AppendPayrollGroupQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjPayrollGroup As clsPayrollGroup) As Boolean

        On Error GoTo ErrLabel

        With rcmdTorteTec
            .Parameters.Append(.CreateParameter("lngFKCompany:", adInteger, adParamInput, 0, vobjPayrollGroup.FKCompany))
            'strPayrollGroupName
            If vobjPayrollGroup.PayrollGroupName Is Nothing Then
                ' Turns a name of Nothing into an empty string so that the varchar parameter is
                ' built from a string.
                vobjPayrollGroup.PayrollGroupName = ""
            End If
            .Parameters.Append(.CreateParameter("strPayrollGroupName:", adVarChar, adParamInput, 50, vobjPayrollGroup.PayrollGroupName))
            'lngenmPortalStatus
            .Parameters.Append(.CreateParameter("lngenmPortalStatus:", adInteger, adParamInput, 0, vobjPayrollGroup.enmPortalStatus))
            .Parameters.Append(.CreateParameter("lngWPKPayrollGroup:", adInteger, adParamInput, 0, vobjPayrollGroup.WPKPayrollGroup))
            'lngFKPayrollGroupPreviousYear
            .Parameters.Append(.CreateParameter("lngFKPayrollGroupPreviousYear:", adInteger, adParamInput, 0, vobjPayrollGroup.FKPayrollGroupPreviousYear))

            ' A new ID is made only for a group with no key yet (PK below 1, e.g. 0 or the -1 that
            ' the reader gives a null key) and no ID. For example, PK 0 with ID Nothing gets a new
            ' GUID, but PK 42 with ID "" keeps "" and is sent empty.
            If vobjPayrollGroup.PKPayrollGroup < 1 And (vobjPayrollGroup.ID Is Nothing Or vobjPayrollGroup.ID = "") Then
                vobjPayrollGroup.ID = System.Guid.NewGuid().ToString
            End If

            ' The default GUID string format is 36 characters, which is why this varchar is sized
            ' 36.
            .Parameters.Append(.CreateParameter("strID:", adVarChar, adParamInput, 36, vobjPayrollGroup.ID))

        End With

        AppendPayrollGroupQueryParams = True

        Exit Function

ErrLabel:
        With Err
            ' The source is renamed only when it still equals the assembly name, case-sensitively,
            ' so a source set lower down survives. The readers below compare against the
            ' application title, ignoring case.
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendPayrollGroupQueryParams"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Builds a new collection with one object per recordset row. It returns True when the
    ''' recordset was not at BOF and False otherwise, e.g. when it is empty. In both cases rcol is
    ''' replaced by the new collection, which is empty in the False case.
    ''' </summary>
    Private Function CopyRstToCollForPayrollGroup(ByRef rst As ADODB.Recordset, ByRef rcol As clsPayrollGroups) As Boolean

        Dim lcolPayrollGroups As clsPayrollGroups
        Dim lobjPayrollGroup As clsPayrollGroup

        On Error GoTo ErrLabel

        lcolPayrollGroups = New clsPayrollGroups
        lobjPayrollGroup = New clsPayrollGroup

        With rst

            If Not .BOF Then

                ' Rewinds to the first row so that rows the cursor has already passed are still
                ' copied.
                .MoveFirst()

                Do While Not .EOF

                    ' Each row gets a fresh object from the collection's Add, and the fields below
                    ' are written into that object.
                    lobjPayrollGroup = lcolPayrollGroups.Add("")

                    ' Null numeric columns become -1 and null strings become "". A group read with
                    ' a null key therefore has PK -1, which AppendPayrollGroupQueryParams treats
                    ' as not yet saved.
                    If IsDBNull(.Fields("lngPKPayrollGroup").Value) Then
                        lobjPayrollGroup.PKPayrollGroup = -1
                    Else
                        lobjPayrollGroup.PKPayrollGroup = CLng(.Fields("lngPKPayrollGroup").Value)
                    End If

                    If IsDBNull(.Fields("lngFKCompany").Value) Then
                        lobjPayrollGroup.FKCompany = -1
                    Else
                        lobjPayrollGroup.FKCompany = CLng(.Fields("lngFKCompany").Value)
                    End If

                    If IsDBNull(.Fields("strPayrollGroupName").Value) Then
                        lobjPayrollGroup.PayrollGroupName = ""
                    Else
                        lobjPayrollGroup.PayrollGroupName = CStr(.Fields("strPayrollGroupName").Value)
                    End If

                    'lngenmPortalStatus
                    If IsDBNull(.Fields("lngenmPortalStatus").Value) Then
                        lobjPayrollGroup.enmPortalStatus = -1
                    Else
                        lobjPayrollGroup.enmPortalStatus = CLng(.Fields("lngenmPortalStatus").Value)
                    End If

                    If IsDBNull(.Fields("lngWPKPayrollGroup").Value) Then
                        lobjPayrollGroup.WPKPayrollGroup = -1
                    Else
                        lobjPayrollGroup.WPKPayrollGroup = CLng(.Fields("lngWPKPayrollGroup").Value)
                    End If

                    'lngFKPayrollGroupPreviousYear
                    If IsDBNull(.Fields("lngFKPayrollGroupPreviousYear").Value) Then
                        lobjPayrollGroup.FKPayrollGroupPreviousYear = -1
                    Else
                        lobjPayrollGroup.FKPayrollGroupPreviousYear = CLng(.Fields("lngFKPayrollGroupPreviousYear").Value)
                    End If

                    If IsDBNull(.Fields("strID").Value) Then
                        lobjPayrollGroup.ID = ""
                    Else
                        lobjPayrollGroup.ID = CStr(.Fields("strID").Value)
                    End If

                    ' This must be reached on every pass or the loop never ends. The 3265 handler
                    ' resumes at the next statement, so a missing column does not stop the
                    ' advance.
                    .MoveNext()

                Loop

                lobjPayrollGroup = Nothing

                CopyRstToCollForPayrollGroup = True

            Else
                CopyRstToCollForPayrollGroup = False
            End If

        End With

        rcol = lcolPayrollGroups

        lobjPayrollGroup = Nothing

        lcolPayrollGroups = Nothing

        Exit Function

ErrLabel:
        With Err
            ' Error 3265 is the ADO error for a name not found in a collection, here a field
            ' missing from the recordset. Skipping it lets a query that omits some columns still
            ' fill the other properties.
            If .Number = 3265 Then
                Resume Next
            End If
            ' Unlike the Append helpers, this test compares with the application title and ignores
            ' case.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "clsQTACBL.CopyRstToCollForPayrollGroup"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Appends seven input parameters for one pay absence, in this order: pay, start date, end
    ''' date, hours, authorised flag, description and employee absence. Unlike the payroll group
    ''' helper, it makes no ID, and it returns True or raises.
    ''' </summary>
    Private Function AppendPayAbsenceQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjPayAbsence As clsPayAbsence) As Boolean
        On Error GoTo ErrLabel

        With rcmdTorteTec
            .Parameters.Append(.CreateParameter("lngFKPay:", adInteger, adParamInput, 0, vobjPayAbsence.FKPay))
            .Parameters.Append(.CreateParameter("dtmAbsenceStartDate:", adDate, adParamInput, 0, vobjPayAbsence.AbsenceStartDate))
            .Parameters.Append(.CreateParameter("dtmAbsenceEndDate:", adDate, adParamInput, 0, vobjPayAbsence.AbsenceEndDate))
            .Parameters.Append(.CreateParameter("lngAbsenceHours:", adInteger, adParamInput, 0, vobjPayAbsence.AbsenceHours))
            .Parameters.Append(.CreateParameter("blnAbsenceAuthorised:", adBoolean, adParamInput, 0, vobjPayAbsence.AbsenceAuthorised))

            'strAbsenceDescription
            If vobjPayAbsence.AbsenceDescription Is Nothing Then
                ' Turns a description of Nothing into an empty string before it is bound to the
                ' 60-character varchar.
                vobjPayAbsence.AbsenceDescription = ""
            End If
            .Parameters.Append(.CreateParameter("strAbsenceDescription:", adVarChar, adParamInput, 60, vobjPayAbsence.AbsenceDescription))

            .Parameters.Append(.CreateParameter("lngFKEmployeeAbsence:", adInteger, adParamInput, 0, vobjPayAbsence.FKEmployeeAbsence))

        End With

        AppendPayAbsenceQueryParams = True

        Exit Function

ErrLabel:
        With Err
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendPayAbsenceQueryParams"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Works like CopyRstToCollForPayrollGroup but for pay absences. It returns True only when the
    ''' recordset was not at BOF, and always gives rcol a new collection.
    ''' </summary>
    Private Function CopyRstToCollForPayAbsence(ByRef rst As ADODB.Recordset, ByRef rcol As clsPayAbsences) As Boolean

        Dim lcolPayAbsences As clsPayAbsences
        Dim lobjPayAbsence As clsPayAbsence

        On Error GoTo ErrLabel

        lcolPayAbsences = New clsPayAbsences
        lobjPayAbsence = New clsPayAbsence

        With rst

            If Not .BOF Then

                .MoveFirst()

                Do While Not .EOF

                    lobjPayAbsence = lcolPayAbsences.Add("")
                    If IsDBNull(.Fields("lngPKPayAbsence").Value) Then
                        lobjPayAbsence.PKPayAbsence = -1
                    Else
                        lobjPayAbsence.PKPayAbsence = CLng(.Fields("lngPKPayAbsence").Value)
                    End If

                    If IsDBNull(.Fields("lngFKPay").Value) Then
                        lobjPayAbsence.FKPay = -1
                    Else
                        lobjPayAbsence.FKPay = CLng(.Fields("lngFKPay").Value)
                    End If

                    If IsDBNull(.Fields("dtmAbsenceStartDate").Value) Then
                        ' A null date becomes the fixed date 1 January 1800, so callers can tell a
                        ' missing date from a real one by comparing with that value.
                        lobjPayAbsence.AbsenceStartDate = #1/1/1800#
                    Else
                        lobjPayAbsence.AbsenceStartDate = CDate(.Fields("dtmAbsenceStartDate").Value)
                    End If

                    If IsDBNull(.Fields("dtmAbsenceEndDate").Value) Then
                        lobjPayAbsence.AbsenceEndDate = #1/1/1800#
                    Else
                        lobjPayAbsence.AbsenceEndDate = CDate(.Fields("dtmAbsenceEndDate").Value)
                    End If

                    If IsDBNull(.Fields("lngAbsenceHours").Value) Then
                        ' Null hours become -1, which lies outside any count of hours actually
                        ' worked.
                        lobjPayAbsence.AbsenceHours = -1
                    Else
                        lobjPayAbsence.AbsenceHours = CLng(.Fields("lngAbsenceHours").Value)
                    End If

                    If IsDBNull(.Fields("blnAbsenceAuthorised").Value) Then
                        ' A null flag becomes False, so after reading, a null cannot be told apart
                        ' from a stored "not authorised".
                        lobjPayAbsence.AbsenceAuthorised = False
                    Else
                        lobjPayAbsence.AbsenceAuthorised = CBool(.Fields("blnAbsenceAuthorised").Value)
                    End If

                    If IsDBNull(.Fields("strAbsenceDescription").Value) Then
                        lobjPayAbsence.AbsenceDescription = ""
                    Else
                        lobjPayAbsence.AbsenceDescription = CStr(.Fields("strAbsenceDescription").Value)
                    End If

                    If IsDBNull(.Fields("lngFKEmployeeAbsence").Value) Then
                        lobjPayAbsence.FKEmployeeAbsence = -1
                    Else
                        lobjPayAbsence.FKEmployeeAbsence = CLng(.Fields("lngFKEmployeeAbsence").Value)
                    End If

                    ' As in the payroll group reader, every row must reach MoveNext, which error
                    ' 3265 does not prevent.
                    .MoveNext()

                Loop

                lobjPayAbsence = Nothing

                CopyRstToCollForPayAbsence = True

            Else
                CopyRstToCollForPayAbsence = False
            End If

        End With

        ' The caller gets the filled collection here. This runs on both the True and the False
        ' path.
        rcol = lcolPayAbsences

        lobjPayAbsence = Nothing

        lcolPayAbsences = Nothing

        Exit Function

ErrLabel:
        With Err
            ' Skips a missing column, as in CopyRstToCollForPayrollGroup.
            If .Number = 3265 Then
                Resume Next
            End If
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "clsQTACBL.CopyRstToCollForPayAbsence"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Appends twenty-two input parameters for one pay addition or deduction. Flags are bound as
    ''' adBoolean, hours, rates and amounts as adDouble, and keys as adInteger. The three strings
    ''' are blank-filled when Nothing. The ID is passed as it is, with no GUID made, so a new row's
    ''' ID is whatever the caller set, or "".
    ''' </summary>
    Private Function AppendPayAdditionDeductionQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjPayAdditionDeduction As clsPayAdditionDeduction) As Boolean
        On Error GoTo ErrLabel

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
            .Parameters.Append(.CreateParameter("blnInvoice:", adBoolean, adParamInput, 0, vobjPayAdditionDeduction.Invoice))
            .Parameters.Append(.CreateParameter("blnCISDedn:", adBoolean, adParamInput, 0, vobjPayAdditionDeduction.CISDedn))

            'strPayandBillRef
            If vobjPayAdditionDeduction.PayandBillRef Is Nothing Then
                ' The pay and bill reference becomes "" when Nothing, and its varchar allows at
                ' most 15 characters.
                vobjPayAdditionDeduction.PayandBillRef = ""
            End If
            .Parameters.Append(.CreateParameter("strPayandBillRef:", adVarChar, adParamInput, 15, vobjPayAdditionDeduction.PayandBillRef))

            .Parameters.Append(.CreateParameter("blnUmbrellaExp:", adBoolean, adParamInput, 0, vobjPayAdditionDeduction.UmbrellaExp))
            .Parameters.Append(.CreateParameter("lngInvoiceNumber:", adInteger, adParamInput, 0, vobjPayAdditionDeduction.InvoiceNumber))
            'strVarName
            If vobjPayAdditionDeduction.VarName Is Nothing Then
                ' The variable name becomes "" when Nothing and is bound with a 90-character
                ' limit.
                vobjPayAdditionDeduction.VarName = ""
            End If
            .Parameters.Append(.CreateParameter("strVarName:", adVarChar, adParamInput, 90, vobjPayAdditionDeduction.VarName))

            .Parameters.Append(.CreateParameter("lngFKGeneralLedger:", adInteger, adParamInput, 0, vobjPayAdditionDeduction.FKGeneralLedger))
            .Parameters.Append(.CreateParameter("lngFKDepartment:", adInteger, adParamInput, 0, vobjPayAdditionDeduction.FKDepartment))
            .Parameters.Append(.CreateParameter("blnSalaryExchange:", adBoolean, adParamInput, 0, vobjPayAdditionDeduction.SalaryExchange))
            ' Sent as a double, in the slot after the salary exchange flag, so any reorder of
            ' these Appends must be matched by the command text.
            .Parameters.Append(.CreateParameter("dblOriginalRateForVar:", adDouble, adParamInput, 0, vobjPayAdditionDeduction.OriginalRateForVar))
            'strID
            If vobjPayAdditionDeduction.ID Is Nothing Then
                vobjPayAdditionDeduction.ID = ""
            End If
            ' The ID uses the same 36-character size as the payroll group ID, but an empty value
            ' is sent as "" rather than replaced.
            .Parameters.Append(.CreateParameter("strID:", adVarChar, adParamInput, 36, vobjPayAdditionDeduction.ID))

        End With

        ' This is reached only when every Append above succeeded. Any failure skips it and is
        ' raised again from ErrLabel.
        AppendPayAdditionDeductionQueryParams = True

        Exit Function

ErrLabel:
        With Err
            ' The source is renamed only when it equals the assembly name, as in the other Append
            ' helpers.
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendPayAdditionDeductionQueryParams"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

End Class
