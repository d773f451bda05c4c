' Groups customer and sales-area text, date filter values, return records and three lists in one
' object derived from Bindable. Only some setters call OnPropertyChanged: CLIENTE, ORG_VENTA,
' CANAL_DIST, SECTOR, oRETURN, cRETURN and listTRETURN store their values without it. The date
' setters are linked. A non-empty FECHA_REC1_HI also fills FECHA_REC1_LOW and empties the
' FECHA_REC2 pair. A non-empty value in either FECHA_REC2 setter fills its partner when that
' partner is Nothing, and empties the FECHA_REC1 pair. Setting FECHA_REC1_LOW directly touches
' nothing else.
Imports System.ComponentModel
Imports EvsaZa.ClassLibraryIndonet.Estructuras


Namespace EntidadesIndonet
Public Class clsRecetasLista
    Inherits Bindable

    Private _CLIENTE As String
    Public Property CLIENTE() As String
        Get
            Return Me._CLIENTE
        End Get
        Set(ByVal value As String)
            Me._CLIENTE = value
        End Set
    End Property


    ''' <summary>
    ''' Returns CLIENTE padded to ten characters with leading zeros when Val reads a positive number
    ''' from its start, and returns it unchanged otherwise. For example "123" gives "0000000123".
    ''' "12AB" gives "00000012AB" because Val stops at the first non-digit. "ABC" is returned as it
    ''' is. An eleven-character "12345678901" keeps only its last ten characters, "2345678901".
    ''' </summary>
    Public ReadOnly Property CLIENTESAP As String
        Get
            If Val(_CLIENTE) > 0 Then
                Return Right(StrDup(10, "0") & _CLIENTE, 10)
            Else
                Return _CLIENTE
            End If
        End Get
    End Property

    Private _ORG_VENTA As String
    Public Property ORG_VENTA() As String
        Get
            Return Me._ORG_VENTA
        End Get
        Set(ByVal value As String)
            Me._ORG_VENTA = value
        End Set
    End Property

    Private _CANAL_DIST As String
    Public Property CANAL_DIST() As String
        Get
            Return Me._CANAL_DIST
        End Get
        Set(ByVal value As String)
            Me._CANAL_DIST = value
        End Set
    End Property

    Private _SECTOR As String
    Public Property SECTOR() As String
        Get
            Return Me._SECTOR
        End Get
        Set(ByVal value As String)
            Me._SECTOR = value
        End Set
    End Property

    ''' <summary>
    ''' From here on, most setters store the value and then call OnPropertyChanged with the
    ''' property's own name, so each name string must be kept in step with its property name.
    ''' </summary>
    Private _REFCLI As String
    Public Property REFCLI() As String
        Get
            Return Me._REFCLI
        End Get
        Set(ByVal value As String)
            Me._REFCLI = value
            OnPropertyChanged("REFCLI")
        End Set
    End Property


    Private _PROD As String
    Public Property PROD() As String
        Get
            Return Me._PROD
        End Get
        Set(ByVal value As String)
            Me._PROD = value
            OnPropertyChanged("PROD")
        End Set
    End Property

    Private _FECHA_REC_LOW As String
    Public Property FECHA_REC_LOW() As String
        Get
            Return Me._FECHA_REC_LOW
        End Get
        Set(ByVal value As String)
            Me._FECHA_REC_LOW = value
            OnPropertyChanged("FECHA_REC_LOW")
        End Set
    End Property

    Private _FECHA_REC_HI As String
    Public Property FECHA_REC_HI() As String
        Get
            Return Me._FECHA_REC_HI
        End Get
        Set(ByVal value As String)
            Me._FECHA_REC_HI = value
            OnPropertyChanged("FECHA_REC_HI")
        End Set
    End Property

    Private _FECHA_REC1_LOW As String
    Public Property FECHA_REC1_LOW() As String
        Get
            Return Me._FECHA_REC1_LOW
        End Get
        Set(ByVal value As String)
            Me._FECHA_REC1_LOW = value
            OnPropertyChanged("FECHA_REC1_LOW")
        End Set
    End Property

    Private _FECHA_REC1_HI As String
    Public Property FECHA_REC1_HI() As String
        Get
            Return Me._FECHA_REC1_HI
        End Get
        Set(ByVal value As String)
            ' A non-empty value is copied into FECHA_REC1_LOW, so this pair holds one single
            ' value. The FECHA_REC2 pair is then cleared through its own setters, which take their
            ' empty branch and do not call back here.
            If Not String.IsNullOrEmpty(value) Then
                Me._FECHA_REC1_HI = value
                Me.FECHA_REC1_LOW = value
                Me.FECHA_REC2_HI = Nothing
                Me.FECHA_REC2_LOW = Nothing
            Else
                ' Null or empty input clears both halves of the pair, storing Nothing rather than
                ' an empty string.
                Me._FECHA_REC1_HI = Nothing
                Me.FECHA_REC1_LOW = Nothing
            End If
            OnPropertyChanged("FECHA_REC1_HI")
        End Set
    End Property

    Private _FECHA_REC2_LOW As String
    Public Property FECHA_REC2_LOW() As String
        Get
            Return Me._FECHA_REC2_LOW
        End Get
        Set(ByVal value As String)
            If Not String.IsNullOrEmpty(value) Then
                ' The field is stored before FECHA_REC2_HI is touched. That way the FECHA_REC2_HI
                ' setter finds FECHA_REC2_LOW already set and does not call back into this setter.
                Me._FECHA_REC2_LOW = value
                ' This checks Is Nothing, not empty; the setters never store an empty string, so
                ' both tests agree for values set through them. Example: with both ends Nothing,
                ' setting "X" here also sets FECHA_REC2_HI to "X". A later "Y" here leaves
                ' FECHA_REC2_HI at "X".
                If Me.FECHA_REC2_HI Is Nothing Then
                    Me.FECHA_REC2_HI = value
                End If
                ' Entering a range end empties the single-value pair, so FECHA_REC1 and FECHA_REC2
                ' values set through these setters are not kept together.
                Me.FECHA_REC1_HI = Nothing
                Me.FECHA_REC1_LOW = Nothing
            Else
                ' Empty input clears only this end; FECHA_REC2_HI keeps its value.
                Me._FECHA_REC2_LOW = Nothing
            End If

            OnPropertyChanged("FECHA_REC2_LOW")
        End Set
    End Property

    Private _FECHA_REC2_HI As String
    Public Property FECHA_REC2_HI() As String
        Get
            Return Me._FECHA_REC2_HI
        End Get
        Set(ByVal value As String)
            If Not String.IsNullOrEmpty(value) Then
                Me._FECHA_REC2_HI = value
                ' This mirrors FECHA_REC2_LOW. Setting "Z" here while FECHA_REC2_LOW is Nothing
                ' makes both ends "Z", and the FECHA_REC1 pair is emptied.
                If Me.FECHA_REC2_LOW Is Nothing Then
                    Me.FECHA_REC2_LOW = value
                End If
                Me.FECHA_REC1_HI = Nothing
                Me.FECHA_REC1_LOW = Nothing
            Else
                ' Empty input clears only this end, leaving FECHA_REC2_LOW as it was.
                Me._FECHA_REC2_HI = Nothing
            End If
            OnPropertyChanged("FECHA_REC2_HI")
        End Set
    End Property

    ''' <summary>
    ''' Starts with a new instance, as do cRETURN and the three lists, so readers get an object
    ''' rather than Nothing unless a setter assigns Nothing.
    ''' </summary>
    Private _oRETURN As New clsBAPIRET1
    Public Property oRETURN() As clsBAPIRET1
        Get
            Return Me._oRETURN
        End Get
        Set(ByVal value As clsBAPIRET1)
            Me._oRETURN = value
        End Set
    End Property

    Private _cRETURN As New clsBAPIRET1
    Public Property cRETURN() As clsBAPIRET1
        Get
            Return Me._cRETURN
        End Get
        Set(ByVal value As clsBAPIRET1)
            Me._cRETURN = value
        End Set
    End Property

    ''' <summary>
    ''' Replacing the list calls OnPropertyChanged, but adding to or removing from the existing
    ''' List(Of T) does not.
    ''' </summary>
    Private _listRECETAS As New List(Of clsZSS_RCTA_HD)
    Public Property listRECETAS() As List(Of clsZSS_RCTA_HD)
        Get
            Return Me._listRECETAS
        End Get
        Set(ByVal value As List(Of clsZSS_RCTA_HD))
            Me._listRECETAS = value
            OnPropertyChanged("listRECETAS")
        End Set
    End Property

    Private _listTRETURN As New List(Of clsBAPIRET1)
    Public Property listTRETURN() As List(Of clsBAPIRET1)
        Get
            Return Me._listTRETURN
        End Get
        Set(ByVal value As List(Of clsBAPIRET1))
            Me._listTRETURN = value
        End Set
    End Property

    Private _CLIENTE_RECETA As String
    Public Property CLIENTE_RECETA() As String
        Get
            Return Me._CLIENTE_RECETA
        End Get
        Set(ByVal value As String)
            Me._CLIENTE_RECETA = value
            OnPropertyChanged("CLIENTE_RECETA")
        End Set
    End Property

    Private _ListaDestinatarios As New List(Of clsZES_DEST_MCIA2)
    Public Property ListaDestinatarios() As List(Of clsZES_DEST_MCIA2)
        Get
            Return Me._ListaDestinatarios
        End Get
        Set(ByVal value As List(Of clsZES_DEST_MCIA2))
            Me._ListaDestinatarios = value
            OnPropertyChanged("ListaDestinatarios")
        End Set
    End Property

End Class
End Namespace
