Option Strict Off
Option Explicit On

Imports VALRAVAN

''' <summary>
''' The progress panel the NEST, portal and upload screens lay over their work: up to three lines
''' of progress text while a process runs, then either the completion text or a failure message
''' with a link that lists the errors the process reported (ErrorList).
''' </summary>
Public Class LoadingPanel
    Inherits System.Windows.Forms.UserControl

    Private WithEvents pnlMessages As System.Windows.Forms.Panel
    Private WithEvents lblMessage1 As System.Windows.Forms.Label
    Private WithEvents lblMessage2 As System.Windows.Forms.Label
    Private WithEvents lblMessage3 As System.Windows.Forms.Label
    Private WithEvents pnlError As System.Windows.Forms.Panel
    Private WithEvents lblErrorMessage As System.Windows.Forms.Label
    Private WithEvents lnkViewErrors As System.Windows.Forms.LinkLabel

    Public Property Message1 As String
    Public Property Message2 As String
    Public Property Message3 As String
    Public Property ErrorMessage As String
    Public Property ErrorFormTitle As String
    Public Property ErrorList As List(Of clsBLLMessage)

    Public Sub New()
        MyBase.New()
        Me.pnlMessages = New System.Windows.Forms.Panel
        Me.lblMessage1 = New System.Windows.Forms.Label
        Me.lblMessage2 = New System.Windows.Forms.Label
        Me.lblMessage3 = New System.Windows.Forms.Label
        Me.pnlError = New System.Windows.Forms.Panel
        Me.lblErrorMessage = New System.Windows.Forms.Label
        Me.lnkViewErrors = New System.Windows.Forms.LinkLabel
        Me.lblMessage1.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblMessage1.SetBounds(10, 20, 560, 24)
        Me.lblMessage2.SetBounds(10, 50, 560, 20)
        Me.lblMessage3.SetBounds(10, 74, 560, 20)
        Me.pnlMessages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMessages.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblMessage1, Me.lblMessage2, Me.lblMessage3})
        Me.lblErrorMessage.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblErrorMessage.ForeColor = System.Drawing.Color.Firebrick
        Me.lblErrorMessage.SetBounds(10, 20, 560, 24)
        Me.lnkViewErrors.Text = "View the errors"
        Me.lnkViewErrors.SetBounds(10, 50, 200, 20)
        Me.pnlError.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlError.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblErrorMessage, Me.lnkViewErrors})
        Me.Controls.Add(Me.pnlError)
        Me.Controls.Add(Me.pnlMessages)
        Me.BackColor = System.Drawing.Color.White
        Me.Size = New System.Drawing.Size(600, 230)
        MessagePanelVisible = False
        ErrorPanelVisible = False
    End Sub

    Public Property MessagePanelVisible As Boolean
        Get
            Return pnlMessages.Visible
        End Get
        Set(ByVal value As Boolean)
            pnlMessages.Visible = value
        End Set
    End Property

    Public Property ErrorPanelVisible As Boolean
        Get
            Return pnlError.Visible
        End Get
        Set(ByVal value As Boolean)
            pnlError.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Shows the current progress text and lets the window repaint while the caller works on.
    ''' </summary>
    Public Sub refreshControls()
        lblMessage1.Text = Message1
        lblMessage2.Text = Message2
        lblMessage3.Text = Message3
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Public Sub processComplete(ByVal vstrMessage1 As String, ByVal vstrMessage2 As String, ByVal vstrMessage3 As String)
        Message1 = vstrMessage1
        Message2 = vstrMessage2
        Message3 = vstrMessage3
        ErrorPanelVisible = False
        MessagePanelVisible = True
        Me.Visible = True
        refreshControls()
    End Sub

    Public Sub processFailed(ByVal vstrErrorMessage As String)
        ErrorMessage = vstrErrorMessage
        lblErrorMessage.Text = vstrErrorMessage
        MessagePanelVisible = False
        ErrorPanelVisible = True
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Shows the end of a process that reported messages: the title, and the link that lists the
    ''' messages (ErrorList) when there are any.
    ''' </summary>
    Public Sub processMessages(ByVal vstrTitle As String)
        ErrorFormTitle = vstrTitle
        ErrorMessage = vstrTitle
        lblErrorMessage.Text = vstrTitle
        lnkViewErrors.Visible = ErrorList IsNot Nothing AndAlso ErrorList.Count > 0
        MessagePanelVisible = False
        ErrorPanelVisible = True
        Me.Visible = True
    End Sub

    Private Sub lnkViewErrors_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkViewErrors.LinkClicked
        Dim sbdErrors As New System.Text.StringBuilder

        If ErrorList IsNot Nothing Then
            For Each objMessage As clsBLLMessage In ErrorList
                sbdErrors.AppendLine(objMessage.MessageDescription)
            Next
        End If
        MsgBox(sbdErrors.ToString(), MsgBoxStyle.Exclamation, ErrorFormTitle)
    End Sub

End Class
