''' <summary>
''' Wraps a Microsoft.VisualBasic.Collection of clsQTACError items created in the constructor. Add
''' makes a new error, stores it under the given key or unkeyed when the key is empty, and returns
''' it for the caller to fill in. A duplicate key makes the collection raise, and the handler
''' re-raises it with a clsQTACErrors.Add source. Item and Remove take a 1-based index or a key, and
''' Clear removes from the last position down to 1 so nothing shifts under the loop. CollectionObj
''' exposes the live inner collection, so changes made through it bypass Add.
''' </summary>
<System.Runtime.InteropServices.ProgId("clsQTACErrors_NET.clsQTACErrors")>
Public Class clsQTACErrors

    Private Const mstr_MODULE_NAME As String = "clsQTACErrors"

    Private mcolQTACErrors As Collection

#Region "Public Properties"

    Public ReadOnly Property CollectionObj() As Microsoft.VisualBasic.Collection
        Get
            CollectionObj = mcolQTACErrors
        End Get
    End Property

#End Region

#Region "Public Collection Methods"

    Public Function Add(Optional ByVal vstrKey As String = "") As clsQTACError
        
        On Error GoTo Add_Error

        Dim objQTACError As New clsQTACError
        
        If Len(vstrKey) = 0 Then
            Call mcolQTACErrors.Add(objQTACError)
        Else
            Call mcolQTACErrors.Add(objQTACError, vstrKey)
        End If
        
        Add = objQTACError
        objQTACError = Nothing
        
        Exit Function

Add_Error:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACErrors.Add"
            End If
            
            .Raise(Err.Number, .Source, Err.Description)
        End With
        
    End Function


    Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsQTACError
        Get
            Item = CType(mcolQTACErrors.Item(vvntIndexOrKey), clsQTACError)
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Count = mcolQTACErrors.Count
        End Get
    End Property

    Public Sub Remove(ByVal vvntIndexOrKey As Object)
        
        mcolQTACErrors.Remove(vvntIndexOrKey)
        
    End Sub

    Public Sub Clear()
        
        Dim i As Integer
        
        i = mcolQTACErrors.Count
        Do While i >= 1
            mcolQTACErrors.Remove(i)

            i = i - 1
        Loop
        
    End Sub

#End Region

#Region "Initialize and Terminate"

    Private Sub Class_Initialize_Renamed()
        mcolQTACErrors = New Microsoft.VisualBasic.Collection()
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        Clear()
        mcolQTACErrors = Nothing
    End Sub

#End Region

End Class
