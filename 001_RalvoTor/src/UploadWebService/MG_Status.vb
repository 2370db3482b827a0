' Wraps a SOAP web service as a client object: each remote operation (file listing, library file
' add, get and delete, log upload, activation and license checks, version and registration
' queries, license download) is offered as a blocking method and as a pair of event-based
' asynchronous overloads. A blocking method packs its arguments, in parameter order, into an
' object array, passes it to the inherited Invoke and casts the first returned value to its
' declared type. An asynchronous method caches one completion callback per operation and passes it
' to InvokeAsync. That callback re-raises the outcome as a typed Completed event, but only when a
' handler is attached. The constructor takes the endpoint from application settings. The shadowed
' Url and UseDefaultCredentials properties share one flag, so Windows credentials that were
' switched on automatically for a localhost endpoint are switched off again when the address moves
' elsewhere, unless the caller set them explicitly.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace UploadWebService
    
    ''' <summary>
    ''' The binding attribute names the SOAP binding and XML namespace that every operation below
    ''' uses, and inheriting SoapHttpClientProtocol supplies Invoke, InvokeAsync, the Url and
    ''' credential handling, and the HTTP transport.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="MG_StatusSoap", [Namespace]:="http://www.cnc-status.example/")>  _
    Public Class MG_Status
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each of these eleven fields caches the delegate handed to InvokeAsync for one operation;
        ''' it starts as Nothing and is filled on the first asynchronous call, so later calls reuse
        ''' one delegate instead of allocating a new one each time.
        ''' </summary>
        Private GetFilesListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddLibFileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UploadLogFileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLibFileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteLibFileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IsActivatedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AvailableLicensesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AuthorizeMachineByTxnIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IsRegisteredOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DownloadLicenseContentsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while UseDefaultCredentials holds the value the constructor chose for a
        ''' localhost endpoint; any assignment through the public property sets it True, after which
        ''' Url changes no longer alter the credentials.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The endpoint is assigned through the shadowed Url property, so its setter runs once here
        ''' before the credential decision is made.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' The address comes from the application's settings, so moving the client to another
            ' server needs only a settings change or a later Url assignment.
            Me.Url = Global.RalvoTor.My.MySettings.Default.Discriminator_com_velsavik_www_MG_Status
            ' A localhost endpoint on a port of 1024 or above, such as a local development server,
            ' gets the current Windows user's credentials by default.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Assigning through the shadowed property also sets the flag to True, which is why
                ' the next line must come after this one; swapped, the flag would stay True and a
                ' later Url change would keep these credentials.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a remote endpoint the credentials are left at the base default, and marking
                ' them as explicit stops the Url setter from ever touching them.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that leaving a localhost address also undoes the credentials the
        ''' constructor switched on for it.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three checks must hold: the current address is local, the credentials are
                ' still the constructor's automatic choice, and the new address is not local. For
                ' example, moving from a localhost address on port 8080 to a remote host clears
                ' the credentials, while moving between two local addresses leaves them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly rather than the shadowed one, so the flag
                    ' stays False and the automatic state is still recognised on a later change.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base value is replaced only after the old address has been inspected above,
                ' because the check needs the previous URL.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property only to record that the caller chose the value, which turns
        ''' off the automatic reset in the Url setter.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Set after the base assignment on every write, including writes of the same value
                ' the constructor chose.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each Completed event is raised on the completion path of its asynchronous method; with
        ''' no handler attached, the result of that call is discarded.
        ''' </summary>
        Public Event GetFilesListCompleted As GetFilesListCompletedEventHandler
        
        Public Event AddLibFileCompleted As AddLibFileCompletedEventHandler
        
        Public Event UploadLogFileCompleted As UploadLogFileCompletedEventHandler
        
        Public Event GetLibFileCompleted As GetLibFileCompletedEventHandler
        
        Public Event DeleteLibFileCompleted As DeleteLibFileCompletedEventHandler
        
        Public Event IsActivatedCompleted As IsActivatedCompletedEventHandler
        
        Public Event AvailableLicensesCompleted As AvailableLicensesCompletedEventHandler
        
        Public Event AuthorizeMachineByTxnIDCompleted As AuthorizeMachineByTxnIDCompletedEventHandler
        
        Public Event GetVersionCompleted As GetVersionCompletedEventHandler
        
        Public Event IsRegisteredCompleted As IsRegisteredCompletedEventHandler
        
        Public Event DownloadLicenseContentsCompleted As DownloadLicenseContentsCompletedEventHandler
        
        ''' <summary>
        ''' Document/literal wrapped style: the arguments are sent as child elements of one element
        ''' named after the operation in the service namespace, and the first attribute argument is
        ''' the SOAPAction header value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cnc-status.example/GetFilesList", RequestNamespace:="http://www.cnc-status.example/", ResponseNamespace:="http://www.cnc-status.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFilesList(ByVal pass As String, ByVal folder As String, ByVal pattern As String) As String
            ' The operation name passed to Invoke must match this method's name, because Invoke
            ' looks up the SOAP attribute by it; the array order must match the parameter order. A
            ' SOAP fault from the server surfaces here as a SoapException.
            Dim results() As Object = Me.Invoke("GetFilesList", New Object() {pass, folder, pattern})
            ' The service returns a single value, so only the first array element is read and cast
            ' back to String.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as the user state, so the Completed handler
        ''' cannot tell this call apart from other calls started the same way.
        ''' </summary>
        Public Overloads Sub GetFilesListAsync(ByVal pass As String, ByVal folder As String, ByVal pattern As String)
            Me.GetFilesListAsync(pass, folder, pattern, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is handed back in the Completed event arguments and is the key CancelAsync
        ''' uses to cancel this particular call.
        ''' </summary>
        Public Overloads Sub GetFilesListAsync(ByVal pass As String, ByVal folder As String, ByVal pattern As String, ByVal userState As Object)
            ' Lazy, one-time creation of the completion delegate; every later call reuses the
            ' cached instance.
            If (Me.GetFilesListOperationCompleted Is Nothing) Then
                Me.GetFilesListOperationCompleted = AddressOf Me.OnGetFilesListOperationCompleted
            End If
            ' Returns at once; the request runs in the background and the cached callback is
            ' invoked when it finishes, fails or is cancelled.
            Me.InvokeAsync("GetFilesList", New Object() {pass, folder, pattern}, Me.GetFilesListOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the untyped completion argument from InvokeAsync and turns it into the typed
        ''' event for this operation.
        ''' </summary>
        Private Sub OnGetFilesListOperationCompleted(ByVal arg As Object)
            ' GetFilesListCompletedEvent is the hidden backing field Visual Basic creates for the
            ' event; it is Nothing when no handler is attached, and then the whole conversion is
            ' skipped.
            If (Not (Me.GetFilesListCompletedEvent) Is Nothing) Then
                ' The argument always comes from InvokeAsync, so this cast relies on that caller
                ' and fails if the method is invoked with anything else.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, any transport or SOAP error, the cancelled flag and the caller's state
                ' are all forwarded unchanged, so a handler must check Error and Cancelled before
                ' reading the result.
                RaiseEvent GetFilesListCompleted(Me, New GetFilesListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The contents parameter is marked base64Binary, so the byte array travels as base64 text
        ''' inside the XML element and its encoded size grows by about a third.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cnc-status.example/AddLibFile", RequestNamespace:="http://www.cnc-status.example/", ResponseNamespace:="http://www.cnc-status.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddLibFile(ByVal pass As String, ByVal userName As String, ByVal fileName As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal contents() As Byte) As String
            ' Four values are sent in parameter order; the string reply is passed back as is, with
            ' no interpretation here.
            Dim results() As Object = Me.Invoke("AddLibFile", New Object() {pass, userName, fileName, contents})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub AddLibFileAsync(ByVal pass As String, ByVal userName As String, ByVal fileName As String, ByVal contents() As Byte)
            Me.AddLibFileAsync(pass, userName, fileName, contents, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same pattern as the other asynchronous methods: cache the callback once, then start the
        ''' call with the caller's state.
        ''' </summary>
        Public Overloads Sub AddLibFileAsync(ByVal pass As String, ByVal userName As String, ByVal fileName As String, ByVal contents() As Byte, ByVal userState As Object)
            If (Me.AddLibFileOperationCompleted Is Nothing) Then
                Me.AddLibFileOperationCompleted = AddressOf Me.OnAddLibFileOperationCompleted
            End If
            Me.InvokeAsync("AddLibFile", New Object() {pass, userName, fileName, contents}, Me.AddLibFileOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises AddLibFileCompleted only when a handler is attached; otherwise the completion is
        ''' silently dropped.
        ''' </summary>
        Private Sub OnAddLibFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddLibFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddLibFileCompleted(Me, New AddLibFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same wire shape as AddLibFile, including base64 encoding of the byte array; only the
        ''' operation name differs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cnc-status.example/UploadLogFile", RequestNamespace:="http://www.cnc-status.example/", ResponseNamespace:="http://www.cnc-status.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadLogFile(ByVal pass As String, ByVal userName As String, ByVal fileName As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal contents() As Byte) As String
            ' The arguments are sent in the same order as AddLibFile, so the server tells the two
            ' calls apart only by the operation name.
            Dim results() As Object = Me.Invoke("UploadLogFile", New Object() {pass, userName, fileName, contents})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UploadLogFileAsync(ByVal pass As String, ByVal userName As String, ByVal fileName As String, ByVal contents() As Byte)
            Me.UploadLogFileAsync(pass, userName, fileName, contents, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback is created on first use and shared by all later UploadLogFile asynchronous
        ''' calls on this instance.
        ''' </summary>
        Public Overloads Sub UploadLogFileAsync(ByVal pass As String, ByVal userName As String, ByVal fileName As String, ByVal contents() As Byte, ByVal userState As Object)
            If (Me.UploadLogFileOperationCompleted Is Nothing) Then
                Me.UploadLogFileOperationCompleted = AddressOf Me.OnUploadLogFileOperationCompleted
            End If
            Me.InvokeAsync("UploadLogFile", New Object() {pass, userName, fileName, contents}, Me.UploadLogFileOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the completion in UploadLogFileCompletedEventArgs and raises the event for any
        ''' attached handler.
        ''' </summary>
        Private Sub OnUploadLogFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadLogFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UploadLogFileCompleted(Me, New UploadLogFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The return value, not a parameter, carries the base64Binary marker here, so the reply
        ''' element is decoded back into a byte array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cnc-status.example/GetLibFile", RequestNamespace:="http://www.cnc-status.example/", ResponseNamespace:="http://www.cnc-status.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLibFile(ByVal pass As String, ByVal fileName As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            Dim results() As Object = Me.Invoke("GetLibFile", New Object() {pass, fileName})
            ' The decoded array is returned directly; a missing value casts to Nothing rather than
            ' to an empty array.
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub GetLibFileAsync(ByVal pass As String, ByVal fileName As String)
            Me.GetLibFileAsync(pass, fileName, Nothing)
        End Sub
        
        ''' <summary>
        ''' The request carries only pass and fileName; the caller receives the bytes later through
        ''' GetLibFileCompleted.
        ''' </summary>
        Public Overloads Sub GetLibFileAsync(ByVal pass As String, ByVal fileName As String, ByVal userState As Object)
            If (Me.GetLibFileOperationCompleted Is Nothing) Then
                Me.GetLibFileOperationCompleted = AddressOf Me.OnGetLibFileOperationCompleted
            End If
            Me.InvokeAsync("GetLibFile", New Object() {pass, fileName}, Me.GetLibFileOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the downloaded bytes, still untyped in Results, inside
        ''' GetLibFileCompletedEventArgs.
        ''' </summary>
        Private Sub OnGetLibFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLibFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLibFileCompleted(Me, New GetLibFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same three identifying strings as the upload calls, without any contents.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cnc-status.example/DeleteLibFile", RequestNamespace:="http://www.cnc-status.example/", ResponseNamespace:="http://www.cnc-status.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteLibFile(ByVal pass As String, ByVal userName As String, ByVal fileName As String) As String
            ' Returns whatever string the service sends back; this class does not check it for
            ' success.
            Dim results() As Object = Me.Invoke("DeleteLibFile", New Object() {pass, userName, fileName})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub DeleteLibFileAsync(ByVal pass As String, ByVal userName As String, ByVal fileName As String)
            Me.DeleteLibFileAsync(pass, userName, fileName, Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses its own cached callback, so deletions finish through DeleteLibFileCompleted and
        ''' never through another operation's event.
        ''' </summary>
        Public Overloads Sub DeleteLibFileAsync(ByVal pass As String, ByVal userName As String, ByVal fileName As String, ByVal userState As Object)
            If (Me.DeleteLibFileOperationCompleted Is Nothing) Then
                Me.DeleteLibFileOperationCompleted = AddressOf Me.OnDeleteLibFileOperationCompleted
            End If
            Me.InvokeAsync("DeleteLibFile", New Object() {pass, userName, fileName}, Me.DeleteLibFileOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises DeleteLibFileCompleted with the service reply, error state and user state.
        ''' </summary>
        Private Sub OnDeleteLibFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteLibFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteLibFileCompleted(Me, New DeleteLibFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The third argument is sent under the element name custGUIDorEmail, and the service
        ''' decides how to read it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cnc-status.example/IsActivated", RequestNamespace:="http://www.cnc-status.example/", ResponseNamespace:="http://www.cnc-status.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IsActivated(ByVal pass As String, ByVal machineID As String, ByVal custGUIDorEmail As String) As String
            ' Three strings go out in this order and one string comes back, passed through without
            ' parsing.
            Dim results() As Object = Me.Invoke("IsActivated", New Object() {pass, machineID, custGUIDorEmail})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub IsActivatedAsync(ByVal pass As String, ByVal machineID As String, ByVal custGUIDorEmail As String)
            Me.IsActivatedAsync(pass, machineID, custGUIDorEmail, Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches the activation callback on first use, then starts the call in the background.
        ''' </summary>
        Public Overloads Sub IsActivatedAsync(ByVal pass As String, ByVal machineID As String, ByVal custGUIDorEmail As String, ByVal userState As Object)
            If (Me.IsActivatedOperationCompleted Is Nothing) Then
                Me.IsActivatedOperationCompleted = AddressOf Me.OnIsActivatedOperationCompleted
            End If
            Me.InvokeAsync("IsActivated", New Object() {pass, machineID, custGUIDorEmail}, Me.IsActivatedOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the completion into IsActivatedCompletedEventArgs for attached handlers only.
        ''' </summary>
        Private Sub OnIsActivatedOperationCompleted(ByVal arg As Object)
            If (Not (Me.IsActivatedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent IsActivatedCompleted(Me, New IsActivatedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The only operation here whose reply is an Integer rather than a String or bytes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cnc-status.example/AvailableLicenses", RequestNamespace:="http://www.cnc-status.example/", ResponseNamespace:="http://www.cnc-status.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AvailableLicenses(ByVal pass As String, ByVal email As String, ByVal txn_id As String) As Integer
            Dim results() As Object = Me.Invoke("AvailableLicenses", New Object() {pass, email, txn_id})
            ' With Option Strict Off this CType unboxes the deserialized value to Integer.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub AvailableLicensesAsync(ByVal pass As String, ByVal email As String, ByVal txn_id As String)
            Me.AvailableLicensesAsync(pass, email, txn_id, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the license-count request in the background with its own cached callback.
        ''' </summary>
        Public Overloads Sub AvailableLicensesAsync(ByVal pass As String, ByVal email As String, ByVal txn_id As String, ByVal userState As Object)
            If (Me.AvailableLicensesOperationCompleted Is Nothing) Then
                Me.AvailableLicensesOperationCompleted = AddressOf Me.OnAvailableLicensesOperationCompleted
            End If
            Me.InvokeAsync("AvailableLicenses", New Object() {pass, email, txn_id}, Me.AvailableLicensesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The count is still boxed in Results when the event arguments are built.
        ''' </summary>
        Private Sub OnAvailableLicensesOperationCompleted(ByVal arg As Object)
            If (Not (Me.AvailableLicensesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AvailableLicensesCompleted(Me, New AvailableLicensesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Six arguments, including the Boolean co, are sent in exactly the order of this parameter
        ''' list.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cnc-status.example/AuthorizeMachineByTxnID", RequestNamespace:="http://www.cnc-status.example/", ResponseNamespace:="http://www.cnc-status.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AuthorizeMachineByTxnID(ByVal pass As String, ByVal fingerPrint As String, ByVal email As String, ByVal txn_id As String, ByVal co As Boolean, ByVal custGUID As String) As String
            ' The array order here defines the wire order, so adding or reordering parameters must
            ' change this array as well.
            Dim results() As Object = Me.Invoke("AuthorizeMachineByTxnID", New Object() {pass, fingerPrint, email, txn_id, co, custGUID})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub AuthorizeMachineByTxnIDAsync(ByVal pass As String, ByVal fingerPrint As String, ByVal email As String, ByVal txn_id As String, ByVal co As Boolean, ByVal custGUID As String)
            Me.AuthorizeMachineByTxnIDAsync(pass, fingerPrint, email, txn_id, co, custGUID, Nothing)
        End Sub
        
        ''' <summary>
        ''' The longest asynchronous overload; the trailing userState is not sent to the server and
        ''' is only handed back on completion.
        ''' </summary>
        Public Overloads Sub AuthorizeMachineByTxnIDAsync(ByVal pass As String, ByVal fingerPrint As String, ByVal email As String, ByVal txn_id As String, ByVal co As Boolean, ByVal custGUID As String, ByVal userState As Object)
            If (Me.AuthorizeMachineByTxnIDOperationCompleted Is Nothing) Then
                Me.AuthorizeMachineByTxnIDOperationCompleted = AddressOf Me.OnAuthorizeMachineByTxnIDOperationCompleted
            End If
            ' Sends the same six values as the blocking call, followed by the cached callback and
            ' the caller's state.
            Me.InvokeAsync("AuthorizeMachineByTxnID", New Object() {pass, fingerPrint, email, txn_id, co, custGUID}, Me.AuthorizeMachineByTxnIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises AuthorizeMachineByTxnIDCompleted once the authorization reply or its error is
        ''' available.
        ''' </summary>
        Private Sub OnAuthorizeMachineByTxnIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.AuthorizeMachineByTxnIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AuthorizeMachineByTxnIDCompleted(Me, New AuthorizeMachineByTxnIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Queries by pass and programName and returns the reply as a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cnc-status.example/GetVersion", RequestNamespace:="http://www.cnc-status.example/", ResponseNamespace:="http://www.cnc-status.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVersion(ByVal pass As String, ByVal programName As String) As String
            Dim results() As Object = Me.Invoke("GetVersion", New Object() {pass, programName})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetVersionAsync(ByVal pass As String, ByVal programName As String)
            Me.GetVersionAsync(pass, programName, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the version query without blocking; the reply arrives through
        ''' GetVersionCompleted.
        ''' </summary>
        Public Overloads Sub GetVersionAsync(ByVal pass As String, ByVal programName As String, ByVal userState As Object)
            If (Me.GetVersionOperationCompleted Is Nothing) Then
                Me.GetVersionOperationCompleted = AddressOf Me.OnGetVersionOperationCompleted
            End If
            Me.InvokeAsync("GetVersion", New Object() {pass, programName}, Me.GetVersionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds GetVersionCompletedEventArgs from the completion data when a handler is present.
        ''' </summary>
        Private Sub OnGetVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVersionCompleted(Me, New GetVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same shape of arguments as IsActivated, with productName in the second
        ''' position.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cnc-status.example/IsRegistered", RequestNamespace:="http://www.cnc-status.example/", ResponseNamespace:="http://www.cnc-status.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IsRegistered(ByVal pass As String, ByVal productName As String, ByVal custGUIDorEmail As String) As String
            Dim results() As Object = Me.Invoke("IsRegistered", New Object() {pass, productName, custGUIDorEmail})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub IsRegisteredAsync(ByVal pass As String, ByVal productName As String, ByVal custGUIDorEmail As String)
            Me.IsRegisteredAsync(pass, productName, custGUIDorEmail, Nothing)
        End Sub
        
        ''' <summary>
        ''' The registration callback is cached on first use and reused for later asynchronous
        ''' calls.
        ''' </summary>
        Public Overloads Sub IsRegisteredAsync(ByVal pass As String, ByVal productName As String, ByVal custGUIDorEmail As String, ByVal userState As Object)
            If (Me.IsRegisteredOperationCompleted Is Nothing) Then
                Me.IsRegisteredOperationCompleted = AddressOf Me.OnIsRegisteredOperationCompleted
            End If
            Me.InvokeAsync("IsRegistered", New Object() {pass, productName, custGUIDorEmail}, Me.IsRegisteredOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises IsRegisteredCompleted; when no handler is attached the reply is dropped.
        ''' </summary>
        Private Sub OnIsRegisteredOperationCompleted(ByVal arg As Object)
            If (Not (Me.IsRegisteredCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent IsRegisteredCompleted(Me, New IsRegisteredCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends pass and guid and returns the license contents as a single String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cnc-status.example/DownloadLicenseContents", RequestNamespace:="http://www.cnc-status.example/", ResponseNamespace:="http://www.cnc-status.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DownloadLicenseContents(ByVal pass As String, ByVal guid As String) As String
            Dim results() As Object = Me.Invoke("DownloadLicenseContents", New Object() {pass, guid})
            ' The whole contents come back as one string, so the full reply is held in memory at
            ' once.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub DownloadLicenseContentsAsync(ByVal pass As String, ByVal guid As String)
            Me.DownloadLicenseContentsAsync(pass, guid, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the download in the background; the contents are delivered through
        ''' DownloadLicenseContentsCompleted.
        ''' </summary>
        Public Overloads Sub DownloadLicenseContentsAsync(ByVal pass As String, ByVal guid As String, ByVal userState As Object)
            If (Me.DownloadLicenseContentsOperationCompleted Is Nothing) Then
                Me.DownloadLicenseContentsOperationCompleted = AddressOf Me.OnDownloadLicenseContentsOperationCompleted
            End If
            Me.InvokeAsync("DownloadLicenseContents", New Object() {pass, guid}, Me.DownloadLicenseContentsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the completion for the download operation in its own event arguments type.
        ''' </summary>
        Private Sub OnDownloadLicenseContentsOperationCompleted(ByVal arg As Object)
            If (Not (Me.DownloadLicenseContentsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DownloadLicenseContentsCompleted(Me, New DownloadLicenseContentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the protected base method only to make it public, so callers can cancel a
        ''' pending asynchronous call by passing the same userState they gave when starting it.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an address counts as a local development endpoint; both the constructor
        ''' and the Url setter use it for the credential rules.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal address As String) As Boolean
            ' Nothing or an empty string counts as not local, so a missing address never switches
            ' default credentials on.
            If ((address Is Nothing)  _
                        OrElse (address Is String.Empty)) Then
                Return false
            End If
            ' Parsing throws for a relative or malformed address, and that exception propagates to
            ' the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(address)
            ' Both conditions must hold, with the host compared case-insensitively. For example, a
            ' localhost address on port 8080 gives 8080 >= 1024 and a matching host, so the result
            ' is True; a localhost address with no port uses 80 and gives False.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Any other host, including the loopback IP address written as numbers, is treated as
            ' remote.
            Return false
        End Function
    End Class
    
End Namespace
