''' <summary>
''' Keyed list of clsCompanyMonth records in a 1-based VB Collection. Positions renumber after each
''' Remove.
''' </summary>
Public Class clsCompanyMonths

    Private Const mstr_MODULE_NAME As String = "clsCompanyMonths"

	Private mcolCompanyMonth As Collection

	''' <summary>
	''' Exposes the live collection, not a copy. Entries added through it skip Add, and Item's cast
	''' fails on any that are not clsCompanyMonth.
	''' </summary>
	Public ReadOnly Property CollectionObj() As Collection
		Get
			Return mcolCompanyMonth
		End Get
	End Property

	''' <summary>
	''' A repeated key raises an error and adds nothing. Keys are case-insensitive. Without a key,
	''' the month can only be found by position.
	''' </summary>
	Public Function Add(Optional ByVal vstrKey As String = "") As clsCompanyMonth

		'returns a reference to the newly created object

On Error GoTo Err_Add

		Dim objNewMember As clsCompanyMonth
		objNewMember = New clsCompanyMonth

		If Len(vstrKey) = 0 Then
			mcolCompanyMonth.Add(objNewMember)
		Else
			mcolCompanyMonth.Add(objNewMember, vstrKey)
		End If

		Add = objNewMember
		'UPGRADE_NOTE: Object objNewMember may not be destroyed until it is garbage collected.
		objNewMember = Nothing

		Exit Function

' Only errors whose source is this assembly get this method as their source. Raise leaves the
' function, so nothing below it runs.
Err_Add:
		Dim objError As ErrObject 
		objError = Err 
		If objError.Source = My.Application.Info.AssemblyName Then
			objError.Source = "clsCompanyMonths.Add"
		End If
		objError.Raise(Err.Number, objError.Source, Err.Description)
		'UPGRADE_NOTE: Object objError may not be destroyed until it is garbage collected.
		objError = Nothing
		'UPGRADE_NOTE: Object objNewMember may not be destroyed until it is garbage collected.
		objNewMember = Nothing

	End Function

	''' <summary>
	''' Pass an Integer for a position from 1 or a String for a key. An unknown key or an
	''' out-of-range position raises an error.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsCompanyMonth
		Get
			'used when referencing an element in the collection
			'vvntIndexOrKey contains either the Index or Key to the collection,
			'this is why it is declared as a Variant
			'Syntax: Set foo = x.Item(xyz) or Set foo = x.Item(5)
			Return CType(mcolCompanyMonth.Item(vvntIndexOrKey), clsCompanyMonth)
		End Get
	End Property

	Public ReadOnly Property Count() As Integer
		Get
			'used when retrieving the number of elements in the
			'collection. Syntax: Debug.Print x.Count
			Return mcolCompanyMonth.Count()
		End Get
	End Property

	Public Sub Remove(ByVal vvntIndexOrKey As Object)
		'used when removing an element from the collection
		'vntIndexOrKey contains either the Index or Key, which is why
		'it is declared as a Variant
		'Syntax: x.Remove(xyz)
		mcolCompanyMonth.Remove(vvntIndexOrKey)
	End Sub

	Public Sub Clear()

		Dim lngCount As Integer

		' Counts down, because removing from the front would shift the later positions under the
		' loop.
		For lngCount = mcolCompanyMonth.Count() To 1 Step -1
			mcolCompanyMonth.Remove(lngCount)
		Next lngCount

	End Sub

	Private Sub Class_Initialize_Renamed()
		'creates the collection when this class is created
		mcolCompanyMonth = New Collection
	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub

	Private Sub Class_Terminate_Renamed()
		'destroys collection when this class is terminated
		Clear()
		'UPGRADE_NOTE: Object mcolCompanyMonth may not be destroyed until it is garbage collected.
		mcolCompanyMonth = Nothing
	End Sub
End Class
