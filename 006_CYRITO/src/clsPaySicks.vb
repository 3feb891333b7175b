''' <summary>
''' Keyed list of clsPaySick records backed by a VB Collection counted from 1.
''' </summary>
Public Class clsPaySicks
    
    Private Const mstr_MODULE_NAME As String = "clsPaySicks"
    
    Private mcolPaySick As Collection
    
    ''' <summary>
    ''' Gives callers the same Collection instance, so a Clear here also empties what they hold.
    ''' </summary>
    Public ReadOnly Property CollectionObj As Collection
        Get
            Return mcolPaySick
        End Get
    End Property
    
    ''' <summary>
    ''' Returns the stored new record for the caller to fill. An empty key means unkeyed; a repeated
    ''' key, regardless of case, fails and leaves the list unchanged.
    ''' </summary>
    Public Function Add(Optional ByVal vstrKey As String = "") As clsPaySick
        
        On Error GoTo L0
        
        Dim objNewMember As clsPaySick
        objNewMember = New clsPaySick
        
        'UPGRADE_WARNING: Couldn't resolve default property of object objNewMember. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        If Len(vstrKey) = 0 Then
            mcolPaySick.Add(objNewMember)
        Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objNewMember. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            mcolPaySick.Add(objNewMember, vstrKey)
        End If
        
        'UPGRADE_WARNING: Couldn't resolve default property of object Add. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        Add = objNewMember
        'UPGRADE_NOTE: Object objNewMember may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        objNewMember = Nothing
        
        Exit Function
        
' Narrows a source that is only the assembly name to "clsPaySicks.Add" and raises again, so the
' caller sees the original error number.
L0: 
        With Err
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsPaySicks" & "." & "Add"
            .Raise(.Number, .Source, .Description)
        End With
        
    End Function
    
    Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsPaySick
        Get
            'UPGRADE_WARNING: Couldn't resolve default property of object vvntIndexOrKey. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            Item = mcolPaySick.Item(vvntIndexOrKey)
        End Get
    End Property
    
    Public ReadOnly Property Count() As Integer
        Get
            Count = mcolPaySick.Count
        End Get
    End Property
    
    Public Sub Remove(ByVal vvntIndexOrKey As Object)
        'UPGRADE_WARNING: Couldn't resolve default property of object vvntIndexOrKey. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        mcolPaySick.Remove(vvntIndexOrKey)
    End Sub
    
    Public Sub Clear()
        Dim lngIndex As Integer
        
        ' Walking down from Count avoids skipping members as the list shrinks.
        For lngIndex = mcolPaySick.Count To 1 Step -1
            mcolPaySick.Remove(lngIndex)
        Next 
    End Sub
    
    Private Sub Class_Initialize_Renamed()
        mcolPaySick = New Collection
    End Sub
    
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    
    Private Sub Class_Terminate_Renamed()
        'UPGRADE_NOTE: Object mcolPaySick may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        mcolPaySick = Nothing
    End Sub
    
    ''' <summary>
    ''' Reached only when the garbage collector finalizes this object; until then the records stay
    ''' referenced.
    ''' </summary>
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
End Class
