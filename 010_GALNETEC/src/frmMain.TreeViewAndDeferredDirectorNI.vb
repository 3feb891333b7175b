' Recomputes NI for the current employee's pay records under a given NI code, reacts to clicks on
' the company tree by opening pay selection or employee screens, turns a tree node key into a
' division, department and location selector string, and filters keystrokes in the two P45 amount
' boxes. Tree events share state with the rest of the form through mNodCurrent, the where-level
' fields on gobjGlobalData and the current pay record. The NI routine only adds into form-level
' Code1 and Code2 totals and never resets them, so whatever those totals held before the call
' stays in what it leaves behind.
Option Strict Off
Option Explicit On

Imports CYRITO

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    '-----------------------------------------------------------------------------------------
    ' Private members.
    '-----------------------------------------------------------------------------------------

    '-----------------------------------------------------------------------------------------
    ' Purpose : Works through payment records for current employee calculating what their NICS would
    '           be under current version of dir NI.
    '    Calls : None. OBE CalculateDirNI.
    '-----------------------------------------------------------------------------------------
    Private Function CalculateDirNIWithDeferredCodeOLD(ByVal vlngPeriodToRecalcFrom As Integer, ByRef vstrCurrentNICode As String) As Boolean

        ' Upper bound for the day offset given to the NI calculation, so a date at or past the end
        ' of the tax year never yields 365 or more.
        Const MAX_DP_DAY As Integer = 364

        Dim blnAPP As Boolean
        Dim lngDP_Day As Integer
        Dim strPayTaxYear As String
        Dim strP45PayFreqReduced As String
        Dim cllPays As clsPays
        Dim cllPayNIs As clsPayNIs
        Dim cllPayPensionFunds As clsPayPensionFunds
        Dim cllPensionFunds As clsPensionFunds
        Dim cllPayFrequencys As clsLUPayFrequencys
        Dim objPay As clsPay
        Dim objPAYE As QPAYE1819.PAYEX
        Dim objPayNI As clsPayNI
        Dim objPayPensionFund As clsPayPensionFund
        Dim ObjLUNICodes As clsLUNICodes
        Dim strPayNICode1 As String = ""

        On Error GoTo ErrorHandler

        ' Stored before any lookup, so it is set even when the pay selection below finds nothing.
        NIApplicableFromPeriod = vlngPeriodToRecalcFrom

        'Select all pay records for the employee.
        cllPays = New clsPays
        ' Loads every pay record for the current employee from the given period onward; when this
        ' returns False the loop is skipped, Dirty is left alone and the function still returns
        ' True.
        If gobjCYRITO.TorteTecSelectPayForSelectedPeriodandLater(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), vlngPeriodToRecalcFrom, cllPays) Then

            For Each objPay In cllPays.CollectionObj

                ObjLUNICodes = New clsLUNICodes
                ' Only the first looked-up row is read; if the lookup fails, strPayNICode1 keeps
                ' the code from the previous pay record, or the empty string on the first.
                If gobjCYRITO.TorteTecSelectEntity("LUNICode", CInt(objPay.FKLUNICode), ObjLUNICodes) Then
                    strPayNICode1 = ObjLUNICodes(1).NICode
                End If

                'If the Deferal date not set and the Pay LUNICode is not the same as the One being passed from the Deferral form then loop throup, else get next Pay record. 
                If objPay.NIRecalcFromPeriod <= 0 And Not LeftString(strPayNICode1, 1) = vstrCurrentNICode Then
                    'Select first NI for the pay record.
                    cllPayNIs = New clsPayNIs
                    ' Reached only for records with no recalc period set whose stored NI code
                    ' begins with a different letter from vstrCurrentNICode; e.g. a pay stored
                    ' under code A is reworked when the new code is J, but skipped when the new
                    ' code is A.
                    If gobjCYRITO.TorteTecSelectEntityByFK("PayNI", "Pay", CInt(objPay.PKPay), cllPayNIs, "") Then
                        ' Only the first NI row of the pay is used, both for the figures actually
                        ' charged and as the source of the brought-forward values passed to the
                        ' new calculation.
                        objPayNI = cllPayNIs(1)

                        'Store NICs.
                        mlngNICode1LUNICode = CInt(objPayNI.FKLUNICode)
                        ' The Code1 totals gather what was actually charged: employee and employer
                        ' NI are each taken net of their rebates and the total is their sum, so
                        ' NIEE 100 with rebate 5 and NIER 120 with rebate 0 adds 215.
                        mdblNICode1UptoLEL = mdblNICode1UptoLEL + objPayNI.UP2LELEarn
                        mdblNICode1LELtoET = mdblNICode1LELtoET + (objPayNI.LEL2ETEarn)
                        mdblNICode1ETtoUAP = mdblNICode1ETtoUAP + (objPayNI.ET2UAP)
                        mdblNICode1UAPtoUEL = mdblNICode1UAPtoUEL + (objPayNI.UAP2UEL)
                        mdblNICode1AboveUEL = mdblNICode1AboveUEL + (objPayNI.AboveUELEarn)
                        mdblNICode1NIEE = mdblNICode1NIEE + objPayNI.NIEE - objPayNI.NIEeRebate
                        mdblNICode1NIER = mdblNICode1NIER + objPayNI.NIER - objPayNI.NIErRebate
                        mdblNICode1NITotal = mdblNICode1NITotal + (objPayNI.NIEE - objPayNI.NIEeRebate) + (objPayNI.NIER - objPayNI.NIErRebate)

                        'Create an instance of PAYE sub-routine to calculate the deduction.
                        objPAYE = New QPAYE1819.PAYEX

                        'create the strings here to pass into the class
                        With objPAYE
                            .PIN = "YOUR_PAYE_PIN"
                            ' The tax year passed is the first four characters of the global tax
                            ' year string, e.g. 2018 from a value beginning 2018.
                            .TaxYear = CShort(LeftString(gobjGlobalData.TaxYear, 4))
                            cllPayFrequencys = New clsLUPayFrequencys
                            ' Pay frequency is sent as its first letter, with Q and H both sent as
                            ' M; if the lookup fails, PayFreq is not set for this pay.
                            If gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", CInt(objPay.FKLUPayFrequency), cllPayFrequencys) Then
                                strP45PayFreqReduced = LeftString(cllPayFrequencys(1).PayFrequency, 1)
                                If strP45PayFreqReduced = "Q" Or strP45PayFreqReduced = "H" Then
                                    .PayFreq = "M"
                                Else
                                    .PayFreq = strP45PayFreqReduced
                                End If
                            End If
                            ' The pay's NI gross becomes the basic pay and every other pay and
                            ' deduction bucket is zeroed, so the calculation works from that one
                            ' figure alone.
                            .BasicPay = CDec(objPayNI.NIGrs)
                            .PayTaxNIC = 0.0
                            .PayTaxNoNIC = 0.0
                            .PayNoTaxNIC = 0.0
                            .PayNoTaxNoNIC = 0.0
                            .DedTaxNIC = 0.0
                            .DedTaxNoNIC = 0.0
                            .DedNoTaxNIC = 0.0
                            .DedNoTaxNoNIC = 0.0

                            ' Pays flagged for the exact method are sent as E, all others as T.
                            If objPay.ExactNICMethod Then
                                .NICalc = "E"
                            Else
                                .NICalc = "T"
                            End If

                            ' The new code is used for every recalculated pay, whatever code the
                            ' pay was stored under.
                            .NICode = vstrCurrentNICode

                            ' NIContOut is 0 when the new code appears in the contracted-out list
                            ' for the tax year's first four characters, and 1 otherwise.
                            Select Case True
                                Case ValidContractedOutNICodes(CInt(Strings.Left(gobjGlobalData.TaxYear, 4))).Contains(.NICode)
                                    .NIContOut = 0
                                Case Else
                                    .NIContOut = 1
                            End Select

                            'Has the employee contributed to any APPs that provide tax relief at source.
                            blnAPP = False
                            cllPayPensionFunds = New clsPayPensionFunds
                            ' Scans the pay's pension funds and stops at the first whose fund
                            ' record has IRAPP set; with no funds, or none flagged, blnAPP stays
                            ' False, and a failed fund lookup leaves the previous value in place.
                            If gobjCYRITO.TorteTecSelectPayPensionFunds(CInt(objPay.PKPay), cllPayPensionFunds) Then
                                For Each objPayPensionFund In cllPayPensionFunds.CollectionObj
                                    cllPensionFunds = New clsPensionFunds
                                    If gobjCYRITO.TorteTecSelectEntity("PensionFund", CInt(objPayPensionFund.FKPensionFund), cllPensionFunds) Then
                                        blnAPP = cllPensionFunds(1).IRAPP
                                        If blnAPP = True Then
                                            Exit For
                                        End If
                                    End If
                                Next objPayPensionFund
                            End If
                            ' CShort(True) is -1 in VB, so APP receives -1 or 0.
                            .APP = CShort(blnAPP)

                            'set this flag so that according to which NI will be calculated.
                            .PayWks = CShort(objPay.NoWksPay)
                            .Director = CShort(objPay.Director)

                            'Determine how many days are left in the DP or tax year if employee is a director.
                            strPayTaxYear = LeftString(gobjGlobalData.TaxYear, 4)
                            'As per the new way of DP Considerations. Modified Current week Number DP Calculation
                            lngDP_Day = CInt(objPay.DirectorDate.ToOADate - CDate("06" & DateSeparator() & "04" & DateSeparator() & strPayTaxYear).ToOADate)

                            'Make sure number days is not negative which could happen if the payment is in week 1 or 2.
                            If lngDP_Day < 0 Then
                                ' A director date before 6 April of the tax year counts as day 0.
                                lngDP_Day = 0
                            End If
                            'Make sure number is not 365
                            If lngDP_Day > MAX_DP_DAY Then
                                ' A date 365 or more days after the start is held at 364.
                                lngDP_Day = MAX_DP_DAY
                            End If

                            ' The day offset is the director date minus 6 April of the tax year's
                            ' first four characters, built with the local date separator and
                            ' parsed by CDate, then clamped to 0..364; e.g. for 2018 a director
                            ' date of 20 April 2018 gives 14, while one of 1 April gives -5 and so
                            ' 0.
                            .DirDate = CShort(lngDP_Day)

                            'When recalculating NI bring forward any NI paid to date.
                            .BFNIPayTD = CDec(objPayNI.BFNIGrs)
                            ' No second NI code is considered for the director, so the other-code
                            ' pay figures are zeroed and the flag cleared.
                            .PayonOtherNICodeForDirector = 0
                            .PayonOtherNICodeForDirectorYTD = 0
                            .SecondDirectorNICode = False
                            ' Brought-forward band earnings are copied from the pay's stored NI
                            ' row so the new calculation starts from the same carried figures as
                            ' the original one.
                            .BFUP2LELEarn = objPayNI.BFUP2LELEarn
                            .BFLEL2ETEarn = objPayNI.BFLEL2ETEarn
                            .BFET2UAPEarn = objPayNI.BFET2UAP
                            .BFUAP2UELEarn = objPayNI.BFUAP2UEL
                            .BFAboveUEL = objPayNI.BFAboveUELEarn
                            .BFLEL2SecTEarn = objPayNI.BFSecTToPriTEarn
                            .BFSecT2PriTEarn = objPayNI.BFSecTToPriTEarn
                            .BFPriT2UAPEarn = 0.0

                            ' NIC runs the calculation on the values set above; its outputs are
                            ' read straight back from the same object below.
                            .NIC()

                            ' The Code2 totals gather the recalculated figures under the new code;
                            ' unlike Code1, no rebate is subtracted, and NIEE and NIER are added
                            ' exactly as returned.
                            mdblNICode2UptoLEL = mdblNICode2UptoLEL + CDbl(.UP2LELEarn)
                            mdblNICode2LELtoET = mdblNICode2LELtoET + CDbl(.LEL2EeTEarn)
                            mdblNICode2ETtoUAP = mdblNICode2ETtoUAP + CDbl(.ET2UAPEarn)
                            mdblNICode2UAPtoUEL = mdblNICode2UAPtoUEL + CDbl(.UAP2UELEarn)
                            mdblNICode2AboveUEL = mdblNICode2AboveUEL + CDbl(.AboveUEL)
                            mdblNICode2NIEE = mdblNICode2NIEE + CDbl(.NIEE)
                            mdblNICode2NIER = mdblNICode2NIER + CDbl(.NIER)
                            mdblNICode2NITotal = mdblNICode2NITotal + CDbl(.NIEE) + CDbl(.NIER)
                            mdblNICode2LELtoST = mdblNICode2LELtoST + CDbl(.LEL2SecTEarn)
                            mdblNICode2STtoPT = mdblNICode2STtoPT + CDbl(.SecT2PriTEarn)
                            mdblNICode2PTtoUAP = mdblNICode2PTtoUAP + CDbl(.PriT2UAPEarn)

                        End With
                    End If
                End If
            Next

            ' Cleared only when the pay selection succeeded, after every selected record has been
            ' looked at.
            Dirty = False
        End If

        ' Returns before the handler label, so the handler runs only after an error.
        Return True

ErrorHandler:

        With Err()
            ' Errors carrying the default source get this method's name and are re-raised to the
            ' caller, so nothing is displayed here.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.CalculateDirNIWithDeferredCodeOLD"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    '-----------------------------------------------------------------------------------------


    ' Purpose : Display notes for the current employee.
    '    Calls : frmDetails
    Private Sub cmdViewNote_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdViewNote.Click

        ' Shows the notes form modally; any error is tagged with this handler's name and displayed
        ' rather than raised.
        Dim frmNote As New frmViewEmployeeNotes

        On Error GoTo ErrorHandler

        frmNote.ShowDialog()

        Exit Sub

ErrorHandler:

        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.cmdViewNote_Click"
            End If
            Call DisplayErrorMessage(Err)
        End With

    End Sub

    Private Sub tvwCompany_BeforeSelect(sender As Object, e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvwCompany.BeforeSelect

    End Sub

    '--------------------------------------------------------------------------------------

    Private Sub tvwCompany_DoubleClick(sender As Object, e As System.EventArgs) Handles tvwCompany.DoubleClick

        Dim objNodeSelected As TreeNode

        On Error GoTo ErrorHandler

        'Load employee details to controls, when user double clicks on treeview node.
        objNodeSelected = tvwCompany.SelectedNode

        ' Double-clicking the company root does nothing; a double-click with no selected node
        ' raises on .Name and is displayed by the handler.
        If (objNodeSelected.Name = "Company") Then

            'do nothing
            Exit Sub

        End If

        ' Outside QPay mode the employee is always loaded; in QPay mode a current pay with
        ' PayStatus 3 opens employee maintenance for update instead.
        If gobjGlobalData.CurrentUser.QPayMode = False Then
            LoadEmployee()
        Else
            If mObjPay.PayStatus = 3 Then
                frmMDI.EmployeeMaintenance(qgModificationModeEnum.qgModificationModeUpdate)
            Else
                LoadEmployee()
            End If
        End If

        Exit Sub

ErrorHandler:

        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.tvwCompany_MouseUp"
            End If
            DisplayErrorMessage(Err)
        End With

    End Sub

    '--------------------------------------------------------------------------------------

    Private Sub tvwCompany_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvwCompany.MouseUp

        On Error GoTo ErrorHandler

        ' Only a right-button release acts; every other button falls straight through to Exit Sub.
        If e.Button = System.Windows.Forms.MouseButtons.Right Then


            ' Popup menu items are enabled before the node is inspected.
            Call EnablePopupMenus()

            Dim objStartNode As TreeNode

            Dim intDisplayLevel1 As qgDisplayLevelsEnum
            Dim lngWhereLevel1Value As Integer
            Dim intDisplayLevel2 As qgDisplayLevelsEnum
            Dim lngWhereLevel2Value As Integer
            Dim intDisplayLevel3 As qgDisplayLevelsEnum
            Dim lngWhereLevel3Value As Integer
            Dim blnReturnValue As Boolean

            'The following code checking Current Node's Tag value and
            'identify the whether the Element that got pick is Employee/Level3
            'Then only appropriate menu items are selected.
            objStartNode = mNodCurrent
            ' The node stored in mNodCurrent is taken and the field cleared, so each stored node
            ' drives at most one popup action; with none stored the handler exits, skipping the
            ' reselection below too.
            mNodCurrent = Nothing
            If objStartNode Is Nothing Then
                Exit Sub
            End If

            ' Cases are tried in order: the company root, then any node whose name starts with
            ' Level, then everything else, which gets the employee popup.
            Select Case True
                Case objStartNode.Name = "Company"
                    ' A company root with no child nodes only warns; with children, pay selection
                    ' runs only when the user is in QPay mode and may edit employees, and nothing
                    ' happens otherwise.
                    If objStartNode.GetNodeCount(False) > 0 Then
                        'User can enter Employee Details
                        If gobjGlobalData.CurrentUser.QPayMode And gobjGlobalData.CurrentUserCompany.EmployeeEdit Then
                            Dim objNewfrmPaySelection As New frmPaySelection
                            'Set the form caption here so it can be passed off to the payselection form.
                            objNewfrmPaySelection.FormCaption = "Process Company " & gobjGlobalData.CurrentCompany.CompanyName
                            ' Each where-level is reset to none with value -1, so pay selection is
                            ' not narrowed to any level.
                            gobjGlobalData.WhereLevel1Field = qgDisplayLevelsEnum.qgDisplayLevelNone
                            gobjGlobalData.WhereLevel1Value = -1
                            gobjGlobalData.WhereLevel2Field = qgDisplayLevelsEnum.qgDisplayLevelNone
                            gobjGlobalData.WhereLevel2Value = -1
                            gobjGlobalData.WhereLevel3Field = qgDisplayLevelsEnum.qgDisplayLevelNone
                            gobjGlobalData.WhereLevel3Value = -1
                            'Shows the payselection form.
                            objNewfrmPaySelection.ShowDialog()
                            objNewfrmPaySelection = Nothing
                            'Populate treeview - first time round there is no data so we need to create it.
                            PopulateTreeView(gobjGlobalData.CurrentCompany.CompanyName)
                            ' After the dialog closes the tree is rebuilt, the form is marked not
                            ' calculated and its controls are disabled.
                            Calculated = False

                            Call EnableControls(False, False, False)
                        End If
                    Else
                        DisplayWarningMessage("There are no employees to process")

                    End If

                Case LeftString(objStartNode.Name, 5) = "Level"

                    'User can't enter Employee Details
                    Dim objNewfrmPaySelection As New frmPaySelection
                    Dim intLevel As Integer
                    Dim strLevelCaption As String

                    'Set the form caption here so it can be passed off to the payselection form.
                    intLevel = InStr(1, objStartNode.FullPath, "\")
                    ' The caption drops the first path segment and spaces out the separators; e.g.
                    ' a FullPath of Root\Sales\North gives Sales \ North. With no separator InStr
                    ' returns 0 and the whole path is kept.
                    strLevelCaption = Mid(objStartNode.FullPath, intLevel + 1)
                    strLevelCaption = Replace(strLevelCaption, "\", " \ ")
                    objNewfrmPaySelection.FormCaption = "Process Company " & gobjGlobalData.CurrentCompany.CompanyName & " for :-" & strLevelCaption

                    ' The node's Tag is split into up to three field and value pairs, which are
                    ' copied into the global where-levels before pay selection is shown.
                    blnReturnValue = ExtractLevelsFromTag(objStartNode.Tag, intDisplayLevel1, lngWhereLevel1Value, intDisplayLevel2, lngWhereLevel2Value, intDisplayLevel3, lngWhereLevel3Value)

                    gobjGlobalData.WhereLevel1Field = intDisplayLevel1
                    gobjGlobalData.WhereLevel1Value = lngWhereLevel1Value
                    gobjGlobalData.WhereLevel2Field = intDisplayLevel2
                    gobjGlobalData.WhereLevel2Value = lngWhereLevel2Value
                    gobjGlobalData.WhereLevel3Field = intDisplayLevel3
                    gobjGlobalData.WhereLevel3Value = lngWhereLevel3Value
                    'Shows the payselection form. populating with employee data for the corresponding level.
                    objNewfrmPaySelection.ShowDialog()
                    objNewfrmPaySelection = Nothing
                    'Populate treeview - first time round there is no data so we need to create it.
                    PopulateTreeView(gobjGlobalData.CurrentCompany.CompanyName)
                    ' Unlike the company case, this path leaves Calculated unchanged.
                    Call EnableControls(False, False, False)


                Case Else

                    ' Any other node shows the employee popup at the current cursor position.
                    Call frmMDI.mnuPopupEmployee.Show(System.Windows.Forms.Cursor.Position.X, System.Windows.Forms.Cursor.Position.Y)
            End Select


            Dim objSelectedNode As TreeNode
            ' After the action the node under the pointer becomes selected; over empty space the
            ' selection is left as it was.
            objSelectedNode = tvwCompany.GetNodeAt(e.X, e.Y)
            If objSelectedNode IsNot Nothing Then
                tvwCompany.SelectedNode = objSelectedNode
            Else
                Exit Sub
            End If

        End If

        Exit Sub

ErrorHandler:

        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.tvwCompany_MouseUp"
            End If
            DisplayErrorMessage(Err)
        End With

    End Sub

    '--------------------------------------------------------------------------------------

    Private Sub tvwCompany_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvwCompany.NodeMouseClick
        Dim blnPopup As Boolean

        Try
            ' Right-clicks are passed on as popup requests; any exception is displayed rather than
            ' raised.
            If e.Button = System.Windows.Forms.MouseButtons.Right Then
                blnPopup = True
            End If
            Call tvwCompany_NodeClick(e.Node, blnPopup)

        Catch vobjException As System.Exception

            gobjMessage.DisplayExceptionError(vobjException)

        End Try


    End Sub
    '------------------------------------------------------------------------------------------------------------------------
    ' Purpose : Generates the section of the table name to be passed to BL layer.
    '------------------------------------------------------------------------------------------------------------------------
    Public Function GetSelectedDivDepLoc(ByVal vstrSelectedTreeViewNode As String) As String

        Dim ind As Integer
        Dim strSelectedTreeViewLevel As String
        Dim strSelectedTreeViewText As String
        Dim strSubString1 As String
        Dim strStr2 As String
        Dim strStr1 As String

        ' The result starts empty and stays empty when no branch matches, e.g. when no view
        ' setting equals 1.
        GetSelectedDivDepLoc = ""

        strSelectedTreeViewLevel = ""
        strSelectedTreeViewText = ""
        strSubString1 = ""
        strStr2 = ""
        strStr1 = ""

        Try

            ' The empty test is made on the form's SelectedTreeViewNode; when that is empty the
            ' result is empty whatever string was passed in.
            If SelectedTreeViewNode = "" Then
                GetSelectedDivDepLoc = ""

            Else
                ' The first six characters name the level and the ids follow from character 7,
                ' separated by underscores. A string shorter than six characters, or an id part
                ' missing an underscore, throws and is reported by the Catch, and the result then
                ' holds whatever was built before the failure.
                strSelectedTreeViewLevel = vstrSelectedTreeViewNode.Substring(0, 6)

                Select Case strSelectedTreeViewLevel

                    Case "Level1"
                        ' Level1 keys carry one id; its prefix follows whichever view setting is
                        ' 1, tried as division, then department, then location. E.g. Level1_12
                        ' with ViewByDivision 1 gives Div12.
                        strSelectedTreeViewText = vstrSelectedTreeViewNode.Substring(7)

                        If gobjGlobalData.CurrentCompany.ViewByDivision = 1 Then
                            GetSelectedDivDepLoc = "Div" & strSelectedTreeViewText
                        ElseIf gobjGlobalData.CurrentCompany.ViewByDepartment = 1 Then
                            GetSelectedDivDepLoc = "Dep" & strSelectedTreeViewText
                        ElseIf gobjGlobalData.CurrentCompany.ViewByLocation = 1 Then
                            GetSelectedDivDepLoc = "Loc" & strSelectedTreeViewText
                        End If

                    Case "Level2"
                        ' Level2 keys carry two ids; the first takes the prefix of the setting
                        ' equal to 1 and the second the prefix of the setting equal to 2. E.g.
                        ' Level2_12_5 with division 1 and department 2 gives Div12 Dep5; with no
                        ' setting equal to 2 only the first part is returned.
                        If gobjGlobalData.CurrentCompany.ViewByDivision = 1 Then
                            strStr1 = vstrSelectedTreeViewNode.Substring(7)
                            ind = strStr1.IndexOf("_")
                            strSelectedTreeViewText = strStr1.Substring(0, ind)
                            GetSelectedDivDepLoc = "Div" & strSelectedTreeViewText
                            strSelectedTreeViewText = strStr1.Substring(ind + 1)

                            If gobjGlobalData.CurrentCompany.ViewByDepartment = 2 Then
                                GetSelectedDivDepLoc = GetSelectedDivDepLoc & " Dep" & strSelectedTreeViewText
                            ElseIf gobjGlobalData.CurrentCompany.ViewByLocation = 2 Then
                                GetSelectedDivDepLoc = GetSelectedDivDepLoc & " Loc" & strSelectedTreeViewText
                            End If
                        ElseIf gobjGlobalData.CurrentCompany.ViewByDepartment = 1 Then
                            strStr1 = vstrSelectedTreeViewNode.Substring(7)
                            ind = strStr1.IndexOf("_")
                            strSelectedTreeViewText = strStr1.Substring(0, ind)
                            GetSelectedDivDepLoc = "Dep" & strSelectedTreeViewText
                            strSelectedTreeViewText = strStr1.Substring(ind + 1)

                            If gobjGlobalData.CurrentCompany.ViewByDivision = 2 Then
                                GetSelectedDivDepLoc = GetSelectedDivDepLoc & " Div" & strSelectedTreeViewText
                            ElseIf gobjGlobalData.CurrentCompany.ViewByLocation = 2 Then
                                GetSelectedDivDepLoc = GetSelectedDivDepLoc & " Loc" & strSelectedTreeViewText
                            End If
                        ElseIf gobjGlobalData.CurrentCompany.ViewByLocation = 1 Then
                            strStr1 = vstrSelectedTreeViewNode.Substring(7)
                            ind = strStr1.IndexOf("_")
                            strSelectedTreeViewText = strStr1.Substring(0, ind)

                            GetSelectedDivDepLoc = "Loc" & strSelectedTreeViewText
                            strSelectedTreeViewText = strStr1.Substring(ind + 1)

                            If gobjGlobalData.CurrentCompany.ViewByDivision = 2 Then
                                GetSelectedDivDepLoc = GetSelectedDivDepLoc & " Div" & strSelectedTreeViewText
                            ElseIf gobjGlobalData.CurrentCompany.ViewByDepartment = 2 Then
                                GetSelectedDivDepLoc = GetSelectedDivDepLoc & " Dep" & strSelectedTreeViewText
                            End If

                        End If

                    Case "Level3"
                        ' Level3 keys carry three ids; the first two follow the settings equal to
                        ' 1 and 2, and the third takes the prefix of the remaining dimension. E.g.
                        ' Level3_12_5_9 with division 1 and department 2 gives Div12 Dep5 Loc9.
                        If gobjGlobalData.CurrentCompany.ViewByDivision = 1 Then
                            strStr1 = vstrSelectedTreeViewNode.Substring(7)
                            ind = strStr1.IndexOf("_")
                            strSelectedTreeViewText = strStr1.Substring(0, ind)
                            GetSelectedDivDepLoc = "Div" & strSelectedTreeViewText

                            strStr1 = strStr1.Substring(ind + 1)
                            ind = strStr1.IndexOf("_")
                            strSelectedTreeViewText = strStr1.Substring(0, ind)
                            strStr2 = strStr1.Substring(ind + 1)

                            If gobjGlobalData.CurrentCompany.ViewByDepartment = 2 Then
                                GetSelectedDivDepLoc = GetSelectedDivDepLoc & " Dep" & strSelectedTreeViewText
                                GetSelectedDivDepLoc = GetSelectedDivDepLoc & " Loc" & strStr2
                            ElseIf gobjGlobalData.CurrentCompany.ViewByLocation = 2 Then
                                GetSelectedDivDepLoc = GetSelectedDivDepLoc & " Loc" & strSelectedTreeViewText
                                GetSelectedDivDepLoc = GetSelectedDivDepLoc & " Dep" & strStr2
                            End If

                        ElseIf gobjGlobalData.CurrentCompany.ViewByDepartment = 1 Then
                            strStr1 = vstrSelectedTreeViewNode.Substring(7)
                            ind = strStr1.IndexOf("_")
                            strSelectedTreeViewText = strStr1.Substring(0, ind)
                            GetSelectedDivDepLoc = "Dep" & strSelectedTreeViewText

                            strStr1 = strStr1.Substring(ind + 1)
                            ind = strStr1.IndexOf("_")
                            strSelectedTreeViewText = strStr1.Substring(0, ind)
                            strStr2 = strStr1.Substring(ind + 1)

                            If gobjGlobalData.CurrentCompany.ViewByDivision = 2 Then
                                GetSelectedDivDepLoc = GetSelectedDivDepLoc & " Div" & strSelectedTreeViewText
                                GetSelectedDivDepLoc = GetSelectedDivDepLoc & " Loc" & strStr2
                            ElseIf gobjGlobalData.CurrentCompany.ViewByLocation = 2 Then
                                GetSelectedDivDepLoc = GetSelectedDivDepLoc & " Loc" & strSelectedTreeViewText
                                GetSelectedDivDepLoc = GetSelectedDivDepLoc & " Div" & strStr2
                            End If

                        ElseIf gobjGlobalData.CurrentCompany.ViewByLocation = 1 Then
                            strStr1 = vstrSelectedTreeViewNode.Substring(7)
                            ind = strStr1.IndexOf("_")
                            strSelectedTreeViewText = strStr1.Substring(0, ind)
                            GetSelectedDivDepLoc = "Loc" & strSelectedTreeViewText

                            strStr1 = strStr1.Substring(ind + 1)
                            ind = strStr1.IndexOf("_")
                            strSelectedTreeViewText = strStr1.Substring(0, ind)
                            strStr2 = strStr1.Substring(ind + 1)

                            If gobjGlobalData.CurrentCompany.ViewByDivision = 2 Then
                                GetSelectedDivDepLoc = GetSelectedDivDepLoc & " Div" & strSelectedTreeViewText
                                GetSelectedDivDepLoc = GetSelectedDivDepLoc & " Dep" & strStr2
                            ElseIf gobjGlobalData.CurrentCompany.ViewByDepartment = 2 Then
                                GetSelectedDivDepLoc = GetSelectedDivDepLoc & " Dep" & strSelectedTreeViewText
                                GetSelectedDivDepLoc = GetSelectedDivDepLoc & " Div" & strStr2
                            End If

                        End If

                End Select
            End If
        Catch ex As Exception
            With Err()
                If UCase(.Source) = "GALNETEC" Then
                    ' Errors with the default source are tagged with this method's name and
                    ' displayed, not raised, so callers receive the partly built or empty string.
                    .Source = "frmMain." & System.Reflection.MethodBase.GetCurrentMethod.Name()
                End If
                DisplayErrorMessage(Err)
            End With
        Finally
        End Try

    End Function

    '------------------------------------------------------------------------------------------------------------------------

    Private Sub tvwCompany_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvwCompany.GotFocus

    End Sub

    Private Sub cmdMoreInfo_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdMoreInfo.Click
        ' The additional pay NI object is handed to the default frmMoreInfo instance before it is
        ' shown modally.
        frmMoreInfo.AdditionalPayNI = mobjAdditionalPayNI
        frmMoreInfo.ShowDialog()

    End Sub

    Private Sub txtP45TaxableGross_KeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtP45TaxableGross.KeyPress
        Dim intKeyAscii As Short
        Dim lngDecimalPointPosition As Long
        Dim strMessage As String


        ' ValidDigit filters the key; a returned 0 marks it rejected, and the key is then marked
        ' handled so it is not typed.
        intKeyAscii = Asc(e.KeyChar)

        intKeyAscii = ValidDigit(intKeyAscii, False, True)
        e.KeyChar = Chr(intKeyAscii)

        If intKeyAscii = 0 Then
            e.Handled = True
        End If

        ' A second point is refused when the text already holds one.
        If txtP45TaxableGross.Text.IndexOf(".") >= 0 And CStr(e.KeyChar) = "." Then
            strMessage = "Only one decimal place may be entered."
            Call DisplayValidationMessage(strMessage)
            e.Handled = True
        End If


        ' The two-place limit is skipped when the whole text is selected, since the key replaces
        ' it, and for codes of 26 or less such as backspace (8).
        If Not txtP45TaxableGross.Text.Length = txtP45TaxableGross.SelectionLength() Then
            If intKeyAscii > 26 Then

                lngDecimalPointPosition = (txtP45TaxableGross.Text.IndexOf("."))

                If txtP45TaxableGross.SelectionStart > lngDecimalPointPosition Then

                    If txtP45TaxableGross.SelectedText.Length = 0 Then
                        ' A key is refused when the caret is after the point, nothing is selected
                        ' and two digits already follow the point; e.g. 12.34 has the point at
                        ' index 2 and length 5, so a further digit is refused. A point at index 0
                        ' and the exact text 0.00 are exempt.
                        If lngDecimalPointPosition > 0 And txtP45TaxableGross.Text.ToString.Trim.Length = lngDecimalPointPosition + 3 Then
                            If Not CStr(txtP45TaxableGross.Text) = "0.00" Then

                                strMessage = "Only 2 decimal places may be entered."
                                Call DisplayValidationMessage(strMessage)
                                e.Handled = True
                            End If


                        End If
                    End If

                End If


            End If
        End If

    End Sub

    Private Sub txtP45TaxableGross_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtP45TaxableGross.TextChanged

    End Sub

    Private Sub txtP45TaxableGross_Validating1(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtP45TaxableGross.Validating

        ' Runs while focus leaves the box; Cancel is never set here, so focus always moves on.
        Call FormatNumber_Renamed(txtP45TaxableGross, 2)

    End Sub

    ''' <summary>
    ''' Applies the same key rules as the taxable gross box, with the same messages, to the tax paid
    ''' box.
    ''' </summary>
    Private Sub txtP45TaxPaid_KeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtP45TaxPaid.KeyPress
        Dim intKeyAscii As Short
        Dim lngDecimalPointPosition As Long
        Dim strMessage As String


        intKeyAscii = Asc(e.KeyChar)

        intKeyAscii = ValidDigit(intKeyAscii, False, True)
        e.KeyChar = Chr(intKeyAscii)

        If intKeyAscii = 0 Then
            e.Handled = True
        End If

        If txtP45TaxPaid.Text.IndexOf(".") >= 0 And CStr(e.KeyChar) = "." Then
            strMessage = "Only one decimal place may be entered."
            Call DisplayValidationMessage(strMessage)
            e.Handled = True
        End If


        ' As above, a fully selected text or a control code below 27 skips the two-place check.
        If Not txtP45TaxPaid.Text.Length = txtP45TaxPaid.SelectionLength() Then
            If intKeyAscii > 26 Then

                lngDecimalPointPosition = (txtP45TaxPaid.Text.IndexOf("."))

                If txtP45TaxPaid.SelectionStart > lngDecimalPointPosition Then

                    If txtP45TaxPaid.SelectedText.Length = 0 Then
                        ' E.g. 150.00 has the point at index 3 and length 6, so with the caret
                        ' after the point and nothing selected a further digit is refused.
                        If lngDecimalPointPosition > 0 And txtP45TaxPaid.Text.ToString.Trim.Length = lngDecimalPointPosition + 3 Then
                            If Not CStr(txtP45TaxPaid.Text) = "0.00" Then

                                strMessage = "Only 2 decimal places may be entered."
                                Call DisplayValidationMessage(strMessage)
                                e.Handled = True
                            End If
                        End If
                    End If

                End If


            End If
        End If

    End Sub

    Private Sub txtP45TaxPaid_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtP45TaxPaid.TextChanged

    End Sub

    Private Sub txtP45TaxPaid_Validating1(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtP45TaxPaid.Validating
        ' Runs while focus leaves the box; Cancel is never set, so validation never holds focus
        ' here.
        Call FormatNumber_Renamed(txtP45TaxPaid, 2)

    End Sub

End Class
