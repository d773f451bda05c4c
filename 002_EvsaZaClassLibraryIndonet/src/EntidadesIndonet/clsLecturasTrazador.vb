' Holds one reading as a Bindable object whose properties mirror the fields of that reading.
' Almost every value, including FECHA, the dimensions and the point data, is held as a String;
' only NUMERO_PUNTOS, LONGITUD and IDTrazador are Integer. Only the NUMERO_PUNTOS and PUNTOS_HEX
' setters call the inherited OnPropertyChanged, so only changes to those two are announced. Every
' other setter just stores its value.
Imports System.ComponentModel

Namespace EntidadesIndonet
    Public Class clsLecturasTrazador ' Lecturas del trazador
        Inherits Bindable

        Private _IdJOB As String
        Private _JOB As String
        Private _Fecha As String
        Private _Trazador As String
        Private _Circunferencia As String
        Private _Lente As String
        Private _TipoPuntos As String
        Private _Puente As String
        Private _AlturaBOX As String
        Private _AnchuraBOX As String
        ''' <summary>
        ''' _NumeroPuntos and _Longitud are kept apart from the point strings. Nothing here derives
        ''' either number from PUNTOS_ORIGINALES or the other point data, so callers must keep them
        ''' consistent.
        ''' </summary>
        Private _NumeroPuntos As Integer
        Private _Longitud As Integer
        ''' <summary>
        ''' The point strings, _ZPrecision and _Margen start as empty strings rather than Nothing,
        ''' so string calls such as Length or Split work on them before anything is assigned. The
        ''' other String fields start as Nothing.
        ''' </summary>
        Private _PuntosOriginales As String = ""
        Private _PuntosCalculados As String = ""
        Private _PuntosHEX As String = ""
        Private _ZPrecision As String = ""
        Private _Margen As String = ""
        Private _IDTrazador As Integer
        ''' <summary>
        ''' _BaseGafa defaults to "?" instead of Nothing or "", so BASEGAFA does not read as empty
        ''' unless a caller assigns an empty value.
        ''' </summary>
        Private _BaseGafa As String = "?"
        Private _SerialNumber As String


        Public Property ID_JOB() As String
            Get
                Return _IdJOB
            End Get
            Set(ByVal value As String)
                _IdJOB = value
            End Set
        End Property

        Public Property JOB() As String
            Get
                Return _JOB
            End Get
            Set(ByVal value As String)
                _JOB = value
            End Set
        End Property

        ''' <summary>
        ''' FECHA is stored as text, with no parsing or format check. Convert it before comparing or
        ''' sorting it as a date.
        ''' </summary>
        Public Property FECHA() As String
            Get
                Return _Fecha
            End Get
            Set(ByVal value As String)
                _Fecha = value
            End Set
        End Property

        Public Property TRAZADOR() As String
            Get
                Return _Trazador
            End Get
            Set(ByVal value As String)
                _Trazador = value
            End Set
        End Property

        Public Property CIRCUNFERENCIA() As String
            Get
                Return _Circunferencia
            End Get
            Set(ByVal value As String)
                _Circunferencia = value
            End Set
        End Property

        Public Property LENTE() As String
            Get
                Return _Lente
            End Get
            Set(ByVal value As String)
                _Lente = value
            End Set
        End Property


        Public Property TIPO_PUNTOS() As String
            Get
                Return _TipoPuntos
            End Get
            Set(ByVal value As String)
                _TipoPuntos = value
            End Set
        End Property

        Public Property PUENTE() As String
            Get
                Return _Puente
            End Get
            Set(ByVal value As String)
                _Puente = value
            End Set
        End Property

        Public Property ALTURA_BOX() As String
            Get
                Return _AlturaBOX
            End Get
            Set(ByVal value As String)
                _AlturaBOX = value
            End Set
        End Property

        Public Property ANCHURA_BOX() As String
            Get
                Return _AnchuraBOX
            End Get
            Set(ByVal value As String)
                _AnchuraBOX = value
            End Set
        End Property

        ''' <summary>
        ''' NUMERO_PUNTOS stores the value first and then announces the change, so a listener
        ''' reacting to "NUMERO_PUNTOS" already reads the new value. The literal must be changed to
        ''' match if the property is renamed.
        ''' </summary>
        Public Property NUMERO_PUNTOS() As Integer
            Get
                Return _NumeroPuntos
            End Get
            Set(ByVal value As Integer)
                _NumeroPuntos = value
                OnPropertyChanged("NUMERO_PUNTOS")
            End Set
        End Property

        Public Property LONGITUD() As Integer
            Get
                Return _Longitud
            End Get
            Set(ByVal value As Integer)
                _Longitud = value
            End Set
        End Property

        Public Property PUNTOS_ORIGINALES() As String
            Get
                Return _PuntosOriginales
            End Get
            Set(ByVal value As String)
                _PuntosOriginales = value

            End Set
        End Property

        Public Property PUNTOS_CALCULADOS() As String
            Get
                Return _PuntosCalculados
            End Get
            Set(ByVal value As String)
                _PuntosCalculados = value
            End Set
        End Property

        ''' <summary>
        ''' PUNTOS_ORIGINALES and PUNTOS_CALCULADOS store their values without notifying. Only this
        ''' point property and NUMERO_PUNTOS call OnPropertyChanged, again after assigning the
        ''' field.
        ''' </summary>
        Public Property PUNTOS_HEX() As String
            Get
                Return _PuntosHEX
            End Get
            Set(ByVal value As String)
                _PuntosHEX = value
                OnPropertyChanged("PUNTOS_HEX")
            End Set
        End Property

        Public Property ZPRECISION() As String
            Get
                Return _ZPrecision
            End Get
            Set(ByVal value As String)
                _ZPrecision = value
            End Set
        End Property

        Public Property MARGEN() As String
            Get
                Return _Margen
            End Get
            Set(ByVal value As String)
                _Margen = value
            End Set
        End Property

        Public Property IDTrazador() As Integer
            Get
                Return _IDTrazador
            End Get
            Set(ByVal value As Integer)
                _IDTrazador = value
            End Set
        End Property

        Public Property BASEGAFA() As String
            Get
                Return _BaseGafa
            End Get
            Set(ByVal value As String)
                _BaseGafa = value
            End Set
        End Property

        ''' <summary>
        ''' SN exposes _SerialNumber under a different public name, so code that looks up the value
        ''' by property name must use SN.
        ''' </summary>
        Public Property SN() As String
            Get
                Return _SerialNumber
            End Get
            Set(ByVal value As String)
                _SerialNumber = value
            End Set
        End Property

    End Class
End Namespace
