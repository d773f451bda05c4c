Namespace ValriRia
    
    ''' <summary>
    ''' Order record as received from the service. Property names are also the XML element names in
    ''' this class's namespace, so renaming a property makes the serializer skip that element and
    ''' leave the property at its default, with no error raised.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class cls_ZES_FO_EXPED
        
        ''' <summary>
        ''' SerializableAttribute also allows binary serialization, which records these private
        ''' field names. Renaming a field breaks any data stored that way before the rename.
        ''' </summary>
        Private nUM_EXPField As String
        
        ''' <summary>
        ''' Each String field starts as Nothing and gets a value only when its setter runs, which
        ''' during deserialization happens only for elements present in the response. An element
        ''' that is present but empty, such as an empty OPTICO element, sets an empty string
        ''' instead, so a caller that must treat both cases alike should test with
        ''' String.IsNullOrEmpty.
        ''' </summary>
        Private oPTICOField As String
        
        ''' <summary>
        ''' XmlSerializer creates instances through the implicit public parameterless constructor.
        ''' Adding a constructor that takes parameters, without also declaring a parameterless one,
        ''' makes creating an XmlSerializer for this type throw at run time.
        ''' </summary>
        Private nOM_OPTField As String
        
        ''' <summary>
        ''' The DebuggerStepThrough attribute on the class makes the debugger step over these
        ''' accessors when stepping in. To see a value change, watch the field or break at the
        ''' calling line.
        ''' </summary>
        Private oFTALMField As String
        
        ''' <summary>
        ''' XmlSerializer binds only public members it can both read and write, so every property
        ''' here must keep both its Get and its Set. Making one ReadOnly drops it from the XML
        ''' without any error.
        ''' </summary>
        Private nOM_OFTField As String
        
        ''' <summary>
        ''' REFERENCIA_OPT and REFERENCIA_OFT have no length limit here, so text of any length is
        ''' passed on whole to whatever the caller copies it into.
        ''' </summary>
        Private rEFERENCIA_OPTField As String
        
        Private rEFERENCIA_OFTField As String
        
        Private eSTADO_EXPField As String
        
        ''' <summary>
        ''' A Date field cannot hold Nothing. When an instance is serialized, every Date is written
        ''' out in full, so a record built in code without setting FEC_ESTADO still sends the
        ''' default 1/1/0001 00:00 rather than leaving the element out.
        ''' </summary>
        Private fEC_ESTADOField As Date
        
        ''' <summary>
        ''' An Integer is also always written, so a record built in code without setting PRIORIDAD
        ''' sends 0, which a receiver cannot tell apart from a real 0.
        ''' </summary>
        Private pRIORIDADField As Integer
        
        Private fEC_ALTAField As Date
        
        ''' <summary>
        ''' Because the field is a Date, it holds a date part as well as a time of day. Code that
        ''' shows the whole value prints whatever date part came with it, while code reading only
        ''' TimeOfDay ignores that part.
        ''' </summary>
        Private hOR_ALTAField As Date
        
        Private fEC_FIN_PREVField As Date
        
        Private hOR_FIN_PREVField As Date
        
        Private fEC_FIN_REALField As Date
        
        Private hOR_FIN_REALField As Date
        
        Private dATO1Field As String
        
        ''' <summary>
        ''' dATO2Field is the only Integer among the DATO fields. Parsing accepts surrounding spaces
        ''' and a leading sign, as in " -7 ", but a value outside -2147483648 to 2147483647, such as
        ''' 2147483648, overflows and fails the whole response.
        ''' </summary>
        Private dATO2Field As Integer
        
        Private dATO3Field As String
        
        Private dATO4Field As String
        
        Private sERIALField As String
        
        Private dATO5Field As String
        
        Private dATO6Field As String
        
        Private dATO7Field As String
        
        Private dATO8Field As String
        
        Private dATO9Field As String
        
        Private dATO10Field As String
        
        Private dATO11Field As String
        
        Private dATO12Field As String
        
        Private dATO13Field As String
        
        Private dATO14Field As String
        
        Private dATO15Field As String
        
        Private dATO16Field As String
        
        Private dATO17Field As String
        
        Private dATO18Field As String
        
        Private dATO19Field As String
        
        Private dATO20Field As String
        
        Private dATO21Field As String
        
        Private cARPETAField As String
        
        Private dESCPRIORIDADField As String
        
        Private dESCESTADO_EXPField As String
        
        ''' <summary>
        ''' NUM_EXP is a plain string with no key rule here: nothing rejects Nothing, an empty
        ''' value, or two records carrying the same NUM_EXP. A caller that indexes records by it in
        ''' a Dictionary gets an exception on the second Add of a duplicate, or on a Nothing key,
        ''' and must decide how to handle that.
        ''' </summary>
        Public Property NUM_EXP() As String
            Get
                Return Me.nUM_EXPField
            End Get
            Set
                ' The setter stores the value exactly as given, with no trimming or case change,
                ' so a padded value such as "0042 " keeps its trailing space and does not equal
                ' "0042".
                Me.nUM_EXPField = value
            End Set
        End Property
        
        ''' <summary>
        ''' OPTICO and NOM_OPT are separate elements, and so are OFTALM and NOM_OFT. Nothing here
        ''' keeps the members of a pair consistent, so one can be filled while the other is Nothing.
        ''' </summary>
        Public Property OPTICO() As String
            Get
                Return Me.oPTICOField
            End Get
            Set
                Me.oPTICOField = value
            End Set
        End Property
        
        Public Property NOM_OPT() As String
            Get
                Return Me.nOM_OPTField
            End Get
            Set
                Me.nOM_OPTField = value
            End Set
        End Property
        
        Public Property OFTALM() As String
            Get
                Return Me.oFTALMField
            End Get
            Set
                Me.oFTALMField = value
            End Set
        End Property
        
        Public Property NOM_OFT() As String
            Get
                Return Me.nOM_OFTField
            End Get
            Set
                Me.nOM_OFTField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Both references are stored as received. With the = operator, Visual Basic treats Nothing
        ''' and an empty string as equal, so REFERENCIA_OPT = "" is True in both cases, while
        ''' String.Equals tells them apart.
        ''' </summary>
        Public Property REFERENCIA_OPT() As String
            Get
                Return Me.rEFERENCIA_OPTField
            End Get
            Set
                Me.rEFERENCIA_OPTField = value
            End Set
        End Property
        
        Public Property REFERENCIA_OFT() As String
            Get
                Return Me.rEFERENCIA_OFTField
            End Get
            Set
                Me.rEFERENCIA_OFTField = value
            End Set
        End Property
        
        ''' <summary>
        ''' ESTADO_EXP and DESCESTADO_EXP arrive as separate elements, and neither is derived from
        ''' the other. A record can therefore carry a code with no description, a description with
        ''' no code, or two values that disagree.
        ''' </summary>
        Public Property ESTADO_EXP() As String
            Get
                Return Me.eSTADO_EXPField
            End Get
            Set
                Me.eSTADO_EXPField = value
            End Set
        End Property
        
        ''' <summary>
        ''' FEC_ESTADO and every other Date property here is a value type. An element missing from
        ''' the response leaves it at Date.MinValue (1/1/0001 00:00), which cannot be told apart
        ''' from a real value for that day. An empty or malformed element makes the whole response
        ''' fail to deserialize.
        ''' </summary>
        Public Property FEC_ESTADO() As Date
            Get
                Return Me.fEC_ESTADOField
            End Get
            Set
                Me.fEC_ESTADOField = value
            End Set
        End Property
        
        ''' <summary>
        ''' PRIORIDAD and DATO2 are Integer, so any text that is not a whole number, including an
        ''' empty element, fails the whole response rather than just this field. A missing element
        ''' leaves 0.
        ''' </summary>
        Public Property PRIORIDAD() As Integer
            Get
                Return Me.pRIORIDADField
            End Get
            Set
                Me.pRIORIDADField = value
            End Set
        End Property
        
        ''' <summary>
        ''' To get one moment from FEC_ALTA and HOR_ALTA, a caller can use
        ''' FEC_ALTA.Date.Add(HOR_ALTA.TimeOfDay). A FEC_ALTA at midnight of some day and a HOR_ALTA
        ''' whose time of day is 14:30 give 14:30 on that day, whatever date part HOR_ALTA carries.
        ''' </summary>
        Public Property FEC_ALTA() As Date
            Get
                Return Me.fEC_ALTAField
            End Get
            Set
                Me.fEC_ALTAField = value
            End Set
        End Property
        
        ''' <summary>
        ''' HOR_ALTA is a separate Date from FEC_ALTA, and nothing in this class combines the two.
        ''' The same holds for the other FEC_ and HOR_ pairs.
        ''' </summary>
        Public Property HOR_ALTA() As Date
            Get
                Return Me.hOR_ALTAField
            End Get
            Set
                Me.hOR_ALTAField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Subtracting two of these Dates does not throw when one is missing. If FEC_FIN_REAL was
        ''' never received it is Date.MinValue, so FEC_FIN_REAL - FEC_FIN_PREV gives a negative
        ''' TimeSpan of hundreds of thousands of days instead of a meaningful difference.
        ''' </summary>
        Public Property FEC_FIN_PREV() As Date
            Get
                Return Me.fEC_FIN_PREVField
            End Get
            Set
                Me.fEC_FIN_PREVField = value
            End Set
        End Property
        
        Public Property HOR_FIN_PREV() As Date
            Get
                Return Me.hOR_FIN_PREVField
            End Get
            Set
                Me.hOR_FIN_PREVField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Moving a missing value earlier fails: on Date.MinValue, FEC_FIN_REAL.AddDays(-1) throws
        ''' ArgumentOutOfRangeException. AddDays(1) succeeds, and the result no longer looks
        ''' missing.
        ''' </summary>
        Public Property FEC_FIN_REAL() As Date
            Get
                Return Me.fEC_FIN_REALField
            End Get
            Set
                Me.fEC_FIN_REALField = value
            End Set
        End Property
        
        Public Property HOR_FIN_REAL() As Date
            Get
                Return Me.hOR_FIN_REALField
            End Get
            Set
                Me.hOR_FIN_REALField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The DATO properties are neither typed nor checked here. Whatever text the service sends
        ''' reaches callers unchanged, and an absent element leaves Nothing.
        ''' </summary>
        Public Property DATO1() As String
            Get
                Return Me.dATO1Field
            End Get
            Set
                Me.dATO1Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' DATO2 differs in type from its neighbours. Code that loops over the DATO properties
        ''' expecting text gets an Integer here, and its 0 may stand for a missing element.
        ''' </summary>
        Public Property DATO2() As Integer
            Get
                Return Me.dATO2Field
            End Get
            Set
                Me.dATO2Field = value
            End Set
        End Property
        
        Public Property DATO3() As String
            Get
                Return Me.dATO3Field
            End Get
            Set
                Me.dATO3Field = value
            End Set
        End Property
        
        Public Property DATO4() As String
            Get
                Return Me.dATO4Field
            End Get
            Set
                Me.dATO4Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' SERIAL is text, so leading zeros survive. "007" and "7" are different values here, and
        ''' converting either to a number would make them equal.
        ''' </summary>
        Public Property SERIAL() As String
            Get
                Return Me.sERIALField
            End Get
            Set
                Me.sERIALField = value
            End Set
        End Property
        
        Public Property DATO5() As String
            Get
                Return Me.dATO5Field
            End Get
            Set
                Me.dATO5Field = value
            End Set
        End Property
        
        Public Property DATO6() As String
            Get
                Return Me.dATO6Field
            End Get
            Set
                Me.dATO6Field = value
            End Set
        End Property
        
        Public Property DATO7() As String
            Get
                Return Me.dATO7Field
            End Get
            Set
                Me.dATO7Field = value
            End Set
        End Property
        
        Public Property DATO8() As String
            Get
                Return Me.dATO8Field
            End Get
            Set
                Me.dATO8Field = value
            End Set
        End Property
        
        Public Property DATO9() As String
            Get
                Return Me.dATO9Field
            End Get
            Set
                Me.dATO9Field = value
            End Set
        End Property
        
        Public Property DATO10() As String
            Get
                Return Me.dATO10Field
            End Get
            Set
                Me.dATO10Field = value
            End Set
        End Property
        
        Public Property DATO11() As String
            Get
                Return Me.dATO11Field
            End Get
            Set
                Me.dATO11Field = value
            End Set
        End Property
        
        Public Property DATO12() As String
            Get
                Return Me.dATO12Field
            End Get
            Set
                Me.dATO12Field = value
            End Set
        End Property
        
        Public Property DATO13() As String
            Get
                Return Me.dATO13Field
            End Get
            Set
                Me.dATO13Field = value
            End Set
        End Property
        
        Public Property DATO14() As String
            Get
                Return Me.dATO14Field
            End Get
            Set
                Me.dATO14Field = value
            End Set
        End Property
        
        Public Property DATO15() As String
            Get
                Return Me.dATO15Field
            End Get
            Set
                Me.dATO15Field = value
            End Set
        End Property
        
        Public Property DATO16() As String
            Get
                Return Me.dATO16Field
            End Get
            Set
                Me.dATO16Field = value
            End Set
        End Property
        
        Public Property DATO17() As String
            Get
                Return Me.dATO17Field
            End Get
            Set
                Me.dATO17Field = value
            End Set
        End Property
        
        Public Property DATO18() As String
            Get
                Return Me.dATO18Field
            End Get
            Set
                Me.dATO18Field = value
            End Set
        End Property
        
        Public Property DATO19() As String
            Get
                Return Me.dATO19Field
            End Get
            Set
                Me.dATO19Field = value
            End Set
        End Property
        
        Public Property DATO20() As String
            Get
                Return Me.dATO20Field
            End Get
            Set
                Me.dATO20Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' DATO21 is the highest-numbered DATO property. An element such as DATO22 has no property
        ''' to bind to and is ignored during deserialization.
        ''' </summary>
        Public Property DATO21() As String
            Get
                Return Me.dATO21Field
            End Get
            Set
                Me.dATO21Field = value
            End Set
        End Property
        
        Public Property CARPETA() As String
            Get
                Return Me.cARPETAField
            End Get
            Set
                Me.cARPETAField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DESCPRIORIDAD is text kept apart from the Integer PRIORIDAD, so setting PRIORIDAD in
        ''' code leaves DESCPRIORIDAD unchanged. A record built or edited in code needs both set
        ''' together.
        ''' </summary>
        Public Property DESCPRIORIDAD() As String
            Get
                Return Me.dESCPRIORIDADField
            End Get
            Set
                Me.dESCPRIORIDADField = value
            End Set
        End Property
        
        Public Property DESCESTADO_EXP() As String
            Get
                Return Me.dESCESTADO_EXPField
            End Get
            Set
                Me.dESCESTADO_EXPField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Service statistics for one year and month. Every value, including ANY_CNS and MES_CNS, is a
    ''' string, so text ordering puts "10" before "9" unless both have the same width. Convert
    ''' before sorting or comparing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class cls_ZES_STATISTICS_SERV
        
        ''' <summary>
        ''' Turning ANY_CNS and MES_CNS into a Date needs both converted, as in New
        ''' Date(CInt(ANY_CNS), CInt(MES_CNS), 1). A month of "0" or "13" throws
        ''' ArgumentOutOfRangeException, and an empty string makes CInt throw InvalidCastException.
        ''' </summary>
        Private aNY_CNSField As String
        
        Private mES_CNSField As String
        
        Private sERVICIO_PACKField As String
        
        Private cUMPLE_PACKField As String
        
        Private dEMORAS_PACKField As String
        
        Private sERVICIO_LABField As String
        
        Private cUMPLE_LABField As String
        
        Private dEMORAS_LABField As String
        
        ''' <summary>
        ''' For chronological order, build a numeric key such as year times 100 plus month. Year 12
        ''' with month 9 gives 1209 and with month 10 gives 1210, so month 9 sorts first.
        ''' </summary>
        Public Property ANY_CNS() As String
            Get
                Return Me.aNY_CNSField
            End Get
            Set
                Me.aNY_CNSField = value
            End Set
        End Property
        
        Public Property MES_CNS() As String
            Get
                Return Me.mES_CNSField
            End Get
            Set
                Me.mES_CNSField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Numeric-looking strings are not parsed here, so parse them with an explicit culture. For
        ''' example, Decimal.Parse("12,5") gives 12.5 under es-ES but 125 under the invariant
        ''' culture.
        ''' </summary>
        Public Property SERVICIO_PACK() As String
            Get
                Return Me.sERVICIO_PACKField
            End Get
            Set
                Me.sERVICIO_PACKField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The three _PACK values and the three _LAB values form two parallel groups. Nothing ties
        ''' a _PACK value to its _LAB counterpart, and any one of the six can be absent on its own.
        ''' </summary>
        Public Property CUMPLE_PACK() As String
            Get
                Return Me.cUMPLE_PACKField
            End Get
            Set
                Me.cUMPLE_PACKField = value
            End Set
        End Property
        
        Public Property DEMORAS_PACK() As String
            Get
                Return Me.dEMORAS_PACKField
            End Get
            Set
                Me.dEMORAS_PACKField = value
            End Set
        End Property
        
        Public Property SERVICIO_LAB() As String
            Get
                Return Me.sERVICIO_LABField
            End Get
            Set
                Me.sERVICIO_LABField = value
            End Set
        End Property
        
        Public Property CUMPLE_LAB() As String
            Get
                Return Me.cUMPLE_LABField
            End Get
            Set
                Me.cUMPLE_LABField = value
            End Set
        End Property
        
        Public Property DEMORAS_LAB() As String
            Get
                Return Me.dEMORAS_LABField
            End Get
            Set
                Me.dEMORAS_LABField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Response wrapper for service statistics. An array property stays Nothing when its element is
    ''' absent from the response, so callers must handle Nothing as well as a zero-length array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class clsRespuestaEstadisticaServicio
        
        ''' <summary>
        ''' Respuesta is Nothing when its element is absent, independently of the two lists, so read
        ''' its members only after a Nothing check.
        ''' </summary>
        Private respuestaField As clsRespuesta
        
        ''' <summary>
        ''' Each array is read from a wrapper element named after the property, with one child per
        ''' item. With no XmlArrayItem attribute and no TypeName on the item class, each child must
        ''' be named after the item class itself, here clsBAPIRET1. Renaming that class leaves every
        ''' item unmatched and the array empty.
        ''' </summary>
        Private lISTAERRORESField() As clsBAPIRET1
        
        ''' <summary>
        ''' Items stay in the order the service sent them. Nothing here sorts LISTASERVICIO by
        ''' ANY_CNS or MES_CNS.
        ''' </summary>
        Private lISTASERVICIOField() As cls_ZES_STATISTICS_SERV
        
        ''' <summary>
        ''' Respuesta and LISTAERRORES are filled independently, so a response may have entries in
        ''' LISTAERRORES whatever Respuesta holds. A caller that reports only one of them can miss
        ''' messages.
        ''' </summary>
        Public Property Respuesta() As clsRespuesta
            Get
                Return Me.respuestaField
            End Get
            Set
                Me.respuestaField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The getter returns the stored array itself, not a copy. Changing its elements changes
        ''' this response for everyone holding a reference to it.
        ''' </summary>
        Public Property LISTAERRORES() As clsBAPIRET1()
            Get
                Return Me.lISTAERRORESField
            End Get
            Set
                Me.lISTAERRORESField = value
            End Set
        End Property
        
        ''' <summary>
        ''' When serializing, a LISTASERVICIO of Nothing is left out of the XML entirely, while a
        ''' zero-length array is written as an empty wrapper element. The receiver therefore sees
        ''' the two cases differently.
        ''' </summary>
        Public Property LISTASERVICIO() As cls_ZES_STATISTICS_SERV()
            Get
                Return Me.lISTASERVICIOField
            End Get
            Set
                Me.lISTASERVICIOField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One message entry in the error lists of the response classes. Only LOG_MSG_NO is numeric,
    ''' and a non-numeric value there fails deserialization of the whole response.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class clsBAPIRET1
        
        ''' <summary>
        ''' This field is typed by the empty ExtensionDataObject class declared in this namespace.
        ''' That class takes precedence over any imported type of the same name, such as the one in
        ''' System.Runtime.Serialization, and the two are unrelated.
        ''' </summary>
        Private extensionDataField As ExtensionDataObject
        
        Private cODEField As String
        
        Private idField As String
        
        Private iNET_FOCOField As String
        
        ''' <summary>
        ''' An instance built in code without LOG_MSG_NO still sends 0, because an Integer is always
        ''' serialized and has no missing state.
        ''' </summary>
        Private lOG_MSG_NOField As Integer
        
        Private lOG_NOField As String
        
        ''' <summary>
        ''' MESSAGE and MESSAGE_V1 to MESSAGE_V4 are stored separately. Nothing here inserts the V
        ''' values into MESSAGE, so the text is returned exactly as received.
        ''' </summary>
        Private mESSAGEField As String
        
        Private mESSAGE_V1Field As String
        
        Private mESSAGE_V2Field As String
        
        Private mESSAGE_V3Field As String
        
        Private mESSAGE_V4Field As String
        
        Private nUMBERField As String
        
        ''' <summary>
        ''' TYPE is free text with no fixed set of values in this class. Code that branches on it
        ''' needs a default branch for anything it does not recognise, including Nothing.
        ''' </summary>
        Private tYPEField As String
        
        ''' <summary>
        ''' ExtensionDataObject in this namespace has no members. Anything the service sends under
        ''' this element is dropped on deserialization and never sent back.
        ''' </summary>
        Public Property ExtensionData() As ExtensionDataObject
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' CODE, ID and NUMBER are three separate string elements with no link between them. A
        ''' caller that needs one identifier for a message must choose among them, since nothing
        ''' here combines them.
        ''' </summary>
        Public Property CODE() As String
            Get
                Return Me.cODEField
            End Get
            Set
                Me.cODEField = value
            End Set
        End Property
        
        Public Property ID() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property INET_FOCO() As String
            Get
                Return Me.iNET_FOCOField
            End Get
            Set
                Me.iNET_FOCOField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Integer parsing rejects text such as "42.0" or "4 2", and either one fails the whole
        ''' response. Surrounding spaces, as in " 42 ", are accepted.
        ''' </summary>
        Public Property LOG_MSG_NO() As Integer
            Get
                Return Me.lOG_MSG_NOField
            End Get
            Set
                Me.lOG_MSG_NOField = value
            End Set
        End Property
        
        Public Property LOG_NO() As String
            Get
                Return Me.lOG_NOField
            End Get
            Set
                Me.lOG_NOField = value
            End Set
        End Property
        
        Public Property MESSAGE() As String
            Get
                Return Me.mESSAGEField
            End Get
            Set
                Me.mESSAGEField = value
            End Set
        End Property
        
        Public Property MESSAGE_V1() As String
            Get
                Return Me.mESSAGE_V1Field
            End Get
            Set
                Me.mESSAGE_V1Field = value
            End Set
        End Property
        
        Public Property MESSAGE_V2() As String
            Get
                Return Me.mESSAGE_V2Field
            End Get
            Set
                Me.mESSAGE_V2Field = value
            End Set
        End Property
        
        Public Property MESSAGE_V3() As String
            Get
                Return Me.mESSAGE_V3Field
            End Get
            Set
                Me.mESSAGE_V3Field = value
            End Set
        End Property
        
        Public Property MESSAGE_V4() As String
            Get
                Return Me.mESSAGE_V4Field
            End Get
            Set
                Me.mESSAGE_V4Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' NUMBER is a string while LOG_MSG_NO is an Integer. "007" keeps its leading zeros here
        ''' but would read as 7 if it were held in LOG_MSG_NO.
        ''' </summary>
        Public Property NUMBER() As String
            Get
                Return Me.nUMBERField
            End Get
            Set
                Me.nUMBERField = value
            End Set
        End Property
        
        Public Property TYPE() As String
            Get
                Return Me.tYPEField
            End Get
            Set
                Me.tYPEField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Declared with no members. It only gives the ExtensionData element a type to bind to and
    ''' holds no data.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class ExtensionDataObject
    End Class
    
    ''' <summary>
    ''' BSARK paired with PORCENTAJE, both as text. PORCENTAJE is neither parsed nor range-checked
    ''' here, so an empty value or one outside 0..100 reaches callers unchanged.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class cls_ZES_MODO_PEDIDO
        
        ''' <summary>
        ''' Nothing here requires BSARK to be unique, so a LISTAMODOPEDIDO can carry two rows with
        ''' the same BSARK. Both are kept, in the order sent.
        ''' </summary>
        Private bSARKField As String
        
        ''' <summary>
        ''' Nothing checks that the PORCENTAJE values of a list add up to 100. Rows "60" and "50"
        ''' sum to 110 once parsed, and an empty row adds nothing only if the caller chooses to
        ''' count it as zero.
        ''' </summary>
        Private pORCENTAJEField As String
        
        Public Property BSARK() As String
            Get
                Return Me.bSARKField
            End Get
            Set
                Me.bSARKField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A value with a percent sign, such as "25%", fails Decimal.Parse under any culture with a
        ''' FormatException, because the default number style does not accept that symbol.
        ''' </summary>
        Public Property PORCENTAJE() As String
            Get
                Return Me.pORCENTAJEField
            End Get
            Set
                Me.pORCENTAJEField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Monthly consumption row. LISTACONSUMOS and LISTASUPLEMENTOS both use this type, so a row
    ''' carries nothing that says which list it came from.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class cls_ZES_STATISTICS_BILL
        
        ''' <summary>
        ''' IM_NIVEL1 to IM_NIVEL5 are five fixed properties, not a list. Any further level element
        ''' the service might send has no property to land in and is ignored.
        ''' </summary>
        Private iM_NIVEL1Field As String
        
        Private iM_NIVEL2Field As String
        
        Private iM_NIVEL3Field As String
        
        Private iM_NIVEL4Field As String
        
        Private iM_NIVEL5Field As String
        
        Private pZA_MESField As String
        
        ''' <summary>
        ''' MES_CNS and ANY_CNS come after the amounts here, while cls_ZES_STATISTICS_SERV declares
        ''' them first. The element names are the same, so code copying between the two types must
        ''' match members by name.
        ''' </summary>
        Private mES_CNSField As String
        
        Private aNY_CNSField As String
        
        ''' <summary>
        ''' Adding the five levels requires parsing each one. Decimal.Parse throws
        ''' ArgumentNullException on Nothing, from a missing element, and FormatException on "",
        ''' from an empty one, so the caller must first decide whether those count as zero.
        ''' </summary>
        Public Property IM_NIVEL1() As String
            Get
                Return Me.iM_NIVEL1Field
            End Get
            Set
                Me.iM_NIVEL1Field = value
            End Set
        End Property
        
        Public Property IM_NIVEL2() As String
            Get
                Return Me.iM_NIVEL2Field
            End Get
            Set
                Me.iM_NIVEL2Field = value
            End Set
        End Property
        
        Public Property IM_NIVEL3() As String
            Get
                Return Me.iM_NIVEL3Field
            End Get
            Set
                Me.iM_NIVEL3Field = value
            End Set
        End Property
        
        Public Property IM_NIVEL4() As String
            Get
                Return Me.iM_NIVEL4Field
            End Get
            Set
                Me.iM_NIVEL4Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' For example, levels "10", "20", "0", "" and Nothing total 30 when both empty forms are
        ''' treated as zero. Parsing them all directly throws at the fourth level.
        ''' </summary>
        Public Property IM_NIVEL5() As String
            Get
                Return Me.iM_NIVEL5Field
            End Get
            Set
                Me.iM_NIVEL5Field = value
            End Set
        End Property
        
        Public Property PZA_MES() As String
            Get
                Return Me.pZA_MESField
            End Get
            Set
                Me.pZA_MESField = value
            End Set
        End Property
        
        Public Property MES_CNS() As String
            Get
                Return Me.mES_CNSField
            End Get
            Set
                Me.mES_CNSField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A row is told apart only by its MES_CNS and ANY_CNS. Nothing prevents two rows with the
        ''' same pair in one list, and both are kept.
        ''' </summary>
        Public Property ANY_CNS() As String
            Get
                Return Me.aNY_CNSField
            End Get
            Set
                Me.aNY_CNSField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Target row. POSICION and NIVEL are strings, so ordering by them is textual unless they are
    ''' converted first.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class cls_ZUNL_INET_EST2
        
        ''' <summary>
        ''' VKORG, VTWEG, KUNNR, POSICION and NIVEL are independent strings. Nothing here requires
        ''' any combination of them to be unique, so a list may hold rows that match on all five.
        ''' </summary>
        Private vKORGField As String
        
        Private vTWEGField As String
        
        Private kUNNRField As String
        
        Private pOSICIONField As String
        
        Private nIVELField As String
        
        Private vALORField As String
        
        Public Property VKORG() As String
            Get
                Return Me.vKORGField
            End Get
            Set
                Me.vKORGField = value
            End Set
        End Property
        
        Public Property VTWEG() As String
            Get
                Return Me.vTWEGField
            End Get
            Set
                Me.vTWEGField = value
            End Set
        End Property
        
        ''' <summary>
        ''' KUNNR keeps leading zeros as sent, so "0000123" and "123" are different strings.
        ''' Matching it against another source needs the same padding on both sides.
        ''' </summary>
        Public Property KUNNR() As String
            Get
                Return Me.kUNNRField
            End Get
            Set
                Me.kUNNRField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Sorted as text, "2", "10" and "1" come out as "1", "10", "2". Converting with CInt first
        ''' gives 1, 2, 10, but CInt throws InvalidCastException on a value such as "A" or "".
        ''' </summary>
        Public Property POSICION() As String
            Get
                Return Me.pOSICIONField
            End Get
            Set
                Me.pOSICIONField = value
            End Set
        End Property
        
        Public Property NIVEL() As String
            Get
                Return Me.nIVELField
            End Get
            Set
                Me.nIVELField = value
            End Set
        End Property
        
        ''' <summary>
        ''' No check ties VALOR to NIVEL or POSICION, so a row may carry a VALOR while either of
        ''' them is Nothing or empty.
        ''' </summary>
        Public Property VALOR() As String
            Get
                Return Me.vALORField
            End Get
            Set
                Me.vALORField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Statistics response. Each list can be Nothing on its own, independently of the others.
    ''' DEVOLUCIONES is a single string, not a list.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class clsRespuestaEstadisticas
        
        Private respuestaField As clsRespuesta
        
        Private lISTAERRORESField() As clsBAPIRET1
        
        ''' <summary>
        ''' Items in LISTAOBJETIVOS are matched by the element name cls_ZUNL_INET_EST2, and items in
        ''' both bill lists by cls_ZES_STATISTICS_BILL, the item class names. Renaming either class
        ''' leaves the matching arrays empty without an error.
        ''' </summary>
        Private lISTAOBJETIVOSField() As cls_ZUNL_INET_EST2
        
        Private lISTACONSUMOSField() As cls_ZES_STATISTICS_BILL
        
        Private lISTASUPLEMENTOSField() As cls_ZES_STATISTICS_BILL
        
        Private lISTAMODOPEDIDOField() As cls_ZES_MODO_PEDIDO
        
        ''' <summary>
        ''' DEVOLUCIONES is read as the text content of its element. Child elements inside it cannot
        ''' be read into a String, and they make deserialization of the whole response fail.
        ''' </summary>
        Private dEVOLUCIONESField As String
        
        Public Property Respuesta() As clsRespuesta
            Get
                Return Me.respuestaField
            End Get
            Set
                Me.respuestaField = value
            End Set
        End Property
        
        Public Property LISTAERRORES() As clsBAPIRET1()
            Get
                Return Me.lISTAERRORESField
            End Get
            Set
                Me.lISTAERRORESField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Because each list may be Nothing, For Each o In r.LISTAOBJETIVOS throws
        ''' NullReferenceException when the element was absent. Testing IsNot Nothing first still
        ''' lets a zero-length array through, and the loop then runs zero times.
        ''' </summary>
        Public Property LISTAOBJETIVOS() As cls_ZUNL_INET_EST2()
            Get
                Return Me.lISTAOBJETIVOSField
            End Get
            Set
                Me.lISTAOBJETIVOSField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nothing links LISTACONSUMOS rows to LISTASUPLEMENTOS rows. Joining them by MES_CNS and
        ''' ANY_CNS is left to the caller, and a month may appear in one list and not the other.
        ''' </summary>
        Public Property LISTACONSUMOS() As cls_ZES_STATISTICS_BILL()
            Get
                Return Me.lISTACONSUMOSField
            End Get
            Set
                Me.lISTACONSUMOSField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same element type as LISTACONSUMOS. Only the element name tells the two lists apart, so
        ''' both property names must keep matching the service exactly.
        ''' </summary>
        Public Property LISTASUPLEMENTOS() As cls_ZES_STATISTICS_BILL()
            Get
                Return Me.lISTASUPLEMENTOSField
            End Get
            Set
                Me.lISTASUPLEMENTOSField = value
            End Set
        End Property
        
        Public Property LISTAMODOPEDIDO() As cls_ZES_MODO_PEDIDO()
            Get
                Return Me.lISTAMODOPEDIDOField
            End Get
            Set
                Me.lISTAMODOPEDIDOField = value
            End Set
        End Property
        
        Public Property DEVOLUCIONES() As String
            Get
                Return Me.dEVOLUCIONESField
            End Get
            Set
                Me.dEVOLUCIONESField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries only the common reply and the error list; this response has no other payload.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class clsRespuestaCondiciones
        
        Private respuestaField As clsRespuesta
        
        Private lISTAERRORESField() As clsBAPIRET1
        
        ''' <summary>
        ''' With no other payload, the outcome is known only from Respuesta and LISTAERRORES. A
        ''' response in which both are Nothing carries no information at all.
        ''' </summary>
        Public Property Respuesta() As clsRespuesta
            Get
                Return Me.respuestaField
            End Get
            Set
                Me.respuestaField = value
            End Set
        End Property
        
        ''' <summary>
        ''' LISTAERRORES has the same clsBAPIRET1() type in all three response classes that declare
        ''' it, so one routine taking that array can report errors for any of them.
        ''' </summary>
        Public Property LISTAERRORES() As clsBAPIRET1()
            Get
                Return Me.lISTAERRORESField
            End Get
            Set
                Me.lISTAERRORESField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Renewed bono record. Quantities and amounts such as CANT, CANT_CONS, PR_NETO, COSTE and
    ''' PORC_CONS are strings, so parse them with a known culture before doing arithmetic. The eight
    ''' Date properties follow the same missing-element rule as in the order record.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class clsBonoRenovado
        
        ''' <summary>
        ''' BONO and the BONO_ANT, BONO_INI and BONO_SIG links are compared as plain strings.
        ''' "00042" and "42" do not match, and no padding is applied here.
        ''' </summary>
        Private bONOField As String
        
        Private oRG_VENTASField As String
        
        Private cANALField As String
        
        Private sECTORField As String
        
        Private dESCRIPField As String
        
        Private pACKField As String
        
        Private cLIENTEField As String
        
        Private pAGADORField As String
        
        Private cLIENTE_JERARQUIAField As String
        
        ''' <summary>
        ''' FECINI, FECFIN and FECPLAZO are independent, and nothing checks that FECINI is not after
        ''' FECFIN. A test such as d &gt;= FECINI AndAlso d &lt;= FECFIN is never true when the two
        ''' are reversed. A missing FECFIN reads as Date.MinValue, which makes the test false for
        ''' any later d.
        ''' </summary>
        Private fECINIField As Date
        
        Private fECFINField As Date
        
        Private fECPLAZOField As Date
        
        Private pEDIDOField As String
        
        Private mATNRField As String
        
        ''' <summary>
        ''' CANT and CANT_CONS are text, so a consumed fraction needs both parsed first. "40" of
        ''' "160" gives 0.25, while a CANT of "0" makes Decimal division throw
        ''' DivideByZeroException.
        ''' </summary>
        Private cANTField As String
        
        ''' <summary>
        ''' VALOR_NETO is not computed from CANT and PR_NETO here, and COSTE is not checked against
        ''' either. CANT "3" with PR_NETO "10" may therefore arrive with any VALOR_NETO.
        ''' </summary>
        Private pR_NETOField As String
        
        Private vALOR_NETOField As String
        
        Private cOSTEField As String
        
        Private cONDPField As String
        
        Private cANT_CONSField As String
        
        Private cANT_CONS_ANTField As String
        
        Private fACTURAField As String
        
        ''' <summary>
        ''' FEC_FACT is always serialized because it is a Date. A record whose FACTURA is Nothing
        ''' still sends a FEC_FACT value, which is Date.MinValue if never set.
        ''' </summary>
        Private fEC_FACTField As Date
        
        ''' <summary>
        ''' The FLAG_ and IND_ members are strings, not Boolean, and accept any text. Under the
        ''' default Option Compare Binary, FLAG_VIGENCIA = "X" is False for "x".
        ''' </summary>
        Private fLAG_VIGENCIAField As String
        
        Private fEC_CANCELField As Date
        
        Private mOT_CANCELField As String
        
        Private fLAG_CARTA_CField As String
        
        Private fLAG_CARTA_SField As String
        
        Private gRVENDField As String
        
        Private fLAG_VMDField As String
        
        ''' <summary>
        ''' CANT_CONS_90D and FEC_CONS_90D are stored independently, so the quantity can be present
        ''' while the date reads as Date.MinValue, or the reverse.
        ''' </summary>
        Private cANT_CONS_90DField As String
        
        Private fEC_CONS_90DField As Date
        
        Private rEN_AUTOField As String
        
        Private fEC_ALARMAField As Date
        
        Private cANT_CONS_ALAField As String
        
        Private pORC_CONSField As String
        
        Private pORC_CONS_MINField As String
        
        Private eST_ALARMAField As String
        
        Private fEC_ESTADOField As Date
        
        Private uSU_ESTADOField As String
        
        Private bONO_ANTField As String
        
        Private bONO_INIField As String
        
        Private bONO_SIGField As String
        
        Private iND_ALARGField As String
        
        Private uSU_CREADORField As String
        
        Private iND_MIXTOField As String
        
        Private iND_CENTRALField As String
        
        ''' <summary>
        ''' IND_MIXTO, IND_CENTRAL and IND_COMBINA are not checked against each other, so any
        ''' combination of values can be set or received.
        ''' </summary>
        Private iND_COMBINAField As String
        
        ''' <summary>
        ''' The setter accepts Nothing and empty text, and nothing here requires a record to have a
        ''' BONO.
        ''' </summary>
        Public Property BONO() As String
            Get
                Return Me.bONOField
            End Get
            Set
                Me.bONOField = value
            End Set
        End Property
        
        Public Property ORG_VENTAS() As String
            Get
                Return Me.oRG_VENTASField
            End Get
            Set
                Me.oRG_VENTASField = value
            End Set
        End Property
        
        Public Property CANAL() As String
            Get
                Return Me.cANALField
            End Get
            Set
                Me.cANALField = value
            End Set
        End Property
        
        Public Property SECTOR() As String
            Get
                Return Me.sECTORField
            End Get
            Set
                Me.sECTORField = value
            End Set
        End Property
        
        Public Property DESCRIP() As String
            Get
                Return Me.dESCRIPField
            End Get
            Set
                Me.dESCRIPField = value
            End Set
        End Property
        
        Public Property PACK() As String
            Get
                Return Me.pACKField
            End Get
            Set
                Me.pACKField = value
            End Set
        End Property
        
        Public Property CLIENTE() As String
            Get
                Return Me.cLIENTEField
            End Get
            Set
                Me.cLIENTEField = value
            End Set
        End Property
        
        Public Property PAGADOR() As String
            Get
                Return Me.pAGADORField
            End Get
            Set
                Me.pAGADORField = value
            End Set
        End Property
        
        Public Property CLIENTE_JERARQUIA() As String
            Get
                Return Me.cLIENTE_JERARQUIAField
            End Get
            Set
                Me.cLIENTE_JERARQUIAField = value
            End Set
        End Property
        
        Public Property FECINI() As Date
            Get
                Return Me.fECINIField
            End Get
            Set
                Me.fECINIField = value
            End Set
        End Property
        
        Public Property FECFIN() As Date
            Get
                Return Me.fECFINField
            End Get
            Set
                Me.fECFINField = value
            End Set
        End Property
        
        Public Property FECPLAZO() As Date
            Get
                Return Me.fECPLAZOField
            End Get
            Set
                Me.fECPLAZOField = value
            End Set
        End Property
        
        Public Property PEDIDO() As String
            Get
                Return Me.pEDIDOField
            End Get
            Set
                Me.pEDIDOField = value
            End Set
        End Property
        
        Public Property MATNR() As String
            Get
                Return Me.mATNRField
            End Get
            Set
                Me.mATNRField = value
            End Set
        End Property
        
        Public Property CANT() As String
            Get
                Return Me.cANTField
            End Get
            Set
                Me.cANTField = value
            End Set
        End Property
        
        Public Property PR_NETO() As String
            Get
                Return Me.pR_NETOField
            End Get
            Set
                Me.pR_NETOField = value
            End Set
        End Property
        
        Public Property VALOR_NETO() As String
            Get
                Return Me.vALOR_NETOField
            End Get
            Set
                Me.vALOR_NETOField = value
            End Set
        End Property
        
        Public Property COSTE() As String
            Get
                Return Me.cOSTEField
            End Get
            Set
                Me.cOSTEField = value
            End Set
        End Property
        
        Public Property CONDP() As String
            Get
                Return Me.cONDPField
            End Get
            Set
                Me.cONDPField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nothing caps CANT_CONS at CANT, so a fraction computed from them can exceed 1: "180" of
        ''' "160" gives 1.125.
        ''' </summary>
        Public Property CANT_CONS() As String
            Get
                Return Me.cANT_CONSField
            End Get
            Set
                Me.cANT_CONSField = value
            End Set
        End Property
        
        Public Property CANT_CONS_ANT() As String
            Get
                Return Me.cANT_CONS_ANTField
            End Get
            Set
                Me.cANT_CONS_ANTField = value
            End Set
        End Property
        
        Public Property FACTURA() As String
            Get
                Return Me.fACTURAField
            End Get
            Set
                Me.fACTURAField = value
            End Set
        End Property
        
        Public Property FEC_FACT() As Date
            Get
                Return Me.fEC_FACTField
            End Get
            Set
                Me.fEC_FACTField = value
            End Set
        End Property
        
        Public Property FLAG_VIGENCIA() As String
            Get
                Return Me.fLAG_VIGENCIAField
            End Get
            Set
                Me.fLAG_VIGENCIAField = value
            End Set
        End Property
        
        ''' <summary>
        ''' FEC_CANCEL is not nullable, so an omitted value reads as Date.MinValue. In Visual Basic,
        ''' FEC_CANCEL = Nothing is True in that case, because Nothing for a Date is that same
        ''' value.
        ''' </summary>
        Public Property FEC_CANCEL() As Date
            Get
                Return Me.fEC_CANCELField
            End Get
            Set
                Me.fEC_CANCELField = value
            End Set
        End Property
        
        ''' <summary>
        ''' MOT_CANCEL can be filled while FEC_CANCEL is Date.MinValue, or the reverse. This class
        ''' does not check one against the other.
        ''' </summary>
        Public Property MOT_CANCEL() As String
            Get
                Return Me.mOT_CANCELField
            End Get
            Set
                Me.mOT_CANCELField = value
            End Set
        End Property
        
        Public Property FLAG_CARTA_C() As String
            Get
                Return Me.fLAG_CARTA_CField
            End Get
            Set
                Me.fLAG_CARTA_CField = value
            End Set
        End Property
        
        Public Property FLAG_CARTA_S() As String
            Get
                Return Me.fLAG_CARTA_SField
            End Get
            Set
                Me.fLAG_CARTA_SField = value
            End Set
        End Property
        
        Public Property GRVEND() As String
            Get
                Return Me.gRVENDField
            End Get
            Set
                Me.gRVENDField = value
            End Set
        End Property
        
        Public Property FLAG_VMD() As String
            Get
                Return Me.fLAG_VMDField
            End Get
            Set
                Me.fLAG_VMDField = value
            End Set
        End Property
        
        Public Property CANT_CONS_90D() As String
            Get
                Return Me.cANT_CONS_90DField
            End Get
            Set
                Me.cANT_CONS_90DField = value
            End Set
        End Property
        
        Public Property FEC_CONS_90D() As Date
            Get
                Return Me.fEC_CONS_90DField
            End Get
            Set
                Me.fEC_CONS_90DField = value
            End Set
        End Property
        
        Public Property REN_AUTO() As String
            Get
                Return Me.rEN_AUTOField
            End Get
            Set
                Me.rEN_AUTOField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Comparing FEC_ALARMA with the current date using &lt; is True when the element was
        ''' missing, since Date.MinValue precedes every other Date. Test for MinValue first.
        ''' </summary>
        Public Property FEC_ALARMA() As Date
            Get
                Return Me.fEC_ALARMAField
            End Get
            Set
                Me.fEC_ALARMAField = value
            End Set
        End Property
        
        ''' <summary>
        ''' CANT_CONS_ALA is text stored beside the Date FEC_ALARMA. Neither is derived from the
        ''' other, and either can be missing on its own.
        ''' </summary>
        Public Property CANT_CONS_ALA() As String
            Get
                Return Me.cANT_CONS_ALAField
            End Get
            Set
                Me.cANT_CONS_ALAField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Compare PORC_CONS and PORC_CONS_MIN as numbers, not as text. As strings, "9" is greater
        ''' than "10".
        ''' </summary>
        Public Property PORC_CONS() As String
            Get
                Return Me.pORC_CONSField
            End Get
            Set
                Me.pORC_CONSField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With PORC_CONS "8,5" and PORC_CONS_MIN "10", PORC_CONS is below the minimum once both
        ''' are parsed under es-ES. The invariant culture reads "8,5" as 85, and the comparison
        ''' flips.
        ''' </summary>
        Public Property PORC_CONS_MIN() As String
            Get
                Return Me.pORC_CONS_MINField
            End Get
            Set
                Me.pORC_CONS_MINField = value
            End Set
        End Property
        
        ''' <summary>
        ''' EST_ALARMA is text and is not derived from PORC_CONS and PORC_CONS_MIN, so it can
        ''' disagree with the result of comparing those two.
        ''' </summary>
        Public Property EST_ALARMA() As String
            Get
                Return Me.eST_ALARMAField
            End Get
            Set
                Me.eST_ALARMAField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This FEC_ESTADO shares its name with the one on cls_ZES_FO_EXPED but is a separate
        ''' member of an unrelated class, and nothing copies one to the other.
        ''' </summary>
        Public Property FEC_ESTADO() As Date
            Get
                Return Me.fEC_ESTADOField
            End Get
            Set
                Me.fEC_ESTADOField = value
            End Set
        End Property
        
        ''' <summary>
        ''' USU_ESTADO and FEC_ESTADO are stored independently, so setting one in code leaves the
        ''' other unchanged.
        ''' </summary>
        Public Property USU_ESTADO() As String
            Get
                Return Me.uSU_ESTADOField
            End Get
            Set
                Me.uSU_ESTADOField = value
            End Set
        End Property
        
        ''' <summary>
        ''' BONO_ANT, BONO_INI and BONO_SIG are plain strings. Nothing here checks that they refer
        ''' to existing records or that they differ from BONO.
        ''' </summary>
        Public Property BONO_ANT() As String
            Get
                Return Me.bONO_ANTField
            End Get
            Set
                Me.bONO_ANTField = value
            End Set
        End Property
        
        Public Property BONO_INI() As String
            Get
                Return Me.bONO_INIField
            End Get
            Set
                Me.bONO_INIField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nothing here detects a cycle in the BONO_SIG or BONO_ANT links, such as record A
        ''' pointing to B and B pointing back to A. Code that follows them needs its own set of
        ''' visited BONO values in order to stop.
        ''' </summary>
        Public Property BONO_SIG() As String
            Get
                Return Me.bONO_SIGField
            End Get
            Set
                Me.bONO_SIGField = value
            End Set
        End Property
        
        Public Property IND_ALARG() As String
            Get
                Return Me.iND_ALARGField
            End Get
            Set
                Me.iND_ALARGField = value
            End Set
        End Property
        
        Public Property USU_CREADOR() As String
            Get
                Return Me.uSU_CREADORField
            End Get
            Set
                Me.uSU_CREADORField = value
            End Set
        End Property
        
        Public Property IND_MIXTO() As String
            Get
                Return Me.iND_MIXTOField
            End Get
            Set
                Me.iND_MIXTOField = value
            End Set
        End Property
        
        Public Property IND_CENTRAL() As String
            Get
                Return Me.iND_CENTRALField
            End Get
            Set
                Me.iND_CENTRALField = value
            End Set
        End Property
        
        Public Property IND_COMBINA() As String
            Get
                Return Me.iND_COMBINAField
            End Get
            Set
                Me.iND_COMBINAField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Response for a single renewed bono. The property bonoRenovado starts with a lower-case
    ''' letter and, like every property here, must match its element name exactly, because XML names
    ''' are case-sensitive.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class clsRespuestaBonoRenovado
        
        ''' <summary>
        ''' The getter returns this stored object itself, so changing a property on the result
        ''' changes it for everyone holding this response.
        ''' </summary>
        Private bonoRenovadoField As clsBonoRenovado
        
        Private respuestaField As clsRespuesta
        
        ''' <summary>
        ''' ESTADO is stored as received: an empty element gives "" and a missing one gives Nothing,
        ''' and the = operator treats the two as equal.
        ''' </summary>
        Private eSTADOField As String
        
        ''' <summary>
        ''' A single object, not an array. When the element is absent this stays Nothing while
        ''' Respuesta and ESTADO can still be filled.
        ''' </summary>
        Public Property bonoRenovado() As clsBonoRenovado
            Get
                Return Me.bonoRenovadoField
            End Get
            Set
                Me.bonoRenovadoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Respuesta is Nothing when its element is absent, independently of bonoRenovado and
        ''' ESTADO, so test each one before use.
        ''' </summary>
        Public Property Respuesta() As clsRespuesta
            Get
                Return Me.respuestaField
            End Get
            Set
                Me.respuestaField = value
            End Set
        End Property
        
        ''' <summary>
        ''' ESTADO is kept separately from Respuesta, and this class does not relate the two, so
        ''' read both.
        ''' </summary>
        Public Property ESTADO() As String
            Get
                Return Me.eSTADOField
            End Get
            Set
                Me.eSTADOField = value
            End Set
        End Property
    End Class
    
End Namespace
