' Keeps clsAverageWeeklyEarnings objects in a Visual Basic Collection that the constructor
' creates. Add creates a blank entry, stores it and returns it so the caller can set the payslip
' values. Item, Remove and Count work on the same collection by 1-based position or by key.
Option Strict Off
Option Explicit On
Public Class clsAverageWeeklyEarningss

    Private Const mstr_MODULE_NAME As String = "clsAverageWeeklyEarningss"

	Private mcolAverageWeeklyEarnings As Collection
	
	Public ReadOnly Property CollectionObj() As Collection
		Get
			CollectionObj = mcolAverageWeeklyEarnings
		End Get
	End Property

    Function Add(Optional ByVal vstrKey As String = "") As clsAverageWeeklyEarnings
        On Error GoTo Add_Error

        Dim lobjAverageWeeklyEarnings As clsAverageWeeklyEarnings


        lobjAverageWeeklyEarnings = New clsAverageWeeklyEarnings

        ' A zero-length or Nothing key adds the entry without a key, so only its position finds it
        ' later.
        If Len(vstrKey) = 0 Then
            mcolAverageWeeklyEarnings.Add(lobjAverageWeeklyEarnings)
        Else
            mcolAverageWeeklyEarnings.Add(lobjAverageWeeklyEarnings, vstrKey)
        End If

        Add = lobjAverageWeeklyEarnings

        lobjAverageWeeklyEarnings = Nothing


        Exit Function

Add_Error:

        With Err
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsAverageWeeklyEarningss.Add"
            End If
            .Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsAverageWeeklyEarnings
		Get
			Item = CType(mcolAverageWeeklyEarnings.Item(vvntIndexOrKey), clsAverageWeeklyEarnings)
		End Get
	End Property
	
	Public ReadOnly Property Count() As Integer
		Get
			Count = mcolAverageWeeklyEarnings.Count()
		End Get
	End Property
	
	
	Public Sub Remove(ByVal vvntIndexOrKey As Object)
		mcolAverageWeeklyEarnings.Remove(vvntIndexOrKey)
	End Sub
	
	
	Public Sub Clear()
		Dim i As Integer
		
		For i = mcolAverageWeeklyEarnings.Count To 1 Step -1
			mcolAverageWeeklyEarnings.Remove(i)
		Next 
		
	End Sub
	
	Private Sub Class_Initialize_Renamed()
		
		mcolAverageWeeklyEarnings = New Collection
		
	End Sub
	
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	
	Private Sub Class_Terminate_Renamed()
		
		' Clear the collection.
		Clear()
		
		' Destroy the collection
		mcolAverageWeeklyEarnings = Nothing
		
	End Sub
	
End Class
