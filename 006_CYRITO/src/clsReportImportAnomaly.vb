''' <summary>
''' Holds one row of an import anomaly report as fields behind read/write properties that return and
''' store values unchanged. clsReportImportAnomalys.Add creates each instance with New, adds it to
''' its Collection and returns the same reference, so the caller fills the properties after adding.
''' </summary>
Public Class clsReportImportAnomaly

    Private Const mstr_MODULE_NAME = "clsReportImportAnomaly"

    Private mlngPKReportImportAnomaly As Long
    Private mlngBatchCode As Long
    ''' <summary>
    ''' BatchCode and SequenceNumber are separate Longs, and nothing in this class checks that a
    ''' pair is unique; two rows with batch 7, sequence 1 can both exist.
    ''' </summary>
    Private mlngSequenceNumber As Long
    Private mstrEmployee As String
    ''' <summary>
    ''' StaffNumber is text, so a value such as "00123" keeps its leading zeros, which a Long would
    ''' reduce to 123.
    ''' </summary>
    Private mstrStaffNumber As String
    Private mstrAnomaly As String
    Private mlngFKUser As Long
    Private mlngFKReportImportAnomalyPreviousYear As Long

    Public Property PKReportImportAnomaly() As Long
        Get
            PKReportImportAnomaly = mlngPKReportImportAnomaly
        End Get
        Set(ByVal Value As Long)
            mlngPKReportImportAnomaly = Value
        End Set
    End Property

    Public Property BatchCode() As Long
        Get
            BatchCode = mlngBatchCode
        End Get
        Set(ByVal Value As Long)
            mlngBatchCode = Value
        End Set
    End Property

    Public Property SequenceNumber() As Long
        Get
            SequenceNumber = mlngSequenceNumber
        End Get
        Set(ByVal Value As Long)
            mlngSequenceNumber = Value
        End Set
    End Property

    Public Property Employee() As String
        Get
            Employee = mstrEmployee
        End Get
        Set(ByVal Value As String)
            mstrEmployee = Value
        End Set
    End Property

    Public Property StaffNumber() As String
        Get
            StaffNumber = mstrStaffNumber
        End Get
        Set(ByVal Value As String)
            mstrStaffNumber = Value
        End Set
    End Property

    Public Property Anomaly() As String
        Get
            Anomaly = mstrAnomaly
        End Get
        Set(ByVal Value As String)
            mstrAnomaly = Value
        End Set
    End Property

    Public Property FKUser() As Long
        Get
            FKUser = mlngFKUser
        End Get
        Set(ByVal Value As Long)
            mlngFKUser = Value
        End Set
    End Property

    Public Property FKReportImportAnomalyPreviousYear() As Long
        Get
            FKReportImportAnomalyPreviousYear = mlngFKReportImportAnomalyPreviousYear
        End Get
        Set(ByVal Value As Long)
            ' Setting 0 here looks the same as never setting it, since 0 is the Long default.
            mlngFKReportImportAnomalyPreviousYear = Value
        End Set
    End Property

End Class
