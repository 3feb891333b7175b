''' <summary>
''' Settings for one report: identity, printer and paper choices, engine, type and category codes,
''' file and query names, and layout position and size. Everything is stored as given, with nothing
''' checked or converted.
''' </summary>
Public Class clsReport

    ''' <summary>
    ''' Holds the class name as text; being Private and Const, it cannot change and no other class
    ''' can read it.
    ''' </summary>
    Private Const mstr_MODULE_NAME As String = "clsReport"

    ''' <summary>
    ''' A new instance starts every Long field at 0, so a read value of 0 cannot be told apart from
    ''' one that was never set.
    ''' </summary>
    Private mlngPKReport As Long
    Private mlngReportNumber As Long
    ''' <summary>
    ''' String fields start as Nothing, not as an empty string, so calling a string method such as
    ''' Length on an unset value throws a NullReferenceException.
    ''' </summary>
    Private mstrReportName As String
    ''' <summary>
    ''' Boolean fields start as False until set.
    ''' </summary>
    Private mblnUserDefinableOffsets As Boolean
    Private mblnPayslipReport As Boolean

    ''' <summary>
    ''' The printer name is stored as given; nothing here checks that such a printer exists.
    ''' </summary>
    Private mstrPrinterName As String
    ''' <summary>
    ''' Paper size, bin and duplex are passed through as raw Long values and are 0 until set.
    ''' </summary>
    Private mlngPaperSize As Long
    Private mlngPaperBin As Long
    Private mlngDuplex As Long

    ''' <summary>
    ''' Like the other Long fields, this stays 0 until a caller sets it.
    ''' </summary>
    Private mlngFKReportMessage As Long
    ''' <summary>
    ''' Engine, type and category are held as Long rather than enum types, so any number is
    ''' accepted.
    ''' </summary>
    Private mlngEnumReportEngine As Long
    Private mlngEnumReportType As Long
    ''' <summary>
    ''' This flag is kept apart from mblnPayslipReport, and nothing stops both from being True at
    ''' once.
    ''' </summary>
    Private mblnAutomatedReport As Boolean

    Private mlngenmReportCategory As Long
    ''' <summary>
    ''' The file name and query name are plain strings, with no path, existence or format check.
    ''' </summary>
    Private mstrReportFileName As String
    Private mstrQueryName As String

    Private mstrReportDescription As String
    ''' <summary>
    ''' Layout values are strings, so callers must parse them before doing arithmetic. An unset
    ''' value is Nothing, not "0".
    ''' </summary>
    Private mstrWidth As String
    Private mstrHeight As String
    Private mstrLeft As String
    Private mstrTop As String

    ''' <summary>
    ''' This field is separate from mlngFKReportMessage, and the class does not link the two values.
    ''' </summary>
    Private mlngFKReportPreviousYear As Long

    Public Property PKReport() As Long
        Get
            ' Assigning to the property name sets the value the Get returns, the same as Return
            ' mlngPKReport.
            PKReport = mlngPKReport
        End Get
        Set(ByVal Value As Long)
            ' Any Long is accepted, including negative numbers, and it replaces the earlier value
            ' with no check.
            mlngPKReport = Value
        End Set
    End Property

    Public Property ReportNumber() As Long
        Get
            ReportNumber = mlngReportNumber
        End Get
        Set(ByVal Value As Long)
            ' ReportNumber is independent of PKReport, and nothing keeps the two in step.
            mlngReportNumber = Value
        End Set
    End Property

    Public Property ReportName() As String
        Get
            ReportName = mstrReportName
        End Get
        Set(ByVal Value As String)
            mstrReportName = Value
        End Set
    End Property

    Public Property UserDefinableOffsets() As Boolean
        Get
            UserDefinableOffsets = mblnUserDefinableOffsets
        End Get
        Set(ByVal Value As Boolean)
            mblnUserDefinableOffsets = Value
        End Set
    End Property

    Public Property PayslipReport() As Boolean
        Get
            PayslipReport = mblnPayslipReport
        End Get
        Set(ByVal Value As Boolean)
            ' Setting this does not change AutomatedReport or any other setting.
            mblnPayslipReport = Value
        End Set
    End Property

    Public Property PrinterName() As String
        Get
            PrinterName = mstrPrinterName
        End Get
        Set(ByVal Value As String)
            mstrPrinterName = Value
        End Set
    End Property

    Public Property PaperSize() As Long
        Get
            PaperSize = mlngPaperSize
        End Get
        Set(ByVal Value As Long)
            mlngPaperSize = Value
        End Set
    End Property

    Public Property PaperBin() As Long
        Get
            PaperBin = mlngPaperBin
        End Get
        Set(ByVal Value As Long)
            mlngPaperBin = Value
        End Set
    End Property

    Public Property Duplex() As Long
        Get
            Duplex = mlngDuplex
        End Get
        Set(ByVal Value As Long)
            mlngDuplex = Value
        End Set
    End Property

    Public Property FKReportMessage() As Long
        Get
            FKReportMessage = mlngFKReportMessage
        End Get
        Set(ByVal Value As Long)
            mlngFKReportMessage = Value
        End Set
    End Property

    Public Property EnumReportEngine() As Long
        Get
            EnumReportEngine = mlngEnumReportEngine
        End Get
        Set(ByVal Value As Long)
            mlngEnumReportEngine = Value
        End Set
    End Property

    Public Property EnumReportType() As Long
        Get
            EnumReportType = mlngEnumReportType
        End Get
        Set(ByVal Value As Long)
            mlngEnumReportType = Value
        End Set
    End Property

    Public Property AutomatedReport() As Boolean
        Get
            AutomatedReport = mblnAutomatedReport
        End Get
        Set(ByVal Value As Boolean)
            mblnAutomatedReport = Value
        End Set
    End Property

    Public Property enmReportCategory() As Long
        Get
            enmReportCategory = mlngenmReportCategory
        End Get
        Set(ByVal Value As Long)
            ' VB names are case-insensitive, so EnmReportCategory and enmReportCategory reach this
            ' same property.
            mlngenmReportCategory = Value
        End Set
    End Property

    Public Property ReportFileName() As String
        Get
            ReportFileName = mstrReportFileName
        End Get
        Set(ByVal Value As String)
            mstrReportFileName = Value
        End Set
    End Property

    Public Property QueryName() As String
        Get
            QueryName = mstrQueryName
        End Get
        Set(ByVal Value As String)
            mstrQueryName = Value
        End Set
    End Property

    Public Property ReportDescription() As String
        Get
            ReportDescription = mstrReportDescription
        End Get
        Set(ByVal Value As String)
            mstrReportDescription = Value
        End Set
    End Property

    Public Property Width() As String
        Get
            ' Returns Nothing until Width has been set, which callers must allow for before they
            ' parse it.
            Width = mstrWidth
        End Get
        Set(ByVal Value As String)
            ' Any text is stored, so "abc" is accepted here, and CDbl("abc") would then throw an
            ' InvalidCastException when a caller parses it.
            mstrWidth = Value
        End Set
    End Property

    Public Property Height() As String
        Get
            Height = mstrHeight
        End Get
        Set(ByVal Value As String)
            mstrHeight = Value
        End Set
    End Property

    ''' <summary>
    ''' Inside this class an unqualified Left means this property, not the string function. Write
    ''' Strings.Left when the function is wanted.
    ''' </summary>
    Public Property Left() As String
        Get
            ' As in the other getters, this assignment gives the property's return value and does
            ' not call the string function.
            Left = mstrLeft
        End Get
        Set(ByVal Value As String)
            mstrLeft = Value
        End Set
    End Property

    Public Property Top() As String
        Get
            ' Returns Nothing until Top has been set, like the other layout values.
            Top = mstrTop
        End Get
        Set(ByVal Value As String)
            mstrTop = Value
        End Set
    End Property

    Public Property FKReportPreviousYear() As Long
        Get
            ' Returns 0 until set, like the other Long properties.
            FKReportPreviousYear = mlngFKReportPreviousYear
        End Get
        Set(ByVal Value As Long)
            ' Stored with no check, so any Long, 0 included, is kept as given.
            mlngFKReportPreviousYear = Value
        End Set
    End Property

End Class
