' A Bindable object that carries the VKORG and VTWEG strings and three lists of Estructuras rows:
' clsZES_IT_MOT_DEVOL, clsZUNL_INET_CLSDEV and clsZUNL_INET_GARANT. Replacing any of the three
' lists calls OnPropertyChanged with that list's property name, while setting VKORG or VTWEG does
' not.
Imports System.ComponentModel

Namespace EntidadesIndonet
    Public Class clsMotivosLista
        Inherits Bindable

        Private _VKORG As String
        Private _VTWEG As String
        ''' <summary>
        ''' All three lists start empty rather than Nothing. List(Of T) raises no events of its own,
        ''' so adding or removing rows in place announces nothing; only assigning a new list through
        ''' the setter does.
        ''' </summary>
        Private _listLISTAMOTIVOS As New List(Of Estructuras.clsZES_IT_MOT_DEVOL)
        Private _listLISTACLASIFICACION As New List(Of Estructuras.clsZUNL_INET_CLSDEV)
        Private _listLISTAGARANTIA As New List(Of Estructuras.clsZUNL_INET_GARANT)

        Public Property VKORG() As String
            Get
                Return _VKORG
            End Get
            Set(ByVal value As String)
                _VKORG = value
            End Set
        End Property

        Public Property VTWEG() As String
            Get
                Return _VTWEG
            End Get
            Set(ByVal value As String)
                _VTWEG = value
            End Set
        End Property

        Public Property listLISTAMOTIVOS() As List(Of Estructuras.clsZES_IT_MOT_DEVOL)
            Get
                Return _listLISTAMOTIVOS
            End Get
            Set(ByVal value As List(Of Estructuras.clsZES_IT_MOT_DEVOL))
                _listLISTAMOTIVOS = value
                ' The field is assigned before the notification, so handlers read the new list.
                ' The literal has to match the property name if either is renamed.
                OnPropertyChanged("listLISTAMOTIVOS")
            End Set
        End Property

        Public Property listLISTACLASIFICACION() As List(Of Estructuras.clsZUNL_INET_CLSDEV)
            Get
                Return _listLISTACLASIFICACION
            End Get
            Set(ByVal value As List(Of Estructuras.clsZUNL_INET_CLSDEV))
                _listLISTACLASIFICACION = value
                OnPropertyChanged("listLISTACLASIFICACION")
            End Set
        End Property


        Public Property listLISTAGARANTIA() As List(Of Estructuras.clsZUNL_INET_GARANT)
            Get
                Return _listLISTAGARANTIA
            End Get
            Set(ByVal value As List(Of Estructuras.clsZUNL_INET_GARANT))
                _listLISTAGARANTIA = value
                OnPropertyChanged("listLISTAGARANTIA")
            End Set
        End Property

    End Class
End Namespace
