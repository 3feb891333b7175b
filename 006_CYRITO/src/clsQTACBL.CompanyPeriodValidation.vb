' Validates general ledger entries, company pay periods (monthly, weekly, two-weekly and
' four-weekly) and bank accounts, and records any problems in an error collection passed by
' reference. Each routine creates that collection when the caller passes Nothing and appends one
' critical entry for each failed rule. It returns True only when the collection is empty
' afterwards, so entries left over from earlier calls also make it return False. A caller can
' therefore chain several validations into one collection and check the combined result once.
' Unexpected runtime errors are re-raised, with the routine's operation name set as the source
' when the source was only the application title.
Imports GALNETECDA
Imports GalneRen

Partial Public Class clsQTACBL


    ''' <summary>
    ''' Reports at most one problem per call because Select Case True stops at the first true case:
    ''' the blank checks come first, then the reserved code, then the uniqueness lookup. The lookup
    ''' is therefore made only when both fields are filled and the code is not the reserved one. For
    ''' example, code "" with description "Sales" matches the third case and never reaches
    ''' TorteTecIsUniqueEntityDescription.
    ''' </summary>
    Public Function TorteTecValidateGeneralLedger(ByVal vobjGeneralLedger As clsGeneralLedger, ByRef rcolErrors As clsQTACErrors) As Boolean
        Const cstrOP_NAME As String = "clsQTACBL.TorteTecValidateGeneralLedger"


        ' Any runtime error, including one from the uniqueness lookup, jumps to vbErrorHandler and
        ' is rethrown rather than added as an entry.
        On Error GoTo vbErrorHandler
        With vobjGeneralLedger

            'Instantiate the output collection if needs be.
            If rcolErrors Is Nothing Then
                ' Because the parameter is ByRef, the new collection replaces the caller's
                ' Nothing, so the caller receives the entries without a separate return value.
                rcolErrors = New clsQTACErrors
            End If

            Select Case True
                ' Trim makes space-only values count as blank, so "   " in both fields is reported
                ' the same way as two empty fields.
                Case Trim(.GLCode) = "" And Trim(.GLDescription) = ""
                    ' Add returns the new entry, which the nested With fills in; ErrorPropertyName
                    ' records which field the message belongs to.
                    With rcolErrors.Add("")
                        .ErrorPropertyName = "GLCode"
                        .ErrorDescription = "Both GL Code and GL Description must be entered"
                        .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                    End With
                Case Trim(.GLCode) <> "" And Trim(.GLDescription) = ""
                    With rcolErrors.Add("")
                        .ErrorPropertyName = "GLDescription"
                        .ErrorDescription = "A GL Code has been defined without a GL Code description"
                        .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                    End With
                Case Trim(.GLCode) = "" And Trim(.GLDescription) <> ""
                    With rcolErrors.Add("")
                        .ErrorPropertyName = "GLCode"
                        .ErrorDescription = "A GL Code description has been defined without a GL Code"
                        .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                    End With
                ' The comparison is made after trimming, so spaces around the reserved code still
                ' match it.
                Case Trim(.GLCode) = mstr_NONE_EXPLICIT
                    With rcolErrors.Add("")
                        .ErrorPropertyName = "GLCode"
                        .ErrorDescription = "GL Code (None) is already in use"
                        .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                    End With
                ' The entity kind is passed as the text "GeneralLedger" together with the whole
                ' object; a False result adds the uniqueness entry.
                Case Not TorteTecIsUniqueEntityDescription("GeneralLedger", vobjGeneralLedger)
                    With rcolErrors.Add("")
                        .ErrorPropertyName = "GLCode"
                        .ErrorDescription = "General Ledger Code must be unique"
                        .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                    End With

                Case Else
                    'do nothing
            End Select
        End With

        'Return a value indicating that the object is valid.
        If rcolErrors.Count > 0 Then TorteTecValidateGeneralLedger = False Else TorteTecValidateGeneralLedger = True
        ' Leaving here stops normal completion from falling through into the handler below.
        Exit Function

' Entered only on a runtime error. A source equal to the application title (compared
' case-insensitively) is replaced with this routine's name, while a source set by another
' component is kept.
vbErrorHandler:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = cstrOP_NAME
            ' Re-raising with the same number and description passes the failure to the caller;
            ' rcolErrors may already hold entries added before the failure.
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function
    End Function


    ''' <summary>
    ''' Unlike the ledger check, the three rules are separate If blocks, so one call can add up to
    ''' three entries. For example, a month number of -1 with both dates unset yields three.
    ''' </summary>
    Public Function TorteTecValidateCompanyMonth(ByVal vobjCompanyMonth As clsCompanyMonth, ByRef rcolErrors As clsQTACErrors) As Boolean
        Const cstrOP_NAME As String = "clsQTACBL.TorteTecValidateCompany"


        On Error GoTo vbErrorHandler
        With vobjCompanyMonth

            'Instantiate the output collection if needs be.
            If rcolErrors Is Nothing Then
                rcolErrors = New clsQTACErrors
            End If

            ' -1 marks a month number that was never entered. The trimmed text is compared
            ' numerically through Visual Basic's implicit conversion, so "-1" matches.
            If Trim(.MonthNumber) = -1 Then
                With rcolErrors.Add("")
                    .ErrorPropertyName = "MonthNumber"
                    .ErrorDescription = "Tax month must be provided"
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

            ' #1/1/1800# is the value taken to mean no date was set; any other date, however early
            ' or late, passes.
            If Trim(.PayDate) = #1/1/1800# Then
                With rcolErrors.Add("")
                    .ErrorPropertyName = "PayDate"
                    .ErrorDescription = "Monthly Payslip Date must be provided"
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If
            If Trim(.MonthEndDate) = #1/1/1800# Then
                With rcolErrors.Add("")
                    .ErrorPropertyName = "MonthEndDate"
                    .ErrorDescription = "Monthly Pay Period end date must be provided"
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

        End With

        'Return a value indicating that the object is valid.
        If rcolErrors.Count > 0 Then TorteTecValidateCompanyMonth = False Else TorteTecValidateCompanyMonth = True
        Exit Function

' Uses the same re-raise pattern as the ledger routine, with the value of cstrOP_NAME as the
' substituted source.
vbErrorHandler:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = cstrOP_NAME
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function
    End Function
    ''' <summary>
    ''' Applies the same three independent checks as the monthly routine, to the week number, pay
    ''' date and week end date, and each failing field adds its own entry.
    ''' </summary>
    Public Function TorteTecValidateCompanyWeek(ByVal vobjCompanyWeek As clsCompanyWeek, ByRef rcolErrors As clsQTACErrors) As Boolean
        Const cstrOP_NAME As String = "clsQTACBL.TorteTecValidateCompanyWeek"


        On Error GoTo vbErrorHandler
        With vobjCompanyWeek

            'Instantiate the output collection if needs be.
            If rcolErrors Is Nothing Then
                rcolErrors = New clsQTACErrors
            End If

            ' -1 again marks an unentered period number and is compared through the same implicit
            ' text-to-number conversion.
            If Trim(.WeekNumber) = -1 Then
                With rcolErrors.Add("")
                    .ErrorPropertyName = "WeekNumber"
                    .ErrorDescription = "Tax week must be provided"
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

            If Trim(.PayDate) = #1/1/1800# Then
                With rcolErrors.Add("")
                    .ErrorPropertyName = "PayDate"
                    .ErrorDescription = "Monthly Payslip Date must be provided"
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If
            ' The same 1800 sentinel date means the period end was never set.
            If Trim(.WeekEndDate) = #1/1/1800# Then
                With rcolErrors.Add("")
                    .ErrorPropertyName = "WeekEndDate"
                    .ErrorDescription = "Weekly Pay Period end date must be provided"
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

        End With

        'Return a value indicating that the object is valid.
        If rcolErrors.Count > 0 Then TorteTecValidateCompanyWeek = False Else TorteTecValidateCompanyWeek = True
        Exit Function

vbErrorHandler:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = cstrOP_NAME
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function
    End Function
    ''' <summary>
    ''' Applies the same three independent checks as the weekly routine; the two-week object exposes
    ''' its period through its WeekNumber and WeekEndDate properties.
    ''' </summary>
    Public Function TorteTecValidateCompanyTwoWeek(ByVal vobjCompanyTwoWeek As clsCompanyTwoWeek, ByRef rcolErrors As clsQTACErrors) As Boolean
        Const cstrOP_NAME As String = "clsQTACBL.TorteTecValidateCompanyTwoWeek"


        On Error GoTo vbErrorHandler
        With vobjCompanyTwoWeek

            'Instantiate the output collection if needs be.
            If rcolErrors Is Nothing Then
                rcolErrors = New clsQTACErrors
            End If

            If Trim(.WeekNumber) = -1 Then
                With rcolErrors.Add("")
                    .ErrorPropertyName = "TwoWeekNumber"
                    .ErrorDescription = "Tax TwoWeek must be provided"
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

            If Trim(.PayDate) = #1/1/1800# Then
                With rcolErrors.Add("")
                    .ErrorPropertyName = "PayDate"
                    .ErrorDescription = "Monthly Payslip Date must be provided"
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If
            If Trim(.WeekEndDate) = #1/1/1800# Then
                With rcolErrors.Add("")
                    .ErrorPropertyName = "TwoWeekEndDate"
                    .ErrorDescription = "TwoWeekly Pay Period end date must be provided"
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If
        End With

        'Return a value indicating that the object is valid.
        If rcolErrors.Count > 0 Then TorteTecValidateCompanyTwoWeek = False Else TorteTecValidateCompanyTwoWeek = True
        Exit Function

' Same handling as the other routines: a source equal to the application title becomes cstrOP_NAME
' before the error is raised again.
vbErrorHandler:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = cstrOP_NAME
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function
    End Function
    ''' <summary>
    ''' Applies the same three independent checks as the weekly routine; the four-week object also
    ''' exposes its period through WeekNumber and WeekEndDate.
    ''' </summary>
    Public Function TorteTecValidateCompanyFourWeek(ByVal vobjCompanyFourWeek As clsCompanyFourWeek, ByRef rcolErrors As clsQTACErrors) As Boolean
        Const cstrOP_NAME As String = "clsQTACBL.TorteTecValidateCompanyFourWeek"


        On Error GoTo vbErrorHandler
        With vobjCompanyFourWeek

            'Instantiate the output collection if needs be.
            If rcolErrors Is Nothing Then
                rcolErrors = New clsQTACErrors
            End If

            If Trim(.WeekNumber) = -1 Then
                With rcolErrors.Add("")
                    .ErrorPropertyName = "FourWeekNumber"
                    .ErrorDescription = "Tax FourWeek must be provided"
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

            If Trim(.PayDate) = #1/1/1800# Then
                With rcolErrors.Add("")
                    .ErrorPropertyName = "PayDate"
                    .ErrorDescription = "Monthly Payslip Date must be provided"
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If
            ' A sentinel end date adds a separate entry even if the pay date check above also
            ' failed.
            If Trim(.WeekEndDate) = #1/1/1800# Then
                With rcolErrors.Add("")
                    .ErrorPropertyName = "FourWeekEndDate"
                    .ErrorDescription = "FourWeekly Pay Period end date must be provided"
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

        End With

        'Return a value indicating that the object is valid.
        If rcolErrors.Count > 0 Then TorteTecValidateCompanyFourWeek = False Else TorteTecValidateCompanyFourWeek = True
        Exit Function

' Rethrows runtime errors with the same number and description; no entry is added for them.
vbErrorHandler:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = cstrOP_NAME
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function
    End Function

    ''' <summary>
    ''' Defines no rules of its own, so the result depends only on entries already in rcolErrors: a
    ''' Nothing or empty collection gives True, and one that already holds entries gives False.
    ''' </summary>
    Public Function TorteTecValidateBankAccount(ByVal vobjBankAccount As clsBankAccount, ByRef rcolErrors As clsQTACErrors) As Boolean
        Const cstrOP_NAME As String = "clsQTACBL.TorteTecValidateBankAccount"


        On Error GoTo vbErrorHandler
        With vobjBankAccount

            'Instantiate the output collection if needs be.
            If rcolErrors Is Nothing Then
                ' The collection is still created when Nothing so the Count check that follows has
                ' an object to read.
                rcolErrors = New clsQTACErrors
            End If


        End With

        'Return a value indicating that the object is valid.
        If rcolErrors.Count > 0 Then TorteTecValidateBankAccount = False Else TorteTecValidateBankAccount = True
        Exit Function

vbErrorHandler:
        With Err
            ' As elsewhere, only a source equal to the application title is replaced with this
            ' routine's name.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = cstrOP_NAME
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function
    End Function

End Class
