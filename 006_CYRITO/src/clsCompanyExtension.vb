''' <summary>
''' Holds one record of settings as plain auto-properties: a long run of Boolean switches, one
''' Double and several Long values including keys, with no logic. clsCompanyExtensions keeps such
''' records in a Visual Basic Collection built in its constructor. Add creates an empty record,
''' stores it and returns it for the caller to fill in. Item, Count, Remove and Clear then act on
''' that same collection by 1-based position or string key.
''' </summary>
Public Class clsCompanyExtension
    Private Const mstr_MODULE_NAME As String = "clsCompanyExtension"

    Public Property PKCompanyExtension As Long
    Public Property FKCompany As Long
    Public Property AutoRepPayFreq As Long
    Public Property AutoRepPayPeriod As Long
    Public Property Payslip As Boolean
    Public Property CalculationAudit As Boolean
    Public Property EeDetailedAEOs As Boolean
    Public Property EeDecBalances As Boolean
    Public Property EeP11NIC As Boolean
    Public Property EeP11Tax As Boolean
    Public Property EeP11Combo As Boolean
    Public Property EeAbsenceByDate As Boolean
    Public Property EeAbsenceByType As Boolean
    Public Property StatutoryYTD As Boolean
    Public Property TaxYTD As Boolean
    Public Property NIYTD As Boolean
    Public Property StudentLoanYTD As Boolean
    Public Property IRRemittance As Boolean
    Public Property IRRemittanceYTD As Boolean
    Public Property AddDedAnalysis As Boolean
    Public Property AddDedAnalysisYTD As Boolean
    Public Property PayrollSummary As Boolean
    Public Property PayrollSummaryYTD As Boolean
    Public Property CompDivDepLocTotals As Boolean
    Public Property CompDivDepLocTotalsYTD As Boolean
    Public Property PensionSummary As Boolean
    Public Property PensionSummaryYTD As Boolean
    Public Property PensionDetails As Boolean
    Public Property PensionDetailsYTD As Boolean
    Public Property PaymentSummary As Boolean
    Public Property AbsenceByPayPeriod As Boolean
    Public Property AbsenceByPayPeriodYTD As Boolean
    Public Property CoinAnalysis As Boolean
    Public Property CashReceiptList As Boolean
    Public Property AverageHours As Boolean
    Public Property HolidayCredits As Boolean
    Public Property DetailedHolidayCredits As Boolean
    Public Property BACSAuthorisation As Boolean
    Public Property DepartmentalCosting As Boolean
    Public Property DepartmentalCostingTotals As Boolean
    Public Property EeCostReport As Boolean
    Public Property PensionYTDSummary As Boolean
    Public Property ReconcilliationReport As Boolean
    Public Property PayslipSummary As Boolean
    Public Property EeAddressList As Boolean
    ''' <summary>
    ''' Declared Double rather than Long, unlike its neighbours. This class neither rounds nor
    ''' checks it.
    ''' </summary>
    Public Property ContractorUTR As Double
    Public Property NextCISDue As Long
    Public Property Costings As Long
    Public Property ShowRetainedHolidayPay As Boolean
    Public Property BACSListDates As Boolean
    Public Property EmployeeList As Boolean
    Public Property ChequeList As Boolean
    Public Property BACSList As Boolean
    Public Property EmployeeDetailList As Boolean
    Public Property AEOSummary As Boolean
    Public Property AutopayList As Boolean
    Public Property FKCompanyExtensionPreviousYear As Long
End Class

Public Class clsCompanyExtensions

    Private Const mstr_MODULE_NAME As String = "clsCompanyExtensions"

    ''' <summary>
    ''' Shared with callers through CollectionObj, which returns this very object rather than a
    ''' copy. Keys added or items removed through it change what Count and Item report here.
    ''' </summary>
    Private mcolCompanyExtension As Collection
    Public ReadOnly Property CollectionObj() As Collection
        Get
            CollectionObj = mcolCompanyExtension
        End Get
    End Property
    ''' <summary>
    ''' An empty vstrKey stores the record unkeyed, so it can be reached only by position. Any other
    ''' string becomes its key. Collection keys match without regard to case, so "A1" and "a1"
    ''' collide and the second Add raises an error.
    ''' </summary>
    Public Function Add(Optional ByVal vstrKey As String = "") As clsCompanyExtension
        On Error GoTo ErrorHandler

        Dim pobjCompanyExtension As clsCompanyExtension

        pobjCompanyExtension = New clsCompanyExtension

        If Len(vstrKey) = 0 Then
            mcolCompanyExtension.Add(pobjCompanyExtension)
        Else
            mcolCompanyExtension.Add(pobjCompanyExtension, vstrKey)
        End If

        Add = pobjCompanyExtension
        pobjCompanyExtension = Nothing

        Exit Function
' The error is re-raised rather than swallowed. A failed Collection.Add leaves the collection
' unchanged, and the caller gets the error instead of a record.
ErrorHandler:
        With Err
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsCompanyExtensions.Add"
            End If
            .Raise(.Number, .Source, .Description)
        End With
    End Function
    Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsCompanyExtension
        Get
            Item = mcolCompanyExtension.Item(vvntIndexOrKey)
        End Get
    End Property
    Public ReadOnly Property Count() As Integer
        Get
            Count = mcolCompanyExtension.Count
        End Get
    End Property
    ''' <summary>
    ''' Removing by position moves every later item down by one, so positions saved earlier go
    ''' stale. Keys stay valid.
    ''' </summary>
    Public Sub Remove(ByVal vvntIndexOrKey As Object)
        mcolCompanyExtension.Remove(vvntIndexOrKey)
    End Sub
    Public Sub Clear()
        Dim lngCount As Integer

        For lngCount = mcolCompanyExtension.Count To 1 Step -1
            mcolCompanyExtension.Remove(lngCount)
        Next
    End Sub

    ''' <summary>
    ''' Runs from New, so the collection exists before any other member is used.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        mcolCompanyExtension = New Collection
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    Private Sub Class_Terminate_Renamed()
        Call Me.Clear()
        mcolCompanyExtension = Nothing
    End Sub
End Class
