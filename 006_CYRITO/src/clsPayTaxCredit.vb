''' -----------------------------------------------------------------------------
''' Project	 : CYRITO
''' Class	 : clsPayTaxCredit
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' Model/representation class for the TPayTaxCredit SQL table
''' </summary>
''' -----------------------------------------------------------------------------
Public Class clsPayTaxCredit
    Private Const mstr_MODULE_NAME As String = "clsPayTaxCredit"

    ''' -----------------------------------------------------
    ''' <summary>
    ''' PK. Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mlngPKPayTaxCredit As Long
    ''' <summary>
    ''' A new object holds 0 in every Long and Double until a value is set. Setters store whatever
    ''' they are given, with no check.
    ''' </summary>
    Public Property PKPayTaxCredit() As Long
        Get
            ' Assigning to the property name sets the Get's return value. It does not call the
            ' setter.
            PKPayTaxCredit = mlngPKPayTaxCredit
        End Get
        Set(ByVal Value As Long)

            mlngPKPayTaxCredit = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mlngFKPay As Long
    ''' <summary>
    ''' FKPay and FKTaxCredit are plain numbers. Nothing here checks that a matching row exists.
    ''' </summary>
    Public Property FKPay() As Long
        Get
            FKPay = mlngFKPay
        End Get
        Set(ByVal Value As Long)

            mlngFKPay = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mlngFKTaxCredit As Long
    Public Property FKTaxCredit() As Long
        Get
            FKTaxCredit = mlngFKTaxCredit
        End Get
        Set(ByVal Value As Long)

            mlngFKTaxCredit = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mlngDaysPaid As Long
    ''' <summary>
    ''' DaysPaid is a Long, while DailyRate and CFValueToDate are Double. Nothing in this class
    ''' links them or works one out from the others.
    ''' </summary>
    Public Property DaysPaid() As Long
        Get
            DaysPaid = mlngDaysPaid
        End Get
        Set(ByVal Value As Long)

            mlngDaysPaid = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mdblDailyRate As Double
    Public Property DailyRate() As Double
        Get
            DailyRate = mdblDailyRate
        End Get
        Set(ByVal Value As Double)

            mdblDailyRate = Value

        End Set
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Properties to hold DB field values
    ''' </summary>
    ''' -----------------------------------------------------
    Private mdblCFValueToDate As Double
    ''' <summary>
    ''' Held as given. This class never adds to it or resets it.
    ''' </summary>
    Public Property CFValueToDate() As Double
        Get
            CFValueToDate = mdblCFValueToDate
        End Get
        Set(ByVal Value As Double)

            mdblCFValueToDate = Value

        End Set
    End Property

End Class
