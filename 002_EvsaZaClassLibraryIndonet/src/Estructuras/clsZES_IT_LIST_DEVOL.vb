' Holds one row of a list of returns, with string, date and boolean fields. It inherits Bindable
' and uses its OnPropertyChanged. Five properties (OFEDEV, SELECCION, ICONO_ESTADO,
' DESCRIPCION_ESTADO, DESCRIPCION_MOTIVO) have backing fields whose setters call OnPropertyChanged
' with their own name. The rest are auto-properties that call nothing when assigned.
Imports EvsaZa.ClassLibraryIndonet
Imports System.ComponentModel

Namespace Estructuras
    Public Class clsZES_IT_LIST_DEVOL
        Inherits Bindable


        Private _OFEDEV As String
        Public Property OFEDEV() As String
            Get
                Return _OFEDEV
            End Get
            Set(ByVal value As String)
                _OFEDEV = value
                ' Notifies with the property name as a literal string, so renaming the property
                ' also requires renaming this string.
                OnPropertyChanged("OFEDEV")
            End Set
        End Property

        ''' <summary>
        ''' Auto-properties like this one call no OnPropertyChanged, so a later assignment is not
        ''' announced by this class.
        ''' </summary>
        Public Property VBELN() As String
        ''' <summary>
        ''' Date is a value type, so an unassigned date holds Date.MinValue rather than Nothing.
        ''' </summary>
        Public Property FECOFE() As Date
        Public Property FECPED() As Date
        Public Property MOTDEV() As String
        Public Property OJO() As String
        Public Property ESTADO() As String
        Public Property ABGRU() As String
        Public Property BEZEI() As String
        Public Property OBSERV() As String
        Public Property RECOG() As String

        Private _SELECCION As Boolean
        Public Property SELECCION() As Boolean
            Get
                Return _SELECCION
            End Get
            Set(ByVal value As Boolean)
                _SELECCION = value
                ' Raised on every assignment, even when the new value equals the old one, because
                ' the setter does not compare before notifying.
                OnPropertyChanged("SELECCION")
            End Set
        End Property

        Public Property REF_CLIENTE() As String
        Public Property PRODUCTO_OD() As String
        Public Property PRODUCTO_OI() As String
        Public Property TRATAMIENTO_OD() As String
        Public Property TRATAMIENTO_OI() As String
        Public Property SUPLEMENTO_OD() As String
        Public Property SUPLEMENTO_OI() As String
        ''' <summary>
        ''' Like FECOFE and FECPED, an unset value here reads as Date.MinValue.
        ''' </summary>
        Public Property FECCLI() As Date

        Private _ICONO_ESTADO As String
        Public Property ICONO_ESTADO() As String
            Get
                Return _ICONO_ESTADO
            End Get
            Set(ByVal value As String)
                _ICONO_ESTADO = value
                ' Setting ICONO_ESTADO does not touch DESCRIPCION_ESTADO; each notifies only for
                ' itself, so callers set both.
                OnPropertyChanged("ICONO_ESTADO")
            End Set
        End Property

        Private _DESCRIPCION_ESTADO As String
        Public Property DESCRIPCION_ESTADO() As String
            Get
                Return _DESCRIPCION_ESTADO
            End Get
            Set(ByVal value As String)
                _DESCRIPCION_ESTADO = value
                OnPropertyChanged("DESCRIPCION_ESTADO")
            End Set
        End Property

        Private _DESCRIPCION_MOTIVO As String
        Public Property DESCRIPCION_MOTIVO() As String
            Get
                Return _DESCRIPCION_MOTIVO
            End Get
            Set(ByVal value As String)
                _DESCRIPCION_MOTIVO = value
                OnPropertyChanged("DESCRIPCION_MOTIVO")
            End Set
        End Property

        ''' <summary>
        ''' These last three are plain auto-properties and send no notification when changed.
        ''' </summary>
        Public Property PEDDEV() As String
        Public Property DESTMERC() As String
        Public Property CLIENTE() As String
    End Class
End Namespace
