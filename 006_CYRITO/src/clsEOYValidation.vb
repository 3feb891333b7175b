''' <summary>
''' Holds one validation record as seven plain fields, and each field's property stores and returns
''' the value unchanged, with no checks, conversion or side effects. clsEOYValidations.Add creates
''' instances with every field at its default and returns them for the caller to fill. Until set,
''' the Long keys stay at 0 and the strings at Nothing.
''' </summary>
Public Class clsEOYValidation
    Private Const mstr_MODULE_NAME As String = "clsEOYValidation"

  Private mlngPKEOYValidation As Long
  Private mlngFKCompany As Long
  Private mstrDescription As String
  Private mstrEmployeeName As String
  Private mstrEmployeeStaffNo As String
  Private mlngPayPeriod As Long
  ''' <summary>
  ''' Kept apart from PKEOYValidation, and the setter accepts any Long, including 0 or the object's
  ''' own key; setting it never changes PayPeriod or any other field.
  ''' </summary>
  Private mlngFKEOYValidationPreviousYear As Long

  Public Property PKEOYValidation() As Long
    Get
      Return mlngPKEOYValidation
    End Get
    Set(ByVal value As Long)
      mlngPKEOYValidation = value
    End Set
  End Property

  Public Property FKCompany() As Long
    Get
      Return mlngFKCompany
    End Get
    Set(ByVal value As Long)
      mlngFKCompany = value
    End Set
  End Property

  Public Property Description() As String
    Get
      Return mstrDescription
    End Get
    Set(ByVal value As String)
      mstrDescription = value
    End Set
  End Property

  Public Property EmployeeName() As String
    Get
      Return mstrEmployeeName
    End Get
    Set(ByVal value As String)
      mstrEmployeeName = value
    End Set
  End Property

  Public Property EmployeeStaffNo() As String
    Get
      Return mstrEmployeeStaffNo
    End Get
    Set(ByVal value As String)
      mstrEmployeeStaffNo = value
    End Set
  End Property

  Public Property PayPeriod() As Long
    Get
      Return mlngPayPeriod
    End Get
    Set(ByVal value As Long)
      mlngPayPeriod = value
    End Set
  End Property

  Public Property FKEOYValidationPreviousYear() As Long
    Get
      Return mlngFKEOYValidationPreviousYear
    End Get
    Set(ByVal value As Long)
      mlngFKEOYValidationPreviousYear = value
    End Set
  End Property
End Class
