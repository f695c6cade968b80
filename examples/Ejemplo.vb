' A caller of WifiServicios: keeps its terminal's settings in a ConfigLocal and sells one article
' through srv.WifiService, whose endpoint comes from App.config.
' Arguments: usuario punto_acceso idioma tarifa articulo email num_hab nombre
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Module Ejemplo

    ' The service's signature; its rule is not part of this library, and the stand-in takes any.
    Private Const firma As String = ""

    ''' <summary>
    ''' CInt and the args lookups up to args(3) run before the Try, so a missing or non-numeric
    ''' argument among the first four ends the program with an unhandled exception. Failures from
    ''' args(4) onward are caught below.
    ''' </summary>
    Sub Main(args() As String)
        Dim config As New ConfigLocal()
        config.Usuario = CInt(args(0))
        config.punto_acceso = CInt(args(1))
        config.Idioma = CInt(args(2))
        config.IdTarifa = CInt(args(3))
        ' The settings make a round trip through a BinaryFormatter file in the temp folder, and
        ' config is replaced by the copy read back. BinaryFormatter throws if ConfigLocal is not
        ' serializable, and that also happens outside the Try.
        Dim fichero As String = Path.Combine(Path.GetTempPath(), "ConfigLocal.bin")
        Dim formato As New BinaryFormatter()
        Using salida As FileStream = File.Create(fichero)
            formato.Serialize(salida, config)
        End Using
        Using entrada As FileStream = File.OpenRead(fichero)
            config = CType(formato.Deserialize(entrada), ConfigLocal)
        End Using

        Dim servicio As New srv.WifiService()
        Try
            ' The timestamp is sent as local time in the yyyy-MM-dd HH:mm:ss form, for example
            ' 2026-12-15 10:00:00. The returned session id is kept in config.Sesion and passed to
            ' every later call.
            config.Sesion = servicio.login(config.Usuario, config.punto_acceso, Now.ToString("yyyy-MM-dd HH:mm:ss"), firma)
            For Each idioma As srv.WSWifiIdioma In servicio.getIdiomas(config.Sesion, firma)
                Console.WriteLine("Idioma {0}: {1}", idioma.codigo, idioma.descripcion)
            Next
            For Each tarifa As srv.WSWifiTarifa In servicio.getTarifas(config.Sesion, firma)
                Console.WriteLine("Tarifa {0}: {1}", tarifa.codigo, tarifa.descripcion)
            Next
            Dim articulos As srv.WSWifiArticulo() = servicio.getArticulos(config.Sesion, firma)
            For Each articulo As srv.WSWifiArticulo In articulos
                ' First throws InvalidOperationException if an article has no description in
                ' config.Idioma, or no price for config.IdTarifa, and the Catch below ends the
                ' run.
                Console.WriteLine("Artículo {0}: {1} ({2} {3}) {4}", articulo.codigo,
                    articulo.descripciones.First(Function(d) d.idioma = config.Idioma).descripcion,
                    articulo.tiempo_wifi, articulo.tipo_tiempo_wifi, Precio(articulo, config))
            Next
            ' When the service returns Nothing, WriteLine prints an empty value after the equals
            ' sign.
            Console.WriteLine("ssid = {0}", servicio.getParamConfig(config.Sesion, "ssid", firma))
            For Each parametro As srv.WSWifiParametro In servicio.getParamsConfig(config.Sesion, firma)
                Console.WriteLine("Parámetro {0} = {1}", parametro.clave, parametro.valor)
            Next

            ' args(4) must equal the code of one of the articles already fetched. Otherwise First
            ' throws and no sale is attempted.
            Dim vendido As srv.WSWifiArticulo = articulos.First(Function(a) a.codigo = CInt(args(4)))
            Dim venta As srv.WSWifiVenta = servicio.vendeArticulo(config.Sesion, vendido.codigo, Precio(vendido, config), firma, args(5), CInt(args(6)), args(7))
            Console.WriteLine("Código de acceso: {0}", venta.codigoAccesoWifi)
            Console.WriteLine("Ticket: {0}", venta.idTicket)
            servicio.cerrarSession(config.Sesion)
        Catch ex As Exception
            Console.WriteLine("Error: {0}", ex.Message)
            Environment.ExitCode = 1
        End Try
    End Sub

    ''' <summary>
    ''' Returns the price whose idTarifa matches the configured rate. For example, with prices (1 →
    ''' 9.5, 2 → 12.0) and IdTarifa 2, the result is 12.0. It throws when that rate has no price.
    ''' </summary>
    Private Function Precio(articulo As srv.WSWifiArticulo, config As ConfigLocal) As Single
        Return articulo.precios.First(Function(p) p.idTarifa = config.IdTarifa).precio
    End Function

End Module
