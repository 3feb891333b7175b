Option Strict Off
Option Explicit On

''' <summary>
''' The auto-enrolment values the migration resets on each employee.
''' </summary>
Module Declarations

    ''' <summary>
    ''' tblEmployee.lngenm3YearReenromentStatus; 0 is no status recorded yet.
    ''' </summary>
    Public Enum enm3YearReEnrolmentStatus
        ReEnrolmentNotDue = 0
    End Enum

    ''' <summary>
    ''' tblEmployee.lngPeriodAEAssessWorkersTurnedOn.
    ''' </summary>
    Public Enum enmPeriodAEAssessWorkersTurnedOn
        No = 0
    End Enum

End Module
