''' <summary>
''' Holds a client's local settings: a server host, a string kept as a SHA-1 password, an access
''' point, a user, a session, a language, a rate and printer options. Every property is a plain get
''' and set over its private field with no checks. The object is marked serializable and exposed to
''' COM, so its public shape is part of its contract.
''' </summary>
<Serializable()> _
<ComClass(ConfigLocal.ClassId, ConfigLocal.InterfaceId, ConfigLocal.EventsId)> _
Public Class ConfigLocal

#Region "GUID de COM"
    ''' <summary>
    ''' ComClass registers the class, its interface and its events under these three GUIDs, so
    ''' changing them breaks COM clients registered with the old ones.
    ''' </summary>
    Public Const ClassId As String = "9DC69BE3-92EB-4585-A93A-2FB6D81D7E07"
    Public Const InterfaceId As String = "AC21BE00-970F-42FE-B2C7-F91F2266F0C0"
    Public Const EventsId As String = "283B70A4-7DE7-477E-AB8A-9578144810E5"
#End Region

    Private _Servidor As String
    Private _PasswordSHA1 As String
    ''' <summary>
    ''' Integer fields with no initializer, such as this one, _Usuario and _IdTarifa, start at 0
    ''' until set.
    ''' </summary>
    Private _punto_acceso As Integer
    Private _Usuario As Integer
    Private _Sesion As String = ""
    Private _Idioma As Integer = 1
    Private _IdTarifa As Integer
    ''' <summary>
    ''' No initializer here, so the printer type starts as the enum's zero value.
    ''' </summary>
    Private _TipoImpresora As TipoImpresora
    ''' <summary>
    ''' Line lengths default to 42 and 100 but accept any integer, including zero or negative
    ''' values.
    ''' </summary>
    Private _LongitudLineaTicket As Integer = 42
    Private _LongitudLineaDriver As Integer = 100
    Private _NombreImpresora As String = "Series 80"

    ''' <summary>
    ''' Only the server default is set here; the other defaults come from field initializers, which
    ''' also run on New.
    ''' </summary>
    Public Sub New()
        _Servidor = "wifi.servidor.example"
    End Sub

#Region "Propiedades"
    Public Property Servidor As String
        Get
            Return _Servidor
        End Get
        Set(value As String)
            _Servidor = value
        End Set
    End Property


    Public Property PasswordSHA1 As String
        Get
            Return _PasswordSHA1
        End Get
        Set(value As String)
            _PasswordSHA1 = value
        End Set
    End Property



    Public Property punto_acceso As Integer
        Get
            Return _punto_acceso
        End Get
        Set(value As Integer)
            _punto_acceso = value
        End Set
    End Property


    Public Property Usuario As Integer
        Get
            Return _Usuario
        End Get
        Set(value As Integer)
            _Usuario = value
        End Set
    End Property


    Public Property Sesion As String
        Get
            Return _Sesion
        End Get
        Set(value As String)
            _Sesion = value
        End Set
    End Property


    Public Property Idioma As Integer
        Get
            Return _Idioma
        End Get
        Set(value As Integer)
            _Idioma = value
        End Set
    End Property


    Public Property IdTarifa As Integer
        Get
            Return _IdTarifa
        End Get
        Set(value As Integer)
            _IdTarifa = value
        End Set
    End Property


    Public Property TipoImpresora As TipoImpresora
        Get
            Return _TipoImpresora
        End Get
        Set(value As TipoImpresora)
            _TipoImpresora = value
        End Set
    End Property


    Public Property LongitudLineaTicket As Integer
        Get
            Return _LongitudLineaTicket
        End Get
        Set(value As Integer)
            _LongitudLineaTicket = value
        End Set
    End Property


    Public Property LongitudLineaDriver As Integer
        Get
            Return _LongitudLineaDriver
        End Get
        Set(value As Integer)
            _LongitudLineaDriver = value
        End Set
    End Property


    ''' <summary>
    ''' The printer name starts as "Series 80" and stores any value as given, Nothing included.
    ''' </summary>
    Public Property NombreImpresora As String
        Get
            Return _NombreImpresora
        End Get
        Set(value As String)
            _NombreImpresora = value
        End Set
    End Property
#End Region
End Class
