Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading
Imports System.Web.Services.Protocols
Imports Xunit

''' <summary>
''' Each test runs the real client against its own stand-in server (stubs/) on a free localhost port.
''' datos.xml of the stub allows user 1 at access points 1 and 2.
''' </summary>
Public Class WifiServiceTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance per test, so each test gets its own server, with fresh sessions
    ''' and a sale count that starts at zero.
    ''' </summary>
    Private ReadOnly servidor As ServidorWifi
    Private ReadOnly cliente As New srv.WifiService()

    Public Sub New()
        ' Binding to port 0 lets the OS pick a free port. The port is read and released so the
        ' stub's HttpListener can claim it.
        Dim libre As New TcpListener(IPAddress.Loopback, 0)
        libre.Start()
        Dim puerto As Integer = CType(libre.LocalEndpoint, IPEndPoint).Port
        libre.Stop()
        servidor = New ServidorWifi(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "datos.xml"))
        servidor.Inicia(puerto)
        ' The stub answers any path, so the path and query here are not checked.
        cliente.Url = String.Format("http://localhost:{0}/service.php?class=WifiService", puerto)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing the listener stops the stub's accept loop, which returns once IsListening is
        ' false.
        servidor.Detiene()
    End Sub

    Private Function Sesion() As String
        ' User 1 at access point 2 is allowed by datos.xml. Each call opens a new session.
        Return cliente.login(1, 2, "2026-12-15 10:00:00", "firma")
    End Function

    <Fact>
    Public Sub LoginAbreUnaSesionNuevaCadaVez()
        Dim primera As String = Sesion()
        Assert.False(String.IsNullOrEmpty(primera))
        Assert.NotEqual(primera, Sesion())
    End Sub

    <Fact>
    Public Sub GetIdiomasDevuelveLosIdiomas()
        Dim idiomas As srv.WSWifiIdioma() = cliente.getIdiomas(Sesion(), "firma")
        ' The order matches the order of the entries in datos.xml.
        Assert.Equal({1, 2}, idiomas.Select(Function(i) i.codigo))
        Assert.Equal({"Español", "English"}, idiomas.Select(Function(i) i.descripcion))
    End Sub

    <Fact>
    Public Sub GetTarifasDevuelveLasTarifas()
        Dim tarifas As srv.WSWifiTarifa() = cliente.getTarifas(Sesion(), "firma")
        Assert.Equal({1, 2}, tarifas.Select(Function(t) t.codigo))
        Assert.Equal({"Cliente", "No cliente"}, tarifas.Select(Function(t) t.descripcion))
    End Sub

    <Fact>
    Public Sub GetArticulosDevuelveDescripcionesYPrecios()
        Dim articulos As srv.WSWifiArticulo() = cliente.getArticulos(Sesion(), "firma")
        Assert.Equal({10, 20}, articulos.Select(Function(a) a.codigo))
        ' Index 1 is article 20, which lasts one day ("D").
        Dim dia As srv.WSWifiArticulo = articulos(1)
        Assert.Equal(1, dia.tiempo_wifi)
        Assert.Equal("D", dia.tipo_tiempo_wifi)
        Assert.Equal({"Wifi 1 día", "Wifi 1 day"}, dia.descripciones.Select(Function(d) d.descripcion))
        Assert.Equal({1, 2}, dia.descripciones.Select(Function(d) d.idioma))
        Assert.Equal("Valid for one day", dia.descripciones(1).texto_pie_wifi)
        Assert.Equal({1, 2}, dia.precios.Select(Function(p) p.idTarifa))
        Assert.Equal({9.5F, 12.0F}, dia.precios.Select(Function(p) p.precio))
    End Sub

    <Fact>
    Public Sub GetParamConfigDevuelveElValorONothing()
        Dim idSession As String = Sesion()
        Assert.Equal("Hotel Example", cliente.getParamConfig(idSession, "cabecera_ticket", "firma"))
        ' An unknown key is answered as nil, which the client returns as Nothing.
        Assert.Null(cliente.getParamConfig(idSession, "no_existe", "firma"))
    End Sub

    <Fact>
    Public Sub GetParamsConfigDevuelveTodosLosPares()
        Dim parametros As srv.WSWifiParametro() = cliente.getParamsConfig(Sesion(), "firma")
        Assert.Equal({"ssid", "cabecera_ticket"}, parametros.Select(Function(p) p.clave))
        Assert.Equal({"Hotel-Wifi", "Hotel Example"}, parametros.Select(Function(p) p.valor))
    End Sub

    <Fact>
    Public Sub VendeArticuloDaCodigoYElTicketSiguiente()
        Dim idSession As String = Sesion()
        ' Tickets number the sales of this server instance, so the first sale in this test gets 1
        ' and the next gets 2.
        Dim primera As srv.WSWifiVenta = cliente.vendeArticulo(idSession, 10, 2.5F, "firma", "ana@example.com", 101, "Ana")
        Dim segunda As srv.WSWifiVenta = cliente.vendeArticulo(idSession, 20, 9.5F, "firma", "luis@example.com", 102, "Luis")
        Assert.False(String.IsNullOrEmpty(primera.codigoAccesoWifi))
        Assert.NotEqual(primera.codigoAccesoWifi, segunda.codigoAccesoWifi)
        Assert.Equal(1, primera.idTicket)
        Assert.Equal(2, segunda.idTicket)
    End Sub

    <Fact>
    Public Sub ElServidorRechazaLoginSesionCerradaYArticuloDesconocido()
        ' Access point 3 is not allowed for user 1. The server's Fault reaches the client as a
        ' SoapException.
        Assert.Throws(Of SoapException)(Function() cliente.login(1, 3, "2026-12-15 10:00:00", "firma"))
        Dim idSession As String = Sesion()
        Assert.Throws(Of SoapException)(Function() cliente.vendeArticulo(idSession, 99, 1.0F, "firma", "ana@example.com", 101, "Ana"))
        ' Closing removes the session, so the next call with it is rejected.
        cliente.cerrarSession(idSession)
        Assert.Throws(Of SoapException)(Function() cliente.getIdiomas(idSession, "firma"))
    End Sub

    <Fact>
    Public Sub LasLlamadasAsincronasAvisanConResultadoErrorOCancelacion()
        Dim avisos As New List(Of ComponentModel.AsyncCompletedEventArgs)
        Dim hecho As New AutoResetEvent(False)
        ' The handler records each completion in order and signals. The AutoResetEvent resets
        ' after each WaitOne, so the same event serves all three calls.
        AddHandler cliente.loginCompleted, Sub(s, e)
                                               avisos.Add(e)
                                               hecho.Set()
                                           End Sub
        cliente.loginAsync(1, 1, "2026-12-15 10:00:00", "firma")
        Assert.True(hecho.WaitOne(10000))
        Assert.False(String.IsNullOrEmpty(CType(avisos(0), srv.loginCompletedEventArgs).Result))

        ' User 2 is not authorised, so the completion carries the SoapException in Error instead
        ' of throwing it.
        cliente.loginAsync(2, 1, "2026-12-15 10:00:00", "firma")
        Assert.True(hecho.WaitOne(10000))
        Assert.IsType(Of SoapException)(avisos(1).Error)
        ' Reading Result on a failed call throws TargetInvocationException, which wraps Error.
        Assert.Throws(Of TargetInvocationException)(Function() CType(avisos(1), srv.loginCompletedEventArgs).Result)

        ' A listener that never answers keeps the call pending until it is cancelled.
        Dim mudo As New TcpListener(IPAddress.Loopback, 0)
        mudo.Start()
        ' The listener accepts connections but never reads or answers them.
        cliente.Url = String.Format("http://localhost:{0}/", CType(mudo.LocalEndpoint, IPEndPoint).Port)
        ' The same object is passed as the user state and to CancelAsync, which identifies the
        ' call to cancel.
        Dim estado As New Object()
        cliente.loginAsync(1, 1, "2026-12-15 10:00:00", "firma", estado)
        cliente.CancelAsync(estado)
        Assert.True(hecho.WaitOne(10000))
        Assert.True(avisos(2).Cancelled)
        Assert.Same(estado, avisos(2).UserState)
        ' Reading Result on a cancelled call throws InvalidOperationException.
        Assert.Throws(Of InvalidOperationException)(Function() CType(avisos(2), srv.loginCompletedEventArgs).Result)
        mudo.Stop()
    End Sub

    <Fact>
    Public Sub LasCredencialesQueFijaElLlamadorSobrevivenAlCambioDeUrl()
        ' Mono's settings provider reads no .config under the test host, so the client started at the
        ' settings' default address, which is not local; a local Url set later brings no credentials.
        Assert.False(cliente.UseDefaultCredentials)
        ' Sets credentials before changing Url, to check that the Url setter leaves them as the
        ' caller set them.
        cliente.UseDefaultCredentials = True
        cliente.Url = "http://localhost:80/service.php"
        Assert.True(cliente.UseDefaultCredentials)
    End Sub

End Class
