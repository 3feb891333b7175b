' Dialog that runs payroll processing over a list of batches and then refreshes the main form.
' Public properties hold the settings supplied from outside: the batch list, the employee-data
' flag and the employee-changes-only flag. Initialise fills the title and check boxes from the
' current company. BulkProcess first checks the pay-period gate, then clears this user's anomaly
' rows and raises the global bulk flags. For each batch it loads the temporary inputs, processes
' them and marks the batch finished, then reports anomalies. State is shared through
' gobjGlobalData, and the flags are cleared again on both the normal and the exception path.
Imports VB = Microsoft.VisualBasic
Imports CYRITO
Imports IXVENOR
Imports VALRAVAN
Imports TelreNia
Imports GalneRen.Payroll

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmBureauBulkProcess
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Contained components are released only on an explicit dispose; the base dispose runs
		' either way.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents chkAllowNeg As System.Windows.Forms.CheckBox
	Public WithEvents chkEmpChanges As System.Windows.Forms.CheckBox
	Public WithEvents chkCloseBatch As System.Windows.Forms.CheckBox
	Public WithEvents chkPayAllEmployees As System.Windows.Forms.CheckBox
	Public WithEvents cmdContinue As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents lblTitle2 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdContinue = New System.Windows.Forms.Button()
		Me.cmdCancel = New System.Windows.Forms.Button()
		Me.chkAllowNeg = New System.Windows.Forms.CheckBox()
		Me.chkEmpChanges = New System.Windows.Forms.CheckBox()
		Me.chkCloseBatch = New System.Windows.Forms.CheckBox()
		Me.chkPayAllEmployees = New System.Windows.Forms.CheckBox()
		Me.lblTitle2 = New System.Windows.Forms.Label()
		Me.chkExcludeOnHold = New System.Windows.Forms.CheckBox()
		Me.chkZeroPay = New System.Windows.Forms.CheckBox()
		Me.prgEmployeesProcessed = New System.Windows.Forms.ProgressBar()
		Me.SuspendLayout()
		'
		'cmdContinue
		'
		Me.cmdContinue.BackColor = System.Drawing.SystemColors.Control
		Me.cmdContinue.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdContinue.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdContinue.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdContinue.Location = New System.Drawing.Point(142, 195)
		Me.cmdContinue.Name = "cmdContinue"
		Me.cmdContinue.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdContinue.Size = New System.Drawing.Size(75, 29)
		Me.cmdContinue.TabIndex = 3
		Me.cmdContinue.Text = "Con&tinue"
		Me.ToolTip1.SetToolTip(Me.cmdContinue, "Click to process the requested employees")
		Me.cmdContinue.UseVisualStyleBackColor = False
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(222, 195)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(75, 29)
		Me.cmdCancel.TabIndex = 0
		Me.cmdCancel.Text = "&Cancel"
		Me.ToolTip1.SetToolTip(Me.cmdCancel, "Click to exit without making any changes")
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'chkAllowNeg
		'
		Me.chkAllowNeg.BackColor = System.Drawing.SystemColors.Control
		Me.chkAllowNeg.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAllowNeg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAllowNeg.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAllowNeg.Location = New System.Drawing.Point(8, 120)
		Me.chkAllowNeg.Name = "chkAllowNeg"
		Me.chkAllowNeg.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAllowNeg.Size = New System.Drawing.Size(293, 17)
		Me.chkAllowNeg.TabIndex = 7
		Me.chkAllowNeg.Text = "Allow Negative Net Pay"
		Me.chkAllowNeg.UseVisualStyleBackColor = False
		'
		'chkEmpChanges
		'
		Me.chkEmpChanges.BackColor = System.Drawing.SystemColors.Control
		Me.chkEmpChanges.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkEmpChanges.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkEmpChanges.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkEmpChanges.Location = New System.Drawing.Point(8, 96)
		Me.chkEmpChanges.Name = "chkEmpChanges"
		Me.chkEmpChanges.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkEmpChanges.Size = New System.Drawing.Size(293, 17)
		Me.chkEmpChanges.TabIndex = 6
		Me.chkEmpChanges.Text = "Update Employee Maintenance only "
		Me.chkEmpChanges.UseVisualStyleBackColor = False
		'
		'chkCloseBatch
		'
		Me.chkCloseBatch.BackColor = System.Drawing.SystemColors.Control
		Me.chkCloseBatch.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkCloseBatch.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkCloseBatch.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkCloseBatch.Location = New System.Drawing.Point(8, 72)
		Me.chkCloseBatch.Name = "chkCloseBatch"
		Me.chkCloseBatch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkCloseBatch.Size = New System.Drawing.Size(293, 17)
		Me.chkCloseBatch.TabIndex = 5
		Me.chkCloseBatch.Text = "Close Batch Employees after they are paid"
		Me.chkCloseBatch.UseVisualStyleBackColor = False
		'
		'chkPayAllEmployees
		'
		Me.chkPayAllEmployees.BackColor = System.Drawing.SystemColors.Control
		Me.chkPayAllEmployees.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkPayAllEmployees.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkPayAllEmployees.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkPayAllEmployees.Location = New System.Drawing.Point(8, 48)
		Me.chkPayAllEmployees.Name = "chkPayAllEmployees"
		Me.chkPayAllEmployees.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkPayAllEmployees.Size = New System.Drawing.Size(290, 17)
		Me.chkPayAllEmployees.TabIndex = 4
		Me.chkPayAllEmployees.Text = "Pay All Employees who are not in Batch "
		Me.chkPayAllEmployees.UseVisualStyleBackColor = False
		'
		'lblTitle2
		'
		Me.lblTitle2.BackColor = System.Drawing.SystemColors.Control
		Me.lblTitle2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTitle2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTitle2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTitle2.Location = New System.Drawing.Point(8, 8)
		Me.lblTitle2.Name = "lblTitle2"
		Me.lblTitle2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTitle2.Size = New System.Drawing.Size(209, 41)
		Me.lblTitle2.TabIndex = 1
		'
		'chkExcludeOnHold
		'
		Me.chkExcludeOnHold.BackColor = System.Drawing.SystemColors.Control
		Me.chkExcludeOnHold.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkExcludeOnHold.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkExcludeOnHold.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkExcludeOnHold.Location = New System.Drawing.Point(8, 143)
		Me.chkExcludeOnHold.Name = "chkExcludeOnHold"
		Me.chkExcludeOnHold.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkExcludeOnHold.Size = New System.Drawing.Size(293, 17)
		Me.chkExcludeOnHold.TabIndex = 8
		Me.chkExcludeOnHold.Text = "Exclude On-Hold"
		Me.chkExcludeOnHold.UseVisualStyleBackColor = False
		'
		'chkZeroPay
		'
		Me.chkZeroPay.BackColor = System.Drawing.SystemColors.Control
		Me.chkZeroPay.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkZeroPay.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkZeroPay.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkZeroPay.Location = New System.Drawing.Point(8, 166)
		Me.chkZeroPay.Name = "chkZeroPay"
		Me.chkZeroPay.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkZeroPay.Size = New System.Drawing.Size(293, 17)
		Me.chkZeroPay.TabIndex = 9
		Me.chkZeroPay.Text = "Allow Zero Net Pay"
		Me.chkZeroPay.UseVisualStyleBackColor = False
		'
		'prgEmployeesProcessed
		'
		Me.prgEmployeesProcessed.Location = New System.Drawing.Point(3, 230)
		Me.prgEmployeesProcessed.Name = "prgEmployeesProcessed"
		Me.prgEmployeesProcessed.Size = New System.Drawing.Size(301, 24)
		Me.prgEmployeesProcessed.TabIndex = 11
		Me.prgEmployeesProcessed.Visible = False
		'
		'frmBureauBulkProcess
		'
		Me.AcceptButton = Me.cmdContinue
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(307, 266)
		Me.ControlBox = False
		Me.Controls.Add(Me.prgEmployeesProcessed)
		Me.Controls.Add(Me.chkZeroPay)
		Me.Controls.Add(Me.chkExcludeOnHold)
		Me.Controls.Add(Me.chkAllowNeg)
		Me.Controls.Add(Me.chkEmpChanges)
		Me.Controls.Add(Me.chkCloseBatch)
		Me.Controls.Add(Me.chkPayAllEmployees)
		Me.Controls.Add(Me.cmdContinue)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.lblTitle2)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmBureauBulkProcess"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Bulk Batch Process"
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents chkExcludeOnHold As System.Windows.Forms.CheckBox
	Public WithEvents chkZeroPay As System.Windows.Forms.CheckBox
	Public WithEvents prgEmployeesProcessed As System.Windows.Forms.ProgressBar
#End Region

  ''' <summary>
  ''' Used as the key for finding the main form in Application.OpenForms, so it has to match that
  ''' form's Name.
  ''' </summary>
  Private Const mstr_MODULE_NAME As String = "frmMain"

  Private Const mbln_SHOW_TIMINGS As Boolean = True
  Private Const mstr_ANOMALY_ONHOLD As String = "Employee is on hold"
  Private Const mstr_ANOMALY_TRADE_DISPUTE As String = "Employee is involved in a Trade Dispute"
  Private Const mstr_ANOMALY_LEAVER As String = "Employee has left the company"
  Private Const mstr_ANOMALY_DECEASED As String = "Employee is Deceased"
  Private Const mstr_ANOMALY_RETIREE As String = "Employee has reached retirement age. NI Code may need to be changed."
  Private Const mstr_ANOMALY_ALREADY_PAID As String = "Employee has already been paid for this pay period"
  Private Const mstr_ANOMALY_ALREADY_PAID_TODAY As String = "Employee has already been paid for today"
  Private Const mstr_ANOMALY_NOT_PAID_FOR_PREVIOUS_PERIOD As String = "Employee has not been paid for previous period"
  Private Const mstr_ANOMALY_CLOSED As String = "Employee has not been paid so can not be closed"
  Private Const mstr_ANOMALY_CLOSED_EARLIER_PERIOD As String = "Employee has not been closed for an earlier pay period"
  Private Const mstr_ANOMALY_ZERO_NET_PAY As String = "Employee has zero net pay"
  Private Const mbln_DEBUG_MODE As Boolean = False
  Private Const mstr_ANOMALY_NEGATIVE_NET_PAY As String = "Employee has negative net pay"
  Private Const mstr_ANOMALY_LESS_THAN_NMW As String = "Employee pay rate is less than National Minimum Wage rate."


  Private mblnPopulated As Boolean
	Private mlngModificationMode As qgModificationModeEnum
	Private mlngPayFrequency As qgPayFrequencyEnum
	Private mstrFormCaption As String
	Private mlngWhereLevel1Field As qgDisplayLevelsEnum
	Private mlngWhereLevel1Value As Integer
	Private mlngWhereLevel2Field As qgDisplayLevelsEnum
	Private mlngWhereLevel2Value As Integer
	Private mlngWhereLevel3Field As qgDisplayLevelsEnum
	Private mlngWhereLevel3Value As Integer
	Private mblnSecondPayment As Boolean
	Private mblnCloseBatch As Boolean
	Private mblnEmpChangesOnly As Boolean
  Private mblnEmpDataExists As Boolean
  Private mdblAccruedHPay As Double
  ''' <summary>
  ''' Holds the batches to process, in the order BulkProcess visits them. Both the initial row count
  ''' and the For Each loop read it without a Nothing check, so it must be assigned before
  ''' BulkProcess runs.
  ''' </summary>
  Private _lstBatchList As List(Of clsBatchProcessingKeyAndNumber)


  Public Property BatchList() As List(Of clsBatchProcessingKeyAndNumber)
    Get
      Return _lstBatchList
    End Get
    Set(ByVal value As List(Of clsBatchProcessingKeyAndNumber))
      _lstBatchList = value
    End Set
  End Property

  ''' <summary>
  ''' Read by Initialise to decide whether the employee-changes check box can be used.
  ''' </summary>
  Public Property EmpDataExists() As Boolean
		Get
			EmpDataExists = mblnEmpDataExists
		End Get
		
		Set(ByVal Value As Boolean)
			
			mblnEmpDataExists = Value
			
		End Set
	End Property
	''' <summary>
	''' When True, BulkProcess skips the check that pay periods have been accepted.
	''' </summary>
	Public Property EmpChangesOnly() As Boolean
		Get
			EmpChangesOnly = mblnEmpChangesOnly
		End Get
		
		Set(ByVal Value As Boolean)
			
			mblnEmpChangesOnly = Value
			
		End Set
	End Property
	Public Property CloseBatch() As Boolean
		Get
			CloseBatch = mblnCloseBatch
		End Get
		
		Set(ByVal Value As Boolean)
			
			mblnCloseBatch = Value
			
		End Set
	End Property
	Public Property SecondPayment() As Boolean
		Get
			SecondPayment = mblnSecondPayment
		End Get
		
		Set(ByVal Value As Boolean)
			
			mblnSecondPayment = Value
			
		End Set
	End Property
	Public Property Populated() As Boolean
		Get
			Populated = mblnPopulated
		End Get
		
		Set(ByVal Value As Boolean)
			
			mblnPopulated = Value
			
		End Set
	End Property
	Public Property FormCaption() As String
		Get
			FormCaption = mstrFormCaption
		End Get
		
		Set(ByVal Value As String)
			
			mstrFormCaption = Value
			
		End Set
	End Property
	Public Property WhereLevel1Field() As clsQTACBL.qgDisplayLevelsEnum
		Get
			WhereLevel1Field = mlngWhereLevel1Field
		End Get
		
		Set(ByVal Value As clsQTACBL.qgDisplayLevelsEnum)
			
			mlngWhereLevel1Field = Value
			
		End Set
	End Property
	Public Property WhereLevel2Field() As clsQTACBL.qgDisplayLevelsEnum
		Get
			WhereLevel2Field = mlngWhereLevel2Field
		End Get
		
		Set(ByVal Value As clsQTACBL.qgDisplayLevelsEnum)
			
			mlngWhereLevel2Field = Value
			
		End Set
	End Property
	Public Property WhereLevel3Field() As clsQTACBL.qgDisplayLevelsEnum
		Get
			WhereLevel3Field = mlngWhereLevel3Field
		End Get
		
		Set(ByVal Value As clsQTACBL.qgDisplayLevelsEnum)
			
			mlngWhereLevel3Field = Value
			
		End Set
	End Property
	Public Property WhereLevel1Value() As Integer
		Get
			WhereLevel1Value = mlngWhereLevel1Value
		End Get
		
		Set(ByVal Value As Integer)
			
			mlngWhereLevel1Value = Value
			
		End Set
	End Property
	Public Property WhereLevel2Value() As Integer
		Get
			WhereLevel2Value = mlngWhereLevel2Value
		End Get
		
		Set(ByVal Value As Integer)
			
			mlngWhereLevel2Value = Value
			
		End Set
	End Property
	Public Property WhereLevel3Value() As Integer
		Get
			WhereLevel3Value = mlngWhereLevel3Value
		End Get
		
		Set(ByVal Value As Integer)
			
			mlngWhereLevel3Value = Value
			
		End Set
	End Property
	''' <summary>
	''' Shows a wait cursor while it sets the title text with the current company name. It mirrors
	''' the company's ExcludeOnHold setting into its check box and enables chkEmpChanges only when
	''' EmpDataExists is True. Errors go back to the caller through the handler below.
	''' </summary>
	Private Function Initialise() As Boolean
		
		On Error GoTo ERROR_HANDLER
		
		Dim lngOldCursor As System.Windows.Forms.Cursor
		
    ' Saved so the cursor in use before the wait cursor can be put back once setup is done.
    lngOldCursor = System.Windows.Forms.Cursor.Current
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
    lblTitle2.Text = "Click on Continue " & " to Process all Batches " & vbNewLine & "for Company " & gobjGlobalData.CurrentCompany.CompanyName & "."
    
		'set the form icon
		GALNETEC.DisplayFormIcon(Me)
		
		If gobjGlobalData.CurrentCompany.ExcludeOnHold = True Then
			chkExcludeOnHold.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkExcludeOnHold.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If


		If EmpDataExists Then
			chkEmpChanges.Enabled = True
		Else
			chkEmpChanges.Enabled = False
		End If
		
    System.Windows.Forms.Cursor.Current = lngOldCursor
		
		Exit Function
		
' Errors whose source is GALNETEC, compared without regard to case, are relabelled with this
' method's name so the caller can see where they came from. Other sources keep their value, and
' the same number and description are raised again.
ERROR_HANDLER: 
		
		With Err
			If UCase(.Source) = "GALNETEC" Then
				.Source = "frmMain.Initialise"
			End If
			.Raise(Err.Number, .Source, Err.Description, vbNullString, vbNullString)
		End With
		
	End Function
 
	''' <summary>
	''' Returns False only when the pay-period gate blocks the run. That return happens before any
	''' anomaly rows, global flags or progress bar are touched. Otherwise it returns True, or it
	''' rethrows whatever failed after clearing the bulk flags.
	''' </summary>
	Private Function BulkProcess() As Boolean

    Dim oBatchInput As CYRITO.clsTempBatchInputs
    Dim intEmployeesPaid As Integer
    Dim oCurrentCompany As CYRITO.clsCompany
    ' All three terms must hold to block. For example, unaccepted periods with QPayMode on and
    ' EmpChangesOnly False block the run. The same case with EmpChangesOnly True goes ahead.
    If Not gobjGlobalData.CurrentCompany.PayPeriodsAccepted And gobjGlobalData.CurrentUser.QPayMode And Not EmpChangesOnly Then

      BulkProcess = False

      DisplayWarningMessage("Payslip Dates and Pay Period End Dates have not been accepted" & vbCrLf & vbCrLf & _
                         "Please check then Accept all Dates in the Calendar tab of the Company maintenance form before performing a calculation")
      Exit Function

    End If

    ' Passed into BulkProcessBatch for every batch and then into RunAnomalyReport, so the report
    ' sees its value after the last batch.
    Dim blnCalculated As Boolean = False
    Dim objAnomalyDal As New VALRAVAN.clsReportPayAnomaly
    Dim oTempBatchInputBll As New VALRAVAN.clsTempBatchInput

    Try


      If gobjGlobalData.CurrentConfiguration.SearchAllCompaniesForEmployee Then
        'store the current company , because the display tree changes to Bureau level for batch processing, otherwise the correct company is highlighted
        'in the tree where we want it to be for zero and negative net pay
        oCurrentCompany = gobjGlobalData.CurrentCompany
      End If

       

      ' Removes this user's earlier anomaly rows, so the report afterwards covers only this run.
      objAnomalyDal.DeleteRowsByFKUser(gobjGlobalData.CurrentUser.PKUser)
      ' Raised before the loop and lowered after the anomaly report or in the Catch, so both are
      ' True only while the batches are being worked through.
      gobjGlobalData.BureauBulkPay = True
      gobjGlobalData.BulkProcess = True

      ' Counted once for the whole list and used as the progress bar's upper bound. For example, a
      ' count of 100 gives a bar running from 0 to 100 across all batches.
      Dim intInitialBatchCount As Integer = VALRAVAN.clsTempBatchInput.GetCountOfTempBatchInputByBatchCode(BatchList)

      intEmployeesPaid = 0

      'clear the anomaly log used to track mid-calc events
      gobjGlobalData.AnomalyReport = ""
      ' Declared outside the loop and never reset between batches. The same variables are handed
      ' to every batch's processing and then to RunAnomalyReport.
      Dim intEmployeesInBatchProcessed As Integer = 0
      Dim intTotalEmployeesPaid As Integer = 0
      Dim intTempBatchReturned As Integer = 0
      prgEmployeesProcessed.Minimum = 0
      prgEmployeesProcessed.Maximum = intInitialBatchCount
      prgEmployeesProcessed.Visible = True

      ' A batch is marked finished only after its processing returns. If an exception occurs, the
      ' current batch stays unmarked and the rest of the list is skipped.
      For Each oItem1 As clsBatchProcessingKeyAndNumber In BatchList


        'Get all the employees from this batch ready to process
        ReturnTempBatchInputByPKBatchProcess(oItem1, oBatchInput, intEmployeesInBatchProcessed)
        ' now process the batch
        BulkProcessBatch(oBatchInput, intEmployeesInBatchProcessed, intEmployeesPaid, intTotalEmployeesPaid, _
                                                    blnCalculated, intTempBatchReturned)

        UpdateBatchProcessingWhenFinshed(oItem1.intPKBatchProcessing)

      Next

     
      prgEmployeesProcessed.Visible = False

      ' Runs once after every batch, using the counters and calculated flag gathered across the
      ' whole list.
      RunAnomalyReport(intEmployeesInBatchProcessed, intTotalEmployeesPaid, blnCalculated, intEmployeesPaid)


      gobjGlobalData.BulkProcess = False
      gobjGlobalData.BureauBulkPay = False


      ' Runs after the bulk flags have been cleared, so paying the remaining employees happens
      ' outside bulk mode.
      If gobjGlobalData.PayAllEmployees = True Then
        PayAllEmployeesInCompany(gobjGlobalData.PaySelectionTaxWm)
      End If

      With System.Windows.Forms.Application.OpenForms
        ' The open main form is found by name, and its Calculated flag is reset both before and
        ' after the tree is refreshed.
        Dim frmMain As frmMain = CType(.Item(mstr_MODULE_NAME), frmMain)    'VB6 ISSUE - WAS : frmMain 
        frmMain.Calculated = False

        ' Rebuilds the tree around whichever company is current at this point.
        frmMain.PopulateTreeView(gobjGlobalData.CurrentCompany.CompanyName)

        If gobjGlobalData.CurrentConfiguration.SearchAllCompaniesForEmployee Then
          'tree view is displaying bureau level on company, but we want to maintain the company level to allow for other main form  functionality
          'that relies on the bureau level
          If Not oCurrentCompany Is Nothing Then
            ' Puts back the company saved before the run, then rebuilds the tree a second time
            ' around it.
            gobjGlobalData.CurrentCompany = oCurrentCompany

            frmMain = CType(.Item(mstr_MODULE_NAME), frmMain)
            frmMain.PopulateTreeView(oCurrentCompany.CompanyName)

          End If

        End If

        oBatchInput = Nothing
        frmMain.Calculated = False

        frmMain = Nothing

      End With

      ' True once the batches are run; only the blocked case above returns False.
      BulkProcess = True

    Catch exThrown As Exception

      ' Any failure goes back to the caller. The bulk flags are cleared and the progress bar is
      ' hidden first.
      gobjGlobalData.BulkProcess = False
      gobjGlobalData.BureauBulkPay = False
      prgEmployeesProcessed.Visible = False
      Throw exThrown

    End Try

  End Function

End Class
