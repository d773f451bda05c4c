' Converts dates to and from compact eight-digit text ordered year, month, day.
Imports System.Data.SqlClient

Namespace Modulos
Module Utilidades

    Public Function Fecha_a_String(ByVal Fecha As Date) As String
        Try
            If IsDate(Fecha) Then
                Return Fecha.ToString("yyyyMMdd")
            End If
            Return ""
        Catch ex As Exception
            Throw ex

        End Try


    End Function

    Public Function String_a_Fecha(ByVal sFecha As String) As Date
        Try
            If Not System.String.IsNullOrEmpty(sFecha) Then
                ' Reorders the text into day/month/year, which the en-GB culture below reads day
                ' first; input shorter than eight characters makes Substring throw.
                Dim StringDate As String = sFecha.Substring(6, 2) & "/" & sFecha.Substring(4, 2) & "/" & sFecha.Substring(0, 4)
                Return DateTime.Parse(StringDate, New System.Globalization.CultureInfo("en-GB", False))
            Else
                ' An empty or null string gives the Date type's default value instead of an error.
                Return Nothing
            End If

        Catch ex As Exception
            Throw ex

        End Try


    End Function
End Module
End Namespace
