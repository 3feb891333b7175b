Option Strict Off
Option Explicit On

''' <summary>
''' Sends one File by Internet document to the HMRC gateway. The schedule screen hands over the
''' GovTalk document, its header data and the company, enables tmrRunSubmission and shows the form
''' hidden; the timer sends the document (to the test gateway on a developer machine), polls for the
''' answer at the interval the gateway asks (at once with NoDelay), moves the pending XML file to
''' Sent, stores the answer on the submission's RTI log, and closes the form. A failure moves it to
''' Failed and is raised to the schedule screen or shown.
''' </summary>
Partial Friend Class frmFBIMain
    Inherits System.Windows.Forms.Form

    ''' <summary>The GovTalk document to send.</summary>
    Public Property xdocGovTalk As MSXML2.DOMDocument30
    ''' <summary>The header data the polls are built from.</summary>
    Public Property GovTalkData As clsGovTalkData
    ''' <summary>True to poll without waiting the interval the gateway asks for.</summary>
    Public Property NoDelay As Boolean
    ''' <summary>The company of the submission.</summary>
    Public Property PKCompany As Integer
    ''' <summary>The company name as it stands in the XML file names.</summary>
    Public Property CompanyName_Renamed As String
    ''' <summary>True when the schedule screen runs the send.</summary>
    Public Property Schedule As Boolean
    ''' <summary>The RTI log row of the submission.</summary>
    Public Property PKTRILog As Integer

    Private Const mint_MAX_POLLS As Integer = 20

    ''' <summary>The answer of the last poll; Nothing until the gateway has answered.</summary>
    Public Property GovTalkResponse As GovGateway.SchemaResponseMessage.GovTalkMessage

    Private Sub tmrRunSubmission_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrRunSubmission.Tick
        Dim objSubmission As New GovGateway.clsGovTalkSubmission
        Dim objAcknowledgement As GovGateway.SchemaAcknowledge.GovTalkMessage
        Dim strURL As String
        Dim intPolls As Integer

        tmrRunSubmission.Enabled = False
        Try
            If gobjGlobalData.FBITest Then strURL = gobjGlobalData.TestWebsite Else strURL = gobjGlobalData.RTILiveURL
            ' A gateway named in payroll.ini ([Database] GatewayURL) takes the place of both addresses.
            GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "GatewayURL", strURL)
            lblStatus.Text = "Sending to HMRC..."
            objAcknowledgement = objSubmission.Submit(xdocGovTalk, strURL)
            With objAcknowledgement.Header.MessageDetails
                Do
                    If Not NoDelay Then System.Threading.Thread.Sleep(1000 * Math.Max(1, .ResponseEndPoint.PollInterval))
                    GovTalkResponse = objSubmission.Poll(GovTalkData, .CorrelationID, .ResponseEndPoint.Value)
                    intPolls += 1
                Loop While GovTalkResponse.Header.MessageDetails.Qualifier = "acknowledgement" And intPolls < mint_MAX_POLLS
            End With
            If GovTalkResponse.Header.MessageDetails.Qualifier <> "response" Then Throw New ApplicationException("HMRC has not answered the submission yet.")
            RenameXMLFile(qgXMLFileType.qgXMLPending, qgXMLFileType.qgXMLSent, CompanyName_Renamed)
            If PKTRILog > 0 Then StoreRTIStatus(PKTRILog, "S", objAcknowledgement.Header.MessageDetails.CorrelationID, "")
            lblStatus.Text = "Sent"
        Catch ex As Exception
            RenameXMLFile(qgXMLFileType.qgXMLPending, qgXMLFileType.qgXMLFailed, CompanyName_Renamed)
            If PKTRILog > 0 Then StoreRTIStatus(PKTRILog, "F", "", ex.Message)
            If Not Schedule Then gobjMessage.DisplayExceptionError(ex)
        Finally
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Moves the company's XML files of stage venmFrom (in the XML folder beside the program, named
    ''' "Pending ", "Scheduled " ... plus the file name) to stage venmTo, and returns the new path of
    ''' the last one moved, or "" when there is none.
    ''' </summary>
    Public Function RenameXMLFile(ByVal venmFrom As qgXMLFileType, ByVal venmTo As qgXMLFileType, ByVal vstrCompanyName As String) As String
        Dim strFolder As String = My.Application.Info.DirectoryPath & "\XML\"
        Dim strNewPath As String = ""
        Dim strName As String

        If Not System.IO.Directory.Exists(strFolder) Then Return ""
        For Each strPath As String In System.IO.Directory.GetFiles(strFolder, XMLFilePrefix(venmFrom) & "*.xml")
            strName = System.IO.Path.GetFileName(strPath).Substring(XMLFilePrefix(venmFrom).Length)
            If InStr(strName, vstrCompanyName, CompareMethod.Text) > 0 And (venmFrom <> qgXMLFileType.qgXMLFile Or Not IsStagePrefixed(strName)) Then
                strNewPath = strFolder & XMLFilePrefix(venmTo) & strName
                If System.IO.File.Exists(strNewPath) Then System.IO.File.Delete(strNewPath)
                System.IO.File.Move(strPath, strNewPath)
            End If
        Next
        Return strNewPath
    End Function

    Private Shared Function XMLFilePrefix(ByVal venmType As qgXMLFileType) As String
        Select Case venmType
            Case qgXMLFileType.qgXMLPending : Return "Pending "
            Case qgXMLFileType.qgXMLScheduled : Return "Scheduled "
            Case qgXMLFileType.qgXMLFailed : Return "Failed "
            Case qgXMLFileType.qgXMLSent : Return "Sent "
        End Select
        Return ""
    End Function

    Private Shared Function IsStagePrefixed(ByVal vstrName As String) As Boolean
        For Each strPrefix As String In New String() {"Pending ", "Scheduled ", "Failed ", "Sent "}
            If vstrName.StartsWith(strPrefix) Then Return True
        Next
        Return False
    End Function

End Class

''' <summary>The stages of an XML file of the File by Internet folder.</summary>
Public Enum qgXMLFileType
    qgXMLFile
    qgXMLPending
    qgXMLScheduled
    qgXMLFailed
    qgXMLSent
End Enum
