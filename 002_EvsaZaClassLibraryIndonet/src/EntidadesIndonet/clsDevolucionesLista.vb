' Holds the filter values for a list query (KUNNR, the VKORG/VTWEG/SPART codes, VBELN, OFEDEV,
' three date pairs, ESTADO, sort field and direction) together with a clsBAPIRET1 result and a
' list of clsZES_IT_LIST_DEVOL rows. The REC1 and REC2 date pairs interlock: setting FECHA_REC1_HI
' makes REC1 a one-value filter and clears REC2, and setting either REC2 bound fills a missing
' partner and clears REC1. CLIENTESAP derives a zero-padded code from KUNNR.
Imports EvsaZa.ClassLibraryIndonet.Estructuras

Namespace EntidadesIndonet
Public Class clsDevolucionesLista : Inherits Bindable
#Region "Campos"
    Private _KUNNR As String
    Private _VKORG As String
    Private _VTWEG As String
    Private _SPART As String
    Private _VBELN As String
    Private _OFEDEV As String
    Private _FECHA_REC_LOW As String
    Private _FECHA_REC_HI As String
    Private _FECHA_REC1_LOW As String
    Private _FECHA_REC1_HI As String
    Private _FECHA_REC2_LOW As String
    Private _FECHA_REC2_HI As String
    Private _ESTADO As String
    Private _CAMPO_ORDEN As String
    Private _ORDENACION As String
    ''' <summary>
    ''' oRETURN and listDEVOLUCIONES start as new, empty objects, so on a fresh instance they never
    ''' read as Nothing unless a caller assigns Nothing through the setter.
    ''' </summary>
    Private _oRETURN As New clsBAPIRET1
    Private _listDEVOLUCIONES As New List(Of clsZES_IT_LIST_DEVOL)
#End Region
#Region "Propiedades"
    Property KUNNR() As String
        Get
            Return _KUNNR
        End Get
        Set(ByVal Value As String)
            _KUNNR = Value
        End Set
    End Property

    ReadOnly Property CLIENTESAP() As String
        Get
            ' Val reads the leading number of KUNNR. "4711" gives 4711 and is padded to
            ' "0000004711", and "12AB" gives 12 and becomes "00000012AB". "0", "-5" or text that
            ' does not start with a digit come back unchanged, and codes longer than 10 characters
            ' keep only their last 10.
            If Val(_KUNNR) > 0 Then
                Return Right(StrDup(10, "0") & _KUNNR, 10)
            Else
                Return _KUNNR
            End If
        End Get
    End Property

    Property VKORG() As String
        Get
            Return _VKORG
        End Get
        Set(ByVal Value As String)
            _VKORG = Value
        End Set
    End Property

    Property VTWEG() As String
        Get
            Return _VTWEG
        End Get
        Set(ByVal Value As String)
            _VTWEG = Value
        End Set
    End Property

    Property SPART() As String
        Get
            Return _SPART
        End Get
        Set(ByVal Value As String)
            _SPART = Value
        End Set
    End Property

    Property VBELN() As String
        Get
            Return _VBELN
        End Get
        Set(ByVal Value As String)
            _VBELN = Value
        End Set
    End Property
    Property OFEDEV() As String
        Get
            Return _OFEDEV
        End Get
        Set(ByVal Value As String)
            _OFEDEV = Value
            ' Only OFEDEV, ESTADO, the date properties and listDEVOLUCIONES call
            ' OnPropertyChanged; the key fields and the sort settings are stored silently.
            OnPropertyChanged("OFEDEV")
        End Set
    End Property
    Property ESTADO() As String
        Get
            Return _ESTADO
        End Get
        Set(ByVal Value As String)
            _ESTADO = Value
            OnPropertyChanged("ESTADO")
        End Set
    End Property

    Property FECHA_REC_LOW() As String
        Get
            Return _FECHA_REC_LOW
        End Get
        Set(ByVal Value As String)
            _FECHA_REC_LOW = Value
            OnPropertyChanged("FECHA_REC_LOW")
        End Set
    End Property
    Property FECHA_REC_HI() As String
        Get
            Return _FECHA_REC_HI
        End Get
        Set(ByVal Value As String)
            _FECHA_REC_HI = Value
            OnPropertyChanged("FECHA_REC_HI")
        End Set
    End Property
    Property FECHA_REC1_LOW() As String
        Get
            Return _FECHA_REC1_LOW
        End Get
        Set(ByVal Value As String)
            _FECHA_REC1_LOW = Value
            OnPropertyChanged("FECHA_REC1_LOW")
        End Set
    End Property
    Property FECHA_REC1_HI() As String
        Get
            Return _FECHA_REC1_HI
        End Get
        Set(ByVal Value As String)
            ' A non-empty value turns REC1 into a one-value filter by copying it into
            ' FECHA_REC1_LOW, then empties the REC2 range. These calls go through the properties,
            ' so each cleared bound also calls OnPropertyChanged.
            If Not String.IsNullOrEmpty(Value) Then
                _FECHA_REC1_HI = Value
                FECHA_REC1_LOW = Value
                FECHA_REC2_HI = Nothing
                FECHA_REC2_LOW = Nothing
            Else
                ' Nothing or "" clears both REC1 bounds and leaves REC2 untouched.
                _FECHA_REC1_HI = Nothing
                FECHA_REC1_LOW = Nothing
            End If
            OnPropertyChanged("FECHA_REC1_HI")
        End Set
    End Property
    Property FECHA_REC2_LOW() As String
        Get
            Return _FECHA_REC2_LOW
        End Get
        Set(ByVal Value As String)
            If Not String.IsNullOrEmpty(Value) Then
                ' The field is written before the partner check, so FECHA_REC2_HI's setter, called
                ' next, finds LOW already set and does not call back into this setter. Example:
                ' with both REC2 bounds empty, setting LOW to "A" also sets HI to "A" and clears
                ' REC1, and a later HI of "B" keeps LOW at "A".
                _FECHA_REC2_LOW = Value
                If FECHA_REC2_HI Is Nothing Then FECHA_REC2_HI = Value
                FECHA_REC1_HI = Nothing
                FECHA_REC1_LOW = Nothing
            Else
                ' Clearing LOW keeps the current HI and does not touch REC1.
                _FECHA_REC2_LOW = Nothing
            End If
            OnPropertyChanged("FECHA_REC2_LOW")
        End Set
    End Property
    Property FECHA_REC2_HI() As String
        Get
            Return _FECHA_REC2_HI
        End Get
        Set(ByVal Value As String)
            If Not String.IsNullOrEmpty(Value) Then
                _FECHA_REC2_HI = Value
                ' Mirrors FECHA_REC2_LOW: a lone HI also becomes the LOW bound, so one REC2 bound
                ' is enough to make a one-value range.
                If FECHA_REC2_LOW Is Nothing Then FECHA_REC2_LOW = Value
                FECHA_REC1_HI = Nothing
                FECHA_REC1_LOW = Nothing
            Else
                _FECHA_REC2_HI = Nothing
            End If
            OnPropertyChanged("FECHA_REC2_HI")
        End Set
    End Property

    Property CAMPO_ORDEN() As String
        Get
            Return _CAMPO_ORDEN
        End Get
        Set(ByVal Value As String)
            _CAMPO_ORDEN = Value
        End Set
    End Property

    Property ORDENACION() As String
        Get
            Return _ORDENACION
        End Get
        Set(ByVal Value As String)
            _ORDENACION = Value
        End Set
    End Property

    Public Property oRETURN() As clsBAPIRET1
        Get
            Return _oRETURN
        End Get
        Set(ByVal Value As clsBAPIRET1)
            _oRETURN = Value
        End Set
    End Property

    Public Property listDEVOLUCIONES() As List(Of clsZES_IT_LIST_DEVOL)
        Get
            Return _listDEVOLUCIONES
        End Get
        Set(ByVal Value As List(Of clsZES_IT_LIST_DEVOL))
            _listDEVOLUCIONES = Value
            OnPropertyChanged("listDEVOLUCIONES")
        End Set
    End Property
#End Region
End Class
End Namespace
