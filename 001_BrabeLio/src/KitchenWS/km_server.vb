Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace KitchenWS

    ''' <summary>
    ''' SOAP client for the km_server binding. Each remote operation appears four ways: a blocking
    ''' method, two ...Async overloads that differ only by userState, and a private callback that
    ''' turns the finished call into the matching ...Completed event. The blocking methods throw on
    ''' transport errors and SOAP faults. The async ones report those through the event's Error
    ''' property instead. DebuggerStepThrough makes the debugger step over every member here, so put
    ''' breakpoints in callers or in event handlers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="km_serverBinding", [Namespace]:="http://localhost/km_server/wsdl")>  _
    Public Class km_server
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' One delegate per operation. It is created on the first async call of that operation and
        ''' reused for every later one, so repeated calls don't allocate a new callback. Per-call
        ''' data never lives in these fields; it travels in userState.
        ''' </summary>
        Private get_messageOperationCompleted As System.Threading.SendOrPostCallback
        ''' <summary>
        ''' Each of these fields stays Nothing until the userState overload of its own operation
        ''' runs for the first time. The blocking methods never read or write them, and the short
        ''' overloads reach them only by forwarding, so a program that makes only blocking calls
        ''' never fills any of them.
        ''' </summary>
        Private set_streetOperationCompleted As System.Threading.SendOrPostCallback
        Private get_streetOperationCompleted As System.Threading.SendOrPostCallback
        Private get_street_with_old_idOperationCompleted As System.Threading.SendOrPostCallback
        Private set_street_replacementOperationCompleted As System.Threading.SendOrPostCallback
        Private set_postcodeOperationCompleted As System.Threading.SendOrPostCallback
        Private set_areaOperationCompleted As System.Threading.SendOrPostCallback
        Private set_variationOperationCompleted As System.Threading.SendOrPostCallback
        Private set_foodgroupOperationCompleted As System.Threading.SendOrPostCallback
        Private set_metricOperationCompleted As System.Threading.SendOrPostCallback
        Private set_foodOperationCompleted As System.Threading.SendOrPostCallback
        Private set_foodpictureOperationCompleted As System.Threading.SendOrPostCallback
        Private set_foodlineOperationCompleted As System.Threading.SendOrPostCallback
        Private set_foodvariationOperationCompleted As System.Threading.SendOrPostCallback
        Private set_foodtoppingOperationCompleted As System.Threading.SendOrPostCallback
        Private set_foodtopping_multiOperationCompleted As System.Threading.SendOrPostCallback
        Private set_foodtoppingvariationOperationCompleted As System.Threading.SendOrPostCallback
        Private set_foodtoppingvariation_multiOperationCompleted As System.Threading.SendOrPostCallback
        Private set_foodbundleOperationCompleted As System.Threading.SendOrPostCallback
        Private set_foodbundledetailOperationCompleted As System.Threading.SendOrPostCallback
        Private set_foodweblangOperationCompleted As System.Threading.SendOrPostCallback
        Private set_foodweblang_multiOperationCompleted As System.Threading.SendOrPostCallback
        Private set_foodgroupweblangOperationCompleted As System.Threading.SendOrPostCallback
        Private set_foodgroupweblang_multiOperationCompleted As System.Threading.SendOrPostCallback
        Private set_metricweblangOperationCompleted As System.Threading.SendOrPostCallback
        Private set_metricweblang_multiOperationCompleted As System.Threading.SendOrPostCallback
        Private set_materialweblangOperationCompleted As System.Threading.SendOrPostCallback
        Private set_materialweblang_multiOperationCompleted As System.Threading.SendOrPostCallback
        Private set_variationweblangOperationCompleted As System.Threading.SendOrPostCallback
        Private set_variationweblang_multiOperationCompleted As System.Threading.SendOrPostCallback
        Private set_materialOperationCompleted As System.Threading.SendOrPostCallback
        Private set_food_availabilityOperationCompleted As System.Threading.SendOrPostCallback
        Private set_all_food_availabilityOperationCompleted As System.Threading.SendOrPostCallback
        ''' <summary>
        ''' None of these fields is touched outside the one ...Async overload that owns it. Renaming
        ''' an operation therefore means renaming four things together: its field, its
        ''' On...OperationCompleted callback, the AddressOf that links the two, and the name literal
        ''' passed to InvokeAsync.
        ''' </summary>
        Private order_logOperationCompleted As System.Threading.SendOrPostCallback
        Private order_last_logOperationCompleted As System.Threading.SendOrPostCallback
        Private order_last_log_v2OperationCompleted As System.Threading.SendOrPostCallback
        Private flag_order_logOperationCompleted As System.Threading.SendOrPostCallback
        Private update_c_logOperationCompleted As System.Threading.SendOrPostCallback
        Private update_cc_logOperationCompleted As System.Threading.SendOrPostCallback
        Private clean_logOperationCompleted As System.Threading.SendOrPostCallback
        Private set_paramOperationCompleted As System.Threading.SendOrPostCallback
        Private set_all_food_availableOperationCompleted As System.Threading.SendOrPostCallback
        Private set_pictureOperationCompleted As System.Threading.SendOrPostCallback
        Private rem_pictureOperationCompleted As System.Threading.SendOrPostCallback
        Private get_header_pictureOperationCompleted As System.Threading.SendOrPostCallback
        Private set_infomailOperationCompleted As System.Threading.SendOrPostCallback
        Private set_infomail_onlyparentOperationCompleted As System.Threading.SendOrPostCallback
        Private set_footeritemOperationCompleted As System.Threading.SendOrPostCallback
        Private set_databaseOperationCompleted As System.Threading.SendOrPostCallback
        Private set_foodqtyOperationCompleted As System.Threading.SendOrPostCallback
        Private set_food_isavailableOperationCompleted As System.Threading.SendOrPostCallback
        Private set_storeOperationCompleted As System.Threading.SendOrPostCallback
        Private get_storesOperationCompleted As System.Threading.SendOrPostCallback
        Private move_order_logOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' True once the caller has assigned UseDefaultCredentials, or when the starting endpoint
        ''' is not local. False only while default credentials were switched on implicitly for a
        ''' local endpoint. The Url setter reads it to decide whether moving away from a local
        ''' endpoint may switch them off again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        ''' <summary>
        ''' Three steps run in a fixed order: the base constructor, the endpoint assignment, then
        ''' the credential test. The test must come after the assignment because it reads Me.Url. If
        ''' it ran first, it would see the still-unset base value, IsLocalFileSystemWebService would
        ''' return False at its Nothing-or-empty check, and the Else branch would always run.
        ''' </summary>
        Public Sub New()
            ' After this call the base Url holds no endpoint yet. So on the first pass through the
            ' Url setter, the old-endpoint test finds a missing value and returns False before any
            ' parsing, and the credential branch in the setter is skipped for that first
            ' assignment.
            MyBase.New
            ' This goes through the Shadows Url setter below, not straight to the base. To reach
            ' another server, set Url after construction. The SOAPAction values in the method
            ' attributes do not follow this property.
            Me.Url = "http://192.168.1.107/km_server.php"
            ' With the default endpoint this test is False, because its host is not the literal
            ' name localhost.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Assigning through Me runs the Shadows setter, which marks the choice as
                ' explicit. The next line must follow it to undo that mark; otherwise a later Url
                ' change would never drop these credentials.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local start counts as explicit, so no later Url change ever alters
                ' UseDefaultCredentials on its own.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        ''' <summary>
        ''' Shadows, not Overrides. Code that holds this object as SoapHttpClientProtocol or
        ''' WebClientProtocol reaches the base Url directly and skips the credential handling here.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' This reads the base value, so an address written through a
                ' SoapHttpClientProtocol-typed reference still shows up here, even though it
                ' bypassed the setter below and its credential handling.
                Return MyBase.Url
            End Get
            Set
                ' This reads MyBase.Url before the assignment below, so it tests the old endpoint;
                ' swapping the two would make the first test look at the new value. AndAlso means
                ' the new value is parsed here only when the old endpoint was local and the
                ' credential choice implicit. Example: start on a local endpoint, then set a
                ' remote one, and default credentials go off. Set a local one again and they stay
                ' off, because only the constructor turns them on implicitly.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property directly, so the explicit flag stays False.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The value is stored after the credential step, whether or not that step ran.
                ' Every later Invoke and InvokeAsync on this instance sends its request to this
                ' address. Because of AndAlso, the new value is parsed in
                ' IsLocalFileSystemWebService only for a client that started on a local endpoint
                ' with implicit credentials; other clients do not see that check.
                MyBase.Url = value
            End Set
        End Property

        ''' <summary>
        ''' Any assignment, even of the current value, marks the choice as explicit. After that, the
        ''' Url setter never changes it.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' A write to UseDefaultCredentials made through a base-typed reference shows up
                ' through this getter. It leaves useDefaultCredentialsSetExplicitly untouched, so
                ' the Url setter may still switch that value off later.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Assigning False here also counts as explicit. After UseDefaultCredentials =
                ' False, moving the Url between local and remote endpoints never switches the
                ' credentials back on or off by itself.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        ''' <summary>
        ''' These events are raised from the private On...OperationCompleted callbacks, once per
        ''' async call. InvokeAsync captures the synchronization context of the calling thread. So a
        ''' call started on a Windows Forms UI thread delivers its event on that thread, and the
        ''' handler may touch controls.
        ''' </summary>
        Public Event get_messageCompleted As get_messageCompletedEventHandler
        ''' <summary>
        ''' Each event here follows the normal VB rule that every AddHandler adds one more entry. If
        ''' a handler is attached before every call instead of once, a single completion runs that
        ''' handler once for each earlier AddHandler, and results seem to arrive several times.
        ''' </summary>
        Public Event set_streetCompleted As set_streetCompletedEventHandler
        Public Event get_streetCompleted As get_streetCompletedEventHandler
        Public Event get_street_with_old_idCompleted As get_street_with_old_idCompletedEventHandler
        Public Event set_street_replacementCompleted As set_street_replacementCompletedEventHandler
        Public Event set_postcodeCompleted As set_postcodeCompletedEventHandler
        Public Event set_areaCompleted As set_areaCompletedEventHandler
        Public Event set_variationCompleted As set_variationCompletedEventHandler
        Public Event set_foodgroupCompleted As set_foodgroupCompletedEventHandler
        Public Event set_metricCompleted As set_metricCompletedEventHandler
        Public Event set_foodCompleted As set_foodCompletedEventHandler
        Public Event set_foodpictureCompleted As set_foodpictureCompletedEventHandler
        Public Event set_foodlineCompleted As set_foodlineCompletedEventHandler
        Public Event set_foodvariationCompleted As set_foodvariationCompletedEventHandler
        Public Event set_foodtoppingCompleted As set_foodtoppingCompletedEventHandler
        Public Event set_foodtopping_multiCompleted As set_foodtopping_multiCompletedEventHandler
        Public Event set_foodtoppingvariationCompleted As set_foodtoppingvariationCompletedEventHandler
        Public Event set_foodtoppingvariation_multiCompleted As set_foodtoppingvariation_multiCompletedEventHandler
        Public Event set_foodbundleCompleted As set_foodbundleCompletedEventHandler
        Public Event set_foodbundledetailCompleted As set_foodbundledetailCompletedEventHandler
        Public Event set_foodweblangCompleted As set_foodweblangCompletedEventHandler
        Public Event set_foodweblang_multiCompleted As set_foodweblang_multiCompletedEventHandler
        Public Event set_foodgroupweblangCompleted As set_foodgroupweblangCompletedEventHandler
        Public Event set_foodgroupweblang_multiCompleted As set_foodgroupweblang_multiCompletedEventHandler
        Public Event set_metricweblangCompleted As set_metricweblangCompletedEventHandler
        Public Event set_metricweblang_multiCompleted As set_metricweblang_multiCompletedEventHandler
        Public Event set_materialweblangCompleted As set_materialweblangCompletedEventHandler
        Public Event set_materialweblang_multiCompleted As set_materialweblang_multiCompletedEventHandler
        Public Event set_variationweblangCompleted As set_variationweblangCompletedEventHandler
        Public Event set_variationweblang_multiCompleted As set_variationweblang_multiCompletedEventHandler
        Public Event set_materialCompleted As set_materialCompletedEventHandler
        Public Event set_food_availabilityCompleted As set_food_availabilityCompletedEventHandler
        Public Event set_all_food_availabilityCompleted As set_all_food_availabilityCompletedEventHandler
        ''' <summary>
        ''' All order_logAsync calls on this instance share this one event. A handler attached in
        ''' one part of the program also receives the results of calls started elsewhere on the same
        ''' client object.
        ''' </summary>
        Public Event order_logCompleted As order_logCompletedEventHandler
        Public Event order_last_logCompleted As order_last_logCompletedEventHandler
        Public Event order_last_log_v2Completed As order_last_log_v2CompletedEventHandler
        Public Event flag_order_logCompleted As flag_order_logCompletedEventHandler
        Public Event update_c_logCompleted As update_c_logCompletedEventHandler
        Public Event update_cc_logCompleted As update_cc_logCompletedEventHandler
        Public Event clean_logCompleted As clean_logCompletedEventHandler
        Public Event set_paramCompleted As set_paramCompletedEventHandler
        Public Event set_all_food_availableCompleted As set_all_food_availableCompletedEventHandler
        Public Event set_pictureCompleted As set_pictureCompletedEventHandler
        Public Event rem_pictureCompleted As rem_pictureCompletedEventHandler
        Public Event get_header_pictureCompleted As get_header_pictureCompletedEventHandler
        Public Event set_infomailCompleted As set_infomailCompletedEventHandler
        Public Event set_infomail_onlyparentCompleted As set_infomail_onlyparentCompletedEventHandler
        Public Event set_footeritemCompleted As set_footeritemCompletedEventHandler
        Public Event set_databaseCompleted As set_databaseCompletedEventHandler
        Public Event set_foodqtyCompleted As set_foodqtyCompletedEventHandler
        Public Event set_food_isavailableCompleted As set_food_isavailableCompletedEventHandler
        Public Event set_storeCompleted As set_storeCompletedEventHandler
        ''' <summary>
        ''' Handlers receive the client itself as sender. Code that keeps several km_server
        ''' instances can compare sender to tell which client finished, in addition to UserState for
        ''' the individual call.
        ''' </summary>
        Public Event get_storesCompleted As get_storesCompletedEventHandler
        Public Event move_order_logCompleted As move_order_logCompletedEventHandler

        ''' <summary>
        ''' The SOAPAction in this attribute, not the Url property, names the operation to the
        ''' server. The empty RequestNamespace and ResponseNamespace keep the RPC wrapper elements
        ''' unqualified. The method name must stay equal to the string given to Invoke and
        ''' InvokeAsync, because they find this method by that name to read its parameter and return
        ''' mapping. That holds for every operation below, and the async overloads depend on it even
        ''' when the blocking form is never called.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/get_message", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Sub [get_message]()
            ' New Object(-1) {} is an empty array, since an upper bound of -1 gives zero elements.
            ' It must stay empty to match the empty parameter list.
            Me.Invoke("get_message", New Object(-1) {})
        End Sub

        ''' <summary>
        ''' This passes Nothing as userState. A handler cannot tell such a call apart from others
        ''' started the same way. To match a result to its call or to cancel it, use the overload
        ''' that takes a userState.
        ''' </summary>
        Public Overloads Sub get_messageAsync()
            ' This only forwards. All the work, including the lazy creation of the delegate,
            ' happens in the userState overload, so changes to how the call is made belong there
            ' and not here.
            Me.get_messageAsync(Nothing)
        End Sub

        ''' <summary>
        ''' userState comes back unchanged as UserState on the event args and is the key CancelAsync
        ''' uses. Give each call that runs at the same time its own object.
        ''' </summary>
        Public Overloads Sub get_messageAsync(ByVal userState As Object)
            ' Lazy creation of the shared callback. The same pattern is repeated in every ...Async
            ' overload that takes a userState.
            If (Me.get_messageOperationCompleted Is Nothing) Then
                ' AddressOf binds the callback to this instance. The completion is therefore
                ' raised on the same client object that started the call, even when the program
                ' keeps several clients with different Url values.
                Me.get_messageOperationCompleted = AddressOf Me.Onget_messageOperationCompleted
            End If
            ' InvokeAsync returns as soon as the call has started. An unreachable server, a
            ' timeout or a SOAP fault throws nothing here. Each of these arrives later as Error on
            ' the event args, and the calling code has already moved on by then.
            Me.InvokeAsync("get_message", New Object(-1) {}, Me.get_messageOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' The callback runs once for each finished call, on the synchronization context captured
        ''' when that call started. When no such context exists, as in a console program or on a
        ''' worker thread, the default context posts it to a thread-pool thread, and handlers must
        ''' then marshal any UI work themselves.
        ''' </summary>
        Private Sub Onget_messageOperationCompleted(ByVal arg As Object)
            ' get_messageCompletedEvent is the hidden field behind the event. Testing it first
            ' skips building event args when nobody listens. With no handler attached, the outcome
            ' of the call, including any Error, is dropped without a trace. Every callback below
            ' works the same way.
            If (Not (Me.get_messageCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands its callback an InvokeCompletedEventArgs, which is what this
                ' cast expects.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Plain AsyncCompletedEventArgs is used because the operation returns no value.
                ' Every other operation wraps invokeArgs.Results in its own ...CompletedEventArgs.
                RaiseEvent get_messageCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Arguments go on the wire in the order of the array below, which matches the parameter
        ''' list. Parameter names become the part names in the request, so renaming one changes what
        ''' the server receives. int1 is a String sent as xsd:integer and must hold whole-number
        ''' text such as "7" or "-2", not "7.0". lng1 goes as xsd:long and dec1 as xsd:decimal.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_street", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_street](ByVal str1 As String, ByVal lng1 As Long, ByVal str2 As String, ByVal dec1 As Decimal, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal int1 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' This throws on a transport error or SOAP fault. The response has only the element
            ' named return, so it is always at index 0.
            Dim results() As Object = Me.Invoke("set_street", New Object() {str1, lng1, str2, dec1, int1, str9})
            ' CType from Object to String passes Nothing through unchanged. If the response
            ' carries no value in the return part, the method can return Nothing rather than a
            ' string, so test for Nothing before calling string members on the result.
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_streetAsync(ByVal str1 As String, ByVal lng1 As Long, ByVal str2 As String, ByVal dec1 As Decimal, ByVal int1 As String, ByVal str9 As String)
            ' The Nothing passed here becomes UserState on set_streetCompletedEventArgs. Every
            ' call started through this overload therefore looks the same to the handler, and so
            ' does every call that passes Nothing explicitly.
            Me.set_streetAsync(str1, lng1, str2, dec1, int1, str9, Nothing)
        End Sub

        ''' <summary>
        ''' dec1 is written by the XML serializer with invariant formatting. A value of 12.5 goes
        ''' out as 12.5 with a dot, even on a machine whose regional settings use a comma. lng1 goes
        ''' out as plain digits with no grouping.
        ''' </summary>
        Public Overloads Sub set_streetAsync(ByVal str1 As String, ByVal lng1 As Long, ByVal str2 As String, ByVal dec1 As Decimal, ByVal int1 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_streetOperationCompleted Is Nothing) Then
                ' The delegate created here is stored for the lifetime of this client. Later calls
                ' reuse it instead of allocating a new one, and it always targets
                ' Onset_streetOperationCompleted on this same instance.
                Me.set_streetOperationCompleted = AddressOf Me.Onset_streetOperationCompleted
            End If
            ' This must use the same array order as the blocking call. Both are serialized from
            ' the one parameter mapping read through the name "set_street".
            Me.InvokeAsync("set_street", New Object() {str1, lng1, str2, dec1, int1, str9}, Me.set_streetOperationCompleted, userState)
        End Sub

        Private Sub Onset_streetOperationCompleted(ByVal arg As Object)
            ' VB RaiseEvent checks the handler list again on its own. If the last handler is
            ' removed on another thread between this test and the raise, RaiseEvent finds no
            ' handler and does nothing; it does not fail.
            If (Not (Me.set_streetCompletedEvent) Is Nothing) Then
                ' For a call that succeeded, invokeArgs.Results has one element: the string read
                ' from the return part. That is the same value the blocking set_street would have
                ' returned, and the whole array is handed to set_streetCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' invokeArgs.Results is passed on even when Error or Cancelled is set. Read the
                ' result only after checking both.
                RaiseEvent set_streetCompleted(Me, New set_streetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Only strings go out here, so nothing is converted or range-checked on this side.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/get_street", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [get_street](ByVal str1 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Blocks the calling thread until the response arrives or Timeout expires, which is
            ' 100 seconds unless changed. Called on a Windows Forms UI thread, the window cannot
            ' process input for that whole time; get_streetAsync avoids that.
            Dim results() As Object = Me.Invoke("get_street", New Object() {str1, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub get_streetAsync(ByVal str1 As String, ByVal str9 As String)
            ' Forwards with Nothing as userState and keeps str1 and str9 in the same order as the
            ' blocking get_street.
            Me.get_streetAsync(str1, str9, Nothing)
        End Sub

        Public Overloads Sub get_streetAsync(ByVal str1 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.get_streetOperationCompleted Is Nothing) Then
                Me.get_streetOperationCompleted = AddressOf Me.Onget_streetOperationCompleted
            End If
            ' The name literal here must equal get_street. If it named get_street_with_old_id
            ' instead, this overload would send that operation's request while still raising
            ' get_streetCompleted, because the callback field is fixed by the lines above.
            Me.InvokeAsync("get_street", New Object() {str1, str9}, Me.get_streetOperationCompleted, userState)
        End Sub

        Private Sub Onget_streetOperationCompleted(ByVal arg As Object)
            ' Handlers run in the order they were attached. If one throws, the handlers after it
            ' are skipped for that completion. The exception is raised on the thread that
            ' delivered the event, not at the get_streetAsync call that started the work.
            If (Not (Me.get_streetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent get_streetCompleted(Me, New get_streetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same two-string shape as get_street but a different operation name and SOAPAction.
        ''' Calling one in place of the other compiles and runs without any complaint here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/get_street_with_old_id", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [get_street_with_old_id](ByVal str1 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' A SOAP fault from the server arrives as a SoapException, and a network or HTTP
            ' failure as a WebException. A reply that is not SOAP XML, such as an HTML error page,
            ' ends in an InvalidOperationException. In each case the method is left before results
            ' is assigned.
            Dim results() As Object = Me.Invoke("get_street_with_old_id", New Object() {str1, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub get_street_with_old_idAsync(ByVal str1 As String, ByVal str9 As String)
            Me.get_street_with_old_idAsync(str1, str9, Nothing)
        End Sub

        Public Overloads Sub get_street_with_old_idAsync(ByVal str1 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.get_street_with_old_idOperationCompleted Is Nothing) Then
                ' The field and the callback keep the full operation name. A shorter name that
                ' happened to match get_street would wire this overload's completions to the wrong
                ' event.
                Me.get_street_with_old_idOperationCompleted = AddressOf Me.Onget_street_with_old_idOperationCompleted
            End If
            Me.InvokeAsync("get_street_with_old_id", New Object() {str1, str9}, Me.get_street_with_old_idOperationCompleted, userState)
        End Sub

        Private Sub Onget_street_with_old_idOperationCompleted(ByVal arg As Object)
            If (Not (Me.get_street_with_old_idCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are copied straight from invokeArgs. This callback adds no
                ' error handling of its own, so a failure reaches handlers in exactly the form the
                ' base class reported it.
                RaiseEvent get_street_with_old_idCompleted(Me, New get_street_with_old_idCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' lng1 and lng2 are both Long and sit side by side, so passing them swapped still
        ''' compiles. The order in this array is the only thing that keeps them apart.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_street_replacement", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_street_replacement](ByVal str1 As String, ByVal str2 As String, ByVal lng1 As Long, ByVal lng2 As Long, ByVal str3 As String, ByVal dec1 As Decimal, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Seven values in signature order: two Strings, two Longs, a String, a Decimal, then
            ' str9. A Long is written as its exact decimal digits, for example -1 as -1, across
            ' the whole Long range with no rounding.
            Dim results() As Object = Me.Invoke("set_street_replacement", New Object() {str1, str2, lng1, lng2, str3, dec1, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_street_replacementAsync(ByVal str1 As String, ByVal str2 As String, ByVal lng1 As Long, ByVal lng2 As Long, ByVal str3 As String, ByVal dec1 As Decimal, ByVal str9 As String)
            Me.set_street_replacementAsync(str1, str2, lng1, lng2, str3, dec1, str9, Nothing)
        End Sub

        Public Overloads Sub set_street_replacementAsync(ByVal str1 As String, ByVal str2 As String, ByVal lng1 As Long, ByVal lng2 As Long, ByVal str3 As String, ByVal dec1 As Decimal, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_street_replacementOperationCompleted Is Nothing) Then
                Me.set_street_replacementOperationCompleted = AddressOf Me.Onset_street_replacementOperationCompleted
            End If
            ' Index 2 is lng1 and index 3 is lng2. Exchanging them in this array but not in the
            ' blocking one would make the async and blocking forms send different requests for the
            ' same arguments, with no error on either side, because both are serialized from one
            ' mapping.
            Me.InvokeAsync("set_street_replacement", New Object() {str1, str2, lng1, lng2, str3, dec1, str9}, Me.set_street_replacementOperationCompleted, userState)
        End Sub

        Private Sub Onset_street_replacementOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_street_replacementCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_street_replacementCompleted(Me, New set_street_replacementCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' dec1 and dec2 are adjacent Decimals, and int1 goes as xsd:integer text. lng1 is second
        ''' here, as in set_street.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_postcode", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_postcode](ByVal str1 As String, ByVal lng1 As Long, ByVal str2 As String, ByVal dec1 As Decimal, ByVal dec2 As Decimal, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal int1 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Index order: 0 str1, 1 lng1, 2 str2, 3 dec1, 4 dec2, 5 int1, 6 str9. The count has
            ' to stay at seven. If a parameter is added to the signature without adding it here,
            ' or the other way round, the values no longer line up with the parts the mapping
            ' expects.
            Dim results() As Object = Me.Invoke("set_postcode", New Object() {str1, lng1, str2, dec1, dec2, int1, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_postcodeAsync(ByVal str1 As String, ByVal lng1 As Long, ByVal str2 As String, ByVal dec1 As Decimal, ByVal dec2 As Decimal, ByVal int1 As String, ByVal str9 As String)
            ' Every argument is forwarded in declared order. Because dec1 and dec2 share a type, a
            ' slip in this forwarding list would still compile.
            Me.set_postcodeAsync(str1, lng1, str2, dec1, dec2, int1, str9, Nothing)
        End Sub

        Public Overloads Sub set_postcodeAsync(ByVal str1 As String, ByVal lng1 As Long, ByVal str2 As String, ByVal dec1 As Decimal, ByVal dec2 As Decimal, ByVal int1 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_postcodeOperationCompleted Is Nothing) Then
                Me.set_postcodeOperationCompleted = AddressOf Me.Onset_postcodeOperationCompleted
            End If
            Me.InvokeAsync("set_postcode", New Object() {str1, lng1, str2, dec1, dec2, int1, str9}, Me.set_postcodeOperationCompleted, userState)
        End Sub

        Private Sub Onset_postcodeOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_postcodeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Like every callback here, this one builds a new event args object for each
                ' completion. A handler can keep that object after it returns without a later call
                ' overwriting it.
                RaiseEvent set_postcodeCompleted(Me, New set_postcodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Unlike set_street and set_postcode, lng1 comes after int1 here. An argument list copied
        ''' from those calls would not line up.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_area", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_area](ByVal str1 As String, ByVal str2 As String, ByVal dec1 As Decimal, ByVal dec2 As Decimal, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal int1 As String, ByVal lng1 As Long, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' dec1 and dec2 are Decimal, which holds a value such as 0.1 exactly. The digits sent
            ' are the ones the caller set, with none of the binary rounding a Double would add.
            Dim results() As Object = Me.Invoke("set_area", New Object() {str1, str2, dec1, dec2, int1, lng1, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_areaAsync(ByVal str1 As String, ByVal str2 As String, ByVal dec1 As Decimal, ByVal dec2 As Decimal, ByVal int1 As String, ByVal lng1 As Long, ByVal str9 As String)
            Me.set_areaAsync(str1, str2, dec1, dec2, int1, lng1, str9, Nothing)
        End Sub

        Public Overloads Sub set_areaAsync(ByVal str1 As String, ByVal str2 As String, ByVal dec1 As Decimal, ByVal dec2 As Decimal, ByVal int1 As String, ByVal lng1 As Long, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_areaOperationCompleted Is Nothing) Then
                Me.set_areaOperationCompleted = AddressOf Me.Onset_areaOperationCompleted
            End If
            ' Indexes here: 0 str1, 1 str2, 2 dec1, 3 dec2, 4 int1, 5 lng1, 6 str9. This matches
            ' the blocking set_area array entry by entry, and both must change together.
            Me.InvokeAsync("set_area", New Object() {str1, str2, dec1, dec2, int1, lng1, str9}, Me.set_areaOperationCompleted, userState)
        End Sub

        Private Sub Onset_areaOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_areaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_areaCompleted(Me, New set_areaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same shape as set_metric and set_material: two strings, one xsd:integer string, then
        ''' str9. A call aimed at the wrong one of the three compiles and is accepted on this side.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_variation", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_variation](ByVal str1 As String, ByVal str2 As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal int1 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Four parts: index 0 str1, 1 str2, 2 int1, 3 str9. The text in int1 is placed in the
            ' array exactly as the caller gave it; this method does no parsing or trimming of it.
            Dim results() As Object = Me.Invoke("set_variation", New Object() {str1, str2, int1, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_variationAsync(ByVal str1 As String, ByVal str2 As String, ByVal int1 As String, ByVal str9 As String)
            Me.set_variationAsync(str1, str2, int1, str9, Nothing)
        End Sub

        Public Overloads Sub set_variationAsync(ByVal str1 As String, ByVal str2 As String, ByVal int1 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_variationOperationCompleted Is Nothing) Then
                Me.set_variationOperationCompleted = AddressOf Me.Onset_variationOperationCompleted
            End If
            Me.InvokeAsync("set_variation", New Object() {str1, str2, int1, str9}, Me.set_variationOperationCompleted, userState)
        End Sub

        Private Sub Onset_variationOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_variationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_variationCompleted(Me, New set_variationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' int1 and int2 are both xsd:integer strings next to each other; a swap between them
        ''' compiles.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_foodgroup", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_foodgroup](ByVal str1 As String, ByVal str2 As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal int1 As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal int2 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' A blocking set_foodgroup can be stopped from another thread with the Abort method
            ' inherited from WebClientProtocol. CancelAsync only finds calls started through an
            ' ...Async overload with a userState.
            Dim results() As Object = Me.Invoke("set_foodgroup", New Object() {str1, str2, int1, int2, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_foodgroupAsync(ByVal str1 As String, ByVal str2 As String, ByVal int1 As String, ByVal int2 As String, ByVal str9 As String)
            Me.set_foodgroupAsync(str1, str2, int1, int2, str9, Nothing)
        End Sub

        Public Overloads Sub set_foodgroupAsync(ByVal str1 As String, ByVal str2 As String, ByVal int1 As String, ByVal int2 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_foodgroupOperationCompleted Is Nothing) Then
                Me.set_foodgroupOperationCompleted = AddressOf Me.Onset_foodgroupOperationCompleted
            End If
            ' int1 and int2 stay at indexes 2 and 3, as in the blocking form. Both carry the same
            ' integer DataType, so if they were swapped here, serialization would run without any
            ' error and only the server would see the difference.
            Me.InvokeAsync("set_foodgroup", New Object() {str1, str2, int1, int2, str9}, Me.set_foodgroupOperationCompleted, userState)
        End Sub

        Private Sub Onset_foodgroupOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_foodgroupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_foodgroupCompleted(Me, New set_foodgroupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_metric", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_metric](ByVal str1 As String, ByVal str2 As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal int1 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' The layout is the same as set_variation. Index 2 holds int1, the only integer-typed
            ' part, and str9 is last at index 3.
            Dim results() As Object = Me.Invoke("set_metric", New Object() {str1, str2, int1, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_metricAsync(ByVal str1 As String, ByVal str2 As String, ByVal int1 As String, ByVal str9 As String)
            Me.set_metricAsync(str1, str2, int1, str9, Nothing)
        End Sub

        Public Overloads Sub set_metricAsync(ByVal str1 As String, ByVal str2 As String, ByVal int1 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_metricOperationCompleted Is Nothing) Then
                Me.set_metricOperationCompleted = AddressOf Me.Onset_metricOperationCompleted
            End If
            Me.InvokeAsync("set_metric", New Object() {str1, str2, int1, str9}, Me.set_metricOperationCompleted, userState)
        End Sub

        Private Sub Onset_metricOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_metricCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A handler for this event must check Cancelled as well as Error. A call cancelled
                ' with CancelAsync still arrives here and still raises set_metricCompleted once.
                RaiseEvent set_metricCompleted(Me, New set_metricCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Twenty positional arguments of four types, so a value shifted among same-typed
        ''' neighbours compiles silently. The order is str1 to str4, int1, int2, dec1 to dec3, str5,
        ''' int3 to int7, dec4, dec5, lng1, dec6, str9. The seven int parameters are sent as
        ''' xsd:integer and must hold whole-number text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_food", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_food](ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal int1 As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal int2 As String, ByVal dec1 As Decimal, ByVal dec2 As Decimal, ByVal dec3 As Decimal, ByVal str5 As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal int3 As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal int4 As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal int5 As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal int6 As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal int7 As String, ByVal dec4 As Decimal, ByVal dec5 As Decimal, ByVal lng1 As Long, ByVal dec6 As Decimal, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Twenty values in total: lng1 sits at index 17 and str9 at index 19, the last. To add
            ' or remove a parameter, update the signature, this array, both async overloads and
            ' the array in the userState overload together; otherwise the blocking and async forms
            ' drift apart.
            Dim results() As Object = Me.Invoke("set_food", New Object() {str1, str2, str3, str4, int1, int2, dec1, dec2, dec3, str5, int3, int4, int5, int6, int7, dec4, dec5, lng1, dec6, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_foodAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal int1 As String, ByVal int2 As String, ByVal dec1 As Decimal, ByVal dec2 As Decimal, ByVal dec3 As Decimal, ByVal str5 As String, ByVal int3 As String, ByVal int4 As String, ByVal int5 As String, ByVal int6 As String, ByVal int7 As String, ByVal dec4 As Decimal, ByVal dec5 As Decimal, ByVal lng1 As Long, ByVal dec6 As Decimal, ByVal str9 As String)
            ' All twenty arguments pass on in the same order, followed by Nothing. The four
            ' strings, seven integer strings and six Decimals each share a type, so a slip within
            ' any group compiles silently.
            Me.set_foodAsync(str1, str2, str3, str4, int1, int2, dec1, dec2, dec3, str5, int3, int4, int5, int6, int7, dec4, dec5, lng1, dec6, str9, Nothing)
        End Sub

        Public Overloads Sub set_foodAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal int1 As String, ByVal int2 As String, ByVal dec1 As Decimal, ByVal dec2 As Decimal, ByVal dec3 As Decimal, ByVal str5 As String, ByVal int3 As String, ByVal int4 As String, ByVal int5 As String, ByVal int6 As String, ByVal int7 As String, ByVal dec4 As Decimal, ByVal dec5 As Decimal, ByVal lng1 As Long, ByVal dec6 As Decimal, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_foodOperationCompleted Is Nothing) Then
                Me.set_foodOperationCompleted = AddressOf Me.Onset_foodOperationCompleted
            End If
            Me.InvokeAsync("set_food", New Object() {str1, str2, str3, str4, int1, int2, dec1, dec2, dec3, str5, int3, int4, int5, int6, int7, dec4, dec5, lng1, dec6, str9}, Me.set_foodOperationCompleted, userState)
        End Sub

        Private Sub Onset_foodOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_foodCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_foodCompleted(Me, New set_foodCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' pic1 is a String, not a byte array. Picture data must already be in text form before the
        ''' call; this client does no encoding of its own.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_foodpicture", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_foodpicture](ByVal str1 As String, ByVal str2 As String, ByVal pic1 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' pic1 can make this request large. The whole upload, picture text included, counts
            ' against the same Timeout as any other call, so a big picture on a slow link can run
            ' out of time where a small one would not.
            Dim results() As Object = Me.Invoke("set_foodpicture", New Object() {str1, str2, pic1, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_foodpictureAsync(ByVal str1 As String, ByVal str2 As String, ByVal pic1 As String, ByVal str9 As String)
            Me.set_foodpictureAsync(str1, str2, pic1, str9, Nothing)
        End Sub

        Public Overloads Sub set_foodpictureAsync(ByVal str1 As String, ByVal str2 As String, ByVal pic1 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_foodpictureOperationCompleted Is Nothing) Then
                Me.set_foodpictureOperationCompleted = AddressOf Me.Onset_foodpictureOperationCompleted
            End If
            ' When the upload times out, the handler gets a WebException in Error and no result.
            ' The event still fires once, so the handler is where a retry or a message to the user
            ' belongs.
            Me.InvokeAsync("set_foodpicture", New Object() {str1, str2, pic1, str9}, Me.set_foodpictureOperationCompleted, userState)
        End Sub

        Private Sub Onset_foodpictureOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_foodpictureCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_foodpictureCompleted(Me, New set_foodpictureCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Four strings, then a Decimal and an xsd:integer string, then str9.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_foodline", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_foodline](ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal dec1 As Decimal, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal int1 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Index order: 0 to 3 str1 to str4, 4 dec1, 5 int1, 6 str9. dec1 is the only numeric
            ' value this client formats itself; int1 is already text.
            Dim results() As Object = Me.Invoke("set_foodline", New Object() {str1, str2, str3, str4, dec1, int1, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_foodlineAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal dec1 As Decimal, ByVal int1 As String, ByVal str9 As String)
            Me.set_foodlineAsync(str1, str2, str3, str4, dec1, int1, str9, Nothing)
        End Sub

        Public Overloads Sub set_foodlineAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal dec1 As Decimal, ByVal int1 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_foodlineOperationCompleted Is Nothing) Then
                Me.set_foodlineOperationCompleted = AddressOf Me.Onset_foodlineOperationCompleted
            End If
            Me.InvokeAsync("set_foodline", New Object() {str1, str2, str3, str4, dec1, int1, str9}, Me.set_foodlineOperationCompleted, userState)
        End Sub

        Private Sub Onset_foodlineOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_foodlineCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_foodlineCompleted(Me, New set_foodlineCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' dec1, dec2 and dec3 are three Decimals in a row. Nothing on this side catches two of
        ''' them being swapped.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_foodvariation", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_foodvariation](ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal str5 As String, ByVal dec1 As Decimal, ByVal dec2 As Decimal, ByVal dec3 As Decimal, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal int1 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Ten parts: the five strings at 0 to 4, the three Decimals at 5 to 7, int1 at 8 and
            ' str9 at 9.
            Dim results() As Object = Me.Invoke("set_foodvariation", New Object() {str1, str2, str3, str4, str5, dec1, dec2, dec3, int1, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_foodvariationAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal str5 As String, ByVal dec1 As Decimal, ByVal dec2 As Decimal, ByVal dec3 As Decimal, ByVal int1 As String, ByVal str9 As String)
            Me.set_foodvariationAsync(str1, str2, str3, str4, str5, dec1, dec2, dec3, int1, str9, Nothing)
        End Sub

        Public Overloads Sub set_foodvariationAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal str5 As String, ByVal dec1 As Decimal, ByVal dec2 As Decimal, ByVal dec3 As Decimal, ByVal int1 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_foodvariationOperationCompleted Is Nothing) Then
                Me.set_foodvariationOperationCompleted = AddressOf Me.Onset_foodvariationOperationCompleted
            End If
            Me.InvokeAsync("set_foodvariation", New Object() {str1, str2, str3, str4, str5, dec1, dec2, dec3, int1, str9}, Me.set_foodvariationOperationCompleted, userState)
        End Sub

        Private Sub Onset_foodvariationOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_foodvariationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' When the call was started on a UI thread, this callback and the handlers it
                ' raises run there too. A slow handler here therefore delays the window just as a
                ' blocking call would.
                RaiseEvent set_foodvariationCompleted(Me, New set_foodvariationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' dec1 and dec2 are adjacent Decimals; int1 goes as xsd:integer text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_foodtopping", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_foodtopping](ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal dec1 As Decimal, ByVal dec2 As Decimal, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal int1 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Eight parts: str1 to str4 at 0 to 3, dec1 and dec2 at 4 and 5, int1 at 6, str9 at 7.
            Dim results() As Object = Me.Invoke("set_foodtopping", New Object() {str1, str2, str3, str4, dec1, dec2, int1, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_foodtoppingAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal dec1 As Decimal, ByVal dec2 As Decimal, ByVal int1 As String, ByVal str9 As String)
            Me.set_foodtoppingAsync(str1, str2, str3, str4, dec1, dec2, int1, str9, Nothing)
        End Sub

        Public Overloads Sub set_foodtoppingAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal dec1 As Decimal, ByVal dec2 As Decimal, ByVal int1 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_foodtoppingOperationCompleted Is Nothing) Then
                Me.set_foodtoppingOperationCompleted = AddressOf Me.Onset_foodtoppingOperationCompleted
            End If
            Me.InvokeAsync("set_foodtopping", New Object() {str1, str2, str3, str4, dec1, dec2, int1, str9}, Me.set_foodtoppingOperationCompleted, userState)
        End Sub

        Private Sub Onset_foodtoppingOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_foodtoppingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_foodtoppingCompleted(Me, New set_foodtoppingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The whole batch travels in the single string str1, so it succeeds or fails as one HTTP
        ''' request. The client Timeout, 100 seconds unless changed, covers the entire batch.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_foodtopping_multi", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_foodtopping_multi](ByVal str1 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' The XML writer escapes the batch string. Characters such as < and & inside str1
            ' arrive intact instead of breaking the envelope, so the caller needs no escaping of
            ' its own.
            Dim results() As Object = Me.Invoke("set_foodtopping_multi", New Object() {str1, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_foodtopping_multiAsync(ByVal str1 As String, ByVal str9 As String)
            Me.set_foodtopping_multiAsync(str1, str9, Nothing)
        End Sub

        Public Overloads Sub set_foodtopping_multiAsync(ByVal str1 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_foodtopping_multiOperationCompleted Is Nothing) Then
                Me.set_foodtopping_multiOperationCompleted = AddressOf Me.Onset_foodtopping_multiOperationCompleted
            End If
            ' A long batch in str1 also lengthens the wait before the event fires. If the call
            ' times out, Error holds a WebException, and no partial result is delivered for the
            ' items that might have been handled.
            Me.InvokeAsync("set_foodtopping_multi", New Object() {str1, str9}, Me.set_foodtopping_multiOperationCompleted, userState)
        End Sub

        Private Sub Onset_foodtopping_multiOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_foodtopping_multiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_foodtopping_multiCompleted(Me, New set_foodtopping_multiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Five Strings in a row, so no type check guards their order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_foodtoppingvariation", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_foodtoppingvariation](ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Five parts: str1 to str4 at 0 to 3 and str9 at 4. All are Strings, so nothing is
            ' converted before sending.
            Dim results() As Object = Me.Invoke("set_foodtoppingvariation", New Object() {str1, str2, str3, str4, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_foodtoppingvariationAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal str9 As String)
            Me.set_foodtoppingvariationAsync(str1, str2, str3, str4, str9, Nothing)
        End Sub

        Public Overloads Sub set_foodtoppingvariationAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_foodtoppingvariationOperationCompleted Is Nothing) Then
                Me.set_foodtoppingvariationOperationCompleted = AddressOf Me.Onset_foodtoppingvariationOperationCompleted
            End If
            Me.InvokeAsync("set_foodtoppingvariation", New Object() {str1, str2, str3, str4, str9}, Me.set_foodtoppingvariationOperationCompleted, userState)
        End Sub

        Private Sub Onset_foodtoppingvariationOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_foodtoppingvariationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_foodtoppingvariationCompleted(Me, New set_foodtoppingvariationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Batch form carried in one string; the same single-request and timeout rule as
        ''' set_foodtopping_multi applies.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_foodtoppingvariation_multi", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_foodtoppingvariation_multi](ByVal str1 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' The same two-part request as the other _multi calls: the batch in str1 at index 0
            ' and str9 at index 1.
            Dim results() As Object = Me.Invoke("set_foodtoppingvariation_multi", New Object() {str1, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_foodtoppingvariation_multiAsync(ByVal str1 As String, ByVal str9 As String)
            Me.set_foodtoppingvariation_multiAsync(str1, str9, Nothing)
        End Sub

        Public Overloads Sub set_foodtoppingvariation_multiAsync(ByVal str1 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_foodtoppingvariation_multiOperationCompleted Is Nothing) Then
                Me.set_foodtoppingvariation_multiOperationCompleted = AddressOf Me.Onset_foodtoppingvariation_multiOperationCompleted
            End If
            Me.InvokeAsync("set_foodtoppingvariation_multi", New Object() {str1, str9}, Me.set_foodtoppingvariation_multiOperationCompleted, userState)
        End Sub

        Private Sub Onset_foodtoppingvariation_multiOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_foodtoppingvariation_multiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_foodtoppingvariation_multiCompleted(Me, New set_foodtoppingvariation_multiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same shape as set_foodgroup, with two adjacent xsd:integer strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_foodbundle", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_foodbundle](ByVal str1 As String, ByVal str2 As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal int1 As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal int2 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' int1 and int2 take indexes 2 and 3, the same positions as in set_foodgroup. An array
            ' copied from there lines up, but the name literal must also change, or the request
            ' goes to set_foodgroup.
            Dim results() As Object = Me.Invoke("set_foodbundle", New Object() {str1, str2, int1, int2, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_foodbundleAsync(ByVal str1 As String, ByVal str2 As String, ByVal int1 As String, ByVal int2 As String, ByVal str9 As String)
            Me.set_foodbundleAsync(str1, str2, int1, int2, str9, Nothing)
        End Sub

        Public Overloads Sub set_foodbundleAsync(ByVal str1 As String, ByVal str2 As String, ByVal int1 As String, ByVal int2 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_foodbundleOperationCompleted Is Nothing) Then
                Me.set_foodbundleOperationCompleted = AddressOf Me.Onset_foodbundleOperationCompleted
            End If
            Me.InvokeAsync("set_foodbundle", New Object() {str1, str2, int1, int2, str9}, Me.set_foodbundleOperationCompleted, userState)
        End Sub

        Private Sub Onset_foodbundleOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_foodbundleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_foodbundleCompleted(Me, New set_foodbundleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Three strings, then int1 as xsd:integer text, then str9.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_foodbundledetail", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_foodbundledetail](ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal int1 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Five parts: str1 to str3 at 0 to 2, int1 at 3 and str9 at 4. Unlike set_foodbundle
            ' there is only one integer part.
            Dim results() As Object = Me.Invoke("set_foodbundledetail", New Object() {str1, str2, str3, int1, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_foodbundledetailAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal int1 As String, ByVal str9 As String)
            Me.set_foodbundledetailAsync(str1, str2, str3, int1, str9, Nothing)
        End Sub

        Public Overloads Sub set_foodbundledetailAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal int1 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_foodbundledetailOperationCompleted Is Nothing) Then
                Me.set_foodbundledetailOperationCompleted = AddressOf Me.Onset_foodbundledetailOperationCompleted
            End If
            Me.InvokeAsync("set_foodbundledetail", New Object() {str1, str2, str3, int1, str9}, Me.set_foodbundledetailOperationCompleted, userState)
        End Sub

        Private Sub Onset_foodbundledetailOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_foodbundledetailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_foodbundledetailCompleted(Me, New set_foodbundledetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Seven Strings in a row; nothing on this side catches two swapped.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_foodweblang", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_foodweblang](ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal str5 As String, ByVal str6 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Seven parts: str1 to str6 at 0 to 5 and str9 at 6.
            Dim results() As Object = Me.Invoke("set_foodweblang", New Object() {str1, str2, str3, str4, str5, str6, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_foodweblangAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal str5 As String, ByVal str6 As String, ByVal str9 As String)
            Me.set_foodweblangAsync(str1, str2, str3, str4, str5, str6, str9, Nothing)
        End Sub

        Public Overloads Sub set_foodweblangAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal str5 As String, ByVal str6 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_foodweblangOperationCompleted Is Nothing) Then
                Me.set_foodweblangOperationCompleted = AddressOf Me.Onset_foodweblangOperationCompleted
            End If
            Me.InvokeAsync("set_foodweblang", New Object() {str1, str2, str3, str4, str5, str6, str9}, Me.set_foodweblangOperationCompleted, userState)
        End Sub

        Private Sub Onset_foodweblangOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_foodweblangCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_foodweblangCompleted(Me, New set_foodweblangCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Batch form in one string; one request and one timeout for the whole batch.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_foodweblang_multi", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_foodweblang_multi](ByVal str1 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' The batch returns as one string for the whole call. Nothing here splits it into
            ' per-item results; any such reading is up to the caller.
            Dim results() As Object = Me.Invoke("set_foodweblang_multi", New Object() {str1, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_foodweblang_multiAsync(ByVal str1 As String, ByVal str9 As String)
            Me.set_foodweblang_multiAsync(str1, str9, Nothing)
        End Sub

        Public Overloads Sub set_foodweblang_multiAsync(ByVal str1 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_foodweblang_multiOperationCompleted Is Nothing) Then
                Me.set_foodweblang_multiOperationCompleted = AddressOf Me.Onset_foodweblang_multiOperationCompleted
            End If
            Me.InvokeAsync("set_foodweblang_multi", New Object() {str1, str9}, Me.set_foodweblang_multiOperationCompleted, userState)
        End Sub

        Private Sub Onset_foodweblang_multiOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_foodweblang_multiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_foodweblang_multiCompleted(Me, New set_foodweblang_multiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same five-string shape as set_metricweblang, set_materialweblang and
        ''' set_variationweblang. Only the operation name tells them apart.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_foodgroupweblang", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_foodgroupweblang](ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Every part is a String, so the text is sent as given, escaped for XML and otherwise
            ' unchanged.
            Dim results() As Object = Me.Invoke("set_foodgroupweblang", New Object() {str1, str2, str3, str4, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_foodgroupweblangAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal str9 As String)
            Me.set_foodgroupweblangAsync(str1, str2, str3, str4, str9, Nothing)
        End Sub

        Public Overloads Sub set_foodgroupweblangAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_foodgroupweblangOperationCompleted Is Nothing) Then
                Me.set_foodgroupweblangOperationCompleted = AddressOf Me.Onset_foodgroupweblangOperationCompleted
            End If
            Me.InvokeAsync("set_foodgroupweblang", New Object() {str1, str2, str3, str4, str9}, Me.set_foodgroupweblangOperationCompleted, userState)
        End Sub

        Private Sub Onset_foodgroupweblangOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_foodgroupweblangCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_foodgroupweblangCompleted(Me, New set_foodgroupweblangCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Batch form in one string; one request and one timeout for the whole batch.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_foodgroupweblang_multi", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_foodgroupweblang_multi](ByVal str1 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Like every blocking call here, this holds the calling thread until the whole batch
            ' has been answered. From a UI thread, set_foodgroupweblang_multiAsync keeps the
            ' window responsive while the batch runs.
            Dim results() As Object = Me.Invoke("set_foodgroupweblang_multi", New Object() {str1, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_foodgroupweblang_multiAsync(ByVal str1 As String, ByVal str9 As String)
            Me.set_foodgroupweblang_multiAsync(str1, str9, Nothing)
        End Sub

        Public Overloads Sub set_foodgroupweblang_multiAsync(ByVal str1 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_foodgroupweblang_multiOperationCompleted Is Nothing) Then
                Me.set_foodgroupweblang_multiOperationCompleted = AddressOf Me.Onset_foodgroupweblang_multiOperationCompleted
            End If
            Me.InvokeAsync("set_foodgroupweblang_multi", New Object() {str1, str9}, Me.set_foodgroupweblang_multiOperationCompleted, userState)
        End Sub

        Private Sub Onset_foodgroupweblang_multiOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_foodgroupweblang_multiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_foodgroupweblang_multiCompleted(Me, New set_foodgroupweblang_multiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Five Strings; the shape is shared with the other ...weblang setters.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_metricweblang", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_metricweblang](ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Index order: str1, str2, str3, str4, str9. The arrays of set_materialweblang and
            ' set_variationweblang are built the same way.
            Dim results() As Object = Me.Invoke("set_metricweblang", New Object() {str1, str2, str3, str4, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_metricweblangAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal str9 As String)
            Me.set_metricweblangAsync(str1, str2, str3, str4, str9, Nothing)
        End Sub

        Public Overloads Sub set_metricweblangAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_metricweblangOperationCompleted Is Nothing) Then
                Me.set_metricweblangOperationCompleted = AddressOf Me.Onset_metricweblangOperationCompleted
            End If
            Me.InvokeAsync("set_metricweblang", New Object() {str1, str2, str3, str4, str9}, Me.set_metricweblangOperationCompleted, userState)
        End Sub

        Private Sub Onset_metricweblangOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_metricweblangCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_metricweblangCompleted(Me, New set_metricweblangCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Batch form in one string; one request and one timeout for the whole batch.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_metricweblang_multi", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_metricweblang_multi](ByVal str1 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("set_metricweblang_multi", New Object() {str1, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_metricweblang_multiAsync(ByVal str1 As String, ByVal str9 As String)
            Me.set_metricweblang_multiAsync(str1, str9, Nothing)
        End Sub

        Public Overloads Sub set_metricweblang_multiAsync(ByVal str1 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_metricweblang_multiOperationCompleted Is Nothing) Then
                Me.set_metricweblang_multiOperationCompleted = AddressOf Me.Onset_metricweblang_multiOperationCompleted
            End If
            ' Each call builds its own argument array. A batch string passed here is held by that
            ' call, so the caller can go on and build the next batch before this event fires.
            Me.InvokeAsync("set_metricweblang_multi", New Object() {str1, str9}, Me.set_metricweblang_multiOperationCompleted, userState)
        End Sub

        Private Sub Onset_metricweblang_multiOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_metricweblang_multiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_metricweblang_multiCompleted(Me, New set_metricweblang_multiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Five Strings; the shape is shared with the other ...weblang setters.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_materialweblang", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_materialweblang](ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("set_materialweblang", New Object() {str1, str2, str3, str4, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_materialweblangAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal str9 As String)
            Me.set_materialweblangAsync(str1, str2, str3, str4, str9, Nothing)
        End Sub

        Public Overloads Sub set_materialweblangAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_materialweblangOperationCompleted Is Nothing) Then
                Me.set_materialweblangOperationCompleted = AddressOf Me.Onset_materialweblangOperationCompleted
            End If
            Me.InvokeAsync("set_materialweblang", New Object() {str1, str2, str3, str4, str9}, Me.set_materialweblangOperationCompleted, userState)
        End Sub

        Private Sub Onset_materialweblangOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_materialweblangCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_materialweblangCompleted(Me, New set_materialweblangCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Batch form in one string; one request and one timeout for the whole batch.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_materialweblang_multi", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_materialweblang_multi](ByVal str1 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("set_materialweblang_multi", New Object() {str1, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_materialweblang_multiAsync(ByVal str1 As String, ByVal str9 As String)
            Me.set_materialweblang_multiAsync(str1, str9, Nothing)
        End Sub

        Public Overloads Sub set_materialweblang_multiAsync(ByVal str1 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_materialweblang_multiOperationCompleted Is Nothing) Then
                Me.set_materialweblang_multiOperationCompleted = AddressOf Me.Onset_materialweblang_multiOperationCompleted
            End If
            Me.InvokeAsync("set_materialweblang_multi", New Object() {str1, str9}, Me.set_materialweblang_multiOperationCompleted, userState)
        End Sub

        Private Sub Onset_materialweblang_multiOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_materialweblang_multiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_materialweblang_multiCompleted(Me, New set_materialweblang_multiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Five Strings; the shape is shared with the other ...weblang setters.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_variationweblang", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_variationweblang](ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("set_variationweblang", New Object() {str1, str2, str3, str4, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_variationweblangAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal str9 As String)
            Me.set_variationweblangAsync(str1, str2, str3, str4, str9, Nothing)
        End Sub

        Public Overloads Sub set_variationweblangAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_variationweblangOperationCompleted Is Nothing) Then
                Me.set_variationweblangOperationCompleted = AddressOf Me.Onset_variationweblangOperationCompleted
            End If
            Me.InvokeAsync("set_variationweblang", New Object() {str1, str2, str3, str4, str9}, Me.set_variationweblangOperationCompleted, userState)
        End Sub

        Private Sub Onset_variationweblangOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_variationweblangCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_variationweblangCompleted(Me, New set_variationweblangCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Batch form in one string; one request and one timeout for the whole batch.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_variationweblang_multi", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_variationweblang_multi](ByVal str1 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("set_variationweblang_multi", New Object() {str1, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_variationweblang_multiAsync(ByVal str1 As String, ByVal str9 As String)
            Me.set_variationweblang_multiAsync(str1, str9, Nothing)
        End Sub

        Public Overloads Sub set_variationweblang_multiAsync(ByVal str1 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_variationweblang_multiOperationCompleted Is Nothing) Then
                Me.set_variationweblang_multiOperationCompleted = AddressOf Me.Onset_variationweblang_multiOperationCompleted
            End If
            Me.InvokeAsync("set_variationweblang_multi", New Object() {str1, str9}, Me.set_variationweblang_multiOperationCompleted, userState)
        End Sub

        Private Sub Onset_variationweblang_multiOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_variationweblang_multiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_variationweblang_multiCompleted(Me, New set_variationweblang_multiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same shape as set_variation and set_metric; int1 goes as xsd:integer text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_material", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_material](ByVal str1 As String, ByVal str2 As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal int1 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' int1 sits at index 2, as in set_variation and set_metric, and str9 is last at index
            ' 3.
            Dim results() As Object = Me.Invoke("set_material", New Object() {str1, str2, int1, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_materialAsync(ByVal str1 As String, ByVal str2 As String, ByVal int1 As String, ByVal str9 As String)
            Me.set_materialAsync(str1, str2, int1, str9, Nothing)
        End Sub

        Public Overloads Sub set_materialAsync(ByVal str1 As String, ByVal str2 As String, ByVal int1 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_materialOperationCompleted Is Nothing) Then
                Me.set_materialOperationCompleted = AddressOf Me.Onset_materialOperationCompleted
            End If
            Me.InvokeAsync("set_material", New Object() {str1, str2, int1, str9}, Me.set_materialOperationCompleted, userState)
        End Sub

        Private Sub Onset_materialOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_materialCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_materialCompleted(Me, New set_materialCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Three Strings, with str9 last as in most setters.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_food_availability", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_food_availability](ByVal str1 As String, ByVal str2 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Three parts: str1, str2 and str9 at indexes 0 to 2.
            Dim results() As Object = Me.Invoke("set_food_availability", New Object() {str1, str2, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_food_availabilityAsync(ByVal str1 As String, ByVal str2 As String, ByVal str9 As String)
            Me.set_food_availabilityAsync(str1, str2, str9, Nothing)
        End Sub

        Public Overloads Sub set_food_availabilityAsync(ByVal str1 As String, ByVal str2 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_food_availabilityOperationCompleted Is Nothing) Then
                Me.set_food_availabilityOperationCompleted = AddressOf Me.Onset_food_availabilityOperationCompleted
            End If
            Me.InvokeAsync("set_food_availability", New Object() {str1, str2, str9}, Me.set_food_availabilityOperationCompleted, userState)
        End Sub

        Private Sub Onset_food_availabilityOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_food_availabilityCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_food_availabilityCompleted(Me, New set_food_availabilityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Not to be confused with set_all_food_available, which takes a Long first and has no
        ''' str9.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_all_food_availability", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_all_food_availability](ByVal str1 As String, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Two String parts: str1 at index 0 and str9 at index 1.
            Dim results() As Object = Me.Invoke("set_all_food_availability", New Object() {str1, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_all_food_availabilityAsync(ByVal str1 As String, ByVal str9 As String)
            Me.set_all_food_availabilityAsync(str1, str9, Nothing)
        End Sub

        Public Overloads Sub set_all_food_availabilityAsync(ByVal str1 As String, ByVal str9 As String, ByVal userState As Object)
            If (Me.set_all_food_availabilityOperationCompleted Is Nothing) Then
                Me.set_all_food_availabilityOperationCompleted = AddressOf Me.Onset_all_food_availabilityOperationCompleted
            End If
            Me.InvokeAsync("set_all_food_availability", New Object() {str1, str9}, Me.set_all_food_availabilityOperationCompleted, userState)
        End Sub

        Private Sub Onset_all_food_availabilityOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_all_food_availabilityCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_all_food_availabilityCompleted(Me, New set_all_food_availabilityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' lng1 goes as xsd:long.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/order_log", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [order_log](ByVal lng1 As Long, ByVal str9 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' lng1 at index 0 goes into the array as a boxed Long and is written as plain digits.
            ' A large value such as 1234567890123 is sent exactly, since Long holds it without
            ' rounding.
            Dim results() As Object = Me.Invoke("order_log", New Object() {lng1, str9})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub order_logAsync(ByVal lng1 As Long, ByVal str9 As String)
            Me.order_logAsync(lng1, str9, Nothing)
        End Sub

        Public Overloads Sub order_logAsync(ByVal lng1 As Long, ByVal str9 As String, ByVal userState As Object)
            If (Me.order_logOperationCompleted Is Nothing) Then
                Me.order_logOperationCompleted = AddressOf Me.Onorder_logOperationCompleted
            End If
            Me.InvokeAsync("order_log", New Object() {lng1, str9}, Me.order_logOperationCompleted, userState)
        End Sub

        Private Sub Onorder_logOperationCompleted(ByVal arg As Object)
            If (Not (Me.order_logCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent order_logCompleted(Me, New order_logCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same arguments as order_last_log_v2, but a separate operation. This client makes no link
        ''' between the two.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/order_last_log", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [order_last_log](ByVal str1 As String, ByVal str2 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Two parts, str1 then str2, with no str9. The blocking call returns only after the
            ' whole result string has been read.
            Dim results() As Object = Me.Invoke("order_last_log", New Object() {str1, str2})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub order_last_logAsync(ByVal str1 As String, ByVal str2 As String)
            Me.order_last_logAsync(str1, str2, Nothing)
        End Sub

        Public Overloads Sub order_last_logAsync(ByVal str1 As String, ByVal str2 As String, ByVal userState As Object)
            If (Me.order_last_logOperationCompleted Is Nothing) Then
                Me.order_last_logOperationCompleted = AddressOf Me.Onorder_last_logOperationCompleted
            End If
            Me.InvokeAsync("order_last_log", New Object() {str1, str2}, Me.order_last_logOperationCompleted, userState)
        End Sub

        Private Sub Onorder_last_logOperationCompleted(ByVal arg As Object)
            If (Not (Me.order_last_logCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent order_last_logCompleted(Me, New order_last_logCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same two-string shape as order_last_log; the operation name alone selects which one
        ''' runs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/order_last_log_v2", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [order_last_log_v2](ByVal str1 As String, ByVal str2 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' The literal order_last_log_v2 must stay distinct from order_last_log. With identical
            ' argument arrays, this string is the only difference in code between the two
            ' requests.
            Dim results() As Object = Me.Invoke("order_last_log_v2", New Object() {str1, str2})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub order_last_log_v2Async(ByVal str1 As String, ByVal str2 As String)
            Me.order_last_log_v2Async(str1, str2, Nothing)
        End Sub

        Public Overloads Sub order_last_log_v2Async(ByVal str1 As String, ByVal str2 As String, ByVal userState As Object)
            If (Me.order_last_log_v2OperationCompleted Is Nothing) Then
                Me.order_last_log_v2OperationCompleted = AddressOf Me.Onorder_last_log_v2OperationCompleted
            End If
            Me.InvokeAsync("order_last_log_v2", New Object() {str1, str2}, Me.order_last_log_v2OperationCompleted, userState)
        End Sub

        Private Sub Onorder_last_log_v2OperationCompleted(ByVal arg As Object)
            If (Not (Me.order_last_log_v2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent order_last_log_v2Completed(Me, New order_last_log_v2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Parameters are declared as str1, str5, str2, str4, str3, and those names become the part
        ''' names on the wire. Keep this exact order and naming in the signature and in both arrays.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/flag_order_log", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [flag_order_log](ByVal str1 As String, ByVal str5 As String, ByVal str2 As String, ByVal str4 As String, ByVal str3 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Wire order by index: 0 str1, 1 str5, 2 str2, 3 str4, 4 str3. A caller passing values
            ' by position fills them in this order. Named arguments such as str3:= make the
            ' intended part clear at the call site.
            Dim results() As Object = Me.Invoke("flag_order_log", New Object() {str1, str5, str2, str4, str3})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub flag_order_logAsync(ByVal str1 As String, ByVal str5 As String, ByVal str2 As String, ByVal str4 As String, ByVal str3 As String)
            Me.flag_order_logAsync(str1, str5, str2, str4, str3, Nothing)
        End Sub

        Public Overloads Sub flag_order_logAsync(ByVal str1 As String, ByVal str5 As String, ByVal str2 As String, ByVal str4 As String, ByVal str3 As String, ByVal userState As Object)
            If (Me.flag_order_logOperationCompleted Is Nothing) Then
                Me.flag_order_logOperationCompleted = AddressOf Me.Onflag_order_logOperationCompleted
            End If
            Me.InvokeAsync("flag_order_log", New Object() {str1, str5, str2, str4, str3}, Me.flag_order_logOperationCompleted, userState)
        End Sub

        Private Sub Onflag_order_logOperationCompleted(ByVal arg As Object)
            If (Not (Me.flag_order_logCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent flag_order_logCompleted(Me, New flag_order_logCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Three Strings with no str9; the last part is named str3.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/update_c_log", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [update_c_log](ByVal str1 As String, ByVal str2 As String, ByVal str3 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Three parts named str1, str2 and str3, at indexes 0 to 2.
            Dim results() As Object = Me.Invoke("update_c_log", New Object() {str1, str2, str3})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub update_c_logAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String)
            Me.update_c_logAsync(str1, str2, str3, Nothing)
        End Sub

        Public Overloads Sub update_c_logAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal userState As Object)
            If (Me.update_c_logOperationCompleted Is Nothing) Then
                Me.update_c_logOperationCompleted = AddressOf Me.Onupdate_c_logOperationCompleted
            End If
            Me.InvokeAsync("update_c_log", New Object() {str1, str2, str3}, Me.update_c_logOperationCompleted, userState)
        End Sub

        Private Sub Onupdate_c_logOperationCompleted(ByVal arg As Object)
            If (Not (Me.update_c_logCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent update_c_logCompleted(Me, New update_c_logCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The names jump from str1 to str6, and the wire parts carry exactly these names. lng1,
        ''' lng2 and lng3 all go as xsd:long, and the first two are adjacent, so a swap between them
        ''' compiles.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/update_cc_log", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [update_cc_log](ByVal lng1 As Long, ByVal lng2 As Long, ByVal str1 As String, ByVal lng3 As Long, ByVal str6 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Indexes: 0 lng1, 1 lng2, 2 str1, 3 lng3, 4 str6. lng3 is separated from the other
            ' two by str1, so only lng1 and lng2 can trade places with every type still matching.
            Dim results() As Object = Me.Invoke("update_cc_log", New Object() {lng1, lng2, str1, lng3, str6})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub update_cc_logAsync(ByVal lng1 As Long, ByVal lng2 As Long, ByVal str1 As String, ByVal lng3 As Long, ByVal str6 As String)
            Me.update_cc_logAsync(lng1, lng2, str1, lng3, str6, Nothing)
        End Sub

        Public Overloads Sub update_cc_logAsync(ByVal lng1 As Long, ByVal lng2 As Long, ByVal str1 As String, ByVal lng3 As Long, ByVal str6 As String, ByVal userState As Object)
            If (Me.update_cc_logOperationCompleted Is Nothing) Then
                Me.update_cc_logOperationCompleted = AddressOf Me.Onupdate_cc_logOperationCompleted
            End If
            Me.InvokeAsync("update_cc_log", New Object() {lng1, lng2, str1, lng3, str6}, Me.update_cc_logOperationCompleted, userState)
        End Sub

        Private Sub Onupdate_cc_logOperationCompleted(ByVal arg As Object)
            If (Not (Me.update_cc_logCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent update_cc_logCompleted(Me, New update_cc_logCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Single string argument and a string result. It throws on fault like every blocking call
        ''' here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/clean_log", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [clean_log](ByVal str1 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' One part: str1 at index 0. Like every blocking method here, it returns only after
            ' the server has answered or the call has thrown.
            Dim results() As Object = Me.Invoke("clean_log", New Object() {str1})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub clean_logAsync(ByVal str1 As String)
            Me.clean_logAsync(str1, Nothing)
        End Sub

        Public Overloads Sub clean_logAsync(ByVal str1 As String, ByVal userState As Object)
            If (Me.clean_logOperationCompleted Is Nothing) Then
                Me.clean_logOperationCompleted = AddressOf Me.Onclean_logOperationCompleted
            End If
            Me.InvokeAsync("clean_log", New Object() {str1}, Me.clean_logOperationCompleted, userState)
        End Sub

        Private Sub Onclean_logOperationCompleted(ByVal arg As Object)
            If (Not (Me.clean_logCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent clean_logCompleted(Me, New clean_logCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Three Strings with no str9.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_param", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_param](ByVal str1 As String, ByVal str2 As String, ByVal str3 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Three parts, str1 to str3 at indexes 0 to 2, each sent as the given text.
            Dim results() As Object = Me.Invoke("set_param", New Object() {str1, str2, str3})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_paramAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String)
            Me.set_paramAsync(str1, str2, str3, Nothing)
        End Sub

        Public Overloads Sub set_paramAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal userState As Object)
            If (Me.set_paramOperationCompleted Is Nothing) Then
                Me.set_paramOperationCompleted = AddressOf Me.Onset_paramOperationCompleted
            End If
            Me.InvokeAsync("set_param", New Object() {str1, str2, str3}, Me.set_paramOperationCompleted, userState)
        End Sub

        Private Sub Onset_paramOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_paramCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_paramCompleted(Me, New set_paramCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Long first, then one string named str1, with no str9. The argument order differs from
        ''' set_all_food_availability.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_all_food_available", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_all_food_available](ByVal lng1 As Long, ByVal str1 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Index 0 is lng1 and index 1 is str1. The array must follow the signature, so that
            ' the Long is paired with the lng1 part and the text with str1.
            Dim results() As Object = Me.Invoke("set_all_food_available", New Object() {lng1, str1})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_all_food_availableAsync(ByVal lng1 As Long, ByVal str1 As String)
            Me.set_all_food_availableAsync(lng1, str1, Nothing)
        End Sub

        Public Overloads Sub set_all_food_availableAsync(ByVal lng1 As Long, ByVal str1 As String, ByVal userState As Object)
            If (Me.set_all_food_availableOperationCompleted Is Nothing) Then
                Me.set_all_food_availableOperationCompleted = AddressOf Me.Onset_all_food_availableOperationCompleted
            End If
            Me.InvokeAsync("set_all_food_available", New Object() {lng1, str1}, Me.set_all_food_availableOperationCompleted, userState)
        End Sub

        Private Sub Onset_all_food_availableOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_all_food_availableCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_all_food_availableCompleted(Me, New set_all_food_availableCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The last part is str3, not str9. int1 goes as xsd:integer text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_picture", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_picture](ByVal str1 As String, ByVal str2 As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal int1 As String, ByVal str3 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Four parts: str1 and str2 at 0 and 1, int1 at index 2 and str3 at index 3.
            Dim results() As Object = Me.Invoke("set_picture", New Object() {str1, str2, int1, str3})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_pictureAsync(ByVal str1 As String, ByVal str2 As String, ByVal int1 As String, ByVal str3 As String)
            Me.set_pictureAsync(str1, str2, int1, str3, Nothing)
        End Sub

        Public Overloads Sub set_pictureAsync(ByVal str1 As String, ByVal str2 As String, ByVal int1 As String, ByVal str3 As String, ByVal userState As Object)
            If (Me.set_pictureOperationCompleted Is Nothing) Then
                Me.set_pictureOperationCompleted = AddressOf Me.Onset_pictureOperationCompleted
            End If
            Me.InvokeAsync("set_picture", New Object() {str1, str2, int1, str3}, Me.set_pictureOperationCompleted, userState)
        End Sub

        Private Sub Onset_pictureOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_pictureCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_pictureCompleted(Me, New set_pictureCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Two Strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/rem_picture", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [rem_picture](ByVal str1 As String, ByVal str2 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Two parts, str1 and str2. The result string is returned as the server sent it, with
            ' no trimming or checking on this side.
            Dim results() As Object = Me.Invoke("rem_picture", New Object() {str1, str2})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub rem_pictureAsync(ByVal str1 As String, ByVal str2 As String)
            Me.rem_pictureAsync(str1, str2, Nothing)
        End Sub

        Public Overloads Sub rem_pictureAsync(ByVal str1 As String, ByVal str2 As String, ByVal userState As Object)
            If (Me.rem_pictureOperationCompleted Is Nothing) Then
                Me.rem_pictureOperationCompleted = AddressOf Me.Onrem_pictureOperationCompleted
            End If
            Me.InvokeAsync("rem_picture", New Object() {str1, str2}, Me.rem_pictureOperationCompleted, userState)
        End Sub

        Private Sub Onrem_pictureOperationCompleted(ByVal arg As Object)
            If (Not (Me.rem_pictureCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent rem_pictureCompleted(Me, New rem_pictureCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' One String in, one String out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/get_header_picture", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [get_header_picture](ByVal str1 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' One part: str1. The whole response is read before the string is returned, so the
            ' caller has nothing until the transfer ends or Timeout runs out.
            Dim results() As Object = Me.Invoke("get_header_picture", New Object() {str1})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub get_header_pictureAsync(ByVal str1 As String)
            Me.get_header_pictureAsync(str1, Nothing)
        End Sub

        Public Overloads Sub get_header_pictureAsync(ByVal str1 As String, ByVal userState As Object)
            If (Me.get_header_pictureOperationCompleted Is Nothing) Then
                Me.get_header_pictureOperationCompleted = AddressOf Me.Onget_header_pictureOperationCompleted
            End If
            Me.InvokeAsync("get_header_picture", New Object() {str1}, Me.get_header_pictureOperationCompleted, userState)
        End Sub

        Private Sub Onget_header_pictureOperationCompleted(ByVal arg As Object)
            If (Not (Me.get_header_pictureCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent get_header_pictureCompleted(Me, New get_header_pictureCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Three Strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_infomail", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_infomail](ByVal str1 As String, ByVal str2 As String, ByVal str3 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Three String parts at indexes 0 to 2.
            Dim results() As Object = Me.Invoke("set_infomail", New Object() {str1, str2, str3})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_infomailAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String)
            Me.set_infomailAsync(str1, str2, str3, Nothing)
        End Sub

        Public Overloads Sub set_infomailAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal userState As Object)
            If (Me.set_infomailOperationCompleted Is Nothing) Then
                Me.set_infomailOperationCompleted = AddressOf Me.Onset_infomailOperationCompleted
            End If
            Me.InvokeAsync("set_infomail", New Object() {str1, str2, str3}, Me.set_infomailOperationCompleted, userState)
        End Sub

        Private Sub Onset_infomailOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_infomailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_infomailCompleted(Me, New set_infomailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Five Strings in a row; nothing on this side guards their order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_infomail_onlyparent", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_infomail_onlyparent](ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal str5 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Five String parts at indexes 0 to 4, str1 to str5 in name order.
            Dim results() As Object = Me.Invoke("set_infomail_onlyparent", New Object() {str1, str2, str3, str4, str5})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_infomail_onlyparentAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal str5 As String)
            Me.set_infomail_onlyparentAsync(str1, str2, str3, str4, str5, Nothing)
        End Sub

        Public Overloads Sub set_infomail_onlyparentAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal str5 As String, ByVal userState As Object)
            If (Me.set_infomail_onlyparentOperationCompleted Is Nothing) Then
                Me.set_infomail_onlyparentOperationCompleted = AddressOf Me.Onset_infomail_onlyparentOperationCompleted
            End If
            Me.InvokeAsync("set_infomail_onlyparent", New Object() {str1, str2, str3, str4, str5}, Me.set_infomail_onlyparentOperationCompleted, userState)
        End Sub

        Private Sub Onset_infomail_onlyparentOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_infomail_onlyparentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_infomail_onlyparentCompleted(Me, New set_infomail_onlyparentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' There is no str2: the order is str1, int1 to int4, pic1, str3, int5, str4. All five int
        ''' parameters go as xsd:integer text, and pic1 is a String like in set_foodpicture.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_footeritem", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_footeritem](ByVal str1 As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal int1 As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal int2 As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal int3 As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal int4 As String, ByVal pic1 As String, ByVal str3 As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal int5 As String, ByVal str4 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Nine parts: 0 str1, 1 to 4 int1 to int4, 5 pic1, 6 str3, 7 int5, 8 str4. int5 is
            ' split off from the other integer parts by pic1 and str3.
            Dim results() As Object = Me.Invoke("set_footeritem", New Object() {str1, int1, int2, int3, int4, pic1, str3, int5, str4})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_footeritemAsync(ByVal str1 As String, ByVal int1 As String, ByVal int2 As String, ByVal int3 As String, ByVal int4 As String, ByVal pic1 As String, ByVal str3 As String, ByVal int5 As String, ByVal str4 As String)
            Me.set_footeritemAsync(str1, int1, int2, int3, int4, pic1, str3, int5, str4, Nothing)
        End Sub

        Public Overloads Sub set_footeritemAsync(ByVal str1 As String, ByVal int1 As String, ByVal int2 As String, ByVal int3 As String, ByVal int4 As String, ByVal pic1 As String, ByVal str3 As String, ByVal int5 As String, ByVal str4 As String, ByVal userState As Object)
            If (Me.set_footeritemOperationCompleted Is Nothing) Then
                Me.set_footeritemOperationCompleted = AddressOf Me.Onset_footeritemOperationCompleted
            End If
            ' pic1 makes this request as large as the picture text. The whole upload counts
            ' against Timeout, and if it runs out the handler sees a WebException in Error.
            Me.InvokeAsync("set_footeritem", New Object() {str1, int1, int2, int3, int4, pic1, str3, int5, str4}, Me.set_footeritemOperationCompleted, userState)
        End Sub

        Private Sub Onset_footeritemOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_footeritemCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_footeritemCompleted(Me, New set_footeritemCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Three Strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_database", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_database](ByVal str1 As String, ByVal str2 As String, ByVal str3 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Three String parts at indexes 0 to 2.
            Dim results() As Object = Me.Invoke("set_database", New Object() {str1, str2, str3})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_databaseAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String)
            Me.set_databaseAsync(str1, str2, str3, Nothing)
        End Sub

        Public Overloads Sub set_databaseAsync(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal userState As Object)
            If (Me.set_databaseOperationCompleted Is Nothing) Then
                Me.set_databaseOperationCompleted = AddressOf Me.Onset_databaseOperationCompleted
            End If
            Me.InvokeAsync("set_database", New Object() {str1, str2, str3}, Me.set_databaseOperationCompleted, userState)
        End Sub

        Private Sub Onset_databaseOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_databaseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_databaseCompleted(Me, New set_databaseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same String, Long, String shape as set_food_isavailable. Only the operation name tells
        ''' them apart.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_foodqty", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_foodqty](ByVal str1 As String, ByVal lng1 As Long, ByVal str2 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Index 1 holds lng1 as a Long. A value kept in an Integer widens to Long on its own
            ' when passed, so the caller needs no cast.
            Dim results() As Object = Me.Invoke("set_foodqty", New Object() {str1, lng1, str2})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_foodqtyAsync(ByVal str1 As String, ByVal lng1 As Long, ByVal str2 As String)
            Me.set_foodqtyAsync(str1, lng1, str2, Nothing)
        End Sub

        Public Overloads Sub set_foodqtyAsync(ByVal str1 As String, ByVal lng1 As Long, ByVal str2 As String, ByVal userState As Object)
            If (Me.set_foodqtyOperationCompleted Is Nothing) Then
                Me.set_foodqtyOperationCompleted = AddressOf Me.Onset_foodqtyOperationCompleted
            End If
            Me.InvokeAsync("set_foodqty", New Object() {str1, lng1, str2}, Me.set_foodqtyOperationCompleted, userState)
        End Sub

        Private Sub Onset_foodqtyOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_foodqtyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_foodqtyCompleted(Me, New set_foodqtyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same shape as set_foodqty; lng1 goes as xsd:long.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_food_isavailable", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_food_isavailable](ByVal str1 As String, ByVal lng1 As Long, ByVal str2 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' The same layout as set_foodqty: 0 str1, 1 lng1, 2 str2. The name literal alone picks
            ' the operation.
            Dim results() As Object = Me.Invoke("set_food_isavailable", New Object() {str1, lng1, str2})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_food_isavailableAsync(ByVal str1 As String, ByVal lng1 As Long, ByVal str2 As String)
            Me.set_food_isavailableAsync(str1, lng1, str2, Nothing)
        End Sub

        Public Overloads Sub set_food_isavailableAsync(ByVal str1 As String, ByVal lng1 As Long, ByVal str2 As String, ByVal userState As Object)
            If (Me.set_food_isavailableOperationCompleted Is Nothing) Then
                Me.set_food_isavailableOperationCompleted = AddressOf Me.Onset_food_isavailableOperationCompleted
            End If
            Me.InvokeAsync("set_food_isavailable", New Object() {str1, lng1, str2}, Me.set_food_isavailableOperationCompleted, userState)
        End Sub

        Private Sub Onset_food_isavailableOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_food_isavailableCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_food_isavailableCompleted(Me, New set_food_isavailableCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The Long comes first here, unlike most setters.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/set_store", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [set_store](ByVal lng1 As Long, ByVal str1 As String, ByVal str2 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Index order: 0 lng1, 1 str1, 2 str2.
            Dim results() As Object = Me.Invoke("set_store", New Object() {lng1, str1, str2})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub set_storeAsync(ByVal lng1 As Long, ByVal str1 As String, ByVal str2 As String)
            Me.set_storeAsync(lng1, str1, str2, Nothing)
        End Sub

        Public Overloads Sub set_storeAsync(ByVal lng1 As Long, ByVal str1 As String, ByVal str2 As String, ByVal userState As Object)
            If (Me.set_storeOperationCompleted Is Nothing) Then
                Me.set_storeOperationCompleted = AddressOf Me.Onset_storeOperationCompleted
            End If
            Me.InvokeAsync("set_store", New Object() {lng1, str1, str2}, Me.set_storeOperationCompleted, userState)
        End Sub

        Private Sub Onset_storeOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_storeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent set_storeCompleted(Me, New set_storeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The only parameter is named str2, so the wire part is str2, not str1.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/get_stores", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [get_stores](ByVal str2 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' The result can be Nothing when the return part holds no value. Test for Nothing
            ' before splitting or parsing what comes back.
            Dim results() As Object = Me.Invoke("get_stores", New Object() {str2})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub get_storesAsync(ByVal str2 As String)
            Me.get_storesAsync(str2, Nothing)
        End Sub

        Public Overloads Sub get_storesAsync(ByVal str2 As String, ByVal userState As Object)
            If (Me.get_storesOperationCompleted Is Nothing) Then
                Me.get_storesOperationCompleted = AddressOf Me.Onget_storesOperationCompleted
            End If
            Me.InvokeAsync("get_stores", New Object() {str2}, Me.get_storesOperationCompleted, userState)
        End Sub

        Private Sub Onget_storesOperationCompleted(ByVal arg As Object)
            If (Not (Me.get_storesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent get_storesCompleted(Me, New get_storesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' lng1 and lng2 are adjacent Longs; swapping them compiles and sends the values the other
        ''' way round.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.1.107/km_server.php/move_order_log", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function [move_order_log](ByVal lng1 As Long, ByVal lng2 As Long, ByVal str2 As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Index order: 0 lng1, 1 lng2, 2 str2.
            Dim results() As Object = Me.Invoke("move_order_log", New Object() {lng1, lng2, str2})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub move_order_logAsync(ByVal lng1 As Long, ByVal lng2 As Long, ByVal str2 As String)
            Me.move_order_logAsync(lng1, lng2, str2, Nothing)
        End Sub

        Public Overloads Sub move_order_logAsync(ByVal lng1 As Long, ByVal lng2 As Long, ByVal str2 As String, ByVal userState As Object)
            If (Me.move_order_logOperationCompleted Is Nothing) Then
                Me.move_order_logOperationCompleted = AddressOf Me.Onmove_order_logOperationCompleted
            End If
            Me.InvokeAsync("move_order_log", New Object() {lng1, lng2, str2}, Me.move_order_logOperationCompleted, userState)
        End Sub

        Private Sub Onmove_order_logOperationCompleted(ByVal arg As Object)
            If (Not (Me.move_order_logCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' This is the last of the callbacks. Like the others, it passes
                ' invokeArgs.UserState through unchanged, so the handler gets back the same object
                ' the caller gave move_order_logAsync.
                RaiseEvent move_order_logCompleted(Me, New move_order_logCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' This is a public wrapper because the base method is protected. It cancels only the call
        ''' started with the same userState, and that call's Completed event then reports Cancelled,
        ''' so its result must not be read.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Blocking calls are not registered under a userState, so this has no effect on them.
            MyBase.CancelAsync(userState)
        End Sub

        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Returns False before the Uri constructor would see Nothing.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' Nothing and String.Empty both count as not local. A client whose base Url was
                ' never set is therefore treated as remote, and no parsing is tried.
                Return false
            End If
            ' A relative or malformed URL throws UriFormatException here, and the exception
            ' reaches whoever called the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Uri.Port gives the scheme's default when the URL has no port: 80 for http and 443
            ' for https. Both are below 1024, so only a URL with an explicit high port can pass
            ' this test.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Every other URL counts as not local here, including one that names this machine by
            ' its network name or by a loopback address.
            Return false
        End Function
    End Class

End Namespace
