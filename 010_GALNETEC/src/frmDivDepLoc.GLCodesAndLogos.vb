' Manages general ledger codes, locations, payroll groups and division logos for the frmDivDepLoc
' form. When a GL code is removed, every reference to it in a company standard GL object and in a
' collection of addition/deduction records is switched to a given "None" record, and each change
' is saved through gobjCYRITO.TorteTecUpdateEntity. Edit handlers copy text box contents into the
' item selected in a list (mcolLocations by a 1-based index, _dtPayrollGroup by a 0-based index)
' and set the shared Dirty flag, which the Validating handlers check. A chosen logo file is read
' as binary and stored in tblDivision.imgLogo. Errors are handled with On Error labels that
' replace a plain "GALNETEC" error source with the method name and then either re-raise the error
' or show it to the user.
Partial Friend Class frmDivDepLoc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The value passed to PopulateControls selects which entity's controls are filled, as the GL
    ''' code and payroll group selection handlers do.
    ''' </summary>
    Private Enum qgEntity As Integer
        qgEntityDivision = 0
        qgEntityDepartment = 1
        qgEntityLocation = 2
        qgEntityGLCodes = 3
        qgEntityPayrollGroup = 4
    End Enum

    Private Enum qgFormStateEnum As Integer
        qgFormStateDefault = 0
        qgFormStateModification = 1
    End Enum

    ''' <summary>
    ''' Compares every FKBS_ and FKPL_ field of the object with vlngPKGeneralLedger and replaces
    ''' each match with vlngNoneRecord. For example, if FKBS_NetPay and FKPL_BasicPay both hold 17,
    ''' and 17 is removed with a None record of 1, both become 1 and every other field is left
    ''' alone. Returns True when the save succeeds; any error is raised again, so callers get the
    ''' exception rather than a False result.
    ''' </summary>
    Function UpdateCompanyGeneralLedgerCode(ByRef objCompStdGLCode As CYRITO.clsCompanyStandardGL, ByVal vlngPKGeneralLedger As Integer, ByVal vlngNoneRecord As Integer) As Boolean

        'Loop round all fields in CompStdGLCodes that are FKGLCodes
        ' and change any instances of the deleted PKGLCodeID to the None record

        On Error GoTo ErrLabel

        With objCompStdGLCode

            If .FKBS_TaxPaid = vlngPKGeneralLedger Then
                .FKBS_TaxPaid = vlngNoneRecord
            End If
            If .FKBS_NetEmployeeNI = vlngPKGeneralLedger Then
                .FKBS_NetEmployeeNI = vlngNoneRecord
            End If
            If .FKBS_NetEmployerNI = vlngPKGeneralLedger Then
                .FKBS_NetEmployerNI = vlngNoneRecord
            End If
            If .FKBS_EmployeePension = vlngPKGeneralLedger Then
                .FKBS_EmployeePension = vlngNoneRecord
            End If
            If .FKBS_EmployerPension = vlngPKGeneralLedger Then
                .FKBS_EmployerPension = vlngNoneRecord
            End If
            If .FKBS_StudentLoan = vlngPKGeneralLedger Then
                .FKBS_StudentLoan = vlngNoneRecord
            End If
            If .FKBS_NetPay = vlngPKGeneralLedger Then
                .FKBS_NetPay = vlngNoneRecord
            End If
            If .FKBS_SSPRecovery = vlngPKGeneralLedger Then
                .FKBS_SSPRecovery = vlngNoneRecord
            End If
            If .FKBS_SMPRecovery = vlngPKGeneralLedger Then
                .FKBS_SMPRecovery = vlngNoneRecord
            End If
            If .FKBS_SMPCompensation = vlngPKGeneralLedger Then
                .FKBS_SMPCompensation = vlngNoneRecord
            End If
            If .FKBS_SAPRecovery = vlngPKGeneralLedger Then
                .FKBS_SAPRecovery = vlngNoneRecord
            End If
            If .FKBS_SAPCompensation = vlngPKGeneralLedger Then
                .FKBS_SAPCompensation = vlngNoneRecord
            End If
            If .FKBS_SPPRecovery = vlngPKGeneralLedger Then
                .FKBS_SPPRecovery = vlngNoneRecord
            End If
            If .FKBS_SPPCompensation = vlngPKGeneralLedger Then
                .FKBS_SPPCompensation = vlngNoneRecord
            End If
            If .FKBS_ASPRecovery = vlngPKGeneralLedger Then
                .FKBS_ASPRecovery = vlngNoneRecord
            End If
            If .FKBS_ASPCompensation = vlngPKGeneralLedger Then
                .FKBS_ASPCompensation = vlngNoneRecord
            End If

            If .FKBS_AEODeductions = vlngPKGeneralLedger Then
                .FKBS_AEODeductions = vlngNoneRecord
            End If
            If .FKBS_LoanDeductions = vlngPKGeneralLedger Then
                .FKBS_LoanDeductions = vlngNoneRecord
            End If
            If .FKPL_BasicPay = vlngPKGeneralLedger Then
                .FKPL_BasicPay = vlngNoneRecord
            End If
            If .FKPL_TotalGrossPay = vlngPKGeneralLedger Then
                .FKPL_TotalGrossPay = vlngNoneRecord
            End If
            If .FKPL_EmployerPension = vlngPKGeneralLedger Then
                .FKPL_EmployerPension = vlngNoneRecord
            End If
            If .FKPL_NetEmployerNI = vlngPKGeneralLedger Then
                .FKPL_NetEmployerNI = vlngNoneRecord
            End If
            If .FKPL_AEOAdminCharges = vlngPKGeneralLedger Then
                .FKPL_AEOAdminCharges = vlngNoneRecord
            End If
            If .FKPL_SSPPaid = vlngPKGeneralLedger Then
                .FKPL_SSPPaid = vlngNoneRecord
            End If
            If .FKPL_SMPPaid = vlngPKGeneralLedger Then
                .FKPL_SMPPaid = vlngNoneRecord
            End If
            If .FKPL_SAPPaid = vlngPKGeneralLedger Then
                .FKPL_SAPPaid = vlngNoneRecord
            End If
            If .FKPL_SPPPaid = vlngPKGeneralLedger Then
                .FKPL_SPPPaid = vlngNoneRecord
            End If
            If .FKPL_ASPPaid = vlngPKGeneralLedger Then
                .FKPL_ASPPaid = vlngNoneRecord
            End If
            If .FKPL_SSPRecovery = vlngPKGeneralLedger Then
                .FKPL_SSPRecovery = vlngNoneRecord
            End If
            If .FKPL_SMPRecovery = vlngPKGeneralLedger Then
                .FKPL_SMPRecovery = vlngNoneRecord
            End If
            If .FKPL_SMPCompensation = vlngPKGeneralLedger Then
                .FKPL_SMPCompensation = vlngNoneRecord
            End If
            If .FKPL_SAPRecovery = vlngPKGeneralLedger Then
                .FKPL_SAPRecovery = vlngNoneRecord
            End If
            If .FKPL_SAPCompensation = vlngPKGeneralLedger Then
                .FKPL_SAPCompensation = vlngNoneRecord
            End If
            If .FKPL_SPPRecovery = vlngPKGeneralLedger Then
                .FKPL_SPPRecovery = vlngNoneRecord
            End If
            If .FKPL_SPPCompensation = vlngPKGeneralLedger Then
                .FKPL_SPPCompensation = vlngNoneRecord
            End If
            If .FKPL_ASPRecovery = vlngPKGeneralLedger Then
                .FKPL_ASPRecovery = vlngNoneRecord
            End If
            If .FKPL_ASPCompensation = vlngPKGeneralLedger Then
                .FKPL_ASPCompensation = vlngNoneRecord
            End If
        End With

        ' The save runs once, after all fields are compared, and it runs even when no field
        ' matched.
        gobjCYRITO.TorteTecUpdateEntity("CompanyStandardGL", objCompStdGLCode)

        UpdateCompanyGeneralLedgerCode = True

CleanUp:
        Exit Function

' On Error GoTo 0 comes before Raise so that the raised error goes to the caller instead of
' jumping back into this handler. The Source is renamed only when it is the generic "GALNETEC"
' (compared without regard to case), so a more specific source from deeper code is kept.
ErrLabel:
        UpdateCompanyGeneralLedgerCode = False
        On Error GoTo 0
        With Err
            If UCase(.Source) = UCase("GALNETEC") Then
                .Source = "frmDivDepLoc.UpdateCompanyGeneralLedgerCode"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        GoTo CleanUp

    End Function

    ''' <summary>
    ''' Unlike UpdateCompanyGeneralLedgerCode, each matching item is saved on its own, and only
    ''' items whose FKGeneralLedger equals vlngPKGeneralLedger are touched. An empty collection
    ''' returns True with no saves. If a save fails partway, the items already saved stay saved and
    ''' the error is raised again to the caller.
    ''' </summary>
    Function UpdateAddDedFKGLCode(ByRef colAdditionDeductions As CYRITO.clsAdditionDeductions, ByVal vlngPKGeneralLedger As Integer, ByVal vlngNoneRecord As Integer) As Boolean

        'Loop round the addition deductions changing the deleted PKGlCodeID's (FKGeneralLedgers)
        ' to the None Record

        On Error GoTo ErrLabel

        Dim objAdditionDeduction As CYRITO.clsAdditionDeduction

        For Each objAdditionDeduction In colAdditionDeductions.CollectionObj
            If objAdditionDeduction.FKGeneralLedger = vlngPKGeneralLedger Then
                objAdditionDeduction.FKGeneralLedger = vlngNoneRecord
                gobjCYRITO.TorteTecUpdateEntity("AdditionDeduction", objAdditionDeduction)
            End If
        Next objAdditionDeduction
        UpdateAddDedFKGLCode = True
CleanUp:
        Exit Function

ErrLabel:
        UpdateAddDedFKGLCode = False
        On Error GoTo 0
        With Err
            If UCase(.Source) = UCase("GALNETEC") Then
                .Source = "frmDivDepLoc.UpdateAddDedFKGLCode"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        GoTo CleanUp

    End Function

    ''' <summary>
    ''' lstLocation.SelectedIndex starts at 0 but mcolLocations is read from 1, so the third list
    ''' entry (index 2) writes to Item(3). Dirty is set even when nothing is selected.
    ''' </summary>
    Private Sub txtLocationGLCode_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLocationGLCode.TextChanged

        If lstLocation.SelectedIndex >= 0 Then
            Dim lngIndex As Integer = lstLocation.SelectedIndex + 1
            mcolLocations.Item(lngIndex).LocationGLCode = txtLocationGLCode.Text
        End If
        Dirty = True

    End Sub

    Private Sub txtLocationGLCode_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLocationGLCode.Enter

        SelectText(txtLocationGLCode, 0)

    End Sub

    ''' <summary>
    ''' Whatever ValidDigit returns replaces the typed character. A result of 0 marks the event
    ''' handled, so the key is dropped.
    ''' </summary>
    Private Sub txtLocationGLCode_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLocationGLCode.KeyPress

        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))

        KeyAscii = ValidDigit(KeyAscii, False, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' A non-empty code is padded on the left with "0" to the company's GLCodeLocationLength. The
    ''' padded text fires TextChanged, which writes it into the selected location and sets Dirty. An
    ''' empty box is left empty. Cancel is passed through unchanged, so this handler never keeps
    ''' focus in the box.
    ''' </summary>
    Private Sub txtLocationGLCode_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtLocationGLCode.Validating
        Dim Cancel As Boolean = eventArgs.Cancel

        If txtLocationGLCode.Text <> "" Then
            txtLocationGLCode.Text = Pad(txtLocationGLCode.Text, "0", CInt(mobjCompany.GLCodeLocationLength), qgPadDirectionEnum.qgPadDirectionleft)
        End If

        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' Uses the same index shift as the GL code box: list index n maps to mcolLocations.Item(n +
    ''' 1).
    ''' </summary>
    Private Sub txtLocationShortCode_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLocationShortCode.TextChanged

        If lstLocation.SelectedIndex >= 0 Then
            Dim lngIndex As Integer = lstLocation.SelectedIndex + 1
            mcolLocations.Item(lngIndex).ShortCode = txtLocationShortCode.Text
        End If
        Dirty = True

    End Sub

    Private Sub txtLocationShortCode_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLocationShortCode.Enter

        SelectText(txtLocationShortCode, 0)

    End Sub

    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        MsgBox("test")

    End Sub

    Private Sub lvwGLCodes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwGLCodes.SelectedIndexChanged

        ' The count check keeps PopulateControls from running when the list has no items.
        If lvwGLCodes.Items.Count >= 1 Then
            PopulateControls(qgEntity.qgEntityGLCodes)
        End If

    End Sub

    Private Sub frmDivDepLoc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.F1 Then
            ShowHelp(Me)
        End If

    End Sub

#Region " Division Logo "

    ''' <summary>
    ''' The dialog opens in the application folder when no logo is set; otherwise it opens in the
    ''' folder and file of the current logo path. Errors are shown to the user with
    ''' DisplayErrorMessage instead of being raised, because nothing above an event handler would
    ''' catch them.
    ''' </summary>
    Private Sub cmdDivisionLogoBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDivisionLogoBrowse.Click

        On Error GoTo ErrLabel

        Dim strFilter As String = "Image Files (*.gif; *.bmp; *.jpg| *.gif;*.bmp;*.jpg"
        Dim strDefaultExt As String = ".bmp"
        Dim strInitialDirectory As String
        Dim strInitialFileName As String

        With dlgBrowseOpen

            'initialise the initial filename of the dialog to display
            If txtDivisionLogo.Text = "" Then
                strInitialDirectory = My.Application.Info.DirectoryPath
                strInitialFileName = ""
            Else
                strInitialDirectory = GetPathFromFileSpec(txtDivisionLogo.Text)
                strInitialFileName = GetFileNameFromFileSpec(txtDivisionLogo.Text)
            End If

            .InitialDirectory = strInitialDirectory
            .Title = "Select Image"
            .ShowReadOnly = False
            .FileName = strInitialFileName
            .Filter = strFilter
            .ShowDialog()

            ' The ShowDialog result is not checked. The text box changes, and the form is marked
            ' dirty, only when FileName is non-empty and names a file that exists.
            If dlgBrowseOpen.FileName <> "" And System.IO.File.Exists(dlgBrowseOpen.FileName) Then
                txtDivisionLogo.Text = dlgBrowseOpen.FileName
                Dirty = True
            End If

        End With

CleanUp:
        Exit Sub

ErrLabel:
        On Error GoTo 0
        With Err
            If UCase(.Source) = UCase("GALNETEC") Then
                .Source = "frmDivDepLoc.cmdDivisionLogoBrowse_Click"
            End If
            DisplayErrorMessage(Err)
        End With
        GoTo CleanUp

    End Sub

    Public Function UpdateCompanyLogo(ByVal vlngFKCompany As Integer, ByVal vstrLogoFile As String) As Boolean

    End Function
    ''' <summary>
    ''' Any edit to the logo path sets Dirty, and txtDivisionLogo_Validating depends on that flag to
    ''' decide whether to check the path.
    ''' </summary>
    Private Sub txtDivisionLogo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDivisionLogo.TextChanged
        Dirty = True
    End Sub
    ''' <summary>
    ''' Checks run only after an edit. If ValidateControl rejects "txtDivisionLogo", validation is
    ''' cancelled and focus stays in the box.
    ''' </summary>
    Private Sub txtDivisionLogo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDivisionLogo.Validating

        Dim Cancel As Boolean = e.Cancel

        If Dirty Then
            If Not ValidateControl("txtDivisionLogo") Then
                Cancel = True
            End If
        End If

        e.Cancel = Cancel

    End Sub

    ''' <summary>
    ''' Acts only when gobjGlobalData.Bureau or Specialist is set; otherwise it returns True without
    ''' touching the database. An empty path writes "" to imgLogo. A file path that exists has its
    ''' bytes loaded and written to imgLogo of the tblDivision row whose lngPKDivision matches. A
    ''' missing file returns False, and errors are raised again after the stream and recordset are
    ''' closed.
    ''' </summary>
    Public Function UpdateDivisionLogo(ByVal vlngPKDivision As Integer, ByVal vstrLogoFile As String) As Boolean

        On Error GoTo ErrLabel

        Dim objStream As ADODB.Stream = Nothing
        Dim rsDivision As ADODB.Recordset = Nothing

        ' True is the default. Only the missing-file branch changes it, so a failed select or a
        ' division with no row still returns True.
        UpdateDivisionLogo = True

        If gobjGlobalData.Bureau Or gobjGlobalData.Specialist Then

            If vstrLogoFile = "" Then

                Dim strSQL As String = "Select * from tblDivision where lngPKDivision = " & vlngPKDivision
                rsDivision = New ADODB.Recordset
                rsDivision.LockType = ADODB.LockTypeEnum.adLockOptimistic

                If gobjCYRITO.TorteTecSelectRecordset(strSQL, rsDivision, ADODB.LockTypeEnum.adLockOptimistic) Then
                    With rsDivision
                        ' BOF and EOF are both true only for an empty recordset. When no row
                        ' matches the key, nothing is written.
                        If Not (.BOF And .EOF) Then
                            .MoveFirst()
                            .Fields("imgLogo").Value = ""
                            .Update()
                            .Close()
                        End If
                    End With
                End If
            Else

                If System.IO.File.Exists(vstrLogoFile) Then

                    ' The stream must be binary and open before LoadFromFile. After loading, its
                    ' position is at the start, so Read() with no count returns the whole file.
                    objStream = New ADODB.Stream
                    With objStream
                        .Type = ADODB.StreamTypeEnum.adTypeBinary
                        .Open()
                        .LoadFromFile(vstrLogoFile)

                    End With

                    Dim strSQL As String = "Select * from tblDivision where lngPKDivision = " & vlngPKDivision
                    rsDivision = New ADODB.Recordset
                    rsDivision.LockType = ADODB.LockTypeEnum.adLockOptimistic

                    If gobjCYRITO.TorteTecSelectRecordset(strSQL, rsDivision, ADODB.LockTypeEnum.adLockOptimistic) Then
                        With rsDivision
                            If Not (.BOF And .EOF) Then
                                .MoveFirst()
                                .Fields("imgLogo").Value = objStream.Read()
                                .Update()
                                .Close()
                            End If
                        End With
                    End If

                    ' On this path the recordset has already been closed inside the With block,
                    ' but only if a row was found.
                    objStream.Close()
                    objStream = Nothing
                    rsDivision = Nothing
                Else
                    UpdateDivisionLogo = False
                End If
            End If
        End If


CleanUp:
        Exit Function

ErrLabel:
        On Error GoTo 0
        ' Only objects that are still open are closed. A failure before Open, or after a Close,
        ' therefore does not raise a second error inside the handler.
        If objStream IsNot Nothing AndAlso objStream.State = ADODB.ObjectStateEnum.adStateOpen Then
            objStream.Close()
        End If
        If rsDivision IsNot Nothing AndAlso rsDivision.State = ADODB.ObjectStateEnum.adStateOpen Then
            rsDivision.Close()
        End If
        With Err
            If UCase(.Source) = UCase("GALNETEC") Then
                .Source = "frmDivDepLoc.UpdateDivisionLogo"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

#End Region

    Private Sub lstPayrollGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstPayrollGroup.SelectedIndexChanged
        ' A SelectedIndex of -1 (no selection) skips repopulating the payroll group controls.
        If lstPayrollGroup.SelectedIndex >= 0 Then
            PopulateControls(qgEntity.qgEntityPayrollGroup)
        End If
    End Sub

    Private Sub txtPayrollGroup_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPayrollGroup.Enter
        SelectText(txtPayrollGroup, 0)
    End Sub

    Private Sub txtPayrollGroup_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPayrollGroup.TextChanged
        If lstPayrollGroup.SelectedIndex >= 0 Then

            ' Unlike mcolLocations, _dtPayrollGroup is read with the list index as it is, starting
            ' at 0.
            Dim intIndex As Integer = lstPayrollGroup.SelectedIndex
            _dtPayrollGroup.Item(intIndex).strPayrollGroupName = txtPayrollGroup.Text
        End If
        Dirty = True

    End Sub

    ''' <summary>
    ''' After an edit in update mode, with at least one payroll group row, the edited name is copied
    ''' to lstPayrollGroup.Text. Cancel is passed through unchanged, so focus is never held here.
    ''' </summary>
    Private Sub txtPayrollGroup_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPayrollGroup.Validating
        Dim Cancel As Boolean = e.Cancel

        If Dirty Then
            If _dtPayrollGroup.Rows.Count > 0 Then
                If ModificationMode = qgModificationModeEnum.qgModificationModeUpdate Then
                    lstPayrollGroup.Text = txtPayrollGroup.Text
                End If
            End If
        End If
        e.Cancel = Cancel
    End Sub


End Class
