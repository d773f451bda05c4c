' Holds the search criteria for an order listing together with the result lists that come back for
' them, and acts as a bindable model for a search screen. Most text filters raise change
' notifications so bound controls refresh, but KUNNR, VKORG, VTWEG, SPART, VBELN, LASTN,
' CAMPO_ORDEN and ORDENACION do not. The received-date filters come as two mutually exclusive
' groups: writing a non-empty value into one group clears the other through the property setters,
' which call one another. The two result lists start empty rather than Nothing.
Imports EvsaZa.ClassLibraryIndonet.Estructuras
Imports EvsaZa.ClassLibraryIndonet.EntidadesIndonet

Namespace EntidadesIndonet
Public Class clsPedidosLista
    Inherits Bindable

    Private _KUNNR As String
    Private _VKORG As String
    Private _VTWEG As String
    Private _SPART As String
    Private _VBELN As String
    Private _REFCLI As String
    Private _PROD As String
    Private _FECHA_REC_LOW As String
    Private _FECHA_REC_HI As String
    Private _FECHA_REC1_LOW As String
    Private _FECHA_REC1_HI As String
    Private _FECHA_REC2_LOW As String
    Private _FECHA_REC2_HI As String
    Private _GRABADO As String
    Private _LASTN As Integer
    Private _CAMPO_ORDEN As String
    Private _ORDENACION As String
    ''' <summary>
    ''' Created empty here so a view that binds before any search has run sees an empty list, not
    ''' Nothing.
    ''' </summary>
    Private _listLISTAPEDIDOS As New List(Of clsZLISTPEDIDOS)
    Private _listLISTARUTAPEDIDOS As New List(Of clsZRUTAPEDIDOS)
    Private _esfera As String
    Private _cilindro As String
    Private _adicion As String
    ''' <summary>
    ''' Starts False, so before the screen changes it the listing is not marked as covering every
    ''' requester.
    ''' </summary>
    Private _TodosLosSolicitantes As Boolean = False

#Region "Propiedades"
    ' ++++++++++++++++++++++++++++
    Public Property KUNNR As String
        Set(value As String)
            ' No change notification is raised, and the derived CLIENTESAP is not re-announced
            ' either, so a bound view only sees new values when it re-reads them.
            _KUNNR = value
        End Set
        Get
            Return _KUNNR
        End Get
    End Property

    ' ++++++++++++++++++++++++++++
    Public ReadOnly Property CLIENTESAP As String
        Get
            ' Val reads the leading digits, so "4711" gives 4711 and is padded, while non-numeric
            ' text, "0", an empty string or Nothing all give 0 and are returned unchanged.
            If Val(_KUNNR) > 0 Then
                ' Left-pads with zeros to exactly ten characters, e.g. "4711" becomes
                ' "0000004711"; Right also keeps only the last ten characters, so a twelve-digit
                ' value loses its first two digits.
                Return Right(StrDup(10, "0") & _KUNNR, 10)
            Else
                Return _KUNNR
            End If
        End Get
    End Property


    ' ++++++++++++++++++++++++++++
    Public Property VKORG As String
        Set(value As String)
            _VKORG = value
        End Set
        Get
            Return _VKORG
        End Get
    End Property

    ' ++++++++++++++++++++++++++++
    Public Property VTWEG As String
        Set(value As String)
            _VTWEG = value
        End Set
        Get
            Return _VTWEG
        End Get
    End Property

    ' ++++++++++++++++++++++++++++
    Public Property SPART As String
        Set(value As String)
            _SPART = value
        End Set
        Get
            Return _SPART
        End Get
    End Property

    ' ++++++++++++++++++++++++++++
    Public Property VBELN As String
        Set(value As String)
            _VBELN = value
        End Set
        Get
            Return _VBELN
        End Get
    End Property

    ' ++++++++++++++++++++++++++++
    Public Property REFCLI As String
        Set(value As String)
            _REFCLI = value
            OnPropertyChanged("REFCLI")
        End Set
        Get
            Return _REFCLI
        End Get
    End Property

    ' ++++++++++++++++++++++++++++
    Public Property PROD As String
        Set(value As String)
            _PROD = value
            OnPropertyChanged("PROD")
        End Set
        Get
            Return _PROD
        End Get
    End Property


    ' ++++++++++++++++++++++++++++
    Public Property FECHA_REC_LOW As String
        Set(value As String)
            _FECHA_REC_LOW = value
            OnPropertyChanged("FECHA_REC_LOW")
        End Set
        Get
            Return _FECHA_REC_LOW
        End Get
    End Property

    Public Property FECHA_REC_HI As String
        Set(value As String)
            _FECHA_REC_HI = value
            OnPropertyChanged("FECHA_REC_HI")
        End Set
        Get
            Return _FECHA_REC_HI
        End Get
    End Property

    Public Property FECHA_REC1_LOW As String
        Set(value As String)
            _FECHA_REC1_LOW = value
            OnPropertyChanged("FECHA_REC1_LOW")
        End Set
        Get
            Return _FECHA_REC1_LOW
        End Get
    End Property
    ''' <summary>
    ''' Setting the upper bound of the first date group also sets its lower bound to the same value,
    ''' so this group filters a single day rather than a range.
    ''' </summary>
    Public Property FECHA_REC1_HI As String
        Set(value As String)
            ' Both Nothing and "" take the clearing branch, so an empty string is stored as
            ' Nothing rather than kept.
            If Not String.IsNullOrEmpty(value) Then
                _FECHA_REC1_HI = value
                FECHA_REC1_LOW = value
                ' Goes through the group-2 setters with Nothing, whose else branches only clear
                ' their own field, so clearing does not cascade back here.
                FECHA_REC2_HI = Nothing
                FECHA_REC2_LOW = Nothing
            Else
                _FECHA_REC1_HI = Nothing
                FECHA_REC1_LOW = Nothing
            End If
            OnPropertyChanged("FECHA_REC1_HI")
        End Set
        Get
            Return _FECHA_REC1_HI
        End Get
    End Property

    ''' <summary>
    ''' Paired with FECHA_REC2_HI to give a range; whichever bound is set first is copied into the
    ''' other if it is still Nothing, so a single entry yields a one-day range until the second
    ''' bound is set.
    ''' </summary>
    Public Property FECHA_REC2_LOW As String
        Set(value As String)
            If Not String.IsNullOrEmpty(value) Then
                ' The field is stored before the FECHA_REC2_HI setter is called, so that setter
                ' sees a non-Nothing lower bound and does not write back into this property.
                _FECHA_REC2_LOW = value
                If FECHA_REC2_HI Is Nothing Then
                    FECHA_REC2_HI = value
                End If
                ' Any non-empty group-2 value wipes group 1, keeping only one date filter active
                ' at a time.
                FECHA_REC1_HI = Nothing
                FECHA_REC1_LOW = Nothing
            Else
                _FECHA_REC2_LOW = Nothing
            End If
            OnPropertyChanged("FECHA_REC2_LOW")
        End Set
        Get
            Return _FECHA_REC2_LOW
        End Get
    End Property
    ''' <summary>
    ''' Mirror of FECHA_REC2_LOW: a non-empty value fills a missing lower bound and clears both
    ''' group-1 dates; an empty value clears only this bound.
    ''' </summary>
    Public Property FECHA_REC2_HI As String
        Set(value As String)
            If Not String.IsNullOrEmpty(value) Then
                _FECHA_REC2_HI = value
                ' The check is on Nothing, not on empty text, which is safe here because the
                ' setters never store "" for these dates.
                If FECHA_REC2_LOW Is Nothing Then
                    FECHA_REC2_LOW = value
                End If
                FECHA_REC1_HI = Nothing
                FECHA_REC1_LOW = Nothing
            Else
                _FECHA_REC2_HI = Nothing
            End If
            OnPropertyChanged("FECHA_REC2_HI")
        End Set
        Get
            Return _FECHA_REC2_HI
        End Get
    End Property

    ' ++++++++++++++++++++++++++++
    Public Property GRABADO As String
        Set(value As String)
            _GRABADO = value
            OnPropertyChanged("GRABADO")
        End Set
        Get
            Return _GRABADO
        End Get
    End Property

    ' ++++++++++++++++++++++++++++
    Public Property LASTN As Integer
        Set(value As Integer)
            ' Integer, so it starts at 0 until assigned; like the ordering fields below it raises
            ' no change notification.
            _LASTN = value
        End Set
        Get
            Return _LASTN
        End Get
    End Property

    ' ++++++++++++++++++++++++++++
    Public Property CAMPO_ORDEN As String
        Set(value As String)
            _CAMPO_ORDEN = value
        End Set
        Get
            Return _CAMPO_ORDEN
        End Get
    End Property

    ' ++++++++++++++++++++++++++++
    Public Property ORDENACION As String
        Set(value As String)
            _ORDENACION = value
        End Set
        Get
            Return _ORDENACION
        End Get
    End Property

    ' ++++++++++++++++++++++++++++
    Public Property oRETURN As New clsBAPIRET1

    ' ++++++++++++++++++++++++++++
    Public Property listLISTAPEDIDOS As List(Of clsZLISTPEDIDOS)
        Set(value As List(Of clsZLISTPEDIDOS))
            ' Replaces the whole list and notifies; adding items to the existing list instead
            ' raises no notification from this class.
            _listLISTAPEDIDOS = value
            OnPropertyChanged("listLISTAPEDIDOS")
        End Set
        Get
            Return _listLISTAPEDIDOS
        End Get
    End Property

    ''' <summary>Pedidos filtrados, expedidos donde seguir el proceso con la referencia clienteordered</summary>
    Public Property listLISTARUTAPEDIDOS As List(Of clsZRUTAPEDIDOS)
        Set(value As List(Of clsZRUTAPEDIDOS))
            _listLISTARUTAPEDIDOS = value
            OnPropertyChanged("listLISTARUTAPEDIDOS")
        End Set
        Get
            Return _listLISTARUTAPEDIDOS
        End Get
    End Property


    ''' <summary>No va a BAPI de llamada, sólo le sirve a la pantalla para precargar los parámetros de búsqueda </summary>
    Public Property esfera As String
        Set(value As String)
            ' Only kept for the screen, so changes here do not alter the other filter fields.
            _esfera = value
            OnPropertyChanged("esfera")
        End Set
        Get
            Return _esfera
        End Get
    End Property

    ''' <summary>No va a BAPI de llamada, sólo le sirve a la pantalla para precargar los parámetros de búsqueda </summary>
    Public Property cilindro As String
        Set(value As String)
            _cilindro = value
            OnPropertyChanged("cilindro")
        End Set
        Get
            Return _cilindro
        End Get
    End Property

    ''' <summary>No va a BAPI de llamada, sólo le sirve a la pantalla para precargar los parámetros de búsqueda </summary>
    Public Property adicion As String
        Set(value As String)
            _adicion = value
            OnPropertyChanged("adicion")
        End Set
        Get
            Return _adicion
        End Get
    End Property


    ''' <summary>
    ''' Sirve a la pantalla para mostrar si ha cambiado la opción de 'sólo mis pedidos'
    ''' </summary>
    Public Property TodosLosSolicitantes As Boolean
        Set(value As Boolean)
            ' Notifies on every assignment, including when the value is unchanged.
            _TodosLosSolicitantes = value
            OnPropertyChanged("TodosLosSolicitantes")
        End Set
        Get
            Return _TodosLosSolicitantes
        End Get
    End Property
#End Region


End Class
End Namespace
