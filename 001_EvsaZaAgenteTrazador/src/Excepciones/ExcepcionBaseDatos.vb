Imports EvsaZa.AgenteTrazador.Enum

Namespace Excepciones

    ''' <summary>
    ''' Error de la base de datos del agente: el texto de su clase seguido del detalle (si lo hay).
    ''' </summary>
    Public Class ExcepcionBaseDatos
        Inherits Exception

        Public Sub New(ByVal Tipo As eTipoErrorBaseDatos, ByVal Mensaje As String)
            MyBase.New((TextoError(Tipo) & " " & Mensaje).Trim)
        End Sub

        Private Shared Function TextoError(ByVal Tipo As eTipoErrorBaseDatos) As String
            Select Case Tipo
                Case eTipoErrorBaseDatos.ErrorConectar
                    Return My.Resources.Strings.error_abriendo_bd
                Case eTipoErrorBaseDatos.ErrorConsulta
                    Return My.Resources.Strings.error_consulta_bd
                Case Else
                    Return My.Resources.Strings.error_acceso_bd.Trim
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
