' Resamples a closed contour, held as parallel arrays of radii (R), angles in degrees (A), heights
' (Z) and evenly spaced height angles (ZA), to a requested number of points. Data comes either
' from the readings list passed to the constructor, keyed by TIPO_PUNTOS, or from
' semicolon-separated strings that Inicializacion loads according to TIPO_DATOS.
' AjustarPrimerPunto and AjustarUltimoPunto then close the contour so its angles start at or near
' 0 and end at 360. TransformarDatos then either samples the contour down with RecortarForma or
' fills it in with InterpolarForma. InterpolarForma inserts chord midpoints through InterpolarSub
' and resamples onto equal angles with CrearFormaEquidistante, or uses InterpolarAlturas for
' heights. numeroPuntosRecibidos, the count of valid leading slots, is read by most steps and
' raised by the closing and interpolation steps, so loading must come before closing and closing
' before resampling.
Imports EvsaZa.AgenteTrazador.Utilidades

Namespace Clases
    Public Class clsGestorForma

        'optimización

        'Angulo (grados, minutos, segundos convertidos a decimal)
        'Radio
        'Altura
        'Distancia

        'se tiene lecturas en grados, altura en z y radio, se interpola para encontrar altura y radio en grados enteros

        'interpolamos para optimizar. Los datos hemos editado grados, alturas y radios
        'se trata de 3 arrays de puntos pero cada punto va entero para el proceso
        'los 3 valores de cada punto se tratan como una matriz (vector real para cada punto
        Private numeroPuntosRecibidos As Short
        ''' <summary>
        ''' Target point count. Because it is Short, assigning a value above 32767 from the Integer
        ''' arguments raises an overflow exception on conversion.
        ''' </summary>
        Private numeroPuntosDeseados As Short
        ''' <summary>
        ''' R and A are parallel by index: R(i) is the radius at angle A(i) in degrees, and Z(i) is
        ''' the height at A(i) as well. For Angulos_Z data, A holds the measured angles of the
        ''' heights in Z.
        ''' </summary>
        Private R() As Double
        Private A() As Double
        Private Z() As Double
        ''' <summary>
        ''' Evenly spaced angles for resampled heights. InterpolarAlturas rebuilds it from
        ''' numeroPuntosDeseados, and CrearFormaEquidistante reads it as the angle axis for
        ''' Angulos_Z.
        ''' </summary>
        Private ZA() As Double
        ''' <summary>
        ''' Chooses which arrays each method touches. Forma takes the radius branch and, except in
        ''' CrearFormaEquidistante, the height branch too. Radios_R works on R and A, and Angulos_Z
        ''' works on Z with A and ZA.
        ''' </summary>
        Private TipoDatos As Enumeraciones.eTipoDatosTrazador
        Private DatosOriginales As String
        Private GradosRadios As String
        Private GradosAlturas As String
        Private DatosCalculados As String
        ''' <summary>
        ''' Readings whose PUNTOS_CALCULADOS receive the results. InicializarForma sets it, and
        ''' TransformarDatos and the Forma branch of RecortarForma read it.
        ''' </summary>
        Private LecturasConPuntosCalculados As ArrayList

        ''' <summary>
        ''' Exposes the enum as Integer. The setter converts back without checking, so any integer
        ''' is accepted, and only Forma, Radios_R and Angulos_Z select branches in the methods.
        ''' </summary>
        Public Property TIPO_DATOS() As Integer
            Get
                Return Me.TipoDatos
            End Get
            Set(ByVal value As Integer)
                Me.TipoDatos = value
            End Set
        End Property

        ''' <summary>
        ''' Semicolon-separated radii or heights read by Inicializacion. Its field count becomes
        ''' numeroPuntosRecibidos.
        ''' </summary>
        Public Property DATOS_ORIGINALES() As String
            Get
                Return Me.DatosOriginales
            End Get
            Set(ByVal value As String)
                Me.DatosOriginales = value
            End Set
        End Property

        Public Property DATOS_CALCULADOS() As String
            Get
                Return Me.DatosCalculados
            End Get
            Set(ByVal value As String)
                Me.DatosCalculados = value
            End Set
        End Property

        ''' <summary>
        ''' On input, Inicializacion reads these angles in hundredths of a degree. After
        ''' InterpolarForma on Radios_R data they hold whole degrees, so the two scales differ by a
        ''' factor of 100.
        ''' </summary>
        Public Property GRADOS_RADIOS() As String
            Get
                Return Me.GradosRadios
            End Get
            Set(ByVal value As String)
                Me.GradosRadios = value
            End Set
        End Property

        ''' <summary>
        ''' Same two scales as GRADOS_RADIOS, for Angulos_Z: hundredths of a degree going in, and
        ''' whole degrees taken from ZA coming out of InterpolarForma.
        ''' </summary>
        Public Property GRADOS_ALTURAS() As String
            Get
                Return Me.GradosAlturas
            End Get
            Set(ByVal value As String)
                Me.GradosAlturas = value
            End Set
        End Property

        ''' <summary>
        ''' The list is the shallow copy made by InicializarForma, so writing PUNTOS_CALCULADOS
        ''' through it changes the same reading objects the caller passed in.
        ''' </summary>
        Public Property LECTURAS_CON_PUNTOS_CALCULADOS() As ArrayList
            Get
                Return Me.LecturasConPuntosCalculados
            End Get
            Set(ByVal value As ArrayList)
                Me.LecturasConPuntosCalculados = value
            End Set
        End Property

        ''' <summary>
        ''' ReDim with upper bound 600 gives 601 slots, one more than the target. The output
        ''' routines skip the last slot, so a full array yields 600 values.
        ''' </summary>
        Public Sub New()
            Me.numeroPuntosDeseados = 600
            ReDim R(600)
            ReDim A(600)
            ReDim Z(600)
            ReDim ZA(600)
        End Sub

        ''' <summary>
        ''' Only the target is set here. The arrays stay unallocated until Inicializacion allocates
        ''' those for Radios_R or Angulos_Z data.
        ''' </summary>
        Public Sub New(ByVal NumPtsDeseados As Integer)
            Me.numeroPuntosDeseados = NumPtsDeseados

        End Sub

        ''' <summary>
        ''' Constructor que permite definir los arrays con un numero de puntos diferentes de los que esta definido por defecto (600 puntos).
        ''' Sólo utilizar esta en el caso de priorizar la eficiencia del proceso.
        ''' </summary>
        ''' <param name="bSinRedim">True si no se quiere redimensionar arrays</param>
        ''' <param name="iNumeroPuntosRecibidos">Integer. Dimenión de los arrays</param>
        ''' <remarks>
        ''' </remarks>
        Public Sub New(ByVal bSinRedim As Boolean, ByVal iNumeroPuntosRecibidos As Integer)
            ' With bSinRedim False nothing is set: the arrays stay unallocated and
            ' numeroPuntosDeseados keeps its default of 0. With True, each array gets
            ' iNumeroPuntosRecibidos + 1 slots.
            If bSinRedim Then
                Me.numeroPuntosDeseados = iNumeroPuntosRecibidos

                ReDim R(iNumeroPuntosRecibidos)
                ReDim A(iNumeroPuntosRecibidos)
                ReDim Z(iNumeroPuntosRecibidos)
                ReDim ZA(iNumeroPuntosRecibidos)
            End If

        End Sub

        ''' <summary>
        ''' The received count is taken from LongitudMinima, not counted from the readings. A and ZA
        ''' start with two slots so InicializarForma replaces A unless a G reading supplies angles,
        ''' and ZA unless its reading supplies enough. The type is always Forma.
        ''' </summary>
        Public Sub New(ByVal LecturasTrazador As ArrayList, ByVal LongitudMinima As Integer, ByVal NumPtsDeseados As Integer)

            Me.numeroPuntosRecibidos = LongitudMinima
            Me.numeroPuntosDeseados = NumPtsDeseados

            Dim dimensionArrays As Integer
            ' Arrays must hold whichever count is larger, received or desired. For example, 400
            ' received and 600 desired give an upper bound of 600, so 601 slots.
            dimensionArrays = Math.Max(Me.numeroPuntosRecibidos, Me.numeroPuntosDeseados)

            ReDim R(dimensionArrays)
            ReDim A(1)
            ReDim Z(dimensionArrays)
            ReDim ZA(1)

            'forzar formas
            Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma

            ' numeroPuntosRecibidos already holds LongitudMinima here, and InicializarForma uses
            ' it to space the default angles.
            Me.InicializarForma(LecturasTrazador, dimensionArrays)

        End Sub


        Public Sub Inicializacion(Optional ByVal bIniciaAOptimizar As Boolean = False)

            Dim DatosTrazador As Array
            Dim Incremento As Double = 0D
            Dim i As Integer

            Try

                '1- Separar datos y dimensionar array: DatosTrazador(N).

                DatosTrazador = Me.DatosOriginales.Split(";")
                ' Each field counts as a point, so an empty DatosOriginales still gives one point.
                ' Val returns 0 for a non-numeric field and reads only a period as the decimal
                ' separator.
                Me.numeroPuntosRecibidos = DatosTrazador.Length

                ' When optimising, the target is reset to 600 whatever was set before.
                If bIniciaAOptimizar Then
                    'siempre se pasa a 600
                    Me.numeroPuntosDeseados = 600
                End If

                Dim dimensionArrays As Integer
                ' With more fields than the target, the arrays grow to fit the fields. For
                ' example, 720 fields and a target of 600 give an upper bound of 720.
                dimensionArrays = Math.Max(Me.numeroPuntosRecibidos, Me.numeroPuntosDeseados)

                ' Forma matches no Case, so its arrays are left as they are and only the closing
                ' steps below run.
                Select Case Me.TipoDatos
                    Case Enumeraciones.eTipoDatosTrazador.Radios_R


                        ReDim R(dimensionArrays)
                        ReDim A(dimensionArrays)


                        For i = 0 To DatosTrazador.Length - 1
                            Me.R(i) = Val(DatosTrazador(i))
                        Next

                        ' Stored angles are in hundredths of a degree, hence the division by 100.
                        ' GradosRadios must not hold more fields than A's dimensionArrays + 1
                        ' slots.
                        If Me.GradosRadios <> String.Empty Then
                            DatosTrazador = Me.GradosRadios.Split(";")
                            For i = 0 To DatosTrazador.Length - 1
                                Me.A(i) = Val(DatosTrazador(i)) / 100
                            Next
                        Else
                            ' Without stored angles, the points are spread evenly from 0 in steps
                            ' of 360 divided by the field count. Four fields give 0, 90, 180 and
                            ' 270.
                            For i = 0 To DatosTrazador.Length - 1
                                Me.A(i) = Incremento
                                Incremento = Incremento + (360 / DatosTrazador.Length)
                            Next

                        End If

                    Case Enumeraciones.eTipoDatosTrazador.Angulos_Z

                        ReDim Z(dimensionArrays)
                        ReDim A(dimensionArrays)

                        For i = 0 To DatosTrazador.Length - 1
                            Me.Z(i) = Val(DatosTrazador(i))
                        Next

                        ' Same rules as the radius branch, reading GradosAlturas instead.
                        If Me.GradosAlturas <> String.Empty Then
                            DatosTrazador = Me.GradosAlturas.Split(";")
                            For i = 0 To DatosTrazador.Length - 1
                                Me.A(i) = Val(DatosTrazador(i)) / 100
                            Next
                        Else
                            For i = 0 To DatosTrazador.Length - 1
                                Me.A(i) = Incremento
                                Incremento = Incremento + (360 / DatosTrazador.Length)
                            Next

                        End If

                        ' ZA gets dimensionArrays evenly spaced angles from 0. For 600 these are
                        ' 0, 0.6 and so on up to 359.4, and the last slot, index 600, stays 0.
                        ReDim Me.ZA(dimensionArrays)
                        Incremento = 0
                        For i = 0 To dimensionArrays - 1
                            Me.ZA(i) = Incremento
                            Incremento = Incremento + (360 / dimensionArrays)
                        Next

                End Select

                ' Closing must follow loading. AjustarPrimerPunto may shift all points up to
                ' insert angle 0, and AjustarUltimoPunto then appends 360 if the data still ends
                ' short of it.
                Me.AjustarPrimerPunto()
                Me.AjustarUltimoPunto()

            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "clsGestorForma.Inicializacion")
                Throw ex

            End Try

        End Sub


        ''' <summary>
        ''' Loads each reading by TIPO_PUNTOS: R goes into R, A into Z, G into A, and any other code
        ''' into ZA. Angle fields are in hundredths of a degree. R, Z and A keep at least the slots
        ''' of dimension, or more when their reading is longer.
        ''' </summary>
        Private Sub InicializarForma(ByVal LecturasTrazador As ArrayList, ByVal dimension As Integer)

            Dim DatosTrazador As Array
            Dim Incremento As Double
            Dim i As Integer

            Try
                ' Readings are applied in list order, so a later reading with the same TIPO_PUNTOS
                ' replaces an earlier one.
                For Each LectAux As EvsaZa.ClassLibraryIndonet.EntidadesIndonet.clsLecturasTrazador In LecturasTrazador
                    With LectAux

                        '1- Separar datos y dimensionar array: DatosTrazador(N).
                        DatosTrazador = .PUNTOS_ORIGINALES.Split(";")

                        Select Case .TIPO_PUNTOS
                            Case "R"
                                ' ReDim without Preserve clears the array. It keeps at least
                                ' dimension + 1 slots and grows to the field count when the
                                ' reading is longer.
                                ReDim Me.R(Math.Max(dimension, DatosTrazador.Length - 1))

                                For i = 0 To DatosTrazador.Length - 1
                                    Me.R(i) = Val(DatosTrazador(i))
                                Next

                            Case "A"
                                ReDim Me.Z(Math.Max(dimension, DatosTrazador.Length - 1))

                                For i = 0 To DatosTrazador.Length - 1
                                    Me.Z(i) = Val(DatosTrazador(i))
                                Next


                            Case "G"
                                'ok Grados en grados enteros
                                ReDim Me.A(dimension)
                                ReDim Me.A(Math.Max(dimension, DatosTrazador.Length - 1))

                                For i = 0 To DatosTrazador.Length - 1
                                    Me.A(i) = Val(DatosTrazador(i)) / 100
                                Next


                            Case Else
                                ReDim Me.ZA(dimension)
                                ' ZA is sized to exactly the field count, so a reading with fewer
                                ' than dimension fields fails the length test below and is
                                ' replaced by even spacing.
                                ReDim Me.ZA(DatosTrazador.Length - 1)

                                For i = 0 To DatosTrazador.Length - 1
                                    Me.ZA(i) = Val(DatosTrazador(i)) / 100
                                Next
                        End Select
                    End With
                Next
                ' Without a G reading, the two-slot default from the constructor is replaced by
                ' even spacing of the received points. It gets one value per received point from 0
                ' in steps of 360 / received count. Example: 600 points give 0, 0.6, up to 359.4.
                If Me.A.Length < dimension Then
                    ReDim Me.A(dimension)

                    Incremento = 0
                    For i = 0 To Me.numeroPuntosRecibidos - 1
                        Me.A(i) = Incremento
                        Incremento += (360 / Me.numeroPuntosRecibidos)
                    Next
                End If
                ' Fallback for ZA: dimension angles from 0 in steps of 360 divided by dimension.
                ' For example, 600 gives 0, 0.6 and so on up to 359.4, and the extra slot at index
                ' dimension stays 0.
                If Me.ZA.Length < dimension Then
                    ReDim Me.ZA(dimension)

                    Incremento = 0
                    For i = 0 To dimension - 1
                        Me.ZA(i) = Incremento
                        Incremento += (360 / dimension)
                    Next
                End If
                ' ArrayList.Clone is shallow: the list is new, but its reading objects are the
                ' caller's, so PUNTOS_CALCULADOS written later shows up on them.
                Me.LecturasConPuntosCalculados = CType(LecturasTrazador.Clone(), ArrayList)

            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "clsGestorForma.InicializarForma")
                Throw ex

            End Try

        End Sub

        Public Sub TransformarDatos()

            Dim i As Integer

            Try
                ' More points than the target are sampled down by RecortarForma, which writes the
                ' readings itself, hence the early exit. Fewer points are filled in by
                ' InterpolarForma, and an equal count is written out unchanged. The arguments 0
                ' and an empty string only suit RecortarForma's Forma branch, which reads the
                ' loaded arrays.
                If Me.numeroPuntosRecibidos > Me.numeroPuntosDeseados Then
                    'optimizar
                    Me.RecortarForma(Me.numeroPuntosDeseados, 0, "")
                    Exit Sub
                ElseIf Me.numeroPuntosRecibidos < Me.numeroPuntosDeseados Then
                    'crear
                    Me.InterpolarForma(Me.numeroPuntosDeseados)
                End If

                ' R readings get R and A readings get Z, as when loading. G and any other code get
                ' A, so a reading that was loaded into ZA is answered from A.
                For Each LectAux As EvsaZa.ClassLibraryIndonet.EntidadesIndonet.clsLecturasTrazador In LecturasConPuntosCalculados

                    With LectAux

                        .PUNTOS_CALCULADOS = ""

                        Select Case .TIPO_PUNTOS
                            Case "R"
                                ' The bound Length - 2 writes every slot but the last, taken from
                                ' the array length rather than numeroPuntosRecibidos, so 601 slots
                                ' give 600 values.
                                For i = 0 To R.Length - 2
                                    .PUNTOS_CALCULADOS &= Me.R(i).ToString.Trim & ";"
                                Next

                            Case "A"
                                For i = 0 To Z.Length - 2
                                    .PUNTOS_CALCULADOS &= Me.Z(i).ToString.Trim & ";"
                                Next
                            Case Else
                                For i = 0 To A.Length - 2
                                    .PUNTOS_CALCULADOS &= Me.A(i).ToString.Trim & ";"
                                Next

                        End Select

                        ' Mid drops the trailing semicolon. If an array had only one slot, the
                        ' string is empty and Mid raises an error on the length of -1.
                        .PUNTOS_CALCULADOS = Mid(.PUNTOS_CALCULADOS, 1, .PUNTOS_CALCULADOS.Length - 1)
                    End With
                Next
            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "clsGestorForma.TransformarDatos")
                Throw ex

            End Try
        End Sub

        Public Function RecortarForma(ByVal NumPtsDeseados As Integer, ByVal NumPtsRecibidos As Integer, ByVal Puntos As String) As String

            Dim i As Integer
            Dim CambioPto As Single
            Dim SiguientePto As Single = 0.0
            Dim DatosTrazador As Array

            Try
                RecortarForma = ""
                ' Non-Forma data is resampled from the Puntos string and returned. Forma data is
                ' resampled from the arrays and written into the readings, leaving the return
                ' value empty.
                If Me.TipoDatos <> Enumeraciones.eTipoDatosTrazador.Forma Then
                    DatosTrazador = Puntos.Split(";")

                    ' Step between source positions. For example, 1000 received and 600 desired
                    ' give about 1.667, so output 1 sits two thirds of the way from field 1 to
                    ' field 2.
                    CambioPto = NumPtsRecibidos / NumPtsDeseados
                    Dim Inicio, final As Integer
                    Dim calculo_intermedio As Double = 0.0
                    For i = 0 To NumPtsDeseados - 1

                        ' Inicio and final are Integer, so both fields are rounded to whole
                        ' numbers before blending, and the blend is then truncated.
                        ' NumPtsRecibidos must exceed NumPtsDeseados so that the field after the
                        ' last position still lies inside Puntos.
                        Inicio = DatosTrazador(Int(SiguientePto))
                        final = DatosTrazador(Int(SiguientePto) + 1)
                        calculo_intermedio = Inicio + ((final - Inicio) * (SiguientePto - Int(SiguientePto)))
                        RecortarForma &= Int(calculo_intermedio).ToString.Trim & ";"
                        SiguientePto += CambioPto
                    Next
                    RecortarForma = Mid(RecortarForma, 1, RecortarForma.Length - 1)
                Else
                    Dim ptosR, ptosZ, ptosA As String

                    ' Forma picks the nearest stored point instead of blending. CInt rounds half
                    ' to even, so 1000 points to 600 take indices 0, 2, 3, 5, 7 and so on, and
                    ' 1200 to 600 take every second point.
                    CambioPto = Me.numeroPuntosRecibidos / NumPtsDeseados
                    'string que utilizaremos para reasignar puntos a cada objeto del array clases lecturas.
                    ptosR = ""
                    ptosZ = ""
                    ptosA = ""

                    For i = 0 To NumPtsDeseados - 1
                        ptosR &= Me.R(CInt(SiguientePto)).ToString.Trim & ";"
                        ptosZ &= Me.Z(CInt(SiguientePto)).ToString.Trim & ";"
                        ' Angles are cut to whole degrees here, while radii and heights keep their
                        ' decimals.
                        ptosA &= Math.Truncate(Me.A(CInt(SiguientePto))).ToString.Trim & ";"
                        SiguientePto += CambioPto
                    Next
                    ' Each reading gets its string by TIPO_PUNTOS, with G and any other code
                    ' taking the angles.
                    For Each LectAux As EvsaZa.ClassLibraryIndonet.EntidadesIndonet.clsLecturasTrazador In Me.LecturasConPuntosCalculados
                        With LectAux

                            Select Case .TIPO_PUNTOS
                                Case "R"
                                    .PUNTOS_CALCULADOS = Mid(ptosR, 1, ptosR.Length - 1)
                                Case "A"
                                    .PUNTOS_CALCULADOS = Mid(ptosZ, 1, ptosZ.Length - 1)
                                Case Else
                                    .PUNTOS_CALCULADOS = Mid(ptosA, 1, ptosA.Length - 1)
                            End Select
                        End With
                    Next
                End If

            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "Utilidades.RecortarForma")
                Throw ex

            End Try
        End Function

        Public Function RecortarAngulos(ByVal NumPtsDeseados As Integer) As String

            Dim i As Integer
            Dim CambioPto As Single
            Dim SiguientePto As Single = 0.0

            Dim dummy As String

            Try
                RecortarAngulos = ""
                dummy = ""

                'hay que cambiar puntos / conv
                CambioPto = 360 / NumPtsDeseados

                ' Angles go out in hundredths of a degree, truncated, and no instance state is
                ' used. 600 points give 0;60;120 up to about 35940, with the position accumulated
                ' in Single rather than computed from i.
                For i = 0 To NumPtsDeseados - 1
                    RecortarAngulos &= Math.Truncate(SiguientePto * 100).ToString.Trim & ";"
                    SiguientePto += CambioPto
                Next
                ' With NumPtsDeseados of zero or less the string stays empty, and Substring then
                ' raises ArgumentOutOfRangeException.
                RecortarAngulos = RecortarAngulos.Substring(0, RecortarAngulos.Length - 1)
            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "Utilidades.RecortarForma")
                Throw ex

            End Try

        End Function

        ''' <summary>
        ''' interpola puntos por defecto hasta llegar a numPtsDeseados. En el caso de alturas prima volumen y estima a igual densidad
        ''' </summary>
        ''' <param name="NumPtsDeseados"></param>
        ''' <remarks>
        ''' - se pasan los radios en grados enteros - en preraw
        ''' </remarks>
        Public Sub InterpolarForma(ByVal NumPtsDeseados As Integer)
            Dim delta As Double = 2.5
            Dim iNDX As Integer
            Dim i As Integer

            Try
                ' With no points, or already more than the target, nothing changes. The same test
                ' is repeated after AjustarPrimerPunto because that call adds up to two points.
                If Me.numeroPuntosRecibidos = 0 Then
                    Exit Sub
                End If

                If Me.numeroPuntosRecibidos > NumPtsDeseados Then
                    Exit Sub
                End If

                ' Inicializacion already closes the contour. Once A(0) is 0 and the last angle is
                ' 360, these two calls change nothing.
                Me.AjustarPrimerPunto()

                If Me.numeroPuntosRecibidos > NumPtsDeseados Then
                    Exit Sub
                End If

                Me.AjustarUltimoPunto()


                If Me.TipoDatos <> Enumeraciones.eTipoDatosTrazador.Angulos_Z Then
                    ' Each InterpolarSub pass inserts midpoints in gaps wider than delta degrees.
                    ' When a pass adds nothing, delta shrinks: 2.5, 2.0, 1.5, 1.0, 0.8, 0.6, 0.4,
                    ' then by tenths, until the target is reached or delta falls to zero.
                    While Me.numeroPuntosRecibidos < NumPtsDeseados And delta > 0.0
                        If Not InterpolarSub(delta, NumPtsDeseados) Then
                            If delta > 1 Then
                                delta -= 0.5
                            ElseIf delta > 0.5 Then
                                delta -= 0.2
                            Else
                                delta -= 0.1
                            End If
                        End If
                    End While

                    ' The midpoint passes leave uneven angles, so CrearFormaEquidistante resamples
                    ' the result onto steps of 360 divided by the count reached.
                    Me.numeroPuntosDeseados = NumPtsDeseados
                    Me.CrearFormaEquidistante()
                Else
                    ' Angulos_Z skips the midpoint passes, which work on radii, and interpolates
                    ' heights directly onto the equal angles in ZA.
                    Me.InterpolarAlturas()
                End If

                ' For Forma the readings, not DatosCalculados, carry the result, and
                ' TransformarDatos writes them after this returns.
                If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Then
                    Exit Sub
                End If

                ' Radios_R results go to DatosCalculados as radii and to GradosRadios as angles,
                ' each skipping the array's last slot.
                If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Radios_R Then
                    Me.DatosCalculados = ""

                    'oftalmo_conscva necesita radios en grados enteros
                    For iNDX = 0 To R.Length - 2
                        Me.DatosCalculados &= Me.R(iNDX).ToString.Trim & ";"
                    Next
                    Me.DatosCalculados = Mid(Me.DatosCalculados, 1, Me.DatosCalculados.Length - 1)

                    'ojo, los grados
                    Me.GradosRadios = ""
                    For iNDX = 0 To Me.A.Length - 2
                        ' Angles are truncated to whole degrees. With 600 points at 0.6-degree
                        ' steps, neighbouring values repeat: 0, 0, 1, 1, 2.
                        Me.GradosRadios &= Math.Truncate(Me.A(iNDX)).ToString.Trim & ";"
                    Next
                    Me.GradosRadios = Mid(Me.GradosRadios, 1, Me.GradosRadios.Length - 1)
                ElseIf Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Angulos_Z Then
                    ' Angulos_Z results go to DatosCalculados as heights and to GradosAlturas as
                    ' the equal angles of ZA in whole degrees, not the measured angles in A.
                    Me.DatosCalculados = ""
                    For i = 0 To Z.Length - 2
                        Me.DatosCalculados &= Me.Z(i).ToString.Trim & ";"
                    Next
                    Me.DatosCalculados = Mid(Me.DatosCalculados, 1, Me.DatosCalculados.Length - 1)

                    Me.GradosAlturas = ""
                    ' The loop bound comes from A while the values come from ZA, so ZA must have
                    ' at least A.Length - 1 slots.
                    For i = 0 To Me.A.Length - 2
                        Me.GradosAlturas &= Math.Truncate(Me.ZA(i)).ToString.Trim & ";"
                    Next
                    Me.GradosAlturas = Mid(Me.GradosAlturas, 1, Me.GradosAlturas.Length - 1)
                End If

            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "clsGestorForma.InterpolarForma")
                Throw ex

            End Try

        End Sub

        ''' <summary>
        ''' rellena punto(s) rápido antes de cerrar el ciclo
        ''' </summary>
        ''' <remarks>trabaja sobre formas</remarks>
        Private Sub AjustarPrimerPunto()
            Dim delta, x1, y1, x2, y2, m, b, xp, huecoA As Double
            Dim i As Integer

            Try
                ' A contour whose first angle is already within 2 degrees of 0 is left alone. Only
                ' a larger opening at the start gets a point inserted at 0.
                If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Radios_R Then
                    If Me.A(0) <= 2 Then
                        Exit Sub
                    End If
                End If
                ' Angulos_Z keeps its measured height angles in A, so its start is tested there
                ' as well.
                If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Angulos_Z Then
                    If Me.A(0) <= 2 Then
                        Exit Sub
                    End If
                End If

                ' Shifting up by one and then writing the closing value after the new last point
                ' needs numeroPuntosRecibidos + 2 slots. Preserve keeps the existing values, and
                ' ZA is not resized.
                If Me.A.Length < Me.numeroPuntosRecibidos + 2 Then
                    ReDim Preserve Me.A(Me.numeroPuntosRecibidos + 1)
                    ReDim Preserve Me.R(Me.numeroPuntosRecibidos + 1)
                    ReDim Preserve Me.Z(Me.numeroPuntosRecibidos + 1)
                End If

                'mover puntos
                For i = Me.numeroPuntosRecibidos To 1 Step -1
                    ' Points move from the top down so each value is copied before its slot is
                    ' overwritten, which frees slot 0 for the point at angle 0.
                    If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Radios_R Then
                        Me.R(i) = Me.R(i - 1)
                        Me.A(i) = Me.A(i - 1)
                    End If
                    If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Angulos_Z Then
                        Me.Z(i) = Me.Z(i - 1)
                        Me.A(i) = Me.A(i - 1)
                    End If
                Next
                ' The count now includes the freed slot 0. Index numeroPuntosRecibidos - 1 is the
                ' last real point, and index numeroPuntosRecibidos is the closing slot.
                Me.numeroPuntosRecibidos += 1

                If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Radios_R Then
                    ' The radius at 0 is where the chord between the first real point (slot 1) and
                    ' the last one crosses the x axis. Example: 20 at 10 degrees and 22 at 340
                    ' degrees give (19.70, 3.47) and (20.67, -7.52), and the line meets y = 0 at x
                    ' of about 20.0.
                    delta = Me.A(1) * Math.PI / 180D
                    x1 = Me.R(1) * Math.Cos(delta)
                    y1 = Me.R(1) * Math.Sin(delta)
                    delta = Me.A(Me.numeroPuntosRecibidos - 1) * Math.PI / 180D
                    x2 = Me.R(Me.numeroPuntosRecibidos - 1) * Math.Cos(delta)
                    y2 = Me.R(Me.numeroPuntosRecibidos - 1) * Math.Sin(delta)

                    ' When the two x values are closer than 0.0001, the slope is not computed and
                    ' x1 is taken as the crossing.
                    If Math.Abs(x2 - x1) < 0.0001 Then
                        xp = x1
                    Else
                        m = (y2 - y1) / (x2 - x1)
                        b = y1 - m * x1
                        xp = -b / m
                    End If

                    Me.R(0) = xp
                    ' The closing slot repeats the radius at 0, so the contour ends at 360 with
                    ' the value it starts with.
                    Me.R(CInt(Me.numeroPuntosRecibidos)) = Me.R(0)
                End If
                If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Angulos_Z Then
                    ' The height at 0 is a weighted mix of the first and last real heights, using
                    ' their angles in A. It is then repeated in the closing slot so the contour
                    ' starts and ends at the same height.
                    huecoA = Me.A(1) - (Me.A(Me.numeroPuntosRecibidos - 1) - 360)
                    ' Example: first point at 10 degrees with height 100, last at 340 with height
                    ' 130. The gap is 30, the weights are 2/3 and 1/3, and the height at 0 is 110,
                    ' nearer the closer point.
                    Me.Z(0) = (1 - Me.A(1) / huecoA) * Me.Z(1) + (1 - (360 - Me.A(Me.numeroPuntosRecibidos - 1)) / huecoA) * Me.Z(Me.numeroPuntosRecibidos - 1)
                    Me.Z(CInt(Me.numeroPuntosRecibidos)) = Me.Z(0)
                End If

                If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Radios_R Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Angulos_Z Then
                    ' Slot 0 and the closing slot get angles 0 and 360, so AjustarUltimoPunto
                    ' later finds the contour already closed.
                    Me.A(0) = 0
                    Me.A(CInt(Me.numeroPuntosRecibidos)) = 360
                End If

                ' The second increment counts the closing slot, so overall the count grows by two.
                ' For example, 598 points from 5 to 355 degrees become 600 points from 0 to 360.
                Me.numeroPuntosRecibidos += 1

            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "clsGestorForma.AjustarPrimerPunto")
                Throw ex

            End Try

        End Sub


        ''' <summary>
        ''' Rellena ulltimo punto hasta llegar a un angulo = 360
        ''' </summary>
        ''' <remarks>
        '''     - mantiene los mismos valores de Az y Z en la posición 360 y 0.
        '''     - todos los valores angulares serán enteros
        '''     - todos los radios se pasan en grados enteros a PreRaw (oftalmo_conscva necesita radios en grados enteros).
        ''' </remarks>
        Private Sub AjustarUltimoPunto()
            Try
                ' A last angle within 0.6 degree of 360 counts as already closed. Otherwise the
                ' slot after the last point takes point 0's radius or height with angle 360, and the count grows
                ' by one. Both branches test A, also for Angulos_Z.
                If Me.A(Me.numeroPuntosRecibidos - 1) < 359.4 Then
                    If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Radios_R Then
                        If Me.A(Me.numeroPuntosRecibidos - 1) < 359.4 Then
                            ' Slot 0 is the start of the contour, at or near 0 degrees, so its
                            ' radius is repeated at 360.
                            Me.R(Me.numeroPuntosRecibidos) = Me.R(0)
                            Me.A(Me.numeroPuntosRecibidos) = 360
                        End If
                    End If
                    If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Angulos_Z Then
                        If Me.A(Me.numeroPuntosRecibidos - 1) < 359.4 Then
                            Me.Z(Me.numeroPuntosRecibidos) = Me.Z(0)
                            Me.A(Me.numeroPuntosRecibidos) = 360
                        End If
                    End If
                    Me.numeroPuntosRecibidos += 1
                End If

            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "clsGestorForma.AjustarUltimoPunto")
                Throw ex

            End Try

        End Sub

        ''' <summary>
        ''' Se intenta ajustar a numPtsDeseados interpolando puntos en los valores que superen el cambio indicado por deltaudis de grados
        ''' </summary>
        ''' <param name="delta">incremento máximo de grados a alcanzar.</param>
        ''' <param name="NumPtsDeseados">numero de puntos que debe tener la forma reconstruida.</param>
        ''' <remarks>llamado por clsGestorForma.InterpolarForma()</remarks>
        ''' <returns>indica la voluntad de crear la forma.</returns>
        Private Function InterpolarSub(ByVal delta As Double, ByVal NumPtsDeseados As Integer) As Boolean
            Dim dummy As Double
            Dim i As Integer = 1
            ' The candidate arrays come from the default constructor, with 601 slots each. The
            ' loop writes below index NumPtsDeseados, so a target above 601 does not fit.
            Dim GForNew As New clsGestorForma
            Dim xm, ym, xa, ya, xp, yp, AngP, DeltaA As Double

            Try
                With GForNew
                    If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Radios_R Then
                        .R(0) = Me.R(0)
                        .A(0) = Me.A(0)
                    End If
                    If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Angulos_Z Then
                        .Z(0) = Me.Z(0)
                    End If
                    ' Point 0 is copied unchanged, so the start of the contour never moves.
                    .numeroPuntosRecibidos = 1
                End With

                While (i < Me.numeroPuntosRecibidos) And GForNew.numeroPuntosRecibidos < NumPtsDeseados

                    ' A midpoint is inserted only when the gap exceeds delta and there is room for
                    ' it plus every original point still to come. Originals are therefore never
                    ' dropped, and midpoints are added from the start of the contour first.
                    If (Math.Abs(Me.A(i) - Me.A(i - 1)) > (delta)) And (GForNew.numeroPuntosRecibidos + (Me.numeroPuntosRecibidos - i) < NumPtsDeseados) Then
                        'PONER EL PUNTO MEDIO ENTRE DOS PUNTOS ORIGINALES, EN EL ARRAY NUEVO
                        dummy = Me.A(i) * Math.PI / 180D
                        xa = Me.R(i) * Math.Cos(dummy)
                        ya = Me.R(i) * Math.Sin(dummy)

                        dummy = Me.A(i - 1) * Math.PI / 180D
                        xm = Me.R(i - 1) * Math.Cos(dummy)
                        ym = Me.R(i - 1) * Math.Sin(dummy)

                        ' The midpoint is taken on the straight chord, then turned back to polar
                        ' form. Example: radius 20 at 0 and 10 degrees gives (20, 0) and (19.70,
                        ' 3.47). The midpoint (19.85, 1.74) lies at 5 degrees with a radius of
                        ' about 19.92, slightly inside both.
                        xp = (xa + xm) / 2.0
                        yp = (ya + ym) / 2.0

                        AngP = Math.Atan2(yp, xp)

                        'Calcular un nuevo radio (en funcion del antiguo y del nuevo punto)

                        If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Radios_R Then
                            ' The radius is recovered as x / cos or, when the cosine is near zero,
                            ' y / sin. Both give the distance of the midpoint from the origin.
                            If Math.Abs(Math.Cos(AngP)) > 0.001 Then
                                GForNew.R(CInt(GForNew.numeroPuntosRecibidos)) = xp / Math.Cos(AngP)
                            Else
                                GForNew.R(CInt(GForNew.numeroPuntosRecibidos)) = yp / Math.Sin(AngP)
                            End If
                        End If

                        'Calculamos la altura del punto intermedio
                        If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Angulos_Z Then
                            dummy = AngP * 180.0 / Math.PI
                            DeltaA = Me.A(i) - Me.A(i - 1)
                            ' Height is blended linearly by angle, and the two weights add to 1.
                            ' Example: at 5 degrees, between points at 0 and 10, each neighbour
                            ' weighs 0.5.
                            GForNew.Z(CInt(GForNew.numeroPuntosRecibidos)) = (1 - (Me.A(i) - dummy) / DeltaA) * Me.Z(i) + (1 - (dummy - Me.A(i - 1)) / DeltaA) * Me.Z(i - 1)
                        End If

                        AngP = AngP * 180.0 / Math.PI
                        ' Atan2 gives -180 to 180 degrees after conversion, so negative angles get
                        ' 360 added to stay in the 0 to 360 range of A.
                        If AngP < 0 Then
                            AngP += 360
                        End If

                        If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Radios_R Then
                            GForNew.A(CInt(GForNew.numeroPuntosRecibidos)) = AngP
                        End If

                        GForNew.numeroPuntosRecibidos += 1


                        'pasamos los datos que teniamos de i a la posición GForNew.numeroPuntosRecibidos

                        If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Radios_R Then
                            ' The original point i follows its midpoint, keeping the angles in
                            ' order.
                            GForNew.R(CInt(GForNew.numeroPuntosRecibidos)) = Me.R(i)
                            GForNew.A(CInt(GForNew.numeroPuntosRecibidos)) = Me.A(i)
                        End If
                        If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Angulos_Z Then
                            GForNew.Z(CInt(GForNew.numeroPuntosRecibidos)) = Me.Z(i)
                        End If
                        GForNew.numeroPuntosRecibidos += 1
                    Else
                        If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Radios_R Then
                            GForNew.R(CInt(GForNew.numeroPuntosRecibidos)) = Me.R(i)
                            GForNew.A(CInt(GForNew.numeroPuntosRecibidos)) = Me.A(i)
                        End If
                        If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Angulos_Z Then
                            GForNew.Z(CInt(GForNew.numeroPuntosRecibidos)) = Me.Z(i)
                        End If
                        GForNew.numeroPuntosRecibidos += 1
                    End If
                    i += 1
                End While

                ' An unchanged count means no gap exceeded delta with room left. Returning False
                ' makes InterpolarForma lower delta.
                If Me.numeroPuntosRecibidos = GForNew.numeroPuntosRecibidos Then
                    Return False 'no hay punto nuevos
                End If

                'pasar los valores a la forma que se esta trabajando
                For i = 0 To GForNew.numeroPuntosRecibidos
                    If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Radios_R Then
                        Me.R(i) = GForNew.R(i)
                        Me.A(i) = GForNew.A(i)
                    End If
                    If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Angulos_Z Then
                        Me.Z(i) = GForNew.Z(i)
                    End If
                Next
                ' The copy-back above writes slots 0 through the new count inclusive, so this
                ' instance's arrays need one slot past it. The new count makes the next pass
                ' compare the new neighbours.
                Me.numeroPuntosRecibidos = GForNew.numeroPuntosRecibidos
                Return True

            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "clsGestorForma.InterpolarSub")
                Throw ex

            End Try

        End Function

        ''' <summary>
        ''' With bSinRedim True, the temporary shape is sized to the current count and the target
        ''' becomes that count. The resampling then keeps the number of points and only evens out
        ''' the angles.
        ''' </summary>
        Public Sub LlamaCreaFormaEquidistante(ByVal bSinRedim As Boolean)
            Me.CrearFormaEquidistante(bSinRedim)
        End Sub

        Public Function DevuelveAngulos() As String
            DevuelveAngulos = ""
            Dim i As Integer
            ' Every slot but the last is joined with semicolons, using the array length rather
            ' than numeroPuntosRecibidos. A one-slot array gives an empty string, and Substring
            ' then raises an error.
            For i = 0 To A.Count - 2
                DevuelveAngulos &= A(i).ToString.Trim & ";"
            Next
            DevuelveAngulos = DevuelveAngulos.Substring(0, DevuelveAngulos.Length - 1)
        End Function

        Public Function DevuelveRadios() As String
            DevuelveRadios = ""
            Dim i As Integer
            ' Same rule as DevuelveAngulos, applied to R.
            For i = 0 To R.Count - 2
                DevuelveRadios &= R(i).ToString.Trim & ";"
            Next
            DevuelveRadios = DevuelveRadios.Substring(0, DevuelveRadios.Length - 1)
        End Function

        Public Function DevuelveAlturas() As String
            DevuelveAlturas = ""
            Dim i As Integer
            ' Same rule as DevuelveAngulos, applied to Z.
            For i = 0 To Z.Count - 2
                DevuelveAlturas &= Z(i).ToString.Trim & ";"
            Next
            DevuelveAlturas = DevuelveAlturas.Substring(0, DevuelveAlturas.Length - 1)
        End Function


        ''' <summary>
        ''' Genera una forma en la que los radios distan lo máximo posible
        ''' </summary>
        ''' <remarks>
        ''' - siempre genera los radios desde las mimas posiciones angulares
        ''' - conecta seleccionando puntos del arreglo original hasta completar el número de puntos deseados utilizando normalmente 
        ''' todos los puntos del arreglo 
        ''' - en el caso de que no se hayan completado todos los puntos, interpola rellenándolos sin llegar al ángulo de cambio desde
        ''' el que se utilizan los puntos originales.
        ''' </remarks>
        Private Sub CrearFormaEquidistante(Optional ByVal bSinRedim As Boolean = False)

            Dim namp, W, CambioPtoR, Sa, d, Do_ As Double
            Dim Formatmp As clsGestorForma
            Dim j As Integer
            ' The step comes from the current count, so with 600 points the new angles are 0.6
            ' degrees apart.
            CambioPtoR = 360 / Me.numeroPuntosRecibidos

            'crear una nueva Forma, transformar formaAux En aquella
            If Not bSinRedim Then
                ' The default temporary has 601 slots, enough for targets up to 601. With
                ' bSinRedim, the temporary matches the current count and the target is set to it.
                Formatmp = New clsGestorForma
            Else
                Formatmp = New clsGestorForma(True, Me.numeroPuntosRecibidos)
                Me.numeroPuntosDeseados = Me.numeroPuntosRecibidos
            End If

            Try
                'es cerrada
                If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Radios_R Then
                    ' The value at angle 0 is blended from the last and first points by their
                    ' angular gaps to 360 and 0. Example: last point at 358 and first at 1 give
                    ' gaps 2 and 1, normalized to 2/3 and 1/3, so the first point, being closer,
                    ' weighs 2/3.
                    Sa = 360 - Me.A(Me.numeroPuntosRecibidos - 1)
                    Do_ = Me.A(0)
                End If
                If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Angulos_Z Then
                    Sa = 360 - Me.ZA(Me.numeroPuntosRecibidos - 1)
                    Do_ = Me.ZA(0)
                End If
                W = Sa + Do_

                ' For radii after AjustarPrimerPunto, the first angle is 0 and the last 360, so
                ' both gaps and W are 0 and each end weighs 0.5. Both ends hold the same value, so
                ' the start is unchanged.
                If W <> 0 Then
                    'W = 1 en radios ya que A(0) = 0, A(Me.numeroPuntosRecibidos -1)= 360
                    Sa = Sa / W
                    Do_ = Do_ / W
                Else
                    Sa = 0.5
                    Do_ = 0.5
                End If

                'ojo, seran rantos o antiguos dependiendo de delta (hay creados o no)


                If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Radios_R Then
                    Formatmp.R(0) = (Me.R(Me.numeroPuntosRecibidos - 1) * (1 - Sa) + Me.R(0) * (1 - Do_))
                    Formatmp.A(0) = 0
                End If
                If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Angulos_Z Then
                    Formatmp.Z(0) = (Me.Z(Me.numeroPuntosRecibidos - 1) * (1 - Sa) + Me.Z(0) * (1 - Do_))
                    Formatmp.ZA(0) = 0
                End If


                ' Slot 0 is already filled, so output angles start one step in. With the count
                ' equal to the target they run up to 360 minus one step.
                namp = CambioPtoR
                Formatmp.numeroPuntosRecibidos = 1
                j = 2
                ' The loop stops after 360 degrees or once the temporary holds the target count.
                While (namp <= 360) And (Formatmp.numeroPuntosRecibidos < Me.numeroPuntosDeseados)
                    ' j steps back by one each round, never below 1, then scans forward to the
                    ' first original angle not below namp, so that j - 1 and j bracket namp.
                    If j > 1 Then
                        j -= 1
                    End If
                    If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Radios_R Then
                        While (namp > Me.A(j)) And (j < Me.numeroPuntosRecibidos) 'Buscar dentro original()
                            j += 1
                        End While
                    End If
                    If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Angulos_Z Then
                        While (namp > Me.ZA(j)) And (j < Me.numeroPuntosRecibidos) 'Buscar dentro original()
                            j += 1
                        End While
                    End If
                    If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Radios_R Then
                        Sa = namp - Me.A(j - 1)
                        Do_ = Me.A(j) - namp
                        d = Me.A(j) - Me.A(j - 1)
                    End If
                    If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Angulos_Z Then
                        Sa = namp - Me.ZA(j - 1)
                        Do_ = Me.ZA(j) - namp
                        d = Me.ZA(j) - Me.ZA(j - 1)
                    End If
                    ' Sa and Do_ become the fractions of the bracket on each side and add to 1, so
                    ' the blend below is linear. Example: a bracket from 10 to 12 degrees with
                    ' namp 10.5 gives Sa 0.25 and Do_ 0.75, weighting the lower point 0.75. Two
                    ' originals at the same angle make d zero, and the weights become infinite or
                    ' NaN rather than raising an error.
                    Sa /= d
                    Do_ /= d
                    If Formatmp.numeroPuntosRecibidos < Me.numeroPuntosDeseados Then
                        ' Once j reaches the target, the nearest lower original is copied instead
                        ' of blended.
                        If j < Me.numeroPuntosDeseados Then
                            'interpola
                            If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Radios_R Then
                                Formatmp.R(CInt(Formatmp.numeroPuntosRecibidos)) = Me.R(j - 1) * (1 - Sa) + Me.R(j) * (1 - Do_)
                            End If
                            If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Angulos_Z Then
                                Formatmp.Z(CInt(Formatmp.numeroPuntosRecibidos)) = Me.Z(j - 1) * (1 - Sa) + Me.Z(j) * (1 - Do_)
                            End If
                        Else
                            'copiar radios. ahora posible porque están en grados enteros (es pre_raw) y se puede repetir
                            If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Radios_R Then
                                Formatmp.R(CInt(Formatmp.numeroPuntosRecibidos)) = Me.R(j - 1) 'copia
                            End If
                            If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Angulos_Z Then
                                Formatmp.Z(CInt(Formatmp.numeroPuntosRecibidos)) = Me.Z(j - 1) 'copia
                            End If
                        End If
                        If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Radios_R Then
                            ' The stored angle is always namp itself, giving equal spacing
                            ' whatever the angles of the originals.
                            Formatmp.A(CInt(Formatmp.numeroPuntosRecibidos)) = namp 'siempre ang equidistantes
                        End If

                        If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Angulos_Z Then
                            Formatmp.ZA(CInt(Formatmp.numeroPuntosRecibidos)) = namp 'siempre ang equidistantes

                        End If
                    End If
                    ' The count advances every round, so the temporary fills one slot per step.
                    Formatmp.numeroPuntosRecibidos += 1 'bug solucionado de los radios
                    namp += CambioPtoR
                End While

                'solo pasar los datos, se ha comprobado que es la misma forma, solo distintos angulos y puntos
                For j = 0 To Formatmp.numeroPuntosRecibidos - 1
                    ' Copying back truncates radii to whole units and, for Forma, angles to whole
                    ' degrees, while Radios_R keeps fractional angles. For Forma only R and A are
                    ' rewritten, so Z keeps its values from before resampling.
                    If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Or Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Radios_R Then
                        Me.R(j) = Math.Truncate(Formatmp.R(j))

                        If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Forma Then
                            Me.A(j) = Math.Truncate(Formatmp.A(j))
                        ElseIf Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Radios_R Then
                            Me.A(j) = Formatmp.A(j)
                        End If

                    End If

                    If Me.TipoDatos = Enumeraciones.eTipoDatosTrazador.Angulos_Z Then
                        Me.Z(j) = Math.Truncate(Formatmp.Z(j))
                        Me.ZA(j) = Math.Truncate(Formatmp.ZA(j))
                    End If
                Next

                ' The count now equals the number of equal-angle points produced.
                Me.numeroPuntosRecibidos = Formatmp.numeroPuntosRecibidos


            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "clsGestorForma.CrearFormaEquidistante")
                Throw ex

            End Try

        End Sub

        'sólo para alturas
        Private Sub InterpolarAlturas()

            Dim CambioPtoA As Single
            Dim deltaA, fracA, fracZA As Double
            Dim formatmp As New clsGestorForma
            Dim m, n, i As Integer

            Try
                'Redimensionar los arrays a numPtosDeseados. Genera los arrays ZA: Me.ZA(numPtosDeseados)
                ZA = Nothing
                ' ZA is always rebuilt with numeroPuntosDeseados + 1 angles from 0 in equal
                ' Single-precision steps. 600 gives 0, 0.6 and so on, ending near 360 at index
                ' 600.
                If ZA Is Nothing Then
                    ReDim ZA(Me.numeroPuntosDeseados)
                    CambioPtoA = 360 / Me.numeroPuntosDeseados
                    ZA(0) = 0
                    For i = 1 To Me.numeroPuntosDeseados
                        ZA(i) = ZA(i - 1) + CambioPtoA
                    Next
                End If
                'Redimensionar el array Z: Me.Z(NumPTosDeseados)

                deltaA = Me.A(0) - Me.A(Me.numeroPuntosRecibidos - 1)
                ' The height at output angle 0 blends the first and last measured points by their
                ' angles. After closing, A(0) is 0 and the last angle is 360, so deltaA is -360,
                ' the weights are 0 and 1, and Z(0) passes through unchanged.
                fracA = Me.A(0)
                fracZA = -Me.A(Me.numeroPuntosRecibidos - 1)

                If deltaA <> 0 Then
                    fracA = Math.Abs(fracA / deltaA)
                    fracZA = Math.Abs(fracZA / deltaA)
                Else
                    fracA = 0.5
                    fracZA = 0.5
                End If

                formatmp.Z(0) = Me.Z(0) * (1 - fracA) + Me.Z(Me.numeroPuntosRecibidos - 2) * (1 - fracZA)
                formatmp.numeroPuntosRecibidos = 1
                m = 1
                n = 0
                ' n walks the output angles in ZA, and m walks the measured segment from A(m - 1)
                ' to A(m). Each round either fills output n from that segment or moves on to the
                ' next segment.
                While formatmp.numeroPuntosRecibidos < Me.numeroPuntosDeseados
                    n += 1

                    ' Example: a segment from 10 to 12 degrees and an output angle of 10.5 give
                    ' weight 0.75 on Z(m - 1) and 0.25 on Z(m).
                    If (Me.ZA(n) < Me.A(m)) And (n < Me.ZA.Length) Then
                        deltaA = Me.A(m) - Me.A(m - 1)
                        fracA = Me.A(m) - Me.ZA(n)
                        fracZA = ZA(n) - Me.A(m - 1)

                        If deltaA <> 0 Then
                            fracA = Math.Abs(fracA / deltaA)
                            fracZA = Math.Abs(fracZA / deltaA)
                        Else
                            fracA = 0.5
                            fracZA = 0.5
                        End If

                        formatmp.Z(n) = Me.Z(m - 1) * fracA + Me.Z(m) * fracZA
                        formatmp.numeroPuntosRecibidos += 1
                    Else
                        ' The segment ends before ZA(n), so m advances and n is undone, retrying
                        ' the same output angle against the next segment.
                        m += 1
                        n -= 1
                    End If
                End While

                ' Heights are truncated to whole units. formatmp comes from the default
                ' constructor with 601 slots, and this loop reads index numeroPuntosDeseados, so
                ' the target must not exceed 600.
                For m = 0 To formatmp.numeroPuntosRecibidos
                    Me.Z(m) = Math.Truncate(formatmp.Z(m))
                Next

                ' The count becomes the target, since the loop only ends once formatmp reaches
                ' numeroPuntosDeseados.
                Me.numeroPuntosRecibidos = formatmp.numeroPuntosRecibidos

            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "clsGestorForma.InterpolarAlturas")
                Throw ex

            End Try

        End Sub


    End Class
End Namespace
