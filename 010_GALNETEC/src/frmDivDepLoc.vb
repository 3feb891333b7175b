' Declares a designer-generated partial Windows Forms class: the constructor builds the base form
' and then calls InitializeComponent, and Dispose releases the component container before the base
' form. The control fields come in parallel sets of list box, text boxes, label and panel,
' alongside four tab pages, a list view, a tooltip and an open-file dialog. Private fields hold
' object and collection pairs, a typed data table and row, an ADO recordset and status flags.
Imports CYRITO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmDivDepLoc
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		' The base form is constructed first, so InitializeComponent runs against a fully
		' initialised Form.
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is False when called from a finalizer, where other managed objects must not be
		' touched, so the container is released only on an explicit dispose.
		If Disposing Then
			' The container can be Nothing, and calling Dispose on it would then throw.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' Runs for both values of Disposing so the base form always releases its own resources.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' WithEvents lets Handles clauses bind to this control, and assigning a new control to the
	''' field moves those handlers to it.
	''' </summary>
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents lstCompany As System.Windows.Forms.ListBox
	Public WithEvents txtDivisionGLCode As System.Windows.Forms.TextBox
	Public WithEvents txtDivisionShortCode As System.Windows.Forms.TextBox
	Public WithEvents lstDivision As System.Windows.Forms.ListBox
	Public WithEvents txtDivisionDescription As System.Windows.Forms.TextBox
	Public WithEvents lblDivisionGLCode As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents fraDivision As System.Windows.Forms.Panel
	Public WithEvents _lblFormLabel_0 As System.Windows.Forms.Label
	Public WithEvents _tabDivDepLocGL_TabPage0 As System.Windows.Forms.TabPage
	Public WithEvents txtDepartmentGLCode As System.Windows.Forms.TextBox
	Public WithEvents txtDepartmentShortCode As System.Windows.Forms.TextBox
	Public WithEvents lstDepartment As System.Windows.Forms.ListBox
	Public WithEvents txtDepartmentDescription As System.Windows.Forms.TextBox
	Public WithEvents lblDepartmentGLCode As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents fraDepartment As System.Windows.Forms.Panel
	Public WithEvents _tabDivDepLocGL_TabPage1 As System.Windows.Forms.TabPage
	Public WithEvents txtLocationGLCode As System.Windows.Forms.TextBox
	Public WithEvents txtLocationShortCode As System.Windows.Forms.TextBox
	Public WithEvents lstLocation As System.Windows.Forms.ListBox
	Public WithEvents txtLocationDescription As System.Windows.Forms.TextBox
	Public WithEvents lblLocationGLCode As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents fraLocation As System.Windows.Forms.Panel
	Public WithEvents _lblFormLabel_2 As System.Windows.Forms.Label
	Public WithEvents _tabDivDepLocGL_TabPage2 As System.Windows.Forms.TabPage
	Public WithEvents lvwGLCodes As System.Windows.Forms.ListView
	''' <summary>
	''' Friend limits access to this assembly, unlike the Public control fields.
	''' </summary>
	Friend WithEvents dlgBrowseOpen As System.Windows.Forms.OpenFileDialog
	Friend WithEvents tabPayrollGroup As System.Windows.Forms.TabPage
#End Region

#Region " Constants "

	Private Const mstr_MODULE_NAME As String = "frmDivDepLoc"
	''' <summary>
	''' As a Const, this flag changes only by editing and recompiling.
	''' </summary>
	Private Const mbln_DEBUG_MODE As Boolean = False

#End Region

#Region " Class Level Variables "

	''' <summary>
	''' Each entity is held as one current object plus its collection type.
	''' </summary>
	Private mobjCompany As clsCompany
	Private mcolCompanys As clsCompanys
	Private mobjDivision As clsDivision
	Private mcolDivisions As clsDivisions
	Private mobjDepartment As clsDepartment
	Private mcolDepartments As clsDepartments
	Private mobjLocation As clsLocation
	Private mcolLocations As clsLocations
	Private mobjGeneralLedger As clsGeneralLedger
	Private mcolGeneralLedgers As clsGeneralLedgers
	''' <summary>
	''' Typed table and row from the imported dataset, both Nothing until assigned.
	''' </summary>
	Private _dtPayrollGroup As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable
	Private _drPayrollGroup As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow

	''' <summary>
	''' ADO COM object, Nothing until assigned.
	''' </summary>
	Private mrstCompanys As ADODB.Recordset

	''' <summary>
	''' Boolean fields start False when the form is constructed.
	''' </summary>
	Private mblnDirty As Boolean
	Private mblnPopulated As Boolean
	Private mlngModificationMode As qgModificationModeEnum

	''' <summary>
	''' Starts at 0 until assigned.
	''' </summary>
	Private mlngStartPKCompany As Integer
	Private mblnUpdateTreeView As Boolean

#End Region 'Class Level Variables

End Class
