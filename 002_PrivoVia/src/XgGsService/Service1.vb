Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace XgGsService
    
    ''' <summary>
    ''' Client proxy for the Service1Soap binding. The namespace here and in every method attribute
    ''' must match the server's exactly, because the SOAP action header and the wrapped request
    ''' element are built from them. If they differ, the server cannot dispatch the call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="Service1Soap", [Namespace]:="http://tempuri.org/")>  _
    Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each completion delegate is created on the first asynchronous call of its operation and
        ''' reused after that.
        ''' </summary>
        Private BuildPRO911GeoSearchOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Each of these fields is read and written only by the matching two-argument Async
        ''' overload. That overload fills the field on first use and passes it to InvokeAsync on
        ''' every call. The null check takes no lock, so two threads making a first call together
        ''' may each build a delegate, but both point at the same handler.
        ''' </summary>
        Private GetRootPathOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetGsFoldersOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Every operation has its own field, so completions of different operations never share a
        ''' callback, even when their calls overlap.
        ''' </summary>
        Private GetLastErrorMessageOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetGsFilesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TransformtoWGS84OperationCompleted As System.Threading.SendOrPostCallback
        
        Private TransformfromWGS84OperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetQSInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InitializeSearchOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetGsInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FindAVASearchOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FindQSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FindAddressOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CalcAddressFeaturesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FindIntersectionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateXGLayerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAVASearchSettingsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' AVAAddtoLog returns nothing, yet it still gets a completion field, because an async
        ''' caller learns of failure or cancellation only through the completed event.
        ''' </summary>
        Private AVAAddtoLogOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AuthenticateAVAOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLocationStringOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateGoAccountOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddGoAccountOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateGoDevicesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetGoAccountOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAVAOverlaysOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAVASettingsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Adding an operation means adding a field here, an event below, and the blocking method,
        ''' two Async overloads and the handler. All of them must be spelled with the same operation
        ''' name.
        ''' </summary>
        Private GetOdbcDataSetOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Becomes True once a caller sets UseDefaultCredentials, or when the starting URL is not
        ''' local. While it is False, moving Url away from localhost switches default credentials
        ''' back off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Reads the endpoint from application settings, so changing the setting affects every
        ''' instance built afterwards.
        ''' </summary>
        Public Sub New()
            ' The base constructor runs first, so the base Url and UseDefaultCredentials exist
            ' before the shadowed properties below read them.
            MyBase.New
            ' This assignment goes through the shadowed Url setter. The base Url is still unset at
            ' this point, so IsLocalFileSystemWebService(MyBase.Url) returns False and AndAlso
            ' stops there. The setter then stores the value without touching the credentials.
            Me.Url = My.MySettings.Default.GeoSyncGoDesktop_com_ixtavik_www_Service1
            ' Only a localhost URL on port 1024 or above gets the logged-on user's Windows
            ' credentials automatically. The flag stays False so that a later move to a remote URL
            ' can undo this.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowed property, whose setter sets the flag to True.
                ' That is why the next line has to run after this one.
                Me.UseDefaultCredentials = true
                ' Without this reset, a local start would count as an explicit choice, and a later
                ' move to a remote host would keep the Windows credentials switched on.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Any other starting URL counts as an explicit choice, so later Url changes never
                ' touch UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' This shadows the base property rather than overriding it. Code that holds this object as
        ''' a SoapHttpClientProtocol or WebClientProtocol sets the base Url directly and skips the
        ''' credential rule below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' Reads straight from the base property, so a value written through a base-type
                ' reference shows up here too.
                Return MyBase.Url
            End Get
            Set
                ' The old URL has to be tested before the assignment below, because testing
                ' afterwards would compare the new URL with itself. Default credentials are
                ' switched off only when all three conditions hold: the old URL is local, the
                ' caller never set the credentials, and the new URL is not local. For example,
                ' going from localhost:8080 to a remote host turns them off, while going from
                ' localhost:8080 to localhost:9000 leaves them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly, so the explicit flag stays False.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new value is stored whatever the test above decided; only the credentials
                ' depend on it.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' This is also shadowed, so setting it through a base-type reference does not mark the
        ''' choice as explicit.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' Reads the base value, so it reflects changes made by the constructor, by the Url
                ' setter and by base-type references alike.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The value is stored before the flag is set, so a False written here also counts
                ' as an explicit choice.
                MyBase.UseDefaultCredentials = value
                ' From here on, Url changes no longer alter the credentials, whatever the hosts.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' These events fire only for the Async methods. The blocking methods return their result
        ''' or throw, and raise nothing.
        ''' </summary>
        Public Event BuildPRO911GeoSearchCompleted As BuildPRO911GeoSearchCompletedEventHandler
        
        ''' <summary>
        ''' Raised only by OnGetRootPathOperationCompleted, whose args constructor receives the
        ''' whole Results array with the reply string at index 0.
        ''' </summary>
        Public Event GetRootPathCompleted As GetRootPathCompletedEventHandler
        
        Public Event GetGsFoldersCompleted As GetGsFoldersCompletedEventHandler
        
        Public Event GetLastErrorMessageCompleted As GetLastErrorMessageCompletedEventHandler
        
        Public Event GetGsFilesCompleted As GetGsFilesCompletedEventHandler
        
        Public Event TransformtoWGS84Completed As TransformtoWGS84CompletedEventHandler
        
        Public Event TransformfromWGS84Completed As TransformfromWGS84CompletedEventHandler
        
        Public Event GetQSInfoCompleted As GetQSInfoCompletedEventHandler
        
        Public Event InitializeSearchCompleted As InitializeSearchCompletedEventHandler
        
        Public Event GetGsInfoCompleted As GetGsInfoCompletedEventHandler
        
        Public Event FindAVASearchCompleted As FindAVASearchCompletedEventHandler
        
        Public Event FindQSCompleted As FindQSCompletedEventHandler
        
        Public Event FindAddressCompleted As FindAddressCompletedEventHandler
        
        Public Event CalcAddressFeaturesCompleted As CalcAddressFeaturesCompletedEventHandler
        
        Public Event FindIntersectionCompleted As FindIntersectionCompletedEventHandler
        
        Public Event UpdateXGLayerCompleted As UpdateXGLayerCompletedEventHandler
        
        Public Event GetAVASearchSettingsCompleted As GetAVASearchSettingsCompletedEventHandler
        
        ''' <summary>
        ''' AVAAddtoLog has no return value, so this event is raised with plain
        ''' AsyncCompletedEventArgs rather than an args type carrying Results.
        ''' </summary>
        Public Event AVAAddtoLogCompleted As AVAAddtoLogCompletedEventHandler
        
        Public Event AuthenticateAVACompleted As AuthenticateAVACompletedEventHandler
        
        Public Event GetLocationStringCompleted As GetLocationStringCompletedEventHandler
        
        Public Event UpdateGoAccountCompleted As UpdateGoAccountCompletedEventHandler
        
        Public Event AddGoAccountCompleted As AddGoAccountCompletedEventHandler
        
        Public Event UpdateGoDevicesCompleted As UpdateGoDevicesCompletedEventHandler
        
        Public Event GetGoAccountCompleted As GetGoAccountCompletedEventHandler
        
        Public Event GetAVAOverlaysCompleted As GetAVAOverlaysCompletedEventHandler
        
        Public Event GetAVASettingsCompleted As GetAVASettingsCompletedEventHandler
        
        ''' <summary>
        ''' Raised by OnGetOdbcDataSetOperationCompleted. Each event in this class has exactly one
        ''' handler that raises it, named after the event's operation.
        ''' </summary>
        Public Event GetOdbcDataSetCompleted As GetOdbcDataSetCompletedEventHandler
        
        ''' <summary>
        ''' Each blocking method passes its own name to Invoke, which looks up this method and its
        ''' attribute by that name. Renaming the function without changing the string, or reordering
        ''' its parameters without reordering the array, breaks the request. Parameter names become
        ''' the request element names, so renaming one changes what is sent. The Boolean is the
        ''' server's reply, and a SOAP fault arrives as an exception instead.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BuildPRO911GeoSearch", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BuildPRO911GeoSearch(ByVal argWebID As String) As Boolean
            ' Invoke blocks the calling thread until the reply is parsed, the request fails, or
            ' Timeout passes. Calling any blocking method from a UI thread freezes the form for
            ' that long.
            Dim results() As Object = Me.Invoke("BuildPRO911GeoSearch", New Object() {argWebID})
            ' results(0) holds the operation's return value.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' This overload passes Nothing as userState, so such calls cannot be told apart in the
        ''' completed event.
        ''' </summary>
        Public Overloads Sub BuildPRO911GeoSearchAsync(ByVal argWebID As String)
            ' Forwards to the two-argument overload, so the lazy delegate setup lives in one
            ' place.
            Me.BuildPRO911GeoSearchAsync(argWebID, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes back in the completed event and is the key CancelAsync uses. The base
        ''' class refuses two outstanding calls that share the same non-Nothing userState.
        ''' </summary>
        Public Overloads Sub BuildPRO911GeoSearchAsync(ByVal argWebID As String, ByVal userState As Object)
            ' The field belongs to the instance, so each proxy object builds its own delegate
            ' bound to itself.
            If (Me.BuildPRO911GeoSearchOperationCompleted Is Nothing) Then
                Me.BuildPRO911GeoSearchOperationCompleted = AddressOf Me.OnBuildPRO911GeoSearchOperationCompleted
            End If
            ' The completion delegate is posted to the synchronization context that is current at
            ' this call, so when the call is started from a form, the event runs on the UI thread.
            Me.InvokeAsync("BuildPRO911GeoSearch", New Object() {argWebID}, Me.BuildPRO911GeoSearchOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' If nothing is subscribed when the call finishes, the result and any error are dropped
        ''' without notice.
        ''' </summary>
        Private Sub OnBuildPRO911GeoSearchOperationCompleted(ByVal arg As Object)
            ' The hidden ...CompletedEvent field holds the handler list, and Nothing means no one
            ' has subscribed.
            If (Not (Me.BuildPRO911GeoSearchCompletedEvent) Is Nothing) Then
                ' Results here is the same array the blocking method reads. It is handed whole to
                ' the args constructor together with the other three values, unchanged.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A failed or cancelled call still raises the event, carrying Error and Cancelled
                ' as the base class reports them.
                RaiseEvent BuildPRO911GeoSearchCompleted(Me, New BuildPRO911GeoSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The action, request namespace and response namespace all reuse the binding namespace
        ''' from the class attribute. With literal use and wrapped style, the body is one element
        ''' named GetRootPath with a child for each parameter; here there are none.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetRootPath", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRootPath() As String
            ' New Object(-1) {} is a zero-length array: VB takes the upper bound, so -1 means no
            ' elements, just as New Object(2) {} would hold three.
            Dim results() As Object = Me.Invoke("GetRootPath", New Object(-1) {})
            ' CType on a Nothing element yields Nothing. A caller of this or any other
            ' String-returning operation may therefore get Nothing as well as an empty string.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetRootPathAsync()
            ' As in every one-argument overload, userState is Nothing and the two-argument
            ' overload does all the work.
            Me.GetRootPathAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetRootPathAsync(ByVal userState As Object)
            If (Me.GetRootPathOperationCompleted Is Nothing) Then
                ' The delegate points at the private handler below, the only place the
                ' GetRootPathCompleted event is raised.
                Me.GetRootPathOperationCompleted = AddressOf Me.OnGetRootPathOperationCompleted
            End If
            ' The zero-length array is still required, because InvokeAsync matches array elements
            ' to the method's parameters by position and GetRootPath has none.
            Me.InvokeAsync("GetRootPath", New Object(-1) {}, Me.GetRootPathOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRootPathOperationCompleted(ByVal arg As Object)
            ' RaiseEvent does nothing by itself when no one is subscribed. This check only avoids
            ' casting arg and building an args object that nobody would read.
            If (Not (Me.GetRootPathCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetRootPathCompleted(Me, New GetRootPathCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GetGsFolders sends the same empty wrapped element as GetRootPath; only the element name
        ''' and the action differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetGsFolders", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGsFolders() As String
            Dim results() As Object = Me.Invoke("GetGsFolders", New Object(-1) {})
            ' Whatever structure the server packs into this string reaches the caller untouched;
            ' the proxy does no parsing.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetGsFoldersAsync()
            Me.GetGsFoldersAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetGsFoldersAsync(ByVal userState As Object)
            If (Me.GetGsFoldersOperationCompleted Is Nothing) Then
                Me.GetGsFoldersOperationCompleted = AddressOf Me.OnGetGsFoldersOperationCompleted
            End If
            ' Uses the same operation name string as the blocking method, so both paths resolve
            ' the same SOAP attribute and send the same request.
            Me.InvokeAsync("GetGsFolders", New Object(-1) {}, Me.GetGsFoldersOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetGsFoldersOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetGsFoldersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are copied as reported, so a handler should check them
                ' before relying on any result.
                RaiseEvent GetGsFoldersCompleted(Me, New GetGsFoldersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetLastErrorMessage", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLastErrorMessage() As String
            ' Besides SOAP faults, network failures such as a refused connection or a timeout also
            ' throw from Invoke. Callers of any blocking method therefore need a Try around it.
            Dim results() As Object = Me.Invoke("GetLastErrorMessage", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetLastErrorMessageAsync()
            Me.GetLastErrorMessageAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetLastErrorMessageAsync(ByVal userState As Object)
            If (Me.GetLastErrorMessageOperationCompleted Is Nothing) Then
                Me.GetLastErrorMessageOperationCompleted = AddressOf Me.OnGetLastErrorMessageOperationCompleted
            End If
            Me.InvokeAsync("GetLastErrorMessage", New Object(-1) {}, Me.GetLastErrorMessageOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLastErrorMessageOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLastErrorMessageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLastErrorMessageCompleted(Me, New GetLastErrorMessageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' argFolder becomes a child element named argFolder inside the wrapped GetGsFiles request,
        ''' so the server must expect exactly that name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetGsFiles", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGsFiles(ByVal argFolder As String) As String
            Dim results() As Object = Me.Invoke("GetGsFiles", New Object() {argFolder})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetGsFilesAsync(ByVal argFolder As String)
            Me.GetGsFilesAsync(argFolder, Nothing)
        End Sub
        
        Public Overloads Sub GetGsFilesAsync(ByVal argFolder As String, ByVal userState As Object)
            If (Me.GetGsFilesOperationCompleted Is Nothing) Then
                Me.GetGsFilesOperationCompleted = AddressOf Me.OnGetGsFilesOperationCompleted
            End If
            ' The one-element array matches GetGsFiles' single parameter. Adding a parameter to
            ' the blocking method means adding it to this array too, in the same position.
            Me.InvokeAsync("GetGsFiles", New Object() {argFolder}, Me.GetGsFilesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetGsFilesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetGsFilesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Like every handler, this builds an args object named after its own operation,
                ' using the same four values taken from invokeArgs.
                RaiseEvent GetGsFilesCompleted(Me, New GetGsFilesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The three parameters go out as elements argProjectionFile, argX and argY, in that order.
        ''' Both coordinates are Double, so swapping them in a call compiles and silently sends a
        ''' different point.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/TransformtoWGS84", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TransformtoWGS84(ByVal argProjectionFile As String, ByVal argX As Double, ByVal argY As Double) As String
            ' With Option Strict Off, the Doubles are boxed into the Object array without casts.
            ' For example, argX 1.5 and argY 2.5 give {argProjectionFile, 1.5, 2.5}, serialized in
            ' that order.
            Dim results() As Object = Me.Invoke("TransformtoWGS84", New Object() {argProjectionFile, argX, argY})
            ' The transformed point comes back as one String, and any splitting into numbers is
            ' left to the caller.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub TransformtoWGS84Async(ByVal argProjectionFile As String, ByVal argX As Double, ByVal argY As Double)
            Me.TransformtoWGS84Async(argProjectionFile, argX, argY, Nothing)
        End Sub
        
        Public Overloads Sub TransformtoWGS84Async(ByVal argProjectionFile As String, ByVal argX As Double, ByVal argY As Double, ByVal userState As Object)
            If (Me.TransformtoWGS84OperationCompleted Is Nothing) Then
                Me.TransformtoWGS84OperationCompleted = AddressOf Me.OnTransformtoWGS84OperationCompleted
            End If
            ' This array must list the same three values in the same order as the blocking call,
            ' or the async path would send a different request from the sync one.
            Me.InvokeAsync("TransformtoWGS84", New Object() {argProjectionFile, argX, argY}, Me.TransformtoWGS84OperationCompleted, userState)
        End Sub
        
        Private Sub OnTransformtoWGS84OperationCompleted(ByVal arg As Object)
            If (Not (Me.TransformtoWGS84CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TransformtoWGS84Completed(Me, New TransformtoWGS84CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The signature and argument order match TransformtoWGS84, and only the operation name
        ''' differs. A call meant for one can therefore reach the other without a compile error.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/TransformfromWGS84", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TransformfromWGS84(ByVal argProjectionFile As String, ByVal argX As Double, ByVal argY As Double) As String
            ' Same packing as the other transform: the file first, then X, then Y.
            Dim results() As Object = Me.Invoke("TransformfromWGS84", New Object() {argProjectionFile, argX, argY})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub TransformfromWGS84Async(ByVal argProjectionFile As String, ByVal argX As Double, ByVal argY As Double)
            Me.TransformfromWGS84Async(argProjectionFile, argX, argY, Nothing)
        End Sub
        
        Public Overloads Sub TransformfromWGS84Async(ByVal argProjectionFile As String, ByVal argX As Double, ByVal argY As Double, ByVal userState As Object)
            If (Me.TransformfromWGS84OperationCompleted Is Nothing) Then
                Me.TransformfromWGS84OperationCompleted = AddressOf Me.OnTransformfromWGS84OperationCompleted
            End If
            ' Keeps the file, X, Y order of the blocking TransformfromWGS84, as the shared
            ' operation name requires.
            Me.InvokeAsync("TransformfromWGS84", New Object() {argProjectionFile, argX, argY}, Me.TransformfromWGS84OperationCompleted, userState)
        End Sub
        
        Private Sub OnTransformfromWGS84OperationCompleted(ByVal arg As Object)
            If (Not (Me.TransformfromWGS84CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TransformfromWGS84Completed(Me, New TransformfromWGS84CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The reply is deserialized into clsQS, so that type's serializable members must match the
        ''' element names in the server's response.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetQSInfo", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetQSInfo(ByVal argFile As String) As clsQS
            Dim results() As Object = Me.Invoke("GetQSInfo", New Object() {argFile})
            ' For a reference type such as clsQS, CType on a Nothing element gives Nothing, so
            ' callers should test the result before using its members.
            Return CType(results(0),clsQS)
        End Function
        
        Public Overloads Sub GetQSInfoAsync(ByVal argFile As String)
            Me.GetQSInfoAsync(argFile, Nothing)
        End Sub
        
        Public Overloads Sub GetQSInfoAsync(ByVal argFile As String, ByVal userState As Object)
            If (Me.GetQSInfoOperationCompleted Is Nothing) Then
                Me.GetQSInfoOperationCompleted = AddressOf Me.OnGetQSInfoOperationCompleted
            End If
            ' argFile is the single element in both the blocking and async requests, so the two
            ' paths stay interchangeable.
            Me.InvokeAsync("GetQSInfo", New Object() {argFile}, Me.GetQSInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetQSInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetQSInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetQSInfoCompleted(Me, New GetQSInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This parameter is named Database, without the arg prefix used elsewhere. Parameter names
        ''' become element names, so renaming it to match the others would change the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/InitializeSearch", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InitializeSearch(ByVal Database As String) As Boolean
            Dim results() As Object = Me.Invoke("InitializeSearch", New Object() {Database})
            ' A Nothing element converts to False through CType, so a missing return value looks
            ' the same as the server answering False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub InitializeSearchAsync(ByVal Database As String)
            Me.InitializeSearchAsync(Database, Nothing)
        End Sub
        
        Public Overloads Sub InitializeSearchAsync(ByVal Database As String, ByVal userState As Object)
            If (Me.InitializeSearchOperationCompleted Is Nothing) Then
                Me.InitializeSearchOperationCompleted = AddressOf Me.OnInitializeSearchOperationCompleted
            End If
            ' Database is the only element sent. userState never leaves the client; it only comes
            ' back in the completed event.
            Me.InvokeAsync("InitializeSearch", New Object() {Database}, Me.InitializeSearchOperationCompleted, userState)
        End Sub
        
        Private Sub OnInitializeSearchOperationCompleted(ByVal arg As Object)
            If (Not (Me.InitializeSearchCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent InitializeSearchCompleted(Me, New InitializeSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GetGsInfo takes the same single Database argument as InitializeSearch but returns a
        ''' DataSet instead of a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetGsInfo", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGsInfo(ByVal Database As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetGsInfo", New Object() {Database})
            ' The DataSet is rebuilt on the client from the reply's schema and rows. It is a new
            ' object on each call and is not tied to any database connection.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetGsInfoAsync(ByVal Database As String)
            Me.GetGsInfoAsync(Database, Nothing)
        End Sub
        
        Public Overloads Sub GetGsInfoAsync(ByVal Database As String, ByVal userState As Object)
            If (Me.GetGsInfoOperationCompleted Is Nothing) Then
                Me.GetGsInfoOperationCompleted = AddressOf Me.OnGetGsInfoOperationCompleted
            End If
            Me.InvokeAsync("GetGsInfo", New Object() {Database}, Me.GetGsInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetGsInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetGsInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetGsInfoCompleted(Me, New GetGsInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The six arguments are QSFile, argSearch, and a box given as minimum longitude, minimum
        ''' latitude, maximum longitude and maximum latitude. For example, a box from longitude -80
        ''' to -79 and latitude 35 to 36 goes out as -80, 35, -79, 36.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/FindAVASearch", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FindAVASearch(ByVal QSFile As String, ByVal argSearch As String, ByVal argLongMin As Double, ByVal argLatMin As Double, ByVal argLongMax As Double, ByVal argLatMax As Double) As System.Data.DataSet
            ' The four Doubles share a type, so reordering them compiles. The order of this array
            ' is the only thing that ties each value to its element name.
            Dim results() As Object = Me.Invoke("FindAVASearch", New Object() {QSFile, argSearch, argLongMin, argLatMin, argLongMax, argLatMax})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub FindAVASearchAsync(ByVal QSFile As String, ByVal argSearch As String, ByVal argLongMin As Double, ByVal argLatMin As Double, ByVal argLongMax As Double, ByVal argLatMax As Double)
            Me.FindAVASearchAsync(QSFile, argSearch, argLongMin, argLatMin, argLongMax, argLatMax, Nothing)
        End Sub
        
        Public Overloads Sub FindAVASearchAsync(ByVal QSFile As String, ByVal argSearch As String, ByVal argLongMin As Double, ByVal argLatMin As Double, ByVal argLongMax As Double, ByVal argLatMax As Double, ByVal userState As Object)
            If (Me.FindAVASearchOperationCompleted Is Nothing) Then
                Me.FindAVASearchOperationCompleted = AddressOf Me.OnFindAVASearchOperationCompleted
            End If
            ' The same six values go out in the same order as in the blocking FindAVASearch.
            Me.InvokeAsync("FindAVASearch", New Object() {QSFile, argSearch, argLongMin, argLatMin, argLongMax, argLatMax}, Me.FindAVASearchOperationCompleted, userState)
        End Sub
        
        Private Sub OnFindAVASearchOperationCompleted(ByVal arg As Object)
            If (Not (Me.FindAVASearchCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FindAVASearchCompleted(Me, New FindAVASearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' FindQS has exactly the same parameters, order and return type as FindAVASearch, and only
        ''' the operation name tells them apart on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/FindQS", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FindQS(ByVal QSFile As String, ByVal argSearch As String, ByVal argLongMin As Double, ByVal argLatMin As Double, ByVal argLongMax As Double, ByVal argLatMax As Double) As System.Data.DataSet
            ' Packs the search text and the longitude-first box in the same positions as
            ' FindAVASearch does.
            Dim results() As Object = Me.Invoke("FindQS", New Object() {QSFile, argSearch, argLongMin, argLatMin, argLongMax, argLatMax})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub FindQSAsync(ByVal QSFile As String, ByVal argSearch As String, ByVal argLongMin As Double, ByVal argLatMin As Double, ByVal argLongMax As Double, ByVal argLatMax As Double)
            Me.FindQSAsync(QSFile, argSearch, argLongMin, argLatMin, argLongMax, argLatMax, Nothing)
        End Sub
        
        Public Overloads Sub FindQSAsync(ByVal QSFile As String, ByVal argSearch As String, ByVal argLongMin As Double, ByVal argLatMin As Double, ByVal argLongMax As Double, ByVal argLatMax As Double, ByVal userState As Object)
            If (Me.FindQSOperationCompleted Is Nothing) Then
                Me.FindQSOperationCompleted = AddressOf Me.OnFindQSOperationCompleted
            End If
            ' The operation name string here must read FindQS. Copying the FindAVASearch line
            ' without changing it would still compile and call the wrong operation.
            Me.InvokeAsync("FindQS", New Object() {QSFile, argSearch, argLongMin, argLatMin, argLongMax, argLatMax}, Me.FindQSOperationCompleted, userState)
        End Sub
        
        Private Sub OnFindQSOperationCompleted(ByVal arg As Object)
            If (Not (Me.FindQSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FindQSCompleted(Me, New FindQSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' argSearchType is an Integer sent as it is. The proxy does no range check, so any value,
        ''' including zero or a negative one, reaches the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/FindAddress", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FindAddress(ByVal Database As String, ByVal argSearchString As String, ByVal argSearchType As Integer) As System.Data.DataSet
            ' Database, the search text and the type are sent in that order as three separate
            ' child elements.
            Dim results() As Object = Me.Invoke("FindAddress", New Object() {Database, argSearchString, argSearchType})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub FindAddressAsync(ByVal Database As String, ByVal argSearchString As String, ByVal argSearchType As Integer)
            Me.FindAddressAsync(Database, argSearchString, argSearchType, Nothing)
        End Sub
        
        Public Overloads Sub FindAddressAsync(ByVal Database As String, ByVal argSearchString As String, ByVal argSearchType As Integer, ByVal userState As Object)
            If (Me.FindAddressOperationCompleted Is Nothing) Then
                Me.FindAddressOperationCompleted = AddressOf Me.OnFindAddressOperationCompleted
            End If
            ' Keeps the same three-element order as the blocking FindAddress.
            Me.InvokeAsync("FindAddress", New Object() {Database, argSearchString, argSearchType}, Me.FindAddressOperationCompleted, userState)
        End Sub
        
        Private Sub OnFindAddressOperationCompleted(ByVal arg As Object)
            If (Not (Me.FindAddressCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FindAddressCompleted(Me, New FindAddressCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a point x, y and argWidth. Here x and y have no arg prefix, and those bare names
        ''' are the element names the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CalcAddressFeatures", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CalcAddressFeatures(ByVal Database As String, ByVal x As Double, ByVal y As Double, ByVal argWidth As Double) As System.Data.DataSet
            ' For example, x 10, y 20 and width 5 pack as {Database, 10.0, 20.0, 5.0}. Swapping x
            ' and y still compiles.
            Dim results() As Object = Me.Invoke("CalcAddressFeatures", New Object() {Database, x, y, argWidth})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub CalcAddressFeaturesAsync(ByVal Database As String, ByVal x As Double, ByVal y As Double, ByVal argWidth As Double)
            Me.CalcAddressFeaturesAsync(Database, x, y, argWidth, Nothing)
        End Sub
        
        Public Overloads Sub CalcAddressFeaturesAsync(ByVal Database As String, ByVal x As Double, ByVal y As Double, ByVal argWidth As Double, ByVal userState As Object)
            If (Me.CalcAddressFeaturesOperationCompleted Is Nothing) Then
                Me.CalcAddressFeaturesOperationCompleted = AddressOf Me.OnCalcAddressFeaturesOperationCompleted
            End If
            ' The same four values go out in the same order as in the blocking
            ' CalcAddressFeatures.
            Me.InvokeAsync("CalcAddressFeatures", New Object() {Database, x, y, argWidth}, Me.CalcAddressFeaturesOperationCompleted, userState)
        End Sub
        
        Private Sub OnCalcAddressFeaturesOperationCompleted(ByVal arg As Object)
            If (Not (Me.CalcAddressFeaturesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CalcAddressFeaturesCompleted(Me, New CalcAddressFeaturesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same three parameters and types as FindAddress, sent under the FindIntersection name, so
        ''' only the operation name separates the two searches.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/FindIntersection", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FindIntersection(ByVal Database As String, ByVal argSearchString As String, ByVal argSearchType As Integer) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("FindIntersection", New Object() {Database, argSearchString, argSearchType})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub FindIntersectionAsync(ByVal Database As String, ByVal argSearchString As String, ByVal argSearchType As Integer)
            Me.FindIntersectionAsync(Database, argSearchString, argSearchType, Nothing)
        End Sub
        
        Public Overloads Sub FindIntersectionAsync(ByVal Database As String, ByVal argSearchString As String, ByVal argSearchType As Integer, ByVal userState As Object)
            If (Me.FindIntersectionOperationCompleted Is Nothing) Then
                Me.FindIntersectionOperationCompleted = AddressOf Me.OnFindIntersectionOperationCompleted
            End If
            ' The array order must match FindIntersection's parameter order, just as it does for
            ' FindAddress.
            Me.InvokeAsync("FindIntersection", New Object() {Database, argSearchString, argSearchType}, Me.FindIntersectionOperationCompleted, userState)
        End Sub
        
        Private Sub OnFindIntersectionOperationCompleted(ByVal arg As Object)
            If (Not (Me.FindIntersectionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FindIntersectionCompleted(Me, New FindIntersectionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The argument is serialized into the request, and a new clsXGLayer is deserialized from
        ''' the reply. Changes the server makes therefore appear only in the returned object, and
        ''' argXGLayer keeps its old values.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdateXGLayer", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateXGLayer(ByVal argXGLayer As clsXGLayer) As clsXGLayer
            Dim results() As Object = Me.Invoke("UpdateXGLayer", New Object() {argXGLayer})
            ' A Nothing element gives Nothing here, so a caller that replaces its layer with the
            ' result should check for that first.
            Return CType(results(0),clsXGLayer)
        End Function
        
        Public Overloads Sub UpdateXGLayerAsync(ByVal argXGLayer As clsXGLayer)
            Me.UpdateXGLayerAsync(argXGLayer, Nothing)
        End Sub
        
        Public Overloads Sub UpdateXGLayerAsync(ByVal argXGLayer As clsXGLayer, ByVal userState As Object)
            If (Me.UpdateXGLayerOperationCompleted Is Nothing) Then
                Me.UpdateXGLayerOperationCompleted = AddressOf Me.OnUpdateXGLayerOperationCompleted
            End If
            ' The layer goes into the request body. userState stays on the client and only comes
            ' back in the completed event.
            Me.InvokeAsync("UpdateXGLayer", New Object() {argXGLayer}, Me.UpdateXGLayerOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateXGLayerOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateXGLayerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateXGLayerCompleted(Me, New UpdateXGLayerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Like GetAVAOverlays and GetAVASettings, this takes only argWebID and returns a DataSet.
        ''' The three differ on the wire only by operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAVASearchSettings", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAVASearchSettings(ByVal argWebID As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetAVASearchSettings", New Object() {argWebID})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetAVASearchSettingsAsync(ByVal argWebID As String)
            Me.GetAVASearchSettingsAsync(argWebID, Nothing)
        End Sub
        
        Public Overloads Sub GetAVASearchSettingsAsync(ByVal argWebID As String, ByVal userState As Object)
            If (Me.GetAVASearchSettingsOperationCompleted Is Nothing) Then
                Me.GetAVASearchSettingsOperationCompleted = AddressOf Me.OnGetAVASearchSettingsOperationCompleted
            End If
            Me.InvokeAsync("GetAVASearchSettings", New Object() {argWebID}, Me.GetAVASearchSettingsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAVASearchSettingsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAVASearchSettingsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAVASearchSettingsCompleted(Me, New GetAVASearchSettingsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A Sub: Invoke's result array is discarded here. A SOAP fault or network error still
        ''' throws, and that is the only way a caller learns the call failed.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AVAAddtoLog", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AVAAddtoLog(ByVal argString As String, ByVal argWebID As String)
            Me.Invoke("AVAAddtoLog", New Object() {argString, argWebID})
        End Sub
        
        ''' <summary>
        ''' With userState Nothing and no return value, the completed event for such a call carries
        ''' nothing beyond whether it failed or was cancelled.
        ''' </summary>
        Public Overloads Sub AVAAddtoLogAsync(ByVal argString As String, ByVal argWebID As String)
            Me.AVAAddtoLogAsync(argString, argWebID, Nothing)
        End Sub
        
        Public Overloads Sub AVAAddtoLogAsync(ByVal argString As String, ByVal argWebID As String, ByVal userState As Object)
            If (Me.AVAAddtoLogOperationCompleted Is Nothing) Then
                Me.AVAAddtoLogOperationCompleted = AddressOf Me.OnAVAAddtoLogOperationCompleted
            End If
            ' argString comes before argWebID in this array, matching the blocking AVAAddtoLog.
            ' Both are strings, so reversing them would compile.
            Me.InvokeAsync("AVAAddtoLog", New Object() {argString, argWebID}, Me.AVAAddtoLogOperationCompleted, userState)
        End Sub
        
        Private Sub OnAVAAddtoLogOperationCompleted(ByVal arg As Object)
            If (Not (Me.AVAAddtoLogCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' With no return value, the event uses plain AsyncCompletedEventArgs, which has
                ' only Error, Cancelled and UserState.
                RaiseEvent AVAAddtoLogCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' argPWD is an ordinary string element of the request, sent exactly like argWebID and
        ''' argComputerName.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AuthenticateAVA", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AuthenticateAVA(ByVal argWebID As String, ByVal argPWD As String, ByVal argComputerName As String) As Boolean
            Dim results() As Object = Me.Invoke("AuthenticateAVA", New Object() {argWebID, argPWD, argComputerName})
            ' As with InitializeSearch, a Nothing return element converts to False and cannot be
            ' told apart from a refusal.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub AuthenticateAVAAsync(ByVal argWebID As String, ByVal argPWD As String, ByVal argComputerName As String)
            Me.AuthenticateAVAAsync(argWebID, argPWD, argComputerName, Nothing)
        End Sub
        
        Public Overloads Sub AuthenticateAVAAsync(ByVal argWebID As String, ByVal argPWD As String, ByVal argComputerName As String, ByVal userState As Object)
            If (Me.AuthenticateAVAOperationCompleted Is Nothing) Then
                Me.AuthenticateAVAOperationCompleted = AddressOf Me.OnAuthenticateAVAOperationCompleted
            End If
            ' The three strings keep the web ID, password, computer name order of the blocking
            ' AuthenticateAVA.
            Me.InvokeAsync("AuthenticateAVA", New Object() {argWebID, argPWD, argComputerName}, Me.AuthenticateAVAOperationCompleted, userState)
        End Sub
        
        Private Sub OnAuthenticateAVAOperationCompleted(ByVal arg As Object)
            If (Not (Me.AuthenticateAVACompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AuthenticateAVACompleted(Me, New AuthenticateAVACompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This takes latitude before longitude, whereas FindQS and FindAVASearch put longitude
        ''' first in each pair. The array below keeps the latitude, longitude order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetLocationString", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLocationString(ByVal QSFile As String, ByVal argLat As Double, ByVal argLong As Double) As String
            ' For example, latitude 35.2 and longitude -80.8 pack as {QSFile, 35.2, -80.8}.
            ' Passing them the other way round compiles and sends a different point.
            Dim results() As Object = Me.Invoke("GetLocationString", New Object() {QSFile, argLat, argLong})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetLocationStringAsync(ByVal QSFile As String, ByVal argLat As Double, ByVal argLong As Double)
            Me.GetLocationStringAsync(QSFile, argLat, argLong, Nothing)
        End Sub
        
        Public Overloads Sub GetLocationStringAsync(ByVal QSFile As String, ByVal argLat As Double, ByVal argLong As Double, ByVal userState As Object)
            If (Me.GetLocationStringOperationCompleted Is Nothing) Then
                Me.GetLocationStringOperationCompleted = AddressOf Me.OnGetLocationStringOperationCompleted
            End If
            ' Same latitude, longitude order as the blocking GetLocationString.
            Me.InvokeAsync("GetLocationString", New Object() {QSFile, argLat, argLong}, Me.GetLocationStringOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLocationStringOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLocationStringCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLocationStringCompleted(Me, New GetLocationStringCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The DataSet argument is serialized whole into the request body, schema and rows
        ''' together, so message size grows with the number of rows.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdateGoAccount", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateGoAccount(ByVal argDataset As System.Data.DataSet, ByVal argAuthorization As String) As Boolean
            ' The reply is a single Boolean, and a Nothing element becomes False, as with the
            ' other Boolean operations.
            Dim results() As Object = Me.Invoke("UpdateGoAccount", New Object() {argDataset, argAuthorization})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub UpdateGoAccountAsync(ByVal argDataset As System.Data.DataSet, ByVal argAuthorization As String)
            Me.UpdateGoAccountAsync(argDataset, argAuthorization, Nothing)
        End Sub
        
        Public Overloads Sub UpdateGoAccountAsync(ByVal argDataset As System.Data.DataSet, ByVal argAuthorization As String, ByVal userState As Object)
            If (Me.UpdateGoAccountOperationCompleted Is Nothing) Then
                Me.UpdateGoAccountOperationCompleted = AddressOf Me.OnUpdateGoAccountOperationCompleted
            End If
            Me.InvokeAsync("UpdateGoAccount", New Object() {argDataset, argAuthorization}, Me.UpdateGoAccountOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateGoAccountOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateGoAccountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateGoAccountCompleted(Me, New UpdateGoAccountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same parameters, order and return type as UpdateGoAccount, told apart only by the
        ''' operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddGoAccount", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddGoAccount(ByVal argDataset As System.Data.DataSet, ByVal argAuthorization As String) As Boolean
            Dim results() As Object = Me.Invoke("AddGoAccount", New Object() {argDataset, argAuthorization})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub AddGoAccountAsync(ByVal argDataset As System.Data.DataSet, ByVal argAuthorization As String)
            Me.AddGoAccountAsync(argDataset, argAuthorization, Nothing)
        End Sub
        
        Public Overloads Sub AddGoAccountAsync(ByVal argDataset As System.Data.DataSet, ByVal argAuthorization As String, ByVal userState As Object)
            If (Me.AddGoAccountOperationCompleted Is Nothing) Then
                Me.AddGoAccountOperationCompleted = AddressOf Me.OnAddGoAccountOperationCompleted
            End If
            ' The DataSet and the authorization string go out in the same order as in the blocking
            ' AddGoAccount.
            Me.InvokeAsync("AddGoAccount", New Object() {argDataset, argAuthorization}, Me.AddGoAccountOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddGoAccountOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddGoAccountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddGoAccountCompleted(Me, New AddGoAccountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' argWebID comes first here, ahead of the DataSet and argAuthorization, and the array
        ''' keeps that order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdateGoDevices", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateGoDevices(ByVal argWebID As String, ByVal argDataset As System.Data.DataSet, ByVal argAuthorization As String) As Boolean
            ' Three elements of different types; placing the DataSet anywhere but second would
            ' fail to match the parameter it is serialized as.
            Dim results() As Object = Me.Invoke("UpdateGoDevices", New Object() {argWebID, argDataset, argAuthorization})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub UpdateGoDevicesAsync(ByVal argWebID As String, ByVal argDataset As System.Data.DataSet, ByVal argAuthorization As String)
            Me.UpdateGoDevicesAsync(argWebID, argDataset, argAuthorization, Nothing)
        End Sub
        
        Public Overloads Sub UpdateGoDevicesAsync(ByVal argWebID As String, ByVal argDataset As System.Data.DataSet, ByVal argAuthorization As String, ByVal userState As Object)
            If (Me.UpdateGoDevicesOperationCompleted Is Nothing) Then
                Me.UpdateGoDevicesOperationCompleted = AddressOf Me.OnUpdateGoDevicesOperationCompleted
            End If
            Me.InvokeAsync("UpdateGoDevices", New Object() {argWebID, argDataset, argAuthorization}, Me.UpdateGoDevicesOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateGoDevicesOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateGoDevicesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateGoDevicesCompleted(Me, New UpdateGoDevicesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The parameter here is argPwd, while AuthenticateAVA uses argPWD. Element names come from
        ''' parameter names and XML is case-sensitive, so the two operations send differently cased
        ''' elements, and neither spelling can be changed on its own.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetGoAccount", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGoAccount(ByVal argWebID As String, ByVal argPwd As String, ByVal argComputerName As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetGoAccount", New Object() {argWebID, argPwd, argComputerName})
            ' Same three strings as AuthenticateAVA, but the reply is deserialized as a DataSet
            ' rather than converted to Boolean.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetGoAccountAsync(ByVal argWebID As String, ByVal argPwd As String, ByVal argComputerName As String)
            Me.GetGoAccountAsync(argWebID, argPwd, argComputerName, Nothing)
        End Sub
        
        Public Overloads Sub GetGoAccountAsync(ByVal argWebID As String, ByVal argPwd As String, ByVal argComputerName As String, ByVal userState As Object)
            If (Me.GetGoAccountOperationCompleted Is Nothing) Then
                Me.GetGoAccountOperationCompleted = AddressOf Me.OnGetGoAccountOperationCompleted
            End If
            Me.InvokeAsync("GetGoAccount", New Object() {argWebID, argPwd, argComputerName}, Me.GetGoAccountOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetGoAccountOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetGoAccountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetGoAccountCompleted(Me, New GetGoAccountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Only argWebID goes out. The DataSet comes back as a new client-side object on each call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAVAOverlays", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAVAOverlays(ByVal argWebID As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetAVAOverlays", New Object() {argWebID})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetAVAOverlaysAsync(ByVal argWebID As String)
            Me.GetAVAOverlaysAsync(argWebID, Nothing)
        End Sub
        
        Public Overloads Sub GetAVAOverlaysAsync(ByVal argWebID As String, ByVal userState As Object)
            If (Me.GetAVAOverlaysOperationCompleted Is Nothing) Then
                Me.GetAVAOverlaysOperationCompleted = AddressOf Me.OnGetAVAOverlaysOperationCompleted
            End If
            Me.InvokeAsync("GetAVAOverlays", New Object() {argWebID}, Me.GetAVAOverlaysOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAVAOverlaysOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAVAOverlaysCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAVAOverlaysCompleted(Me, New GetAVAOverlaysCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Differs from GetAVASearchSettings only in the operation name, so copying one into the
        ''' other needs both the attribute and the Invoke string changed.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAVASettings", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAVASettings(ByVal argWebID As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetAVASettings", New Object() {argWebID})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetAVASettingsAsync(ByVal argWebID As String)
            Me.GetAVASettingsAsync(argWebID, Nothing)
        End Sub
        
        Public Overloads Sub GetAVASettingsAsync(ByVal argWebID As String, ByVal userState As Object)
            If (Me.GetAVASettingsOperationCompleted Is Nothing) Then
                Me.GetAVASettingsOperationCompleted = AddressOf Me.OnGetAVASettingsOperationCompleted
            End If
            Me.InvokeAsync("GetAVASettings", New Object() {argWebID}, Me.GetAVASettingsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAVASettingsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAVASettingsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAVASettingsCompleted(Me, New GetAVASettingsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Four strings in the order Database, argSQL, argTablename, argPWD. Because all four are
        ''' String, any swap compiles, and only the array order keeps them apart.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetOdbcDataSet", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetOdbcDataSet(ByVal Database As String, ByVal argSQL As String, ByVal argTablename As String, ByVal argPWD As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetOdbcDataSet", New Object() {Database, argSQL, argTablename, argPWD})
            ' The returned DataSet is built from the reply alone, so nothing in it stays linked to
            ' the data source behind the server.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetOdbcDataSetAsync(ByVal Database As String, ByVal argSQL As String, ByVal argTablename As String, ByVal argPWD As String)
            Me.GetOdbcDataSetAsync(Database, argSQL, argTablename, argPWD, Nothing)
        End Sub
        
        Public Overloads Sub GetOdbcDataSetAsync(ByVal Database As String, ByVal argSQL As String, ByVal argTablename As String, ByVal argPWD As String, ByVal userState As Object)
            If (Me.GetOdbcDataSetOperationCompleted Is Nothing) Then
                Me.GetOdbcDataSetOperationCompleted = AddressOf Me.OnGetOdbcDataSetOperationCompleted
            End If
            ' The array here must keep the same four-string order as the blocking GetOdbcDataSet.
            Me.InvokeAsync("GetOdbcDataSet", New Object() {Database, argSQL, argTablename, argPWD}, Me.GetOdbcDataSetOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetOdbcDataSetOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetOdbcDataSetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetOdbcDataSetCompleted(Me, New GetOdbcDataSetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Only forwards to the base method. A cancelled call still raises its completed event,
        ''' with Cancelled set to True.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Because this shadows the base method, code holding the object as a base type calls
            ' the base method directly; the outcome is the same.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether the endpoint counts as local for the default-credentials rule: the host
        ''' must be localhost and the port 1024 or above.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal serviceUrl As String) As Boolean
            ' A Nothing URL returns False before any Uri is built.
            If ((serviceUrl Is Nothing)  _
                        OrElse (serviceUrl Is String.Empty)) Then
                ' Returning here without parsing is what lets the constructor's first Url
                ' assignment pass through the setter while the base Url is still unset.
                Return false
            End If
            ' A relative or malformed string throws here instead of returning False, and both the
            ' Url setter and the constructor let that exception through.
            Dim wsUri As System.Uri = New System.Uri(serviceUrl)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                ' Both conditions hold; localhost:1024 is the lowest port that gets here.
                Return true
            End If
            ' Any other host, or localhost on a port below 1024, ends here.
            Return false
        End Function
    End Class
    
End Namespace
