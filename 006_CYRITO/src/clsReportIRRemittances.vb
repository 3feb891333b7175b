''' <summary>
''' Typed wrapper over a one-based Collection of clsReportIRRemittance records.
''' </summary>
Public Class clsReportIRRemittances

    Private Const mstr_MODULE_NAME = "clsReportIRRemittances"

	'local collection
	Private mcolReportIRRemittance As Collection
	
	'return the entire collection object
	Public ReadOnly Property CollectionObj() As Collection
		Get
            ' The returned collection is shared with this wrapper. Clearing it empties this
            ' wrapper too.
            CollectionObj = mcolReportIRRemittance
		End Get
	End Property
	
	
	''' <summary>
	''' Pass no key to add by position only. A key that matches an existing one, ignoring case,
	''' raises an error and adds nothing.
	''' </summary>
	Public Function Add(Optional ByVal vstrKey As String = "") As clsReportIRRemittance
		
		On Error GoTo PROC_ERR
		
		Dim mobjReportIRRemittance As clsReportIRRemittance
		
		mobjReportIRRemittance = New clsReportIRRemittance

        If Len(vstrKey) = 0 Then
            mcolReportIRRemittance.Add(mobjReportIRRemittance)
        Else
            mcolReportIRRemittance.Add(mobjReportIRRemittance, vstrKey)
        End If


        'return the object created
        Add = mobjReportIRRemittance

PROC_EXIT:
        mobjReportIRRemittance = Nothing

        Exit Function

PROC_ERR:

        With Err()
            ' Only errors from this assembly are renamed to this method. Outside errors keep their
            ' source, and every error is raised again to the caller.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsReportIRRemittances.Add"
            End If

            .Raise(Err.Number, .Source, Err.Description, Nothing, Nothing)
        End With

	End Function
	
	''' <summary>
	''' A string finds a record by key, a number by one-based position. An absent key or a bad
	''' position raises an error.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsReportIRRemittance
		Get

            'return a specific member of the collection
            Item = mcolReportIRRemittance.Item(vvntIndexOrKey)

		End Get
	End Property
	
	Public ReadOnly Property Count() As Integer
		Get

            'return a the count of the collection (i.e. how many items
            'are in the collection)
            Count = mcolReportIRRemittance.Count

		End Get
	End Property
	Public Sub Remove(ByVal vvntIndexOrKey As Object)

        'removes an item from the collection
        mcolReportIRRemittance.Remove(vvntIndexOrKey)

	End Sub
	
	Public Sub Clear()
        Dim lngCount As Integer

        'clear the collection of all objects
        For lngCount = mcolReportIRRemittance.Count To 1 Step -1
            ' Working from the last item down keeps the positions still to be removed from
            ' shifting.
            mcolReportIRRemittance.Remove(lngCount)
        Next lngCount

	End Sub
	
	
	Private Sub Class_Initialize_Renamed()
		
		'creates the collection when this class is created
		mcolReportIRRemittance = New Collection
		
	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	
	
	Private Sub Class_Terminate_Renamed()

		'drops this wrapper's reference to the collection; a caller holding CollectionObj keeps its records
        mcolReportIRRemittance = Nothing

	End Sub
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
        MyBase.Finalize()
	End Sub
	
End Class
