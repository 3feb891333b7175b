' Holds the values of one transaction record in private fields, each behind a read/write property
' that stores and returns the value unchanged. The class has no methods besides these accessors,
' so it checks no relation between values such as the status fields, the error fields and the
' amounts; whatever code fills it decides what they mean. Fields not set keep their type defaults:
' zero for the Long and Double values, Nothing for the strings, and the Date type's default value
' for the dates.
Option Strict Off
Option Explicit On

Imports System

Public Class clsNestTransaction

  ' Error constants (to be added to if you implement a Selective property).
  Private Const mstr_MODULE_NAME As String = "clsNestTransaction"

  ' Local copy of properties.
  Private mlngPKNestTransaction As Long
  Private mlngFKCompany As Long
  ''' <summary>
  ''' Held as a plain Long; the property converts nothing and accepts any number.
  ''' </summary>
  Private mlngenmWebApiMethod As Long
  ''' <summary>
  ''' Like enmWebApiMethod, a plain Long with no range check.
  ''' </summary>
  Private mlngenmStatus As Long
  ''' <summary>
  ''' Stored as a Long; no check keeps it to valid HTTP status codes.
  ''' </summary>
  Private mlngHttpStatusCode As Long
  Private mlngAcknowledgementId As Long
  ''' <summary>
  ''' A Date never holds Nothing, so an unset time reads back as the Date default rather than as
  ''' empty.
  ''' </summary>
  Private mdtmExpectedCompletionTime As Date
  ''' <summary>
  ''' Separate from enmStatus; this is a string, and the class does nothing to keep the two in step.
  ''' </summary>
  Private mstrNestStatus As String
  Private mstrResultsUri As String
  ''' <summary>
  ''' ErrorCode and ErrorMessage are independent strings; either can be set without the other.
  ''' </summary>
  Private mstrErrorCode As String
  Private mstrErrorMessage As String
  Private mlngTaxPeriod As Long
  ''' <summary>
  ''' Double, so amounts are binary floating point and may not hold every decimal exactly.
  ''' </summary>
  Private mdblTotalAmountPayable As Double
  Private mstrScheduleRefNumber As String
  Private mlngApproveForPaymentAckID As Long
  ''' <summary>
  ''' Not filled automatically; it stays at the Date default until a caller sets it.
  ''' </summary>
  Private mdtmDateCreated As Date
  Private mstrSubmissionFileName As String
  ''' <summary>
  ''' Stored as given; this class never checks it against another record.
  ''' </summary>
  Private mlngFKNestTransactionPreviousYear As Long

  Public Property PKNestTransaction() As Long
    Get
      PKNestTransaction = mlngPKNestTransaction
    End Get
    Set(ByVal vlngNewValue As Long)
      mlngPKNestTransaction = vlngNewValue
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

  Public Property enmWebApiMethod() As Long
    Get
      enmWebApiMethod = mlngenmWebApiMethod
    End Get
    Set(ByVal vlngNewValue As Long)
      mlngenmWebApiMethod = vlngNewValue
    End Set
  End Property

  Public Property enmStatus() As Long
    Get
      enmStatus = mlngenmStatus
    End Get
    Set(ByVal vlngNewValue As Long)
      mlngenmStatus = vlngNewValue
    End Set
  End Property

  Public Property HttpStatusCode() As Long
    Get
      HttpStatusCode = mlngHttpStatusCode
    End Get
    Set(ByVal vlngNewValue As Long)
      mlngHttpStatusCode = vlngNewValue
    End Set
  End Property

  Public Property AcknowledgementId() As Long
    Get
      AcknowledgementId = mlngAcknowledgementId
    End Get
    Set(ByVal vlngNewValue As Long)
      mlngAcknowledgementId = vlngNewValue
    End Set
  End Property

  Public Property ExpectedCompletionTime() As Date
    Get
      ExpectedCompletionTime = mdtmExpectedCompletionTime
    End Get
    Set(ByVal vdtmNewValue As Date)
      mdtmExpectedCompletionTime = vdtmNewValue
    End Set
  End Property

  Public Property NestStatus() As String
    Get
      NestStatus = mstrNestStatus
    End Get
    Set(ByVal vstrNewValue As String)
      mstrNestStatus = vstrNewValue
    End Set
  End Property

  Public Property ResultsUri() As String
    Get
      ResultsUri = mstrResultsUri
    End Get
    Set(ByVal vstrNewValue As String)
      mstrResultsUri = vstrNewValue
    End Set
  End Property

  Public Property ErrorCode() As String
    Get
      ErrorCode = mstrErrorCode
    End Get
    Set(ByVal vstrNewValue As String)
      mstrErrorCode = vstrNewValue
    End Set
  End Property

  Public Property ErrorMessage() As String
    Get
      ErrorMessage = mstrErrorMessage
    End Get
    Set(ByVal vstrNewValue As String)
      mstrErrorMessage = vstrNewValue
    End Set
  End Property

  Public Property TaxPeriod() As Long
    Get
      TaxPeriod = mlngTaxPeriod
    End Get
    Set(ByVal vlngNewValue As Long)
      mlngTaxPeriod = vlngNewValue
    End Set
  End Property

  Public Property TotalAmountPayable() As Double
    Get
      TotalAmountPayable = mdblTotalAmountPayable
    End Get
    Set(ByVal vdblNewValue As Double)
      mdblTotalAmountPayable = vdblNewValue
    End Set
  End Property

  Public Property ScheduleRefNumber() As String
    Get
      ScheduleRefNumber = mstrScheduleRefNumber
    End Get
    Set(ByVal vstrNewValue As String)
      mstrScheduleRefNumber = vstrNewValue
    End Set
  End Property

  Public Property ApproveForPaymentAckID() As Long
    Get
      ApproveForPaymentAckID = mlngApproveForPaymentAckID
    End Get
    Set(ByVal vlngNewValue As Long)
      mlngApproveForPaymentAckID = vlngNewValue
    End Set
  End Property

  Public Property DateCreated() As Date
    Get
      DateCreated = mdtmDateCreated
    End Get
    Set(ByVal vdtmNewValue As Date)
      mdtmDateCreated = vdtmNewValue
    End Set
  End Property

  Public Property SubmissionFileName() As String
    Get
      SubmissionFileName = mstrSubmissionFileName
    End Get
    Set(ByVal vstrNewValue As String)
      mstrSubmissionFileName = vstrNewValue
    End Set
  End Property

  Public Property FKNestTransactionPreviousYear() As Long
    Get
      FKNestTransactionPreviousYear = mlngFKNestTransactionPreviousYear
    End Get
    Set(ByVal vlngNewValue As Long)
      mlngFKNestTransactionPreviousYear = vlngNewValue
    End Set
  End Property

End Class
