''' <summary>
''' Keyed list of clsCompanyFourWeek records in a 1-based VB Collection. Positions close up after
''' every Remove, so a stored position can point at a different record later.
''' </summary>
Public Class clsCompanyFourWeeks

    Private Const mstr_MODULE_NAME As String = "clsCompanyFourWeeks"

    Private mcolCompanyFourWeek As Collection

	''' <summary>
	''' Returns the live collection, not a copy. Items added through it skip Add, and Item's cast
	''' fails on anything that is not a clsCompanyFourWeek.
	''' </summary>
	Public ReadOnly Property CollectionObj() As Collection
		Get
			Return mcolCompanyFourWeek
		End Get
	End Property

	''' <summary>
	''' A duplicate key raises an error and nothing is added. Keys compare without regard to case.
	''' An empty key adds the record without a key, so it can then be reached only by position.
	''' </summary>
	Public Function Add(Optional ByVal vstrKey As String = "") As clsCompanyFourWeek

		'returns a reference to the newly created object

On Error GoTo Err_Add

		Dim objNewMember As clsCompanyFourWeek
		objNewMember = New clsCompanyFourWeek

		If Len(vstrKey) = 0 Then
			mcolCompanyFourWeek.Add(objNewMember)
		Else
			mcolCompanyFourWeek.Add(objNewMember, vstrKey)
		End If

		Add = objNewMember
		'UPGRADE_NOTE: Object objNewMember may not be destroyed until it is garbage collected.
		objNewMember = Nothing

		Exit Function

' Only errors whose source is this assembly get renamed to this method. Raise leaves the function,
' so the lines after it never run.
Err_Add:
		Dim objError As ErrObject 
		objError = Err 
		If objError.Source = My.Application.Info.AssemblyName Then
			objError.Source = "clsCompanyFourWeeks.Add"
		End If
		objError.Raise(Err.Number, objError.Source, Err.Description)
		'UPGRADE_NOTE: Object objError may not be destroyed until it is garbage collected.
		objError = Nothing
		'UPGRADE_NOTE: Object objNewMember may not be destroyed until it is garbage collected.
		objNewMember = Nothing

	End Function

	''' <summary>
	''' An Integer argument is a position from 1 and a String is a key. A missing key or a position
	''' out of range raises an error.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsCompanyFourWeek
		Get
			'used when referencing an element in the collection
			'vvntIndexOrKey contains either the Index or Key to the collection,
			'this is why it is declared as a Variant
			'Syntax: Set foo = x.Item(xyz) or Set foo = x.Item(5)
			Return CType(mcolCompanyFourWeek.Item(vvntIndexOrKey), clsCompanyFourWeek)
		End Get
	End Property

	Public ReadOnly Property Count() As Integer
		Get
			'used when retrieving the number of elements in the
			'collection. Syntax: Debug.Print x.Count
			Return mcolCompanyFourWeek.Count()
		End Get
	End Property

	Public Sub Remove(ByVal vvntIndexOrKey As Object)
		'used when removing an element from the collection
		'vntIndexOrKey contains either the Index or Key, which is why
		'it is declared as a Variant
		'Syntax: x.Remove(xyz)
		mcolCompanyFourWeek.Remove(vvntIndexOrKey)
	End Sub

	Public Sub Clear()

		Dim lngCount As Integer

		' Counts down so that each removal does not shift the positions still to be removed.
		For lngCount = mcolCompanyFourWeek.Count() To 1 Step -1
			mcolCompanyFourWeek.Remove(lngCount)
		Next lngCount

	End Sub

	Private Sub Class_Initialize_Renamed()
		'creates the collection when this class is created
		mcolCompanyFourWeek = New Collection
	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub

	Private Sub Class_Terminate_Renamed()
		'destroys collection when this class is terminated
		Clear()
		'UPGRADE_NOTE: Object mcolCompanyFourWeek may not be destroyed until it is garbage collected.
		mcolCompanyFourWeek = Nothing
	End Sub
End Class
