' Decides whether a person counts as retired on a given pension date, based on their date of birth
' and sex, and returns the answer as a Boolean. Births inside monthly bands are checked against a
' fixed earliest pension date for that band. Outside the bands, the pension date is compared with
' the 65th or 66th birthday. Women and men take separate branches but share the same ten bands for
' births from 06/12/1953 to 05/10/1954 and the same 29 February adjustment. Option Strict Off lets
' the quoted literals and the Left call on a Date convert implicitly, and the bands and the 29/02
' test line up only when the current culture reads dates day first.
Option Strict Off
Option Explicit On

Imports VALDEVEL.CPpl
Imports GALNETEC.ModVar
Imports System.Collections
Imports System.ComponentModel
Imports System.Web
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Outlook
Imports System.Reflection
Imports VALRAVAN.CBllCase
Imports VALRAVAN

Partial Module modMain

#Region "Generic Functions"

    ''' <summary>
    ''' Returns True when the pension date is on or after the band's threshold or, outside the
    ''' bands, strictly after the 65th or 66th birthday; otherwise it returns False. vdtmDOB is a
    ''' ByVal Date, so the 29 February shift below changes only the local copy, never the caller's
    ''' value.
    ''' </summary>
    Public Function IsRetired(ByVal vdtmDOB As Date, ByVal vdtmPensionDate As Date, ByVal vblnFemale As Boolean) As Boolean

        ' Any runtime error jumps to ErrHandler, which raises it again, so a failed check surfaces
        ' to the caller instead of returning a partial result.
        On Error GoTo ErrHandler

        ' This is the default result. Women born after 05/10/1954 fall to the Case Else below,
        ' which uses the age 66 rule.
        IsRetired = False

        '//Women: 04/06/1950 to 06/04/1953-established through Sex Discrimination legal case
        If vblnFemale Then
            ' Case clauses are tested top to bottom and the first match wins. Each literal is
            ' converted to a Date, so every To range includes both ends. The bands run from the
            ' 6th of one month to the 5th of the next, with no gap or overlap for dates at
            ' midnight.
            Select Case vdtmDOB
                ' Anyone born before 06/04/1950 is retired whatever the pension date is.
                Case Is < "06/04/1950"
                    IsRetired = True
                ' Each band first sets True, and the inner Select keeps it only when the pension
                ' date is on or after the band's threshold. For a birth on 20/04/1950, a pension
                ' date of 06/05/2010 stays True, while 05/05/2010 falls to Case Else and gives
                ' False.
                Case "06/04/1950" To "05/05/1950"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        ' An empty Case body does nothing, so matching it leaves the True set
                        ' above in place; Date.MaxValue makes the range open-ended.
                        Case "06/05/2010" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                ' From here each birth month moves the threshold two months later: 06/05/2010,
                ' then 06/07/2010, then 06/09/2010, and so on.
                Case "06/05/1950" To "05/06/1950"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/07/2010" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/06/1950" To "05/07/1950"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/09/2010" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/07/1950" To "05/08/1950"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/11/2010" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                ' The two-month step carries the threshold into the next year while the birth
                ' month stays in 1950, giving 06/01/2011 here after 06/11/2010.
                Case "06/08/1950" To "05/09/1950"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/01/2011" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/09/1950" To "05/10/1950"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/03/2011" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/10/1950" To "05/11/1950"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/05/2011" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/11/1950" To "05/12/1950"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/07/2011" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                ' A band can straddle a year end; this one runs from 06/12/1950 to 05/01/1951, and
                ' Date comparison handles the change of year without extra code.
                Case "06/12/1950" To "05/01/1951"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/09/2011" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/01/1951" To "05/02/1951"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/11/2011" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/02/1951" To "05/03/1951"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/01/2012" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/03/1951" To "05/04/1951"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/03/2012" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/04/1951" To "05/05/1951"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/05/2012" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/05/1951" To "05/06/1951"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/07/2012" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/06/1951" To "05/07/1951"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/09/2012" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/07/1951" To "05/08/1951"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/11/2012" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/08/1951" To "05/09/1951"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/01/2013" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/09/1951" To "05/10/1951"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/03/2013" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/10/1951" To "05/11/1951"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/05/2013" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/11/1951" To "05/12/1951"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/07/2013" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/12/1951" To "05/01/1952"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/09/2013" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/01/1952" To "05/02/1952"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/11/2013" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/02/1952" To "05/03/1952"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/01/2014" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/03/1952" To "05/04/1952"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/03/2014" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/04/1952" To "05/05/1952"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/05/2014" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/05/1952" To "05/06/1952"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/07/2014" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/06/1952" To "05/07/1952"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/09/2014" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/07/1952" To "05/08/1952"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/11/2014" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/08/1952" To "05/09/1952"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/01/2015" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/09/1952" To "05/10/1952"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/03/2015" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/10/1952" To "05/11/1952"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/05/2015" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/11/1952" To "05/12/1952"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/07/2015" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/12/1952" To "05/01/1953"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/09/2015" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/01/1953" To "05/02/1953"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/11/2015" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/02/1953" To "05/03/1953"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/01/2016" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/03/1953" To "05/04/1953"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/03/2016" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                ' From this band the threshold step widens to four months. It goes from 06/03/2016
                ' in the band before to 06/07/2016 here, then 06/11/2016 and 06/03/2017, and on to
                ' 06/11/2018 for births up to 05/12/1953.
                Case "06/04/1953" To "05/05/1953"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/07/2016" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/05/1953" To "05/06/1953"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/11/2016" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/06/1953" To "05/07/1953"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/03/2017" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/07/1953" To "05/08/1953"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/07/2017" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/08/1953" To "05/09/1953"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/11/2017" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/09/1953" To "05/10/1953"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/03/2018" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/10/1953" To "05/11/1953"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/07/2018" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/11/1953" To "05/12/1953"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/11/2018" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                ' Here the step returns to two months, starting at 06/03/2019. This band and the
                ' nine after it use exactly the thresholds of the men's bands further down.
                Case "06/12/1953" To "05/01/1954"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/03/2019" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/01/1954" To "05/02/1954"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/05/2019" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/02/1954" To "05/03/1954"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/07/2019" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/03/1954" To "05/04/1954"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/09/2019" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/04/1954" To "05/05/1954"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/11/2019" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/05/1954" To "05/06/1954"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/01/2020" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/06/1954" To "05/07/1954"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/03/2020" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/07/1954" To "05/08/1954"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/05/2020" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case "06/08/1954" To "05/09/1954"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/07/2020" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                ' This is the last band for women. A woman born on or after 06/10/1954 falls to
                ' the Case Else and uses the age 66 rule, with the same 29 February handling.
                Case "06/09/1954" To "05/10/1954"
                    IsRetired = True
                    Select Case vdtmPensionDate
                        Case "06/09/2020" To Date.MaxValue
                        Case Else
                            IsRetired = False
                    End Select
                Case Else
                    IsRetired = True
                    ' Left turns the Date into text in the current short date format, so this
                    ' matches a 29 February birth only when dates print day first. Moving the
                    ' birth to 1 March puts the anniversary on 1 March every year; without it,
                    ' DateAdd would land on 28 February in years that are not leap years.
                    If Left(vdtmDOB, 5) = "29/02" Then vdtmDOB = DateAdd(DateInterval.Day, 1, vdtmDOB)
                    ' The pension date must be strictly after the 66th birthday, compared through
                    ' CDate2Julian. For a birth on 10/10/1960 the birthday is 10/10/2026, so
                    ' 10/10/2026 gives False and 11/10/2026 gives True. A birth on 29/02/1964
                    ' becomes 01/03/1964, so the pension date must be after 01/03/2030.
                    If CDate2Julian(vdtmPensionDate) <= CDate2Julian(DateAdd(DateInterval.Year, 66, vdtmDOB)) Then
                        IsRetired = False
                    End If
            End Select
        End If

        'Men: 06/04/1953 to present-no legal precedent
        If vblnFemale = False Then
            ' Men start from True, and each branch below can only clear it.
            IsRetired = True
            ' Births before 06/12/1953 use the age 65 rule. This test and the ElseIf split the
            ' remaining births into the band range and the age 66 range, with no overlap between
            ' them.
            If CDate2Julian(vdtmDOB) < CDate2Julian("06/12/1953") Then
                If Left(vdtmDOB, 5) = "29/02" Then vdtmDOB = DateAdd(DateInterval.Day, 1, vdtmDOB)
                ' The comparison is strict here as well. A man born 15/03/1950 turns 65 on
                ' 15/03/2015, so a pension date of 15/03/2015 gives False and 16/03/2015 gives
                ' True.
                If CDate2Julian(vdtmPensionDate) <= CDate2Julian(DateAdd(DateInterval.Year, 65, vdtmDOB)) Then
                    IsRetired = False
                End If
            ElseIf CDate2Julian(vdtmDOB) >= CDate2Julian("06/12/1953") And CDate2Julian(vdtmDOB) < CDate2Julian("06/10/1954") Then
                ' These bands and thresholds repeat the women's bands from 06/12/1953 onward, so a
                ' man and a woman with the same birth date in this range get the same answer. Here
                ' True is already set before the Select rather than inside each band.
                Select Case vdtmDOB
                    Case "06/12/1953" To "05/01/1954"
                        Select Case vdtmPensionDate
                            ' A pension date on or after 06/03/2019 matches the empty Case and
                            ' keeps True; any earlier date clears it.
                            Case "06/03/2019" To Date.MaxValue
                            Case Else
                                IsRetired = False
                        End Select
                    Case "06/01/1954" To "05/02/1954"
                        Select Case vdtmPensionDate
                            Case "06/05/2019" To Date.MaxValue
                            Case Else
                                IsRetired = False
                        End Select
                    Case "06/02/1954" To "05/03/1954"
                        Select Case vdtmPensionDate
                            Case "06/07/2019" To Date.MaxValue
                            Case Else
                                IsRetired = False
                        End Select
                    Case "06/03/1954" To "05/04/1954"
                        Select Case vdtmPensionDate
                            Case "06/09/2019" To Date.MaxValue
                            Case Else
                                IsRetired = False
                        End Select
                    Case "06/04/1954" To "05/05/1954"
                        Select Case vdtmPensionDate
                            Case "06/11/2019" To Date.MaxValue
                            Case Else
                                IsRetired = False
                        End Select
                    Case "06/05/1954" To "05/06/1954"
                        Select Case vdtmPensionDate
                            Case "06/01/2020" To Date.MaxValue
                            Case Else
                                IsRetired = False
                        End Select
                    Case "06/06/1954" To "05/07/1954"
                        Select Case vdtmPensionDate
                            Case "06/03/2020" To Date.MaxValue
                            Case Else
                                IsRetired = False
                        End Select
                    Case "06/07/1954" To "05/08/1954"
                        Select Case vdtmPensionDate
                            Case "06/05/2020" To Date.MaxValue
                            Case Else
                                IsRetired = False
                        End Select
                    Case "06/08/1954" To "05/09/1954"
                        Select Case vdtmPensionDate
                            Case "06/07/2020" To Date.MaxValue
                            Case Else
                                IsRetired = False
                        End Select
                    ' This is the last band for men. Its upper end meets the ElseIf bound of
                    ' 06/10/1954, so any later birth goes to the Else branch.
                    Case "06/09/1954" To "05/10/1954"
                        Select Case vdtmPensionDate
                            Case "06/09/2020" To Date.MaxValue
                            Case Else
                                IsRetired = False
                        End Select
                End Select
            Else
                ' Men born on or after 06/10/1954 use the age 66 rule, with the same 29 February
                ' handling as above.
                If Left(vdtmDOB, 5) = "29/02" Then vdtmDOB = DateAdd(DateInterval.Day, 1, vdtmDOB)
                ' This is the same age 66 test as the women's Case Else. For a birth on 01/01/1960
                ' the 66th birthday is 01/01/2026, so the pension date must be 02/01/2026 or later
                ' to give True.
                If CDate2Julian(vdtmPensionDate) <= CDate2Julian(DateAdd(DateInterval.Year, 66, vdtmDOB)) Then
                    IsRetired = False
                End If
            End If
        End If

        ' Leaving here keeps a successful run from falling through into the handler and raising an
        ' error.
        Exit Function

ErrHandler:

        With Err
            ' Only a source equal to GALNETEC, in any letter case, is replaced with
            ' modMain.IsRetired, so the caller can see which routine failed; any other source
            ' passes through unchanged.
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.IsRetired"
            ' Raising again with the original number and description hands the error to the
            ' caller's own handler.
            .Raise(Err.Number, .Source, .Description)
        End With

    End Function

#End Region

End Module
