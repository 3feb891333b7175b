''' <summary>
''' Typed wrapper over a one-based Collection of clsReportFPSSubmission records.
''' </summary>
Public Class clsReportFPSSubmissions

    Private Const mstr_MODULE_NAME = "clsReportFPSSubmissions"

	'local collection
	Private mcolReportFPSSubmission As Collection
	
	'return the entire collection object
	Public ReadOnly Property CollectionObj() As Collection
		Get
            ' This is the inner collection itself. Removing through it also changes Count and Item
            ' here.
            CollectionObj = mcolReportFPSSubmission
		End Get
	End Property
	
	
	''' <summary>
	''' An empty key means unkeyed, so an empty string can never be used as a key. A repeated key
	''' raises an error and nothing is added.
	''' </summary>
	Public Function Add(Optional ByVal vstrKey As String = "") As clsReportFPSSubmission
		
		On Error GoTo PROC_ERR
		
		Dim mobjReportFPSSubmission As clsReportFPSSubmission
		
		mobjReportFPSSubmission = New clsReportFPSSubmission

        If Len(vstrKey) = 0 Then
            mcolReportFPSSubmission.Add(mobjReportFPSSubmission)
        Else
            mcolReportFPSSubmission.Add(mobjReportFPSSubmission, vstrKey)
        End If


        'return the object created
        Add = mobjReportFPSSubmission

PROC_EXIT:
        mobjReportFPSSubmission = Nothing

        Exit Function

PROC_ERR:

        With Err()
            ' Errors raised elsewhere keep their original source. Only this assembly's own errors
            ' are renamed to the method.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsReportFPSSubmissions.Add"
            End If

            .Raise(Err.Number, .Source, Err.Description, Nothing, Nothing)
        End With

	End Function
	
	''' <summary>
	''' The key is matched without regard to case. An unknown key or a position outside 1 to Count
	''' raises an error.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsReportFPSSubmission
		Get

            'return a specific member of the collection
            Item = mcolReportFPSSubmission.Item(vvntIndexOrKey)

		End Get
	End Property
	
	Public ReadOnly Property Count() As Integer
		Get

            'return a the count of the collection (i.e. how many items
            'are in the collection)
            Count = mcolReportFPSSubmission.Count

		End Get
	End Property
	Public Sub Remove(ByVal vvntIndexOrKey As Object)

        'removes an item from the collection
        mcolReportFPSSubmission.Remove(vvntIndexOrKey)

	End Sub
	
	Public Sub Clear()
        Dim lngCount As Integer

        'clear the collection of all objects
        For lngCount = mcolReportFPSSubmission.Count To 1 Step -1
            ' Going backwards stops the later items from shifting into positions already passed.
            mcolReportFPSSubmission.Remove(lngCount)
        Next lngCount

	End Sub
	
	
	Private Sub Class_Initialize_Renamed()
		
		'creates the collection when this class is created
		mcolReportFPSSubmission = New Collection
		
	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	
	
	Private Sub Class_Terminate_Renamed()

		'drops this wrapper's reference to the collection; a caller holding CollectionObj keeps its records
        mcolReportFPSSubmission = Nothing

	End Sub
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
        MyBase.Finalize()
	End Sub
	
End Class
