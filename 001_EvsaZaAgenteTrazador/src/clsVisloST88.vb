Imports EvsaZa.Utilidades
Imports EvsaZa.AgenteTrazador.Utilidades
Imports EvsaZa.AgenteTrazador.Funciones
Imports EvsaZa.AgenteTrazador.Clases
Public Class clsVisloST88
    Inherits Clases.clsOMA_Generic

    Public Sub New()
        MyBase.New()

        ' This is set after the base constructor, so it replaces the base serial speed; the TOPCON
        ' class leaves that speed unchanged.
        COMUNICACION.Velocidad = 57600

        DEF = "DS3"
        MODELO = "VISLO ST88"
        ' Fields end with a carriage return plus a line feed in both directions, unlike the TOPCON
        ' class, which uses a carriage return alone.
        FINAL_CAMPO = "<CR><LF>"
        FINAL_CAMPO_RESPUESTA = "<CR><LF>"
        TIPO_CODIFICACION_PUNTOS = "1"
        ENVIAR_CRC = "S"
        VERSION_OMA = "3.03"
        NUM_PUNTOS_ALTURAS = "1000"
        NUM_PUNTOS_RADIOS = "1000"
        MODELO_TRAZADOR = "VISLO ST88"
        ESCRIBIR_WRITE = "S"
        DTR_STATE = "ON"
        RTS_STATE = "ON"

        bPrimerForzarInicializacion = True

    End Sub

End Class
