' Builds the employee part of the company tree view and supports the levelled layout around it.
' PopulateTreeViewWithEmployees adds one node under a given parent node for each employee in a
' collection. Each node gets a pay-frequency and tax-period label, a status icon and status
' colours, and the node's name and tag carry the employee key. DetermineLevelsForTreeView turns
' the current company's division, department and location settings into up to three grouping
' levels. ExtractLevelsFromTag reads the level field and value pairs back out of a comma-separated
' tag, and GetFirstEmployeeNodeKey finds the key of the first leaf node. All four functions read
' shared settings from gobjGlobalData.CurrentCompany or CurrentEmployee, and on failure they
' re-raise the error instead of returning False.
Option Strict Off
Option Explicit On

Imports QPAYE1819.modGlobal
Imports GalneRen.modUtilities
Imports CYRITO.modEnumerations


Imports System.ComponentModel
Imports GalneRen.modReadIni
Imports GALNETEC.modStringUtilities
Imports GALNETEC.modGeneric

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Public Function PopulateTreeViewWithEmployees(ByRef rtvwCompany As System.Windows.Forms.TreeView, _
                                                ByVal rcolEmployeesForCompanys As CYRITO.clsEmployeesForCompanys, _
                                                ByVal vstrRelative As String, _
                                                ByVal vnodCurrent As System.Windows.Forms.TreeNode, _
                                                ByVal vintNumberOfEmployeesInCompany As Integer) As Boolean

        ' Returns true if ok

        Dim lintCount As Integer

        ' Starts as a detached node so that the visibility checks after the loop always have an
        ' object, even when the collection is empty; after the loop it holds the last employee
        ' node added.
        Dim lNodeNew As New TreeNode
        Dim lEmployeeForCompany As CYRITO.clsEmployeesForCompany

        Dim lstrTitle As String = ""
        Dim lstrSurname As String = ""
        Dim lstrNameText As String = ""
        Dim lstrPayFrequency As String = ""
        Dim lstrStaffNo As String = ""
        Dim lintImageIndex As Integer
        Dim lintStatus As Integer
        Dim lstrPreviousPayMethod As String

        On Error GoTo PopulateTreeViewWithEmployees_Error

        With rtvwCompany

            If rcolEmployeesForCompanys.Count > 0 Then

                ' The collection is indexed from 1, so the loop runs from 1 to Count inclusive.
                For lintCount = 1 To rcolEmployeesForCompanys.Count
                    lEmployeeForCompany = rcolEmployeesForCompanys.Item(lintCount)

                    With lEmployeeForCompany
                        'Display full forenames or initials only
                        If (.Forenames <> "") Then
                            If gobjGlobalData.CurrentCompany.DisplayForenames Then
                                lstrSurname = .Surname & ", " & .Forenames
                            Else
                                lstrSurname = .Surname & ", " & GetInitialsFromName(.Forenames)
                            End If
                        Else
                            lstrSurname = .Surname
                        End If

                        ' A LastTaxWM of 0 or -1 is treated as no tax period yet, so the start
                        ' period is used instead, padded to two digits: StartPayWM 7 gives "0" &
                        ' "07" → "07", and 12 gives "0012" → "12".
                        If (.LastTaxWM = 0) Or (.LastTaxWM = -1) Then
                            If .StartPayWM > 0 Then
                                lstrPreviousPayMethod = RightString("00" & .StartPayWM, 2)
                            Else
                                lstrPreviousPayMethod = "00"
                            End If
                        Else
                            ' Weekly-type employees whose last pay period trails their last tax
                            ' period show both as a range, e.g. LastPayWM 3 and LastTaxWM 5 give
                            ' "03 - 05"; these frequency comparisons are exact and case-sensitive,
                            ' unlike the UCase test below.
                            If .LastPayWM < .LastTaxWM And _
                                (.PayFrequencyDescription <> "Monthly") And _
                                (.PayFrequencyDescription <> "Quarterly") And _
                                (.PayFrequencyDescription <> "Half-Yearly") And _
                                (.PayFrequencyDescription <> "Annual") _
                            Then
                                lstrPreviousPayMethod = RightString("00" & .LastPayWM, 2) & " - " & RightString("00" & .LastTaxWM, 2)
                            Else
                                lstrPreviousPayMethod = RightString("00" & .LastTaxWM, 2)
                            End If
                        End If

                        If .PayFrequencyDescription <> "" Then
                            ' The three weekly variants get fixed letters (W, T, F); every other
                            ' frequency uses its own first letter uppercased, so "Monthly" gives
                            ' "M", "Quarterly" gives "Q" and "Annual" gives "A".
                            Select Case UCase(.PayFrequencyDescription)
                                Case "WEEKLY", "2-WEEKLY", "4-WEEKLY"
                                    Select Case UCase(.PayFrequencyDescription)
                                        Case "WEEKLY"
                                            lstrPayFrequency = "W"
                                        Case "2-WEEKLY"
                                            lstrPayFrequency = "T"
                                        Case "4-WEEKLY"
                                            lstrPayFrequency = "F"
                                    End Select
                                Case Else
                                    lstrPayFrequency = UCase(LeftString(.PayFrequencyDescription, 1))
                            End Select
                        End If

                        ' Display order 0 puts the name before the staff number, e.g. "(M06)
                        ' Surname, Forenames (42)"; any other value puts the staff number first,
                        ' e.g. "(M06) (42) Surname, Forenames".
                        If gobjGlobalData.CurrentCompany.TreeViewDisplayOrder = 0 Then
                            lstrNameText = "(" & lstrPayFrequency & lstrPreviousPayMethod & ") " & lstrSurname
                            If .StaffNo <> "" Then
                                lstrNameText = lstrNameText & " (" & .StaffNo & ")"
                            End If
                        Else
                            If .StaffNo = "" Then
                                lstrStaffNo = ""
                            Else
                                lstrStaffNo = "(" & .StaffNo & ")"
                            End If
                            lstrNameText = "(" & lstrPayFrequency & lstrPreviousPayMethod & ") " & lstrStaffNo & " " & lstrSurname
                        End If

                        ' Only status 3 (BACS) and status 0 (unpaid) depend on FPSSubmitted; codes
                        ' 1 and 5 to 8 share the paid icon, and any unlisted code falls back to
                        ' image 0.
                        Select Case .LastPayStatus
                            Case 1, 5, 6, 7, 8
                                'Paid
                                lintImageIndex = 1
                            Case 2
                                'Bureau Processed
                                lintImageIndex = 2
                            Case 3
                                'BACS Processed
                                If .FPSSubmitted Then
                                    lintImageIndex = mint_RTI_ON
                                Else
                                    lintImageIndex = mint_RTI_OFF
                                End If
                            Case 0
                                'Unpaid
                                If .FPSSubmitted Then
                                    lintImageIndex = mint_RTI_UNPAID
                                Else
                                    lintImageIndex = 0
                                End If
                            Case Else
                                'unknown status
                                lintImageIndex = 0
                        End Select

                        ' The status text is compared case-insensitively. Any unrecognised text is
                        ' treated as Active (0), and the numbers chosen here drive the colour
                        ' Select further down, so Trade Dispute must stay 3 and Due to Leave 5.
                        Select Case UCase(.PayRollStatus)
                            Case UCase("Active")
                                lintStatus = 0
                            Case UCase("On-hold")
                                lintStatus = 1
                            Case UCase("Left")
                                lintStatus = 2
                            Case UCase("Due to Leave")
                                lintStatus = 5
                            Case UCase("Trade Dispute")
                                lintStatus = 3
                            Case UCase("Deceased")
                                lintStatus = 4
                            Case Else
                                lintStatus = 0
                        End Select


                    End With

                    ' The key "Emp" plus PKEmployee becomes the node's Name, which the
                    ' current-employee checks below compare against; the same image is used for
                    ' the selected and unselected states.
                    lNodeNew = vnodCurrent.Nodes.Add("Emp" & lEmployeeForCompany.PKEmployee, _
                                                    lstrNameText, _
                                                    lintImageIndex, _
                                                    lintImageIndex)

                    With lNodeNew
                        ' The tag keeps only the employee key, as a string, unlike level nodes
                        ' whose tags hold comma-separated level pairs.
                        .Tag = CStr(lEmployeeForCompany.PKEmployee)

                        'Check for notes and set appropriately
                        If ((Len(lEmployeeForCompany.Notes) > 1) Or (Len(lEmployeeForCompany.Notes) = 1 And lEmployeeForCompany.Notes <> " ")) And _
                           vintNumberOfEmployeesInCompany < 9000 Then

                            ' Bold marks an employee with notes: more than one character, or
                            ' exactly one character that is not a space. The rule applies only
                            ' when the company has fewer than 9000 employees, and the font comes
                            ' from the form's tvwCompany control rather than from the rtvwCompany
                            ' parameter.
                            .NodeFont = New Font(tvwCompany.Font.Name, tvwCompany.Font.Size, Drawing.FontStyle.Bold)

                        End If

                        ' Status 0 (Active) matches no case, so those nodes keep the tree's
                        ' default colours.
                        Select Case lintStatus
                            Case 1, 3
                                'On-hold and trade dispute employees - white on red
                                .ForeColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                                .BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                            Case 2, 4
                                'Left and deceased employees - black on yellow
                                .ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                                .BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFF)
                            Case 5
                                'Employees due to leave - black on orange
                                .ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                                .BackColor = System.Drawing.ColorTranslator.FromOle(&H80C0FF)
                        End Select

                        If lEmployeeForCompany.Subcontractor Then
                            ' Subcontractors are tested after the status colours, so on any of the
                            ' three status backgrounds their text is forced to black, overriding
                            ' the white set for on-hold and trade-dispute employees; on the
                            ' default background their text is the OLE colour &H80.
                            If .BackColor = System.Drawing.ColorTranslator.FromOle(&HFF) Or _
                               .BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFF) Or _
                               .BackColor = System.Drawing.ColorTranslator.FromOle(&H80C0FF) Then
                                .ForeColor = System.Drawing.Color.Black
                            Else
                                .ForeColor = System.Drawing.ColorTranslator.FromOle(&H80)
                            End If
                        End If

                    End With

                    'Ensure new current employee is visible
                    If Not gobjGlobalData.CurrentEmployee Is Nothing Then
                        ' Scrolls the tree and expands the parent nodes so that the current
                        ' employee's node shows as soon as it is added.
                        If "Emp" & gobjGlobalData.CurrentEmployee.PKEmployee = lNodeNew.Name Then

                            lNodeNew.EnsureVisible()

                        End If
                    End If

                Next

            End If

            ' lNodeNew is the last employee added here, so with AlwaysExpandDisplayTree set the
            ' new branch is opened down to its final entry.
            If gobjGlobalData.CurrentCompany.AlwaysExpandDisplayTree Then
                ' Company employees not too many
                lNodeNew.EnsureVisible()
            Else
                ' Too many employees.
                ' Remember if the current employee is in the new branch.
                ' If so make it visible otherwise just expand the higher level node
                If Not gobjGlobalData.CurrentEmployee Is Nothing Then
                    If "Emp" & gobjGlobalData.CurrentEmployee.PKEmployee = lNodeNew.Name Then

                        lNodeNew.EnsureVisible()

                    End If
                End If
            End If


        End With

        ' Success is reported only by reaching this line; any failure leaves through the handler
        ' below and re-raises, so callers never receive False.
        PopulateTreeViewWithEmployees = True
        Exit Function

' A Source of "GALNETEC" (compared case-insensitively) is replaced with the qualified method name
' before re-raising, so the caller can tell which routine failed; any other source is passed on
' unchanged.
PopulateTreeViewWithEmployees_Error:

        With Err
            'The following code ensures that the source property is set

            If UCase(.Source) = "GALNETEC" Then

                .Source = "frmMain.PopulateTreeViewWithEmployees"

            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    Public Function DetermineLevelsForTreeView(ByRef rblnUseLevels As Boolean, _
                                               ByRef rlngLevel1 As clsQTACBL.qgDisplayLevelsEnum, _
                                               ByRef rlngLevel2 As clsQTACBL.qgDisplayLevelsEnum, _
                                               ByRef rlngLevel3 As clsQTACBL.qgDisplayLevelsEnum, _
                                               ByRef rblnLevel1 As Boolean, _
                                               ByRef rblnLevel2 As Boolean, _
                                               ByRef rblnLevel3 As Boolean) As Boolean


        'Returns true if ok

        Dim lobjCurrentCompany As CYRITO.clsCompany

        On Error GoTo DetermineLevels_Error

        lobjCurrentCompany = gobjGlobalData.CurrentCompany

        ' Levels are used when at least one of the three ViewBy settings is non-zero.
        With lobjCurrentCompany

            'Check if the company is set to display hierarchy of levels, i.e. not one employee to level, more levels etc 
            If .ViewByDivision = 0 And .ViewByDepartment = 0 And .ViewByLocation = 0 Then
                rblnUseLevels = False
            Else
                rblnUseLevels = True
            End If

        End With

        ' When levels are not used, the level and flag arguments are left as the caller passed
        ' them, because they are ByRef and never assigned on that path.
        If rblnUseLevels Then

            ' Every level is reset to None first, so a position that no setting claims reads as
            ' None.
            rlngLevel1 = clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelNone
            rlngLevel2 = clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelNone
            rlngLevel3 = clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelNone

            With lobjCurrentCompany

                ' Each ViewBy setting gives the level position (1 to 3) for its field, and values
                ' outside 1 to 3 place nothing. If two settings claim the same position, the later
                ' Select wins, so Location beats Department and Department beats Division; for
                ' example, division 1 and department 1 give Level1 = Department.
                Select Case .ViewByDivision

                    Case 1
                        rlngLevel1 = clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelDivision

                    Case 2
                        rlngLevel2 = clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelDivision

                    Case 3
                        rlngLevel3 = clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelDivision

                End Select

                Select Case .ViewByDepartment

                    Case 1
                        rlngLevel1 = clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelDepartment

                    Case 2
                        rlngLevel2 = clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelDepartment

                    Case 3
                        rlngLevel3 = clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelDepartment

                End Select

                Select Case .ViewByLocation

                    Case 1
                        rlngLevel1 = clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelLocation

                    Case 2
                        rlngLevel2 = clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelLocation

                    Case 3
                        rlngLevel3 = clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelLocation

                End Select

                ' The flags only mirror whether each level was assigned. For example,
                ' ViewByLocation 2 alone gives Level2 = Location with the flags False, True,
                ' False, so level 1 can be unused even when rblnUseLevels is True.
                If rlngLevel1 <> clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelNone Then
                    rblnLevel1 = True
                Else
                    rblnLevel1 = False
                End If

                If rlngLevel2 <> clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelNone Then
                    rblnLevel2 = True
                Else
                    rblnLevel2 = False
                End If

                If rlngLevel3 <> clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelNone Then
                    rblnLevel3 = True
                Else
                    rblnLevel3 = False
                End If


            End With

        End If

        ' Releases the local reference to the company.
        lobjCurrentCompany = Nothing

        DetermineLevelsForTreeView = True
        Exit Function

DetermineLevels_Error:

        With Err
            'The following code ensures that the source property is set

            If UCase(.Source) = "GALNETEC" Then

                .Source = "frmMain.DetermineLevelsForTreeView"

            End If

            ' Same source rewrite as the handler in PopulateTreeViewWithEmployees.
            .Raise(Err.Number, .Source, Err.Description)
        End With


    End Function

    Public Function ExtractLevelsFromTag(ByVal vstrTag As String, _
                                         ByRef rlngWhereLevel1Field As clsQTACBL.qgDisplayLevelsEnum, _
                                         ByRef rlngWhereLevel1Value As Integer, _
                                         ByRef rlngWhereLevel2Field As clsQTACBL.qgDisplayLevelsEnum, _
                                         ByRef rlngWhereLevel2Value As Integer, _
                                         ByRef rlngWhereLevel3Field As clsQTACBL.qgDisplayLevelsEnum, _
                                         ByRef rlngWhereLevel3Value As Integer _
                                         ) As Boolean
        'Returns true if ok

        Dim lintPosition As Integer
        Dim lintCount As Integer


        On Error GoTo ErrHandler
        ' The tag is read as six comma-terminated integers in the order field1, value1, field2,
        ' value2, field3, value3. For example, "1,5,2,9,0,0," gives field 1 value 5, field 2 value
        ' 9 and field 0 value 0.
        For lintCount = 1 To 6
            lintPosition = InStr(1, vstrTag, ",")
            ' Only text before a comma is parsed, so the sixth value needs a trailing comma to be
            ' read; once the commas run out, the remaining arguments keep whatever values the
            ' caller passed in.
            If lintPosition > 0 Then
                Select Case lintCount
                    Case 1
                        ' An empty or non-numeric piece makes CInt fail, which goes to the handler
                        ' and is re-raised to the caller; the number is assigned to the enum
                        ' argument by implicit conversion under Option Strict Off.
                        rlngWhereLevel1Field = CInt(LeftString(vstrTag, lintPosition - 1))
                    Case 2
                        rlngWhereLevel1Value = CInt(LeftString(vstrTag, lintPosition - 1))
                    Case 3
                        rlngWhereLevel2Field = CInt(LeftString(vstrTag, lintPosition - 1))
                    Case 4
                        rlngWhereLevel2Value = CInt(LeftString(vstrTag, lintPosition - 1))
                    Case 5
                        rlngWhereLevel3Field = CInt(LeftString(vstrTag, lintPosition - 1))
                    Case 6
                        rlngWhereLevel3Value = CInt(LeftString(vstrTag, lintPosition - 1))
                End Select
                ' Drops the piece just read and its comma, so the next pass finds the following
                ' comma at the start of the remaining text.
                vstrTag = Mid(vstrTag, lintPosition + 1)

            End If
        Next

        ExtractLevelsFromTag = True
        Exit Function

ErrHandler:

        With Err
            'The following code ensures that the source property is set

            If UCase(.Source) = "GALNETEC" Then

                .Source = "frmMain.ExtractLevelsFromTag"

            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    Public Function GetFirstEmployeeNodeKey(ByRef rtvwCompany As TreeView) As String

        ' Copes with branches with no employees as when the company records a large number
        ' of employees the lower level nodes are not populated until opened.

        ' Locates the first employee node (all employees are at the lowest level)

        Dim lNode As System.Windows.Forms.TreeNode
        Dim lstrKey As String = ""

        On Error GoTo GetFirstEmployeeNodeKey_Error

        ' Defaulted this function to return the first Company Node key.
        ' With recent changes to display levels below the company any time
        ' a level 2 is Blank there is a problem as if the first level 2 node.Nodes(1)
        ' is blank then the function returns "" and when RefreshTreeview Sub calls this function
        ' the tvwcompany is removed.

        With rtvwCompany
            ' An empty tree makes Nodes(0) fail, which is re-raised through the handler rather
            ' than returning an empty key.
            lNode = .Nodes(0)

            ' Descends by first child until a node has no children. A level node whose branch was
            ' never filled stops the descent too, so the key returned can belong to a level node
            ' and not always to an employee.
            Do While lNode.GetNodeCount(False) > 0
                lNode = lNode.FirstNode
            Loop

            ' The key is the node's Name, which for employee nodes is "Emp" plus the employee key
            ' set in PopulateTreeViewWithEmployees.
            lstrKey = lNode.Name
        End With

        GetFirstEmployeeNodeKey = lstrKey
        Exit Function

GetFirstEmployeeNodeKey_Error:

        With Err
            'The following code ensures that the source property is set

            If UCase(.Source) = "GALNETEC" Then

                ' Same source rewrite as the other handlers, naming this function.
                .Source = "frmMain.GetFirstEmployeeNodeKey"

            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

End Class
