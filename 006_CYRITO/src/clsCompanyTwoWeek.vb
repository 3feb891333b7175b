''' <summary>
''' Holds the seven values of one two-week record as plain fields behind read/write properties. New
''' instances come from clsCompanyTwoWeeks.Add, which builds one with the default constructor,
''' stores it in its collection and returns it for the caller to fill in.
''' </summary>
Public Class clsCompanyTwoWeek

  Private Const mstr_MODULE_NAME As String = "clsCompanyTwoWeek"

  ''' <summary>
  ''' Long is 64-bit here, and each key field reads 0 until its setter has run.
  ''' </summary>
  Dim mlngPKCompanyTwoWeek As Long
  Dim mlngFKCompany As Long
  Dim mlngWeekNumber As Long
  ''' <summary>
  ''' The three Date fields keep the Date type's default value until set, and nothing checks their
  ''' order against each other.
  ''' </summary>
  Dim mdtmWeekStartDate As Date
  Dim mdtmWeekEndDate As Date
  Dim mdtmPayDate As Date
  Dim mlngFKCompanyTwoWeekPreviousYear As Long

  ''' <summary>
  ''' Each property passes values straight to and from its field with no validation, so any value is
  ''' stored as given.
  ''' </summary>
  Public Property PKCompanyTwoWeek() As Long
    Get
      PKCompanyTwoWeek = mlngPKCompanyTwoWeek
    End Get
    Set(ByVal vlngNewValue As Long)
      mlngPKCompanyTwoWeek = vlngNewValue
    End Set
  End Property

  Public Property FKCompany() As Long
    Get
      FKCompany = mlngFKCompany
    End Get
    Set(ByVal vlngNewValue As Long)
      mlngFKCompany = vlngNewValue
    End Set
  End Property

  Public Property WeekNumber() As Long
    Get
      WeekNumber = mlngWeekNumber
    End Get
    Set(ByVal vlngNewValue As Long)
      mlngWeekNumber = vlngNewValue
    End Set
  End Property

  Public Property WeekStartDate() As Date
    Get
      WeekStartDate = mdtmWeekStartDate
    End Get
    Set(ByVal vdtmNewValue As Date)
      mdtmWeekStartDate = vdtmNewValue
    End Set
  End Property

  Public Property WeekEndDate() As Date
    Get
      WeekEndDate = mdtmWeekEndDate
    End Get
    Set(ByVal vdtmNewValue As Date)
      mdtmWeekEndDate = vdtmNewValue
    End Set
  End Property

  Public Property PayDate() As Date
    Get
      PayDate = mdtmPayDate
    End Get
    Set(ByVal vdtmNewValue As Date)
      mdtmPayDate = vdtmNewValue
    End Set
  End Property

  Public Property FKCompanyTwoWeekPreviousYear() As Long
    Get
      FKCompanyTwoWeekPreviousYear = mlngFKCompanyTwoWeekPreviousYear
    End Get
    Set(ByVal vlngNewValue As Long)
      mlngFKCompanyTwoWeekPreviousYear = vlngNewValue
    End Set
  End Property

End Class
