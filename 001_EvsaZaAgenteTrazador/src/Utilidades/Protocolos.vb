Namespace Utilidades.Protocolos

    ''' <summary>
    ''' Protocolo OMA estándar de los trazadores: las etiquetas de registro de datos que una trama
    ''' puede traer, la etiqueta del registro de CRC y la etiqueta del fin de datos.
    ''' </summary>
    Public Class OMA_Standard

        ''' <summary>
        ''' Versión del protocolo que el agente anuncia en OMAV=.
        ''' </summary>
        Public Property VERSION As String = "3.02"

        ''' <summary>
        ''' Etiqueta con que se escribe en texto el carácter RS (30) que cierra los datos, justo
        ''' antes del registro de CRC: "...&lt;CR&gt;&lt;LF&gt;&lt;RS&gt;CRC=12345".
        ''' </summary>
        Public Property FINAL_DATOS_TAG As String = "<RS>"

        ''' <summary>
        ''' Motivo con que se rechaza una trama: etiqueta de datos desconocida o sin registro de CRC.
        ''' </summary>
        Public ReadOnly Property DESCRICION As String = "La trama del trazador no sigue el protocolo OMA: trae una etiqueta de datos desconocida o le falta el CRC."

        ''' <summary>
        ''' Etiqueta del registro de CRC, la parte antes del "=" (su valor va en decimal).
        ''' </summary>
        Public ReadOnly Property CHECKSUM_ETIQUETA As String = "CRC"

        ''' <summary>
        ''' Código con que FormatoASCII y FormatoProtocolo eligen los caracteres de control de OMA.
        ''' </summary>
        Public ReadOnly Property CODIGO As String = "OMAStd"

        ''' <summary>
        ''' Etiquetas de los registros de datos que el protocolo conoce.
        ''' </summary>
        Public ReadOnly DATOS As New List(Of String)(New String() {"TRCFMT", "R", "A", "ZFMT", "Z", "ZA", "CIRC", "CIRC3D", "HBOX", "VBOX", "FCRV", "DBL"})

    End Class

    ''' <summary>
    ''' OMA en la versión 3.03 del estándar.
    ''' </summary>
    Public Class OMA_303
        Inherits OMA_Standard

        Public Sub New()
            VERSION = "3.03"
        End Sub

    End Class

End Namespace
