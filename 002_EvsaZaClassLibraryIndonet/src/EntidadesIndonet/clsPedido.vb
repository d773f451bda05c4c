' Holds one lens order as a bindable object: header input, output and frame-shape records, per-eye
' input and output records, shape points, drills, bases, return messages, promotion data and the
' flags a screen binds to. Most setters store the value and then raise a change notification
' through the inherited OnPropertyChanged. Per-eye and header records live in lists and are
' reached through accessor properties that add the missing entry on first read, so a plain read
' can grow a list. The constructor reads four of those accessors to subscribe to their change
' events and re-raises them as this class's own events. preparaFormas copies shape values from the
' output eyes and the shape list into flat per-eye properties.
Imports EvsaZa.ClassLibraryIndonet.EntidadesIndonet
Imports EvsaZa.ClassLibraryIndonet.Estructuras
Namespace EntidadesIndonet

    Public Class clsPedido
        Inherits Bindable

        '*** Atributos
        Private _EDITABLE As Boolean = True
        ''' <summary>
        ''' String fields start as "" rather than Nothing, so string comparisons and concatenations
        ''' on them work before any setter runs; fields declared without an initializer, such as
        ''' _TOKEN, _VBOXOriginal, _HBOXOriginal and _imageBuffer, start as Nothing.
        ''' </summary>
        Private _CLIENTE As String = ""
        Private _NUM_REC As String = ""
        Private _NUM_LLAMADA As String = ""
        Private _MODO_FUNCIONAM As String = ""
        Private _VBELN As String = ""
        Private _LLAMADA As String = ""
        Private _VKORG As String = ""
        Private _VTWEG As String = ""
        Private _SPART As String = ""
        ''' <summary>
        ''' Stays 0 until YEAR is assigned.
        ''' </summary>
        Private _YEAR As Integer
        Private _REF_PEDIDO As String = ""
        ''' <summary>
        ''' _oRETURN starts as Nothing, while _cRETURN below is created up front, so only cRETURN
        ''' can have its members read before anything is assigned.
        ''' </summary>
        Private _oRETURN As clsBAPIRET1

        '29 07 2020
        Private _cRETURN As New clsBAPIRET1
        ''' <summary>
        ''' Each list is created with the object, so the header accessors CABIN and CABFRM can take
        ''' item 0 as soon as an entry is added.
        ''' </summary>
        Private _listCABIN As New System.Collections.Generic.List(Of clsZES_CAB_INPUT)
        Private _listCABOUT As New System.Collections.Generic.List(Of clsZES_CAB_OUTPUT)
        Private _listCABFRM As New System.Collections.Generic.List(Of clsZES_CAB_FORMA)
        ''' <summary>
        ''' Per-eye input entries, told apart by ZOJO = "D" or "I"; ojoInDerecho and ojoInIzquierdo
        ''' add the entry for their eye when it is missing.
        ''' </summary>
        Private _listOJOIN As New System.Collections.Generic.List(Of clsZES_OJO_INPUT)
        ''' <summary>
        ''' Per-eye output entries, keyed by ZOJO the same way and filled on demand by ojoOutDerecho
        ''' and ojoOutIzquierdo.
        ''' </summary>
        Private _listOJOOUT As New System.Collections.Generic.List(Of clsZES_OJO_OUTPUT)
        Private _listFORMAS As New System.Collections.Generic.List(Of clsZFORMAS)
        Private _listTALADROS As New System.Collections.Generic.List(Of clsZES_APLT_TLDROS)
        Private _listBASES As New System.Collections.Generic.List(Of clsZES_BASENOM)
        Private _listTRETURN As New System.Collections.Generic.List(Of clsBAPIRET1)
        Private _listTRETURNBASE As New System.Collections.Generic.List(Of clsBAPIRET1)
        ''' <summary>
        ''' Promotion entries keyed by OJO = "D" or "I"; INFOBONO_OD and INFOBONO_OI append an empty
        ''' entry for their eye when none exists.
        ''' </summary>
        Private _listINFOPROMOS As New System.Collections.Generic.List(Of clsZES_PROMOS)


        Private _bEsMaxima As Boolean = False
        ''' <summary>
        ''' Kept as its own field, not derived from _bEsMaxima; nothing in this class updates one
        ''' when the other is set, so each must be assigned separately to stay opposite.
        ''' </summary>
        Private _bNOEsMaxima As Boolean = True
        Private _bVerBotonActualizar As Boolean = True
        Private _RECETA As String = ""
        Private _bVieneDeReceta As Boolean = False
        Private _bVieneDePedido As Boolean = False
        Private _bVieneDeCesta As Boolean = False
        Private _COLOR_TXT As String = ""
        Private _FORMAS_EDITABLE As Boolean = True
        Private _SOLICITANTE As String = ""
        Private _BORRABLE As Boolean = False
        ''' <summary>
        ''' Turned off and on by the PRECALIBRADO setter when bEsFFS is True.
        ''' </summary>
        Private _bDiametroIsEnabled As Boolean = True 'lo habilito muchas veces

        Private _bEsFFS As Boolean = False

        ''' <summary>
        ''' Left as Nothing here; the MonturaAdicional getter creates it on first read.
        ''' </summary>
        Private _MonturaAdicional As clsZES_CAB_FORMA 'una monturita adicional

        Private _VBOXOriginal As String '20 01 2021
        Private _HBOXOriginal As String '20 01 2021

        Private _bEsActiva As Boolean = False '25 02 2021
        Private _bEsActivaOD As Boolean = False
        Private _bEsActivaOI As Boolean = False


        Private _bAlturaPasilloEnabled As Boolean = False

        '11 05 2021
        Private _listDatosRetorno As New System.Collections.Generic.List(Of clsDatosDeRetorno)

        '12 07 2021
        Private _bVieneDeCylarelCenter As Boolean = False

        '28 07 2021
        Private _TOKEN As String
        Private _paso1_sMensajeAMostrar As String
        Private _paso1_bMuestraMensaje As Boolean
        Private _paso1_bMuestraBotonAceptar As Boolean
        Private _condicionesMontajeAceptadas As Boolean

        '06 09 2021
        Private _enviadoDesdeCesta As Boolean

        Private _NoHayLentes As Boolean

        '17 09 2021

        Private _numPedidoRecogidaSolicitante As String
        Private _numPedidoRecogidaDestinatario As String

        '10 11 2021
        Private _DEBE_RECALCULAR_POR_PROMOCION As String


        '01 02 2022
        Private _MARCASEGUNDAGAFA As String

        '22 06 2022
        Private _ListaClipsPedido As New System.Collections.Generic.List(Of clsClip)

        '23 06 2022
        Private _F1OD As String = ""
        Private _F2OD As String = ""
        Private _F1OI As String = ""
        Private _F2OI As String = ""

        Private _formaSOD As String = ""
        Private _formaSOI As String = ""
        Private _formaROD As String = ""
        Private _formaROI As String = ""
        Private _formaEOD As String = ""
        Private _formaEOI As String = ""
        Private _formaMOD As String = ""
        Private _formaMOI As String = ""
        Private _formaNOD As String = ""
        Private _formaNOI As String = ""
        Private _imageBuffer As String
        ''' <summary>
        ''' By the time this body runs, the base constructor and the field initializers have
        ''' completed, so every list already exists. Reading CABIN, ojoInDerecho, ojoInIzquierdo and
        ''' CABFRM adds one entry to each of their lists, so a new order starts with a header input,
        ''' a frame shape and both input eyes. The handlers are bound to those particular objects;
        ''' an entry inside a list assigned later through a list setter is not subscribed by this
        ''' code.
        ''' </summary>
        Public Sub New()
            MyBase.New()

            AddHandler CABIN.PropertyChanged, AddressOf Me.cabINChange
            AddHandler ojoInDerecho.PropertyChanged, AddressOf Me.ojoInDChange
            AddHandler ojoInIzquierdo.PropertyChanged, AddressOf Me.ojoInIChange
            AddHandler CABFRM.PropertyChanged, AddressOf Me.cabfrmChange

        End Sub

        '*** Getters & Setters
        Public Property EDITABLE() As Boolean
            Get
                Return _EDITABLE
            End Get
            Set(value As Boolean)
                _EDITABLE = value
                OnPropertyChanged("EDITABLE")
            End Set
        End Property

        Public Property FORMAS_EDITABLE() As Boolean
            Get
                Return _FORMAS_EDITABLE
            End Get
            Set(value As Boolean)
                _FORMAS_EDITABLE = value
                OnPropertyChanged("FORMAS_EDITABLE")
            End Set
        End Property

        Public Property MARCASEGUNDAGAFA() As String
            Get
                Return _MARCASEGUNDAGAFA
            End Get
            Set(value As String)
                _MARCASEGUNDAGAFA = value
                OnPropertyChanged("MARCASEGUNDAGAFA")
            End Set
        End Property

        Public Property CLIENTE() As String
            Get
                Return _CLIENTE
            End Get
            Set(value As String)
                _CLIENTE = value
                OnPropertyChanged("CLIENTE")
            End Set
        End Property

        ''' <summary>
        ''' Returns the customer number padded to ten characters for the back end when it starts
        ''' with a positive number, otherwise unchanged.
        ''' </summary>
        Public ReadOnly Property CLIENTESAP() As String
            Get

                ' Val reads leading digits and gives 0 for "", or for text that does not start
                ' with a number, so those values pass through as they are.
                If Val(_CLIENTE) > 0 Then
                    ' Pads on the left with zeros and keeps the last ten characters: "1234"
                    ' becomes "0000001234", and a value longer than ten characters loses its
                    ' leftmost characters.
                    Return Right(StrDup(10, "0") & _CLIENTE, 10)
                Else
                    Return _CLIENTE
                End If

            End Get

        End Property

        Public Property NUM_REC() As String
            Get
                Return _NUM_REC
            End Get
            Set(value As String)
                _NUM_REC = value
                OnPropertyChanged("NUM_REC")
            End Set
        End Property

        ''' <summary>
        ''' Unlike most setters in this class, no change notification is raised here, so bound views
        ''' are not told when this value changes; the same holds for LLAMADA, VKORG, VTWEG, SPART,
        ''' YEAR and the other setters without OnPropertyChanged.
        ''' </summary>
        Public Property RECETA() As String
            Get
                Return _RECETA
            End Get
            Set(value As String)
                _RECETA = value
            End Set
        End Property

        Public Property NUM_LLAMADA() As String
            Get
                Return _NUM_LLAMADA
            End Get
            Set(value As String)
                _NUM_LLAMADA = value
                OnPropertyChanged("NUM_LLAMADA")
            End Set
        End Property

        Public Property MODO_FUNCIONAM() As String
            Get
                Return _MODO_FUNCIONAM
            End Get
            Set(value As String)
                _MODO_FUNCIONAM = value
                OnPropertyChanged("MODO_FUNCIONAM")
            End Set
        End Property

        Public Property VBELN() As String
            Get
                Return _VBELN
            End Get
            Set(value As String)
                _VBELN = value
                OnPropertyChanged("VBELN")
            End Set
        End Property

        Public Property LLAMADA() As String
            Get
                Return _LLAMADA
            End Get
            Set(value As String)
                _LLAMADA = value
            End Set
        End Property

        Public Property VKORG() As String
            Get
                Return _VKORG
            End Get
            Set(value As String)
                _VKORG = value
            End Set
        End Property

        Public Property VTWEG() As String
            Get
                Return _VTWEG
            End Get
            Set(value As String)
                _VTWEG = value
            End Set
        End Property

        Public Property SPART() As String
            Get
                Return _SPART
            End Get
            Set(value As String)
                _SPART = value
            End Set
        End Property

        Public Property YEAR() As Integer
            Get
                Return _YEAR
            End Get
            Set(value As Integer)
                _YEAR = value
            End Set
        End Property

        Public Property REF_PEDIDO() As String
            Get
                Return _REF_PEDIDO
            End Get
            Set(value As String)
                _REF_PEDIDO = value
                OnPropertyChanged("REF_PEDIDO")
            End Set
        End Property

        Public Property oRETURN() As clsBAPIRET1
            Get
                Return _oRETURN
            End Get
            Set(value As clsBAPIRET1)
                _oRETURN = value
                OnPropertyChanged("oRETURN")
            End Set
        End Property

        '30 06 2020
        Public Property cRETURN() As clsBAPIRET1
            Get
                Return _cRETURN
            End Get
            Set(value As clsBAPIRET1)
                _cRETURN = value

                OnPropertyChanged("cRETURN")
            End Set
        End Property

        ''' <summary>
        ''' True when neither eye has a product, or when neither eye has any graduation. Reading
        ''' ojoInDerecho and ojoInIzquierdo adds the eye entries if they are missing.
        ''' </summary>
        Public ReadOnly Property NoHayLentes() As Boolean
            Get
                NoHayLentes = False

                ' And, not Or: a single eye with a product is enough to keep this check False.
                If String.IsNullOrEmpty(ojoInDerecho.JER_EDI_INET) And String.IsNullOrEmpty(ojoInIzquierdo.JER_EDI_INET) Then
                    NoHayLentes = True
                End If

                ' The three fields are joined first, so an eye counts as graduated as soon as any
                ' one of sphere, cylinder or addition is filled; VB string + treats Nothing as
                ' empty here.
                If String.IsNullOrEmpty(ojoInDerecho.ESFERA + ojoInDerecho.CILINDRO + ojoInDerecho.ADICION) And String.IsNullOrEmpty(ojoInIzquierdo.ESFERA + ojoInIzquierdo.CILINDRO + ojoInIzquierdo.ADICION) Then
                    NoHayLentes = True
                End If

            End Get

        End Property

        ''' <summary>
        ''' The setter swaps the whole list without notifying; CABIN then returns item 0 of the new
        ''' list, or adds one if it is empty.
        ''' </summary>
        Public Property listCABIN() As System.Collections.Generic.List(Of clsZES_CAB_INPUT)
            Get
                Return _listCABIN
            End Get
            Set(value As System.Collections.Generic.List(Of clsZES_CAB_INPUT))
                _listCABIN = value
            End Set
        End Property

        Public Property listCABOUT() As System.Collections.Generic.List(Of clsZES_CAB_OUTPUT)
            Get
                Return _listCABOUT
            End Get
            Set(value As System.Collections.Generic.List(Of clsZES_CAB_OUTPUT))
                _listCABOUT = value
            End Set
        End Property

        Public Property listCABFRM() As System.Collections.Generic.List(Of clsZES_CAB_FORMA)
            Get
                Return _listCABFRM
            End Get
            Set(value As System.Collections.Generic.List(Of clsZES_CAB_FORMA))
                _listCABFRM = value
            End Set
        End Property

        Public Property listOJOIN() As System.Collections.Generic.List(Of clsZES_OJO_INPUT)
            Get
                Return _listOJOIN
            End Get
            Set(value As System.Collections.Generic.List(Of clsZES_OJO_INPUT))
                ' Replacing the list changes which objects ojoInDerecho and ojoInIzquierdo return,
                ' but the constructor's event handlers stay on the old eye objects.
                _listOJOIN = value
                OnPropertyChanged("listOJOIN")
            End Set
        End Property

        Public Property listOJOOUT() As System.Collections.Generic.List(Of clsZES_OJO_OUTPUT)
            Get
                Return _listOJOOUT
            End Get
            Set(value As System.Collections.Generic.List(Of clsZES_OJO_OUTPUT))
                _listOJOOUT = value
            End Set
        End Property

        Public Property listFORMAS() As System.Collections.Generic.List(Of clsZFORMAS)
            Get
                Return _listFORMAS
            End Get
            Set(value As System.Collections.Generic.List(Of clsZFORMAS))
                _listFORMAS = value
                OnPropertyChanged("listFORMAS")
            End Set
        End Property

        Public Property listTALADROS() As System.Collections.Generic.List(Of clsZES_APLT_TLDROS)
            Get
                Return _listTALADROS
            End Get
            Set(value As System.Collections.Generic.List(Of clsZES_APLT_TLDROS))
                _listTALADROS = value
            End Set
        End Property

        Public Property listBASES() As System.Collections.Generic.List(Of clsZES_BASENOM)
            Get
                Return _listBASES
            End Get
            Set(value As System.Collections.Generic.List(Of clsZES_BASENOM))
                _listBASES = value
            End Set
        End Property

        Public Property listTRETURN() As System.Collections.Generic.List(Of clsBAPIRET1)
            Get
                Return _listTRETURN
            End Get
            Set(value As System.Collections.Generic.List(Of clsBAPIRET1))
                _listTRETURN = value
                OnPropertyChanged("listTRETURN")
            End Set
        End Property

        Public Property listTRETURNBASE() As System.Collections.Generic.List(Of clsBAPIRET1)
            Get
                Return _listTRETURNBASE
            End Get
            Set(value As System.Collections.Generic.List(Of clsBAPIRET1))
                _listTRETURNBASE = value
            End Set
        End Property


        Public Property DEBE_RECALCULAR_POR_PROMOCION() As String
            Get
                Return _DEBE_RECALCULAR_POR_PROMOCION
            End Get
            Set(value As String)
                _DEBE_RECALCULAR_POR_PROMOCION = value
            End Set
        End Property

        ''' <summary>
        ''' Setting a new list raises a notification for the list only; derived values such as BONO
        ''' and TIENEPUNTOSBONO are recomputed on each read.
        ''' </summary>
        Public Property listINFOPROMOS() As System.Collections.Generic.List(Of clsZES_PROMOS)
            Get
                Return _listINFOPROMOS
            End Get
            Set(value As System.Collections.Generic.List(Of clsZES_PROMOS))
                _listINFOPROMOS = value
                OnPropertyChanged("listINFOPROMOS")
            End Set
        End Property

        ''' <summary>
        ''' Joins the promotion descriptions of both eyes, showing a shared description once.
        ''' </summary>
        Public ReadOnly Property BONO() As String
            Get
                ' Both INFOBONO reads below add an empty promotion entry for their eye when it is
                ' missing, so reading BONO can grow listINFOPROMOS.
                BONO = ""

                ' Prefixing "" turns Nothing into "" so the inequality test works on unset
                ' descriptions.
                If ("" & INFOBONO_OD.PROMO_DESC) <> "" Then
                    BONO = INFOBONO_OD.PROMO_DESC
                End If

                If ("" & INFOBONO_OI.PROMO_DESC) <> "" Then
                    If INFOBONO_OI.PROMO_DESC <> INFOBONO_OD.PROMO_DESC Then
                        ' Examples: right "A", left "B" gives "A/B"; right empty, left "B" gives
                        ' "B" with no slash; both "A" gives "A".
                        BONO = BONO & IIf(BONO <> "", "/", "") & INFOBONO_OI.PROMO_DESC
                    End If

                End If

            End Get

        End Property

        ''' <summary>
        ''' Same joining rule as BONO, applied to the remaining points: right "100", left "50" gives
        ''' "100/50", and equal values show once.
        ''' </summary>
        Public ReadOnly Property PUNTOSRESTANTES_BONO() As String
            Get
                PUNTOSRESTANTES_BONO = ""

                If ("" & INFOBONO_OD.RESTOPUNTOS) <> "" Then
                    PUNTOSRESTANTES_BONO = INFOBONO_OD.RESTOPUNTOS
                End If

                If ("" & INFOBONO_OI.RESTOPUNTOS) <> "" Then
                    If INFOBONO_OI.RESTOPUNTOS <> INFOBONO_OD.RESTOPUNTOS Then
                        PUNTOSRESTANTES_BONO = PUNTOSRESTANTES_BONO & IIf(PUNTOSRESTANTES_BONO <> "", "/", "") & INFOBONO_OI.RESTOPUNTOS
                    End If

                End If

            End Get

        End Property

        ''' <summary>
        ''' Looks only at the first entry with OJO = "D": True when its PUNTOS is filled, False when
        ''' empty. With no such entry the loop ends and the getter returns the Boolean default,
        ''' False. Unlike INFOBONO_OD, it does not add an entry.
        ''' </summary>
        Public ReadOnly Property TIENEPUNTOSBONO_OD() As Boolean
            Get

                For Each p As clsZES_PROMOS In listINFOPROMOS

                    If p.OJO = "D" Then

                        If String.IsNullOrEmpty(p.PUNTOS) Then
                            Return False
                        Else
                            Return True
                        End If

                    End If

                Next

            End Get

        End Property

        ''' <summary>
        ''' Same test as TIENEPUNTOSBONO_OD for the first entry with OJO = "I"; False when no left
        ''' entry exists.
        ''' </summary>
        Public ReadOnly Property TIENEPUNTOSBONO_OI() As Boolean
            Get

                For Each p As clsZES_PROMOS In listINFOPROMOS

                    If p.OJO = "I" Then

                        If String.IsNullOrEmpty(p.PUNTOS) Then
                            Return False
                        Else
                            Return True
                        End If

                    End If

                Next

            End Get

        End Property


        Public ReadOnly Property TIENEPUNTOSBONO() As Boolean
            Get
                ' Or evaluates both sides; neither getter changes the list, so the result is the
                ' same as with OrElse.
                Return TIENEPUNTOSBONO_OD Or TIENEPUNTOSBONO_OI
            End Get

        End Property

        ''' <summary>
        ''' Returns the first right-eye promotion entry; when none exists, a new entry with OJO =
        ''' "D" is appended and returned, so later reads get the same object and changes to it are
        ''' kept in the list.
        ''' </summary>
        Public ReadOnly Property INFOBONO_OD() As clsZES_PROMOS
            Get

                For Each i As clsZES_PROMOS In listINFOPROMOS
                    If i.OJO = "D" Then
                        Return i
                    End If
                Next

                ' From here on TIENEPUNTOSBONO_OD finds this entry with empty PUNTOS and so
                ' returns False.
                Dim n As New clsZES_PROMOS
                n.OJO = "D"
                listINFOPROMOS.Add(n)
                Return n

            End Get

        End Property

        ''' <summary>
        ''' Left-eye counterpart of INFOBONO_OD, appending an entry with OJO = "I" when missing.
        ''' </summary>
        Public ReadOnly Property INFOBONO_OI() As clsZES_PROMOS
            Get

                For Each i As clsZES_PROMOS In listINFOPROMOS
                    If i.OJO = "I" Then
                        Return i
                    End If
                Next

                Dim n As New clsZES_PROMOS
                n.OJO = "I"
                listINFOPROMOS.Add(n)
                Return n

            End Get

        End Property


        ''' <summary>
        ''' False as soon as either eye's promotion entry has FLAG_NO_AVISAR = "X", otherwise True;
        ''' entries missing for either eye are created by the reads.
        ''' </summary>
        Public ReadOnly Property FLAG_AVISAR_BONO() As Boolean
            Get
                ' Or evaluates both sides, so both eye entries are ensured even when the right one
                ' already returns "X".
                If INFOBONO_OD.FLAG_NO_AVISAR = "X" Or INFOBONO_OI.FLAG_NO_AVISAR = "X" Then
                    Return False
                End If

                Return True

            End Get

        End Property

        Public Property ListaClipsPedido() As System.Collections.Generic.List(Of clsClip)
            Get
                Return _ListaClipsPedido
            End Get
            Set(value As System.Collections.Generic.List(Of clsClip))
                _ListaClipsPedido = value
                OnPropertyChanged("ListaClipsPedido")
            End Set
        End Property

        Public Property SOLICITANTE() As String
            Get
                Return _SOLICITANTE
            End Get
            Set(value As String)
                _SOLICITANTE = value
                OnPropertyChanged("SOLICITANTE")
            End Set
        End Property

        Public Property BORRABLE() As Boolean
            Get
                Return _BORRABLE
            End Get
            Set(value As Boolean)
                _BORRABLE = value
            End Set
        End Property

        Public Property VBOXOriginal() As String
            Get
                Return _VBOXOriginal
            End Get
            Set(value As String)
                _VBOXOriginal = value
                OnPropertyChanged("VBOXOriginal")
            End Set
        End Property

        Public Property HBOXOriginal() As String
            Get
                Return _HBOXOriginal
            End Get
            Set(value As String)
                _HBOXOriginal = value
                OnPropertyChanged("HBOXOriginal")
            End Set
        End Property

        '05 05 2021
        Public Property listDATOSRETORNO() As System.Collections.Generic.List(Of clsDatosDeRetorno)
            Get
                Return _listDatosRetorno
            End Get
            Set(value As System.Collections.Generic.List(Of clsDatosDeRetorno))
                _listDatosRetorno = value
            End Set
        End Property

        '28 07 2021
        Public Property TOKEN() As String
            Get
                Return _TOKEN
            End Get
            Set(value As String)
                _TOKEN = value
            End Set
        End Property

        Public Property paso1_sMensajeAMostrar() As String
            Get
                Return _paso1_sMensajeAMostrar
            End Get
            Set(value As String)
                _paso1_sMensajeAMostrar = value
            End Set
        End Property

        Public Property paso1_bMuestraMensaje() As Boolean
            Get
                Return _paso1_bMuestraMensaje
            End Get
            Set(value As Boolean)
                _paso1_bMuestraMensaje = value
            End Set
        End Property

        Public Property paso1_bMuestraBotonAceptar() As Boolean
            Get
                Return _paso1_bMuestraBotonAceptar
            End Get
            Set(value As Boolean)
                _paso1_bMuestraBotonAceptar = value
            End Set
        End Property


        '13 08 2021
        Public Property condicionesMontajeAceptadas() As Boolean
            Get
                Return _condicionesMontajeAceptadas
            End Get
            Set(value As Boolean)
                _condicionesMontajeAceptadas = value
                OnPropertyChanged("condicionesMontajeAceptadas")
            End Set
        End Property

        '06 09 2021
        Public Property enviadoDesdeCesta() As Boolean
            Get
                Return _enviadoDesdeCesta
            End Get
            Set(value As Boolean)
                _enviadoDesdeCesta = value
                OnPropertyChanged("enviadoDesdeCesta")
            End Set
        End Property

        '17 09 2021 numero de pedido de recogida de monturas viejas
        Public Property numPedidoRecogidaSolicitante() As String
            Get
                Return _numPedidoRecogidaSolicitante
            End Get
            Set(value As String)
                _numPedidoRecogidaSolicitante = value
            End Set
        End Property

        Public Property numPedidoRecogidaDestinatario() As String
            Get
                Return _numPedidoRecogidaDestinatario
            End Get
            Set(value As String)
                _numPedidoRecogidaDestinatario = value
            End Set
        End Property

        '*** Procedimientos y objetos anidables
        Public ReadOnly Property ojoInIzquierdo() As clsZES_OJO_INPUT
            Get
                If (From _ojo In _listOJOIN Where _ojo.ZOJO = "I").Count = 0 Then
                    _listOJOIN.Add(New clsZES_OJO_INPUT("I"))
                End If

                ' With duplicate "I" entries, the first in list order is the one returned and
                ' edited.
                Return (From _ojo In _listOJOIN Where _ojo.ZOJO = "I").First

            End Get
        End Property

        ''' <summary>
        ''' Right-eye counterpart of ojoInIzquierdo, keyed by ZOJO = "D".
        ''' </summary>
        Public ReadOnly Property ojoInDerecho() As clsZES_OJO_INPUT
            Get
                If (From _ojo In _listOJOIN Where _ojo.ZOJO = "D").Count = 0 Then
                    _listOJOIN.Add(New clsZES_OJO_INPUT("D"))
                End If

                Return (From _ojo In _listOJOIN Where _ojo.ZOJO = "D").First

            End Get
        End Property

        ''' <summary>
        ''' Find-or-create for the output list; preparaFormas relies on this, so it can read F1 and
        ''' F2 even before any output has been loaded.
        ''' </summary>
        Public ReadOnly Property ojoOutIzquierdo() As clsZES_OJO_OUTPUT
            Get
                If (From _ojo In _listOJOOUT Where _ojo.ZOJO = "I").Count = 0 Then
                    _listOJOOUT.Add(New clsZES_OJO_OUTPUT("I"))
                End If

                Return (From _ojo In _listOJOOUT Where _ojo.ZOJO = "I").First

            End Get
        End Property

        Public ReadOnly Property ojoOutDerecho() As clsZES_OJO_OUTPUT
            Get
                If (From _ojo In _listOJOOUT Where _ojo.ZOJO = "D").Count = 0 Then
                    _listOJOOUT.Add(New clsZES_OJO_OUTPUT("D"))
                End If

                Return (From _ojo In _listOJOOUT Where _ojo.ZOJO = "D").First

            End Get
        End Property

        ''' <summary>
        ''' Unlike CABIN, this accessor also copes with the list having been set to Nothing,
        ''' replacing it with a new empty list before adding the default entry.
        ''' </summary>
        Public ReadOnly Property CABFRM() As clsZES_CAB_FORMA
            Get
                If listCABFRM Is Nothing Then
                    listCABFRM = New System.Collections.Generic.List(Of clsZES_CAB_FORMA)
                End If
                If listCABFRM.Count = 0 Then
                    listCABFRM.Add(New clsZES_CAB_FORMA)
                End If


                ' Always item 0; any further frame-shape entries are reached only through
                ' listCABFRM.
                Return listCABFRM.Item(0)
            End Get

        End Property

        ''' <summary>
        ''' Does not add to the list: with no output rows it hands back a fresh object each call, so
        ''' values written to it are not kept.
        ''' </summary>
        Public ReadOnly Property CABOUT() As clsZES_CAB_OUTPUT
            Get
                If listCABOUT.Count = 0 Then

                    Dim __output As New clsZES_CAB_OUTPUT
                    Return __output
                End If

                Return listCABOUT.Item(0)
            End Get

        End Property

        ''' <summary>
        ''' Adds a default header input when the list is empty and returns item 0; a Nothing list is
        ''' not handled here.
        ''' </summary>
        Public ReadOnly Property CABIN() As clsZES_CAB_INPUT
            Get
                If listCABIN.Count = 0 Then
                    listCABIN.Add(New clsZES_CAB_INPUT)
                End If

                Return listCABIN.Item(0)

            End Get

        End Property

        ''' <summary>
        ''' Reads the right eye first and falls back to the left; returns "" when no input eye
        ''' exists.
        ''' </summary>
        Public Property FOTOCROMICO() As String
            Get

                ' Checks the list directly instead of calling ojoInDerecho, so reading this
                ' property never creates an eye entry.
                If (From _ojo In _listOJOIN Where _ojo.ZOJO = "D").Count > 0 Then
                    Return ojoInDerecho.FOTOCROMICO
                End If

                If (From _ojo In _listOJOIN Where _ojo.ZOJO = "I").Count > 0 Then
                    Return ojoInIzquierdo.FOTOCROMICO
                End If

                Return ""
            End Get
            Set(value As String)
                ' Writes the same value to every input eye that already exists; when neither
                ' exists the value is dropped.
                If (From _ojo In _listOJOIN Where _ojo.ZOJO = "D").Count > 0 Then
                    ojoInDerecho.FOTOCROMICO = value
                End If

                If (From _ojo In _listOJOIN Where _ojo.ZOJO = "I").Count > 0 Then
                    ojoInIzquierdo.FOTOCROMICO = value
                End If

                ' Raised even when no eye received the value.
                OnPropertyChanged("FOTOCROMICO")
            End Set
        End Property

        ''' <summary>
        ''' Same pattern as FOTOCROMICO: the right eye is read first, the value is written to each
        ''' existing eye, and nothing is created.
        ''' </summary>
        Public Property COLORACION() As String
            Get
                If (From _ojo In _listOJOIN Where _ojo.ZOJO = "D").Count > 0 Then
                    Return ojoInDerecho.COLORACION
                End If

                If (From _ojo In _listOJOIN Where _ojo.ZOJO = "I").Count > 0 Then
                    Return ojoInIzquierdo.COLORACION
                End If

                Return ""

            End Get
            Set(value As String)
                If (From _ojo In _listOJOIN Where _ojo.ZOJO = "D").Count > 0 Then
                    ojoInDerecho.COLORACION = value
                End If

                If (From _ojo In _listOJOIN Where _ojo.ZOJO = "I").Count > 0 Then
                    ojoInIzquierdo.COLORACION = value
                End If

                OnPropertyChanged("COLORACION")
            End Set

        End Property

        ''' <summary>
        ''' Same shared-value pattern, for the colour.
        ''' </summary>
        Public Property COLOR() As String
            Get

                If (From _ojo In _listOJOIN Where _ojo.ZOJO = "D").Count > 0 Then
                    Return ojoInDerecho.COLOR
                End If

                If (From _ojo In _listOJOIN Where _ojo.ZOJO = "I").Count > 0 Then
                    Return ojoInIzquierdo.COLOR
                End If

                Return ""

            End Get
            Set(value As String)
                If (From _ojo In _listOJOIN Where _ojo.ZOJO = "D").Count > 0 Then
                    ojoInDerecho.COLOR = value
                End If

                If (From _ojo In _listOJOIN Where _ojo.ZOJO = "I").Count > 0 Then
                    ojoInIzquierdo.COLOR = value
                End If

                OnPropertyChanged("COLOR")
            End Set
        End Property

        ''' <summary>
        ''' Same shared-value pattern, for the tone.
        ''' </summary>
        Public Property TONO() As String
            Get

                If (From _ojo In _listOJOIN Where _ojo.ZOJO = "D").Count > 0 Then
                    Return ojoInDerecho.TONO
                End If

                If (From _ojo In _listOJOIN Where _ojo.ZOJO = "I").Count > 0 Then
                    Return ojoInIzquierdo.TONO
                End If

                Return ""
            End Get
            Set(value As String)
                If (From _ojo In _listOJOIN Where _ojo.ZOJO = "D").Count > 0 Then
                    ojoInDerecho.TONO = value
                End If

                If (From _ojo In _listOJOIN Where _ojo.ZOJO = "I").Count > 0 Then
                    ojoInIzquierdo.TONO = value
                End If

                OnPropertyChanged("TONO")
            End Set
        End Property

        ''' <summary>
        ''' Same shared-value pattern; the setter also adjusts bDiametroIsEnabled when bEsFFS is
        ''' True.
        ''' </summary>
        Public Property PRECALIBRADO() As String
            Get
                If (From _ojo In _listOJOIN Where _ojo.ZOJO = "D").Count > 0 Then
                    Return ojoInDerecho.PRECALIBRADO
                End If

                If (From _ojo In _listOJOIN Where _ojo.ZOJO = "I").Count > 0 Then
                    Return ojoInIzquierdo.PRECALIBRADO
                End If

                Return ""

            End Get
            Set(value As String)
                If (From _ojo In _listOJOIN Where _ojo.ZOJO = "D").Count > 0 Then
                    ojoInDerecho.PRECALIBRADO = value
                End If

                If (From _ojo In _listOJOIN Where _ojo.ZOJO = "I").Count > 0 Then
                    ojoInIzquierdo.PRECALIBRADO = value
                End If

                ' Only when bEsFFS is True is the diameter switch touched; otherwise
                ' bDiametroIsEnabled keeps whatever it had.
                If bEsFFS Then
                    'los bifocales de forma forma no se ven afectados por el diámetro ni por preforma
                    If PRECALIBRADO = "F" Then
                        bDiametroIsEnabled = False
                    Else
                        bDiametroIsEnabled = True
                    End If
                End If


                OnPropertyChanged("PRECALIBRADO")
            End Set
        End Property

        ''' <summary>
        ''' Not linked to bNOEsMaxima; callers set each one themselves.
        ''' </summary>
        Public Property bEsMaxima() As Boolean
            Get
                Return _bEsMaxima

            End Get
            Set(value As Boolean)
                _bEsMaxima = value
                OnPropertyChanged("bEsMaxima")
            End Set
        End Property

        Public Property bEsActiva() As Boolean
            Get
                Return _bEsActiva

            End Get
            Set(value As Boolean)
                _bEsActiva = value
                OnPropertyChanged("bEsActiva")
            End Set
        End Property

        Public Property bEsActivaOD() As Boolean
            Get
                Return _bEsActivaOD

            End Get
            Set(value As Boolean)
                _bEsActivaOD = value
                OnPropertyChanged("bEsActivaOD")
            End Set
        End Property

        Public Property bEsActivaOI() As Boolean
            Get
                Return _bEsActivaOI

            End Get
            Set(value As Boolean)
                _bEsActivaOI = value
                OnPropertyChanged("bEsActivaOI")
            End Set
        End Property

        ''' <summary>
        ''' Switching off also clears the corridor height on both input eyes; switching on leaves
        ''' the stored values as they are.
        ''' </summary>
        Public Property bAlturaPasilloEnabled() As Boolean
            Get
                Return _bAlturaPasilloEnabled
            End Get
            Set(value As Boolean)
                _bAlturaPasilloEnabled = value
                If Not value Then
                    ' Each eye is cleared in its own Try, so an exception on one eye is swallowed
                    ' and does not stop the other eye or the notification below. Reading
                    ' ojoInDerecho adds the eye entry if it is missing.
                    Try
                        ojoInDerecho.ALT_PAS = ""
                    Catch ex As Exception

                    End Try
                    Try
                        ojoInIzquierdo.ALT_PAS = ""
                    Catch ex As Exception

                    End Try

                End If
                OnPropertyChanged("bAlturaPasilloEnabled")
            End Set
        End Property

        ''' <summary>
        ''' Separate from bEsMaxima; its field starts True while bEsMaxima starts False.
        ''' </summary>
        Public Property bNOEsMaxima() As Boolean
            Get
                Return _bNOEsMaxima
            End Get
            Set(value As Boolean)
                _bNOEsMaxima = value
                OnPropertyChanged("bNOEsMaxima")
            End Set
        End Property

        Public Property bVerBotonActualizar() As Boolean
            Get
                Return _bVerBotonActualizar
            End Get
            Set(value As Boolean)
                _bVerBotonActualizar = value
                OnPropertyChanged("bVerBotonActualizar")
            End Set
        End Property

        Public Property bVieneDeReceta() As Boolean
            'esto lo uso en las formas
            Get
                Return _bVieneDeReceta
            End Get
            Set(value As Boolean)
                _bVieneDeReceta = value
                OnPropertyChanged("bVieneDeReceta")
            End Set
        End Property

        Public Property bVieneDePedido() As Boolean
            'esto lo uso en las formas 
            Get
                Return _bVieneDePedido
            End Get
            Set(value As Boolean)
                _bVieneDePedido = value
                OnPropertyChanged("bVieneDePedido")
            End Set
        End Property
        Public Property bVieneDeCesta() As Boolean
            Get
                Return _bVieneDeCesta
            End Get
            Set(value As Boolean)
                _bVieneDeCesta = value
                OnPropertyChanged("bVieneDeCesta")
            End Set
        End Property

        ''' <summary>
        ''' Also set by the PRECALIBRADO setter when bEsFFS is True, so a later PRECALIBRADO
        ''' assignment can override a value set here.
        ''' </summary>
        Public Property bDiametroIsEnabled() As Boolean
            Get
                Return _bDiametroIsEnabled
            End Get
            Set(value As Boolean)
                _bDiametroIsEnabled = value
                OnPropertyChanged("bDiametroIsEnabled")
            End Set
        End Property

        ''' <summary>
        ''' Read by the PRECALIBRADO setter; setting it alone does not recompute bDiametroIsEnabled.
        ''' </summary>
        Public Property bEsFFS() As Boolean
            Get
                Return _bEsFFS
            End Get
            Set(value As Boolean)
                _bEsFFS = value
                OnPropertyChanged("bEsFFS")
            End Set
        End Property

        ''' <summary>
        ''' Lazy: the first read creates an empty frame shape, so the getter never returns Nothing,
        ''' even after Nothing has been assigned.
        ''' </summary>
        Public Property MonturaAdicional() As clsZES_CAB_FORMA
            Get
                If _MonturaAdicional Is Nothing Then
                    _MonturaAdicional = New clsZES_CAB_FORMA
                End If

                Return _MonturaAdicional
            End Get
            Set(value As clsZES_CAB_FORMA)
                _MonturaAdicional = value
                OnPropertyChanged("MonturaAdicional")
            End Set
        End Property

        '12 07 2021
        Public Property bVieneDeCylarelCenter() As Boolean
            Get
                Return _bVieneDeCylarelCenter
            End Get
            Set(value As Boolean)
                _bVieneDeCylarelCenter = value
            End Set
        End Property

        '11 05 2021
        Public ReadOnly Property datosRetornoDerecho() As clsDatosDeRetorno
            Get
                If (From _ojo In _listDatosRetorno Where _ojo.ojo = "D").Count = 0 Then
                    _listDatosRetorno.Add(New clsDatosDeRetorno("D"))
                End If

                Return (From _ojo In _listDatosRetorno Where _ojo.ojo = "D").First

            End Get
        End Property

        ''' <summary>
        ''' Left-side counterpart of datosRetornoDerecho, keyed by ojo = "I".
        ''' </summary>
        Public ReadOnly Property datosRetornoIzquierdo() As clsDatosDeRetorno
            Get
                If (From _ojo In _listDatosRetorno Where _ojo.ojo = "I").Count = 0 Then
                    _listDatosRetorno.Add(New clsDatosDeRetorno("I"))
                End If

                Return (From _ojo In _listDatosRetorno Where _ojo.ojo = "I").First

            End Get
        End Property

        '28 12 2019
        Public Event datosCabFrmCambiados(ByVal sender As Object, ByVal es As EventArgs)

        ''' <summary>
        ''' Passes the original sender on, so listeners of datosCabFrmCambiados receive the
        ''' frame-shape object that changed.
        ''' </summary>
        Public Sub cabfrmChange(ByVal sender As Object, ByVal es As EventArgs)
            RaiseEvent datosCabFrmCambiados(sender, es)
        End Sub

        '18 09 2019
        '**************************************************************************************************
        Public Event datosOjoInCambiados(ByVal sender As Object, ByVal es As EventArgs)

        ''' <summary>
        ''' Replaces the sender with the right-eye object, so one datosOjoInCambiados handler can
        ''' tell the eyes apart by comparing the sender with ojoInDerecho and ojoInIzquierdo.
        ''' </summary>
        Public Sub ojoInDChange(ByVal sender As Object, ByVal es As EventArgs)
            RaiseEvent datosOjoInCambiados(ojoInDerecho, es)
        End Sub

        ''' <summary>
        ''' Same as ojoInDChange, but sends the left-eye object.
        ''' </summary>
        Public Sub ojoInIChange(ByVal sender As Object, ByVal es As EventArgs)
            RaiseEvent datosOjoInCambiados(ojoInIzquierdo, es)
        End Sub

        '28 12 2019
        Public Event datosCabINCambiados(ByVal sender As Object, ByVal es As EventArgs)

        ''' <summary>
        ''' Passes the original sender on, like cabfrmChange.
        ''' </summary>
        Public Sub cabINChange(ByVal sender As Object, ByVal es As EventArgs)
            RaiseEvent datosCabINCambiados(sender, es)
        End Sub


        '23 06 2022
        Public Property F1OD() As String
            Get
                Return _F1OD
            End Get
            Set(value As String)
                _F1OD = value
                OnPropertyChanged("F1OD")
            End Set
        End Property

        Public Property F2OD() As String
            Get

                Return _F2OD
            End Get
            Set(value As String)
                _F2OD = value
                OnPropertyChanged("F2OD")
            End Set
        End Property

        Public Property F1OI() As String
            Get
                Return _F1OI
            End Get
            Set(value As String)
                _F1OI = value
                OnPropertyChanged("F1OI")
            End Set
        End Property

        Public Property F2OI() As String
            Get

                Return _F2OI
            End Get
            Set(value As String)
                _F2OI = value
                OnPropertyChanged("F2OI")
            End Set
        End Property


        ''' <summary>
        ''' Fills the flat shape properties for both eyes: F1 and F2 come from the output eyes, and
        ''' each Forma property comes from the shape-point list through setForma. Each assignment
        ''' raises its own notification.
        ''' </summary>
        Public Sub preparaFormas()
            ' Reading ojoOutDerecho and ojoOutIzquierdo adds empty output eyes when none are
            ' loaded, so F1 and F2 then take those entries' unset values.
            F1OD = ojoOutDerecho.F1
            F2OD = ojoOutDerecho.F2
            F1OI = ojoOutIzquierdo.F1
            F2OI = ojoOutIzquierdo.F2

            ' One call per point type and eye; a type not handled by the Select in setForma
            ' changes nothing.
            setForma("D", "R") 'carretera
            setForma("D", "C") ' campo cerca
            setForma("D", "S") 'col
            setForma("D", "M") 'media distancia
            setForma("D", "N") 'cerca
            setForma("D", "E") ' especiales

            setForma("I", "R") 'carretera
            setForma("I", "C") ' campo cerca
            setForma("I", "S") 'col 
            setForma("I", "M") 'media distancia
            setForma("I", "N") 'cerca
            setForma("I", "E") ' Especiales
        End Sub

        Public Property FormaSOD() As String
            Get
                Return _formaSOD
            End Get
            Set(value As String)
                _formaSOD = value
                OnPropertyChanged("FormaSOD")
            End Set
        End Property

        Public Property FormaSOI() As String
            Get

                Return _formaSOI
            End Get
            Set(value As String)
                _formaSOI = value
                OnPropertyChanged("FormaSOI")
            End Set
        End Property

        Public Property FormaROD() As String
            Get
                Return _formaROD
            End Get
            Set(value As String)
                _formaROD = value
                OnPropertyChanged("FormaROD")
            End Set
        End Property

        Public Property FormaROI() As String
            Get
                Return _formaROI
            End Get
            Set(value As String)
                _formaROI = value
                OnPropertyChanged("FormaROI")
            End Set
        End Property

        Public Property FormaEOD() As String
            Get
                Return _formaEOD
            End Get
            Set(value As String)
                _formaEOD = value
                OnPropertyChanged("FormaEOD")
            End Set
        End Property

        Public Property FormaEOI() As String
            Get
                Return _formaEOI
            End Get
            Set(value As String)
                _formaEOI = value
                OnPropertyChanged("FormaEOI")
            End Set
        End Property

        Public Property FormaMOD() As String
            Get
                Return _formaMOD
            End Get
            Set(value As String)
                _formaMOD = value
                OnPropertyChanged("FormaMOD")
            End Set
        End Property

        Public Property FormaMOI() As String
            Get
                Return _formaMOI
            End Get
            Set(value As String)
                _formaMOI = value
                OnPropertyChanged("FormaMOI")
            End Set
        End Property

        Public Property FormaNOD() As String
            Get
                Return _formaNOD
            End Get
            Set(value As String)
                _formaNOD = value
                OnPropertyChanged("FormaNOD")
            End Set
        End Property
        Public Property FormaNOI() As String
            Get
                Return _formaNOI
            End Get
            Set(value As String)
                _formaNOI = value
                OnPropertyChanged("FormaNOI")
            End Set
        End Property
        ''' <summary>
        ''' Looks up the points for one eye (ojo) and one point type in listFORMAS and stores them
        ''' in the matching FormaXOD or FormaXOI property.
        ''' </summary>
        Public Sub setForma(ByVal ojo As String, ByVal tipoPuntos As String)

            ' Stays "" when no row matches, so for S, R, E, M and N an absent row clears the
            ' target property.
            Dim punt As String = ""

            ' Both conditions must match; the query runs twice, once to count and once to take the
            ' first PUNTOS, so with several matching rows only the first in list order is used.
            If (From pt As clsZFORMAS In _listFORMAS Where pt.TIPOPUNTOS = tipoPuntos And pt.LENTE = ojo Select pt.PUNTOS).Count > 0 Then

                punt = (From pt As clsZFORMAS In _listFORMAS Where pt.TIPOPUNTOS = tipoPuntos And pt.LENTE = ojo Select pt.PUNTOS).First()

            End If

            ' Any ojo other than "D" writes to the left-eye properties.
            Select Case tipoPuntos

                Case "C"
                    ' This branch writes only when a value was found, so a missing row of this
                    ' type leaves earlier values in place, unlike the other branches.
                    If Not String.IsNullOrEmpty(punt) Then
                        If ojo = "D" Then
                            FormaROD = ""
                            FormaROD = punt
                        Else
                            FormaROI = ""
                            FormaROI = punt
                        End If
                    End If

                Case "S"
                    ' Assigning "" first makes the setter raise a notification with an empty value
                    ' before the real one, so listeners always see two changes, even when the
                    ' value is the same as before.
                    If ojo = "D" Then
                        FormaSOD = ""
                        FormaSOD = punt
                    Else
                        FormaSOI = ""
                        FormaSOI = punt
                    End If


                Case "R"
                    If ojo = "D" Then
                        FormaROD = ""
                        FormaROD = punt
                    Else
                        FormaROI = ""
                        FormaROI = punt
                    End If

                Case "E"
                    If ojo = "D" Then
                        FormaEOD = ""
                        FormaEOD = punt
                    Else
                        FormaEOI = ""
                        FormaEOI = punt
                    End If

                Case "M"
                    If ojo = "D" Then
                        FormaMOD = ""
                        FormaMOD = punt
                    Else
                        FormaMOI = ""
                        FormaMOI = punt
                    End If

                Case "N"
                    If ojo = "D" Then
                        FormaNOD = ""
                        FormaNOD = punt
                    Else
                        FormaNOI = ""
                        FormaNOI = punt
                    End If

            End Select
        End Sub
        ''' <summary>
        ''' Stored and returned without notification; it starts as Nothing and nothing in this class
        ''' reads or fills it.
        ''' </summary>
        Public Property imageBuffer() As String
            Get
                Return _imageBuffer
            End Get
            Set(value As String)
                _imageBuffer = value
            End Set
        End Property
    End Class
End Namespace
