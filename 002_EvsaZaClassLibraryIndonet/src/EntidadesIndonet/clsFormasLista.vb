' Pairs a CLIENTE code with two result lists, of clsZFORMAS_CTE_LIST and clsZFORMAS_CTE rows, both
' created empty for each instance, and derives CLIENTESAP the same way clsForma does.
Imports EvsaZa.ClassLibraryIndonet.Estructuras

Namespace EntidadesIndonet
Public Class clsFormasLista


#Region "Campos"
    Private _CLIENTE As String
    ''' <summary>
    ''' Each list is a new instance, so two objects share a list only if a caller assigns the same
    ''' one to both.
    ''' </summary>
    Private _listFORMAS_CTE_LIST As New List(Of clsZFORMAS_CTE_LIST)
    Private _listFORMAS_CTE As New List(Of clsZFORMAS_CTE)

#End Region
#Region "Propiedades"
    Public Property CLIENTE() As String
        Get
            Return _CLIENTE
        End Get
        Set(ByVal Value As String)
            _CLIENTE = Value
        End Set
    End Property
    Public Property listFORMAS_CTE_LIST() As List(Of clsZFORMAS_CTE_LIST)
        Get
            Return _listFORMAS_CTE_LIST
        End Get
        Set(ByVal Value As List(Of clsZFORMAS_CTE_LIST))
            _listFORMAS_CTE_LIST = Value
        End Set
    End Property
    Public Property listFORMAS_CTE() As List(Of clsZFORMAS_CTE)
        Get
            Return _listFORMAS_CTE
        End Get
        Set(ByVal Value As List(Of clsZFORMAS_CTE))
            _listFORMAS_CTE = Value
        End Set
    End Property
#End Region
#Region "Propiedades de sólo Lectura"
    ''' <summary>
    ''' A CLIENTE of "321" gives "0000000321"; a value whose Val is zero or negative, such as "X1",
    ''' is returned as stored.
    ''' </summary>
    ReadOnly Property CLIENTESAP() As String
        Get
            If Val(_CLIENTE) > 0 Then
                Return Right(StrDup(10, "0") & _CLIENTE, 10)
            Else
                Return _CLIENTE
            End If
        End Get
    End Property

#End Region
End Class
End Namespace
