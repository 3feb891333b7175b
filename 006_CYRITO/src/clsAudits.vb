' Wraps a Visual Basic Collection of clsAudit objects, which the constructor builds before any
' other member can run. Add creates, stores and returns a blank clsAudit. Item, Remove and Count
' use the same collection by 1-based position or by key.
Option Strict Off
Option Explicit On
Public Class clsAudits

    Private Const mstr_MODULE_NAME As String = "clsAudits"

	Private mcolAudit As Collection
	
	Public ReadOnly Property CollectionObj() As Collection
		Get
			CollectionObj = mcolAudit
		End Get
	End Property

    Function Add(Optional ByVal vstrKey As String = "") As clsAudit
        On Error GoTo Add_Error

        Dim lobjAudit As clsAudit


        lobjAudit = New clsAudit

        If Len(vstrKey) = 0 Then
            mcolAudit.Add(lobjAudit)
        Else
            mcolAudit.Add(lobjAudit, vstrKey)
        End If

        Add = lobjAudit

        lobjAudit = Nothing


        Exit Function

Add_Error:

        With Err
            ' If the add fails, for example because the key is already in use, the source is
            ' replaced with this method's name when it still names the assembly. The same error
            ' number and description are then raised to the caller.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsAudits.Add"
            End If
            .Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsAudit
		Get
			Item = CType(mcolAudit.Item(vvntIndexOrKey), clsAudit)
		End Get
	End Property
	
	Public ReadOnly Property Count() As Integer
		Get
			Count = mcolAudit.Count()
		End Get
	End Property
	
	
	Public Sub Remove(ByVal vvntIndexOrKey As Object)
		mcolAudit.Remove(vvntIndexOrKey)
	End Sub
	
	
	Public Sub Clear()
		Dim i As Integer
		
		For i = mcolAudit.Count To 1 Step -1
			mcolAudit.Remove(i)
		Next 
		
	End Sub
	
	Private Sub Class_Initialize_Renamed()
		
		mcolAudit = New Collection
		
	End Sub
	
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	
	Private Sub Class_Terminate_Renamed()
		
		' Clear the collection.
		Clear()
		
		' Destroy the collection
		mcolAudit = Nothing
		
	End Sub
	
End Class
