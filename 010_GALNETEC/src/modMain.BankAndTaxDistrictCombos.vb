Partial Module modMain
    Public Sub ClearPensionFundState(ByVal vlngPKEmployee As Long, ByVal vdtmPayReferenceEndDate As Date, ByVal vblnClearDates As Boolean, ByRef renmOptIn As modEnums.qgOptInStatus)

        'this sub is used by the reconcilliation of pensions history and the end of year
        'it is used to reset the pension record for existing employees each new financial year.

        'resets the opt in state and, if requested, clears the PensionEndDate when it is
        'after the pay reference end date.

        Dim lclsEmployeePensionFunds As New CYRITO.clsEmployeePensionFunds
        Dim lvarEmployeePensionFund As Object

        On Error GoTo ErrorTrap

        If gobjCYRITO.TorteTecSelectEntityByFK("EmployeePensionFund", "Employee", vlngPKEmployee, lclsEmployeePensionFunds, "") Then

            For Each lvarEmployeePensionFund In lclsEmployeePensionFunds.CollectionObj
                ' Only AEPension records are reset and saved; the employee's other pension funds
                ' are not touched. Each record is saved before the next is examined, so an error
                ' part way leaves earlier records already saved.
                If lvarEmployeePensionFund.AEPension = True Then

                    'reset the optIn value to be 0
                    lvarEmployeePensionFund.OptIn = modEnums.qgOptInStatus.qgNotOptedIn
                    ' The caller's value changes only when at least one AEPension record exists.
                    ' With none, or when the select returns False, renmOptIn is left as passed in.
                    renmOptIn = modEnums.qgOptInStatus.qgNotOptedIn

                    'examine the EPF.PensionEndDate
                    'to see if it is after the PayReferenceEndDate
                    'if it is then reset the date to the clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                    If (CDate2Julian(vdtmPayReferenceEndDate) < CDate2Julian(lvarEmployeePensionFund.PensionEndDate)) And vblnClearDates Then

                        'reset the dates only if checked
                        lvarEmployeePensionFund.PensionEndDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING

                    End If

                    'update the record
                    gobjCYRITO.TorteTecUpdateEntity("EmployeePensionFund", lvarEmployeePensionFund)
                End If
            Next

        End If

        Exit Sub

ErrorTrap:
        With Err()
            ' Only errors whose Source is this project are renamed. An error already renamed by a
            ' deeper routine keeps that routine's name, and errors from other components keep
            ' their own source. The number and description pass through unchanged.
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.ClearPensionFundState"
            .Raise(Number:=Err.Number, Source:=.Source, Description:=Err.Description)
        End With

    End Sub
    Public Function GetTaxCode(ByVal vstrTaxYear As String) As String

        ' Declare variables
        Dim lstrDir As String
        Dim lintErrCount As Integer

        On Error GoTo ErrorTrap

        ' Initialise variables
        lintErrCount = 0
        ' Only the first four characters are read, so "2018/19" gives 2018. A non-numeric start
        ' makes CInt fail, and Case Else re-raises that error.
        Dim year As Integer = CInt(Left(vstrTaxYear, 4))

        Dim resX As New QPAYE1819.PAYEX
        With resX
            .TaxYear = year
            .PAYErr = 32767
            .PayDate = 0
            Call .Tax()

            ' The emergency code is read only after Tax has run with the inputs set above.
            GetTaxCode = .EmergencyTaxCode
        End With


        Exit Function

ErrorTrap:

        With Err()

            Select Case Err.Number

                Case 429   ' Cannot create ActiveX component.

                    ' Get the current path.
                    lstrDir = "c:\TALMEVIK DLLs\"
                    If Dir(lstrDir) = vbNullString Then
                        lstrDir = My.Application.Info.DirectoryPath & "\"
                    End If

                    lintErrCount = lintErrCount + 1

                    If (lintErrCount > 5) Then

                        If UCase(.Source) = "GALNETEC" Then .Source = "modMain.GetTaxCode"
                        ' Display an Error Message and Log the Error.
                        DisplayErrorMessage(Err)

                        End

                    Else

                        ' Resume retries the very statement that failed, and the counter is not
                        ' reset between attempts. Creation is tried six times in all; the sixth
                        ' error 429 shows the error and End stops the whole application.
                        Resume

                    End If
                Case Else

                    ' Handle all other run-time errors here.
                    If UCase(.Source) = "GALNETEC" Then .Source = "modMain.GetTaxCode"
                    .Raise(Number:=Err.Number, Source:=.Source, Description:=Err.Description)

            End Select

        End With

    End Function
    Public Function PopulateLabelsforLUBank(ByVal vcboSortcode As System.Windows.Forms.ComboBox, ByVal vlblBankName As System.Windows.Forms.Label, ByVal vlblBankBranch As System.Windows.Forms.Label, ByVal vcolLuBanks As CYRITO.clsLUBanks) As Boolean

        ' This function populates the Name and Branch labels based on the
        ' selected Sort Code.

        Dim lcolDataItems As DataItem
        Dim llngPopLUbanks As Long
        Dim lobjBank As New CYRITO.clsLUBank
        Dim lblnFound As Boolean

        On Error GoTo ErrorTrap

        'Execute Code

        ' Intialise Variables
        PopulateLabelsforLUBank = False
        lblnFound = False

        ' Loop through the Bank Collection until we find the corresponding Sort Code.
        If vcboSortcode.SelectedIndex <> -1 Then
            For Each lobjBank In vcolLuBanks.CollectionObj

                ' Enumerate the currently selected item in the Sort Code
                ' List to find the selected Sort Code and corresponding Name
                ' in the Bank Collection.
                lcolDataItems = vcboSortcode.Items(vcboSortcode.SelectedIndex)
                ' The selected item must be a DataItem; its ID is what identifies the bank.
                llngPopLUbanks = lcolDataItems.ID

                ' Find the corresponding Sort Code in the Bank Collection.
                If lobjBank.PKLUBank = llngPopLUbanks Then
                    lblnFound = True
                    ' Exit For leaves lobjBank on the matching bank, which the Else branch below
                    ' reads. When nothing matches it holds the last bank, but the flag keeps that
                    ' from being shown.
                    Exit For
                End If

            Next lobjBank
        End If

        ' If the found flag is false, set the selected item in the Sort Code
        ' List to nothing and empty the Name and Branch labels.
        If lblnFound = False Then
            ' This is also reached when nothing was selected, so an empty or unmatched selection
            ' always ends with the combo cleared and both labels blank.
            vcboSortcode.SelectedIndex = -1

            vlblBankName.Text = ""
            vlblBankBranch.Text = ""
        Else

            ' Set the corresponding Name and Branch in the labels to the
            ' value in the Bank Collection.
            vlblBankName.Text = lobjBank.BankName
            vlblBankBranch.Text = lobjBank.BankBranch

        End If

        PopulateLabelsforLUBank = True

        Exit Function

ErrorTrap:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.PopulateLabelsforLUBank"
            .Raise(Number:=Err.Number, Source:=.Source, Description:=Err.Description)
        End With
    End Function
    Public Function PopulateLabelsforTaxDistrict(ByVal vcboSortcode As System.Windows.Forms.ComboBox, ByVal vlblTaxDistrict As System.Windows.Forms.Label, ByVal vcolTaxDistricts As CYRITO.clsTaxDistricts) As Boolean

        ' This function populates the Tax District label based on the
        ' selected item.
        ' Declare variables
        Dim lcolDataItems As DataItem
        Dim llngPopLUbanks As Long
        Dim lobjTaxDistrict As New CYRITO.clsTaxDistrict
        Dim lblnFound As Boolean
        Dim lcboCombo As System.Windows.Forms.ComboBox

        lcboCombo = New System.Windows.Forms.ComboBox
        On Error GoTo ErrorTrap

        ' Intialise Variables
        PopulateLabelsforTaxDistrict = False
        lblnFound = False

        ' Loop through the Tax District Collection until we find the corresponding item.
        If vcboSortcode.SelectedIndex <> -1 Then
            For Each lobjTaxDistrict In vcolTaxDistricts.CollectionObj

                ' Enumerate the currently selected item in the List to find
                ' the corresponding Tax District in the Collection.
                lcolDataItems = vcboSortcode.Items(vcboSortcode.SelectedIndex)
                ' The selected item must be a DataItem; its ID is compared with PKTaxDistrict.
                llngPopLUbanks = lcolDataItems.ID

                ' Find the corresponding Tax District in the Collection.
                If lobjTaxDistrict.PKTaxDistrict = llngPopLUbanks Then
                    lblnFound = True
                    ' Exit For leaves lobjTaxDistrict on the match that the Else branch reads.
                    Exit For
                End If

            Next lobjTaxDistrict
        End If

        ' If the found flag is false, set the selected item in the
        ' List to nothing and empty the label.
        If lblnFound = False Then
            ' This is also reached when nothing was selected, so an empty or unmatched selection
            ' always ends with the combo cleared and the label blank.
            vcboSortcode.SelectedIndex = -1

            vlblTaxDistrict.Text = ""

        Else

            ' Set the corresponding description in the label to the
            ' value in the Tax District Collection.
            vlblTaxDistrict.Text = lobjTaxDistrict.Description
            ' A Label treats a single "&" as an access-key prefix and hides it, so each one is
            ' doubled to show it as typed; "A&B" would otherwise display as "AB".
            vlblTaxDistrict.Text = Replace(vlblTaxDistrict.Text, "&", "&&")

        End If

        PopulateLabelsforTaxDistrict = True

        Exit Function

ErrorTrap:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.PopulateLabelsforTaxDistrict"
            .Raise(Number:=Err.Number, Source:=.Source, Description:=Err.Description)
        End With
    End Function
    Public Function UpdateBankName(ByVal vstrField As String, ByVal rlngFKLuBank As Integer) As Boolean
        ' Declare Variables
        Dim lcolBanks As New CYRITO.clsLUBanks

        ' Set Error Handler
        On Error GoTo ErrorTrap

        ' Initialise Variables
        UpdateBankName = False


        ' Load in the Bank.
        If gobjCYRITO.TorteTecSelectEntity("LUBank", rlngFKLuBank, lcolBanks) Then
            ' The bank is written back only when the name differs, so an unchanged value costs no
            ' update. The function still returns True when the bank is not found.
            If lcolBanks(1).BankName <> vstrField Then
                'update the bank data object.

                lcolBanks(1).BankName = vstrField
                gobjCYRITO.TorteTecUpdateEntity("LUBank", lcolBanks(1))


            End If
        End If

        ' Set the return value.
        UpdateBankName = True
        Exit Function

ErrorTrap:

        ' Handle all other run-time errors here.
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.UpdateBankName"
            .Raise(Number:=Err.Number, Source:=.Source, Description:=Err.Description)
        End With
    End Function
    Public Function UpdateBankBranch(ByVal vstrField As String, ByVal rlngFKLuBank As Integer) As Boolean
        ' Declare Variables
        Dim lcolBanks As New CYRITO.clsLUBanks

        ' Set Error Handler
        On Error GoTo ErrorTrap

        ' Initialise Variables
        UpdateBankBranch = False


        ' Load in the Bank.
        If gobjCYRITO.TorteTecSelectEntity("LUBank", rlngFKLuBank, lcolBanks) Then

            ' The same rule as for the name applies: it is written only on change, and it returns
            ' True even when no bank is loaded.
            If lcolBanks(1).BankBranch <> vstrField Then

                lcolBanks(1).BankBranch = vstrField
                gobjCYRITO.TorteTecUpdateEntity("LUBank", lcolBanks(1))


            End If
        End If

        ' Set the return value.
        UpdateBankBranch = True
        Exit Function

ErrorTrap:

        ' Handle all other run-time errors here.
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.UpdateBankBranch"
            .Raise(Number:=Err.Number, Source:=.Source, Description:=Err.Description)
        End With
    End Function
    Public Function ReturnUserCompany(ByRef robjUserCompany As CYRITO.clsUserCompany, ByVal vlngPKCompanyId As Integer, ByVal vlngPKUserId As Integer) As Boolean
        ' Declare variables
        Dim lcolUserCompanys As New CYRITO.clsUserCompanys

        ' Set error handler.
        On Error GoTo ErrorTrap

        ' Initialise variables
        ReturnUserCompany = False
        lcolUserCompanys = New CYRITO.clsUserCompanys

        ' Select the user company that links to the current user and company.
        If gobjCYRITO.TorteTecSelectUserCompanysForUserandCompany(gobjGlobalData.CurrentUser.PKUser, gobjGlobalData.CurrentCompany.PKCompany, lcolUserCompanys) Then
            ' Only the first matching link is returned. When none is found, robjUserCompany keeps
            ' whatever the caller passed.
            robjUserCompany = lcolUserCompanys(1)
            ReturnUserCompany = True
        End If

        Exit Function

ErrorTrap:

        ' Handle all other run-time errors here.
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.ReturnUserCompany"
            .Raise(Number:=Err.Number, Source:=.Source, Description:=Err.Description)
        End With
    End Function
    Public Function ReturnListindex(ByRef rcboCombo As System.Windows.Forms.ComboBox, ByVal vstrSearch As String) As Integer
        ' Declare variables
        Dim i As Integer

        ' Set the error handler.
        On Error GoTo ErrorTrap

        ' Initialise variables
        ReturnListindex = 0

        ' Loop through each item in the combo box.
        For i = 0 To rcboCombo.Items.Count - 1
            ' If the search string has been found in the combo then return that index.
            If GetItemStringNET(rcboCombo, i) = vstrSearch Then
                ' The first exact match wins, so with duplicate texts the lowest index is
                ' returned. The caller gets -1 when nothing matches.
                Return i
            End If
        Next

        ' If the string was not found then?
        Return -1

ErrorTrap:

        ' Handle all other run-time errors here.
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.ReturnListindex"
            .Raise(Number:=Err.Number, Source:=.Source, Description:=Err.Description)
        End With
    End Function
    Public Function SetComboSortCode(ByRef rcboCombo As System.Windows.Forms.ComboBox, ByVal strSortCode As String, ByVal vcolLuBanks As CYRITO.clsLUBanks) As Boolean

        ' This function searches down a combo box looking for an entry matching
        ' sortcode. An entry whose text starts with sortcode is selected and the
        ' rest of its text is highlighted.

        ' Declare variables
        Dim i As Integer
        Dim rgenmPreCursor As System.Windows.Forms.Cursor
        Dim lstrNewSelectionStart As Integer
        Dim lobjBank As CYRITO.clsLUBank

        ' Set the error handler.
        On Error GoTo ErrorTrap

        ' Change the cursor to a wait cursor (Hour glass).
        rgenmPreCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Initialise variables.
        SetComboSortCode = False

        With rcboCombo
            ' For example, typed "12" matching "123456" gives SelectionStart 2 and SelectionLength
            ' 4. The suggested tail is highlighted, so the next keystroke replaces it.
            lstrNewSelectionStart = Len(strSortCode)
            ' Banks are tried in collection order, not list order. The first one whose code starts
            ' with the text and is also in the list wins. An empty string matches every bank, so
            ' the first listed bank is selected with all its text highlighted.
            For Each lobjBank In vcolLuBanks.CollectionObj
                ' This match is case-sensitive, unlike the company searches.
                If Left(lobjBank.BankSortCode, Len(strSortCode)) = strSortCode Then
                    ' The collection text must equal a list entry exactly, so the highlight
                    ' lengths computed from it fit the combo text.
                    i = ReturnListindex(rcboCombo, lobjBank.BankSortCode)
                    If i <> -1 Then
                        'we have found what we are looking for so stop looking.
                        .SelectedIndex = i
                        .SelectionStart = lstrNewSelectionStart
                        .SelectionLength = Len(lobjBank.BankSortCode) - lstrNewSelectionStart
                        SetComboSortCode = True
                        Exit For
                    End If
                End If
            Next
        End With

        ' Reset the cursor back to the previous cursor.
        System.Windows.Forms.Cursor.Current = rgenmPreCursor

        Exit Function

ErrorTrap:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.SetComboSortCode"
            .Raise(Number:=Err.Number, Source:=.Source, Description:=Err.Description)
        End With
    End Function
    Public Function SetComboTaxDistrict(ByRef rcboCombo As System.Windows.Forms.ComboBox, ByVal strTaxDistrict As String, ByVal vcolTaxDistricts As CYRITO.clsTaxDistricts) As Boolean

        ' This function searches down a combo box looking for an entry matching
        ' the tax district. An entry whose text starts with it is selected and the
        ' rest of its text is highlighted.

        ' Declare variables
        Dim i As Integer
        Dim rgenmPreCursor As System.Windows.Forms.Cursor
        Dim lstrNewSelectionStart As Integer
        Dim lobjTAXDistricts As CYRITO.clsTaxDistrict

        ' Set the error handler.
        On Error GoTo ErrorTrap

        ' Change the cursor to a wait cursor (Hour glass).
        rgenmPreCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Initialise variables.
        SetComboTaxDistrict = False

        With rcboCombo
            lstrNewSelectionStart = Len(strTaxDistrict)
            For Each lobjTAXDistricts In vcolTaxDistricts.CollectionObj
                ' This match is case-sensitive, and districts are tried in collection order.
                If Left(lobjTAXDistricts.TaxDistrict, Len(strTaxDistrict)) = strTaxDistrict Then
                    i = ReturnListindex(rcboCombo, lobjTAXDistricts.TaxDistrict)
                    If i <> -1 Then
                        'we have found what we are looking for so stop looking.
                        .SelectedIndex = i
                        .SelectionStart = lstrNewSelectionStart
                        .SelectionLength = Len(lobjTAXDistricts.TaxDistrict) - lstrNewSelectionStart
                        SetComboTaxDistrict = True
                        Exit For
                    End If
                End If
            Next
        End With

        ' Reset the cursor back to the previous cursor.
        System.Windows.Forms.Cursor.Current = rgenmPreCursor

        Exit Function

ErrorTrap:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.SetComboTaxDistrict"
            .Raise(Number:=Err.Number, Source:=.Source, Description:=Err.Description)
        End With
    End Function
    Public Function SetComboCompany(ByRef rcboCombo As System.Windows.Forms.ComboBox, ByVal vstrCompany As String, ByVal vcolCompanys As CYRITO.clsCompanys) As Boolean

        ' This function searches down a combo box looking for an entry matching
        ' the company name, ignoring case. An entry whose text starts with it is
        ' selected and the rest of its text is highlighted.

        ' Declare variables
        Dim i As Integer
        Dim rgenmPreCursor As System.Windows.Forms.Cursor
        Dim lstrNewSelectionStart As Integer
        Dim lobjCompany As CYRITO.clsCompany

        ' Set the error handler.
        On Error GoTo ErrorTrap

        ' Change the cursor to a wait cursor (Hour glass).
        rgenmPreCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Initialise variables.
        SetComboCompany = False

        With rcboCombo
            lstrNewSelectionStart = Len(vstrCompany)
            For Each lobjCompany In vcolCompanys.CollectionObj
                ' Both sides are upper-cased so the prefix match ignores case. The highlight still
                ' keeps the list entry's own casing.
                If UCase(Left(lobjCompany.CompanyName, Len(vstrCompany))) = UCase(vstrCompany) Then
                    i = ReturnListindex(rcboCombo, lobjCompany.CompanyName)

                    If i <> -1 Then
                        'we have found what we are looking for so stop looking.
                        .SelectedIndex = i
                        .SelectionStart = lstrNewSelectionStart
                        .SelectionLength = Len(lobjCompany.CompanyName) - lstrNewSelectionStart
                        SetComboCompany = True
                        Exit For
                    End If

                End If
            Next
        End With

        ' Reset the cursor back to the previous cursor.
        System.Windows.Forms.Cursor.Current = rgenmPreCursor

        Exit Function

ErrorTrap:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.SetComboCompany"
            .Raise(Number:=Err.Number, Source:=.Source, Description:=Err.Description)
        End With
    End Function
    Public Function SetComboCompanyFaster(ByRef rcboCombo As System.Windows.Forms.ComboBox, ByVal vstrCompany As String, ByVal vrstCompanys As ADODB.Recordset) As Boolean

        ' This function searches down a combo box looking for an entry matching
        ' the company name, ignoring case. An entry whose text starts with it is
        ' selected and the rest of its text is highlighted.

        ' Declare variables
        Dim i As Integer
        Dim rgenmPreCursor As System.Windows.Forms.Cursor
        Dim lstrNewSelectionStart As Integer
        Dim lstrCompanyName As String

        lstrCompanyName = ""

        ' Set the error handler.
        On Error GoTo ErrorTrap

        ' Change the cursor to a wait cursor (Hour glass).
        rgenmPreCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Initialise variables.
        SetComboCompanyFaster = False

        With rcboCombo
            lstrNewSelectionStart = Len(vstrCompany)

            ' BOF and EOF are both True only for an empty recordset, where MoveFirst would fail.
            ' The search is skipped and the function returns False.
            If vrstCompanys.BOF And vrstCompanys.EOF Then
            Else
                ' The search starts from the first row whatever the caller's position. Afterwards
                ' the recordset is left on the matching row or at EOF.
                vrstCompanys.MoveFirst()

                While vrstCompanys.EOF = False
                    lstrCompanyName = vrstCompanys.Fields("strCompanyName").Value

                    ' This is a case-insensitive prefix test, and rows are taken in recordset
                    ' order.
                    If UCase(Left(lstrCompanyName, Len(vstrCompany))) = UCase(vstrCompany) Then
                        i = ReturnListindex(rcboCombo, lstrCompanyName)

                        If i <> -1 Then
                            'we have found what we are looking for so stop looking.
                            .SelectedIndex = i
                            .SelectionStart = lstrNewSelectionStart
                            .SelectionLength = Len(lstrCompanyName) - lstrNewSelectionStart
                            SetComboCompanyFaster = True
                            Exit While
                        End If

                    End If

                    vrstCompanys.MoveNext()

                End While
            End If

        End With

        ' Reset the cursor back to the previous cursor.
        System.Windows.Forms.Cursor.Current = rgenmPreCursor

        Exit Function

ErrorTrap:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.SetComboCompany"
            .Raise(Number:=Err.Number, Source:=.Source, Description:=Err.Description)
        End With
    End Function
    Public Function ReindexAndShrinkDatabase() As Boolean
        ' Declare variables
        Dim robjMsg As String
        Dim lblnResult As Boolean
        Dim lcolUsers As CYRITO.clsUsers
        Dim lobjUser As CYRITO.clsUser
        Dim lcmdCommand As String
        Dim lstrDatabase As String

        lstrDatabase = ""

        ' Set the error handler.
        On Error GoTo ErrorTrap

        ' Check that no one else is logged on.
        lcolUsers = New CYRITO.clsUsers
        ' All users are loaded so their LoggedOn flags can be checked before any maintenance runs.
        gobjCYRITO.TorteTecSelectEntities("User", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, lcolUsers, Nothing, 0)
        For Each lobjUser In lcolUsers.CollectionObj
            ' The current user is skipped. Any other user still flagged LoggedOn stops the routine
            ' before any DBCC command runs, and the function then returns False.
            If lobjUser.LoggedOn And lobjUser.PKUser <> gobjGlobalData.CurrentUser.PKUser Then
                robjMsg = "Log out all other users"
                DisplayWarningMessage(robjMsg)
                Exit Function
            End If
        Next

        GetDatabaseName(lstrDatabase)
        ' ".mdf" is removed wherever it occurs, because DBCC SHRINKDATABASE takes the database
        ' name, not its file name.
        lstrDatabase = Replace(lstrDatabase, ".mdf", "", Compare:=CompareMethod.Text)

        ' sp_MSforeachtable replaces each ? with a table name, so DBREINDEX runs once per table.
        ' The blank index name rebuilds every index on that table, and 80 is the fill factor,
        ' which leaves about 20% of each page free.
        lblnResult = gobjCYRITO.TorteTecExecuteStoredProcedure("sp_MSforeachtable", "@command1=""print '?' DBCC DBREINDEX ('?', ' ', 80)""")
        ' Shrinking only runs after the reindex succeeded. The value returned is the result of the
        ' last step attempted.
        If lblnResult Then
            ' Quotes in the name are doubled so it stays inside the N'...' literal; O'Brien
            ' becomes O''Brien.
            lcmdCommand = "DBCC SHRINKDATABASE(N'" & Replace(lstrDatabase, "'", "''") & "')"
            lblnResult = gobjCYRITO.TorteTecExecuteCommand(lcmdCommand)
            If lblnResult Then
                DisplayInformationMessage("Reindex and Shrink Database Complete.")
            Else
                DisplayInformationMessage("Shrink Database Failed.")
            End If
        Else
            DisplayInformationMessage("Reindex Failed.")
        End If

        ReindexAndShrinkDatabase = lblnResult
        Exit Function

ErrorTrap:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.ReindexAndShrinkDatabase"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function
End Module
