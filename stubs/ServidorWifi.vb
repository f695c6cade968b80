' Stand-in of the wifi sales web service that srv.WifiService calls, which can't be had here. It
' listens on localhost at the port given on its command line, answers any path, and speaks SOAP 1.1
' rpc/encoded as the client writes and reads it. Its users, access points, languages, rates,
' articles and parameters come from datos.xml beside it; sessions and sales live in memory.
' The service's signature (firma) follows a rule the client doesn't show, so it is taken unchecked.
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Security
Imports System.Text
Imports System.Threading

Public Class ServidorWifi

    Private ReadOnly datos As XElement
    Private ReadOnly sesiones As New HashSet(Of String)
    Private ReadOnly ventas As New List(Of String)
    Private ReadOnly oyente As New HttpListener()

    Public Sub New(ficheroDatos As String)
        datos = XElement.Load(ficheroDatos)
    End Sub

    Public Shared Sub Main(args() As String)
        Dim servidor As New ServidorWifi(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "datos.xml"))
        servidor.Inicia(Integer.Parse(args(0)))
        Console.WriteLine("WifiService stand-in on http://localhost:{0}/", args(0))
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Public Sub Inicia(puerto As Integer)
        oyente.Prefixes.Add(String.Format("http://localhost:{0}/", puerto))
        oyente.Start()
        Dim hilo As New Thread(AddressOf Atiende)
        hilo.IsBackground = True
        hilo.Start()
    End Sub

    Public Sub Detiene()
        oyente.Close()
    End Sub

    Private Sub Atiende()
        While oyente.IsListening
            Dim contexto As HttpListenerContext
            Try
                contexto = oyente.GetContext()
            Catch ex As Exception When Not oyente.IsListening
                Return
            End Try
            Dim estado As Integer = 200
            Dim cuerpo As String
            Try
                Dim peticion As XElement = XElement.Load(contexto.Request.InputStream)
                Dim operacion As XElement = peticion.Elements().Last().Elements().First()
                Dim parametros As New Dictionary(Of String, String)
                For Each parametro As XElement In operacion.Elements()
                    parametros(parametro.Name.LocalName) = parametro.Value
                Next
                cuerpo = Responde(operacion.Name.LocalName, parametros)
                If cuerpo Is Nothing Then estado = 202
            Catch ex As Exception
                estado = 500
                cuerpo = "<SOAP-ENV:Fault><faultcode>SOAP-ENV:Server</faultcode><faultstring>" &
                    SecurityElement.Escape(ex.Message) & "</faultstring><detail /></SOAP-ENV:Fault>"
            End Try
            contexto.Response.StatusCode = estado
            If cuerpo IsNot Nothing Then
                Dim bytes As Byte() = Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?>" &
                    "<SOAP-ENV:Envelope xmlns:SOAP-ENV=""http://schemas.xmlsoap.org/soap/envelope/"" " &
                    "xmlns:SOAP-ENC=""http://schemas.xmlsoap.org/soap/encoding/"" " &
                    "xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" " &
                    "xmlns:tns=""http://schema.example.com"" SOAP-ENV:encodingStyle=""http://schemas.xmlsoap.org/soap/encoding/"">" &
                    "<SOAP-ENV:Body>" & cuerpo & "</SOAP-ENV:Body></SOAP-ENV:Envelope>")
                contexto.Response.ContentType = "text/xml; charset=utf-8"
                contexto.Response.OutputStream.Write(bytes, 0, bytes.Length)
            End If
            contexto.Response.Close()
        End While
    End Sub

    ''' <summary>
    ''' Does the operation's work and returns its response element, Nothing for the one-way close.
    ''' An exception becomes a SOAP Fault with its message.
    ''' </summary>
    Private Function Responde(operacion As String, p As Dictionary(Of String, String)) As String
        If operacion = "login" Then
            Dim permitido = From u In datos.<usuario> Where u.@codigo = p("usuario") AndAlso
                            u.<punto_acceso>.Any(Function(pa) pa.Value = p("punto_acceso"))
            If Not permitido.Any() Then Throw New Exception("Usuario no autorizado en este punto de acceso")
            Dim sesion As String = Guid.NewGuid().ToString("N")
            sesiones.Add(sesion)
            Return Respuesta(operacion, Campo("loginReturn", "xsd:string", sesion))
        End If
        If Not sesiones.Contains(p("idSession")) Then Throw New Exception("Sesión no válida")
        Select Case operacion
            Case "cerrarSession"
                sesiones.Remove(p("idSession"))
                Return Nothing
            Case "getIdiomas"
                Return Respuesta(operacion, Lista("getIdiomasReturn", "WSWifiIdioma", From i In datos.<idioma> Select
                    Campo("codigo", "xsd:int", i.@codigo) & Campo("descripcion", "xsd:string", i.@descripcion)))
            Case "getTarifas"
                Return Respuesta(operacion, Lista("getTarifasReturn", "WSWifiTarifa", From t In datos.<tarifa> Select
                    Campo("codigo", "xsd:int", t.@codigo) & Campo("descripcion", "xsd:string", t.@descripcion)))
            Case "getArticulos"
                Return Respuesta(operacion, Lista("getArticulosReturn", "WSWifiArticulo", From a In datos.<articulo> Select
                    Campo("codigo", "xsd:int", a.@codigo) &
                    Lista("descripciones", "WSWifiArticuloDescripcion", From d In a.<descripcion> Select
                        Campo("descripcion", "xsd:string", d.Value) & Campo("idioma", "xsd:int", d.@idioma) &
                        Campo("texto_pie_wifi", "xsd:string", d.@texto_pie_wifi)) &
                    Lista("precios", "WSWifiArticuloPrecio", From pr In a.<precio> Select
                        Campo("idTarifa", "xsd:int", pr.@idTarifa) & Campo("precio", "xsd:float", pr.Value)) &
                    Campo("tiempo_wifi", "xsd:int", a.@tiempo_wifi) & Campo("tipo_tiempo_wifi", "xsd:string", a.@tipo_tiempo_wifi)))
            Case "getParamsConfig"
                Return Respuesta(operacion, Lista("getParamsConfigReturn", "WSWifiParametro", From c In datos.<parametro> Select
                    Campo("clave", "xsd:string", c.@clave) & Campo("valor", "xsd:string", c.@valor)))
            Case "getParamConfig"
                Dim valorParametro As String = (From c In datos.<parametro> Where c.@clave = p("param") Select c.@valor).FirstOrDefault()
                If valorParametro Is Nothing Then Return Respuesta(operacion, "<getParamConfigReturn xsi:nil=""true"" />")
                Return Respuesta(operacion, Campo("getParamConfigReturn", "xsd:string", valorParametro))
            Case "vendeArticulo"
                If Not datos.<articulo>.Any(Function(a) a.@codigo = p("articulo")) Then Throw New Exception("Artículo desconocido: " & p("articulo"))
                Dim codigoAcceso As String = Guid.NewGuid().ToString("N").Substring(0, 8).ToUpperInvariant()
                ventas.Add(String.Join(";", p("articulo"), p("precio"), p("email"), p("num_hab"), p("nombre"), codigoAcceso))
                Console.WriteLine("Venta {0}: {1}", ventas.Count, ventas(ventas.Count - 1))
                Return Respuesta(operacion, Campo("vendeArticuloReturn", "tns:WSWifiVenta",
                    Campo("codigoAccesoWifi", "xsd:string", codigoAcceso) & Campo("idTicket", "xsd:int", ventas.Count.ToString(CultureInfo.InvariantCulture)), False))
        End Select
        Throw New Exception("Operación desconocida: " & operacion)
    End Function

    Private Shared Function Respuesta(operacion As String, retorno As String) As String
        Return "<tns:" & operacion & "Response>" & retorno & "</tns:" & operacion & "Response>"
    End Function

    Private Shared Function Campo(nombre As String, tipo As String, valor As String, Optional escapa As Boolean = True) As String
        Return "<" & nombre & " xsi:type=""" & tipo & """>" & If(escapa, SecurityElement.Escape(valor), valor) & "</" & nombre & ">"
    End Function

    ''' <summary>A SOAP-ENC:Array of structs of the client's type, each item holding its fields.</summary>
    Private Shared Function Lista(nombre As String, tipo As String, items As IEnumerable(Of String)) As String
        Dim elementos As List(Of String) = items.Select(Function(campos) Campo("item", "tns:" & tipo, campos, False)).ToList()
        Return "<" & nombre & " xsi:type=""SOAP-ENC:Array"" SOAP-ENC:arrayType=""tns:" & tipo & "[" & elementos.Count & "]"">" &
            String.Concat(elementos) & "</" & nombre & ">"
    End Function

End Class
