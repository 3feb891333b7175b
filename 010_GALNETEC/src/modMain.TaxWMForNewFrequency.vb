' Converts a running pay-period counter from one pay frequency to another, so that the counter
' carries on from an equivalent point in the year. SetNewTaxWM branches first on the old
' frequency, then on the new one. It then maps the counter either through fixed bands or by
' rounding up to the next period boundary. The frequency text is upper-cased in place before
' matching, and a counter of zero yields zero on every route. Runtime errors are re-raised to the
' caller rather than handled here.
Option Strict Off
Option Explicit On

Imports CYRITO.DataInterface
Imports VALRAVAN
Imports VALDEVEL.DataInterface
Imports TelreNia
Imports GalneRen.clsStartup

Partial Module modMain
    ''' <summary>
    ''' The function name is the return variable, and every matched path assigns it. Any combination
    ''' that no Case below matches leaves the Integer default of 0. Examples are WEEKLY to WEEKLY,
    ''' QUARTERLY to QUARTERLY, an unrecognised frequency, or WEEKLY to MONTHLY with a counter of
    ''' 54. All three arguments are ByRef: the UCase calls below rewrite the caller's frequency
    ''' variables, while lngCurrentTaxWM is only read.
    ''' </summary>
    Public Function SetNewTaxWM(ByRef lngCurrentTaxWM As Integer, ByRef strOldPayFrequency As String, ByRef strNewPayFrequency As String) As Integer
' Any runtime error jumps to Err_Handler, which re-raises it, so the caller never gets a
' half-computed counter back as a normal result.
On Error GoTo Err_Handler

    ' Upper-casing lets the Case labels match whatever capitalisation the caller used. The text
    ' must otherwise match exactly, including the hyphen in "2-WEEKLY".
    strOldPayFrequency = UCase(strOldPayFrequency)
    strNewPayFrequency = UCase(strNewPayFrequency)
    Select Case strOldPayFrequency

        Case "WEEKLY"

            Select Case strNewPayFrequency

                Case "MONTHLY"

                    ' Weeks are banded four or five at a time into a month number one above the
                    ' band's position. For example, week 10 falls in 9 To 13 and becomes 4. Weeks
                    ' 44 to 53 are all capped at 12.
                    Select Case lngCurrentTaxWM

                        Case 0
                            SetNewTaxWM = 0

                        Case 1 To 4
                            SetNewTaxWM = 2

                        Case 5 To 8
                            SetNewTaxWM = 3

                        Case 9 To 13
                            SetNewTaxWM = 4

                        Case 14 To 17
                            SetNewTaxWM = 5

                        Case 18 To 21
                            SetNewTaxWM = 6

                        Case 22 To 26
                            SetNewTaxWM = 7

                        Case 27 To 30
                            SetNewTaxWM = 8

                        Case 31 To 35
                            SetNewTaxWM = 9

                        Case 36 To 39
                            SetNewTaxWM = 10

                        Case 40 To 43
                            SetNewTaxWM = 11

                        Case 44 To 47
                            SetNewTaxWM = 12

                        ' The last band runs to 53. A larger week matches no Case and returns 0.
                        Case 48 To 53
                            SetNewTaxWM = 12

                    End Select

                Case "2-WEEKLY"

                    If lngCurrentTaxWM = 0 Then
                        SetNewTaxWM = 0
                    Else
                        ' Rounds down to an even week and adds two, landing on the next 2-weekly
                        ' boundary strictly after the current week. Week 5 gives Int(2.5)*2+2 = 6,
                        ' and week 6 gives 3*2+2 = 8.
                        SetNewTaxWM = (Int(lngCurrentTaxWM / 2) * 2) + 2

                    End If

                Case "4-WEEKLY"

                    If lngCurrentTaxWM = 0 Then
                        SetNewTaxWM = 0
                    Else
                        ' Same rounding with a step of four. Week 5 gives Int(1.25)*4+4 = 8, and
                        ' week 8 gives 2*4+4 = 12, so an exact multiple still moves on a full four
                        ' weeks.
                        SetNewTaxWM = (Int(lngCurrentTaxWM / 4) * 4) + 4

                    End If

                Case "QUARTERLY"

                    ' Quarters are 13 weeks long, and the result is the month number that ends the
                    ' quarter the week falls in. For example, week 27 gives 9.
                    Select Case lngCurrentTaxWM

                        Case 0
                            SetNewTaxWM = 0

                        Case 1 To 13
                            SetNewTaxWM = 3

                        Case 14 To 26
                            SetNewTaxWM = 6

                        Case 27 To 39
                            SetNewTaxWM = 9

                        Case 40 To 53
                            SetNewTaxWM = 12

                    End Select

                Case "HALF-YEARLY"

                    ' Half-yearly results are 6 or 12, split at week 26.
                    Select Case lngCurrentTaxWM

                        Case 0
                            SetNewTaxWM = 0

                        Case 1 To 26
                            SetNewTaxWM = 6

                        Case 27 To 53
                            SetNewTaxWM = 12

                    End Select

                Case "ANNUAL"

                    ' Case Else has no range check, so any non-zero week, even one outside 1 to
                    ' 53, gives 12.
                    Select Case lngCurrentTaxWM

                        Case 0
                            SetNewTaxWM = 0

                        Case Else
                            SetNewTaxWM = 12

                    End Select

            End Select

        Case "2-WEEKLY"

            Select Case strNewPayFrequency

                Case "MONTHLY"

                    ' This table repeats the weekly one except for the last band, which reaches
                    ' 54. That matches the largest 2-weekly counter this function produces: 52
                    ' rounded up by the 2-weekly step further down.
                    Select Case lngCurrentTaxWM

                        Case 0
                            SetNewTaxWM = 0

                        Case 1 To 4
                            SetNewTaxWM = 2

                        Case 5 To 8
                            SetNewTaxWM = 3

                        Case 9 To 13
                            SetNewTaxWM = 4

                        Case 14 To 17
                            SetNewTaxWM = 5

                        Case 18 To 21
                            SetNewTaxWM = 6

                        Case 22 To 26
                            SetNewTaxWM = 7

                        Case 27 To 30
                            SetNewTaxWM = 8

                        Case 31 To 35
                            SetNewTaxWM = 9

                        Case 36 To 39
                            SetNewTaxWM = 10

                        Case 40 To 43
                            SetNewTaxWM = 11

                        Case 44 To 47
                            SetNewTaxWM = 12

                        Case 48 To 54
                            SetNewTaxWM = 12

                    End Select

                Case "WEEKLY"

                    If lngCurrentTaxWM = 0 Then
                        SetNewTaxWM = 0
                    Else

                        ' Moves to the following week, so 2-weekly week 6 becomes weekly 7. A
                        ' result of 54 or more is refused, so weeks 53 and 54 come back unchanged.
                        If lngCurrentTaxWM + 1 < 54 Then
                            SetNewTaxWM = lngCurrentTaxWM + 1
                        Else
                            SetNewTaxWM = lngCurrentTaxWM

                        End If

                    End If

                Case "4-WEEKLY"

                    If lngCurrentTaxWM = 0 Then
                        SetNewTaxWM = 0
                    Else

                        ' Tests for an exact multiple of four by comparing the Double quotient
                        ' with its Int. A multiple moves on four weeks (8 becomes 12); any other
                        ' week moves on two (6 becomes 8, 10 becomes 12).
                        If lngCurrentTaxWM / 4 = Int(lngCurrentTaxWM / 4) Then
                            SetNewTaxWM = lngCurrentTaxWM + 4
                        Else
                            SetNewTaxWM = lngCurrentTaxWM + 2

                        End If

                    End If

                Case "QUARTERLY"

                    Select Case lngCurrentTaxWM

                        Case 0
                            SetNewTaxWM = 0

                        Case 1 To 13
                            SetNewTaxWM = 3

                        Case 14 To 26
                            SetNewTaxWM = 6

                        Case 27 To 39
                            SetNewTaxWM = 9

                        ' The top bands here and for HALF-YEARLY end at 54, the same ceiling as
                        ' the 2-WEEKLY to MONTHLY table.
                        Case 40 To 54
                            SetNewTaxWM = 12

                    End Select

                Case "HALF-YEARLY"

                    Select Case lngCurrentTaxWM

                        Case 0
                            SetNewTaxWM = 0

                        Case 1 To 26
                            SetNewTaxWM = 6

                        Case 27 To 54
                            SetNewTaxWM = 12

                    End Select

                Case "ANNUAL"

                    Select Case lngCurrentTaxWM

                        Case 0
                            SetNewTaxWM = 0

                        Case Else
                            SetNewTaxWM = 12

                    End Select

            End Select

        Case "4-WEEKLY"

            Select Case strNewPayFrequency

                Case "MONTHLY"

                    Select Case lngCurrentTaxWM

                        Case 0
                            SetNewTaxWM = 0

                        Case 1 To 4
                            SetNewTaxWM = 2

                        Case 5 To 8
                            SetNewTaxWM = 3

                        Case 9 To 13
                            SetNewTaxWM = 4

                        Case 14 To 17
                            SetNewTaxWM = 5

                        Case 18 To 21
                            SetNewTaxWM = 6

                        Case 22 To 26
                            SetNewTaxWM = 7

                        Case 27 To 30
                            SetNewTaxWM = 8

                        Case 31 To 35
                            SetNewTaxWM = 9

                        Case 36 To 39
                            SetNewTaxWM = 10

                        Case 40 To 43
                            SetNewTaxWM = 11

                        Case 44 To 47
                            SetNewTaxWM = 12

                        ' From a 4-WEEKLY source the top bands extend to 56, the largest value the
                        ' 4-weekly rounding below produces (52 rounded up to 56).
                        Case 48 To 56
                            SetNewTaxWM = 12

                    End Select

                Case "WEEKLY"

                    If lngCurrentTaxWM = 0 Then
                        SetNewTaxWM = 0
                    Else

                        ' Same one-week step as from 2-WEEKLY, but the ceiling is 56, so weeks 55
                        ' and 56 come back unchanged.
                        If lngCurrentTaxWM + 1 < 56 Then
                            SetNewTaxWM = lngCurrentTaxWM + 1
                        Else
                            SetNewTaxWM = lngCurrentTaxWM

                        End If

                    End If

                Case "2-WEEKLY"

                    If lngCurrentTaxWM = 0 Then
                        SetNewTaxWM = 0
                    Else
                        ' Adds two weeks with no rounding or upper limit. Week 8 becomes 10, and
                        ' week 56 becomes 58.
                        SetNewTaxWM = lngCurrentTaxWM + 2

                    End If

                Case "QUARTERLY"

                    Select Case lngCurrentTaxWM

                        Case 0
                            SetNewTaxWM = 0

                        Case 1 To 13
                            SetNewTaxWM = 3

                        Case 14 To 26
                            SetNewTaxWM = 6

                        Case 27 To 39
                            SetNewTaxWM = 9

                        Case 40 To 56
                            SetNewTaxWM = 12

                    End Select

                Case "HALF-YEARLY"

                    Select Case lngCurrentTaxWM

                        Case 0
                            SetNewTaxWM = 0

                        Case 1 To 26
                            SetNewTaxWM = 6

                        Case 27 To 56
                            SetNewTaxWM = 12

                    End Select

                Case "ANNUAL"

                    Select Case lngCurrentTaxWM

                        Case 0
                            SetNewTaxWM = 0

                        Case Else
                            SetNewTaxWM = 12

                    End Select

            End Select

        Case "MONTHLY"

            Select Case strNewPayFrequency

                Case "WEEKLY", "2-WEEKLY", "4-WEEKLY"

                    ' Converts a month count to a week count from a fixed table: month 3 gives 14
                    ' and month 12 gives 52. A month outside 0 to 12 matches nothing and leaves 0.
                    Select Case lngCurrentTaxWM

                        Case 0
                            SetNewTaxWM = 0

                        Case 1
                            SetNewTaxWM = 5

                        Case 2
                            SetNewTaxWM = 9

                        Case 3
                            SetNewTaxWM = 14

                        Case 4
                            SetNewTaxWM = 18

                        Case 5
                            SetNewTaxWM = 22

                        Case 6
                            SetNewTaxWM = 27

                        Case 7
                            SetNewTaxWM = 31

                        Case 8
                            SetNewTaxWM = 36

                        Case 9
                            SetNewTaxWM = 40

                        Case 10
                            SetNewTaxWM = 44

                        Case 11
                            SetNewTaxWM = 48

                        Case 12
                            SetNewTaxWM = 52

                    End Select

                    ' The week from the table is rounded up to the target step only for 2-WEEKLY
                    ' and 4-WEEKLY. WEEKLY keeps the table value as it is.
                    Select Case strNewPayFrequency

                        Case "2-WEEKLY"

                            ' With Option Strict Off the Integer acts as a Boolean that is true
                            ' when non-zero, so a zero result skips the rounding and stays 0.
                            ' Month 1 gives week 5, then Int(2.5)*2+2 = 6.
                            If SetNewTaxWM Then
                                SetNewTaxWM = (Int(SetNewTaxWM / 2) * 2) + 2
                            End If

                        Case "4-WEEKLY"

                            If SetNewTaxWM Then
                                ' Month 3 gives week 14, then Int(3.5)*4+4 = 16. Month 12 gives
                                ' 52, then 13*4+4 = 56.
                                SetNewTaxWM = (Int(SetNewTaxWM / 4) * 4) + 4
                            End If

                    End Select

                ' Monthly to monthly is the only same-frequency pair that returns the counter
                ' unchanged.
                Case "MONTHLY"

                    SetNewTaxWM = lngCurrentTaxWM

                Case Else

                    ' This inner Select tests the same value again for the remaining targets.
                    ' QUARTERLY, HALF-YEARLY and ANNUAL are handled; any other text leaves 0.
                    Select Case strNewPayFrequency

                        Case "QUARTERLY"

                            Select Case lngCurrentTaxWM

                                Case 0
                                    SetNewTaxWM = 0

                                ' Months round up to a quarter end, but a month that already ends
                                ' a quarter moves to the next one. Month 2 gives 3, month 3 gives
                                ' 6, and month 12 stays 12.
                                Case 1 To 2
                                    SetNewTaxWM = 3

                                Case 3 To 5
                                    SetNewTaxWM = 6

                                Case 6 To 8
                                    SetNewTaxWM = 9

                                Case 9 To 12
                                    SetNewTaxWM = 12

                            End Select

                        Case "HALF-YEARLY"

                            Select Case lngCurrentTaxWM

                                Case 0
                                    SetNewTaxWM = 0

                                ' Months 1 to 6 give 6 and months 7 to 12 give 12. Unlike the
                                ' quarterly bands, month 6 therefore stays 6.
                                Case 1 To 6
                                    SetNewTaxWM = 6

                                Case 7 To 12
                                    SetNewTaxWM = 12

                            End Select

                        Case "ANNUAL"

                            Select Case lngCurrentTaxWM

                                Case 0
                                    SetNewTaxWM = 0

                                Case Else
                                    SetNewTaxWM = 12

                            End Select

                    End Select

            End Select

        Case "QUARTERLY"

            Select Case strNewPayFrequency

                Case "WEEKLY", "2-WEEKLY", "4-WEEKLY"

                    ' Each quarter becomes a multiple of 13 weeks, and the step rounding below may
                    ' then raise it. Month 2 gives 13, which becomes Int(6.5)*2+2 = 14 for
                    ' 2-WEEKLY and Int(3.25)*4+4 = 16 for 4-WEEKLY.
                    Select Case lngCurrentTaxWM

                        Case 0
                            SetNewTaxWM = 0

                        Case 1 To 3
                            SetNewTaxWM = 13

                        Case 4 To 6
                            SetNewTaxWM = 26

                        Case 7 To 9
                            SetNewTaxWM = 39

                        Case 10 To 12
                            SetNewTaxWM = 52

                    End Select

                    Select Case strNewPayFrequency

                        Case "2-WEEKLY"

                            If SetNewTaxWM Then
                                SetNewTaxWM = (Int(SetNewTaxWM / 2) * 2) + 2
                            End If

                        Case "4-WEEKLY"

                            If SetNewTaxWM Then
                                SetNewTaxWM = (Int(SetNewTaxWM / 4) * 4) + 4
                            End If

                    End Select

                Case "MONTHLY"

                    ' Only the quarter-end values 0, 3, 6, 9 and 12 are recognised. Each moves to
                    ' the following month except 12, which stays 12. Any other value, such as 4,
                    ' returns 0.
                    Select Case lngCurrentTaxWM

                        Case 0
                            SetNewTaxWM = 0

                        Case 3
                            SetNewTaxWM = 4

                        Case 6
                            SetNewTaxWM = 7

                        Case 9
                            SetNewTaxWM = 10

                        Case 12
                            SetNewTaxWM = 12

                    End Select

                Case "HALF-YEARLY"

                    ' Quarter value 3 becomes 6; 6, 9 and 12 all become 12. Any other value
                    ' returns 0.
                    Select Case lngCurrentTaxWM

                        Case 0
                            SetNewTaxWM = 0

                        Case 3
                            SetNewTaxWM = 6

                        Case 6, 9, 12
                            SetNewTaxWM = 12

                    End Select

                Case "ANNUAL"

                    Select Case lngCurrentTaxWM

                        Case 0
                            SetNewTaxWM = 0

                        Case Else
                            SetNewTaxWM = 12

                    End Select

            End Select

        Case "HALF-YEARLY"

            Select Case strNewPayFrequency

                Case "WEEKLY", "2-WEEKLY", "4-WEEKLY"

                    ' Only 0, 6 and 12 are recognised. 6 becomes 26 weeks, which the rounding
                    ' below turns into 28 for both 2-WEEKLY and 4-WEEKLY. 12 becomes 52, giving 54
                    ' or 56.
                    Select Case lngCurrentTaxWM

                        Case 0
                            SetNewTaxWM = 0

                        Case 6
                            SetNewTaxWM = 26

                        Case 12
                            SetNewTaxWM = 52

                    End Select

                    Select Case strNewPayFrequency

                        Case "2-WEEKLY"

                            If SetNewTaxWM Then
                                SetNewTaxWM = (Int(SetNewTaxWM / 2) * 2) + 2
                            End If

                        Case "4-WEEKLY"

                            If SetNewTaxWM Then
                                SetNewTaxWM = (Int(SetNewTaxWM / 4) * 4) + 4
                            End If

                    End Select

                Case "MONTHLY"

                    ' Half-year 6 moves to month 7 and 12 stays 12. Any other counter returns 0.
                    Select Case lngCurrentTaxWM

                        Case 0
                            SetNewTaxWM = 0

                        Case 6
                            SetNewTaxWM = 7

                        Case 12
                            SetNewTaxWM = 12

                    End Select

                Case "QUARTERLY"

                    ' Half-year 6 becomes quarter value 9 and 12 stays 12. Any other counter
                    ' returns 0.
                    Select Case lngCurrentTaxWM

                        Case 0
                            SetNewTaxWM = 0

                        Case 6
                            SetNewTaxWM = 9

                        Case 12
                            SetNewTaxWM = 12

                    End Select

                Case "ANNUAL"

                    Select Case lngCurrentTaxWM

                        Case 0
                            SetNewTaxWM = 0

                        Case Else
                            SetNewTaxWM = 12

                    End Select

            End Select

        Case "ANNUAL"

            Select Case strNewPayFrequency

                Case "WEEKLY", "2-WEEKLY", "4-WEEKLY"

                    ' Any non-zero annual counter becomes week 52. The rounding below then gives
                    ' 54 for 2-WEEKLY and 56 for 4-WEEKLY, the upper bounds the 2-WEEKLY and
                    ' 4-WEEKLY source branches above accept.
                    Select Case lngCurrentTaxWM

                        Case 0
                            SetNewTaxWM = 0

                        Case Else
                            SetNewTaxWM = 52

                    End Select

                    Select Case strNewPayFrequency

                        Case "2-WEEKLY"

                            If SetNewTaxWM Then
                                SetNewTaxWM = (Int(SetNewTaxWM / 2) * 2) + 2
                            End If

                        Case "4-WEEKLY"

                            If SetNewTaxWM Then
                                SetNewTaxWM = (Int(SetNewTaxWM / 4) * 4) + 4
                            End If

                    End Select

                ' Every non-zero annual counter becomes 12 for these targets. ANNUAL to ANNUAL is
                ' not listed and returns 0.
                Case "MONTHLY", "QUARTERLY", "HALF-YEARLY"

                    Select Case lngCurrentTaxWM

                        Case 0
                            SetNewTaxWM = 0

                        Case Else
                            SetNewTaxWM = 12

                    End Select

            End Select

    End Select

    ' Exit Function keeps the normal path from falling through into Err_Handler.
    Exit Function
Err_Handler:
    With Err
        ' Only a Source equal to "GALNETEC" in any case is relabelled with this function's name.
        ' Errors carrying any other Source keep it.
        If UCase(.Source) = "GALNETEC" Then
            .Source = "modMain.SetNewTaxWM"
        End If
        ' Re-raises with the original number and description, so every error that reaches the
        ' handler passes up to the caller.
        .Raise(Err.Number, .Source, Err.Description)
    End With

    End Function

End Module
