' Holds one return-reason entry with ten string fields and two boolean flags. It inherits
' Bindable, but only SELECCION calls OnPropertyChanged when set. Every other property has an
' explicit backing field and a setter that just stores the value. No setter validates, trims or
' compares its input.
Imports EvsaZa.ClassLibraryIndonet
Imports System.ComponentModel

Namespace Estructuras
    Public Class clsZES_IT_MOT_DEVOL
        Inherits Bindable

        ''' <summary>
        ''' Like every string field in this class, it starts as Nothing until assigned.
        ''' </summary>
        Private _VKORG As String
        Public Property VKORG() As String
            Get
                Return _VKORG
            End Get
            Set(ByVal value As String)
                ' Stores the value without calling OnPropertyChanged; the same holds for every
                ' setter below except SELECCION.
                _VKORG = value
            End Set
        End Property

        Private _VTWEG As String
        Public Property VTWEG() As String
            Get
                Return _VTWEG
            End Get
            Set(ByVal value As String)
                _VTWEG = value
            End Set
        End Property


        Private _MOTIVO As String
        Public Property MOTIVO() As String
            Get
                Return _MOTIVO
            End Get
            Set(ByVal value As String)
                _MOTIVO = value
            End Set
        End Property


        Private _BEZEI As String
        Public Property BEZEI() As String
            Get
                Return _BEZEI
            End Get
            Set(ByVal value As String)
                _BEZEI = value
            End Set
        End Property


        Private _CODCLS As String
        Public Property CODCLS() As String
            Get
                Return _CODCLS
            End Get
            Set(ByVal value As String)
                _CODCLS = value
            End Set
        End Property


        Private _TIPLEN As String
        Public Property TIPLEN() As String
            Get
                Return _TIPLEN
            End Get
            Set(ByVal value As String)
                _TIPLEN = value
            End Set
        End Property


        Private _INDTRAT As String
        Public Property INDTRAT() As String
            Get
                Return _INDTRAT
            End Get
            Set(ByVal value As String)
                _INDTRAT = value
            End Set
        End Property


        Private _INDCOLO As String
        Public Property INDCOLO() As String
            Get
                Return _INDCOLO
            End Get
            Set(ByVal value As String)
                _INDCOLO = value
            End Set
        End Property


        Private _INDMONT As String
        Public Property INDMONT() As String
            Get
                Return _INDMONT
            End Get
            Set(ByVal value As String)
                _INDMONT = value
            End Set
        End Property


        ''' <summary>
        ''' Last of the ten string fields; like the others it has no reset method and keeps whatever
        ''' was last assigned.
        ''' </summary>
        Private _CLVGAR As String
        Public Property CLVGAR() As String
            Get
                Return _CLVGAR
            End Get
            Set(ByVal value As String)
                _CLVGAR = value
            End Set
        End Property

        ''' <summary>
        ''' Starts as False because it is a Boolean field.
        ''' </summary>
        Private _SELECCION As Boolean
        Public Property SELECCION() As Boolean
            Get
                Return _SELECCION
            End Get
            Set(ByVal value As Boolean)
                _SELECCION = value
                ' The only notification in this class; it fires on every set, even when the value
                ' is unchanged.
                OnPropertyChanged("SELECCION")
            End Set
        End Property

        ''' <summary>
        ''' Starts as False. Unlike SELECCION, its setter calls no OnPropertyChanged, so a change
        ''' after the object is displayed is not announced by this class.
        ''' </summary>
        Private _NecesitaObservaciones As Boolean
        Public Property NecesitaObservaciones() As Boolean
            Get
                Return _NecesitaObservaciones
            End Get
            Set(ByVal value As Boolean)
                _NecesitaObservaciones = value
            End Set
        End Property
    End Class
End Namespace
