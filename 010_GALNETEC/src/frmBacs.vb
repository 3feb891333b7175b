' Designer-generated partial form that declares the controls for a settings screen: radio buttons
' selecting one output format, text boxes for numbers, references and narratives, a masked
' processing field, and a group of payment-type options. The constructor builds the controls
' through InitializeComponent before anything can use them, and Dispose releases the components
' container before handing off to the base form. A module-name constant and a Boolean mode flag
' are the only non-control fields.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmBACS
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets handlers bind to these controls with Handles clauses; Public access lets
    ''' other code read the entered values directly.
    ''' </summary>
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents txtReference As System.Windows.Forms.TextBox
    Public WithEvents txtSequenceNumber As System.Windows.Forms.TextBox
    Public WithEvents txtBureauBacsNumber As System.Windows.Forms.TextBox
    Public WithEvents txtCompBacsNo As System.Windows.Forms.TextBox
    Public WithEvents txtSubmissionNo As System.Windows.Forms.TextBox
    Public WithEvents txtSectionNo As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Radio buttons sharing one parent container are mutually exclusive, so at most one of these
    ''' format options in a container is checked at a time.
    ''' </summary>
    Public WithEvents optBACSApacs18 As System.Windows.Forms.RadioButton
    Public WithEvents optBACSCrownLine As System.Windows.Forms.RadioButton
    Public WithEvents optBACSNatWestBankLine As System.Windows.Forms.RadioButton
    Public WithEvents optBACSNatWest As System.Windows.Forms.RadioButton
    Public WithEvents chkChapsAdvice As System.Windows.Forms.CheckBox
    Public WithEvents txtCHAPSNarrative As System.Windows.Forms.TextBox
    Public WithEvents optBACSRoyLine As System.Windows.Forms.RadioButton
    Public WithEvents optBACSLloyds As System.Windows.Forms.RadioButton
    Public WithEvents txtRemitters As System.Windows.Forms.TextBox
    Public WithEvents txtBeneficiary As System.Windows.Forms.TextBox
    Public WithEvents optBACSHOBS As System.Windows.Forms.RadioButton
    Public WithEvents optBACSHexagon As System.Windows.Forms.RadioButton
    Public WithEvents optBACSPT2000 As System.Windows.Forms.RadioButton
    Public WithEvents optBACSAIB As System.Windows.Forms.RadioButton
    Public WithEvents optBACSHSBC As System.Windows.Forms.RadioButton
    Public WithEvents optBACSWebBACS As System.Windows.Forms.RadioButton
    Public WithEvents optBACSBarclays As System.Windows.Forms.RadioButton
    Public WithEvents optBACSStandard As System.Windows.Forms.RadioButton
    Public WithEvents optBACNone As System.Windows.Forms.RadioButton
    Public WithEvents optBACSBACSGENIE As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' MaskedTextBox rejects keystrokes that do not fit its Mask pattern, so this value arrives
    ''' already constrained in shape.
    ''' </summary>
    Public WithEvents mecProcessing As System.Windows.Forms.MaskedTextBox
    Public WithEvents lblReference As System.Windows.Forms.Label
    Public WithEvents lblSequenceNumber As System.Windows.Forms.Label
    Public WithEvents lblBureauBacsNumber As System.Windows.Forms.Label
    Public WithEvents lblCompBacsNo As System.Windows.Forms.Label
    Public WithEvents lblSubmission As System.Windows.Forms.Label
    Public WithEvents lblSectionNumber As System.Windows.Forms.Label
    Public WithEvents lblChapsAdvice As System.Windows.Forms.Label
    Public WithEvents lblCHAPSPayment As System.Windows.Forms.Label
    Public WithEvents lblBeneficiary As System.Windows.Forms.Label
    Public WithEvents lblRemitters As System.Windows.Forms.Label
    Friend WithEvents txtTemplateRef As System.Windows.Forms.TextBox
    Friend WithEvents lblTemplateRef As System.Windows.Forms.Label
    ''' <summary>
    ''' A GroupBox forms its own radio-button group, so the options inside it can be checked
    ''' independently of the format options outside it.
    ''' </summary>
    Friend WithEvents fraPaymentType As System.Windows.Forms.GroupBox
    Friend WithEvents optBulk As System.Windows.Forms.RadioButton
    Friend WithEvents optUrgent As System.Windows.Forms.RadioButton
    Friend WithEvents optStandard As System.Windows.Forms.RadioButton
    Friend WithEvents chkBankofAmerica As System.Windows.Forms.CheckBox
    Friend WithEvents grpPayType As System.Windows.Forms.GroupBox
    Friend WithEvents radC As System.Windows.Forms.RadioButton
    Friend WithEvents RadF As System.Windows.Forms.RadioButton
    Friend WithEvents radB As System.Windows.Forms.RadioButton
    Friend WithEvents chkIncludeSUN As System.Windows.Forms.CheckBox
    Friend WithEvents txtPaymentReference As System.Windows.Forms.TextBox
    Friend WithEvents lblPaymentReference As System.Windows.Forms.Label

    ''' <summary>
    ''' Every control field stays Nothing until InitializeComponent runs, so this call has to come
    ''' before any code touches the controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only for an explicit Dispose call, so managed components are released
        ' only then. The Nothing check covers a form that registered no components.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call runs on both paths, so the form's own resources are released even when
        ' Disposing is False.
        MyBase.Dispose(Disposing)
    End Sub
#End Region

    Const mstr_MODULE_NAME As String = "frmBacs"
    ''' <summary>
    ''' Starts as False. Nothing in this code assigns it, so any change to it happens elsewhere.
    ''' </summary>
    Private mblnBacsMode As Boolean
End Class
