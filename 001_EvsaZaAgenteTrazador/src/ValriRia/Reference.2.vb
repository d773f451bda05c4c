Namespace ValriRia

    ''' <summary>
    ''' Property names are the XML element names, because no XmlElement attribute renames them.
    ''' XmlSerializer matches them case-sensitively, so renaming BONO or changing its case leaves it
    ''' Nothing after a call and raises no error. The XmlType namespace must equal the service's
    ''' namespace, or every element is skipped and all properties keep their defaults.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")> _
    Public Class clsBonoCli

        ''' <summary>
        ''' XmlSerializer reads and writes only the public BONO property below, never this private
        ''' field, so renaming the field leaves the SOAP XML unchanged. SerializableAttribute lets
        ''' formatter-based serialization store fields by name, though, so a field rename breaks
        ''' reading data saved under the old field name.
        ''' </summary>
        Private bONOField As String

        ''' <summary>
        ''' VKORG and VTWEG also occur in clsZES_CAB_OUTPUT as Strings. The two types share no base
        ''' class, so a value moves between them only by assigning each property in code.
        ''' </summary>
        Private vKORGField As String

        Private vTWEGField As String

        Private dESCRIPField As String

        ''' <summary>
        ''' CLIENTE is text, so matching it against clsBono.CLIENTE is a string test. Leading zeros
        ''' and spaces are kept as sent, so "0001" and "1" are different keys to an equality test
        ''' even though both parse to 1.
        ''' </summary>
        Private cLIENTEField As String

        Private cLIENTE_JERARQUIAField As String

        ''' <summary>
        ''' PAGADOR and CLIENTE are stored independently. Nothing here keeps them in step, and
        ''' either one can be Nothing while the other is set.
        ''' </summary>
        Private pAGADORField As String

        ''' <summary>
        ''' FECINI, FECFIN and FECPLAZO are non-nullable Date values. An element missing from the
        ''' response leaves Date.MinValue (1 January 0001), which sorts before any real date.
        ''' </summary>
        Private fECINIField As Date

        ''' <summary>
        ''' FECFIN falls back to Date.MinValue when its element is absent. A range test such as
        ''' FECINI &lt;= d AndAlso d &lt;= FECFIN then fails for every real d, so a record with no
        ''' end date looks as if it never applies unless the caller checks for MinValue first.
        ''' </summary>
        Private fECFINField As Date

        ''' <summary>
        ''' Only a fully missing element gives the default. An element that is present but empty,
        ''' such as &lt;FECPLAZO/&gt;, is not valid xs:dateTime text, and XmlSerializer then throws
        ''' for the whole response instead of leaving MinValue.
        ''' </summary>
        Private fECPLAZOField As Date

        ''' <summary>
        ''' URL_INICIO and URL_FIN are plain text, and nothing checks that they form a valid URI.
        ''' Passing one to New Uri needs a guard for Nothing and for malformed text, because the Uri
        ''' constructor throws on both.
        ''' </summary>
        Private uRL_INICIOField As String

        Private uRL_FINField As String

        ''' <summary>
        ''' DIAS_INI and DIAS_FIN are strings, unlike the Date fields above. Any numeric use needs
        ''' an explicit parse.
        ''' </summary>
        Private dIAS_INIField As String

        ''' <summary>
        ''' Integer.Parse on DIAS_FIN throws on Nothing or an empty string, so TryParse is the form
        ''' that survives a missing element. Text such as "015" parses to 15, yet it differs from
        ''' "15" under a String comparison.
        ''' </summary>
        Private dIAS_FINField As String

        ''' <summary>
        ''' FLAG_SIEMPRE and FLAG_NO_AVISAR are String, not Boolean. The serializer passes through
        ''' whatever text the service sends, so tests must compare that exact text.
        ''' </summary>
        Private fLAG_SIEMPREField As String

        ''' <summary>
        ''' Nothing, an empty string and a single space are three distinct values for
        ''' FLAG_NO_AVISAR. String.IsNullOrEmpty treats the first two alike but not the third. An
        ''' equality test against one fixed text is false for all three.
        ''' </summary>
        Private fLAG_NO_AVISARField As String

        ''' <summary>
        ''' GRUPO here and GRUPO_VENDEDORES in clsBono are separate elements with different names. A
        ''' value copied from one to the other must be mapped by hand.
        ''' </summary>
        Private gRUPOField As String

        ''' <summary>
        ''' TIPO has no enumeration type behind it, so any text the service sends is accepted,
        ''' including values no caller expects. Code that branches on it needs a fallback branch.
        ''' </summary>
        Private tIPOField As String

        ''' <summary>
        ''' The setters do no validation or trimming. Values arrive exactly as the service sent
        ''' them, including Nothing for absent elements.
        ''' </summary>
        Public Property BONO() As String
            Get
                Return Me.bONOField
            End Get
            Set
                Me.bONOField = value
            End Set
        End Property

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

        Public Property DESCRIP() As String
            Get
                Return Me.dESCRIPField
            End Get
            Set
                Me.dESCRIPField = value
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

        Public Property CLIENTE_JERARQUIA() As String
            Get
                Return Me.cLIENTE_JERARQUIAField
            End Get
            Set
                Me.cLIENTE_JERARQUIAField = value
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

        ''' <summary>
        ''' When this object is written back out, a Date property is always emitted, even at
        ''' Date.MinValue, because a value type has no Nothing state to omit. A String property left
        ''' Nothing is instead left out of the XML.
        ''' </summary>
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

        Public Property URL_INICIO() As String
            Get
                Return Me.uRL_INICIOField
            End Get
            Set
                Me.uRL_INICIOField = value
            End Set
        End Property

        Public Property URL_FIN() As String
            Get
                Return Me.uRL_FINField
            End Get
            Set
                Me.uRL_FINField = value
            End Set
        End Property

        Public Property DIAS_INI() As String
            Get
                Return Me.dIAS_INIField
            End Get
            Set
                Me.dIAS_INIField = value
            End Set
        End Property

        Public Property DIAS_FIN() As String
            Get
                Return Me.dIAS_FINField
            End Get
            Set
                Me.dIAS_FINField = value
            End Set
        End Property

        Public Property FLAG_SIEMPRE() As String
            Get
                Return Me.fLAG_SIEMPREField
            End Get
            Set
                Me.fLAG_SIEMPREField = value
            End Set
        End Property

        Public Property FLAG_NO_AVISAR() As String
            Get
                Return Me.fLAG_NO_AVISARField
            End Get
            Set
                Me.fLAG_NO_AVISARField = value
            End Set
        End Property

        Public Property GRUPO() As String
            Get
                Return Me.gRUPOField
            End Get
            Set
                Me.gRUPOField = value
            End Set
        End Property

        Public Property TIPO() As String
            Get
                Return Me.tIPOField
            End Get
            Set
                Me.tIPOField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' This response carries a clsBonoCli list and a clsBono list beside one Respuesta. The setters
    ''' let either list be filled or left empty independently of the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")> _
    Public Class respuestaListaBonosCli

        ''' <summary>
        ''' With no XmlArray or XmlArrayItem attribute, XmlSerializer maps this array to a
        ''' listaBonosCli wrapper element whose children are each named clsBonoCli, after the item
        ''' type. Children under any other name are skipped as unknown elements and never reach the
        ''' array.
        ''' </summary>
        Private listaBonosCliField() As clsBonoCli

        ''' <summary>
        ''' listaBonos follows the same mapping, with child elements named clsBono. Its length has
        ''' no tie to listaBonosCli, so the two arrays can differ in count, and index i in one says
        ''' nothing about index i in the other.
        ''' </summary>
        Private listaBonosField() As clsBono

        ''' <summary>
        ''' Respuesta is a single object, not an array. It stays Nothing when its element is absent,
        ''' so reading any member of it needs a Nothing check first.
        ''' </summary>
        Private respuestaField As clsRespuesta

        ''' <summary>
        ''' A missing wrapper element leaves this array Nothing, while an empty wrapper gives a
        ''' zero-length array. Callers must handle both cases before looping.
        ''' </summary>
        Public Property listaBonosCli() As clsBonoCli()
            Get
                ' Returns the stored array itself, not a copy. Because arrays are reference types,
                ' replacing an element through the returned array also changes this response
                ' object.
                Return Me.listaBonosCliField
            End Get
            Set
                ' The setter keeps the caller's array reference, so later writes to that array by
                ' the caller show up here. A .NET array has a fixed length, so adding an entry
                ' means building a larger array, for example with ReDim Preserve on a local, and
                ' assigning it back through this setter.
                Me.listaBonosCliField = value
            End Set
        End Property

        ''' <summary>
        ''' When this object is serialized, a listaBonos left Nothing produces no wrapper element,
        ''' while a zero-length array produces an empty wrapper. The two cases give different XML.
        ''' </summary>
        Public Property listaBonos() As clsBono()
            Get
                Return Me.listaBonosField
            End Get
            Set
                Me.listaBonosField = value
            End Set
        End Property

        ''' <summary>
        ''' The element name is "Respuesta" with a capital R, while both list elements start in
        ''' lowercase. The case must match the service exactly.
        ''' </summary>
        Public Property Respuesta() As clsRespuesta
            Get
                Return Me.respuestaField
            End Get
            Set
                Me.respuestaField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' clsBono repeats BONO, CLIENTE, CLIENTE_JERARQUIA, PAGADOR, FECINI, FECFIN and FECPLAZO from
    ''' clsBonoCli, but the two classes are unrelated types. Moving values between them means
    ''' copying field by field.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")> _
    Public Class clsBono

        ''' <summary>
        ''' Matching a clsBono to a clsBonoCli by BONO is an exact text test by default. A value
        ''' with a trailing space does not equal the same value without it, and String.Equals is
        ''' case-sensitive unless a StringComparison is given.
        ''' </summary>
        Private bONOField As String

        ''' <summary>
        ''' DESCRIPCION here and DESCRIP in clsBonoCli are different element names. A field-by-field
        ''' copy between the two classes must map one to the other explicitly, because pairing by
        ''' identical names finds no match.
        ''' </summary>
        Private dESCRIPCIONField As String

        Private pACKField As String

        Private cLIENTEField As String

        Private cLIENTE_JERARQUIAField As String

        Private pAGADORField As String

        Private gRUPO_VENDEDORESField As String

        ''' <summary>
        ''' Quantities and prices here are strings, so arithmetic needs an explicit parse. The text
        ''' keeps whatever decimal separator the service wrote. Decimal.Parse under a culture that
        ''' uses "." for thousands reads "12.50" as 1250.
        ''' </summary>
        Private cANTIDAD_TOTAL_BONOField As String

        ''' <summary>
        ''' Under the invariant culture the comma is a group separator, so Decimal.Parse("12,5",
        ''' CultureInfo.InvariantCulture) returns 125, not 12.5. The culture given to the parse must
        ''' match the separator the service actually writes into PRECIO_NETO.
        ''' </summary>
        Private pRECIO_NETOField As String

        Private cONDICIONES_PAGOField As String

        ''' <summary>
        ''' With Option Strict Off, CANTIDAD_TOTAL_BONO - CANTIDAD_CONSUMIDA converts both strings
        ''' to Double and gives 70 for "100" and "30". CANTIDAD_TOTAL_BONO + CANTIDAD_CONSUMIDA
        ''' concatenates them to "10030" instead. Parsing each value into a number first avoids the
        ''' + case.
        ''' </summary>
        Private cANTIDAD_CONSUMIDAField As String

        ''' <summary>
        ''' FECHA_ALARMA is a Date and reads as Date.MinValue when absent. FECHA_VALIDEZ further
        ''' down is a String with no such default.
        ''' </summary>
        Private fECHA_ALARMAField As Date

        ''' <summary>
        ''' clsBono.FECINI and clsBonoCli.FECINI are both Date, so copying one to the other keeps
        ''' MinValue as MinValue. After the copy, a missing start date still cannot be told apart
        ''' from a real one.
        ''' </summary>
        Private fECINIField As Date

        Private fECFINField As Date

        Private fECPLAZOField As Date

        ''' <summary>
        ''' CUMPLE is free text, not Boolean. A test against one expected value treats Nothing and
        ''' every other spelling alike as not matching.
        ''' </summary>
        Private cUMPLEField As String

        ''' <summary>
        ''' ACCION is sent back as whatever text the caller sets. Nothing here limits it to known
        ''' values, so a misspelled value is serialized as it stands.
        ''' </summary>
        Private aCCIONField As String

        ''' <summary>
        ''' NEW_CANTIDAD_TOTAL_BONO is a separate element from CANTIDAD_TOTAL_BONO. Setting one
        ''' leaves the other untouched, so each keeps its own value, and either is simply omitted
        ''' from the XML if left Nothing.
        ''' </summary>
        Private nEW_CANTIDAD_TOTAL_BONOField As String

        ''' <summary>
        ''' Unlike FECINI, FECFIN and FECPLAZO, this value stays as raw text and needs its own parse
        ''' before any date comparison.
        ''' </summary>
        Private fECHA_VALIDEZField As String

        ''' <summary>
        ''' CANT_CONSUM_90_DIAS is held apart from CANTIDAD_CONSUMIDA. Nothing in this class derives
        ''' one from the other or checks that they agree.
        ''' </summary>
        Private cANT_CONSUM_90_DIASField As String

        ''' <summary>
        ''' CANT_BONO_INI and BONO_INI sit beside CANTIDAD_TOTAL_BONO and BONO with no link between
        ''' them. Updating BONO or the total does not change either of them.
        ''' </summary>
        Private cANT_BONO_INIField As String

        Private bONO_INIField As String

        ''' <summary>
        ''' NEW_VALOR_NETO has no matching field without the NEW_ prefix in this class.
        ''' NEW_PRECIO_NETO and NEW_CONDICIONES_PAGO, by contrast, sit beside PRECIO_NETO and
        ''' CONDICIONES_PAGO.
        ''' </summary>
        Private nEW_VALOR_NETOField As String

        Private nEW_PRECIO_NETOField As String

        Private nEW_CONDICIONES_PAGOField As String

        ''' <summary>
        ''' CONS_ALTO and CONS_BAJO are text, so comparing them directly goes character by
        ''' character. Under ordinal comparison "9" is greater than "10" because '9' sorts after
        ''' '1', so parse both before deciding which bound is larger.
        ''' </summary>
        Private cONS_ALTOField As String

        Private cONS_BAJOField As String

        Private nAME1Field As String

        Public Property BONO() As String
            Get
                Return Me.bONOField
            End Get
            Set
                Me.bONOField = value
            End Set
        End Property

        Public Property DESCRIPCION() As String
            Get
                Return Me.dESCRIPCIONField
            End Get
            Set
                Me.dESCRIPCIONField = value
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

        Public Property CLIENTE_JERARQUIA() As String
            Get
                Return Me.cLIENTE_JERARQUIAField
            End Get
            Set
                Me.cLIENTE_JERARQUIAField = value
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

        Public Property GRUPO_VENDEDORES() As String
            Get
                Return Me.gRUPO_VENDEDORESField
            End Get
            Set
                Me.gRUPO_VENDEDORESField = value
            End Set
        End Property

        Public Property CANTIDAD_TOTAL_BONO() As String
            Get
                Return Me.cANTIDAD_TOTAL_BONOField
            End Get
            Set
                Me.cANTIDAD_TOTAL_BONOField = value
            End Set
        End Property

        Public Property PRECIO_NETO() As String
            Get
                Return Me.pRECIO_NETOField
            End Get
            Set
                Me.pRECIO_NETOField = value
            End Set
        End Property

        Public Property CONDICIONES_PAGO() As String
            Get
                Return Me.cONDICIONES_PAGOField
            End Get
            Set
                Me.cONDICIONES_PAGOField = value
            End Set
        End Property

        Public Property CANTIDAD_CONSUMIDA() As String
            Get
                Return Me.cANTIDAD_CONSUMIDAField
            End Get
            Set
                Me.cANTIDAD_CONSUMIDAField = value
            End Set
        End Property

        Public Property FECHA_ALARMA() As Date
            Get
                Return Me.fECHA_ALARMAField
            End Get
            Set
                Me.fECHA_ALARMAField = value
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

        Public Property CUMPLE() As String
            Get
                Return Me.cUMPLEField
            End Get
            Set
                Me.cUMPLEField = value
            End Set
        End Property

        Public Property ACCION() As String
            Get
                Return Me.aCCIONField
            End Get
            Set
                Me.aCCIONField = value
            End Set
        End Property

        Public Property NEW_CANTIDAD_TOTAL_BONO() As String
            Get
                Return Me.nEW_CANTIDAD_TOTAL_BONOField
            End Get
            Set
                Me.nEW_CANTIDAD_TOTAL_BONOField = value
            End Set
        End Property

        Public Property FECHA_VALIDEZ() As String
            Get
                Return Me.fECHA_VALIDEZField
            End Get
            Set
                Me.fECHA_VALIDEZField = value
            End Set
        End Property

        Public Property CANT_CONSUM_90_DIAS() As String
            Get
                Return Me.cANT_CONSUM_90_DIASField
            End Get
            Set
                Me.cANT_CONSUM_90_DIASField = value
            End Set
        End Property

        Public Property CANT_BONO_INI() As String
            Get
                Return Me.cANT_BONO_INIField
            End Get
            Set
                Me.cANT_BONO_INIField = value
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

        Public Property NEW_VALOR_NETO() As String
            Get
                Return Me.nEW_VALOR_NETOField
            End Get
            Set
                Me.nEW_VALOR_NETOField = value
            End Set
        End Property

        Public Property NEW_PRECIO_NETO() As String
            Get
                Return Me.nEW_PRECIO_NETOField
            End Get
            Set
                Me.nEW_PRECIO_NETOField = value
            End Set
        End Property

        Public Property NEW_CONDICIONES_PAGO() As String
            Get
                Return Me.nEW_CONDICIONES_PAGOField
            End Get
            Set
                Me.nEW_CONDICIONES_PAGOField = value
            End Set
        End Property

        Public Property CONS_ALTO() As String
            Get
                Return Me.cONS_ALTOField
            End Get
            Set
                Me.cONS_ALTOField = value
            End Set
        End Property

        Public Property CONS_BAJO() As String
            Get
                Return Me.cONS_BAJOField
            End Get
            Set
                Me.cONS_BAJOField = value
            End Set
        End Property

        Public Property NAME1() As String
            Get
                Return Me.nAME1Field
            End Get
            Set
                Me.nAME1Field = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' This class has the same shape as respuestaListaBonosCli without the clsBonoCli list. The
    ''' same Nothing versus zero-length rule applies to listaBonos.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Diagnostics.DebuggerStepThroughAttribute()> _
    Public Class respuestaListaBonos

        ''' <summary>
        ''' This array has the same clsBono() type as listaBonos in respuestaListaBonosCli, so one
        ''' array can be moved from one response type to the other by assigning the reference.
        ''' </summary>
        Private listaBonosField() As clsBono

        ''' <summary>
        ''' Respuesta has the same clsRespuesta type as in respuestaListaBonosCli. The two response
        ''' classes are still unrelated types, so code that handles both needs a separate path for
        ''' each.
        ''' </summary>
        Private respuestaField As clsRespuesta

        Public Property listaBonos() As clsBono()
            Get
                Return Me.listaBonosField
            End Get
            Set
                ' Assigning Nothing here leaves the listaBonos wrapper element out of any later
                ' serialization of this object.
                Me.listaBonosField = value
            End Set
        End Property

        Public Property Respuesta() As clsRespuesta
            Get
                Return Me.respuestaField
            End Get
            Set
                Me.respuestaField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' ZYEAR, NUMPUNTOS and LONGITUD are typed as Integer; every other value in this class is a
    ''' String and is stored exactly as received.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class clsFormaSimplificada

        Private mANDTField As String

        ''' <summary>
        ''' ZYEAR, NUMPUNTOS and LONGITUD are Integer. A missing element reads as 0 and cannot be
        ''' told apart from a real 0. Text that is not a whole number in one of them makes
        ''' deserialization of the whole response fail.
        ''' </summary>
        Private zYEARField As Integer

        Private rEF_PEDIDOField As String

        ''' <summary>
        ''' The field is named otField, but the element name comes from the OT property, so the XML
        ''' element is OT in capitals.
        ''' </summary>
        Private otField As String

        ''' <summary>
        ''' LENTE is a String here, as it is in clsZES_APLT_TLDROS, so copying between the two
        ''' classes is a direct assignment with no conversion.
        ''' </summary>
        Private lENTEField As String

        ''' <summary>
        ''' TIPOPUNTOS is text kept next to PUNTOS. Nothing in this class checks PUNTOS against
        ''' TIPOPUNTOS.
        ''' </summary>
        Private tIPOPUNTOSField As String

        Private pUENTEField As String

        Private dIST_NPField As String

        Private tIPO_ALTURField As String

        ''' <summary>
        ''' ALTURA, ALTURABOX and ANCHURABOX are Strings, while LONGITUD is Integer. The Strings
        ''' accept decimal text such as "12.5", but the same text arriving in LONGITUD would make
        ''' deserialization fail.
        ''' </summary>
        Private aLTURAField As String

        Private aLTURABOXField As String

        Private aNCHURABOXField As String

        Private eSP_BORDESField As String

        Private tIPO_MONTUField As String

        ''' <summary>
        ''' NUMPUNTOS and LONGITUD are stored apart from PUNTOS. The setters keep no link between
        ''' them, so replacing PUNTOS leaves both counts unchanged.
        ''' </summary>
        Private nUMPUNTOSField As Integer

        Private zPRECISIONField As String

        Private oRIGENField As String

        Private mARGENField As String

        ''' <summary>
        ''' LONGITUD holds a 32-bit Integer. Text beyond 2147483647 fails deserialization just as
        ''' non-numeric text does.
        ''' </summary>
        Private lONGITUDField As Integer

        ''' <summary>
        ''' PUNTOS holds its whole content as one string. This class does not parse or check its
        ''' internal layout.
        ''' </summary>
        Private pUNTOSField As String

        Private bASEGAFAField As String

        Public Property MANDT() As String
            Get
                Return Me.mANDTField
            End Get
            Set
                Me.mANDTField = value
            End Set
        End Property

        Public Property ZYEAR() As Integer
            Get
                ' On serialization an Integer is always emitted, so a ZYEAR that was never set is
                ' sent as 0 rather than left out.
                Return Me.zYEARField
            End Get
            Set
                Me.zYEARField = value
            End Set
        End Property

        Public Property REF_PEDIDO() As String
            Get
                Return Me.rEF_PEDIDOField
            End Get
            Set
                Me.rEF_PEDIDOField = value
            End Set
        End Property

        Public Property OT() As String
            Get
                Return Me.otField
            End Get
            Set
                Me.otField = value
            End Set
        End Property

        Public Property LENTE() As String
            Get
                Return Me.lENTEField
            End Get
            Set
                Me.lENTEField = value
            End Set
        End Property

        Public Property TIPOPUNTOS() As String
            Get
                Return Me.tIPOPUNTOSField
            End Get
            Set
                Me.tIPOPUNTOSField = value
            End Set
        End Property

        Public Property PUENTE() As String
            Get
                Return Me.pUENTEField
            End Get
            Set
                Me.pUENTEField = value
            End Set
        End Property

        Public Property DIST_NP() As String
            Get
                Return Me.dIST_NPField
            End Get
            Set
                Me.dIST_NPField = value
            End Set
        End Property

        Public Property TIPO_ALTUR() As String
            Get
                Return Me.tIPO_ALTURField
            End Get
            Set
                Me.tIPO_ALTURField = value
            End Set
        End Property

        Public Property ALTURA() As String
            Get
                Return Me.aLTURAField
            End Get
            Set
                Me.aLTURAField = value
            End Set
        End Property

        Public Property ALTURABOX() As String
            Get
                Return Me.aLTURABOXField
            End Get
            Set
                Me.aLTURABOXField = value
            End Set
        End Property

        Public Property ANCHURABOX() As String
            Get
                Return Me.aNCHURABOXField
            End Get
            Set
                Me.aNCHURABOXField = value
            End Set
        End Property

        Public Property ESP_BORDES() As String
            Get
                Return Me.eSP_BORDESField
            End Get
            Set
                Me.eSP_BORDESField = value
            End Set
        End Property

        Public Property TIPO_MONTU() As String
            Get
                Return Me.tIPO_MONTUField
            End Get
            Set
                Me.tIPO_MONTUField = value
            End Set
        End Property

        Public Property NUMPUNTOS() As Integer
            Get
                Return Me.nUMPUNTOSField
            End Get
            Set
                Me.nUMPUNTOSField = value
            End Set
        End Property

        Public Property ZPRECISION() As String
            Get
                Return Me.zPRECISIONField
            End Get
            Set
                Me.zPRECISIONField = value
            End Set
        End Property

        Public Property ORIGEN() As String
            Get
                Return Me.oRIGENField
            End Get
            Set
                Me.oRIGENField = value
            End Set
        End Property

        Public Property MARGEN() As String
            Get
                Return Me.mARGENField
            End Get
            Set
                Me.mARGENField = value
            End Set
        End Property

        Public Property LONGITUD() As Integer
            Get
                Return Me.lONGITUDField
            End Get
            Set
                Me.lONGITUDField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer escapes characters such as &lt; and &amp; when writing PUNTOS and
        ''' unescapes them on reading. This property therefore holds the plain text, not the escaped
        ''' form.
        ''' </summary>
        Public Property PUNTOS() As String
            Get
                Return Me.pUNTOSField
            End Get
            Set
                Me.pUNTOSField = value
            End Set
        End Property

        Public Property BASEGAFA() As String
            Get
                Return Me.bASEGAFAField
            End Get
            Set
                Me.bASEGAFAField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Every value here is a String, including NUM_ORDEN, NUM_PUNTO, POSX_INI and POSY_INI. Sorting
    ''' by NUM_PUNTO as text puts "10" before "9", so parse before ordering.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class clsZES_APLT_TLDROS

        ''' <summary>
        ''' Only the ExtensionData property reads or writes this field. XmlSerializer does not fill
        ''' it in either direction.
        ''' </summary>
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        ''' <summary>
        ''' ESPESOR is a String here and in clsZES_OJO_OUTPUT. Moving it between the two classes
        ''' needs no conversion, but any numeric use still needs a parse.
        ''' </summary>
        Private eSPESORField As String

        Private lENTEField As String

        ''' <summary>
        ''' NUM_ORDEN and NUM_PUNTO are separate texts. Sorting by one and then by the other needs
        ''' both parsed, or the text-ordering problem applies to each key.
        ''' </summary>
        Private nUM_ORDENField As String

        Private nUM_PUNTOField As String

        ''' <summary>
        ''' CDbl on POSX_INI follows the current culture. Under a culture that uses a comma for
        ''' decimals and a dot for grouping, "1.5" reads as 15, while Double.Parse with
        ''' CultureInfo.InvariantCulture reads it as 1.5.
        ''' </summary>
        Private pOSX_INIField As String

        Private pOSY_INIField As String

        Private tEMP_NASField As String

        ''' <summary>
        ''' XmlSerializer skips this property because of XmlIgnore, so it never carries data to or
        ''' from the service.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property

        Public Property ESPESOR() As String
            Get
                Return Me.eSPESORField
            End Get
            Set
                Me.eSPESORField = value
            End Set
        End Property

        Public Property LENTE() As String
            Get
                Return Me.lENTEField
            End Get
            Set
                Me.lENTEField = value
            End Set
        End Property

        Public Property NUM_ORDEN() As String
            Get
                Return Me.nUM_ORDENField
            End Get
            Set
                Me.nUM_ORDENField = value
            End Set
        End Property

        Public Property NUM_PUNTO() As String
            Get
                Return Me.nUM_PUNTOField
            End Get
            Set
                Me.nUM_PUNTOField = value
            End Set
        End Property

        Public Property POSX_INI() As String
            Get
                Return Me.pOSX_INIField
            End Get
            Set
                Me.pOSX_INIField = value
            End Set
        End Property

        Public Property POSY_INI() As String
            Get
                Return Me.pOSY_INIField
            End Get
            Set
                Me.pOSY_INIField = value
            End Set
        End Property

        Public Property TEMP_NAS() As String
            Get
                Return Me.tEMP_NASField
            End Get
            Set
                Me.tEMP_NASField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' FECHA_SAL, FP_LLEGADA_CTE and ZFECHA_GRA are Date values that read as Date.MinValue when
    ''' absent. HORA_SAL, HP_LLEGADA_CTE and ZHORA_GRA are separate strings, so combining them with
    ''' a date requires parsing them first.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class clsZES_CAB_OUTPUT

        ''' <summary>
        ''' This class has no Inherits line, so it declares its own ExtensionData field instead of
        ''' taking Bindable's. It is not a Bindable, so it cannot be assigned where a Bindable is
        ''' declared.
        ''' </summary>
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        Private cENTRO_PEDField As String

        ''' <summary>
        ''' ESTADO is free text. Code that branches on it needs a path for Nothing and for values it
        ''' does not recognise.
        ''' </summary>
        Private eSTADOField As String

        ''' <summary>
        ''' FECHA_SAL cannot hold Nothing, so a FECHA_SAL never set and a response that omits it
        ''' both read as Date.MinValue.
        ''' </summary>
        Private fECHA_SALField As Date

        Private fP_LLEGADA_CTEField As Date

        ''' <summary>
        ''' TimeSpan.Parse("10:30") gives ten hours thirty minutes, but TimeSpan.Parse("103000")
        ''' reads a bare number as days and gives 103000 days. The format of HORA_SAL has to be
        ''' known before adding it to FECHA_SAL.
        ''' </summary>
        Private hORA_SALField As String

        Private hP_LLEGADA_CTEField As String

        ''' <summary>
        ''' MON_REC is text stored beside the Single VALOR_REC. Nothing here pairs them, so code
        ''' that copies one must copy the other if they are to stay together.
        ''' </summary>
        Private mON_RECField As String

        Private pRECIOField As String

        Private sPARTField As String

        ''' <summary>
        ''' VALOR_REC is a Single, which keeps about seven significant digits. For example,
        ''' 123456.78 is stored as 123456.78125. PRECIO beside it is text and carries no such
        ''' rounding.
        ''' </summary>
        Private vALOR_RECField As Single

        ''' <summary>
        ''' VBELN is a String, so leading zeros are kept. Converting it to a number and back changes
        ''' its text, for example "0012" becomes 12 and then "12".
        ''' </summary>
        Private vBELNField As String

        Private vKORGField As String

        Private vTWEGField As String

        ''' <summary>
        ''' ZFECHA_GRA and ZHORA_GRA follow the same split as FECHA_SAL and HORA_SAL. Each pair is
        ''' one Date plus one String, and the String must be parsed before the two form a single
        ''' moment.
        ''' </summary>
        Private zFECHA_GRAField As Date

        Private zHORA_GRAField As String

        ''' <summary>
        ''' As in Bindable, XmlIgnore keeps this property out of the XML, and it stays Nothing after
        ''' a call unless set in code.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property

        Public Property CENTRO_PED() As String
            Get
                Return Me.cENTRO_PEDField
            End Get
            Set
                Me.cENTRO_PEDField = value
            End Set
        End Property

        Public Property ESTADO() As String
            Get
                Return Me.eSTADOField
            End Get
            Set
                Me.eSTADOField = value
            End Set
        End Property

        Public Property FECHA_SAL() As Date
            Get
                Return Me.fECHA_SALField
            End Get
            Set
                Me.fECHA_SALField = value
            End Set
        End Property

        Public Property FP_LLEGADA_CTE() As Date
            Get
                Return Me.fP_LLEGADA_CTEField
            End Get
            Set
                Me.fP_LLEGADA_CTEField = value
            End Set
        End Property

        Public Property HORA_SAL() As String
            Get
                Return Me.hORA_SALField
            End Get
            Set
                Me.hORA_SALField = value
            End Set
        End Property

        Public Property HP_LLEGADA_CTE() As String
            Get
                Return Me.hP_LLEGADA_CTEField
            End Get
            Set
                Me.hP_LLEGADA_CTEField = value
            End Set
        End Property

        Public Property MON_REC() As String
            Get
                Return Me.mON_RECField
            End Get
            Set
                Me.mON_RECField = value
            End Set
        End Property

        Public Property PRECIO() As String
            Get
                Return Me.pRECIOField
            End Get
            Set
                Me.pRECIOField = value
            End Set
        End Property

        Public Property SPART() As String
            Get
                Return Me.sPARTField
            End Get
            Set
                Me.sPARTField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer reads and writes this Single as xs:float text with a dot as the decimal
        ''' separator, whatever the thread culture. A value such as "12,5" in the response makes
        ''' deserialization of the whole response throw.
        ''' </summary>
        Public Property VALOR_REC() As Single
            Get
                Return Me.vALOR_RECField
            End Get
            Set
                Me.vALOR_RECField = value
            End Set
        End Property

        Public Property VBELN() As String
            Get
                Return Me.vBELNField
            End Get
            Set
                Me.vBELNField = value
            End Set
        End Property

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

        Public Property ZFECHA_GRA() As Date
            Get
                Return Me.zFECHA_GRAField
            End Get
            Set
                Me.zFECHA_GRAField = value
            End Set
        End Property

        Public Property ZHORA_GRA() As String
            Get
                Return Me.zHORA_GRAField
            End Get
            Set
                Me.zHORA_GRAField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Each class in this XmlInclude list can appear with an xsi:type wherever a Bindable is
    ''' declared. A new subclass left out of the list makes XmlSerializer throw "type was not
    ''' expected" when it meets that subclass as a Bindable.
    ''' </summary>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(clsReceta)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsZES_OJO_INPUT)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsZES_OJO_OUTPUT)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsZES_CAB_FORMA)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsZES_CAB_INPUT)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsZFORMAS)), _
     System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Diagnostics.DebuggerStepThroughAttribute()> _
    Public Class Bindable

        ''' <summary>
        ''' Subclasses inherit this field, which is how clsZES_OJO_OUTPUT gets ExtensionData without
        ''' declaring it.
        ''' </summary>
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        ''' <summary>
        ''' XmlIgnore keeps ExtensionData out of the XML in both directions, so after a SOAP call it
        ''' is Nothing unless code sets it. None of these classes implements IExtensibleDataObject,
        ''' so unknown elements are not gathered into it either.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject
            Get
                ' Derived classes can reach the private extensionDataField only through this
                ' property, because Private members are not accessible from a subclass.
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' This class derives from Bindable, so it must stay in Bindable's XmlInclude list to be
    ''' accepted where a Bindable is expected. It inherits ExtensionData from there. All 39 of its
    ''' own values are String, so each needs an explicit parse before any arithmetic or comparison.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class clsZES_OJO_OUTPUT
        Inherits Bindable

        ''' <summary>
        ''' As a Bindable subclass, this class is written with an xsi:type attribute naming
        ''' clsZES_OJO_OUTPUT when the member holding it is declared as Bindable. Where the member
        ''' is declared as clsZES_OJO_OUTPUT itself, no xsi:type is needed.
        ''' </summary>
        Private aBBEField As String

        Private aBERTOPTField As String

        ''' <summary>
        ''' ADIC_POSX and ADIC_POSY form a pair of texts. Parsing one with the current culture and
        ''' the other with the invariant culture can give inconsistent numbers, so both should go
        ''' through the same culture.
        ''' </summary>
        Private aDIC_POSXField As String

        Private aDIC_POSYField As String

        Private aDI_CTRLField As String

        ''' <summary>
        ''' ANGULO, ANGULO_EMAX and ANGULO_EMIN are three independent texts, and nothing here checks
        ''' that ANGULO lies between the other two. Such a check only holds after parsing, because
        ''' "10" sorts before "9" as text.
        ''' </summary>
        Private aNGULOField As String

        Private aNGULO_EMAXField As String

        Private aNGULO_EMINField As String

        ''' <summary>
        ''' BASEINT, BASENOM and BASEREAL are separate Strings with no link between them. Setting
        ''' one leaves the others as they were.
        ''' </summary>
        Private bASEINTField As String

        Private bASENOMField As String

        Private bASEREALField As String

        Private cIL_CTRLField As String

        Private dIAMETROField As String

        Private dIA_REField As String

        Private eJE_CTRLField As String

        Private eSF_CTRLField As String

        ''' <summary>
        ''' ESPESOR, ESP_CTRO, ESP_MAX and ESP_MIN are unrelated to one another in this class. A
        ''' bound check needs each value parsed and a rule for any of them being Nothing.
        ''' </summary>
        Private eSPESORField As String

        Private eSP_CTROField As String

        Private eSP_MAXField As String

        Private eSP_MINField As String

        Private eT_MINField As String

        Private f1Field As String

        Private f2Field As String

        Private iND_CCField As String

        Private jER_EDI_INETField As String

        Private mON_OJOField As String

        Private pESOField As String

        Private pOS_ADDField As String

        ''' <summary>
        ''' PRECIO here and PRECIO in clsZES_CAB_OUTPUT are both Strings, but the classes are
        ''' unrelated types. MON_OJO sits beside this PRECIO as MON_REC sits beside VALOR_REC there,
        ''' so a copy must map those names by hand.
        ''' </summary>
        Private pRECIOField As String

        Private rADIOField As String

        Private sERVICIOField As String

        Private tAL_PUNTOSField As String

        Private tAL_SECUENCIAField As String

        Private tRANSMITField As String

        ''' <summary>
        ''' TXT_LENT, TXT_SUPL and TXT_TRAT carry text as received. XML escaping is undone on read,
        ''' so characters such as &amp; appear literally in these properties.
        ''' </summary>
        Private tXT_LENTField As String

        Private tXT_SUPLField As String

        Private tXT_TRATField As String

        ''' <summary>
        ''' VALOR_OJO is text, unlike VALOR_REC in clsZES_CAB_OUTPUT, which is a Single. Moving a
        ''' value between them needs a parse in one direction and a format in the other.
        ''' </summary>
        Private vALOR_OJOField As String

        Private zOJOField As String

        Public Property ABBE() As String
            Get
                Return Me.aBBEField
            End Get
            Set
                Me.aBBEField = value
            End Set
        End Property

        Public Property ABERTOPT() As String
            Get
                Return Me.aBERTOPTField
            End Get
            Set
                Me.aBERTOPTField = value
            End Set
        End Property

        Public Property ADIC_POSX() As String
            Get
                Return Me.aDIC_POSXField
            End Get
            Set
                Me.aDIC_POSXField = value
            End Set
        End Property

        Public Property ADIC_POSY() As String
            Get
                Return Me.aDIC_POSYField
            End Get
            Set
                Me.aDIC_POSYField = value
            End Set
        End Property

        Public Property ADI_CTRL() As String
            Get
                Return Me.aDI_CTRLField
            End Get
            Set
                Me.aDI_CTRLField = value
            End Set
        End Property

        Public Property ANGULO() As String
            Get
                Return Me.aNGULOField
            End Get
            Set
                Me.aNGULOField = value
            End Set
        End Property

        Public Property ANGULO_EMAX() As String
            Get
                Return Me.aNGULO_EMAXField
            End Get
            Set
                Me.aNGULO_EMAXField = value
            End Set
        End Property

        Public Property ANGULO_EMIN() As String
            Get
                Return Me.aNGULO_EMINField
            End Get
            Set
                Me.aNGULO_EMINField = value
            End Set
        End Property

        Public Property BASEINT() As String
            Get
                Return Me.bASEINTField
            End Get
            Set
                Me.bASEINTField = value
            End Set
        End Property

        Public Property BASENOM() As String
            Get
                Return Me.bASENOMField
            End Get
            Set
                Me.bASENOMField = value
            End Set
        End Property

        Public Property BASEREAL() As String
            Get
                Return Me.bASEREALField
            End Get
            Set
                Me.bASEREALField = value
            End Set
        End Property

        Public Property CIL_CTRL() As String
            Get
                Return Me.cIL_CTRLField
            End Get
            Set
                Me.cIL_CTRLField = value
            End Set
        End Property

        Public Property DIAMETRO() As String
            Get
                Return Me.dIAMETROField
            End Get
            Set
                Me.dIAMETROField = value
            End Set
        End Property

        Public Property DIA_RE() As String
            Get
                Return Me.dIA_REField
            End Get
            Set
                Me.dIA_REField = value
            End Set
        End Property

        Public Property EJE_CTRL() As String
            Get
                Return Me.eJE_CTRLField
            End Get
            Set
                Me.eJE_CTRLField = value
            End Set
        End Property

        Public Property ESF_CTRL() As String
            Get
                Return Me.eSF_CTRLField
            End Get
            Set
                Me.eSF_CTRLField = value
            End Set
        End Property

        Public Property ESPESOR() As String
            Get
                Return Me.eSPESORField
            End Get
            Set
                Me.eSPESORField = value
            End Set
        End Property

        Public Property ESP_CTRO() As String
            Get
                Return Me.eSP_CTROField
            End Get
            Set
                Me.eSP_CTROField = value
            End Set
        End Property

        Public Property ESP_MAX() As String
            Get
                Return Me.eSP_MAXField
            End Get
            Set
                Me.eSP_MAXField = value
            End Set
        End Property

        Public Property ESP_MIN() As String
            Get
                Return Me.eSP_MINField
            End Get
            Set
                Me.eSP_MINField = value
            End Set
        End Property

        Public Property ET_MIN() As String
            Get
                Return Me.eT_MINField
            End Get
            Set
                Me.eT_MINField = value
            End Set
        End Property

        Public Property F1() As String
            Get
                Return Me.f1Field
            End Get
            Set
                Me.f1Field = value
            End Set
        End Property

        Public Property F2() As String
            Get
                Return Me.f2Field
            End Get
            Set
                Me.f2Field = value
            End Set
        End Property

        Public Property IND_CC() As String
            Get
                Return Me.iND_CCField
            End Get
            Set
                Me.iND_CCField = value
            End Set
        End Property

        Public Property JER_EDI_INET() As String
            Get
                Return Me.jER_EDI_INETField
            End Get
            Set
                Me.jER_EDI_INETField = value
            End Set
        End Property

        Public Property MON_OJO() As String
            Get
                Return Me.mON_OJOField
            End Get
            Set
                Me.mON_OJOField = value
            End Set
        End Property

        Public Property PESO() As String
            Get
                Return Me.pESOField
            End Get
            Set
                Me.pESOField = value
            End Set
        End Property

        Public Property POS_ADD() As String
            Get
                Return Me.pOS_ADDField
            End Get
            Set
                Me.pOS_ADDField = value
            End Set
        End Property

        Public Property PRECIO() As String
            Get
                Return Me.pRECIOField
            End Get
            Set
                Me.pRECIOField = value
            End Set
        End Property

        Public Property RADIO() As String
            Get
                Return Me.rADIOField
            End Get
            Set
                Me.rADIOField = value
            End Set
        End Property

        Public Property SERVICIO() As String
            Get
                Return Me.sERVICIOField
            End Get
            Set
                Me.sERVICIOField = value
            End Set
        End Property

        Public Property TAL_PUNTOS() As String
            Get
                Return Me.tAL_PUNTOSField
            End Get
            Set
                Me.tAL_PUNTOSField = value
            End Set
        End Property

        Public Property TAL_SECUENCIA() As String
            Get
                Return Me.tAL_SECUENCIAField
            End Get
            Set
                Me.tAL_SECUENCIAField = value
            End Set
        End Property

        Public Property TRANSMIT() As String
            Get
                Return Me.tRANSMITField
            End Get
            Set
                Me.tRANSMITField = value
            End Set
        End Property

        Public Property TXT_LENT() As String
            Get
                Return Me.tXT_LENTField
            End Get
            Set
                Me.tXT_LENTField = value
            End Set
        End Property

        Public Property TXT_SUPL() As String
            Get
                Return Me.tXT_SUPLField
            End Get
            Set
                Me.tXT_SUPLField = value
            End Set
        End Property

        Public Property TXT_TRAT() As String
            Get
                Return Me.tXT_TRATField
            End Get
            Set
                Me.tXT_TRATField = value
            End Set
        End Property

        Public Property VALOR_OJO() As String
            Get
                Return Me.vALOR_OJOField
            End Get
            Set
                Me.vALOR_OJOField = value
            End Set
        End Property

        Public Property ZOJO() As String
            Get
                Return Me.zOJOField
            End Get
            Set
                Me.zOJOField = value
            End Set
        End Property
    End Class

End Namespace
