''' <summary>
''' Typed wrapper over a one-based Collection of clsReportImportAnomaly records.
''' </summary>
Public Class clsReportImportAnomalys

    Private Const mstr_MODULE_NAME = "clsReportImportAnomalys"

	'local collection
	Private mcolReportImportAnomaly As Collection
	
	'return the entire collection object
	Public ReadOnly Property CollectionObj() As Collection
		Get
            ' Returns the live inner collection, so items added through it need not be
            ' clsReportImportAnomaly, and Item then fails to convert them.
            CollectionObj = mcolReportImportAnomaly
		End Get
	End Property
	
	''' <summary>
	''' With no key, the record is reachable only by position. A duplicate key, ignoring case,
	''' raises an error and nothing is stored.
	''' </summary>
	Public Function Add(Optional ByVal vstrKey As String = "") As clsReportImportAnomaly
		
		On Error GoTo PROC_ERR
		
		Dim mobjReportImportAnomaly As clsReportImportAnomaly
		
		mobjReportImportAnomaly = New clsReportImportAnomaly

        If Len(vstrKey) = 0 Then
            mcolReportImportAnomaly.Add(mobjReportImportAnomaly)
        Else
            mcolReportImportAnomaly.Add(mobjReportImportAnomaly, vstrKey)
        End If


        'return the object created
        Add = mobjReportImportAnomaly

PROC_EXIT:
        mobjReportImportAnomaly = Nothing

        Exit Function

PROC_ERR:

        With Err()
            ' The method name replaces the source only for errors from this assembly. The number
            ' and description pass through unchanged.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsReportImportAnomalys.Add"
            End If

            .Raise(Err.Number, .Source, Err.Description, Nothing, Nothing)
        End With

	End Function
	
	Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsReportImportAnomaly
		Get

            'return a specific member of the collection
            Item = mcolReportImportAnomaly.Item(vvntIndexOrKey)

		End Get
	End Property
	
	Public ReadOnly Property Count() As Integer
		Get

            'return a the count of the collection (i.e. how many items
            'are in the collection)
            Count = mcolReportImportAnomaly.Count

		End Get
	End Property
	Public Sub Remove(ByVal vvntIndexOrKey As Object)

        'removes an item from the collection
        mcolReportImportAnomaly.Remove(vvntIndexOrKey)

	End Sub
	
	Public Sub Clear()
        Dim lngCount As Integer

        'clear the collection of all objects
        For lngCount = mcolReportImportAnomaly.Count To 1 Step -1
            ' Removal runs from Count down to 1, so no position is skipped.
            mcolReportImportAnomaly.Remove(lngCount)
        Next lngCount

	End Sub
	
	
	Private Sub Class_Initialize_Renamed()
		
		'creates the collection when this class is created
		mcolReportImportAnomaly = New Collection
		
	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	
	
	Private Sub Class_Terminate_Renamed()

		'drops this wrapper's reference to the collection; a caller holding CollectionObj keeps its records
        mcolReportImportAnomaly = Nothing

	End Sub
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
        MyBase.Finalize()
	End Sub
	
End Class
