Option Strict Off
Option Explicit On

''' <summary>
''' The employee grid of the Company menu's bulk amendment screens: one row per employee of the
''' current company, one column per employee property named, and the changed rows saved back.
''' </summary>
Friend Module modBulkEmployees

    ''' <summary>
    ''' Fills rcolEmployees with the current company's employees and the grid with them; the columns
    ''' vstrReadOnly names show but cannot be changed.
    ''' </summary>
    Public Sub FillEmployeeGrid(ByVal vdgvEmployees As DataGridView, ByRef rcolEmployees As CYRITO.clsEmployees, ByVal vstrProperties() As String, ByVal vstrHeaders() As String, ByVal vintReadOnlyColumns As Integer)
        Dim objEmployee As CYRITO.clsEmployee
        Dim intColumn As Integer
        Dim colValues As List(Of Object)

        rcolEmployees = New CYRITO.clsEmployees
        vdgvEmployees.Rows.Clear()
        vdgvEmployees.Columns.Clear()
        vdgvEmployees.AllowUserToAddRows = False
        vdgvEmployees.Columns.Add("StaffNo", "Staff no")
        vdgvEmployees.Columns.Add("Name", "Name")
        For intColumn = 0 To UBound(vstrProperties)
            vdgvEmployees.Columns.Add(vstrProperties(intColumn), vstrHeaders(intColumn))
        Next intColumn
        For intColumn = 0 To vintReadOnlyColumns + 1
            vdgvEmployees.Columns(intColumn).ReadOnly = True
        Next intColumn
        gobjCYRITO.TorteTecSelectEntityByFK("Employee", "Company", CInt(gobjGlobalData.CurrentCompany.PKCompany), rcolEmployees)
        For Each objEmployee In rcolEmployees.CollectionObj
            colValues = New List(Of Object) From {objEmployee.StaffNo, objEmployee.Forenames & " " & objEmployee.Surname}
            For intColumn = 0 To UBound(vstrProperties)
                colValues.Add(CallByName(objEmployee, vstrProperties(intColumn), CallType.Get))
            Next intColumn
            vdgvEmployees.Rows.Add(colValues.ToArray())
        Next
    End Sub

    ''' <summary>Saves each employee whose row was changed; returns how many were saved.</summary>
    Public Function SaveEmployeeGrid(ByVal vdgvEmployees As DataGridView, ByVal vcolEmployees As CYRITO.clsEmployees, ByVal vstrProperties() As String) As Integer
        Dim objEmployee As CYRITO.clsEmployee
        Dim intRow As Integer
        Dim intColumn As Integer
        Dim blnChanged As Boolean
        Dim intSaved As Integer

        For intRow = 0 To vdgvEmployees.Rows.Count - 1
            objEmployee = vcolEmployees.Item(intRow + 1)
            blnChanged = False
            For intColumn = 0 To UBound(vstrProperties)
                If CStr(vdgvEmployees.Rows(intRow).Cells(vstrProperties(intColumn)).Value) <> CStr(CallByName(objEmployee, vstrProperties(intColumn), CallType.Get)) Then
                    CallByName(objEmployee, vstrProperties(intColumn), CallType.Let, vdgvEmployees.Rows(intRow).Cells(vstrProperties(intColumn)).Value)
                    blnChanged = True
                End If
            Next intColumn
            If blnChanged AndAlso gobjCYRITO.TorteTecUpdateEntity("Employee", objEmployee) Then intSaved += 1
        Next intRow
        Return intSaved
    End Function

End Module
