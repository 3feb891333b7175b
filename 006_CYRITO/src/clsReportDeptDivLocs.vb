''' <summary>
''' Typed wrapper over a one-based Visual Basic Collection of clsReportDeptDivLoc records.
''' </summary>
Public Class clsReportDeptDivLocs

    Private Const mstr_MODULE_NAME = "clsReportDeptDivLocs"

	'local collection
	Private mcolReportDeptDivLoc As Collection
	
	'return the entire collection object
	Public ReadOnly Property CollectionObj() As Collection
		Get
            ' Returns the live inner collection, not a copy, so anything added through it skips
            ' the typed Add and is visible here.
            CollectionObj = mcolReportDeptDivLoc
		End Get
	End Property
	
	
	''' <summary>
	''' An empty key adds the record by position only. A key already in use, compared without regard
	''' to case, raises an error and adds nothing.
	''' </summary>
	Public Function Add(Optional ByVal vstrKey As String = "") As clsReportDeptDivLoc
		
		On Error GoTo PROC_ERR
		
		Dim mobjReportDeptDivLoc As clsReportDeptDivLoc
		
		mobjReportDeptDivLoc = New clsReportDeptDivLoc

        If Len(vstrKey) = 0 Then
            mcolReportDeptDivLoc.Add(mobjReportDeptDivLoc)
        Else
            mcolReportDeptDivLoc.Add(mobjReportDeptDivLoc, vstrKey)
        End If


        'return the object created
        Add = mobjReportDeptDivLoc

PROC_EXIT:
        mobjReportDeptDivLoc = Nothing

        Exit Function

PROC_ERR:

        With Err()
            ' Only errors sourced in this assembly are relabelled with the method name, so errors
            ' raised by other components keep their own source.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsReportDeptDivLocs.Add"
            End If

            .Raise(Err.Number, .Source, Err.Description, Nothing, Nothing)
        End With

	End Function
	
	Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsReportDeptDivLoc
		Get

            'return a specific member of the collection
            Item = mcolReportDeptDivLoc.Item(vvntIndexOrKey)

		End Get
	End Property
	
	Public ReadOnly Property Count() As Integer
		Get

            'return a the count of the collection (i.e. how many items
            'are in the collection)
            Count = mcolReportDeptDivLoc.Count

		End Get
	End Property
	Public Sub Remove(ByVal vvntIndexOrKey As Object)

        'removes an item from the collection
        mcolReportDeptDivLoc.Remove(vvntIndexOrKey)

	End Sub
	
	Public Sub Clear()
        Dim lngCount As Integer


        'clear the collection of all objects
        For lngCount = mcolReportDeptDivLoc.Count To 1 Step -1
            ' Removing from the end keeps every remaining position valid while the loop runs.
            mcolReportDeptDivLoc.Remove(lngCount)
        Next lngCount

	End Sub
	
	
	Private Sub Class_Initialize_Renamed()
		
		'creates the collection when this class is created
		mcolReportDeptDivLoc = New Collection
		
	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	
	
	Private Sub Class_Terminate_Renamed()

		'drops this wrapper's reference to the collection; a caller holding CollectionObj keeps its records
        mcolReportDeptDivLoc = Nothing

	End Sub
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
        MyBase.Finalize()
	End Sub
	
End Class
