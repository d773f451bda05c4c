' Holds one news item as seven private fields behind plain properties, with nothing validated or
' derived. FECHANOTICIA is text, not a Date, so any date format passes through untouched.
Namespace Estructuras
Public Class clsZNOTICIAS

    'Para Recoger la Informacion de Las Noticias
    Private _NUMNOTICIA As Integer
    Private _FECHANOTICIA As String
    Private _TEXTO_NEWS As String
    Private _NOM_NEWS As String
    Private _LINK_NEWS As String
    Private _EMERGENTE As String
    Private _ORDEN As String

    Property FECHANOTICIA() As String
        Get
            FECHANOTICIA = _FECHANOTICIA
        End Get
        Set(ByVal FechaNoticia As String)
            _FECHANOTICIA = FechaNoticia
        End Set
    End Property
    Property TEXTO_NEWS() As String
        Get
            TEXTO_NEWS = _TEXTO_NEWS
        End Get
        Set(ByVal Texto As String)
            _TEXTO_NEWS = Texto
        End Set
    End Property
    Property NUMNOTICIA() As Integer
        Get
            NUMNOTICIA = _NUMNOTICIA
        End Get
        Set(ByVal NumNoticia As Integer)
            _NUMNOTICIA = NumNoticia
        End Set
    End Property
    Property NOM_NEWS() As String
        Get
            NOM_NEWS = _NOM_NEWS
        End Get
        Set(ByVal NomNoticia As String)
            _NOM_NEWS = NomNoticia
        End Set
    End Property
    Property LINK_NEWS() As String
        Get
            LINK_NEWS = _LINK_NEWS
        End Get
        Set(ByVal Link As String)
            _LINK_NEWS = Link
        End Set
    End Property
    Property EMERGENTE() As String
        Get
            EMERGENTE = _EMERGENTE
        End Get
        Set(ByVal Emerg As String)
            _EMERGENTE = Emerg
        End Set
    End Property

    ''' <summary>
    ''' ORDEN is an Integer property over the String field _ORDEN. Through implicit conversion, each
    ''' set stores the number as text and each get parses it back. Only this setter writes _ORDEN,
    ''' so the text being parsed is always a converted Integer or the initial Nothing.
    ''' </summary>
    Property ORDEN() As Integer
        Get
            ORDEN = _ORDEN
        End Get
        Set(ByVal ordenpantalla As Integer)
            _ORDEN = ordenpantalla
        End Set
    End Property

End Class
End Namespace
