' Prepares a pay run's AEO records and addition/deduction records. Brought-forward loan balances
' are carried over from the pay AEOs of the latest qualifying earlier pay, or seeded from each pay
' AEO's Amount when there is no counterpart. AEOs and deductions that start after the pay date, or
' whose payments are finished, are dropped from the working collections. The remaining pay AEOs
' are turned into a comma-separated list of positions. SortAEOsByPriority drives
' BuildArraysByOrderType, which loads each AEO and its type through gobjCYRITO, groups them into
' five sorted category arrays, and then hands them to BuildAEODatesArray to merge. Every function
' changes the caller's collections in place and reports failure by re-raising the error rather
' than by returning False.
Option Strict Off
Option Explicit On

Imports CYRITO
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Variables and Constraints"
#End Region
#Region "frmMain Functions/Sub Routines"

#Region "Pay Part 2"
    ''' <summary>
    ''' Copies the four balances of each matching pay AEO of the chosen earlier pay into the current
    ''' pay AEOs, and mirrors the brought-forward loan figures onto the matching employee AEOs. Pay
    ''' AEOs with no counterpart in that pay are seeded instead, as is every pay AEO when no earlier
    ''' pay qualifies. Seeding adds Amount to BFLoanAmount, subtracts it from BFLoanDeduction and
    ''' zeroes both CF figures. Returns True unless an error is re-raised.
    ''' </summary>
    Public Function AdjustAEOByPreviousPay(ByRef rcolEmployeeAEOs As clsEmployeeAEOs, ByRef rcolPayAEOs As clsPayAEOs, ByVal vcolPays As clsPays) As Boolean
        On Error GoTo ErrHandler
        'Retrieve last completed Pay 

        Dim mlngHighestWM As Integer
        Dim mlngPayPKPay As Integer
        Dim x As Integer
        Dim mcolCompletedPayAEO As clsPayAEO
        Dim mcolCurrentPayAEO As clsPayAEO
        Dim mcolPayAEOs As clsPayAEOs
        Dim mcolEmployeeAEO As clsEmployeeAEO
        Dim mblnFound As Boolean
        Dim mblnOK As Boolean
        mlngHighestWM = 0

        ' Pays with PayStatus 4 are skipped. Among the rest, the strict < keeps the first pay seen
        ' with the highest PayWM, and a pay with PayWM of 0 or less is never picked because the
        ' search starts at 0. Example: PayWM values 3, 5, 5 pick the second pay.
        For x = 1 To vcolPays.Count
            With vcolPays.Item(x)
                If .PayStatus <> 4 Then
                    If mlngHighestWM < .PayWM Then
                        mlngHighestWM = CInt(.PayWM)
                        mlngPayPKPay = CInt(.PKPay)
                    End If
                End If
            End With
        Next ' x
        ' mlngPayPKPay stays 0 when no pay qualified, which sends every current pay AEO to the
        ' seeding branch at the end.
        If mlngPayPKPay > 0 Then
            mcolPayAEOs = New clsPayAEOs
            ' Loads into a fresh collection the pay AEOs stored against the chosen earlier pay's
            ' key.
            mblnOK = gobjCYRITO.TorteTecSelectEntityByFK("PayAEO", "Pay", mlngPayPKPay, mcolPayAEOs, "")
            ' Matching is by FKEmployeeAEO. Each value passes through FormatString with the
            ' currency format and back to Double, so it is rounded to that format. If the earlier
            ' pay held several entries for one employee AEO, the last one read wins.
            For Each mcolCurrentPayAEO In rcolPayAEOs.CollectionObj
                For Each mcolCompletedPayAEO In mcolPayAEOs.CollectionObj
                    With mcolCompletedPayAEO
                        If mcolCurrentPayAEO.FKEmployeeAEO = mcolCompletedPayAEO.FKEmployeeAEO Then
                            mcolCurrentPayAEO.BFLoanAmount = CDbl(FormatString(.BFLoanAmount, mstr_CURRENCY_FORMAT))
                            mcolCurrentPayAEO.BFLoanDeduction = CDbl(FormatString(.BFLoanDeduction, mstr_CURRENCY_FORMAT))
                            mcolCurrentPayAEO.CFDeficitAmount = CDbl(FormatString(.CFDeficitAmount, mstr_CURRENCY_FORMAT))
                            mcolCurrentPayAEO.CFPERAmount = CDbl(FormatString(.CFPERAmount, mstr_CURRENCY_FORMAT))
                            ' The employee AEO with the same key receives only the two
                            ' brought-forward loan figures, not the CF ones.
                            For Each mcolEmployeeAEO In rcolEmployeeAEOs.CollectionObj
                                If mcolEmployeeAEO.PKEmployeeAEO = .FKEmployeeAEO Then
                                    mcolEmployeeAEO.BFLoanAmount = CDbl(FormatString(.BFLoanAmount, mstr_CURRENCY_FORMAT))
                                    mcolEmployeeAEO.BFLoanDeduction = CDbl(FormatString(.BFLoanDeduction, mstr_CURRENCY_FORMAT))
                                End If
                            Next 'mcolEmployeeAEO
                        End If
                    End With 'mcolCompletedPayAEO
                Next 'mcolCompletedPayAEO
            Next 'mcolCurrentPayAEO

            ' New entries are looked for only when the current pay has more AEOs than the earlier
            ' one; with equal or fewer entries this block is skipped.
            If rcolPayAEOs.Count > mcolPayAEOs.Count Then
                'check whether there is a new payaeo (must be one if diff)
                For Each mcolCurrentPayAEO In rcolPayAEOs.CollectionObj
                    ' mblnFound starts True and is cleared when any earlier entry shares the key,
                    ' so True here means the AEO is new to this pay.
                    mblnFound = True
                    For Each mcolCompletedPayAEO In mcolPayAEOs.CollectionObj
                        With mcolCompletedPayAEO
                            If mcolCurrentPayAEO.FKEmployeeAEO = .FKEmployeeAEO Then
                                mblnFound = False
                            End If
                        End With
                    Next
                    If mblnFound Then
                        'new pay aeo included, so adjust accordingly
                        With mcolCurrentPayAEO
                            ' Seeding example: BFLoanAmount 0, BFLoanDeduction 0 and Amount 25
                            ' give BFLoanAmount 25 and BFLoanDeduction -25, with both CF figures
                            ' reset to 0.
                            .BFLoanAmount = CDbl(FormatString(.BFLoanAmount + mcolCurrentPayAEO.Amount, mstr_CURRENCY_FORMAT))
                            .BFLoanDeduction = CDbl(FormatString(.BFLoanDeduction - mcolCurrentPayAEO.Amount, mstr_CURRENCY_FORMAT))
                            .CFDeficitAmount = CDbl(FormatString(0, mstr_CURRENCY_FORMAT))
                            .CFPERAmount = CDbl(FormatString(0, mstr_CURRENCY_FORMAT))
                            For Each mcolEmployeeAEO In rcolEmployeeAEOs.CollectionObj
                                If mcolEmployeeAEO.PKEmployeeAEO = .FKEmployeeAEO Then
                                    mcolEmployeeAEO.BFLoanAmount = CDbl(FormatString(.BFLoanAmount, mstr_CURRENCY_FORMAT))
                                    mcolEmployeeAEO.BFLoanDeduction = CDbl(FormatString(.BFLoanDeduction, mstr_CURRENCY_FORMAT))
                                End If
                            Next 'mcolEmployeeAEO
                        End With
                    End If
                Next
            End If
        Else
            ' No earlier pay qualified, so every current pay AEO is seeded the same way as a new
            ' one above, and the result is copied to its employee AEO.
            For Each mcolCurrentPayAEO In rcolPayAEOs.CollectionObj
                With mcolCurrentPayAEO
                    'nothing before it that was completed. So ignore all BF balances                  
                    .BFLoanAmount = CDbl(FormatString(.BFLoanAmount + mcolCurrentPayAEO.Amount, mstr_CURRENCY_FORMAT))
                    .BFLoanDeduction = CDbl(FormatString(.BFLoanDeduction - mcolCurrentPayAEO.Amount, mstr_CURRENCY_FORMAT))
                    .CFDeficitAmount = CDbl(FormatString(0, mstr_CURRENCY_FORMAT))
                    .CFPERAmount = CDbl(FormatString(0, mstr_CURRENCY_FORMAT))
                    For Each mcolEmployeeAEO In rcolEmployeeAEOs.CollectionObj
                        If mcolEmployeeAEO.PKEmployeeAEO = .FKEmployeeAEO Then
                            mcolEmployeeAEO.BFLoanAmount = CDbl(FormatString(.BFLoanAmount, mstr_CURRENCY_FORMAT))
                            mcolEmployeeAEO.BFLoanDeduction = CDbl(FormatString(.BFLoanDeduction, mstr_CURRENCY_FORMAT))
                        End If
                    Next 'mcolEmployeeAEO
                End With 'mcolCurrentPayAEO
            Next 'mcolCurrentPayAEO
        End If

        Return True

' Reached only through On Error, because Return True exits first. Raise rethrows to the caller, so
' the function never returns False.
ErrHandler:
        Dim objErr As ErrObject = Err
        If UCase(objErr.Source) = "GALNETEC" Then  'Clear the error source  so it won't be appended with any previous error source as the error propogates
            objErr.Source = "frmMain.AdjustAEOByPreviousPay"
        End If
        objErr.Raise(Err.Number, objErr.Source, Err.Description)

        objErr = Nothing
        Exit Function

    End Function

#End Region

#Region "Pay Part 3"

    ''' <summary>
    '''     Description: Adjust student loan AEO by the pay AEO i.e. Current
    ''' </summary>
    ''' <param name="rcolEmployeeAEOs"></param>
    ''' <param name="rcolPayAEOs"></param>
    ''' <returns>Boolean - True if an adjustment was needed else False</returns>
    Public Function AdjustAEOFirstPayment(ByRef rcolEmployeeAEOs As clsEmployeeAEOs, ByRef rcolPayAEOs As clsPayAEOs) As Boolean
        On Error GoTo ErrHandler

        Dim x As Integer
        Dim y As Integer

        Dim blnAEOAdjustmentneeded As Boolean
        Dim mcolEmployeeAEO As clsEmployeeAEO
        Dim mcolPayAEO As clsPayAEO

        blnAEOAdjustmentneeded = False

        ' Every pay AEO is compared with every employee AEO. A pair counts only when the keys
        ' match and the employee AEO has a positive LoanAmount, and only then is the return flag
        ' set. An employee AEO referenced by several pay AEOs is reduced once for each.
        For x = 1 To rcolPayAEOs.Count
            For y = 1 To rcolEmployeeAEOs.Count
                If rcolPayAEOs.Item(x).FKEmployeeAEO = rcolEmployeeAEOs.Item(y).PKEmployeeAEO And rcolEmployeeAEOs.Item(y).LoanAmount > 0 Then
                    blnAEOAdjustmentneeded = True
                    mcolEmployeeAEO = rcolEmployeeAEOs.Item(y)
                    ' Employee level: the pay Amount is taken off BFLoanDeduction, and the balance
                    ' is recomputed as LoanAmount minus that deduction. Example: LoanAmount 1000,
                    ' BFLoanDeduction 100 and Amount 100 give deduction 0 and balance 1000, which
                    ' equals LoanAmount and is reset to 0 by the check below.
                    mcolEmployeeAEO.BFLoanDeduction = CDbl(FormatString(mcolEmployeeAEO.BFLoanDeduction - rcolPayAEOs.Item(x).Amount, mstr_CURRENCY_FORMAT))
                    mcolEmployeeAEO.BFLoanAmount = CDbl(FormatString(mcolEmployeeAEO.LoanAmount - mcolEmployeeAEO.BFLoanDeduction, mstr_CURRENCY_FORMAT))
                    If mcolEmployeeAEO.BFLoanAmount = mcolEmployeeAEO.LoanAmount Then
                        mcolEmployeeAEO.BFLoanAmount = 0
                    End If
                    mcolEmployeeAEO = Nothing
                    'now do Pay level one
                    mcolPayAEO = rcolPayAEOs.Item(x)
                    ' Pay level repeats the step on the pay AEO's own BFLoanDeduction, but the
                    ' balance is zeroed when the deduction, not the balance, equals the rounded
                    ' LoanAmount. Example: LoanAmount 1000, BFLoanDeduction 1050 and Amount 50
                    ' give deduction 1000 and balance 0.
                    mcolPayAEO.BFLoanDeduction = CDbl(FormatString(mcolPayAEO.BFLoanDeduction - mcolPayAEO.Amount, mstr_CURRENCY_FORMAT))
                    mcolPayAEO.BFLoanAmount = CDbl(FormatString(rcolEmployeeAEOs.Item(y).LoanAmount - mcolPayAEO.BFLoanDeduction, mstr_CURRENCY_FORMAT))
                    If mcolPayAEO.BFLoanDeduction = CDbl(FormatString(rcolEmployeeAEOs.Item(y).LoanAmount, mstr_CURRENCY_FORMAT)) Then
                        mcolPayAEO.BFLoanAmount = 0
                    End If
                    mcolPayAEO = Nothing
                End If
            Next
        Next ' x

        ' False means no pay AEO matched an employee AEO with a positive LoanAmount, so nothing
        ' was changed.
        Return blnAEOAdjustmentneeded

ErrHandler:
        Dim objErr As ErrObject = Err
        If UCase(objErr.Source) = "GALNETEC" Then  'Clear the error source  so it won't be appended with any previous error source as the error propogates
            objErr.Source = "frmMain.AdjustAEOByTempPayAEO"
        End If
        objErr.Raise(Err.Number, objErr.Source, Err.Description)

        objErr = Nothing
        Exit Function
    End Function

    ''' <summary>
    ''' Drops every entry whose RBStartDate is after the pay date and whose LoanAmount is positive.
    ''' Entries without a positive LoanAmount stay whatever their start date. Returns True unless an
    ''' error is re-raised.
    ''' </summary>
    Public Function RemoveDeductionsBeforeStartDate(ByRef rcolEmployeeAdditionDeductions As clsEmployeeAdditionDeductions, _
                                                ByVal vdtmPayDate As Date) As Boolean
        'a deduction should not be processed before it's start date
        Dim intTotalDeductions As Integer
        Dim x As Integer
        On Error GoTo ErrHandler
        ' Slot 0 is never used: matches are stored from index 1 up, so UBound equals the number of
        ' matches.
        Dim intIndex(0) As Integer

        ' Indexes are gathered first and removed afterwards, because removing inside this loop
        ' would shift later items while x keeps counting.
        For x = 1 To rcolEmployeeAdditionDeductions.Count
            With rcolEmployeeAdditionDeductions
                If .Item(x).RBStartDate > vdtmPayDate And .Item(x).LoanAmount > 0 Then
                    intTotalDeductions = intTotalDeductions + 1
                    ReDim Preserve intIndex(intTotalDeductions)
                    intIndex(intTotalDeductions) = x
                End If
            End With
        Next 'x

        ' An empty collection, or one with no matches, skips removal and still returns True.
        If intTotalDeductions > 0 Then
            ' Removal runs from the highest index down so that earlier positions stay valid.
            ' Example: matches at 2 and 4 remove item 4 and then item 2; removing 2 first would
            ' move the old item 4 to position 3.
            For x = UBound(intIndex) To 1 Step -1
                rcolEmployeeAdditionDeductions.Remove(intIndex(x))
            Next
        End If

        RemoveDeductionsBeforeStartDate = True
        Exit Function
' Exit Function above keeps normal runs out of this handler.
ErrHandler:
        Dim objErr As ErrObject = Err
        If UCase(objErr.Source) = "GALNETEC" Then  'Clear the error source  so it won't be appended with any previous error source as the error propogates
            objErr.Source = "frmMain.RemoveDeductionsBeforeStartDate"
        End If
        objErr.Raise(Err.Number, objErr.Source, Err.Description)

        objErr = Nothing
    End Function

    ''' <summary>
    ''' Uses the same collect-then-remove pattern as RemoveDeductionsBeforeStartDate, applied to
    ''' employee AEOs that are marked PaymentsFinished or that start after the pay date. No
    ''' LoanAmount test is made here.
    ''' </summary>
    Public Function RemoveAEOs(ByRef rcolEmployeeAEOs As clsEmployeeAEOs, _
                                    ByVal vdtmPayDate As Date) As Boolean
        Dim lngAEOs As Integer
        Dim lngIndex() As Integer
        Dim x As Integer

        On Error GoTo ErrHandler

        ' lngIndex starts with the unused slot 0, so the first match lands at 1 and UBound gives
        ' the match count.
        ReDim Preserve lngIndex(0)
        For x = 1 To rcolEmployeeAEOs.Count
            With rcolEmployeeAEOs
                If .Item(x).PaymentsFinished Or .Item(x).RBStartDate > vdtmPayDate Then
                    'remove
                    lngAEOs = lngAEOs + 1
                    ReDim Preserve lngIndex(lngAEOs)
                    lngIndex(lngAEOs) = x
                End If
            End With
        Next 'x

        If lngAEOs > 0 Then
            ' Highest index first, for the same reason as in RemoveDeductionsBeforeStartDate.
            For x = UBound(lngIndex) To 1 Step -1
                rcolEmployeeAEOs.Remove(lngIndex(x))
            Next
        End If
        RemoveAEOs = True

        Exit Function

ErrHandler:
        Dim objErr As ErrObject = Err

        If UCase(objErr.Source) = "GALNETEC" Then  'Clear the error source  so it won't be appended with any previous error source as the error propogates
            objErr.Source = "frmMain.RemoveAEOs"
        End If
        objErr.Raise(Err.Number, objErr.Source, Err.Description)

        objErr = Nothing

    End Function

#End Region

#Region "Pay Part 5"

    ''' <summary>
    ''' Builds rstrAEOPriority as a comma-separated list of 1-based positions in vcolPayAEOs, in the
    ''' order of the merged category arrays. Example: if the merged keys match the pay AEOs at
    ''' positions 3, 1 and 2 in turn, the result is "3,1,2". An empty collection leaves
    ''' rstrAEOPriority unchanged. True is returned in both cases unless an error is re-raised.
    ''' </summary>
    Public Function SortAEOsByPriority(ByRef rstrAEOPriority As String, vcolPayAEOs As clsPayAEOs) As Boolean
        Dim x As Integer
        Dim y As Integer
        Dim mvarPriorityDates() As Object
        Dim mvarNonPriorityDates() As Object
        Dim mvarPriorityArray() As Object
        Dim mvarScottishEAs() As Object
        Dim mvarScottishCAO() As Object
        Dim mvarScottishCMA() As Object

        Dim mstrAEOOrder As String
        mstrAEOOrder = ""

        On Error GoTo ErrHandler

        If vcolPayAEOs.Count > 0 Then
            ' Each category array is sized for the worst case of every pay AEO landing in it;
            ' BuildArraysByOrderType trims them to their real counts.
            ReDim mvarPriorityDates(0 To vcolPayAEOs.Count - 1)
            ReDim mvarNonPriorityDates(0 To vcolPayAEOs.Count - 1)
            ReDim mvarPriorityArray(0 To vcolPayAEOs.Count - 1)
            ReDim mvarScottishCAO(0 To vcolPayAEOs.Count - 1)
            ReDim mvarScottishEAs(0 To vcolPayAEOs.Count - 1)
            ReDim mvarScottishCMA(0 To vcolPayAEOs.Count - 1)

            ' The category arrays must be filled and sorted before BuildAEODatesArray combines
            ' them into mvarPriorityArray.
            BuildArraysByOrderType(mvarPriorityDates, mvarNonPriorityDates, mvarScottishCAO, mvarScottishEAs, mvarScottishCMA, vcolPayAEOs)

            BuildAEODatesArray(mvarPriorityArray, mvarPriorityDates, mvarNonPriorityDates, mvarScottishCAO, mvarScottishEAs, mvarScottishCMA)

            ' Each merged entry is read as a pair whose element 1 is the employee AEO key; late
            ' binding, allowed by Option Strict Off, permits the (x)(1) indexing and the
            ' Integer-to-String assignment. Every pay AEO with that key is appended, and a key
            ' that matches none adds nothing.
            For x = 0 To UBound(mvarPriorityArray)
                For y = 1 To vcolPayAEOs.Count
                    If vcolPayAEOs.Item(y).FKEmployeeAEO = mvarPriorityArray(x)(1) Then
                        If Len(mstrAEOOrder) > 0 Then
                            mstrAEOOrder = mstrAEOOrder & "," & y
                        Else
                            mstrAEOOrder = y
                        End If
                    End If
                Next 'y
            Next 'x
            rstrAEOPriority = mstrAEOOrder
        End If
        Return True

ErrHandler:
        Dim objErr As ErrObject = Err

        If UCase(objErr.Source) = "GALNETEC" Then  'Clear the error source  so it won't be appended with any previous error source as the error propogates
            objErr.Source = "frmMain.SortAEOsByPriority"
        End If
        objErr.Raise(Err.Number, objErr.Source, Err.Description)

        objErr = Nothing

    End Function

    ''' <summary>
    ''' Sorts each pay AEO into one of five category arrays by the Description of its lookup AEO
    ''' type, storing a pair of date key and PKEmployeeAEO. It then trims each array to its count
    ''' and sorts it with BubbleSortAEODates. A description matching none of the cases puts the pay
    ''' AEO in no array.
    ''' </summary>
    Private Function BuildArraysByOrderType(ByRef rvarPriorityDates() As Object, ByRef rvarNonPriorityDates() As Object, ByRef rvarScottishCAO() As Object, ByRef rvarScottishEAs() As Object, _
                                            ByRef rvarScottishCMA() As Object, vcolPayAEOs As clsPayAEOs) As Boolean

        On Error GoTo ErrHandler

        Dim mcolEmployeeAEOs As clsEmployeeAEOs
        Dim mcolLookupAEO As clsLUAEOs
        Dim mblnOK As Boolean
        Dim mdblJDates(1) As Double
        Dim x As Integer
        Dim mintPIndex As Integer
        Dim mintNPIndex As Integer
        Dim mintCAIndex As Integer
        Dim mintEAIndex As Integer
        Dim mintCMAIndex As Integer

        For x = 1 To vcolPayAEOs.Count
            'load employee AEO
            mcolEmployeeAEOs = New clsEmployeeAEOs
            ' Makes two lookups per pay AEO: the employee AEO by FKEmployeeAEO, for its dates and
            ' key, and the type record by FKLUAEO, whose Description picks the case. Both are read
            ' from Item(1).
            mblnOK = gobjCYRITO.TorteTecSelectEntity("EmployeeAEO", vcolPayAEOs.Item(x).FKEmployeeAEO, mcolEmployeeAEOs)
            ' now load details about the AEO type

            mcolLookupAEO = New clsLUAEOs
            mblnOK = gobjCYRITO.TorteTecSelectEntity("LUAEO", vcolPayAEOs.Item(x).FKLUAEO, mcolLookupAEO)

            'now select the type and assign it to the appropriate array
            Select Case mcolLookupAEO.Item(1).Description
                Case "PAEO -Priority AEO", "CPAEO - Consolidated Priority AEO", "DEO 2012 - Child Maintenance Payments", _
                     "DEO 1993 or 2003 - Deduction from Earnings Order", _
                     "CCAEO - Community Charge AEO", _
                     "CTAEO - Council Tax AEO", _
                     "FAEO - Magistrates Courts Fines"

                    ' The date key is built by string concatenation: the CDate2Julian value of the
                    ' issue date followed by that of the received date, converted back to Double.
                    ' Example: parts 12 and 34 give 1234, so a numeric sort orders by issue date
                    ' and then received date when the parts have equal digit counts.
                    If IsDate(CDate2Julian(mcolEmployeeAEOs.Item(1).AEODateOfIssue)) Then
                        mdblJDates(0) = CDate2Julian(mcolEmployeeAEOs.Item(1).AEODateOfIssue)
                    End If

                    If IsDate(CDate2Julian(mcolEmployeeAEOs.Item(1).AEODateReceived)) Then
                        mdblJDates(0) = mdblJDates(0) & CDate2Julian(mcolEmployeeAEOs.Item(1).AEODateReceived)
                    End If

                    ' Element 1 carries PKEmployeeAEO, the key that SortAEOsByPriority later
                    ' matches against FKEmployeeAEO.
                    mdblJDates(1) = mcolEmployeeAEOs.Item(1).PKEmployeeAEO

                    rvarPriorityDates(mintPIndex) = CopyArray(mdblJDates)

                    ' Each category has its own counter, which is also the next free slot in its
                    ' array.
                    mintPIndex = mintPIndex + 1

                Case "NPAEO - Non-Priority AEO", "CNPAEO - Consolidated non-priority AEO", _
                     "AE on AOS - Attachment of Earnings on an Admin Order", _
                     "DEA - Fixed Value", _
                     "DEA - Percentage", _
                     "DEA - Higher Rate Percentage"
                    ' Non-priority types build the same issue-then-received key, without the
                    ' IsDate checks.
                    mdblJDates(0) = CDate2Julian(mcolEmployeeAEOs.Item(1).AEODateOfIssue) & CDate2Julian(mcolEmployeeAEOs.Item(1).AEODateReceived)
                    mdblJDates(1) = mcolEmployeeAEOs.Item(1).PKEmployeeAEO

                    rvarNonPriorityDates(mintNPIndex) = CopyArray(mdblJDates)
                    mintNPIndex = mintNPIndex + 1

                Case "SCAO - Scottish Conjoined Arrestment Order"
                    ' Scottish types key on the received date alone: its CDate2Julian value
                    ' concatenated with itself.
                    mdblJDates(0) = CDate2Julian(mcolEmployeeAEOs.Item(1).AEODateReceived) & CDate2Julian(mcolEmployeeAEOs.Item(1).AEODateReceived)
                    mdblJDates(1) = mcolEmployeeAEOs.Item(1).PKEmployeeAEO
                    rvarScottishCAO(mintCAIndex) = CopyArray(mdblJDates)
                    mintCAIndex = mintCAIndex + 1
                Case "SEA - Scottish Earnings Arrestment Order"
                    mdblJDates(0) = CDate2Julian(mcolEmployeeAEOs.Item(1).AEODateReceived) & CDate2Julian(mcolEmployeeAEOs.Item(1).AEODateReceived)
                    mdblJDates(1) = mcolEmployeeAEOs.Item(1).PKEmployeeAEO
                    rvarScottishEAs(mintEAIndex) = CopyArray(mdblJDates)
                    mintEAIndex = mintEAIndex + 1
                Case "SCMA - Scottish Current Maintenance Arrestment Order"
                    mdblJDates(0) = CDate2Julian(mcolEmployeeAEOs.Item(1).AEODateReceived) & CDate2Julian(mcolEmployeeAEOs.Item(1).AEODateReceived)
                    mdblJDates(1) = mcolEmployeeAEOs.Item(1).PKEmployeeAEO
                    rvarScottishCMA(mintCMAIndex) = CopyArray(mdblJDates)
                    mintCMAIndex = mintCMAIndex + 1

            End Select
        Next x

        ' Counters are raised to at least 1 so that every array keeps one slot after trimming; an
        ' empty category ends as a single element left Nothing. Example: three priority AEOs and
        ' no Scottish ones give rvarPriorityDates(0 To 2) and rvarScottishCAO(0 To 0).
        If mintPIndex < 1 Then
            mintPIndex = 1
        End If

        If mintNPIndex < 1 Then
            mintNPIndex = 1
        End If

        If mintCAIndex < 1 Then
            mintCAIndex = 1
        End If

        If mintEAIndex < 1 Then
            mintEAIndex = 1
        End If

        If mintCMAIndex < 1 Then
            mintCMAIndex = 1
        End If

        ' ReDim Preserve keeps the filled slots and drops the unused tail left by the worst-case
        ' sizing in SortAEOsByPriority.
        ReDim Preserve rvarPriorityDates(0 To mintPIndex - 1)
        ReDim Preserve rvarNonPriorityDates(0 To mintNPIndex - 1)
        ReDim Preserve rvarScottishCAO(0 To mintCAIndex - 1)
        ReDim Preserve rvarScottishEAs(0 To mintEAIndex - 1)
        ReDim Preserve rvarScottishCMA(0 To mintCMAIndex - 1)

        ' Each category is sorted on its own; how categories rank against each other is left to
        ' BuildAEODatesArray.
        BubbleSortAEODates(rvarPriorityDates)
        BubbleSortAEODates(rvarNonPriorityDates)
        BubbleSortAEODates(rvarScottishCAO)
        BubbleSortAEODates(rvarScottishEAs)
        BubbleSortAEODates(rvarScottishCMA)

        Return True

ErrHandler:
        Dim objErr As ErrObject = Err

        If UCase(objErr.Source) = "GALNETEC" Then  'Clear the error source  so it won't be appended with any previous error source as the error propogates
            objErr.Source = "frmMain.BuildArraysByOrderType"
        End If
        objErr.Raise(Err.Number, objErr.Source, Err.Description)

        objErr = Nothing

    End Function

#End Region

#End Region
End Class
