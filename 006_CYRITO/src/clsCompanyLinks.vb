''' <summary>
''' Keyed list of clsCompanyLink records in a 1-based VB Collection. Later positions shift down when
''' an item is removed.
''' </summary>
Public Class clsCompanyLinks

    Private Const mstr_MODULE_NAME As String = "clsCompanyLinks"

    Private mcolCompanyLink As Collection

	''' <summary>
	''' This is the same collection object, not a copy. Items put in through it skip Add, and Item's
	''' cast fails on any that are not clsCompanyLink.
	''' </summary>
	Public ReadOnly Property CollectionObj() As Collection
		Get
			Return mcolCompanyLink
		End Get
	End Property

	''' <summary>
	''' A key already in use raises an error and nothing is stored. Key matching ignores case.
	''' Unkeyed records are reachable by position only.
	''' </summary>
	Public Function Add(Optional ByVal vstrKey As String = "") As clsCompanyLink

		'returns a reference to the newly created object

On Error GoTo Err_Add

		Dim objNewMember As clsCompanyLink
		objNewMember = New clsCompanyLink

		If Len(vstrKey) = 0 Then
			mcolCompanyLink.Add(objNewMember)
		Else
			mcolCompanyLink.Add(objNewMember, vstrKey)
		End If

		Add = objNewMember
		'UPGRADE_NOTE: Object objNewMember may not be destroyed until it is garbage collected.
		objNewMember = Nothing

		Exit Function

' Errors sourced from this assembly are relabelled to this method. Others pass through unchanged.
' Raise exits, so the cleanup lines below it never run.
Err_Add:
		Dim objError As ErrObject 
		objError = Err 
		If objError.Source = My.Application.Info.AssemblyName Then
			objError.Source = "clsCompanyLinks.Add"
		End If
		objError.Raise(Err.Number, objError.Source, Err.Description)
		'UPGRADE_NOTE: Object objError may not be destroyed until it is garbage collected.
		objError = Nothing
		'UPGRADE_NOTE: Object objNewMember may not be destroyed until it is garbage collected.
		objNewMember = Nothing

	End Function

	''' <summary>
	''' Integer reads as position from 1, String as key. A key or position not present raises an
	''' error.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsCompanyLink
		Get
			'used when referencing an element in the collection
			'vvntIndexOrKey contains either the Index or Key to the collection,
			'this is why it is declared as a Variant
			'Syntax: Set foo = x.Item(xyz) or Set foo = x.Item(5)
			Return CType(mcolCompanyLink.Item(vvntIndexOrKey), clsCompanyLink)
		End Get
	End Property

	Public ReadOnly Property Count() As Integer
		Get
			'used when retrieving the number of elements in the
			'collection. Syntax: Debug.Print x.Count
			Return mcolCompanyLink.Count()
		End Get
	End Property

	Public Sub Remove(ByVal vvntIndexOrKey As Object)
		'used when removing an element from the collection
		'vntIndexOrKey contains either the Index or Key, which is why
		'it is declared as a Variant
		'Syntax: x.Remove(xyz)
		mcolCompanyLink.Remove(vvntIndexOrKey)
	End Sub

	Public Sub Clear()

		Dim lngCount As Integer

		' Works from the end so that each removal leaves lower positions where they were.
		For lngCount = mcolCompanyLink.Count() To 1 Step -1
			mcolCompanyLink.Remove(lngCount)
		Next lngCount

	End Sub

	Private Sub Class_Initialize_Renamed()
		'creates the collection when this class is created
		mcolCompanyLink = New Collection
	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub

	Private Sub Class_Terminate_Renamed()
		'destroys collection when this class is terminated
		Clear()
		'UPGRADE_NOTE: Object mcolCompanyLink may not be destroyed until it is garbage collected.
		mcolCompanyLink = Nothing
	End Sub
End Class
