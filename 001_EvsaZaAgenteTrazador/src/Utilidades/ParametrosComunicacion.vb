Imports System.IO.Ports

Namespace Utilidades.ParametrosComunicacion

    ''' <summary>
    ''' Parámetros de la línea serie de un modelo de trazador, los que se proponen por defecto al
    ''' elegir el modelo.
    ''' </summary>
    Public Class RS232

        Public Property Velocidad As Integer = 9600
        Public Property Paridad As Parity = Parity.None
        Public Property BitsDatos As Integer = 8
        Public Property BitsStop As StopBits = StopBits.One

        ''' <summary>
        ''' 9600 baudios, sin paridad, 8 bits de datos y 1 de stop.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(ByVal velocidad As Integer, ByVal paridad As Parity, ByVal bitsDatos As Integer, ByVal bitsStop As StopBits)
            Me.Velocidad = velocidad
            Me.Paridad = paridad
            Me.BitsDatos = bitsDatos
            Me.BitsStop = bitsStop
        End Sub

    End Class

End Namespace
