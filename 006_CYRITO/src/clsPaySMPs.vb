''' <summary>
''' Holds clsPaySMP records in a VB Collection whose first position is 1.
''' </summary>
Public Class clsPaySMPs
    
    Private Const mstr_MODULE_NAME As String = "clsPaySMPs"
    
    Private mcolPaySMP As Collection
    
    ''' <summary>
    ''' This is the inner Collection, shared rather than copied; an object of another type added
    ''' here makes Item fail on conversion.
    ''' </summary>
    Public ReadOnly Property CollectionObj As Collection
        Get
            Return mcolPaySMP
        End Get
    End Property
    
    ''' <summary>
    ''' Adds a record with default fields and returns it. Passing "" or Nothing adds it without a
    ''' key, since Len gives 0 for both.
    ''' </summary>
    Public Function Add(Optional ByVal vstrKey As String = "") As clsPaySMP
        
        On Error GoTo L0
        
        Dim objNewMember As clsPaySMP
        objNewMember = New clsPaySMP
        
        'UPGRADE_WARNING: Couldn't resolve default property of object objNewMember. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        If Len(vstrKey) = 0 Then
            mcolPaySMP.Add(objNewMember)
        Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objNewMember. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            mcolPaySMP.Add(objNewMember, vstrKey)
        End If
        
        'UPGRADE_WARNING: Couldn't resolve default property of object Add. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        Add = objNewMember
        'UPGRADE_NOTE: Object objNewMember may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        objNewMember = Nothing
        
        Exit Function
        
' Replaces only a source equal to the assembly name, then raises again with the original number
' and description.
L0: 
        With Err
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsPaySMPs" & "." & "Add"
            .Raise(.Number, .Source, .Description)
        End With
        
    End Function
    
    Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsPaySMP
        Get
            'UPGRADE_WARNING: Couldn't resolve default property of object vvntIndexOrKey. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            Item = mcolPaySMP.Item(vvntIndexOrKey)
        End Get
    End Property
    
    Public ReadOnly Property Count() As Integer
        Get
            Count = mcolPaySMP.Count
        End Get
    End Property
    
    ''' <summary>
    ''' Takes a key or a 1-based position; later members shift down after a removal by position.
    ''' </summary>
    Public Sub Remove(ByVal vvntIndexOrKey As Object)
        'UPGRADE_WARNING: Couldn't resolve default property of object vvntIndexOrKey. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        mcolPaySMP.Remove(vvntIndexOrKey)
    End Sub
    
    Public Sub Clear()
        Dim lngIndex As Integer
        
        For lngIndex = mcolPaySMP.Count To 1 Step -1
            mcolPaySMP.Remove(lngIndex)
        Next 
    End Sub
    
    Private Sub Class_Initialize_Renamed()
        mcolPaySMP = New Collection
    End Sub
    
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    
    Private Sub Class_Terminate_Renamed()
        'UPGRADE_NOTE: Object mcolPaySMP may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        mcolPaySMP = Nothing
    End Sub
    
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
End Class
