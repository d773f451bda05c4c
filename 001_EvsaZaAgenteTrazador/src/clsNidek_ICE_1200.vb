''' <summary>
''' Sets up the inherited tracer profile with fixed values for the NIDEK ICE1200 model, including
''' field terminators, point counts, CRC sending and the serial line states.
''' </summary>
Public Class clsNidek_ICE_1200
    Inherits EvsaZa.AgenteTrazador.Clases.clsOMA_Generic


    '//Constructor
    Public Sub New()
        ' The base constructor runs first, so each assignment below replaces any default the base
        ' class sets for that field.
        MyBase.New()
        DEF = """;88"
        MODELO = "NIDEK ICE1200"
        FINAL_CAMPO = "<CR>"
        FINAL_CAMPO_RESPUESTA = "<LF><CR>"
        TIPO_CODIFICACION_PUNTOS = "3"
        ENVIAR_CRC = "S"
        VERSION_OMA = "3.03"
        NUM_PUNTOS_ALTURAS = "1000"
        NUM_PUNTOS_RADIOS = "1000"
        MODELO_TRAZADOR = "NIDEK ICE1200"
        ESCRIBIR_WRITE = "N"
        DTR_STATE = "ON"
        RTS_STATE = "ON"
        bPrimerForzarInicializacion = True
    End Sub

End Class
