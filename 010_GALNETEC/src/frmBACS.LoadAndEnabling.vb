' Sets up the payment-file dialog when it opens: it builds a suggested output folder and file name
' from the current company and report values, stores them in gobjGlobalData, and copies the
' company's saved settings into the controls. Load calls SetFormProperties first to set the title
' and which format options are visible or enabled, then SetCompanyBacsFormat to tick the option
' matching the company's stored format, then fills the narratives and payment type, and finally
' calls EnableControls. EnableControls and the BACS-number fill both branch on which option is
' checked, so they depend on SetCompanyBacsFormat having run first. Load and SetFormProperties
' show their own errors, while SetCompanyBacsFormat and EnableControls re-raise theirs, so those
' errors end up in Load's handler.
Partial Friend Class frmBACS
    Inherits System.Windows.Forms.Form

    Private Sub frmBACS_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim objForm As VALDEVEL.clsForm
        Dim lngScreenWidth As Integer
        Dim lngScreenHeight As Integer
        Dim strFileName As String
        Dim dtNow As Date
        Dim strFileLocation As String
        '
        On Error GoTo ErrLabel
        '
        dtNow = Today
        objForm = New VALDEVEL.clsForm

        DisplayFormIcon(Me)
        Call SetFormProperties()
        ' This is only a default of today; EnableControls may replace it with a later date for
        ' some formats.
        mecProcessing.Text = FormatString(CStr(Now), "dd/MM/yyyy")
        ' Len of an empty or Nothing string is 0, so both cases fall back to a "Bacs" subfolder of
        ' the application folder. A configured path is used exactly as stored, and the file name
        ' is appended with no separator, so the path has to end in a backslash to form a valid
        ' full path.
        If Len(gobjGlobalData.CurrentCompany.BACSDefaultPath) > 0 Then
            strFileLocation = gobjGlobalData.CurrentCompany.BACSDefaultPath
        Else
            strFileLocation = My.Application.Info.DirectoryPath & "\" & "Bacs\"
        End If
        strFileName = gobjGlobalData.CurrentCompany.CompanyName
        RemoveIllegalFileNameCharacters(strFileName)
        ' Only names longer than 30 characters are cut, and then down to 15. A 32-character name
        ' becomes 15 characters, while a 20-character name is kept whole.
        If Len(strFileName) > 30 Then
            strFileName = LeftString(strFileName, 15)
        End If
        ' One character is appended for the pay frequency. A frequency not listed here appends
        ' nothing, and the name goes straight on to the period.
        Select Case gObjReportValues.PayFrequency
            Case "Weekly"
                strFileName = strFileName & "W"
            Case "Monthly", "Quarterly", "Half-Yearly", "Annual"
                strFileName = strFileName & "M"
            Case "2-weekly"
                strFileName = strFileName & "2"
            Case "4-weekly"
                strFileName = strFileName & "4"
        End Select
        ' The tax period is padded to two digits, so period 3 gives "03". A weekly company "Acme
        ' Ltd" in period 3 gives "Acme LtdW03" followed by the date part and ".txt".
        strFileName = strFileName & Format(gObjReportValues.TaxPeriodStart, "00")
        strFileName = strFileName & FormatString(CStr(dtNow), "ddmmyy") & ".txt"
        lblDestination.Text = strFileLocation & strFileName
        ' The folder and the name are stored separately in gobjGlobalData, while the label shows
        ' them joined.
        gobjGlobalData.FilePath = strFileLocation
        gobjGlobalData.FileName = strFileName

        If gobjGlobalData.CurrentCompany.BankOfAmericaFormat = True Then
            chkBankofAmerica.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkBankofAmerica.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        'Show the Chaps Advice setting.
        If gobjGlobalData.CurrentCompany.CHAPSAdviceIndicator = True Then
            ' Only the checked case is set here; a false flag leaves the checkbox as it was.
            chkChapsAdvice.CheckState = System.Windows.Forms.CheckState.Checked
        End If

        'Select the company's BACS Format.
        Call SetCompanyBacsFormat()

        'Show the company's BACS narratives and numbers.
        Dim gobjCompany As CYRITO.clsCompany = gobjGlobalData.CurrentCompany
        With gobjCompany
            txtRemitters.Text = .RemittersNarrative
            txtBeneficiary.Text = .BeneficiaryNarrative
            txtCHAPSNarrative.Text = .CHAPSPaymentNarrative
            txtSubmissionNo.Text = .SubmissionSerialNo
            ' The Apacs 18 format shows the company's APACS BACS number; every other format shows
            ' CompanyBacsNo.
            If optBACSApacs18.Checked = True Then
                txtCompBacsNo.Text = .APACSBACSNumber
            Else
                txtCompBacsNo.Text = .CompanyBacsNo
            End If
        End With

        txtBureauBacsNumber.Text = ""
        ' This clears only the local variable; gobjGlobalData.CurrentCompany still refers to the
        ' same company.
        gobjCompany = Nothing
        ' Standard is preset, so a BacsPaymentType outside 0 to 5 leaves Standard checked.
        optStandard.Checked = True

        If gobjGlobalData.CurrentCompany.BacsPaymentType = 0 Then
            optStandard.Checked = True
        ElseIf gobjGlobalData.CurrentCompany.BacsPaymentType = 1 Then
            optUrgent.Checked = True
        ElseIf gobjGlobalData.CurrentCompany.BacsPaymentType = 2 Then
            ' Bulk (type 2) also shows the template reference, defaulting to "Payroll", the
            ' frequency and the period, for example "Payroll Monthly 4", and it shows the
            ' beneficiary narrative.
            optBulk.Checked = True
            txtTemplateRef.Visible = True
            lblTemplateRef.Visible = True
            txtTemplateRef.Text = "Payroll " & gObjReportValues.PayFrequency & " " & gObjReportValues.TaxPeriodStart
            lblBeneficiary.Visible = True
            txtBeneficiary.Visible = True
        ElseIf gobjGlobalData.CurrentCompany.BacsPaymentType = 3 Then
            radB.Checked = True
        ElseIf gobjGlobalData.CurrentCompany.BacsPaymentType = 4 Then
            RadF.Checked = True
        ElseIf gobjGlobalData.CurrentCompany.BacsPaymentType = 5 Then
            radC.Checked = True
        End If
        ' This runs last because it branches on the format and payment-type options set above.
        Call EnableControls()
        ' The form is shrunk to 700 by 600 only when the resolution call returns True and the
        ' reported height is 768 or less.
        If objForm.GetScreenResolution(lngScreenWidth, lngScreenHeight) Then
            If lngScreenHeight <= "768" Then
                Me.Height = 700
                Me.Width = 600
            End If
        End If

        Exit Sub
' Source is replaced only when it is still the project name, so an error tagged deeper down keeps
' its own origin. The error is shown to the user and not raised again.
ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmBacs.Form_Load"
            Call DisplayErrorMessage(Err)
        End With
    End Sub

    ''' <summary>
    ''' Ticks the format option whose lookup text matches the company's stored file-format key, and
    ''' always returns True on the normal path.
    ''' </summary>
    Public Function SetCompanyBacsFormat() As Boolean

        On Error GoTo ErrLabel

        Dim objLUBACSFileFormats As CYRITO.clsLUBACSFileFormats
        Dim strTemp As String
        Dim blnSelectEntity As Boolean


        objLUBACSFileFormats = New CYRITO.clsLUBACSFileFormats

        ' Loads the LUBACSFileFormat row for the company's FKLUBACSFileFormat key into the
        ' collection. A False result skips the selection and leaves whichever option is already
        ' checked.
        blnSelectEntity = gobjCYRITO.TorteTecSelectEntity("LUBACSFileFormat", CInt(gobjGlobalData.CurrentCompany.FKLUBACSFileFormat), objLUBACSFileFormats)

        If blnSelectEntity = True Then

            ' The collection is indexed from 1, so this takes the first row returned.
            strTemp = objLUBACSFileFormats(1).BACSFileFormat

            ' The lookup text must equal one of these strings exactly; any other text checks
            ' nothing. Some options carry names that differ from their text, for example "HSBCnet"
            ' ticks optBACSHexagon, and "NatWest BankLine (internet)" ticks RadNatWestBankLine
            ' rather than optBACSNatWestBankLine.
            Select Case strTemp
                Case "(None)" : optBACNone.Checked = True
                Case "Standard Format" : optBACSStandard.Checked = True
                Case "Barclays Business Master Format" : optBACSBarclays.Checked = True
                Case "Web BACS" : optBACSWebBACS.Checked = True
                Case "BACS Genie" : optBACSBACSGENIE.Checked = True
                Case "HSBC" : optBACSHSBC.Checked = True
                Case "NATWEST" : optBACSNatWest.Checked = True
                Case "PT2000" : optBACSPT2000.Checked = True
                Case "HOBS" : optBACSHOBS.Checked = True
                Case "HSBCnet" : optBACSHexagon.Checked = True
                Case "Lloyds PayLink" : optBACSLloyds.Checked = True
                Case "RoyLine" : optBACSRoyLine.Checked = True
                Case "AIB CSV Std 2" : optBACSAIB.Checked = True
                Case "NatWest BankLine" : optBACSNatWestBankLine.Checked = True
                Case "Coutts Crownline" : optBACSCrownLine.Checked = True
                Case "Apacs 18" : optBACSApacs18.Checked = True
                Case "NatWest BankLine (internet)" : RadNatWestBankLine.Checked = True
                Case "NAB" : RadNab.Checked = True
                Case "Bank of Scotland" : radBankofScotland.Checked = True
                Case "Clydesdale Bank EFT" : radClydesdale.Checked = True
                Case "BACSTEL-IP RTI" : radBacsTel.Checked = True
                Case "Northern Bank" : radNorthernBank.Checked = True
                Case "Barclays Internet Banking" : radBarclaysInternetBanking.Checked = True
                Case "New Lloyds Commercial Banking" : radLloydsCOL.Checked = True
                Case "Santander Connect" : optSantanderConnect.Checked = True
                Case "SEB" : optSEB.Checked = True
                Case "Lloyds Online Commercial Banking" : optBACSLloydsCommercialBankingOnline.Checked = True
                Case "Natwest Bankline (Ad-hoc)" : radNatwestBanklineAdhoc.Checked = True
            End Select
        End If

        ' The result is True whether or not a format row was found, so it does not report a
        ' missing lookup.
        Return True

ErrLabel:
        With Err()
            ' After the Source is retagged, the error is raised again, so Load's handler is the
            ' one that shows it.
            If .Source = My.Application.Info.AssemblyName Then .Source = "frmBacs.SetCompanyBacsFormat"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Sets the title and which format options are shown, based on BacsMode and the company's RTI
    ''' and BACSTEL-IP flags.
    ''' </summary>
    Private Sub SetFormProperties()

        On Error GoTo ErrLabel

        ' In BACS mode the bank-specific options are shown and optBACSNatWest is hidden. Otherwise
        ' the dialog becomes an automatic-payment chooser, where optBACSNatWest is the only one of
        ' these options shown and the layout is made shorter.
        If BacsMode Then
            Me.Text = "BACS File Format"
            fraTitle.Text = "Select a format for the output BACS file ..."
            optBACSBarclays.Visible = True
            optBACSWebBACS.Visible = True
            optBACSBACSGENIE.Visible = True
            optBACSHSBC.Visible = True
            optBACSLloyds.Visible = True
            optBACSNatWest.Visible = False
            radBarclaysInternetBanking.Visible = True
        Else
            'BACS string for autopay
            Me.Text = "Automatic Payment File Format"
            fraTitle.Text = "Select a format for the output Automated Payment file ..."
            optBACSBarclays.Visible = False
            optBACSWebBACS.Visible = False
            optBACSBACSGENIE.Visible = False
            optBACSHSBC.Visible = False
            optBACSLloyds.Visible = False
            radBarclaysInternetBanking.Visible = False

            optBACSNatWest.Visible = True

            ' Positions are given in twips and converted to pixels with TwipsToPixelsYNET, so the
            ' NatWest option, the file-location frame and the OK button move up to fill the space
            ' left by the hidden options.
            optBACSNatWest.Top = TwipsToPixelsYNET(1080)
            fraTitle.Height = TwipsToPixelsYNET(1450)
            fraFileLocation.Top = TwipsToPixelsYNET(1700)
            cmdOK.Top = TwipsToPixelsYNET(2640)
            Me.Height = TwipsToPixelsYNET(3700)
        End If

        ' RTI Mode with BACSTEL-IP - only (None), Apacs 18 and BACSTEL-IP RTI can be chosen.
        If gobjGlobalData.CurrentCompany.RTIEnabled And gobjGlobalData.CurrentCompany.BACSTELIP Then

            ' Only Enabled is changed here, not Checked. SetCompanyBacsFormat runs after this, so
            ' it can still tick one of these disabled options if the company's stored format names
            ' it.
            optBACSAIB.Enabled = False
            optBACSBACSGENIE.Enabled = False
            optBACSBarclays.Enabled = False
            optBACSCrownLine.Enabled = False
            optBACSHexagon.Enabled = False
            optBACSHOBS.Enabled = False
            optBACSHSBC.Enabled = False
            optBACSLloyds.Enabled = False
            radBarclaysInternetBanking.Enabled = False
            optBACSNatWest.Enabled = False
            optBACSNatWestBankLine.Enabled = False
            optBACSPT2000.Enabled = False
            optBACSRoyLine.Enabled = False
            optBACSStandard.Enabled = False
            optBACSWebBACS.Enabled = False

            radBankofScotland.Enabled = False
            radClydesdale.Enabled = False
            RadNab.Enabled = False
            RadNatWestBankLine.Enabled = False
            radLloydsCOL.Enabled = False
            optBACSLloydsCommercialBankingOnline.Enabled = False
            radNorthernBank.Enabled = False
            optSantanderConnect.Enabled = False
            optSEB.Enabled = False
            radNatwestBanklineAdhoc.Enabled = False

        End If

        Exit Sub
' This error is shown to the user and not raised again, so Load carries on with the rest of its
' setup.
ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmBacs.SetFormProperties"
            Call DisplayErrorMessage(Err)
        End With
    End Sub

    ''' <summary>
    ''' Shows or hides the optional fields and sets the default processing date for whichever format
    ''' option is checked. It is called at the end of Load.
    ''' </summary>
    Private Sub EnableControls()

        Dim pt_MoveReferenceLabel As Point
        Dim pt_MoveReferenceText As Point
        Dim pt_MoveBeneficiary As Point
        Dim pt_MoveBeneficiaryTextBox As Point
        Dim pt_MoveList As Point

        On Error GoTo ErrLabel

        ' This runs before any branch below, so each branch only changes the controls that differ
        ' for its format.
        SetDefaultEnabling()

        ' Only the first checked option in this chain takes effect. Apacs 18 and Lloyds COL are
        ' not in the chain and fall to the final Else, which hides their fields before the second
        ' block below shows them again.
        If optBACSHOBS.Checked = True Then
            lblProcessingDate.Visible = True
            mecProcessing.Visible = True
            lblRemitters.Visible = True
            txtRemitters.Visible = True
            txtBeneficiary.Visible = False
            lblBeneficiary.Visible = False
            lblChapsAdvice.Visible = False
            chkChapsAdvice.Visible = False
            lblCHAPSPayment.Visible = False
            chkBankofAmerica.Visible = False
            txtCHAPSNarrative.Visible = False
            mecProcessing.Text = FormatString(CStr(Now), "dd/MM/yyyy")
        ElseIf radBarclaysInternetBanking.Checked = True Then
            lblPaymentReference.Visible = True
            txtPaymentReference.Visible = True

            ' Fixed pixel positions place the payment-reference label and box side by side, at x
            ' 454 and 598, on row 144.
            pt_MoveReferenceLabel.X = 454
            pt_MoveReferenceLabel.Y = 144
            lblPaymentReference.Location = pt_MoveReferenceLabel

            pt_MoveReferenceText.X = 598
            pt_MoveReferenceText.Y = 144
            txtPaymentReference.Location = pt_MoveReferenceText

            lblRemitters.Visible = False
        ElseIf optBACSHexagon.Checked = True Or radNatwestBanklineAdhoc.Checked = True Then
            lblProcessingDate.Visible = True
            mecProcessing.Visible = True
            lblRemitters.Visible = True
            txtRemitters.Visible = True
            txtBeneficiary.Visible = True
            chkBankofAmerica.Visible = False
            lblBeneficiary.Visible = True
            lblChapsAdvice.Visible = False
            chkChapsAdvice.Visible = False
            lblCHAPSPayment.Visible = False
            txtCHAPSNarrative.Visible = False
            mecProcessing.Text = FormatString(CStr(Now), "dd/MM/yyyy")
            If radNatwestBanklineAdhoc.Checked = True Then
                lblPaymentReference.Visible = True
                txtPaymentReference.Visible = True

                pt_MoveReferenceLabel.X = 454
                pt_MoveReferenceLabel.Y = 169
                lblPaymentReference.Location = pt_MoveReferenceLabel

                pt_MoveReferenceText.X = 598
                pt_MoveReferenceText.Y = 169
                txtPaymentReference.Location = pt_MoveReferenceText
            End If

        ElseIf optBACSRoyLine.Checked = True Then
            lblProcessingDate.Visible = True
            mecProcessing.Visible = True
            lblRemitters.Visible = True
            txtRemitters.Visible = True
            txtBeneficiary.Visible = True
            lblBeneficiary.Visible = True
            lblChapsAdvice.Visible = True
            chkChapsAdvice.Visible = True
            chkBankofAmerica.Visible = False
            lblCHAPSPayment.Visible = True
            txtCHAPSNarrative.Visible = True
            mecProcessing.Text = FormatString(CStr(Now), "dd/MM/yyyy")
        ElseIf optBACSNatWestBankLine.Checked = True Then
            lblProcessingDate.Visible = True
            mecProcessing.Visible = True
            lblRemitters.Visible = False
            txtRemitters.Visible = False
            txtBeneficiary.Visible = False
            lblBeneficiary.Visible = False
            lblChapsAdvice.Visible = False
            chkChapsAdvice.Visible = False
            lblCHAPSPayment.Visible = False
            txtCHAPSNarrative.Visible = False
            chkBankofAmerica.Visible = False
            ' This branch formats the date with Format instead of FormatString.
            mecProcessing.Text = Format(Now, "dd/MM/yyyy")
        ElseIf RadNatWestBankLine.Checked = True Then
            lblProcessingDate.Visible = True
            mecProcessing.Visible = True
            lblRemitters.Visible = False
            txtRemitters.Visible = False
            txtBeneficiary.Visible = False
            lblBeneficiary.Visible = False
            lblChapsAdvice.Visible = False
            chkChapsAdvice.Visible = False
            lblCHAPSPayment.Visible = False
            txtCHAPSNarrative.Visible = False
            chkBankofAmerica.Visible = False
            mecProcessing.Text = FormatString(CStr(Now), "dd/MM/yyyy")

            'CR301 Update BACS format
            fraPaymentType.Visible = True

            pt_MoveBeneficiary.X = 454
            pt_MoveBeneficiary.Y = 321
            lblBeneficiary.Location = pt_MoveBeneficiary

            pt_MoveBeneficiaryTextBox.X = 598
            pt_MoveBeneficiaryTextBox.Y = 320
            txtBeneficiary.Location = pt_MoveBeneficiaryTextBox

            ' Bulk repeats Load's default template text, so switching to this format with Bulk
            ' selected refills the template reference.
            If optBulk.Checked Then
                txtTemplateRef.Visible = True
                lblTemplateRef.Visible = True
                txtTemplateRef.Text = "Payroll " & gObjReportValues.PayFrequency & " " & gObjReportValues.TaxPeriodStart
                lblBeneficiary.Visible = True
                txtBeneficiary.Visible = True
            End If

        ElseIf optBACSCrownLine.Checked = True Then
            ''Coutts Crownline
            lblProcessingDate.Visible = True
            mecProcessing.Visible = True
            lblRemitters.Visible = False
            txtRemitters.Visible = False
            txtBeneficiary.Visible = False
            lblBeneficiary.Visible = False
            lblChapsAdvice.Visible = False
            chkChapsAdvice.Visible = False
            lblCHAPSPayment.Visible = False
            txtCHAPSNarrative.Visible = False
            chkBankofAmerica.Visible = False
            ' Crownline defaults to two calendar days ahead, so a Friday gives Sunday, because
            ' weekends are not skipped.
            mecProcessing.Text = FormatString(CStr(DateAdd(DateInterval.Day, (2), Now)), "dd/MM/yyyy")
            ''End Coutts  Crownline
        ElseIf radBankofScotland.Checked = True Then
            lblProcessingDate.Visible = True
            mecProcessing.Visible = True
            lblRemitters.Visible = True
            txtRemitters.Visible = True
            txtBeneficiary.Visible = False
            lblBeneficiary.Visible = False
            lblChapsAdvice.Visible = False
            chkChapsAdvice.Visible = False
            lblCHAPSPayment.Visible = False
            txtCHAPSNarrative.Visible = False
            chkBankofAmerica.Visible = False

        ElseIf radNorthernBank.Checked = True Then
            lblProcessingDate.Visible = False
            mecProcessing.Visible = False
            lblRemitters.Visible = False
            txtRemitters.Visible = False
            txtBeneficiary.Visible = False
            lblBeneficiary.Visible = False
            lblChapsAdvice.Visible = False
            chkChapsAdvice.Visible = False
            lblCHAPSPayment.Visible = False
            txtCHAPSNarrative.Visible = False
            lblSectionNumber.Visible = False
            lblSequenceNumber.Visible = False
            txtSectionNo.Visible = False
            txtSequenceNumber.Visible = False
            lblReference.Visible = False
            txtReference.Visible = False
            chkBankofAmerica.Visible = False

            grpPayType.Visible = True

            pt_MoveList.X = 454
            pt_MoveList.Y = 25
            grpPayType.Location = pt_MoveList

        Else
            lblProcessingDate.Visible = False
            mecProcessing.Visible = False
            lblRemitters.Visible = False
            txtRemitters.Visible = False
            txtBeneficiary.Visible = False
            lblBeneficiary.Visible = False
            lblChapsAdvice.Visible = False
            chkChapsAdvice.Visible = False
            lblCHAPSPayment.Visible = False
            txtCHAPSNarrative.Visible = False
            lblSectionNumber.Visible = False
            lblSequenceNumber.Visible = False
            txtSectionNo.Visible = False
            txtSequenceNumber.Visible = False
            lblReference.Visible = False
            txtReference.Visible = False
            chkBankofAmerica.Visible = False
            lblPaymentReference.Visible = False
            txtPaymentReference.Visible = False
        End If

        ' This second check runs separately from the chain above, so it can show the Apacs 18
        ' fields again after the Else hid them.
        If optBACSApacs18.Checked Then

            Dim objInfo As CYRITO.clsContacts

            lblSectionNumber.Visible = True
            lblSequenceNumber.Visible = True
            lblSubmission.Visible = True
            lblCompBacsNo.Visible = True
            lblBureauBacsNumber.Visible = True
            lblProcessingDate.Visible = True

            ' The checkbox state is written into the company before being read back at the end of
            ' this block, so the company flag follows whatever is ticked at this point.
            gobjGlobalData.CurrentCompany.BankOfAmericaFormat = chkBankofAmerica.Checked

            mecProcessing.Visible = True
            txtSectionNo.Visible = True
            txtSequenceNumber.Visible = True
            txtSubmissionNo.Visible = True
            txtCompBacsNo.Visible = True
            txtBureauBacsNumber.Visible = True
            chkBankofAmerica.Visible = True

            ' The company BACS number and bureau number boxes are given display colouring here.
            ' The non-Apacs branch below restores the enabled background colour.
            Call ShowControlColourTextBox(txtCompBacsNo, qgControlTypeEnum.qgControlTypedisplay)
            Call ShowControlColourTextBox(txtBureauBacsNumber, qgControlTypeEnum.qgControlTypedisplay)

            lblReference.Visible = True
            txtReference.Visible = True
            ' Apacs 18 defaults the processing date to tomorrow.
            mecProcessing.Text = FormatString(CStr(DateAdd(DateInterval.Day, (1), Now)), "dd/MM/yyyy")


            objInfo = New CYRITO.clsContacts

            ' The bureau number comes from the first "Bureau" contact. If there is no such
            ' contact, or its number is blank, the box falls back to the company's own BACS
            ' number. Load clears this box first, so the fallback applies on load.
            If gobjCYRITO.TorteTecSelectEntityBybln("Contact", "Bureau", -1, objInfo) Then
                txtBureauBacsNumber.Text = objInfo(1).BacsNo
            End If


            If txtBureauBacsNumber.Text = "" Then
                txtBureauBacsNumber.Text = gobjGlobalData.CurrentCompany.CompanyBacsNo
            End If

            If gobjGlobalData.CurrentCompany.BankOfAmericaFormat = True Then
                chkBankofAmerica.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkBankofAmerica.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            ' For Apacs 18 the remitters box is right-aligned and relabelled "Contra Narrative".
            ' The else branch below restores left alignment and the original label.
            txtRemitters.TextAlign = HorizontalAlignment.Right

            lblRemitters.Visible = True
            txtRemitters.Visible = True
            lblRemitters.Text = "Contra Narrative"

        Else
            ' Lloyds COL leaves the Apacs 18 fields as the chain's Else set them, and defaults the
            ' processing date to tomorrow.
            If radLloydsCOL.Checked Then
                lblProcessingDate.Visible = True
                mecProcessing.Visible = True
                txtBeneficiary.Visible = False
                lblBeneficiary.Visible = False
                lblChapsAdvice.Visible = False
                chkChapsAdvice.Visible = False
                lblCHAPSPayment.Visible = False
                txtCHAPSNarrative.Visible = False
                chkBankofAmerica.Visible = False

                mecProcessing.Text = FormatString(CStr(DateAdd(DateInterval.Day, (1), Now)), "dd/MM/yyyy")
            Else
                lblSectionNumber.Visible = False
                lblSequenceNumber.Visible = False
                lblSubmission.Visible = False
                lblCompBacsNo.Visible = False
                lblBureauBacsNumber.Visible = False
                chkBankofAmerica.Visible = False
                txtSectionNo.Visible = False
                txtSequenceNumber.Visible = False
                txtSubmissionNo.Visible = False
                txtCompBacsNo.Visible = False
                txtBureauBacsNumber.Visible = False
                chkBankofAmerica.Visible = False
                ' Restores the enabled background colour on the three boxes that the Apacs 18
                ' branch gives display colouring.
                txtSubmissionNo.BackColor = System.Drawing.ColorTranslator.FromOle(glng_COLOUR_ENABLED_BACKGROUND)
                txtCompBacsNo.BackColor = System.Drawing.ColorTranslator.FromOle(glng_COLOUR_ENABLED_BACKGROUND)
                txtBureauBacsNumber.BackColor = System.Drawing.ColorTranslator.FromOle(glng_COLOUR_ENABLED_BACKGROUND)
                lblReference.Visible = False
                txtReference.Visible = False
                txtRemitters.TextAlign = HorizontalAlignment.Left
                lblRemitters.Text = "Remitters Narrative"
            End If
        End If

        Exit Sub
ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmBacs.EnableControls"
            ' The error is raised again, so Load's handler shows it with the Source set here.
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Sub


End Class
