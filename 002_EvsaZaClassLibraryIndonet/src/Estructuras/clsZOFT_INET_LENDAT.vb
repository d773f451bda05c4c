Namespace Estructuras
''' <summary>
''' One parameter of the ordering screens. It holds its place in the tree (PARAM, NIVEL_PARAM,
''' ORDEN_PARAM), how it is shown, which values it accepts, and which BAPI structure and field
''' supply it. Every field is text except LONG_CAMPO.
''' </summary>
Public Class clsZOFT_INET_LENDAT
    'DATOS DEL LENGUAJE
    ' *****************
    '-------DATOS PARA CONTROLAR EL PROCESSO
    Private _MANDT As String ' Cliente 
    Private _VKORG As String
    Private _VTWEG As String
    Private _PERSONAL As String ' Personal entidad legal
    Private _PARAM As String ' Nº DE PARÁMETRO (AGRUPACION DE PANTALLAS)
    Private _NIVEL_PARAM As String ' Nivel de Parámetro 0 RAIZ, 1 hijo y 2 hijo del hijo
    Private _ORDEN_PARAM As String ' Orden de presentación de parámetro
    Private _NOM_PARAM As String ' Nombre del parámetro
    '-------DATOS PARA PRESENTAR EL PARAMETRO EN EL WEB
    Private _TIPO_CAMPO As String  '  Tipo de campo textbox, ..
    Private _LONG_CAMPO As Single  '  Longitud del campo si se entra un textbox
    Private _OBLIGATORIO As String ' Obligatorio'
    '·-------DATOS PARA EL CONTROL DE LOS VALORES DEL CAMPO
    ' Si no existen opciones valPos, valFix es en cambio
    Private _VALOR_DEFECTO As String 'Valor por defecto'
    Private _VALOR_DESDE As String  'Valor inicial'
    Private _VALOR_HASTA As String 'Valor Final'
    Private _sSTEP As String 'Nombre de step donde se puede encontrar
    Private _VALORES_FIJOS As String 'Valores fijos separados por coma'
    Private _UNIDAD_MEDIDA As String 'Unidad de medida de campo como kg. m² mm etc.
    '-------DATOS PARA LA CONSULTA A LAS BBDD
    '-------En caso que un campo devuelve valores
    Private _BAPI_PARAM As String
    Private _BAPI_STRUCT As String ' Es el nombre de la estructura de la bapi en componentes.compone
    Private _BAPI_CAMPO As String 
    Private _POSICION_USO As String ' Posición Uso 1.USO, 2.PREUSO, 3.POSTUSO, 9. No es consulta
    Property MANDT() As String ' Cliente 
        Get
            MANDT = _MANDT
        End Get
        Set(ByVal MANDT As String)
            _MANDT = MANDT
        End Set
    End Property
    Property VKORG() As String
        Get
            VKORG = _VKORG
        End Get
        Set(ByVal VKORG As String)
            _VKORG = VKORG
        End Set
    End Property
    Property VTWEG() As String
        Get
            VTWEG = _VTWEG
        End Get
        Set(ByVal VTWEG As String)
            _VTWEG = VTWEG
        End Set
    End Property
    Property PERSONAL() As String ' Personal Entidad Legal
        Get
            PERSONAL = _PERSONAL
        End Get
        Set(ByVal STU_PERSONAL As String)
            _PERSONAL = STU_PERSONAL
        End Set
    End Property
    Property PARAM() As String   ' nº parámetro'
        Get
            PARAM = _PARAM
        End Get
        Set(ByVal STU_PARAM As String)
            _PARAM = STU_PARAM
        End Set
    End Property
    Property NIVEL_PARAM() As String   ' tipo parámetro'
        Get
            NIVEL_PARAM = _NIVEL_PARAM
        End Get
        Set(ByVal STU_NIVEL_PARAM As String)
            _NIVEL_PARAM = STU_NIVEL_PARAM
        End Set
    End Property
    Property ORDEN_PARAM() As String ' Orden de presentación
        Get
            ORDEN_PARAM = _ORDEN_PARAM
        End Get
        Set(ByVal STU_ORDEN_PARAM As String)
            _ORDEN_PARAM = STU_ORDEN_PARAM
        End Set
    End Property
    Property NOM_PARAM() As String 'Nombre de parámetro
        Get
            NOM_PARAM = _NOM_PARAM
        End Get
        Set(ByVal STU_NOM_PARAM As String)
            _NOM_PARAM = STU_NOM_PARAM
        End Set
    End Property
    Property TIPO_CAMPO() As String
        Get
            TIPO_CAMPO = _TIPO_CAMPO
        End Get
        Set(ByVal STU_TIPO_CAMPO As String)
            _TIPO_CAMPO = STU_TIPO_CAMPO
        End Set
    End Property
    ''' <summary>
    ''' LONG_CAMPO is a String property over a Single field, so the setter parses and the getter
    ''' formats. "10" is stored as 10 and reads back "10". Unlike every other field here, it cannot
    ''' take "" or non-numeric text; either throws InvalidCastException.
    ''' </summary>
    Property LONG_CAMPO() As String
        Get
            LONG_CAMPO = _LONG_CAMPO
        End Get
        Set(ByVal STU_LONG_CAMPO As String)
            _LONG_CAMPO = STU_LONG_CAMPO
        End Set
    End Property
    Property OBLIGATORIO() As String
        Get
            OBLIGATORIO = _OBLIGATORIO
        End Get
        Set(ByVal STU_OBLIGATORIO As String)
            _OBLIGATORIO = STU_OBLIGATORIO
        End Set
    End Property
    Property VALOR_DEFECTO() As String
        Get
            VALOR_DEFECTO = _VALOR_DEFECTO
        End Get
        Set(ByVal STU_VALOR_DEFECTO As String)
            _VALOR_DEFECTO = STU_VALOR_DEFECTO
        End Set
    End Property
    Property VALOR_DESDE() As String
        Get
            VALOR_DESDE = _VALOR_DESDE
        End Get
        Set(ByVal STU_VALOR_DESDE As String)
            _VALOR_DESDE = STU_VALOR_DESDE
        End Set
    End Property
    Property VALOR_HASTA() As String
        Get
            VALOR_HASTA = _VALOR_HASTA
        End Get
        Set(ByVal STU_VALOR_HASTA As String)
            _VALOR_HASTA = STU_VALOR_HASTA
        End Set
    End Property

    Property sSTEP() As String
        Get
            sSTEP = _sSTEP
        End Get
        Set(ByVal STU_STEP As String)
            _sSTEP = STU_STEP
        End Set
    End Property

    Property VALORES_FIJOS() As String
        Get
            VALORES_FIJOS = _VALORES_FIJOS
        End Get
        Set(ByVal STU_VALORES_FIJOS As String)
            _VALORES_FIJOS = STU_VALORES_FIJOS
        End Set
    End Property

    Property UNIDAD_MEDIDA() As String
        Get
            UNIDAD_MEDIDA = _UNIDAD_MEDIDA
        End Get
        Set(ByVal STU_UNIDAD_MEDIDA As String)
            _UNIDAD_MEDIDA = STU_UNIDAD_MEDIDA
        End Set
    End Property

    Property BAPI_PARAM() As String
        Get
            BAPI_PARAM = _BAPI_PARAM
        End Get
        Set(ByVal STU_BAPI_PARAM As String)
            _BAPI_PARAM = STU_BAPI_PARAM
        End Set
    End Property
    Property BAPI_STRUCT() As String
        Get
            BAPI_STRUCT = _BAPI_STRUCT
        End Get
        Set(ByVal STU_BAPI_STRUCT As String)
            _BAPI_STRUCT = STU_BAPI_STRUCT
        End Set
    End Property

    Property BAPI_CAMPO() As String
        Get
            BAPI_CAMPO = _BAPI_CAMPO
        End Get
        Set(ByVal STU_BAPI_CAMPO As String)
            _BAPI_CAMPO = STU_BAPI_CAMPO
        End Set
    End Property

    ''' <summary>
    ''' The setter keeps any text. The codes listed at the field are not checked here.
    ''' </summary>
    Property POSICION_USO() As String
        Get
            POSICION_USO = _POSICION_USO
        End Get
        Set(ByVal value As String)
            _POSICION_USO = value
        End Set
    End Property

    ''' <summary>
    ''' Loads fixed defaults. The three leading values match the other INIT subs, and BAPI_PARAM and
    ''' BAPI_STRUCT get fixed values. LONG_CAMPO gets 0 rather than "" because its Single field
    ''' rejects empty text; every other field starts as "".
    ''' </summary>
    Sub LENDAT_INIT()
        MANDT = "040"
        VKORG = "0803"
        VTWEG = "06"
        BAPI_PARAM = "0"
        BAPI_STRUCT = "ZES_OJO_INPUT"
        PERSONAL = ""
        PARAM = ""
        NIVEL_PARAM = ""
        ORDEN_PARAM = ""
        NOM_PARAM = ""
        TIPO_CAMPO = ""
        LONG_CAMPO = 0
        OBLIGATORIO = ""
        VALOR_DEFECTO = ""
        VALOR_DESDE = ""
        VALOR_HASTA = ""
        sSTEP = ""
        VALORES_FIJOS = ""
        UNIDAD_MEDIDA = ""
        BAPI_CAMPO = ""
        POSICION_USO = ""
    End Sub
End Class
End Namespace
