' Reads two per-company CSV exports, AdditionDeduction.csv and Pension.csv, from a folder named by
' appending the company name to the source directory. Each data row becomes one object appended to
' a collection the caller passes ByRef, and that collection is created when the caller passes
' Nothing. Both functions skip the first line as a header. They then split each remaining line
' with the same hand-written field scanner, which honours double-quoted fields that contain
' commas, and map fields to properties purely by column position. A runtime error closes the open
' stream and is raised again to the caller.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Module modSource

    ''' <summary>
    ''' Returns True once every data row of AdditionDeduction.csv has become a clsSourceAddDed in
    ''' rcolSourceAdditionDeductions. Rows are appended, so items already in a passed-in collection
    ''' are kept, and after an error the rows read so far stay in it.
    ''' </summary>
    Public Function PopulateSourceAdditionDeductions(ByVal vstrSourceDirectory As String, ByVal vstrCompanyName As String, ByRef rcolSourceAdditionDeductions As clsSourceAddDeds) As Boolean

        Dim strSourceCompanyDir As String
        Dim rsSource As Scripting.FileSystemObject
        Dim tsSource As Scripting.TextStream
        Dim strSourceDataInputRecord As String
        Dim intColumnCounter, intPosition As Integer
        Dim rasdTarget As clsSourceAddDed
        Dim blnSuccess As Boolean
        Dim strColumnValue, strFirstCharacter As String
        Dim blnFirstLineIsHeader As Boolean

        On Error GoTo Error_Trap

        ' No separator is inserted here, so the caller's directory must already end in one for
        ' this to name the company folder.
        strSourceCompanyDir = vstrSourceDirectory & vstrCompanyName

        If (rcolSourceAdditionDeductions Is Nothing) Then
            rcolSourceAdditionDeductions = New clsSourceAddDeds
        End If

        rsSource = New Scripting.FileSystemObjectClass
        ' The create flag True makes a missing file be created empty instead of failing, so the
        ' loop never runs and the function returns True with no rows added. TristateFalse opens
        ' the file as ASCII.
        tsSource = rsSource.OpenTextFile(strSourceCompanyDir & "\AdditionDeduction.csv", Scripting.IOMode.ForReading, True, Scripting.Tristate.TristateFalse)

        ' The first pass discards line one and reads line two in its place. A file holding only a
        ' header exits with nothing added.
        blnFirstLineIsHeader = True
        Do While Not tsSource.AtEndOfStream
            If blnFirstLineIsHeader Then
                blnFirstLineIsHeader = False
                strSourceDataInputRecord = tsSource.ReadLine
                If Not (tsSource.AtEndOfStream) Then
                    strSourceDataInputRecord = tsSource.ReadLine
                Else
                    ' We have just read the header row for a file with no data after the header...
                    Exit Do
                End If
            Else
                strSourceDataInputRecord = tsSource.ReadLine
            End If

            ' The item is added before any field is parsed, so every data line yields an object, a
            ' blank line included. Properties that are never set keep their defaults.
            rasdTarget = rcolSourceAdditionDeductions.Add("")

            With rasdTarget
                ' Each pass cuts one field off the front of strSourceDataInputRecord. On a line
                ' with fewer than 20 fields, the later properties get empty strings. Text after
                ' the twentieth field is dropped when the next line is read.
                For intColumnCounter = 1 To 20
                    strColumnValue = ""
                    strFirstCharacter = VB.Left(strSourceDataInputRecord, 1)
                    intPosition = InStr(1, strSourceDataInputRecord, ",")
                    If intPosition > 0 Then
                        strColumnValue = VB.Left(strSourceDataInputRecord, intPosition - 1)
                    Else
                        strColumnValue = strSourceDataInputRecord
                    End If
                    ' A field starting with a quote ends at the next quote after position 1, not
                    ' at the first comma. Example: for "Smith, J",5 the first comma is at 7 and
                    ' the closing quote at 10. The value is "Smith, J" with quotes, intPosition
                    ' becomes 11 (the comma after it), and the remainder is 5. If no closing quote
                    ' exists, the cut stays at the first comma.
                    If (strFirstCharacter = gstrDBQUOTE) Then

                        ' Either no text in this column or embedded commas
                        If (intPosition = 0) Then
                            ' No text
                        Else
                            ' Find next speech mark and read up to there.
                            intPosition = InStr(2, strSourceDataInputRecord, gstrDBQUOTE)
                            If intPosition > 0 Then
                                ' Found a closing speech mark
                                strColumnValue = VB.Left(strSourceDataInputRecord, intPosition)
                                intPosition = intPosition + 1
                            End If
                        End If
                        ' Every quote character in the value is removed, not only the outer pair.
                        strColumnValue = VB.Replace(strColumnValue, gstrDBQUOTE, "")

                    End If
                    ' Trimming after quote removal also drops spaces that sat just inside the
                    ' quotes.
                    strColumnValue = Trim(strColumnValue)

                    Select Case intColumnCounter

                        Case 1
                            ' A blank or non-numeric key does not stop the import: a warning is
                            ' written and PKAdditionDeduction keeps its default. CInt rounds
                            ' fractional text to even, so 2.5 becomes 2. It raises an overflow
                            ' error for values outside the Integer range, such as 40000.
                            If (IsNumeric(strColumnValue)) Then
                                .PKAdditionDeduction = CInt(strColumnValue)
                            Else
                                Call WriteToFile(vbNewLine &
                                                 "* \AdditionDeduction.csv contains No Primary Key." & vbNewLine &
                                                 "Records will not be linked to Employee Addition Deduction.", False, "")
                            End If

                        Case 2
                            .Description = strColumnValue
                        Case 3
                            .ShortDesc = strColumnValue
                        Case 4
                            ' Columns 2 to 20 are stored as the trimmed text, with no conversion
                            ' or validation here.
                            .Addition = strColumnValue
                        Case 5
                            .Tax = strColumnValue
                        Case 6
                            .NIC = strColumnValue
                        Case 7
                            .Pension = strColumnValue
                        Case 8
                            .Holiday = strColumnValue
                        Case 9
                            .Grossup = strColumnValue
                        Case 10
                            .Multiplier = strColumnValue
                        Case 11
                            .OptionalRate = strColumnValue
                        Case 12
                            .ReducingBalance = strColumnValue
                        Case 13
                            .CarryForwardDeficit = strColumnValue
                        Case 14
                            .PayslipPriority = strColumnValue
                        Case 15
                            .BACSDeduction = strColumnValue
                        Case 16
                            .HolidayCredits = strColumnValue
                        Case 17
                            .HolidayPay = strColumnValue
                        Case 18
                            .AttachableEarnings = strColumnValue
                        Case 19
                            .Var = strColumnValue
                        Case 20
                            .QE = strColumnValue

                    End Select

                    ' intPosition points at the comma that ends this field, so Mid from the next
                    ' character starts the following field. Zero means this was the last field, so
                    ' the remaining columns read empty text.
                    If (intPosition > 0) Then
                        strSourceDataInputRecord = VB.Mid(strSourceDataInputRecord, intPosition + 1)
                    Else
                        strSourceDataInputRecord = ""
                    End If

                Next intColumnCounter

            End With

        Loop

        ' On the normal path the stream and the file-system COM objects are released before
        ' success is reported.
        tsSource.Close()
        tsSource = Nothing
        rsSource = Nothing

        PopulateSourceAdditionDeductions = True

        Exit Function

Error_Trap:

        ' The file is closed so it is not left open while the error propagates. If the failure
        ' happened before OpenTextFile returned, tsSource is Nothing and this is skipped.
        If Not (tsSource Is Nothing) Then tsSource.Close()

        With Err
            ' An error whose source matches the application title, compared case-insensitively,
            ' gets this procedure's name as its source; other sources are kept. Raise passes the
            ' error on to the caller, so a failure surfaces as an exception rather than a False
            ' result.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "modSource.PopulateSourceAdditionDeductions"
            .Raise(Err.Number, .Source, Err.Description)
        End With

        PopulateSourceAdditionDeductions = blnSuccess

    End Function

    ''' <summary>
    ''' Works like the addition/deduction import, but for Pension.csv. It reads 27 positional fields
    ''' per row into clsSourcePension items and returns True when every row has been read.
    ''' </summary>
    Public Function PopulateSourcePensions(ByVal vstrSourceDirectory As String, ByVal vstrCompanyName As String, ByRef rcolSourcePensions As clsSourcePensions) As Boolean

        Dim strSourceCompanyDir As String
        Dim rsSource As Scripting.FileSystemObject
        Dim tsSource As Scripting.TextStream
        Dim strSourceDataInputRecord As String
        Dim intColumnCounter, intPosition As Integer
        Dim rspsTarget As clsSourcePension
        Dim blnSuccess As Boolean
        Dim strColumnValue, strFirstCharacter As String
        Dim blnFirstLineIsHeader As Boolean

        On Error GoTo Error_Trap

        strSourceCompanyDir = vstrSourceDirectory & vstrCompanyName

        If (rcolSourcePensions Is Nothing) Then
            rcolSourcePensions = New clsSourcePensions
        End If

        rsSource = New Scripting.FileSystemObjectClass
        ' A missing Pension.csv is created empty, so the function returns True with no pensions.
        tsSource = rsSource.OpenTextFile(strSourceCompanyDir & "\Pension.csv", Scripting.IOMode.ForReading, True, Scripting.Tristate.TristateFalse)

        ' Line one is skipped as a header, and a header-only file adds nothing.
        blnFirstLineIsHeader = True
        Do While Not tsSource.AtEndOfStream
            If blnFirstLineIsHeader Then
                blnFirstLineIsHeader = False
                strSourceDataInputRecord = tsSource.ReadLine
                If Not (tsSource.AtEndOfStream) Then
                    strSourceDataInputRecord = tsSource.ReadLine
                Else
                    ' We have just read the header row for a file with no data after the header...
                    Exit Do
                End If
            Else
                strSourceDataInputRecord = tsSource.ReadLine
            End If

            ' The item exists before parsing, so a row that fails partway still leaves an item in
            ' the collection.
            rspsTarget = rcolSourcePensions.Add("")

            With rspsTarget
                ' Short lines leave the later pension properties as empty strings, and fields
                ' after the twenty-seventh are ignored.
                For intColumnCounter = 1 To 27
                    strColumnValue = ""
                    strFirstCharacter = VB.Left(strSourceDataInputRecord, 1)
                    intPosition = InStr(1, strSourceDataInputRecord, ",")
                    If intPosition > 0 Then
                        strColumnValue = VB.Left(strSourceDataInputRecord, intPosition - 1)
                    Else
                        strColumnValue = strSourceDataInputRecord
                    End If
                    ' Quoted fields follow the same rule as above. For "",x the first comma is at
                    ' 3 and the closing quote at 2, so the value is empty, intPosition becomes 3
                    ' and the remainder is x.
                    If (strFirstCharacter = gstrDBQUOTE) Then

                        ' Either no text in this column or embedded commas
                        If (intPosition = 0) Then
                            ' No text
                        Else
                            ' Find next speech mark and read up to there.
                            intPosition = InStr(2, strSourceDataInputRecord, gstrDBQUOTE)
                            If intPosition > 0 Then
                                ' Found a closing speech mark
                                strColumnValue = VB.Left(strSourceDataInputRecord, intPosition)
                                intPosition = intPosition + 1
                            End If
                        End If
                        strColumnValue = VB.Replace(strColumnValue, gstrDBQUOTE, "")

                    End If
                    strColumnValue = Trim(strColumnValue)

                    Select Case intColumnCounter

                        Case 1
                            ' There is no numeric check before this conversion. A blank or
                            ' non-numeric first field raises an error that ends the whole import
                            ' through Error_Trap, and the rows already read, including this row's
                            ' item, stay in the collection.
                            .PKPensionFund = CInt(strColumnValue)
                        Case 2
                            .PensionFundName = strColumnValue
                        Case 3
                            .SchemeRef = strColumnValue
                        Case 4
                            ' Columns 2 to 27 are assigned as trimmed text, with any type
                            ' conversion left to the property setters.
                            .SCONCOMP = strColumnValue
                        Case 5
                            .SCONCOMPSuffix = strColumnValue
                        Case 6
                            .SCONCOMPSchemeType = strColumnValue
                        Case 7
                            .SCONCOSR = strColumnValue
                        Case 8
                            .SCONCOSRSuffix = strColumnValue
                        Case 9
                            .SCONCOSRSchemeType = strColumnValue
                        Case 10
                            .IRAPP = strColumnValue
                        Case 11
                            .ECONSCONSelection = strColumnValue
                        Case 12
                            .GrossLessBasicRateTax = strColumnValue
                        Case 13
                            .Holiday = strColumnValue
                        Case 14
                            .DefaultAEPension = strColumnValue
                        Case 15
                            .QualifyingScheme = strColumnValue
                        Case 16
                            .Beneficiary = strColumnValue
                        Case 17
                            .AEPensionType = strColumnValue
                        Case 18
                            .SalaryExchange = strColumnValue
                        Case 19
                            .ErNICReinvestment = strColumnValue
                        Case 20
                            .MaxContribution = strColumnValue
                        Case 21
                            .MaximumContribution = strColumnValue
                        Case 22
                            .EmployeeCalcBetweenAELowerAndUpper = strColumnValue
                        Case 23
                            .ErCalcBetweenAELowerAndUpper = strColumnValue
                        Case 24
                            .EePercentage = strColumnValue
                        Case 25
                            .ErPercentage = strColumnValue
                        Case 26
                            .AEGroup = strColumnValue
                        Case 27
                            .PaymentSource = strColumnValue

                    End Select

                    ' The scanner moves past the comma after the field just read. A zero position
                    ' empties the record for the remaining columns.
                    If (intPosition > 0) Then
                        strSourceDataInputRecord = VB.Mid(strSourceDataInputRecord, intPosition + 1)
                    Else
                        strSourceDataInputRecord = ""
                    End If

                Next intColumnCounter

            End With

        Loop

        ' The stream is closed and the COM references are cleared before True is returned.
        tsSource.Close()
        tsSource = Nothing
        rsSource = Nothing

        PopulateSourcePensions = True

        Exit Function

Error_Trap:

        ' The file is closed before the error propagates, and this is skipped when it was never
        ' opened.
        If Not (tsSource Is Nothing) Then tsSource.Close()

        With Err
            ' Errors sourced from the application itself are relabelled with this procedure's
            ' name, then raised to the caller.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "modSource.PopulateSourcePensions"
            .Raise(Err.Number, .Source, Err.Description)
        End With

        PopulateSourcePensions = blnSuccess

    End Function

End Module
