' Contains all the data pertaining to a User.
Public Class clsUser

    ''' <summary>
    ''' Holds one user's account data, preferences and permission flags. Each property only
    ''' stores and returns its field. Nothing here checks ranges, uniqueness or consistency
    ''' between fields; callers must do that.
    ''' </summary>
    Private Const mstr_MODULE_NAME As String = "clsUser"

    ''' <summary>
    ''' Until set, Long fields read 0, Boolean fields False, String fields Nothing and Date
    ''' fields Date.MinValue, which is 1 January 0001. A stored 0 or MinValue therefore cannot
    ''' be told apart from a field never set.
    ''' </summary>
    Private mlngPKUser As Long
    Private mstrUserName As String
    Private mstrPassword As String
    Private mblnLocked As Boolean
    Private mblnLoggedOn As Boolean
    Private mblnSupervisor As Boolean
    Private mlngFKCompany As Long
    Private mlngFKEmployee As Long
    Private mblnRestoreWindowState As Boolean
    Private mblnShowSplashScreen As Boolean
    Private mblnRestoreCurrentCompany As Boolean
    Private mblnRestoreCurrentEmployee As Boolean
    Private mblnRestoreGroupingPriority As Boolean
    Private mlngMDIWindowState As Long
    Private mblnQPayMode As Boolean
    Private mblnArchive As Boolean
    Private mblnQPayModeAllowed As Boolean
    Private mblnShowReportSelection As Boolean
    Private mblnShowReportMaximized As Boolean
    Private mlngReportZoomLevel As Long
    Private mstrDefaultArchivePath As String
    Private mblnCreateCompanies As Boolean
    Private mlngFKCurrentSection As Long
    Private mblnFBIAllowed As Boolean
    Private mstrUserDefinedLabel1 As String
    Private mstrUserDefinedLabel2 As String
    Private mstrUserDefinedLabel3 As String
    Private mstrUserDefinedLabel4 As String
    Private mstrUserDefinedLabel5 As String
    Private mblnDisableQuerySub As Boolean
    Private mlngSelectNumberOfCompanies As Long
    Private mblnBackupAllowed As Boolean
    Private mlngCompanyIndex As Long
    Private mlngBulletinNumber As Long
    Private mblnHideBulletinMsg As Boolean
    Private mblnHideXMLMsg As Boolean
    Private mlngLoginCount As Long
    Private mdtmLastLoggedIn As Date
    Private mblnRTIUIEnabled As Boolean
    Private mstrHMRCExportFolderPath As String
    Private mlngSearchField As Long
    Private mlngComparisonField As Long
    Private mblnAutoGenerateEmpLetters As Boolean
    Private mblnProduceExportFilesAfterPayrollClosed As Boolean
    Private mstrDisplayName As String
    Private mlngFKRole As Long
    Private mblnDataSecurityAdviceRejected As Boolean
    Private mlngFKUserPreviousYear As Long
    Private mblnProcessPortalUpdates As Boolean
    Private mlngenmPasswordStatus As Long
    Private mdtmPasswordLastChanged As Date

    Public Property PKUser() As Long
        Get
            ' To get the unique identity of User
            PKUser = mlngPKUser
        End Get
        Set(ByVal lngData As Long)
            ' To set the unique identity of User
            mlngPKUser = lngData
        End Set
    End Property

    ''' <summary>
    ''' Nothing in this class enforces that the name is unique. The setter accepts any string,
    ''' including Nothing.
    ''' </summary>
    Public Property UserName() As String
        Get
            ' To get the Username for this User
            UserName = mstrUserName
        End Get
        Set(ByVal strData As String)
            ' To set the Username for this User ( unique to Company )
            mstrUserName = strData
        End Set
    End Property

    ''' <summary>
    ''' Stored and returned exactly as given; this class applies no transformation to it.
    ''' </summary>
    Public Property Password() As String
        Get
            ' To get the Password for this User
            Password = mstrPassword
        End Get
        Set(ByVal strData As String)
            ' To set the Password for this User
            mstrPassword = strData
        End Set
    End Property

    ''' <summary>
    ''' Locked, LoggedOn and Supervisor are independent flags; setting one never changes
    ''' another.
    ''' </summary>
    Public Property Locked() As Boolean
        Get
            Locked = mblnLocked
        End Get
        Set(ByVal blnData As Boolean)
            ' To set the Locked Status for this User ( unique to Company )
            mblnLocked = blnData
        End Set
    End Property

    Public Property LoggedOn() As Boolean
        Get
            ' To get the LoggedOn Status for this User
            LoggedOn = mblnLoggedOn
        End Get
        Set(ByVal blnData As Boolean)
            ' To set the LoggedOn Status for this User ( unique to Company )
            mblnLoggedOn = blnData
        End Set
    End Property

    Public Property Supervisor() As Boolean
        Get
            ' To get the Supervisor Flag for this User
            Supervisor = mblnSupervisor
        End Get
        Set(ByVal blnData As Boolean)
            ' To set the Supervisor Flag for this User
            mblnSupervisor = blnData
        End Set
    End Property

    ''' <summary>
    ''' Reads 0 until set, and nothing here checks that it refers to an existing company.
    ''' </summary>
    Public Property FKCompany() As Long
        Get
            ' To get the foreign key link to the company table
            ' unique only to the company
            FKCompany = mlngFKCompany
        End Get
        Set(ByVal lngData As Long)
            ' To set the foreign key link to the company table
            ' unique only to the company
            mlngFKCompany = lngData
        End Set
    End Property

    Public Property FKEmployee() As Long
        Get
            ' To get the foreign key link to the employee table
            FKEmployee = mlngFKEmployee
        End Get
        Set(ByVal lngData As Long)
            ' To set the foreign key link to the employee table
            mlngFKEmployee = lngData
        End Set
    End Property

    Public Property RestoreWindowState() As Boolean
        Get
            ' To get the RestoreWindowState Flag for this User
            RestoreWindowState = mblnRestoreWindowState
        End Get
        Set(ByVal blnData As Boolean)
            ' To set the RestoreWindowState Flag for this User
            mblnRestoreWindowState = blnData
        End Set
    End Property

    Public Property ShowSplashScreen() As Boolean
        Get
            ' To get the ShowSplashScreen Flag for this User
            ShowSplashScreen = mblnShowSplashScreen
        End Get
        Set(ByVal blnData As Boolean)
            ' To set the ShowSplashScreen Flag for this User
            mblnShowSplashScreen = blnData
        End Set
    End Property

    Public Property RestoreCurrentCompany() As Boolean
        Get
            ' To get the RestoreCurrentCompany Flag for this User
            RestoreCurrentCompany = mblnRestoreCurrentCompany
        End Get
        Set(ByVal blnData As Boolean)
            ' To set the RestoreCurrentCompany Flag for this User
            mblnRestoreCurrentCompany = blnData
        End Set
    End Property

    Public Property RestoreCurrentEmployee() As Boolean
        Get
            ' To get the RestoreCurrentEmployee Flag for this User
            RestoreCurrentEmployee = mblnRestoreCurrentEmployee
        End Get
        Set(ByVal blnData As Boolean)
            ' To set the RestoreCurrentEmployee Flag for this User
            mblnRestoreCurrentEmployee = blnData
        End Set
    End Property

    Public Property RestoreGroupingPriority() As Boolean
        Get
            ' To get the RestoreGroupingPriority Flag for this User
            RestoreGroupingPriority = mblnRestoreGroupingPriority
        End Get
        Set(ByVal blnData As Boolean)
            ' To set the RestoreGroupingPriority Flag for this User
            mblnRestoreGroupingPriority = blnData
        End Set
    End Property

    ''' <summary>
    ''' Kept as a plain Long; nothing here maps it to a window state or limits its range.
    ''' </summary>
    Public Property MDIWindowState() As Long
        Get
            ' To get the MDIWindowState for this User
            MDIWindowState = mlngMDIWindowState
        End Get
        Set(ByVal lngData As Long)
            ' To set the MDIWindowState for this User
            mlngMDIWindowState = lngData
        End Set
    End Property

    ''' <summary>
    ''' Can be set True even while QPayModeAllowed is False, because nothing here ties the two
    ''' flags together.
    ''' </summary>
    Public Property QPayMode() As Boolean
        Get
            ' To get the QPayMode Flag for this User
            QPayMode = mblnQPayMode
        End Get
        Set(ByVal xData As Boolean)
            ' To set the QPayMode Flag for this User
            mblnQPayMode = xData
        End Set
    End Property

    Public Property Archive() As Boolean
        Get
            ' To get the Archive Flag for this User
            Archive = mblnArchive
        End Get
        Set(ByVal xData As Boolean)
            ' To set the Archive Flag for this User
            mblnArchive = xData
        End Set
    End Property

    Public Property QPayModeAllowed() As Boolean
        Get
            ' To get the QPayModeAllowed Flag for this User
            QPayModeAllowed = mblnQPayModeAllowed
        End Get
        Set(ByVal xData As Boolean)
            ' To set the QPayModeAllowed Flag for this User
            mblnQPayModeAllowed = xData
        End Set
    End Property

    Public Property ShowReportSelection() As Boolean
        Get
            ' To get the ShowReportSelection Flag for this User
            ShowReportSelection = mblnShowReportSelection
        End Get
        Set(ByVal xData As Boolean)
            ' To set the ShowReportSelection Flag for this User
            mblnShowReportSelection = xData
        End Set
    End Property

    Public Property ShowReportMaximized() As Boolean
        Get
            ' To get the ShowReportMaximized Flag for this User
            ShowReportMaximized = mblnShowReportMaximized
        End Get
        Set(ByVal xData As Boolean)
            ' To set the ShowReportMaximized Flag for this User
            mblnShowReportMaximized = xData
        End Set
    End Property

    ''' <summary>
    ''' Accepts any Long, including 0 and negatives; any limit has to be applied by the caller.
    ''' </summary>
    Public Property ReportZoomLevel() As Long
        Get
            ' To get the ReportZoomLevel for this User
            ReportZoomLevel = mlngReportZoomLevel
        End Get
        Set(ByVal lngData As Long)
            ' To set the ReportZoomLevel for this User
            mlngReportZoomLevel = lngData
        End Set
    End Property

    ''' <summary>
    ''' Stored as given; nothing checks that the string is a valid path or that the folder
    ''' exists.
    ''' </summary>
    Public Property DefaultArchivePath() As String
        Get
            ' To get the DefaultArchivePath for this User
            DefaultArchivePath = mstrDefaultArchivePath
        End Get
        Set(ByVal strData As String)
            ' To set the DefaultArchivePath for this User
            mstrDefaultArchivePath = strData
        End Set
    End Property

    Public Property CreateCompanies() As Boolean
        Get
            ' To get the CreateCompanies Flag for this User
            CreateCompanies = mblnCreateCompanies
        End Get
        Set(ByVal xData As Boolean)
            ' To set the CreateCompanies Flag for this User
            mblnCreateCompanies = xData
        End Set
    End Property

    Public Property FKCurrentSection() As Long
        Get
            ' To get the FKCurrentSection for this User
            FKCurrentSection = mlngFKCurrentSection
        End Get
        Set(ByVal lngData As Long)
            ' To set the FKCurrentSection for this User
            mlngFKCurrentSection = lngData
        End Set
    End Property

    Public Property FBIAllowed() As Boolean
        Get
            ' To get the FBIAllowed Flag for this User
            FBIAllowed = mblnFBIAllowed
        End Get
        Set(ByVal xData As Boolean)
            ' To set the FBIAllowed Flag for this User
            mblnFBIAllowed = xData
        End Set
    End Property

    ''' <summary>
    ''' The five labels are separate fields, not an array, so adding a sixth needs a new field
    ''' and property.
    ''' </summary>
    Public Property UserDefinedLabel1() As String
        Get
            ' To get the UserDefinedLabel1 for this User
            UserDefinedLabel1 = mstrUserDefinedLabel1
        End Get
        Set(ByVal strData As String)
            ' To set the UserDefinedLabel1 for this User
            mstrUserDefinedLabel1 = strData
        End Set
    End Property

    Public Property UserDefinedLabel2() As String
        Get
            ' To get the UserDefinedLabel2 for this User
            UserDefinedLabel2 = mstrUserDefinedLabel2
        End Get
        Set(ByVal strData As String)
            ' To set the UserDefinedLabel2 for this User
            mstrUserDefinedLabel2 = strData
        End Set
    End Property

    Public Property UserDefinedLabel3() As String
        Get
            ' To get the UserDefinedLabel3 for this User
            UserDefinedLabel3 = mstrUserDefinedLabel3
        End Get
        Set(ByVal strData As String)
            ' To set the UserDefinedLabel3 for this User
            mstrUserDefinedLabel3 = strData
        End Set
    End Property

    Public Property UserDefinedLabel4() As String
        Get
            ' To get the UserDefinedLabel4 for this User
            UserDefinedLabel4 = mstrUserDefinedLabel4
        End Get
        Set(ByVal strData As String)
            ' To set the UserDefinedLabel4 for this User
            mstrUserDefinedLabel4 = strData
        End Set
    End Property

    Public Property UserDefinedLabel5() As String
        Get
            ' To get the UserDefinedLabel5 for this User
            UserDefinedLabel5 = mstrUserDefinedLabel5
        End Get
        Set(ByVal strData As String)
            ' To set the UserDefinedLabel5 for this User
            mstrUserDefinedLabel5 = strData
        End Set
    End Property

    Public Property DisableQuerySub() As Boolean
        Get
            DisableQuerySub = mblnDisableQuerySub
        End Get
        Set(ByVal blnData As Boolean)
            mblnDisableQuerySub = blnData
        End Set
    End Property

    ''' <summary>
    ''' Accepts any Long, including 0 and negatives.
    ''' </summary>
    Public Property SelectNumberOfCompanies() As Long
        Get
            SelectNumberOfCompanies = mlngSelectNumberOfCompanies
        End Get
        Set(ByVal lngData As Long)
            mlngSelectNumberOfCompanies = lngData
        End Set
    End Property

    Public Property BackupAllowed() As Boolean
        Get
            ' To get the BackupAllowed Flag for this User
            BackupAllowed = mblnBackupAllowed
        End Get
        Set(ByVal blnData As Boolean)
            ' To set the BackupAllowed Flag for this User
            mblnBackupAllowed = blnData
        End Set
    End Property

    ''' <summary>
    ''' Stored as given; nothing here relates it to positions in any collection.
    ''' </summary>
    Public Property CompanyIndex() As Long
        Get
            CompanyIndex = mlngCompanyIndex
        End Get
        Set(ByVal lngData As Long)
            mlngCompanyIndex = lngData
        End Set
    End Property

    Public Property BulletinNumber() As Long
        Get
            BulletinNumber = mlngBulletinNumber
        End Get
        Set(ByVal lngData As Long)
            mlngBulletinNumber = lngData
        End Set
    End Property

    Public Property HideBulletinMsg() As Boolean
        Get
            HideBulletinMsg = mblnHideBulletinMsg
        End Get
        Set(ByVal blnData As Boolean)
            mblnHideBulletinMsg = blnData
        End Set
    End Property

    Public Property HideXMLMsg() As Boolean
        Get
            HideXMLMsg = mblnHideXMLMsg
        End Get
        Set(ByVal blnData As Boolean)
            mblnHideXMLMsg = blnData
        End Set
    End Property

    ''' <summary>
    ''' Changes only when a caller sets it; nothing here increments it when a user logs on.
    ''' </summary>
    Public Property LoginCount() As Long
        Get
            LoginCount = mlngLoginCount
        End Get
        Set(ByVal lngData As Long)
            mlngLoginCount = lngData
        End Set
    End Property

    ''' <summary>
    ''' Reads Date.MinValue for a user whose value was never set.
    ''' </summary>
    Public Property LastLoggedIn() As Date
        Get
            LastLoggedIn = mdtmLastLoggedIn
        End Get
        Set(ByVal dtmData As Date)
            mdtmLastLoggedIn = dtmData
        End Set
    End Property

    Public Property RTIUIEnabled() As Boolean
        Get
            RTIUIEnabled = mblnRTIUIEnabled
        End Get
        Set(ByVal blnData As Boolean)
            mblnRTIUIEnabled = blnData
        End Set
    End Property

    ''' <summary>
    ''' Stored as given, with no check that the folder exists or is writable.
    ''' </summary>
    Public Property HMRCExportFolderPath() As String
        Get
            HMRCExportFolderPath = mstrHMRCExportFolderPath
        End Get
        Set(ByVal strData As String)
            mstrHMRCExportFolderPath = strData
        End Set
    End Property

    Public Property SearchField() As Long
        Get
            SearchField = mlngSearchField
        End Get
        Set(ByVal lngData As Long)
            mlngSearchField = lngData
        End Set
    End Property

    ''' <summary>
    ''' SearchField and ComparisonField are stored independently; nothing checks that they form
    ''' a valid pair.
    ''' </summary>
    Public Property ComparisonField() As Long
        Get
            ComparisonField = mlngComparisonField
        End Get
        Set(ByVal lngData As Long)
            mlngComparisonField = lngData
        End Set
    End Property

    Public Property AutoGenerateEmpLetters() As Boolean
        Get
            AutoGenerateEmpLetters = mblnAutoGenerateEmpLetters
        End Get
        Set(ByVal blnData As Boolean)
            mblnAutoGenerateEmpLetters = blnData
        End Set
    End Property

    Public Property ProduceExportFilesAfterPayrollClosed() As Boolean
        Get
            ProduceExportFilesAfterPayrollClosed = mblnProduceExportFilesAfterPayrollClosed
        End Get
        Set(ByVal blnData As Boolean)
            mblnProduceExportFilesAfterPayrollClosed = blnData
        End Set
    End Property

    'Display Name for this User
    Public Property DisplayName() As String
        Get
            DisplayName = mstrDisplayName
        End Get
        Set(ByVal strVal As String)
            mstrDisplayName = strVal
        End Set
    End Property

    'Role of this User
    Public Property FKRole() As Long
        Get
            ' To get the FKRole
            FKRole = mlngFKRole
        End Get
        Set(ByVal lngData As Long)
            ' To set the FKRole
            mlngFKRole = lngData
        End Set
    End Property

    Public Property DataSecurityAdviceRejected() As Boolean
        Get
            DataSecurityAdviceRejected = mblnDataSecurityAdviceRejected
        End Get
        Set(ByVal xData As Boolean)
            mblnDataSecurityAdviceRejected = xData
        End Set
    End Property

    ''' <summary>
    ''' Reads 0 until set. The link is kept only as a number; nothing here loads or checks the
    ''' referenced row.
    ''' </summary>
    Public Property FKUserPreviousYear() As Long
        Get
            ' To get the foreign key link to the user previous year table
            FKUserPreviousYear = mlngFKUserPreviousYear
        End Get
        Set(ByVal lngData As Long)
            ' To set the foreign key link to the user previous year table
            mlngFKUserPreviousYear = lngData
        End Set
    End Property

    Public Property ProcessPortalUpdates() As Boolean
        Get
            ' To get the ProcessPortalUpdates Flag for this User
            ProcessPortalUpdates = mblnProcessPortalUpdates
        End Get
        Set(ByVal xData As Boolean)
            ' To set the ProcessPortalUpdates Flag for this User
            mblnProcessPortalUpdates = xData
        End Set
    End Property

    ''' <summary>
    ''' Despite its name, this is a plain Long. Any value is accepted, including ones no
    ''' enumeration defines.
    ''' </summary>
    Public Property enmPasswordStatus() As Long
        Get
            ' To get the password status for this User
            enmPasswordStatus = mlngenmPasswordStatus
        End Get
        Set(ByVal lngData As Long)
            ' To set the password status for this User
            mlngenmPasswordStatus = lngData
        End Set
    End Property

    ''' <summary>
    ''' Reads Date.MinValue until set. Any password age computed from an unset value therefore
    ''' covers the whole span since year 1.
    ''' </summary>
    Public Property PasswordLastChanged() As Date
        Get
            ' To get the date the password was last changed for this User
            PasswordLastChanged = mdtmPasswordLastChanged
        End Get
        Set(ByVal dtmData As Date)
            ' To set the date the password was last changed for this User
            mdtmPasswordLastChanged = dtmData
        End Set
    End Property

End Class
