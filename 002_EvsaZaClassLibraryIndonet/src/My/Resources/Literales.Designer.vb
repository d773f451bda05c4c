Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>The validation messages of the library's structures.</summary>
    Friend Class Literales

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("EvsaZa.ClassLibraryIndonet.Literales", GetType(Literales).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        '''<summary>no está bien formado</summary>
        Friend Shared ReadOnly Property no_esta_bien_formado() As String
            Get
                Return ResourceManager.GetString("no_esta_bien_formado", resourceCulture)
            End Get
        End Property

        '''<summary>no es múltiplo de</summary>
        Friend Shared ReadOnly Property no_es_multiplo_de() As String
            Get
                Return ResourceManager.GetString("no_es_multiplo_de", resourceCulture)
            End Get
        End Property

        '''<summary>el valor máximo es</summary>
        Friend Shared ReadOnly Property el_valor_maximo_es() As String
            Get
                Return ResourceManager.GetString("el_valor_maximo_es", resourceCulture)
            End Get
        End Property

        '''<summary>espesor inferior al recomendado</summary>
        Friend Shared ReadOnly Property espesor_inferior_al_recomendado() As String
            Get
                Return ResourceManager.GetString("espesor_inferior_al_recomendado", resourceCulture)
            End Get
        End Property

        '''<summary>la dirección de correo no está bien formada</summary>
        Friend Shared ReadOnly Property direccion_correo_no_esta_bien_formada() As String
            Get
                Return ResourceManager.GetString("direccion_correo_no_esta_bien_formada", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
