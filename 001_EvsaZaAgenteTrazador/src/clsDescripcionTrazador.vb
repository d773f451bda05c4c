''' <summary>
''' Joins the non-empty values among a free text, a model and a serial number, in that order and
''' separated by underscores, then cuts the result to at most 14 characters.
''' </summary>
Public Class clsDescripcionTrazador


    Public Shared Function combinar_tb_modelo_sn_trazador(ByVal textboxtext As String, ByVal modelotr As String, ByVal serialnumber As String) As String


        Dim descripcion_trazador As String = ""

        ' Stays empty when all three inputs are empty, because each branch below matches a
        ' different mix of empty and non-empty inputs, so at most one assigns.
        Dim descripcion_todatextos As String = ""

        '//////////////////////# Descripcion del trazador #///////////////


        If textboxtext.Length > 0 And modelotr = "" And serialnumber = "" Then
            descripcion_todatextos = textboxtext

        End If

        If textboxtext.Length > 0 And modelotr.Length > 0 And serialnumber = "" Then
            descripcion_todatextos = textboxtext & "_" & modelotr

        End If

        If textboxtext.Length > 0 And modelotr.Length > 0 And serialnumber.Length > 0 Then
            ' For example, "ABC", "M1" and "SN123" give "ABC_M1_SN123", twelve characters, which
            ' is kept whole.
            descripcion_todatextos = textboxtext & "_" & modelotr & "_" & serialnumber

        End If


        If textboxtext = "" And modelotr.Length > 0 And serialnumber = "" Then
            descripcion_todatextos = modelotr

        End If


        If textboxtext = "" And modelotr.Length > 0 And serialnumber.Length > 0 Then

            descripcion_todatextos = modelotr & "_" & serialnumber

        End If

        If textboxtext = "" And modelotr = "" And serialnumber.Length > 0 Then
            descripcion_todatextos = serialnumber

        End If

        If textboxtext.Length > 0 And modelotr = "" And serialnumber.Length > 0 Then
            descripcion_todatextos = textboxtext & "_" & serialnumber

        End If


        'Definir longitud de la descripcion del trazador de 14 caracteres de largo.
        'si la longitud es menor solo dejo ese.

        If descripcion_todatextos.Length > 14 Then
            ' For example, "Plotter_HP500_X99" has 17 characters and becomes "Plotter_HP500_", so
            ' a trailing underscore can remain.
            descripcion_trazador = descripcion_todatextos.Substring(0, 14)
        Else
            descripcion_trazador = descripcion_todatextos
        End If


        Return descripcion_trazador
    End Function
End Class
