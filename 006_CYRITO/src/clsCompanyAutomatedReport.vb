''' <summary>
''' Holds one report setting as plain auto-properties: Long keys and enumeration-like values plus a
''' few Boolean flags, with no logic. clsCompanyAutomatedReports keeps these records in a Visual
''' Basic Collection created when it is constructed. Add builds an empty record, stores it with or
''' without a string key and returns it to be filled in. Item, Count, Remove and Clear read or
''' change that same collection.
''' </summary>
Public Class clsCompanyAutomatedReport
    Private Const mstr_MODULE_NAME As String = "clsCompanyAutomatedReport"

    ''' <summary>
    ''' Long properties start at 0 and Booleans at False until set. No member of this class
    ''' validates or range-checks them.
    ''' </summary>
    Public Property PKCompanyAutomatedReport As Long
    Public Property FKCompany As Long
    Public Property ReportNumber As Long
    Public Property EnumAction As Long
    Public Property CheckingReport As Boolean
    Public Property FinalReport As Boolean
    Public Property FKLUPayFrequency As Long
    Public Property enmRecipient As Long
    Public Property FKCompanyAutomatedReportPreviousYear As Long
    Public Property FKPayrollGroup As Long
    Public Property enmGroupLevel1 As Long
    Public Property enmGroupLevel2 As Long
    Public Property enmGroupLevel3 As Long
    Public Property FKDivision As Long
    Public Property FKDepartment As Long
    Public Property FKLocation As Long
    Public Property RestrictToEmployeesWithinPayrollGroup As Boolean
End Class

Public Class clsCompanyAutomatedReports

    Private Const mstr_MODULE_NAME As String = "clsCompanyAutomatedReports"

    Private mcolCompanyAutomatedReport As Collection
    Public ReadOnly Property CollectionObj() As Collection
        Get
            CollectionObj = mcolCompanyAutomatedReport
        End Get
    End Property
    Public Function Add(Optional ByVal vstrKey As String = "") As clsCompanyAutomatedReport
        On Error GoTo ErrorHandler

        Dim pobjCompanyAutomatedReport As clsCompanyAutomatedReport

        pobjCompanyAutomatedReport = New clsCompanyAutomatedReport

        If Len(vstrKey) = 0 Then
            mcolCompanyAutomatedReport.Add(pobjCompanyAutomatedReport)
        Else
            mcolCompanyAutomatedReport.Add(pobjCompanyAutomatedReport, vstrKey)
        End If

        Add = pobjCompanyAutomatedReport
        pobjCompanyAutomatedReport = Nothing

        Exit Function
ErrorHandler:
        With Err
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsCompanyAutomatedReports.Add"
            End If
            .Raise(.Number, .Source, .Description)
        End With
    End Function
    ''' <summary>
    ''' An Integer argument picks a 1-based position and a String picks a key. An out-of-range index
    ''' or an unknown key makes the collection raise an error rather than return Nothing.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsCompanyAutomatedReport
        Get
            Item = mcolCompanyAutomatedReport.Item(vvntIndexOrKey)
        End Get
    End Property
    Public ReadOnly Property Count() As Integer
        Get
            Count = mcolCompanyAutomatedReport.Count
        End Get
    End Property
    Public Sub Remove(ByVal vvntIndexOrKey As Object)
        mcolCompanyAutomatedReport.Remove(vvntIndexOrKey)
    End Sub
    ''' <summary>
    ''' Removes from the last position down to 1 because each removal shifts later items forward.
    ''' Walking upward would skip items and run past the shrinking count. With 3 items it removes
    ''' positions 3, 2 and 1. On an empty collection the loop body never runs.
    ''' </summary>
    Public Sub Clear()
        Dim lngCount As Integer

        For lngCount = mcolCompanyAutomatedReport.Count To 1 Step -1
            mcolCompanyAutomatedReport.Remove(lngCount)
        Next
    End Sub

    Private Sub Class_Initialize_Renamed()
        mcolCompanyAutomatedReport = New Collection
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    Private Sub Class_Terminate_Renamed()
        Call Me.Clear()
        mcolCompanyAutomatedReport = Nothing
    End Sub
End Class
