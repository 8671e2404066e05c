' Client for a SOAP web service with three operations, checkCurrentVersion, Activate and
' DeActivate, built on SoapHttpClientProtocol. Each operation has a blocking method that calls
' Invoke and casts the first result. It also has a pair of Async overloads that call InvokeAsync
' with a cached completion callback, which raises the matching Completed event with a typed result
' wrapper. versionin and actin carry requests and versionout and actout carry replies, all as
' XML-serializable property bags. The shadowed Url and UseDefaultCredentials properties share a
' flag, so moving from a localhost endpoint to another host clears default credentials unless they
' were set by hand.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


Namespace aqtservice
    
    ''' <summary>
    ''' The WebServiceBinding attribute names the SOAP binding. The inherited protocol serializes
    ''' requests, sends them over HTTP and parses replies or SOAP faults.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="aqtservSoap", [Namespace]:="http://www.vendor.example/")>  _
    Public Class aqtserv
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Created on the first checkCurrentVersionAsync call and reused after that, so every
        ''' pending call of this operation completes through the same method.
        ''' </summary>
        Private checkCurrentVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Same lazily created callback, for ActivateAsync.
        ''' </summary>
        Private ActivateOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Same lazily created callback, for DeActivateAsync.
        ''' </summary>
        Private DeActivateOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once UseDefaultCredentials is set through this class, or when the constructor's
        ''' endpoint is not local. While it is False, the Url setter may clear default credentials
        ''' that the constructor turned on.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Sets the endpoint through the shadowed Url property. It then turns on default
            ' credentials only for a localhost endpoint on port 1024 or above, and marks that
            ' choice as not explicit so that a later move to another host undoes it.
            Me.Url = "http://service.vendor.example/aqtserv/aqtservice.asmx"
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any other endpoint the flag is set, so later Url changes never touch the
                ' credentials setting.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Clears default credentials only when all three conditions hold: the old endpoint
                ' is local, credentials were not set explicitly, and the new endpoint is not
                ' local. Example: moving from localhost port 8080 to a remote host clears them,
                ' while moving from localhost port 8080 to localhost port 9090 keeps them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base Url is updated in every case, after the check, because the check needs
                ' the old value.
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Any assignment here, even of the same value, marks credentials as explicit, so
                ' later Url changes leave them alone.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event checkCurrentVersionCompleted As checkCurrentVersionCompletedEventHandler
        
        '''<remarks/>
        Public Event ActivateCompleted As ActivateCompletedEventHandler
        
        '''<remarks/>
        Public Event DeActivateCompleted As DeActivateCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/checkCurrentVersion", RequestNamespace:="http://www.vendor.example/", ResponseNamespace:="http://www.vendor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function checkCurrentVersion(ByVal verin As versionin) As versionout
            ' Blocks until the reply arrives. Invoke returns the reply values as an array whose
            ' element 0 is the return value, and a SOAP fault surfaces as an exception from
            ' Invoke.
            Dim results() As Object = Me.Invoke("checkCurrentVersion", New Object() {verin})
            Return CType(results(0),versionout)
        End Function
        
        '''<remarks/>
        Public Overloads Sub checkCurrentVersionAsync(ByVal verin As versionin)
            ' Starts the call with no user state, so completion is reported only through
            ' checkCurrentVersionCompleted.
            Me.checkCurrentVersionAsync(verin, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub checkCurrentVersionAsync(ByVal verin As versionin, ByVal userState As Object)
            ' Created once and cached in the field, so repeated calls do not build a new delegate.
            If (Me.checkCurrentVersionOperationCompleted Is Nothing) Then
                Me.checkCurrentVersionOperationCompleted = AddressOf Me.OncheckCurrentVersionOperationCompleted
            End If
            ' Returns at once. InvokeAsync later calls the cached callback with an
            ' InvokeCompletedEventArgs holding the results, the error, the cancellation flag and
            ' the user state.
            Me.InvokeAsync("checkCurrentVersion", New Object() {verin}, Me.checkCurrentVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OncheckCurrentVersionOperationCompleted(ByVal arg As Object)
            ' The event's hidden backing field is Nothing when no handler is attached; in that
            ' case the reply, or any error, is dropped unseen.
            If (Not (Me.checkCurrentVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies the four pieces into the typed wrapper, whose Result throws if the call
                ' failed or was cancelled.
                RaiseEvent checkCurrentVersionCompleted(Me, New checkCurrentVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/Activate", RequestNamespace:="http://www.vendor.example/", ResponseNamespace:="http://www.vendor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Activate(ByVal datain As actin) As actout
            ' Same pattern as checkCurrentVersion: it sends an actin and reads element 0 of the
            ' reply as an actout.
            Dim results() As Object = Me.Invoke("Activate", New Object() {datain})
            Return CType(results(0),actout)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ActivateAsync(ByVal datain As actin)
            ' No user state is given, so a handler cannot tell concurrent Activate calls apart.
            Me.ActivateAsync(datain, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ActivateAsync(ByVal datain As actin, ByVal userState As Object)
            ' Cached like the checkCurrentVersion callback, so each ActivateAsync call after the
            ' first reuses it.
            If (Me.ActivateOperationCompleted Is Nothing) Then
                Me.ActivateOperationCompleted = AddressOf Me.OnActivateOperationCompleted
            End If
            ' Sends datain without waiting; the reply comes back through
            ' OnActivateOperationCompleted.
            Me.InvokeAsync("Activate", New Object() {datain}, Me.ActivateOperationCompleted, userState)
        End Sub
        
        Private Sub OnActivateOperationCompleted(ByVal arg As Object)
            ' Without an ActivateCompleted handler, the reply is discarded.
            If (Not (Me.ActivateCompletedEvent) Is Nothing) Then
                ' InvokeAsync passes its callback an InvokeCompletedEventArgs, which is why this
                ' cast is made.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ActivateCompleted(Me, New ActivateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/DeActivate", RequestNamespace:="http://www.vendor.example/", ResponseNamespace:="http://www.vendor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeActivate(ByVal datain As actin) As actout
            ' DeActivate shares actin and actout with Activate, so both requests carry the same
            ' nine fields and both replies the same six.
            Dim results() As Object = Me.Invoke("DeActivate", New Object() {datain})
            Return CType(results(0),actout)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DeActivateAsync(ByVal datain As actin)
            Me.DeActivateAsync(datain, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DeActivateAsync(ByVal datain As actin, ByVal userState As Object)
            If (Me.DeActivateOperationCompleted Is Nothing) Then
                Me.DeActivateOperationCompleted = AddressOf Me.OnDeActivateOperationCompleted
            End If
            ' The reply comes back through OnDeActivateOperationCompleted, which wraps it in
            ' DeActivateCompletedEventArgs.
            Me.InvokeAsync("DeActivate", New Object() {datain}, Me.DeActivateOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeActivateOperationCompleted(ByVal arg As Object)
            ' Without a DeActivateCompleted handler, the reply is discarded.
            If (Not (Me.DeActivateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeActivateCompleted(Me, New DeActivateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Passes userState to the base, which cancels the pending call started with that same
            ' state object; that call's Completed event then reports Cancelled.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only for host 'localhost', compared without regard to case, on port 1024 or
        ''' above. An http URL on localhost with port 8080 gives True, while the same URL without a
        ''' port uses 80 and gives False. Nothing gives False, and a string that is not an absolute
        ''' URI makes the Uri constructor throw.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.450"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.vendor.example/"),  _
     System.SerializableAttribute()>  _
    Public Class versionin
        
        ''' <summary>
        ''' Request body for checkCurrentVersion. XmlSerializer writes each public read/write
        ''' property as a child element of the same name in the XmlType namespace, and a property
        ''' left Nothing is omitted.
        ''' </summary>
        Private regkeyField As String
        
        Private userkeyField As String
        
        Private machinenameField As String
        
        Private aqtversionField As String
        
        Private regnameField As String
        
        '''<remarks/>
        Public Property regkey() As String
            Get
                Return Me.regkeyField
            End Get
            Set
                Me.regkeyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property userkey() As String
            Get
                Return Me.userkeyField
            End Get
            Set
                Me.userkeyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property machinename() As String
            Get
                Return Me.machinenameField
            End Get
            Set
                Me.machinenameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property aqtversion() As String
            Get
                Return Me.aqtversionField
            End Get
            Set
                Me.aqtversionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property regname() As String
            Get
                Return Me.regnameField
            End Get
            Set
                Me.regnameField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.450"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.vendor.example/"),  _
     System.SerializableAttribute()>  _
    Public Class actout
        
        ''' <summary>
        ''' Reply of both Activate and DeActivate. activated_ok is a Boolean, so a reply without
        ''' that element leaves it False, and string properties stay Nothing when their elements are
        ''' absent.
        ''' </summary>
        Private activation_keyField As String
        
        Private activated_okField As Boolean
        
        Private response_textField As String
        
        Private aqtversionField As String
        
        Private error_textField As String
        
        Private response_commentsField As String
        
        '''<remarks/>
        Public Property activation_key() As String
            Get
                Return Me.activation_keyField
            End Get
            Set
                Me.activation_keyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property activated_ok() As Boolean
            Get
                ' Read from an xs:boolean element, so the reply must hold 'true', 'false', '1' or
                ' '0' for deserialization to succeed.
                Return Me.activated_okField
            End Get
            Set
                Me.activated_okField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property response_text() As String
            Get
                Return Me.response_textField
            End Get
            Set
                Me.response_textField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property aqtversion() As String
            Get
                Return Me.aqtversionField
            End Get
            Set
                Me.aqtversionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property error_text() As String
            Get
                Return Me.error_textField
            End Get
            Set
                Me.error_textField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property response_comments() As String
            Get
                Return Me.response_commentsField
            End Get
            Set
                Me.response_commentsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.450"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.vendor.example/"),  _
     System.SerializableAttribute()>  _
    Public Class actin
        
        ''' <summary>
        ''' Request body shared by Activate and DeActivate: nine string properties, serialized the
        ''' same way as versionin.
        ''' </summary>
        Private regnameField As String
        
        Private regkeyField As String
        
        Private windowsusernameField As String
        
        Private userkeyField As String
        
        Private machinenameField As String
        
        Private usernameField As String
        
        Private commentsField As String
        
        Private aqtversionField As String
        
        Private hashcodeField As String
        
        '''<remarks/>
        Public Property regname() As String
            Get
                Return Me.regnameField
            End Get
            Set
                Me.regnameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property regkey() As String
            Get
                Return Me.regkeyField
            End Get
            Set
                Me.regkeyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property windowsusername() As String
            Get
                Return Me.windowsusernameField
            End Get
            Set
                Me.windowsusernameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property userkey() As String
            Get
                Return Me.userkeyField
            End Get
            Set
                Me.userkeyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property machinename() As String
            Get
                Return Me.machinenameField
            End Get
            Set
                Me.machinenameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property username() As String
            Get
                Return Me.usernameField
            End Get
            Set
                Me.usernameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property comments() As String
            Get
                Return Me.commentsField
            End Get
            Set
                Me.commentsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property aqtversion() As String
            Get
                Return Me.aqtversionField
            End Get
            Set
                Me.aqtversionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property hashcode() As String
            Get
                Return Me.hashcodeField
            End Get
            Set
                Me.hashcodeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.450"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.vendor.example/"),  _
     System.SerializableAttribute()>  _
    Public Class versionout
        
        ''' <summary>
        ''' Reply of checkCurrentVersion, with four string properties; any element missing from the
        ''' reply leaves its property Nothing.
        ''' </summary>
        Private currentversionField As String
        
        Private response_textField As String
        
        Private regnameField As String
        
        Private error_textField As String
        
        '''<remarks/>
        Public Property currentversion() As String
            Get
                Return Me.currentversionField
            End Get
            Set
                Me.currentversionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property response_text() As String
            Get
                Return Me.response_textField
            End Get
            Set
                Me.response_textField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property regname() As String
            Get
                Return Me.regnameField
            End Get
            Set
                Me.regnameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property error_text() As String
            Get
                Return Me.error_textField
            End Get
            Set
                Me.error_textField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub checkCurrentVersionCompletedEventHandler(ByVal sender As Object, ByVal e As checkCurrentVersionCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class checkCurrentVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw result array from InvokeCompletedEventArgs; element 0 is the versionout reply.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Declared Friend, so only this assembly builds these; the base class keeps the error, the
        ''' cancellation flag and the user state.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As versionout
            Get
                ' Throws before results are read: a TargetInvocationException wrapping the error
                ' if the call failed, or an InvalidOperationException if it was cancelled.
                ' Handlers should therefore check Error and Cancelled first.
                Me.RaiseExceptionIfNecessary
                ' results(0) is the reply element deserialized by the base protocol, cast to
                ' versionout.
                Return CType(Me.results(0),versionout)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub ActivateCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ActivateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the raw reply array; element 0 is the actout returned by Activate.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As actout
            Get
                ' Same guard as the other Result properties: a failed or cancelled call throws
                ' here.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),actout)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub DeActivateCompletedEventHandler(ByVal sender As Object, ByVal e As DeActivateCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DeActivateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the raw reply array; element 0 is the actout returned by DeActivate.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As actout
            Get
                Me.RaiseExceptionIfNecessary
                ' On a successful call, Result yields the same actout type that the blocking
                ' DeActivate returns.
                Return CType(Me.results(0),actout)
            End Get
        End Property
    End Class
End Namespace
