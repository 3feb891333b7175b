''' <summary>
''' Typed wrapper over a one-based Collection of clsReportEPSPayrollStatus records.
''' </summary>
Public Class clsReportEPSPayrollStatuss

    Private Const mstr_MODULE_NAME = "clsReportEPSPayrollStatuss"

	'local collection
	Private mcolReportEPSPayrollStatus As Collection
	
	'return the entire collection object
	Public ReadOnly Property CollectionObj() As Collection
		Get
            CollectionObj = mcolReportEPSPayrollStatus
		End Get
	End Property
	
	
	''' <summary>
	''' Omitting the key adds the record by position only. A duplicate key, matched without regard
	''' to case, raises an error and leaves the collection unchanged.
	''' </summary>
	Public Function Add(Optional ByVal vstrKey As String = "") As clsReportEPSPayrollStatus
		
		On Error GoTo PROC_ERR
		
		Dim mobjReportEPSPayrollStatus As clsReportEPSPayrollStatus
		
		mobjReportEPSPayrollStatus = New clsReportEPSPayrollStatus

        If Len(vstrKey) = 0 Then
            mcolReportEPSPayrollStatus.Add(mobjReportEPSPayrollStatus)
        Else
            mcolReportEPSPayrollStatus.Add(mobjReportEPSPayrollStatus, vstrKey)
        End If


        'return the object created
        Add = mobjReportEPSPayrollStatus

PROC_EXIT:
        ' Clearing the local leaves the returned record alive, because the collection and the
        ' caller still hold it.
        mobjReportEPSPayrollStatus = Nothing

        Exit Function

PROC_ERR:

        With Err()
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsReportEPSPayrollStatuss.Add"
            End If

            .Raise(Err.Number, .Source, Err.Description, Nothing, Nothing)
        End With

	End Function
	
	''' <summary>
	''' A number selects a one-based position and a string selects a key. A missing key or an
	''' out-of-range position raises an error.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsReportEPSPayrollStatus
		Get

            'return a specific member of the collection
            Item = mcolReportEPSPayrollStatus.Item(vvntIndexOrKey)

		End Get
	End Property
	
	Public ReadOnly Property Count() As Integer
		Get

            'return a the count of the collection (i.e. how many items
            'are in the collection)
            Count = mcolReportEPSPayrollStatus.Count

		End Get
	End Property
	Public Sub Remove(ByVal vvntIndexOrKey As Object)

        'removes an item from the collection
        mcolReportEPSPayrollStatus.Remove(vvntIndexOrKey)

	End Sub
	
	Public Sub Clear()
        Dim lngCount As Integer

        'clear the collection of all objects
        For lngCount = mcolReportEPSPayrollStatus.Count To 1 Step -1
            ' Counting down keeps each position valid as items are removed.
            mcolReportEPSPayrollStatus.Remove(lngCount)
        Next lngCount

	End Sub
	
	
	Private Sub Class_Initialize_Renamed()
		
		'creates the collection when this class is created
		mcolReportEPSPayrollStatus = New Collection
		
	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	
	
	Private Sub Class_Terminate_Renamed()

		'drops this wrapper's reference to the collection; a caller holding CollectionObj keeps its records
        mcolReportEPSPayrollStatus = Nothing

	End Sub
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
        MyBase.Finalize()
	End Sub
	
End Class
