' Holds the header data of an offer: sales organisation, distribution channel, sector, customer,
' frame type, call type and a return object. It also carries the integer parameters handed to the
' measurements program. Each of the two dates is kept in two forms, a Date and an SAP string.
' Setting either form recomputes the other through Fecha_a_String or String_a_Fecha, so the pair
' stays consistent. CLIENTESAP derives a zero-padded customer code on demand from the stored
' customer value.
Imports EvsaZa.ClassLibraryIndonet.Estructuras
Imports EvsaZa.ClassLibraryIndonet.Modulos
Imports System.Data.SqlClient

Namespace EntidadesIndonet


    ''' <summary>
    ''' Clase Cabecera de la oferta
    ''' </summary>
    Public Class clsOfertaCabecera

        ''' <summary>
        ''' Backing fields for the string properties below; they start as Nothing until assigned.
        ''' </summary>
        Private _ORG_VENTA As String
        Private _CANAL_DIST As String
        Private _SECTOR As String
        Private _CLIENTE As String
        Private _TIPO_MONTURA As String
        Private _FECHA_OFT As Date
        ''' <summary>
        ''' Mirror of _FECHA_OFT in string form; both are only written together, by the FECHA_OFT
        ''' and FECHA_OFT_SAP setters.
        ''' </summary>
        Private _FECHA_OFT_SAP As String
        Private _FECHA_NVA As Date
        Private _FECHA_NVA_SAP As String
        Private _TIPO_LLAMADA As String
        ''' <summary>
        ''' Created eagerly, so oRETURN is never Nothing unless a caller assigns Nothing through its
        ''' setter.
        ''' </summary>
        Private _oRETURN As New clsBAPIRET1

        'parametros Referentes a las medidas pasadas al programa de medidas
        Private _iLengra As Integer '      posicion 203 linea 17 de la tabla Z148
        ''' <summary>
        ''' Like the other Z148 parameters, this is plain storage with no range check and defaults
        ''' to 0.
        ''' </summary>
        Private _iLensup As Integer '      posicion 264 linea 15 de la tabla Z148
        Private _iClaves As Integer '      posicion 324 linea 16 de la tabla Z148
        Private _iLendat As Integer '      posicion 231 linea 14 de la tabla Z148
        Private _iLentra As Integer '      posicion 391 linea 19 de la tabla Z148
        Private _iLentes As Integer '      posicion 333 linea 16 de la tabla Z148
        Private _iSplcab As Integer '      posicion 4 linea 15 de la tabla Z148
        Private _iSpldat As Integer '      posicion 10 linea 14 de la tabla Z148
        Private _iTracab As Integer '      posicion 2 linea 15 de la tabla Z148
        Private _iValfij As Integer '      posicion 412 linea 10 de la tabla Z148
        Private _iLendia As Integer '      posicion 230 linea 14 de la tabla Z148

        ''' <summary>
        ''' Public fields rather than properties, with defaults of False and empty strings, so they
        ''' can be read before any assignment.
        ''' </summary>
        Public bDescargaEsPrioritaria As Boolean = False
        Public sClaveRegistroWS As String = ""
        Public sIPWS As String = ""
#Region "Properties"

        Public Property ORG_VENTA() As String
            Get
                Return _ORG_VENTA
            End Get
            Set(ByVal value As String)
                _ORG_VENTA = value
            End Set
        End Property


        Public Property CANAL_DIST() As String
            Get
                Return _CANAL_DIST
            End Get
            Set(ByVal value As String)
                _CANAL_DIST = value
            End Set
        End Property

        Public Property SECTOR() As String
            Get
                Return _SECTOR
            End Get
            Set(ByVal value As String)
                _SECTOR = value
            End Set
        End Property

        Public Property CLIENTE() As String
            Get
                Return _CLIENTE
            End Get
            Set(ByVal value As String)
                _CLIENTE = value
            End Set
        End Property

        Public Property TIPO_MONTURA() As String
            Get
                Return _TIPO_MONTURA
            End Get
            Set(ByVal value As String)
                _TIPO_MONTURA = value
            End Set
        End Property

        ''' <summary>
        ''' Computed on every read from _CLIENTE; there is no stored SAP form and no setter.
        ''' </summary>
        Public ReadOnly Property CLIENTESAP() As String
            Get
                ' Val reads the leading numeric part, so codes that start with a positive number
                ' are padded. For example, "12345" gives "0000000000" & "12345", whose rightmost
                ' ten characters are "0000012345". A value such as "ABC" or "0" yields 0 and is
                ' returned unchanged. Input longer than ten characters is cut to its rightmost
                ' ten.
                If Val(_CLIENTE) > 0 Then
                    Return Right(StrDup(10, "0") & _CLIENTE, 10)
                Else
                    Return _CLIENTE
                End If
            End Get
        End Property
        Public Property FECHA_OFT() As Date
            Get
                Return _FECHA_OFT
            End Get
            Set(ByVal value As Date)
                _FECHA_OFT = value
                ' Keeps the string form in step with the new date, so FECHA_OFT_SAP reflects this
                ' value right away.
                _FECHA_OFT_SAP = Fecha_a_String(value)
            End Set
        End Property
        Public Property FECHA_OFT_SAP() As String
            Get
                Return _FECHA_OFT_SAP
            End Get
            Set(ByVal value As String)
                ' The string is stored exactly as given, and the Date is then derived from it, so
                ' FECHA_OFT reflects this string's conversion.
                _FECHA_OFT_SAP = value
                _FECHA_OFT = String_a_Fecha(value)
            End Set
        End Property

        Public Property FECHA_NVA() As Date
            Get
                Return _FECHA_NVA
            End Get
            Set(ByVal value As Date)
                ' Same pairing as FECHA_OFT: the Date is stored, and the SAP string is recomputed
                ' from it.
                _FECHA_NVA = value
                _FECHA_NVA_SAP = Fecha_a_String(value)
            End Set
        End Property

        Public Property FECHA_NVA_SAP() As String
            Get
                Return _FECHA_NVA_SAP
            End Get
            Set(ByVal value As String)
                ' The string is stored as given, and FECHA_NVA is rebuilt from it by
                ' String_a_Fecha.
                _FECHA_NVA_SAP = value
                _FECHA_NVA = String_a_Fecha(value)
            End Set
        End Property


        ''' <summary>
        ''' The setter replaces the instance created at construction, so earlier references to the
        ''' old object no longer track this property.
        ''' </summary>
        Public Property oRETURN() As clsBAPIRET1
            Get
                Return _oRETURN
            End Get
            Set(ByVal value As clsBAPIRET1)
                _oRETURN = value
            End Set
        End Property

        ''' <summary>
        ''' This property and the integer properties after it are pass-through accessors with no
        ''' validation or side effects.
        ''' </summary>
        Public Property iLengra() As Integer
            Get
                Return _iLengra
            End Get
            Set(ByVal value As Integer)
                _iLengra = value
            End Set
        End Property

        Public Property iLensup() As Integer
            Get
                Return _iLensup
            End Get
            Set(ByVal value As Integer)
                _iLensup = value
            End Set
        End Property

        Public Property iClaves() As Integer
            Get
                Return _iClaves
            End Get
            Set(ByVal value As Integer)
                _iClaves = value
            End Set
        End Property

        Public Property iLendat() As Integer
            Get
                Return _iLendat
            End Get
            Set(ByVal value As Integer)
                _iLendat = value
            End Set
        End Property

        Public Property iLentra() As Integer
            Get
                Return _iLentra
            End Get
            Set(ByVal value As Integer)
                _iLentra = value
            End Set
        End Property

        Public Property iLentes() As Integer
            Get
                Return _iLentes
            End Get
            Set(ByVal value As Integer)
                _iLentes = value
            End Set
        End Property

        Public Property iSplcab() As Integer
            Get
                Return _iSplcab
            End Get
            Set(ByVal value As Integer)
                _iSplcab = value
            End Set
        End Property

        Public Property iSpldat() As Integer
            Get
                Return _iSpldat
            End Get
            Set(ByVal value As Integer)
                _iSpldat = value
            End Set
        End Property

        Public Property iTracab() As Integer
            Get
                Return _iTracab
            End Get
            Set(ByVal value As Integer)
                _iTracab = value
            End Set
        End Property

        Public Property iValfij() As Integer
            Get
                Return _iValfij
            End Get
            Set(ByVal value As Integer)
                _iValfij = value
            End Set
        End Property

        Public Property iLendia() As Integer
            Get
                Return _iLendia
            End Get
            Set(ByVal value As Integer)
                _iLendia = value
            End Set
        End Property
        ''' <summary>
        ''' Pass-through like the other string properties; nothing in this class reads it.
        ''' </summary>
        Public Property TIPO_LLAMADA() As String
            Get
                Return _TIPO_LLAMADA
            End Get
            Set(ByVal value As String)
                _TIPO_LLAMADA = value
            End Set
        End Property

#End Region

    End Class



End Namespace
