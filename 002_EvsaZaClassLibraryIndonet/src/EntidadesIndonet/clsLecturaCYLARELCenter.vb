' Carries one reading as a flat set of properties on a class that inherits from Bindable. Each
' property stores and returns its own private field, with no validation, unit conversion or
' cross-field logic. None of the setters calls OnPropertyChanged, so assigning a value announces
' nothing. Values can be assigned in any order. Until set, the Decimal and Integer fields read 0,
' Fecha reads DateTime.MinValue, and the strings and Imagen read Nothing.
Imports System.ComponentModel

Namespace EntidadesIndonet
    ''' <summary>
    ''' Most measurements are Decimal, and AnguloPantoscopico and Angulo_envolvencia are Integer.
    ''' Diametro is kept as a String, so any arithmetic on it needs parsing by the caller.
    ''' </summary>
    Public Class clsLecturaCYLARELCenter ' Lectura INDOCENTER (VIDEO MEDICION)
        Inherits Bindable

        Private _IdJOB As String
        Private _Identificador As String
        Private _tipoAparato As String
        Private _OMA As String
        ''' <summary>
        ''' _Fecha is a DateTime value type, so an unset reading reports DateTime.MinValue rather
        ''' than Nothing. Check for that before treating the value as a real timestamp.
        ''' </summary>
        Private _Fecha As DateTime
        Private _Referencia As String
        Private _Nombre As String
        ''' <summary>
        ''' _IDTrazador is an Integer, unlike ID_JOB and Identificador, which are strings. An unset
        ''' value reads as 0.
        ''' </summary>
        Private _IDTrazador As Integer
        Private _Dist_interpupilar As Decimal
        Private _DNP_OD As Decimal
        Private _DNP_OI As Decimal
        Private _Altura_Montaje_OD As Decimal
        Private _Altura_Montaje_OI As Decimal
        Private _Diametro As String
        Private _Distancia_Vertice_OD As Decimal
        Private _Distancia_Vertice_OI As Decimal
        ''' <summary>
        ''' _Altura_pasillo backs the property Altura_pasillo_OD. The two names differ, so search
        ''' for both when tracing this value.
        ''' </summary>
        Private _Altura_pasillo As Decimal
        Private _Calibre As Decimal
        Private _Puente As Decimal
        Private _AlturaBoxing As Decimal
        Private _Curva_Base As Decimal
        Private _AnguloPantoscopico As Integer
        Private _Angulo_envolvencia As Integer
        ''' <summary>
        ''' _Imagen holds raw bytes; no image format is enforced here.
        ''' </summary>
        Private _Imagen As Byte()


        ''' <summary>
        ''' ID_JOB is the public name for the _IdJOB field, so code that reads values by property
        ''' name must use ID_JOB.
        ''' </summary>
        Public Property ID_JOB() As String
            Get
                Return _IdJOB
            End Get
            Set(ByVal value As String)
                _IdJOB = value
            End Set
        End Property

        Public Property Identificador() As String
            Get
                Return _Identificador
            End Get
            Set(ByVal value As String)
                _Identificador = value
            End Set
        End Property

        Public Property tipoAparato() As String
            Get
                Return _tipoAparato
            End Get
            Set(ByVal value As String)
                _tipoAparato = value
            End Set
        End Property

        Public Property OMA() As String
            Get
                Return _OMA
            End Get
            Set(ByVal value As String)
                _OMA = value
            End Set
        End Property

        ''' <summary>
        ''' Fecha holds a full DateTime, whereas clsLecturasTrazador keeps its FECHA as a String.
        ''' Converting between the two is left to the caller.
        ''' </summary>
        Public Property Fecha() As DateTime
            Get
                Return _Fecha
            End Get
            Set(ByVal value As DateTime)
                _Fecha = value
            End Set
        End Property

        Public Property Referencia() As String
            Get
                Return _Referencia
            End Get
            Set(ByVal value As String)
                _Referencia = value
            End Set
        End Property

        Public Property Nombre() As String
            Get
                Return _Nombre
            End Get
            Set(ByVal value As String)
                _Nombre = value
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

        ''' <summary>
        ''' Dist_interpupilar, the DNP values and the Altura_Montaje values are stored
        ''' independently. Nothing here checks that they agree with each other, so keeping them
        ''' consistent is up to whoever fills the object.
        ''' </summary>
        Public Property Dist_interpupilar() As Decimal
            Get
                Return _Dist_interpupilar
            End Get
            Set(ByVal value As Decimal)
                _Dist_interpupilar = value
            End Set
        End Property

        Public Property DNP_OD() As Decimal
            Get
                Return _DNP_OD
            End Get
            Set(ByVal value As Decimal)
                _DNP_OD = value
            End Set
        End Property


        Public Property DNP_OI() As Decimal
            Get
                Return _DNP_OI
            End Get
            Set(ByVal value As Decimal)
                _DNP_OI = value
            End Set
        End Property


        Public Property Altura_Montaje_OD() As Decimal
            Get
                Return _Altura_Montaje_OD
            End Get
            Set(ByVal value As Decimal)
                _Altura_Montaje_OD = value
            End Set
        End Property

        Public Property Altura_Montaje_OI() As Decimal
            Get
                Return _Altura_Montaje_OI
            End Get
            Set(ByVal value As Decimal)
                _Altura_Montaje_OI = value
            End Set
        End Property

        Public Property Diametro() As String
            Get
                Return _Diametro
            End Get
            Set(ByVal value As String)
                _Diametro = value
            End Set
        End Property

        Public Property Distancia_Vertice_OD() As Decimal
            Get
                Return _Distancia_Vertice_OD
            End Get
            Set(ByVal value As Decimal)
                _Distancia_Vertice_OD = value
            End Set
        End Property

        Public Property Distancia_Vertice_OI() As Decimal
            Get
                Return _Distancia_Vertice_OI
            End Get
            Set(ByVal value As Decimal)
                _Distancia_Vertice_OI = value
            End Set
        End Property


        Public Property Altura_pasillo_OD() As Decimal
            Get
                Return _Altura_pasillo
            End Get
            Set(ByVal value As Decimal)
                _Altura_pasillo = value
            End Set
        End Property


        Public Property Calibre() As Decimal
            Get
                Return _Calibre
            End Get
            Set(ByVal value As Decimal)
                _Calibre = value
            End Set
        End Property

        Public Property Puente() As Decimal
            Get
                Return _Puente
            End Get
            Set(ByVal value As Decimal)
                _Puente = value
            End Set
        End Property

        Public Property AlturaBoxing() As Decimal
            Get
                Return _AlturaBoxing
            End Get
            Set(ByVal value As Decimal)
                _AlturaBoxing = value
            End Set
        End Property

        Public Property Curva_Base() As Decimal
            Get
                Return _Curva_Base
            End Get
            Set(ByVal value As Decimal)
                _Curva_Base = value
            End Set
        End Property

        ''' <summary>
        ''' The two angle properties are Integer. Assigning a Decimal here goes through Visual
        ''' Basic's implicit conversion when Option Strict is off, which rounds half to even (2.5
        ''' becomes 2, 3.5 becomes 4). When Option Strict is on, the assignment fails to compile.
        ''' </summary>
        Public Property AnguloPantoscopico() As Integer
            Get
                Return _AnguloPantoscopico
            End Get
            Set(ByVal value As Integer)
                _AnguloPantoscopico = value
            End Set
        End Property

        Public Property Angulo_envolvencia() As Integer
            Get
                Return _Angulo_envolvencia
            End Get
            Set(ByVal value As Integer)
                _Angulo_envolvencia = value
            End Set
        End Property


        ''' <summary>
        ''' Imagen returns the stored array itself, not a copy, so changing bytes in the returned
        ''' array changes this object's image. Likewise, the setter keeps a reference to the
        ''' caller's array.
        ''' </summary>
        Public Property Imagen As Byte()
            Get
                Return _Imagen
            End Get
            Set(ByVal value As Byte())
                _Imagen = value
            End Set
        End Property

    End Class

End Namespace
