Option Strict Off
Option Explicit On

Imports GalneRen.Generic.Constants.clsDefaultColumnValues

''' <summary>
''' The additions and deductions set up for a company: each one's description, rate and whether
''' tax, NI and pension apply can be changed, and new ones added. Only the modifiable ones can be
''' changed; a grid column shows the property of its name.
''' </summary>
Partial Friend Class frmAdditionsDeductions
    Inherits System.Windows.Forms.Form

    ''' <summary>The company whose records are shown; -1 when no company is selected.</summary>
    Public Property StartPKCompany As Integer

    Private ReadOnly mstrProperties() As String = {"Description", "OptionalRate", "Tax", "NIC", "Pension"}
    Private mcolAdditionDeductions As CYRITO.clsAdditionDeductions

    Private Sub frmAdditionsDeductions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim strProperty As String

        On Error GoTo ErrHandler
        If StartPKCompany <= 0 Then
            DisplayInformationMessage("Please choose a company first.")
            cmdNew.Enabled = False
            cmdSave.Enabled = False
            Exit Sub
        End If
        lblCompany.Text = gobjGlobalData.CurrentCompany.CompanyName
        dgvAdditionDeductions.AllowUserToAddRows = False
        dgvAdditionDeductions.Columns.Add("ShortDesc", "Code")
        dgvAdditionDeductions.Columns.Add("Addition", "Addition")
        dgvAdditionDeductions.Columns(0).ReadOnly = True
        dgvAdditionDeductions.Columns(1).ReadOnly = True
        For Each strProperty In mstrProperties
            dgvAdditionDeductions.Columns.Add(strProperty, strProperty)
        Next
        LoadAdditionDeductions()
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmAdditionsDeductions.Load"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub LoadAdditionDeductions()
        Dim objAdditionDeduction As CYRITO.clsAdditionDeduction
        Dim intRow As Integer

        mcolAdditionDeductions = New CYRITO.clsAdditionDeductions
        dgvAdditionDeductions.Rows.Clear()
        gobjCYRITO.TorteTecSelectEntityByFK("AdditionDeduction", "Company", StartPKCompany, mcolAdditionDeductions)
        For Each objAdditionDeduction In mcolAdditionDeductions.CollectionObj
            With objAdditionDeduction
                intRow = dgvAdditionDeductions.Rows.Add(.ShortDesc, .Addition, .Description, .OptionalRate, .Tax, .NIC, .Pension)
                dgvAdditionDeductions.Rows(intRow).ReadOnly = Not .Modifiable
            End With
        Next
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim objAdditionDeduction As CYRITO.clsAdditionDeduction
        Dim intRow As Integer
        Dim strProperty As String
        Dim blnChanged As Boolean

        On Error GoTo ErrHandler
        For intRow = 0 To dgvAdditionDeductions.Rows.Count - 1
            objAdditionDeduction = mcolAdditionDeductions.Item(intRow + 1)
            blnChanged = False
            For Each strProperty In mstrProperties
                If CStr(dgvAdditionDeductions.Rows(intRow).Cells(strProperty).Value) <> CStr(CallByName(objAdditionDeduction, strProperty, CallType.Get)) Then
                    CallByName(objAdditionDeduction, strProperty, CallType.Let, dgvAdditionDeductions.Rows(intRow).Cells(strProperty).Value)
                    blnChanged = True
                End If
            Next
            If blnChanged And objAdditionDeduction.Modifiable Then gobjCYRITO.TorteTecUpdateEntity("AdditionDeduction", objAdditionDeduction)
        Next intRow
        LoadAdditionDeductions()
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmAdditionsDeductions.cmdSave_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
        Dim objAdditionDeduction As New CYRITO.clsAdditionDeduction

        On Error GoTo ErrHandler
        If Trim(txtShortDesc.Text) = "" Then
            DisplayValidationMessage("Please enter the new addition or deduction's code.")
            Exit Sub
        End If
        With objAdditionDeduction
            .FKCompany = StartPKCompany
            .ShortDesc = UCase(Trim(txtShortDesc.Text))
            .Description = Trim(txtDescription.Text)
            .Addition = chkAddition.Checked
            .Tax = True
            .NIC = True
            .Modifiable = True
            .Display = True
            .LockedDate = dtm_DEFAULT_VALUE_SETTING
            .CreationDate = Now
            .ModificationDate = Now
        End With
        If gobjCYRITO.TorteTecInsertEntity("AdditionDeduction", objAdditionDeduction) Then
            txtShortDesc.Text = ""
            txtDescription.Text = ""
            LoadAdditionDeductions()
        End If
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmAdditionsDeductions.cmdNew_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
