' Holds one recipe's identifiers together with lists of header input, output and form rows, left
' ("I") and right ("D") eye input and output rows, shapes, drills and return messages. The
' single-row accessors find the first header row or the eye row with a given ZOJO code, and most
' of them add a default row when none exists, so reading them can change the lists. The shared
' lens attributes read the "D" input row first and fall back to "I". On write they update every
' eye row that already exists, then raise PropertyChanged through the Bindable base. The
' constructor creates the two eye input rows and the form header and subscribes to them,
' re-raising their changes as this class's own events.
Imports System.ComponentModel
Imports EvsaZa.ClassLibraryIndonet.Estructuras


Namespace EntidadesIndonet
Public Class clsReceta
    Inherits Bindable
    Private _RECETA As String = ""
    Public Property RECETA() As String
        Get
            Return _RECETA
        End Get
        Set(ByVal value As String)
            _RECETA = value
        End Set
    End Property
    Public ReadOnly Property RECETASAP() As String
        Get
            ' Left-pads with zeros to exactly 10 characters, for example "123" becomes
            ' "0000000123" and an empty value becomes "0000000000". Right keeps only the last 10
            ' characters, so "12345678901" becomes "2345678901".
            Return Right(StrDup(10, "0") + _RECETA, 10)
        End Get
    End Property
    Private _CLIENTE As String = ""
    Public Property CLIENTE() As String
        Get
            Return _CLIENTE
        End Get
        Set(ByVal Value As String)
            _CLIENTE = Value
        End Set
    End Property
    Public ReadOnly Property CLIENTESAP() As String
        Get
            ' Val reads only the leading digits, so "12AB" gives 12 and is padded to "00000012AB".
            ' Values with no leading number, such as "ABC", give 0 and are returned unpadded. So
            ' is "0" itself.
            If Val(_CLIENTE) > 0 Then
                Return Right(StrDup(10, "0") + _CLIENTE, 10)
            Else
                Return _CLIENTE
            End If
        End Get
    End Property
    Private _NUM_REC As String = ""
    Public Property NUM_REC() As String
        Get
            Return _NUM_REC
        End Get
        Set(ByVal Value As String)
            _NUM_REC = Value
        End Set
    End Property
    ''' <summary>
    ''' Unlike cRETURN, this field has no initializer and stays Nothing until assigned.
    ''' </summary>
    Private _oRETURN As clsBAPIRET1
    Public Property oRETURN() As clsBAPIRET1
        Get
            Return _oRETURN
        End Get
        Set(ByVal Value As clsBAPIRET1)
            _oRETURN = Value
        End Set
    End Property

    Private _cRETURN As New clsBAPIRET1()
    Public Property cRETURN() As clsBAPIRET1
        Get
            Return _cRETURN
        End Get
        Set(ByVal Value As clsBAPIRET1)
            _cRETURN = Value
        End Set
    End Property

    Private _listCABIN As New List(Of clsZES_CAB_INPUT)
    Public Property listCABIN() As List(Of clsZES_CAB_INPUT)
        Get
            Return _listCABIN
        End Get
        Set(ByVal Value As List(Of clsZES_CAB_INPUT))
            _listCABIN = Value
        End Set
    End Property

    Private _listCABOUT As New List(Of clsZES_CAB_OUTPUT)
    Public Property listCABOUT() As List(Of clsZES_CAB_OUTPUT)
        Get
            Return _listCABOUT
        End Get
        Set(ByVal Value As List(Of clsZES_CAB_OUTPUT))
            _listCABOUT = Value
        End Set
    End Property

    Private _listCABFRM As New List(Of clsZES_CAB_FORMA)
    Public Property listCABFRM() As List(Of clsZES_CAB_FORMA)
        Get
            Return _listCABFRM
        End Get
        Set(ByVal Value As List(Of clsZES_CAB_FORMA))
            _listCABFRM = Value
        End Set
    End Property

    Private _listOJOIN As New List(Of clsZES_OJO_INPUT)
    Public Property listOJOIN() As List(Of clsZES_OJO_INPUT)
        Get
            Return _listOJOIN
        End Get
        Set(ByVal Value As List(Of clsZES_OJO_INPUT))
            _listOJOIN = Value
        End Set
    End Property

    Private _listOJOOUT As New List(Of clsZES_OJO_OUTPUT)
    Public Property listOJOOUT() As List(Of clsZES_OJO_OUTPUT)
        Get
            Return _listOJOOUT
        End Get
        Set(ByVal Value As List(Of clsZES_OJO_OUTPUT))
            _listOJOOUT = Value
        End Set
    End Property

    Private _listFORMAS As New List(Of clsZFORMAS)
    Public Property listFORMAS() As List(Of clsZFORMAS)
        Get
            Return _listFORMAS
        End Get
        Set(ByVal Value As List(Of clsZFORMAS))
            _listFORMAS = Value
        End Set
    End Property

    Private _listTALADROS As New List(Of clsZES_APLT_TLDROS)
    Public Property listTALADROS() As List(Of clsZES_APLT_TLDROS)
        Get
            Return _listTALADROS
        End Get
        Set(ByVal Value As List(Of clsZES_APLT_TLDROS))
            _listTALADROS = Value
        End Set
    End Property

    ''' <summary>
    ''' Replacing any of these lists through its setter swaps the whole list object. Rows already
    ''' held by other code keep pointing at the old list's items.
    ''' </summary>
    Private _listTRETURN As New List(Of clsBAPIRET1)
    Public Property listTRETURN() As List(Of clsBAPIRET1)
        Get
            Return _listTRETURN
        End Get
        Set(ByVal Value As List(Of clsBAPIRET1))
            _listTRETURN = Value
        End Set
    End Property

    Public ReadOnly Property ojoInIzquierdo() As clsZES_OJO_INPUT
        Get
            ' When no "I" row exists, one is added before the lookup. Single then throws if the
            ' list holds more than one "I" row, for example after a list with duplicates has been
            ' assigned.
            If _listOJOIN.Where(Function(_ojo) _ojo.ZOJO = "I").Count = 0 Then
                _listOJOIN.Add(New clsZES_OJO_INPUT("I"))
            End If
            Return _listOJOIN.Where(Function(_ojo) _ojo.ZOJO = "I").Single

        End Get
    End Property

    Public ReadOnly Property ojoInDerecho() As clsZES_OJO_INPUT
        Get
            ' Works the same way as ojoInIzquierdo, for the "D" code.
            If _listOJOIN.Where(Function(_ojo) _ojo.ZOJO = "D").Count = 0 Then
                _listOJOIN.Add(New clsZES_OJO_INPUT("D"))
            End If
            Return _listOJOIN.Where(Function(_ojo) _ojo.ZOJO = "D").Single
        End Get
    End Property

    Public ReadOnly Property ojoOutIzquierdo() As clsZES_OJO_OUTPUT
        Get
            ' Works the same way on the output list. Reading this property adds an "I" output row
            ' if none is present.
            If _listOJOOUT.Where(Function(_ojo) _ojo.ZOJO = "I").Count = 0 Then
                _listOJOOUT.Add(New clsZES_OJO_OUTPUT("I"))
            End If
            Return _listOJOOUT.Where(Function(_ojo) _ojo.ZOJO = "I").Single
        End Get
    End Property

    Public ReadOnly Property ojoOutDerecho() As clsZES_OJO_OUTPUT
        Get
            If _listOJOOUT.Where(Function(_ojo) _ojo.ZOJO = "D").Count = 0 Then
                _listOJOOUT.Add(New clsZES_OJO_OUTPUT("D"))
            End If
            Return _listOJOOUT.Where(Function(_ojo) _ojo.ZOJO = "D").Single
        End Get
    End Property

    Public ReadOnly Property CABFRM() As clsZES_CAB_FORMA
        Get
            ' Only this accessor guards against the list having been set to Nothing. It then makes
            ' sure that index 0 exists before returning it.
            If listCABFRM Is Nothing Then
                listCABFRM = New List(Of clsZES_CAB_FORMA)
            End If
            If listCABFRM.Count = 0 Then
                listCABFRM.Add(New clsZES_CAB_FORMA)
            End If
            Return listCABFRM(0)
        End Get
    End Property

    Public ReadOnly Property CABOUT() As clsZES_CAB_OUTPUT
        Get
            ' When the list is empty, a new row is returned without being added to it. Changes
            ' made to that row are therefore not kept in listCABOUT, unlike CABIN and CABFRM.
            If listCABOUT.Count = 0 Then
                Return New clsZES_CAB_OUTPUT
            Else
                Return listCABOUT(0)
            End If
        End Get
    End Property

    Public ReadOnly Property CABIN() As clsZES_CAB_INPUT
        Get
            ' Adds a default header row on first access, so later reads return that same instance.
            If listCABIN.Count = 0 Then
                listCABIN.Add(New clsZES_CAB_INPUT)
            End If
            Return listCABIN(0)
        End Get
    End Property

    Public Property FOTOCROMICO() As String
        Get
            ' Existence is checked through the list, not through ojoInDerecho, so reading never
            ' creates a row. When both eyes exist, the "D" value wins, even if the "I" value
            ' differs.
            If _listOJOIN.Where(Function(_ojo) _ojo.ZOJO = "D").Count > 0 Then
                Return ojoInDerecho.FOTOCROMICO
            ElseIf _listOJOIN.Where(Function(_ojo) _ojo.ZOJO = "I").Count > 0 Then
                Return ojoInIzquierdo.FOTOCROMICO
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            ' Each eye is written only if its row already exists. If neither exists, the value is
            ' dropped, but the change notification below is still raised.
            If _listOJOIN.Where(Function(_ojo) _ojo.ZOJO = "D").Count > 0 Then
                ojoInDerecho.FOTOCROMICO = value
            End If
            If _listOJOIN.Where(Function(_ojo) _ojo.ZOJO = "I").Count > 0 Then
                ojoInIzquierdo.FOTOCROMICO = value
            End If
            OnPropertyChanged("FOTOCROMICO")
        End Set
    End Property

    Public Property COLORACION() As String
        Get
            ' Same "D"-then-"I" read order as FOTOCROMICO.
            If _listOJOIN.Where(Function(_ojo) _ojo.ZOJO = "D").Count > 0 Then
                Return ojoInDerecho.COLORACION
            ElseIf _listOJOIN.Where(Function(_ojo) _ojo.ZOJO = "I").Count > 0 Then
                Return ojoInIzquierdo.COLORACION
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            ' Same write rule as FOTOCROMICO: only existing eye rows are updated.
            If _listOJOIN.Where(Function(_ojo) _ojo.ZOJO = "D").Count > 0 Then
                ojoInDerecho.COLORACION = value
            End If
            If _listOJOIN.Where(Function(_ojo) _ojo.ZOJO = "I").Count > 0 Then
                ojoInIzquierdo.COLORACION = value
            End If
            OnPropertyChanged("COLORACION")
        End Set
    End Property

    Public Property COLOR() As String
        Get
            ' Same "D"-then-"I" read order as FOTOCROMICO.
            If _listOJOIN.Where(Function(_ojo) _ojo.ZOJO = "D").Count > 0 Then
                Return ojoInDerecho.COLOR
            ElseIf _listOJOIN.Where(Function(_ojo) _ojo.ZOJO = "I").Count > 0 Then
                Return ojoInIzquierdo.COLOR
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            ' Same write rule as FOTOCROMICO: only existing eye rows are updated.
            If _listOJOIN.Where(Function(_ojo) _ojo.ZOJO = "D").Count > 0 Then
                ojoInDerecho.COLOR = value
            End If
            If _listOJOIN.Where(Function(_ojo) _ojo.ZOJO = "I").Count > 0 Then
                ojoInIzquierdo.COLOR = value
            End If
            OnPropertyChanged("COLOR")
        End Set
    End Property

    Public Property TONO() As String
        Get
            ' Same "D"-then-"I" read order as FOTOCROMICO.
            If _listOJOIN.Where(Function(_ojo) _ojo.ZOJO = "D").Count > 0 Then
                Return ojoInDerecho.TONO
            ElseIf _listOJOIN.Where(Function(_ojo) _ojo.ZOJO = "I").Count > 0 Then
                Return ojoInIzquierdo.TONO
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            If _listOJOIN.Where(Function(_ojo) _ojo.ZOJO = "D").Count > 0 Then
                ojoInDerecho.TONO = value
            End If
            If _listOJOIN.Where(Function(_ojo) _ojo.ZOJO = "I").Count > 0 Then
                ojoInIzquierdo.TONO = value
            End If
            OnPropertyChanged("TONO")
        End Set
    End Property


    Public Property PRECALIBRADO() As String
        Get
            ' Same "D"-then-"I" read order as FOTOCROMICO.
            If _listOJOIN.Where(Function(_ojo) _ojo.ZOJO = "D").Count > 0 Then
                Return ojoInDerecho.PRECALIBRADO
            ElseIf _listOJOIN.Where(Function(_ojo) _ojo.ZOJO = "I").Count > 0 Then
                Return ojoInIzquierdo.PRECALIBRADO
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            ' Same write rule as FOTOCROMICO: only existing eye rows are updated.
            If _listOJOIN.Where(Function(_ojo) _ojo.ZOJO = "D").Count > 0 Then
                ojoInDerecho.PRECALIBRADO = value
            End If
            If _listOJOIN.Where(Function(_ojo) _ojo.ZOJO = "I").Count > 0 Then
                ojoInIzquierdo.PRECALIBRADO = value
            End If
            OnPropertyChanged("PRECALIBRADO")
        End Set
    End Property

    ''' <summary>
    ''' Raised with the form header row as sender whenever that row reports a property change.
    ''' </summary>
    Public Event datosCabFrmCambiados(ByVal sender As Object, ByVal es As System.EventArgs)

    ''' <summary>
    ''' Reading ojoInDerecho first adds the "D" row, then ojoInIzquierdo adds the "I" row, and
    ''' CABFRM adds the form header. A new instance therefore starts with listOJOIN holding [D, I]
    ''' and one form row, so the shared attribute getters find "D". Handlers stay on these original
    ''' row objects. Rows from a list assigned later are not forwarded.
    ''' </summary>
    Public Sub New()
        AddHandler ojoInDerecho.PropertyChanged, AddressOf ojoInDChange
        AddHandler ojoInIzquierdo.PropertyChanged, AddressOf ojoInIChange
        AddHandler CABFRM.PropertyChanged, AddressOf cabfrmChange
    End Sub

    Public Sub cabfrmChange(ByVal sender As Object, ByVal es As EventArgs)
        ' Passes the original sender through unchanged.
        RaiseEvent datosCabFrmCambiados(sender, es)
    End Sub
    Public Event datosOjoInCambiados(ByVal sender As Object, ByVal es As System.EventArgs)

    Public Sub ojoInDChange(ByVal sender As Object, ByVal es As EventArgs)
        ' Sends the "D" row looked up now, not the incoming sender. If listOJOIN has been
        ' replaced, this lookup can add a new "D" row to the current list.
        RaiseEvent datosOjoInCambiados(ojoInDerecho, es)
    End Sub
    Public Sub ojoInIChange(ByVal sender As Object, ByVal es As EventArgs)
        ' Sends the "I" row looked up at raise time, with the same effect on a replaced list as
        ' ojoInDChange.
        RaiseEvent datosOjoInCambiados(ojoInIzquierdo, es)
    End Sub

End Class
End Namespace
