' Wraps a remote SOAP web service as a client class, so the rest of the program can request values
' keyed by a year string: version strings, file names, a file size and bulletin details, plus a
' download log call that takes year, customer and product. Each operation has a blocking method
' that calls Invoke and reads element 0 of the returned array. It also has Async overloads that
' call InvokeAsync with a completion delegate created lazily and cached in a field. That delegate
' converts the InvokeCompletedEventArgs into a typed event-args object and raises the matching
' event, but only when a handler is attached. The endpoint URL is read from application settings
' when the client is constructed. The Url and UseDefaultCredentials properties share one flag that
' decides whether default credentials are switched off when the client moves away from a localhost
' endpoint.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace qtacserver.VersionResponse
    
    ''' <summary>
    ''' Every operation in this class is sent as a document/literal SOAP message with wrapped
    ''' parameters, through the VersionResponseSoap binding. The SOAP action for each call is formed
    ''' from the namespace plus the operation name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1099.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="VersionResponseSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class VersionResponse
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion delegate for LogDownloadAsync. It stays Nothing until the first async call,
        ''' then is reused by every later call, so each async call does not allocate a new delegate.
        ''' </summary>
        Private LogDownloadOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CurrentVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FileSizeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FilenameOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion delegate for the three-argument Filename overload, which is identified
        ''' everywhere by the message name Filename1.
        ''' </summary>
        Private Filename1OperationCompleted As System.Threading.SendOrPostCallback
        
        Private BulletinNumberOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BulletinSubjectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BulletinPathOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CYNETECCurrentVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CYNETECFilePathOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether UseDefaultCredentials counts as chosen by the caller. While it is False,
        ''' the Url setter may switch default credentials off when the endpoint leaves localhost.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Takes the endpoint from application settings. If that endpoint is a localhost service on
        ''' a port of 1024 or more, default credentials are switched on, but only provisionally.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = Global.VersionResponder.My.MySettings.Default.VersionResponder1819_qtacserver_VersionResponse_VersionResponse
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowed setter, which sets the flag to True.
                ' The next line must follow it to set the flag back to False; otherwise a later
                ' move to a remote URL would keep the localhost credentials.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local starting URL counts as an explicit choice, so later Url changes
                ' never touch UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Hides the base Url so that a URL change can undo the credentials that were switched on
        ''' automatically for localhost.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Hides the base property so that any assignment by the caller marks the credentials as
        ''' explicit. After that, Url changes no longer override them.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised on the thread context captured by InvokeAsync when a LogDownloadAsync call
        ''' finishes, whether it succeeded, failed or was cancelled.
        ''' </summary>
        Public Event LogDownloadCompleted As LogDownloadCompletedEventHandler
        
        Public Event CurrentVersionCompleted As CurrentVersionCompletedEventHandler
        
        Public Event FileSizeCompleted As FileSizeCompletedEventHandler
        
        Public Event FilenameCompleted As FilenameCompletedEventHandler
        
        Public Event Filename1Completed As Filename1CompletedEventHandler
        
        Public Event BulletinNumberCompleted As BulletinNumberCompletedEventHandler
        
        Public Event BulletinSubjectCompleted As BulletinSubjectCompletedEventHandler
        
        Public Event BulletinPathCompleted As BulletinPathCompletedEventHandler
        
        Public Event CYNETECCurrentVersionCompleted As CYNETECCurrentVersionCompletedEventHandler
        
        Public Event CYNETECFilePathCompleted As CYNETECFilePathCompletedEventHandler
        
        ''' <summary>
        ''' Blocking call. The order of the argument array (Year, Customer, Product) must match the
        ''' service's parameter order, because the values are serialized by position against this
        ''' method's signature. A SOAP fault or transport failure is thrown from Invoke rather than
        ''' returned.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LogDownload", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LogDownload(ByVal Year As String, ByVal Customer As String, ByVal Product As String) As String
            Dim results() As Object = Me.Invoke("LogDownload", New Object() {Year, Customer, Product})
            ' For a wrapped response, the single return value is at index 0. CType fails if the
            ' service returns a type that cannot be converted to String.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload. A Nothing userState means the call cannot be told apart from
        ''' others in the completion event, and it cannot be targeted by CancelAsync.
        ''' </summary>
        Public Overloads Sub LogDownloadAsync(ByVal Year As String, ByVal Customer As String, ByVal Product As String)
            Me.LogDownloadAsync(Year, Customer, Product, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState travels untouched to the completion event and also serves as the key for
        ''' CancelAsync. Starting two calls with the same non-Nothing userState while the first is
        ''' still pending makes InvokeAsync throw.
        ''' </summary>
        Public Overloads Sub LogDownloadAsync(ByVal Year As String, ByVal Customer As String, ByVal Product As String, ByVal userState As Object)
            If (Me.LogDownloadOperationCompleted Is Nothing) Then
                Me.LogDownloadOperationCompleted = AddressOf Me.OnLogDownloadOperationCompleted
            End If
            Me.InvokeAsync("LogDownload", New Object() {Year, Customer, Product}, Me.LogDownloadOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the InvokeCompletedEventArgs that InvokeAsync passes as Object.
        ''' LogDownloadCompletedEvent is the backing delegate VB creates for the event. When no
        ''' handler is attached, the result is discarded without any error.
        ''' </summary>
        Private Sub OnLogDownloadOperationCompleted(ByVal arg As Object)
            If (Not (Me.LogDownloadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' An error or cancellation is not thrown here; it is stored in the event args and
                ' surfaces only when a handler reads Result.
                RaiseEvent LogDownloadCompleted(Me, New LogDownloadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Blocking call that sends only Year and returns the String at index 0 of the result
        ''' array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CurrentVersion", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CurrentVersion(ByVal Year As String) As String
            Dim results() As Object = Me.Invoke("CurrentVersion", New Object() {Year})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Overload without userState; it forwards Nothing.
        ''' </summary>
        Public Overloads Sub CurrentVersionAsync(ByVal Year As String)
            Me.CurrentVersionAsync(Year, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-delegate and userState rules as LogDownloadAsync.
        ''' </summary>
        Public Overloads Sub CurrentVersionAsync(ByVal Year As String, ByVal userState As Object)
            If (Me.CurrentVersionOperationCompleted Is Nothing) Then
                Me.CurrentVersionOperationCompleted = AddressOf Me.OnCurrentVersionOperationCompleted
            End If
            Me.InvokeAsync("CurrentVersion", New Object() {Year}, Me.CurrentVersionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises CurrentVersionCompleted only when a handler is attached; otherwise the result is
        ''' dropped.
        ''' </summary>
        Private Sub OnCurrentVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.CurrentVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CurrentVersionCompleted(Me, New CurrentVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a Long. CType unboxes the deserialized value at index 0, so a Nothing there
        ''' would become 0 instead of throwing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/FileSize", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FileSize(ByVal Year As String) As Long
            Dim results() As Object = Me.Invoke("FileSize", New Object() {Year})
            Return CType(results(0),Long)
        End Function
        
        Public Overloads Sub FileSizeAsync(ByVal Year As String)
            Me.FileSizeAsync(Year, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-delegate and userState rules as LogDownloadAsync.
        ''' </summary>
        Public Overloads Sub FileSizeAsync(ByVal Year As String, ByVal userState As Object)
            If (Me.FileSizeOperationCompleted Is Nothing) Then
                Me.FileSizeOperationCompleted = AddressOf Me.OnFileSizeOperationCompleted
            End If
            Me.InvokeAsync("FileSize", New Object() {Year}, Me.FileSizeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the completion data in FileSizeCompletedEventArgs, whose Result is typed as Long.
        ''' </summary>
        Private Sub OnFileSizeOperationCompleted(ByVal arg As Object)
            If (Not (Me.FileSizeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FileSizeCompleted(Me, New FileSizeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-argument Filename. It is sent under the operation name Filename and is separate
        ''' from the three-argument overload below.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Filename", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Filename(ByVal Year As String) As String
            Dim results() As Object = Me.Invoke("Filename", New Object() {Year})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub FilenameAsync(ByVal Year As String)
            Me.FilenameAsync(Year, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-delegate and userState rules as LogDownloadAsync.
        ''' </summary>
        Public Overloads Sub FilenameAsync(ByVal Year As String, ByVal userState As Object)
            If (Me.FilenameOperationCompleted Is Nothing) Then
                Me.FilenameOperationCompleted = AddressOf Me.OnFilenameOperationCompleted
            End If
            Me.InvokeAsync("Filename", New Object() {Year}, Me.FilenameOperationCompleted, userState)
        End Sub
        
        Private Sub OnFilenameOperationCompleted(ByVal arg As Object)
            If (Not (Me.FilenameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FilenameCompleted(Me, New FilenameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A second Filename overload that takes Year, Customer and ID. On the wire it uses the
        ''' FilenameAndWriteToDB action, request element and response element, and its return value
        ''' is read from the FilenameAndWriteToDBResult element. Because two methods share the name
        ''' Filename, Invoke identifies this one by its message name Filename1. Passing "Filename"
        ''' would select the single-argument overload instead.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/FilenameAndWriteToDB", RequestElementName:="FilenameAndWriteToDB", RequestNamespace:="http://tempuri.org/", ResponseElementName:="FilenameAndWriteToDBResponse", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.WebMethodAttribute(MessageName:="Filename1")>  _
        Public Function Filename(ByVal Year As String, ByVal Customer As String, ByVal ID As String) As <System.Xml.Serialization.XmlElementAttribute("FilenameAndWriteToDBResult")> String
            Dim results() As Object = Me.Invoke("Filename1", New Object() {Year, Customer, ID})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Async form of the three-argument Filename. It is named Filename1Async because Async
        ''' overloads cannot be told apart by message name.
        ''' </summary>
        Public Overloads Sub Filename1Async(ByVal Year As String, ByVal Customer As String, ByVal ID As String)
            Me.Filename1Async(Year, Customer, ID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Must use "Filename1" for the same reason as the blocking call. Its completion goes to
        ''' the separate Filename1Completed event, not to FilenameCompleted.
        ''' </summary>
        Public Overloads Sub Filename1Async(ByVal Year As String, ByVal Customer As String, ByVal ID As String, ByVal userState As Object)
            If (Me.Filename1OperationCompleted Is Nothing) Then
                Me.Filename1OperationCompleted = AddressOf Me.OnFilename1OperationCompleted
            End If
            Me.InvokeAsync("Filename1", New Object() {Year, Customer, ID}, Me.Filename1OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises Filename1Completed, so handlers on FilenameCompleted never see results from the
        ''' three-argument call.
        ''' </summary>
        Private Sub OnFilename1OperationCompleted(ByVal arg As Object)
            If (Not (Me.Filename1CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Filename1Completed(Me, New Filename1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Blocking call keyed by Year that returns the String at index 0.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BulletinNumber", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BulletinNumber(ByVal Year As String) As String
            Dim results() As Object = Me.Invoke("BulletinNumber", New Object() {Year})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub BulletinNumberAsync(ByVal Year As String)
            Me.BulletinNumberAsync(Year, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-delegate and userState rules as LogDownloadAsync.
        ''' </summary>
        Public Overloads Sub BulletinNumberAsync(ByVal Year As String, ByVal userState As Object)
            If (Me.BulletinNumberOperationCompleted Is Nothing) Then
                Me.BulletinNumberOperationCompleted = AddressOf Me.OnBulletinNumberOperationCompleted
            End If
            Me.InvokeAsync("BulletinNumber", New Object() {Year}, Me.BulletinNumberOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises BulletinNumberCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnBulletinNumberOperationCompleted(ByVal arg As Object)
            If (Not (Me.BulletinNumberCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BulletinNumberCompleted(Me, New BulletinNumberCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Blocking call keyed by Year that returns the String at index 0.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BulletinSubject", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BulletinSubject(ByVal Year As String) As String
            Dim results() As Object = Me.Invoke("BulletinSubject", New Object() {Year})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub BulletinSubjectAsync(ByVal Year As String)
            Me.BulletinSubjectAsync(Year, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-delegate and userState rules as LogDownloadAsync.
        ''' </summary>
        Public Overloads Sub BulletinSubjectAsync(ByVal Year As String, ByVal userState As Object)
            If (Me.BulletinSubjectOperationCompleted Is Nothing) Then
                Me.BulletinSubjectOperationCompleted = AddressOf Me.OnBulletinSubjectOperationCompleted
            End If
            Me.InvokeAsync("BulletinSubject", New Object() {Year}, Me.BulletinSubjectOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises BulletinSubjectCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnBulletinSubjectOperationCompleted(ByVal arg As Object)
            If (Not (Me.BulletinSubjectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BulletinSubjectCompleted(Me, New BulletinSubjectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Blocking call keyed by Year that returns the String at index 0.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BulletinPath", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BulletinPath(ByVal Year As String) As String
            Dim results() As Object = Me.Invoke("BulletinPath", New Object() {Year})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub BulletinPathAsync(ByVal Year As String)
            Me.BulletinPathAsync(Year, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-delegate and userState rules as LogDownloadAsync.
        ''' </summary>
        Public Overloads Sub BulletinPathAsync(ByVal Year As String, ByVal userState As Object)
            If (Me.BulletinPathOperationCompleted Is Nothing) Then
                Me.BulletinPathOperationCompleted = AddressOf Me.OnBulletinPathOperationCompleted
            End If
            Me.InvokeAsync("BulletinPath", New Object() {Year}, Me.BulletinPathOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises BulletinPathCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnBulletinPathOperationCompleted(ByVal arg As Object)
            If (Not (Me.BulletinPathCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BulletinPathCompleted(Me, New BulletinPathCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Blocking call keyed by Year that returns the String at index 0.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CYNETECCurrentVersion", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CYNETECCurrentVersion(ByVal Year As String) As String
            Dim results() As Object = Me.Invoke("CYNETECCurrentVersion", New Object() {Year})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CYNETECCurrentVersionAsync(ByVal Year As String)
            Me.CYNETECCurrentVersionAsync(Year, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-delegate and userState rules as LogDownloadAsync.
        ''' </summary>
        Public Overloads Sub CYNETECCurrentVersionAsync(ByVal Year As String, ByVal userState As Object)
            If (Me.CYNETECCurrentVersionOperationCompleted Is Nothing) Then
                Me.CYNETECCurrentVersionOperationCompleted = AddressOf Me.OnCYNETECCurrentVersionOperationCompleted
            End If
            Me.InvokeAsync("CYNETECCurrentVersion", New Object() {Year}, Me.CYNETECCurrentVersionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises CYNETECCurrentVersionCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnCYNETECCurrentVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.CYNETECCurrentVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CYNETECCurrentVersionCompleted(Me, New CYNETECCurrentVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Blocking call keyed by Year that returns the String at index 0.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CYNETECFilePath", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CYNETECFilePath(ByVal Year As String) As String
            Dim results() As Object = Me.Invoke("CYNETECFilePath", New Object() {Year})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CYNETECFilePathAsync(ByVal Year As String)
            Me.CYNETECFilePathAsync(Year, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-delegate and userState rules as LogDownloadAsync.
        ''' </summary>
        Public Overloads Sub CYNETECFilePathAsync(ByVal Year As String, ByVal userState As Object)
            If (Me.CYNETECFilePathOperationCompleted Is Nothing) Then
                Me.CYNETECFilePathOperationCompleted = AddressOf Me.OnCYNETECFilePathOperationCompleted
            End If
            Me.InvokeAsync("CYNETECFilePath", New Object() {Year}, Me.CYNETECFilePathOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises CYNETECFilePathCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnCYNETECFilePathOperationCompleted(ByVal arg As Object)
            If (Not (Me.CYNETECFilePathCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CYNETECFilePathCompleted(Me, New CYNETECFilePathCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending async call that was started with this userState. Its completion
        ''' event still fires with Cancelled set, and reading Result then throws. Calls started with
        ''' a Nothing userState cannot be selected this way.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL makes the Uri constructor throw UriFormatException. That
            ' exception propagates out of the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Event data for LogDownloadCompleted. It keeps the raw result array together with the error,
    ''' cancel flag and userState held by the base class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1099.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LogDownloadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly (the completion handler above) creates these
        ''' objects. The array is stored as given, not copied.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws before any result is read: a TargetInvocationException wrapping Error
                ' when the call failed, or an InvalidOperationException when it was cancelled.
                ' Checking Error or Cancelled first avoids the exception.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Event data for CurrentVersionCompleted; Result is the version String at index 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1099.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CurrentVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws on error or cancellation, as in the other event-args classes.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Event data for FileSizeCompleted, with a Long Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1099.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class FileSizeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Long
            Get
                ' Throws on error or cancellation. Otherwise CType unboxes index 0 to Long.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Long)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Event data for the single-argument Filename call; Result is the String at index 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1099.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class FilenameCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws on error or cancellation before reading the array.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Event data for the three-argument Filename call, raised as Filename1Completed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1099.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Filename1CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws on error or cancellation. Otherwise it returns the
                ' FilenameAndWriteToDBResult value stored at index 0.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace
