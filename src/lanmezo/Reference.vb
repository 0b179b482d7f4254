' Calls a remote SOAP service with six operations (settling accounts, pre-settling, correcting,
' undoing and printing a document, and validating authorization); each operation takes one XML
' string and returns one string. Each operation has a blocking form that passes its argument to
' Invoke and returns the first result. It also has an asynchronous pair that passes a lazily
' created callback to InvokeAsync; that callback wraps the outcome in an operation-specific
' event-args object and raises the matching Completed event. Callers read the reply through that
' object's Result property, which rethrows any failure or cancellation. Url and
' UseDefaultCredentials are shadowed so they share one flag that records whether credentials were
' chosen explicitly. Moving from a localhost endpoint to a remote one therefore turns off default
' credentials only if they were switched on implicitly.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace lanmezo
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="SettleAccountsServiceImplServiceSoapBinding", [Namespace]:="http://webservice.jaltanex.example/")>  _
    Partial Public Class SettleAccountsServiceImplService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callbacks, one per operation. Each stays Nothing until the first asynchronous
        ''' call of its operation creates it, and is then reused for every later call.
        ''' </summary>
        Private toSettleAccountsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private correctDocumentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private undoDocumentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private printDocumentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private authValidateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private preSettleAccountsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once a caller has assigned UseDefaultCredentials, or when the constructor found a
        ''' non-local endpoint. While it is False, the Url setter may switch default credentials off
        ''' again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The endpoint comes from the application's settings. Assigning Me.Url runs the shadowed
        ''' setter while MyBase.Url is still Nothing, so that setter leaves credentials alone.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = Global.MzInterface.My.MySettings.Default.MzInterface_lanmezo_SettleAccountsServiceImplService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' The shadowed UseDefaultCredentials setter marks the choice as explicit, so the
                ' next line must run after it to put the flag back to False. Swapping the two
                ' lines would leave the flag True, and a later switch to a remote Url would keep
                ' sending default credentials.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local starting endpoint counts as an explicit choice, so later Url changes
                ' never touch UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that changing the endpoint can undo credentials that were turned
        ''' on only because the old endpoint was local.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' The base property is set directly so that useDefaultCredentialsSetExplicitly
                    ' stays False.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment through this property, even of the current value, stops the Url setter
        ''' from changing credentials afterwards.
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
        ''' Raised on the thread or context that InvokeAsync captured when the call started, and
        ''' only if a handler is attached.
        ''' </summary>
        Public Event toSettleAccountsCompleted As toSettleAccountsCompletedEventHandler
        
        Public Event correctDocumentCompleted As correctDocumentCompletedEventHandler
        
        Public Event undoDocumentCompleted As undoDocumentCompletedEventHandler
        
        Public Event printDocumentCompleted As printDocumentCompletedEventHandler
        
        Public Event authValidateCompleted As authValidateCompletedEventHandler
        
        Public Event preSettleAccountsCompleted As preSettleAccountsCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://webservice.jaltanex.example/", ResponseNamespace:="http://webservice.jaltanex.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function toSettleAccounts(ByVal xml_arg As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' The name passed to Invoke must match the method carrying the SOAP attribute. The
            ' single-element object array carries xml_arg as the only request part. Element 0 of
            ' the reply is the part named "return" by the attribute above, and a SOAP fault is
            ' thrown from Invoke rather than returned.
            Dim results() As Object = Me.Invoke("toSettleAccounts", New Object() {xml_arg})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' A Nothing userState means this call cannot be singled out later through CancelAsync.
        ''' </summary>
        Public Overloads Sub toSettleAccountsAsync(ByVal xml_arg As String)
            Me.toSettleAccountsAsync(xml_arg, Nothing)
        End Sub
        
        Public Overloads Sub toSettleAccountsAsync(ByVal xml_arg As String, ByVal userState As Object)
            ' The callback is created once and stored, so repeated asynchronous calls share one
            ' delegate.
            If (Me.toSettleAccountsOperationCompleted Is Nothing) Then
                Me.toSettleAccountsOperationCompleted = AddressOf Me.OntoSettleAccountsOperationCompleted
            End If
            ' Returns at once; the result arrives later through
            ' OntoSettleAccountsOperationCompleted and the toSettleAccountsCompleted event.
            Me.InvokeAsync("toSettleAccounts", New Object() {xml_arg}, Me.toSettleAccountsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives an InvokeCompletedEventArgs from the base class. Checking the event's backing
        ''' field first avoids building event args when nobody listens. Results may be Nothing when
        ''' Error is set or the call was cancelled, so only the Result property reads it.
        ''' </summary>
        Private Sub OntoSettleAccountsOperationCompleted(ByVal arg As Object)
            If (Not (Me.toSettleAccountsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent toSettleAccountsCompleted(Me, New toSettleAccountsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://webservice.jaltanex.example/", ResponseNamespace:="http://webservice.jaltanex.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function correctDocument(ByVal xml_arg As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Same blocking pattern as toSettleAccounts: the reply string is element 0 of the
            ' results array.
            Dim results() As Object = Me.Invoke("correctDocument", New Object() {xml_arg})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts correctDocument without a userState, so it cannot be cancelled individually.
        ''' </summary>
        Public Overloads Sub correctDocumentAsync(ByVal xml_arg As String)
            Me.correctDocumentAsync(xml_arg, Nothing)
        End Sub
        
        Public Overloads Sub correctDocumentAsync(ByVal xml_arg As String, ByVal userState As Object)
            ' Lazily creates and caches the correctDocument completion callback.
            If (Me.correctDocumentOperationCompleted Is Nothing) Then
                Me.correctDocumentOperationCompleted = AddressOf Me.OncorrectDocumentOperationCompleted
            End If
            Me.InvokeAsync("correctDocument", New Object() {xml_arg}, Me.correctDocumentOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the base completion data into correctDocumentCompletedEventArgs, but only when a
        ''' handler is attached.
        ''' </summary>
        Private Sub OncorrectDocumentOperationCompleted(ByVal arg As Object)
            If (Not (Me.correctDocumentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent correctDocumentCompleted(Me, New correctDocumentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://webservice.jaltanex.example/", ResponseNamespace:="http://webservice.jaltanex.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function undoDocument(ByVal xml_arg As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Blocking undoDocument call; exceptions and faults propagate to the caller.
            Dim results() As Object = Me.Invoke("undoDocument", New Object() {xml_arg})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub undoDocumentAsync(ByVal xml_arg As String)
            Me.undoDocumentAsync(xml_arg, Nothing)
        End Sub
        
        Public Overloads Sub undoDocumentAsync(ByVal xml_arg As String, ByVal userState As Object)
            ' Lazily creates and caches the undoDocument completion callback.
            If (Me.undoDocumentOperationCompleted Is Nothing) Then
                Me.undoDocumentOperationCompleted = AddressOf Me.OnundoDocumentOperationCompleted
            End If
            Me.InvokeAsync("undoDocument", New Object() {xml_arg}, Me.undoDocumentOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises undoDocumentCompleted with results, error, cancellation state and userState
        ''' copied from the base completion data.
        ''' </summary>
        Private Sub OnundoDocumentOperationCompleted(ByVal arg As Object)
            If (Not (Me.undoDocumentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent undoDocumentCompleted(Me, New undoDocumentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://webservice.jaltanex.example/", ResponseNamespace:="http://webservice.jaltanex.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function printDocument(ByVal xml_arg As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Blocking printDocument call; the string reply is element 0 of the results array.
            Dim results() As Object = Me.Invoke("printDocument", New Object() {xml_arg})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub printDocumentAsync(ByVal xml_arg As String)
            Me.printDocumentAsync(xml_arg, Nothing)
        End Sub
        
        Public Overloads Sub printDocumentAsync(ByVal xml_arg As String, ByVal userState As Object)
            ' Lazily creates and caches the printDocument completion callback.
            If (Me.printDocumentOperationCompleted Is Nothing) Then
                Me.printDocumentOperationCompleted = AddressOf Me.OnprintDocumentOperationCompleted
            End If
            Me.InvokeAsync("printDocument", New Object() {xml_arg}, Me.printDocumentOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises printDocumentCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnprintDocumentOperationCompleted(ByVal arg As Object)
            If (Not (Me.printDocumentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent printDocumentCompleted(Me, New printDocumentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://webservice.jaltanex.example/", ResponseNamespace:="http://webservice.jaltanex.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function authValidate(ByVal xml_arg As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Blocking authValidate call; its argument and reply are plain strings like every
            ' other operation here.
            Dim results() As Object = Me.Invoke("authValidate", New Object() {xml_arg})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub authValidateAsync(ByVal xml_arg As String)
            Me.authValidateAsync(xml_arg, Nothing)
        End Sub
        
        Public Overloads Sub authValidateAsync(ByVal xml_arg As String, ByVal userState As Object)
            ' Lazily creates and caches the authValidate completion callback.
            If (Me.authValidateOperationCompleted Is Nothing) Then
                Me.authValidateOperationCompleted = AddressOf Me.OnauthValidateOperationCompleted
            End If
            Me.InvokeAsync("authValidate", New Object() {xml_arg}, Me.authValidateOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises authValidateCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnauthValidateOperationCompleted(ByVal arg As Object)
            If (Not (Me.authValidateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent authValidateCompleted(Me, New authValidateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://webservice.jaltanex.example/", ResponseNamespace:="http://webservice.jaltanex.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function preSettleAccounts(ByVal xml_arg As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Blocking preSettleAccounts call; the reply string is element 0 of the results array.
            Dim results() As Object = Me.Invoke("preSettleAccounts", New Object() {xml_arg})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub preSettleAccountsAsync(ByVal xml_arg As String)
            Me.preSettleAccountsAsync(xml_arg, Nothing)
        End Sub
        
        Public Overloads Sub preSettleAccountsAsync(ByVal xml_arg As String, ByVal userState As Object)
            ' Lazily creates and caches the preSettleAccounts completion callback.
            If (Me.preSettleAccountsOperationCompleted Is Nothing) Then
                Me.preSettleAccountsOperationCompleted = AddressOf Me.OnpreSettleAccountsOperationCompleted
            End If
            Me.InvokeAsync("preSettleAccounts", New Object() {xml_arg}, Me.preSettleAccountsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises preSettleAccountsCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnpreSettleAccountsOperationCompleted(ByVal arg As Object)
            If (Not (Me.preSettleAccountsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent preSettleAccountsCompleted(Me, New preSettleAccountsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class, which cancels the pending call started with this userState.
        ''' That call's Completed event then reports Cancelled as True, and its Result throws.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class toSettleAccountsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the array from the completed call. It is Nothing or unread when the call failed or
        ''' was cancelled.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only the proxy in this assembly builds these args, from its completion
        ''' callback.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws InvalidOperationException if the call was cancelled, or a
                ' TargetInvocationException wrapping Error if it failed, so results(0) is read
                ' only after success.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class correctDocumentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the correctDocument reply array, read only through Result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Rethrows a failure or cancellation before the reply string is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class undoDocumentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the undoDocument reply array, read only through Result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Rethrows a failure or cancellation before the reply string is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class printDocumentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the printDocument reply array, read only through Result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Rethrows a failure or cancellation before the reply string is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class authValidateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the authValidate reply array, read only through Result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Rethrows a failure or cancellation before the reply string is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class preSettleAccountsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the preSettleAccounts reply array, read only through Result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Rethrows a failure or cancellation before the reply string is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler for toSettleAccountsCompleted. The sender is the proxy instance that started the
    ''' call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub toSettleAccountsCompletedEventHandler(ByVal sender As Object, ByVal e As toSettleAccountsCompletedEventArgs)
    
    ''' <summary>
    ''' Handler for correctDocumentCompleted. The sender is the proxy instance that started the
    ''' call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub correctDocumentCompletedEventHandler(ByVal sender As Object, ByVal e As correctDocumentCompletedEventArgs)
    
    ''' <summary>
    ''' Handler for undoDocumentCompleted. The sender is the proxy instance that started the call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub undoDocumentCompletedEventHandler(ByVal sender As Object, ByVal e As undoDocumentCompletedEventArgs)
    
    ''' <summary>
    ''' Handler for printDocumentCompleted. The sender is the proxy instance that started the call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub printDocumentCompletedEventHandler(ByVal sender As Object, ByVal e As printDocumentCompletedEventArgs)
    
    ''' <summary>
    ''' Handler for authValidateCompleted. The sender is the proxy instance that started the call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub authValidateCompletedEventHandler(ByVal sender As Object, ByVal e As authValidateCompletedEventArgs)
    
    ''' <summary>
    ''' Handler for preSettleAccountsCompleted. The sender is the proxy instance that started the
    ''' call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub preSettleAccountsCompletedEventHandler(ByVal sender As Object, ByVal e As preSettleAccountsCompletedEventArgs)
    
End Namespace
