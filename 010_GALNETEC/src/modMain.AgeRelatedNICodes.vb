Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports System.Reflection
Imports Microsoft.Office.Interop
Imports CYRITO
Imports GalneRen.Generic
Imports GalneRen.Generic.Constants.clsDefaultColumnValues
Imports IXVENOR
Imports TelreNia
Imports VALRAVAN

Partial Module modMain

    ''' <summary>
    ''' Decides whether the employee's NI code letter must change on vdtmComparisonDate. If it must,
    ''' it returns True, puts the new letter in rstrNewNICodeLetter and its record key in
    ''' rlngFKLUNICodeNew. If not, it returns False, the letter comes back empty and
    ''' rlngFKLUNICodeNew keeps the caller's value. Only the first character of
    ''' vstrCurrentNICodeLetter is examined. rstrMsg must not be Nothing when a change is appended
    ''' to it, because its Length is read.
    ''' </summary>
    Public Function ChangeAgeRelatedNICodes(ByVal vstrCurrentNICodeLetter As String, ByRef rlngFKLUNICodeNew As Integer, ByVal vdtmDOB As Date, ByVal vintNICodeAgeCheckOperation As qgNICodeAgeCheckOperation, ByRef rstrNewNICodeLetter As String, ByRef rstrMsg As String, Optional ByVal vdtmComparisonDate As Date = #1/1/1800#, Optional ByVal vblnApprentice As Boolean = False, Optional ByVal vdtmApprenticeshipEndDate As Date = #1/1/1800#) As Boolean
        Dim objLUNICodes As clsLUNICodes
        Dim lngLUNICode As Integer
        Dim strNewNICodeLetter As String = ""
        Dim blnUpdateNICodeLetter As Boolean = False
        Dim strAgeParam As String = "21"
        Dim blnApprenticeshipHasEnded As Boolean = False
        Dim blnApprenticeOverAgeLimit As Boolean = False
        Dim strNICodeChangeMsg As String = ""

        Const sNAME_OF_THIS_PROCEDURE As String = "modMain.ChangeAgeRelatedNICodes"

        On Error GoTo ErrHandler

        'If there is an apprentice end date, set a flag to true, this shows that the employee has an end date set
        If vdtmApprenticeshipEndDate > dtm_DEFAULT_VALUE_CHECKING Then
            ' Despite its name, this flag is True for any end date after
            ' dtm_DEFAULT_VALUE_CHECKING, including one still in the future. The tests below pair
            ' it with "end date > comparison date" to mean an apprenticeship that is still
            ' running.
            blnApprenticeshipHasEnded = True
        End If

        'Described below is only applicable to apprentices
        If vblnApprentice = True Then
            'Set the age parameter for use in the end user message for an employee
            strAgeParam = "25"
        End If

        objLUNICodes = New clsLUNICodes

        ' Every LUNICode row is loaded, unsorted, into the list that each IdentifyLUNICodeRecord
        ' call below is given. If the load reports failure, nothing is changed and the function
        ' returns False.
        If gobjCYRITO.TorteTecSelectEntities("LUNICode", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, objLUNICodes, Nothing, clsQTACBL.TorteTecSortOrderEnum.qgAscending) = True Then

            ' Without a date of birth no age can be worked out, so no code is changed and False is
            ' returned.
            If vdtmDOB > dtm_DEFAULT_VALUE_CHECKING Then

                'If the employee has the NI Code letter A, J, D, L or M set a flag
                'so that it can be triggered when the employee's line is changed by hand, if Open and
                'Pay is being used.
                If "A|J|D|L|M".Contains(Left(vstrCurrentNICodeLetter, 1)) And Age(vdtmDOB, vdtmComparisonDate, 0) >= 16 And Age(vdtmDOB, vdtmComparisonDate, 0) < 25 Then

                    ' Reached only for letters A, J, D, L or M at ages 16 to 24 inclusive on the
                    ' comparison date. An empty current letter also passes the Contains test,
                    ' because every string contains "", but it matches no Case, so nothing
                    ' changes. A, J and M can be left as they are here (e.g. A aged 22 with no
                    ' running apprenticeship). D and L move only under 21.
                    Select Case Left(vstrCurrentNICodeLetter, 1)

                        'If the employee has an A code they need to become an H code while they are
                        'an apprentice and an M code when they are under 21 years of age.
                        Case "A"

                            'Check if the employee has an apprenticeship end date that has not yet been reached
                            If blnApprenticeshipHasEnded = True And vdtmApprenticeshipEndDate > vdtmComparisonDate Then
                                ' A running apprenticeship, meaning an end date that is set and
                                ' after the comparison date, takes priority over the under-21
                                ' rule.
                                strNewNICodeLetter = "H"
                                blnUpdateNICodeLetter = True
                            Else
                                ' An A employee aged 21 to 24 with no running apprenticeship keeps
                                ' A.
                                If Age(vdtmDOB, vdtmComparisonDate, 0) < 21 Then
                                    strNewNICodeLetter = "M"
                                    blnUpdateNICodeLetter = True
                                End If
                            End If

                            'Only make the database call if the new NI code letter has been found
                            If blnUpdateNICodeLetter = True Then
                                IdentifyLUNICodeRecord(strNewNICodeLetter, objLUNICodes, lngLUNICode)
                                rlngFKLUNICodeNew = lngLUNICode
                            End If

                        Case "M"
                            'Check first if the apprentice has an apprenticeship end date
                            If blnApprenticeshipHasEnded = True And vdtmApprenticeshipEndDate > vdtmComparisonDate Then
                                strNewNICodeLetter = "H"
                                blnUpdateNICodeLetter = True
                            Else

                                'Otherwise, if the employee is 21 or over, the NI code needs to be changed
                                If Not Age(vdtmDOB, vdtmComparisonDate, 0) < 21 Then
                                    ' M at 21 to 24 goes to A here. M at 25 or over is handled by
                                    ' the M, Z, I, K branch further down.
                                    strNewNICodeLetter = "A"
                                    blnUpdateNICodeLetter = True
                                End If
                            End If

                            'Only make the database call if the new NI code letter has been found
                            If blnUpdateNICodeLetter = True Then
                                IdentifyLUNICodeRecord(strNewNICodeLetter, objLUNICodes, lngLUNICode)
                                rlngFKLUNICodeNew = lngLUNICode
                            End If

                        Case "J"

                            'If the employee is an apprentice whose apprenticeship has not yet ended
                            'they need the H code
                            If vblnApprentice = True And vdtmApprenticeshipEndDate > vdtmComparisonDate Then
                                ' Unlike the A and M cases, J tests vblnApprentice instead of
                                ' blnApprenticeshipHasEnded, so an end date on its own does not
                                ' move J to H.
                                strNewNICodeLetter = "H"
                                blnUpdateNICodeLetter = True
                            Else
                                If Age(vdtmDOB, vdtmComparisonDate, 0) < 21 Then
                                    strNewNICodeLetter = "Z"
                                    blnUpdateNICodeLetter = True
                                End If
                            End If

                            'Only make the database call if the new NI code letter has been found
                            If blnUpdateNICodeLetter = True Then
                                IdentifyLUNICodeRecord(strNewNICodeLetter, objLUNICodes, lngLUNICode)
                                rlngFKLUNICodeNew = lngLUNICode
                            End If

                        Case "D"

                            ' D and L change whatever the apprenticeship state, but only while
                            ' the employee is under 21.
                            If Age(vdtmDOB, vdtmComparisonDate, 0) < 21 Then
                                strNewNICodeLetter = "I"
                                IdentifyLUNICodeRecord(strNewNICodeLetter, objLUNICodes, lngLUNICode)
                                rlngFKLUNICodeNew = lngLUNICode
                                blnUpdateNICodeLetter = True
                            End If

                        Case "L"

                            If Age(vdtmDOB, vdtmComparisonDate, 0) < 21 Then
                                strNewNICodeLetter = "K"
                                IdentifyLUNICodeRecord(strNewNICodeLetter, objLUNICodes, lngLUNICode)
                                rlngFKLUNICodeNew = lngLUNICode
                                blnUpdateNICodeLetter = True
                            End If
                    End Select

                    ' Because one of the above situations has occurred, 
                    ' we need to prepare the warning message
                    Select Case vintNICodeAgeCheckOperation
                        Case qgNICodeAgeCheckOperation.qgOpenAndPay
                            If strNewNICodeLetter = "H" Then
                                strNICodeChangeMsg = "Employee is part of a government recognised apprenticeship scheme and under 25 years of age. Their NI Code letter has been changed to " & strNewNICodeLetter & "."
                            Else
                                If Age(vdtmDOB, vdtmComparisonDate, 0) >= 21 Then
                                    strNICodeChangeMsg = "Employee is over 21 years of age. Their NI Code letter has been changed to " & strNewNICodeLetter & "."
                                Else
                                    strNICodeChangeMsg = "Employee is under 21 years of age. Their NI Code letter has been changed to " & strNewNICodeLetter & "."
                                End If
                            End If
                        Case qgNICodeAgeCheckOperation.qgEmployee, qgNICodeAgeCheckOperation.qgExcel
                            'If an employee has been changed to an apprentice msg 1 then come into effect
                            ' If a user from the employee screen is changing a Nicode letter and the employee is not an
                            'apprentice when they are processed use the age limit to trigger their age related NI Code
                            If strNewNICodeLetter = "H" Then
                                strNICodeChangeMsg = "This employee's current NI code letter is " & vstrCurrentNICodeLetter & ". Employee's should be on NI code letter " & strNewNICodeLetter & " when they are part of a government recognised apprenticeship scheme and under 25 years of age on their pay date."
                            Else
                                If Age(vdtmDOB, vdtmComparisonDate, 0) >= 21 Then
                                    strNICodeChangeMsg = "This employee's current NI code letter is " & vstrCurrentNICodeLetter & ". Employee's should be on NI code letter " & strNewNICodeLetter & " when they are over 21 years of age on their pay date."
                                Else
                                    strNICodeChangeMsg = "This employee's current NI code letter is " & vstrCurrentNICodeLetter & ". Employee's should be on NI code letter " & strNewNICodeLetter & " when they are under 21 years of age on their pay date."
                                End If
                            End If
                        Case qgNICodeAgeCheckOperation.qgPayRun
                            'If an employee has been changed to an apprentice msg 1 then come into effect
                            ' If a user from the employee screen is changing a Nicode letter and the employee is not an
                            'apprentice when they are processed use the age limit to trigger their age related NI Code
                            If strNewNICodeLetter = "H" Then
                                strNICodeChangeMsg = "Employee is part of a government recognised apprenticeship scheme and under 25 years of age. Their NI Code letter has been changed to " & strNewNICodeLetter
                            Else
                                If Age(vdtmDOB, vdtmComparisonDate, 0) >= 21 Then
                                    strNICodeChangeMsg = "Employee is over 21 years of age. Their NI Code letter has been changed to " & strNewNICodeLetter & "."
                                Else
                                    strNICodeChangeMsg = "Employee is under 21 years of age. Their NI Code letter has been changed to " & strNewNICodeLetter & "."
                                End If
                            End If
                        End Select
                    Else

                        'If the employee has the NI Code letter M, Z, I or K set a flag
                        'so that it can be triggered when the employee's line is changed by hand, if Open and
                        'Pay is being used.
                        If "M|Z|I|K".Contains(Left(vstrCurrentNICodeLetter, 1)) And Age(vdtmDOB, vdtmComparisonDate, 0) >= 21 Then

                            Select Case Left(vstrCurrentNICodeLetter, 1)

                                Case "M"

                                    strNewNICodeLetter = "A"
                                    IdentifyLUNICodeRecord(strNewNICodeLetter, objLUNICodes, lngLUNICode)
                                    rlngFKLUNICodeNew = lngLUNICode
                                    blnUpdateNICodeLetter = True
                                    ' Overrides the apprentice "25", so these messages always say
                                    ' 21.
                                    strAgeParam = "21"

                                Case "Z"

                                    strNewNICodeLetter = "J"
                                    IdentifyLUNICodeRecord(strNewNICodeLetter, objLUNICodes, lngLUNICode)
                                    rlngFKLUNICodeNew = lngLUNICode
                                    blnUpdateNICodeLetter = True
                                    strAgeParam = "21"

                                Case "I"

                                    strNewNICodeLetter = "D"
                                    IdentifyLUNICodeRecord(strNewNICodeLetter, objLUNICodes, lngLUNICode)
                                    rlngFKLUNICodeNew = lngLUNICode
                                    blnUpdateNICodeLetter = True
                                    strAgeParam = "21"

                                Case "K"

                                    strNewNICodeLetter = "L"
                                    IdentifyLUNICodeRecord(strNewNICodeLetter, objLUNICodes, lngLUNICode)
                                    rlngFKLUNICodeNew = lngLUNICode
                                    blnUpdateNICodeLetter = True
                                    strAgeParam = "21"

                            End Select

                            ' Because one of the above situations has occurred, 
                            ' we need to prepare the warning message
                            Select Case vintNICodeAgeCheckOperation
                                Case qgNICodeAgeCheckOperation.qgOpenAndPay
                                    strNICodeChangeMsg = "Employee is now over " & strAgeParam & " years of age. Their NI Code letter has been changed to " & strNewNICodeLetter & "."
                                Case qgNICodeAgeCheckOperation.qgEmployee, qgNICodeAgeCheckOperation.qgExcel
                                    strNICodeChangeMsg = "The employee will be over " & strAgeParam & " years of age in their next pay period. Their NI Code letter has been changed to " & strNewNICodeLetter & "."
                                Case qgNICodeAgeCheckOperation.qgPayRun
                                    strNICodeChangeMsg = "Employee is over " & strAgeParam & " years of age on their pay date. Their NI Code letter has been changed to " & strNewNICodeLetter & "."
                            End Select

                        Else

                            'Check if the employee is an apprenticeship employee who has the H Code and they are over the 
                            'apprenticeship age limit or their apprenticeship has ended
                            If Left(vstrCurrentNICodeLetter, 1) = "H" Then
                                ' An H employee leaves H once the end date is before the
                                ' comparison date, or once they are 25 or over. An end date left
                                ' at its default counts as passed whenever the comparison date is
                                ' later than it. If neither holds, nothing changes and False is
                                ' returned.
                                If vdtmApprenticeshipEndDate < vdtmComparisonDate Or Age(vdtmDOB, vdtmComparisonDate, 0) >= 25 Then

                                    ' The over-age wording takes priority in the messages when
                                    ' both limits apply.
                                    If Age(vdtmDOB, vdtmComparisonDate, 0) >= 25 Then
                                        blnApprenticeOverAgeLimit = True
                                    Else
                                        blnApprenticeOverAgeLimit = False
                                    End If

                                    ' From here on, blnApprenticeshipHasEnded means the end date
                                    ' has passed, not just that one is set.
                                    If vdtmApprenticeshipEndDate < vdtmComparisonDate Then
                                        blnApprenticeshipHasEnded = True
                                    Else
                                        blnApprenticeshipHasEnded = False
                                    End If

                                    'Check if the employee is under 21 and if they are change the NI Code to M otherwise change it to A
                                    If Age(vdtmDOB, vdtmComparisonDate, 0) < 21 Then
                                        ' Leaving H puts under-21s on M and everyone else on A.
                                        strNewNICodeLetter = "M"
                                    Else
                                        strNewNICodeLetter = "A"
                                    End If

                                    IdentifyLUNICodeRecord(strNewNICodeLetter, objLUNICodes, lngLUNICode)
                                    rlngFKLUNICodeNew = lngLUNICode
                                    blnUpdateNICodeLetter = True

                                    ' Because one of the above situations has occurred, 
                                    ' we need to prepare the warning message
                                    Select Case vintNICodeAgeCheckOperation
                                        Case qgNICodeAgeCheckOperation.qgOpenAndPay
                                            If blnApprenticeOverAgeLimit = True Then
                                                strNICodeChangeMsg = "The employee is now over the apprentice age limit of 25. Their NI Code letter has been changed to " & strNewNICodeLetter & "."
                                            Else
                                                If blnApprenticeshipHasEnded = True Then
                                                    strNICodeChangeMsg = "The employee's apprenticeship period has ended. Their NI Code letter has been changed to " & strNewNICodeLetter & "."
                                                Else
                                                    strNICodeChangeMsg = "Employee is now over " & strAgeParam & " years of age. Their NI Code letter has been changed to " & strNewNICodeLetter & "."
                                                End If
                                            End If

                                        Case qgNICodeAgeCheckOperation.qgEmployee, qgNICodeAgeCheckOperation.qgExcel
                                            If blnApprenticeOverAgeLimit = True Then
                                                strNICodeChangeMsg = "The employee is now over the apprentice age limit of 25. Their NI Code letter has been changed to " & strNewNICodeLetter & "."
                                            Else
                                                'If the apprenticeship has ended
                                                If blnApprenticeshipHasEnded = True Then
                                                    strNICodeChangeMsg = "The employee apprenticeship period has ended. Their NI Code letter has been changed to " & strNewNICodeLetter & "."
                                                Else
                                                    strNICodeChangeMsg = "The employee will be over " & strAgeParam & " years of age in their next pay period. Their NI Code letter has been changed to " & strNewNICodeLetter & "."
                                                End If
                                            End If

                                        Case qgNICodeAgeCheckOperation.qgPayRun
                                            If blnApprenticeOverAgeLimit = True Then
                                                strNICodeChangeMsg = "The employee is now over the apprentice age limit of 25. Their NI Code letter has been changed to " & strNewNICodeLetter & "."
                                            Else
                                                If blnApprenticeshipHasEnded = True Then
                                                    strNICodeChangeMsg = "The apprenticeship period has ended. Their NI Code letter has been changed to " & strNewNICodeLetter & "."
                                                Else
                                                    strNICodeChangeMsg = "Employee is over " & strAgeParam & " years of age on their pay date. Their NI Code letter has been changed to " & strNewNICodeLetter & "."
                                                End If
                                            End If
                                    End Select
                                End If
                            End If
                        End If
                    End If


                    'Only worry about appending the rstrMsg parameter if any change has
                    'been made to the users employee record
                    If blnUpdateNICodeLetter = True Then

                        'Only display a message box when a employee user record is being changed
                        Select Case vintNICodeAgeCheckOperation
                            ' Changes from the employee screen and from Open and Pay are shown to
                            ' the user at once. The exception is a multi-period calc, where the
                            ' text is appended to rstrMsg for the caller to show later, as it is
                            ' for every other operation.
                            Case qgNICodeAgeCheckOperation.qgEmployee, qgNICodeAgeCheckOperation.qgOpenAndPay


                                ' If not a multi payroll calc then show this message
                                If Not (gobjGlobalData.MultiPeriodCalc) Then
                                    DisplayWarningMessage(strNICodeChangeMsg)
                                Else
                                    ' When it is a multi calc then make sure the messages are separated by new lines
                                    If rstrMsg.Length > 0 Then
                                        ' Notes from repeated calls are kept on separate lines.
                                        rstrMsg = rstrMsg & vbNewLine
                                    End If
                                    rstrMsg = rstrMsg & strNICodeChangeMsg
                                End If


                            Case Else

                                'Make sure the messages are separated by new lines
                                If rstrMsg.Length > 0 Then
                                    rstrMsg = rstrMsg & vbNewLine
                                End If
                                rstrMsg = rstrMsg & strNICodeChangeMsg

                        End Select
                    End If
            End If
        End If

        ' Always written, even when nothing changed, so the caller gets an empty letter rather
        ' than its previous value.
        rstrNewNICodeLetter = strNewNICodeLetter
        ChangeAgeRelatedNICodes = blnUpdateNICodeLetter


        Exit Function

ErrHandler:
        ' Errors whose source is GALNETEC, in any case, are relabelled with this procedure's name.
        ' Errors from other sources keep theirs. Every error is raised again, so a failure never
        ' comes back as False, and rlngFKLUNICodeNew may already have been overwritten.
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = sNAME_OF_THIS_PROCEDURE
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function

End Module
