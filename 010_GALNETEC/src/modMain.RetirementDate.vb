' Decides whether a pension date reaches a retirement date that depends on the date of birth and
' on a female flag, and hands back the date it compared against through a ByRef argument on most
' paths. Women born in a middle band, and men born from 06/12/1953 to 05/10/1954, are matched
' against fixed rows; each row pairs a one-month DOB band with a threshold date. Other birth dates
' use a flat rule or a 65 or 66 year offset from the DOB. Date limits are string literals
' converted at run time, and any run-time error is raised again to the caller.
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports ADODB
Imports GalneRen
Imports VALRAVAN
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Security.Cryptography

Partial Module modMain

#Region " Code moved one here under TALMEVIK19 "

    ''' <summary>
    ''' Returns a Boolean and may overwrite rdtmCheckDate with the threshold it used. Some paths
    ''' leave rdtmCheckDate as the caller passed it: a woman born before 06/04/1950, a table lookup
    ''' that matches no row, and a man born exactly on 05/04/1968. A caller that reads it should
    ''' therefore give it a known value first.
    ''' </summary>
    Public Function ReturnFemaleAndMaleRetirementDate(vdtmDOB As Date, vdtmPensionDate As Date, ByRef rdtmCheckDate As Date, vblnFemale As Boolean) As Boolean

        ' Any run-time error in the body jumps to ErrLabel, including a date literal that cannot
        ' be converted under the current culture. The function then ends by raising the error
        ' again, so it does not return False.
        On Error GoTo ErrLabel
        '-----------------------------------------------------------------------------------------
        'This function returns tru is the person reaches the retirement age for both women and men
        'This function can be used where ever required
        '-----------------------------------------------------------------------------------------

        ReturnFemaleAndMaleRetirementDate = False

        ' Women and men follow separate rules with different boundary dates. The two branches also
        ' differ in whether a pension date equal to the computed date passes.
        If vblnFemale = True Then

            ' The string literals are converted to Date at run time under the current culture.
            ' They read as day/month/year only where that culture puts the day first. A DOB of
            ' exactly 06/04/1950 or 05/10/1954 goes to the table below, not to these two rules.
            If vdtmDOB < "06/04/1950" Then
                ' No pension date check is made here, so any pension date gives True.
                ReturnFemaleAndMaleRetirementDate = True
            ElseIf vdtmDOB > "05/10/1954" Then
                'If employee is born after 5th October 1954, retirement age is 66
                rdtmCheckDate = DateAdd(DateInterval.Year, 66, vdtmDOB)

                ' The test is a strict greater-than, so a pension date on the 66th birthday itself
                ' gives False. For DOB 10/11/1954 the check date is 10/11/2020: a pension date of
                ' 10/11/2020 returns False and 11/11/2020 returns True. With a 29 February DOB,
                ' DateAdd gives 28 February when the target year is not a leap year.
                If vdtmPensionDate > rdtmCheckDate Then
                    ReturnFemaleAndMaleRetirementDate = True
                End If

            Else
                'Anyone born between 6th April 1950 to 5th October 1954 we have to carry out the below checks
                'TABLE CODE
                ReturnFemaleAndMaleRetirementDate = True
                ' Select Case True runs the first Case whose expression is True. The DOB bands do
                ' not overlap, so at most one row can match, and the pension date condition then
                ' decides the result.
                Select Case True
                    ' For DOB 20/04/1950, read day-first, a pension date of 10/05/2010 matches
                    ' this row: the check date becomes 06/05/2010 and the result stays True. A
                    ' pension date of 01/05/2010 fails this row and every later row, so the result
                    ' falls to Case Else. Here >= is used, so a pension date equal to the
                    ' threshold passes.
                    Case vdtmDOB >= "06/04/1950" And vdtmDOB <= "05/05/1950" And vdtmPensionDate >= "06/05/2010"
                        rdtmCheckDate = "06/05/2010"
                    Case vdtmDOB >= "06/05/1950" And vdtmDOB <= "05/06/1950" And vdtmPensionDate >= "06/07/2010"
                        rdtmCheckDate = "06/07/2010"
                    Case vdtmDOB >= "06/06/1950" And vdtmDOB <= "05/07/1950" And vdtmPensionDate >= "06/09/2010"
                        rdtmCheckDate = "06/09/2010"
                    Case vdtmDOB >= "06/07/1950" And vdtmDOB <= "05/08/1950" And vdtmPensionDate >= "06/11/2010"
                        rdtmCheckDate = "06/11/2010"
                    Case vdtmDOB >= "06/08/1950" And vdtmDOB <= "05/09/1950" And vdtmPensionDate >= "06/01/2011"
                        rdtmCheckDate = "06/01/2011"

                    Case vdtmDOB >= "06/09/1950" And vdtmDOB <= "05/10/1950" And vdtmPensionDate >= "06/03/2011"
                        rdtmCheckDate = "06/03/2011"
                    Case vdtmDOB >= "06/10/1950" And vdtmDOB <= "05/11/1950" And vdtmPensionDate >= "06/05/2011"
                        rdtmCheckDate = "06/05/2011"
                    Case vdtmDOB >= "06/11/1950" And vdtmDOB <= "05/12/1950" And vdtmPensionDate >= "06/07/2011"
                        rdtmCheckDate = "06/07/2011"
                    Case vdtmDOB >= "06/12/1950" And vdtmDOB <= "05/01/1951" And vdtmPensionDate >= "06/09/2011"
                        rdtmCheckDate = "06/09/2011"
                    Case vdtmDOB >= "06/01/1951" And vdtmDOB <= "05/02/1951" And vdtmPensionDate >= "06/11/2011"
                        rdtmCheckDate = "06/11/2011"

                    Case vdtmDOB >= "06/02/1951" And vdtmDOB <= "05/03/1951" And vdtmPensionDate >= "06/01/2012"
                        rdtmCheckDate = "06/01/2012"
                    Case vdtmDOB >= "06/03/1951" And vdtmDOB <= "05/04/1951" And vdtmPensionDate >= "06/03/2012"
                        rdtmCheckDate = "06/03/2012"
                    Case vdtmDOB >= "06/04/1951" And vdtmDOB <= "05/05/1951" And vdtmPensionDate >= "06/05/2012"
                        rdtmCheckDate = "06/05/2012"
                    Case vdtmDOB >= "06/05/1951" And vdtmDOB <= "05/06/1951" And vdtmPensionDate >= "06/07/2012"
                        rdtmCheckDate = "06/07/2012"
                    Case vdtmDOB >= "06/06/1951" And vdtmDOB <= "05/07/1951" And vdtmPensionDate >= "06/09/2012"
                        rdtmCheckDate = "06/09/2012"

                    Case vdtmDOB >= "06/07/1951" And vdtmDOB <= "05/08/1951" And vdtmPensionDate >= "06/11/2012"
                        rdtmCheckDate = "06/11/2012"
                    Case vdtmDOB >= "06/08/1951" And vdtmDOB <= "05/09/1951" And vdtmPensionDate >= "06/01/2013"
                        rdtmCheckDate = "06/01/2013"
                    Case vdtmDOB >= "06/09/1951" And vdtmDOB <= "05/10/1951" And vdtmPensionDate >= "06/03/2013"
                        rdtmCheckDate = "06/03/2013"
                    Case vdtmDOB >= "06/10/1951" And vdtmDOB <= "05/11/1951" And vdtmPensionDate >= "06/05/2013"
                        rdtmCheckDate = "06/05/2013"
                    Case vdtmDOB >= "06/11/1951" And vdtmDOB <= "05/12/1951" And vdtmPensionDate >= "06/07/2013"
                        rdtmCheckDate = "06/07/2013"

                    Case vdtmDOB >= "06/12/1951" And vdtmDOB <= "05/01/1952" And vdtmPensionDate >= "06/09/2013"
                        rdtmCheckDate = "06/09/2013"
                    Case vdtmDOB >= "06/01/1952" And vdtmDOB <= "05/02/1952" And vdtmPensionDate >= "06/11/2013"
                        rdtmCheckDate = "06/11/2013"
                    Case vdtmDOB >= "06/02/1952" And vdtmDOB <= "05/03/1952" And vdtmPensionDate >= "06/01/2014"
                        rdtmCheckDate = "06/01/2014"
                    Case vdtmDOB >= "06/03/1952" And vdtmDOB <= "05/04/1952" And vdtmPensionDate >= "06/03/2014"
                        rdtmCheckDate = "06/03/2014"
                    Case vdtmDOB >= "06/04/1952" And vdtmDOB <= "05/05/1952" And vdtmPensionDate >= "06/05/2014"
                        rdtmCheckDate = "06/05/2014"

                    Case vdtmDOB >= "06/05/1952" And vdtmDOB <= "05/06/1952" And vdtmPensionDate >= "06/07/2014"
                        rdtmCheckDate = "06/07/2014"
                    Case vdtmDOB >= "06/06/1952" And vdtmDOB <= "05/07/1952" And vdtmPensionDate >= "06/09/2014"
                        rdtmCheckDate = "06/09/2014"
                    Case vdtmDOB >= "06/07/1952" And vdtmDOB <= "05/08/1952" And vdtmPensionDate >= "06/11/2014"
                        rdtmCheckDate = "06/11/2014"
                    Case vdtmDOB >= "06/08/1952" And vdtmDOB <= "05/09/1952" And vdtmPensionDate >= "06/01/2015"
                        rdtmCheckDate = "06/01/2015"
                    Case vdtmDOB >= "06/09/1952" And vdtmDOB <= "05/10/1952" And vdtmPensionDate >= "06/03/2015"
                        rdtmCheckDate = "06/03/2015"

                    Case vdtmDOB >= "06/10/1952" And vdtmDOB <= "05/11/1952" And vdtmPensionDate >= "06/05/2015"
                        rdtmCheckDate = "06/05/2015"
                    Case vdtmDOB >= "06/11/1952" And vdtmDOB <= "05/12/1952" And vdtmPensionDate >= "06/07/2015"
                        rdtmCheckDate = "06/07/2015"
                    Case vdtmDOB >= "06/12/1952" And vdtmDOB <= "05/01/1953" And vdtmPensionDate >= "06/09/2015"
                        rdtmCheckDate = "06/09/2015"
                    Case vdtmDOB >= "06/01/1953" And vdtmDOB <= "05/02/1953" And vdtmPensionDate >= "06/11/2015"
                        rdtmCheckDate = "06/11/2015"
                    Case vdtmDOB >= "06/02/1953" And vdtmDOB <= "05/03/1953" And vdtmPensionDate >= "06/01/2016"
                        rdtmCheckDate = "06/01/2016"
                    Case vdtmDOB >= "06/03/1953" And vdtmDOB <= "05/04/1953" And vdtmPensionDate >= "06/03/2016"
                        rdtmCheckDate = "06/03/2016"

                    ' Up to the band ending 05/04/1953, each band's threshold is two months after
                    ' the one before it. From this row to the band ending 05/01/1954, the
                    ' thresholds step by four months instead.
                    Case vdtmDOB >= "06/04/1953" And vdtmDOB <= "05/05/1953" And vdtmPensionDate >= "06/07/2016"
                        rdtmCheckDate = "06/07/2016"
                    Case vdtmDOB >= "06/05/1953" And vdtmDOB <= "05/06/1953" And vdtmPensionDate >= "06/11/2016"
                        rdtmCheckDate = "06/11/2016"
                    Case vdtmDOB >= "06/06/1953" And vdtmDOB <= "05/07/1953" And vdtmPensionDate >= "06/03/2017"
                        rdtmCheckDate = "06/03/2017"
                    Case vdtmDOB >= "06/07/1953" And vdtmDOB <= "05/08/1953" And vdtmPensionDate >= "06/07/2017"
                        rdtmCheckDate = "06/07/2017"
                    Case vdtmDOB >= "06/08/1953" And vdtmDOB <= "05/09/1953" And vdtmPensionDate >= "06/11/2017"
                        rdtmCheckDate = "06/11/2017"

                    Case vdtmDOB >= "06/09/1953" And vdtmDOB <= "05/10/1953" And vdtmPensionDate >= "06/03/2018"
                        rdtmCheckDate = "06/03/2018"
                    Case vdtmDOB >= "06/10/1953" And vdtmDOB <= "05/11/1953" And vdtmPensionDate >= "06/07/2018"
                        rdtmCheckDate = "06/07/2018"
                    Case vdtmDOB >= "06/11/1953" And vdtmDOB <= "05/12/1953" And vdtmPensionDate >= "06/11/2018"
                        rdtmCheckDate = "06/11/2018"
                    Case vdtmDOB >= "06/12/1953" And vdtmDOB <= "05/01/1954" And vdtmPensionDate >= "06/03/2019"
                        rdtmCheckDate = "06/03/2019"
                    ' From here the thresholds go back to two-month steps.
                    Case vdtmDOB >= "06/01/1954" And vdtmDOB <= "05/02/1954" And vdtmPensionDate >= "06/05/2019"
                        rdtmCheckDate = "06/05/2019"
                    Case vdtmDOB >= "06/02/1954" And vdtmDOB <= "05/03/1954" And vdtmPensionDate >= "06/07/2019"
                        rdtmCheckDate = "06/07/2019"
                    Case vdtmDOB >= "06/03/1954" And vdtmDOB <= "05/04/1954" And vdtmPensionDate >= "06/09/2019"
                        rdtmCheckDate = "06/09/2019"
                    Case vdtmDOB >= "06/04/1954" And vdtmDOB <= "05/05/1954" And vdtmPensionDate >= "06/11/2019"
                        rdtmCheckDate = "06/11/2019"
                    Case vdtmDOB >= "06/05/1954" And vdtmDOB <= "05/06/1954" And vdtmPensionDate >= "06/01/2020"
                        rdtmCheckDate = "06/01/2020"

                    Case vdtmDOB >= "06/06/1954" And vdtmDOB <= "05/07/1954" And vdtmPensionDate >= "06/03/2020"
                        rdtmCheckDate = "06/03/2020"
                    Case vdtmDOB >= "06/07/1954" And vdtmDOB <= "05/08/1954" And vdtmPensionDate >= "06/05/2020"
                        rdtmCheckDate = "06/05/2020"
                    Case vdtmDOB >= "06/08/1954" And vdtmDOB <= "05/09/1954" And vdtmPensionDate >= "06/07/2020"
                        rdtmCheckDate = "06/07/2020"
                    ' This last band ends on 05/10/1954, the same date that sends later DOBs to
                    ' the 66 year rule in the first branch.
                    Case vdtmDOB >= "06/09/1954" And vdtmDOB <= "05/10/1954" And vdtmPensionDate >= "06/09/2020"
                        rdtmCheckDate = "06/09/2020"
                    ' Reached when the pension date is earlier than the threshold of the DOB's own
                    ' band. rdtmCheckDate is not assigned on this path.
                    Case Else
                        ReturnFemaleAndMaleRetirementDate = False
                End Select

            End If 'if statement of vdtmDOB < "06/04/1950"

        Else
            ' For men, the result starts True and each test can only clear it. The first tests
            ' compare CDate2Julian values, while the Select Case rows below compare the Date
            ' values directly with the literals. A DOB of exactly 05/04/1968 passes none of the
            ' first three tests. It reaches the last ElseIf, which applies the 66 year test
            ' without setting rdtmCheckDate.
            ReturnFemaleAndMaleRetirementDate = True

            'Check for mens here
            If CDate2Julian(vdtmDOB) < CDate2Julian("06/12/1953") Then
                ' This test is inverted compared with the others: the result is True only when the
                ' pension date is on or before the 65th birthday. For DOB 01/01/1950 the check
                ' date is 01/01/2015; a pension date of 01/01/2015 keeps True, and 02/01/2015
                ' gives False.
                rdtmCheckDate = DateAdd(DateInterval.Year, 65, vdtmDOB)

                If vdtmPensionDate > rdtmCheckDate Then
                    ReturnFemaleAndMaleRetirementDate = False
                End If
            ElseIf CDate2Julian(vdtmDOB) > CDate2Julian("05/04/1968") Then
                ' The 66 year rule uses a strict greater-than, as in the women's branch, so a
                ' pension date on the 66th birthday gives False.
                rdtmCheckDate = DateAdd(DateInterval.Year, 66, vdtmDOB)

                If Not vdtmPensionDate > rdtmCheckDate Then
                    ReturnFemaleAndMaleRetirementDate = False
                End If
            ElseIf CDate2Julian(vdtmDOB) >= CDate2Julian("06/12/1953") And CDate2Julian(vdtmDOB) < CDate2Julian("05/04/1968") Then
                'Retirement currently stands at 66 for employees born b/w 6th April 1953 to 5th April 1968.
                'Check for all the dates below and see if there is retirement fix age

                Dim blnSwitch As Boolean = True

                'This will allow us to check ranges without duplicating code!
                Select Case blnSwitch
                    ' These rows repeat the women's rows for DOBs from 06/12/1953 to 05/10/1954. A
                    ' later DOB in this range, up to 05/04/1968, uses the 66 year rule.
                    Case (vdtmDOB >= "06/12/1953") And (vdtmDOB <= "05/01/1954") And (vdtmPensionDate >= "06/03/2019")
                        ' blnSwitch is True, so Select Case picks the first Case whose Boolean
                        ' expression is True, exactly as Select Case True does. As in the women's
                        ' table, a pension date equal to the row's threshold passes.
                        rdtmCheckDate = "06/03/2019"
                    Case (vdtmDOB >= "06/01/1954") And (vdtmDOB <= "05/02/1954") And (vdtmPensionDate >= "06/05/2019")
                        rdtmCheckDate = "06/05/2019"
                    Case (vdtmDOB >= "06/02/1954") And (vdtmDOB <= "05/03/1954") And (vdtmPensionDate >= "06/07/2019")
                        rdtmCheckDate = "06/07/2019"
                    Case (vdtmDOB >= "06/03/1954") And (vdtmDOB <= "05/04/1954") And (vdtmPensionDate >= "06/09/2019")
                        rdtmCheckDate = "06/09/2019"
                    Case (vdtmDOB >= "06/04/1954") And (vdtmDOB <= "05/05/1954") And (vdtmPensionDate >= "06/11/2019")
                        rdtmCheckDate = "06/11/2019"

                    Case (vdtmDOB >= "06/05/1954") And (vdtmDOB <= "05/06/1954") And (vdtmPensionDate >= "06/01/2020")
                        rdtmCheckDate = "06/01/2020"
                    Case (vdtmDOB >= "06/06/1954") And (vdtmDOB <= "05/07/1954") And (vdtmPensionDate >= "06/03/2020")
                        rdtmCheckDate = "06/03/2020"
                    Case (vdtmDOB >= "06/07/1954") And (vdtmDOB <= "05/08/1954") And (vdtmPensionDate >= "06/05/2020")
                        rdtmCheckDate = "06/05/2020"
                    Case (vdtmDOB >= "06/08/1954") And (vdtmDOB <= "05/09/1954") And (vdtmPensionDate >= "06/07/2020")
                        rdtmCheckDate = "06/07/2020"
                    Case (vdtmDOB >= "06/09/1954") And (vdtmDOB <= "05/10/1954") And (vdtmPensionDate >= "06/09/2020")
                        rdtmCheckDate = "06/09/2020"
                    ' Placed after the rows, so the rows are tried first; their bands end on
                    ' 05/10/1954, so only later DOBs reach this Case. For DOB 15/03/1960 the check
                    ' date is 15/03/2026, and a pension date of 16/03/2026 keeps True.
                    Case vdtmDOB > "05/10/1954"
                        rdtmCheckDate = DateAdd(DateInterval.Year, 66, vdtmDOB)
                        If Not vdtmPensionDate > rdtmCheckDate Then ReturnFemaleAndMaleRetirementDate = False
                    ' Reached when the DOB falls in a row's band but the pension date is earlier
                    ' than that row's threshold. rdtmCheckDate keeps the caller's value here.
                    Case Else
                        'The person has to pass one of the above tests otherwise return false
                        ReturnFemaleAndMaleRetirementDate = False
                End Select

            ElseIf Not CDate2Julian(vdtmPensionDate) > CDate2Julian(DateAdd(DateInterval.Year, 66, vdtmDOB)) Then
                'For the ppl born outside the ranges apply 66 year retirement rule
                'if not greater than 66 then return false
                ReturnFemaleAndMaleRetirementDate = False
            End If

        End If

        ' Stops the normal path before the handler code below, which would otherwise run and call
        ' Raise with no error pending.
        Exit Function
ErrLabel:
        Dim Errs As ErrObject
        Errs = Err
        ' The comparison ignores case. An error whose source is "GALNETEC" is relabelled with this
        ' function's name, and any other source is passed on unchanged.
        If UCase(Errs.Source) = "GALNETEC" Then Errs.Source = "modMain.ReturnFemaleAndMaleRetirementDate"
        ' Raises the error again with the original number and description, so the caller's own
        ' handler sees the failure with the relabelled source when that applies.
        Errs.Raise(Err.Number, Errs.Source, Err.Description)
        Errs = Nothing

    End Function

#End Region

End Module
