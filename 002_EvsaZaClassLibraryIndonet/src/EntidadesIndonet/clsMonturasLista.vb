' Holds CLIENTE, ORG_VENTA, CANAL_DIST, SECTOR and TIPO_MONTURA as plain strings, alongside a list
' of Estructuras.clsZES_INET_MARCAS rows. CLIENTESAP gives the ten-character, zero-padded form of
' CLIENTE, using the same rule as clsListaZGAFAS.
Imports Microsoft.VisualBasic.Conversion
Namespace EntidadesIndonet
    Public Class clsMonturasLista
        Private _CLIENTE As String
        Private _ORG_VENTA As String
        Private _CANAL_DIST As String
        Private _SECTOR As String
        Private _TIPO_MONTURA As String

        ''' <summary>
        ''' _listMARCAS starts as an empty list, so callers can add to listMARCAS straight away. The
        ''' getter returns this instance, not a copy, and the setter swaps the whole reference.
        ''' </summary>
        Private _listMARCAS As New List(Of Estructuras.clsZES_INET_MARCAS)

        Public Property CLIENTE() As String
            Get
                Return _CLIENTE
            End Get
            Set(ByVal value As String)
                _CLIENTE = value
            End Set
        End Property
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
        Public Property TIPO_MONTURA() As String
            Get
                Return _TIPO_MONTURA
            End Get
            Set(ByVal value As String)
                _TIPO_MONTURA = value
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

        Public ReadOnly Property CLIENTESAP() As String
            Get
                ' Padding applies only when Val finds a positive leading number. For example,
                ' "00789" gives "0000000789", "-5" stays "-5", and "12AB" counts as 12 and becomes
                ' "00000012AB".
                If Val(_CLIENTE) > 0 Then
                    Return Microsoft.VisualBasic.Right(StrDup(10, "0") & _CLIENTE, 10)
                Else
                    Return _CLIENTE
                End If
            End Get
        End Property

    End Class
End Namespace
