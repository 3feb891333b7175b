Option Strict Off
Option Explicit On

''' <summary>
''' The file names of the 2017-18 installation's data: the company, employee, pay, user, pay
''' detail, pension fund and general ledger tables (stored as FILE.MDB) and the settings file.
''' </summary>
Public Module ModuleConstants

    Public Const cgstrCO_TABLE_NAME As String = "Company"
    Public Const cgstrEMP_TABLE_NAME As String = "Employee"
    Public Const cgstrPAY_TABLE_NAME As String = "Pay"
    Public Const cgstrUSR_TABLE_NAME As String = "User"
    Public Const cgstrPD_TABLE_NAME As String = "PayDetail"
    Public Const cgstrPF_TABLE_NAME As String = "PensionFund"
    Public Const cgstrGL_TABLE_NAME As String = "GeneralLedger"
    Public Const cgstrINI_FILE_NAME As String = "payroll.ini"

End Module
