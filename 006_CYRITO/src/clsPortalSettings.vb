' Holds portal setting records in memory. clsPortalSetting is a plain record of three ids and two
' Long codes. clsPortalSettings wraps a Visual Basic Collection of these records. Add is the only
' member that creates a record: it builds an empty clsPortalSetting, stores it under an optional
' string key and returns it for the caller to fill in. Item, Count, Remove and Clear then act on
' the same private collection, which the constructor creates and CollectionObj exposes. Both
' classes carry COM ProgIds so COM clients can create them by name.
Option Explicit On

Imports System.Runtime.InteropServices

<ProgId("clsTempHolMaint_NET.clsPortalSetting")> _
Public Class clsPortalSetting
  Private Const mstr_MODULE_NAME As String = "clsPortalSetting"

  ''' <summary>
  ''' All five fields start at 0, and the setters store any Long unchecked, so the two enm values
  ''' are raw codes that nothing here maps to named values or limits to a range.
  ''' </summary>
  Private mlngPKPortalSetting As Long
  Private mlngFKAEContact As Long
  Private mlngFKCredential As Long
  Private mlngenmPortalSettingType As Long
  Private mlngenmPortalSettingStatus As Long

  Public Property PKPortalSetting() As Long
    Get
      Return mlngPKPortalSetting
    End Get
    Set(ByVal Value As Long)
      mlngPKPortalSetting = Value
    End Set
  End Property

  Public Property FKAEContact() As Long
    Get
      Return mlngFKAEContact
    End Get
    Set(ByVal Value As Long)
      mlngFKAEContact = Value
    End Set
  End Property

  Public Property FKCredential() As Long
    Get
      Return mlngFKCredential
    End Get
    Set(ByVal Value As Long)
      mlngFKCredential = Value
    End Set
  End Property

  Public Property enmPortalSettingType() As Long
    Get
      Return mlngenmPortalSettingType
    End Get
    Set(ByVal Value As Long)
      mlngenmPortalSettingType = Value
    End Set
  End Property

  Public Property enmPortalSettingStatus() As Long
    Get
      Return mlngenmPortalSettingStatus
    End Get
    Set(ByVal Value As Long)
      mlngenmPortalSettingStatus = Value
    End Set
  End Property
End Class

<ProgId("clsTempHolMaint_NET.clsPortalSettings")> _
Public Class clsPortalSettings
  Private Const mstr_MODULE_NAME As String = "clsPortalSetting"
  Private mcolPortalSetting As Collection

  ' Collection related
  Public ReadOnly Property CollectionObj() As Collection
    Get
      Return mcolPortalSetting
    End Get
  End Property

  ''' <summary>
  ''' Builds a blank clsPortalSetting with every field 0 and returns the same instance that was
  ''' stored, so values set on the result are what Item later returns. An empty vstrKey stores the
  ''' record by position only, and a key already in use makes Collection.Add fail, which sends
  ''' control to the handler below.
  ''' </summary>
  Public Function Add(Optional ByVal vstrKey As String = "") As clsPortalSetting
    On Error GoTo Error_Handler

    Dim objT As New clsPortalSetting

    If Len(vstrKey) = 0 Then
      mcolPortalSetting.Add(objT)
    Else
      mcolPortalSetting.Add(objT, vstrKey)
    End If

    ' return the object created
    Add = objT

    Exit Function

Error_Handler:
    ' Re-raises with the original error number and description. The source becomes this method's
    ' name only when the error came from this assembly, so errors raised elsewhere keep their own
    ' source.
    Call Err.Raise(Err.Number, IIf(Err.Source = My.Application.Info.AssemblyName, "clsPortalSetting.Add", Err.Source), Err.Description)
  End Function

  Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsPortalSetting
    Get
      Return CType(mcolPortalSetting.Item(vvntIndexOrKey), clsPortalSetting)
    End Get
  End Property

  Public ReadOnly Property Count() As Integer
    Get
      Return mcolPortalSetting.Count
    End Get
  End Property

  Public Sub Remove(ByVal vvntIndexOrKey As Object)
    mcolPortalSetting.Remove(vvntIndexOrKey)
  End Sub

  Public Sub Clear()
    Dim intloop As Integer
    'Tidy up any setting objects
    For intloop = mcolPortalSetting.Count To 1 Step -1
      mcolPortalSetting.Remove(intloop)
    Next
  End Sub

  Private Sub Class_Initialize_Renamed()
    mcolPortalSetting = New Collection
  End Sub

  Public Sub New()
    MyBase.New()
    Class_Initialize_Renamed()
  End Sub

  Private Sub Class_Terminate_Renamed()
    Clear()
    mcolPortalSetting = Nothing
  End Sub

End Class
