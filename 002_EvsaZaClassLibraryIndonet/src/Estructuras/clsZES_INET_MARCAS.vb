' Holds one record of fourteen public properties, thirteen strings and one Int32 key, with no
' logic besides MARCAS_INIT, which puts every property into a known empty state.
Imports EvsaZa.ClassLibraryIndonet
Namespace Estructuras
    Public Class clsZES_INET_MARCAS


        Public Property MARCA As String
        Public Property MODELO As String
        Public Property CALIBRE As String
        Public Property PUENTE As String
        Public Property TIPO_MONTURA As String
        Public Property BISEL As String
        Public Property ORIENTACION As String
        ''' <summary>
        ''' The only numeric member; both its type default and its reset value are 0.
        ''' </summary>
        Public Property CLAVEMONTURA As Int32
        Public Property ANCHURABOX As String
        Public Property ALTURABOX As String
        Public Property FLAG_RDMSP As String
        Public Property FLAG_RDMTP As String
        Public Property FLAG_RDMIF As String
        Public Property FLAG_COMPLETO As String

        ''' <summary>
        ''' A new instance leaves every string as Nothing; calling this turns all thirteen strings
        ''' into empty strings and CLAVEMONTURA into 0, so callers can compare or concatenate
        ''' without null checks.
        ''' </summary>
        Public Sub MARCAS_INIT()

            MARCA = ""
            MODELO = ""
            CALIBRE = ""
            PUENTE = ""
            TIPO_MONTURA = ""
            BISEL = ""
            ORIENTACION = ""
            CLAVEMONTURA = 0
            ANCHURABOX = ""
            ALTURABOX = ""
            FLAG_COMPLETO = ""
            FLAG_RDMIF = ""
            FLAG_RDMSP = ""
            FLAG_RDMTP = ""

        End Sub

    End Class
End Namespace
