' Holds one pension scheme type entry: a description, two independent flags, a Long code and the
' sort and link values, each behind a plain read/write property with no checks.
' clsLUPensionSchemeTypes.Add creates these objects and callers fill them in.
Option Strict Off
Option Explicit On

Public Class clsLUPensionSchemeType

  ''' <summary>
  ''' Until set, the Long fields read 0, both pension flags and Modifiable read False, and
  ''' Description reads Nothing.
  ''' </summary>
  Private mlngPKLUPensionSchemeType As Long
  Private mlngSortOrder As Long
  Private mblnModifiable As Boolean
  Private mstrDescription As String
  Private mblnMainPension As Boolean
  Private mblnAdditionalPension As Boolean
  Private mlngenmPensionSchemeType As Long
  Private mlngFKLUPensionSchemeTypePreviousYear As Long

#Region "Constants"
  'any constants that are not already in class scope, put here
  Private Const mstr_MODULE_NAME As String = "clsLUPensionSchemeType"

#End Region

#Region "Properties"
  Property PKLUPensionSchemeType() As Long
    Get
      PKLUPensionSchemeType = mlngPKLUPensionSchemeType
    End Get
    Set(ByVal Value As Long)
      mlngPKLUPensionSchemeType = Value
    End Set
  End Property

  Property SortOrder() As Long
    Get
      SortOrder = mlngSortOrder
    End Get
    Set(ByVal Value As Long)
      mlngSortOrder = Value
    End Set
  End Property

  Property Modifiable() As Boolean
    Get
      Modifiable = mblnModifiable
    End Get
    Set(ByVal Value As Boolean)
      mblnModifiable = Value
    End Set
  End Property

  Property Description() As String
    Get
      Description = mstrDescription
    End Get
    Set(ByVal Value As String)
      mstrDescription = Value
    End Set
  End Property

  ''' <summary>
  ''' MainPension and AdditionalPension are separate fields. Nothing here stops both from being
  ''' True, or both False, so any rule linking them has to be kept by callers.
  ''' </summary>
  Property MainPension() As Boolean
    Get
      MainPension = mblnMainPension
    End Get
    Set(ByVal Value As Boolean)
      mblnMainPension = Value
    End Set
  End Property

  Property AdditionalPension() As Boolean
    Get
      AdditionalPension = mblnAdditionalPension
    End Get
    Set(ByVal Value As Boolean)
      mblnAdditionalPension = Value
    End Set
  End Property

  ''' <summary>
  ''' Stored separately from Description, so a caller changing one must also set the other itself.
  ''' </summary>
  Property enmPensionSchemeType() As Long
    Get
      enmPensionSchemeType = mlngenmPensionSchemeType
    End Get
    Set(ByVal Value As Long)
      mlngenmPensionSchemeType = Value
    End Set
  End Property

  ''' <summary>
  ''' Kept as given, with no check against another object's PKLUPensionSchemeType.
  ''' </summary>
  Property FKLUPensionSchemeTypePreviousYear() As Long
    Get
      FKLUPensionSchemeTypePreviousYear = mlngFKLUPensionSchemeTypePreviousYear
    End Get
    Set(ByVal Value As Long)
      mlngFKLUPensionSchemeTypePreviousYear = Value
    End Set
  End Property

#End Region

End Class
