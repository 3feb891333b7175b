''' <summary>
''' Holds the seven values of one weekly record as plain fields behind read/write properties.
''' clsCompanyWeeks.Add creates each instance with the default constructor, keeps it in its
''' collection, optionally under a key, and hands it back for the caller to fill in.
''' </summary>
Public Class clsCompanyWeek

  Private Const mstr_MODULE_NAME As String = "clsCompanyWeek"

  ''' <summary>
  ''' Long is 64-bit here; each key field stays 0 until a caller assigns it.
  ''' </summary>
  Dim mlngPKCompanyWeek As Long
  Dim mlngFKCompany As Long
  Dim mlngWeekNumber As Long
  ''' <summary>
  ''' Until set, the three Date fields hold the Date type's default value, and no rule ties start,
  ''' end and pay date together.
  ''' </summary>
  Dim mdtmWeekStartDate As Date
  Dim mdtmWeekEndDate As Date
  Dim mdtmPayDate As Date
  Dim mlngFKCompanyWeekPreviousYear As Long

  ''' <summary>
  ''' Every property is a direct pass-through to its field, with no checks, so whatever the caller
  ''' assigns is kept.
  ''' </summary>
  Public Property PKCompanyWeek() As Long
    Get
      PKCompanyWeek = mlngPKCompanyWeek
    End Get
    Set(ByVal vlngNewValue As Long)
      mlngPKCompanyWeek = vlngNewValue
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

  Public Property FKCompanyWeekPreviousYear() As Long
    Get
      FKCompanyWeekPreviousYear = mlngFKCompanyWeekPreviousYear
    End Get
    Set(ByVal vlngNewValue As Long)
      mlngFKCompanyWeekPreviousYear = vlngNewValue
    End Set
  End Property

End Class
