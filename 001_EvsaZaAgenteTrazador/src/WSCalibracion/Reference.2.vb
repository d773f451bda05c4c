' Declares plain data containers that XmlSerializer maps to and from elements in a single XML
' namespace: four record types made mostly of String members, a clsReceta that gathers arrays of
' such records together with return records, and a clsLens whose numeric members are Doubles.
' Every property only stores and returns its backing field, so no validation, conversion or
' cross-field consistency happens anywhere in this file. Data moves by filling the records,
' attaching them as arrays to a clsReceta, and letting serialization read the public properties.
' Option Strict Off permits implicit narrowing conversions and late binding, but only within this
' file.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WSCalibracion
    
    ''' <summary>
    ''' The attributes on this class govern how it is handled, not what it holds. XmlType puts its
    ''' elements in the namespace given there, so a reader expecting any other namespace will not
    ''' match them. Serializable lets runtime formatters copy its private fields.
    ''' DebuggerStepThrough makes step-into pass over its accessors. DesignerCategory("code") keeps
    ''' the designer from opening it as a component. No constructor is declared, so XmlSerializer
    ''' creates instances through the implicit public parameterless one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8679"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cylarel.es/CalroRel/Alroza")>  _
    Public Class clsZES_OJO_INPUT
        Inherits Bindable
        
        ''' <summary>
        ''' Every backing field in this class is a String that starts as Nothing. XmlSerializer
        ''' ignores private fields and works only through the public read/write properties below, so
        ''' element names come from the property names, not these field names. A binary or SOAP
        ''' formatter records the field names instead, so renaming a field changes that form while
        ''' leaving the XML unchanged.
        ''' </summary>
        Private aDICIONField As String
        
        Private aLT_AROField As String
        
        Private aLT_PASField As String
        
        Private bASEField As String
        
        Private bASE_PR1Field As String
        
        Private bASE_PR2Field As String
        
        Private cALIBREField As String
        
        ''' <summary>
        ''' CILINDRO, CILINDRO_CON_SIGNO and SIGNO_CIL are three separate fields, and nothing in
        ''' this class derives any one of them from the others. Any agreement between them depends
        ''' entirely on what the caller sets.
        ''' </summary>
        Private cILINDROField As String
        
        Private cILINDRO_CON_SIGNOField As String
        
        Private cOLORField As String
        
        Private cOLORACIONField As String
        
        Private cOTA_DESNField As String
        
        Private cOTA_INFField As String
        
        Private cOTA_NASField As String
        
        Private cOTA_SUPField As String
        
        Private cOTA_TEMPField As String
        
        Private dIAMETROField As String
        
        Private dIAM_DISCField As String
        
        Private dIOP_PR1Field As String
        
        Private dIOP_PR2Field As String
        
        Private dIST_NPField As String
        
        Private dIST_TRABField As String
        
        Private dIST_VERTField As String
        
        Private eJEField As String
        
        ''' <summary>
        ''' ESFERA, ESFERA_CON_SIGNO and SIGNO_ESF are stored independently, just like the CILINDRO
        ''' group. Setting ESFERA and SIGNO_ESF leaves ESFERA_CON_SIGNO as Nothing, and therefore
        ''' out of the XML, unless it is set as well.
        ''' </summary>
        Private eSFERAField As String
        
        Private eSFERA_CON_SIGNOField As String
        
        Private eSP_BORDEField As String
        
        Private eSP_CENTROField As String
        
        Private fFW_MAXField As String
        
        Private fFW_MINField As String
        
        Private fOCO_MATERIALField As String
        
        Private fOTOCROMICOField As String
        
        Private gARANTIA_1APField As String
        
        Private gARANTIA_2APField As String
        
        Private gARANTIA_NOMField As String
        
        Private gRAD_ENVOLVField As String
        
        Private gRAD_PANTOSField As String
        
        Private gRAD_PR1Field As String
        
        Private gRAD_PR2Field As String
        
        Private iND_REFField As String
        
        Private iNICIALESField As String
        
        ''' <summary>
        ''' The digit in INSET0 is part of both the property name and the XML element name. Renaming
        ''' the property to anything else changes the element that the serializer writes and expects
        ''' to read.
        ''' </summary>
        Private iNSET0Field As String
        
        Private jER_EDI_INETField As String
        
        Private mT_FFSField As String
        
        Private mT_FFS_MACROField As String
        
        Private mT_FFS_MATERIALField As String
        
        Private pRECALIBRADOField As String
        
        Private pUENTEField As String
        
        Private pUENTEORIGField As String
        
        ''' <summary>
        ''' SIGNO_BEN and VALOR_BEN are held apart, and this class never combines a sign with a
        ''' value. Any code that needs them joined must do so itself.
        ''' </summary>
        Private sIGNO_BENField As String
        
        Private sIGNO_CILField As String
        
        Private sIGNO_ESFField As String
        
        Private sOLO_INFORField As String
        
        ''' <summary>
        ''' SOLO_STOCK also exists on clsZES_CAB_INPUT. The two are unrelated fields on different
        ''' objects, so setting one never changes the other.
        ''' </summary>
        Private sOLO_STOCKField As String
        
        Private sT_FFSField As String
        
        Private sT_FFS_BACKField As String
        
        Private sT_FFS_BCTHKField As String
        
        Private sT_FFS_DIAField As String
        
        Private sT_FFS_FRNTField As String
        
        Private tONOField As String
        
        Private tRATAM1Field As String
        
        Private tRATAM2Field As String
        
        Private vALOR_BENField As String
        
        Private vMAPField As String
        
        ''' <summary>
        ''' This is the last of the String fields; as with the rest, its property below is the only
        ''' path through which XmlSerializer reaches it.
        ''' </summary>
        Private zOJOField As String
        
        '''<remarks/>
        Public Property ADICION() As String
            Get
                ' Returns the stored value exactly as last set. It is Nothing when never assigned
                ' or when the XML being read had no ADICION element, so code that formats or
                ' parses it should expect Nothing as well as text.
                Return Me.aDICIONField
            End Get
            Set
                ' Stores the value with no trimming, validation or conversion. The difference
                ' between Nothing and an empty string survives serialization: Nothing makes
                ' XmlSerializer omit the ADICION element, while "" writes an empty one.
                Me.aDICIONField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ALT_ARO() As String
            Get
                Return Me.aLT_AROField
            End Get
            Set
                Me.aLT_AROField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ALT_PAS() As String
            Get
                Return Me.aLT_PASField
            End Get
            Set
                Me.aLT_PASField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BASE() As String
            Get
                Return Me.bASEField
            End Get
            Set
                Me.bASEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BASE_PR1() As String
            Get
                Return Me.bASE_PR1Field
            End Get
            Set
                Me.bASE_PR1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BASE_PR2() As String
            Get
                Return Me.bASE_PR2Field
            End Get
            Set
                Me.bASE_PR2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CALIBRE() As String
            Get
                Return Me.cALIBREField
            End Get
            Set
                Me.cALIBREField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CILINDRO() As String
            Get
                Return Me.cILINDROField
            End Get
            Set
                Me.cILINDROField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CILINDRO_CON_SIGNO() As String
            Get
                Return Me.cILINDRO_CON_SIGNOField
            End Get
            Set
                Me.cILINDRO_CON_SIGNOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property COLOR() As String
            Get
                Return Me.cOLORField
            End Get
            Set
                Me.cOLORField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property COLORACION() As String
            Get
                Return Me.cOLORACIONField
            End Get
            Set
                Me.cOLORACIONField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property COTA_DESN() As String
            Get
                Return Me.cOTA_DESNField
            End Get
            Set
                Me.cOTA_DESNField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property COTA_INF() As String
            Get
                Return Me.cOTA_INFField
            End Get
            Set
                Me.cOTA_INFField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property COTA_NAS() As String
            Get
                Return Me.cOTA_NASField
            End Get
            Set
                Me.cOTA_NASField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property COTA_SUP() As String
            Get
                Return Me.cOTA_SUPField
            End Get
            Set
                Me.cOTA_SUPField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property COTA_TEMP() As String
            Get
                Return Me.cOTA_TEMPField
            End Get
            Set
                Me.cOTA_TEMPField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DIAMETRO() As String
            Get
                Return Me.dIAMETROField
            End Get
            Set
                Me.dIAMETROField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DIAM_DISC() As String
            Get
                Return Me.dIAM_DISCField
            End Get
            Set
                Me.dIAM_DISCField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DIOP_PR1() As String
            Get
                Return Me.dIOP_PR1Field
            End Get
            Set
                Me.dIOP_PR1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DIOP_PR2() As String
            Get
                Return Me.dIOP_PR2Field
            End Get
            Set
                Me.dIOP_PR2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DIST_NP() As String
            Get
                Return Me.dIST_NPField
            End Get
            Set
                Me.dIST_NPField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DIST_TRAB() As String
            Get
                Return Me.dIST_TRABField
            End Get
            Set
                Me.dIST_TRABField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DIST_VERT() As String
            Get
                Return Me.dIST_VERTField
            End Get
            Set
                Me.dIST_VERTField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EJE() As String
            Get
                ' Like every member of this class, EJE is plain text. A value such as "180" or
                ' "abc" is kept unchanged, with no range or format check.
                Return Me.eJEField
            End Get
            Set
                Me.eJEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ESFERA() As String
            Get
                Return Me.eSFERAField
            End Get
            Set
                ' Text such as "-1,25" and "-1.25" are both stored verbatim. Because the member is
                ' a String, no culture-dependent number parsing happens here, unlike the Double
                ' members of clsLens, which the serializer writes in invariant form.
                Me.eSFERAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ESFERA_CON_SIGNO() As String
            Get
                Return Me.eSFERA_CON_SIGNOField
            End Get
            Set
                Me.eSFERA_CON_SIGNOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ESP_BORDE() As String
            Get
                Return Me.eSP_BORDEField
            End Get
            Set
                Me.eSP_BORDEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ESP_CENTRO() As String
            Get
                Return Me.eSP_CENTROField
            End Get
            Set
                Me.eSP_CENTROField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FFW_MAX() As String
            Get
                Return Me.fFW_MAXField
            End Get
            Set
                Me.fFW_MAXField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FFW_MIN() As String
            Get
                Return Me.fFW_MINField
            End Get
            Set
                Me.fFW_MINField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FOCO_MATERIAL() As String
            Get
                Return Me.fOCO_MATERIALField
            End Get
            Set
                Me.fOCO_MATERIALField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FOTOCROMICO() As String
            Get
                Return Me.fOTOCROMICOField
            End Get
            Set
                Me.fOTOCROMICOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GARANTIA_1AP() As String
            Get
                Return Me.gARANTIA_1APField
            End Get
            Set
                Me.gARANTIA_1APField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GARANTIA_2AP() As String
            Get
                Return Me.gARANTIA_2APField
            End Get
            Set
                Me.gARANTIA_2APField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GARANTIA_NOM() As String
            Get
                Return Me.gARANTIA_NOMField
            End Get
            Set
                Me.gARANTIA_NOMField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GRAD_ENVOLV() As String
            Get
                Return Me.gRAD_ENVOLVField
            End Get
            Set
                Me.gRAD_ENVOLVField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GRAD_PANTOS() As String
            Get
                Return Me.gRAD_PANTOSField
            End Get
            Set
                Me.gRAD_PANTOSField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GRAD_PR1() As String
            Get
                Return Me.gRAD_PR1Field
            End Get
            Set
                Me.gRAD_PR1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GRAD_PR2() As String
            Get
                Return Me.gRAD_PR2Field
            End Get
            Set
                Me.gRAD_PR2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IND_REF() As String
            Get
                Return Me.iND_REFField
            End Get
            Set
                Me.iND_REFField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property INICIALES() As String
            Get
                Return Me.iNICIALESField
            End Get
            Set
                Me.iNICIALESField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property INSET0() As String
            Get
                ' Returns the INSET0 text unchanged, or Nothing if it was never set or was absent
                ' from incoming XML.
                Return Me.iNSET0Field
            End Get
            Set
                Me.iNSET0Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property JER_EDI_INET() As String
            Get
                Return Me.jER_EDI_INETField
            End Get
            Set
                Me.jER_EDI_INETField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MT_FFS() As String
            Get
                Return Me.mT_FFSField
            End Get
            Set
                Me.mT_FFSField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MT_FFS_MACRO() As String
            Get
                Return Me.mT_FFS_MACROField
            End Get
            Set
                Me.mT_FFS_MACROField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MT_FFS_MATERIAL() As String
            Get
                Return Me.mT_FFS_MATERIALField
            End Get
            Set
                Me.mT_FFS_MATERIALField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PRECALIBRADO() As String
            Get
                Return Me.pRECALIBRADOField
            End Get
            Set
                Me.pRECALIBRADOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PUENTE() As String
            Get
                ' PUENTE and PUENTEORIG also appear on clsZES_CAB_FORMA, and PUENTE also on
                ' clsZFORMAS. Each class keeps its own copy, and no code here copies values
                ' between them.
                Return Me.pUENTEField
            End Get
            Set
                Me.pUENTEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PUENTEORIG() As String
            Get
                Return Me.pUENTEORIGField
            End Get
            Set
                Me.pUENTEORIGField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SIGNO_BEN() As String
            Get
                Return Me.sIGNO_BENField
            End Get
            Set
                Me.sIGNO_BENField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SIGNO_CIL() As String
            Get
                Return Me.sIGNO_CILField
            End Get
            Set
                Me.sIGNO_CILField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SIGNO_ESF() As String
            Get
                Return Me.sIGNO_ESFField
            End Get
            Set
                Me.sIGNO_ESFField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SOLO_INFOR() As String
            Get
                Return Me.sOLO_INFORField
            End Get
            Set
                Me.sOLO_INFORField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SOLO_STOCK() As String
            Get
                Return Me.sOLO_STOCKField
            End Get
            Set
                Me.sOLO_STOCKField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ST_FFS() As String
            Get
                Return Me.sT_FFSField
            End Get
            Set
                Me.sT_FFSField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ST_FFS_BACK() As String
            Get
                Return Me.sT_FFS_BACKField
            End Get
            Set
                Me.sT_FFS_BACKField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ST_FFS_BCTHK() As String
            Get
                Return Me.sT_FFS_BCTHKField
            End Get
            Set
                Me.sT_FFS_BCTHKField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ST_FFS_DIA() As String
            Get
                Return Me.sT_FFS_DIAField
            End Get
            Set
                Me.sT_FFS_DIAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ST_FFS_FRNT() As String
            Get
                Return Me.sT_FFS_FRNTField
            End Get
            Set
                Me.sT_FFS_FRNTField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TONO() As String
            Get
                Return Me.tONOField
            End Get
            Set
                Me.tONOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TRATAM1() As String
            Get
                Return Me.tRATAM1Field
            End Get
            Set
                Me.tRATAM1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TRATAM2() As String
            Get
                Return Me.tRATAM2Field
            End Get
            Set
                Me.tRATAM2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VALOR_BEN() As String
            Get
                Return Me.vALOR_BENField
            End Get
            Set
                Me.vALOR_BENField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VMAP() As String
            Get
                Return Me.vMAPField
            End Get
            Set
                Me.vMAPField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ZOJO() As String
            Get
                ' The final accessor in this class follows the same rule as the rest: whatever was
                ' assigned, including Nothing, comes back unchanged.
                Return Me.zOJOField
            End Get
            Set
                Me.zOJOField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8679"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cylarel.es/CalroRel/Alroza")>  _
    Public Class clsZFORMAS
        Inherits Bindable
        
        ''' <summary>
        ''' Unlike clsZES_OJO_INPUT, this record mixes String members with three Integer ones:
        ''' LONGITUD, NUMPUNTOS and ZYEAR. The Integer fields start at 0 rather than Nothing. A
        ''' default instance therefore serializes those three as 0, while its unset String members
        ''' are left out of the XML entirely.
        ''' </summary>
        Private aLTURAField As String
        
        Private aLTURABOXField As String
        
        Private aNCHURABOXField As String
        
        ''' <summary>
        ''' DIST_NP has the same name as a member of clsZES_OJO_INPUT but is an independent field.
        ''' </summary>
        Private dIST_NPField As String
        
        Private eSP_BORDESField As String
        
        Private lENTEField As String
        
        ''' <summary>
        ''' Because LONGITUD is an Integer, reading XML is stricter here than for the String members
        ''' beside it. An absent element leaves it at 0. An empty element, a fractional text such as
        ''' "12.5", or a number outside the Int32 range makes deserialization fail instead of being
        ''' stored.
        ''' </summary>
        Private lONGITUDField As Integer
        
        Private mANDTField As String
        
        Private mARGENField As String
        
        ''' <summary>
        ''' NUMPUNTOS and the PUNTOS text are stored independently. Nothing here counts the entries
        ''' in PUNTOS or checks them against NUMPUNTOS, so any agreement between the two is up to
        ''' the code that fills the object.
        ''' </summary>
        Private nUMPUNTOSField As Integer
        
        Private oRIGENField As String
        
        ''' <summary>
        ''' The field name lowers only the first letter of the property name, as with all the
        ''' others; for the two-letter OT that lowers the whole name. The XML element name is still
        ''' OT.
        ''' </summary>
        Private otField As String
        
        Private pUENTEField As String
        
        Private pUNTOSField As String
        
        Private rEF_PEDIDOField As String
        
        Private tIPOPUNTOSField As String
        
        ''' <summary>
        ''' TIPO_ALTUR and TIPO_MONTU are spelled differently from TIPO_ALTURA and TIPO_MONTURA on
        ''' clsZES_CAB_FORMA. Since element names follow property names exactly, the two classes
        ''' produce different elements and cannot be swapped when mapping XML.
        ''' </summary>
        Private tIPO_ALTURField As String
        
        Private tIPO_MONTUField As String
        
        Private zPRECISIONField As String
        
        ''' <summary>
        ''' ZYEAR is the third Integer member and behaves like LONGITUD: it defaults to 0, is always
        ''' written, and fails on non-integer input when read.
        ''' </summary>
        Private zYEARField As Integer
        
        '''<remarks/>
        Public Property ALTURA() As String
            Get
                Return Me.aLTURAField
            End Get
            Set
                Me.aLTURAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ALTURABOX() As String
            Get
                Return Me.aLTURABOXField
            End Get
            Set
                Me.aLTURABOXField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ANCHURABOX() As String
            Get
                Return Me.aNCHURABOXField
            End Get
            Set
                Me.aNCHURABOXField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DIST_NP() As String
            Get
                Return Me.dIST_NPField
            End Get
            Set
                Me.dIST_NPField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ESP_BORDES() As String
            Get
                Return Me.eSP_BORDESField
            End Get
            Set
                Me.eSP_BORDESField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LENTE() As String
            Get
                Return Me.lENTEField
            End Get
            Set
                Me.lENTEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LONGITUD() As Integer
            Get
                ' Returns 0 on a fresh instance. A reader cannot tell an explicit 0 from a value
                ' that was never set or was missing from the XML.
                Return Me.lONGITUDField
            End Get
            Set
                ' Accepts any Int32, including negative numbers and 0, with no check.
                Me.lONGITUDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MANDT() As String
            Get
                Return Me.mANDTField
            End Get
            Set
                Me.mANDTField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MARGEN() As String
            Get
                Return Me.mARGENField
            End Get
            Set
                Me.mARGENField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NUMPUNTOS() As Integer
            Get
                ' NUMPUNTOS returns the stored count as is; it is not computed from PUNTOS.
                Return Me.nUMPUNTOSField
            End Get
            Set
                Me.nUMPUNTOSField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ORIGEN() As String
            Get
                Return Me.oRIGENField
            End Get
            Set
                Me.oRIGENField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property OT() As String
            Get
                Return Me.otField
            End Get
            Set
                Me.otField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PUENTE() As String
            Get
                Return Me.pUENTEField
            End Get
            Set
                Me.pUENTEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PUNTOS() As String
            Get
                ' PUNTOS is opaque text here. Its length or structure is not inspected, so an
                ' empty string and Nothing are kept distinct, just as for the other String
                ' members.
                Return Me.pUNTOSField
            End Get
            Set
                Me.pUNTOSField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property REF_PEDIDO() As String
            Get
                Return Me.rEF_PEDIDOField
            End Get
            Set
                Me.rEF_PEDIDOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TIPOPUNTOS() As String
            Get
                Return Me.tIPOPUNTOSField
            End Get
            Set
                Me.tIPOPUNTOSField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TIPO_ALTUR() As String
            Get
                Return Me.tIPO_ALTURField
            End Get
            Set
                Me.tIPO_ALTURField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TIPO_MONTU() As String
            Get
                Return Me.tIPO_MONTUField
            End Get
            Set
                Me.tIPO_MONTUField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ZPRECISION() As String
            Get
                Return Me.zPRECISIONField
            End Get
            Set
                Me.zPRECISIONField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ZYEAR() As Integer
            Get
                ' Returns 0 until assigned. Like the other Integer members, that 0 is written out
                ' even when nobody set it.
                Return Me.zYEARField
            End Get
            Set
                Me.zYEARField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8679"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cylarel.es/CalroRel/Alroza")>  _
    Public Class clsZES_CAB_INPUT
        Inherits Bindable
        
        ''' <summary>
        ''' This record holds String members plus the only Boolean in the file. Its BISEL and
        ''' SOLO_STOCK share names with members of other classes here but are stored separately.
        ''' </summary>
        Private aUGRUField As String
        
        ''' <summary>
        ''' BISEL also exists on clsZES_CAB_FORMA. The two fields are independent, so a value set on
        ''' one record is not seen by the other.
        ''' </summary>
        Private bISELField As String
        
        Private cHKB_POSUSOField As String
        
        Private eNTRA_JERGAField As String
        
        ''' <summary>
        ''' FECHA_PDO and HORA_PDO are plain strings, so no format is enforced on either. The text
        ''' the caller sets is exactly what gets serialized.
        ''' </summary>
        Private fECHA_PDOField As String
        
        Private hORA_PDOField As String
        
        Private kUNNRField As String
        
        Private kUNWEField As String
        
        Private mOD_ESPESORESField As String
        
        Private mONTAJEField As String
        
        Private oBSERVField As String
        
        Private pRECAL_COTASField As String
        
        Private pULIRField As String
        
        Private rEF_CLIENTField As String
        
        ''' <summary>
        ''' This Boolean starts as False and, unlike the String members, is always written.
        ''' XmlSerializer emits it as "true" or "false". On reading, it accepts "true", "false", "1"
        ''' or "0" and fails on anything else, including an empty element.
        ''' </summary>
        Private reinicioField As Boolean
        
        Private sERVIR_GAFAField As String
        
        Private sOLO_STOCKField As String
        
        Private tIPO_POS_USOField As String
        
        '''<remarks/>
        Public Property AUGRU() As String
            Get
                Return Me.aUGRUField
            End Get
            Set
                Me.aUGRUField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BISEL() As String
            Get
                Return Me.bISELField
            End Get
            Set
                Me.bISELField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CHKB_POSUSO() As String
            Get
                Return Me.cHKB_POSUSOField
            End Get
            Set
                Me.cHKB_POSUSOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ENTRA_JERGA() As String
            Get
                Return Me.eNTRA_JERGAField
            End Get
            Set
                Me.eNTRA_JERGAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FECHA_PDO() As String
            Get
                Return Me.fECHA_PDOField
            End Get
            Set
                Me.fECHA_PDOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HORA_PDO() As String
            Get
                Return Me.hORA_PDOField
            End Get
            Set
                Me.hORA_PDOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property KUNNR() As String
            Get
                Return Me.kUNNRField
            End Get
            Set
                Me.kUNNRField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property KUNWE() As String
            Get
                Return Me.kUNWEField
            End Get
            Set
                Me.kUNWEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MOD_ESPESORES() As String
            Get
                Return Me.mOD_ESPESORESField
            End Get
            Set
                Me.mOD_ESPESORESField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MONTAJE() As String
            Get
                Return Me.mONTAJEField
            End Get
            Set
                Me.mONTAJEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property OBSERV() As String
            Get
                Return Me.oBSERVField
            End Get
            Set
                Me.oBSERVField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PRECAL_COTAS() As String
            Get
                Return Me.pRECAL_COTASField
            End Get
            Set
                Me.pRECAL_COTASField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PULIR() As String
            Get
                Return Me.pULIRField
            End Get
            Set
                Me.pULIRField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property REF_CLIENT() As String
            Get
                Return Me.rEF_CLIENTField
            End Get
            Set
                Me.rEF_CLIENTField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Reinicio() As Boolean
            Get
                ' Reinicio is the only mixed-case property name here, and the element name keeps
                ' that casing. XML names are case-sensitive, so an incoming element spelled
                ' REINICIO would not bind to it and the value would stay False.
                Return Me.reinicioField
            End Get
            Set
                ' Stores the flag directly. Nothing else in the class reacts to it or is reset by
                ' it.
                Me.reinicioField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SERVIR_GAFA() As String
            Get
                Return Me.sERVIR_GAFAField
            End Get
            Set
                Me.sERVIR_GAFAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SOLO_STOCK() As String
            Get
                Return Me.sOLO_STOCKField
            End Get
            Set
                Me.sOLO_STOCKField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TIPO_POS_USO() As String
            Get
                Return Me.tIPO_POS_USOField
            End Get
            Set
                Me.tIPO_POS_USOField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8679"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cylarel.es/CalroRel/Alroza")>  _
    Public Class clsZES_CAB_FORMA
        Inherits Bindable
        
        ''' <summary>
        ''' This is a record of String members plus one Integer, FORMA_BASICA. Several groups of
        ''' members describe the same quantity in separate pieces (a value, a sign and a signed
        ''' form) that this class never combines.
        ''' </summary>
        Private aLTURA_ODField As String
        
        Private aLTURA_OIField As String
        
        Private aLT_BOXField As String
        
        Private bISELField As String
        
        Private cALIBREField As String
        
        Private cLAVEMONTURAField As String
        
        Private cOLOR_TXTField As String
        
        ''' <summary>
        ''' DIST_NP_OD and DIST_NP_OI, like ALTURA_OD and ALTURA_OI, are separate strings for each
        ''' suffix. No member here holds a combined value, and none is derived from the other.
        ''' </summary>
        Private dIST_NP_ODField As String
        
        Private dIST_NP_OIField As String
        
        Private eAN11Field As String
        
        Private eSP_MIN_PLAField As String
        
        Private eSP_MIN_RMEField As String
        
        Private eSP_MIN_RNYField As String
        
        ''' <summary>
        ''' FORMA_BASICA is the only Integer in this class. It defaults to 0 and is always
        ''' serialized. When reading, a non-integer or empty element makes deserialization fail.
        ''' </summary>
        Private fORMA_BASICAField As Integer
        
        ''' <summary>
        ''' INF_CON_SIGNO, INF_COTA and INF_SIGN are three independent strings. For example, if a
        ''' caller sets INF_COTA and INF_SIGN only, INF_CON_SIGNO stays Nothing and is left out of
        ''' the XML; nothing here builds it from the other two.
        ''' </summary>
        Private iNF_CON_SIGNOField As String
        
        Private iNF_COTAField As String
        
        Private iNF_SIGNField As String
        
        Private mARCAField As String
        
        Private mODELOField As String
        
        Private nAS_COTAField As String
        
        Private nAS_SIGNField As String
        
        Private oRIENTACIONField As String
        
        Private oRIGEN_DATOSField As String
        
        Private pUENTEField As String
        
        Private pUENTEORIGField As String
        
        ''' <summary>
        ''' The SUP triple works like the INF one: each of SUP_CON_SIGNO, SUP_COTA and SUP_SIGN must
        ''' be set on its own if it is to appear in the output.
        ''' </summary>
        Private sUP_CON_SIGNOField As String
        
        Private sUP_COTAField As String
        
        Private sUP_SIGNField As String
        
        ''' <summary>
        ''' TEMP_CON_SIGNO is spelled with TEMP while its companions TEM_COTA and TEM_SIGN use TEM.
        ''' Element names follow these spellings exactly, so renaming either side to match changes
        ''' the XML that is produced and expected.
        ''' </summary>
        Private tEMP_CON_SIGNOField As String
        
        Private tEM_COTAField As String
        
        Private tEM_SIGNField As String
        
        Private tIPO_ALTURAField As String
        
        Private tIPO_MONTURAField As String
        
        Private tIPO_TRZDRField As String
        
        ''' <summary>
        ''' The TOT triple is stored the same way as the INF, SUP and TEM groups, with no
        ''' cross-field calculation.
        ''' </summary>
        Private tOT_CON_SIGNOField As String
        
        Private tOT_COTAField As String
        
        Private tOT_SIGNField As String
        
        '''<remarks/>
        Public Property ALTURA_OD() As String
            Get
                Return Me.aLTURA_ODField
            End Get
            Set
                Me.aLTURA_ODField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ALTURA_OI() As String
            Get
                Return Me.aLTURA_OIField
            End Get
            Set
                Me.aLTURA_OIField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ALT_BOX() As String
            Get
                Return Me.aLT_BOXField
            End Get
            Set
                Me.aLT_BOXField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BISEL() As String
            Get
                Return Me.bISELField
            End Get
            Set
                Me.bISELField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CALIBRE() As String
            Get
                Return Me.cALIBREField
            End Get
            Set
                Me.cALIBREField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CLAVEMONTURA() As String
            Get
                Return Me.cLAVEMONTURAField
            End Get
            Set
                Me.cLAVEMONTURAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property COLOR_TXT() As String
            Get
                Return Me.cOLOR_TXTField
            End Get
            Set
                Me.cOLOR_TXTField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DIST_NP_OD() As String
            Get
                Return Me.dIST_NP_ODField
            End Get
            Set
                Me.dIST_NP_ODField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DIST_NP_OI() As String
            Get
                Return Me.dIST_NP_OIField
            End Get
            Set
                Me.dIST_NP_OIField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EAN11() As String
            Get
                Return Me.eAN11Field
            End Get
            Set
                Me.eAN11Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ESP_MIN_PLA() As String
            Get
                Return Me.eSP_MIN_PLAField
            End Get
            Set
                Me.eSP_MIN_PLAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ESP_MIN_RME() As String
            Get
                Return Me.eSP_MIN_RMEField
            End Get
            Set
                Me.eSP_MIN_RMEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ESP_MIN_RNY() As String
            Get
                Return Me.eSP_MIN_RNYField
            End Get
            Set
                Me.eSP_MIN_RNYField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FORMA_BASICA() As Integer
            Get
                ' Returns the stored Integer. A fresh instance reports 0, which cannot be told
                ' apart from an explicit 0.
                Return Me.fORMA_BASICAField
            End Get
            Set
                Me.fORMA_BASICAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property INF_CON_SIGNO() As String
            Get
                Return Me.iNF_CON_SIGNOField
            End Get
            Set
                Me.iNF_CON_SIGNOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property INF_COTA() As String
            Get
                Return Me.iNF_COTAField
            End Get
            Set
                Me.iNF_COTAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property INF_SIGN() As String
            Get
                Return Me.iNF_SIGNField
            End Get
            Set
                Me.iNF_SIGNField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MARCA() As String
            Get
                Return Me.mARCAField
            End Get
            Set
                Me.mARCAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MODELO() As String
            Get
                Return Me.mODELOField
            End Get
            Set
                Me.mODELOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NAS_COTA() As String
            Get
                Return Me.nAS_COTAField
            End Get
            Set
                Me.nAS_COTAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NAS_SIGN() As String
            Get
                Return Me.nAS_SIGNField
            End Get
            Set
                Me.nAS_SIGNField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ORIENTACION() As String
            Get
                Return Me.oRIENTACIONField
            End Get
            Set
                Me.oRIENTACIONField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ORIGEN_DATOS() As String
            Get
                Return Me.oRIGEN_DATOSField
            End Get
            Set
                Me.oRIGEN_DATOSField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PUENTE() As String
            Get
                Return Me.pUENTEField
            End Get
            Set
                Me.pUENTEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PUENTEORIG() As String
            Get
                Return Me.pUENTEORIGField
            End Get
            Set
                Me.pUENTEORIGField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SUP_CON_SIGNO() As String
            Get
                Return Me.sUP_CON_SIGNOField
            End Get
            Set
                Me.sUP_CON_SIGNOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SUP_COTA() As String
            Get
                Return Me.sUP_COTAField
            End Get
            Set
                Me.sUP_COTAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SUP_SIGN() As String
            Get
                Return Me.sUP_SIGNField
            End Get
            Set
                Me.sUP_SIGNField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TEMP_CON_SIGNO() As String
            Get
                ' The getter exposes the TEMP-spelled name, which is the element name
                ' XmlSerializer uses for this member.
                Return Me.tEMP_CON_SIGNOField
            End Get
            Set
                Me.tEMP_CON_SIGNOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TEM_COTA() As String
            Get
                Return Me.tEM_COTAField
            End Get
            Set
                Me.tEM_COTAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TEM_SIGN() As String
            Get
                Return Me.tEM_SIGNField
            End Get
            Set
                Me.tEM_SIGNField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TIPO_ALTURA() As String
            Get
                Return Me.tIPO_ALTURAField
            End Get
            Set
                Me.tIPO_ALTURAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TIPO_MONTURA() As String
            Get
                Return Me.tIPO_MONTURAField
            End Get
            Set
                Me.tIPO_MONTURAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TIPO_TRZDR() As String
            Get
                Return Me.tIPO_TRZDRField
            End Get
            Set
                Me.tIPO_TRZDRField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TOT_CON_SIGNO() As String
            Get
                Return Me.tOT_CON_SIGNOField
            End Get
            Set
                Me.tOT_CON_SIGNOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TOT_COTA() As String
            Get
                Return Me.tOT_COTAField
            End Get
            Set
                Me.tOT_COTAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TOT_SIGN() As String
            Get
                Return Me.tOT_SIGNField
            End Get
            Set
                Me.tOT_SIGNField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8679"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cylarel.es/CalroRel/Alroza")>  _
    Public Class clsReceta
        Inherits Bindable
        
        ''' <summary>
        ''' This aggregate holds eight String members, two single clsBAPIRET1 references and eight
        ''' arrays of record types. It carries no logic of its own: each member is stored and
        ''' returned unchanged, and no member is filled from another.
        ''' </summary>
        Private cLIENTEField As String
        
        ''' <summary>
        ''' COLOR, COLORACION, FOTOCROMICO, PRECALIBRADO and TONO repeat member names of
        ''' clsZES_OJO_INPUT. Setting them here does not touch the entries in listOJOIN, and setting
        ''' them on those entries does not change these.
        ''' </summary>
        Private cOLORField As String
        
        Private cOLORACIONField As String
        
        Private fOTOCROMICOField As String
        
        Private nUM_RECField As String
        
        Private pRECALIBRADOField As String
        
        Private rECETAField As String
        
        Private tONOField As String
        
        ''' <summary>
        ''' cRETURN and oRETURN are separate single clsBAPIRET1 references, and listTRETURN is an
        ''' array of the same type. Each is stored on its own and starts as Nothing, so code reading
        ''' any of them must check for Nothing first.
        ''' </summary>
        Private cRETURNField As clsBAPIRET1
        
        ''' <summary>
        ''' Every array field starts as Nothing, not empty, so looping over listCABFRM or any other
        ''' list member of an unfilled object throws NullReferenceException. XmlSerializer writes
        ''' each array as an element named after the property, with one child element per entry.
        ''' </summary>
        Private listCABFRMField() As clsZES_CAB_FORMA
        
        Private listCABINField() As clsZES_CAB_INPUT
        
        ''' <summary>
        ''' clsZES_CAB_OUTPUT, clsZES_OJO_OUTPUT and clsZES_APLT_TLDROS are referenced here only as
        ''' element types of these arrays. This class neither creates nor inspects their contents.
        ''' </summary>
        Private listCABOUTField() As clsZES_CAB_OUTPUT
        
        Private listFORMASField() As clsZFORMAS
        
        Private listOJOINField() As clsZES_OJO_INPUT
        
        Private listOJOOUTField() As clsZES_OJO_OUTPUT
        
        Private listTALADROSField() As clsZES_APLT_TLDROS
        
        Private listTRETURNField() As clsBAPIRET1
        
        Private oRETURNField As clsBAPIRET1
        
        '''<remarks/>
        Public Property CLIENTE() As String
            Get
                Return Me.cLIENTEField
            End Get
            Set
                Me.cLIENTEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property COLOR() As String
            Get
                Return Me.cOLORField
            End Get
            Set
                Me.cOLORField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property COLORACION() As String
            Get
                Return Me.cOLORACIONField
            End Get
            Set
                Me.cOLORACIONField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FOTOCROMICO() As String
            Get
                Return Me.fOTOCROMICOField
            End Get
            Set
                Me.fOTOCROMICOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NUM_REC() As String
            Get
                Return Me.nUM_RECField
            End Get
            Set
                Me.nUM_RECField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PRECALIBRADO() As String
            Get
                Return Me.pRECALIBRADOField
            End Get
            Set
                Me.pRECALIBRADOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RECETA() As String
            Get
                Return Me.rECETAField
            End Get
            Set
                Me.rECETAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TONO() As String
            Get
                Return Me.tONOField
            End Get
            Set
                Me.tONOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property cRETURN() As clsBAPIRET1
            Get
                Return Me.cRETURNField
            End Get
            Set
                Me.cRETURNField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property listCABFRM() As clsZES_CAB_FORMA()
            Get
                ' Returns the stored array itself, not a copy. Replacing an element of the
                ' returned array therefore changes what this object will serialize.
                Return Me.listCABFRMField
            End Get
            Set
                ' Stores the caller's array reference as is. Later changes the caller makes to
                ' that same array stay visible through this property, and assigning Nothing drops
                ' the element from the XML.
                Me.listCABFRMField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property listCABIN() As clsZES_CAB_INPUT()
            Get
                Return Me.listCABINField
            End Get
            Set
                Me.listCABINField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property listCABOUT() As clsZES_CAB_OUTPUT()
            Get
                Return Me.listCABOUTField
            End Get
            Set
                Me.listCABOUTField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property listFORMAS() As clsZFORMAS()
            Get
                Return Me.listFORMASField
            End Get
            Set
                Me.listFORMASField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property listOJOIN() As clsZES_OJO_INPUT()
            Get
                ' listOJOIN is an array of clsZES_OJO_INPUT records. Each entry keeps its own
                ' copies of fields such as COLOR and TONO, independent of this object's members
                ' with the same names.
                Return Me.listOJOINField
            End Get
            Set
                Me.listOJOINField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property listOJOOUT() As clsZES_OJO_OUTPUT()
            Get
                Return Me.listOJOOUTField
            End Get
            Set
                Me.listOJOOUTField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property listTALADROS() As clsZES_APLT_TLDROS()
            Get
                Return Me.listTALADROSField
            End Get
            Set
                Me.listTALADROSField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property listTRETURN() As clsBAPIRET1()
            Get
                ' listTRETURN is returned by reference like the other arrays. It is Nothing until
                ' something assigns it.
                Return Me.listTRETURNField
            End Get
            Set
                Me.listTRETURNField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property oRETURN() As clsBAPIRET1
            Get
                ' Returns the single oRETURN reference, which is separate from both cRETURN and
                ' the listTRETURN array.
                Return Me.oRETURNField
            End Get
            Set
                Me.oRETURNField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8679"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cylarel.es/CalroRel/Alroza")>  _
    Public Class clsLens
        
        ''' <summary>
        ''' Unlike the other classes in this file, this one does not inherit Bindable. Apart from
        ''' EYE, all its members are Double rather than String. Each Double field starts at 0.0 and
        ''' is always serialized, so an unset lens still produces every numeric element with value
        ''' 0.
        ''' </summary>
        Private eYEField As String
        
        ''' <summary>
        ''' The Double fields are stored as numbers, so incoming XML must hold valid numeric text
        ''' for them; an empty element or text such as "1,5" fails deserialization rather than being
        ''' kept.
        ''' </summary>
        Private lDCYLField As Double
        
        Private lDSPHField As Double
        
        Private lDAXField As Double
        
        Private lDADDField As Double
        
        Private lDPRVAField As Double
        
        Private lDPRVMField As Double
        
        Private eRDRINField As Double
        
        Private eRDRUPField As Double
        
        Private eRNRINField As Double
        
        Private eRNRUPField As Double
        
        Private fCOCINField As Double
        
        Private fCOCUPField As Double
        
        '''<remarks/>
        Public Property EYE() As String
            Get
                ' EYE is the only String here. It is Nothing until set and is omitted from the XML
                ' in that case.
                Return Me.eYEField
            End Get
            Set
                Me.eYEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LDCYL() As Double
            Get
                ' XmlSerializer writes Double values in invariant form, so -0.75 always appears as
                ' "-0.75", never "-0,75", whatever the machine's culture. NaN is written as "NaN"
                ' and infinity as "INF".
                Return Me.lDCYLField
            End Get
            Set
                ' Accepts any Double, including negative values, NaN and infinities, with no range
                ' check.
                Me.lDCYLField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LDSPH() As Double
            Get
                Return Me.lDSPHField
            End Get
            Set
                Me.lDSPHField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LDAX() As Double
            Get
                ' LDAX is a Double like its neighbours. A value such as 270.5 or -10 is stored
                ' exactly as given, with no wrapping or clamping.
                Return Me.lDAXField
            End Get
            Set
                Me.lDAXField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LDADD() As Double
            Get
                Return Me.lDADDField
            End Get
            Set
                Me.lDADDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LDPRVA() As Double
            Get
                Return Me.lDPRVAField
            End Get
            Set
                Me.lDPRVAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LDPRVM() As Double
            Get
                Return Me.lDPRVMField
            End Get
            Set
                Me.lDPRVMField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ERDRIN() As Double
            Get
                ' ERDRIN, ERDRUP, ERNRIN and ERNRUP are four independent Doubles. None is computed
                ' from another, and each reads 0 until set.
                Return Me.eRDRINField
            End Get
            Set
                Me.eRDRINField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ERDRUP() As Double
            Get
                Return Me.eRDRUPField
            End Get
            Set
                Me.eRDRUPField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ERNRIN() As Double
            Get
                Return Me.eRNRINField
            End Get
            Set
                Me.eRNRINField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ERNRUP() As Double
            Get
                Return Me.eRNRUPField
            End Get
            Set
                Me.eRNRUPField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FCOCIN() As Double
            Get
                ' FCOCIN and FCOCUP follow the same rule as the other Doubles: 0 by default,
                ' always written, invariant formatting.
                Return Me.fCOCINField
            End Get
            Set
                Me.fCOCINField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FCOCUP() As Double
            Get
                Return Me.fCOCUPField
            End Get
            Set
                ' This last setter stores the Double unchanged, as every setter in the file does
                ' with its value.
                Me.fCOCUPField = value
            End Set
        End Property
    End Class
    
End Namespace
