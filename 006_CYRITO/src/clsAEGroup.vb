' Holds one AE group's values in memory, one private field for each property, with no logic of its
' own. Every setter stores exactly what it is given and every getter returns it unchanged, so
' there is no range, length or null check here. clsAEGroups.Add creates these objects empty, and
' the caller fills in the properties afterwards.
Option Strict Off
Option Explicit On


Public Class clsAEGroup
	
	Private Const mstr_MODULE_NAME As String = "clsAEGroup"
	
	Private mlngPKAEGroup As Long
	Private mstrAEGroup As String
	Private mlngFKCompany As Long
	Private mstrNestGroupReference As String
	''' <summary>
	''' Typed as Long, so any whole number is accepted; nothing limits it to a fixed set of values,
	''' and the same holds for the other enm field.
	''' </summary>
	Private mlngenmPortalRowStatus As Long
	Private mlngWPKAEGroup As Long
	Private mlngFKAEGroupPreviousYear As Long
	Private mlngenmPortalStatus As Long
	''' <summary>
	''' Like the other String fields, this starts as Nothing rather than an empty string until a
	''' caller assigns it.
	''' </summary>
	Private mstrID As String
	
	
	Public Property PKAEGroup() As Long
		Get
			PKAEGroup = mlngPKAEGroup
		End Get
		Set(ByVal Value As Long)
			mlngPKAEGroup = Value
		End Set
	End Property
	
	Public Property AEGroup() As String
		Get
			AEGroup = mstrAEGroup
		End Get
		Set(ByVal Value As String)
            mstrAEGroup = Value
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
	
	Public Property NestGroupReference() As String
		Get
			NestGroupReference = mstrNestGroupReference
		End Get
		Set(ByVal Value As String)
            mstrNestGroupReference = Value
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
	
	Public Property WPKAEGroup() As Long
		Get
			WPKAEGroup = mlngWPKAEGroup
		End Get
		Set(ByVal Value As Long)
			mlngWPKAEGroup = Value
		End Set
	End Property
	
	Public Property FKAEGroupPreviousYear() As Long
		Get
			FKAEGroupPreviousYear = mlngFKAEGroupPreviousYear
		End Get
		Set(ByVal Value As Long)
			mlngFKAEGroupPreviousYear = Value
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
        Set(ByVal value As String)
            mstrID = value
        End Set
    End Property

End Class
