' Reads and writes keys of one INI file through the ANSI kernel32 profile functions, and uses them
' to persist the state of WinForms controls. Saving walks a container's controls recursively and
' writes each tagged control's value under a section named by its parent's Tag; grids are stored
' as a row count plus one key per row. Loading parses the file text line by line and carries the
' current section along. Before that, it binds every grid to a new string table in the supplied
' DataSet so that row keys can append rows.
Imports System
Imports System.Text
Imports System.Runtime.InteropServices
Public Class IniFile
    Dim strFilename As String
    ''' <summary>
    ''' Buffer size for GetString; a longer stored value comes back cut to fit it.
    ''' </summary>
    Const MaxLenString As Integer = 1024
    Private Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" _
       (ByVal lpApplicationName As String, ByVal lpKeyName As String, _
        ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder, _
        ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Private Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" _
      (ByVal lpApplicationName As String, ByVal lpKeyName As String, _
        ByVal lpString As String, ByVal lpFileName As String) As Integer
    Private Declare Function GetPrivateProfileInt Lib "kernel32" Alias "GetPrivateProfileIntA" _
     (ByVal lpApplicationName As String, ByVal lpKeyName As String, _
      ByVal nDefault As Integer, ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' Second binding of WritePrivateProfileStringA with Integer parameters, so zeros pass as null
    ''' pointers; with section, key and value all null the API flushes its cached copy of the file.
    ''' </summary>
    Private Declare Function FlushPrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" _
      (ByVal lpApplicationName As Integer, ByVal lpKeyName As Integer, _
       ByVal lpString As Integer, ByVal lpFileName As String) As Integer



    Public Sub New(ByVal Filename As String)
        strFilename = Filename
    End Sub

    Public ReadOnly Property FileName() As String
        Get
            Return strFilename
        End Get
    End Property


    Public Function GetString(ByVal Section As String, ByVal Key As String, ByVal [Default] As String) As String
        Dim Ret As New StringBuilder(MaxLenString)
        Dim intCar As Integer
        Dim strValor As String

        strValor = ""

        ' The API returns the number of characters copied, without the terminator, and copies
        ' Default when the key is absent; Left keeps exactly those characters.
        intCar = GetPrivateProfileString(Section, Key, [Default], Ret, Ret.Capacity, strFilename)
        If intCar > 0 Then
            strValor = Left(Ret.ToString, intCar)
        End If
        Ret = Nothing
        Return strValor
    End Function

    Public Function GetInteger(ByVal Section As String, ByVal Key As String, _
        ByVal [Default] As Integer) As Integer
        Return GetPrivateProfileInt(Section, Key, [Default], strFilename)
    End Function

    Public Function GetBoolean(ByVal Section As String, ByVal Key As String, _
            ByVal [Default] As Boolean) As Boolean
        Return GetPrivateProfileInt(Section, Key, CInt([Default]), strFilename) <> 0
    End Function

    Public Sub WriteString(ByVal Section As String, ByVal Key As String, ByVal Value As String)
        WritePrivateProfileString(Section, Key, Value, strFilename)
        ' Flushing after each write puts the change on disk, which CargarConfig needs because it
        ' reads the file as plain text.
        Flush()
    End Sub

    Public Sub WriteInteger(ByVal Section As String, ByVal Key As String, _
        ByVal Value As Integer)
        WriteString(Section, Key, CStr(Value))
        Flush()
    End Sub

    Public Sub WriteBoolean(ByVal Section As String, ByVal Key As String, _
            ByVal Value As Boolean)
        ' True is stored as "-1" and False as "0", unlike GuardarConfig, which writes S or N.
        WriteString(Section, Key, CStr(CInt(Value)))
        Flush()
    End Sub

    Private Sub Flush()
        FlushPrivateProfileString(0, 0, 0, strFilename)
    End Sub
    ''' <summary>
    ''' GuardarConfig calls this for tagged controls of types it does not handle; the base version
    ''' writes nothing and returns False.
    ''' </summary>
    Public Overridable Function GuardarConfigOthers(ByVal contenedor As Object, ByVal c As Control) As Boolean

    End Function

    Public Function GuardarConfig(ByVal contenedor As Object) As Boolean

        Dim ControlCaja As CheckBox = Nothing
        Dim controlCombo As ComboBox = Nothing
        Dim ControlCaja2 As TextBox = Nothing
        Dim contlist As ListBox = Nothing
        Dim contredio As RadioButton = Nothing
        Dim contGrid2 As DataGridView = Nothing
        Dim exito As Boolean = False
        Dim cadValoresGrid, cadenita As String

        For Each c As Control In contenedor.Controls

            Try
                ' An untagged control is skipped together with its children, because Continue For
                ' also bypasses the recursion at the end of the loop; if the Tag cannot be read,
                ' the message is shown and the control is still processed.
                If Trim(c.Tag) = "" Then
                    Continue For
                End If
            Catch excp As Exception
                MsgBox(excp.Message)
            End Try

            If TypeOf c Is CheckBox Then
                ControlCaja = c
                ' The section is the container's Tag, and "" & turns a missing Tag into an empty
                ' name; check states are written as S or N.
                Me.WriteString("" & contenedor.tag, ControlCaja.Tag, IIf(ControlCaja.Checked = True, "S", "N"))
            ElseIf TypeOf c Is ComboBox Then
                controlCombo = c
                Me.WriteString("" & contenedor.tag, controlCombo.Tag, controlCombo.Text)
            ElseIf TypeOf c Is TextBox Then
                ControlCaja2 = c
                Me.WriteString("" & contenedor.tag, ControlCaja2.Tag, ControlCaja2.Text)
            ElseIf TypeOf c Is DataGridView Then
                contGrid2 = c
                ' One row is subtracted, matching the last row that the loop below leaves out;
                ' with three data rows plus the new-row line, num is 3.
                Me.WriteString("" & contenedor.tag, "num", contGrid2.Rows.Count - 1)
                For Each DRow As DataGridViewRow In contGrid2.Rows
                    cadValoresGrid = ""

                    For Each dcol As DataGridViewColumn In contGrid2.Columns

                        ' Cells are joined with ; in column order; loading splits on ; again, so a
                        ' cell holding ; comes back as extra fields.
                        cadValoresGrid = cadValoresGrid & DRow.Cells(dcol.Name).Value & ";"
                    Next
                    If cadValoresGrid <> "" Then
                        'eliminamos el ultimo ;
                        cadValoresGrid = Left(cadValoresGrid, cadValoresGrid.Length - 1)
                    End If
                    ' The key is the grid's Tag plus the 1-based row number, so Tag LIN and row
                    ' index 0 give LIN1; the row at index Count-1 is never written.
                    If (DRow.Index + 1) < contGrid2.Rows.Count Then
                        'hay mas filas
                        Me.WriteString("" & contenedor.tag, contGrid2.Tag & (DRow.Index + 1), cadValoresGrid)
                    End If
                Next

            ElseIf TypeOf c Is ListBox Then

                cadenita = ""
                contlist = c
                For Each element In contlist.Items
                    ' Each item is followed by the ##;## separator, the last item included;
                    ' loading splits on it and drops blank pieces.
                    cadenita = cadenita & "" & element.ToString & "##;##"
                Next
                Me.WriteString("" & contenedor.tag, c.Tag, cadenita)
            ElseIf TypeOf c Is RadioButton Then
                contredio = c
                Me.WriteString("" & contenedor.tag, contredio.Tag, IIf(contredio.Checked = True, "S", "N"))
            Else
                Me.GuardarConfigOthers(contenedor, c)
            End If

            Try
                ' Children are saved with the child as container, so their section is the child's
                ' Tag rather than this container's.
                If c.Controls.Count > 0 Then
                    Me.GuardarConfig(c)
                End If
            Catch excp As Exception
                MsgBox(excp.Message)
            End Try
        Next
        Return exito
    End Function

    ''' <summary>
    ''' For every grid in the tree, adds a table named after the grid with one string column per
    ''' grid column, then binds the grid to that table. Errors, such as a table name already in the
    ''' DataSet, are swallowed and also skip that control's children.
    ''' </summary>
    Private Sub PrepararGrids(ByVal UnContenedor As Object, ByVal unDataSet As DataSet)
        Dim contGrid As DataGridView


        For Each conto As Control In UnContenedor.Controls
            Try
                If TypeOf conto Is DataGridView Then
                    'es un grid
                    contGrid = conto
                    'creamos una tabla data
                    unDataSet.Tables.Add(conto.Name)
                    'añadimos las columnas
                    For Each dcol As DataGridViewColumn In contGrid.Columns
                        unDataSet.Tables(conto.Name).Columns.Add(dcol.Name, Type.GetType("System.String"))
                    Next
                    'limpiamos las columnas del grid
                    contGrid.Columns.Clear()
                    'añadimos al grid la fuente
                    contGrid.DataSource = unDataSet.Tables(conto.Name)
                End If

                If conto.Controls.Count > 0 Then
                    Me.PrepararGrids(conto, unDataSet)
                End If
            Catch excp As Exception
                'nada

            End Try
        Next

    End Sub
    Public Sub CargarConfig(ByVal UnContenedor As Object, ByVal unDataSet As DataSet)
        Dim cadena As String
        Dim vectorDatos() As String
        Dim Seccion As String = ""

        ' With no file, nothing is loaded and the grids are not bound to tables.
        If Not My.Computer.FileSystem.FileExists(strFilename) Then
            Exit Sub
        End If
        cadena = My.Computer.FileSystem.ReadAllText(strFilename, System.Text.Encoding.Default)

        ' Line ends are unified to CR: CRLF becomes CR CR and then one CR; a blank line still
        ' leaves an empty entry, which assigns nothing.
        cadena = Replace(cadena, vbLf, vbCr)
        cadena = Replace(cadena, vbCr & vbCr, vbCr)

        vectorDatos = Split(cadena, vbCr)

        ' Tables must exist before the entries are applied, because grid row keys add rows to the
        ' table named after each grid.
        Me.PrepararGrids(UnContenedor, unDataSet)

        For Each elemento In vectorDatos
            ProcesarEntrada(Seccion, elemento, UnContenedor, unDataSet)
        Next
    End Sub

    Private Function ProcesarEntrada(ByRef Seccion As String, ByVal Entrada As String, ByVal contenedor As Object, ByVal unDataSet As DataSet) As Boolean

        Dim vect() As String
        Dim Etiqueta, valor As String
        Dim encontrado As Boolean = False


        ' Only the first = splits the line, so NOMBRE=a=b gives the key NOMBRE and the value a=b.
        vect = Split(Entrada, "=", 2)

        'ver si es una seccion
        Etiqueta = UCase(Trim(vect(0)))

        If Left(Etiqueta, 1) = "[" Then
            ' A header loses its first and last characters, so [Panel1] sets the section to
            ' PANEL1; the header has no =, so nothing is assigned for that line.
            Seccion = UCase(Mid(Etiqueta, 2, Etiqueta.Length - 2))
        End If

        If vect.Length > 1 Then
            ' Keys found before any header cause [Main] to be prepended to the file once; after
            ' that, the section is MAIN for the rest of the pass.
            If Seccion = "" Then
                Me.CrearSeccionMain()
                Seccion = UCase("Main")
            End If
            valor = Trim(vect(1))
            AsignarEntrada(Seccion, Etiqueta, valor, contenedor, unDataSet)
        End If

        Return encontrado

    End Function
    ''' <summary>
    ''' The rewrite uses the system code page, the same one the profile API uses.
    ''' </summary>
    Private Sub CrearSeccionMain()
        Dim cad As String

        cad = My.Computer.FileSystem.ReadAllText(strFilename, System.Text.Encoding.Default)
        ' Prepending puts every key above the first header into [Main] for later reads; the pass
        ' in progress keeps using the lines read before this rewrite.
        cad = "[Main]" & vbCrLf & cad
        My.Computer.FileSystem.WriteAllText(strFilename, cad, False, System.Text.Encoding.Default)
    End Sub
    ''' <summary>
    ''' Removes every digit, so LIN12 becomes LIN and L1N2 becomes LN; the result matches a grid row
    ''' key to the grid's Tag.
    ''' </summary>
    Private Function SoloTexto(ByVal Dato As String) As String
        Dim caresult As String
        Dim i As Integer

        caresult = Dato
        For i = 0 To 9
            caresult = Replace(caresult, "" & i, "")
        Next

        Return caresult
    End Function
    ''' <summary>
    ''' AsignarEntrada calls this when a control's Tag matches the key but its type is not handled;
    ''' the base version returns False.
    ''' </summary>
    Public Overridable Function AsignarEntradaOthers(ByVal c As Control, ByVal Valor As String) As Boolean

    End Function
    Private Function AsignarEntrada(ByRef Seccion As String, ByVal Etiqueta As String, _
                    ByVal Valor As String, ByVal contenedor As Object, ByVal unDataSet As DataSet) As Boolean
        Dim encontrado As Boolean = False
        Dim control As CheckBox = Nothing
        Dim controlcombo As ComboBox = Nothing
        Dim contGRID As DataGridView
        Dim vectorDatos() As String
        Dim controlList As ListBox = Nothing
        Dim controlTexto As TextBox = Nothing


        ' A control is assigned only when its direct container's Tag equals the section, which
        ' mirrors how GuardarConfig names sections.
        Dim cadseccion As String = UCase(contenedor.tag)
        Dim cadEtiqueta As String = ""

        Dim contRBut As RadioButton = Nothing

        For Each c As Control In contenedor.Controls
            'comparar la seccion
            cadEtiqueta = UCase(c.Tag)

            If Seccion = "" Or cadseccion = Seccion Then
                If cadEtiqueta = Etiqueta Then
                    'se trata de un control CheckBox
                    If TypeOf c Is CheckBox Then
                        control = c
                        ' Only the exact strings S, Y and TRUE check the box; s, N or any other
                        ' text unchecks it.
                        control.Checked = (Valor = "S" Or Valor = "Y" Or Valor = "TRUE")
                    ElseIf TypeOf c Is ComboBox Then
                        controlcombo = c
                        controlcombo.Text = Valor
                    ElseIf TypeOf c Is TextBox Then
                        controlTexto = c
                        controlTexto.Text = Valor
                    ElseIf TypeOf c Is RadioButton Then
                        contRBut = c
                        contRBut.Checked = (Valor = "S" Or Valor = "Y" Or Valor = "TRUE")
                    ElseIf TypeOf c Is ListBox Then
                        controlList = c
                        controlList.Items.Clear()
                        'partimos los distintos 'items'
                        vectorDatos = Split(Valor, "##;##")
                        For Each element In vectorDatos
                            If Trim(element) <> "" Then
                                controlList.Items.Add(element)
                            End If
                        Next
                    Else
                        Me.AsignarEntradaOthers(c, Valor)
                    End If
                ElseIf TypeOf c Is DataGridView _
                    And UCase(c.Tag) = UCase(SoloTexto(Etiqueta)) Then
                    'si tiene un .numero entonces es una fila
                    vectorDatos = Split(Valor, ";")

                    ' Reached when the key is no control's Tag but matches a grid's Tag once the
                    ' digits are removed: the key LIN3 with the value a;b;c adds the row a, b, c
                    ' to the grid's table, in file order.
                    contGRID = c
                    unDataSet.Tables(contGRID.Name).Rows.Add(vectorDatos)
                End If
            End If

            Try
                If c.Controls.Count > 0 Then
                    encontrado = Me.AsignarEntrada(Seccion, Etiqueta, Valor, c, unDataSet)
                End If
            Catch excp As Exception
                'nada
            End Try
            If encontrado Then
                Exit For
            End If
        Next
        Return encontrado
    End Function
End Class
