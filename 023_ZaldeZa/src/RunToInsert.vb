Option Strict Off
Option Explicit On

''' <summary>
''' What the RTI submission does after a payslip run and after a P32, per user and company
''' (tblUserCompany.lngRTIActionAfterPayslip and lngRTIActionAfterP32): 1 files by internet, 2
''' prints and files, 0 sends nothing.
''' </summary>
Module RunToInsert

    Public Enum ActionAfterPayslip
        DoNotSendPayslips = 0
    End Enum

    Public Enum ActionAfterP32
        DoNotSendP02 = 0
    End Enum

End Module
