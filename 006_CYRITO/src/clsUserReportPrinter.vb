' Contains all the data pertaining to the
' report printers selected by users.
Public Class clsUserReportPrinter

    ''' <summary>
    ''' Holds one user's printer choice for one report, with its paper size, bin and duplex
    ''' settings. Every key and setting reads 0 until set, and nothing here checks whether 0 is
    ''' a valid choice.
    ''' </summary>
    Private Const mstr_MODULE_NAME As String = "clsUserReportPrinter"

    ' table field variables
    Private mlngPKUserReportPrinter As Long
    ''' <summary>
    ''' Nothing here stops two objects from holding the same report, printer and user, or checks
    ''' that the keys refer to existing rows.
    ''' </summary>
    Private mlngFKReport As Long
    Private mlngFKPrinter As Long
    Private mlngFKUser As Long
    ''' <summary>
    ''' PaperSize, PaperBin and Duplex are plain Longs with no list of allowed values. Whatever
    ''' a caller stores is kept and returned unchanged.
    ''' </summary>
    Private mlngPaperSize As Long
    Private mlngPaperBin As Long
    Private mlngDuplex As Long
    ''' <summary>
    ''' Reads 0 until set; only the number is held, and nothing here loads or checks the
    ''' referenced row.
    ''' </summary>
    Private mlngFKUserReportPrinterPreviousYear As Long

    Public Property PKUserReportPrinter() As Long
        Get
            ' To get the unique identity of UserReportPrinter
            PKUserReportPrinter = mlngPKUserReportPrinter
        End Get
        Set(ByVal lngData As Long)
            ' To set the unique identity of UserReportPrinter
            mlngPKUserReportPrinter = lngData
        End Set
    End Property


    Public Property FKReport() As Long
        Get
            FKReport = mlngFKReport ' To get the unique identity of UserReportPrinters' Report
        End Get
        Set(ByVal lngData As Long)
            mlngFKReport = lngData ' To set the unique identity of UserReportPrinters' Report
        End Set
    End Property


    Public Property FKPrinter() As Long
        Get
            FKPrinter = mlngFKPrinter ' To get the unique identity of UserReportPrinters' Printer
        End Get
        Set(ByVal lngData As Long)
            mlngFKPrinter = lngData ' To set the unique identity of UserReportPrinters' Printer
        End Set
    End Property


    Public Property FKUser() As Long
        Get
            FKUser = mlngFKUser ' To get the unique identity of UserReportPrinters User
        End Get
        Set(ByVal lngData As Long)
            mlngFKUser = lngData ' To set the unique identity of UserReportPrinters User
        End Set
    End Property


    Public Property PaperSize() As Long
        Get
            PaperSize = mlngPaperSize ' To get the PaperSize of this UserReportPrinter
        End Get
        Set(ByVal lngData As Long)
            mlngPaperSize = lngData ' To set the PaperSize of this UserReportPrinter
        End Set
    End Property


    Public Property PaperBin() As Long
        Get
            PaperBin = mlngPaperBin ' To get the PaperBin of this UserReportPrinter
        End Get
        Set(ByVal lngData As Long)
            mlngPaperBin = lngData ' To set the PaperBin of this UserReportPrinter
        End Set
    End Property


    Public Property Duplex() As Long
        Get
            Duplex = mlngDuplex ' To get the Duplex setting of this UserReportPrinter
        End Get
        Set(ByVal lngData As Long)
            mlngDuplex = lngData ' To set the Duplex setting of this UserReportPrinter
        End Set
    End Property

    Public Property FKUserReportPrinterPreviousYear() As Long
        Get
            ' To get the foreign key link to the user report printer previous year table
            FKUserReportPrinterPreviousYear = mlngFKUserReportPrinterPreviousYear
        End Get
        Set(ByVal lngData As Long)
            ' To set the foreign key link to the user report printer previous year table
            mlngFKUserReportPrinterPreviousYear = lngData
        End Set
    End Property

End Class
