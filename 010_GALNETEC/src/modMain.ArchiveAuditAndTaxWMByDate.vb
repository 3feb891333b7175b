Imports System.Security.Cryptography
Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports CYRITO

Partial Module modMain

#Region "Audit"

    Public Function WriteAuditArchiveOrRestore(vstrFile As String, vstrAuditAction As String) As Boolean
        On Error GoTo ErrHandler

        'Purpose:   Insert audit record for Archive or Restore
        'Inputs:    Archive/Restore filename and Audit Action flag
        'Returns    True/False

        Select Case vstrAuditAction
            ' Matching is case-sensitive. Any other action writes no record yet still returns
            ' True.
            Case "ARCHIVE"
                Call InsertAuditRecord(-1, -1, "*** Archive performed to file: " & vstrFile & " at " & Now & " ***", "", "", gobjGlobalData.CurrentUser.UserName, True)
            Case "RESTORE"
                Call InsertAuditRecord(-1, -1, "*** Restore performed from file: " & vstrFile & " at " & Now & " ***", "", "", gobjGlobalData.CurrentUser.UserName, True)
        End Select

        WriteAuditArchiveOrRestore = True
        Exit Function

' Errors are re-raised, never returned as False. A source of "GALNETEC", in any letter case, is
' replaced by the method name so the failure can be located.
ErrHandler:
        With VB.Err
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.WriteAuditArchiveOrRestore"
            .Raise(VB.Err.Number, .Source, VB.Err.Description)
        End With

    End Function

    ''' <summary>
    ''' The argument is ByRef and is upper-cased in place, so the caller's variable changes. Returns
    ''' 0 when no pay is found, the frequency is not listed, the period lookup fails, or no period
    ''' contains the pay date.
    ''' </summary>
    Public Function SetNewTaxWMByDate(ByRef strNewPayFrequency As String) As Integer
        On Error GoTo ErrHandler
        'Purpose:   Get the company week/month / for a pay date for (selected) employee
        'Inputs:    pay frquency
        'Returns    week/month number at company level


        strNewPayFrequency = UCase(strNewPayFrequency)
        Dim objPay As clsPays
        Dim dtPayDate As DateTime
        Dim WeekMonthNumber As Integer

        Dim objCompanyFourWeeks As clsCompanyFourWeeks
        Dim objCompanyMonths As clsCompanyMonths
        Dim objCompanyTwoWeeks As clsCompanyTwoWeeks
        Dim objCompanyWeeks As clsCompanyWeeks

        objPay = New clsPays()
        ' If no pay is found, dtPayDate keeps its default DateTime value and is still compared
        ' against the periods.
        If gobjCYRITO.TorteTecSelectPayForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, objPay) Then
            'get latest pay
            dtPayDate = objPay(objPay.Count).PayDate
        End If

        Dim objCompanyFourWeek As clsCompanyFourWeek
        Dim objCompanyMonth As clsCompanyMonth
        Dim objCompanyTwoWeek As clsCompanyTwoWeek
        Dim objCompanyWeek As clsCompanyWeek

        Select Case strNewPayFrequency
            Case "WEEKLY"
                objCompanyWeeks = New clsCompanyWeeks
                If gobjCYRITO.TorteTecSelectCompanyWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, objCompanyWeeks) Then

                    ' There is no Exit For after a match, so if periods overlap, the last matching
                    ' one in collection order wins. Both bounds are inclusive.
                    For Each objCompanyWeek In objCompanyWeeks.CollectionObj
                        'with each Co. week - compare to next pay defined in the co. weeks
                        If (dtPayDate >= objCompanyWeek.WeekStartDate) And (dtPayDate <= objCompanyWeek.WeekEndDate) Then
                            WeekMonthNumber = objCompanyWeek.WeekNumber
                        End If
                    Next
                End If

            Case "4-WEEKLY"
                objCompanyFourWeeks = New clsCompanyFourWeeks
                If gobjCYRITO.TorteTecSelectCompanyFourWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, objCompanyFourWeeks) Then

                    For Each objCompanyFourWeek In objCompanyFourWeeks.CollectionObj
                        'with each Co. week - compare to next pay defined in the co. weeks/months
                        If (dtPayDate >= objCompanyFourWeek.WeekStartDate) And (dtPayDate <= objCompanyFourWeek.WeekEndDate) Then
                            WeekMonthNumber = objCompanyFourWeek.WeekNumber
                        End If
                    Next
                End If

            Case "2-WEEKLY"
                objCompanyTwoWeeks = New clsCompanyTwoWeeks
                If gobjCYRITO.TorteTecSelectCompanyTwoWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, objCompanyTwoWeeks) Then

                    For Each objCompanyTwoWeek In objCompanyTwoWeeks.CollectionObj
                        'with each Co. week - compare to next pay defined in the co. weeks/months
                        If (dtPayDate >= objCompanyTwoWeek.WeekStartDate) And (dtPayDate <= objCompanyTwoWeek.WeekEndDate) Then
                            WeekMonthNumber = objCompanyTwoWeek.WeekNumber
                        End If
                    Next
                End If

            ' Quarterly, half-yearly and annual pay all resolve to the company month number.
            Case "MONTHLY", "QUARTERLY", "HALF-YEARLY", "ANNUAL"
                objCompanyMonths = New clsCompanyMonths
                If gobjCYRITO.TorteTecSelectCompanyMonthsForCompany(gobjGlobalData.CurrentCompany.PKCompany, objCompanyMonths) Then

                    For Each objCompanyMonth In objCompanyMonths.CollectionObj
                        'with each Co. month - compare to next pay defined in the co. weeks/months
                        If (dtPayDate >= objCompanyMonth.MonthStartDate) And (dtPayDate <= objCompanyMonth.MonthEndDate) Then
                            WeekMonthNumber = objCompanyMonth.MonthNumber
                        End If
                    Next
                End If

        End Select

        ' Returning here keeps the normal path from falling into ErrHandler.
        Return WeekMonthNumber

ErrHandler:
        With VB.Err
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.SetNewTaxWMByDate"
            .Raise(VB.Err.Number, .Source, VB.Err.Description)
        End With

    End Function

#End Region

End Module
