''' <summary>
''' List of clsPaySharedPL records in a 1-based VB Collection, each optionally keyed by a string.
''' </summary>
Public Class clsPaySharedPLs
    
    Private Const mstr_MODULE_NAME As String = "clsPaySharedPLs"
    
    Private mcolPaySharedPL As Collection
    
    ''' <summary>
    ''' Returns the backing Collection by reference; items put in through it skip Add's typing.
    ''' </summary>
    Public ReadOnly Property CollectionObj As Collection
        Get
            Return mcolPaySharedPL
        End Get
    End Property
    
    ''' <summary>
    ''' The new record is in the list before it is returned, with every field at its default. A key
    ''' already present, in any letter case, raises an error instead.
    ''' </summary>
    Public Function Add(Optional ByVal vstrKey As String = "") As clsPaySharedPL
        
        On Error GoTo L0
        
        Dim objNewMember As clsPaySharedPL
        objNewMember = New clsPaySharedPL
        
        'UPGRADE_WARNING: Couldn't resolve default property of object objNewMember. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        If Len(vstrKey) = 0 Then
            mcolPaySharedPL.Add(objNewMember)
        Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objNewMember. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            mcolPaySharedPL.Add(objNewMember, vstrKey)
        End If
        
        'UPGRADE_WARNING: Couldn't resolve default property of object Add. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        Add = objNewMember
        'UPGRADE_NOTE: Object objNewMember may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        objNewMember = Nothing
        
        Exit Function
        
' Keeps the error's number and description; a source that is only the assembly name becomes
' "clsPaySharedPLs.Add".
L0: 
        With Err
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsPaySharedPLs" & "." & "Add"
            .Raise(.Number, .Source, .Description)
        End With
        
    End Function
    
    ''' <summary>
    ''' Strings are treated as keys and numbers as positions; an unknown key or a position outside 1
    ''' to Count raises an error.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsPaySharedPL
        Get
            'UPGRADE_WARNING: Couldn't resolve default property of object vvntIndexOrKey. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            Item = mcolPaySharedPL.Item(vvntIndexOrKey)
        End Get
    End Property
    
    Public ReadOnly Property Count() As Integer
        Get
            Count = mcolPaySharedPL.Count
        End Get
    End Property
    
    Public Sub Remove(ByVal vvntIndexOrKey As Object)
        'UPGRADE_WARNING: Couldn't resolve default property of object vvntIndexOrKey. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        mcolPaySharedPL.Remove(vvntIndexOrKey)
    End Sub
    
    Public Sub Clear()
        Dim lngIndex As Integer
        
        For lngIndex = mcolPaySharedPL.Count To 1 Step -1
            mcolPaySharedPL.Remove(lngIndex)
        Next 
    End Sub
    
    Private Sub Class_Initialize_Renamed()
        mcolPaySharedPL = New Collection
    End Sub
    
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    
    Private Sub Class_Terminate_Renamed()
        'UPGRADE_NOTE: Object mcolPaySharedPL may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        mcolPaySharedPL = Nothing
    End Sub
    
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
End Class
