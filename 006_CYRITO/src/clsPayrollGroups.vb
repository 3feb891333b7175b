''' <summary>
''' Typed wrapper over a 1-based VB Collection of clsPayrollGroup members.
''' </summary>
Public Class clsPayrollGroups
    
    Private Const mstr_MODULE_NAME As String = "clsPayrollGroups"
    
    Private mcolPayrollGroup As Collection
    
    ''' <summary>
    ''' Returns the live inner Collection, so changes made through it bypass Add.
    ''' </summary>
    Public ReadOnly Property CollectionObj As Collection
        Get
            Return mcolPayrollGroup
        End Get
    End Property
    
    ''' <summary>
    ''' Returns the new, empty member, which is already stored. An empty key adds it unkeyed; a
    ''' duplicate key raises an error and nothing is added.
    ''' </summary>
    Public Function Add(Optional ByVal vstrKey As String = "") As clsPayrollGroup
        
        On Error GoTo L0
        
        Dim objNewMember As clsPayrollGroup
        objNewMember = New clsPayrollGroup
        
        'UPGRADE_WARNING: Couldn't resolve default property of object objNewMember. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        If Len(vstrKey) = 0 Then
            mcolPayrollGroup.Add(objNewMember)
        Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objNewMember. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            mcolPayrollGroup.Add(objNewMember, vstrKey)
        End If
        
        'UPGRADE_WARNING: Couldn't resolve default property of object Add. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        Add = objNewMember
        'UPGRADE_NOTE: Object objNewMember may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        objNewMember = Nothing
        
        Exit Function
        
' A source that is only the assembly name is narrowed to class and method, then the error is
' raised again.
L0: 
        With Err
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsPayrollGroups" & "." & "Add"
            .Raise(.Number, .Source, .Description)
        End With
        
    End Function
    
    ''' <summary>
    ''' A string selects by key, ignoring case; a number selects by 1-based position.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsPayrollGroup
        Get
            'UPGRADE_WARNING: Couldn't resolve default property of object vvntIndexOrKey. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            Item = mcolPayrollGroup.Item(vvntIndexOrKey)
        End Get
    End Property
    
    Public ReadOnly Property Count() As Integer
        Get
            Count = mcolPayrollGroup.Count
        End Get
    End Property
    
    Public Sub Remove(ByVal vvntIndexOrKey As Object)
        'UPGRADE_WARNING: Couldn't resolve default property of object vvntIndexOrKey. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        mcolPayrollGroup.Remove(vvntIndexOrKey)
    End Sub
    
    Public Sub Clear()
        Dim lngIndex As Integer
        
        ' Counts down so removals never shift positions still to visit.
        For lngIndex = mcolPayrollGroup.Count To 1 Step -1
            mcolPayrollGroup.Remove(lngIndex)
        Next 
    End Sub
    
    Private Sub Class_Initialize_Renamed()
        mcolPayrollGroup = New Collection
    End Sub
    
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    
    Private Sub Class_Terminate_Renamed()
        'UPGRADE_NOTE: Object mcolPayrollGroup may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        mcolPayrollGroup = Nothing
    End Sub
    
    ''' <summary>
    ''' Runs when the garbage collector chooses, not when the object goes out of scope.
    ''' </summary>
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
End Class
