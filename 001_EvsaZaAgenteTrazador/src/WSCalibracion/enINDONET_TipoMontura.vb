Option Strict Off
Option Explicit On

Imports System.ServiceModel

Namespace WSCalibracion

    ''' <summary>
    ''' XmlSerializer maps this enum into the given XML namespace, and its single member, value 0,
    ''' is also the default of an unset field.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8679"), _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cylarel.es/CYLARELServices/Indonet")> _
    Public Enum enINDONET_TipoMontura
        INDONET_Desconocida = 0
    End Enum

End Namespace
