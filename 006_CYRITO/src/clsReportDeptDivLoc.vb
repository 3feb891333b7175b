''' <summary>
''' Holds one row keyed by PKReportDeptDivLoc that ties a report key and a company key to three Long
''' level values and to a link to the previous year's row. The properties only read and write their
''' backing fields with no checks, so every value is 0 until assigned. Nothing in this class gives
''' LevelCbo1 to LevelCbo3 a meaning; that rests with whatever code fills and reads them.
''' </summary>
Public Class clsReportDeptDivLoc

    Private Const mstr_MODULE_NAME As String = "clsReportDeptDivLoc"

    Private mlngPKReportDeptDivLoc As Long
    Private mlngFKReport As Long
    Private mlngFKCompany As Long
    Private mlngLevelCbo1 As Long
    Private mlngLevelCbo2 As Long
    Private mlngLevelCbo3 As Long

    Private mlngFKReportDeptDivLocPreviousYear As Long

    Public Property PKReportDeptDivLoc() As Long
        Get
            PKReportDeptDivLoc = mlngPKReportDeptDivLoc
        End Get
        Set(ByVal Value As Long)
            mlngPKReportDeptDivLoc = Value
        End Set
    End Property

    Public Property FKReport() As Long
        Get
            FKReport = mlngFKReport
        End Get
        Set(ByVal Value As Long)
            mlngFKReport = Value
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

    Public Property LevelCbo1() As Long
        Get
            LevelCbo1 = mlngLevelCbo1
        End Get
        Set(ByVal Value As Long)
            mlngLevelCbo1 = Value
        End Set
    End Property

    Public Property LevelCbo2() As Long
        Get
            LevelCbo2 = mlngLevelCbo2
        End Get
        Set(ByVal Value As Long)
            mlngLevelCbo2 = Value
        End Set
    End Property

    Public Property LevelCbo3() As Long
        Get
            LevelCbo3 = mlngLevelCbo3
        End Get
        Set(ByVal Value As Long)
            mlngLevelCbo3 = Value
        End Set
    End Property

    Public Property FKReportDeptDivLocPreviousYear() As Long
        Get
            FKReportDeptDivLocPreviousYear = mlngFKReportDeptDivLocPreviousYear
        End Get
        Set(ByVal Value As Long)
            mlngFKReportDeptDivLocPreviousYear = Value
        End Set
    End Property


End Class
