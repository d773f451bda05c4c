Imports EvsaZa.AgenteTrazador.Utilidades

Namespace Excepciones

    ''' <summary>
    ''' Error del trazador, con el texto de su clase en el idioma del agente.
    ''' </summary>
    Friend Class ExcepcionTrazador
        Inherits Exception

        Public Sub New(ByVal Tipo As eTipoErrorTrazador)
            MyBase.New(TextoError(Tipo))
        End Sub

        Private Shared Function TextoError(ByVal Tipo As eTipoErrorTrazador) As String
            Select Case Tipo
                Case eTipoErrorTrazador.trzIstancia
                    Return My.Resources.Strings.error_trazador_instancia
                Case eTipoErrorTrazador.trzResolucionRadios, eTipoErrorTrazador.trzResolucionAlturas
                    Return My.Resources.Strings.error_trazador_resolucion
                Case eTipoErrorTrazador.trzLecturas
                    Return My.Resources.Strings.error_trazador_falta_de_datos
                Case Else
                    Return My.Resources.Strings.error_trazador.Trim
            End Select
        End Function

        ''' <summary>
        ''' Quien la muestra al usuario usa ToString: sólo el texto del error.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Message
        End Function

    End Class

End Namespace
