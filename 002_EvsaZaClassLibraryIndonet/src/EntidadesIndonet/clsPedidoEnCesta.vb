Imports EvsaZa.ClassLibraryIndonet.Estructuras

Namespace EntidadesIndonet
''' <summary>
''' A basket order with its two calculation steps, its warning state, and the flags that decide
''' whether the SERVICIO checkbox is shown.
''' </summary>
Public Class clsPedidoEnCesta
    Inherits Bindable

    ' Hemos borrado los array para usar las propiedades visibles para que aparezcan en la vista
    ' las redy-only (bind one way)
    ' 0 -> OD / 1-> OI
    Public Property SERVICIO As Boolean
        Set(value As Boolean)
            _SERVICIO = value
            OnPropertyChanged("SERVICIO")
        End Set
        Get
            Return _SERVICIO
        End Get
    End Property
    Private _SERVICIO As Boolean
    Public Property pedido As clsPedido
        Set(value As clsPedido)
            _pedido = value
            OnPropertyChanged("pedido")
        End Set
        Get
            Return _pedido
        End Get
    End Property
    Private _pedido As clsPedido

    ' T O K E N  --   V A L O R   D E L   P E D I D O  EN  C E S T A


    Public Property TOKEN As String
        Set(value As String)
            _TOKEN = value
            OnPropertyChanged("TOKEN")
        End Set
        Get
            Return _TOKEN
        End Get
    End Property
    ''' <summary>
    ''' Starts as an empty string, not Nothing.
    ''' </summary>
    Private _TOKEN As String = ""

    Public Property oRETURN As clsBAPIRET1
        Set(value As clsBAPIRET1)
            _oRETURN = value
            OnPropertyChanged("oRETURN")
        End Set
        Get
            Return _oRETURN
        End Get
    End Property
    Private _oRETURN As clsBAPIRET1

    ''' <summary>Indica si ya ha pasado por el paso1 </summary>
    Public Property bPaso1Calculado As Boolean
        Get
            Return _bPaso1Calculado
        End Get
        Set(ByVal value As Boolean)
            _bPaso1Calculado = value
            Me.OnPropertyChanged("bPaso1Calculado")
        End Set
    End Property
    Private _bPaso1Calculado As Boolean
    ''' <summary>Indica si ya ha pasado por el paso2. 
    ''' </summary>
    Public Property bPaso2Calculado As Boolean
        Get
            Return _bPaso2Calculado
        End Get
        Set(ByVal value As Boolean)
            _bPaso2Calculado = value
            Me.OnPropertyChanged("bPaso2Calculado")
        End Set
    End Property
    Private _bPaso2Calculado As Boolean

    ''' <summary>
    ''' Plain auto-property, so it raises no change notice.
    ''' </summary>
    Public Property horaLanzamiento As String

    Public Property DescripcionOD As String
        Set(value As String)
            _DescripcionOD = value
            Me.OnPropertyChanged("DescripcionOD")
        End Set
        Get
            Return _DescripcionOD
        End Get
    End Property
    Private _DescripcionOD As String

    Public Property DescripcionOI As String
        Set(value As String)
            _DescripcionOI = value
            Me.OnPropertyChanged("DescripcionOI")
        End Set
        Get
            Return _DescripcionOI
        End Get
    End Property
    Private _DescripcionOI As String

    Public Property DescripcionPedido As String
        Get
            ' Rebuilt on every read from DescripcionOD, DescripcionOI and one line per clip
            ' numbered from 1; two clips add lines "CLIP#1:..." and "CLIP#2:...". Changing OD or
            ' OI raises no DescripcionPedido notice.
            Dim l_str As String = vbCrLf
            Dim nContadorClip As Integer = 0
            ' pedido must be set, or reading this property throws NullReferenceException.
            For Each oClipPedido As clsClip In pedido.ListaClipsPedido
                nContadorClip = nContadorClip + 1
                ' 2018-06-19 Cambio publicado
                l_str &= "CLIP#" & nContadorClip.ToString & ":" & oClipPedido.codigoEAN & " " & oClipPedido.marca & " " & oClipPedido.modelo & " " & oClipPedido.cantidad & vbCrLf
            Next
            Return _DescripcionOD & vbCrLf & _DescripcionOI & l_str
        End Get
        Set(value As String)
            _DescripcionPedido = value
            Me.OnPropertyChanged("DescripcionPedido")
        End Set
    End Property
    Private _DescripcionPedido As String

    Public Property EnCalculo As Boolean
        Set(value As Boolean)
            _EnCalculo = value
            ' 2018-02-23 Hasta que acabe de calcular no dejamos cambiar el servicio
            _verCheckBoxSERVICIO = Not _EnCalculo AndAlso Not _enviadoEnPaso2
            OnPropertyChanged("EnCalculo")
            OnPropertyChanged("verCheckBoxSERVICIO")
        End Set
        Get
            Return _EnCalculo
        End Get
    End Property
    Private _EnCalculo As Boolean

    ''' <summary>
    ''' Hay mensaje de aviso, hay que mostrarlo en el botón
    ''' </summary>
    Public Property TieneAvisos As Boolean
        Set(value As Boolean)
            _TieneAvisos = value
            OnPropertyChanged("TieneAvisos")
        End Set
        Get
            Return _TieneAvisos
        End Get
    End Property
    Private _TieneAvisos As Boolean

    Public Property listDESTINATARIOS As List(Of clsZES_DEST_MCIA)
        Set(value As List(Of clsZES_DEST_MCIA))
            _listDESTINATARIOS = value
            OnPropertyChanged("listDESTINATARIOS")
        End Set
        Get
            Return _listDESTINATARIOS
        End Get
    End Property
    Private _listDESTINATARIOS As List(Of clsZES_DEST_MCIA)

    ''' <summary>
    ''' Determina el nombre del panel de aviso que nos va a salir.
    ''' Por ejemplo para el aviso de Pasarela de Pago, en la cabecera aparecer el link correspondiente
    ''' tipoAviso='SERVINET109', significará que en la cabecera se presentará el link de la pasarela de pago.
    ''' </summary>
    Public Property tipoAviso As String
        Set(value As String)
            _tipoAviso = value
            OnPropertyChanged("tipoAviso")
        End Set
        Get
            Return _tipoAviso
        End Get
    End Property
    Private _tipoAviso As String

    Public Property enviadoEnPaso2 As Boolean
        Set(value As Boolean)
            _enviadoEnPaso2 = value
            ' Only ever hides the checkbox; setting False leaves it as it was.
            If _enviadoEnPaso2 Then
                _verCheckBoxSERVICIO = False
                OnPropertyChanged("verCheckBoxSERVICIO")
            End If
            OnPropertyChanged("enviadoEnPaso2")
        End Set
        Get
            Return _enviadoEnPaso2
        End Get
    End Property
    Private _enviadoEnPaso2 As Boolean

    Public Property verCheckBoxSERVICIO As Boolean
        Set(value As Boolean)
            _verCheckBoxSERVICIO = value
            OnPropertyChanged("verCheckBoxSERVICIO")
        End Set
        Get
            Return _verCheckBoxSERVICIO
        End Get
    End Property
    Private _verCheckBoxSERVICIO As Boolean

End Class
End Namespace
