' Drives the pension uplift step of a multi-frame wizard on the main form. Navigation sets the
' shared FrameIndexNew and FrameIndex values and then calls EnableFrames to show the matching
' frame. Continuing stores the chosen uplift rate in the global data, requires at least one
' selected company and then runs the employee data checks. Unexpected errors are shown to the
' user, then the application tidies up and ends.
#Region " Imports "

Imports ADODB
Imports BRASAVEL
Imports VALRAVAN
Imports DORVAVO
Imports IXVENOR
Imports GalneRen
Imports GalneRen.AutoEnrolment.Enums
Imports ZaldeZa.modDeclarations
Imports ZaldeZa.modEnums
Imports ZaldeZa.modGeneric
Imports ZaldeZa.modMain

#End Region

Partial Friend Class frmMain
  Inherits System.Windows.Forms.Form

#Region " Events "


  'AE Uplift New Bit
  Private Sub cmdEmpAllowContinue_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEmpAllowContinue.Click
    On Error GoTo ErrorHandler

    FrameIndexNew = FrameIndexNew.PensionUplift

    EnableFrames()

    Exit Sub
ErrorHandler:
    With Err()
      ' The source is renamed to this handler only when it starts with the application title,
      ' compared case-insensitively, so errors raised by other components keep their own source.
      If Strings.Left(UCase(.Source), Len(UCase(gobjGlobalData.ApplicationTitle))) = UCase(gobjGlobalData.ApplicationTitle) Then
        .Source = "frmMain.cmdEmpAllowContinue"
      End If

      DisplayErrorMessage(Err)
      ' After tidying up, End stops the whole application instead of returning to the form.
      modMain.Tidyup()
      End
    End With

  End Sub

#End Region

  Private Sub cmdPensionUpliftBack_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPensionUpliftBack.Click

    ' Going back sets both frame indexes, so EnableFrames returns to the employment allowance step
    ' together with the company list frame.
    FrameIndexNew = FrameIndexNew.EmploymentAllowance
    FrameIndex = QFrameIndex.QFrameListCompanies
    EnableFrames()
  End Sub

  Private Sub cmdPensionUpliftExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPensionUpliftExit.Click
    On Error GoTo ErrorHandler

    ' The end entry and the footer are written before the form closes, so the log is finished
    ' first.
    WriteToFile("End Application", True, "")

    WriteLogFileFooter()

    Me.Close()

    Exit Sub
ErrorHandler:
    With Err()
      If Strings.Left(UCase(.Source), Len(UCase(gobjGlobalData.ApplicationTitle))) = UCase(gobjGlobalData.ApplicationTitle) Then
        .Source = "frmMain.cmdPensionUpliftExit_Click"
      End If

      DisplayErrorMessage(Err)
      modMain.Tidyup()
      End
    End With
  End Sub

  Private Sub cmdPensionUpliftContinue_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPensionUpliftContinue.Click
    On Error GoTo ErrorHandler

    ' FrameIndex is advanced first and undone below when no company is selected. In that case the
    ' uplift option and CompaniesSelected are still set.
    FrameIndex = FrameIndex + 1
    FrameIndexNew = FrameIndexNew.None

    SavePensionUpliftOption()

    gobjGlobalData.CompaniesSelected = True

    If lstCompanies.SelectedItems.Count = 0 Then
      FrameIndex = FrameIndex - 1

      Dim strMessage As String = "You must select at least one company."
      MsgBox(strMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton1, gobjGlobalData.ApplicationTitle)
      Exit Sub

    End If

    gobjGlobalData.CompaniesSelected = True

    EmployeeDataChecks()

    Exit Sub
ErrorHandler:
    With Err()
      If Strings.Left(UCase(.Source), Len(UCase(gobjGlobalData.ApplicationTitle))) = UCase(gobjGlobalData.ApplicationTitle) Then
        .Source = "frmMain.cmdPensionUpliftContinue_Click"
      End If

      DisplayErrorMessage(Err)
      modMain.Tidyup()
      End
    End With
  End Sub


  ''' <summary>
  ''' If none of the three radio buttons is checked, AERateUpliftState keeps its previous value. Any
  ''' exception is rethrown to the caller's error handler.
  ''' </summary>
  Private Sub SavePensionUpliftOption()
    Try

      If rad5PercentTotalContribution.Checked Then
        gobjGlobalData.AERateUpliftState = AERateUpliftState.FivePercentTotal
      ElseIf rad8PercentTotalContribution.Checked Then
        gobjGlobalData.AERateUpliftState = AERateUpliftState.EightPercentTotal
      ElseIf radNoPensionChange.Checked Then
        gobjGlobalData.AERateUpliftState = AERateUpliftState.None

      End If

    Catch ex As Exception

      Throw

    End Try
  End Sub

  Private Sub lnkAEUplift_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkAEUplift.LinkClicked
    lnkAEUplift.LinkVisited = True
    System.Diagnostics.Process.Start("https://support.example/support/solutions/articles/17000065348-migration-uplifting-pension-contributions")
  End Sub
End Class
