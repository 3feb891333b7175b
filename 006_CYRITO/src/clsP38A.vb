' Holds one record about a named person in private fields, each behind a read/write property that
' stores and returns the value unchanged. No property trims, formats or validates text, and no
' check ties the dates, the pay total or the keys together, so those rules belong to the code that
' fills and saves the object. Unset strings read back as Nothing and unset dates as the Date
' default.
Option Strict Off
Option Explicit On

Imports System

Public Class clsP38A

  ' Error constants (to be added to if you implement a Selective property).
  Private Const mstr_MODULE_NAME As String = "clsP38A"

  ' Local copy of properties.
  Private mlngPKP38A As Long
  Private mlngFKCompany As Long
  ''' <summary>
  ''' Surname and Forenames are stored separately and are never joined or trimmed here.
  ''' </summary>
  Private mstrSurname As String
  Private mstrForenames As String
  ''' <summary>
  ''' The four address lines are independent; a blank line in the middle is kept as given, not
  ''' closed up.
  ''' </summary>
  Private mstrAddress1 As String
  Private mstrAddress2 As String
  Private mstrAddress3 As String
  Private mstrAddress4 As String
  ''' <summary>
  ''' Kept exactly as entered; no case change or spacing rule is applied.
  ''' </summary>
  Private mstrPostcode As String
  Private mstrCountry As String
  ''' <summary>
  ''' Stored as plain text with no format check.
  ''' </summary>
  Private mstrNINumber As String
  Private mstrWorkType As String
  ''' <summary>
  ''' Nothing stops EndDate from being earlier than StartDate.
  ''' </summary>
  Private mdtmStartDate As Date
  ''' <summary>
  ''' A Date cannot be Nothing, so an end date never set reads back as the Date default, not as
  ''' empty.
  ''' </summary>
  Private mdtmEndDate As Date
  ''' <summary>
  ''' Double, so pay totals carry binary floating-point rounding; round before comparing with an
  ''' exact amount.
  ''' </summary>
  Private mdblTotalPay As Double
  ''' <summary>
  ''' Free text; the class does not limit it to a set of values.
  ''' </summary>
  Private mstrSection As String
	''' <summary>
	''' Holds a Long key value only; no object is held or loaded from it here.
	''' </summary>
	Private mlngFKP38ACorrelationID As Long
	''' <summary>
	''' Stored as given, with no check against any other record.
	''' </summary>
	Private mlngFKP38APreviousYear As Long

  Public Property PKP38A() As Long
    Get
      PKP38A = mlngPKP38A
    End Get
    Set(ByVal vlngNewValue As Long)
      mlngPKP38A = vlngNewValue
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

  Public Property Surname() As String
    Get
      Surname = mstrSurname
    End Get
    Set(ByVal vstrNewValue As String)
      mstrSurname = vstrNewValue
    End Set
  End Property

  Public Property Forenames() As String
    Get
      Forenames = mstrForenames
    End Get
    Set(ByVal vstrNewValue As String)
      mstrForenames = vstrNewValue
    End Set
  End Property

  Public Property Address1() As String
    Get
      Address1 = mstrAddress1
    End Get
    Set(ByVal vstrNewValue As String)
      mstrAddress1 = vstrNewValue
    End Set
  End Property

  Public Property Address2() As String
    Get
      Address2 = mstrAddress2
    End Get
    Set(ByVal vstrNewValue As String)
      mstrAddress2 = vstrNewValue
    End Set
  End Property

  Public Property Address3() As String
    Get
      Address3 = mstrAddress3
    End Get
    Set(ByVal vstrNewValue As String)
      mstrAddress3 = vstrNewValue
    End Set
  End Property

  Public Property Address4() As String
    Get
      Address4 = mstrAddress4
    End Get
    Set(ByVal vstrNewValue As String)
      mstrAddress4 = vstrNewValue
    End Set
  End Property

  Public Property Postcode() As String
    Get
      Postcode = mstrPostcode
    End Get
    Set(ByVal vstrNewValue As String)
      mstrPostcode = vstrNewValue
    End Set
  End Property

  Public Property Country() As String
    Get
      Country = mstrCountry
    End Get
    Set(ByVal vstrNewValue As String)
      mstrCountry = vstrNewValue
    End Set
  End Property

  Public Property NINumber() As String
    Get
      NINumber = mstrNINumber
    End Get
    Set(ByVal vstrNewValue As String)
      mstrNINumber = vstrNewValue
    End Set
  End Property

  Public Property WorkType() As String
    Get
      WorkType = mstrWorkType
    End Get
    Set(ByVal vstrNewValue As String)
      mstrWorkType = vstrNewValue
    End Set
  End Property

  Public Property StartDate() As Date
    Get
      StartDate = mdtmStartDate
    End Get
    Set(ByVal vdtmNewValue As Date)
      mdtmStartDate = vdtmNewValue
    End Set
  End Property

  Public Property EndDate() As Date
    Get
      EndDate = mdtmEndDate
    End Get
    Set(ByVal vdtmNewValue As Date)
      mdtmEndDate = vdtmNewValue
    End Set
  End Property

  Public Property TotalPay() As Double
    Get
      TotalPay = mdblTotalPay
    End Get
    Set(ByVal vdblNewValue As Double)
      mdblTotalPay = vdblNewValue
    End Set
  End Property

  Public Property Section() As String
    Get
      Section = mstrSection
    End Get
    Set(ByVal vstrNewValue As String)
      mstrSection = vstrNewValue
    End Set
  End Property

	Public Property FKP38ACorrelationID() As Long
		Get
			FKP38ACorrelationID = mlngFKP38ACorrelationID
		End Get
		Set(ByVal vlngNewValue As Long)
			mlngFKP38ACorrelationID = vlngNewValue
		End Set
	End Property

	Public Property FKP38APreviousYear() As Long
		Get
			FKP38APreviousYear = mlngFKP38APreviousYear
		End Get
		Set(ByVal vlngNewValue As Long)
			mlngFKP38APreviousYear = vlngNewValue
		End Set
	End Property

End Class
