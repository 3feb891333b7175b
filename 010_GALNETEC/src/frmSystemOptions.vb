' Declares the controls of a system options dialog with a general tab and a PDF file name and path
' tab, plus the form's constants and private state fields. The constructor calls
' InitializeComponent to build the controls, and Dispose releases the components container before
' handing off to the base form. Option Strict On forbids implicit narrowing and late binding, so
' values read from the text boxes must be converted explicitly, and Option Compare Binary makes
' string comparisons case-sensitive and ordinal.
Option Compare Binary
Option Explicit On
Option Strict On

Imports DataTransferDefinitions
Imports Microsoft.VisualBasic
Imports GovTalkGateway
Imports CYRITO
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSystemOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds designer components that are not controls, such as the tooltip; it stays Nothing if
    ''' none were created, which is why Dispose checks it first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' ToolTip1 and cdlDatabaseFileOpen are declared without WithEvents, so no Handles clause can
    ''' attach to their events and any handlers for them must be added with AddHandler.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets event handlers bind through Handles clauses, and reassigning one of these
    ''' fields moves those handlers onto the new control.
    ''' </summary>
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdSearch As System.Windows.Forms.Button
    Public WithEvents txtDatabase As System.Windows.Forms.TextBox
    Public WithEvents txtReportTimeDelay As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents fraNumOfCompanies As System.Windows.Forms.GroupBox
    Public cdlDatabaseFileOpen As System.Windows.Forms.OpenFileDialog
    Public WithEvents lblFormLabel As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents picProgress As System.Windows.Forms.PictureBox
    Public WithEvents txtMinimumPasswordLength As System.Windows.Forms.TextBox
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents TextBox4 As System.Windows.Forms.TextBox
    Public WithEvents TextBox3 As System.Windows.Forms.TextBox
    Public WithEvents TextBox2 As System.Windows.Forms.TextBox
    Public WithEvents TextBox1 As System.Windows.Forms.TextBox
    Public WithEvents txtEP32PDFFilenameFormat As System.Windows.Forms.TextBox
    Public WithEvents txtEP45PDFFilenameFormat As System.Windows.Forms.TextBox
    Public WithEvents txtEP60PDFFilenameFormat As System.Windows.Forms.TextBox
    Public WithEvents txtEPayslipPDFFilenameFormat As System.Windows.Forms.TextBox
    Public WithEvents txtP32pdf As System.Windows.Forms.TextBox
    Public WithEvents txtEP45pdf As System.Windows.Forms.TextBox
    Public WithEvents txtP32EmailSubject As System.Windows.Forms.TextBox
    Public WithEvents txtP45EmailSubject As System.Windows.Forms.TextBox
    Public WithEvents txtP60EmailSubject As System.Windows.Forms.TextBox
    Public WithEvents txtEP60pdf As System.Windows.Forms.TextBox
    Public WithEvents txtPayslipEmailSubject As System.Windows.Forms.TextBox
    Public WithEvents txtPayslipPDFPayslipsFolder As System.Windows.Forms.TextBox
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents lnkPDFFileFormat As System.Windows.Forms.LinkLabel
    Public WithEvents TextBox5 As System.Windows.Forms.TextBox
    Public WithEvents txtOtherReportsPDFFilenameFormat As System.Windows.Forms.TextBox
    Public WithEvents cmdBrowsePDFReports As System.Windows.Forms.Button
    Public WithEvents txtPDFReports As System.Windows.Forms.TextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents lblFolderInfo As System.Windows.Forms.Label
    Public WithEvents cboAutomatedReportsExportFolderStructure As System.Windows.Forms.ComboBox
    Public WithEvents TextBox6 As System.Windows.Forms.TextBox
    Public WithEvents btnBrowseAutomatedReportsPDFFilePath As System.Windows.Forms.Button
    Public WithEvents txtAutomatedReportsPDFFilePath As System.Windows.Forms.TextBox
    Public WithEvents Label11 As System.Windows.Forms.Label
    ''' <summary>
    ''' The tab control is the container that holds the two tab pages, and each page carries its own
    ''' group box.
    ''' </summary>
    Public WithEvents tabSystemOptions As System.Windows.Forms.TabControl
    Public WithEvents tabGeneral As System.Windows.Forms.TabPage
    Public WithEvents tabPDFFileNameAndPath As System.Windows.Forms.TabPage
    Public WithEvents grpGeneral As System.Windows.Forms.GroupBox
    Public WithEvents grpPDFFileNameAndPath As System.Windows.Forms.GroupBox
    Public WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents TextBox9 As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents chkDisablePayForAllUsers As System.Windows.Forms.CheckBox

	''' <summary>
	''' Constants are compiled into every place that uses them, so changing a value here changes all
	''' those uses at once.
	''' </summary>
	Private Const mstr_MODULE_NAME As String = "frmSystemOptions"
	
	Private Const mbln_DEBUG_MODE As Boolean = False

    ''' <summary>
    ''' These are fixed literal labels; the leading underscore is part of each name as declared.
    ''' </summary>
    Private Const _str_PDF_REPORTS As String = "PDF Reports"
	Private Const _str_PDF_PAYSLIPS As String = "Payslip"
	Private Const _str_PDF_EP60S As String = "EP60"
	Private Const _str_PDF_EP45S As String = "EP45"
	Private Const _str_PDF_P32S As String = "P32"

	Private Const _str_PDF_AUTOMATED_REPORTS As String = "Automated Reports"
	
	''' <summary>
	''' Boolean fields start as False and the Integer field starts as 0, so this state is clear
	''' until code in the class sets it.
	''' </summary>
	Private mblnDirty As Boolean
	Private mblnDirtyP45 As Boolean
	Private mblnPopulated As Boolean
	
	Private mlngStartPKCompany As Integer
	
	''' <summary>
	''' Typed with the modEnums enumeration, so under Option Strict any Integer value must be cast
	''' before it can be stored here.
	''' </summary>
	Private mlngModificationMode As modEnums.qgModificationModeEnum
	
	''' <summary>
	''' Starts as Nothing rather than an empty string, so code reading it before assignment must
	''' allow for Nothing.
	''' </summary>
	Private mstrDatabaseFileSpec As String
	
	''' <summary>
	''' Starts as Nothing until an instance is assigned, so member calls made before then would
	''' throw NullReferenceException.
	''' </summary>
	Private mobjConfiguration As CYRITO.clsConfiguration

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only for an explicit Dispose call; on the finalizer path managed
        ' objects may already be collected and must not be touched.
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Called on both paths so the base Form always releases its window handle and child
        ' controls.
        MyBase.Dispose(Disposing)
    End Sub

End Class
