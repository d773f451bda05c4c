Namespace Utilidades

    Friend Module Enumeraciones

        ''' <summary>
        ''' Values are set explicitly; renumbering changes what any stored or exchanged integer
        ''' means.
        ''' </summary>
        Public Enum eTipoDatosTrazador As Integer
            Forma = 0
            Radios_R = 1
            Angulos_Z = 2
            Grados_A = 3
        End Enum

        Public Enum eTipoErrorTrazador
            trzError = 0
            trzIstancia = 1
            trzResolucionRadios = 2
            trzResolucionAlturas = 3
            trzLecturas = 4
        End Enum

        ''' <summary>
        ''' Success is zero and both failure codes are negative.
        ''' </summary>
        Public Enum eErrores
            enumOK = 0
            enumERROR = -1
            enumEXCEPCION = -2
        End Enum

        Public Enum eTipoErrorBD
            dbError = 0

            ''' <summary>
            ''' La BD no existe
            ''' </summary>
            dbNOExiste = 1

            ''' <summary>
            ''' La BD estaba cerrada
            ''' </summary>
            dbCerrada = 2

            ''' <summary>
            ''' BD ya abierta
            ''' </summary>
            dbErrorAbertura = 3

            ''' <summary>
            ''' Error en el proceso de ejecución de una consulta OJO demasiada gravedad!!
            ''' </summary>
            dbOperacionFallada = 4

        End Enum

        ''' <summary>
        ''' Numbering starts at 1, so the default value 0 matches no member.
        ''' </summary>
        Public Enum eTipoActualizacionBD
            dbINSERT = 1
            dbUPDATE = 2
            dbSELECT = 3
        End Enum

        ''' <summary>
        ''' Enumeración de los formatos de reprentación de datos
        ''' </summary>
        ''' <remarks>2-Sep-2010</remarks>
        Public Enum eFormatoRepresentacionDatos
            ''' <summary>
            ''' Numbering starts at 1 here too, so an unset field (0) matches no format.
            ''' </summary>
            ASCIIAbsolute = 1
            BinaryAbsolute = 2
            BinaryDifferential = 3
            PackedBinary = 4
        End Enum

    End Module

End Namespace
