''' <summary>
''' Pairs a plain record with a keyed list of such records. clsCompanyAELetters only holds values:
''' Long keys, Boolean flags and two strings, with no logic. clsCompanyAELetterss wraps a Visual
''' Basic Collection built in its constructor. Callers call Add to get an empty record that is
''' already stored, then set its properties. Item, Count, Remove and Clear then work on that same
''' collection by 1-based position or by string key.
''' </summary>
Public Class clsCompanyAELetters
    Private Const mstr_MODULE_NAME As String = "clsCompanyAELetters"

    Public Property PKCompanyAELetters As Long
    Public Property FKPensionFund As Long
    Public Property FKCompany As Long
    Public Property FKGeneralAEQueries As Long
    Public Property FKSignatoryAELetters As Long
    Public Property FKEmpOptOut As Long
    Public Property FKEmpOptIn As Long
    Public Property ApplyDCPhasing As Boolean
    Public Property HowToOptOut As String
    Public Property HowToOptInNewEmp As String
    Public Property EmpRejoinOnceIn12months As Boolean
    Public Property EmailLettersToEmployees As Boolean
    Public Property FKCompanyAELettersPreviousYear As Long
End Class

Public Class clsCompanyAELetterss

    Private Const mstr_MODULE_NAME As String = "clsCompanyAELetterss"

    ''' <summary>
    ''' Created in New, so no member needs a null check. CollectionObj hands out this same instance,
    ''' so changes made through it show up here.
    ''' </summary>
    Private mcolCompanyAELetters As Collection
    Public ReadOnly Property CollectionObj() As Collection
        Get
            CollectionObj = mcolCompanyAELetters
        End Get
    End Property
    ''' <summary>
    ''' Returns the stored record itself, so properties set by the caller afterwards are seen
    ''' through Item. A key already in use makes Collection.Add raise an error, which the handler
    ''' passes on.
    ''' </summary>
    Public Function Add(Optional ByVal vstrKey As String = "") As clsCompanyAELetters
        On Error GoTo ErrorHandler

        Dim pobjCompanyAELetters As clsCompanyAELetters

        pobjCompanyAELetters = New clsCompanyAELetters

        If Len(vstrKey) = 0 Then
            mcolCompanyAELetters.Add(pobjCompanyAELetters)
        Else
            mcolCompanyAELetters.Add(pobjCompanyAELetters, vstrKey)
        End If

        Add = pobjCompanyAELetters
        pobjCompanyAELetters = Nothing

        Exit Function
ErrorHandler:
        With Err
            ' Only errors whose source is this assembly get relabelled with the method name. Other
            ' sources are kept, and the number and description always pass through unchanged.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsCompanyAELetterss.Add"
            End If
            .Raise(.Number, .Source, .Description)
        End With
    End Function
    Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsCompanyAELetters
        Get
            Item = mcolCompanyAELetters.Item(vvntIndexOrKey)
        End Get
    End Property
    Public ReadOnly Property Count() As Integer
        Get
            Count = mcolCompanyAELetters.Count
        End Get
    End Property
    Public Sub Remove(ByVal vvntIndexOrKey As Object)
        mcolCompanyAELetters.Remove(vvntIndexOrKey)
    End Sub
    Public Sub Clear()
        Dim lngCount As Integer

        For lngCount = mcolCompanyAELetters.Count To 1 Step -1
            mcolCompanyAELetters.Remove(lngCount)
        Next
    End Sub

    Private Sub Class_Initialize_Renamed()
        mcolCompanyAELetters = New Collection
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    Private Sub Class_Terminate_Renamed()
        Call Me.Clear()
        mcolCompanyAELetters = Nothing
    End Sub
End Class
