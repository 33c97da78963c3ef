' Declares the completion delegates and typed event arguments used by asynchronous SOAP calls, and
' a SOAP client, ktch_serv, that exposes get_message and get_unlock. A caller starts a call
' through an ...Async method. That method caches a SendOrPostCallback on first use and passes it,
' with the arguments, to InvokeAsync. When the call finishes, the callback wraps the
' InvokeCompletedEventArgs in a typed args object and raises the matching event. Handlers read
' Result, which rethrows a failure or cancellation before converting the first returned value to
' String. The client shadows Url and UseDefaultCredentials so both share a flag recording whether
' credentials were chosen explicitly.
Option Strict On
Option Explicit On


Namespace KitchenWS
    
    ''' <summary>
    ''' Each delegate here fixes the signature a handler must have to subscribe to the completion
    ''' event of one asynchronous web call, with sender being whatever object raises that event.
    ''' </summary>
    Public Delegate Sub clean_logCompletedEventHandler(ByVal sender As Object, ByVal e As clean_logCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub flag_order_logCompletedEventHandler(ByVal sender As Object, ByVal e As flag_order_logCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub get_street_with_old_idCompletedEventHandler(ByVal sender As Object, ByVal e As get_street_with_old_idCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub get_streetCompletedEventHandler(ByVal sender As Object, ByVal e As get_streetCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub get_messageCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub order_last_logCompletedEventHandler(ByVal sender As Object, ByVal e As order_last_logCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub order_last_log_v2CompletedEventHandler(ByVal sender As Object, ByVal e As order_last_log_v2CompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub order_logCompletedEventHandler(ByVal sender As Object, ByVal e As order_logCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub rem_pictureCompletedEventHandler(ByVal sender As Object, ByVal e As rem_pictureCompletedEventArgs)
    
    Partial Public Class rem_pictureCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw values returned by the web method, handed over from the completed invocation; Result
        ''' reads only element 0, so any further elements are ignored.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly builds these arguments; exception, cancelled and
        ''' userState go to the base class, which exposes them as Error, Cancelled and UserState for
        ''' handlers to check before touching Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws instead of returning when the call did not succeed: a
                ' TargetInvocationException wrapping Error if one is set, otherwise an
                ' InvalidOperationException if the call was cancelled. Handlers that want no
                ' exception should test Error and Cancelled first.
                Me.RaiseExceptionIfNecessary
                ' Converts the first element to String; a Nothing element yields Nothing, so
                ' handlers must allow for a missing value.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub get_header_pictureCompletedEventHandler(ByVal sender As Object, ByVal e As get_header_pictureCompletedEventArgs)
    
    Partial Public Class get_header_pictureCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same single-slot layout as rem_pictureCompletedEventArgs: only results(0) is ever read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps a reference to the array as passed, not a copy, so Result reflects whatever that
        ''' array holds when it is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' The guard before the conversion means a failed get_header_picture call surfaces
                ' here as an exception rather than as a Nothing string.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub update_c_logCompletedEventHandler(ByVal sender As Object, ByVal e As update_c_logCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub update_cc_logCompletedEventHandler(ByVal sender As Object, ByVal e As update_cc_logCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_foodCompletedEventHandler(ByVal sender As Object, ByVal e As set_foodCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_areaCompletedEventHandler(ByVal sender As Object, ByVal e As set_areaCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_variationCompletedEventHandler(ByVal sender As Object, ByVal e As set_variationCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_paramCompletedEventHandler(ByVal sender As Object, ByVal e As set_paramCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_pictureCompletedEventHandler(ByVal sender As Object, ByVal e As set_pictureCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_food_availabilityCompletedEventHandler(ByVal sender As Object, ByVal e As set_food_availabilityCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_postcodeCompletedEventHandler(ByVal sender As Object, ByVal e As set_postcodeCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_foodbundleCompletedEventHandler(ByVal sender As Object, ByVal e As set_foodbundleCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_foodbundledetailCompletedEventHandler(ByVal sender As Object, ByVal e As set_foodbundledetailCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_foodlineCompletedEventHandler(ByVal sender As Object, ByVal e As set_foodlineCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_foodgroupCompletedEventHandler(ByVal sender As Object, ByVal e As set_foodgroupCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_foodvariationCompletedEventHandler(ByVal sender As Object, ByVal e As set_foodvariationCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_foodtoppingCompletedEventHandler(ByVal sender As Object, ByVal e As set_foodtoppingCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_foodtopping_multiCompletedEventHandler(ByVal sender As Object, ByVal e As set_foodtopping_multiCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_foodtoppingvariationCompletedEventHandler(ByVal sender As Object, ByVal e As set_foodtoppingvariationCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_foodtoppingvariation_multiCompletedEventHandler(ByVal sender As Object, ByVal e As set_foodtoppingvariation_multiCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_foodpictureCompletedEventHandler(ByVal sender As Object, ByVal e As set_foodpictureCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_materialCompletedEventHandler(ByVal sender As Object, ByVal e As set_materialCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_metricCompletedEventHandler(ByVal sender As Object, ByVal e As set_metricCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_foodweblangCompletedEventHandler(ByVal sender As Object, ByVal e As set_foodweblangCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_foodweblang_multiCompletedEventHandler(ByVal sender As Object, ByVal e As set_foodweblang_multiCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_foodgroupweblangCompletedEventHandler(ByVal sender As Object, ByVal e As set_foodgroupweblangCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_foodgroupweblang_multiCompletedEventHandler(ByVal sender As Object, ByVal e As set_foodgroupweblang_multiCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_variationweblangCompletedEventHandler(ByVal sender As Object, ByVal e As set_variationweblangCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_variationweblang_multiCompletedEventHandler(ByVal sender As Object, ByVal e As set_variationweblang_multiCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_materialweblangCompletedEventHandler(ByVal sender As Object, ByVal e As set_materialweblangCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_materialweblang_multiCompletedEventHandler(ByVal sender As Object, ByVal e As set_materialweblang_multiCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_metricweblangCompletedEventHandler(ByVal sender As Object, ByVal e As set_metricweblangCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_metricweblang_multiCompletedEventHandler(ByVal sender As Object, ByVal e As set_metricweblang_multiCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_all_food_availableCompletedEventHandler(ByVal sender As Object, ByVal e As set_all_food_availableCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_all_food_availabilityCompletedEventHandler(ByVal sender As Object, ByVal e As set_all_food_availabilityCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_streetCompletedEventHandler(ByVal sender As Object, ByVal e As set_streetCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_infomailCompletedEventHandler(ByVal sender As Object, ByVal e As set_infomailCompletedEventArgs)
    
    Partial Public Class set_infomailCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Returned values for set_infomail, with one String result expected at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array is stored unchanged; an empty array would make Result fail on the index,
            ' not on the guard.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Reading Result after a cancelled set_infomail call throws
                ' InvalidOperationException, so check Cancelled first where the user can abort.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub set_infomail_onlyparentCompletedEventHandler(ByVal sender As Object, ByVal e As set_infomail_onlyparentCompletedEventArgs)
    
    Partial Public Class set_infomail_onlyparentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Returned values for set_infomail_onlyparent, read the same way as set_infomail: element
        ''' 0 as String.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Errors raised by the service call are rethrown here wrapped in
                ' TargetInvocationException; the original is its InnerException.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub set_footeritemCompletedEventHandler(ByVal sender As Object, ByVal e As set_footeritemCompletedEventArgs)
    
    Partial Public Class set_footeritemCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Returned values for set_footeritem; only the first slot is read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Result may be read any number of times; each read repeats the error check and
                ' the conversion of element 0.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub set_street_replacementCompletedEventHandler(ByVal sender As Object, ByVal e As set_street_replacementCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub set_databaseCompletedEventHandler(ByVal sender As Object, ByVal e As set_databaseCompletedEventArgs)
    
    Partial Public Class set_databaseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Returned values for set_database, one String at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A handler that reads Result without checking Error first must be ready to catch
                ' the rethrown failure here.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub set_foodqtyCompletedEventHandler(ByVal sender As Object, ByVal e As set_foodqtyCompletedEventArgs)
    
    Partial Public Class set_foodqtyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Returned values for set_foodqty; the String at index 0 is the only value read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing in results(0) comes back as Nothing, not as an empty string.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub set_food_isavailableCompletedEventHandler(ByVal sender As Object, ByVal e As set_food_isavailableCompletedEventArgs)
    
    Partial Public Class set_food_isavailableCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Returned values for set_food_isavailable; the result is read as a String, not a Boolean,
        ''' so callers interpret its text themselves.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Same guard as the other Result properties: error or cancellation throws before
                ' element 0 is touched.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub set_storeCompletedEventHandler(ByVal sender As Object, ByVal e As set_storeCompletedEventArgs)
    
    Partial Public Class set_storeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Returned values for set_store, one String at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Only element 0 is converted; the base-class state set in the constructor decides
                ' whether this line is reached.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub get_storesCompletedEventHandler(ByVal sender As Object, ByVal e As get_storesCompletedEventArgs)
    
    Partial Public Class get_storesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Returned values for get_stores; whatever list the service sends arrives as a single
        ''' String in slot 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws for a failed or cancelled get_stores call instead of returning partial
                ' data.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub move_order_logCompletedEventHandler(ByVal sender As Object, ByVal e As move_order_logCompletedEventArgs)
    
    Partial Public Class move_order_logCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Returned values for move_order_log, one String at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Same check-then-convert sequence as every Result property in this namespace.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace

Namespace wsUnlock
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ktch_servBinding", [Namespace]:="http://localhost/WebService1/wsdl")>  _
    Partial Public Class ktch_serv
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for get_message, created on the first asynchronous call and reused
        ''' by every later one on this instance.
        ''' </summary>
        Private get_messageOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Lazily built completion callback for get_unlock, reused the same way.
        ''' </summary>
        Private get_unlockOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the credential choice must be left alone: set by the constructor for a
        ''' non-local URL and by any assignment to UseDefaultCredentials. It is False only after the
        ''' constructor turned default credentials on for a local URL.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' The endpoint comes from the application setting BrabeLio_wsUnlock_ktch_serv and goes
            ' through the shadowed Url setter.
            Me.Url = Global.BrabeLio.My.MySettings.Default.BrabeLio_wsUnlock_ktch_serv
            ' For a local address, default credentials are switched on. The shadowed setter marks
            ' them explicit, so the next line must reset the flag afterwards, which lets a later
            ' move to a remote URL switch them back off.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any other address the flag is set at once, so later Url changes never alter
                ' credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that a change of endpoint can also undo the credentials the
        ''' constructor enabled.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Example: the client is constructed with a localhost URL on port 8080 (local,
                ' flag False), then Url is set to localhost with no port. Port 80 is below 1024,
                ' so the new URL is not local and default credentials are turned off. Had the
                ' caller assigned UseDefaultCredentials beforehand, the flag would be True and
                ' nothing would change.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the explicit flag stays False.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Assigned only after the test, because the test needs the old base URL.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that every caller assignment is recorded as explicit.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' From here on the Url setter never overrides the caller's choice.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event get_messageCompleted As get_messageCompletedEventHandler
        
        '''<remarks/>
        Public Event get_unlockCompleted As get_unlockCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://dorletix.com/ktch_serv.php/get_message", RequestNamespace:="",  _
            ResponseNamespace:="")>  _
        Public Sub get_message()
            ' New Object(-1) {} is an empty array: get_message sends no parameters, and its
            ' returned values are discarded.
            Me.Invoke("get_message", New Object(-1) {})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub get_messageAsync()
            Me.get_messageAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub get_messageAsync(ByVal userState As Object)
            ' Lazy creation of the callback; repeated calls share the same delegate instance.
            If (Me.get_messageOperationCompleted Is Nothing) Then
                Me.get_messageOperationCompleted = AddressOf Me.Onget_messageOperationCompleted
            End If
            ' Returns at once; the outcome arrives later through Onget_messageOperationCompleted.
            Me.InvokeAsync("get_message", New Object(-1) {}, Me.get_messageOperationCompleted, userState)
        End Sub
        
        Private Sub Onget_messageOperationCompleted(ByVal arg As Object)
            ' get_messageCompletedEvent is the hidden backing field VB creates for the event; when
            ' no handler is attached, the outcome is dropped.
            If (Not (Me.get_messageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' get_message yields no values, so plain AsyncCompletedEventArgs carry only error,
                ' cancellation and user state.
                RaiseEvent get_messageCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://dorletix.com/ktch_serv.php/get_unlock", RequestNamespace:="",  _
            ResponseNamespace:="")>  _
        Public Function get_unlock(ByVal str1 As String, ByVal str2 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' str1 and str2 are sent in this order as the two positional arguments; a SOAP fault
            ' or transport error is thrown from Invoke straight to the caller.
            Dim results() As Object = Me.Invoke("get_unlock", New Object() {str1, str2})
            ' Only the first returned value, the String result, is used.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub get_unlockAsync(ByVal str1 As String, ByVal str2 As String)
            Me.get_unlockAsync(str1, str2, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub get_unlockAsync(ByVal str1 As String, ByVal str2 As String, ByVal userState As Object)
            ' Same lazy callback pattern as get_messageAsync, kept in its own field.
            If (Me.get_unlockOperationCompleted Is Nothing) Then
                Me.get_unlockOperationCompleted = AddressOf Me.Onget_unlockOperationCompleted
            End If
            ' The argument array is built now, and the strings are immutable, so later changes to
            ' the caller's variables do not affect the request.
            Me.InvokeAsync("get_unlock", New Object() {str1, str2}, Me.get_unlockOperationCompleted, userState)
        End Sub
        
        Private Sub Onget_unlockOperationCompleted(ByVal arg As Object)
            If (Not (Me.get_unlockCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Unlike get_message, the returned values are passed on so handlers can read the
                ' unlock string through Result.
                RaiseEvent get_unlockCompleted(Me, New get_unlockCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Forwards to the base class, which cancels the pending call started with this
            ' userState.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' A URL counts as local only when its host is the name localhost, compared without regard
        ''' to case, and its port is 1024 or higher; Nothing gives False.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' System.Uri throws UriFormatException for a relative or malformed string, and that
            ' exception reaches the Url setter or the constructor.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    Public Delegate Sub get_messageCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    Public Delegate Sub get_unlockCompletedEventHandler(ByVal sender As Object, ByVal e As get_unlockCompletedEventArgs)
    
    Partial Public Class get_unlockCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend constructor, as for the KitchenWS argument classes; error, cancellation and user
        ''' state go to the base class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A failed or cancelled get_unlock call throws here instead of returning a string.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace
