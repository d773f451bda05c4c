' Holds only MARCA, ZMONTURA_T and ERDAT, three String properties that clsZFORMAS_CTE also has, as
' plain wrappers. The empty constructor leaves all three as Nothing.
Namespace Estructuras
Public Class clsZFORMAS_CTE_LIST
    Private _MARCA As String
    Public Property MARCA As String
        Get
            Return _MARCA
        End Get
        Set(ByVal value As String)
            _MARCA = value
        End Set
    End Property
    Private _ZMONTURA_T As String
    Public Property ZMONTURA_T As String
        Get
            Return _ZMONTURA_T
        End Get
        Set(ByVal value As String)
            _ZMONTURA_T = value
        End Set
    End Property
    Private _ERDAT As String
    Public Property ERDAT As String
        Get
            Return _ERDAT
        End Get
        Set(ByVal value As String)
            _ERDAT = value
        End Set
    End Property
    Public Sub New()

    End Sub
End Class
End Namespace
