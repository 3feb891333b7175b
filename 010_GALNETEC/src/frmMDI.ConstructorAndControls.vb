' Holds the construction, teardown and control fields of a Windows Forms window with a main
' toolbar and a menu bar. The constructor runs the base Form setup and then InitializeComponent;
' the fields below stay Nothing until they are assigned. Dispose releases the components container
' and then always hands off to the base class. Every toolbar button and menu entry is declared
' WithEvents, so handlers written with Handles follow whichever object a field currently holds.
' Menu families are also declared as VB6-style ToolStripMenuItemArray fields, which let one
' handler serve numbered items and tell them apart by index.
Partial Friend Class frmMDI
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		' The base Form constructor has to finish before InitializeComponent runs, so the form's
		' own state exists when the designer code starts adding to it.
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is False when the call comes from the finalizer, and managed objects such as
		' components are then left alone because they may already have been finalized.
		If Disposing Then
			' components can be Nothing when nothing that needs disposal was registered, so it is
			' checked before use.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base call sits outside both If blocks so it runs on every path, including
		' finalization.
		MyBase.Dispose(Disposing)
	End Sub
	''' <summary>
	''' Because these fields are WithEvents, assigning a different button detaches Handles-based
	''' handlers from the old object and attaches them to the new one; setting a field to Nothing
	''' just detaches them.
	''' </summary>
	Public WithEvents tbrMain_Exit As System.Windows.Forms.ToolStripButton
	Public WithEvents tbrMain_LoadEmployee As System.Windows.Forms.ToolStripButton
	Public WithEvents tbrMain_OpenandPayEmployee As System.Windows.Forms.ToolStripButton
	Public WithEvents tbrMain_CloseEmployee As System.Windows.Forms.ToolStripButton
	Public WithEvents tbrMain_EmployeeMaintenance As System.Windows.Forms.ToolStripButton
	Public WithEvents tbrMain_AbsenceRecording As System.Windows.Forms.ToolStripButton
	Public WithEvents tbrMain_Payslips As System.Windows.Forms.ToolStripButton
	Public WithEvents tbrMain_Section As System.Windows.Forms.ToolStripButton
	Public WithEvents tbrMain As System.Windows.Forms.ToolStrip
	Public WithEvents ImageList1 As System.Windows.Forms.ImageList
	''' <summary>
	''' A ToolStripMenuItemArray raises one shared event for all items registered with it, and the
	''' handler reads the sender's index to tell which item fired, so renumbering items changes
	''' which branch runs.
	''' </summary>
	Public WithEvents mnuAdmin As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnuAdminDataConversion As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnuAdminPersonnelManager As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnuAdminPurge As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnuBatchMaintenance As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnuCompany As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnuCompanyBulk As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnuCompanyIR As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnuCompanySections As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnuEmployeeMaintenance As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnuFBI As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnuFile As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnuGlobaReports As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnuGlobalExceptionReports As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnuHelp As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnuMessage As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnuMessageReports As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnuPopupEmployeePrintYearEnd As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnuProExports As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnuProReports As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnuReportPayandBillReports As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnuStatusReports As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	''' <summary>
	''' Separators take places in the same numbered run as clickable items, so _mnuCompany_2 and
	''' _mnuCompany_4 are separators lying between items 1, 3 and 5.
	''' </summary>
	Public WithEvents _mnuFile_3 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuFileMenu As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnuCompany_1 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnuCompany_2 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents _mnuCompany_3 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnuCompany_4 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents _mnuCompany_5 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnuCompany_6 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnuCompany_7 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnuCompany_8 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents _mnuCompanyBulk_1 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnuCompanyBulk_2 As System.Windows.Forms.ToolStripMenuItem
	''' <summary>
	''' This entry carries a name in place of the number 3 that the rest of the _mnuCompanyBulk run
	''' would give it.
	''' </summary>
	Public WithEvents _mnuCompanyBulkPassword As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnuCompanyBulk_4 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnuCompanyBulk_5 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnuCompanyBulk_6 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnuCompany_9 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnuCompany_10 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents _mnuCompany_11 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnuCompany_12 As System.Windows.Forms.ToolStripSeparator
#End Region
End Class
