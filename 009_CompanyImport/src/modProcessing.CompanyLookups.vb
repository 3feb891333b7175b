Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports CYRITO



Partial Module modProcessing

    ''' <summary>
    ''' This counter is shared across calls, and 0 means no duplicate chain is in progress. It is
    ''' reset only when a unique value is found, so an error raised mid-chain leaves it non-zero for
    ''' the next call.
    ''' </summary>
    Private mlngAddDedDescriptionSuffix As Integer
    ''' <summary>
    ''' This follows the same rules as the addition/deduction counter but is kept separately for
    ''' pension fund names.
    ''' </summary>
    Private mlngPensionFundNameSuffix As Integer
    Public Function IdentifyDivisionRecord(vstrDivision As String, _
                                           vlngPKCompany As Integer, _
                                           ByRef rlngPKDivision As Integer) As Boolean

On Error GoTo CatchAllError

    Dim objDivision As clsDivision
    Dim colDivision As clsDivisions
    Dim blnOK As Boolean
    Dim lngDefaultDivisionId As Integer

    Dim objNewDivision As clsDivision
    Dim colNewDivisions As clsDivisions

    'initialise return value to not found
    rlngPKDivision = -1
    ' This stays -1 unless a blank or "(None)" lookup finds a division belonging to the company.
    lngDefaultDivisionId = -1
    
    'get all Divisions in Company
    colDivision = New clsDivisions
    ' Divisions of every company are read, and the company filter is applied inside the loop.
    blnOK = gobjCYRITO.TorteTecSelectEntities("Division", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsKey, colDivision, Nothing, clsQTACBL.TorteTecSortOrderEnum.qgAscending)
    If blnOK Then
        
        For Each objDivision In colDivision.CollectionObj
            'try to find a Division record that matches our lookup value
            If UCase(objDivision.DivisionName) = UCase(vstrDivision) And objDivision.FKCompany = vlngPKCompany Then
                'match found, so set the output lookup id
                rlngPKDivision = objDivision.PKDivision
                Exit For
            End If
            
            ' With a blank or "(None)" lookup, the first division of the company becomes the
            ' default and the loop stops there. A blank-named division is only matched by the
            ' check above if it comes before any other division of that company.
            If (vstrDivision = "(None)" Or vstrDivision = "") And objDivision.FKCompany = vlngPKCompany Then
                lngDefaultDivisionId = objDivision.PKDivision
                Exit For
            End If
            
        Next objDivision
    End If
    
    'no match found
    If (rlngPKDivision = -1 Or rlngPKDivision = 0) Then
        'use default
        rlngPKDivision = lngDefaultDivisionId
    End If
    
    'if we haven't got a Division record for this Company then we will need to add one
    'by default
    If lngDefaultDivisionId = -1 And (rlngPKDivision = -1 Or rlngPKDivision = 0) Then
        'if we get here we need to add a new Division entry
        objNewDivision = New clsDivision
        ' This is reached for every unmatched non-blank name, and for a blank name when the
        ' company has no division. The new division takes the name looked up, so a repeat of
        ' that name finds it.
        With objNewDivision
            .DivisionName = vstrDivision
            .FKCompany = vlngPKCompany
            .PKDivision = -1
        End With
        
        'add the new Division Record
        If gobjCYRITO.TorteTecInsertEntity("Division", objNewDivision, -1) Then
            colNewDivisions = New clsDivisions
            ' The new PK is taken from the first item of the latest-entity selection. If the
            ' insert or the select fails, rlngPKDivision stays -1, and the return value still
            ' reflects only the initial select.
            If gobjCYRITO.TorteTecSelectEntityLatest("Division", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, colNewDivisions) Then
                'set the Division lookup ById to the newly added Division id
                rlngPKDivision = colNewDivisions.Item(1).PKDivision
            End If
        End If
    End If
    
    'set return value to True
    IdentifyDivisionRecord = blnOK
    
CatchAllExit:
    
    'tidy up
    colDivision = Nothing
    
    Exit Function
    
'EXCEPTION HANDLING
CatchAllError:

    With Err
        ' Source is renamed only when the error came from this application, so errors raised
        ' deeper keep their origin. Raise then passes the error on to the caller.
        If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "modProcessing.IdentifyDivisionRecord"
        .Raise(Err.Number, .Source, Err.Description)
    End With

End Function

Public Function SelectReportRecords(ByRef rcolReports As clsReports) As Boolean
    
On Error GoTo CatchAllError

    ' A collection passed in is used as it is, and only Nothing is replaced by a new one.
    If rcolReports Is Nothing Then rcolReports = New clsReports
    SelectReportRecords = gobjCYRITO.TorteTecSelectEntities("Report", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsKey, rcolReports, Nothing, clsQTACBL.TorteTecSortOrderEnum.qgAscending)
    
CatchAllExit:

    Exit Function
    
'EXCEPTION HANDLING
CatchAllError:

    With Err
        If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "modProcessing.SelectReportRecords"
        .Raise(Err.Number, .Source, Err.Description)
    End With

End Function

Public Function SelectTaxDistrictRecords(ByRef rcolTaxDistricts As clsTaxDistricts) As Boolean
    
On Error GoTo CatchAllError

    If rcolTaxDistricts Is Nothing Then rcolTaxDistricts = New clsTaxDistricts
    SelectTaxDistrictRecords = gobjCYRITO.TorteTecSelectEntities("TaxDistrict", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsKey, rcolTaxDistricts, Nothing, clsQTACBL.TorteTecSortOrderEnum.qgAscending)
    
CatchAllExit:

    Exit Function
    
'EXCEPTION HANDLING
CatchAllError:

    With Err
        If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "modProcessing.SelectTaxDistrictRecords"
        .Raise(Err.Number, .Source, Err.Description)
    End With

End Function

Public Function SelectSectionRecords(ByRef rcolSections As clsSections) As Boolean
    
On Error GoTo CatchAllError

    If rcolSections Is Nothing Then rcolSections = New clsSections
    SelectSectionRecords = gobjCYRITO.TorteTecSelectEntities("Section", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsKey, rcolSections, Nothing, clsQTACBL.TorteTecSortOrderEnum.qgAscending)
    
CatchAllExit:

    Exit Function
    
'EXCEPTION HANDLING
CatchAllError:

    With Err
        If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "modProcessing.SelectSectionRecords"
        .Raise(Err.Number, .Source, Err.Description)
    End With

End Function

Public Function IdentifyReportRecord(vlngReportId As Integer, _
                                     vcolReports As clsReports, _
                                     ByRef rlngFKReport As Integer) As Boolean
    
On Error GoTo CatchAllError

    Dim blnOK As Boolean
    Dim objReport As clsReport
    Dim lngCount As Integer
    
    blnOK = False
    rlngFKReport = -1
    
    For lngCount = 1 To vcolReports.Count
        objReport = vcolReports.Item(lngCount)
        ' Both numbers are compared as text. When no report matches, the result is False with -1,
        ' and unlike sections and tax districts, no record is inserted.
        If UCase(CStr(objReport.ReportNumber)) = UCase(CStr(vlngReportId)) Then
            'match has been found so get the pk into the returned parameter
            rlngFKReport = objReport.PKReport
            blnOK = True
            Exit For
        End If
        
        objReport = Nothing
    Next lngCount
    
    'set return value to true
    IdentifyReportRecord = blnOK
    
CatchAllExit:

    Exit Function
    
'EXCEPTION HANDLING
CatchAllError:

    With Err
        If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "modProcessing.IdentifyReportRecord"
        .Raise(Err.Number, .Source, Err.Description)
    End With

End Function

Public Function IdentifyTaxDistrictRecord(vstrTaxDistrict As String, _
                                          vcolTaxDistricts As clsTaxDistricts, _
                                          ByRef rlngFKTaxDistrict As Integer, _
                                          vstrTaxDistrictName As String) As Boolean
    
On Error GoTo CatchAllError

    Dim blnOK As Boolean
    Dim objTaxDistrict As clsTaxDistrict
    Dim lngCount As Integer
    Dim colTaxDistricts As clsTaxDistricts
    Dim objNewTaxDistrict As clsTaxDistrict
    
    blnOK = False
    rlngFKTaxDistrict = -1
    
    For lngCount = 1 To vcolTaxDistricts.Count
        objTaxDistrict = vcolTaxDistricts.Item(lngCount)
        If UCase(objTaxDistrict.TaxDistrict) = UCase(vstrTaxDistrict) Then
            'match has been found so get the pk into the returned parameter
            rlngFKTaxDistrict = objTaxDistrict.PKTaxDistrict
            blnOK = True
            Exit For
        End If
        
        objTaxDistrict = Nothing
    Next lngCount
    
    If rlngFKTaxDistrict = -1 Then
        'no match found so we need to add a record
        objNewTaxDistrict = New clsTaxDistrict
        With objNewTaxDistrict
            .TaxDistrict = vstrTaxDistrict
            .Description = vstrTaxDistrictName
        End With
        ' The insert result is overwritten by the read-back below, so the return value reflects
        ' only whether the latest record could be selected.
        blnOK = gobjCYRITO.TorteTecInsertEntity("TaxDistrict", objNewTaxDistrict, -1)
        'get fk for new record
        colTaxDistricts = New clsTaxDistricts
        blnOK = gobjCYRITO.TorteTecSelectEntityLatest("TaxDistrict", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, colTaxDistricts)
        If blnOK Then
            'match has been found so get the pk into the returned parameter
            rlngFKTaxDistrict = colTaxDistricts.Item(1).PKTaxDistrict
        End If
    End If
    
    'set return value to true
    IdentifyTaxDistrictRecord = blnOK
    
CatchAllExit:

    Exit Function
    
'EXCEPTION HANDLING
CatchAllError:

    With Err
        If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "modProcessing.IdentifyTaxDistrictRecord"
        .Raise(Err.Number, .Source, Err.Description)
    End With

End Function

Public Function IdentifyBeneficiaryRecord(vstrBeneficiary As String, _
                                          vcolBeneficiarys As clsBeneficiarys, _
                                          ByRef rlngFKBeneficiary As Integer) As Boolean
    
On Error GoTo CatchAllError

    'We don't have a corresponding code in the import so we must identify by the beneficiary

    Dim blnOK As Boolean
    Dim objBeneficiary As clsBeneficiary
    Dim lngCount As Integer
    Dim strBeneficiary As String
    
    blnOK = False
    rlngFKBeneficiary = -1
    
    'trim the description incase it effects the ability of the lookup to work
    strBeneficiary = Trim(vstrBeneficiary)
    
    For lngCount = 1 To vcolBeneficiarys.Count
        objBeneficiary = vcolBeneficiarys.Item(lngCount)
        If UCase(objBeneficiary.Beneficiary) = UCase(strBeneficiary) Then
            'match has been found so get the pk into the returned parameter
            rlngFKBeneficiary = objBeneficiary.PKBeneficiary
            blnOK = True
            Exit For
        End If
        
        objBeneficiary = Nothing
    Next lngCount
    
    'set return value to true
    IdentifyBeneficiaryRecord = blnOK
    
CatchAllExit:

    Exit Function
    
'EXCEPTION HANDLING
CatchAllError:

    With Err
        ' Here the source is compared with the literal "Company Import" rather than with the
        ' application title.
        If UCase(.Source) = "Company Import" Then .Source = "modProcessing.IdentifyBeneficiaryRecord"
        .Raise(Err.Number, .Source, Err.Description)
    End With

End Function

Public Function SelectAEGroupsByCompany(ByRef rcolAEGroups As clsAEGroups, vlngPKCompany As Long) As Boolean
    
On Error GoTo CatchAllError

    ' The collection is always replaced here, whereas the other Select functions keep a collection
    ' passed in.
    rcolAEGroups = New clsAEGroups
    SelectAEGroupsByCompany = gobjCYRITO.TorteTecSelectEntityByFK("AEGroup", "Company", vlngPKCompany, rcolAEGroups, "")
    
CatchAllExit:

    Exit Function
    
'EXCEPTION HANDLING
CatchAllError:

    With Err
        If UCase(.Source) = "Company Import" Then .Source = "modProcessing.SelectAEGroups"
        .Raise(Err.Number, .Source, Err.Description)
    End With

End Function

Public Function SelectBeneficiarys(ByRef rcolBeneficiarys As clsBeneficiarys) As Boolean
    
On Error GoTo CatchAllError

    If rcolBeneficiarys Is Nothing Then rcolBeneficiarys = New clsBeneficiarys
    SelectBeneficiarys = gobjCYRITO.TorteTecSelectEntities("Beneficiary", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsKey, rcolBeneficiarys, Nothing, clsQTACBL.TorteTecSortOrderEnum.qgAscending)
    
CatchAllExit:

    Exit Function
    
'EXCEPTION HANDLING
CatchAllError:

    With Err
        If UCase(.Source) = "Company Import" Then .Source = "modProcessing.SelectBeneficiarys"
        .Raise(Err.Number, .Source, Err.Description)
    End With

End Function

Public Function SelectPaymentSources(ByRef rcolPaymentSources As clsPaymentSources, _
                                     ByVal vlngPKCompany As Long) As Boolean
    
On Error GoTo CatchAllError

    ' The collection is always replaced, so anything the caller passed in is discarded.
    rcolPaymentSources = New clsPaymentSources
    SelectPaymentSources = gobjCYRITO.TorteTecSelectEntityByFK("PaymentSource", "Company", vlngPKCompany, rcolPaymentSources, "")
    
CatchAllExit:

    Exit Function
    
'EXCEPTION HANDLING
CatchAllError:

    With Err
        If UCase(.Source) = "Company Import" Then .Source = "modProcessing.SelectPaymentSources"
        .Raise(Err.Number, .Source, Err.Description)
    End With

End Function

Public Function IdentifySectionRecord(vstrSection As String, _
                                      vcolSections As clsSections, _
                                      ByRef rlngFKSection As Integer) As Boolean

    'NB: No need to look in default Section as it is always BLANK

    Dim blnOK As Boolean
    Dim objSection As clsSection
    Dim lngCount As Integer
    Dim colSections As clsSections
    Dim objNewSection As clsSection
    
On Error GoTo CatchAllError

    blnOK = False
    rlngFKSection = -1
    
    ' A blank or whitespace-only section is looked up, and created if needed, as "(None)", so all
    ' blank sections share one record. A Nothing argument fails in Trim and is raised to the
    ' caller.
    If vstrSection.Trim().Length = 0 Then
        vstrSection = "(None)"
    End If
    
    For lngCount = 1 To vcolSections.Count
        objSection = vcolSections.Item(lngCount)
        If UCase(objSection.Section) = UCase(vstrSection) Then
            'match has been found so get the pk into the returned parameter
            rlngFKSection = objSection.PKSection
            blnOK = True
            Exit For
        End If
        
        objSection = Nothing
    Next lngCount
    
    If rlngFKSection = -1 Then
        'no match found so we need to add a record
        objNewSection = New clsSection
        With objNewSection
            .Section = vstrSection
            .Description = vstrSection
        End With
        ' The insert result is overwritten by the read-back below, so the return value reflects
        ' only whether the latest record could be selected.
        blnOK = gobjCYRITO.TorteTecInsertEntity("Section", objNewSection, -1)
        'get fk for new record
        colSections = New clsSections
        blnOK = gobjCYRITO.TorteTecSelectEntityLatest("Section", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, colSections)
        If blnOK Then
            'match has been found so get the pk into the returned parameter
            rlngFKSection = colSections.Item(1).PKSection
        End If
    End If
    
    'set return value to true
    IdentifySectionRecord = blnOK
    
CatchAllExit:

    Exit Function
    
'EXCEPTION HANDLING
CatchAllError:

    With Err
        If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "modProcessing.IdentifySectionRecord"
        .Raise(Err.Number, .Source, Err.Description)
    End With

End Function
Public Function MakeAddDedDescriptionUnique(vstrPDDescription As String, vcolAdditionDeductions As clsAdditionDeductions) As String
    
On Error GoTo CatchAllError

    Dim objAdditionDeduction As clsAdditionDeduction
    Dim blnOK As Boolean
    Dim lngItemSuffix As Integer
    Dim strCurrentSuffix As String
    Dim strNewSuffix As String
    Dim sPDDescription As String
    Dim upperPDDescription As String
    
    'improve performance by doing upper case once
    'rather than once per Addition Deduction
    sPDDescription = vstrPDDescription
    upperPDDescription = UCase(vstrPDDescription)
    
    blnOK = True
    
    For Each objAdditionDeduction In vcolAdditionDeductions.CollectionObj
        
        If UCase(objAdditionDeduction.Description) = upperPDDescription Then
        
            blnOK = False
            
            Exit For
            
        End If
        
    Next
    
    ' Reaching here resets the counter, so the next duplicate chain starts again at {02}. The
    ' recursion ends only when a name absent from the collection is produced, and the collection
    ' is not changed here.
    If blnOK = True Then
        'item is unique so don't need to append suffix
        MakeAddDedDescriptionUnique = sPDDescription
        
        'reset package level variable to 0
        mlngAddDedDescriptionSuffix = 0
    
    Else
        'item has already been added
        'need to return a unique value so creating a new
        'suffix and appending it to the Addition Deduction Description
        
        If mlngAddDedDescriptionSuffix = 0 Then
            'first add of duplicate description
            mlngAddDedDescriptionSuffix = 1
        Else
            'second or later add of this description
        End If
        
        ' Worked example for "Pay" when "Pay" already exists: the counter goes from 0 to 1, the
        ' current suffix is " {01}" and the new one is " {02}", so the result is "Pay {02}". If
        ' that also exists, the recursive call turns it into "Pay {03}". The first suffix ever
        ' appended is therefore {02}, never {01}.
        lngItemSuffix = mlngAddDedDescriptionSuffix
        strCurrentSuffix = " {" & VB6.Format(lngItemSuffix, "00") & "}"
        mlngAddDedDescriptionSuffix = mlngAddDedDescriptionSuffix + 1
        strNewSuffix = " {" & VB6.Format(mlngAddDedDescriptionSuffix, "00") & "}"
        
        ' Replace swaps every occurrence of the current suffix, so a description already holding "
        ' {01}" has it changed in place rather than getting a second suffix.
        If InStr(sPDDescription, strCurrentSuffix) > 0 Then
            sPDDescription = Replace(sPDDescription, strCurrentSuffix, strNewSuffix)
        
        Else
        
            'trap cases where the pdDescription is already 50 chars
            'and cannot then have the suffix appended, without being truncated
            If Len(sPDDescription) > 45 Then
                sPDDescription = Left(sPDDescription, 45) & strNewSuffix
            Else
                'add new suffix to the Addition Deduction Description
                sPDDescription = sPDDescription & strNewSuffix
            End If
            
        End If
        
        'test newly appended Addition Deduction Description is unique
        MakeAddDedDescriptionUnique = MakeAddDedDescriptionUnique(sPDDescription, vcolAdditionDeductions)
    
    End If
    
    objAdditionDeduction = Nothing
    
CatchAllExit:

    Exit Function
    
CatchAllError:

    With Err

        If UCase(.Source) = UCase(My.Application.Info.Title) Then
            .Source = "modProcessing.MakeAddDedDescriptionUnique"
        End If

        .Raise(Err.Number, .Source, Err.Description)
    End With
End Function
Public Function MakePensionFundNameUnique(vstrFundName As String, vcolPensionFunds As clsPensionFunds) As String
    
On Error GoTo CatchAllError

    Dim objPensionFund As clsPensionFund
    Dim blnOK As Boolean
    Dim lngItemSuffix As Integer
    Dim strCurrentSuffix As String
    Dim strNewSuffix As String
    Dim sFundName As String
    Dim upperFundName As String
    
    'improve performance by doing upper case once
    'rather than once per Pension Fund
    sFundName = vstrFundName
    upperFundName = UCase(sFundName)
    
    blnOK = True
    
    For Each objPensionFund In vcolPensionFunds.CollectionObj
        
        If UCase(objPensionFund.PensionFundName) = upperFundName Then
        
            blnOK = False
            
            Exit For
            
        End If
        
    Next
    
    If blnOK = True Then
        'item is unique so don't need to append suffix
        MakePensionFundNameUnique = sFundName
        
        'reset package level variable to 0
        mlngPensionFundNameSuffix = 0
    
    Else
        'item has already been added
        'need to return a unique value so creating a new
        'suffix and appending it to the Pension Fund Name
        
        If mlngPensionFundNameSuffix = 0 Then
            'first add of duplicate name
            mlngPensionFundNameSuffix = 1
        Else
            'second or later add of this name
        End If
        
        lngItemSuffix = mlngPensionFundNameSuffix
        strCurrentSuffix = " {" & VB6.Format(lngItemSuffix, "00") & "}"
        mlngPensionFundNameSuffix = mlngPensionFundNameSuffix + 1
        strNewSuffix = " {" & VB6.Format(mlngPensionFundNameSuffix, "00") & "}"
        
        If InStr(sFundName, strCurrentSuffix) > 0 Then
            sFundName = Replace(sFundName, strCurrentSuffix, strNewSuffix)
        
        Else
        
            'trap cases where the fund name is too long
            'to have the suffix appended, without being truncated
            If Len(sFundName) > 35 Then
                sFundName = Left(sFundName, 35) & strNewSuffix
            Else
                'add new suffix to the Pension Fund Name
                sFundName = sFundName & strNewSuffix
            End If
            
        End If
        
        'test newly appended Pension Fund Name is unique
        MakePensionFundNameUnique = MakePensionFundNameUnique(sFundName, vcolPensionFunds)
    
    End If
    
    objPensionFund = Nothing
    
CatchAllExit:

    Exit Function
    
CatchAllError:

    With Err

        If UCase(.Source) = UCase(My.Application.Info.Title) Then
            .Source = "modProcessing.MakePensionFundNameUnique"
        End If

        .Raise(Err.Number, .Source, Err.Description)
    End With
End Function

End Module
