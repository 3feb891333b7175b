' Gathers payroll helpers: it dumps a PAYE calculation object's values to the debug output, and it
' turns the company tree's selected node into department, division and location keys for report
' values. It also reads and advances the stored batch counter, and loads user-modifiable additions
' and deductions into a combo box. For report values, PopDeptDivLocForRptVal reads the node tag
' and gets the level types from ExtractLevelsFromTag. ReturnDeptDivLocPK then walks the same tag
' in pairs and passes each key to ReturnLevelValueforDivDeptLoc. Option Strict Off is relied on
' below: key strings are assigned straight to Integer parameters, and enum values are passed as
' Integers. Each routine re-raises any error to its caller rather than returning False.
Option Strict Off
Option Explicit On

Imports System.Diagnostics
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports adodb
Imports System.Windows.Forms
Imports GalneRen.Shared
Imports BraneLia
Imports CYRITO

Partial Module modMain

    Public Function PrintPAYEPropertyValues(ByVal vobjPAYEX As QPAYE1819.PAYEX) As Boolean

        'This function prints the PAYEX object values to the debug output

        On Error GoTo ErrTrap

        ' Each value is joined to its label with &, so numbers, dates and booleans are turned into
        ' text by late-bound conversion.
        With vobjPAYEX


            Debug.Print("PAYE Properties")
            Debug.Print("===============")
            Debug.Print("")

            Debug.Print(".AddPayTD = " & .AddPayTD)
            Debug.Print(".AdjPens = " & .AdjPens)
            Debug.Print(".App = " & .APP)
            Debug.Print(".BasicPay = " & .BasicPay)
            Debug.Print(".BFKTax = " & .BFKTax)
            Debug.Print(".BFNIEE = " & .BFNIEE)
            Debug.Print(".BFNIPayTD = " & .BFNIPayTD)
            Debug.Print(".BFPayTD = " & .BFPayTD)
            Debug.Print(".BFTaxDue = " & .BFTaxDue)
            Debug.Print(".BFTaxPaid = " & .BFTaxPaid)
            Debug.Print(".CFKTax = " & .CFKTax)
            Debug.Print(".CFPayTD = " & .CFPayTD)
            Debug.Print(".CFTaxPaid = " & .CFTaxPaid)
            Debug.Print(".DedNoTaxNIC = " & .DedNoTaxNIC)
            Debug.Print(".DedNoTaxNoNIC = " & .DedNoTaxNoNIC)
            Debug.Print(".DedTaxNIC = " & .DedTaxNIC)
            Debug.Print(".DedTaxNoNIC = " & .DedTaxNoNIC)
            Debug.Print(".DirDate = " & .DirDate)
            Debug.Print(".Director = " & .Director)
            Debug.Print(".EePens1 = " & .EePens1)
            Debug.Print(".EePens2 = " & .EePens2)
            Debug.Print(".EePens2 = " & .EePens2)
            Debug.Print(".EeT2ErTEarn = " & .EeT2ErTEarn)
            Debug.Print(".EmergencyTaxCode = " & .EmergencyTaxCode)
            Debug.Print(".ErPens1 = " & .ErPens1)
            Debug.Print(".ErPens2 = " & .ErPens2)
            Debug.Print(".ErRebate = " & .ErRebate)
            Debug.Print(".ET2UAPEarn = " & .ET2UAPEarn)
            Debug.Print(".UAP2UELEarn = " & .UAP2UELEarn)
            Debug.Print(".FreePayTD = " & .FreePayTD)
            Debug.Print(".Gpointer = " & .Gpointer)
            Debug.Print(".KRegLimit = " & .KRegLimit)
            Debug.Print(".KTaxDue = " & .KTaxDue)
            Debug.Print(".LEL2EeTEarn = " & .LEL2EeTEarn)
            Debug.Print(".MaxRate = " & .MaxRate)
            Debug.Print(".Message = " & .Message)
            Debug.Print(".N2GCnt = " & .N2GCnt)
            Debug.Print(".N2GPayAdj = " & .N2GPayAdj)
            Debug.Print(".NetPay = " & .NetPay)
            Debug.Print(".NICalc = " & .NICalc)
            ' Array properties show only their first element, index 0, not the whole band or rate
            ' table.
            Debug.Print(".NICBandA = " & .NICBandA(0))
            Debug.Print(".NICBandM = " & .NICBandM(0))
            Debug.Print(".NICBandW = " & .NICBandW(0))
            Debug.Print(".NICErHol = " & .NICErHol)
            Debug.Print(".NICode = " & .NICode)
            Debug.Print(".NIContOut = " & .NIContOut)
            ' NICRates is two-dimensional, and only the cell at (0, 0) is printed.
            Debug.Print(".NICRates = " & .NICRates(0, 0))
            Debug.Print(".NIEE = " & .NIEE)
            Debug.Print(".NIEEPaid = " & .NIEEPaid)
            Debug.Print(".NIEeRebate = " & .NIEeRebate)
            Debug.Print(".NIER = " & .NIER)
            Debug.Print(".NIErRebate = " & .NIErRebate)
            Debug.Print(".PayDate = " & .PayDate)
            Debug.Print(".PAYErr = " & .PAYErr)
            Debug.Print(".PayFreq = " & .PayFreq)
            Debug.Print(".PayNoTaxNIC = " & .PayNoTaxNIC)
            Debug.Print(".PayNoTaxNoNIC = " & .PayNoTaxNoNIC)
            Debug.Print(".PayTaxNIC = " & .PayTaxNIC)
            Debug.Print(".PayTaxNoNIC = " & .PayTaxNoNIC)
            Debug.Print(".PayWks = " & .PayWks)
            Debug.Print(".Pens1EeCont = " & .Pens1EeCont)
            Debug.Print(".Pens1EeLimits = " & .Pens1EeLimits)
            Debug.Print(".Pens1EePerc = " & .Pens1EePerc)
            Debug.Print(".Pens1ErCont = " & .Pens1ErCont)
            Debug.Print(".Pens1ErLimits = " & .Pens1ErLimits)
            Debug.Print(".Pens1ErPays = " & .Pens1ErPays)
            Debug.Print(".Pens1ErPerc = " & .Pens1ErPerc)
            Debug.Print(".Pens1Scheme = " & .Pens1Scheme)
            Debug.Print(".Pens2EeCont = " & .Pens2EeCont)
            Debug.Print(".Pens2EePerc = " & .Pens2EePerc)
            Debug.Print(".Pens2ErCont = " & .Pens2ErCont)
            Debug.Print(".Pens2ErPerc = " & .Pens2ErPerc)
            Debug.Print(".Pens2Scheme = " & .Pens2Scheme)
            Debug.Print(".PensPay = " & .PensPay)
            Debug.Print(".PensWks = " & .PensWks)
            Debug.Print(".PIN = " & .PIN)
            Debug.Print(".RebateHeld = " & .RebateHeld)
            Debug.Print(".RebLimit = " & .RebLimit)
            Debug.Print(".SCRate = " & .SCRate)
            Debug.Print(".SLoanAnnualThresh = " & .SLoanAnnualThreshPlan1)
            Debug.Print(".SLoanDedn = " & .SLoanDedn)
            Debug.Print(".SLoanInd = " & .SLoanInd)
            Debug.Print(".SLoanRecoveryRate = " & .SLoanRecoveryRatePlan1)
            Debug.Print(".SMPHigher = " & .SMPHigher)
            Debug.Print(".SMPLower = " & .SMPLower)
            Debug.Print(".SMPNoSERNIComp = " & .SMPNoSERNIComp)
            Debug.Print(".SMPNoSERReclaim = " & .SMPNoSERReclaim)
            Debug.Print(".SMPSERNIComp = " & .SMPSERNIComp)
            Debug.Print(".SMPSERReclaim = " & .SMPSERReclaim)
            Debug.Print(".SSPEarnThresh = " & .SSPEarnThresh)
            Debug.Print(".SSPReclaimRate = " & .SSPReclaimRate)
            Debug.Print(".SSPReimburseThresh = " & .SSPReimburseThresh)
            Debug.Print(".SSPWklyRate = " & .SSPWklyRate)
            Debug.Print(".STaxRate = " & .STaxRate(0))
            Debug.Print(".TableM = " & .TableM)
            Debug.Print(".TableW = " & .TableW)
            Debug.Print(".TargetNetPay = " & .TargetNetPay)
            Debug.Print(".TaxBand = " & .TaxBand(0))
            Debug.Print(".TaxBasis = " & .TaxBasis)
            Debug.Print(".TaxCode = " & .TaxCode)
            Debug.Print(".TaxDueTD = " & .TaxDueTD)
            Debug.Print(".TaxPayTD = " & .TaxPayTD)
            Debug.Print(".TaxRate = " & .TaxRate(0))
            Debug.Print(".TaxTP = " & .TaxTP)
            Debug.Print(".TaxWM = " & .TaxWM)
            Debug.Print(".TaxYear = " & .TaxYear)
            Debug.Print(".TotNI = " & .TotNI)
            Debug.Print(".UP2LELEarn = " & .UP2LELEarn)
            Debug.Print(".ZeroRebate = " & .ZeroRebate)
        End With

        ' Returning here keeps normal flow from falling into the error block below.
        Return True

' An error whose Source is "GALNETEC" in any letter case is relabelled with this routine's name,
' so the caller sees where it happened. Errors from other sources keep their source. The same
' number and description are raised again in every case, so the error always reaches the caller.
ErrTrap:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.PrintPAYEPropertyValues"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    ''' <summary>
    ''' The level code chooses which output key the string fills: 1 is division, 2 is department and
    ''' 3 is location. Any other code leaves all three outputs as they were. The outputs are ByRef,
    ''' so a caller's preset value, such as -1, survives when nothing matches.
    ''' </summary>
    Public Function ReturnLevelValueforDivDeptLoc(ByVal vlngWhereLevelField As Integer, ByRef rlngDepartmentPK As Integer, ByRef rlngDivisionPK As Integer, ByRef rlngLocationPK As Integer, ByVal vstrPK As String) As Boolean
        'This function receives an integers holding where level has been used to look up the values
        On Error GoTo ErrTrap

        ' The Case order 2, 1, 3 has no effect, because exactly one branch or none runs for a
        ' given code.
        Select Case vlngWhereLevelField
            Case 2

                If IsNumericNet(vstrPK) Then
                    ' Option Strict Off allows the string to convert implicitly to Integer, so
                    ' "42" becomes 42. The IsNumericNet test guards this conversion, and a string
                    ' it rejects leaves the department key unchanged.
                    rlngDepartmentPK = vstrPK
                End If
            Case 1

                If IsNumericNet(vstrPK) Then
                    rlngDivisionPK = vstrPK
                End If
            Case 3

                If IsNumericNet(vstrPK) Then

                    rlngLocationPK = vstrPK
                Else
                    'zero PK value signifies the tag value is zero
                    'and therefore has not been used in the table in the database - EG table DeptLevels
                End If
            Case Else
        End Select

        ' True is returned whenever no error occurs, including when nothing was assigned.
        Return True

ErrTrap:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.ReturnLevelValueforDivDeptLoc"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With


    End Function

    ''' <summary>
    ''' Works on whichever node is selected in frmMain's company tree. If frmMain is not open or no
    ''' node is selected, the member access fails and the error is raised to the caller.
    ''' </summary>
    Public Function PopDeptDivLocForRptVal(ByRef rObjInitialRptVal As clsReportValues) As Boolean
        'This function extracts the div/dept/loc values
        'to enter into the db

        On Error GoTo ErrTrap

        Dim lNode As TreeNode
        Dim lintWhereValue1a As qgDisplayLevelsEnum
        Dim lintWhereValue1b As Integer
        Dim lintWhereValue2a As qgDisplayLevelsEnum
        Dim lintWhereValue2b As Integer
        Dim lintWhereValue3a As qgDisplayLevelsEnum
        Dim lintWhereValue3b As Integer
        Dim lstrCoLocalAuth As String
        Dim lintDept As Integer
        Dim lintDiv As Integer
        Dim lintLoc As Integer
        Dim lblnOK As Boolean

        With CType(Application.OpenForms.Item("frmMain"), frmMain)
            lNode = .tvwCompany.SelectedNode
            ' Only the a outputs, the display-level types in tag order, are passed on below. The
            ' OK flag is not checked before they are used.
            lblnOK = ExtractLevelsFromTag(lNode.Tag, _
              lintWhereValue1a, lintWhereValue1b, _
              lintWhereValue2a, lintWhereValue2b, _
              lintWhereValue3a, lintWhereValue3b)
            ' The whole tag string is reused as the key list. ReturnDeptDivLocPK receives it
            ' ByVal, so this copy is not changed by the parsing.
            lstrCoLocalAuth = lNode.Tag
            ' -1 marks a level the tag does not supply, because ReturnLevelValueforDivDeptLoc
            ' leaves an output alone when its code or key does not match. The report value can
            ' then carry -1 for that level.
            lintDept = -1
            lintDiv = -1
            lintLoc = -1
            ' The enum values go into Integer parameters through implicit conversion.
            Call ReturnDeptDivLocPK(lintWhereValue1a, _
                               lintWhereValue2a, _
                               lintWhereValue3a, lintDept, lintDiv, lintLoc, _
                               lstrCoLocalAuth)

            With rObjInitialRptVal
                .PKDepartment = lintDept
                .PKDivision = lintDiv
                .PKLocation = lintLoc
            End With

            ' The True result is only reached when every step above ran without error.
            PopDeptDivLocForRptVal = True
        End With

        Exit Function

ErrTrap:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.PopDeptDivLocForRptVal"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With


    End Function
    ''' <summary>
    ''' The list is read as three pairs of comma-separated items. In each pair the first item is set
    ''' aside and the second is treated as a key. Pair n is interpreted with the level code of
    ''' parameter n. For example, "x,5,y,12,z,3" with codes 2, 1 and 3 gives department 5, division
    ''' 12 and location 3.
    ''' </summary>
    Public Function ReturnDeptDivLocPK(ByVal vlngWhereLevel1Field As Integer, _
    ByVal vlngWhereLevel2Field As Integer, _
    ByVal vlngWhereLevel3Field As Integer, _
    ByRef rlngDepartmentPK As Integer, _
    ByRef rlngDivisionPK As Integer, _
    ByRef rlngLocationPK As Integer, _
    ByVal vstrPKList As String) As Boolean
        'This function receives an integer holding where level # has been used to look up the values

        On Error GoTo ErrTrap

        Dim lstrHoldValue As String
        Dim lstrCurrentPK As String

        ' Repeated calls on the same variable are expected to return successive items, each call
        ' consuming the next one from the list.
        lstrHoldValue = GetNextStr(vstrPKList, ",")
        lstrCurrentPK = GetNextStr(vstrPKList, ",")
        ' The Boolean result of each call is ignored. A failure inside it surfaces as a raised
        ' error instead.
        Call ReturnLevelValueforDivDeptLoc(vlngWhereLevel1Field, rlngDepartmentPK,
                                                             rlngDivisionPK,
                                                             rlngLocationPK,
                                                             lstrCurrentPK)
        lstrHoldValue = GetNextStr(vstrPKList, ",")
        lstrCurrentPK = GetNextStr(vstrPKList, ",")
        Call ReturnLevelValueforDivDeptLoc(vlngWhereLevel2Field, rlngDepartmentPK,
                                                             rlngDivisionPK,
                                                             rlngLocationPK,
                                                             lstrCurrentPK)
        lstrHoldValue = GetNextStr(vstrPKList, ",")
        lstrCurrentPK = GetNextStr(vstrPKList, ",")
        Call ReturnLevelValueforDivDeptLoc(vlngWhereLevel3Field, rlngDepartmentPK,
                                                             rlngDivisionPK,
                                                             rlngLocationPK,
                                                             lstrCurrentPK)
        Return True
ErrTrap:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.ReturnDeptDivLoc"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Reads the stored batch counter without changing it. Only the first entity in the 1-based
    ''' collection is used.
    ''' </summary>
    Public Function ReturnBatchNumber(ByRef rlngBatchNumber As Integer) As Boolean
        On Error GoTo ErrTrap

        Dim lclsBatchNumbers As New clsBatchNumbers
        Dim lblnOK As Boolean

        lblnOK = gobjCYRITO.TorteTecSelectEntities("BatchNumber", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, lclsBatchNumbers)

        ' When the select reports False, the output stays as the caller passed it and the function
        ' returns its default False.
        If lblnOK Then
            ' CInt converts the stored value and raises an overflow error if it is outside the
            ' Integer range.
            rlngBatchNumber = CInt(lclsBatchNumbers.Item(1).BatchNumber)
            ReturnBatchNumber = True
        End If

        Exit Function

ErrTrap:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.ReturnBatchNumber"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Advances the stored batch counter and returns the new value in the ByRef argument. The
    ''' function's own result reports whether the update or insert succeeded.
    ''' </summary>
    Public Function SetNextBatchNumber(ByRef rlngNextBatchNumber As Integer) As Boolean
        'This function calls a routine that gets the next batch number and subsequently 
        'labels the batch number as used.

        On Error GoTo ErrTrap

        'declares
        Dim lclsBatchNumbers As New clsBatchNumbers
        Dim lclsBatchNumber As clsBatchNumber
        Dim lblnBatchNumber As Boolean
        Dim llngNewPK As Long

        lblnBatchNumber = gobjCYRITO.TorteTecSelectEntities("BatchNumber", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, lclsBatchNumbers)

        ' Example: a stored counter of 41 is written back as 42, and 42 is returned.
        If lblnBatchNumber Then
            lclsBatchNumbers.Item(1).BatchNumber = lclsBatchNumbers.Item(1).BatchNumber + 1
            SetNextBatchNumber = gobjCYRITO.TorteTecUpdateEntity("BatchNumber", lclsBatchNumbers.Item(1))
            ' The output is set from the in-memory value even when the update reported False.
            rlngNextBatchNumber = lclsBatchNumbers.Item(1).BatchNumber
        Else
            ' When no counter can be selected, a first record is created with BatchNumber 1, so
            ' the first batch is numbered 1.
            lclsBatchNumber = New clsBatchNumber

            lclsBatchNumber.BatchNumber = 1
            ' A primary key of -1, like llngNewPK, is the value handed over for a record that has
            ' no key yet.
            lclsBatchNumber.PKBatchNumber = -1

            llngNewPK = -1
            SetNextBatchNumber = gobjCYRITO.TorteTecInsertEntity("BatchNumber", lclsBatchNumber, llngNewPK)
            rlngNextBatchNumber = lclsBatchNumber.BatchNumber
        End If


        Exit Function

ErrTrap:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.SetNextBatchNumber"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Items are appended to whatever the combo already holds. Only entries flagged Modifiable are
    ''' added, each as a DataItem pairing its key with its short description.
    ''' </summary>
    Private Function PopulateAddDed(ByRef rctlCombo As ComboBox, ByRef rlngMaxPK As Integer, ByRef rcolAdditionDeductions As clsAdditionDeductions) As Boolean
        'This Function Sends AddDeds to combobox no matter what frame they are 
        'on - doesn't disable but make sure that the correct currency
        'symbol is displayed against the combo entries and disable the amt
        'when an addition is selected.
        On Error GoTo ErrTrap

        'variables
        Dim loptAddDed As clsAdditionDeduction

        Dim lOldCursor As Windows.Forms.Cursor

        'Save current cursor
        lOldCursor = Windows.Forms.Cursor.Current

        ' The wait cursor is shown while the loop runs, and the saved cursor is put back after it
        ' on the normal path.
        Windows.Forms.Cursor.Current = Cursors.WaitCursor


        'add all addition deductions modifiable by user to combobox
        For Each loptAddDed In rcolAdditionDeductions.CollectionObj
            With loptAddDed

                If .Modifiable Then
                    ' The combo stores the key, so callers can recover the record's PK from the
                    ' selected item rather than from its text.
                    rctlCombo.Items.Add(New DataItem(.PKAdditionDeduction, .ShortDesc))
                    'Keep track of highest PK for AddeddItems - useful if we add an item later

                    If .PKAdditionDeduction > rlngMaxPK Then
                        ' rlngMaxPK is only ever raised, so the caller's starting value is a
                        ' floor. For example, starting at 0 with modifiable keys 3, 7 and 5 leaves
                        ' 7. Non-modifiable entries never count toward it.
                        rlngMaxPK = .PKAdditionDeduction
                    End If
                End If
            End With
        Next

        'Restore cursor
        Windows.Forms.Cursor.Current = lOldCursor

        Exit Function

ErrTrap:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.PopulateAddDed"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function


End Module
