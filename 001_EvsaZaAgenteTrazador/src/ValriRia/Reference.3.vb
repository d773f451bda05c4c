' Declares five data-only classes that the XmlSerializer can write to and read from XML. All five
' share one XML namespace, inherit Bindable, and expose only public read/write properties over
' private backing fields. clsReceta is the aggregate: it carries a few text values plus arrays of
' clsZES_CAB_FORMA, clsZES_CAB_INPUT, clsZES_OJO_INPUT and clsZFORMAS, and of clsZES_CAB_OUTPUT,
' clsZES_OJO_OUTPUT, clsZES_APLT_TLDROS and clsBAPIRET1, so one clsReceta instance holds a whole
' nested document. No property validates, converts or cross-checks its value, and no setter
' depends on another having run first. Keeping related fields consistent is left entirely to the
' code that fills these objects.
Imports System.ComponentModel

Namespace ValriRia

    ''' <summary>
    ''' clsZES_OJO_INPUT is a flat record of String properties and the element type of
    ''' clsReceta.listOJOIN. Because no XmlElementAttribute renames anything, the XmlSerializer
    ''' writes each public property as a child element named exactly like the property, so renaming
    ''' a property changes the element name on the wire. SerializableAttribute lets the runtime's
    ''' binary serializers work on the private fields instead, so field names matter there.
    ''' DebuggerStepThrough makes the debugger step over these accessors, and
    ''' DesignerCategory("code") keeps Visual Studio from opening the class in a designer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class clsZES_OJO_INPUT
        Inherits Bindable

        ''' <summary>
        ''' Every backing field in this class is a String and starts as Nothing. By default the
        ''' XmlSerializer writes no element for a Nothing string but does write an empty element for
        ''' an empty string. So "never set" and "set to empty" look different in the output, and a
        ''' reader gets Nothing back only when the element was absent.
        ''' </summary>
        Private aDICIONField As String

        ''' <summary>
        ''' ALT_ARO and ALT_PAS are separate values with no link between them; assigning one leaves
        ''' the other untouched.
        ''' </summary>
        Private aLT_AROField As String

        Private aLT_PASField As String

        ''' <summary>
        ''' BASE, BASE_AD, BASE_PR1 and BASE_PR2 are four independent fields. None is computed from
        ''' another here, so a caller that changes one must decide for itself whether the others
        ''' still hold.
        ''' </summary>
        Private bASEField As String

        Private bASE_ADField As String

        Private bASE_PR1Field As String

        Private bASE_PR2Field As String

        ''' <summary>
        ''' CALIBRE here is unrelated to clsZES_CAB_FORMA.CALIBRE. The two classes never copy values
        ''' between each other, so a caller that needs both filled has to assign both.
        ''' </summary>
        Private cALIBREField As String

        Private cALURAField As String

        ''' <summary>
        ''' CILINDRO, CILINDRO_CON_SIGNO and SIGNO_CIL are stored as three independent strings.
        ''' Nothing here derives the combined field from the other two or splits it back, so
        ''' updating only one of them lets the serialized record disagree with itself.
        ''' </summary>
        Private cILINDROField As String

        Private cILINDRO_CON_SIGNOField As String

        ''' <summary>
        ''' COLOR, COLORACION, FOTOCROMICO, PRECALIBRADO and TONO also exist as separate properties
        ''' on clsReceta. Setting them on the clsReceta does not flow down into its listOJOIN
        ''' entries, and setting them here does not flow up.
        ''' </summary>
        Private cOLORField As String

        Private cOLORACIONField As String

        ''' <summary>
        ''' The five COTA_ fields (DESN, INF, NAS, SUP, TEMP) are plain text with no shared sign or
        ''' unit field in this class. Any arithmetic on them needs the caller to parse the text,
        ''' because the class fixes no number format or culture.
        ''' </summary>
        Private cOTA_DESNField As String

        Private cOTA_INFField As String

        Private cOTA_NASField As String

        Private cOTA_SUPField As String

        Private cOTA_TEMPField As String

        Private cVITAField As String

        ''' <summary>
        ''' DIAMETRO, DIAM_DISC and ST_FFS_DIA are three unrelated fields as far as this code goes.
        ''' No one of them is a default or fallback for another.
        ''' </summary>
        Private dIAMETROField As String

        Private dIAM_DISCField As String

        ''' <summary>
        ''' DIOP_PR1 and DIOP_PR2 sit beside BASE_PR1/BASE_PR2 and GRAD_PR1/GRAD_PR2, but the class
        ''' keeps no grouping between them. An entry with only the _PR1 values set simply omits the
        ''' _PR2 elements when serialized.
        ''' </summary>
        Private dIOP_PR1Field As String

        Private dIOP_PR2Field As String

        ''' <summary>
        ''' DIST_NP also appears on clsZFORMAS as an independent field. Two records describing the
        ''' same thing can therefore carry different text unless the caller copies one into the
        ''' other.
        ''' </summary>
        Private dIST_NPField As String

        Private dIST_TRABField As String

        Private dIST_VERTField As String

        ''' <summary>
        ''' EJE is kept as text like everything else, so the class does not limit it to any range.
        ''' Whatever string is assigned is written out verbatim.
        ''' </summary>
        Private eJEField As String

        ''' <summary>
        ''' ESFERA, ESFERA_CON_SIGNO and SIGNO_ESF follow the same pattern as the CILINDRO trio:
        ''' three independent strings with nothing here keeping them in agreement.
        ''' </summary>
        Private eSFERAField As String

        Private eSFERA_CON_SIGNOField As String

        ''' <summary>
        ''' ESP_BORDE and ESP_CENTRO are separate fields. The class does not compare them or require
        ''' one to be set when the other is.
        ''' </summary>
        Private eSP_BORDEField As String

        Private eSP_CENTROField As String

        ''' <summary>
        ''' FFW_MAX and FFW_MIN are not ordered by this class: a minimum greater than the maximum is
        ''' stored and serialized without complaint. Both are text, so any comparison needs parsing
        ''' by the caller.
        ''' </summary>
        Private fFW_MAXField As String

        Private fFW_MINField As String

        ''' <summary>
        ''' FOCO_MATERIAL, MT_FFS_MATERIAL and RAWMATERIAL are three distinct properties and are
        ''' written as three distinct elements. Setting one does not fill the others.
        ''' </summary>
        Private fOCO_MATERIALField As String

        Private fOTOCROMICOField As String

        ''' <summary>
        ''' GARANTIA_1AP, GARANTIA_2AP and GARANTIA_NOM are independent strings. None is computed
        ''' from another, and an unset one is omitted from the XML rather than written empty.
        ''' </summary>
        Private gARANTIA_1APField As String

        Private gARANTIA_2APField As String

        Private gARANTIA_NOMField As String

        ''' <summary>
        ''' GRAD_ENVOLV and GRAD_PANTOS are stored as text, so any numeric use requires parsing, and
        ''' no default is supplied when they are Nothing.
        ''' </summary>
        Private gRAD_ENVOLVField As String

        Private gRAD_PANTOSField As String

        Private gRAD_PR1Field As String

        Private gRAD_PR2Field As String

        ''' <summary>
        ''' IND_REF is a string like the rest; the class applies no format to it. The text
        ''' round-trips through XML exactly as assigned.
        ''' </summary>
        Private iND_REFField As String

        Private iNICIALESField As String

        ''' <summary>
        ''' INSET0 ends in the digit zero, and the element name follows the property name character
        ''' for character. A reader or writer spelling it differently will not match it.
        ''' </summary>
        Private iNSET0Field As String

        Private iSOTIPOField As String

        ''' <summary>
        ''' JER_EDI_INET is kept verbatim; the class does not trim, upper-case or otherwise
        ''' normalize it before serialization.
        ''' </summary>
        Private jER_EDI_INETField As String

        ''' <summary>
        ''' MT_FFS, MT_FFS_MACRO and MT_FFS_MATERIAL are independent, as are the seven ST_FFS_
        ''' fields further down. The two groups share a suffix but this class never relates one
        ''' group to the other.
        ''' </summary>
        Private mT_FFSField As String

        Private mT_FFS_MACROField As String

        Private mT_FFS_MATERIALField As String

        Private pRECALIBRADOField As String

        ''' <summary>
        ''' PUENTE and PUENTEORIG are separate fields: changing PUENTE does not move the old value
        ''' into PUENTEORIG. Whichever value should be kept must be set explicitly by the caller.
        ''' </summary>
        Private pUENTEField As String

        Private pUENTEORIGField As String

        Private rAWMATERIALField As String

        ''' <summary>
        ''' The three SIGNO_ fields hold their text apart from the values they sit beside
        ''' (VALOR_BEN, CILINDRO, ESFERA). The class never combines a sign with its value.
        ''' </summary>
        Private sIGNO_BENField As String

        Private sIGNO_CILField As String

        Private sIGNO_ESFField As String

        ''' <summary>
        ''' SOLO_INFOR here and SOLO_STOCK just below are text, not Boolean, so any set of allowed
        ''' values is a convention between caller and receiver. Nothing in this class restricts
        ''' them.
        ''' </summary>
        Private sOLO_INFORField As String

        ''' <summary>
        ''' clsZES_CAB_INPUT has its own SOLO_STOCK. The header value and each per-entry value are
        ''' serialized separately and never synchronized by this code.
        ''' </summary>
        Private sOLO_STOCKField As String

        ''' <summary>
        ''' The ST_FFS_ fields (BACK, BCTHK, DESCRIPCION, DIA, FABRICANTE, FRNT and ST_FFS itself)
        ''' are all independent strings. Any one can be set while the others stay Nothing and are
        ''' left out of the XML.
        ''' </summary>
        Private sT_FFSField As String

        Private sT_FFS_BACKField As String

        Private sT_FFS_BCTHKField As String

        Private sT_FFS_DESCRIPCIONField As String

        Private sT_FFS_DIAField As String

        Private sT_FFS_FABRICANTEField As String

        Private sT_FFS_FRNTField As String

        Private tONOField As String

        ''' <summary>
        ''' TRATAM1 and TRATAM2 are two slots with no ordering rule: setting TRATAM2 without TRATAM1
        ''' is stored as is.
        ''' </summary>
        Private tRATAM1Field As String

        Private tRATAM2Field As String

        ''' <summary>
        ''' TRCOL1_APLBLE and TRCOL2_APLBLE mirror the 1/2 numbering of TRATAM1/TRATAM2, but the
        ''' class does not tie the pairs together. Keeping them aligned is up to the caller.
        ''' </summary>
        Private tRCOL1_APLBLEField As String

        Private tRCOL2_APLBLEField As String

        ''' <summary>
        ''' VALOR_BEN pairs with SIGNO_BEN only by name. Both are free text and neither is derived
        ''' from the other.
        ''' </summary>
        Private vALOR_BENField As String

        ''' <summary>
        ''' VMAP is stored and serialized verbatim like the rest.
        ''' </summary>
        Private vMAPField As String

        ''' <summary>
        ''' ZOJO is a plain string with no constraint here.
        ''' </summary>
        Private zOJOField As String

        '''<remarks/>
        Public Property ADICION() As String
            Get
                ' The getter hands back the field unchanged with no default substitution, so a
                ' property that was never set, or whose element was missing from the XML, reads as
                ' Nothing and callers must check for that.
                Return Me.aDICIONField
            End Get
            Set(ByVal value As String)
                ' The setter only stores the value and calls no member of Bindable or any other
                ' code. Assigning a property here does nothing beyond changing this one field.
                Me.aDICIONField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ALT_ARO() As String
            Get
                Return Me.aLT_AROField
            End Get
            Set(ByVal value As String)
                Me.aLT_AROField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ALT_PAS() As String
            Get
                Return Me.aLT_PASField
            End Get
            Set(ByVal value As String)
                Me.aLT_PASField = value
            End Set
        End Property

        '''<remarks/>
        Public Property BASE() As String
            Get
                Return Me.bASEField
            End Get
            Set(ByVal value As String)
                Me.bASEField = value
            End Set
        End Property

        '''<remarks/>
        Public Property BASE_AD() As String
            Get
                Return Me.bASE_ADField
            End Get
            Set(ByVal value As String)
                Me.bASE_ADField = value
            End Set
        End Property

        '''<remarks/>
        Public Property BASE_PR1() As String
            Get
                Return Me.bASE_PR1Field
            End Get
            Set(ByVal value As String)
                Me.bASE_PR1Field = value
            End Set
        End Property

        '''<remarks/>
        Public Property BASE_PR2() As String
            Get
                Return Me.bASE_PR2Field
            End Get
            Set(ByVal value As String)
                Me.bASE_PR2Field = value
            End Set
        End Property

        '''<remarks/>
        Public Property CALIBRE() As String
            Get
                Return Me.cALIBREField
            End Get
            Set(ByVal value As String)
                Me.cALIBREField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CALURA() As String
            Get
                Return Me.cALURAField
            End Get
            Set(ByVal value As String)
                Me.cALURAField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CILINDRO() As String
            Get
                Return Me.cILINDROField
            End Get
            Set(ByVal value As String)
                Me.cILINDROField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CILINDRO_CON_SIGNO() As String
            Get
                Return Me.cILINDRO_CON_SIGNOField
            End Get
            Set(ByVal value As String)
                Me.cILINDRO_CON_SIGNOField = value
            End Set
        End Property

        '''<remarks/>
        Public Property COLOR() As String
            Get
                Return Me.cOLORField
            End Get
            Set(ByVal value As String)
                Me.cOLORField = value
            End Set
        End Property

        '''<remarks/>
        Public Property COLORACION() As String
            Get
                Return Me.cOLORACIONField
            End Get
            Set(ByVal value As String)
                Me.cOLORACIONField = value
            End Set
        End Property

        '''<remarks/>
        Public Property COTA_DESN() As String
            Get
                Return Me.cOTA_DESNField
            End Get
            Set(ByVal value As String)
                Me.cOTA_DESNField = value
            End Set
        End Property

        '''<remarks/>
        Public Property COTA_INF() As String
            Get
                Return Me.cOTA_INFField
            End Get
            Set(ByVal value As String)
                Me.cOTA_INFField = value
            End Set
        End Property

        '''<remarks/>
        Public Property COTA_NAS() As String
            Get
                Return Me.cOTA_NASField
            End Get
            Set(ByVal value As String)
                Me.cOTA_NASField = value
            End Set
        End Property

        '''<remarks/>
        Public Property COTA_SUP() As String
            Get
                Return Me.cOTA_SUPField
            End Get
            Set(ByVal value As String)
                Me.cOTA_SUPField = value
            End Set
        End Property

        '''<remarks/>
        Public Property COTA_TEMP() As String
            Get
                Return Me.cOTA_TEMPField
            End Get
            Set(ByVal value As String)
                Me.cOTA_TEMPField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CVITA() As String
            Get
                Return Me.cVITAField
            End Get
            Set(ByVal value As String)
                Me.cVITAField = value
            End Set
        End Property

        '''<remarks/>
        Public Property DIAMETRO() As String
            Get
                Return Me.dIAMETROField
            End Get
            Set(ByVal value As String)
                Me.dIAMETROField = value
            End Set
        End Property

        '''<remarks/>
        Public Property DIAM_DISC() As String
            Get
                Return Me.dIAM_DISCField
            End Get
            Set(ByVal value As String)
                Me.dIAM_DISCField = value
            End Set
        End Property

        '''<remarks/>
        Public Property DIOP_PR1() As String
            Get
                Return Me.dIOP_PR1Field
            End Get
            Set(ByVal value As String)
                Me.dIOP_PR1Field = value
            End Set
        End Property

        '''<remarks/>
        Public Property DIOP_PR2() As String
            Get
                Return Me.dIOP_PR2Field
            End Get
            Set(ByVal value As String)
                Me.dIOP_PR2Field = value
            End Set
        End Property

        '''<remarks/>
        Public Property DIST_NP() As String
            Get
                Return Me.dIST_NPField
            End Get
            Set(ByVal value As String)
                Me.dIST_NPField = value
            End Set
        End Property

        '''<remarks/>
        Public Property DIST_TRAB() As String
            Get
                Return Me.dIST_TRABField
            End Get
            Set(ByVal value As String)
                Me.dIST_TRABField = value
            End Set
        End Property

        '''<remarks/>
        Public Property DIST_VERT() As String
            Get
                Return Me.dIST_VERTField
            End Get
            Set(ByVal value As String)
                Me.dIST_VERTField = value
            End Set
        End Property

        '''<remarks/>
        Public Property EJE() As String
            Get
                Return Me.eJEField
            End Get
            Set(ByVal value As String)
                Me.eJEField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ESFERA() As String
            Get
                Return Me.eSFERAField
            End Get
            Set(ByVal value As String)
                Me.eSFERAField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ESFERA_CON_SIGNO() As String
            Get
                Return Me.eSFERA_CON_SIGNOField
            End Get
            Set(ByVal value As String)
                Me.eSFERA_CON_SIGNOField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ESP_BORDE() As String
            Get
                Return Me.eSP_BORDEField
            End Get
            Set(ByVal value As String)
                Me.eSP_BORDEField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ESP_CENTRO() As String
            Get
                Return Me.eSP_CENTROField
            End Get
            Set(ByVal value As String)
                Me.eSP_CENTROField = value
            End Set
        End Property

        '''<remarks/>
        Public Property FFW_MAX() As String
            Get
                Return Me.fFW_MAXField
            End Get
            Set(ByVal value As String)
                Me.fFW_MAXField = value
            End Set
        End Property

        '''<remarks/>
        Public Property FFW_MIN() As String
            Get
                Return Me.fFW_MINField
            End Get
            Set(ByVal value As String)
                Me.fFW_MINField = value
            End Set
        End Property

        '''<remarks/>
        Public Property FOCO_MATERIAL() As String
            Get
                Return Me.fOCO_MATERIALField
            End Get
            Set(ByVal value As String)
                Me.fOCO_MATERIALField = value
            End Set
        End Property

        '''<remarks/>
        Public Property FOTOCROMICO() As String
            Get
                Return Me.fOTOCROMICOField
            End Get
            Set(ByVal value As String)
                Me.fOTOCROMICOField = value
            End Set
        End Property

        '''<remarks/>
        Public Property GARANTIA_1AP() As String
            Get
                Return Me.gARANTIA_1APField
            End Get
            Set(ByVal value As String)
                Me.gARANTIA_1APField = value
            End Set
        End Property

        '''<remarks/>
        Public Property GARANTIA_2AP() As String
            Get
                Return Me.gARANTIA_2APField
            End Get
            Set(ByVal value As String)
                Me.gARANTIA_2APField = value
            End Set
        End Property

        '''<remarks/>
        Public Property GARANTIA_NOM() As String
            Get
                Return Me.gARANTIA_NOMField
            End Get
            Set(ByVal value As String)
                Me.gARANTIA_NOMField = value
            End Set
        End Property

        '''<remarks/>
        Public Property GRAD_ENVOLV() As String
            Get
                Return Me.gRAD_ENVOLVField
            End Get
            Set(ByVal value As String)
                Me.gRAD_ENVOLVField = value
            End Set
        End Property

        '''<remarks/>
        Public Property GRAD_PANTOS() As String
            Get
                Return Me.gRAD_PANTOSField
            End Get
            Set(ByVal value As String)
                Me.gRAD_PANTOSField = value
            End Set
        End Property

        '''<remarks/>
        Public Property GRAD_PR1() As String
            Get
                Return Me.gRAD_PR1Field
            End Get
            Set(ByVal value As String)
                Me.gRAD_PR1Field = value
            End Set
        End Property

        '''<remarks/>
        Public Property GRAD_PR2() As String
            Get
                Return Me.gRAD_PR2Field
            End Get
            Set(ByVal value As String)
                Me.gRAD_PR2Field = value
            End Set
        End Property

        '''<remarks/>
        Public Property IND_REF() As String
            Get
                Return Me.iND_REFField
            End Get
            Set(ByVal value As String)
                Me.iND_REFField = value
            End Set
        End Property

        '''<remarks/>
        Public Property INICIALES() As String
            Get
                Return Me.iNICIALESField
            End Get
            Set(ByVal value As String)
                Me.iNICIALESField = value
            End Set
        End Property

        '''<remarks/>
        Public Property INSET0() As String
            Get
                Return Me.iNSET0Field
            End Get
            Set(ByVal value As String)
                Me.iNSET0Field = value
            End Set
        End Property

        '''<remarks/>
        Public Property ISOTIPO() As String
            Get
                Return Me.iSOTIPOField
            End Get
            Set(ByVal value As String)
                Me.iSOTIPOField = value
            End Set
        End Property

        '''<remarks/>
        Public Property JER_EDI_INET() As String
            Get
                Return Me.jER_EDI_INETField
            End Get
            Set(ByVal value As String)
                Me.jER_EDI_INETField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MT_FFS() As String
            Get
                Return Me.mT_FFSField
            End Get
            Set(ByVal value As String)
                Me.mT_FFSField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MT_FFS_MACRO() As String
            Get
                Return Me.mT_FFS_MACROField
            End Get
            Set(ByVal value As String)
                Me.mT_FFS_MACROField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MT_FFS_MATERIAL() As String
            Get
                Return Me.mT_FFS_MATERIALField
            End Get
            Set(ByVal value As String)
                Me.mT_FFS_MATERIALField = value
            End Set
        End Property

        '''<remarks/>
        Public Property PRECALIBRADO() As String
            Get
                Return Me.pRECALIBRADOField
            End Get
            Set(ByVal value As String)
                Me.pRECALIBRADOField = value
            End Set
        End Property

        '''<remarks/>
        Public Property PUENTE() As String
            Get
                Return Me.pUENTEField
            End Get
            Set(ByVal value As String)
                Me.pUENTEField = value
            End Set
        End Property

        '''<remarks/>
        Public Property PUENTEORIG() As String
            Get
                Return Me.pUENTEORIGField
            End Get
            Set(ByVal value As String)
                Me.pUENTEORIGField = value
            End Set
        End Property

        '''<remarks/>
        Public Property RAWMATERIAL() As String
            Get
                Return Me.rAWMATERIALField
            End Get
            Set(ByVal value As String)
                Me.rAWMATERIALField = value
            End Set
        End Property

        '''<remarks/>
        Public Property SIGNO_BEN() As String
            Get
                Return Me.sIGNO_BENField
            End Get
            Set(ByVal value As String)
                Me.sIGNO_BENField = value
            End Set
        End Property

        '''<remarks/>
        Public Property SIGNO_CIL() As String
            Get
                Return Me.sIGNO_CILField
            End Get
            Set(ByVal value As String)
                Me.sIGNO_CILField = value
            End Set
        End Property

        '''<remarks/>
        Public Property SIGNO_ESF() As String
            Get
                Return Me.sIGNO_ESFField
            End Get
            Set(ByVal value As String)
                Me.sIGNO_ESFField = value
            End Set
        End Property

        '''<remarks/>
        Public Property SOLO_INFOR() As String
            Get
                Return Me.sOLO_INFORField
            End Get
            Set(ByVal value As String)
                Me.sOLO_INFORField = value
            End Set
        End Property

        '''<remarks/>
        Public Property SOLO_STOCK() As String
            Get
                Return Me.sOLO_STOCKField
            End Get
            Set(ByVal value As String)
                Me.sOLO_STOCKField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ST_FFS() As String
            Get
                Return Me.sT_FFSField
            End Get
            Set(ByVal value As String)
                Me.sT_FFSField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ST_FFS_BACK() As String
            Get
                Return Me.sT_FFS_BACKField
            End Get
            Set(ByVal value As String)
                Me.sT_FFS_BACKField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ST_FFS_BCTHK() As String
            Get
                Return Me.sT_FFS_BCTHKField
            End Get
            Set(ByVal value As String)
                Me.sT_FFS_BCTHKField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ST_FFS_DESCRIPCION() As String
            Get
                Return Me.sT_FFS_DESCRIPCIONField
            End Get
            Set(ByVal value As String)
                Me.sT_FFS_DESCRIPCIONField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ST_FFS_DIA() As String
            Get
                Return Me.sT_FFS_DIAField
            End Get
            Set(ByVal value As String)
                Me.sT_FFS_DIAField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ST_FFS_FABRICANTE() As String
            Get
                Return Me.sT_FFS_FABRICANTEField
            End Get
            Set(ByVal value As String)
                Me.sT_FFS_FABRICANTEField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ST_FFS_FRNT() As String
            Get
                Return Me.sT_FFS_FRNTField
            End Get
            Set(ByVal value As String)
                Me.sT_FFS_FRNTField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TONO() As String
            Get
                Return Me.tONOField
            End Get
            Set(ByVal value As String)
                Me.tONOField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TRATAM1() As String
            Get
                Return Me.tRATAM1Field
            End Get
            Set(ByVal value As String)
                Me.tRATAM1Field = value
            End Set
        End Property

        '''<remarks/>
        Public Property TRATAM2() As String
            Get
                Return Me.tRATAM2Field
            End Get
            Set(ByVal value As String)
                Me.tRATAM2Field = value
            End Set
        End Property

        '''<remarks/>
        Public Property TRCOL1_APLBLE() As String
            Get
                Return Me.tRCOL1_APLBLEField
            End Get
            Set(ByVal value As String)
                Me.tRCOL1_APLBLEField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TRCOL2_APLBLE() As String
            Get
                Return Me.tRCOL2_APLBLEField
            End Get
            Set(ByVal value As String)
                Me.tRCOL2_APLBLEField = value
            End Set
        End Property

        '''<remarks/>
        Public Property VALOR_BEN() As String
            Get
                Return Me.vALOR_BENField
            End Get
            Set(ByVal value As String)
                Me.vALOR_BENField = value
            End Set
        End Property

        '''<remarks/>
        Public Property VMAP() As String
            Get
                Return Me.vMAPField
            End Get
            Set(ByVal value As String)
                Me.vMAPField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ZOJO() As String
            Get
                Return Me.zOJOField
            End Get
            Set(ByVal value As String)
                Me.zOJOField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"), _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class clsZFORMAS
        Inherits Bindable

        ''' <summary>
        ''' clsZFORMAS is the element type of clsReceta.listFORMAS. Unlike the other input records
        ''' it mixes Strings with three Integer fields (LONGITUD, NUMPUNTOS and ZYEAR), and those
        ''' behave differently under XML serialization.
        ''' </summary>
        Private aLTURAField As String

        ''' <summary>
        ''' ALTURA, ALTURABOX and ANCHURABOX are independent strings; none is computed from another.
        ''' </summary>
        Private aLTURABOXField As String

        Private aNCHURABOXField As String

        ''' <summary>
        ''' BASEGAFA here is one value, whereas clsZES_CAB_FORMA keeps BASEGAFA_OD and BASEGAFA_OI.
        ''' Nothing maps between them, so a conversion must pick a side explicitly.
        ''' </summary>
        Private bASEGAFAField As String

        ''' <summary>
        ''' This DIST_NP is unrelated to clsZES_OJO_INPUT.DIST_NP and to the _OD/_OI pair in
        ''' clsZES_CAB_FORMA; each is filled and serialized on its own.
        ''' </summary>
        Private dIST_NPField As String

        ''' <summary>
        ''' ESP_BORDES ends in S, unlike ESP_BORDE in clsZES_OJO_INPUT. Since element names follow
        ''' property names, the two produce differently named elements.
        ''' </summary>
        Private eSP_BORDESField As String

        Private lENTEField As String

        ''' <summary>
        ''' Integer fields start at 0 and are always written by the XmlSerializer, because a value
        ''' type is never Nothing. A missing element and an explicit 0 therefore read back the same.
        ''' Element text that is not a valid integer makes the XmlSerializer throw, failing the
        ''' whole read rather than just this field.
        ''' </summary>
        Private lONGITUDField As Integer

        Private mANDTField As String

        ''' <summary>
        ''' MARGEN is kept as text, so the class imposes no unit or range on it.
        ''' </summary>
        Private mARGENField As String

        ''' <summary>
        ''' NUMPUNTOS is not computed from PUNTOS, which is a single String the class never splits
        ''' or counts. For example, assigning new text to PUNTOS leaves NUMPUNTOS at its previous
        ''' value, say 0, until a caller sets it too.
        ''' </summary>
        Private nUMPUNTOSField As Integer

        ''' <summary>
        ''' ORIGEN here is separate from ORIGEN_DATOS in clsZES_CAB_FORMA; the names differ, so
        ''' their XML elements differ too.
        ''' </summary>
        Private oRIGENField As String

        ''' <summary>
        ''' The backing field for OT is named otField. Binary serialization keys on field names, so
        ''' renaming it breaks reading of previously binary-serialized data, while XML output
        ''' depends only on the property name OT.
        ''' </summary>
        Private otField As String

        Private pUENTEField As String

        ''' <summary>
        ''' PUNTOS holds all its content in one string. Any structure inside it is interpreted
        ''' elsewhere, not by this class, which neither parses nor validates it.
        ''' </summary>
        Private pUNTOSField As String

        ''' <summary>
        ''' REF_PEDIDO is independent of REF_CLIENT in clsZES_CAB_INPUT. Neither class copies one
        ''' into the other.
        ''' </summary>
        Private rEF_PEDIDOField As String

        ''' <summary>
        ''' TIPOPUNTOS sits beside PUNTOS but is not checked against it; any pairing between the two
        ''' is the caller's convention.
        ''' </summary>
        Private tIPOPUNTOSField As String

        ''' <summary>
        ''' TIPO_ALTUR and TIPO_MONTU are spelled shorter than TIPO_ALTURA and TIPO_MONTURA in
        ''' clsZES_CAB_FORMA. Their elements have different names, so a value set on one record is
        ''' not picked up as the other.
        ''' </summary>
        Private tIPO_ALTURField As String

        Private tIPO_MONTUField As String

        ''' <summary>
        ''' ZPRECISION is text, not a number, so no rounding or formatting is applied when it is
        ''' serialized.
        ''' </summary>
        Private zPRECISIONField As String

        ''' <summary>
        ''' ZYEAR follows the same Integer rules as LONGITUD. Its default of 0 is written out
        ''' whenever no one sets it, so a receiver sees 0 rather than an absent element.
        ''' </summary>
        Private zYEARField As Integer

        '''<remarks/>
        Public Property ALTURA() As String
            Get
                Return Me.aLTURAField
            End Get
            Set(ByVal value As String)
                Me.aLTURAField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ALTURABOX() As String
            Get
                Return Me.aLTURABOXField
            End Get
            Set(ByVal value As String)
                Me.aLTURABOXField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ANCHURABOX() As String
            Get
                Return Me.aNCHURABOXField
            End Get
            Set(ByVal value As String)
                Me.aNCHURABOXField = value
            End Set
        End Property

        '''<remarks/>
        Public Property BASEGAFA() As String
            Get
                Return Me.bASEGAFAField
            End Get
            Set(ByVal value As String)
                Me.bASEGAFAField = value
            End Set
        End Property

        '''<remarks/>
        Public Property DIST_NP() As String
            Get
                Return Me.dIST_NPField
            End Get
            Set(ByVal value As String)
                Me.dIST_NPField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ESP_BORDES() As String
            Get
                Return Me.eSP_BORDESField
            End Get
            Set(ByVal value As String)
                Me.eSP_BORDESField = value
            End Set
        End Property

        '''<remarks/>
        Public Property LENTE() As String
            Get
                Return Me.lENTEField
            End Get
            Set(ByVal value As String)
                Me.lENTEField = value
            End Set
        End Property

        '''<remarks/>
        Public Property LONGITUD() As Integer
            Get
                ' Returns 0 for a record that was never filled, since Integer fields cannot be
                ' Nothing. Callers cannot tell "unset" from "zero" through this property.
                Return Me.lONGITUDField
            End Get
            Set(ByVal value As Integer)
                Me.lONGITUDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MANDT() As String
            Get
                Return Me.mANDTField
            End Get
            Set(ByVal value As String)
                Me.mANDTField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MARGEN() As String
            Get
                Return Me.mARGENField
            End Get
            Set(ByVal value As String)
                Me.mARGENField = value
            End Set
        End Property

        '''<remarks/>
        Public Property NUMPUNTOS() As Integer
            Get
                Return Me.nUMPUNTOSField
            End Get
            Set(ByVal value As Integer)
                Me.nUMPUNTOSField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ORIGEN() As String
            Get
                Return Me.oRIGENField
            End Get
            Set(ByVal value As String)
                Me.oRIGENField = value
            End Set
        End Property

        '''<remarks/>
        Public Property OT() As String
            Get
                Return Me.otField
            End Get
            Set(ByVal value As String)
                Me.otField = value
            End Set
        End Property

        '''<remarks/>
        Public Property PUENTE() As String
            Get
                Return Me.pUENTEField
            End Get
            Set(ByVal value As String)
                Me.pUENTEField = value
            End Set
        End Property

        '''<remarks/>
        Public Property PUNTOS() As String
            Get
                ' Returns the whole point text unmodified. Nothing here ensures the number of
                ' entries a caller finds in it agrees with NUMPUNTOS.
                Return Me.pUNTOSField
            End Get
            Set(ByVal value As String)
                Me.pUNTOSField = value
            End Set
        End Property

        '''<remarks/>
        Public Property REF_PEDIDO() As String
            Get
                Return Me.rEF_PEDIDOField
            End Get
            Set(ByVal value As String)
                Me.rEF_PEDIDOField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TIPOPUNTOS() As String
            Get
                Return Me.tIPOPUNTOSField
            End Get
            Set(ByVal value As String)
                Me.tIPOPUNTOSField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TIPO_ALTUR() As String
            Get
                Return Me.tIPO_ALTURField
            End Get
            Set(ByVal value As String)
                Me.tIPO_ALTURField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TIPO_MONTU() As String
            Get
                Return Me.tIPO_MONTUField
            End Get
            Set(ByVal value As String)
                Me.tIPO_MONTUField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ZPRECISION() As String
            Get
                Return Me.zPRECISIONField
            End Get
            Set(ByVal value As String)
                Me.zPRECISIONField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ZYEAR() As Integer
            Get
                Return Me.zYEARField
            End Get
            Set(ByVal value As Integer)
                Me.zYEARField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class clsZES_CAB_INPUT
        Inherits Bindable

        ''' <summary>
        ''' clsZES_CAB_INPUT is the header record used as the element type of clsReceta.listCABIN.
        ''' Every property is a String except Reinicio, the only Boolean in these classes.
        ''' </summary>
        Private aCEPTA_DUPLIField As String

        ''' <summary>
        ''' AUGRU, like all other String fields in this record, is stored verbatim with no
        ''' allowed-value list.
        ''' </summary>
        Private aUGRUField As String

        ''' <summary>
        ''' BISEL also exists on clsZES_CAB_FORMA. The two header records keep separate copies that
        ''' this code never synchronizes.
        ''' </summary>
        Private bISELField As String

        ''' <summary>
        ''' CHKB_POSUSO and TIPO_POS_USO are separate fields, and setting one does not imply
        ''' anything about the other here. The same goes for SERVIR_GAFA.
        ''' </summary>
        Private cHKB_POSUSOField As String

        ''' <summary>
        ''' EAN11 appears again on clsZES_CAB_FORMA as an independent field. A caller that needs the
        ''' same value in both must assign it twice.
        ''' </summary>
        Private eAN11Field As String

        Private eNTRA_JERGAField As String

        ''' <summary>
        ''' FECHA_PDO and HORA_PDO are two plain strings, not a DateTime, so the XmlSerializer
        ''' applies no date or time formatting. The text goes out exactly as assigned, and no
        ''' combined timestamp exists in this class.
        ''' </summary>
        Private fECHA_PDOField As String

        Private hORA_PDOField As String

        ''' <summary>
        ''' KUNNR and KUNWE are independent; leaving KUNWE unset does not make it default to KUNNR.
        ''' </summary>
        Private kUNNRField As String

        Private kUNWEField As String

        ''' <summary>
        ''' MOD_ESPESORES here does not feed the ESP_MIN_ fields of clsZES_CAB_FORMA or the
        ''' thickness fields of clsZES_OJO_INPUT; the classes hold no references to one another.
        ''' </summary>
        Private mOD_ESPESORESField As String

        Private mONTAJEField As String

        ''' <summary>
        ''' OBSERV is free text and is written as element content. The XmlSerializer escapes
        ''' characters such as &lt; and &amp;, so callers should assign the raw text, not
        ''' pre-escaped markup.
        ''' </summary>
        Private oBSERVField As String

        ''' <summary>
        ''' PRECAL_COTAS and PULIR are strings, not Booleans, so any yes/no meaning is a convention
        ''' between caller and receiver.
        ''' </summary>
        Private pRECAL_COTASField As String

        Private pULIRField As String

        Private rEF_CLIENTField As String

        ''' <summary>
        ''' Reinicio starts False and, being a value type, is always serialized. The XmlSerializer
        ''' writes it as "true" or "false" and also accepts "1" or "0" when reading; any other text
        ''' fails the whole deserialization. Its mixed-case name becomes the element name
        ''' "Reinicio", and XML matching is case-sensitive.
        ''' </summary>
        Private reinicioField As Boolean

        Private sERVIR_GAFAField As String

        Private sOLO_STOCKField As String

        Private tIPO_POS_USOField As String

        '''<remarks/>
        Public Property ACEPTA_DUPLI() As String
            Get
                Return Me.aCEPTA_DUPLIField
            End Get
            Set(ByVal value As String)
                Me.aCEPTA_DUPLIField = value
            End Set
        End Property

        '''<remarks/>
        Public Property AUGRU() As String
            Get
                Return Me.aUGRUField
            End Get
            Set(ByVal value As String)
                Me.aUGRUField = value
            End Set
        End Property

        '''<remarks/>
        Public Property BISEL() As String
            Get
                Return Me.bISELField
            End Get
            Set(ByVal value As String)
                Me.bISELField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CHKB_POSUSO() As String
            Get
                Return Me.cHKB_POSUSOField
            End Get
            Set(ByVal value As String)
                Me.cHKB_POSUSOField = value
            End Set
        End Property

        '''<remarks/>
        Public Property EAN11() As String
            Get
                Return Me.eAN11Field
            End Get
            Set(ByVal value As String)
                Me.eAN11Field = value
            End Set
        End Property

        '''<remarks/>
        Public Property ENTRA_JERGA() As String
            Get
                Return Me.eNTRA_JERGAField
            End Get
            Set(ByVal value As String)
                Me.eNTRA_JERGAField = value
            End Set
        End Property

        '''<remarks/>
        Public Property FECHA_PDO() As String
            Get
                Return Me.fECHA_PDOField
            End Get
            Set(ByVal value As String)
                Me.fECHA_PDOField = value
            End Set
        End Property

        '''<remarks/>
        Public Property HORA_PDO() As String
            Get
                Return Me.hORA_PDOField
            End Get
            Set(ByVal value As String)
                Me.hORA_PDOField = value
            End Set
        End Property

        '''<remarks/>
        Public Property KUNNR() As String
            Get
                Return Me.kUNNRField
            End Get
            Set(ByVal value As String)
                Me.kUNNRField = value
            End Set
        End Property

        '''<remarks/>
        Public Property KUNWE() As String
            Get
                Return Me.kUNWEField
            End Get
            Set(ByVal value As String)
                Me.kUNWEField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MOD_ESPESORES() As String
            Get
                Return Me.mOD_ESPESORESField
            End Get
            Set(ByVal value As String)
                Me.mOD_ESPESORESField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MONTAJE() As String
            Get
                Return Me.mONTAJEField
            End Get
            Set(ByVal value As String)
                Me.mONTAJEField = value
            End Set
        End Property

        '''<remarks/>
        Public Property OBSERV() As String
            Get
                Return Me.oBSERVField
            End Get
            Set(ByVal value As String)
                Me.oBSERVField = value
            End Set
        End Property

        '''<remarks/>
        Public Property PRECAL_COTAS() As String
            Get
                Return Me.pRECAL_COTASField
            End Get
            Set(ByVal value As String)
                Me.pRECAL_COTASField = value
            End Set
        End Property

        '''<remarks/>
        Public Property PULIR() As String
            Get
                Return Me.pULIRField
            End Get
            Set(ByVal value As String)
                Me.pULIRField = value
            End Set
        End Property

        '''<remarks/>
        Public Property REF_CLIENT() As String
            Get
                Return Me.rEF_CLIENTField
            End Get
            Set(ByVal value As String)
                Me.rEF_CLIENTField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Reinicio() As Boolean
            Get
                ' Returns False for an unfilled record, so a receiver cannot distinguish
                ' "explicitly False" from "never set".
                Return Me.reinicioField
            End Get
            Set(ByVal value As Boolean)
                Me.reinicioField = value
            End Set
        End Property

        '''<remarks/>
        Public Property SERVIR_GAFA() As String
            Get
                Return Me.sERVIR_GAFAField
            End Get
            Set(ByVal value As String)
                Me.sERVIR_GAFAField = value
            End Set
        End Property

        '''<remarks/>
        Public Property SOLO_STOCK() As String
            Get
                Return Me.sOLO_STOCKField
            End Get
            Set(ByVal value As String)
                Me.sOLO_STOCKField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TIPO_POS_USO() As String
            Get
                Return Me.tIPO_POS_USOField
            End Get
            Set(ByVal value As String)
                Me.tIPO_POS_USOField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class clsZES_CAB_FORMA
        Inherits Bindable

        ''' <summary>
        ''' clsZES_CAB_FORMA is the shape header record used as the element type of
        ''' clsReceta.listCABFRM. Many fields come in _OD/_OI pairs or in COTA/SIGN/CON_SIGNO
        ''' groups, all stored independently. FORMA_BASICA is its only Integer.
        ''' </summary>
        Private aLTURA_ODField As String

        Private aLTURA_OIField As String

        ''' <summary>
        ''' ALT_BOX is unrelated to ALTURABOX on clsZFORMAS; the different names give different
        ''' elements.
        ''' </summary>
        Private aLT_BOXField As String

        Private bASEGAFA_ODField As String

        Private bASEGAFA_OIField As String

        Private bISELField As String

        ''' <summary>
        ''' CALIBRE here is independent of clsZES_OJO_INPUT.CALIBRE; per-entry values are not
        ''' checked against this header value.
        ''' </summary>
        Private cALIBREField As String

        ''' <summary>
        ''' CLAVEMONTURA, MARCA and MODELO are three unrelated strings; none is derived from or
        ''' validated against another.
        ''' </summary>
        Private cLAVEMONTURAField As String

        ''' <summary>
        ''' COLOR_TXT is a different element from COLOR in clsZES_OJO_INPUT and clsReceta. The three
        ''' are never reconciled by this code.
        ''' </summary>
        Private cOLOR_TXTField As String

        Private dIST_NP_ODField As String

        Private dIST_NP_OIField As String

        Private eAN11Field As String

        ''' <summary>
        ''' ESP_MIN_PLA, ESP_MIN_RME and ESP_MIN_RNY are three independent text values with no
        ''' ordering or unit enforced here.
        ''' </summary>
        Private eSP_MIN_PLAField As String

        Private eSP_MIN_RMEField As String

        Private eSP_MIN_RNYField As String

        ''' <summary>
        ''' FORMA_BASICA defaults to 0 and is always written out, so a receiver sees 0 for a record
        ''' where nobody set it. Non-integer element text makes deserialization throw.
        ''' </summary>
        Private fORMA_BASICAField As Integer

        ''' <summary>
        ''' INF_CON_SIGNO, INF_COTA and INF_SIGN form one of four such groups (INF, SUP, TEMP/TEM,
        ''' TOT). In every group the combined CON_SIGNO field is stored separately, so changing the
        ''' COTA or SIGN part leaves the combined one stale until the caller updates it.
        ''' </summary>
        Private iNF_CON_SIGNOField As String

        Private iNF_COTAField As String

        Private iNF_SIGNField As String

        Private mARCAField As String

        Private mODELOField As String

        ''' <summary>
        ''' The NAS group has only NAS_COTA and NAS_SIGN; this class declares no NAS_CON_SIGNO
        ''' counterpart.
        ''' </summary>
        Private nAS_COTAField As String

        Private nAS_SIGNField As String

        ''' <summary>
        ''' ORIENTACION is free text; the class does not limit it to any set of values.
        ''' </summary>
        Private oRIENTACIONField As String

        ''' <summary>
        ''' ORIGEN_DATOS is named differently from ORIGEN in clsZFORMAS, so the XML elements differ
        ''' and values are not shared.
        ''' </summary>
        Private oRIGEN_DATOSField As String

        ''' <summary>
        ''' PUENTE and PUENTEORIG repeat the pair in clsZES_OJO_INPUT, and here too changing PUENTE
        ''' does not preserve the old text in PUENTEORIG.
        ''' </summary>
        Private pUENTEField As String

        Private pUENTEORIGField As String

        Private sUP_CON_SIGNOField As String

        Private sUP_COTAField As String

        Private sUP_SIGNField As String

        ''' <summary>
        ''' TEMP_CON_SIGNO is spelled with TEMP while its partners are TEM_COTA and TEM_SIGN.
        ''' Element names follow these spellings exactly, so the mismatch must be kept when
        ''' producing or reading XML.
        ''' </summary>
        Private tEMP_CON_SIGNOField As String

        Private tEM_COTAField As String

        Private tEM_SIGNField As String

        ''' <summary>
        ''' TIPO_ALTURA and TIPO_MONTURA are the longer spellings; clsZFORMAS uses TIPO_ALTUR and
        ''' TIPO_MONTU as separate elements.
        ''' </summary>
        Private tIPO_ALTURAField As String

        Private tIPO_MONTURAField As String

        ''' <summary>
        ''' TIPO_TRZDR is stored verbatim; the class does not choose any behavior from its value.
        ''' </summary>
        Private tIPO_TRZDRField As String

        ''' <summary>
        ''' TOT_CON_SIGNO, TOT_COTA and TOT_SIGN follow the same independent-storage rule as the INF
        ''' group.
        ''' </summary>
        Private tOT_CON_SIGNOField As String

        Private tOT_COTAField As String

        Private tOT_SIGNField As String

        '''<remarks/>
        Public Property ALTURA_OD() As String
            Get
                Return Me.aLTURA_ODField
            End Get
            Set(ByVal value As String)
                Me.aLTURA_ODField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ALTURA_OI() As String
            Get
                Return Me.aLTURA_OIField
            End Get
            Set(ByVal value As String)
                Me.aLTURA_OIField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ALT_BOX() As String
            Get
                Return Me.aLT_BOXField
            End Get
            Set(ByVal value As String)
                Me.aLT_BOXField = value
            End Set
        End Property

        '''<remarks/>
        Public Property BASEGAFA_OD() As String
            Get
                Return Me.bASEGAFA_ODField
            End Get
            Set(ByVal value As String)
                Me.bASEGAFA_ODField = value
            End Set
        End Property

        '''<remarks/>
        Public Property BASEGAFA_OI() As String
            Get
                Return Me.bASEGAFA_OIField
            End Get
            Set(ByVal value As String)
                Me.bASEGAFA_OIField = value
            End Set
        End Property

        '''<remarks/>
        Public Property BISEL() As String
            Get
                Return Me.bISELField
            End Get
            Set(ByVal value As String)
                Me.bISELField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CALIBRE() As String
            Get
                Return Me.cALIBREField
            End Get
            Set(ByVal value As String)
                Me.cALIBREField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CLAVEMONTURA() As String
            Get
                Return Me.cLAVEMONTURAField
            End Get
            Set(ByVal value As String)
                Me.cLAVEMONTURAField = value
            End Set
        End Property

        '''<remarks/>
        Public Property COLOR_TXT() As String
            Get
                Return Me.cOLOR_TXTField
            End Get
            Set(ByVal value As String)
                Me.cOLOR_TXTField = value
            End Set
        End Property

        '''<remarks/>
        Public Property DIST_NP_OD() As String
            Get
                Return Me.dIST_NP_ODField
            End Get
            Set(ByVal value As String)
                Me.dIST_NP_ODField = value
            End Set
        End Property

        '''<remarks/>
        Public Property DIST_NP_OI() As String
            Get
                Return Me.dIST_NP_OIField
            End Get
            Set(ByVal value As String)
                Me.dIST_NP_OIField = value
            End Set
        End Property

        '''<remarks/>
        Public Property EAN11() As String
            Get
                Return Me.eAN11Field
            End Get
            Set(ByVal value As String)
                Me.eAN11Field = value
            End Set
        End Property

        '''<remarks/>
        Public Property ESP_MIN_PLA() As String
            Get
                Return Me.eSP_MIN_PLAField
            End Get
            Set(ByVal value As String)
                Me.eSP_MIN_PLAField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ESP_MIN_RME() As String
            Get
                Return Me.eSP_MIN_RMEField
            End Get
            Set(ByVal value As String)
                Me.eSP_MIN_RMEField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ESP_MIN_RNY() As String
            Get
                Return Me.eSP_MIN_RNYField
            End Get
            Set(ByVal value As String)
                Me.eSP_MIN_RNYField = value
            End Set
        End Property

        '''<remarks/>
        Public Property FORMA_BASICA() As Integer
            Get
                Return Me.fORMA_BASICAField
            End Get
            Set(ByVal value As Integer)
                Me.fORMA_BASICAField = value
            End Set
        End Property

        '''<remarks/>
        Public Property INF_CON_SIGNO() As String
            Get
                Return Me.iNF_CON_SIGNOField
            End Get
            Set(ByVal value As String)
                Me.iNF_CON_SIGNOField = value
            End Set
        End Property

        '''<remarks/>
        Public Property INF_COTA() As String
            Get
                Return Me.iNF_COTAField
            End Get
            Set(ByVal value As String)
                Me.iNF_COTAField = value
            End Set
        End Property

        '''<remarks/>
        Public Property INF_SIGN() As String
            Get
                Return Me.iNF_SIGNField
            End Get
            Set(ByVal value As String)
                Me.iNF_SIGNField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MARCA() As String
            Get
                Return Me.mARCAField
            End Get
            Set(ByVal value As String)
                Me.mARCAField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MODELO() As String
            Get
                Return Me.mODELOField
            End Get
            Set(ByVal value As String)
                Me.mODELOField = value
            End Set
        End Property

        '''<remarks/>
        Public Property NAS_COTA() As String
            Get
                Return Me.nAS_COTAField
            End Get
            Set(ByVal value As String)
                Me.nAS_COTAField = value
            End Set
        End Property

        '''<remarks/>
        Public Property NAS_SIGN() As String
            Get
                Return Me.nAS_SIGNField
            End Get
            Set(ByVal value As String)
                Me.nAS_SIGNField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ORIENTACION() As String
            Get
                Return Me.oRIENTACIONField
            End Get
            Set(ByVal value As String)
                Me.oRIENTACIONField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ORIGEN_DATOS() As String
            Get
                Return Me.oRIGEN_DATOSField
            End Get
            Set(ByVal value As String)
                Me.oRIGEN_DATOSField = value
            End Set
        End Property

        '''<remarks/>
        Public Property PUENTE() As String
            Get
                Return Me.pUENTEField
            End Get
            Set(ByVal value As String)
                Me.pUENTEField = value
            End Set
        End Property

        '''<remarks/>
        Public Property PUENTEORIG() As String
            Get
                Return Me.pUENTEORIGField
            End Get
            Set(ByVal value As String)
                Me.pUENTEORIGField = value
            End Set
        End Property

        '''<remarks/>
        Public Property SUP_CON_SIGNO() As String
            Get
                Return Me.sUP_CON_SIGNOField
            End Get
            Set(ByVal value As String)
                Me.sUP_CON_SIGNOField = value
            End Set
        End Property

        '''<remarks/>
        Public Property SUP_COTA() As String
            Get
                Return Me.sUP_COTAField
            End Get
            Set(ByVal value As String)
                Me.sUP_COTAField = value
            End Set
        End Property

        '''<remarks/>
        Public Property SUP_SIGN() As String
            Get
                Return Me.sUP_SIGNField
            End Get
            Set(ByVal value As String)
                Me.sUP_SIGNField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TEMP_CON_SIGNO() As String
            Get
                Return Me.tEMP_CON_SIGNOField
            End Get
            Set(ByVal value As String)
                Me.tEMP_CON_SIGNOField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TEM_COTA() As String
            Get
                Return Me.tEM_COTAField
            End Get
            Set(ByVal value As String)
                Me.tEM_COTAField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TEM_SIGN() As String
            Get
                Return Me.tEM_SIGNField
            End Get
            Set(ByVal value As String)
                Me.tEM_SIGNField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TIPO_ALTURA() As String
            Get
                Return Me.tIPO_ALTURAField
            End Get
            Set(ByVal value As String)
                Me.tIPO_ALTURAField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TIPO_MONTURA() As String
            Get
                Return Me.tIPO_MONTURAField
            End Get
            Set(ByVal value As String)
                Me.tIPO_MONTURAField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TIPO_TRZDR() As String
            Get
                Return Me.tIPO_TRZDRField
            End Get
            Set(ByVal value As String)
                Me.tIPO_TRZDRField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TOT_CON_SIGNO() As String
            Get
                Return Me.tOT_CON_SIGNOField
            End Get
            Set(ByVal value As String)
                Me.tOT_CON_SIGNOField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TOT_COTA() As String
            Get
                Return Me.tOT_COTAField
            End Get
            Set(ByVal value As String)
                Me.tOT_COTAField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TOT_SIGN() As String
            Get
                Return Me.tOT_SIGNField
            End Get
            Set(ByVal value As String)
                Me.tOT_SIGNField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"), _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Diagnostics.DebuggerStepThroughAttribute()> _
    Public Class clsReceta
        Inherits Bindable

        ''' <summary>
        ''' clsReceta is the aggregate that ties the record types together. It has eight String
        ''' values, two single clsBAPIRET1 references, and seven arrays of record types, one of them
        ''' clsBAPIRET1 again. It holds references only and performs no work on them.
        ''' </summary>
        Private cLIENTEField As String

        ''' <summary>
        ''' COLOR, COLORACION, FOTOCROMICO, PRECALIBRADO and TONO duplicate property names found on
        ''' clsZES_OJO_INPUT. Values set here stay on the clsReceta and are never pushed into the
        ''' listOJOIN entries, nor read back from them.
        ''' </summary>
        Private cOLORField As String

        Private cOLORACIONField As String

        Private fOTOCROMICOField As String

        ''' <summary>
        ''' NUM_REC and RECETA are independent strings; the class neither generates NUM_REC nor
        ''' checks it against RECETA.
        ''' </summary>
        Private nUM_RECField As String

        Private pRECALIBRADOField As String

        Private rECETAField As String

        Private tONOField As String

        ''' <summary>
        ''' cRETURN and oRETURN each hold a single clsBAPIRET1, while listTRETURN holds an array of
        ''' them. The three are unrelated slots, so a message placed in one does not appear in the
        ''' others. Their lower-case first letters carry over into the element names.
        ''' </summary>
        Private cRETURNField As clsBAPIRET1

        ''' <summary>
        ''' Every array field starts as Nothing, and the XmlSerializer then writes no element for
        ''' it. A zero-length array is written as an empty wrapper element, and reading that back
        ''' yields an empty array rather than Nothing, so readers must handle both Nothing and
        ''' length 0.
        ''' </summary>
        Private listCABFRMField As clsZES_CAB_FORMA()

        Private listCABINField As clsZES_CAB_INPUT()

        ''' <summary>
        ''' listCABOUT, listOJOOUT and listTALADROS follow the same array rules as the input lists:
        ''' Nothing until assigned, omitted from XML while Nothing, and shared by reference once
        ''' set.
        ''' </summary>
        Private listCABOUTField As clsZES_CAB_OUTPUT()

        ''' <summary>
        ''' listFORMAS holds clsZFORMAS records whose Integer fields are always serialized, so each
        ''' item carries LONGITUD, NUMPUNTOS and ZYEAR elements even when the caller never set them.
        ''' </summary>
        Private listFORMASField As clsZFORMAS()

        ''' <summary>
        ''' listOJOIN entries carry their own COLOR, TONO and similar fields. The receta-level
        ''' properties of the same names are not defaults for them.
        ''' </summary>
        Private listOJOINField As clsZES_OJO_INPUT()

        Private listOJOOUTField As clsZES_OJO_OUTPUT()

        Private listTALADROSField As clsZES_APLT_TLDROS()

        Private listTRETURNField As clsBAPIRET1()

        Private oRETURNField As clsBAPIRET1

        '''<remarks/>
        Public Property CLIENTE() As String
            Get
                Return Me.cLIENTEField
            End Get
            Set(ByVal value As String)
                Me.cLIENTEField = value
            End Set
        End Property

        '''<remarks/>
        Public Property COLOR() As String
            Get
                Return Me.cOLORField
            End Get
            Set(ByVal value As String)
                Me.cOLORField = value
            End Set
        End Property

        '''<remarks/>
        Public Property COLORACION() As String
            Get
                Return Me.cOLORACIONField
            End Get
            Set(ByVal value As String)
                Me.cOLORACIONField = value
            End Set
        End Property

        '''<remarks/>
        Public Property FOTOCROMICO() As String
            Get
                Return Me.fOTOCROMICOField
            End Get
            Set(ByVal value As String)
                Me.fOTOCROMICOField = value
            End Set
        End Property

        '''<remarks/>
        Public Property NUM_REC() As String
            Get
                Return Me.nUM_RECField
            End Get
            Set(ByVal value As String)
                Me.nUM_RECField = value
            End Set
        End Property

        '''<remarks/>
        Public Property PRECALIBRADO() As String
            Get
                Return Me.pRECALIBRADOField
            End Get
            Set(ByVal value As String)
                Me.pRECALIBRADOField = value
            End Set
        End Property

        '''<remarks/>
        Public Property RECETA() As String
            Get
                Return Me.rECETAField
            End Get
            Set(ByVal value As String)
                Me.rECETAField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TONO() As String
            Get
                Return Me.tONOField
            End Get
            Set(ByVal value As String)
                Me.tONOField = value
            End Set
        End Property

        '''<remarks/>
        Public Property cRETURN() As clsBAPIRET1
            Get
                Return Me.cRETURNField
            End Get
            Set(ByVal value As clsBAPIRET1)
                Me.cRETURNField = value
            End Set
        End Property

        '''<remarks/>
        Public Property listCABFRM() As clsZES_CAB_FORMA()
            Get
                ' The getter returns the live array, not a copy, so changing an element through
                ' the result changes this clsReceta as well.
                Return Me.listCABFRMField
            End Get
            Set(ByVal value As clsZES_CAB_FORMA())
                ' The setter keeps the caller's array reference as is. Later edits the caller
                ' makes to that array show through here, and since .NET arrays have a fixed
                ' length, adding items means building a new array and assigning it again.
                Me.listCABFRMField = value
            End Set
        End Property

        '''<remarks/>
        Public Property listCABIN() As clsZES_CAB_INPUT()
            Get
                Return Me.listCABINField
            End Get
            Set(ByVal value As clsZES_CAB_INPUT())
                Me.listCABINField = value
            End Set
        End Property

        '''<remarks/>
        Public Property listCABOUT() As clsZES_CAB_OUTPUT()
            Get
                Return Me.listCABOUTField
            End Get
            Set(ByVal value As clsZES_CAB_OUTPUT())
                Me.listCABOUTField = value
            End Set
        End Property

        '''<remarks/>
        Public Property listFORMAS() As clsZFORMAS()
            Get
                Return Me.listFORMASField
            End Get
            Set(ByVal value As clsZFORMAS())
                Me.listFORMASField = value
            End Set
        End Property

        '''<remarks/>
        Public Property listOJOIN() As clsZES_OJO_INPUT()
            Get
                Return Me.listOJOINField
            End Get
            Set(ByVal value As clsZES_OJO_INPUT())
                Me.listOJOINField = value
            End Set
        End Property

        '''<remarks/>
        Public Property listOJOOUT() As clsZES_OJO_OUTPUT()
            Get
                Return Me.listOJOOUTField
            End Get
            Set(ByVal value As clsZES_OJO_OUTPUT())
                Me.listOJOOUTField = value
            End Set
        End Property

        '''<remarks/>
        Public Property listTALADROS() As clsZES_APLT_TLDROS()
            Get
                Return Me.listTALADROSField
            End Get
            Set(ByVal value As clsZES_APLT_TLDROS())
                Me.listTALADROSField = value
            End Set
        End Property

        '''<remarks/>
        Public Property listTRETURN() As clsBAPIRET1()
            Get
                Return Me.listTRETURNField
            End Get
            Set(ByVal value As clsBAPIRET1())
                Me.listTRETURNField = value
            End Set
        End Property

        '''<remarks/>
        Public Property oRETURN() As clsBAPIRET1
            Get
                ' Returns Nothing until a clsBAPIRET1 is assigned or deserialized, so callers must
                ' check it before reading its members.
                Return Me.oRETURNField
            End Get
            Set(ByVal value As clsBAPIRET1)
                Me.oRETURNField = value
            End Set
        End Property
    End Class

End Namespace
