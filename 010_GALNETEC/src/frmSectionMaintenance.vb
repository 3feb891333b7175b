Option Strict Off
Option Explicit On

''' <summary>
''' The sections that companies are grouped into: each is listed, renamed or added; the blank
''' section "(None)" that companies without a section stand in stays as it is.
''' </summary>
Partial Friend Class frmSectionMaintenance
    Inherits System.Windows.Forms.Form

    Private mcolSections As CYRITO.clsSections
    Private mobjSection As CYRITO.clsSection
    Private mlngPKBlankSection As Integer

    Private Sub frmSectionMaintenance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        On Error GoTo ErrHandler
        lvwSections.Columns.Add("Section", 150)
        lvwSections.Columns.Add("Description", 280)
        InsertBlankSection(mlngPKBlankSection)
        LoadSections()
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmSectionMaintenance.Load"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub LoadSections()
        Dim objSection As CYRITO.clsSection

        mcolSections = New CYRITO.clsSections
        lvwSections.Items.Clear()
        If SelectSectionRecords(mcolSections) Then
            For Each objSection In mcolSections.CollectionObj
                lvwSections.Items.Add(New ListViewItem(New String() {objSection.Section, objSection.Description}))
            Next
        End If
        mobjSection = Nothing
        txtSection.Text = ""
        txtDescription.Text = ""
    End Sub

    Private Sub lvwSections_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSections.SelectedIndexChanged
        If lvwSections.SelectedIndices.Count = 0 Then Exit Sub
        mobjSection = mcolSections.Item(lvwSections.SelectedIndices(0) + 1)
        txtSection.Text = mobjSection.Section
        txtDescription.Text = mobjSection.Description
    End Sub

    Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
        lvwSections.SelectedItems.Clear()
        mobjSection = Nothing
        txtSection.Text = ""
        txtDescription.Text = ""
        txtSection.Focus()
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim blnSaved As Boolean

        On Error GoTo ErrHandler
        If Trim(txtSection.Text) = "" Then
            DisplayValidationMessage("Please enter the section's name.")
            Exit Sub
        End If
        If mobjSection IsNot Nothing AndAlso mobjSection.PKSection = mlngPKBlankSection Then
            DisplayValidationMessage("The section (None) cannot be changed.")
            Exit Sub
        End If
        If mobjSection Is Nothing Then
            mobjSection = New CYRITO.clsSection
            mobjSection.Modifiable = True
        End If
        mobjSection.Section = Trim(txtSection.Text)
        mobjSection.Description = Trim(txtDescription.Text)
        If mobjSection.PKSection > 0 Then
            blnSaved = gobjCYRITO.TorteTecUpdateEntity("Section", mobjSection)
        Else
            blnSaved = gobjCYRITO.TorteTecInsertEntity("Section", mobjSection)
        End If
        If blnSaved Then LoadSections()
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmSectionMaintenance.cmdSave_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
