Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports MSXML2
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Packs the non-Nothing entries of the five source arrays into rvarDates from index 0, in this
    ''' order: priority, non-priority, Scottish CAO, Scottish EA, Scottish CMA. rvarDates must have
    ''' a slot for every non-Nothing entry or an error is raised. Slots after the last copied entry
    ''' are left as they were.
    ''' </summary>
    Private Function BuildAEODatesArray(ByRef rvarDates() As Object, ByRef rvarPriorityDates() As Object _
                                      , ByRef rvarNonPriorityDates() As Object, ByRef rvarScottishCAO() As Object _
                                      , ByRef rvarScottishEAs() As Object, ByRef rvarScottishCMA() As Object) As Boolean

        ' Purpose : This function takes the 6 date arrays and creates a combined array of all the
        '           dates so that the dates can be sorted together

        Dim intArrayCtr As Integer
        Dim intDatesArrayCtr As Integer
        ' Raise an error and use the error handler if any problems occur
        On Error GoTo ErrLabel
        ' Counts the entries copied so far and is the next free index in rvarDates.
        intDatesArrayCtr = 0
        ' Process the priority Dates array
        For intArrayCtr = 0 To UBound(rvarPriorityDates)
            ' Process only if the binary element is not nothing
            ' i.e. if there is a date 
            If Not IsNothing(rvarPriorityDates(intArrayCtr)) Then
                ' Assign the element to the dates array
                rvarDates(intDatesArrayCtr) = rvarPriorityDates(intArrayCtr)
                ' Increment counter for total dates array
                intDatesArrayCtr = intDatesArrayCtr + 1
            End If
        Next
        ' Process the non  priority Dates array
        For intArrayCtr = 0 To UBound(rvarNonPriorityDates)
            ' Process only if the binary element is not nothing
            ' i.e. if there is a date 
            If Not IsNothing(rvarNonPriorityDates(intArrayCtr)) Then
                ' Assign the element to the dates array
                rvarDates(intDatesArrayCtr) = rvarNonPriorityDates(intArrayCtr)
                ' Increment counter for total dates array
                intDatesArrayCtr = intDatesArrayCtr + 1
            End If
        Next
        ' Process the scottish CAO Dates array
        For intArrayCtr = 0 To UBound(rvarScottishCAO)
            ' Process only if the binary element is not nothing
            ' i.e. if there is a date 
            If Not IsNothing(rvarScottishCAO(intArrayCtr)) Then
                ' Assign the element to the dates array
                rvarDates(intDatesArrayCtr) = rvarScottishCAO(intArrayCtr)
                ' Increment counter for total dates array
                intDatesArrayCtr = intDatesArrayCtr + 1
            End If
        Next
        ' Process the scottish EAs Dates array
        For intArrayCtr = 0 To UBound(rvarScottishEAs)
            ' Process only if the binary element is not nothing
            ' i.e. if there is a date 
            If Not IsNothing(rvarScottishEAs(intArrayCtr)) Then
                ' Assign the element to the dates array
                rvarDates(intDatesArrayCtr) = rvarScottishEAs(intArrayCtr)
                ' Increment counter for total dates array
                intDatesArrayCtr = intDatesArrayCtr + 1
            End If
        Next
        ' Process the scottish CMA Dates array
        For intArrayCtr = 0 To UBound(rvarScottishCMA)
            ' Process only if the binary element is not nothing
            ' i.e. if there is a date 
            If Not IsNothing(rvarScottishCMA(intArrayCtr)) Then
                ' Assign the element to the dates array
                rvarDates(intDatesArrayCtr) = rvarScottishCMA(intArrayCtr)
                ' Increment counter for total dates array
                intDatesArrayCtr = intDatesArrayCtr + 1
            End If
        Next
        Return True
ErrLabel:
        ' Replaces the generic "GALNETEC" source with this method's name so the caller can tell
        ' where the error came from. The error is then raised again to the caller.
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.BuildAEODatesArray"
            End If
            .Raise(.Number, .Source, .Description)
        End With
        Return False
    End Function

    ''' <summary>
    ''' Each element must be a two-item array holding (0) start and (1) end as numbers. Elements are
    ''' ordered by start only. Equal starts keep their order because the test is strictly
    ''' greater-than. A Nothing element raises an error, so the array must be fully populated.
    ''' </summary>
    Public Sub BubbleSortAEODates(ByRef rvarDates() As Object)

        ' Purpose : This function sorts the dates in ascending order using
        '           the bubble sort method

        ' Looping variable
        Dim intCtr1 As Integer
        ' Looping variable
        Dim intCtr2 As Integer
        ' Temporary variable to store the start date during the sort process
        Dim dblTempStartDate As Double
        ' Temporary variable to store the end date during the sort process
        Dim dblTempEndDate As Double
        ' Raise an error and use the error handler if any problems occur
        On Error GoTo ErrLabel
        ' Always runs UBound passes with no early exit. With zero or one element the loops do not
        ' run.
        For intCtr1 = 0 To UBound(rvarDates) - 1
            For intCtr2 = 0 To UBound(rvarDates) - 1
                ' If the the date is greater than the next date in the array then swap them round
                If rvarDates(intCtr2)(0) > rvarDates(intCtr2 + 1)(0) Then
                    ' Assign current element to temp variable to prepare for swap
                    dblTempStartDate = rvarDates(intCtr2)(0)
                    ' Copies values into the existing element arrays rather than swapping the
                    ' element references. Any other holder of these arrays sees the change.
                    dblTempEndDate = rvarDates(intCtr2)(1)
                    ' Move element to the right
                    rvarDates(intCtr2)(0) = rvarDates(intCtr2 + 1)(0)
                    rvarDates(intCtr2)(1) = rvarDates(intCtr2 + 1)(1)
                    rvarDates(intCtr2 + 1)(0) = dblTempStartDate
                    rvarDates(intCtr2 + 1)(1) = dblTempEndDate
                End If
            Next
        Next
        Exit Sub
ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.BubbleSortAEODates"
            End If
            .Raise(.Number, .Source, .Description)
        End With
    End Sub

    '*****************************************************************
    'Payment Analysis
    '*****************************************************************
    Private Function AnalyseAEOs(ByRef rdblAEODeductions As Double, _
                                 ByVal vobjPAYEX As QPAYE1819.PAYEX, _
                                 ByVal vobjPay As CYRITO.clsPay, _
                                 ByVal vdblAEODirNIEE As Double) As Boolean
        ' Accepts : The employees Current Pay record.
        ' Returns : Arrestment deductions and NI refunds new field
        '           objects on the pay record.
        ' Purpose : Calculates deductions arising from arrestments to be
        '           applied to the employee and sets in the arrestment field.
        '           Note that for Priority Arrestments also known as AEO
        '           (Attachment of Earnings Order) the deductions for priority
        '           must be subtracted from the Total earnings BEFORE calculating
        '           deductions different priority arrestments'

        ' A AOE (Attachment of Earnings Order could include two payments NI & Deductions
        ' that only the deductions can be attached, only NI or both can be attached. They
        ' should always be applied in priority order although in some cases this did not apply
        ' and in those cases the priority was set to the same number.
        ' There are also "full" or top slice only deductions, full deductions have a rate of
        ' 100% whilst top slice have a rate that was a Priority table value.
        ' In addition to Non-Priority AEOs that cannot be attached without the leave of the
        ' courts

        Dim lintCtr As Integer

        Dim lobjEmployeeAEOs As CYRITO.clsEmployeeAEOs
        Dim lobjLUAEOs As CYRITO.clsLUAEOs
        Dim lintLeoAEOFKey As Integer
        Dim lobjEmployeeAEO As CYRITO.clsEmployeeAEO
        Dim lobjPayAEO As CYRITO.clsPayAEO
        Dim ldblDeductions As Double
        Dim ldblCalculatedDeduction As Double
        Dim ldblAEOAmount As Double
        Dim lstrError As String = ""
        Dim lblnSchottishEAs As Boolean
        Dim ldblSEAFullAmount As Double
        Dim ldblNIRefunds As Double
        Dim lblnSCMA As Boolean

        ' Used to calulate Scottish Conjoined and Scottish Current Maintenance Arrestment orders
        Dim ldblCMAFullAmount As Double
        Dim ldblCMAEarnings As Double

        On Error GoTo ErrLabel

        ' Clear Deficit Carried Forward 
        ' Carried Forward values are not altered for Scottish EA and Scottish CMA
        ' ie PER and Net Max are not attempted for these arrestments. Also any CF
        ' changes between periods to drop or add arrestments therefore reseting arrestments
        ' would interfere with the setting of this information
        If HasBeenCalculated Then
            ' Runs only on a recalculation. Carried-forward deficit and PER are zeroed on every
            ' pay AEO so that the previous run's figures are not carried twice.
            For lintCtr = 1 To mcolPayAEOs.Count
                mcolPayAEOs.Item(lintCtr).CFDeficitAmount = 0
                mcolPayAEOs.Item(lintCtr).CFPERAmount = 0
            Next
        End If
        ' Make sure the Employer and Lookup params are in step with the Pay params
        Call AdjustEmpAEO(mcolEmployeeAEOs, mcolPayAEOs)
        ' Create a string containing the arrestments in priority order lowest first
        Call SortAEOsByPriority(lstrError, mcolPayAEOs)
        ' By processing in this order we can ensure that only a % of the NI that
        ' is deducted is applied therefore leaving a % of the pay for attachment
        Do While Len(lstrError) <> 0
            ' Calculate each deduction in priority order
            lintLeoAEOFKey = GetNextStr(lstrError, ",")

            ' Retrieve the Employer Arrestment order information.
            lobjEmployeeAEOs = New CYRITO.clsEmployeeAEOs
            ' Only the first matching record is used. If either lookup fails, the order is skipped
            ' and adds nothing to the total.
            If gobjCYRITO.TorteTecSelectEntity("EmployeeAEO", mcolPayAEOs.Item(lintLeoAEOFKey).FKEmployeeAEO, lobjEmployeeAEOs) Then
                ' Get hold of the arrestment 'under which the Employers Arrestment Order is being operated'

                lobjLUAEOs = New CYRITO.clsLUAEOs

                If gobjCYRITO.TorteTecSelectEntity("LUAEO", mcolPayAEOs.Item(lintLeoAEOFKey).FKLUAEO, lobjLUAEOs) Then
                    ' An order finishing on the pay date itself is still applied. Only orders that
                    ' finished before it are skipped.
                    If Not (CDate2Julian(lobjEmployeeAEOs.Item(1).FinishDate) < CDate2Julian(vobjPay.PayDate)) Then
                        ' Need to identify Scottish EAs and CMAs as they will have NI and Ded values
                        ' The NI value is the full assigment value (sum for EA and CMA's combined)
                        ' The Ded value is the reduced assignment value for that particular EA or CMA

                        ' Calculate the AEO deduction
                        Call CalculateAEO(mcolPayAEOs.Item(lintLeoAEOFKey), _
                                   lobjEmployeeAEOs.Item(1), _
                                                vobjPAYEX, _
                                                ldblNIRefunds, _
                                                vobjPay, _
                                                ldblCalculatedDeduction, _
                                                lobjLUAEOs.Item(1), _
                                                ldblAEOAmount, _
                                                vdblAEODirNIEE, _
                                                lblnSCMA, _
                                                ldblCMAFullAmount, _
                                                ldblCMAEarnings)
                        ' Add the calculated AEO to the respective field.
                        With lobjLUAEOs.Item(1)
                            ' Matched on the exact description text. An order whose description is
                            ' not listed still adds to ldblDeductions, but no employee AEO value
                            ' is updated for it.
                            Select Case .Description
                                ' EA deduction from standard attachment of earnings order
                                Case "SEA - Scottish Earnings Arrestment Order", "CCAEO - Community Charge AEO", "CTAEO - Council Tax AEO", "FAEO - Magistrates Courts Fines", _
                                    "DEA - Percentage", "DEA - Higher Rate Percentage"

                                    For Each lobjEmployeeAEO In mcolEmployeeAEOs.CollectionObj

                                        If lobjEmployeeAEO.PKEmployeeAEO = lobjEmployeeAEOs.Item(1).PKEmployeeAEO Then
                                            lobjEmployeeAEO.Value = ldblCalculatedDeduction
                                        End If
                                    Next

                                    ' Each SEA overwrites ldblSEAFullAmount, so it holds the
                                    ' deduction of the last SEA processed in priority order.
                                    If .Description = "SEA - Scottish Earnings Arrestment Order" Then
                                        lblnSchottishEAs = True
                                        ldblSEAFullAmount = ldblCalculatedDeduction
                                    End If
                                ' CMA Amalgams - Just take simple attachment, ignore CMA earnings from other priority orders
                                ' Actual earnings from other priority orders will be included as a deduction for CMA from clsDeductions- adjustment
                                Case "SCAO - Scottish Conjoined Arrestment Order", "SCMA - Scottish Current Maintenance Arrestment Order"
                                    For Each lobjEmployeeAEO In mcolEmployeeAEOs.CollectionObj
                                        If lobjEmployeeAEO.PKEmployeeAEO = lobjEmployeeAEOs.Item(1).PKEmployeeAEO Then
                                            ' For SCAO and SCMA the stored employee value excludes
                                            ' the admin charge. The amount added to ldblDeductions
                                            ' below still includes it.
                                            lobjEmployeeAEO.Value = ldblCalculatedDeduction - mcolPayAEOs.Item(lintLeoAEOFKey).AdminCharge
                                        End If
                                    Next
                            End Select
                        End With
                        ' Includes any admin charge for SCAO and SCMA orders.
                        ldblDeductions = ldblDeductions + ldblCalculatedDeduction
                    End If
                End If
            End If
        Loop

        ' Now the EA value is known, can proceed with CMA reduction
        ' adjustment in NI and Deductions (for CMA)
        ' Adjustment to CMA Deduction for full deduction due to EA's, or AFO Earnings due to other priority order EA

        ' CMA and Amalgam Adjustments
        If lblnSCMA And lblnSchottishEAs Then
            ' When both an SCMA and an SEA are present, the running total is discarded.
            ' CMAAdjustment rebuilds it from the SEA and SCMA amounts alone, so deductions for
            ' other order types are not in the returned total.
            ldblDeductions = 0
            Call CMAAdjustment(ldblCMAFullAmount, ldblSEAFullAmount, ldblCMAEarnings, ldblDeductions)
        End If

        lobjPayAEO = Nothing
        lobjEmployeeAEOs = Nothing
        rdblAEODeductions = ldblDeductions
        Return True
ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.AnalyseAEOs"
            End If
            .Raise(.Number, .Source, .Description)
        End With
        Return False
    End Function

    ''' <summary>
    ''' Splits vdblCMAEarnings between the SEA and SCMA orders in proportion to their full amounts.
    ''' It overwrites both the employee AEO value and the pay AEO Amount. Other order types,
    ''' including SCAO, keep their values and add nothing to rdblDeductions.
    ''' </summary>
    Private Function CMAAdjustment(ByVal vdblCMAFullAmount As Double, ByVal vdblEAAmount As Double, ByVal vdblCMAEarnings As Double, ByRef rdblDeductions As Double) As Boolean
        ' Purpose:   A CMA is a graduated order depending on the earnings of the employee. However, when other "EA's" are involved in the amount deducted for the other orders has to be subtracted
        '            was also an adjustment      i.e. only take into account any earnings within the other priority orders
        '
        ' Accepts:   rdblDeductions passed by referance (ByRef)
        '                 Summation of Scottish DEA and Scottish EAs in priority order(if more than one of each)
        '                 Full CMA Amount
        '                 Summated EA Amount (if more than one)
        ' Returns:   Deduction amunt after CMA adjustment


        Dim lobjEmployeeAEOs As CYRITO.clsEmployeeAEOs
        Dim lobjLUAEOs As CYRITO.clsLUAEOs

        Dim lintLeoAEOFKey As Integer
        Dim lobjEmployeeAEO As CYRITO.clsEmployeeAEO
        Dim lstrError As String

        ' Create a string containing the arrestments in priority order lowest first
        lstrError = ""
        On Error GoTo ErrLabel

        ' Walks the orders in the same priority order as AnalyseAEOs, consuming the
        ' comma-separated key list until it is empty.
        Call SortAEOsByPriority(lstrError, mcolPayAEOs)

        ' Determine the proportion of the employees Pay to be applied to the CMA
        ' Apply formula here for adjustment
        Do While Len(lstrError) <> 0

            lintLeoAEOFKey = GetNextStr(lstrError, ",")
            lobjEmployeeAEOs = New CYRITO.clsEmployeeAEOs

            If gobjCYRITO.TorteTecSelectEntity("EmployeeAEO", mcolPayAEOs.Item(lintLeoAEOFKey).FKEmployeeAEO, lobjEmployeeAEOs) Then
                lobjLUAEOs = New CYRITO.clsLUAEOs
                If gobjCYRITO.TorteTecSelectEntity("LUAEO", mcolPayAEOs.Item(lintLeoAEOFKey).FKLUAEO, lobjLUAEOs) Then
                    With lobjLUAEOs.Item(1)
                        Select Case .Description
                            Case "SEA - Scottish Earnings Arrestment Order"
                                For Each lobjEmployeeAEO In mcolEmployeeAEOs.CollectionObj
                                    If lobjEmployeeAEO.PKEmployeeAEO = lobjEmployeeAEOs.Item(1).PKEmployeeAEO Then
                                        ' SEA share is CMA earnings × EA amount ÷ (CMA full + EA
                                        ' amount), less the admin charge. Example: earnings 50,
                                        ' CMA full 60, EA 40 gives 50 × 40 ÷ 100 = 20.00 before
                                        ' the charge.
                                        lobjEmployeeAEO.Value = FormatString(vdblCMAEarnings * vdblEAAmount / (vdblCMAFullAmount + vdblEAAmount) - mcolPayAEOs.Item(lintLeoAEOFKey).AdminCharge, mstr_CURRENCY_FORMAT)
                                        ' The pay AEO amount is kept equal to the rounded employee
                                        ' value.
                                        mcolPayAEOs.Item(lintLeoAEOFKey).Amount = lobjEmployeeAEO.Value
                                        ' Added net of the admin charge, unlike the totals built
                                        ' in AnalyseAEOs.
                                        rdblDeductions = rdblDeductions + lobjEmployeeAEO.Value
                                    End If
                                Next lobjEmployeeAEO
                            Case "SCMA - Scottish Current Maintenance Arrestment Order"
                                For Each lobjEmployeeAEO In mcolEmployeeAEOs.CollectionObj
                                    If lobjEmployeeAEO.PKEmployeeAEO = lobjEmployeeAEOs.Item(1).PKEmployeeAEO Then
                                        ' SCMA share uses the same denominator with the CMA full
                                        ' amount on top. Example: 50 × 60 ÷ 100 = 30.00 before the
                                        ' charge, so the two shares sum to the earnings figure.
                                        lobjEmployeeAEO.Value = FormatString(vdblCMAEarnings * vdblCMAFullAmount / (vdblCMAFullAmount + vdblEAAmount) - mcolPayAEOs.Item(lintLeoAEOFKey).AdminCharge, mstr_CURRENCY_FORMAT)
                                        mcolPayAEOs.Item(lintLeoAEOFKey).Amount = lobjEmployeeAEO.Value
                                        rdblDeductions = rdblDeductions + lobjEmployeeAEO.Value
                                    End If
                                Next lobjEmployeeAEO
                        End Select
                    End With
                End If
            End If
        Loop
        Return True

ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.CMAAdjustment"
            End If
            .Raise(.Number, .Source, .Description)
        End With
        Return False
    End Function

End Class
