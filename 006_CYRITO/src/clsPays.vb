''' <summary>
''' Typed list of clsPay members over a VB Collection whose positions start at 1.
''' </summary>
Public Class clsPays
    
    Private Const mstr_MODULE_NAME As String = "clsPays"
    
    Private mcolPay As Collection
    
    ''' <summary>
    ''' Exposes the inner Collection itself, not a copy; Item fails on conversion if anything other
    ''' than a clsPay is added through it.
    ''' </summary>
    Public ReadOnly Property CollectionObj As Collection
        Get
            Return mcolPay
        End Get
    End Property
    
    ''' <summary>
    ''' Stores a new clsPay with default values and hands it back to be filled. Len treats Nothing
    ''' like an empty key, so both add the member unkeyed.
    ''' </summary>
    Public Function Add(Optional ByVal vstrKey As String = "") As clsPay
        
        On Error GoTo L0
        
        Dim objNewMember As clsPay
        objNewMember = New clsPay
        
        'UPGRADE_WARNING: Couldn't resolve default property of object objNewMember. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        If Len(vstrKey) = 0 Then
            mcolPay.Add(objNewMember)
        Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objNewMember. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            mcolPay.Add(objNewMember, vstrKey)
        End If
        
        'UPGRADE_WARNING: Couldn't resolve default property of object Add. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        Add = objNewMember
        'UPGRADE_NOTE: Object objNewMember may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        objNewMember = Nothing
        
        Exit Function
        
' The error is raised again with the same number and description, so a failed add never returns
' Nothing.
L0: 
        With Err
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsPays" & "." & "Add"
            .Raise(.Number, .Source, .Description)
        End With
        
    End Function
    
    Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsPay
        Get
            'UPGRADE_WARNING: Couldn't resolve default property of object vvntIndexOrKey. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            Item = mcolPay.Item(vvntIndexOrKey)
        End Get
    End Property
    
    Public ReadOnly Property Count() As Integer
        Get
            Count = mcolPay.Count
        End Get
    End Property
    
    Public Sub Remove(ByVal vvntIndexOrKey As Object)
        'UPGRADE_WARNING: Couldn't resolve default property of object vvntIndexOrKey. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        mcolPay.Remove(vvntIndexOrKey)
    End Sub
    
    Public Sub Clear()
        Dim lngIndex As Integer
        
        ' Removing from the last position first keeps the indexes still ahead valid; with zero
        ' members the loop does not run.
        For lngIndex = mcolPay.Count To 1 Step -1
            mcolPay.Remove(lngIndex)
        Next 
    End Sub
    
    Private Sub Class_Initialize_Renamed()
        mcolPay = New Collection
    End Sub
    
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    
    Private Sub Class_Terminate_Renamed()
        'UPGRADE_NOTE: Object mcolPay may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        mcolPay = Nothing
    End Sub
    
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
End Class
