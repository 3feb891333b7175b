Option Strict Off
Option Explicit On

''' <summary>
''' The contacts of the companies: each is listed and its details changed; a new contact starts
''' as the blank contact that modDuplicate inserts.
''' </summary>
Partial Friend Class frmContactManagement
    Inherits System.Windows.Forms.Form

    Private mcolContacts As CYRITO.clsContacts
    Private mobjContact As CYRITO.clsContact

    Private Sub frmContactManagement_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        On Error GoTo ErrHandler
        lvwContacts.Columns.Add("Name", 160)
        lvwContacts.Columns.Add("Company", 200)
        lvwContacts.Columns.Add("Telephone", 150)
        LoadContacts(0)
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmContactManagement.Load"
        DisplayErrorMessage(Err)
    End Sub

    ''' <summary>Lists the contacts and selects the one whose key is vlngPKContact.</summary>
    Private Sub LoadContacts(ByVal vlngPKContact As Integer)
        Dim i As Integer

        mcolContacts = New CYRITO.clsContacts
        mobjContact = Nothing
        lvwContacts.Items.Clear()
        If SelectContactRecords(mcolContacts) Then
            For i = 1 To mcolContacts.Count
                With mcolContacts.Item(i)
                    lvwContacts.Items.Add(New ListViewItem(New String() {Trim(.Forename & " " & .Surname), .CompanyName, .TelephoneNumber}))
                    If .PKContact = vlngPKContact Then lvwContacts.Items(i - 1).Selected = True
                End With
            Next i
        End If
    End Sub

    Private Sub lvwContacts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwContacts.SelectedIndexChanged
        If lvwContacts.SelectedIndices.Count = 0 Then Exit Sub
        mobjContact = mcolContacts.Item(lvwContacts.SelectedIndices(0) + 1)
        With mobjContact
            txtForename.Text = .Forename
            txtSurname.Text = .Surname
            txtCompanyName.Text = .CompanyName
            txtAddress1.Text = .Address1
            txtPostcode.Text = .Postcode
            txtTelephone.Text = .TelephoneNumber
            txtEmail.Text = .Email
        End With
    End Sub

    Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
        Dim lngPKContact As Integer

        On Error GoTo ErrHandler
        If InsertBlankContact(lngPKContact) Then LoadContacts(lngPKContact)
        txtForename.Focus()
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmContactManagement.cmdNew_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        On Error GoTo ErrHandler
        If mobjContact Is Nothing Then
            DisplayValidationMessage("Please choose the contact to change, or add a new one.")
            Exit Sub
        End If
        With mobjContact
            .Forename = Trim(txtForename.Text)
            .Surname = Trim(txtSurname.Text)
            .CompanyName = Trim(txtCompanyName.Text)
            .Address1 = Trim(txtAddress1.Text)
            .Postcode = UCase(Trim(txtPostcode.Text))
            .TelephoneNumber = Trim(txtTelephone.Text)
            .Email = Trim(txtEmail.Text)
        End With
        If gobjCYRITO.TorteTecUpdateEntity("Contact", mobjContact) Then LoadContacts(CInt(mobjContact.PKContact))
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmContactManagement.cmdSave_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
