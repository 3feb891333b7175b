''' <summary>
''' Holds one row of an FPS submission report as fields behind pass-through read/write properties,
''' with no methods or validation. clsReportFPSSubmissions.Add creates each instance with New and
''' returns the reference it stored, so values assigned afterwards are seen through the collection.
''' </summary>
Public Class clsReportFPSSubmission

    Private Const mstr_MODULE_NAME = "clsReportFPSSubmission"

    Private mlngPKReportFPSSubmission As Long
    Private mlngFKCompany As Long
    Private mlngFKUser As Long
    ''' <summary>
    ''' Both Date fields carry a date and a time of day and hold Date.MinValue (00:00 on 1 January
    ''' of year 1) until set. Nothing here orders the last FPS time relative to the last calculation
    ''' time.
    ''' </summary>
    Private mdtmLastFPSDateTime As Date
    Private mdtmLastCalculationDateTime As Date
    ''' <summary>
    ''' Pay frequency is free text here but a Long in clsReportIRRemittance, so the two values are
    ''' not interchangeable without conversion.
    ''' </summary>
    Private mstrPayFrequency As String
    ''' <summary>
    ''' FromPeriod and ToPeriod are set independently with no check that FromPeriod &lt;= ToPeriod;
    ''' From 5 and To 3 are both stored as given.
    ''' </summary>
    Private mlngFromPeriod As Long
    Private mlngToPeriod As Long
    Private mlngFKReportFPSSubmissionPreviousYear As Long

    Public Property PKReportFPSSubmission() As Long
        Get
            PKReportFPSSubmission = mlngPKReportFPSSubmission
        End Get
        Set(ByVal Value As Long)
            mlngPKReportFPSSubmission = Value
        End Set
    End Property

    Public Property FKCompany() As Long
        Get
            FKCompany = mlngFKCompany
        End Get
        Set(ByVal Value As Long)
            mlngFKCompany = Value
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

    Public Property LastFPSDateTime() As Date
        Get
            LastFPSDateTime = mdtmLastFPSDateTime
        End Get
        Set(ByVal Value As Date)
            mdtmLastFPSDateTime = Value
        End Set
    End Property

    Public Property LastCalculationDateTime() As Date
        Get
            LastCalculationDateTime = mdtmLastCalculationDateTime
        End Get
        Set(ByVal Value As Date)
            mdtmLastCalculationDateTime = Value
        End Set
    End Property

    Public Property PayFrequency() As String
        Get
            PayFrequency = mstrPayFrequency
        End Get
        Set(ByVal Value As String)
            mstrPayFrequency = Value
        End Set
    End Property

    Public Property FromPeriod() As Long
        Get
            FromPeriod = mlngFromPeriod
        End Get
        Set(ByVal Value As Long)
            mlngFromPeriod = Value
        End Set
    End Property

    Public Property ToPeriod() As Long
        Get
            ToPeriod = mlngToPeriod
        End Get
        Set(ByVal Value As Long)
            mlngToPeriod = Value
        End Set
    End Property

    Public Property FKReportFPSSubmissionPreviousYear() As Long
        Get
            FKReportFPSSubmissionPreviousYear = mlngFKReportFPSSubmissionPreviousYear
        End Get
        Set(ByVal Value As Long)
            mlngFKReportFPSSubmissionPreviousYear = Value
        End Set
    End Property

End Class
