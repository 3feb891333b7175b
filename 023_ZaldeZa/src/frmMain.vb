' Main form of a step-by-step wizard: designer-declared group boxes hold each step's controls, and
' Back, Continue, Exit and Browse buttons sit inside them. The rest of the form is plain Windows
' Forms plumbing plus some form-level state: a company collection, the current and restart frame
' indexes, a section number and two populated flags. With Option Strict Off, late binding and
' narrowing conversions on these fields compile without explicit casts.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports CYRITO.clsCompanyBL
Imports IXVENOR.clsCompanyDAL
Imports GalneRen1819.modStringFunctions
Imports VALRAVAN.cP9XBL

#Region "Enumerations"

#End Region

#Region "Structures"

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Managed components are released only when Disposing is True; on the finalizer path
		' (False) they are left alone.
		If Disposing Then
			' components stays Nothing when the form holds no designer components, so this check
			' avoids a NullReferenceException.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base form's Dispose runs in both cases, whether or not Disposing is set.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents _cmdBack_3 As System.Windows.Forms.Button
	Public WithEvents cmdNo As System.Windows.Forms.Button
	Public WithEvents _cmdContinue_3 As System.Windows.Forms.Button
	Public WithEvents Label17 As System.Windows.Forms.Label
	Public WithEvents lblTaxCodeUplift1 As System.Windows.Forms.Label
	Public WithEvents lblTaxCodeUplift2 As System.Windows.Forms.Label
	Public WithEvents _fraWizard_3 As System.Windows.Forms.GroupBox
	Public WithEvents _cmdBack_1 As System.Windows.Forms.Button
	Public WithEvents _cmdBrowse_0 As System.Windows.Forms.Button
	Public WithEvents txtSourceFolder As System.Windows.Forms.TextBox
	Public WithEvents _cmdContinue_1 As System.Windows.Forms.Button
	Public WithEvents _cmdExit_1 As System.Windows.Forms.Button
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents lblLastYearsData1 As System.Windows.Forms.Label
	Public WithEvents lblLastYearsData2 As System.Windows.Forms.Label
	Public WithEvents _fraWizard_1 As System.Windows.Forms.GroupBox
	Friend WithEvents lblMessage As System.Windows.Forms.Label
	Friend WithEvents fraSection As System.Windows.Forms.GroupBox
	Friend WithEvents cboSection As System.Windows.Forms.ComboBox
	Friend WithEvents txtDescription As System.Windows.Forms.TextBox
	Friend WithEvents chkAllPayFrequencys As System.Windows.Forms.CheckBox
	Friend WithEvents radNoPensionChange As System.Windows.Forms.RadioButton
	Friend WithEvents rad8PercentTotalContribution As System.Windows.Forms.RadioButton
	Friend WithEvents rad5PercentTotalContribution As System.Windows.Forms.RadioButton
	Friend WithEvents Label35 As System.Windows.Forms.Label
	Friend WithEvents Label34 As System.Windows.Forms.Label
	Friend WithEvents Label33 As System.Windows.Forms.Label
	Friend WithEvents Label27 As System.Windows.Forms.Label
	Friend WithEvents Label26 As System.Windows.Forms.Label
	Friend WithEvents Label20 As System.Windows.Forms.Label
	Friend WithEvents lnkAEUplift As System.Windows.Forms.LinkLabel
#End Region 

#Region "Constants"
	Const mstr_MODULE_NAME As String = "frmMain"
#End Region

#Region "Attributes"
	Private mcolCompanys As QTAC1718BLEOY.clsCompanys
	''' <summary>
	''' The current frame uses the QFrameIndex enum, while the restart frame below uses a separate
	''' FrameIndexNew enum.
	''' </summary>
	Private mlngFrameIndex As modEnums.QFrameIndex
	''' <summary>
	''' Both populated flags start as False until code sets them.
	''' </summary>
	Private mblnCompaniesPopulated As Boolean
	''' <summary>
	''' In VB.NET, Long is a 64-bit integer.
	''' </summary>
	Private mlngSection As Long
	''' <summary>
	''' Dim at class level makes this field Private, like its neighbours.
	''' </summary>
	Dim mblnPopulated As Boolean

	'frame index following an exception or similar has forced the program back to the start
	Private mlngFrameIndexNew As modEnums.FrameIndexNew = modEnums.FrameIndexNew.None
#End Region

End Class
