' Exports one tax month of payroll totals as a comma-separated journal file, one line per debit
' (JD) or credit (JC) posting. On load, Initialise sets the destination folder, fills the month
' list 1–12 and picks a default month and payslip date from the company's pay frequency. Changing
' the month rebuilds the file name, the destination label and the journal date. Export runs
' ExportJournal, which validates the date and checks tblEOYTotal before calling CreateSageJournal.
' That method gathers statutory payment lines from tblEOYTotal and departmental lines from
' tblTempGLCode into one collection, then writes them after a header row to whatever path
' lblDestination shows, so each handler here that changes the path or name also resets that label.
Option Strict Off
Option Explicit On

Imports ADODB.DataTypeEnum
Imports CYRITO
Imports CYRITO.clsQTACBL

Public Class frmSageJournalExport
	''' <summary>
	''' Prefix for the procedure names that the error handlers put into Err.Source.
	''' </summary>
	Private Const mstr_MODULE_NAME As String = "frmSageJournalExport"

  ''' <summary>
  ''' Company pay frequency, read in Initialise with an empty, Quarterly, Half-Yearly or Annual
  ''' setting replaced by Monthly; every month change passes it to ReturnPayslipDateForPeriod to
  ''' choose which pay calendar supplies the journal date.
  ''' </summary>
  Private mstrPayFrequency As String

	''' <summary>
	''' F1 opens help for this form; other keys are ignored here.
	''' </summary>
	Private Sub frmSageJournalExport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

    If e.KeyCode = System.Windows.Forms.Keys.F1 Then
			ShowHelp(Me)
		End If
	End Sub

	''' <summary>
	''' Load runs Initialise with no error handler of its own, so an error re-raised by Initialise
	''' leaves this event.
	''' </summary>
	Private Sub frmSageJournalExport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Call Initialise()
	End Sub

  ''' <summary>
  ''' Prepares the form: destination folder, month list, pay frequency and default month. Setting
  ''' the combo's selection near the end fires SelectedIndexChanged, which rewrites the file name,
  ''' destination label and journal date for that month, so values set earlier in this method are
  ''' replaced by the handler's.
  ''' </summary>
  Public Function Initialise() As Boolean
    Dim pdtmPayDate As Date
    Dim plngPayPeriod As Long
    Dim plngPayPeriodCalc As Integer
    Dim pfrmMain As frmMain

    Dim pstrExportSelection As String = ""
    Dim pfrmSelection As New frmSelection
    Const cstrProcName As String = mstr_MODULE_NAME & ".Initialise"

    On Error GoTo ErrLabel
    Dim lngCursor As System.Windows.Forms.Cursor
    lngCursor = Windows.Forms.Cursor.Current
    DisplayFormIcon(Me)
    cboPayPeriod.Items.Clear()

    lblExporting.Text = ""

    ' An empty configured path sends journals to a Journals folder under the application folder;
    ' either way FilePath ends with a backslash so the file name can be appended directly.
    If gobjGlobalData.CurrentConfiguration.SageJournalPath = "" Then
      gobjGlobalData.FilePath = My.Application.Info.DirectoryPath & "\Journals\"
    Else
      gobjGlobalData.FilePath = gobjGlobalData.CurrentConfiguration.SageJournalPath & "\"
    End If
    ' The month list was just cleared and nothing is selected yet, so this name has an empty month
    ' part; the selection made later rebuilds it. For company key 7 named Demo and month 3 the
    ' final name is 7 Demo 3.csv.
    gobjGlobalData.FileName = gobjGlobalData.CurrentCompany.PKCompany & " " & gobjGlobalData.CurrentCompany.CompanyName & " " & cboPayPeriod.Text & ".csv"
    ' Items are the strings 1 to 12 in order, so a month's list index is the month minus one,
    ' which the selection below relies on.
    For lngCount As Integer = 1 To 12
      Call cboPayPeriod.Items.Add(CStr(lngCount))

    Next

    ' get frequency for company settings
    mstrPayFrequency = gobjCYRITO.TorteTecSelectCompanyModePayFreq(gobjGlobalData.CurrentCompany.PKCompany)

    ' set default if not set
    If (mstrPayFrequency = "") Or (mstrPayFrequency = "Quarterly") _
    Or (mstrPayFrequency = "Half-Yearly") Or (mstrPayFrequency = "Annual") Then
      ' set to monthly by default
      mstrPayFrequency = "Monthly"
    End If

    ' frmMain must be open: its Pay object supplies the pay frequency key given to SetPayPeriod,
    ' and a missing form ends in the error handler.
    pfrmMain = System.Windows.Forms.Application.OpenForms("frmMain")
    ' plngPayPeriod starts at 0 and is handed to SetPayPeriod with the company frequency; the code
    ' below reads it as the current period, a week number for weekly frequencies and a month
    ' otherwise.
    Call pfrmSelection.SetPayPeriod(mstrPayFrequency, plngPayPeriod, pfrmMain.Pay.FKLUPayFrequency)

    ' For weekly, 2-weekly and 4-weekly pay the period is a week number: its payslip date is
    ' looked up first, then ReturnMonthFromWeekNo is given the week number and the period
    ' variable, which the selection below reads as a month.
    If (mstrPayFrequency = "Weekly" Or mstrPayFrequency = "2-weekly" Or mstrPayFrequency = "4-weekly") Then
      plngPayPeriodCalc = plngPayPeriod
      Call ReturnPayslipDateForPeriod(plngPayPeriodCalc, pdtmPayDate, mstrPayFrequency)
      mecJournalDate.Text = CStr(pdtmPayDate)
      Call ReturnMonthFromWeekNo(plngPayPeriodCalc, plngPayPeriod)
    Else
      ' In both branches the date shown here is replaced once the combo selection below fires
      ' SelectedIndexChanged.
      Call ReturnPayslipDateForPeriod(plngPayPeriodCalc, pdtmPayDate, mstrPayFrequency)
      mecJournalDate.Text = CStr(pdtmPayDate)
    End If

    ' A period of 0 selects month 1; otherwise the period is the month. Period 0 gives list index
    ' 0 (month 1) and period 5 gives index 4 (month 5); a period above 12 raises an out-of-range
    ' error into the handler.
    If plngPayPeriod = 0 Then
      plngPayPeriodCalc = plngPayPeriod + 1
      plngPayPeriodCalc = plngPayPeriod + 1
    Else
      plngPayPeriodCalc = plngPayPeriod
    End If

    cboPayPeriod.SelectedIndex = plngPayPeriodCalc - 1

    lblDestination.Text = gobjGlobalData.FilePath & gobjGlobalData.FileName
    pfrmSelection = Nothing

    ' Restores the cursor saved on entry.
    Windows.Forms.Cursor.Current = lngCursor
    Exit Function

' Errors are re-raised with the same number and description so the caller sees them; only the
' Source may change.
ErrLabel:
    With Err
      ' Errors whose Source is GALNETEC get this procedure's name as Source before being raised to
      ' the caller.
      If UCase(.Source) = "GALNETEC" Then
        .Source = cstrProcName
      End If
      .Raise(.Number, .Source, .Description)
    End With
  End Function


	''' <summary>
	''' Typing in the combo's text area updates the name, label and date on each key release, the
	''' same work as SelectedIndexChanged. Option Strict Off lets the text pass as the Integer
	''' period; text that isn't a number raises a cast error, which is caught and shown as a
	''' warning.
	''' </summary>
	Private Sub cboPayPeriod_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboPayPeriod.KeyUp
		Dim pdtmPayslipDate As Date

    Try
      gobjGlobalData.FileName = gobjGlobalData.CurrentCompany.PKCompany & " " & gobjGlobalData.CurrentCompany.CompanyName & " " & cboPayPeriod.Text & ".csv"
      lblDestination.Text = gobjGlobalData.FilePath & gobjGlobalData.FileName
      Call ReturnPayslipDateForPeriod(cboPayPeriod.Text, pdtmPayslipDate, mstrPayFrequency)
      mecJournalDate.Text = CStr(pdtmPayslipDate)

    Catch ex As Exception
      DisplayWarningMessage(ex.Message.ToString)
    End Try


  End Sub

  ''' <summary>
  ''' Runs on every selection change, including the one Initialise makes, keeping FileName,
  ''' lblDestination and the journal date tied to the chosen month.
  ''' </summary>
  Private Sub cboPayPeriod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPayPeriod.SelectedIndexChanged
    Dim pdtmPayslipDate As Date

    Try
      gobjGlobalData.FileName = gobjGlobalData.CurrentCompany.PKCompany & " " & gobjGlobalData.CurrentCompany.CompanyName & " " & cboPayPeriod.Text & ".csv"
      lblDestination.Text = gobjGlobalData.FilePath & gobjGlobalData.FileName
      Call ReturnPayslipDateForPeriod(cboPayPeriod.Text, pdtmPayslipDate, mstrPayFrequency)
      mecJournalDate.Text = CStr(pdtmPayslipDate)

    Catch ex As Exception
      DisplayWarningMessage(ex.Message.ToString)
    End Try

  End Sub


	''' <summary>
	''' Lets the user pick the export folder and stores it in the company configuration. The chosen
	''' folder reaches this form only through gobjGlobalData.FilePath, which is compared with the
	''' saved path after the dialog closes.
	''' </summary>
	Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
		Dim blnOK As Boolean
		Dim lngConfigType As Integer

    Const cstrProcName As String = mstr_MODULE_NAME & ".cmdSearch_Click"

    On Error GoTo ErrLabel

    Dim frmSelect As New frmSelectFolder
    ' The dialog is modal, so the code after it runs only once the user has closed it.
    With frmSelect
      .cmdOK.Enabled = True
      .filSelection.Pattern = "*.csv"
      .SetFileName = True
      .Text = "Select File location for creation of Export Payroll Journal"
      Call .ShowDialog()

    End With
    frmSelect = Nothing

    ' The comparison is on the text, so a trailing backslash alone counts as a change. The
    ' configuration is reloaded first so the object holds the stored values before the journal
    ' path is set and the update is requested for the journal export field.
    If gobjGlobalData.CurrentConfiguration.SageJournalPath <> gobjGlobalData.FilePath Then
      Call gobjCYRITO.TorteTecSelectConfiguration(gobjGlobalData.CurrentConfiguration)
      gobjGlobalData.CurrentConfiguration.SageJournalPath = gobjGlobalData.FilePath
      blnOK = gobjCYRITO.TorteTecUpdateConfiguration(gobjGlobalData.CurrentConfiguration, CYRITO.clsQTACBL.enmConfigurationUpdateFields.SageJournalExport, lngConfigType)
    End If
    ' The label is the exact path CreateSageJournal writes to; here a backslash is added between
    ' folder and name.
    lblDestination.Text = gobjGlobalData.FilePath & "\" & gobjGlobalData.FileName

    Exit Sub
' Errors here are shown to the user rather than raised, so a failed folder choice or configuration
' save leaves the form open.
ErrLabel:
    With Err
      If UCase(.Source) = "GALNETEC" Then
        .Source = cstrProcName
      End If
      Call DisplayErrorMessage(Err)
    End With
  End Sub

  Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
    Me.Close()
  End Sub


  ''' <summary>
  ''' All checks and the file write happen in ExportJournal.
  ''' </summary>
  Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
    Call ExportJournal()
  End Sub

  ''' <summary>
  ''' Checks that the export can go ahead, then writes the file. The global export flag on
  ''' gobjGlobalData is set for the duration and cleared before the normal exit and in the error
  ''' handler.
  ''' </summary>
  Private Sub ExportJournal()
    Dim pblnExport As Boolean
    Dim lngIRMessage As Integer
    Const cstrProcName As String = mstr_MODULE_NAME & ".PopulateForm"

    Dim sngSSPRecovery As Double
    Dim sngSMPRecovery As Double
    Dim sngSMPNIComp As Double
    Dim sngSPPRecovery As Double
    Dim sngSPPNIComp As Double
    Dim sngSAPRecovery As Double
    Dim sngSAPNIComp As Double
    Dim pfrmMDI As frmMDI
    Dim frmCol As FormCollection

    Dim pblnExportedForCompany As Boolean

    On Error GoTo Err_Handler
    gobjGlobalData.Sage50Export = True

    ' The journal date text goes verbatim into every row, so it must parse as a date before
    ' anything is read or written.
    If Not IsDate(mecJournalDate.Text) Then
      Call DisplayValidationMessage("Journal date is not a valid date.")
      Exit Sub
    End If
    ' frmMDI is looked up by name; it is only used when the P32 prompt is answered Yes.
    frmCol = System.Windows.Forms.Application.OpenForms()
    pfrmMDI = frmCol.Item("frmMDI")


    pblnExport = True

    Dim rstcblnTickBox As New ADODB.Recordset


    ' Reads the company's totals row for the selected month; CLng on the combo text turns a
    ' non-numeric entry into an error that the handler re-raises.
    Dim pstrSQL = "select * from tblEOYTotal where lngFKCompany = " & CStr(gobjGlobalData.CurrentCompany.PKCompany) & " AND lngMonthNumber =" & CLng(cboPayPeriod.Text)
    pblnExportedForCompany = gobjCYRITO.TorteTecSelectRecordset(pstrSQL, rstcblnTickBox, 1)

    ' BOF and EOF both true means no row, and the export then goes ahead without the P32 check.
    If Not (rstcblnTickBox.BOF And rstcblnTickBox.EOF) Then
      rstcblnTickBox.MoveFirst()
      sngSSPRecovery = rstcblnTickBox("dblSSPRecovery").Value
      sngSMPRecovery = rstcblnTickBox("dblSMPRecovery").Value
      sngSMPNIComp = rstcblnTickBox("dblSMPNIComp").Value
      sngSPPRecovery = rstcblnTickBox("dblSPPRecovery").Value
      sngSPPNIComp = rstcblnTickBox("dblSPPNIComp").Value
      sngSAPRecovery = rstcblnTickBox("dblSAPRecovery").Value
      sngSAPNIComp = rstcblnTickBox("dblSAPNIComp").Value
      ' A calculated IR returns value of zero or less is treated as the P32 report not having been
      ' run. Yes runs that report through frmMDI and then continues with the export; No cancels
      ' it.
      If rstcblnTickBox("dblCalculatedIRReturns").Value <= 0 Then
        lngIRMessage = MsgBox("The P32 Report needs to be run before the export of Journals can take place. Do you wish to continue ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Export Journals")
        If lngIRMessage = MsgBoxResult.Yes Then
          Call pfrmMDI.mnuReportsPayperiodRemittanceadvicePrintSub()
          ' DoEvents lets the window repaint after the report before the export begins.
          System.Windows.Forms.Application.DoEvents()
        Else
          pblnExport = False
        End If
      End If
    End If

    ' The label is set and DoEvents called before the write so the wait message is painted while
    ' CreateSageJournal runs on the UI thread.
    If pblnExport = True Then
      lblExporting.Text = "Exporting - Please wait..."
      System.Windows.Forms.Application.DoEvents()
      Call CreateSageJournal()
      lblExporting.Text = ""
    End If
    gobjGlobalData.Sage50Export = False
    Exit Sub

' A locked destination file makes the delete or the StreamWriter constructor in CreateSageJournal
' throw outside its Try block, so the error arrives here; an IOException maps to error 57, which
' is shown as a warning and not raised.
Err_Handler:
    gobjGlobalData.Sage50Export = False
    With Err
      If Err.Number = 57 Then
        DisplayWarningMessage(("File is already open. Close the file and then try again."))
        Exit Sub
      End If
      ' Any other error is re-raised to cmdExport_Click, which has no handler of its own.
      If UCase(.Source) = "GALNETEC" Then
        .Source = cstrProcName
      End If
      .Raise(Err.Number, .Source, Err.Description)
    End With
  End Sub


  ''' <summary>
  ''' Builds the journal and writes it to the path in lblDestination. Order matters: the report
  ''' queries fill the temporary ledger code table and the standard codes, the tblEOYTotal pass then
  ''' adds statutory payment lines and records their balance sheet codes, and only then can the
  ''' tblTempGLCode pass classify each departmental code as debit or credit. All lines are held in
  ''' objGenericDatas and written in the order added.
  ''' </summary>
  Function CreateSageJournal() As Boolean
    Dim balOK As Boolean
    Dim pblnFirstPass As Boolean
    Dim pblnAdditions As Boolean
    Dim pblnOK As Boolean
    Dim lngResult As Boolean
    Dim strGLCode As String = ""
    Dim strTaxPaidGLCodeBS As String
    Dim strNetEmployeeNIGLCodeBS As String
    Dim strNetEmployerNIGLCodeBS As String
    Dim strEmployeePensionGLCodeBS As String
    Dim strEmployerPensionGLCodeBS As String
    Dim strStudentLoanGLCodeBS As String
    Dim strAEODeductionsGLCodeBS As String
    Dim strLoanDeductionsGLCodeBS As String
    Dim strNetPayGLCodeBS As String
    Dim strSSPRecoveryGLCodeBS As String
    Dim strSMPRecoveryGLCodeBS As String
    Dim strSMPCompensationGLCodeBS As String
    Dim strSAPRecoveryGLCodeBS As String
    Dim strSPPRecoveryGLCodeBS As String
    Dim strSPPCompensationGLCodeBS As String
    Dim strSAPCompensationGLCodeBS As String
    Dim strASPPRecoveryGLCodeBS As String
    Dim strASPPCompensationGLCodeBS As String
    Dim strShPPRecoveryGLCodeBS As String
    Dim strShPPCompensationGLCodeBS As String
    Dim strBasicPayGLCodePL As String
    Dim strTotalGrossPayGLCodePL As String
    Dim strEmployerPensionGLCodePL As String
    Dim strNetEmployerNIGLCodePL As String
    Dim strAEOAdminChargesGLCodePL As String
    Dim strTaxPaidGLDescBS As String
    Dim strNetEmployeeNIGLDescBS As String
    Dim strNetEmployerNIGLDescBS As String
    Dim strEmployeePensionGLDescBS As String
    Dim strEmployerPensionGLDescBS As String
    Dim strStudentLoanGLDescBS As String
    Dim strAEODeductionsGLDescBS As String
    Dim strLoanDeductionsGLDescBS As String
    Dim strNetPayGLDescBS As String
    Dim strBasicPayGLDescPL As String
    Dim strTotalGrossPayGLDescPL As String
    Dim strEmployerPensionGLDescPL As String
    Dim strNetEmployerNIGLDescPL As String
    Dim strAEOAdminChargesGLDescPL As String

    Dim strDescription As String = ""
    Dim lngCount As Long
    Dim mstrSQL As String
    Dim mrstTempTax As New ADODB.Recordset
    Dim objGlobalData As clsGenericData
    Dim objGenericDatas As clsGenericDatas
    Dim lngGLCodeCount As Long

    Dim strDebitCreditCode As String
    Dim lngGLNumber As Long
    Dim mdblAmount As Decimal
    Dim mstrShortCode As String
    Dim frmOpen As frmSageJournalExport
    Dim frmCol As FormCollection

    ' objGenericDatas collects every journal line from both passes; nothing is written to the file
    ' until both are done.
    objGlobalData = New clsGenericData
    objGenericDatas = New clsGenericDatas

    Dim currentCursor As Cursor = Windows.Forms.Cursor.Current
    Windows.Forms.Cursor.Current = Cursors.WaitCursor


    CreateSageJournal = False

    frmCol = System.Windows.Forms.Application.OpenForms

    ' This form is fetched from OpenForms by name, and the month is read from that instance's
    ' combo.
    frmOpen = frmCol.Item("frmSageJournalExport")

    ' Every ledger code and description starts empty; the standard code lookups and the statutory
    ' pass below fill them, and the departmental pass matches row codes against them.
    strTaxPaidGLCodeBS = ""
    strNetEmployeeNIGLCodeBS = ""
    strNetEmployerNIGLCodeBS = ""
    strEmployeePensionGLCodeBS = ""
    strEmployerPensionGLCodeBS = ""
    strStudentLoanGLCodeBS = ""
    strAEODeductionsGLCodeBS = ""
    strLoanDeductionsGLCodeBS = ""
    strNetPayGLCodeBS = ""
    strSSPRecoveryGLCodeBS = ""
    strSMPRecoveryGLCodeBS = ""
    strSMPCompensationGLCodeBS = ""
    strSAPRecoveryGLCodeBS = ""
    strSAPCompensationGLCodeBS = ""
    strSPPRecoveryGLCodeBS = ""
    strSPPCompensationGLCodeBS = ""
    strASPPRecoveryGLCodeBS = ""
    strASPPCompensationGLCodeBS = ""
    strShPPRecoveryGLCodeBS = ""
    strShPPCompensationGLCodeBS = ""
    strBasicPayGLCodePL = ""
    strTotalGrossPayGLCodePL = ""
    strEmployerPensionGLCodePL = ""
    strNetEmployerNIGLCodePL = ""
    strAEOAdminChargesGLCodePL = ""
    strTaxPaidGLDescBS = ""
    strNetEmployeeNIGLDescBS = ""
    strNetEmployerNIGLDescBS = ""
    strEmployeePensionGLDescBS = ""
    strEmployerPensionGLDescBS = ""
    strStudentLoanGLDescBS = ""
    strAEODeductionsGLDescBS = ""
    strLoanDeductionsGLDescBS = ""
    strNetPayGLDescBS = ""
    strBasicPayGLDescPL = ""
    strTotalGrossPayGLDescPL = ""
    strEmployerPensionGLDescPL = ""
    strNetEmployerNIGLDescPL = ""
    strAEOAdminChargesGLDescPL = ""
    ' Nothing for a Long and for a Decimal is zero.
    lngGLNumber = Nothing
    strDebitCreditCode = ""
    mdblAmount = Nothing

    Dim mlngTaxPeriodEnd As Long
    Dim mlngTaxPeriodStart As Long
    Dim mstrPayFreq As String

    Dim mstrSQLInput As String
    mstrSQLInput = ""

    ' The folder is created if needed and any earlier file at the destination is deleted, so the
    ' export starts from a new file.
    If Not My.Computer.FileSystem.DirectoryExists(gobjGlobalData.FilePath) Then
      Call System.IO.Directory.CreateDirectory(gobjGlobalData.FilePath)
    End If

    If System.IO.File.Exists(lblDestination.Text) Then
      Call System.IO.File.Delete(lblDestination.Text)
    End If

    ' The writer opens lblDestination's text, not a path rebuilt from gobjGlobalData, so the label
    ' must hold the intended full path. This line sits outside the Try, so a failure to open is
    ' handled by ExportJournal.
    Dim ofile As New System.IO.StreamWriter(lblDestination.Text)

    Try
      'procedure to get data for report
      gObjReportValues = New clsReportValues

      ' Start and end are both the selected month, so each BETWEEN below covers exactly that
      ' month: month 3 gives BETWEEN 3 AND 3.
      mlngTaxPeriodStart = CLng(frmOpen.cboPayPeriod.Text)
      mlngTaxPeriodEnd = CLng(frmOpen.cboPayPeriod.Text)

      ' The report is run as Monthly whatever the company's pay frequency.
      mstrPayFreq = "Monthly"

      gObjReportValues.ReportId = 29
      gObjReportValues.CompanyId = CInt(gobjGlobalData.CurrentCompany.PKCompany)
      gObjReportValues.PayFrequency = mstrPayFreq
      gObjReportValues.TaxPeriodStart = CInt(mlngTaxPeriodStart)
      gObjReportValues.TaxPeriodEnd = CInt(mlngTaxPeriodEnd)
      gObjReportValues.IncLeavers = True
      gObjReportValues.SageJournal = True
      gObjReportValues.SelectionCode = BuildReportSelectionCode()

      'do main query
      pblnOK = BuildRecordset("qryReportCompanyTotals", True)
      ' mrstReportData is read straight after the first query succeeds, so its company totals are
      ' copied into the temporary ledger code table before the ledger code query runs. If either
      ' query fails, the standard code lookups are skipped and those codes stay empty.
      If pblnOK = True Then
        ' put temp GL Code data into gl code table
        Call PopulateTempGLCode(mrstReportData)
        pblnOK = BuildRecordset("qryReportCompanyTotalsGLCode", True)

        ' use company standard GL codes
        If pblnOK = True Then
          ' Balance sheet codes (True) and profit and loss codes (False) from the company's
          ' standard ledger row; each call returns the code and fills the matching description by
          ' reference. For example strGLCodeBSTaxPaid reads column lngFKBS_TaxPaid.
          strTaxPaidGLCodeBS = GetGLCodeandDescFromStandardGLCodes("strGLCodeBSTaxPaid", True, strTaxPaidGLCodeBS, strTaxPaidGLDescBS)
          strNetEmployeeNIGLCodeBS = GetGLCodeandDescFromStandardGLCodes("strGLCodeBSNetEmployeeNI", True, strNetEmployeeNIGLCodeBS, strNetEmployeeNIGLDescBS)
          strNetEmployerNIGLCodeBS = GetGLCodeandDescFromStandardGLCodes("strGLCodeBSNetEmployerNI", True, strNetEmployerNIGLCodeBS, strNetEmployerNIGLDescBS)
          strEmployeePensionGLCodeBS = GetGLCodeandDescFromStandardGLCodes("strGLCodeBSEmployeePension", True, strEmployeePensionGLCodeBS, strEmployeePensionGLDescBS)
          strEmployerPensionGLCodeBS = GetGLCodeandDescFromStandardGLCodes("strGLCodeBSEmployerPension", True, strEmployerPensionGLCodeBS, strEmployerPensionGLDescBS)
          strStudentLoanGLCodeBS = GetGLCodeandDescFromStandardGLCodes("strGLCodeBSStudentLoan", True, strStudentLoanGLCodeBS, strStudentLoanGLDescBS)
          strAEODeductionsGLCodeBS = GetGLCodeandDescFromStandardGLCodes("strGLCodeBSAEODeductions", True, strAEODeductionsGLCodeBS, strAEODeductionsGLDescBS)
          strLoanDeductionsGLCodeBS = GetGLCodeandDescFromStandardGLCodes("strGLCodeBSLoanDeductions", True, strLoanDeductionsGLCodeBS, strLoanDeductionsGLDescBS)
          strNetPayGLCodeBS = GetGLCodeandDescFromStandardGLCodes("strGLCodeBSNetPay", True, strNetPayGLCodeBS, strNetPayGLDescBS)

          strBasicPayGLCodePL = GetGLCodeandDescFromStandardGLCodes("strGLCodePLBasicPay", False, strBasicPayGLCodePL, strBasicPayGLDescPL)
          strTotalGrossPayGLCodePL = GetGLCodeandDescFromStandardGLCodes("strGLCodePLTotalGrossPay", False, strTotalGrossPayGLCodePL, strTotalGrossPayGLDescPL)
          strEmployerPensionGLCodePL = GetGLCodeandDescFromStandardGLCodes("strGLCodePLEmployerPension", False, strEmployerPensionGLCodePL, strEmployerPensionGLDescPL)
          strNetEmployerNIGLCodePL = GetGLCodeandDescFromStandardGLCodes("strGLCodePLNetEmployerNI", False, strNetEmployerNIGLCodePL, strNetEmployerNIGLDescPL)
          strAEOAdminChargesGLCodePL = GetGLCodeandDescFromStandardGLCodes("strGLCodePLAEOAdminCharges", False, strAEOAdminChargesGLCodePL, strAEOAdminChargesGLDescPL)
        End If

      End If

      '--------------------------------------------
      ' PAY Data taken from tblEOYTotal
      '--------------------------------------------
      mstrSQL = "select * from tblEOYTotal where lngFKCompany = " & CStr((gobjGlobalData.CurrentCompany.PKCompany)) & " AND lngMonthNumber BETWEEN " & CStr(mlngTaxPeriodStart) & " AND " & CStr(mlngTaxPeriodEnd)
      mstrSQLInput = "WHERE (tblPay.lngPayStatus = 3) AND tblCompany.lngPKCompany = " & CStr(gobjGlobalData.CurrentCompany.PKCompany) & " AND tblLUPayFrequency.strPayFrequency = '" & mstrPayFreq & "' AND tblpay.lngPayWm BETWEEN " & CStr(mlngTaxPeriodStart) & " AND " & CStr(mlngTaxPeriodEnd)

      lngResult = gobjCYRITO.TorteTecSelectRecordset(mstrSQL, mrstTempTax, 1)

      ' Header of ten columns; each data row written at the end has the same ten fields in this
      ' order.
      ofile.WriteLine("Type,Account Reference,Nominal A/C Ref,Department Code,Date,Reference,Details,Net Amount,Tax Code,Tax Amount")

      'Create a row for each month
      If Not (mrstTempTax.BOF And mrstTempTax.EOF) Then
        ' Each matching tblEOYTotal row runs all 22 steps; the first-pass flag is reset to True at
        ' the start of each row.
        Do While Not mrstTempTax.EOF
          pblnFirstPass = True
          ' Do data for each wagemonth
          For lngCount = 1 To 22
            ' Steps 1 to 11 and 12 to 22 read the same eleven statutory amounts in the same order.
            ' The first run posts each one as a debit to its balance sheet code, the second as a
            ' credit to its profit and loss code. An SSP recovery of 50.00 gives a JD line at step
            ' 1 and a JC line at step 12, both for 50.00.
            Select Case lngCount
              Case 1, 12
                strDescription = "SSP Recovery"
                mdblAmount = mrstTempTax.Fields("dblSSPRecovery").Value
              Case 2, 13
                strDescription = "SMP Recovery"
                mdblAmount = mrstTempTax.Fields("dblSMPRecovery").Value
              Case 3, 14
                strDescription = "SMP Compensation"
                mdblAmount = mrstTempTax.Fields("dblSMPNIComp").Value
              Case 4, 15
                strDescription = "SAP Recovery"
                mdblAmount = mrstTempTax.Fields("dblSAPRecovery").Value
              Case 5, 16
                strDescription = "SAP Compensation"
                mdblAmount = mrstTempTax.Fields("dblSAPNIComp").Value
              Case 6, 17
                strDescription = "SPP Recovery"
                mdblAmount = mrstTempTax.Fields("dblSPPRecovery").Value
              Case 7, 18
                strDescription = "SPP Compensation"
                mdblAmount = mrstTempTax.Fields("dblSPPNIComp").Value
              Case 8, 19
                strDescription = "ASP Recovery"
                mdblAmount = mrstTempTax.Fields("dblASPPRecovery").Value
              Case 9, 20
                strDescription = "ASP Compensation"
                mdblAmount = mrstTempTax.Fields("dblASPPCompensation").Value
              Case 10, 21
                strDescription = "ShPP Recovery"
                mdblAmount = mrstTempTax.Fields("dblShPPRecovery").Value
              Case 11, 22
                strDescription = "ShPP Compensation"
                mdblAmount = mrstTempTax.Fields("dblShPPCompensation").Value
              Case Else

            End Select

            ' The switch happens at step 12 and holds through 22, which is what splits the two
            ' runs.
            If lngCount = 12 Then
              pblnFirstPass = False
            End If

            ' The flag chooses both the JD or JC type and, through GetGLCodeFromStandardGLCodes,
            ' whether the balance sheet or profit and loss code is looked up.
            If pblnFirstPass = True Then
              balOK = True
              strDebitCreditCode = "JD"
            Else
              balOK = False
              strDebitCreditCode = "JC"
            End If


            ' Only positive amounts create lines; zero and negative amounts produce no posting in
            ' either run.
            If mdblAmount > 0 Then
              strGLCode = GetGLCodeFromStandardGLCodes(strDescription, pblnFirstPass)
              BuildGLCodeDataCollection(strGLCode, CDec(mdblAmount), balOK, objGenericDatas, strDescription, strDebitCreditCode, "")
            End If

            ' work out what code needs storing for data item for balance sheet
            Select Case lngCount
              ' Only steps 1 to 11 store codes, so these variables hold the balance sheet codes
              ' that the departmental pass treats as debits.
              Case 1
                strSSPRecoveryGLCodeBS = strGLCode
              Case 2
                strSMPRecoveryGLCodeBS = strGLCode
              Case 3
                strSMPCompensationGLCodeBS = strGLCode
              Case 4
                strSAPRecoveryGLCodeBS = strGLCode
              Case 5
                strSAPCompensationGLCodeBS = strGLCode
              Case 6
                strSPPRecoveryGLCodeBS = strGLCode
              Case 7
                strSPPCompensationGLCodeBS = strGLCode
              Case 8
                strASPPRecoveryGLCodeBS = strGLCode
              Case 9
                strASPPCompensationGLCodeBS = strGLCode
              Case 10
                strShPPRecoveryGLCodeBS = strGLCode
              Case 11
                strShPPCompensationGLCodeBS = strGLCode
            End Select
          Next lngCount

            'do next mtemp table
            mrstTempTax.MoveNext()
          Loop
        End If
        'end of data for for each wagemonth

        '--------------------------------------------
        ' Non Pay GL Data taken from tblTempGLCode
        '--------------------------------------------
        'Do departmental
        mstrSQL = "select tblTempGLCode.* , tblDepartment.strShortCode FROM " & _
                  "        tblTempGLCode LEFT OUTER JOIN " & _
                  " tblDepartment ON tblTempGLCode.lngFKDepartment = tblDepartment.lngPKDepartment where strGLCodeEvent <> '' order by strShortCode "

        ' A new recordset is used for the departmental query. The left join keeps rows with no
        ' department, whose short code then comes back null, and ordering by short code groups
        ' each department's lines together in the file.
        mrstTempTax = New ADODB.Recordset
        lngResult = gobjCYRITO.TorteTecSelectRecordset(mstrSQL, mrstTempTax, 1)
        If Not (mrstTempTax.BOF And mrstTempTax.EOF) Then
          Do While Not mrstTempTax.EOF
            ' The row's event code decides the posting type. Select Case takes the first case that
            ' matches, so a code configured for more than one item is classified by the earliest
            ' case listed.
            strGLCode = mrstTempTax.Fields("strGLCodeEvent").Value
            Select Case strGLCode
              ' Balance sheet tax and NI codes are credited.
              Case strTaxPaidGLCodeBS, strNetEmployeeNIGLCodeBS, strNetEmployerNIGLCodeBS
                balOK = False
                strDebitCreditCode = "JC"
              ' Balance sheet pension, student loan, AEO, loan and net pay codes are credited.
              Case strEmployeePensionGLCodeBS, strEmployerPensionGLCodeBS, strStudentLoanGLCodeBS, strAEODeductionsGLCodeBS, strLoanDeductionsGLCodeBS, strNetPayGLCodeBS
                balOK = False
                strDebitCreditCode = "JC"
              ' Profit and loss pay, pension and NI codes are debited.
              Case strBasicPayGLCodePL, strTotalGrossPayGLCodePL, strEmployerPensionGLCodePL, strNetEmployerNIGLCodePL
                balOK = False
                strDebitCreditCode = "JD"
              Case strAEOAdminChargesGLCodePL
                balOK = False
                strDebitCreditCode = "JD"
              ' Balance sheet codes recorded by the statutory pass are debited.
              Case strSSPRecoveryGLCodeBS, strSMPRecoveryGLCodeBS, strSMPCompensationGLCodeBS, strSAPRecoveryGLCodeBS, strSAPCompensationGLCodeBS, strSPPRecoveryGLCodeBS, strSPPCompensationGLCodeBS, strASPPRecoveryGLCodeBS, strASPPCompensationGLCodeBS, strShPPRecoveryGLCodeBS, strShPPCompensationGLCodeBS
                balOK = True
                strDebitCreditCode = "JD"
              Case "0.00"
                strDebitCreditCode = "JC"
              ' Any other code is treated as a pay addition or deduction: its key is found in
              ' tblgeneralledger by code, then tblPayAdditionDeduction is checked for an item
              ' posting to that key. An addition is debited; a deduction, or no matching item,
              ' stays a credit.
              Case Else
                strDebitCreditCode = "JC"

                Dim rstADDDeductData As ADODB.Recordset
                rstADDDeductData = New ADODB.Recordset
                ' Quotes in the code are doubled so it stays one SQL string literal: a code of A'B
                ' is sent as 'A''B'.
                mstrSQL = "select * from tblgeneralledger where strGLCode = '" & Replace(strGLCode, "'", "''") & "'"
                lngResult = gobjCYRITO.TorteTecSelectRecordset(mstrSQL, rstADDDeductData, 1)
                If lngResult = True Then
                  lngGLNumber = rstADDDeductData("lngPKGeneralLedger").Value
                End If
                rstADDDeductData = Nothing

                Dim rstADGL As ADODB.Recordset
                rstADGL = New ADODB.Recordset
                mstrSQL = "SELECT     tblAdditionDeduction.blnAddition, tblPayAdditionDeduction.lngFKGeneralLedger, " & _
                      " tblPayAdditionDeduction.lngFKDepartment" & _
                      " FROM   tblPayAdditionDeduction LEFT OUTER JOIN " & _
                      " tblAdditionDeduction ON tblPayAdditionDeduction.lngFKAdditionDeduction = tblAdditionDeduction.lngPKAdditionDeduction  where tblPayAdditionDeduction.lngFKGeneralLedger = " & lngGLNumber
                lngResult = gobjCYRITO.TorteTecSelectRecordset(mstrSQL, rstADGL, 1)

                'Addition True false
                If lngResult = True Then
                  ' Only the first linked item's blnAddition is read.
                  If Not (rstADGL.BOF And rstADGL.EOF) Then
                    If rstADGL("blnAddition").Value = True Then
                      pblnAdditions = True
                    Else
                      pblnAdditions = False
                    End If
                  End If
                Else
                  pblnAdditions = False
                End If

                ' strDebitCreditCode is what reaches the file's type column; balOK is passed along
                ' as the debit argument.
                If pblnAdditions = True Then
                  balOK = False
                  strDebitCreditCode = "JD"
                Else
                  balOK = True
                End If
                rstADGL = Nothing
            End Select
            ' The amount is used as stored, so unlike the statutory pass a zero or negative amount
            ' still produces a line here.
            mdblAmount = mrstTempTax.Fields("dblAmount").Value
            ' Null descriptions and short codes become empty, giving an empty Details or
            ' Department Code column.
            If IsDBNull(mrstTempTax.Fields("strDescription").Value) Then
              strDescription = ""
            Else
              strDescription = mrstTempTax.Fields("strDescription").Value
            End If

            If IsDBNull(mrstTempTax.Fields("strShortCode").Value) Then
              mstrShortCode = ""
            Else
              mstrShortCode = mrstTempTax.Fields("strShortCode").Value
            End If

            'Add to dataset
            BuildGLCodeDataCollection(strGLCode, CDec(mdblAmount), balOK, objGenericDatas, strDescription, strDebitCreditCode, mstrShortCode)
            'do next mtemp table
            mrstTempTax.MoveNext()
            'departmental end loop
          Loop
        End If

        ' The collection is indexed from 1; lines are written in the order they were added,
        ' statutory lines first.
        For lngGLCodeCount = 1 To objGenericDatas.Count

          ' Each row holds type, empty account reference, ledger code, department, journal date
          ' text as typed, reference text, details, amount with two decimals, tax code T9 and tax
          ' amount 0.00. An amount of 1234.5 is written as 1234.50.
          ofile.WriteLine(objGenericDatas(lngGLCodeCount).strTag2 & ",," & objGenericDatas(lngGLCodeCount).strValue & "," & objGenericDatas(lngGLCodeCount).strValue2 & "," & mecJournalDate.Text & "," & txtReference.Text & "," & objGenericDatas(lngGLCodeCount).strTag & "," & FormatString(CStr(objGenericDatas(lngGLCodeCount).dblValue), "################0.00") & ",T9,0.00")

        Next lngGLCodeCount

        ' Closing flushes the buffered rows to the file before success is reported.
        ofile.Close()
        ofile = Nothing

        Call DisplayInformationMessage("File Created.")

      Catch ex As Exception
        ' Errors while gathering or writing are shown as a warning and the method returns
        ' normally, so ExportJournal goes on to clear its label and flag.
        Call DisplayWarningMessage(ex.Message.ToString)

      Finally
        ' The cursor saved on entry is restored on every path through the Try.
        mrstTempTax = Nothing
        Windows.Forms.Cursor.Current = currentCursor


      End Try

    End Function


  ''' <summary>
  ''' The ledger code of a standard code name or report description: the balance sheet code when
  ''' vblnBalanceSheet is set, the profit and loss code otherwise.
  ''' </summary>
  Private Function GetGLCodeFromStandardGLCodes(ByVal vstrDescription As String, ByVal vblnBalanceSheet As Boolean) As String
    ' Both start empty, so a lookup that finds nothing returns an empty code; the description is
    ' discarded.
    Dim strGLCode As String = ""
    Dim strGLDesc As String = ""

    Return GetGLCodeandDescFromStandardGLCodes(vstrDescription, vblnBalanceSheet, strGLCode, strGLDesc)
  End Function

  ''' <summary>
  ''' Adds one journal line: ledger code, department, details, journal type (JD debit, JC credit)
  ''' and amount.
  ''' </summary>
  Private Sub BuildGLCodeDataCollection(ByVal vstrGLCode As String, ByVal vdecAmount As Decimal, ByVal vblnDebit As Boolean, ByRef robjGenericDatas As clsGenericDatas, _
                                ByVal vstrDescription As String, ByVal vstrDebitCreditCode As String, ByVal vstrDepartmentCode As String)
    ' Field mapping read back by the writer: strValue the ledger code, strValue2 the department,
    ' strTag the details, strTag2 the JD or JC type and dblValue the amount.
    With robjGenericDatas.Add()
      .strValue = vstrGLCode
      .strValue2 = vstrDepartmentCode
      .strTag = vstrDescription
      .strTag2 = vstrDebitCreditCode
      .dblValue = vdecAmount
    End With
  End Sub

  ''' <summary>
  ''' Puts the company totals of the report data, line by line, into the temporary ledger code
  ''' table: the columns of the same names as the table's.
  ''' </summary>
  Private Sub PopulateTempGLCode(ByVal vrstReportData As ADODB.Recordset)
    Dim objTempGLCode As clsTempGLCode

    ' A missing or empty recordset inserts nothing.
    If vrstReportData Is Nothing OrElse (vrstReportData.BOF And vrstReportData.EOF) Then Exit Sub
    ' Rewinds so every row is copied wherever the cursor was left.
    vrstReportData.MoveFirst()
    Do While Not vrstReportData.EOF
      objTempGLCode = New clsTempGLCode
      With objTempGLCode
        ' Missing or null columns fall back through ReportField: -1 for the division, department
        ' and location keys, empty text for names and codes, 0 for the amount.
        .FKDivision = ReportField(vrstReportData, "lngFKDivision", -1)
        .FKDepartment = ReportField(vrstReportData, "lngFKDepartment", -1)
        .FKLocation = ReportField(vrstReportData, "lngFKLocation", -1)
        .GLTypeEvent = ReportField(vrstReportData, "strGLTypeEvent", "")
        .DepartmentName = ReportField(vrstReportData, "strDepartmentName", "")
        .DivisionName = ReportField(vrstReportData, "strDivisionName", "")
        .LocationName = ReportField(vrstReportData, "strLocationName", "")
        .GLCode = ReportField(vrstReportData, "strGLCode", "")
        .CompanyName = ReportField(vrstReportData, "strCompanyName", "")
        .TaxYear = ReportField(vrstReportData, "strTaxYear", "")
        .Amount = ReportField(vrstReportData, "dblAmount", 0)
        .PayFrequency = ReportField(vrstReportData, "strPayFrequency", "")
        .PayPeriod = ReportField(vrstReportData, "strPayPeriod", "")
      End With
      ' One insert per report row, in recordset order.
      gobjCYRITO.TorteTecInsertEntity("TempGLCode", objTempGLCode)
      vrstReportData.MoveNext()
    Loop
  End Sub

  ' A column of the report data, or the default when the data has no such column or it is null.
  Private Function ReportField(ByVal vrstData As ADODB.Recordset, ByVal vstrName As String, ByVal vvntDefault As Object) As Object
    Dim objField As ADODB.Field

    ' Linear scan with a case-insensitive name match; the first column whose name matches wins, so
    ' lngfkdepartment finds lngFKDepartment.
    For intField As Integer = 0 To vrstData.Fields.Count - 1
      objField = vrstData.Fields(intField)
      If String.Equals(objField.Name, vstrName, StringComparison.OrdinalIgnoreCase) Then
        If IsDBNull(objField.Value) Then Return vvntDefault
        Return objField.Value
      End If
    Next
    Return vvntDefault
  End Function

  ''' <summary>
  ''' Maps a standard code name or a statutory report description to a column suffix, prefixes
  ''' lngFKBS_ or lngFKPL_, reads that ledger key from the company's tblCompanyStandardGL row and
  ''' loads the GeneralLedger entity to get its code and description. SMP Recovery with
  ''' vblnBalanceSheet True reads lngFKBS_SMPRecovery. The code is returned and also written back
  ''' through rstrGLCode; when a lookup returns False the caller's values are left as they were, and
  ''' errors are shown as a warning rather than raised.
  ''' </summary>
  Function GetGLCodeandDescFromStandardGLCodes(ByVal vstrDescription As String, _
                                               ByVal vblnBalanceSheet As Boolean, _
                                               ByRef rstrGLCode As String, _
                                               ByRef rstrGLDesc As String) As String

    Dim pblnOK As Boolean
    Dim pcolGLs As clsGeneralLedgers
    Dim prstStandardGL As ADODB.Recordset
    Dim pstrField As String = ""
    Dim pstrSQL As String = ""
    Dim plngGLCode As Long

    Try
      Select Case vstrDescription
        ' Fields in company standard gl table
        Case "strGLCodeBSTaxPaid" : pstrField = "TaxPaid"
        Case "strGLCodeBSNetEmployeeNI" : pstrField = "NetEmployeeNI"
        Case "strGLCodeBSNetEmployerNI" : pstrField = "NetEmployerNI"
        Case "strGLCodeBSEmployeePension" : pstrField = "EmployeePension"
        Case "strGLCodeBSEmployerPension" : pstrField = "EmployerPension"
        Case "strGLCodeBSStudentLoan" : pstrField = "StudentLoan"
        Case "strGLCodeBSAEODeductions" : pstrField = "AEODeductions"
        Case "strGLCodeBSLoanDeductions" : pstrField = "LoanDeductions"
        Case "strGLCodeBSNetPay" : pstrField = "NetPay"

        Case "strGLCodePLBasicPay" : pstrField = "BasicPay"
        Case "strGLCodePLTotalGrossPay" : pstrField = "TotalGrossPay"
        Case "strGLCodePLEmployerPension" : pstrField = "EmployerPension"
        Case "strGLCodePLNetEmployerNI" : pstrField = "NetEmployerNI"
        Case "strGLCodePLAEOAdminCharges" : pstrField = "AEOAdminCharges"

        ' reports field descriptions
        Case "SSP Recovery" : pstrField = "SSPRecovery"
        Case "SMP Recovery" : pstrField = "SMPRecovery"
        Case "SMP Compensation" : pstrField = "SMPCompensation"
        Case "SPP Recovery" : pstrField = "SPPRecovery"
        Case "SPP Compensation" : pstrField = "SPPCompensation"
        Case "SAP Recovery" : pstrField = "SAPRecovery"
        Case "SAP Compensation" : pstrField = "SAPCompensation"
        Case "ASP Recovery" : pstrField = "ASPRecovery"
        Case "ASP Compensation" : pstrField = "ASPCompensation"

      End Select

      If vblnBalanceSheet Then
        pstrField = "lngFKBS_" & pstrField
      Else
        pstrField = "lngFKPL_" & pstrField
      End If

      prstStandardGL = New ADODB.Recordset
      pstrSQL = "select * from tblCompanyStandardGL where lngfkcompany = " & gobjGlobalData.CurrentCompany.PKCompany
      pblnOK = gobjCYRITO.TorteTecSelectRecordset(pstrSQL, prstStandardGL, 1)

      If pblnOK = True Then
        If Not (prstStandardGL.BOF And prstStandardGL.EOF) Then
          prstStandardGL.MoveFirst()
          ' Only the company's first standard row is read.
          plngGLCode = prstStandardGL.Fields(pstrField).Value
        End If

        pcolGLs = New clsGeneralLedgers
        pblnOK = gobjCYRITO.TorteTecSelectEntity("GeneralLedger", plngGLCode, pcolGLs)
        ' The first item of the returned collection supplies both code and description.
        If pblnOK Then
          rstrGLCode = pcolGLs(1).GLCode
          rstrGLDesc = pcolGLs(1).GLDescription
        End If

      End If

    Catch ex As Exception
      Call DisplayWarningMessage(ex.Message.ToString)
    End Try

    Return rstrGLCode
  End Function

  ''' <summary>
  ''' Finds the payslip date for a period. For weekly, 2-weekly and 4-weekly pay it loads the
  ''' company's pay calendar, asks ReturnLastWeekNumberInMonth for the period's last week and cutoff
  ''' date, then walks back until a pay date falls on or before that cutoff. Monthly and any other
  ''' frequency take the pay date of the company month whose number equals the period; with no match
  ''' the date is left as passed.
  ''' </summary>
  Function ReturnPayslipDateForPeriod(ByVal vlngPayPeriod As Integer, _
                                      ByRef rdtmPayslipDate As Date, ByVal vstrPayFrequency As String) As Boolean

    Dim pblnOK As Boolean
    Dim pcolCompanyFoursWeeks As clsCompanyFourWeeks
    Dim pcolCompanyMonths As clsCompanyMonths
    Dim pcolCompanyTwoWeeks As clsCompanyTwoWeeks
    Dim pcolCompanyWeeks As clsCompanyWeeks
    Dim pclsCompanyMonth As clsCompanyMonth
    Dim pvntMonth As Object
    Dim pdtmPayDate As Date
    Dim plngTaxPeriod As Integer
    Dim plngTxWeek As Integer

    Const cstrProcName As String = mstr_MODULE_NAME & ".ReturnPayslipDateForPeriod"

    On Error GoTo Err_Handler

    Select Case vstrPayFrequency
      Case "Weekly"
        pcolCompanyWeeks = New clsCompanyWeeks
        pblnOK = gobjCYRITO.TorteTecSelectCompanyWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, pcolCompanyWeeks)
        ' get the last pay period for the month
        Call ReturnLastWeekNumberInMonth(vlngPayPeriod, pdtmPayDate, plngTaxPeriod, "Weekly")
        ' Weekly calendars are indexed by week, so the search starts at the tax period itself. For
        ' period 6 the last week is 8 with a cutoff of day 5 of month 06; if week 8 pays after
        ' that, weeks 7, 6 and so on are tried.
        plngTxWeek = plngTaxPeriod
        ' The first week found on or before the cutoff ends the function with its date; if none
        ' qualifies, the date holds the last week tried.
        While plngTxWeek >= 0
          rdtmPayslipDate = pcolCompanyWeeks(plngTxWeek).PayDate
          If CDate2Julian(rdtmPayslipDate) <= CDate2Julian(pdtmPayDate) Then
            Exit Function
          End If
          plngTxWeek = plngTxWeek - 1
        End While

      Case "2-weekly"
        pcolCompanyTwoWeeks = New clsCompanyTwoWeeks
        pblnOK = gobjCYRITO.TorteTecSelectCompanyTwoWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, pcolCompanyTwoWeeks)
        ' get the last pay period for the month
        Call ReturnLastWeekNumberInMonth(vlngPayPeriod, pdtmPayDate, plngTaxPeriod, "2-weekly")
        ' Two-weekly entries are indexed by fortnight, so the week number is halved: 12 gives 6.
        ' Every week value ReturnLastWeekNumberInMonth sets for 2-weekly is even, so the division
        ' is exact.
        plngTxWeek = plngTaxPeriod / 2
        While plngTxWeek >= 0
          rdtmPayslipDate = pcolCompanyTwoWeeks(plngTxWeek).PayDate
          If CDate2Julian(rdtmPayslipDate) <= CDate2Julian(pdtmPayDate) Then
            Exit Function
          End If
          plngTxWeek = plngTxWeek - 1
        End While

      Case "4-weekly"
        pcolCompanyFoursWeeks = New clsCompanyFourWeeks
        pblnOK = gobjCYRITO.TorteTecSelectCompanyFourWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, pcolCompanyFoursWeeks)
        ' get the last pay period for the month
        Call ReturnLastWeekNumberInMonth(vlngPayPeriod, pdtmPayDate, plngTaxPeriod, "4-weekly")
        ' Four-weekly entries are indexed by four-week period, so 24 gives 6; every week value set
        ' for 4-weekly is a multiple of four.
        plngTxWeek = plngTaxPeriod / 4
        While plngTxWeek >= 0
          rdtmPayslipDate = pcolCompanyFoursWeeks(plngTxWeek).PayDate
          If CDate2Julian(rdtmPayslipDate) <= CDate2Julian(pdtmPayDate) Then
            Exit Function
          End If
          plngTxWeek = plngTxWeek - 1
        End While

      Case Else
        pcolCompanyMonths = New clsCompanyMonths
        pblnOK = gobjCYRITO.TorteTecSelectCompanyMonthsForCompany(gobjGlobalData.CurrentCompany.PKCompany, pcolCompanyMonths)
        ' Every month is checked, so if two months share the number the later one's date is kept.
        For Each pvntMonth In pcolCompanyMonths.CollectionObj
          pclsCompanyMonth = pvntMonth
          With pclsCompanyMonth
            If vlngPayPeriod = .MonthNumber Then
              rdtmPayslipDate = .PayDate
            End If
          End With

        Next pvntMonth
    End Select

    Exit Function

' Errors are shown rather than raised; the function then returns False and the date may be unset.
Err_Handler:
    With Err
      If UCase(.Source) = "GALNETEC" Then
        .Source = cstrProcName
      End If
      Call DisplayErrorMessage(Err)
    End With

  End Function

  ''' <summary>
  ''' Maps a week number to the last week of its pay month for the given frequency and to a cutoff
  ''' date on day 5 of the following month. Cutoffs in months 05 to 12 take their year from the
  ''' first four characters of TaxYear; cutoffs in months 01 to 04 take it from the four characters
  ''' starting at index 5.
  ''' </summary>
  Function ReturnLastWeekNumberInMonth(ByVal vlngTxWeek As Integer, _
                                       ByRef rdtmEndofPayPeriod As Date, _
                                       ByRef rlngTaxPeriod As Integer, _
                                       ByVal vstrPayFreq As String) As Boolean

    Const cstrProcName As String = mstr_MODULE_NAME & ".ReturnMonthFromWeekNo"

    On Error GoTo Err_Handler

    ' Week 10 gives 13 for Weekly and 12 for 2-weekly or 4-weekly, with cutoff day 5 of month 07
    ' in the first year. From the third range on, a frequency other than the three named leaves
    ' rlngTaxPeriod as passed.
    Select Case vlngTxWeek
      Case 1 To 4
        rlngTaxPeriod = 4
        ' The date text goes through the implicit string-to-Date conversion allowed by Option
        ' Strict Off, which follows the current culture's day and month order.
        rdtmEndofPayPeriod = "05" & "/05/" & gobjGlobalData.TaxYear.Substring(0, 4)
      Case 5 To 8
        rlngTaxPeriod = 8
        rdtmEndofPayPeriod = "05" & "/06/" & gobjGlobalData.TaxYear.Substring(0, 4)
      Case 9 To 13
        If vstrPayFreq = "Weekly" Then
          rlngTaxPeriod = 13
        ElseIf vstrPayFreq = "2-weekly" Then
          rlngTaxPeriod = 12
        ElseIf vstrPayFreq = "4-weekly" Then
          rlngTaxPeriod = 12
        End If
        rdtmEndofPayPeriod = "05" & "/07/" & gobjGlobalData.TaxYear.Substring(0, 4)
      Case 14 To 17
        If vstrPayFreq = "Weekly" Then
          rlngTaxPeriod = 17
        ElseIf vstrPayFreq = "2-weekly" Then
          rlngTaxPeriod = 16
        ElseIf vstrPayFreq = "4-weekly" Then
          rlngTaxPeriod = 16
        End If
        rdtmEndofPayPeriod = "05" & "/08/" & gobjGlobalData.TaxYear.Substring(0, 4)
      Case 18 To 21
        If vstrPayFreq = "Weekly" Then
          rlngTaxPeriod = 21
        ElseIf vstrPayFreq = "2-weekly" Then
          rlngTaxPeriod = 20
        ElseIf vstrPayFreq = "4-weekly" Then
          rlngTaxPeriod = 20
        End If
        rdtmEndofPayPeriod = "05" & "/09/" & gobjGlobalData.TaxYear.Substring(0, 4)
      Case 22 To 26
        If vstrPayFreq = "Weekly" Then
          rlngTaxPeriod = 26
        ElseIf vstrPayFreq = "2-weekly" Then
          rlngTaxPeriod = 26
        ElseIf vstrPayFreq = "4-weekly" Then
          rlngTaxPeriod = 24
        End If
        rdtmEndofPayPeriod = "05" & "/10/" & gobjGlobalData.TaxYear.Substring(0, 4)
      Case 27 To 30
        If vstrPayFreq = "Weekly" Then
          rlngTaxPeriod = 30
        ElseIf vstrPayFreq = "2-weekly" Then
          rlngTaxPeriod = 30
        ElseIf vstrPayFreq = "4-weekly" Then
          rlngTaxPeriod = 28
        End If
        rdtmEndofPayPeriod = "05" & "/11/" & gobjGlobalData.TaxYear.Substring(0, 4)
      Case 31 To 35
        If vstrPayFreq = "Weekly" Then
          rlngTaxPeriod = 35
        ElseIf vstrPayFreq = "2-weekly" Then
          rlngTaxPeriod = 34
        ElseIf vstrPayFreq = "4-weekly" Then
          rlngTaxPeriod = 32
        End If
        rdtmEndofPayPeriod = "05" & "/12/" & gobjGlobalData.TaxYear.Substring(0, 4)
      Case 36 To 39
        If vstrPayFreq = "Weekly" Then
          rlngTaxPeriod = 39
        ElseIf vstrPayFreq = "2-weekly" Then
          rlngTaxPeriod = 38
        ElseIf vstrPayFreq = "4-weekly" Then
          rlngTaxPeriod = 36
        End If
        rdtmEndofPayPeriod = "05" & "/01/" & gobjGlobalData.TaxYear.Substring(5, 4)
      Case 40 To 43
        If vstrPayFreq = "Weekly" Then
          rlngTaxPeriod = 43
        ElseIf vstrPayFreq = "2-weekly" Then
          rlngTaxPeriod = 42
        ElseIf vstrPayFreq = "4-weekly" Then
          rlngTaxPeriod = 40
        End If
        rdtmEndofPayPeriod = "05" & "/02/" & gobjGlobalData.TaxYear.Substring(5, 4)
      Case 44 To 47
        If vstrPayFreq = "Weekly" Then
          rlngTaxPeriod = 47
        ElseIf vstrPayFreq = "2-weekly" Then
          rlngTaxPeriod = 46
        ElseIf vstrPayFreq = "4-weekly" Then
          rlngTaxPeriod = 44
        End If
        rdtmEndofPayPeriod = "05" & "/03/" & gobjGlobalData.TaxYear.Substring(5, 4)
      ' Weeks 48 to 54 and 56 all map to month 04 of the second year. Numbers outside 1 to 54 and
      ' 56 match no case: both outputs are left as passed and True is still returned.
      Case 48 To 54, 56
        If vstrPayFreq = "Weekly" Then
          rlngTaxPeriod = 53
        ElseIf vstrPayFreq = "2-weekly" Then
          rlngTaxPeriod = 54
        ElseIf vstrPayFreq = "4-weekly" Then
          rlngTaxPeriod = 56
        End If
        rdtmEndofPayPeriod = "05" & "/04/" & gobjGlobalData.TaxYear.Substring(5, 4)
    End Select
    ' Returning here keeps normal flow out of the error handler below.
    Return True

' Errors are re-raised to the caller with the same number and description.
Err_Handler:
    With Err
      If UCase(.Source) = "GALNETEC" Then
        .Source = cstrProcName
      End If
      .Raise(Err.Number, .Source, Err.Description)
    End With
  End Function

End Class
