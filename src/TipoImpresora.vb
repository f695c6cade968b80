''' <summary>
''' Printer type of ConfigLocal: a ticket printer, whose lines are LongitudLineaTicket long, or a
''' printer used through its driver (NombreImpresora), whose lines are LongitudLineaDriver long.
''' </summary>
Public Enum TipoImpresora
    Ticket
    Driver
End Enum
