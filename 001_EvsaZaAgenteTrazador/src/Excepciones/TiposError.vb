Namespace [Enum]

    ''' <summary>
    ''' Clases de error de la base de datos del agente.
    ''' </summary>
    Public Enum eTipoErrorBaseDatos
        ErrorConectar = 0
        ErrorConsulta = 1

        ''' <summary>
        ''' La base de datos local indicada en la configuración no es una que el agente conozca
        ''' </summary>
        NO_IDENTIFICADA = 2
    End Enum

    ''' <summary>
    ''' Clases de error de la configuración del agente.
    ''' </summary>
    Public Enum eTipoErrorConfiguracion
        ''' <summary>
        ''' La tabla CONFIG no tiene la fila que se busca
        ''' </summary>
        NoExisteEntrada = 0
    End Enum

End Namespace
