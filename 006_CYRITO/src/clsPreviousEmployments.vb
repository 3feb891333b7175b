' Keeps previous-employment records in memory. clsPreviousEmployment is a plain record holding
' ids, a leaving date, tax code and reference text, tax figures as Doubles, status text and
' several flags, all stored exactly as given. clsPreviousEmployments wraps a Visual Basic
' Collection of these records. Add is the only place a record is created, and Item, Count, Remove
' and Clear all act on the same collection, which the constructor creates. Positions are 1-based
' and shift when a record is removed, so keys are the stable way to find a record again.
Option Explicit On

Public Class clsPreviousEmployment
  Private Const mstr_MODULE_NAME As String = "clsPreviousEmployment"

  'property variable for primary key
  Private mlngPKPreviousEmployment As Long
  'property variables for other fields
  'in the database
  Private mlngFKEmployee As Long
  Private mlngFKTaxDistrict As Long
  ''' <summary>
  ''' Until it is set, this holds the Date type's default value rather than Nothing, so an unset
  ''' leaving date cannot be told apart from a date equal to that default.
  ''' </summary>
  Private mdtmDateLeft As Date
  ''' <summary>
  ''' The string fields start as Nothing until a value is assigned.
  ''' </summary>
  Private mstrTaxCode As String
  Private mblnCumulativeTaxBasis As Boolean
  Private mblnStudentLoan As Boolean
  Private mstrP453CorrelationID As String
  Private mstrP453Status As String
  Private mblnPrinted As Boolean
  Private mstrTaxRef As String
  Private mstrEOYP45Part3Error As String
  Private mlngLastPayPeriod As Long
  Private mblnWeekly As Boolean
  ''' <summary>
  ''' Tax and pay figures are Doubles, so they are binary floating point and sums of them may carry
  ''' small rounding differences.
  ''' </summary>
  Private mdblP11Tax As Double
  Private mblnNoPayUntilApril As Boolean
  Private mdblP45Tax As Double
  Private mdblP45GP As Double
  ''' <summary>
  ''' Like the other FK fields, this holds another row's id and stays 0 until it is set.
  ''' </summary>
  Private mlngFKPreviousEmploymentPreviousYear As Long

#Region "Property Get / Set"
  Public Property PKPreviousEmployment() As Long
    Get
      PKPreviousEmployment = mlngPKPreviousEmployment
    End Get
    Set(ByVal Value As Long)
      mlngPKPreviousEmployment = Value
    End Set
  End Property

  Public Property FKEmployee() As Long
    Get
      FKEmployee = mlngFKEmployee
    End Get
    Set(ByVal Value As Long)
      mlngFKEmployee = Value
    End Set
  End Property

  Public Property FKTaxDistrict() As Long
    Get
      FKTaxDistrict = mlngFKTaxDistrict
    End Get
    Set(ByVal Value As Long)
      mlngFKTaxDistrict = Value
    End Set
  End Property

  Public Property DateLeft() As Date
    Get
      DateLeft = mdtmDateLeft
    End Get
    Set(ByVal Value As Date)
      mdtmDateLeft = Value
    End Set
  End Property

  Public Property TaxCode() As String
    Get
      TaxCode = mstrTaxCode
    End Get
    Set(ByVal Value As String)
      mstrTaxCode = Value
    End Set
  End Property

  Public Property CumulativeTaxBasis() As Boolean
    Get
      CumulativeTaxBasis = mblnCumulativeTaxBasis
    End Get
    Set(ByVal Value As Boolean)
      mblnCumulativeTaxBasis = Value
    End Set
  End Property

  Public Property StudentLoan() As Boolean
    Get
      StudentLoan = mblnStudentLoan
    End Get
    Set(ByVal Value As Boolean)
      mblnStudentLoan = Value
    End Set
  End Property

  Public Property P453CorrelationID() As String
    Get
      P453CorrelationID = mstrP453CorrelationID
    End Get
    Set(ByVal Value As String)
      mstrP453CorrelationID = Value
    End Set
  End Property

  Public Property P453Status() As String
    Get
      P453Status = mstrP453Status
    End Get
    Set(ByVal Value As String)
      mstrP453Status = Value
    End Set
  End Property

  Public Property Printed() As Boolean
    Get
      Printed = mblnPrinted
    End Get
    Set(ByVal Value As Boolean)
      mblnPrinted = Value
    End Set
  End Property

  Public Property TaxRef() As String
    Get
      TaxRef = mstrTaxRef
    End Get
    Set(ByVal Value As String)
      mstrTaxRef = Value
    End Set
  End Property

  Public Property EOYP45Part3Error() As String
    Get
      EOYP45Part3Error = mstrEOYP45Part3Error
    End Get
    Set(ByVal Value As String)
      mstrEOYP45Part3Error = Value
    End Set
  End Property

  Public Property LastPayPeriod() As Long
    Get
      LastPayPeriod = mlngLastPayPeriod
    End Get
    Set(ByVal Value As Long)
      mlngLastPayPeriod = Value
    End Set
  End Property

  Public Property Weekly() As Boolean
    Get
      Weekly = mblnWeekly
    End Get
    Set(ByVal Value As Boolean)
      mblnWeekly = Value
    End Set
  End Property

  Public Property P11Tax() As Double
    Get
      P11Tax = mdblP11Tax
    End Get
    Set(ByVal Value As Double)
      mdblP11Tax = Value
    End Set
  End Property


  Public Property NoPayUntilApril() As Boolean
    Get
      NoPayUntilApril = mblnNoPayUntilApril
    End Get
    Set(ByVal Value As Boolean)
      mblnNoPayUntilApril = Value
    End Set
  End Property

  Public Property P45Tax() As Double
    Get
      P45Tax = mdblP45Tax
    End Get
    Set(ByVal Value As Double)
      mdblP45Tax = Value
    End Set
  End Property

  Public Property P45GP() As Double
    Get
      P45GP = mdblP45GP
    End Get
    Set(ByVal Value As Double)
      mdblP45GP = Value
    End Set
  End Property


  Public Property FKPreviousEmploymentPreviousYear() As Long
    Get
      FKPreviousEmploymentPreviousYear = mlngFKPreviousEmploymentPreviousYear
    End Get
    Set(ByVal Value As Long)
      mlngFKPreviousEmploymentPreviousYear = Value
    End Set
  End Property

#End Region

End Class

Public Class clsPreviousEmployments
  Private Const mstr_MODULE_NAME As String = "clsPreviousEmployments"
  Private mcolPreviousEmployment As Collection

  ' Collection related
  Public ReadOnly Property CollectionObj() As Collection
    Get
      CollectionObj = mcolPreviousEmployment
    End Get
  End Property

  ''' <summary>
  ''' Returns the stored instance itself, so the caller fills in its fields after the call. A record
  ''' added with no key can only be reached by position or by iterating CollectionObj.
  ''' </summary>
  Public Function Add(Optional ByVal vstrKey As String = "") As clsPreviousEmployment
    On Error GoTo Error_Handler

    Dim objT As New clsPreviousEmployment

    If Len(vstrKey) = 0 Then
      mcolPreviousEmployment.Add(objT)
    Else
      mcolPreviousEmployment.Add(objT, vstrKey)
    End If

    ' return the object created
    Add = objT

    Exit Function

Error_Handler:
    Call Err.Raise(Err.Number, IIf(Err.Source = My.Application.Info.AssemblyName, "clsPreviousEmployments.Add", Err.Source), Err.Description)
  End Function

  ''' <summary>
  ''' An Integer argument selects by 1-based position and a String selects by key. For example,
  ''' after Add("A") then Add(), Item(2) is the unkeyed record and Item("A") is the first one. A
  ''' missing key or an out-of-range position raises an error from the collection.
  ''' </summary>
  Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsPreviousEmployment
    Get
      Item = CType(mcolPreviousEmployment.Item(vvntIndexOrKey), clsPreviousEmployment)
    End Get
  End Property

  Public ReadOnly Property Count() As Integer
    Get
      Count = mcolPreviousEmployment.Count
    End Get
  End Property

  Public Sub Remove(ByVal vvntIndexOrKey As Object)
    ' Later records move down one place: removing position 1 of 3 makes the old position 2 record
    ' position 1.
    mcolPreviousEmployment.Remove(vvntIndexOrKey)
  End Sub

  Public Sub Clear()
    Dim intloop As Integer
    'Tidy up any previous employment objects
    For intloop = mcolPreviousEmployment.Count To 1 Step -1
      mcolPreviousEmployment.Remove(intloop)
    Next
  End Sub

  Private Sub Class_Initialize_Renamed()
    mcolPreviousEmployment = New Collection
  End Sub

  Public Sub New()
    MyBase.New()

    Class_Initialize_Renamed()

  End Sub

  ''' <summary>
  ''' Empties the collection before dropping it. Once the field is Nothing, Add, Item, Count, Remove
  ''' and Clear would all fail until a new collection is assigned.
  ''' </summary>
  Private Sub Class_Terminate_Renamed()
    Clear()
    mcolPreviousEmployment = Nothing
  End Sub
End Class
