''' <summary>
''' Sets the inherited clsOMA_Generic fields to fixed values for the HOYA GT-5000: field
''' terminators, CRC, write and DTR/RTS flags, and 1000-point counts.
''' </summary>
Public Class clsHoyaGT5000
    Inherits Clases.clsOMA_Generic
    Public Sub New()

        DEF = """GT5000"";8888"""

        MODELO = "HOYA GT-5000"

        FINAL_CAMPO = "<CR><LF>"
        FINAL_CAMPO_RESPUESTA = "<CR><LF>"

        TIPO_CODIFICACION_PUNTOS = "3"

        ENVIAR_CRC = "S"
        VERSION_OMA = "3.04"

        ' Heights and radii use the same point count, and both are stored as strings like the
        ' other settings.
        NUM_PUNTOS_ALTURAS = "1000"
        NUM_PUNTOS_RADIOS = "1000"

        MODELO_TRAZADOR = "GT5000"

        ESCRIBIR_WRITE = "S"

        DTR_STATE = "ON"
        RTS_STATE = "ON"

        bPrimerForzarInicializacion = True
    End Sub
End Class
