''' <summary>
''' Holds one record's week number, its start, end and pay dates, and Long keys, as plain
''' auto-properties with no logic.
''' </summary>
Public Class clsCompanyFourWeek
    Private Const mstr_MODULE_NAME As String = "clsCompanyFourWeek"

    Public Property PKCompanyFourWeek As Long
    Public Property FKCompany As Long
    Public Property WeekNumber As Long
    Public Property WeekStartDate As Date
    Public Property WeekEndDate As Date
    Public Property PayDate As Date
    Public Property FKCompanyFourWeekPreviousYear As Long
End Class
