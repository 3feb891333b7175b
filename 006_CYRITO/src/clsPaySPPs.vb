''' <summary>
''' Keyed wrapper over a VB Collection of clsPaySPP objects. Positions run from 1 to Count, and keys
''' match without regard to case.
''' </summary>
Public Class clsPaySPPs
    Private Const mstr_MODULE_NAME As String = "clsPaySPPs"

    'local collection to hold all items
    Private mcolPaySPP As Collection
    ''' -----------------------------------------------------
    ''' <summary>
    ''' Return collection object 
    ''' </summary>
    ''' -----------------------------------------------------
    Public ReadOnly Property CollectionObj() As Collection
        Get
            ' Returns the live collection, not a copy, so changes made through it show up here
            ' too.
            CollectionObj = mcolPaySPP
        End Get
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Add a clsPaySPP object to our collection of such objects. If key
    ''' is passed then pass the key to the collection as well
    ''' </summary>
    ''' <param name="vstrKey">a unique key for this object in the collection</param>
    ''' -----------------------------------------------------
    Public Function Add(Optional ByVal vstrKey As String = "") As clsPaySPP

        On Error GoTo ErrorHandler

        'create a new object
        Dim objNewMember As clsPaySPP


        '創建一個名為新對象
        objNewMember = New clsPaySPP


        '在集合中添加對象
        If Len(vstrKey) = 0 Then
            mcolPaySPP.Add(objNewMember)
        Else
            ' A key already present raises an error, which the handler passes on. Nothing is added
            ' then.
            mcolPaySPP.Add(objNewMember, vstrKey)
        End If

        '返回創建的對象
        Add = objNewMember
        objNewMember = Nothing


ExitProcedure:
        Exit Function

        'のエラーの処理
ErrorHandler:
        With Err
            ' Only errors tagged with this assembly's name get the source "clsPaySPPs.Add". Other
            ' errors keep their own source.
            If .Source = My.Application.Info.AssemblyName Then .Source = mstr_MODULE_NAME & ".Add"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Exposes the collection to client objects and allow the setting of
    ''' properties within a PaySPP object within the collection
    ''' </summary>
    ''' <param name="vvntIndexOrKey">Specifies either a key or index into the collection (by value or by reference)</param>
    ''' -----------------------------------------------------
    Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsPaySPP
        Get
            ' A number is a 1-based position and a string is a key. A missing key or a bad
            ' position raises an error.
            Item = mcolPaySPP(vvntIndexOrKey)
        End Get
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Return number of objects in collection
    ''' </summary>
    ''' -----------------------------------------------------
    Public ReadOnly Property Count() As Integer
        Get

            Count = mcolPaySPP.Count()
        End Get
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Remove a particular object (based on key) from collection
    ''' </summary>
    ''' -----------------------------------------------------
    Public Sub Remove(ByVal vvntIndexOrKey As Object)

        'to remove an item from the collection we must either specify
        'the index no. or the key that was passed when the item was
        'added. 
        mcolPaySPP.Remove(vvntIndexOrKey)

    End Sub

    Public Sub Clear() 'will remove all items from the collection
        Dim lngCounter As Integer

        ' Removes from the end so the remaining positions don't shift. Three items go as 3, 2, 1.
        For lngCounter = mcolPaySPP.Count To 1 Step -1
            mcolPaySPP.Remove(lngCounter)
        Next

    End Sub


    ''' -----------------------------------------------------
    ''' <summary>
    ''' Class constructor
    ''' </summary>
    ''' -----------------------------------------------------
    Private Sub Class_Initialize_Renamed()
        'creates the collection when this class is created
        mcolPaySPP = New Collection

    End Sub

    Public Sub New()
        MyBase.New()
        ' Without this call the collection stays Nothing and every member fails.
        Class_Initialize_Renamed()
    End Sub

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Class destructor
    ''' </summary>
    ''' -----------------------------------------------------
    Private Sub Class_Terminate_Renamed()

        Call Clear()
        'destroys collection when this class is terminated
        mcolPaySPP = Nothing

    End Sub
End Class
