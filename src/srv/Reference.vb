' A SOAP client for a remote wifi sales service, together with the data classes and
' completion-event types that its calls exchange. Each remote operation has three parts: a
' blocking method that calls Invoke and casts the first result element, a pair of Async overloads
' that call InvokeAsync with a cached callback, and a private completion handler that raises a
' typed event. The event's arguments expose the same first result element. The login operation
' returns a string, and every other operation takes an idSession string. The constructor, the Url
' setter and the UseDefaultCredentials setter share one flag that decides whether switching the
' endpoint URL turns default credentials off again.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace srv
    
    ''' <summary>
    ''' The SoapInclude attributes register the listed data classes with the XML serializer for this
    ''' RPC binding. The serializer can then map their SOAP-encoded elements when they appear inside
    ''' the array or object results the operations return.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="WifiServiceBinding", [Namespace]:="http://schema.example.com"),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(WSWifiArticuloDescripcion)),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(WSWifiParametro)),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(WSWifiArticuloPrecio)),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(WSWifiIdioma)),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(WSWifiArticulo)),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(WSWifiTarifa))>  _
    Public Class WifiService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each operation has one SendOrPostCallback field, created on the first async call of that
        ''' operation and reused after that. Every InvokeAsync call for that operation therefore
        ''' hands over the same delegate instance.
        ''' </summary>
        Private cerrarSessionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getArticulosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getIdiomasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getParamConfigOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getParamsConfigOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getTarifasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private loginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private vendeArticuloOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This flag is False only when the constructor itself turned default credentials on for a
        ''' local URL. It becomes True when the constructor finds a non-local URL, or after any
        ''' assignment to UseDefaultCredentials. While it is True, the Url setter never touches the
        ''' credential setting.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Reads the endpoint from application settings and then decides the credential state, so
        ''' both exist before any call is made.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' This assignment goes through the shadowing Url setter below, which reads the
            ' useDefaultCredentialsSetExplicitly flag while it still has its initial value of
            ' False.
            Me.Url = My.MySettings.Default.WifiServicios_srv_WifiService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' This assignment must follow the UseDefaultCredentials assignment above it,
                ' because that setter forces the flag to True; setting it back to False marks the
                ' credentials as chosen automatically.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that moving the client away from a local endpoint can undo
        ''' credentials that the constructor enabled on its own.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly rather than the shadowing one, so the flag
                    ' stays False and a later switch back to a local URL does not turn the
                    ' credentials on again.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property only so that any assignment, whether True or False, is
        ''' recorded as an explicit choice that the Url setter will then respect.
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
        ''' Each event is raised only from the matching private completion handler, which
        ''' InvokeAsync runs through the callback stored for that operation; nothing is raised when
        ''' no handler is attached.
        ''' </summary>
        Public Event cerrarSessionCompleted As cerrarSessionCompletedEventHandler
        
        Public Event getArticulosCompleted As getArticulosCompletedEventHandler
        
        Public Event getIdiomasCompleted As getIdiomasCompletedEventHandler
        
        Public Event getParamConfigCompleted As getParamConfigCompletedEventHandler
        
        Public Event getParamsConfigCompleted As getParamsConfigCompletedEventHandler
        
        Public Event getTarifasCompleted As getTarifasCompletedEventHandler
        
        Public Event loginCompleted As loginCompletedEventHandler
        
        Public Event vendeArticuloCompleted As vendeArticuloCompletedEventHandler
        
        ''' <summary>
        ''' Marked OneWay, so the call sends the request without waiting for or reading a reply, and
        ''' the method has no return value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.2.77/ViewOffice/webservice/service.php?class=WifiService&method=ce"& _
            "rrarSession", RequestNamespace:="http://schema.example.com", OneWay:=true)>  _
        Public Sub cerrarSession(ByVal idSession As String)
            ' Invoke serializes the argument array as the RPC parameters, so the array order must
            ' match the operation's parameter order.
            Me.Invoke("cerrarSession", New Object() {idSession})
        End Sub
        
        ''' <summary>
        ''' Passes Nothing as the user state; CancelAsync can only target a pending call by the
        ''' state object it was started with.
        ''' </summary>
        Public Overloads Sub cerrarSessionAsync(ByVal idSession As String)
            Me.cerrarSessionAsync(idSession, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback is created only if the field is still Nothing, so repeated calls reuse one
        ''' delegate. The user state is passed through unchanged to the completion arguments.
        ''' </summary>
        Public Overloads Sub cerrarSessionAsync(ByVal idSession As String, ByVal userState As Object)
            If (Me.cerrarSessionOperationCompleted Is Nothing) Then
                Me.cerrarSessionOperationCompleted = AddressOf Me.OncerrarSessionOperationCompleted
            End If
            Me.InvokeAsync("cerrarSession", New Object() {idSession}, Me.cerrarSessionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The argument posted by InvokeAsync is cast to InvokeCompletedEventArgs. Its error,
        ''' cancellation and user state are copied into a plain AsyncCompletedEventArgs, because
        ''' this operation has no result.
        ''' </summary>
        Private Sub OncerrarSessionOperationCompleted(ByVal arg As Object)
            ' This reads the compiler-provided backing field of the event, so the cast and event
            ' construction are skipped entirely when no handler is subscribed.
            If (Not (Me.cerrarSessionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cerrarSessionCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The response's first element, named getArticulosReturn, becomes results(0). That element
        ''' is cast to a WSWifiArticulo array, and a SOAP fault from Invoke propagates as an
        ''' exception to the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.2.77/ViewOffice/webservice/service.php?class=WifiService&method=ge"& _
            "tArticulos", RequestNamespace:="http://schema.example.com", ResponseNamespace:="http://schema.example.com")>  _
        Public Function getArticulos(ByVal idSession As String, ByVal firma As String) As <System.Xml.Serialization.SoapElementAttribute("getArticulosReturn")> WSWifiArticulo()
            Dim results() As Object = Me.Invoke("getArticulos", New Object() {idSession, firma})
            ' CType throws InvalidCastException if the deserialized element is not a
            ' WSWifiArticulo array.
            Return CType(results(0),WSWifiArticulo())
        End Function
        
        Public Overloads Sub getArticulosAsync(ByVal idSession As String, ByVal firma As String)
            Me.getArticulosAsync(idSession, firma, Nothing)
        End Sub
        
        ''' <summary>
        ''' Parameters are passed in the same order as the blocking getArticulos, with the callback
        ''' cached in getArticulosOperationCompleted.
        ''' </summary>
        Public Overloads Sub getArticulosAsync(ByVal idSession As String, ByVal firma As String, ByVal userState As Object)
            If (Me.getArticulosOperationCompleted Is Nothing) Then
                Me.getArticulosOperationCompleted = AddressOf Me.OngetArticulosOperationCompleted
            End If
            Me.InvokeAsync("getArticulos", New Object() {idSession, firma}, Me.getArticulosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Passes the whole Results array to getArticulosCompletedEventArgs, which unpacks element
        ''' 0 only when its Result property is read.
        ''' </summary>
        Private Sub OngetArticulosOperationCompleted(ByVal arg As Object)
            If (Not (Me.getArticulosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getArticulosCompleted(Me, New getArticulosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same pattern as getArticulos, but the getIdiomasReturn element is cast to a WSWifiIdioma
        ''' array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.2.77/ViewOffice/webservice/service.php?class=WifiService&method=ge"& _
            "tIdiomas", RequestNamespace:="http://schema.example.com", ResponseNamespace:="http://schema.example.com")>  _
        Public Function getIdiomas(ByVal idSession As String, ByVal firma As String) As <System.Xml.Serialization.SoapElementAttribute("getIdiomasReturn")> WSWifiIdioma()
            Dim results() As Object = Me.Invoke("getIdiomas", New Object() {idSession, firma})
            Return CType(results(0),WSWifiIdioma())
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state to the full overload.
        ''' </summary>
        Public Overloads Sub getIdiomasAsync(ByVal idSession As String, ByVal firma As String)
            Me.getIdiomasAsync(idSession, firma, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the callback once, then starts the request with the same two arguments the
        ''' blocking call sends.
        ''' </summary>
        Public Overloads Sub getIdiomasAsync(ByVal idSession As String, ByVal firma As String, ByVal userState As Object)
            If (Me.getIdiomasOperationCompleted Is Nothing) Then
                Me.getIdiomasOperationCompleted = AddressOf Me.OngetIdiomasOperationCompleted
            End If
            Me.InvokeAsync("getIdiomas", New Object() {idSession, firma}, Me.getIdiomasOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises getIdiomasCompleted only when a handler is attached, handing it the raw Results
        ''' array for lazy unpacking.
        ''' </summary>
        Private Sub OngetIdiomasOperationCompleted(ByVal arg As Object)
            If (Not (Me.getIdiomasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getIdiomasCompleted(Me, New getIdiomasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends three parts in the order idSession, param, firma and returns getParamConfigReturn
        ''' as a single string. Swapping param and firma in the array would send them under each
        ''' other's names.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.2.77/ViewOffice/webservice/service.php?class=WifiService&method=ge"& _
            "tParamConfig", RequestNamespace:="http://schema.example.com", ResponseNamespace:="http://schema.example.com")>  _
        Public Function getParamConfig(ByVal idSession As String, ByVal param As String, ByVal firma As String) As <System.Xml.Serialization.SoapElementAttribute("getParamConfigReturn")> String
            Dim results() As Object = Me.Invoke("getParamConfig", New Object() {idSession, param, firma})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state to the full overload.
        ''' </summary>
        Public Overloads Sub getParamConfigAsync(ByVal idSession As String, ByVal param As String, ByVal firma As String)
            Me.getParamConfigAsync(idSession, param, firma, Nothing)
        End Sub
        
        ''' <summary>
        ''' Argument order in the array must stay idSession, param, firma, matching the blocking
        ''' call.
        ''' </summary>
        Public Overloads Sub getParamConfigAsync(ByVal idSession As String, ByVal param As String, ByVal firma As String, ByVal userState As Object)
            If (Me.getParamConfigOperationCompleted Is Nothing) Then
                Me.getParamConfigOperationCompleted = AddressOf Me.OngetParamConfigOperationCompleted
            End If
            Me.InvokeAsync("getParamConfig", New Object() {idSession, param, firma}, Me.getParamConfigOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises getParamConfigCompleted only when a handler is attached; its Result is the string
        ''' in element 0.
        ''' </summary>
        Private Sub OngetParamConfigOperationCompleted(ByVal arg As Object)
            If (Not (Me.getParamConfigCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getParamConfigCompleted(Me, New getParamConfigCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns every parameter as a WSWifiParametro array of clave/valor pairs, whereas
        ''' getParamConfig asks for one by the param argument.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.2.77/ViewOffice/webservice/service.php?class=WifiService&method=ge"& _
            "tParamsConfig", RequestNamespace:="http://schema.example.com", ResponseNamespace:="http://schema.example.com")>  _
        Public Function getParamsConfig(ByVal idSession As String, ByVal firma As String) As <System.Xml.Serialization.SoapElementAttribute("getParamsConfigReturn")> WSWifiParametro()
            Dim results() As Object = Me.Invoke("getParamsConfig", New Object() {idSession, firma})
            Return CType(results(0),WSWifiParametro())
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state to the full overload.
        ''' </summary>
        Public Overloads Sub getParamsConfigAsync(ByVal idSession As String, ByVal firma As String)
            Me.getParamsConfigAsync(idSession, firma, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the callback once and reuses it for every later getParamsConfigAsync call.
        ''' </summary>
        Public Overloads Sub getParamsConfigAsync(ByVal idSession As String, ByVal firma As String, ByVal userState As Object)
            If (Me.getParamsConfigOperationCompleted Is Nothing) Then
                Me.getParamsConfigOperationCompleted = AddressOf Me.OngetParamsConfigOperationCompleted
            End If
            Me.InvokeAsync("getParamsConfig", New Object() {idSession, firma}, Me.getParamsConfigOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises getParamsConfigCompleted only when a handler is attached; its Result is the
        ''' WSWifiParametro array in element 0.
        ''' </summary>
        Private Sub OngetParamsConfigOperationCompleted(ByVal arg As Object)
            If (Not (Me.getParamsConfigCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getParamsConfigCompleted(Me, New getParamsConfigCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same pattern as getArticulos; the getTarifasReturn element is cast to a WSWifiTarifa
        ''' array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.2.77/ViewOffice/webservice/service.php?class=WifiService&method=ge"& _
            "tTarifas", RequestNamespace:="http://schema.example.com", ResponseNamespace:="http://schema.example.com")>  _
        Public Function getTarifas(ByVal idSession As String, ByVal firma As String) As <System.Xml.Serialization.SoapElementAttribute("getTarifasReturn")> WSWifiTarifa()
            Dim results() As Object = Me.Invoke("getTarifas", New Object() {idSession, firma})
            Return CType(results(0),WSWifiTarifa())
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state to the full overload.
        ''' </summary>
        Public Overloads Sub getTarifasAsync(ByVal idSession As String, ByVal firma As String)
            Me.getTarifasAsync(idSession, firma, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the callback once and sends the same two arguments as the blocking getTarifas.
        ''' </summary>
        Public Overloads Sub getTarifasAsync(ByVal idSession As String, ByVal firma As String, ByVal userState As Object)
            If (Me.getTarifasOperationCompleted Is Nothing) Then
                Me.getTarifasOperationCompleted = AddressOf Me.OngetTarifasOperationCompleted
            End If
            Me.InvokeAsync("getTarifas", New Object() {idSession, firma}, Me.getTarifasOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises getTarifasCompleted only when a handler is attached; its Result is the
        ''' WSWifiTarifa array in element 0.
        ''' </summary>
        Private Sub OngetTarifasOperationCompleted(ByVal arg As Object)
            If (Not (Me.getTarifasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getTarifasCompleted(Me, New getTarifasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The only operation without an idSession parameter. It sends two integers and two strings
        ''' and returns loginReturn as a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.2.77/ViewOffice/webservice/service.php?class=WifiService&method=lo"& _
            "gin", RequestNamespace:="http://schema.example.com", ResponseNamespace:="http://schema.example.com")>  _
        Public Function login(ByVal usuario As Integer, ByVal punto_acceso As Integer, ByVal fecha As String, ByVal firma As String) As <System.Xml.Serialization.SoapElementAttribute("loginReturn")> String
            ' usuario and punto_acceso are boxed Integers in the argument array, so they are
            ' serialized as SOAP integers and not as text.
            Dim results() As Object = Me.Invoke("login", New Object() {usuario, punto_acceso, fecha, firma})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state to the full overload.
        ''' </summary>
        Public Overloads Sub loginAsync(ByVal usuario As Integer, ByVal punto_acceso As Integer, ByVal fecha As String, ByVal firma As String)
            Me.loginAsync(usuario, punto_acceso, fecha, firma, Nothing)
        End Sub
        
        ''' <summary>
        ''' Argument order must stay usuario, punto_acceso, fecha, firma, as in the blocking login.
        ''' </summary>
        Public Overloads Sub loginAsync(ByVal usuario As Integer, ByVal punto_acceso As Integer, ByVal fecha As String, ByVal firma As String, ByVal userState As Object)
            If (Me.loginOperationCompleted Is Nothing) Then
                Me.loginOperationCompleted = AddressOf Me.OnloginOperationCompleted
            End If
            Me.InvokeAsync("login", New Object() {usuario, punto_acceso, fecha, firma}, Me.loginOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises loginCompleted only when a handler is attached; its Result is the string in
        ''' element 0.
        ''' </summary>
        Private Sub OnloginOperationCompleted(ByVal arg As Object)
            If (Not (Me.loginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent loginCompleted(Me, New loginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends seven parts in a fixed order: idSession, articulo, precio, firma, email, num_hab,
        ''' nombre. The reply is deserialized into a single WSWifiVenta object, not an array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://192.168.2.77/ViewOffice/webservice/service.php?class=WifiService&method=ve"& _
            "ndeArticulo", RequestNamespace:="http://schema.example.com", ResponseNamespace:="http://schema.example.com")>  _
        Public Function vendeArticulo(ByVal idSession As String, ByVal articulo As Integer, ByVal precio As Single, ByVal firma As String, ByVal email As String, ByVal num_hab As Integer, ByVal nombre As String) As <System.Xml.Serialization.SoapElementAttribute("vendeArticuloReturn")> WSWifiVenta
            ' precio is a Single, so a value such as 2.5 is sent exactly, while amounts that
            ' Single cannot represent exactly are rounded before serialization.
            Dim results() As Object = Me.Invoke("vendeArticulo", New Object() {idSession, articulo, precio, firma, email, num_hab, nombre})
            Return CType(results(0),WSWifiVenta)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state to the full overload.
        ''' </summary>
        Public Overloads Sub vendeArticuloAsync(ByVal idSession As String, ByVal articulo As Integer, ByVal precio As Single, ByVal firma As String, ByVal email As String, ByVal num_hab As Integer, ByVal nombre As String)
            Me.vendeArticuloAsync(idSession, articulo, precio, firma, email, num_hab, nombre, Nothing)
        End Sub
        
        ''' <summary>
        ''' The seven arguments must be packed in the same order as in vendeArticulo, because the
        ''' array order determines the parameter each value is sent as.
        ''' </summary>
        Public Overloads Sub vendeArticuloAsync(ByVal idSession As String, ByVal articulo As Integer, ByVal precio As Single, ByVal firma As String, ByVal email As String, ByVal num_hab As Integer, ByVal nombre As String, ByVal userState As Object)
            If (Me.vendeArticuloOperationCompleted Is Nothing) Then
                Me.vendeArticuloOperationCompleted = AddressOf Me.OnvendeArticuloOperationCompleted
            End If
            Me.InvokeAsync("vendeArticulo", New Object() {idSession, articulo, precio, firma, email, num_hab, nombre}, Me.vendeArticuloOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises vendeArticuloCompleted only when a handler is attached; its Result is the
        ''' WSWifiVenta in element 0.
        ''' </summary>
        Private Sub OnvendeArticuloOperationCompleted(ByVal arg As Object)
            If (Not (Me.vendeArticuloCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent vendeArticuloCompleted(Me, New vendeArticuloCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base implementation. A pending call is found by the userState object it
        ''' was started with, so calls started through the overloads without a state cannot be
        ''' singled out here.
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
    
    ''' <summary>
    ''' One sellable article as returned by getArticulos. It holds an integer code, per-entry
    ''' descriptions that each carry an idioma integer, per-entry prices that each carry an idTarifa
    ''' integer, and an integer tiempo_wifi with a separate string type field.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.225"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://schema.example.com")>  _
    Public Class WSWifiArticulo
        
        Private codigoField As Integer
        
        ''' <summary>
        ''' Holds the deserialized descripciones elements in the order they arrive; the class adds
        ''' no lookup or uniqueness check by idioma.
        ''' </summary>
        Private descripcionesField() As WSWifiArticuloDescripcion
        
        ''' <summary>
        ''' Holds the deserialized precios elements in response order; the class adds no lookup or
        ''' uniqueness check by idTarifa.
        ''' </summary>
        Private preciosField() As WSWifiArticuloPrecio
        
        Private tiempo_wifiField As Integer
        
        Private tipo_tiempo_wifiField As String
        
        Public Property codigo() As Integer
            Get
                Return Me.codigoField
            End Get
            Set
                Me.codigoField = value
            End Set
        End Property
        
        Public Property descripciones() As WSWifiArticuloDescripcion()
            Get
                Return Me.descripcionesField
            End Get
            Set
                Me.descripcionesField = value
            End Set
        End Property
        
        Public Property precios() As WSWifiArticuloPrecio()
            Get
                Return Me.preciosField
            End Get
            Set
                Me.preciosField = value
            End Set
        End Property
        
        Public Property tiempo_wifi() As Integer
            Get
                Return Me.tiempo_wifiField
            End Get
            Set
                Me.tiempo_wifiField = value
            End Set
        End Property
        
        Public Property tipo_tiempo_wifi() As String
            Get
                Return Me.tipo_tiempo_wifiField
            End Get
            Set
                Me.tipo_tiempo_wifiField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A description entry inside WSWifiArticulo.descripciones, pairing two text fields with the
    ''' integer idioma.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.225"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://schema.example.com")>  _
    Public Class WSWifiArticuloDescripcion
        
        Private descripcionField As String
        
        Private idiomaField As Integer
        
        Private texto_pie_wifiField As String
        
        Public Property descripcion() As String
            Get
                Return Me.descripcionField
            End Get
            Set
                Me.descripcionField = value
            End Set
        End Property
        
        Public Property idioma() As Integer
            Get
                Return Me.idiomaField
            End Get
            Set
                Me.idiomaField = value
            End Set
        End Property
        
        Public Property texto_pie_wifi() As String
            Get
                Return Me.texto_pie_wifiField
            End Get
            Set
                Me.texto_pie_wifiField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The object deserialized from the vendeArticulo reply: a string access code plus an integer
    ''' ticket identifier.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.225"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://schema.example.com")>  _
    Public Class WSWifiVenta
        
        Private codigoAccesoWifiField As String
        
        Private idTicketField As Integer
        
        Public Property codigoAccesoWifi() As String
            Get
                Return Me.codigoAccesoWifiField
            End Get
            Set
                Me.codigoAccesoWifiField = value
            End Set
        End Property
        
        Public Property idTicket() As Integer
            Get
                Return Me.idTicketField
            End Get
            Set
                Me.idTicketField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' An integer code with a description, returned as an array by getTarifas.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.225"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://schema.example.com")>  _
    Public Class WSWifiTarifa
        
        ''' <summary>
        ''' Integer code that WSWifiArticuloPrecio.idTarifa values can be compared against; this
        ''' class itself does not enforce that link.
        ''' </summary>
        Private codigoField As Integer
        
        Private descripcionField As String
        
        Public Property codigo() As Integer
            Get
                Return Me.codigoField
            End Get
            Set
                Me.codigoField = value
            End Set
        End Property
        
        Public Property descripcion() As String
            Get
                Return Me.descripcionField
            End Get
            Set
                Me.descripcionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A clave/valor string pair; getParamsConfig returns an array of these, while getParamConfig
    ''' returns a single value as a bare string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.225"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://schema.example.com")>  _
    Public Class WSWifiParametro
        
        Private claveField As String
        
        Private valorField As String
        
        Public Property clave() As String
            Get
                Return Me.claveField
            End Get
            Set
                Me.claveField = value
            End Set
        End Property
        
        Public Property valor() As String
            Get
                Return Me.valorField
            End Get
            Set
                Me.valorField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' An integer code with a description, returned as an array by getIdiomas.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.225"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://schema.example.com")>  _
    Public Class WSWifiIdioma
        
        ''' <summary>
        ''' Integer code that WSWifiArticuloDescripcion.idioma values can be compared against; this
        ''' class itself does not enforce that link.
        ''' </summary>
        Private codigoField As Integer
        
        Private descripcionField As String
        
        Public Property codigo() As Integer
            Get
                Return Me.codigoField
            End Get
            Set
                Me.codigoField = value
            End Set
        End Property
        
        Public Property descripcion() As String
            Get
                Return Me.descripcionField
            End Get
            Set
                Me.descripcionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One price entry of an article: a Single price tied to the integer idTarifa.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.225"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://schema.example.com")>  _
    Public Class WSWifiArticuloPrecio
        
        Private idTarifaField As Integer
        
        ''' <summary>
        ''' Single, the same type that vendeArticulo takes for its precio argument, so a price read
        ''' here can be passed on without conversion.
        ''' </summary>
        Private precioField As Single
        
        Public Property idTarifa() As Integer
            Get
                Return Me.idTarifaField
            End Get
            Set
                Me.idTarifaField = value
            End Set
        End Property
        
        Public Property precio() As Single
            Get
                Return Me.precioField
            End Get
            Set
                Me.precioField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' cerrarSession has no result, so its handler receives the base AsyncCompletedEventArgs rather
    ''' than a typed subclass.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub cerrarSessionCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Handler signature for getArticulosCompleted; e carries the WSWifiArticulo array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub getArticulosCompletedEventHandler(ByVal sender As Object, ByVal e As getArticulosCompletedEventArgs)
    
    ''' <summary>
    ''' Handler signature for getIdiomasCompleted; e carries the WSWifiIdioma array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub getIdiomasCompletedEventHandler(ByVal sender As Object, ByVal e As getIdiomasCompletedEventArgs)
    
    ''' <summary>
    ''' Handler signature for getParamConfigCompleted; e carries a single string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub getParamConfigCompletedEventHandler(ByVal sender As Object, ByVal e As getParamConfigCompletedEventArgs)
    
    ''' <summary>
    ''' Handler signature for getParamsConfigCompleted; e carries the WSWifiParametro array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub getParamsConfigCompletedEventHandler(ByVal sender As Object, ByVal e As getParamsConfigCompletedEventArgs)
    
    ''' <summary>
    ''' Handler signature for getTarifasCompleted; e carries the WSWifiTarifa array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub getTarifasCompletedEventHandler(ByVal sender As Object, ByVal e As getTarifasCompletedEventArgs)
    
    ''' <summary>
    ''' Handler signature for loginCompleted; e carries the returned string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub loginCompletedEventHandler(ByVal sender As Object, ByVal e As loginCompletedEventArgs)
    
    ''' <summary>
    ''' Handler signature for vendeArticuloCompleted; e carries the WSWifiVenta.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub vendeArticuloCompletedEventHandler(ByVal sender As Object, ByVal e As vendeArticuloCompletedEventArgs)
    
    ''' <summary>
    ''' Completion data for getArticulosAsync. It keeps the raw result array and casts element 0
    ''' only when Result is read, so a failed or cancelled call can still be inspected through Error
    ''' and Cancelled without throwing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getArticulosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, here the client's completion handler, can build
        ''' one.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As WSWifiArticulo()
            Get
                ' Throws if the call failed or was cancelled, wrapping Error for a failure, so the
                ' results(0) access below runs only for a completed call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSWifiArticulo())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for getIdiomasAsync, using the same lazy unpacking as
    ''' getArticulosCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getIdiomasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As WSWifiIdioma()
            Get
                ' Throws for a failed or cancelled call before element 0 is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSWifiIdioma())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for getParamConfigAsync; Result is the single string in element 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getParamConfigCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws for a failed or cancelled call before element 0 is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for getParamsConfigAsync; Result is the WSWifiParametro array in element 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getParamsConfigCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As WSWifiParametro()
            Get
                ' Throws for a failed or cancelled call before element 0 is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSWifiParametro())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for getTarifasAsync; Result is the WSWifiTarifa array in element 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getTarifasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As WSWifiTarifa()
            Get
                ' Throws for a failed or cancelled call before element 0 is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSWifiTarifa())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for loginAsync; Result is the string in element 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class loginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws for a failed or cancelled call before element 0 is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for vendeArticuloAsync; Result is the single WSWifiVenta in element 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class vendeArticuloCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As WSWifiVenta
            Get
                ' Throws for a failed or cancelled call before element 0 is read, so a cancelled
                ' sale attempt never yields a WSWifiVenta through this property.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSWifiVenta)
            End Get
        End Property
    End Class
    
End Namespace
