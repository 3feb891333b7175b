''' <summary>
''' Keyed list of clsCompanyIndex records in a 1-based VB Collection. Positions move down after each
''' Remove.
''' </summary>
Public Class clsCompanyIndexs

    Private Const mstr_MODULE_NAME As String = "clsCompanyIndexs"

    Private mcolCompanyIndex As Collection

	''' <summary>
	''' Hands out the inner collection itself. Anything added through it bypasses Add, and Item will
	''' then fail to cast entries that are not clsCompanyIndex.
	''' </summary>
	Public ReadOnly Property CollectionObj() As Collection
		Get
			Return mcolCompanyIndex
		End Get
	End Property

	''' <summary>
	''' Adding a key that is already present raises an error and leaves the list unchanged. Keys
	''' ignore case. With no key, the record can be found only by position.
	''' </summary>
	Public Function Add(Optional ByVal vstrKey As String = "") As clsCompanyIndex

		'returns a reference to the newly created object

On Error GoTo Err_Add

		Dim objNewMember As clsCompanyIndex
		objNewMember = New clsCompanyIndex

		If Len(vstrKey) = 0 Then
			mcolCompanyIndex.Add(objNewMember)
		Else
			mcolCompanyIndex.Add(objNewMember, vstrKey)
		End If

		Add = objNewMember
		'UPGRADE_NOTE: Object objNewMember may not be destroyed until it is garbage collected.
		objNewMember = Nothing

		Exit Function

' The source is replaced only when it is this assembly's name. Errors from elsewhere keep theirs.
' Nothing after Raise runs.
Err_Add:
		Dim objError As ErrObject 
		objError = Err 
		If objError.Source = My.Application.Info.AssemblyName Then
			objError.Source = "clsCompanyIndexs.Add"
		End If
		objError.Raise(Err.Number, objError.Source, Err.Description)
		'UPGRADE_NOTE: Object objError may not be destroyed until it is garbage collected.
		objError = Nothing
		'UPGRADE_NOTE: Object objNewMember may not be destroyed until it is garbage collected.
		objNewMember = Nothing

	End Function

	''' <summary>
	''' Integer means position from 1 and String means key. An unknown key or a bad position raises
	''' an error.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsCompanyIndex
		Get
			'used when referencing an element in the collection
			'vvntIndexOrKey contains either the Index or Key to the collection,
			'this is why it is declared as a Variant
			'Syntax: Set foo = x.Item(xyz) or Set foo = x.Item(5)
			Return CType(mcolCompanyIndex.Item(vvntIndexOrKey), clsCompanyIndex)
		End Get
	End Property

	Public ReadOnly Property Count() As Integer
		Get
			'used when retrieving the number of elements in the
			'collection. Syntax: Debug.Print x.Count
			Return mcolCompanyIndex.Count()
		End Get
	End Property

	Public Sub Remove(ByVal vvntIndexOrKey As Object)
		'used when removing an element from the collection
		'vntIndexOrKey contains either the Index or Key, which is why
		'it is declared as a Variant
		'Syntax: x.Remove(xyz)
		mcolCompanyIndex.Remove(vvntIndexOrKey)
	End Sub

	Public Sub Clear()

		Dim lngCount As Integer

		' Removing from the last item down keeps each remaining position valid during the loop.
		For lngCount = mcolCompanyIndex.Count() To 1 Step -1
			mcolCompanyIndex.Remove(lngCount)
		Next lngCount

	End Sub

	Private Sub Class_Initialize_Renamed()
		'creates the collection when this class is created
		mcolCompanyIndex = New Collection
	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub

	Private Sub Class_Terminate_Renamed()
		'destroys collection when this class is terminated
		Clear()
		'UPGRADE_NOTE: Object mcolCompanyIndex may not be destroyed until it is garbage collected.
		mcolCompanyIndex = Nothing
	End Sub
End Class
