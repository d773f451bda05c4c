Imports EvsaZa.Clases
Imports EvsaZa.AgenteTrazador.Clases
Imports EvsaZa.AgenteTrazador.Funciones
Imports EvsaZa.AgenteTrazador.Utilidades

Public Class clsTOPCON_FR50
    Inherits clsOMA_Generic

    Public Sub New()
        ' The base constructor runs first, so the assignments below override its defaults for this
        ' device.
        MyBase.New()

        DEF = ""
        MODELO = "TOPCON FR-50"
        ' Fields end with a carriage return alone, both when sending and in responses.
        FINAL_CAMPO = "<CR>"
        FINAL_CAMPO_RESPUESTA = "<CR>"
        TIPO_CODIFICACION_PUNTOS = "1"
        ENVIAR_CRC = "S"
        VERSION_OMA = "3.20"
        NUM_PUNTOS_ALTURAS = "1000"
        NUM_PUNTOS_RADIOS = "1000"
        MODELO_TRAZADOR = "TOPCON FR-50"
        ESCRIBIR_WRITE = "S"
        DTR_STATE = "ON"
        RTS_STATE = "ON"

        bPrimerForzarInicializacion = True

    End Sub

End Class
