' Keeps clsBankAccount objects in a Visual Basic Collection that the constructor creates. Add
' creates a blank account, stores it and returns it for the caller to fill in. Item, Remove and
' Count reach the same collection by 1-based position or by key. CollectionObj hands out the inner
' collection itself.
Option Strict Off
Option Explicit On
Public Class clsBankAccounts

    Private Const mstr_MODULE_NAME As String = "clsBankAccounts"

    Private mcolBankAccount As Collection

    Public ReadOnly Property CollectionObj() As Collection
        Get
            CollectionObj = mcolBankAccount
        End Get
    End Property

    Function Add(Optional ByVal vstrKey As String = "") As clsBankAccount
        On Error GoTo Add_Error

        Dim lobjBankAccount As clsBankAccount

        lobjBankAccount = New clsBankAccount

        ' A zero-length or Nothing key adds the account without a key, so it can be reached only
        ' by position.
        If Len(vstrKey) = 0 Then
            mcolBankAccount.Add(lobjBankAccount)
        Else
            mcolBankAccount.Add(lobjBankAccount, vstrKey)
        End If

        Add = lobjBankAccount

        lobjBankAccount = Nothing

        Exit Function

Add_Error:

        With Err
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsBankAccounts.Add"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsBankAccount
        Get
            Item = CType(mcolBankAccount.Item(vvntIndexOrKey), clsBankAccount)
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Count = mcolBankAccount.Count()
        End Get
    End Property


    Public Sub Remove(ByVal vvntIndexOrKey As Object)
        mcolBankAccount.Remove(vvntIndexOrKey)
    End Sub


    Public Sub Clear()
        Dim i As Integer

        For i = mcolBankAccount.Count To 1 Step -1
            mcolBankAccount.Remove(i)
        Next

    End Sub

    ''' <summary>
    ''' Called from New, so the collection exists before Add, Item or Count run; without this step
    ''' those calls would hit a Nothing reference.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()

        mcolBankAccount = New Collection

    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()

        ' Clear the collection.
        Clear()

        ' Destroy the collection
        mcolBankAccount = Nothing

    End Sub

End Class
