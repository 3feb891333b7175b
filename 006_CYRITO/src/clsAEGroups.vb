' Keeps clsAEGroup objects in a Visual Basic Collection that the constructor creates. Add makes a
' blank item, stores it and returns it for the caller to fill in. Item, Remove and Count work on
' that same collection by 1-based position or by key. CollectionObj returns the inner collection
' itself, so changes made through it show up here too.
Option Strict Off
Option Explicit On

Imports System.ComponentModel

Public Class clsAEGroups

    Private Const mstr_MODULE_NAME As String = "clsAEGroups"

	Private mcolAEGroup As Collection
	
	Public ReadOnly Property CollectionObj() As Collection
		Get
			CollectionObj = mcolAEGroup
        End Get
    End Property

    Function Add(Optional ByVal vstrKey As String = "") As clsAEGroup
        On Error GoTo Add_Error

        Dim lobjAEGroup As clsAEGroup

        lobjAEGroup = New clsAEGroup

        ' A zero-length or Nothing key adds the item without a key, so it can later be reached
        ' only by position.
        If Len(vstrKey) = 0 Then
            mcolAEGroup.Add(lobjAEGroup)
        Else
            mcolAEGroup.Add(lobjAEGroup, vstrKey)
        End If

        Add = lobjAEGroup

        lobjAEGroup = Nothing


        Exit Function

Add_Error:

        With Err
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsAEGroups.Add"
            End If
            .Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsAEGroup
		Get
			Item = CType(mcolAEGroup.Item(vvntIndexOrKey), clsAEGroup)
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Count = mcolAEGroup.Count()
        End Get
    End Property

    Public Sub Remove(ByVal vvntIndexOrKey As Object)
        mcolAEGroup.Remove(vvntIndexOrKey)
    End Sub

    Public Sub Clear()
        Dim i As Integer

        ' Removes from the last index down, so each removal leaves the lower indexes valid; an
        ' empty collection skips the loop.
        For i = mcolAEGroup.Count To 1 Step -1
            mcolAEGroup.Remove(i)
        Next

    End Sub

    Private Sub Class_Initialize_Renamed()

        mcolAEGroup = New Collection

    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

	Private Sub Class_Terminate_Renamed()

        ' Clear the collection.
        Clear()

        ' Destroy the collection
        mcolAEGroup = Nothing

    End Sub

End Class
