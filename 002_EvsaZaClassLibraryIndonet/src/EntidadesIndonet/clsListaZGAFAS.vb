' Groups the CLIENTE, ORG_VENTA, CANAL_DIST, SECTOR and OFERTA_MB strings with a list of
' Estructuras.clsZGAFAS rows. It also adds CLIENTESAP, a read-only view of CLIENTE that is
' left-padded with zeros to ten characters when it parses as a positive number.
Imports Microsoft.VisualBasic.Conversion

Namespace EntidadesIndonet
    Public Class clsListaZGAFAS
        Private _CLIENTE As String
        Private _ORG_VENTA As String
        Private _CANAL_DIST As String
        Private _SECTOR As String
        Private _OFERTA_MB As String
        ''' <summary>
        ''' The list is created with the object, so listaZGAFAS is never Nothing unless a caller
        ''' assigns Nothing. The getter hands out this same instance, so adding rows to it changes
        ''' this object.
        ''' </summary>
        Private _listaZGAFAS As New List(Of Estructuras.clsZGAFAS)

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
        Public Property OFERTA_MB() As String
            Get
                Return _OFERTA_MB
            End Get
            Set(ByVal value As String)
                _OFERTA_MB = value
            End Set
        End Property
        Public Property listaZGAFAS() As List(Of Estructuras.clsZGAFAS)
            Get
                Return _listaZGAFAS
            End Get
            Set(ByVal value As List(Of Estructuras.clsZGAFAS))
                _listaZGAFAS = value
            End Set
        End Property

        Public ReadOnly Property CLIENTESAP() As String
            Get
                ' Val reads only the leading numeric part of the text. For example, "12345" gives
                ' 12345 and is padded to "0000012345", while "ABC", "" and "0" give 0 and come
                ' back unchanged. A value longer than ten characters keeps only its last ten, so
                ' "123456789012" becomes "3456789012".
                If Val(_CLIENTE) > 0 Then
                    Return Microsoft.VisualBasic.Right(StrDup(10, "0") & _CLIENTE, 10)
                Else
                    Return _CLIENTE
                End If
            End Get
        End Property
    End Class
End Namespace
