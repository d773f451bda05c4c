' Holds a flat set of string fields and one Boolean flag, each starting as an empty string or
' False, so a new instance gives no Nothing values until a caller assigns one. The first block of
' properties writes its backing field and then calls the inherited OnPropertyChanged with the
' property's own name, so a listener that reads the property back sees the new value. The
' auto-properties that end the class store values with no notification, so changes to them are
' seen only by code that reads them again.
Namespace Estructuras
Public Class clsZES_CAB_INPUT
    Inherits Bindable

    ''' <summary>
    ''' Backing fields start as empty strings rather than Nothing, so string methods can be called
    ''' on a fresh instance's values without a null check.
    ''' </summary>
    Private _KUNNR As String = ""
    Public Property KUNNR As String
        Get
            Return _KUNNR
        End Get
        Set(value As String)
            _KUNNR = value
            ' The field is written before the notification, so a handler that reads KUNNR back
            ' gets the new value; every notifying setter below keeps the same order.
            OnPropertyChanged("KUNNR")
        End Set
    End Property


    Private _KUNWE As String = ""
    Public Property KUNWE As String
        Get
            Return _KUNWE
        End Get
        Set(value As String)
            _KUNWE = value
            OnPropertyChanged("KUNWE")
        End Set
    End Property

    Private _REF_CLIENT As String = ""
    Public Property REF_CLIENT As String
        Get
            Return _REF_CLIENT
        End Get
        Set(value As String)
            _REF_CLIENT = value
            OnPropertyChanged("REF_CLIENT")
        End Set
    End Property

    Private _OBSERV As String = ""
    Public Property OBSERV As String
        Get
            Return _OBSERV
        End Get
        Set(value As String)
            _OBSERV = value
            OnPropertyChanged("OBSERV")
        End Set
    End Property

    Private _AUGRU As String = ""
    Public Property AUGRU As String
        Get
            Return _AUGRU
        End Get
        Set(value As String)
            _AUGRU = value
            OnPropertyChanged("AUGRU")
        End Set
    End Property

    Private _FECHA_PDO As String = ""
    Public Property FECHA_PDO As String
        Get
            Return _FECHA_PDO
        End Get
        Set(value As String)
            _FECHA_PDO = value
            OnPropertyChanged("FECHA_PDO")
        End Set
    End Property

    Private _HORA_PDO As String = ""
    Public Property HORA_PDO As String
        Get
            Return _HORA_PDO
        End Get
        Set(value As String)
            _HORA_PDO = value
            OnPropertyChanged("HORA_PDO")
        End Set
    End Property

    Private _PRECAL_COTAS As String = ""
    Public Property PRECAL_COTAS As String
        Get
            Return _PRECAL_COTAS
        End Get
        Set(value As String)
            _PRECAL_COTAS = value
            OnPropertyChanged("PRECAL_COTAS")
        End Set
    End Property

    Private _ENTRA_JERGA As String = ""
    Public Property ENTRA_JERGA As String
        Get
            Return _ENTRA_JERGA
        End Get
        Set(value As String)
            _ENTRA_JERGA = value
            OnPropertyChanged("ENTRA_JERGA")
        End Set
    End Property

    Private _BISEL As String = ""
    Public Property BISEL As String
        Get
            Return _BISEL
        End Get
        Set(value As String)
            _BISEL = value
            OnPropertyChanged("BISEL")
        End Set
    End Property

    Private _PULIR As String = ""
    Public Property PULIR As String
        Get
            Return _PULIR
        End Get
        Set(value As String)
            _PULIR = value
            OnPropertyChanged("PULIR")
        End Set
    End Property

    Private _SOLO_STOCK As String = ""
    Public Property SOLO_STOCK As String
        Get
            Return _SOLO_STOCK
        End Get
        Set(value As String)
            _SOLO_STOCK = value
            OnPropertyChanged("SOLO_STOCK")
        End Set
    End Property

    Private _MOD_ESPESORES As String = ""
    Public Property MOD_ESPESORES As String
        Get
            Return _MOD_ESPESORES
        End Get
        Set(value As String)
            _MOD_ESPESORES = value
            OnPropertyChanged("MOD_ESPESORES")
        End Set
    End Property

    Private _SERVIR_GAFA As String = ""
    Public Property SERVIR_GAFA As String
        Get
            Return _SERVIR_GAFA
        End Get
        Set(value As String)
            _SERVIR_GAFA = value
            OnPropertyChanged("SERVIR_GAFA")
        End Set
    End Property

    Private _MONTAJE As String = ""
    Public Property MONTAJE As String
        Get
            Return _MONTAJE
        End Get
        Set(value As String)
            _MONTAJE = value
            OnPropertyChanged("MONTAJE")
        End Set
    End Property

    ''' <summary>
    ''' The only non-string member; it starts False and, like the string properties around it,
    ''' notifies under its own name.
    ''' </summary>
    Private _Reinicio As Boolean = False
    Public Property Reinicio As Boolean
        Get
            Return _Reinicio
        End Get
        Set(value As Boolean)
            _Reinicio = value
            OnPropertyChanged("Reinicio")
        End Set
    End Property

    ''' <summary>
    ''' This pair is declared crosswise: _TIPO_POS_USO here backs TIPO_POS_USO further down, while
    ''' CHKB_POSUSO reads and writes _CHKB_POSUSO declared below it; VB resolves fields by name, not
    ''' by position.
    ''' </summary>
    Private _TIPO_POS_USO As String = ""
    Public Property CHKB_POSUSO As String
        Get
            Return _CHKB_POSUSO
        End Get
        Set(value As String)
            _CHKB_POSUSO = value
            OnPropertyChanged("CHKB_POSUSO")
        End Set
    End Property

    Private _CHKB_POSUSO As String = ""
    ''' <summary>
    ''' Notifies as TIPO_POS_USO, matching the property name rather than the field declared just
    ''' above it.
    ''' </summary>
    Public Property TIPO_POS_USO As String
        Get
            Return _TIPO_POS_USO
        End Get
        Set(value As String)
            _TIPO_POS_USO = value
            OnPropertyChanged("TIPO_POS_USO")
        End Set
    End Property


    Private _EAN11 As String = ""
    Public Property EAN11 As String
        Get
            Return _EAN11
        End Get
        Set(value As String)
            _EAN11 = value
            OnPropertyChanged("EAN11")
        End Set
    End Property

    Private _ACEPTA_DUPLI As String = ""
    Public Property ACEPTA_DUPLI As String
        Get
            Return _ACEPTA_DUPLI
        End Get
        Set(value As String)
            _ACEPTA_DUPLI = value
            OnPropertyChanged("ACEPTA_DUPLI")
        End Set
    End Property


    ''' <summary>
    ''' From here on the properties are auto-implemented: they default to empty strings but raise no
    ''' change notification, so listeners relying on OnPropertyChanged see no updates to them.
    ''' </summary>
    Public Property FLAG_CAMB_PROMO_OD As String = ""

    Public Property JER_EXT_CAMB_OD As String = ""

    Public Property JER_INT_CAMB_OD As String = ""

    Public Property JER_EDI_CAMB_OD As String = ""

    Public Property MVGR5_CAMB_OD As String = ""

    Public Property PROMO_CAMB_OD As String = ""

    Public Property BONO_ORIG_OD As String = ""

    Public Property PUNTOS_MENOS_OD As String = ""

    Public Property JER_EXT_ORIG_OD As String = ""

    Public Property JER_INT_ORIG_OD As String = ""

    Public Property JER_EDI_ORIG_OD As String = ""

    Public Property MVGR5_ORIG_OD As String = ""

    ''' <summary>
    ''' Mirrors the _OD group above name for name with the OI suffix; the two groups are separate
    ''' values and nothing here keeps them in step.
    ''' </summary>
    Public Property FLAG_CAMB_PROMO_OI As String = ""

    Public Property JER_EXT_CAMB_OI As String = ""

    Public Property JER_INT_CAMB_OI As String = ""

    Public Property JER_EDI_CAMB_OI As String = ""

    Public Property MVGR5_CAMB_OI As String = ""

    Public Property PROMO_CAMB_OI As String = ""

    Public Property BONO_ORIG_OI As String = ""

    Public Property PUNTOS_MENOS_OI As String = ""

    Public Property JER_EXT_ORIG_OI As String = ""

    Public Property JER_INT_ORIG_OI As String = ""

    Public Property JER_EDI_ORIG_OI As String = ""

    Public Property MVGR5_ORIG_OI As String = ""

    ''' <summary>
    ''' The PNETO values are kept as strings like the rest, so any numeric use must parse them;
    ''' nothing here checks their format.
    ''' </summary>
    Public Property PNETO_CAMB_OD As String = ""

    Public Property PNETO_ORIG_OD As String = ""

    Public Property PNETO_CAMB_OI As String = ""

    Public Property PNETO_ORIG_OI As String = ""

End Class
End Namespace
