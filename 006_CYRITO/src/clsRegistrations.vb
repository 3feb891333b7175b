''' <summary>
''' Keeps clsRegistration objects in a Microsoft.VisualBasic.Collection created by the constructor.
''' Add makes a new registration, stores it keyed or unkeyed depending on whether a key was given,
''' and returns it to be filled in. A duplicate key raises, and the handler re-raises it, setting
''' source clsRegistrations.Add when Source matches the assembly name case-sensitively. Item and
''' Remove take a 1-based index or key, Clear removes from the end backwards, and CollectionObj
''' hands out the inner collection itself.
''' </summary>
Public Class clsRegistrations

    Private Const mstr_MODULE_NAME As String = "clsRegistrations"

    Private mcolRegistration As Collection

    Public ReadOnly Property CollectionObj() As Microsoft.VisualBasic.Collection
        Get
            CollectionObj = mcolRegistration
        End Get
    End Property

    Public Function Add(Optional ByVal vstrKey As String = "") As clsRegistration

        On Error GoTo Add_Error

        Dim objRegistration As New clsRegistration

        If Len(vstrKey) = 0 Then
            mcolRegistration.Add(objRegistration)
        Else
            mcolRegistration.Add(objRegistration, vstrKey)
        End If

        Add = objRegistration
        objRegistration = Nothing

        Exit Function

Add_Error:

        With Err
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsRegistrations.Add"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

    End Function


    Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsRegistration
        Get
            Item = CType(mcolRegistration.Item(vvntIndexOrKey), clsRegistration)
        End Get
    End Property


    Public ReadOnly Property Count() As Integer
        Get
            Count = mcolRegistration.Count
        End Get
    End Property


    Public Sub Remove(ByVal vvntIndexOrKey As Object)

        mcolRegistration.Remove(vvntIndexOrKey)

    End Sub


    Public Sub Clear()

        Dim i As Integer

        i = mcolRegistration.Count
        Do While i >= 1
            mcolRegistration.Remove(i)

            i = i - 1
        Loop

    End Sub


    Private Sub Class_Initialize_Renamed()

        mcolRegistration = New Collection

    End Sub


    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub


    Private Sub Class_Terminate_Renamed()

        Clear()
        mcolRegistration = Nothing

    End Sub

End Class
