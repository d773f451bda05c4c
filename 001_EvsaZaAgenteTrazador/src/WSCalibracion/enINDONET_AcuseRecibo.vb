' Acknowledgement codes that the calibration web service returns for a submitted request.
Option Strict Off
Option Explicit On

Imports System.ServiceModel

Namespace WSCalibracion

    ''' <summary>
    ''' The XmlType namespace must match the service schema, or received values will not
    ''' deserialize.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8679"), _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.optics-supplier.example/LensServices/OrderNet")> _
    Public Enum enINDONET_AcuseRecibo
        ''' <summary>
        ''' XML serialization writes the member names, not these numbers, so renaming a member
        ''' changes the wire value.
        ''' </summary>
        INDONET_OK = 0
        INDONET_Error = 1
        INDONET_PendienteArreglo = 2
    End Enum

End Namespace
