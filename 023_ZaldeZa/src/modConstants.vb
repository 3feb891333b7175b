' Holds the values shared by the forms: date and currency format strings, developer-mode switch
' names, the ini file name, pay frequency texts, per-type not-defined markers, log message markers
' and colour values. Most are compile-time constants. The colour values taken from system colours
' are public fields instead, set when the module is initialised, because a call to ColorTranslator
' cannot appear in a Const.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Module modConstants
	
	'   ************************************************************************
	
	' Module header
	'
	' Module              Data Types
	' Project             QTAC year end 2019
	' Description         Module to define all the public constants.
	'                     Definitions here are used by all the forms.
	'
	'   ************************************************************************
    
    Private Const mstr_MODULE_NAME As String = "modConstants"

    ''' <summary>
    ''' In a .NET format string MM is the month and yyyy a four-digit year, so day 5 of month 3
    ''' becomes 05/03 followed by the year; lowercase mm would mean minutes.
    ''' </summary>
    Public Const gstr_DATE_FORMAT As String = "dd/MM/yyyy"
    Public Const glng_DUMMY_INDEX As Long = 999999

    '   Developer Mode Settings
    Public Const gstr_DEVELOPER_MIGRATE_MSG As String = "c:\MIGRATE_MSG"
    Public Const gstr_DONOTWRITELOGFILE As String = "DONOTWRITELOGFILE"
    Public Const gstr_YEAREND_MSG As String = "YEARENDMSG"
    Public Const gstr_SKIPCHECKFILES As String = "SKIPCHECKFILES"

    Public Const gstr_INI_FILE_NAME As String = "payroll.ini"

    ''' <summary>
    ''' Capitals and hyphens are part of each value, so 2-weekly and 2 Weekly are different strings.
    ''' </summary>
    Public Const gstr_PAYFREQUENCY_WEEKLY As String = "Weekly"
    Public Const gstr_PAYFREQUENCY_MONTHLY As String = "Monthly"
    Public Const gstr_PAYFREQUENCY_2WEEKLY As String = "2-weekly"
    Public Const gstr_PAYFREQUENCY_4WEEKLY As String = "4-weekly"
    Public Const gstr_PAYFREQUENCY_QUARTERLY As String = "Quarterly"
    Public Const gstr_PAYFREQUENCY_HALF_YEARLY As String = "Half-Yearly"
    Public Const gstr_PAYFREQUENCY_ANNUAL As String = "Annual"

    Public Const gstr_APP_COMPANY_EXPORT_TITLE As String = "TorteTec2 Company Export Utility"
    Public Const gstr_FINAL_VERSION_NUMBER As String = "20.148.0"
    '   System defaults
    Public Const glng_NOT_DEFINED As Integer = -1
    Public Const gstr_NOT_DEFINED As String = ""
    Public Const gdbl_NOT_DEFINED As Double = 0
    Public Const gbln_NOT_DEFINED As Boolean = False

    '   String to identify a date field with no dates entered
    Public Const gstr_MICROSOFT_DEFAULT_DATE As String = "30/12/1899"
    Public Const gstr_AUDIT_USER_NAME As String = "YrEndMigration"
    Public Const gstr_DEFAULT_PATH As String = "C:\"
    '   Log file messaging
    Public Const gstr_LOG_MSG_FAIL As String = "*** NOTE ***"
    Public Const gstr_LOG_MSG_OK As String = "OK"
    Public Const gstr_LOG_MSG_NONE As String = "(None)"
    Public Const gstr_LOG_MSG_LEFT As String = "["
    Public Const gstr_LOG_MSG_RIGHT As String = "]"
    '   Identify payslip report by number for security checking
    Public Const lng_PAYSLIP_REPORT_NUMBER As Short = 15

    ''' <summary>
    ''' These values match the Windows locale constants for the user's default locale and for the
    ''' short-date separator setting.
    ''' </summary>
    Public Const glng_LOCALE_USER_DEFAULT As Integer = &H400
    Public Const glng_LOCALE_SDATE As Short = 29
    ''' <summary>
    ''' Each # is an optional digit and 0.00 forces two decimals, so 1234.5 formats as 1234.50 and 0
    ''' as 0.00, with no thousands separator.
    ''' </summary>
    Public Const gstr_CURRENCY_FORMAT As String = "################0.00"

	''' <summary>
	''' ToOle turns a system colour into an integer OLE colour, so these fields follow the Windows
	''' colour scheme in force when the module is initialised.
	''' </summary>
	Public glng_COLOUR_EDIT_FOREGROUND As Integer = System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.WindowText)
	Public glng_COLOUR_EDIT_BACKGROUND As Integer = System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window)

    ''' <summary>
    ''' A fixed value, unlike the system-based colour fields around it.
    ''' </summary>
    Public Const glng_COLOUR_DISPLAY_BACKGROUND As Integer = &HC0FFFF

	Public glng_COLOUR_DISPLAY_FOREGROUND As Integer = System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.WindowText)
	Public glng_COLOUR_ENABLED_FOREGROUND As Integer = System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.WindowText)
	Public glng_COLOUR_ENABLED_BACKGROUND As Integer = System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window)
	Public glng_COLOUR_DISABLED_FOREGROUND As Integer = System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.ControlText)
	Public glng_COLOUR_DISABLED_BACKGROUND As Integer = System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)
    Public Const glng_COLOUR_HIGHLIGHTED_BACKGROUND As Integer = &HC0FFFF

	Public glng_COLOUR_HIGHLIGHTED_FOREGROUND As Integer = System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.WindowText)

    ''' <summary>
    ''' OLE colour integers keep red in the low byte and blue in the high byte, so &amp;HFF&amp; is
    ''' red alone and &amp;HFFFF&amp; is red plus green, which gives yellow.
    ''' </summary>
    Public Const glng_COLOUR_BLACK As Integer = 0
    Public Const glng_COLOUR_GREEN As Integer = &HC000
    Public Const glng_COLOUR_AMBER As Integer = &H80FF&
    Public Const glng_COLOUR_RED As Integer = &HFF&

    Public Const glng_COLOUR_YELLOW As Integer = &HFFFF&

    Public Const glng_COLOUR_WHITE As Integer = &HFFFFFF
    Public Const glng_COLOUR_GREY As Integer = &H8000000F
    Public Const glng_COLOUR_SALMON As Integer = &H80C0FF
    Public Const glng_COLOUR_SUBCONTRACTOR As Integer = &H80
End Module
