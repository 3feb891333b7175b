' Builds a company's pay spreadsheet as a CSV text file and sets report values from the form's
' selection codes. BuildPaySpreadsheet first calls BuildTitles, which loads the company's
' additions, deductions and pension funds and turns them into comma-led column fragments. It then
' calls BuildPayFile, which joins those fragments with the fixed columns, the
' department/division/location titles and the NI titles into a header row. BuildPayFile adds one
' line per employee from BuildStringForEachEmployee and saves the result through clsIO. The same
' collections and flags flow through every call, so employee rows line up with the titles.
Imports CYRITO
Imports GalneRen.Generic
Imports IXVENOR
Imports GALNETEC.modDeclarations
Imports Microsoft.Office.Interop
Imports System.IO

Partial Friend Class frmGlobalAutomatedReportsProcess
    Inherits System.Windows.Forms.Form

#Region "Display data"

    ''' <summary>
    ''' Walks the comma-separated SelectionCode list and fills gObjReportValues for each code. The
    ''' loop ends only when lstrCodes is empty, so it relies on GetNextStr taking each code off the
    ''' front of the string.
    ''' </summary>
    Private Function PrepareReportValues() As Boolean
        Const mstrFunctionName As String = "PrepareReportValues"
        Dim lstrCodes As String
        Dim lstrCode As String
        Try
            lstrCodes = gObjReportValues.SelectionCode
            Do While Len(lstrCodes) <> 0
                lstrCode = GetNextStr(lstrCodes, ",")
                PopRptValByCode(lstrCode)
            Loop
            ' For report ids 82 and 129, codes 03 and 04 are always applied, so pay frequency and
            ' tax period are set even when the selection does not list them. If either code was
            ' already listed, it is simply applied a second time.
            If gObjReportValues.ReportId = 82 Or gObjReportValues.ReportId = 129 Then
                PopRptValByCode("03")
                PopRptValByCode("04")
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Function


    ''' <summary>
    ''' Sets one report value per code. Codes 01, 02, 05 to 08, 50, 60 and 67 are accepted but
    ''' change nothing, and codes not listed are ignored.
    ''' </summary>
    Private Function PopRptValByCode(vstrCode As String) As Boolean
        Const mstrFunctionName As String = "PopRptValByCode"
        Dim lblnOK As Boolean
        Dim lcolReportDeptDivLocs As clsReportDeptDivLocs
        Dim lobjReports As clsReports
        Dim lobjItem As DataItem
        Dim i As Integer
        Dim j As Integer
        Dim lobjReportDeptDivLoc As clsReportDeptDivLoc
        Dim lstrPayFrequencyNotes As String = ""
        Try
            Select Case vstrCode
                Case "01"
                Case "02"
                Case "03", "36", "109"
                    ' DerivePayFrequency fills the notes string by reference, and that text
                    ' becomes gObjReportValues.PayFrequency, which BuildPayFile later matches
                    ' against names such as "Monthly".
                    DerivePayFrequency(lstrPayFrequencyNotes)
                    gObjReportValues.PayFrequency = lstrPayFrequencyNotes
                Case "04", "59"
                    ' A blank combo leaves the existing TaxPeriodStart unchanged. Non-numeric text
                    ' makes CInt throw, and the catch below reports the error.
                    If cboStart.Text = "" Then
                    Else
                        gObjReportValues.TaxPeriodStart = CInt(cboStart.Text)
                    End If
                    If cboEnd.Text = "" Then
                    Else
                        gObjReportValues.TaxPeriodEnd = CInt(cboEnd.Text)
                    End If
                Case "05"
                Case "06"
                Case "07"
                Case "08"
                Case "67"
                Case "60"
                Case "50"
            End Select
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Function

#End Region

#Region " Build Pay Report "

    ''' <summary>
    ''' Returns True only when both BuildTitles and BuildPayFile return True. Any other outcome
    ''' leaves the default False.
    ''' </summary>
    Public Function BuildPaySpreadsheet(ByVal strFilePath As String, strFileName As String, ByVal lngPKCompany As Integer, ByVal strCompanyName As String) As Boolean

        Dim objAdditions As clsAdditionDeductions
        Dim lcolCompanys As clsCompanys
        Dim objDeductions As clsAdditionDeductions
        Dim objPensionfunds As clsPensionFunds
        Dim lobjItem As DataItem
        Dim i As Integer
        Dim llngCount As Long
        Dim lobjCompany As clsCompany

        Dim lstrFilePath As String = ""
        Dim strAdditions As String
        Dim strDeductions As String
        Dim strPensions As String
        Dim blnIncludeHoursOnPaySpreadsheet As Boolean = False

        strAdditions = ""
        strDeductions = ""
        strPensions = ""

        Try

            objAdditions = New clsAdditionDeductions
            objDeductions = New clsAdditionDeductions
            objPensionfunds = New clsPensionFunds

            'Build pay spreadsheet

            If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then MsgBox("Before Build Titles")
            ' The three collections are passed by reference and replaced inside BuildTitles, so
            ' the instances created just above are not the ones that reach BuildPayFile. The hours
            ' flag is always False on this path, so no (HOURS) columns are added.
            If BuildTitles(strAdditions, strDeductions, strPensions,
                                objAdditions, objDeductions, objPensionfunds,
                                lngPKCompany, blnIncludeHoursOnPaySpreadsheet) Then

                ' When a folder with this name exists beside the executable, progress message
                ' boxes are shown. Without it the build runs silently.
                If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then MsgBox("Before build pay file")
                ' lstrFilePath starts empty, so BuildPayFile puts the title row in front of the
                ' employee data.
                If BuildPayFile(strAdditions, strDeductions, strPensions,
                                    objAdditions, objDeductions, objPensionfunds,
                                    lngPKCompany, strCompanyName, lstrFilePath, blnIncludeHoursOnPaySpreadsheet,
                                    strFilePath, strFileName) Then
                    BuildPaySpreadsheet = True
                Else

                End If
            Else

            End If

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Function

    ''' <summary>
    ''' Each output string is built as a run of comma-prefixed column names, so it can be appended
    ''' directly after a fixed column in the header. The result is set True before the Try and the
    ''' Catch does not change it, so a caught exception still returns True.
    ''' </summary>
    Public Function BuildTitles(ByRef rstrAdditions As String,
                                ByRef rstrDeductions As String,
                                ByRef rstrPensions As String,
                                ByRef rcolAdditions As clsAdditionDeductions,
                                ByRef rcolDeductions As clsAdditionDeductions,
                                ByRef rcolPensionfunds As clsPensionFunds,
                                ByVal vlngPKCompany As Integer,
                                ByVal vblnIncludeHoursOnPaySpreadsheet As Boolean) As Boolean
        Dim lintCount As Integer
        Dim objAddition As clsAdditionDeduction
        Dim objDeduction As clsAdditionDeduction
        Dim objPensionFund As clsPensionFund

        BuildTitles = True

        Try

            rcolAdditions = New clsAdditionDeductions
            gobjCYRITO.TorteTecSelectAdditionsForCompany(vlngPKCompany, rcolAdditions)

            rcolDeductions = New clsAdditionDeductions
            gobjCYRITO.TorteTecSelectDeductionsForCompany(vlngPKCompany, rcolDeductions)

            rcolPensionfunds = New clsPensionFunds
            gobjCYRITO.TorteTecSelectPensionFundsForCompany(vlngPKCompany, rcolPensionfunds)

            For Each objAddition In rcolAdditions.CollectionObj
                ' Commas are removed from descriptions so a name cannot split into two CSV
                ' columns. For example, additions "Bonus" with GrossUp set and then "Car,
                ' Allowance" give ",Bonus,Bonus (Gross),Car Allowance".
                rstrAdditions = rstrAdditions & "," & Replace(objAddition.Description, ",", "")
                If objAddition.GrossUp Then
                    rstrAdditions = rstrAdditions & "," & Replace(objAddition.Description & " (Gross)", ",", "")
                End If
                If vblnIncludeHoursOnPaySpreadsheet Then
                    'Logic is if it's got an optional rate then it must allow hours.
                    If objAddition.OptionalRate > 0 Then
                        ' An (HOURS) column follows only additions with an OptionalRate above
                        ' zero, and only when hours are requested.
                        rstrAdditions = rstrAdditions & ", (HOURS)"
                    End If
                End If
            Next

            For Each objDeduction In rcolDeductions.CollectionObj
                rstrDeductions = rstrDeductions & "," & Replace(objDeduction.Description, ",", "")
            Next

            'loop through PENSIONS
            For Each objPensionFund In rcolPensionfunds.CollectionObj
                ' Each fund adds three columns. A fund named "Main" gives ",Main EE,Main AVC
                ' EE,Main ER".
                rstrPensions = rstrPensions & "," & Replace(objPensionFund.PensionFundName, ",", "") & " EE"
                rstrPensions = rstrPensions & "," & Replace(objPensionFund.PensionFundName, ",", "") & " AVC EE"
                rstrPensions = rstrPensions & "," & Replace(objPensionFund.PensionFundName, ",", "") & " ER"
            Next


        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Function

    ''' <summary>
    ''' rstrOneSpreadsheetToPrint works as an accumulator: when it is empty the title row is written
    ''' first, otherwise only employee data is appended. The whole file is saved as a single string.
    ''' </summary>
    Public Function BuildPayFile(ByVal vstrAdditions As String,
                vstrDeductions As String,
                vstrPensions As String,
                ByRef rcolAdditions As clsAdditionDeductions,
                ByRef rcolDeductions As clsAdditionDeductions,
                ByRef rcolPensionfunds As clsPensionFunds,
                ByVal vlngPKCompany As Integer,
                ByVal vstrCompanyName As String,
                ByRef rstrOneSpreadsheetToPrint As String,
                vblnIncludeHoursOnPaySpreadsheet As Boolean,
                vstrFilePath As String,
                vstrFileName As String) As Boolean

        Dim blnSecondNiCode As Boolean
        Dim i As Integer
        Dim lobjMessages As List(Of clsMessage)
        Dim lstrData As List(Of String) = New List(Of String)
        lobjMessages = New List(Of clsMessage)
        Dim strDeptDivLocTitles As String
        Dim LSTR_NI_TITLE As String = ""
        Dim lstrAllData As String = ""
        Dim lstrPayFrequency As String = ""
        strDeptDivLocTitles = ""
        Dim lstrTitles As String

        Try

            Select Case gObjReportValues.PayFrequency
                Case "Monthly"
                    lstrPayFrequency = "Monthly "
                Case "Weekly"
                    lstrPayFrequency = "Weekly "
                Case "2-weekly"
                    lstrPayFrequency = "2Weekly "
                Case "4-weekly"
                    lstrPayFrequency = "4Weekly "
                Case "Quarterly"
                    lstrPayFrequency = "Quarterly "
                Case "Half-Yearly"
                    lstrPayFrequency = "Half-Yearly "
                Case "Annual"
                    lstrPayFrequency = "Annually "
            End Select

            ' Both title helpers must run before BuildStringForEachEmployee. Their outputs (the
            ' dept/div/loc title text and the second-NI flag) decide which columns each employee
            ' line contains.
            ReturnDeptDivLocTitle(strDeptDivLocTitles, vlngPKCompany)
            ReturnPayNITitle(LSTR_NI_TITLE, blnSecondNiCode, vlngPKCompany)

            ' The fragments fit together by their commas. The dept/div/loc text ends in a comma,
            ' the NI text sits between "CUM," and ",NI CODE", and the addition, deduction and
            ' pension strings begin with commas. The row ends with ",;" and CRLF.
            lstrTitles = "STAFF NO,SURNAME,FORENAMES," &
                    strDeptDivLocTitles &
                     "PAY WM,PAY FREQUENCY,TAX CODE,CUM," & LSTR_NI_TITLE &
                     ",NI CODE,IRPR NO,BASIC PAY,SSP,SMP,SMP RECLAIM,SPP,SPP RECLAIM,SAP,SAP RECLAIM,B/F ROUNDING" & vstrAdditions &
                    ",TAX" & vstrDeductions &
                    ",C/F ROUNDING" & vstrPensions &
                     ",AEOS,STUDENT LOAN,TAX CREDITS,NET PAY,HOL CRED TAKEN,HOL CRED ACCRUED,HOL CRED ADJUSTMENT,PAY METHOD,FIELD7,;" & ControlChars.CrLf

            If gobjGlobalData.GlobalSpreadsheet Then
                ' For a global spreadsheet, two company columns are put in front of every other
                ' title.
                lstrTitles = "COMPANY,COMPANY REF," & lstrTitles
            End If


            If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then MsgBox("Before building each employee")
            BuildStringForEachEmployee(lstrAllData, rcolAdditions, rcolDeductions, rcolPensionfunds, strDeptDivLocTitles, blnSecondNiCode, vlngPKCompany, vblnIncludeHoursOnPaySpreadsheet)
            If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then MsgBox("After building each employee")

            ' On the path from BuildPaySpreadsheet this is empty, so the output is titles followed
            ' by all employee lines.
            If Len(rstrOneSpreadsheetToPrint) = 0 Then
                rstrOneSpreadsheetToPrint = lstrTitles & lstrAllData
            Else
                rstrOneSpreadsheetToPrint = rstrOneSpreadsheetToPrint & lstrAllData
            End If

            lstrData.Add(rstrOneSpreadsheetToPrint)
            If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
                MsgBox("Before save")
                MsgBox("About to save the following data: = " & lstrData.ToString)
                MsgBox("Saving to: " & vstrFilePath & vstrFileName & ".csv")
            End If
            ' The return value comes straight from SaveTextFile, and any messages it raises are
            ' collected in lobjMessages for the debug display below.
            BuildPayFile = clsIO.SaveTextFile(vstrFilePath, vstrFileName, GalneRen.Generic.Enums.FileExtension.CSV, lstrData, lobjMessages)
            If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
                MsgBox("Save result = " & BuildPayFile)
                If lobjMessages.Count > 0 Then
                    MsgBox("lsBLLMessage = " & lobjMessages(0).MessageTitle & " - " & lobjMessages(0).MessageDescription & " - " & lobjMessages(0).MessageLocation)
                    MsgBox("Data sent = " & lstrData.ToString)
                Else
                    MsgBox("lsBLLMessage = 0")
                End If
            End If
            If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then MsgBox("Save location = " & vstrFilePath)

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Function

    ''' <summary>
    ''' Builds the optional department, division and location header columns from whichever exist
    ''' for the company, in that fixed order. The return value reflects only the last lookup, the
    ''' one for locations.
    ''' </summary>
    Public Function ReturnDeptDivLocTitle(ByRef rstrDeptDivLoc As String, vlngPKCompany As Integer) As Boolean

        Dim lcolDepartments As clsDepartments
        Dim lcolDivisions As clsDivisions
        Dim lcolLocations As clsLocations

        Try
            'find a department for this company
            lcolDepartments = New clsDepartments
            ReturnDeptDivLocTitle = gobjCYRITO.TorteTecSelectDepartmentsForCompany(vlngPKCompany, lcolDepartments)
            If lcolDepartments.Count > 0 Then
                rstrDeptDivLoc = UCase("Department")
            End If

            'find a division for this company
            lcolDivisions = New clsDivisions
            ReturnDeptDivLocTitle = gobjCYRITO.TorteTecSelectDivisionsForCompany(vlngPKCompany, lcolDivisions)
            If lcolDivisions.Count > 0 Then
                ' The first title found starts the string, and any later one is joined with a
                ' comma. A company with departments and locations but no divisions gives
                ' "DEPARTMENT,LOCATION".
                If Len(rstrDeptDivLoc) > 0 Then
                    rstrDeptDivLoc = rstrDeptDivLoc & "," & UCase("Division")
                Else
                    rstrDeptDivLoc = UCase("Division")
                End If
            End If

            'find a location for this company
            lcolLocations = New clsLocations
            ReturnDeptDivLocTitle = gobjCYRITO.TorteTecSelectLocationsForCompany(vlngPKCompany, lcolLocations)
            If lcolLocations.Count > 0 Then
                If Len(rstrDeptDivLoc) > 0 Then
                    rstrDeptDivLoc = rstrDeptDivLoc & "," & UCase("Location")
                Else
                    rstrDeptDivLoc = UCase("Location")
                End If
            End If

            ' A trailing comma is added only when some title exists, so "PAY WM" follows directly.
            ' A company with none of these adds no columns at all.
            If Len(rstrDeptDivLoc) > 0 Then
                rstrDeptDivLoc = rstrDeptDivLoc & ","
            End If

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Function

    ''' <summary>
    ''' Chooses the NI header block. A company with any duplicate NI count gets twelve columns
    ''' including the SECOND NI set, and otherwise seven. The flag tells the employee builder
    ''' whether to write the second set.
    ''' </summary>
    Public Function ReturnPayNITitle(ByRef rstrPayNI As String,
                                        ByRef rblnSecondNiCode As Boolean, ByVal vlngPKCompany As Integer) As Boolean
        Dim lnewcolPayNIs As clsPayNIs

        Dim lblnHasData As Boolean

        Try

            If gobjCYRITO.TorteTecSelectDuplicateNICountForCompany(vlngPKCompany) > 0 Then

                rstrPayNI = "NI LETTER,NI EE,NI ER,NI REFUND EE,NI REFUND ER,NI EARNINGS,NI GROSS,SECOND NI LETTER,SECOND NI EE,SECOND NI ER,SECOND NI REFUND EE,SECOND NI REFUND ER"

                rblnSecondNiCode = True

            Else

                rstrPayNI = "NI LETTER,NI EE,NI ER,NI REFUND EE,NI REFUND ER,NI EARNINGS,NI GROSS"

                rblnSecondNiCode = False

            End If

            lblnHasData = True

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Function

#End Region

End Class
