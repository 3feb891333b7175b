' Keeps clsAutoEnrolHistory objects in a Visual Basic Collection that the constructor creates. Add
' builds a blank entry, stores it under an optional key and returns it for the caller to fill in.
' Item, Remove and Count reach the same collection by 1-based position or by key, and
' CollectionObj exposes that live collection directly.
Option Strict Off
Option Explicit On
Public Class clsAutoEnrolHistorys

    Private Const mstr_MODULE_NAME As String = "clsAutoEnrolHistorys"

	Private mcolAutoEnrolHistory As Collection
	
	Public ReadOnly Property CollectionObj() As Collection
		Get
			CollectionObj = mcolAutoEnrolHistory
		End Get
	End Property

    Function Add(Optional ByVal vstrKey As String = "") As clsAutoEnrolHistory
        On Error GoTo Add_Error

        Dim lobjAutoEnrolHistory As clsAutoEnrolHistory


        lobjAutoEnrolHistory = New clsAutoEnrolHistory

        ' A zero-length or Nothing key adds the entry without a key, so only its position can find
        ' it later.
        If Len(vstrKey) = 0 Then
            mcolAutoEnrolHistory.Add(lobjAutoEnrolHistory)
        Else
            mcolAutoEnrolHistory.Add(lobjAutoEnrolHistory, vstrKey)
        End If

        Add = lobjAutoEnrolHistory

        lobjAutoEnrolHistory = Nothing


        Exit Function

Add_Error:

        With Err
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsAutoEnrolHistorys.Add"
            End If
            .Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsAutoEnrolHistory
		Get
			Item = CType(mcolAutoEnrolHistory.Item(vvntIndexOrKey), clsAutoEnrolHistory)
		End Get
	End Property
	
	Public ReadOnly Property Count() As Integer
		Get
			Count = mcolAutoEnrolHistory.Count()
		End Get
	End Property
	
	
	Public Sub Remove(ByVal vvntIndexOrKey As Object)
		mcolAutoEnrolHistory.Remove(vvntIndexOrKey)
	End Sub
	
	
	Public Sub Clear()
		Dim i As Integer
		
		' Counting down means each Remove leaves the lower indexes unchanged, so every item is
		' reached; with a count of zero the loop does not run.
		For i = mcolAutoEnrolHistory.Count To 1 Step -1
			mcolAutoEnrolHistory.Remove(i)
		Next 
		
	End Sub
	
	Private Sub Class_Initialize_Renamed()
		
		mcolAutoEnrolHistory = New Collection
		
	End Sub
	
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	
	Private Sub Class_Terminate_Renamed()
		
		' Clear the collection.
		Clear()
		
		' Destroy the collection
		mcolAutoEnrolHistory = Nothing
		
	End Sub
	
End Class
