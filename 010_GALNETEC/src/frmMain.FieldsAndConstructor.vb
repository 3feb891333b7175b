Imports IXVENOR.Datasets.Standard
Imports TelreNia

Imports VALRAVAN.clsPension
Imports VALRAVAN
Imports VALRAVAN.clsAnnualSeasonal
Imports VALRAVAN.frmMenu
Imports BraneLia.BLL.Pension

#Region "frmMain 2/2 - Class Definition - Page 1 of 17"
'----------------------------------------------------------------
' frmMain Class Module - Page 1 of 17
'----------------------------------------------------------------
'   Last saved 11.33 - 13/12/00
'----------------------------------------------------------------
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form
#End Region
#Region "frmMain 2/2 - Declarations - Page 1 of 17"
    '----------------------------------------------------------------
    '   see Page 2 onwards for further code
    '----------------------------------------------------------------

    'Note 22/06/09   To find a procedure in this file, examine it in the other file frmMain.vb,
    'and remember the procedure name, eg frmMain_Load
    'Then say, for example, frmMain_Load  Ctrl-F followed by Shift-Ctrl-F for a few matching lines documented inline
    'Then exit the code references in the source file ie Shift-F7 repeatedly
    'Then you will by default find the procedure name (in this case frmMain_Load)
    'in the same environment as the references you just found.

    'Boolean to identify whether new company is third NIC at time of the NIC code being changed.
    Dim mblnDirectorJustChangedToThirdNICode As Boolean = False


    'Recordsets of information required by form
    ' Object name format is "mdt"-"File Name"
    '----------------------------------------------------------------
    'Non-database recordsets

    'BIK etc calculation details

    Dim mdtPayBenefitInKind As New dstPayBenefitInKind.tblPayBenefitInKindDataTable
    ''' <summary>
    ''' This is an in-memory table with no database behind it. It starts empty for each new form, so
    ''' benefit-in-kind rows do not carry over between form instances.
    ''' </summary>
    Dim mdtPayCarBenefitInKind As New dstPayCarBenefitInKind.tblPayCarBenefitInKindDataTable

    'Form Variable Declarations
    ' Object name format is "mint"/"mdbl"/"mstr"/"mcur"/"mdtm"-"User Def Name"
    '----------------------------------------------------------------
    Dim mblnFirstTime As Boolean = False

    'Recordsets for use only when cancelling a transaction
    '----------------------------------------------------------------

    'Autoenrolment
    Dim mobjAutoEnrolHistoryCancel As New CYRITO.clsAutoEnrolHistory

    ''' <summary>
    ''' This object is created along with the form, so it is never Nothing when a cancellation first
    ''' uses it.
    ''' </summary>
    Dim mobjPayPensionCancel As New CYRITO.clsPayPensionFund

    '----------------------------------------------------------------
    ' Form Wide Flags

    Dim mblnAbortCalculationForNextCheck As Boolean = False

    'When using refund of holiday pay functionality, the process deducts pension already paid in the past from the refund of holiday pay.
    'So we set this flag to tell the calculations to recalculate salary sacrifice pension. 
    'This is on the rare occasion where a client pays the whole of their pay and pension earlier (eg in the previous tax year) and then part of the pay was later refunded, with the refund of holiday pay functionality.
    Dim mblnRefundSalarySacPension As Boolean = False

    'ECP 2010 To determine whether this client is to get E&J this period.
    Dim mblnEJThisPeriod As Boolean = False


    '----------------------------------------------------------------
#End Region

    ''' <summary>
    ''' With Just My Code on, the debugger steps over this constructor, so breakpoints are needed to
    ''' stop in the MDI setup below.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'Add any initialization after the InitializeComponent() call.
        InitializeComponent()
        ' Setting MdiParent throws unless frmMDI is an MDI container, so frmMDI must be set up as
        ' one before any frmMain is created; this form then shows inside frmMDI, not as a
        ' top-level window.
        Me.MdiParent = frmMDI

        ' Constructing this form also shows frmMDI, so creating a frmMain brings up the MDI window
        ' even if it was hidden. Show on a window that is already visible does no harm.
        frmMDI.Show()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Owned components are released only on an explicit Dispose, not during finalization. The
        ' base call below runs in both cases and must stay last.
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    ''' <summary>
    ''' These WithEvents fields carry the Handles-clause wiring. Assigning a new control to one
    ''' moves its event handlers to the new control and detaches them from the old one.
    ''' </summary>
    Public WithEvents cmdViewNote As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdMultiPeriod As System.Windows.Forms.Button
    Public WithEvents cmdCalculate As System.Windows.Forms.Button
    Public WithEvents cmdReset As System.Windows.Forms.Button
    Public WithEvents cmdNIRefund As System.Windows.Forms.Button
    Public WithEvents mecDirectorStartDate As System.Windows.Forms.MaskedTextBox
    Public WithEvents chkDirector As System.Windows.Forms.CheckBox
    Public WithEvents chkNIHoliday As System.Windows.Forms.CheckBox
    Public WithEvents cmdBFNIC As System.Windows.Forms.Button
    Public WithEvents cboNICCode As System.Windows.Forms.ComboBox
    Public WithEvents _lblFormLabel_23 As System.Windows.Forms.Label
    Public WithEvents lblNIHoliday As System.Windows.Forms.Label
    Public WithEvents _lblFormLabel_19 As System.Windows.Forms.Label
    Public WithEvents _lblFormLabel_18 As System.Windows.Forms.Label
    Public WithEvents fraNIC As System.Windows.Forms.GroupBox
    Public WithEvents txtThisEmpTaxPaid As System.Windows.Forms.TextBox
    Public WithEvents txtThisEmpTaxableGross As System.Windows.Forms.TextBox
    Public WithEvents lblThisEmpTaxGrs As System.Windows.Forms.Label
    Public WithEvents _lblFormLabel_17 As System.Windows.Forms.Label
    Public WithEvents fraThisEmployment As System.Windows.Forms.GroupBox
    Public WithEvents txtP45TaxPaid As System.Windows.Forms.TextBox
    Public WithEvents txtP45TaxableGross As System.Windows.Forms.TextBox
    Public WithEvents lblP45TaxGrs As System.Windows.Forms.Label
    Public WithEvents _lblFormLabel_15 As System.Windows.Forms.Label
    Public WithEvents fraP45 As System.Windows.Forms.GroupBox
    Public WithEvents fraBFPayAndTax As System.Windows.Forms.GroupBox
    Public WithEvents mecPayslipDate As System.Windows.Forms.MaskedTextBox
    Public WithEvents txtPayAtWM As System.Windows.Forms.TextBox
    Public WithEvents chkPayRebate As System.Windows.Forms.CheckBox
    Public WithEvents txtPayWeeks As System.Windows.Forms.TextBox
    Public WithEvents txtTaxAtWM As System.Windows.Forms.TextBox
    Public WithEvents chkW1M1 As System.Windows.Forms.CheckBox
    Public WithEvents txtTaxCode As System.Windows.Forms.TextBox
    Public WithEvents lblPayatWM As System.Windows.Forms.Label
    Public WithEvents lblW1M1 As System.Windows.Forms.Label
    Public WithEvents _lblFormLabel_20 As System.Windows.Forms.Label
    Public WithEvents lblPayWeeks As System.Windows.Forms.Label
    Public WithEvents lblTaxAtWM As System.Windows.Forms.Label
    Public WithEvents _lblFormLabel_11 As System.Windows.Forms.Label

End Class
#Region "frmMain 2/2 - End of Class Module - Page 1 of 17"
'----------------------------------------------------------------
' End of File - Page 1 of 17
'----------------------------------------------------------------
#End Region
