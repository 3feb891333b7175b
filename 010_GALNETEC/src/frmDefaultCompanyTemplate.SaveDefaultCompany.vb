Option Strict Off
Option Explicit On

Imports CYRITO


Partial Friend Class frmDefaultCompanyTemplate
	Inherits System.Windows.Forms.Form

	'collection holding categories for GL code (Company, Division, Department etc)

	'holds the highest primary key of the last DefaultCompany record entered

	Private Function PopulateGLCodeControls(ByVal vobjCompany As clsDefaultCompany) As Boolean
		
		On Error GoTo ErrLabel
		
		'purpose : Populate GL code controls
		'inputs  : vobjCompany - defaut company object to populate from
		'outputs : populated GL code controls
		'comments: If inovked, should be done before doing insert or update method calls
		'Changes
		'06/12/04 Added event position to allow for up to 5 GL code parts
		'
		'declare local variables
		Dim llngItemCount As Integer
		Dim lblnCompany As Boolean
		Dim lrstrGLFormatComponents As Collection
		
		'reset the GL code category array incase there is anything there
		With lstGLCategory
			'remove all previously added category levels
			.Items.Clear()
			' mcolGLCodeCategories is read 1-based. Items 1 to 5 are used below as the Company,
			' Division, Department, Location and Event labels, so it must hold the item for every
			' category whose length is above zero.
			For llngItemCount = 1 To mcolGLCodeCategories.Count
				.Items.Add((mcolGLCodeCategories.Item(llngItemCount)))
			Next 
		End With 
		
		'default the company field in the screen to disabled
		lblnCompany = False
		lrstrGLFormatComponents = New Collection ' object to hold the parts of the format 
		llngItemCount = 0
		
		With lrstrGLFormatComponents
			
			'now start to addd each applicable component
			
			'get the company gl codes details from the company object
			If vobjCompany.GLCodeCompanyLength > 0 Then
				lblnCompany = True
                ' Company is checked first, so the collection is still empty here and a plain Add
                ' is enough. The leading position character is what later entries are ordered
                ' against.
                .Add(CStr(vobjCompany.GLCodeCompanyPosition) & mcolGLCodeCategories.Item(1) & vbTab & vobjCompany.GLCodeCompanyLength)
			End If
			
			
			'get the division gl code details from the company object
			If vobjCompany.GLCodeDivisionLength > 0 Then
				' The first component found is added directly. Once there is at least one entry,
				' AddToCollectionInOrder is given the position text as the key to order by, so the
				' list follows position rather than category order.
				If .Count = 0 Then
                    .Add(vobjCompany.GLCodeDivisionPosition & mcolGLCodeCategories.Item(2) & vbTab & vobjCompany.GLCodeDivisionLength)
				Else
                    AddToCollectionInOrder(lrstrGLFormatComponents, CStr(vobjCompany.GLCodeDivisionPosition) & mcolGLCodeCategories.Item(2) & vbTab & vobjCompany.GLCodeDivisionLength, CStr(vobjCompany.GLCodeDivisionPosition))
				End If
			End If
			
			
			'get the dpartment gl code details from the company object
			If vobjCompany.GLCodeDepartmentLength > 0 Then
				If .Count = 0 Then
                    .Add(vobjCompany.GLCodeDepartmentPosition & mcolGLCodeCategories.Item(3) & vbTab & vobjCompany.GLCodeDepartmentLength)
				Else
                    AddToCollectionInOrder(lrstrGLFormatComponents, CStr(vobjCompany.GLCodeDepartmentPosition) & mcolGLCodeCategories.Item(3) & vbTab & vobjCompany.GLCodeDepartmentLength, CStr(vobjCompany.GLCodeDepartmentPosition))
				End If
			End If
			
			
			'get the location gl code details from the company object
			If vobjCompany.GLCodeLocationLength > 0 Then
				If .Count = 0 Then
                    .Add(vobjCompany.GLCodeLocationPosition & mcolGLCodeCategories.Item(4) & vbTab & vobjCompany.GLCodeLocationLength)
				Else
                    AddToCollectionInOrder(lrstrGLFormatComponents, CStr(vobjCompany.GLCodeLocationPosition) & mcolGLCodeCategories.Item(4) & vbTab & vobjCompany.GLCodeLocationLength, CStr(vobjCompany.GLCodeLocationPosition))
				End If
			End If
			
			
			'get the event gl code details from the company object
			If vobjCompany.GLCodeEventLength > 0 Then
				If .Count = 0 Then
                    .Add(vobjCompany.GLCodeEventPosition & mcolGLCodeCategories.Item(5) & vbTab & vobjCompany.GLCodeEventLength)
				Else
                    AddToCollectionInOrder(lrstrGLFormatComponents, CStr(vobjCompany.GLCodeEventPosition) & mcolGLCodeCategories.Item(5) & vbTab & vobjCompany.GLCodeEventLength, CStr(vobjCompany.GLCodeEventPosition))
				End If
			End If
			
		End With 
		
		'if the company gl code has been found then enable appropriate controls
		If lblnCompany Then
			' The company GL code box is usable only when the company format has a company part,
			' meaning a company length above zero.
			lblGLCodeForCompany.Enabled = True
			txtCompanyGLCode.Enabled = True
		Else
			lblGLCodeForCompany.Enabled = False
			txtCompanyGLCode.Enabled = False
		End If
		
		'add the list in order of position to the second array
        With lstGLCodeFormat
            '  Remove all items from the list
            .Items.Clear()

            For llngItemCount = 1 To lrstrGLFormatComponents.Count
                ' Each entry starts with its position as a single leading character, which
                ' Mid(..., 2) drops for display. For example, position 2, category "Division" and
                ' length 3 give "2Division" & Tab & "3", shown as "Division" & Tab & "3". A
                ' position of 10 or more would leave its later digits in the displayed text, so
                ' the display is only correct for one-digit positions.
                .Items.Add(Mid(lrstrGLFormatComponents.Item(llngItemCount), 2))
            Next

            If .Items.Count > 0 Then
                ' Setting SelectedIndex to 0 on an empty ListBox throws, hence the count check.
                .SelectedIndex = 0
            End If
        End With

		
		'populate the company gl code 
		Me.txtCompanyGLCode.Text = (vobjCompany.CompanyGLCode)
		ShowControlColourControl(txtCategory, qgControlTypeEnum.qgControlTypedisplay)
		
		PopulateGLCodeControls = True
        lrstrGLFormatComponents = Nothing
		Exit Function
		
ErrLabel: 
        With Err()
            ' Only errors still carrying the generic "GALNETEC" source get this method's name. A
            ' source already set deeper down is kept, so the innermost named method is what gets
            ' reported. Raise then passes the error on to the caller unchanged in number and
            ' description.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.PopulateGLCodeControls"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
	End Function
    '----------------------------------------------------------------
    'Description:   Carries out a modification action (save or close)
    '(Parameters)   vlngAction = Gold action to take
    'Returns:       N/A
    '----------------------------------------------------------------
    Private Sub ModificationActions(ByVal vlngAction As modEnums.qgModificationActionEnum)
        On Error GoTo ErrLabel
        Select Case vlngAction
            Case modEnums.qgModificationActionEnum.qgModificationActionSaveNew
                'Sub routine that saves the information held on the form to the database
                If ModificationSave() = True Then
                    ' Dirty is cleared only when the save reports success, so a failed save leaves
                    ' the form marked as changed.
                    Dirty = False
                End If
            Case modEnums.qgModificationActionEnum.qgModificationActionCloseForm
                Me.Close()
        End Select
        Exit Sub
ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.ModificationActions"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Sub
	'----------------------------------------------------------------
	'Description:   Saves the data entry form data to the database
	'(Parameters)   N/A
	'Returns:       N/A
	'----------------------------------------------------------------
	Public Function ModificationSave()
		Dim lblnReturnValue As Boolean ' return from called save functions '
		
		' assume success '
        Dim blnSuccess As Boolean
        blnSuccess = True
		
        ' Any mode other than Update or Insert saves nothing and still returns True.
        Select Case Me.ModificationMode
			' UPDATE '
            Case modEnums.qgModificationModeEnum.qgModificationModeUpdate
                lblnReturnValue = UpdateData()
                If lblnReturnValue Then   ' success '
                    ' make sure poluated is true '
                    Me.Populated = False
                    ' After a successful save the form is reloaded from the database. Populated
                    ' stays False during the reload and is set back to True afterwards.
                    Call PopulateForm()
                    Me.Populated = True
                Else
                    blnSuccess = False
                End If
			' INSERT '
            Case modEnums.qgModificationModeEnum.qgModificationModeInsert
                lblnReturnValue = InsertData()
                
                If lblnReturnValue Then
                    ' make sure poluated is true '
                    Me.Populated = False
                    Call PopulateForm()
                    Me.Populated = True
                Else
                    blnSuccess = False
                End If
        End Select
        ' if no error value returned from populate then success '
        ModificationSave = blnSuccess

	End Function
	'----------------------------------------------------------------
	'Description:   Inserts one or new VB Objects into the database
	'(Parameters)   N/A
	'Returns:       N/A
	'----------------------------------------------------------------
	Private Function InsertData() As Boolean
		' to build error string '
		Dim lstrErrorString As String
        lstrErrorString = ""

        On Error GoTo ErrLabel

        Dim blnSuccess As Boolean
        blnSuccess = True

        Dim lblnInTransaction As Boolean
        Dim lintErrNumber As Integer
        Dim lstrErrSource As String
        Dim lstrErrDescription As String

		' start your transaction '
        blnSuccess = gobjCYRITO.TorteTecBeginTransaction()
        lblnInTransaction = blnSuccess
        ' When the transaction starts, the new primary key is written back into
        ' mlngPKDefaultCompany through the ByRef argument of InsertDefaultCompany.
        If blnSuccess Then
            ' Transaction started, do insert(s) '
            If InsertDefaultCompany(mlngPKDefaultCompany) Then
                blnSuccess = True
            Else
                ' failed, remvoing error string '
                blnSuccess = False
                ' Clearing the text means a failed insert followed by a good rollback shows no
                ' message here. Messages appear only for begin, commit or rollback failures.
                lstrErrorString = vbNullString
            End If
            If blnSuccess Then
                ' everything worked ok, commit the transaction '
                If Not (gobjCYRITO.TorteTecCommitTransaction()) Then
                    ' if failed to commit transaction then error '
                    lstrErrorString = "Failed to commit transaction"
                    blnSuccess = False
                End If
            Else
                ' must not have inserted, rollback '
                If Not (gobjCYRITO.TorteTecRollbackTransaction()) Then
                    ' if failed to Rollback transaction then error '
                    lstrErrorString = "Failed to rollback the transaction"
                    blnSuccess = False
                End If
            End If
            lblnInTransaction = False
        Else
            ' must have failed to start generate error '
            lstrErrorString = "Failed to open transaction"
        End If

        If (blnSuccess = False) And (lstrErrorString <> vbNullString) Then
            Call DisplayInformationMessage(lstrErrorString)
        End If
        If blnSuccess Then
            ' Additions and deductions are inserted after the commit, outside this transaction.
            ' Any value they return is ignored, but an error they raise still reaches the caller.
            Me.InsertDefaultAdditionDeductions()
        End If
		
        InsertData = blnSuccess
        Exit Function

ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.InsertData"
            End If
            If lblnInTransaction Then
                lintErrNumber = .Number
                lstrErrSource = .Source
                lstrErrDescription = .Description
                lblnInTransaction = False
                gobjCYRITO.TorteTecRollbackTransaction()
                .Raise(lintErrNumber, lstrErrSource, lstrErrDescription)
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
	'----------------------------------------------------------------
	'Description:   Inserts one default company into the database
	'(Parameters)   rlngPKJustInserted - primary key of inserted company
	'Returns:       TRUE / FALSE
	'----------------------------------------------------------------
	Private Function InsertDefaultCompany(ByRef rlngPKJustInserted As Integer) As Boolean

        Dim lobjGroupControl As New Control
       
        On Error GoTo ErrLabel

        Dim lblnSuccess As Boolean

        ' declare and create the new object '
        Dim lobjNewCompany As New clsDefaultCompany
        If CopyControlsToDefaultCompanyObject(lobjNewCompany) Then
            lblnSuccess = True
        Else
            lblnSuccess = False
        End If
        ' If copying the controls fails, nothing is inserted and the function returns its default
        ' of False.
        If lblnSuccess Then
            ' Insert the new record into the database '
            InsertDefaultCompany = gobjCYRITO.TorteTecInsertEntity("DefaultCompany", lobjNewCompany, rlngPKJustInserted)
        End If
        lobjNewCompany = Nothing

        Exit Function

        ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.InsertDefaultCompany"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
	'----------------------------------------------------------------
	'Description:   updates the database with the data on the form
	'(Parameters)   N/A
	'Returns:       N/A
	'----------------------------------------------------------------
	Private Function UpdateData() As Boolean
        On Error GoTo ErrLabel
        Dim blnSuccess As Boolean
        Dim lstrErrorString As String

        lstrErrorString = ""

        Dim lblnInTransaction As Boolean
        Dim lintErrNumber As Integer
        Dim lstrErrSource As String
        Dim lstrErrDescription As String

        blnSuccess = True
        blnSuccess = gobjCYRITO.TorteTecBeginTransaction()
        lblnInTransaction = blnSuccess
        If blnSuccess Then
            ' Transaction started, do update '
            If UpdateDefaultCompany() Then
                blnSuccess = True
            Else
                blnSuccess = False
                ' Unlike InsertData, an update failure does set a message, and it is shown below
                ' along with any transaction failure.
                lstrErrorString = "Default Company details could not be updated"
            End If
            If blnSuccess Then
                ' everything worked ok, commit the transaction '
                If Not (gobjCYRITO.TorteTecCommitTransaction()) Then
                    ' if failed to commit transaction then error '
                    lstrErrorString = "Failed to commit transaction"
                    blnSuccess = False
                End If
            Else
                ' must not have updated, rollback '
                If Not (gobjCYRITO.TorteTecRollbackTransaction()) Then
                    ' if failed to Rollback transaction then error '
                    lstrErrorString = "Failed to rollback the transaction"
                    blnSuccess = False
                End If
            End If
            lblnInTransaction = False
        Else
            ' must have failed to start generate error '
            lstrErrorString = "Failed to open transaction"
        End If

        If blnSuccess = False Then
            Call DisplayInformationMessage(lstrErrorString)
        End If
    
        If blnSuccess Then
            ' As on insert, this runs after the commit, outside the transaction, and its result
            ' does not affect the value returned.
            Me.UpdateDefaultAdditionDeductions()
        End If
        UpdateData = blnSuccess
        Exit Function

ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.UpdateData"
            End If
            If lblnInTransaction Then
                lintErrNumber = .Number
                lstrErrSource = .Source
                lstrErrDescription = .Description
                lblnInTransaction = False
                gobjCYRITO.TorteTecRollbackTransaction()
                .Raise(lintErrNumber, lstrErrSource, lstrErrDescription)
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    '----------------------------------------------------------------
    'Description: Updates the data being held in the database with
    '             the user entered data on the form
    '(Parameters) N/A
    'Returns:     Returns TRUE if successful FLASE if not
    '----------------------------------------------------------------
    Private Function UpdateDefaultCompany() As Boolean
        On Error GoTo ErrLabel
        Dim blnSuccess As Boolean


        ' Declare and create a default company object '
        Dim lobjDefaultCompany As New clsDefaultCompany
        If Me.CopyControlsToDefaultCompanyObject(lobjDefaultCompany) Then
            ' From ModificationSave this is reached only in Update mode. The insert branch passes
            ' -1 as a literal, so no key written back by the insert is kept.
            If Me.ModificationMode = qgModificationModeEnum.qgModificationModeUpdate Then
                blnSuccess = gobjCYRITO.TorteTecUpdateEntity("DefaultCompany", lobjDefaultCompany)
            Else
                blnSuccess = gobjCYRITO.TorteTecInsertEntity("DefaultCompany", lobjDefaultCompany, -1)
            End If
        End If
        ' If the copy into the object fails, blnSuccess is never set and False is returned.
        UpdateDefaultCompany = blnSuccess


        Exit Function
ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.UpdateDefaultCompany"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

End Class
