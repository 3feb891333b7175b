' Holds one Location row as string names and codes, several Long keys, two Long status values and
' a Modifiable flag, each stored behind a property with no checks. clsLocations.Add creates each
' instance empty and returns it to the caller. clsLocations.Item later returns that same object,
' so a property change made through either reference is seen through both. Strings stay Nothing,
' Longs stay 0 and the flag stays False until assigned.
Option Strict Off
Option Explicit On


Public Class clsLocation

		' ************************************************************************************************
		' * Module      : clsLocation.cls
		' *
		' * Description : This module contains the Data class for the Location entity.
		' *               Refer to section 1.3 of design document.
		' *
		' * Change history
		' *      $Date: $
		' *      $Revision: $
		' *
		' ************************************************************************************************
		Private Const mstr_MODULE_NAME As String = "clsLocation"

		' Local variables to hold property values
		Private mlngPKLocation As Long
		Private mlngFKCompany As Long
		''' <summary>
		''' Only stored here; no setter in this class consults it.
		''' </summary>
		Private mblnModifiable As Boolean
		Private mstrLocationName As String
		''' <summary>
		''' Stored as given, with no length or uniqueness rule applied in this class.
		''' </summary>
		Private mstrShortCode As String
		Private mstrLocationGLCode As String
		''' <summary>
		''' Typed as Long rather than an enumeration, so any number is accepted, and the meaning of
		''' each value lies with the callers.
		''' </summary>
		Private mlngenmPortalRowStatus As Long
		''' <summary>
		''' Kept separately from PKLocation; this class never copies one into the other.
		''' </summary>
		Private mlngWPKLocation As Long
		Private mlngFKLocationPreviousYear As Long
		''' <summary>
		''' Uses the same plain Long storage as enmPortalRowStatus. The two are separate fields, and
		''' setting one never changes the other.
		''' </summary>
		Private mlngenmPortalStatus As Long
		Private mstrID As String

		Public Property PKLocation() As Long
			Get
				PKLocation = mlngPKLocation
			End Get
			Set(ByVal Value As Long)
				mlngPKLocation = Value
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

		Public Property Modifiable() As Boolean
			Get
				Modifiable = mblnModifiable
			End Get
			Set(ByVal Value As Boolean)
				mblnModifiable = Value
			End Set
		End Property

		Public Property LocationName() As String
			Get
				LocationName = mstrLocationName
			End Get
			Set(ByVal Value As String)
				mstrLocationName = Value
			End Set
		End Property

		Public Property ShortCode() As String
			Get
				ShortCode = mstrShortCode
			End Get
			Set(ByVal Value As String)
				mstrShortCode = Value
			End Set
		End Property

		Public Property LocationGLCode() As String
			Get
				LocationGLCode = mstrLocationGLCode
			End Get
			Set(ByVal Value As String)
				mstrLocationGLCode = Value
			End Set
		End Property

		Public Property enmPortalRowStatus() As Long
			Get
				enmPortalRowStatus = mlngenmPortalRowStatus
			End Get
			Set(ByVal Value As Long)
				mlngenmPortalRowStatus = Value
			End Set
		End Property

		Public Property WPKLocation() As Long
			Get
				WPKLocation = mlngWPKLocation
			End Get
			Set(ByVal Value As Long)
				mlngWPKLocation = Value
			End Set
		End Property

		Public Property FKLocationPreviousYear() As Long
			Get
				FKLocationPreviousYear = mlngFKLocationPreviousYear
			End Get
			Set(ByVal Value As Long)
				mlngFKLocationPreviousYear = Value
			End Set
		End Property

		Public Property enmPortalStatus() As Long
			Get
				enmPortalStatus = mlngenmPortalStatus
			End Get
			Set(ByVal Value As Long)
				mlngenmPortalStatus = Value
			End Set
		End Property

		Public Property ID() As String
			Get
				ID = mstrID
			End Get
			Set(ByVal Value As String)
				mstrID = Value
			End Set
		End Property

End Class
