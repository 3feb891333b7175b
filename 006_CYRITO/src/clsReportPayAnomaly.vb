''' <summary>
''' Holds one anomaly line for a report: a Long key; employee, staff number, anomaly text, company
''' name, client code and extended company name as Strings; and a Long FKUser. Each property stores
''' or returns its field with no checks.
''' </summary>
Public Class clsReportPayAnomaly
Private Const mstr_MODULE_NAME As String = "clsReportPayAnomaly"
Private mlngPKReportPayAnomaly As Long
Private mstrEmployee As String
''' <summary>
''' Kept as a String, so leading zeros and letters survive and ordering is textual: "10" sorts
''' before "9".
''' </summary>
Private mstrStaffNumber As String
Private mstrAnomaly As String
Private mstrCompanyName As String
Private mstrClientCode As String
''' <summary>
''' The only Long besides the key; it reads 0 until set.
''' </summary>
Private mlngFKUser As Long
Private mstrCompNameExtended As String
Public Property PKReportPayAnomaly() As Long
    Get
        PKReportPayAnomaly = mlngPKReportPayAnomaly
    End Get
    Set(value As Long)
        mlngPKReportPayAnomaly = value
    End Set
End Property
Public Property Employee() As String
    Get
        Employee = mstrEmployee
    End Get
    Set(value As String)
        mstrEmployee = value
    End Set
End Property
Public Property StaffNumber() As String
    Get
        StaffNumber = mstrStaffNumber
    End Get
    Set(value As String)
        mstrStaffNumber = value
    End Set
End Property
Public Property Anomaly() As String
    Get
        Anomaly = mstrAnomaly
    End Get
    Set(value As String)
        mstrAnomaly = value
    End Set
End Property
Public Property CompanyName() As String
    Get
        CompanyName = mstrCompanyName
    End Get
    Set(value As String)
        mstrCompanyName = value
    End Set
End Property
Public Property ClientCode() As String
    Get
        ClientCode = mstrClientCode
    End Get
    Set(value As String)
        mstrClientCode = value
    End Set
End Property
Public Property FKUser() As Long
    Get
        FKUser = mlngFKUser
    End Get
    Set(value As Long)
        mlngFKUser = value
    End Set
End Property
Public Property CompNameExtended() As String
    Get
        CompNameExtended = mstrCompNameExtended
    End Get
    Set(value As String)
        mstrCompNameExtended = value
    End Set
End Property
End Class
