' Handles saving, resetting brought-forward figures and the director National Insurance steps of
' the main calculation form, along with event handlers for its company, NI code, director and
' related controls. Pay inputs move from text boxes into the shared pay object mObjPay, and
' dialogs such as the additions and deductions form then work on that object before the
' calculation controls are repopulated. Saving asks for a description outside QPay mode, then
' calls SavePay or SavePay2 with a pay status chosen by user mode, tax year or a directory check,
' and refreshes the tree view. Director NI builds a PAYEX object with annual frequency and
' brought-forward NI pay taken from mObjPay, then calls its NIC routine. Public methods raise
' errors again with their own name as source, while event handlers display them.
Option Strict Off
Option Explicit On

Imports CYRITO
Imports QPAYE1819

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form


#Region "Methods:"


    ''' <summary>
    ''' Copies the form's pay fields into mObjPay so the additions and deductions dialog sees
    ''' current figures, then shows that dialog and returns its Dirty flag. Empty text boxes become
    ''' zero. Non-numeric text makes CInt or the implicit conversion throw, which lands in
    ''' ErrHandler and is raised again to the caller.
    ''' </summary>
    Public Function ChangeAdditionsandDeductions() As Boolean
        Dim varSave As Object
        Dim dblSLoanDedn As Double
        Dim intCount As Integer
        Dim blnCalculateStudentLoan As Boolean
        Dim objDataItem As DataItem
        On Error GoTo ErrHandler


        ' Outside QPay mode the user-entered properties are pushed first, and the flag records
        ' that Change was pressed in calculation mode.
        If gobjGlobalData.CurrentUser.QPayMode = False Then
            mblnChangeButtonPressedInCalcMode = True
            SetUserEnteredPayProperties()
        End If
        If txtPayAtWM.Text <> "" Then
            mObjPay.PayWM = CInt(txtPayAtWM.Text)
        Else
            mObjPay.PayWM = 0
        End If
        If txtTaxAtWM.Text <> "" Then
            mObjPay.TaxWM = CInt(txtTaxAtWM.Text)
        Else
            mObjPay.TaxWM = 0
        End If
        If gobjGlobalData.CurrentUser.QPayMode = False Then
            ' Requires a selected NI code; a SelectedIndex of -1 makes Items.Item throw, and the
            ' error is raised again.
            objDataItem = CType(cboNICCode.Items.Item(cboNICCode.SelectedIndex), DataItem)
            gobjGlobalData.CurrentEmployee.FKLUNICode = objDataItem.ID
        End If
        If txtBasicPay.Text = "" Then
            mObjPay.BasicPay = 0
        Else
            mObjPay.BasicPay = txtBasicPay.Text
        End If
        If txtBasicHours.Text = "" Then
            mObjPay.BasicHrs = 0
        Else
            mObjPay.BasicHrs = txtBasicHours.Text
        End If
        If txtBasicRate.Text = "" Then
            mObjPay.BasicRate = 0
        Else
            mObjPay.BasicRate = txtBasicRate.Text
        End If
        ' A blank date or the empty mask text falls back to the default date value, so PayDate is
        ' never left unset.
        If mecPayslipDate.Text = "" Or mecPayslipDate.Text = DateEmpty() Then
            mObjPay.PayDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
        Else
            mObjPay.PayDate = mecPayslipDate.Text
        End If
        Dim f As New frmPayAdditionDeductions
        f.ShowDialog()
        ' Returns True when the dialog's Dirty flag is set.
        ChangeAdditionsandDeductions = f.Dirty
        f.Dispose()
        f = Nothing

        'Preserve the current calculation
        varSave = mObjPay.CalculateStudentLoan
        dblSLoanDedn = mObjPay.SLoanDedn

        PopulateCalculationControls()

        'Restore the results of the current calculation
        mObjPay.CalculateStudentLoan = varSave
        mObjPay.SLoanDedn = dblSLoanDedn
        Exit Function
ErrHandler:
        With Err()
            ' Only errors whose source is the project's own default name are relabelled with this
            ' method's name; errors from other components keep their source. The error is then
            ' raised again to the caller.
            If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMain.ChangeAdditionsandDeductions"
            .Raise(Err.Number, Err.Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Gets a calculation description (outside QPay mode), saves the pay and refreshes the company
    ''' tree. The return is True even when the user cancels or leaves the description blank;
    ''' blnValueEntered, not the return value, decides whether anything is saved.
    ''' </summary>
    Public Function SaveCalculation() As Boolean


        Dim strPaystatus As String
        Dim frmSaveCyneTecCalcn As frmSaveCyneTecCalculation
        Dim blnValueEntered As Boolean
        Dim objDataItem As DataItem
        Dim intCount As Integer
        Dim i As Integer

        On Error GoTo ErrHandler

        ' Calculated is cleared first, so even a cancelled save leaves the form marked as not
        ' calculated.
        Calculated = False
        blnValueEntered = True


        If gobjGlobalData.CurrentUser.QPayMode = False Then


            frmSaveCyneTecCalcn = New frmSaveCyneTecCalculation
            With frmSaveCyneTecCalcn

                ' For a loaded employee (PKEmployee not -1), the description box is pre-filled
                ' with the surname, unless the surname is the fixed default calculation text.
                If Not gobjGlobalData.CurrentEmployee.PKEmployee = -1 Then
                    If gobjGlobalData.CurrentEmployee.Surname <> "TALMEVIK Calculation" Then
                        .txtCalculationDescription.Text = gobjGlobalData.CurrentEmployee.Surname
                    End If
                End If

                .ShowDialog()

                If Trim(.CalculationDescription) = "" Then
                    DisplayInformationMessage("No Calculation description has been entered - Save cancelled")
                    blnValueEntered = False
                Else
                    ' The dialog reports a cancel by returning the literal text Cancel as the
                    ' description. The form is then reset, the MDI controls are rebuilt for the
                    ' calculation type, and nothing is saved.
                    If Trim(.CalculationDescription) = "Cancel" Then
                        Saving = False
                        Call Reset_Renamed()
                        frmMDI.PopulateControlsForCalcType()
                        blnValueEntered = False
                    Else
                        ' Changing the description of a loaded calculation sets PKEmployee to -1,
                        ' so the save no longer refers to the loaded record's key.
                        If Not gobjGlobalData.CurrentEmployee.PKEmployee = -1 Then
                            If .CalculationDescription <> gobjGlobalData.CurrentEmployee.Surname Then
                                gobjGlobalData.CurrentEmployee.PKEmployee = -1
                            End If
                        End If
                        gobjGlobalData.CurrentEmployee.Surname = .CalculationDescription
                    End If
                End If
            End With
            frmSaveCyneTecCalcn.Dispose()
        End If

        If blnValueEntered = True Then

            'If current user is on QPaye Calculate mode then open all Calcns
            If gobjGlobalData.CurrentUser.QPayMode = True Then
                ' In QPay mode the choice between SavePay2 and SavePay depends only on whether a
                ' fixed directory exists on the C drive. Both calls save with the open-and-paid
                ' status.
                If System.IO.Directory.Exists("C:\TALMEVIK1314USECALCULATE2") Then
                    Call SavePay2(qgPayStatus.qgPayStatusOpenandPaid)
                Else

                    Call SavePay(qgPayStatus.qgPayStatusOpenandPaid)
                End If
            Else 'Else if current user is full version

                'Added if Closed is retired in 1314 then save pay otherwise savepay2
                If gobjGlobalData.TaxYear = "2012-2013" Then
                    ' For the full version, tax year 2012-2013 goes through SavePay2 and every
                    ' other year through SavePay, both with the closed status.
                    Call SavePay2(qgPayStatus.qgPayStatusClosed)
                Else
                    Call SavePay(qgPayStatus.qgPayStatusClosed)
                End If
            End If

            ' After saving, the tree view is repopulated for the current company and the controls
            ' are disabled through EnableControls.
            Call PopulateTreeView(gobjGlobalData.CurrentCompany.CompanyName)

            Call EnableControls(False, False, False)

            ' Only the full version resets the form after saving; QPay mode keeps the entered
            ' figures on screen.
            If gobjGlobalData.CurrentUser.QPayMode = False Then
                Call Reset_Renamed()
            End If
        End If

        SaveCalculation = True

        Exit Function
ErrHandler:
        With Err()
            If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMain.SaveCalculation"
            .Raise(Err.Number, Err.Source, .Description)
        End With
    End Function

    ''' <summary>
    ''' Zeroes every listed brought-forward total on mObjPay. When at least one NI record exists, it
    ''' also zeroes the brought-forward NI band figures, the refunds and the refund NI code, but
    ''' only on the first record of mcolPayNIs. Returns True unless an error is raised.
    ''' </summary>
    Public Function ResetBFNIFigures() As Boolean
        Dim objPayNI As CYRITO.clsPayNI
        On Error GoTo ErrHandler

        With mObjPay
            .BFNIEarnings = 0
            .BFNIGrs = 0
            .BFSSP = 0
            .BFSMP = 0
            .BFSAP = 0
            .BFSPP = 0
            .BFSharedPL = 0
            .BFOSPP = 0
            .BFSLoan = 0
            .BFWFTC = 0
            .BFGP = 0
            .BFTaxGrs = 0
            .BFTax = 0 '28/03/2003 changed from mdblTax to zero
            .BFKTax = 0
            .BFRound = 0
            .BFHolsTaken = 0
        End With
        ' The collection is indexed from 1 here. With an empty collection the NI part is skipped
        ' and only the pay totals are reset.
        If mcolPayNIs.Count > 0 Then
            objPayNI = mcolPayNIs.Item(1)
            With objPayNI
                .BFUP2LELEarn = 0
                .BFLEL2ETEarn = 0
                .BFLEL2EeTEarn = 0
                .BFEeT2ErTEarn = 0
                .BFErT2UELEarn = 0
                .BFET2UELEarn = 0
                .BFET2UAP = 0
                .BFUAP2UEL = 0
                .BFAboveUELEarn = 0
                .BFNIEE = 0
                .BFNIER = 0
                .BFNITotal = 0
                .BFNIEeRebate = 0
                .BFNIErRebate = 0
                .BFNIEeRefund = 0
                .BFNIErRefund = 0
                .BFCOutEarn = 0
                .BFCOutContributions = 0
                .NIEeRefund = 0
                .NIErRefund = 0
                .NIRefundNICode = ""
                .LELToSecTEarn = 0
                .SecTToPriTEarn = 0
                .PriTToUAPEarn = 0
            End With
        End If

        ResetBFNIFigures = True

        Exit Function
ErrHandler:
        With Err()
            If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMain.ResetBFNIFigures"
            .Raise(Err.Number, Err.Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Returns True only when the director box is checked and the period in txtPayAtWM fits the pay
    ''' frequency code. Codes 2 to 4 need a period of 52 or more, so 53 also qualifies, while codes
    ''' 1 and 5 to 7 need exactly 12. Any other code returns False. Example: code 1 with period 11
    ''' gives False, and with period 12 gives True.
    ''' </summary>
    Public Function DirectorNICalculation() As Boolean

        Dim blnDirector As Boolean
        Dim intCount As Integer
        On Error GoTo ErrHandler


        blnDirector = False
        If chkDirector.CheckState = 1 Then
            Select Case ReturnPayFrequency(gobjGlobalData.CurrentEmployee.PKEmployee)
                Case 2 To 4
                    ' The text is compared with a number, so VB converts it. An empty or
                    ' non-numeric period raises a conversion error, which is raised again.
                    If txtPayAtWM.Text >= 52 Then
                        blnDirector = True
                    End If
                Case 1, 5 To 7
                    If txtPayAtWM.Text = 12 Then
                        blnDirector = True
                    End If
            End Select
        End If
        DirectorNICalculation = blnDirector
        
        Exit Function
ErrHandler:
        With Err()
            If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMain.DirectorNICalculation"
            .Raise(Err.Number, Err.Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Creates a new PAYEX object in the caller's reference, fills in director, annual frequency
    ''' and NI settings, then runs its NIC calculation; the caller reads the results from robjPAYEX.
    ''' The return value is blnOK, which only the QPay-mode NI code lookup sets.
    ''' </summary>
    Public Function CalculateDirectorNI(ByRef robjPAYEX As QPAYE1819.PAYEX) As Boolean

        Dim objPayeX As QPAYE1819.PAYEX
        Dim objLUNICodes As clsLUNICodes
        Dim blnOK As Boolean

        On Error GoTo ErrHandler
        ' The caller's variable is pointed at a new object, so any results it held before are no
        ' longer reachable through it.
        robjPAYEX = New QPAYE1819.PAYEX()

        With robjPAYEX
            .PIN = "PAYE_PIN_PLACEHOLDER" 'This is ignored.External Setup should be set to .ExternalSetup = 0
            ' Only the first four characters of the tax year are passed, e.g. 2018-2019 gives
            ' 2018.
            .TaxYear = LeftString(gobjGlobalData.TaxYear, 4)

            ' This is a form method rather than a member of robjPAYEX, so it runs on the form's
            ' own state despite the With block.
            Call SetUserEnteredPayProperties()

            ' Director is set to -1, the VB value of True, and the pay frequency to A.
            .Director = -1
            .PayFreq = "A"


            ' In QPay mode the NI code comes from looking up the employee's stored NI code key and
            ' taking its first character. Otherwise the combo text is used whole.
            If gobjGlobalData.CurrentUser.QPayMode = True Then
                objLUNICodes = New clsLUNICodes
                blnOK = gobjCYRITO.TorteTecSelectEntity("LUNICode", gobjGlobalData.CurrentEmployee.FKLUNICode, objLUNICodes)
                If blnOK = True Then
                    .NICode = LeftString(objLUNICodes.Item(1).NICode, 1)
                End If
            Else
                .NICode = cboNICCode.Text
            End If

            ' Only the first character of the MDI form's NI calculation combo is passed.
            .NICalc = LeftString(frmMDI.cboNICalc.Text, 1)

            ' NIContOut is 0 when the NI code is in the contracted-out list for the tax year's
            ' first four characters, and 1 otherwise.
            If ValidContractedOutNICodes(Strings.Left(gobjGlobalData.TaxYear, 4)).Contains(.NICode) Then
                .NIContOut = 0
            Else
                .NIContOut = 1
            End If
            ' Brought-forward NI pay to date comes from BFNIGrs, so a ResetBFNIFigures call before
            ' this makes it zero.
            .BFNIPayTD = mObjPay.BFNIGrs

            Call .NIC()
        End With

        CalculateDirectorNI = blnOK
        
        Exit Function
ErrHandler:
        With Err()
            If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMain.CalculateDirectorNI"
            .Raise(Err.Number, Err.Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Rounds by editing the number's text. With 5, the digit before the decimal point (or the last
    ''' digit of a whole number) is replaced by 5 when it is 5 or more and by 0 otherwise. Any other
    ''' rounding value applies Int, which truncates toward negative infinity. The result goes to
    ''' rdblRoundedValue, and the Boolean says whether the rebuilt text was numeric.
    ''' </summary>
    Public Function RoundPay(ByVal vdblValueToRound As Double, ByVal vlngRoundToValue As Integer, ByRef rdblRoundedValue As Double) As Boolean


        Dim intPointPosition As Integer
        Dim strNewValue As String

        On Error GoTo ErrHandler

        Select Case vlngRoundToValue
            Case 5
                intPointPosition = InStr(1, CStr(vdblValueToRound), ".")
                If intPointPosition = 0 Then
                    ' Whole-number example: 48 keeps its first character 4 and gives 45.00, while
                    ' 42 gives 40.00.
                    If RightString(vdblValueToRound, 1) >= 5 Then
                        strNewValue = LeftString(vdblValueToRound, Len(Trim(vdblValueToRound)) - 1) & "5.00"
                    Else
                        strNewValue = LeftString(vdblValueToRound, Len(Trim(vdblValueToRound)) - 1) & "0.00"
                    End If
                Else
                    ' Example: 1237.4 has its point at position 5 and the digit before it is 7, so
                    ' the text becomes 123 plus 5.00, giving 1235.00; 1232.9 gives 1230.00.
                    If Mid(vdblValueToRound, intPointPosition - 1, 1) >= 5 Then
                        strNewValue = LeftString(vdblValueToRound, intPointPosition - 2) & "5.00"
                    Else
                        strNewValue = LeftString(vdblValueToRound, intPointPosition - 2) & "0.00"
                    End If
                End If
                ' If the rebuilt text is not numeric, the input is returned unchanged and the
                ' function returns False.
                If IsNumericNet(strNewValue) = True Then
                    rdblRoundedValue = strNewValue
                    RoundPay = True
                Else
                    rdblRoundedValue = vdblValueToRound
                    RoundPay = False
                End If
            Case Else
                ' Example: 12.99 gives 12.
                rdblRoundedValue = Int(vdblValueToRound)
                RoundPay = True
        End Select

        Exit Function
ErrHandler:
        With Err()
            If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMain.RoundPay"
            .Raise(Err.Number, Err.Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' For the show action, opens the NI refund form modally. For the recalc action, asks the form
    ''' to recalculate from mObjPay.NIRecalcFromPeriod without showing it. Any other action does
    ''' neither. In every case the form's figures for both NI codes are then copied into the module
    ''' fields, so they are read even when the form was never shown.
    ''' </summary>
    Public Function DisplayNICRefundForm(ByVal vlngNICRefundFormAction As qgNICRefundFormActionEnum) As Boolean

        Dim frmForm As frmNICRebate
        On Error GoTo ErrHandler

        frmForm = New frmNICRebate
        With frmForm
            If vlngNICRefundFormAction = qgNICRefundFormActionEnum.qgNICRefundFormActionShow Then
                'Pay's NI has been reviewed by payroll - show form and test if we should recalc automatically
                .ShowDialog()
            Else
                'Test if we should recalc automatically
                If vlngNICRefundFormAction = qgNICRefundFormActionEnum.qgNICRefundFormActionRecalc Then
                    .Recalc(mObjPay.NIRecalcFromPeriod)
                End If
            End If

            ' Code 1 fields are copied first, then code 2. The form's SecTtoPriT and PriTtoSecT
            ' values go into fields named STtoPT and PTtoST.
            mlngNICode1LUNICode = .NICode1LUNICode
            mdblNICode1UptoLEL = .NICode1UptoLEL
            mdblNICode1LELtoET = .NICode1LELtoET
            mdblNICode1ETtoUAP = .NICode1ETtoUAP
            mdblNICode1UAPtoUEL = .NICode1UAPtoUEL
            mdblNICode1AboveUEL = .NICode1AboveUEL
            mdblNICode1NIEE = .NICode1NIEE
            mdblNICode1NIER = .NICode1NIER
            mdblNICode1NITotal = .NICode1NITotal
            mdblNICode1LELtoST = .NICode1LELtoST
            mdblNICode1STtoPT = .NICode1SecTtoPriT
            mdblNICode1PTtoUAP = .NICode1PriTtoUAP
            mdblNICode1LELtoPT = .NICode1LELtoPT
            mdblNICode1PTtoST = .NICode1PriTtoSecT
            mdblNICode1STtoUAP = .NICode1SecTtoUAP
            mdblNICode1STtoUEL = .NICode1SecTtoUEL
            mdblNICode2UptoLEL = .NICode2UptoLEL
            mdblNICode2LELtoET = .NICode2LELtoET
            mdblNICode2ETtoUAP = .NICode2ETtoUAP
            mdblNICode2UAPtoUEL = .NICode2UAPtoUEL
            mdblNICode2AboveUEL = .NICode2AboveUEL
            mdblNICode2NIEE = .NICode2NIEE
            mdblNICode2NIER = .NICode2NIER
            mdblNICode2NITotal = .NICode2NITotal
            mdblNICode2LELtoST = .NICode2LELtoST
            mdblNICode2STtoPT = .NICode2SecTtoPriT
            mdblNICode2PTtoUAP = .NICode2PriTtoUAP
            mdblNICode2LELtoPT = .NICode2LELtoPT
            mdblNICode2PTtoST = .NICode2PriTtoSecT
            mdblNICode2STtoUAP = .NICode2SecTtoUAP
            mdblNICode2STtoUEL = .NICode2SecTtoUEL
        End With
        
        Exit Function
ErrHandler:
        With Err()
            If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMain.DisplayNICRefundForm"
            .Raise(Err.Number, Err.Source, Err.Description)
        End With
    End Function

    Private Sub cboCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCompany.Click

    End Sub


    Private Sub cboCompany_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCompany.DropDown
        cboCompany.BackColor = System.Drawing.SystemColors.Window
    End Sub

    Private Sub cboCompany_FormattingEnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCompany.FormattingEnabledChanged

    End Sub

    ''' <summary>
    ''' After each key in the company combo, tries a fast lookup of the typed text. If that misses
    ''' and loading all companies does not succeed, it offers to add a company. Arrow, delete and
    ''' backspace keys are ignored, so moving the caret or deleting does not start a lookup.
    ''' </summary>
    Private Sub cboCompany_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cboCompany.KeyUp
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim lngMsgBoxAnswer As MsgBoxResult
        Dim objCompanys As clsCompanys
        Dim intSaveIndex As Integer
        Dim strSaveCompany As String
        Dim strMessage As String
        Dim blnFound As Boolean
        Dim frmCompany As frmCompany
        Dim blnOK As Boolean


        On Error GoTo ErrHandler

        ' Ignored until the form is populated, so changes made while loading do not start lookups.
        If Populated = False Then Exit Sub

        If KeyCode = System.Windows.Forms.Keys.Left Or KeyCode = System.Windows.Forms.Keys.Right Or KeyCode = System.Windows.Forms.Keys.Delete Or KeyCode = System.Windows.Forms.Keys.Back Then Exit Sub

        strSaveCompany = cboCompany.Text
        intSaveIndex = cboCompany.SelectedIndex
        'IF cbo_Company is a client code don't attempt to find with matching string
        If gobjGlobalData.CompanyClientCode = True Then Exit Sub
        ' A match found by SetComboCompanyFaster ends the handler; only a miss goes on to load
        ' every company.
        If SetComboCompanyFaster(cboCompany, strSaveCompany, mrstCompanys) = True Then Exit Sub

        objCompanys = New clsCompanys
        ' The add-company prompt appears only when selecting all companies does not return True.
        ' When it succeeds, the handler ends with no further action.
        If Not gobjCYRITO.TorteTecSelectEntities("Company", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, objCompanys) = True Then
            strMessage = "Do you want to add a new Company?"
            lngMsgBoxAnswer = MsgBox(strMessage, MsgBoxStyle.YesNo + MsgBoxStyle.Information, vbNullString)
            If lngMsgBoxAnswer = MsgBoxResult.Yes Then
                frmCompany = New frmCompany
                frmCompany.ShowDialog()
                frmCompany = Nothing

                ' After the company dialog closes, the combo and the list of companies the user
                ' can view are both reloaded.
                PopulateCompanyCombo(cboCompany)
                blnOK = ReturnCompaniesUserCanViewFaster(mrstCompanys)
            Else
                ' Declining restores the current company name and the index saved before the
                ' lookup.
                cboCompany.Text = gobjGlobalData.CurrentCompany.CompanyName
                cboCompany.SelectedIndex = intSaveIndex
            End If
            Exit Sub
        End If

        Exit Sub
ErrHandler:

        With Err()
            If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMain.cboCompany_KeyUp"
            ' Event handlers display the error instead of raising it, because no caller of theirs
            ' would receive it.
            Call DisplayErrorMessage(Err)
        End With
    End Sub

    Private Sub cboNICCode_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboNICCode.TextChanged
        Dirty = True

    End Sub

    Private Sub cboNICCode_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboNICCode.SelectedIndexChanged
        Dirty = True
        If frmMDI.optCyneTec.Checked = True Then
            ' Only on the CyneTec option is the employee's NI code updated as soon as the selection
            ' changes.
            Dim objDataItem As DataItem = CType(cboNICCode.Items.Item(cboNICCode.SelectedIndex), DataItem)
            gobjGlobalData.CurrentEmployee.FKLUNICode = objDataItem.ID
        End If
    End Sub

    Private Sub cboNICCode_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cboNICCode.Validating
        ' Starts from the incoming Cancel value, so a cancel already set is kept even when
        ' ValidateControl passes.
        Dim Cancel As Boolean = eventArgs.Cancel

        'If the validate control returns false then cancel the change of focus
        If ValidateControl("cboNICCode") = False Then
            Cancel = True
        End If
        eventArgs.Cancel = Cancel
    End Sub


    Private Sub chkDirector_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDirector.CheckStateChanged

        Dirty = True
        ' Checking the box with no start date builds 06, 04 and the first four characters of the
        ' tax year combo, joined with DateSeparator, e.g. 06/04/2018 for 2018-2019.
        If chkDirector.CheckState = 1 Then
            If mecDirectorStartDate.Text = "" Or mecDirectorStartDate.Text = DateEmpty() Then

                Dim strStartDate As String
                strStartDate = "06" & DateSeparator & "04" & DateSeparator & LeftString(frmMDI.cboTaxYear.Text, 4)
                mecDirectorStartDate.Text = strStartDate
            End If

            ' The employee's Director flag is updated only outside QPay mode; in QPay mode only
            ' the check box and date change.
            If gobjGlobalData.CurrentUser.QPayMode = False Then
                gobjGlobalData.CurrentEmployee.Director = True
            End If
        Else
            mecDirectorStartDate.Text = DateEmpty()
            If gobjGlobalData.CurrentUser.QPayMode = False Then gobjGlobalData.CurrentEmployee.Director = False
        End If
    End Sub

    Private Sub chkNIHoliday_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNIHoliday.CheckStateChanged

        ' Ignored while the form is being populated, so loading values does not mark it dirty.
        If Populated = True Then
            Dirty = True
        End If
    End Sub


    Private Sub chkPayRebate_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPayRebate.CheckStateChanged

        ' When no tax rebate is due, the change only marks the form dirty. When one is due, a
        ' change made by code just clears mblnTaxRebateSetInCode, so the next user click is
        ' handled normally. A user change re-enables controls, and for calculation types other
        ' than gross to net and umbrella it also clears Calculated.
        If mblnTaxRebateDue = False Then
            Dirty = True
        Else
            If mblnTaxRebateSetInCode = False Then
                If UCase(frmMDI.cboCalcType.Text) = "GROSS TO NET" Or UCase(frmMDI.cboCalcType.Text) = "UMBRELLA" Then
                    Call EnableControls(True, False, False)
                Else
                    Calculated = False
                    Call EnableControls(True, True, False)
                End If
            Else
                mblnTaxRebateSetInCode = False
            End If
        End If


    End Sub

    Private Sub chkW1M1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkW1M1.CheckStateChanged
         Dirty = True
    End Sub

    Private Sub cmdBFNIC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBFNIC.Click
        Dim objfrmBFNI As frmBFNI
        On Error GoTo ErrHandler

        ' The form is marked dirty before the dialog opens, so it counts as changed even if the
        ' brought-forward NI dialog is closed without edits.
        Dirty = True
        objfrmBFNI = New frmBFNI
        objfrmBFNI.ShowDialog()
        objfrmBFNI.Dispose()
        objfrmBFNI = Nothing
        Exit Sub
ErrHandler:

        With Err()
            If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMain.cmdBFNIC_Click"
            Call DisplayErrorMessage(Err)
        End With

    End Sub
#End Region
End Class
