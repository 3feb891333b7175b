' Holds one record of six values (three Longs, two Strings and one Boolean), each behind a
' read/write property that stores and returns its value unchanged, with no checking or defaulting.
Option Strict Off
Option Explicit On
Public Class clsGeneralLedger
    Private Const mstr_MODULE_NAME As String = "clsGeneralLedger"

    ''' <summary>
    ''' Until a setter runs, the Long fields read as 0 and the String fields as Nothing.
    ''' </summary>
    Private mlngPKGeneralLedger As Long
    Private mlngFKCompany As Long
    Private mstrGLCode As String
    Private mblnModifiable As Boolean
    Private mstrGLDescription As String
    Private mlngFKGeneralLedgerPreviousYear As Long

    Public Property PKGeneralLedger() As Long
        Get
            PKGeneralLedger = mlngPKGeneralLedger
        End Get
        Set(ByVal Value As Long)
            mlngPKGeneralLedger = Value
        End Set
    End Property

    Public Property FKCompany() As Long
        Get
            FKCompany = mlngFKCompany
        End Get
        Set(ByVal Value As Long)
            mlngFKCompany = Value
        End Set
    End Property

    Public Property GLCode() As String
        Get
            GLCode = mstrGLCode
        End Get
        Set(ByVal Value As String)
            mstrGLCode = Value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to False; the class itself never reads it, so any edit restriction depends on
    ''' callers.
    ''' </summary>
    Public Property Modifiable() As Boolean
        Get
            Modifiable = mblnModifiable
        End Get
        Set(ByVal Value As Boolean)
            mblnModifiable = Value
        End Set
    End Property

    Public Property GLDescription() As String
        Get
            GLDescription = mstrGLDescription
        End Get
        Set(ByVal Value As String)
            mstrGLDescription = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds a Long value only; nothing here loads or checks any record it may refer to.
    ''' </summary>
    Public Property FKGeneralLedgerPreviousYear() As Long
        Get
            FKGeneralLedgerPreviousYear = mlngFKGeneralLedgerPreviousYear
        End Get
        Set(ByVal Value As Long)
            mlngFKGeneralLedgerPreviousYear = Value
        End Set
    End Property
End Class
