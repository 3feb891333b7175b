''' <summary>
''' Holds clsPaySAP records in a VB Collection; positions run from 1 to Count.
''' </summary>
Public Class clsPaySAPs
    
    Private Const mstr_MODULE_NAME As String = "clsPaySAPs"
    
    Private mcolPaySAP As Collection
    
    ''' <summary>
    ''' Hands out the inner Collection itself, so additions and removals made through it show up
    ''' here at once.
    ''' </summary>
    Public ReadOnly Property CollectionObj As Collection
        Get
            Return mcolPaySAP
        End Get
    End Property
    
    ''' <summary>
    ''' Adds a defaulted clsPaySAP and returns it. Keys compare without case, so "A1" and "a1"
    ''' collide and the second add raises an error.
    ''' </summary>
    Public Function Add(Optional ByVal vstrKey As String = "") As clsPaySAP
        
        On Error GoTo L0
        
        Dim objNewMember As clsPaySAP
        objNewMember = New clsPaySAP
        
        'UPGRADE_WARNING: Couldn't resolve default property of object objNewMember. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        If Len(vstrKey) = 0 Then
            mcolPaySAP.Add(objNewMember)
        Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objNewMember. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            mcolPaySAP.Add(objNewMember, vstrKey)
        End If
        
        'UPGRADE_WARNING: Couldn't resolve default property of object Add. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        Add = objNewMember
        'UPGRADE_NOTE: Object objNewMember may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        objNewMember = Nothing
        
        Exit Function
        
' Re-raises with the original number and description; only a source equal to this assembly's name
' is replaced.
L0: 
        With Err
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsPaySAPs" & "." & "Add"
            .Raise(.Number, .Source, .Description)
        End With
        
    End Function
    
    Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsPaySAP
        Get
            'UPGRADE_WARNING: Couldn't resolve default property of object vvntIndexOrKey. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            Item = mcolPaySAP.Item(vvntIndexOrKey)
        End Get
    End Property
    
    Public ReadOnly Property Count() As Integer
        Get
            Count = mcolPaySAP.Count
        End Get
    End Property
    
    ''' <summary>
    ''' After a removal by position, every later member moves down by one.
    ''' </summary>
    Public Sub Remove(ByVal vvntIndexOrKey As Object)
        'UPGRADE_WARNING: Couldn't resolve default property of object vvntIndexOrKey. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        mcolPaySAP.Remove(vvntIndexOrKey)
    End Sub
    
    Public Sub Clear()
        Dim lngIndex As Integer
        
        ' Iterating downward keeps each remaining index valid as members go.
        For lngIndex = mcolPaySAP.Count To 1 Step -1
            mcolPaySAP.Remove(lngIndex)
        Next 
    End Sub
    
    Private Sub Class_Initialize_Renamed()
        mcolPaySAP = New Collection
    End Sub
    
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    
    Private Sub Class_Terminate_Renamed()
        'UPGRADE_NOTE: Object mcolPaySAP may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        mcolPaySAP = Nothing
    End Sub
    
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
End Class
