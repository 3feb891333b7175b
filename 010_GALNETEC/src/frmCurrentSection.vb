Option Strict Off
Option Explicit On

''' <summary>
''' Picks the section the program works in: the user's current section, saved with the user.
''' </summary>
Partial Friend Class frmCurrentSection
    Inherits System.Windows.Forms.Form

    Private Sub frmCurrentSection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim colSections As New CYRITO.clsSections
        Dim i As Integer

        On Error GoTo ErrHandler
        If SelectSectionRecords(colSections) Then
            For i = 1 To colSections.Count
                cboSection.Items.Add(New DataItem(CStr(colSections.Item(i).PKSection), colSections.Item(i).Section))
                If colSections.Item(i).PKSection = gobjGlobalData.CurrentUser.FKCurrentSection Then cboSection.SelectedIndex = i - 1
            Next i
        End If
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmCurrentSection.Load"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        On Error GoTo ErrHandler
        If cboSection.SelectedIndex = -1 Then
            DisplayValidationMessage("Please choose a section.")
            Exit Sub
        End If
        gobjGlobalData.CurrentUser.FKCurrentSection = CInt(CType(cboSection.SelectedItem, DataItem).ID)
        If gobjCYRITO.TorteTecUpdateEntity("User", gobjGlobalData.CurrentUser) Then Me.Close()
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmCurrentSection.cmdOK_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
