Option Strict Off
Option Explicit On

''' <summary>
''' Exports the pension file of a provider: NEST, NOW, a user-defined layout, or a beneficiary's.
''' The layouts are the pension export definitions (Create/Edit Pension File): the header, detail
''' and trailer queries are run for the current company's pay frequency and period, and each row
''' is written as a line of the file, its values joined by the definition's delimiter.
''' </summary>
Partial Friend Class frmSelectPensionExport
    Inherits System.Windows.Forms.Form

    ''' <summary>NEST, NOW or USERDEFINED.</summary>
    Public Property PensionProvider As String
    ''' <summary>The beneficiary whose layout is used, from the menu item's tag.</summary>
    Public Property FKBeneficiary As String

    Private mlsPensionExports As New List(Of CYRITO.clsPensionExport)
    Private menmPayFrequency As GalneRen.Payroll.Enums.PayFrequency

    Private Sub frmSelectPensionExport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim colPensionExports As New CYRITO.clsPensionExports

        Try
            txtProvider.Text = PensionProvider
            If gobjCYRITO.TorteTecSelectEntities("PensionExport", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, colPensionExports) Then
                For Each objPensionExport As CYRITO.clsPensionExport In colPensionExports.CollectionObj
                    If IsProviderExport(objPensionExport) Then
                        mlsPensionExports.Add(objPensionExport)
                        cboDefinition.Items.Add(objPensionExport.FileDefinitionName)
                    End If
                Next
            End If
            If cboDefinition.Items.Count > 0 Then cboDefinition.SelectedIndex = 0
            Call PopulatePayFrequencies(cboPayFrequency)
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' NEST and NOW (and Peoples) take the definition of that name, PAPDIS the beneficiary's, and
    ''' USERDEFINED every other, as the Other Pension Files menu counts them.
    ''' </summary>
    Private Function IsProviderExport(ByVal objPensionExport As CYRITO.clsPensionExport) As Boolean
        Select Case PensionProvider
            Case "PAPDIS"
                Return CStr(objPensionExport.FKBeneficiary) = FKBeneficiary
            Case "USERDEFINED"
                Return objPensionExport.FileDefinitionName <> "NEST" And objPensionExport.FileDefinitionName <> "NOW"
            Case Else
                Return objPensionExport.FileDefinitionName = PensionProvider
        End Select
    End Function

    Private Sub cboPayFrequency_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPayFrequency.SelectedIndexChanged
        menmPayFrequency = PopulatePayPeriodsOfFrequency(cboPayFrequency, cboPayPeriod)
    End Sub

    Private Sub cmdExport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExport.Click
        Dim objPensionExport As CYRITO.clsPensionExport
        Dim lsLines As New List(Of String)
        Dim strConnection As String = ""
        Dim strSQL As String
        Dim strFile As String

        If cboDefinition.SelectedIndex < 0 Then
            DisplayWarningMessage("No pension file has been created for " & PensionProvider & ".")
            Exit Sub
        End If

        Try
            Me.Cursor = Cursors.WaitCursor
            objPensionExport = mlsPensionExports(cboDefinition.SelectedIndex)
            strSQL = "SELECT " & objPensionExport.SQL & " FROM " & objPensionExport.SQLFrom
            If objPensionExport.SQLWhere <> "" Then strSQL = strSQL & " WHERE " & objPensionExport.SQLWhere
            If objPensionExport.SQLGroupBy <> "" Then strSQL = strSQL & " GROUP BY " & objPensionExport.SQLGroupBy
            If objPensionExport.SQLOrderBy <> "" Then strSQL = strSQL & " ORDER BY " & objPensionExport.SQLOrderBy

            Call New VALRAVAN.clsConnection().GetConnectionString(strConnection)
            Using cnn As New SqlClient.SqlConnection(strConnection)
                cnn.Open()
                Call AddExportLines(cnn, objPensionExport.SQLHeader, objPensionExport.Delimiter, lsLines)
                Call AddExportLines(cnn, strSQL, objPensionExport.Delimiter, lsLines)
                Call AddExportLines(cnn, objPensionExport.SQLTrailer, objPensionExport.Delimiter, lsLines)
            End Using

            IO.Directory.CreateDirectory(objPensionExport.ExportFolder)
            strFile = IO.Path.Combine(objPensionExport.ExportFolder, objPensionExport.FileDefinitionName & " " & cboPayFrequency.Text & " " & cboPayPeriod.Text & ".csv")
            IO.File.WriteAllLines(strFile, lsLines)
            DisplayInformationMessage("The pension file " & strFile & " has been created with " & lsLines.Count & " lines.")
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Adds a line for each row of the query, run with the current company, the pay frequency and
    ''' the period as @lngFKCompany, @lngFKLUPayFrequency and @lngTaxWM. An empty query adds none.
    ''' </summary>
    Private Sub AddExportLines(ByVal cnn As SqlClient.SqlConnection, ByVal strSQL As String, ByVal strDelimiter As String, ByVal lsLines As List(Of String))
        Dim astrValues() As String

        If strSQL = "" Then Exit Sub
        Using cmd As New SqlClient.SqlCommand(strSQL, cnn)
            cmd.Parameters.AddWithValue("@lngFKCompany", CInt(gobjGlobalData.CurrentCompany.PKCompany))
            cmd.Parameters.AddWithValue("@lngFKLUPayFrequency", CInt(menmPayFrequency))
            cmd.Parameters.AddWithValue("@lngTaxWM", CInt(cboPayPeriod.Text))
            Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader()
                While rdr.Read()
                    ReDim astrValues(rdr.FieldCount - 1)
                    For i As Integer = 0 To rdr.FieldCount - 1
                        astrValues(i) = Convert.ToString(rdr(i))
                    Next
                    lsLines.Add(String.Join(If(strDelimiter = "", ",", strDelimiter), astrValues))
                End While
            End Using
        End Using
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
