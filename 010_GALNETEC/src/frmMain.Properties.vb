' Holds the per-employee payroll calculation state for the main form and prepares the form when it
' opens. Most properties simply read and write a private field, so other code can share the
' current pay objects, statutory-pay collections and mode flags through the form. Dirty is the
' exception: it does nothing until Populated is True, and marking the form dirty can re-enable
' controls, clear Calculated or copy pay data. Initialise sizes the form from the payroll INI file
' and gives every pay collection a fresh empty instance. It then fills the form, sets the startup
' control state and menus, and finally resets the Populated, Calculated and Dirty flags in that
' order.
Imports CYRITO

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declaring the controls Public WithEvents lets this class handle their events through Handles
    ''' clauses, and lets other code reach the controls directly.
    ''' </summary>
    Public WithEvents ilsTreeView As System.Windows.Forms.ImageList
    Public WithEvents tvwCompany As System.Windows.Forms.TreeView
    Public WithEvents cmdPayAfterLeave As System.Windows.Forms.Button
    Public WithEvents lblFP As System.Windows.Forms.Label
    Public WithEvents lblWarning As Label
    Public WithEvents btnEditTax As System.Windows.Forms.Button
    Public WithEvents txtEditTax As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Plain flag properties: each getter returns its backing field and each setter stores the
    ''' value with no checks or side effects.
    ''' </summary>
    Public Property EJThisPeriod As Boolean
        Get
            Return mblnEJThisPeriod
        End Get
        Set(value As Boolean)
            mblnEJThisPeriod = value
        End Set
    End Property

    Public Property Reenrol As Boolean
        Get
            Return mblnReenrol
        End Get
        Set(value As Boolean)
            mblnReenrol = value
        End Set
    End Property

    Public Property AbortCalculationForNextCheck As Boolean
        Get
            Return mblnAbortCalculationForNextCheck
        End Get
        Set(value As Boolean)
            mblnAbortCalculationForNextCheck = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only, but it returns the table object held in mdtPortalJob. Because a DataTable is a
    ''' reference type, callers can still change its rows; they just cannot replace the table
    ''' itself.
    ''' </summary>
    Public ReadOnly Property CurrentPortalJob As IXVENOR.Datasets.Standard.dstPortalJob.tblPortalJobDataTable
        Get
            Return Me.mdtPortalJob
        End Get
    End Property

    ''' <summary>
    ''' The gross-upable flag and amounts below are stored exactly as given; no rounding or range
    ''' check is applied here.
    ''' </summary>
    Public Property GrossUpableCalculate() As Boolean
        Get
            Return mblnGrossUpableCalculate
        End Get
        Set(ByVal Value As Boolean)
            mblnGrossUpableCalculate = Value
        End Set
    End Property

    Public Property GrossUpablePensions() As Double
        Get
            Return mdblGrossUpablePensions
        End Get
        Set(ByVal Value As Double)
            mdblGrossUpablePensions = Value
        End Set
    End Property

    Public Property GrossUpableQE() As Double
        Get
            Return mdblGrossUpableQE
        End Get
        Set(ByVal Value As Double)
            mdblGrossUpableQE = Value
        End Set
    End Property

    Public Property SalaryExchangePenAVC() As Double
        Get
            Return mdblSalaryExchangePenAVC
        End Get
        Set(ByVal Value As Double)
            mdblSalaryExchangePenAVC = Value
        End Set
    End Property

    Public Property SalaryExchangePension() As Double
        Get
            Return mdblSalaryExchangePension
        End Get
        Set(ByVal Value As Double)
            mdblSalaryExchangePension = Value
        End Set
    End Property

    Public Property PayDateinNextYear() As Boolean
        Get
            Return mblnPayDateinNextYear
        End Get
        Set(ByVal Value As Boolean)
            mblnPayDateinNextYear = Value
        End Set
    End Property

    Public Property SelectedTreeViewNode() As String
        Get
            Return mstrSelectedTreeViewNode
        End Get
        Set(ByVal Value As String)
            mstrSelectedTreeViewNode = Value
        End Set
    End Property

    Public Property SkipEmployee() As Boolean
        Get
            Return mblnSkipEmployee
        End Get
        Set(ByVal Value As Boolean)
            mblnSkipEmployee = Value
        End Set
    End Property

    ''' <summary>
    ''' Backed by an Integer field, so values outside the Integer range fail at the caller's
    ''' conversion rather than here.
    ''' </summary>
    Public Property SaveAndNextPayPeriod() As Integer
        Get
            Return mlngSaveAndNextPayPeriod
        End Get
        Set(ByVal Value As Integer)
            mlngSaveAndNextPayPeriod = Value
        End Set
    End Property

    Public Property SaveAndNext() As Boolean
        Get
            Return mblnSaveAndNext
        End Get
        Set(ByVal Value As Boolean)
            mblnSaveAndNext = Value
        End Set
    End Property

    Public Property AbortBulkProcess() As Boolean
        Get
            Return mblnAbortBulkProcess
        End Get
        Set(ByVal Value As Boolean)
            mblnAbortBulkProcess = Value
        End Set
    End Property


    ''' <summary>
    ''' Holds a reference to a single NI object, unlike PayNIs further down, which holds the
    ''' collection.
    ''' </summary>
    Public Property PayNIRebate() As CYRITO.clsPayNI
        Get
            Return Me.mobjPayNIRebate
        End Get
        Set(ByVal Value As CYRITO.clsPayNI)
            Me.mobjPayNIRebate = Value
        End Set
    End Property

    Public Property BonusArrears() As Boolean
        Get
            Return Me.mblnBonusArrears
        End Get
        Set(ByVal Value As Boolean)
            Me.mblnBonusArrears = Value
        End Set
    End Property

    Public Property FinalWage() As Boolean
        Get
            Return Me.mblnFinalWage
        End Get
        Set(ByVal Value As Boolean)
            Me.mblnFinalWage = Value
        End Set
    End Property

    Public Property FinalPayment() As Boolean
        Get
            Return Me.mblnFinalPayment
        End Get
        Set(ByVal Value As Boolean)
            Me.mblnFinalPayment = Value
        End Set
    End Property

    Public Property SecondPayment() As Double
        Get
            Return Me.mdblSecondPayment
        End Get
        Set(ByVal Value As Double)
            Me.mdblSecondPayment = Value
        End Set
    End Property

    Public Property PassedDIRCheck() As Boolean
        Get
            Return Me.mblnPassedDIRCheck
        End Get
        Set(ByVal Value As Boolean)
            Me.mblnPassedDIRCheck = Value
        End Set
    End Property

    Public Property EmployeeLoaded() As Boolean
        Get
            Return Me.mblnEmployeeLoaded
        End Get
        Set(ByVal Value As Boolean)
            Me.mblnEmployeeLoaded = Value
        End Set
    End Property

    ''' <summary>
    ''' CalculationMode and ModificationMode store enum values without validating them, so any value
    ''' the underlying integer type can hold is kept.
    ''' </summary>
    Public Property CalculationMode() As qgCalculationModeEnum
        Get
            Return Me.mlngCalculationMode
        End Get
        Set(ByVal Value As qgCalculationModeEnum)
            Me.mlngCalculationMode = Value
        End Set
    End Property

    ''' <summary>
    ''' The Bureau statutory-pay amounts are stored as given, as Double values.
    ''' </summary>
    Public Property BureauSMP() As Double
        Get
            Return Me.mdblBureauSMP
        End Get
        Set(ByVal Value As Double)
            Me.mdblBureauSMP = Value
        End Set
    End Property

    Public Property BureauSPP() As Double
        Get
            Return Me.mdblBureauSPP
        End Get
        Set(ByVal Value As Double)
            Me.mdblBureauSPP = Value
        End Set
    End Property

    Public Property BureauASPP() As Double
        Get
            Return Me.mdblBureauASPP
        End Get
        Set(ByVal Value As Double)
            Me.mdblBureauASPP = Value
        End Set
    End Property

    Public Property BureauSharedPL() As Double
        Get
            Return Me.mdblBureauSharedPL
        End Get
        Set(ByVal Value As Double)
            Me.mdblBureauSharedPL = Value
        End Set
    End Property

    Public Property BureauSAP() As Double
        Get
            Return Me.mdblBureauSAP
        End Get
        Set(ByVal Value As Double)
            Me.mdblBureauSAP = Value
        End Set
    End Property

    Public Property BureauSSP() As Double
        Get
            Return Me.mdblBureauSSP
        End Get
        Set(ByVal Value As Double)
            Me.mdblBureauSSP = Value
        End Set
    End Property

    Public Property PayAEOs() As CYRITO.clsPayAEOs
        Get
            Return Me.mcolPayAEOs
        End Get
        Set(ByVal Value As CYRITO.clsPayAEOs)
            Me.mcolPayAEOs = Value
        End Set
    End Property

    ''' <summary>
    ''' Pay and PaySaved are the two pay objects that Initialise creates. When the form first
    ''' becomes dirty in QPay mode, the Dirty setter passes both of them to CopyPAYObject.
    ''' </summary>
    Public Property Pay() As CYRITO.clsPay
        Get
            Return Me.mObjPay
        End Get
        Set(ByVal Value As CYRITO.clsPay)
            Me.mObjPay = Value
        End Set
    End Property

    Public Property PaySaved() As CYRITO.clsPay
        Get
            Return Me.mObjPaySaved
        End Get
        Set(ByVal Value As CYRITO.clsPay)
            Me.mObjPaySaved = Value
        End Set
    End Property

    Public Property PayNIs() As CYRITO.clsPayNIs
        Get
            Return Me.mcolPayNIs
        End Get
        Set(ByVal Value As CYRITO.clsPayNIs)
            Me.mcolPayNIs = Value
        End Set
    End Property

    ''' <summary>
    ''' PayAdditions and PayDeductions share one collection type, but Initialise creates a separate
    ''' instance for each, so they never hold the same object at startup.
    ''' </summary>
    Public Property PayAdditions() As CYRITO.clsPayAdditionDeductions
        Get
            Return Me.mcolPayAdditions
        End Get
        Set(ByVal Value As CYRITO.clsPayAdditionDeductions)
            Me.mcolPayAdditions = Value
        End Set
    End Property

    Public Property PayDeductions() As CYRITO.clsPayAdditionDeductions
        Get
            Return Me.mcolPayDeductions
        End Get
        Set(ByVal Value As CYRITO.clsPayAdditionDeductions)
            Me.mcolPayDeductions = Value
        End Set
    End Property

    Public Property PayPensionFunds() As CYRITO.clsPayPensionFunds
        Get
            Return Me.mcolPayPensionFunds
        End Get
        Set(ByVal Value As CYRITO.clsPayPensionFunds)
            Me.mcolPayPensionFunds = Value
        End Set
    End Property

    Public Property PAYEDATA() As clsPAYEData
        Get
            Return Me.mobjPAYEData
        End Get
        Set(ByVal Value As clsPAYEData)
            Me.mobjPAYEData = Value
        End Set
    End Property

    Public Property Calculated() As Boolean
        Get
            Return Me.mblnCalculated
        End Get
        Set(ByVal Value As Boolean)
            Me.mblnCalculated = Value
        End Set
    End Property

    Public Property HasBeenCalculated() As Boolean
        Get
            Return Me.mblnHasBeenCalculated
        End Get
        Set(ByVal Value As Boolean)
            Me.mblnHasBeenCalculated = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the stored flag. The setter carries all the side effects, and none of
    ''' them run, not even storing the value, while Populated is False.
    ''' </summary>
    Public Property Dirty() As Boolean
        Get
            Return Me.mblnDirty
        End Get
        Set(ByVal Value As Boolean)
            Dim blnSaved As Boolean
            Dim blnMaintainCalculated As Boolean

            ' This gate lets Initialise and form population change fields without the form
            ' counting as edited. Initialise sets Populated to True before clearing Dirty, so that
            ' final reset is not ignored.
            If Me.Populated Then
                ' This fires on any assignment once the form is populated, including Dirty =
                ' False. The Dirty = False at the end of Initialise therefore marks the assistant
                ' record dirty whenever the user is not in QPay mode and the assistant is loaded.
                If (Not gobjGlobalData.CurrentUser.QPayMode) And (gobjGlobalData.LoadedAssistant = True) Then
                    gobjGlobalData.AssistantRecordDirty = True
                End If
                ' The control and calculation changes happen only on a False-to-True change.
                ' Setting True again, or setting False, just stores the value on the last step.
                If Me.mblnDirty = False Then
                    If Value Then
                        ' The rest of this block runs only when the results frame is showing.
                        If Me.fraResults.Visible Then
                            ' The combo text is upper-cased before comparing, so "Gross to Net"
                            ' also matches. These two calc types keep the current Calculated
                            ' state; every other type clears it and passes True as the second
                            ' EnableControls argument. blnMaintainCalculated is a local that is
                            ' never assigned, so False is passed.
                            If UCase(My.Forms.frmMDI.cboCalcType.Text) = "GROSS TO NET" Or UCase(My.Forms.frmMDI.cboCalcType.Text) = "UMBRELLA" Then
                                EnableControls(True, False, blnMaintainCalculated)
                            Else
                                Calculated = False
                                EnableControls(True, True, blnMaintainCalculated)
                            End If
                            ' In QPay mode the two pay objects are passed to CopyPAYObject. For
                            ' "NET TO GROSS", basic pay is also reset to the text "0.00", so the
                            ' next calculation starts from a blank gross.
                            If gobjGlobalData.CurrentUser.QPayMode = True Then
                                blnSaved = CopyPAYObject(Me.mObjPaySaved, Me.mObjPay)
                                If UCase(My.Forms.frmMDI.cboCalcType.Text) = "NET TO GROSS" Then
                                    Me.txtBasicPay.Text = "0.00"
                                End If
                            End If
                        End If
                    End If
                End If
                ' Reached for every assignment while Populated is True, whatever the branches
                ' above did.
                Me.mblnDirty = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' A plain flag, but it acts as the on/off switch for everything the Dirty setter does.
    ''' </summary>
    Public Property Populated() As Boolean
        Get
            Return Me.mblnPopulated
        End Get

        Set(ByVal Value As Boolean)
            Me.mblnPopulated = Value
        End Set
    End Property

    Public Property Saving() As Boolean
        Get
            Return Me.mblnSaving
        End Get
        Set(ByVal Value As Boolean)
            Me.mblnSaving = Value
        End Set
    End Property

    Public Property OpenAndPaying() As Boolean
        Get
            Return Me.mblnOpenAndPaying
        End Get
        Set(ByVal Value As Boolean)
            Me.mblnOpenAndPaying = Value
        End Set
    End Property

    Public Property ModificationMode() As qgModificationModeEnum
        Get
            Return Me.mlngModificationMode
        End Get
        Set(ByVal Value As qgModificationModeEnum)
            Me.mlngModificationMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Backed by mstrCompanyName and stored without trimming or a null check.
    ''' </summary>
    Public Property CompanyName_Renamed() As String
        Get
            Return Me.mstrCompanyName
        End Get
        Set(ByVal Value As String)
            Me.mstrCompanyName = Value
        End Set
    End Property

    Public Property NIRefundCode() As Integer
        Get
            Return Me.mlngNIRefundCode
        End Get
        Set(ByVal Value As Integer)
            Me.mlngNIRefundCode = Value
        End Set
    End Property

    Public Property DirectorNICodeChanged() As Boolean
        Get
            Return Me.mblnDirectorNICodeChanged
        End Get
        Set(ByVal Value As Boolean)
            Me.mblnDirectorNICodeChanged = Value
        End Set
    End Property

    ''' <summary>
    ''' The statutory-pay and leave collections below each get a fresh empty instance in Initialise.
    ''' Replacing one through its setter swaps the whole collection for every caller that reads it
    ''' afterwards.
    ''' </summary>
    Public Property PayAbsences() As CYRITO.clsPayAbsences
        Get
            Return Me.mcolPayAbsences
        End Get
        Set(ByVal Value As CYRITO.clsPayAbsences)
            Me.mcolPayAbsences = Value
        End Set
    End Property

    Public Property PayHolidays() As CYRITO.clsPayHolidays
        Get
            Return Me.mcolPayHolidays
        End Get
        Set(ByVal Value As CYRITO.clsPayHolidays)
            Me.mcolPayHolidays = Value
        End Set
    End Property

    Public Property PaySAPs() As CYRITO.clsPaySAPs
        Get
            Return Me.mcolPaySAPs
        End Get
        Set(ByVal Value As CYRITO.clsPaySAPs)
            Me.mcolPaySAPs = Value
        End Set
    End Property

    Public Property PaySicks() As CYRITO.clsPaySicks
        Get
            Return Me.mcolPaySicks
        End Get
        Set(ByVal Value As CYRITO.clsPaySicks)
            Me.mcolPaySicks = Value
        End Set
    End Property

    Public Property PaySharedPLs() As CYRITO.clsPaySharedPLs
        Get
            Return Me.mcolPaySharedPLs
        End Get
        Set(ByVal Value As CYRITO.clsPaySharedPLs)
            Me.mcolPaySharedPLs = Value
        End Set
    End Property

    Public Property PaySMPs() As CYRITO.clsPaySMPs
        Get
            Return Me.mcolPaySMPs
        End Get
        Set(ByVal Value As CYRITO.clsPaySMPs)
            Me.mcolPaySMPs = Value
        End Set
    End Property

    Public Property PaySPPs() As CYRITO.clsPaySPPs
        Get
            Return Me.mcolPaySPPs
        End Get
        Set(ByVal Value As CYRITO.clsPaySPPs)
            Me.mcolPaySPPs = Value
        End Set
    End Property

    Public Property PayASPPs() As CYRITO.clsPayASPPs
        Get
            Return Me.mcolPayASPPs
        End Get
        Set(ByVal Value As CYRITO.clsPayASPPs)
            Me.mcolPayASPPs = Value
        End Set
    End Property

    Public Property AverageWeeklyEarningsSAP() As Double
        Get
            Return Me.mdblAverageWeeklySAP
        End Get
        Set(ByVal Value As Double)
            Me.mdblAverageWeeklySAP = Value
        End Set
    End Property

    Public Property AverageWeeklyEarningsSMP() As Double
        Get
            Return Me.mdblAverageWeeklySMP
        End Get
        Set(ByVal Value As Double)
            Me.mdblAverageWeeklySMP = Value
        End Set
    End Property

    Public Property AverageWeeklyEarningsSPP() As Double
        Get
            Return Me.mdblAverageWeeklySPP
        End Get
        Set(ByVal Value As Double)
            Me.mdblAverageWeeklySPP = Value
        End Set
    End Property

    Public Property AverageWeeklyEarningsSharedPL() As Double
        Get
            Return Me.mdblAverageWeeklyEarningsSharedPL
        End Get
        Set(ByVal Value As Double)
            Me.mdblAverageWeeklyEarningsSharedPL = Value
        End Set
    End Property

    Public Property AverageWeeklyEarningsASPP() As Double
        Get
            Return Me.mdblAverageWeeklyASPP
        End Get
        Set(ByVal Value As Double)
            Me.mdblAverageWeeklyASPP = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored as an Integer code, not a Boolean, so any integer value is kept as given.
    ''' </summary>
    Public Property PayStatutoryPayManually() As Integer
        Get
            Return Me.mlngPayStatutoryPayManually
        End Get
        Set(ByVal Value As Integer)
            Me.mlngPayStatutoryPayManually = Value
        End Set
    End Property

    Public Property BasicPayAdjustment() As Integer
        Get
            Return Me.mlngBasicPayAdjustment
        End Get
        Set(ByVal Value As Integer)
            Me.mlngBasicPayAdjustment = Value
        End Set
    End Property

    ''' <summary>
    ''' The field is a Double, but the setter rounds with CInt first. CInt uses banker's rounding,
    ''' so 3.6 is stored as 4, 2.5 as 2 and 3.5 as 4. A value outside the Integer range raises an
    ''' overflow error instead of being stored.
    ''' </summary>
    Public Property NIApplicableFromPeriod() As Double
        Get
            Return Me.mdblNIApplicableFromPeriod
        End Get
        Set(ByVal Value As Double)
            Me.mdblNIApplicableFromPeriod = CInt(Value)
        End Set
    End Property

    ''' <summary>
    ''' Runs the form's setup in a fixed order: size, pay collections, company list, population,
    ''' control and menu state, and finally the flag resets. An error at any step skips the
    ''' remaining steps and is raised again to the caller.
    ''' </summary>
    Private Function Initialise() As Boolean
        Dim lngHeight As Long
        Dim lngWidth As Long
        Dim strWidth As String
        Dim strHeight As String
        Dim blnOK As Boolean
        Dim strOsVersion As String

        strWidth = ""
        strHeight = ""
        ' From here on, any runtime error jumps to Init_Err. Init_Exit is then skipped, so
        ' Populated stays False after a failed setup.
        On Error GoTo Init_Err

        ' Clearing Populated first makes every Dirty assignment during setup a no-op, so
        ' population does not look like user edits.
        Me.Populated = False

        Me.Top = 0
        Me.Left = 0

        strOsVersion = GetOSVersion

        ' Val reads only a leading number, so "1200abc" gives 1200 and non-numeric text gives 0.
        ' The 1012 default is used only when the key cannot be read.
        If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "MainWidth", strWidth) Then
            lngWidth = CLng(Val(strWidth))
        Else
            lngWidth = 1012
        End If

        ' Height follows the same rule as width, defaulting to 654.
        If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "MainHeight", strHeight) Then
            lngHeight = CLng(Val(strHeight))
        Else
            lngHeight = 654
        End If

        ' CInt narrows the Long; a value too large for Integer raises an overflow error, which
        ' goes to Init_Err.
        Me.Width = CInt(lngWidth)
        Me.Height = CInt(lngHeight)

        DisplayFormIcon(Me)

        ' Each collection and pay object is replaced with a new empty instance, so nothing from an
        ' earlier employee carries over into this session.
        mcolSearchEmployeesForCompanys = New clsEmployeesForCompanys
        mcolClientCodeCompanies = New clsCompanys
        mcolEmployeeAdditions = New clsEmployeeAdditionDeductions
        mcolEmployeeDeductions = New clsEmployeeAdditionDeductions
        mcolEmployeeAEOs = New clsEmployeeAEOs
        Me.mObjPay = New clsPay
        Me.mObjPaySaved = New clsPay

        Me.mcolPayNIs = New clsPayNIs
        Me.mcolPayAdditions = New clsPayAdditionDeductions
        Me.mcolPayDeductions = New clsPayAdditionDeductions
        Me.mcolPayPensionFunds = New clsPayPensionFunds
        Me.mcolPayAEOs = New clsPayAEOs
        Me.mdtPayBenefitInKind = New IXVENOR.Datasets.Standard.dstPayBenefitInKind.tblPayBenefitInKindDataTable

        Me.mcolPayHolidays = New clsPayHolidays
        Me.mcolPayAbsences = New clsPayAbsences
        Me.mcolPaySAPs = New clsPaySAPs
        Me.mcolPaySMPs = New clsPaySMPs
        Me.mcolPaySPPs = New clsPaySPPs
        Me.mcolPaySicks = New clsPaySicks
        Me.mcolPayASPPs = New clsPayASPPs
        Me.mcolPaySharedPLs = New clsPaySharedPLs
        Me.mobjPAYEData = New clsPAYEData
        mrstCompanys = New ADODB.RecordsetClass

        mcolAutoEnrolHistorys = Nothing '  needs to be null for next check

        ' The company recordset is created and filled for the current user before PopulateForm
        ' runs.
        blnOK = ReturnCompaniesUserCanViewFaster(mrstCompanys, False)

        PopulateForm()
        SetReEnrolmentDate()

        ' mblnFirstTime is True only for the duration of this call, so EnableControls can tell the
        ' startup pass from later calls.
        mblnFirstTime = True
        EnableControls(False, False, False)
        mblnFirstTime = False

        ' When there is no current employee, nothing changes here. A current employee outside QPay
        ' mode is replaced by a new clsEmployee with PKEmployee -1 and LastPayStatus 3, and the
        ' controls are then enabled with True as the first argument.
        If gobjGlobalData.CurrentEmployee Is Nothing Then
        Else
            If Not gobjGlobalData.CurrentEmployee.QPayMode Then
                gobjGlobalData.CurrentEmployee = Nothing
                gobjGlobalData.CurrentEmployee = New clsEmployee
                gobjGlobalData.CurrentEmployee.PKEmployee = -1
                gobjGlobalData.CurrentEmployee.LastPayStatus = 3

                EnableControls(True, False, False)
            End If
        End If

        ' The menu is enabled before it is created. The two buttons are sent to the back of the
        ' z-order, so any control overlapping them draws on top.
        frmMDI.EnableMenu()
        frmMDI.CreateMenu()
        Me.cmdQPay.SendToBack()
        Me.cmdCyneTec.SendToBack()

' Reached only by falling through after a successful setup. Populated must be set before Dirty =
' False, because the Dirty setter ignores assignments while Populated is False.
Init_Exit:

        Me.Populated = True
        Me.Calculated = False
        Me.Dirty = False
        ' The tax-rebate flag is cleared along with the other per-calculation flags.
        mblnTaxRebateDue = False

        Exit Function

' Error path: it relabels the source when needed and then raises the error again, so Init_Exit is
' never reached after a failure.
Init_Err:

        With Err
            ' Only errors whose source is "GALNETEC" are relabelled with this method's name. Errors
            ' raised elsewhere keep their own source.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.Initialise"
            End If
            ' The original error number and description are kept, so the caller sees the same
            ' error with a possibly updated source.
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

End Class
