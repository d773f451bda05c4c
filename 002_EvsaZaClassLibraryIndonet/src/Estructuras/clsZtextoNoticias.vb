' Holds three strings and two integers; without an init method the strings start as Nothing.
Namespace Estructuras
Public Class clsZTEXTONOTICIAS

    Public Property FECHANOTICIA As String
    Public Property TEXTO_NEWS As String
    Public Property NUMNOTICIA As Integer
    Public Property TDCOUNT As Integer
    Public Property TDLINE As String


End Class
End Namespace
