' Lets the user choose a bank payment file format and a destination folder, and saves these
' choices. The OK handler validates the inputs and copies the relevant text boxes into the shared
' gObjReportValues and gobjGlobalData.CurrentCompany objects. It saves the company through
' gobjCYRITO, then records the chosen numeric format globally and hides the form. The search
' handler opens a folder picker that fills gobjGlobalData.FilePath and FileName. It makes the path
' end in a backslash, shows the destination, and stores an existing folder as the company default.
' Both handlers use On Error GoTo, renaming an error sourced from "GALNETEC" to the handler's name
' before DisplayErrorMessage shows it.
Option Strict Off
Option Explicit On

Imports CYRITO
Partial Friend Class frmBACS
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Each of these radio buttons stands for one output format; cmdOK_Click reads their Checked
    ''' state to pick the format number.
    ''' </summary>
    Public WithEvents RadNatWestBankLine As System.Windows.Forms.RadioButton
    Public WithEvents RadNab As System.Windows.Forms.RadioButton
    Public WithEvents radBankofScotland As System.Windows.Forms.RadioButton
    Public WithEvents radClydesdale As System.Windows.Forms.RadioButton
    Public WithEvents radBacsTel As System.Windows.Forms.RadioButton
    Public WithEvents radNorthernBank As System.Windows.Forms.RadioButton
    Public WithEvents radBarclaysInternetBanking As System.Windows.Forms.RadioButton
    Public WithEvents radLloydsCOL As System.Windows.Forms.RadioButton
    Public WithEvents optSantanderConnect As System.Windows.Forms.RadioButton
    Public WithEvents optSEB As System.Windows.Forms.RadioButton
    Public WithEvents optBACSLloydsCommercialBankingOnline As System.Windows.Forms.RadioButton
    Public WithEvents radNatwestBanklineAdhoc As System.Windows.Forms.RadioButton
#End Region

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Works out a numeric format code from the checked option and copies the matching fields into
    ''' shared objects. The company is saved before the code is published through
    ''' gobjGlobalData.BACSFormat and SetBACSFormat.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim lngFormat As Integer
        Dim blnSuccess As Boolean
        Dim objCompanyBankAccounts As clsBankAccounts
        Dim objLUBanks As clsLUBanks
        On Error GoTo ErrHandler

        ' APACS18 and BacsTel need the company's own account: the account is loaded, then its bank
        ' lookup. The save is blocked only when both loads succeed and the account number or sort
        ' code is empty; a failed load lets processing continue.
        If Me.optBACSApacs18.Checked Or Me.radBacsTel.Checked Then
            objCompanyBankAccounts = New clsBankAccounts
            If gobjCYRITO.TorteTecSelectEntity("BankAccount", gobjGlobalData.CurrentCompany.FKBankAccount, objCompanyBankAccounts) Then
                objLUBanks = New clsLUBanks
                If gobjCYRITO.TorteTecSelectEntity("LUBank", objCompanyBankAccounts(1).FKLUBank, objLUBanks) Then
                    If objCompanyBankAccounts(1).BankAccountNo = "" Or objLUBanks(1).BankSortCode = "" Then
                        MsgBox("There are no company bank account details set up.", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                        Exit Sub
                    End If
                End If
            End If

        End If
        ' These formats need a valid processing date, and a False from ValidatemecProcessing stops
        ' the save. The APACS18 branch runs only when none of these is checked, and it copies the
        ' date without validating it.
        If Me.optBACSHOBS.Checked Or Me.optBACSHexagon.Checked Or Me.optBACSRoyLine.Checked Or Me.radNatwestBanklineAdhoc.Checked Or Me.optBACSNatWestBankLine.Checked Or Me.optBACSCrownLine.Checked Then
            If Not ValidatemecProcessing() Then
                Exit Sub
            End If
            gObjReportValues.ProcessingDate = Me.mecProcessing.Text
            gobjGlobalData.CurrentCompany.RemittersNarrative = Me.txtRemitters.Text
            gobjGlobalData.CurrentCompany.BeneficiaryNarrative = Me.txtBeneficiary.Text
            gobjGlobalData.CurrentCompany.CHAPSPaymentNarrative = Me.txtCHAPSNarrative.Text
        ElseIf Me.optBACSApacs18.Checked Then
            gObjReportValues.ProcessingDate = Me.mecProcessing.Text
            gObjReportValues.SectionNumber = Me.txtSectionNo.Text
            gObjReportValues.SequenceNumber = Me.txtSequenceNumber.Text
            gObjReportValues.Reference = Me.txtReference.Text
            gObjReportValues.SubmissionNo = txtSubmissionNo.Text
            gobjGlobalData.CurrentCompany.RemittersNarrative = Me.txtRemitters.Text
            ' 15 survives the later ElseIf chain, because APACS18 is not one of that chain's
            ' options.
            lngFormat = 15
            gobjGlobalData.CurrentCompany.BankOfAmericaFormat = Me.chkBankofAmerica.Checked
            gObjReportValues.IncludeAPACS18SUN = Me.chkIncludeSUN.Checked
        End If

        ' NatWest BankLine gets 16, which the later chain also leaves alone, and needs a validated
        ' date. Only its bulk payment type also takes the template reference and beneficiary
        ' narrative.
        If Me.RadNatWestBankLine.Checked = True Then lngFormat = 16
        If Me.RadNatWestBankLine.Checked Then
            If Not ValidatemecProcessing() Then
                Exit Sub
            End If
            gObjReportValues.ProcessingDate = Me.mecProcessing.Text

            If Me.optStandard.Checked Then
                gObjReportValues.NatwestPaymentType = qgNatwestPaymentType.qgNatwestStandard
            ElseIf Me.optUrgent.Checked Then
                gObjReportValues.NatwestPaymentType = qgNatwestPaymentType.qgNatwestUrgent
            ElseIf Me.optBulk.Checked Then
                gObjReportValues.NatwestPaymentType = qgNatwestPaymentType.qgNatwestBulk
                gObjReportValues.TemplateRef = Me.txtTemplateRef.Text
                gobjGlobalData.CurrentCompany.BeneficiaryNarrative = Me.txtBeneficiary.Text
            End If
        End If

        ' The first checked option in this chain sets the code. For example, radLloydsCOL gives 25
        ' and also copies the date, reference and remitter narrative, without date validation. If
        ' none is checked, lngFormat keeps 15, 16 or the Integer default 0.
        If Me.RadNab.Checked = True Then
            lngFormat = 17
        ElseIf Me.radBankofScotland.Checked = True Then
            lngFormat = 19
            gobjGlobalData.CurrentCompany.RemittersNarrative = Me.txtRemitters.Text
            gObjReportValues.ProcessingDate = Me.mecProcessing.Text
        ElseIf Me.optBACNone.Checked = True Then
            lngFormat = 0
        ElseIf Me.optBACSAIB.Checked = True Then
            lngFormat = 9
        ElseIf Me.optBACSBACSGENIE.Checked = True Then
            lngFormat = 4
        ElseIf Me.optBACSBarclays.Checked = True Then
            lngFormat = 2
        ElseIf Me.optBACSCrownLine.Checked = True Then
            lngFormat = 14
        ElseIf Me.optBACSHexagon.Checked = True Then
            lngFormat = 7
        ElseIf Me.optBACSHOBS.Checked = True Then
            lngFormat = 6
        ElseIf Me.optBACSHSBC.Checked = True Then
            lngFormat = 5
        ElseIf Me.optBACSLloyds.Checked = True Then
            lngFormat = 10
        ElseIf Me.optBACSNatWest.Checked = True Then
            lngFormat = 12
        ElseIf Me.optBACSNatWestBankLine.Checked = True Then
            lngFormat = 13
        ElseIf Me.optBACSPT2000.Checked = True Then
            lngFormat = 8
        ElseIf Me.optBACSRoyLine.Checked = True Then
            lngFormat = 11
        ElseIf Me.optBACSStandard.Checked = True Then
            lngFormat = 1
        ElseIf Me.optBACSWebBACS.Checked = True Then
            lngFormat = 3
        ElseIf Me.radClydesdale.Checked = True Then
            lngFormat = 20
        ElseIf Me.radBacsTel.Checked = True Then
            lngFormat = 21
        ElseIf Me.radNorthernBank.Checked = True Then
            lngFormat = 22
        ElseIf Me.radBarclaysInternetBanking.Checked = True Then
            lngFormat = 24
            gObjReportValues.Reference = Me.txtPaymentReference.Text
        ElseIf Me.radLloydsCOL.Checked = True Then
            gObjReportValues.ProcessingDate = Me.mecProcessing.Text
            gObjReportValues.Reference = Me.txtReference.Text
            gobjGlobalData.CurrentCompany.RemittersNarrative = Me.txtRemitters.Text
            lngFormat = 25
        ElseIf Me.optSantanderConnect.Checked = True Then
            lngFormat = 26
        ElseIf Me.optSEB.Checked = True Then
            lngFormat = 27
        ElseIf Me.optBACSLloydsCommercialBankingOnline.Checked = True Then
            lngFormat = 28
            'Natwest Bankline Adhoc
        ElseIf Me.radNatwestBanklineAdhoc.Checked = True Then
            gObjReportValues.ProcessingDate = Me.mecProcessing.Text
            gobjGlobalData.CurrentCompany.BeneficiaryNarrative = Me.txtBeneficiary.Text
            gobjGlobalData.CurrentCompany.RemittersNarrative = Me.txtRemitters.Text
            lngFormat = 29
            gObjReportValues.PaymentsRef = Me.txtPaymentReference.Text
        End If

        ' The Standard/Urgent/Bulk choice is applied to the company whatever format is chosen. If
        ' none is checked, the stored payment type is left unchanged.
        If Me.optStandard.Checked Then
            gobjGlobalData.CurrentCompany.BacsPaymentType = enBACSPaymentType.enBP_Standard
        ElseIf Me.optUrgent.Checked Then
            gobjGlobalData.CurrentCompany.BacsPaymentType = enBACSPaymentType.enBP_Urgent
        ElseIf Me.optBulk.Checked Then
            gobjGlobalData.CurrentCompany.BacsPaymentType = enBACSPaymentType.enBP_Bulk
        End If

        ' For Northern Bank, the B, F and C options override the payment type just set.
        If Me.radNorthernBank.Checked = True Then
            If Me.radB.Checked = True Then
                gobjGlobalData.CurrentCompany.BacsPaymentType = enBACSPaymentType.enBP_Business2Business
            ElseIf Me.RadF.Checked = True Then
                gobjGlobalData.CurrentCompany.BacsPaymentType = enBACSPaymentType.enBP_FasterPayments
            ElseIf Me.radC.Checked = True Then
                gobjGlobalData.CurrentCompany.BacsPaymentType = enBACSPaymentType.enBP_CompanyOnline
            End If
        End If

        ' If the save fails, the method leaves before BACSFormat is set and the form stays
        ' visible. CurrentCompany keeps the values already assigned in memory.
        blnSuccess = gobjCYRITO.TorteTecUpdateEntity("Company", gobjGlobalData.CurrentCompany)
        If Not blnSuccess Then
            MsgBox("The company settings could not be saved.", MsgBoxStyle.Exclamation, My.Application.Info.Title)
            Exit Sub
        End If

        ' Hide rather than Close keeps this form instance and its control values available to
        ' whoever shows it again.
        gobjGlobalData.BACSFormat = lngFormat
        SetBACSFormat(CStr(lngFormat))
        Me.Hide()

        Exit Sub
' Reached from any runtime error above. Exit Sub sits before the label, so a normal run never gets
' here.
ErrHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmBacs.cmdOK_Click"
            DisplayErrorMessage(Err)
        End With

    End Sub

    ''' <summary>
    ''' The picker does not return values; it writes the chosen path and file name into
    ''' gobjGlobalData, which this handler then reads.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSearch.Click
        On Error GoTo ErrHandler
        '- Get Form to specify file name and path
        Dim objFrmSelFolder As New frmSelectFolder
        ' SetFileName and BacsMode are set before ShowDialog so the picker opens in the mode this
        ' form needs.
        objFrmSelFolder.SetFileName = True
        objFrmSelFolder.BacsMode = True

        objFrmSelFolder.ShowDialog()
        objFrmSelFolder.Close()
        objFrmSelFolder = Nothing

        ' Makes sure exactly one backslash separates folder and file. For example, FilePath
        ' "D:\Pay" and FileName "out.txt" show "D:\Pay\out.txt", and FilePath is stored as
        ' "D:\Pay\" so later joins need no separator.
        If RightString(gobjGlobalData.FilePath, 1) = "\" Then
            lblDestination.Text = gobjGlobalData.FilePath & gobjGlobalData.FileName
        Else
            lblDestination.Text = gobjGlobalData.FilePath & "\" & gobjGlobalData.FileName
            gobjGlobalData.FilePath = gobjGlobalData.FilePath & "\"
        End If

        ' Only a folder that exists becomes the company default. The update's result is not
        ' checked, so a failed save shows no message.
        If System.IO.Directory.Exists(gobjGlobalData.FilePath) Then
            gobjGlobalData.CurrentCompany.BACSDefaultPath = gobjGlobalData.FilePath
            gobjCYRITO.TorteTecUpdateEntity("Company", gobjGlobalData.CurrentCompany)
        End If
        Exit Sub
ErrHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmBacs.cmdSearch_Click"
            DisplayErrorMessage(Err)
        End With

    End Sub

    ''' <summary>
    ''' F1 opens help for this form through ShowHelp.
    ''' </summary>
    Private Sub frmBACS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = System.Windows.Forms.Keys.F1 Then
            ShowHelp(Me)
        End If
    End Sub

    ''' <summary>
    ''' Stores the flag in mblnBacsMode for callers to set and read.
    ''' </summary>
    Public Property BacsMode() As Boolean
        Get
            Return mblnBacsMode
        End Get
        Set(ByVal Value As Boolean)
            mblnBacsMode = Value
        End Set
    End Property
End Class
