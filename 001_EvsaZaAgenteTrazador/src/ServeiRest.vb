''' <summary>
''' Receives readings through the IServeiRest contract and stores them in the indocenter table,
''' using the database object from UtilidadesTrazador.IniciarBaseDeDatos. Each storing method opens
''' its own connection with Conectar, runs its inserts and closes it with cerrar in a Finally.
''' Results go back as status strings rather than exceptions, and failures are written to the event
''' log through LogAgenteTrazador.
''' </summary>
Public Class ServeiRest
    Implements IServeiRest


    Public Function GuardarDatosCYLARELCenter(ByVal Identificador As String, ByVal TipoAparato As String, ByVal OMADatos As String, ByVal Referencia As String, ByVal Nombre As String) As String Implements IServeiRest.GuardarDatosCYLARELCenter
        Dim Errores As String = ""
        Dim Contador As Integer
        Dim BaseDatos As Object
        Try

            ' If this call throws, only the outermost Catch runs: the error is logged and the
            ' method returns an empty string, not "ERROR".
            BaseDatos = EvsaZa.AgenteTrazador.Utilidades.UtilidadesTrazador.IniciarBaseDeDatos()

            Try

                ' A failed connection is only logged here; execution still goes on to build and
                ' run the insert, whose outcome then decides the result.
                BaseDatos.Conectar()
            Catch ex As Exception
                EvsaZa.AgenteTrazador.Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "ServeiRest.GuardarDatosCYLARELCenter. Abrir BDD")

            Finally



            End Try


            Try

                ' Single quotes inside each value are doubled so they stay inside the SQL literal,
                ' e.g. a'b becomes 'a''b'; IdJOB is the current time as a 17-digit
                ' yyyyMMddHHmmssfff string.
                Dim sComando = "INSERT INTO indocenter (Identificador,tipoAparato,OMA, Referencia, Nombre, IdJOB) VALUES ('" & Replace(Identificador, "'", "''") & "','" & Replace(TipoAparato, "'", "''") & "','" & Replace(OMADatos, "'", "''") & "', '" & Replace(Referencia, "'", "''") & "', '" & Replace(Nombre, "'", "''") & "','" & Format(Now(), "yyyyMMddHHmmssfff") & "')"

                Try

                    Call BaseDatos.EjecutarComando(sComando)
                    Errores = "OK"
                Catch ex As Exception

                    Errores = "ERROR"
                    Errores = Errores & "Error en lectura nº: " & Contador.ToString
                Finally

                    ' Runs whether the insert succeeded or not, so the connection opened above is
                    ' released before the method returns.
                    BaseDatos.cerrar()
                End Try
            Catch ex As Exception
                Errores = "ERROR"
                EvsaZa.AgenteTrazador.Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "ServeiRest.GuardarDatosCYLARELCenter (1)")
            Finally

            End Try

        Catch ex As Exception
            EvsaZa.AgenteTrazador.Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "ServeiRest.GuardarDatosCYLARELCenter (2)")

        Finally


        End Try

        Return Errores

    End Function

    Public Function Test(ByVal s As String) As String Implements IServeiRest.Test
        Return "Has entrat: " & s
    End Function

    Public Function GuardarListaDatosCYLARELCenter(ByVal oLista As String) As String Implements IServeiRest.GuardarListaDatosCYLARELCenter

        ' oLista lleva la lista de UnaLecturaCylarelCenter serializada con DataContractSerializer
        ' (espacio de nombres http://schemas.datacontract.org/2004/07/EvsaZa.AgenteTrazador):
        ' <ArrayOfIServeiRest.UnaLecturaCylarelCenter> con un <IServeiRest.UnaLecturaCylarelCenter>
        ' por lectura, y en él <Fecha>, <ID> y <OMA> en este orden. El ID se guarda como IdJOB.
        If oLista Is Nothing Then
            Return "Lista vacía"
        End If
        Try
            ' An empty or malformed string makes ReadObject throw, which ends in the Catch and
            ' returns "ERROR".
            Dim Lista = CType(New Runtime.Serialization.DataContractSerializer(GetType(List(Of IServeiRest.UnaLecturaCylarelCenter))).ReadObject(Xml.XmlReader.Create(New IO.StringReader(oLista))), List(Of IServeiRest.UnaLecturaCylarelCenter))
            Dim BaseDatos = EvsaZa.AgenteTrazador.Utilidades.UtilidadesTrazador.IniciarBaseDeDatos()
            BaseDatos.Conectar()
            Try
                For Each oLectura In Lista
                    ' Each reading is inserted with bound parameters; a failing row stops the
                    ' loop, the Finally still closes the connection and the method returns
                    ' "ERROR".
                    BaseDatos.EjecutarComandoConParametros("INSERT INTO INDOCENTER (IdJOB, OMA, fecha) VALUES (@p0, @p1, @p2)", oLectura.ID, oLectura.OMA, oLectura.Fecha)
                Next
            Finally
                BaseDatos.cerrar()
            End Try
            Return "OK"
        Catch ex As Exception
            EvsaZa.AgenteTrazador.Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "ServeiRest.GuardarListaDatosCYLARELCenter")
            Return "ERROR"
        End Try
    End Function
End Class
