' Keeps clsAutomatedReport objects in a Visual Basic Collection that the constructor creates. Add
' creates a blank entry, stores it and returns it for the caller to fill in. Item, Remove and
' Count use the same collection by 1-based position or by key, and CollectionObj returns the live
' collection itself rather than a copy.
Option Strict Off
Option Explicit On

''' <summary>
''' The ProgId attribute supplies the name COM clients use to create this class once it is
''' registered for interop.
''' </summary>
<System.Runtime.InteropServices.ProgId("clsTempHolMaint_NET.clsAutomatedReports")> Public Class clsAutomatedReports

    Private Const mstr_MODULE_NAME As String = "clsAutomatedReports"

	Private mcolAutomatedReport As Collection
	
	Public ReadOnly Property CollectionObj() As Collection
		Get
			CollectionObj = mcolAutomatedReport
		End Get
	End Property

    Function Add(Optional ByVal vstrKey As String = "") As clsAutomatedReport
        On Error GoTo Add_Error

        Dim lobjAutomatedReport As clsAutomatedReport

        lobjAutomatedReport = New clsAutomatedReport

        ' A zero-length or Nothing key stores the item without a key, so it can be found only by
        ' position.
        If Len(vstrKey) = 0 Then
            mcolAutomatedReport.Add(lobjAutomatedReport)
        Else
            mcolAutomatedReport.Add(lobjAutomatedReport, vstrKey)
        End If

        Add = lobjAutomatedReport

        lobjAutomatedReport = Nothing


        Exit Function

Add_Error:

        With Err
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsAutomatedReports.Add"
            End If
            .Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsAutomatedReport
		Get
			Item = CType(mcolAutomatedReport.Item(vvntIndexOrKey), clsAutomatedReport)
		End Get
	End Property
	
	Public ReadOnly Property Count() As Integer
		Get
			Count = mcolAutomatedReport.Count()
		End Get
	End Property
	
	
	Public Sub Remove(ByVal vvntIndexOrKey As Object)
		mcolAutomatedReport.Remove(vvntIndexOrKey)
	End Sub
	
	
	Public Sub Clear()
		Dim i As Integer
		
		' Removes from the end backwards so the lower indexes stay valid after each removal.
		For i = mcolAutomatedReport.Count To 1 Step -1
			mcolAutomatedReport.Remove(i)
		Next 
		
	End Sub
	
	Private Sub Class_Initialize_Renamed()
		
		mcolAutomatedReport = New Collection
		
	End Sub
	
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	
	Private Sub Class_Terminate_Renamed()
		
		' Clear the collection.
		Clear()
		
		' Destroy the collection
		mcolAutomatedReport = Nothing
		
	End Sub
	
End Class
