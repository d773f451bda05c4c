' Gathers several groups of data. There are the selection strings ORG_VENTA, CANAL_DIST, SECTOR,
' CLIENTE, TIPO_MONTURA and TIPO_LLAMADA, two dates each kept in both Date and string form, an
' Estructuras.clsBAPIRET1 return record, and thirteen lists of Estructuras row types. Each date
' setter rewrites its partner through Modulos.Utilidades, which keeps the date pairs in step.
' Oferta_INIT sets default selection values, dates and a blank return record. It leaves the lists
' and the public fields untouched, so a reused instance keeps its earlier rows.
Imports Microsoft.VisualBasic.Conversion
Imports System.Collections.Generic

Namespace EntidadesIndonet
    Public Class clsOferta
        Private _ORG_VENTA As String
        Private _CANAL_DIST As String
        Private _SECTOR As String
        Private _CLIENTE As String
        Private _TIPO_MONTURA As String
        Private _FECHA_OFT As Date
        Private _FECHA_OFT_SAP As String
        Private _FECHA_NVA As Date
        Private _FECHA_NVA_SAP As String
        Private _TIPO_LLAMADA As String
        ''' <summary>
        ''' _oRETURN is created with the object, and Oferta_INIT writes into this same instance
        ''' field by field. If a caller sets oRETURN to Nothing, a later Oferta_INIT call throws a
        ''' NullReferenceException.
        ''' </summary>
        Private _oRETURN As New Estructuras.clsBAPIRET1
        ''' <summary>
        ''' Every list starts empty, and each getter hands back the stored instance, so callers fill
        ''' a list by adding to what its getter returns. Each setter replaces the whole reference.
        ''' </summary>
        Private _listOFT_LENTES As New List(Of Estructuras.clsZOFT_INET_LENTES)
        Private _listOFT_LENGRA As New List(Of Estructuras.clsZOFT_INET_LENGRA)
        Private _listOFT_LENDIA As New List(Of Estructuras.clsZOFT_INET_LENDIA)
        Private _listOFT_CLAVES As New List(Of Estructuras.clsZOFT_INET_CLAVES)

        Private _listOFT_LENTRA As New List(Of Estructuras.clsZOFT_INET_LENTRA)
        Private _listOFT_LENSUP As New List(Of Estructuras.clsZOFT_INET_LENSUP)
        Private _listOFT_LENDAT As New List(Of Estructuras.clsZOFT_INET_LENDAT)
        Private _listOFT_TRACAB As New List(Of Estructuras.clsZOFT_INET_TRACAB)
        Private _listOFT_SPLCAB As New List(Of Estructuras.clsZOFT_INET_SPLCAB)
        Private _listOFT_SPLDAT As New List(Of Estructuras.clsZOFT_INET_SPLDAT)
        Private _listOFT_VALFIJ As New List(Of Estructuras.clsZOFT_INET_VALFIJ)
        Private _listMARCAS As New List(Of Estructuras.clsZES_INET_MARCAS)
        Private _listFORMAS As New List(Of Estructuras.clsZFORMAS)

        ''' <summary>
        ''' oObjeto, sClaveRegistroWS, sIPWS and bDescargaEsPrioritaria are public fields, not
        ''' properties, and Oferta_INIT does not reset any of them.
        ''' </summary>
        Public oObjeto As Object

        Public sClaveRegistroWS As String = ""
        Public sIPWS As String = ""
        Public bDescargaEsPrioritaria As Boolean = False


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
        ''' CLIENTESAP zero-pads a positive numeric CLIENTE to ten characters; for example, "4711"
        ''' gives "0000004711". After Oferta_INIT sets CLIENTE to "", Val gives 0 and CLIENTESAP
        ''' returns "".
        ''' </summary>
        Public ReadOnly Property CLIENTESAP() As String
            Get
                If Val(_CLIENTE) > 0 Then
                    Return Microsoft.VisualBasic.Right(StrDup(10, "0") & _CLIENTE, 10)
                Else
                    Return _CLIENTE
                End If
            End Get
        End Property

        ''' <summary>
        ''' Setting FECHA_OFT also rewrites _FECHA_OFT_SAP through Fecha_a_String, so the Date and
        ''' its string form change together. The partner field is written directly rather than
        ''' through the FECHA_OFT_SAP setter, which keeps the two setters from calling each other
        ''' endlessly.
        ''' </summary>
        Public Property FECHA_OFT() As Date
            Get
                Return _FECHA_OFT
            End Get
            Set(ByVal value As Date)
                _FECHA_OFT = value
                _FECHA_OFT_SAP = Modulos.Utilidades.Fecha_a_String(value)
            End Set
        End Property

        ''' <summary>
        ''' This is the reverse direction: assigning a string rebuilds _FECHA_OFT through
        ''' String_a_Fecha, so whatever that helper returns for the given text becomes the Date
        ''' value.
        ''' </summary>
        Public Property FECHA_OFT_SAP() As String
            Get
                Return _FECHA_OFT_SAP
            End Get
            Set(ByVal value As String)
                _FECHA_OFT_SAP = value
                _FECHA_OFT = Modulos.Utilidades.String_a_Fecha(value)
            End Set
        End Property

        ''' <summary>
        ''' FECHA_NVA and FECHA_NVA_SAP use the same two-way pairing and the same helpers as the
        ''' FECHA_OFT pair.
        ''' </summary>
        Public Property FECHA_NVA() As Date
            Get
                Return _FECHA_NVA
            End Get
            Set(ByVal value As Date)
                _FECHA_NVA = value
                _FECHA_NVA_SAP = Modulos.Utilidades.Fecha_a_String(value)
            End Set
        End Property

        Public Property FECHA_NVA_SAP() As String
            Get
                Return _FECHA_NVA_SAP
            End Get
            Set(ByVal value As String)
                _FECHA_NVA_SAP = value
                _FECHA_NVA = Modulos.Utilidades.String_a_Fecha(value)
            End Set
        End Property


        Public Property oRETURN() As Estructuras.clsBAPIRET1
            Get
                Return _oRETURN
            End Get
            Set(ByVal value As Estructuras.clsBAPIRET1)
                _oRETURN = value
            End Set
        End Property


        Public Property listOFT_LENTES() As List(Of Estructuras.clsZOFT_INET_LENTES)
            Get
                Return _listOFT_LENTES
            End Get
            Set(ByVal value As List(Of Estructuras.clsZOFT_INET_LENTES))
                _listOFT_LENTES = value
            End Set
        End Property

        Public Property listOFT_LENGRA() As List(Of Estructuras.clsZOFT_INET_LENGRA)
            Get
                Return _listOFT_LENGRA
            End Get
            Set(ByVal value As List(Of Estructuras.clsZOFT_INET_LENGRA))
                _listOFT_LENGRA = value
            End Set
        End Property

        Public Property listOFT_LENDIA() As List(Of Estructuras.clsZOFT_INET_LENDIA)
            Get
                Return _listOFT_LENDIA
            End Get
            Set(ByVal value As List(Of Estructuras.clsZOFT_INET_LENDIA))
                _listOFT_LENDIA = value
            End Set
        End Property


        Public Property listOFT_CLAVES() As List(Of Estructuras.clsZOFT_INET_CLAVES)
            Get
                Return _listOFT_CLAVES
            End Get
            Set(ByVal value As List(Of Estructuras.clsZOFT_INET_CLAVES))
                _listOFT_CLAVES = value
            End Set
        End Property


        Public Property listOFT_LENTRA() As List(Of Estructuras.clsZOFT_INET_LENTRA)
            Get
                Return _listOFT_LENTRA
            End Get
            Set(ByVal value As List(Of Estructuras.clsZOFT_INET_LENTRA))
                _listOFT_LENTRA = value
            End Set
        End Property

        Public Property listOFT_LENSUP() As List(Of Estructuras.clsZOFT_INET_LENSUP)
            Get
                Return _listOFT_LENSUP
            End Get
            Set(ByVal value As List(Of Estructuras.clsZOFT_INET_LENSUP))
                _listOFT_LENSUP = value
            End Set
        End Property

        Public Property listOFT_LENDAT() As List(Of Estructuras.clsZOFT_INET_LENDAT)
            Get
                Return _listOFT_LENDAT
            End Get
            Set(ByVal value As List(Of Estructuras.clsZOFT_INET_LENDAT))
                _listOFT_LENDAT = value
            End Set
        End Property


        Public Property listOFT_TRACAB() As List(Of Estructuras.clsZOFT_INET_TRACAB)
            Get
                Return _listOFT_TRACAB
            End Get
            Set(ByVal value As List(Of Estructuras.clsZOFT_INET_TRACAB))
                _listOFT_TRACAB = value
            End Set
        End Property

        Public Property listOFT_SPLCAB() As List(Of Estructuras.clsZOFT_INET_SPLCAB)
            Get
                Return _listOFT_SPLCAB
            End Get
            Set(ByVal value As List(Of Estructuras.clsZOFT_INET_SPLCAB))
                _listOFT_SPLCAB = value
            End Set
        End Property


        Public Property listOFT_SPLDAT() As List(Of Estructuras.clsZOFT_INET_SPLDAT)
            Get
                Return _listOFT_SPLDAT
            End Get
            Set(ByVal value As List(Of Estructuras.clsZOFT_INET_SPLDAT))
                _listOFT_SPLDAT = value
            End Set
        End Property

        Public Property listOFT_VALFIJ() As List(Of Estructuras.clsZOFT_INET_VALFIJ)
            Get
                Return _listOFT_VALFIJ
            End Get
            Set(ByVal value As List(Of Estructuras.clsZOFT_INET_VALFIJ))
                _listOFT_VALFIJ = value
            End Set
        End Property

        Public Property listMARCAS() As List(Of Estructuras.clsZES_INET_MARCAS)
            Get
                Return _listMARCAS
            End Get
            Set(ByVal value As List(Of Estructuras.clsZES_INET_MARCAS))
                _listMARCAS = value
            End Set
        End Property

        Public Property listFORMAS() As List(Of Estructuras.clsZFORMAS)
            Get
                Return _listFORMAS
            End Get
            Set(ByVal value As List(Of Estructuras.clsZFORMAS))
                _listFORMAS = value
            End Set
        End Property

        ''' <summary>
        ''' TIPO_LLAMADA is a plain string that affects no other field here; Oferta_INIT blanks it.
        ''' </summary>
        Public Property TIPO_LLAMADA() As String
            Get
                Return _TIPO_LLAMADA
            End Get
            Set(ByVal value As String)
                _TIPO_LLAMADA = value
            End Set
        End Property


        ''' <summary>
        ''' Resets the object's defaults in place. Each date is assigned twice, first as a Date and
        ''' then as a string. Because every date setter rewrites its partner, the final
        ''' FECHA_OFT_SAP = "" and FECHA_NVA_SAP = "" assignments decide both the Date and the
        ''' string fields, so reordering these lines changes the outcome.
        ''' </summary>
        Public Sub Oferta_INIT()
            ' The three selection codes are fixed literals assigned on every call, replacing
            ' whatever a caller set before.
            Me.ORG_VENTA = "0803"
            Me.CANAL_DIST = "06"
            Me.SECTOR = "03"
            Me.TIPO_MONTURA = ""
            Me.TIPO_LLAMADA = ""
            Me.FECHA_OFT = Date.Today
            Me.FECHA_OFT_SAP = ""
            Me.FECHA_NVA = Date.Today
            Me.FECHA_NVA_SAP = ""
            ' The return record is cleared field by field on the existing object rather than
            ' replaced. Any other reference to the same clsBAPIRET1 therefore sees the blank
            ' values too.
            Me.oRETURN.CODE = 0
            Me.oRETURN.ID = ""
            Me.oRETURN.LOG_MSG_NO = 0
            Me.oRETURN.LOG_NO = ""
            Me.oRETURN.MESSAGE = ""
            Me.oRETURN.MESSAGE_V1 = ""
            Me.oRETURN.MESSAGE_V2 = ""
            Me.oRETURN.MESSAGE_V3 = ""
            Me.oRETURN.MESSAGE_V4 = ""
            Me.oRETURN.NUMBER = 0
            Me.oRETURN.TYPE = ""
            ' CLIENTE is reset last, through its property. The lists are left as they are, so
            ' clear them separately when reusing an instance.
            Me.CLIENTE = ""
        End Sub

    End Class
End Namespace
