Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports Xunit

Public Class ConfigLocalTests

    ''' <summary>
    ''' Serializes into memory and reads back a new instance. Position must be rewound to 0, or
    ''' Deserialize would start at the end of the stream and fail.
    ''' </summary>
    Private Shared Function GuardaYLee(config As ConfigLocal) As ConfigLocal
        Using fichero As New MemoryStream()
            Dim formato As New BinaryFormatter()
            formato.Serialize(fichero, config)
            fichero.Position = 0
            Return CType(formato.Deserialize(fichero), ConfigLocal)
        End Using
    End Function

    <Fact>
    Public Sub UnaConfiguracionGuardadaSeLeeConSusValores()
        ' Every field except PasswordSHA1 gets a value that differs from its default, so each
        ' assertion below proves that field survived serialization.
        Dim config As New ConfigLocal()
        config.Servidor = "localhost"
        config.Usuario = 7
        config.punto_acceso = 3
        config.Sesion = "sesion-1"
        config.Idioma = 2
        config.IdTarifa = 4
        config.TipoImpresora = TipoImpresora.Driver
        config.LongitudLineaTicket = 40
        config.LongitudLineaDriver = 80
        config.NombreImpresora = "Laser"

        Dim leida As ConfigLocal = GuardaYLee(config)

        Assert.Equal("localhost", leida.Servidor)
        Assert.Equal(7, leida.Usuario)
        Assert.Equal(3, leida.punto_acceso)
        Assert.Equal("sesion-1", leida.Sesion)
        Assert.Equal(2, leida.Idioma)
        Assert.Equal(4, leida.IdTarifa)
        Assert.Equal(TipoImpresora.Driver, leida.TipoImpresora)
        Assert.Equal(40, leida.LongitudLineaTicket)
        Assert.Equal(80, leida.LongitudLineaDriver)
        Assert.Equal("Laser", leida.NombreImpresora)
        ' PasswordSHA1 is never assigned, so it must come back as Nothing.
        Assert.Null(leida.PasswordSHA1)
    End Sub

End Class
