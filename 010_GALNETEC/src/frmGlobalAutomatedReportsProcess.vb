' Declares a Windows Forms window whose controls include stacked step panels, a company list box,
' pay-frequency and report-type radio buttons, start, end, section and payroll-group combo boxes,
' a results grid, a dismissible notification panel and a save-file dialog. It also holds SQL
' Server data-access objects that start from the shared connection string. The constructor builds
' the controls through InitializeComponent, and Dispose releases the designer's component
' container before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmGlobalAutomatedReportsProcess
    Inherits System.Windows.Forms.Form

    'Windows Form Designer required by the form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so that handlers written with a Handles clause stay attached when the
    ''' designer assigns these controls.
    ''' </summary>
    Friend WithEvents pnlHeading_ph1 As System.Windows.Forms.Panel
    Friend WithEvents pnlStep1 As System.Windows.Forms.Panel
    Friend WithEvents pnlStep2 As System.Windows.Forms.Panel
    Friend WithEvents lstCompanies As System.Windows.Forms.ListBox
    Friend WithEvents pnlStep3 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents lblPayPeriod As System.Windows.Forms.Label
    Friend WithEvents cboStart As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' These pay-frequency radio buttons and the ones declared with radAnnually below are separate
    ''' fields; Windows Forms treats radio buttons as one exclusive group only when they share a
    ''' parent container.
    ''' </summary>
    Friend WithEvents radFourWeekly As System.Windows.Forms.RadioButton
    Friend WithEvents radTwoWeekly As System.Windows.Forms.RadioButton
    Friend WithEvents radMonthly As System.Windows.Forms.RadioButton
    Friend WithEvents radWeekly As System.Windows.Forms.RadioButton
    Friend WithEvents lblPeriodSending As System.Windows.Forms.Label
    Friend WithEvents dgvAutomatedReports As System.Windows.Forms.DataGridView
    Friend WithEvents lblSelectCompanies As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents radAllReports As System.Windows.Forms.RadioButton
    Friend WithEvents radCheckingReports As System.Windows.Forms.RadioButton
    Friend WithEvents radFinalisedReport As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlContainer As System.Windows.Forms.Panel
    Friend WithEvents pnlNotification As System.Windows.Forms.Panel
    Friend WithEvents lnkNotificationDetails As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkClose As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents lblFirstElement As System.Windows.Forms.Label
    Friend WithEvents cboSection As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboEnd As System.Windows.Forms.ComboBox
    Friend WithEvents radAnnually As System.Windows.Forms.RadioButton
    Friend WithEvents radHalfYearly As System.Windows.Forms.RadioButton
    Friend WithEvents radQuarterly As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents pnlPayrollGroup As System.Windows.Forms.Panel
    Friend WithEvents lblPayrollGroupWarning As System.Windows.Forms.Label
    Friend WithEvents cboPayrollGroup As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dlgSaveResults As System.Windows.Forms.SaveFileDialog

#Region "Module level Declarations"
    'module level declarations
    Private mstrConnection As String = gobjGlobalData.ConnectionString
    ''' <summary>
    ''' A single DataSet is created with the form and kept for its whole lifetime.
    ''' </summary>
    Dim data As New DataSet
    Private connection As SqlClient.SqlConnection
    Private masterDataAdapter As SqlClient.SqlDataAdapter
    ''' <summary>
    ''' A SqlCommandBuilder derives insert, update and delete commands for its adapter from that
    ''' adapter's select command.
    ''' </summary>
    Private commandbuilder As SqlClient.SqlCommandBuilder
    ''' <summary>
    ''' Declared without an As clause, so the field is typed Object, not Boolean.
    ''' </summary>
    Private mblnPopulated = False
    ''' <summary>
    ''' Stays Nothing until a list is assigned.
    ''' </summary>
    Dim mlsCompanyAttachmentLocations As List(Of CompanyPDFLocation)

    Dim mblnPayslipReport As Boolean = False

    Dim mobjSelection As GalneRen.Payroll.clsSelectionActivity
#End Region

    Public Sub New()
        'This call is required by the designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from finalization, so managed objects are
            ' left alone; components is Nothing when the designer added nothing that needs a
            ' container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is still disposed even if disposing the container
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
