' Holds the shared state of a migration run. This includes the user's choices, the source and
' target file, folder and database details, the source lookup and company collections, the target
' period collections, the progress counters, and the log and problems file streams. Every member
' is a private field reached through a Get/Set property pair, and each setter stores its value as
' given, with no check for Nothing, empty text or negative numbers. Only the EmployeeCount and
' SelectionCount setters do more: they push the new value onto controls of gfrmMainObject, so that
' form must exist before either is set. The five data table fields are created with the instance,
' while every other reference field stays Nothing until a caller assigns it. Option Strict Off
' lets the enum-typed properties read back from plain Integer fields without explicit conversions.
Option Strict Off
Option Explicit On

Imports QTAC1718BLEOY
Imports DORVAVO.Datasets.Standard.dstLUActivityGroup
Imports DORVAVO.Datasets.Standard.dstLUActivityType
Imports DORVAVO.Datasets.Standard.dstLURegularCharge
Imports DORVAVO.Datasets.Standard.dstPriceList
Imports DORVAVO.Datasets.Standard.dstRole


''' <summary>
''' Friend limits this class to its own assembly. No constructor is declared, so the default one
''' runs and only the field initialisers take effect: the five data tables and the uplift state.
''' Every other field starts at its type's default, which is Nothing for strings and objects, False
''' for flags and 0 for numbers.
''' </summary>
Friend Class clsGlobalData

    ' Name of class.
    Private Const mstr_MODULE_NAME As String = "clsGlobalData"


    ''' <summary>
    ''' Read and written only through AppVariant. For this field and the others marked Saved,
    ''' nothing in this class writes the value anywhere; the class only keeps it in memory.
    ''' </summary>
    Dim mstrAppVariant As String  ' - Saved
    ''' <summary>
    ''' Both tax code lists start as Nothing. A caller must assign a List through TaxCodeGroups or
    ''' TaxCodeUplifts before calling Add on it, or the call on Nothing throws a
    ''' NullReferenceException.
    ''' </summary>
    Dim mlstTaxCodeGroups As List(Of String)  ' - Saved
    Dim mlstTaxCodeUplifts As List(Of String)  ' - Saved
    ''' <summary>
    ''' Stored for UpliftTaxCodes. The class never reads this flag together with the two tax code
    ''' lists, so setting it changes neither list.
    ''' </summary>
    Dim mblnUpliftTaxCodes As Boolean  ' - Saved
    ''' <summary>
    ''' Declared Integer although SourceAppTaxYear exposes it as modEnums.qgTaxYearEnum. The
    ''' property converts in each direction, and before any set it reads back as the enum value
    ''' numbered 0.
    ''' </summary>
    Dim mlngSourceAppTaxYear As Integer  ' - Saved
    Dim mlngSourceAppName As String  ' - Saved
    Dim mstrSourceFolder As String  ' - Saved
    ''' <summary>
    ''' The source file and database fields from here down are independent strings. Changing
    ''' SourceFolder does not update SourceFiles, SourceDBFile or any of the SourceFile properties,
    ''' so each one must be set by the caller.
    ''' </summary>
    Dim mstrSourceFiles As String
    Dim mstrSourceDBFile As String
    Dim mstrSourceDBLockingFile As String
    Dim mstrSourceDBPassword As String
    Dim mstrSourceDBProvider As String
    Dim mstrSourceFileCo As String
    Dim mstrSourceFileEmp As String
    Dim mstrSourceFilePay As String
    Dim mstrSourceFileUsr As String
    Dim mstrSourceFilePD As String
    Dim mstrSourceFilePF As String
    Dim mstrSourceFileGL As String
    Dim mstrSourceFileINI As String
    ''' <summary>
    ''' These three quantities are stored apart from the SourceDivisions, SourceDepartments and
    ''' SourceLocations collections. Assigning a collection does not change them, and setting a
    ''' quantity does not touch any collection.
    ''' </summary>
    Dim mlngSourceDivisionQty As Integer
    Dim mlngSourceDepartmentQty As Integer
    Dim mlngSourceLocationQty As Integer
    ''' <summary>
    ''' Stored as an Integer, in the same way as the source tax year. TargetAppTaxYear converts in
    ''' both directions and reads as enum value 0 until set.
    ''' </summary>
    Dim mlngTargetAppTaxYear As Integer  ' - Saved
    Dim mstrTargetAppName As String  ' - Saved
    Dim mstrTargetFolder As String  ' - Saved
    ''' <summary>
    ''' The target file and database strings mirror the source ones and are just as independent.
    ''' Setting TargetFolder leaves TargetFiles, TargetDBFile and the rest unchanged.
    ''' </summary>
    Dim mstrTargetFiles As String
    Dim mstrTargetDBFile As String
    Dim mstrTargetDBLockingFile As String
    Dim mstrTargetDBPassword As String
    Dim mstrTargetDBProvider As String
    ''' <summary>
    ''' Nothing in this class copies SourceFolder into this field. BrowseFolder returns whatever was
    ''' last assigned, or Nothing if no caller has set it.
    ''' </summary>
    Dim mstrBrowseFolder As String   ' The default path for the browse dialog. I think it will be the source folder!
    ''' <summary>
    ''' Integer storage behind MigrationType, which reads it back as qgMigrationTypeEnum. It holds 0
    ''' before any set.
    ''' </summary>
    Dim mlngMigrationType As Integer
    ''' <summary>
    ''' These four VB Collections are untyped and begin as Nothing. A caller must assign a
    ''' Collection before Add or Item is used, and the collections accept items of any type.
    ''' </summary>
    Dim mcolSourceFileNames As Collection
    Dim mcolTempEntityNames As Collection
    Dim mcolAppEntityNames As Collection
    Dim mcolTaxYears As Collection

    ' Frequently used file handling objects.
    Dim mstrLogFileName As String
    ''' <summary>
    ''' The class only holds these file-handling references. It never creates, opens, writes to or
    ''' closes the file, the FileSystemObject or either TextStream, so whoever assigns a stream must
    ''' also close it.
    ''' </summary>
    Dim mobjLogFile As Scripting.File
    Dim mobjFileSystem As Scripting.FileSystemObject
    Dim mobjLogFileTextStream As Scripting.TextStream
    Dim mobjProblemsFileTextStream As Scripting.TextStream
    ''' <summary>
    ''' ProblemsFileName and ProblemsFileTextStream are set separately, and nothing checks that the
    ''' stream was opened on the named file.
    ''' </summary>
    Dim mstrProblemsFileName As String
    ''' <summary>
    ''' Each counter is a plain Integer that starts at 0 and is replaced, not incremented, by its
    ''' setter. To add one, read, add and write back, as in ProblemCount = ProblemCount + 1. Going
    ''' past 2,147,483,647 this way raises an OverflowException.
    ''' </summary>
    Dim mlngProblemCount As Integer
    Dim mlngCompanyCount As Integer
    ''' <summary>
    ''' Of these counters, only the employee and selection counts have setters that also update the
    ''' main form. The others change nothing but their own field.
    ''' </summary>
    Dim mlngEmployeeCount As Integer
    Dim mlngPayPeriodCount As Integer
    Dim mlngSelectionCount As Integer

    ' Source and target binding collections.
    Dim mstrApplicationTitle As String
    ''' <summary>
    ''' The source binding collections start as Nothing, and each getter returns whatever was last
    ''' assigned. A reader that uses members of the result before any assignment will fail on
    ''' Nothing.
    ''' </summary>
    Dim mcolSourceTaxDistricts As clsTaxDistricts
    Dim mcolSourceDepartments As clsDepartments
    Dim mcolSourceDivisions As clsDivisions
    Dim mcolSourceLocations As clsLocations
    Dim mcolSourcePensionFunds As clsPensionFunds
    ''' <summary>
    ''' SourceAdds and SourceDeds share the type clsAdditionDeductions but are separate fields.
    ''' Assigning one leaves the other untouched, and nothing stops a caller giving both the same
    ''' object.
    ''' </summary>
    Dim mcolSourceAdds As clsAdditionDeductions
    Dim mcolSourceDeds As clsAdditionDeductions
    Dim mcolSourceLUTitles As clsLUTitles
    Dim mcolSourceLUNICodes As clsLUNICodes
    Dim mcolSourceLUPayrollStatuss As clsLUPayrollStatuss
    Dim mcolSourceLUPaymentMethods As clsLUPaymentMethods
    Dim mcolSourceLUVPDBNames As clsLUVPDBNames
    Dim mcolSourceLUPayFrequencys As clsLUPayFrequencys
    Dim mcolSourceLUPensionSchemeTypes As clsLUPensionSchemeTypes
    Dim mcolSourceUsers As clsUsers
    Dim mcolSourceLUTaxYears As clsLUTaxYears
    Dim mcolSourceLUBACSFileFormats As clsLUBACSFileFormats
    Dim mcolSourceLUAEOs As clsLUAEOs
    ''' <summary>
    ''' The target period collections come from CYRITO, not from the imported source
    ''' library.
    ''' </summary>
    Dim mcolTargetPeriodMonths As CYRITO.clsPeriodMonths
    ''' <summary>
    ''' The week and month period collections are held separately. Setting one does not clear or
    ''' change the other.
    ''' </summary>
    Dim mcolTargetPeriodWeeks As CYRITO.clsPeriodWeeks

    ' Company dependant collections.
    Dim mcolSourceCompanyGLs As clsGeneralLedgers
    ''' <summary>
    ''' The company-level collections change only by assignment, and this class never clears them.
    ''' Each keeps whatever was last set until a caller assigns a new value.
    ''' </summary>
    Dim mcolSourceStandardGLs As clsCompanyStandardGLs
    Dim mcolSourceCompanyPensionFunds As clsPensionFunds
    Dim mcolSourceEmployeeAEOs As clsEmployeeAEOs
    ' The next three are tied to the contact collection below.
    ' The main contact object is below, followed by the tied objects.
    Dim mcolSourceContacts As clsContacts
    ''' <summary>
    ''' Only position groups the registrations with the contacts. Setting SourceContacts does not
    ''' update SourceFBIRegistration, SourceBankAccounts or SourceLUBanks.
    ''' </summary>
    Dim mcolSourceFBIRegistration As clsFBIRegistrations
    ''' <summary>
    ''' The source bank accounts use the class from QTAC1718BLEOY and the target ones the
    ''' same-named class from CYRITO. Both are fully qualified because the names would
    ''' otherwise clash. They are different types, so one side's collection cannot stand in for the
    ''' other's.
    ''' </summary>
    Dim mcolSourceBankAccounts As QTAC1718BLEOY.clsBankAccounts
    Dim mcolTargetBankAccounts As CYRITO.clsBankAccounts
    Dim mcolSourceLUBanks As clsLUBanks
    ' Employee dependant collections : for normal Supplemental Payments.
    Dim mcolSourceEmployeeSMPs As clsEmployeeSMPs
    Dim mcolSourceEmployeeSAPs As clsEmployeeSAPs
    Dim mcolSourceEmployeeSPPs As clsEmployeeSPPs
    Dim mcolSourceSections As clsSections

    ' Cached values.
    Dim mlngBlankBankAccount As Integer
    Dim mstrCompanyName As String
    Dim mcolSourceReportDeptDivLocs As clsReportDeptDivLocs
    ''' <summary>
    ''' These three option flags are False until set, and no setter here checks them against one
    ''' another.
    ''' </summary>
    Dim mblnClientCode As Boolean
    Dim mblnProVersion As Boolean
    Dim mblnSearchAllCompaniesForEmployee As Boolean

    ' Source database connection details.
    Dim mstrSourceDataSource As String
    ''' <summary>
    ''' The connection string is stored apart from SourceDataSource, SourceDBFile, SourceDBProvider
    ''' and SourceDBPassword. The class never builds it from those values, so changing any of them
    ''' leaves SourceConnectionString as it was.
    ''' </summary>
    Dim mstrSourceConnectionString As String

    ' Target database connection details.
    Dim mstrTargetDataSource As String
    ''' <summary>
    ''' The target connection string is likewise never rebuilt from TargetDataSource or the target
    ''' database fields.
    ''' </summary>
    Dim mstrTargetConnectionString As String

    ' Source compatibility flag.
    Dim mblnUmbrellaCompany As Boolean

    ' Target : determines whether pensionable pay is calculated between LEL and UEL or PenT and UEL. Only used for pre 16-17.
    Dim mblnCalcPensionablePayBetweenLELandUEL As Boolean

    ' Target : specifies whether a pension limit setting is the same for all pension funds migrated from the source data. Only used for some pre 16-17.
    Dim mblnPensionLimitSettingsAreTheSame As Boolean
    ''' <summary>
    ''' These two flags start False. No code in this class sets FirstTimeIn to True or resets it, so
    ''' its value is whatever a caller last assigned.
    ''' </summary>
    Dim mblnFirstTimeIn As Boolean
    Dim mblnPensionLimitSetting As Boolean

    ' The target user ID.
    Dim mstrTargetUserID As String

    ''' <summary>
    ''' SourceUserID and TargetUserID are independent strings, and neither is copied from the other.
    ''' </summary>
    Dim mstrSourceUserID As String

    ' The section ID that relates to the section selected on the main screen.
    Dim mlngPKSectionSelected As Integer
    Dim mcolSelectedSections As Collection ' This collection holds the sections the User has selected on the form.

    ' Set if the migration abort button is clicked!
    Dim mblnAbortMigration As Boolean

    ' Trying to get this built!
    Dim mblnCompaniesSelected As Boolean    ' This, when turned "True" will highlight the Companies selected Section on the main frmMain.

    ''' <summary>
    ''' Kept apart from SourceFileINI, and neither value is derived from the other.
    ''' </summary>
    Dim mstrSourceINIFolder As String

    ' The PK for the none entry on the source data.
    Dim mlngPKGLCodeNone As Integer    ' This variable is used to put a number into the None category field in the LUNominalAccounts Table.

    ''' <summary>
    ''' A stored flag only. Changing it does not rebuild the source or target connection strings.
    ''' </summary>
    Dim mblnUseSQLServerAuthentication As Boolean

    ' SDIP START

    ' Source Auto-Enrolment collections.
    Dim mcolSourceAEContacts As clsAEContacts
    Dim mcolSourceAEGroups As clsAEGroups
    Dim mcolSourcePaymentSources As clsPaymentSources
    Dim mcolSourceBeneficiarys As clsBeneficiarys
    Dim mcolSourceBeneficiaryTypes As clsBeneficiaryTypes
    Dim mcolSourcePensionExportGroups As clsPensionExportGroups
    Dim mcolSourcePensionExports As clsPensionExports
    Dim mcolSourcePensionExportDetails As clsPensionExportDetails
    Dim mcolSourcePensionExportFields As clsPensionExportFields
    ''' <summary>
    ''' These five data tables are created with the instance, so before any set their getters return
    ''' an empty table rather than Nothing. Assigning through a property replaces the instance, so a
    ''' reference a caller kept to the old table no longer matches the shared one.
    ''' </summary>
    Dim mdtSourceLUActivityGroups As New tblLUActivityGroupDataTable
    Dim mdtSourceLUActivityTypes As New tblLUActivityTypeDataTable
    Dim mdtSourceLURegularCharge As New tblLURegularChargeDataTable
    Dim mdtSourcePriceList As New tblPriceListDataTable
    Dim mdtSourceRole As New tblRoleDataTable

    ' Auto-Enrolment collections
    Dim mlngenmAERateUpliftState As GalneRen.AutoEnrolment.Enums.AERateUpliftState = 0
    ''' <summary>
    ''' The uplifted and not-uplifted counts are separate fields with no stored total. Both start at
    ''' 0, and callers raise them by reading, adding and writing back through the properties.
    ''' </summary>
    Dim mintEmployeePensionsUplifted As Integer
    Dim mintEmployeePensionsNotUplifted As Integer

    ' SDIP END


    Property EmployeePensionsUplifted() As Integer
        Get
            Return mintEmployeePensionsUplifted
        End Get
        Set(ByVal Value As Integer)
            mintEmployeePensionsUplifted = Value
        End Set
    End Property

    Property EmployeePensionsNotUplifted() As Integer
        Get
            Return mintEmployeePensionsNotUplifted
        End Get
        Set(ByVal Value As Integer)
            mintEmployeePensionsNotUplifted = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the enum value last assigned, or the member numbered 0 set by the field initialiser.
    ''' </summary>
    Property AERateUpliftState() As GalneRen.AutoEnrolment.Enums.AERateUpliftState
        Get
            Return mlngenmAERateUpliftState
        End Get
        Set(ByVal Value As GalneRen.AutoEnrolment.Enums.AERateUpliftState)
            mlngenmAERateUpliftState = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter accepts Nothing, after which the getter returns Nothing instead of the empty
    ''' table built at construction. The same holds for the other four data table properties.
    ''' </summary>
    Property SourceRole As tblRoleDataTable
        Get
            Return mdtSourceRole
        End Get
        Set(ByVal Value As tblRoleDataTable)
            mdtSourceRole = Value
        End Set
    End Property ' SDIP

    Property SourcePriceList As tblPriceListDataTable
        Get
            Return mdtSourcePriceList
        End Get
        Set(ByVal Value As tblPriceListDataTable)
            mdtSourcePriceList = Value
        End Set
    End Property ' SDIP

    Property SourceLURegularCharge As tblLURegularChargeDataTable
        Get
            Return mdtSourceLURegularCharge
        End Get
        Set(ByVal Value As tblLURegularChargeDataTable)
            mdtSourceLURegularCharge = Value
        End Set
    End Property ' SDIP

    ''' <summary>
    ''' The pension export details, exports, fields and groups are four independent properties. The
    ''' class keeps no link between them, so replacing one leaves the others as they were.
    ''' </summary>
    Property SourcePensionExportDetails() As clsPensionExportDetails
        Get
            Return mcolSourcePensionExportDetails
        End Get
        Set(ByVal Value As clsPensionExportDetails)
            mcolSourcePensionExportDetails = Value
        End Set
    End Property ' SDIP

    Property SourcePensionExports() As clsPensionExports
        Get
            Return mcolSourcePensionExports
        End Get
        Set(ByVal Value As clsPensionExports)
            mcolSourcePensionExports = Value
        End Set
    End Property ' SDIP

    Property SourcePensionExportFields() As clsPensionExportFields
        Get
            Return mcolSourcePensionExportFields
        End Get
        Set(ByVal Value As clsPensionExportFields)
            mcolSourcePensionExportFields = Value
        End Set
    End Property ' SDIP

    Property SourcePensionExportGroups() As clsPensionExportGroups
        Get
            Return mcolSourcePensionExportGroups
        End Get
        Set(ByVal Value As clsPensionExportGroups)
            mcolSourcePensionExportGroups = Value
        End Set
    End Property ' SDIP

    Property SourceLUActivityGroups() As tblLUActivityGroupDataTable
        Get
            Return mdtSourceLUActivityGroups
        End Get
        Set(ByVal Value As tblLUActivityGroupDataTable)
            mdtSourceLUActivityGroups = Value
        End Set
    End Property ' SDIP

    Property SourceLUActivityTypes() As tblLUActivityTypeDataTable
        Get
            Return mdtSourceLUActivityTypes
        End Get
        Set(ByVal Value As tblLUActivityTypeDataTable)
            mdtSourceLUActivityTypes = Value
        End Set
    End Property ' SDIP

    ''' <summary>
    ''' The beneficiary types and the beneficiaries are stored separately, and setting one does not
    ''' filter or replace the other.
    ''' </summary>
    Property SourceBeneficiaryTypes() As clsBeneficiaryTypes
        Get
            Return mcolSourceBeneficiaryTypes
        End Get
        Set(ByVal Value As clsBeneficiaryTypes)
            mcolSourceBeneficiaryTypes = Value
        End Set
    End Property ' SDIP

    Property SourceBeneficiarys() As clsBeneficiarys
        Get
            Return mcolSourceBeneficiarys
        End Get
        Set(ByVal Value As clsBeneficiarys)
            mcolSourceBeneficiarys = Value
        End Set
    End Property ' SDIP

    Property SourceAEContacts() As clsAEContacts
        Get
            Return mcolSourceAEContacts
        End Get
        Set(ByVal Value As clsAEContacts)
            mcolSourceAEContacts = Value
        End Set
    End Property ' SDIP

    ''' <summary>
    ''' The payment sources and the other auto-enrolment collections start as Nothing and stay so
    ''' until assigned.
    ''' </summary>
    Property SourcePaymentSources() As clsPaymentSources
        Get
            Return mcolSourcePaymentSources
        End Get
        Set(ByVal Value As clsPaymentSources)
            mcolSourcePaymentSources = Value
        End Set
    End Property ' SDIP

    Property SourceAEGroups() As clsAEGroups
        Get
            Return mcolSourceAEGroups
        End Get
        Set(ByVal Value As clsAEGroups)
            mcolSourceAEGroups = Value
        End Set
    End Property ' SDIP

    ''' <summary>
    ''' Setting True only records the request; nothing in this class stops any work. The flag stays
    ''' True until a caller sets it back to False.
    ''' </summary>
    Property AbortMigration() As Boolean
        Get
            Return mblnAbortMigration
        End Get
        Set(ByVal Value As Boolean)
            mblnAbortMigration = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns 0 until set, so an unset value cannot be told apart from an assigned 0.
    ''' </summary>
    Property PKGLCodeNone() As Integer
        Get
            Return mlngPKGLCodeNone
        End Get
        Set(ByVal Value As Integer)
            mlngPKGLCodeNone = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this key does not add to or change the selected sections collection held in this
    ''' class.
    ''' </summary>
    Property PKSectionSelected() As Integer
        Get
            Return mlngPKSectionSelected
        End Get
        Set(ByVal Value As Integer)
            mlngPKSectionSelected = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike SelectionCount, this setter touches no control on the main form; it only stores the
    ''' flag.
    ''' </summary>
    Property CompaniesSelected() As Boolean
        Get
            Return mblnCompaniesSelected
        End Get
        Set(ByVal Value As Boolean)
            mblnCompaniesSelected = Value
        End Set
    End Property

    Property TargetUserID() As String
        Get
            Return mstrTargetUserID
        End Get
        Set(ByVal Value As String)
            mstrTargetUserID = Value
        End Set
    End Property

    Property SourceINIFolder() As String
        Get
            Return mstrSourceINIFolder
        End Get
        Set(ByVal Value As String)
            mstrSourceINIFolder = Value
        End Set
    End Property

    Property SourceUserID() As String
        Get
            Return mstrSourceUserID
        End Get
        Set(ByVal Value As String)
            mstrSourceUserID = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored apart from SourceDepartments, SourceDivisions and SourceLocations, and never rebuilt
    ''' from them.
    ''' </summary>
    Property SourceReportDeptDivLocs() As clsReportDeptDivLocs
        Get
            Return mcolSourceReportDeptDivLocs
        End Get
        Set(ByVal Value As clsReportDeptDivLocs)
            mcolSourceReportDeptDivLocs = Value
        End Set
    End Property

    ''' <summary>
    ''' A cached string that is not derived from any collection; it keeps its last value until it is
    ''' replaced.
    ''' </summary>
    Property CompanyName() As String
        Get
            Return mstrCompanyName
        End Get
        Set(ByVal Value As String)
            mstrCompanyName = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads 0 before any assignment.
    ''' </summary>
    Property BlankBankAccount() As Integer
        Get
            Return mlngBlankBankAccount
        End Get
        Set(ByVal Value As Integer)
            mlngBlankBankAccount = Value
        End Set
    End Property

    Property SourceEmployeeSPPs() As clsEmployeeSPPs
        Get
            Return mcolSourceEmployeeSPPs
        End Get
        Set(ByVal Value As clsEmployeeSPPs)
            mcolSourceEmployeeSPPs = Value
        End Set
    End Property

    Property SourceEmployeeSAPs() As clsEmployeeSAPs
        Get
            Return mcolSourceEmployeeSAPs
        End Get
        Set(ByVal Value As clsEmployeeSAPs)
            mcolSourceEmployeeSAPs = Value
        End Set
    End Property

    Property SourceEmployeeSMPs() As clsEmployeeSMPs
        Get
            Return mcolSourceEmployeeSMPs
        End Get
        Set(ByVal Value As clsEmployeeSMPs)
            mcolSourceEmployeeSMPs = Value
        End Set
    End Property

    ''' <summary>
    ''' The bank lookup and the source bank accounts are set independently, and neither refreshes
    ''' the other.
    ''' </summary>
    Property SourceLUBanks() As clsLUBanks
        Get
            Return mcolSourceLUBanks
        End Get
        Set(ByVal Value As clsLUBanks)
            mcolSourceLUBanks = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the source-side type from QTAC1718BLEOY, not the target class of the same name.
    ''' </summary>
    Property SourceBankAccounts() As QTAC1718BLEOY.clsBankAccounts
        Get
            Return mcolSourceBankAccounts
        End Get
        Set(ByVal Value As QTAC1718BLEOY.clsBankAccounts)
            mcolSourceBankAccounts = Value
        End Set
    End Property

    Property SourceTaxDistricts() As clsTaxDistricts
        Get
            Return mcolSourceTaxDistricts
        End Get
        Set(ByVal Value As clsTaxDistricts)
            mcolSourceTaxDistricts = Value
        End Set
    End Property

    Property SourceFBIRegistration() As clsFBIRegistrations
        Get
            Return mcolSourceFBIRegistration
        End Get
        Set(ByVal Value As clsFBIRegistrations)
            mcolSourceFBIRegistration = Value
        End Set
    End Property

    Property SourceContacts() As clsContacts
        Get
            Return mcolSourceContacts
        End Get
        Set(ByVal Value As clsContacts)
            mcolSourceContacts = Value
        End Set
    End Property

    Property SourceEmployeeAEOs() As clsEmployeeAEOs
        Get
            Return mcolSourceEmployeeAEOs
        End Get
        Set(ByVal Value As clsEmployeeAEOs)
            mcolSourceEmployeeAEOs = Value
        End Set
    End Property

    Property SourceCompanyPensionFunds() As clsPensionFunds
        Get
            Return mcolSourceCompanyPensionFunds
        End Get
        Set(ByVal Value As clsPensionFunds)
            mcolSourceCompanyPensionFunds = Value
        End Set
    End Property

    Property SourceStandardGLs() As clsCompanyStandardGLs
        Get
            Return mcolSourceStandardGLs
        End Get
        Set(ByVal Value As clsCompanyStandardGLs)
            mcolSourceStandardGLs = Value
        End Set
    End Property

    Property SourceCompanyGLs() As clsGeneralLedgers
        Get
            Return mcolSourceCompanyGLs
        End Get
        Set(ByVal Value As clsGeneralLedgers)
            mcolSourceCompanyGLs = Value
        End Set
    End Property

    ''' <summary>
    ''' Exposes the target week periods as the CYRITO type. Assigning Nothing leaves
    ''' TargetPeriodMonths unaffected.
    ''' </summary>
    Property TargetPeriodWeeks() As CYRITO.clsPeriodWeeks
        Get
            Return mcolTargetPeriodWeeks
        End Get
        Set(ByVal Value As CYRITO.clsPeriodWeeks)
            mcolTargetPeriodWeeks = Value
        End Set
    End Property

    Property TargetPeriodMonths() As CYRITO.clsPeriodMonths
        Get
            Return mcolTargetPeriodMonths
        End Get
        Set(ByVal Value As CYRITO.clsPeriodMonths)
            mcolTargetPeriodMonths = Value
        End Set
    End Property

    Property SourceLUAEOs() As clsLUAEOs
        Get
            Return mcolSourceLUAEOs
        End Get
        Set(ByVal Value As clsLUAEOs)
            mcolSourceLUAEOs = Value
        End Set
    End Property

    Property SourceLUBACSFileFormats() As clsLUBACSFileFormats
        Get
            Return mcolSourceLUBACSFileFormats
        End Get
        Set(ByVal Value As clsLUBACSFileFormats)
            mcolSourceLUBACSFileFormats = Value
        End Set
    End Property

    Property SourceDepartments() As clsDepartments
        Get
            Return mcolSourceDepartments
        End Get
        Set(ByVal Value As clsDepartments)
            mcolSourceDepartments = Value
        End Set
    End Property

    Property SourceDivisions() As clsDivisions
        Get
            Return mcolSourceDivisions
        End Get
        Set(ByVal Value As clsDivisions)
            mcolSourceDivisions = Value
        End Set
    End Property

    Property SourceLocations() As clsLocations
        Get
            Return mcolSourceLocations
        End Get
        Set(ByVal Value As clsLocations)
            mcolSourceLocations = Value
        End Set
    End Property

    ''' <summary>
    ''' Additions and deductions are separate properties of the same type, so it is easy to assign
    ''' one to the other; the compiler cannot tell them apart.
    ''' </summary>
    Property SourceAdds() As clsAdditionDeductions
        Get
            Return mcolSourceAdds
        End Get
        Set(ByVal Value As clsAdditionDeductions)
            mcolSourceAdds = Value
        End Set
    End Property

    Property SourceDeds() As clsAdditionDeductions
        Get
            Return mcolSourceDeds
        End Get
        Set(ByVal Value As clsAdditionDeductions)
            mcolSourceDeds = Value
        End Set
    End Property

    Property SourceLUTitles() As clsLUTitles
        Get
            Return mcolSourceLUTitles
        End Get
        Set(ByVal Value As clsLUTitles)
            mcolSourceLUTitles = Value
        End Set
    End Property

    Property SourceLUNICodes() As clsLUNICodes
        Get
            Return mcolSourceLUNICodes
        End Get
        Set(ByVal Value As clsLUNICodes)
            mcolSourceLUNICodes = Value
        End Set
    End Property

    Property SourceLUPayrollStatuss() As clsLUPayrollStatuss
        Get
            Return mcolSourceLUPayrollStatuss
        End Get
        Set(ByVal Value As clsLUPayrollStatuss)
            mcolSourceLUPayrollStatuss = Value
        End Set
    End Property

    Property SourceLUPaymentMethods() As clsLUPaymentMethods
        Get
            Return mcolSourceLUPaymentMethods
        End Get
        Set(ByVal Value As clsLUPaymentMethods)
            mcolSourceLUPaymentMethods = Value
        End Set
    End Property

    Property SourceLUVPDBNames() As clsLUVPDBNames
        Get
            Return mcolSourceLUVPDBNames
        End Get
        Set(ByVal Value As clsLUVPDBNames)
            mcolSourceLUVPDBNames = Value
        End Set
    End Property

    Property SourceLUPayFrequencys() As clsLUPayFrequencys
        Get
            Return mcolSourceLUPayFrequencys
        End Get
        Set(ByVal Value As clsLUPayFrequencys)
            mcolSourceLUPayFrequencys = Value
        End Set
    End Property

    Property SourceLUPensionSchemeTypes() As clsLUPensionSchemeTypes
        Get
            Return mcolSourceLUPensionSchemeTypes
        End Get
        Set(ByVal Value As clsLUPensionSchemeTypes)
            mcolSourceLUPensionSchemeTypes = Value
        End Set
    End Property

    Property SourceUsers() As clsUsers
        Get
            Return mcolSourceUsers
        End Get
        Set(ByVal Value As clsUsers)
            mcolSourceUsers = Value
        End Set
    End Property

    Property SourceLUTaxYears() As clsLUTaxYears
        Get
            Return mcolSourceLUTaxYears
        End Get
        Set(ByVal Value As clsLUTaxYears)
            mcolSourceLUTaxYears = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored text only. Setting it does not change any form caption.
    ''' </summary>
    Public Property ApplicationTitle() As String
        Get
            Return mstrApplicationTitle
        End Get
        Set(ByVal Value As String)
            mstrApplicationTitle = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the List object itself. Add or Remove on the result changes the shared
    ''' list without going through the setter.
    ''' </summary>
    Public Property TaxCodeGroups() As List(Of String)
        Get
            Return mlstTaxCodeGroups
        End Get
        Set(ByVal Value As List(Of String))
            mlstTaxCodeGroups = Value
        End Set
    End Property

    Public Property TaxCodeUplifts() As List(Of String)
        Get
            Return mlstTaxCodeUplifts
        End Get
        Set(ByVal Value As List(Of String))
            mlstTaxCodeUplifts = Value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to False, and the class never consults it when TaxCodeGroups or TaxCodeUplifts
    ''' change.
    ''' </summary>
    Public Property UpliftTaxCodes() As Boolean
        Get
            Return mblnUpliftTaxCodes
        End Get
        Set(ByVal Value As Boolean)
            mblnUpliftTaxCodes = Value
        End Set
    End Property

    ''' <summary>
    ''' Set widens the enum into the Integer field, and Get converts the Integer back to the enum
    ''' implicitly, which Option Strict Off permits. A value with no named member still round-trips
    ''' unchanged.
    ''' </summary>
    Public Property SourceAppTaxYear() As modEnums.qgTaxYearEnum
        Get
            Return mlngSourceAppTaxYear
        End Get
        Set(ByVal Value As modEnums.qgTaxYearEnum)
            mlngSourceAppTaxYear = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the application name field as text.
    ''' </summary>
    Property SourceAppName() As String
        Get
            Return mlngSourceAppName
        End Get
        Set(ByVal Value As String)
            mlngSourceAppName = Value
        End Set
    End Property

    Property SourceFolder() As String
        Get
            Return mstrSourceFolder
        End Get
        Set(ByVal Value As String)
            mstrSourceFolder = Value
        End Set
    End Property

    Property SourceDataSource() As String
        Get
            Return mstrSourceDataSource
        End Get
        Set(ByVal Value As String)
            mstrSourceDataSource = Value
        End Set
    End Property

    ''' <summary>
    ''' Returned exactly as last assigned; nothing here checks it against SourceDBFile or
    ''' SourceDBProvider.
    ''' </summary>
    Property SourceConnectionString() As String
        Get
            Return mstrSourceConnectionString
        End Get
        Set(ByVal Value As String)
            mstrSourceConnectionString = Value
        End Set
    End Property

    Property SourceFiles() As String
        Get
            Return mstrSourceFiles
        End Get
        Set(ByVal Value As String)
            mstrSourceFiles = Value
        End Set
    End Property

    Property SourceDBFile() As String
        Get
            Return mstrSourceDBFile
        End Get
        Set(ByVal Value As String)
            mstrSourceDBFile = Value
        End Set
    End Property

    Property SourceDBLockingFile() As String
        Get
            Return mstrSourceDBLockingFile
        End Get
        Set(ByVal Value As String)
            mstrSourceDBLockingFile = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored and returned as given. No property in this class combines it with
    ''' SourceConnectionString.
    ''' </summary>
    Property SourceDBPassword() As String
        Get
            Return mstrSourceDBPassword
        End Get
        Set(ByVal Value As String)
            mstrSourceDBPassword = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing until a caller assigns a folder, because the field has no initial value.
    ''' </summary>
    Property BrowseFolder() As String
        Get
            Return mstrBrowseFolder
        End Get
        Set(ByVal Value As String)
            mstrBrowseFolder = Value
        End Set
    End Property

    Property SourceDBProvider() As String
        Get
            Return mstrSourceDBProvider
        End Get
        Set(ByVal Value As String)
            mstrSourceDBProvider = Value
        End Set
    End Property

    Property SourceFileCo() As String
        Get
            Return mstrSourceFileCo
        End Get
        Set(ByVal Value As String)
            mstrSourceFileCo = Value
        End Set
    End Property

    Property SourceFileEmp() As String
        Get
            Return mstrSourceFileEmp
        End Get
        Set(ByVal Value As String)
            mstrSourceFileEmp = Value
        End Set
    End Property

    Property SourceFilePay() As String
        Get
            Return mstrSourceFilePay
        End Get
        Set(ByVal Value As String)
            mstrSourceFilePay = Value
        End Set
    End Property

    Property SourceFileUsr() As String
        Get
            Return mstrSourceFileUsr
        End Get
        Set(ByVal Value As String)
            mstrSourceFileUsr = Value
        End Set
    End Property

    Property SourceFilePD() As String
        Get
            Return mstrSourceFilePD
        End Get
        Set(ByVal Value As String)
            mstrSourceFilePD = Value
        End Set
    End Property

    Property SourceFilePF() As String
        Get
            Return mstrSourceFilePF
        End Get
        Set(ByVal Value As String)
            mstrSourceFilePF = Value
        End Set
    End Property

    Property SourceFileGL() As String
        Get
            Return mstrSourceFileGL
        End Get
        Set(ByVal Value As String)
            mstrSourceFileGL = Value
        End Set
    End Property

    Property SourceFileINI() As String
        Get
            Return mstrSourceFileINI
        End Get
        Set(ByVal Value As String)
            mstrSourceFileINI = Value
        End Set
    End Property

    ''' <summary>
    ''' Accepts any Integer, including a negative one, and no other property is updated.
    ''' </summary>
    Property SourceDivisionQty() As Integer
        Get
            Return mlngSourceDivisionQty
        End Get
        Set(ByVal Value As Integer)
            mlngSourceDivisionQty = Value
        End Set
    End Property

    Property SourceDepartmentQty() As Integer
        Get
            Return mlngSourceDepartmentQty
        End Get
        Set(ByVal Value As Integer)
            mlngSourceDepartmentQty = Value
        End Set
    End Property

    Property SourceLocationQty() As Integer
        Get
            Return mlngSourceLocationQty
        End Get
        Set(ByVal Value As Integer)
            mlngSourceLocationQty = Value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same implicit conversions as SourceAppTaxYear, so a target year read before any set
    ''' is the enum value numbered 0.
    ''' </summary>
    Property TargetAppTaxYear() As modEnums.qgTaxYearEnum
        Get
            Return mlngTargetAppTaxYear
        End Get
        Set(ByVal Value As modEnums.qgTaxYearEnum)
            mlngTargetAppTaxYear = Value
        End Set
    End Property

    Property TargetAppName() As String
        Get
            Return mstrTargetAppName
        End Get
        Set(ByVal Value As String)
            mstrTargetAppName = Value
        End Set
    End Property

    Property TargetFolder() As String
        Get
            Return mstrTargetFolder
        End Get
        Set(ByVal Value As String)
            mstrTargetFolder = Value
        End Set
    End Property

    Property TargetDataSource() As String
        Get
            Return mstrTargetDataSource
        End Get
        Set(ByVal Value As String)
            mstrTargetDataSource = Value
        End Set
    End Property

    Property TargetConnectionString() As String
        Get
            Return mstrTargetConnectionString
        End Get
        Set(ByVal Value As String)
            mstrTargetConnectionString = Value
        End Set
    End Property

    Property TargetFiles() As String
        Get
            Return mstrTargetFiles
        End Get
        Set(ByVal Value As String)
            mstrTargetFiles = Value
        End Set
    End Property

    Property TargetDBFile() As String
        Get
            Return mstrTargetDBFile
        End Get
        Set(ByVal Value As String)
            mstrTargetDBFile = Value
        End Set
    End Property

    Property TargetDBLockingFile() As String
        Get
            Return mstrTargetDBLockingFile
        End Get
        Set(ByVal Value As String)
            mstrTargetDBLockingFile = Value
        End Set
    End Property

    Property TargetDBPassword() As String
        Get
            Return mstrTargetDBPassword
        End Get
        Set(ByVal Value As String)
            mstrTargetDBPassword = Value
        End Set
    End Property

    Property TargetDBProvider() As String
        Get
            Return mstrTargetDBProvider
        End Get
        Set(ByVal Value As String)
            mstrTargetDBProvider = Value
        End Set
    End Property

    ''' <summary>
    ''' Any Integer round-trips through this property. For example, setting 7 stores 7 and reads
    ''' back as a qgMigrationTypeEnum holding 7, whether or not a member has that value.
    ''' </summary>
    Public Property MigrationType() As modEnums.qgMigrationTypeEnum
        Get
            Return mlngMigrationType
        End Get
        Set(ByVal Value As modEnums.qgMigrationTypeEnum)
            mlngMigrationType = Value
        End Set
    End Property

    ''' <summary>
    ''' Microsoft.VisualBasic.Collection is 1-based, so the first file name added is Item(1), not
    ''' Item(0).
    ''' </summary>
    Public Property SourceFileNames() As Collection
        Get
            Return mcolSourceFileNames
        End Get
        Set(ByVal Value As Collection)
            mcolSourceFileNames = Value
        End Set
    End Property

    Public Property TempEntityNames() As Collection
        Get
            Return mcolTempEntityNames
        End Get
        Set(ByVal Value As Collection)
            mcolTempEntityNames = Value
        End Set
    End Property

    Public Property AppEntityNames() As Collection
        Get
            Return mcolAppEntityNames
        End Get
        Set(ByVal Value As Collection)
            mcolAppEntityNames = Value
        End Set
    End Property

    ''' <summary>
    ''' This is also a 1-based untyped Collection, and it starts as Nothing until assigned.
    ''' </summary>
    Public Property TaxYears() As Collection
        Get
            Return mcolTaxYears
        End Get
        Set(ByVal Value As Collection)
            mcolTaxYears = Value
        End Set
    End Property

    Public Property LogFileName() As String
        Get
            Return mstrLogFileName
        End Get
        Set(ByVal Value As String)
            mstrLogFileName = Value
        End Set
    End Property

    ''' <summary>
    ''' Exposes the FileSystemObject kept in mobjFileSystem. It is Nothing until a caller assigns
    ''' one.
    ''' </summary>
    Public Property FileSystem_Renamed() As Scripting.FileSystemObject
        Get
            Return mobjFileSystem
        End Get
        Set(ByVal Value As Scripting.FileSystemObject)
            mobjFileSystem = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing until a stream is assigned. Code that writes to the log must have set it
    ''' first.
    ''' </summary>
    Public Property LogFileTextStream() As Scripting.TextStream
        Get
            Return mobjLogFileTextStream
        End Get
        Set(ByVal Value As Scripting.TextStream)
            mobjLogFileTextStream = Value
        End Set
    End Property

    Public Property ProblemsFileTextStream() As Scripting.TextStream
        Get
            Return mobjProblemsFileTextStream
        End Get
        Set(ByVal Value As Scripting.TextStream)
            mobjProblemsFileTextStream = Value
        End Set
    End Property

    ''' <summary>
    ''' LogFile and LogFileName are stored independently, and neither is updated from the other.
    ''' </summary>
    Public Property LogFile() As Scripting.File
        Get
            Return mobjLogFile
        End Get
        Set(ByVal Value As Scripting.File)
            mobjLogFile = Value
        End Set
    End Property

    Public Property ProblemsFileName() As String
        Get
            Return mstrProblemsFileName
        End Get
        Set(ByVal Value As String)
            mstrProblemsFileName = Value
        End Set
    End Property

    ''' <summary>
    ''' Replaced by each set rather than added to.
    ''' </summary>
    Property ProblemCount() As Integer
        Get
            Return mlngProblemCount
        End Get
        Set(ByVal Value As Integer)
            mlngProblemCount = Value
        End Set
    End Property

    Property CompanyCount() As Integer
        Get
            Return mlngCompanyCount
        End Get
        Set(ByVal Value As Integer)
            mlngCompanyCount = Value
        End Set
    End Property

    ''' <summary>
    ''' The field is updated before the label. If gfrmMainObject is Nothing, the label line throws
    ''' after the new count is already stored.
    ''' </summary>
    Property EmployeeCount() As Integer
        Get
            Return mlngEmployeeCount
        End Get
        Set(ByVal Value As Integer)
            mlngEmployeeCount = Value
            ' The & operator turns the count into text followed by one space, so 42 shows as "42
            ' ".
            gfrmMainObject.lblEmployeeQty.Text = mlngEmployeeCount & " "
        End Set
    End Property

    Property PayPeriodCount() As Integer
        Get
            Return mlngPayPeriodCount
        End Get
        Set(ByVal Value As Integer)
            mlngPayPeriodCount = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this count also decides whether the migrate button can be pressed.
    ''' </summary>
    Property SelectionCount() As Integer
        Get
            Return mlngSelectionCount
        End Get
        Set(ByVal Value As Integer)
            mlngSelectionCount = Value
            ' The button is enabled only for a count above zero. For example, 3 enables it, while
            ' 0 or -1 disables it.
            gfrmMainObject.cmdMigrate.Enabled = (mlngSelectionCount > 0)
        End Set
    End Property

    ''' <summary>
    ''' Returned as last assigned; the class applies no rule based on this value.
    ''' </summary>
    Property AppVariant() As String
        Get
            Return mstrAppVariant
        End Get
        Set(ByVal Value As String)
            mstrAppVariant = Value
        End Set
    End Property

    ''' <summary>
    ''' Starts as Nothing, and setting it does not change PKSectionSelected.
    ''' </summary>
    Property SourceSections() As clsSections
        Get
            Return mcolSourceSections
        End Get
        Set(ByVal Value As clsSections)
            mcolSourceSections = Value
        End Set
    End Property

    ''' <summary>
    ''' False until set. Nothing in this class reads it to change another value.
    ''' </summary>
    Public Property ProVersion() As Boolean
        Get
            Return mblnProVersion
        End Get
        Set(ByVal Value As Boolean)
            mblnProVersion = Value
        End Set
    End Property

    Public Property ClientCode() As Boolean
        Get
            Return mblnClientCode
        End Get
        Set(ByVal Value As Boolean)
            mblnClientCode = Value
        End Set
    End Property

    Public Property SearchAllCompaniesForEmployee() As Boolean
        Get
            Return mblnSearchAllCompaniesForEmployee
        End Get
        Set(ByVal Value As Boolean)
            mblnSearchAllCompaniesForEmployee = Value
        End Set
    End Property

    ''' <summary>
    ''' False until set, and stored only.
    ''' </summary>
    Public Property UmbrellaCompany() As Boolean
        Get
            Return mblnUmbrellaCompany
        End Get
        Set(ByVal Value As Boolean)
            mblnUmbrellaCompany = Value
        End Set
    End Property

    ''' <summary>
    ''' False until set. The class only stores this choice and never applies it to any pension
    ''' figure.
    ''' </summary>
    Public Property CalcPensionablePayBetweenLELandUEL() As Boolean
        Get
            Return mblnCalcPensionablePayBetweenLELandUEL
        End Get
        Set(ByVal Value As Boolean)
            mblnCalcPensionablePayBetweenLELandUEL = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored apart from PensionLimitSetting, and setting one does not change the other.
    ''' </summary>
    Public Property PensionLimitSettingsAreTheSame() As Boolean
        Get
            Return mblnPensionLimitSettingsAreTheSame
        End Get
        Set(ByVal Value As Boolean)
            mblnPensionLimitSettingsAreTheSame = Value
        End Set
    End Property

    Public Property FirstTimeIn() As Boolean
        Get
            Return mblnFirstTimeIn
        End Get
        Set(ByVal Value As Boolean)
            mblnFirstTimeIn = Value
        End Set
    End Property

    ''' <summary>
    ''' Starts False. Its meaning alongside PensionLimitSettingsAreTheSame is not enforced here.
    ''' </summary>
    Public Property PensionLimitSetting() As Boolean
        Get
            Return mblnPensionLimitSetting
        End Get
        Set(ByVal Value As Boolean)
            mblnPensionLimitSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' Changing this flag leaves both connection strings exactly as they were.
    ''' </summary>
    Public Property UseSQLServerAuthentication() As Boolean
        Get
            Return mblnUseSQLServerAuthentication
        End Get
        Set(ByVal Value As Boolean)
            mblnUseSQLServerAuthentication = Value
        End Set
    End Property

End Class
