''' <summary>
''' Shows a student's weekly class timetable for one school term in a grid, one row per hour from 7
''' to 22 and one column per weekday. The constructor stores the student key, term, connection and
''' study-plan data, Load fetches the timetable rows through CSQL into dataset_horario, and Shown
''' calls Muestra_Horarios to draw them. Muestra_Horario_Materias walks the rows whose
''' clave_ciclo_escolar and periodo match the current term, writing each class into every hour slot
''' and weekday it covers. Each subject gets a background colour from a per-term table built by
''' Genera_colores_materias, and a label shows the term's month range.
''' </summary>
Public Class Form_horarios

    ''' <summary>
    ''' The arrays declared with this bound have 16 slots (indexes 0 to 15), but only the first 15
    ''' are ever filled or searched.
    ''' </summary>
    Private Const MAX_MATERIAS As Int16 = 15

#Region "VARIABLES LOCALES"
    ' ******************************************************
    ' VARIABLES LOCALES
    ' ******************************************************

    Private clave_unica As String = ""
    Private ciclo_periodo As String = ""
    ''' <summary>
    ''' Created for each timetable fetch and set back to Nothing as soon as the call returns.
    ''' </summary>
    Private sql As CSQL
    ''' <summary>
    ''' ciclo_actual and periodo_actual pick which dataset rows are drawn and feed the month-range
    ''' label.
    ''' </summary>
    Private ciclo_actual As String
    Private periodo_actual As String

    ''' <summary>
    ''' Rebuilt by Genera_colores_materias on each redraw and read by Regresa_color_materia while
    ''' cells are painted.
    ''' </summary>
    Private lista_col_fondo_horarios(MAX_MATERIAS) As COLORxMATERIA

    ''' <summary>
    ''' Distinct subject keys of the current term in first-seen order, reused and replaced by each
    ''' call to Genera_lista_materias.
    ''' </summary>
    Private lista_materias As ArrayList
    ''' <summary>
    ''' Holds the fetched timetable; only Tables(0) is read. Its columns include hora_inicio,
    ''' hora_final, dias, materias, profesor, clave_materia, clave_grupo, clave_salon,
    ''' clave_ciclo_escolar and periodo.
    ''' </summary>
    Private dataset_horario As DataSet
    ''' <summary>
    ''' Values are grid column indexes. A digit d in a record's dias text maps to day d - 1, so "1"
    ''' is LUNES.
    ''' </summary>
    Public Enum DIAS
        LUNES = 0
        MARTES
        MIERCOLES
        JUEVES
        VIERNES
        SABADO
        DOMINGO
    End Enum

    ''' <summary>
    ''' Values are grid row indexes because Inserta_Nombre_Renglones_horarios adds the rows in this
    ''' order, each row covering one hour starting at 7:00.
    ''' </summary>
    Public Enum HORAS
        SIETE = 0
        OCHO
        NUEVE
        DIEZ
        ONCE
        DOCE
        TRECE
        CATORCE
        QUINCE
        DIESYSEIS
        DIESYSIETE
        DIESYOCHO
        DIESYNUEVE
        VEINTE
        VEINTIUNA
    End Enum

    ''' <summary>
    ''' Pairs a subject key with the background and text colours used for its cells.
    ''' </summary>
    Private Structure COLORxMATERIA
        Friend col_fondo As Color
        Friend col_letra As Color
        Friend clave_materia As String

        Friend Sub New(ByVal f As Color, ByVal l As Color, ByVal clave As String)
            col_fondo = f
            col_letra = l
            clave_materia = clave
        End Sub
    End Structure

    Private edo_proceso As ESTADO

    Public Enum ESTADO
        BOTON_INICIAR
        CAPTURA_RPE
        INEXISTENTE_RPE
        NONUMERICO_RPE
        VALIDO_RPE
        DATOS_GENERALES
        ALUMNO_EXISTENTE
        EXISTE_ERRORPROVIDER
        HORARIOS
        KARDEX = 11
        CALIFICACIONES = 14
    End Enum

    ''' <summary>
    ''' Replaced by the connection passed to the main constructor. The parameterless constructor
    ''' keeps this new, never-opened instance.
    ''' </summary>
    Dim sqlconexion As New SqlClient.SqlConnection

    Private plan As Int16
    Private carrera As String
    Private generacion As Int16

#End Region


#Region "EVENTOS LOCATE"
    ' ******************************************************
    ' EVENTOS LOCATE
    ' ******************************************************
#Region "SUB NEW & LOAD"
    ''' <summary>
    ''' Stores the student key, term, connection and plan data that every timetable fetch reuses. No
    ''' data is read here; that waits for Load and Shown.
    ''' </summary>
    Public Sub New(ByVal claveunica As String, ByVal ciclo As String, ByVal periodo As String, ByVal sqlconection As SqlClient.SqlConnection, ByVal plan1 As Int16, ByVal carrera1 As String, generacion1 As Int16)

        ' Llamada necesaria para el Diseñador.
        InitializeComponent()
        clave_unica = claveunica
        ciclo_actual = ciclo
        periodo_actual = periodo
        sqlconexion = sqlconection


        ' Set here so it already holds the passed connection's string when Load runs the table
        ' adapter fill.
        My.Settings.ChangeConnectionString = sqlconection.ConnectionString
        TopMost = True
        plan = plan1
        carrera = carrera1
        generacion = generacion1
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub
    ''' <summary>
    ''' Leaves the student key empty and the term fields unset, so any fetch made from this instance
    ''' has no student to look up.
    ''' </summary>
    Sub New()
        InitializeComponent()
    End Sub
    ' ******************************************************
    ' CARGA DEL FORMULARIO
    ' ******************************************************

    Private Sub Form_horarios_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' Any exception from the fetch or the fill shows its message and closes the form before it
        ' is shown.
        Try
            sql = New CSQL
            dataset_horario = sql.Busca_HorariosxClaveUnica_BD(clave_unica, sqlconexion, ciclo_actual, periodo_actual, plan, carrera, generacion)
            sql = Nothing


            ' Fills the terms table for this student key; the term combo bound to it is hidden
            ' just below.
            Me.Ciclos_escolaresTableAdapter.Fill(Me.Ciclos_escolares_DataSet.ciclos_escolares, clave_unica)

            ' The term picker, its caption and the month label start hidden, so the grid always
            ' shows the term given to the constructor.
            cb_cicloescolarperiodo_h.Visible = False
            cb_cicloescolarperiodo_h.Refresh()
            Label31.Visible = False
            lab_meses_h.Visible = False
            Me.Visible = True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Me.Close()
        End Try

    End Sub
#End Region
#End Region


#Region "SUBROUTINES"
    ' ******************************************************
    ' SUBRUTINAS
    ' ******************************************************
#Region "HORARIOS"
    '*****************************************************
    ' SECCION DE HORARIOS
    '*****************************************************

    Private Sub Inserta_Nombre_Renglones_horarios()


        ' Rebuilds the 15 hour rows. It must run after every Rows.Clear, because the drawing code
        ' indexes rows by HORAS values.
        dv_horario.TopLeftHeaderCell.Value = "HORAS" & vbCrLf & "DIAS"

        ' Each Add appends at the end, so on a cleared grid the new row's index equals the HORAS
        ' value used on the next line.
        dv_horario.Rows.Add()
        dv_horario.Rows(HORAS.SIETE).HeaderCell.Value = "7-8"

        dv_horario.Rows.Add()
        dv_horario.Rows(HORAS.OCHO).HeaderCell.Value = "8-9"

        dv_horario.Rows.Add()
        dv_horario.Rows(HORAS.NUEVE).HeaderCell.Value = "9-10"

        dv_horario.Rows.Add()
        dv_horario.Rows(HORAS.DIEZ).HeaderCell.Value = "10-11"

        dv_horario.Rows.Add()
        dv_horario.Rows(HORAS.ONCE).HeaderCell.Value = "11-12"

        dv_horario.Rows.Add()
        dv_horario.Rows(HORAS.DOCE).HeaderCell.Value = "12-13"

        dv_horario.Rows.Add()
        dv_horario.Rows(HORAS.TRECE).HeaderCell.Value = "13-14"

        dv_horario.Rows.Add()
        dv_horario.Rows(HORAS.CATORCE).HeaderCell.Value = "14-15"

        dv_horario.Rows.Add()
        dv_horario.Rows(HORAS.QUINCE).HeaderCell.Value = "15-16"

        dv_horario.Rows.Add()
        dv_horario.Rows(HORAS.DIESYSEIS).HeaderCell.Value = "16-17"

        dv_horario.Rows.Add()
        dv_horario.Rows(HORAS.DIESYSIETE).HeaderCell.Value = "17-18"

        dv_horario.Rows.Add()
        dv_horario.Rows(HORAS.DIESYOCHO).HeaderCell.Value = "18-19"

        dv_horario.Rows.Add()
        dv_horario.Rows(HORAS.DIESYNUEVE).HeaderCell.Value = "19-20"

        dv_horario.Rows.Add()
        dv_horario.Rows(HORAS.VEINTE).HeaderCell.Value = "20-21"

        dv_horario.Rows.Add()
        dv_horario.Rows(HORAS.VEINTIUNA).HeaderCell.Value = "21-22"

    End Sub

    ''' <summary>
    ''' Resets the grid to empty hour rows and clears the term combo text.
    ''' </summary>
    Private Sub Borrar_Campos_Horarios()
        cb_cicloescolarperiodo_h.Text = ""
        cb_cicloescolarperiodo_h.Refresh()

        dv_horario.Rows.Clear()

        Inserta_Nombre_Renglones_horarios()

    End Sub
    ''' <summary>
    ''' For each matching record it steps one hour at a time from hora_inicio while below
    ''' hora_final. Each step copies the target row's existing cell texts into renglon_datos, writes
    ''' the class into the days from dias, then writes the row back with SetValues. Copying first
    ''' keeps classes drawn by earlier records in the same row. The parameters are not read; the
    ''' fetch uses the plan, carrera and generacion fields.
    ''' </summary>
    Private Sub Muestra_Horario_Materias(ByVal plana As Int16, ByVal carrera As String, ByVal generacion As Int16)

        Dim str_ciclo_periodo_horarios As String = ""
        Dim str_periodo_horarios As String = ""

        Dim dia As DIAS
        Dim hora_inicio As Int16 = 0
        Dim i As Int16
        Dim str_materia As String
        Dim renglon_rw As DataGridViewRow
        Dim renglon_horas As Double = 0
        Dim texto_celda As String = ""

        Dim profesor As String
        Dim renglon As HORAS

        ' Verifica si el dataset_horarios se encuentra vacio.
        If dataset_horario Is Nothing Then
            sql = New CSQL
            dataset_horario = sql.Busca_HorariosxClaveUnica_BD(clave_unica, sqlconexion, ciclo_actual, periodo_actual, plan, carrera, generacion)
            sql = Nothing
        End If

        str_ciclo_periodo_horarios = ciclo_actual
        str_periodo_horarios = periodo_actual


        dv_horario.Rows.Clear()
        Inserta_Nombre_Renglones_horarios()
        ' The colour table is rebuilt from the same rows being drawn, so every subject of the term
        ' is known before its cells are painted.
        lista_col_fondo_horarios = Genera_colores_materias(dataset_horario.Tables(0), str_ciclo_periodo_horarios, str_periodo_horarios)
        str_materia = ""
        ' A placeholder only; the loop replaces it with the real grid row before any value is set.
        renglon_rw = New DataGridViewRow()

        renglon_rw.CreateCells(dv_horario)

        ' Seven slots, one per DIAS value, emptied after every SetValues so one row's text never
        ' leaks into the next.
        Dim renglon_datos() As String = {"", "", "", "", "", "", ""}
        ' Inicializa los valores de una fila


        hora_inicio = 0
        renglon_horas = 0
        profesor = ""

        ' Records of other terms are skipped, and records are drawn in the order they come from
        ' the dataset.
        For i = 0 To dataset_horario.Tables(0).Rows.Count - 1
            ' Pasa los datos siempre y cuando el ciclo y periodo sea de acuerdo a la 
            ' dimension que se tiene ya que esto es posible asignarle más de una
            If CStr(dataset_horario.Tables(0).Rows(i)("clave_ciclo_escolar")) = str_ciclo_periodo_horarios Then
                If CStr(dataset_horario.Tables(0).Rows(i)("periodo")) = str_periodo_horarios Then
                    ' The hour offset restarts for each record; the outer loop ends once start
                    ' plus offset reaches hora_final.
                    hora_inicio = 0
                    Do

                        ' Example: hora_inicio 9 and hora_final 11 give 9 (row NUEVE), then 10
                        ' (row DIEZ), then 11, which stops the loop. The class fills two rows.
                        renglon_horas = CDbl(dataset_horario.Tables(0).Rows(i)("hora_inicio")) + hora_inicio
                        renglon = Regresa_renglon(renglon_horas)
                        If renglon_horas >= CDbl(dataset_horario.Tables(0).Rows(i)("hora_final")) Then
                            Exit Do
                        Else
                            ' Each pass writes one hour row. It leaves by Exit Do once the row is
                            ' stored and the record ends or the next record starts in another row.
                            Do

                                If Not dataset_horario.Tables(0).Rows(i)("profesor") Is DBNull.Value Then
                                    profesor = dataset_horario.Tables(0).Rows(i)("profesor")
                                Else
                                    profesor = "TEMPORAL DESCONOCIDO"
                                End If
                                ' Cell text is three lines: subject name, teacher, then subject
                                ' key, group and room.
                                str_materia = CStr(dataset_horario.Tables(0).Rows(i)("materias")) & _
                                              vbCrLf & _
                                              profesor & vbCrLf & _
                                              CStr(dataset_horario.Tables(0).Rows(i)("clave_materia")) & _
                                              " " & CStr(dataset_horario.Tables(0).Rows(i)("clave_grupo")) & _
                                              "    " & CStr(dataset_horario.Tables(0).Rows(i)("clave_salon"))

                                ' Takes the real grid row for this hour so the write-back lands in
                                ' the right place.
                                renglon_rw = dv_horario.Rows(renglon)
                                Dim col As Int16 = 0

                                ' Reads what is already shown for Monday to Saturday in this row;
                                ' Nothing cells leave the slot empty.
                                For col = LUNES To SABADO

                                    texto_celda = renglon_rw.Cells(col).DataGridView(col, renglon).Value

                                    If Not texto_celda Is Nothing Then renglon_datos(col) = texto_celda
                                Next
                                ' Every character of the trimmed dias text is one day digit.
                                ' Example: "135" writes the class into LUNES, MIERCOLES and
                                ' VIERNES.
                                For indexCharDia As Int16 = 0 To CStr(dataset_horario.Tables(0).Rows(i)("dias")).Trim.Length - 1
                                    ' Val of the digit minus one gives the DIAS index.
                                    dia = Val(CStr(dataset_horario.Tables(0).Rows(i)("dias")).Trim()(indexCharDia)) - 1
                                    renglon_datos(dia) = str_materia
                                    renglon_rw.Cells(dia).DataGridView(dia, renglon).Style.BackColor = Regresa_color_materia(dataset_horario.Tables(0).Rows(i)("clave_materia"))
                                Next
                                ' Moves to the next hour of the same record; renglon still points
                                ' at the row just filled.
                                hora_inicio = hora_inicio + 1
                                renglon_horas = CDbl(dataset_horario.Tables(0).Rows(i)("hora_inicio")) + hora_inicio
                                ' dataset_horarios.Tables(0).Rows.Count-1 <- es el numero de renglones
                                ' Only the grid's columns are written: the DOMINGO slot has none.
                                If i + 1 > dataset_horario.Tables(0).Rows.Count - 1 Then
                                    renglon_rw.SetValues(renglon_datos.Take(dv_horario.ColumnCount).ToArray())
                                    renglon_datos(LUNES) = "" : renglon_datos(MARTES) = "" : renglon_datos(MIERCOLES) = "" : renglon_datos(JUEVES) = "" : renglon_datos(VIERNES) = "" : renglon_datos(SABADO) = "" : renglon_datos(DOMINGO) = ""
                                    Exit Do
                                Else

                                    ' When the next record begins in a different hour row, this
                                    ' row is complete and is written now.
                                    If Not Regresa_renglon(dataset_horario.Tables(0).Rows(i + 1)("hora_inicio")) = renglon Then
                                        renglon_rw.SetValues(renglon_datos.Take(dv_horario.ColumnCount).ToArray())
                                        renglon_datos(LUNES) = "" : renglon_datos(MARTES) = "" : renglon_datos(MIERCOLES) = "" : renglon_datos(JUEVES) = "" : renglon_datos(VIERNES) = "" : renglon_datos(SABADO) = "" : renglon_datos(DOMINGO) = ""

                                        Exit Do
                                    Else
                                        ' Si es el mismo renglon
                                        If renglon_horas < CDbl(dataset_horario.Tables(0).Rows(i)("hora_final")) Then
                                            ' The record continues into the next hour, so this row
                                            ' is saved and renglon moves to the next hour row
                                            ' before the next pass.
                                            renglon_rw.SetValues(renglon_datos.Take(dv_horario.ColumnCount).ToArray())
                                            renglon_datos(LUNES) = "" : renglon_datos(MARTES) = "" : renglon_datos(MIERCOLES) = "" : renglon_datos(JUEVES) = "" : renglon_datos(VIERNES) = "" : renglon_datos(SABADO) = "" : renglon_datos(DOMINGO) = ""

                                            renglon = Regresa_renglon(renglon_horas)

                                        ElseIf renglon_horas >= CDbl(dataset_horario.Tables(0).Rows(i)("hora_final")) Then

                                            renglon_rw.SetValues(renglon_datos.Take(dv_horario.ColumnCount).ToArray())
                                            renglon_datos(LUNES) = "" : renglon_datos(MARTES) = "" : renglon_datos(MIERCOLES) = "" : renglon_datos(JUEVES) = "" : renglon_datos(VIERNES) = "" : renglon_datos(SABADO) = "" : renglon_datos(DOMINGO) = ""
                                            Exit Do
                                        Else
                                            i = i + 1
                                        End If
                                    End If
                                End If
                            Loop

                        End If
                    Loop
                End If
            End If
        Next
        renglon_rw.Dispose()
        renglon_rw = Nothing

        For i = 0 To renglon_datos.Length - 1
            renglon_datos(i) = Nothing
        Next
        renglon_datos = Nothing
        ' Clears the default selection so no cell shows as highlighted over the subject colours.
        dv_horario.ClearSelection()


    End Sub

    Private Sub cb_cicloescolarperiodo_h_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cb_cicloescolarperiodo_h.TextChanged

    End Sub

    ''' <summary>
    ''' Moves focus to the term combo while the grid scrolls and forces a layout pass.
    ''' </summary>
    Private Sub dv_horario_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles dv_horario.Scroll
        cb_cicloescolarperiodo_h.Focus()
        dv_horario.SuspendLayout()
        dv_horario.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Repaints the combo and its caption each time the grid paints, with another layout pass.
    ''' </summary>
    Private Sub dv_horario_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles dv_horario.Paint

        cb_cicloescolarperiodo_h.Refresh()
        Label31.Refresh()
        dv_horario.SuspendLayout()
        dv_horario.ResumeLayout()

    End Sub


    ''' <summary>
    ''' Public entry point for redrawing. It fetches only if nothing is cached, so later calls reuse
    ''' the stored rows.
    ''' </summary>
    Public Sub Muestra_Horarios()
        ' Verifica si el dataset_horarios se encuentra vacio.
        If dataset_horario Is Nothing Then
            sql = New CSQL
            dataset_horario = sql.Busca_HorariosxClaveUnica_BD(clave_unica, sqlconexion, ciclo_actual, periodo_actual, plan, carrera, generacion)
            sql = Nothing
        End If

        dv_horario.Rows.Clear()
        Inserta_Nombre_Renglones_horarios()

        ' With no classes in the term the grid keeps only its hour rows.
        If Not dataset_horario Is Nothing Then
            ' Muestra_Horario_Materias rebuilds this same table again before drawing.
            lista_col_fondo_horarios = Genera_colores_materias(dataset_horario.Tables(0), ciclo_actual, periodo_actual)
            Muestra_Horario_Materias(plan, carrera, generacion)
        End If

        ' The label stays hidden after Load, so this text is only set, not shown, unless it is
        ' made visible elsewhere.
        lab_meses_h.Text = Muestra_rango_meses(ciclo_actual, periodo_actual)
        lab_meses_h.Refresh()
        dv_horario.SuspendLayout()
        dv_horario.ResumeLayout()

    End Sub


    ''' <summary>
    ''' Returns the distinct clave_materia values of the given term in the order they first appear.
    ''' The result is also stored in lista_materias.
    ''' </summary>
    Private Function Genera_lista_materias(ByVal DT_horarios As DataTable, ByVal ciclo As String, ByVal periodo As String) As ArrayList
        Dim i As Int16


        ' Clears and drops the previous list before a new one is built.
        If Not lista_materias Is Nothing Then
            For i = 0 To lista_materias.Count - 1
                lista_materias.Item(i) = Nothing
            Next
            lista_materias = Nothing
        End If

        lista_materias = New ArrayList

        For i = 0 To DT_horarios.Rows.Count - 1
            If CStr(DT_horarios.Rows(i)("clave_ciclo_escolar")) = ciclo Then
                If CStr(DT_horarios.Rows(i)("periodo")) = periodo Then

                    ' IndexOf on the string keys keeps each subject only once.
                    If lista_materias.IndexOf(CStr(DT_horarios.Rows(i)("clave_materia"))) < 0 Then
                        lista_materias.Add(CStr(DT_horarios.Rows(i)("clave_materia")))
                    End If
                End If
            End If

        Next
        Return lista_materias
    End Function

    ''' <summary>
    ''' Gives each of the term's first MAX_MATERIAS subjects, in the order of Genera_lista_materias,
    ''' its own background and letter colour. Unused entries keep no subject key.
    ''' </summary>
    Private Function Genera_colores_materias(ByVal DT_horarios As DataTable, ByVal ciclo As String, ByVal periodo As String) As COLORxMATERIA()
        ' Fifteen background colours, matched to subjects by position in the subject list.
        Dim colores_fondo() As Color = {Color.LightSkyBlue, Color.LightGreen, Color.Khaki, Color.LightPink, Color.LightSalmon, _
                                        Color.Plum, Color.PaleTurquoise, Color.Wheat, Color.LightSteelBlue, Color.PaleGreen, _
                                        Color.Thistle, Color.NavajoWhite, Color.LightCoral, Color.Aquamarine, Color.Silver}
        Dim lista_colores(MAX_MATERIAS) As COLORxMATERIA
        Dim materias As ArrayList = Genera_lista_materias(DT_horarios, ciclo, periodo)

        ' Subjects past the fifteenth get no entry, so Regresa_color_materia paints them white.
        For i As Int16 = 0 To Math.Min(materias.Count, MAX_MATERIAS) - 1
            lista_colores(i) = New COLORxMATERIA(colores_fondo(i), Color.Black, materias(i))
        Next
        Return lista_colores
    End Function

    ''' <summary>
    ''' Reads the first year from characters 0 to 3 and the second from characters 5 to 8, so ciclo
    ''' must be at least 9 characters long.
    ''' </summary>
    Private Function Muestra_rango_meses(ByVal ciclo As String, ByVal periodo As String) As String
        Dim rango_cadena As String = ""


        ' Example: ciclo "2007-2008" with periodo S1 gives "AGOSTO 2007 - DICIEMBRE 2007"; any
        ' other periodo takes the ENERO-JUNIO branch.
        If periodo = "S1" Then
            rango_cadena = "AGOSTO " & ciclo.Substring(0, 4) & " - DICIEMBRE " & Val(ciclo.Substring(5, 4)) - 1

        Else
            ' ENERO 2008 - JUNIO 2008
            rango_cadena = "ENERO " & Val(ciclo.Substring(0, 4)) + 1 & " - JUNIO " & ciclo.Substring(5, 4)
        End If
        Return rango_cadena

    End Function


    ''' <summary>
    ''' Splits the time into hour and minute, converts it to minutes since midnight and picks the
    ''' one-hour band that contains it.
    ''' </summary>
    Private Function Regresa_renglon(ByVal hora_entrada As String) As HORAS

        Dim renglon As Int16 = 0
        Dim hora As Int16 = 0
        Dim minuto As Int16 = 0
        Dim horas_minutos As Int16

        Regresa_Hora_Minuto_Separados(hora_entrada, hora, minuto)
        horas_minutos = Convierte_Horas_a_Minutos(hora, minuto)

        ' Example: 13:30 is 810 minutes, which is not below 780 but is below 840, so it lands in
        ' TRECE, the 13-14 row. Anything before 8:00 lands in SIETE.
        If horas_minutos < 8 * 60 Then
            renglon = HORAS.SIETE
        ElseIf horas_minutos < 9 * 60 Then
            renglon = HORAS.OCHO
        ElseIf horas_minutos < 10 * 60 Then
            renglon = HORAS.NUEVE
        ElseIf horas_minutos < 11 * 60 Then
            renglon = HORAS.DIEZ
        ElseIf horas_minutos < 12 * 60 Then
            renglon = HORAS.ONCE
        ElseIf horas_minutos < 13 * 60 Then
            renglon = HORAS.DOCE
        ElseIf horas_minutos < 14 * 60 Then
            renglon = HORAS.TRECE
        ElseIf horas_minutos < 15 * 60 Then
            renglon = HORAS.CATORCE
        ElseIf horas_minutos < 16 * 60 Then
            renglon = HORAS.QUINCE
        ElseIf horas_minutos < 17 * 60 Then
            renglon = HORAS.DIESYSEIS
        ElseIf horas_minutos < 18 * 60 Then
            renglon = HORAS.DIESYSIETE
        ElseIf horas_minutos < 19 * 60 Then
            renglon = HORAS.DIESYOCHO
        ElseIf horas_minutos < 20 * 60 Then
            renglon = HORAS.DIESYNUEVE
        ElseIf horas_minutos < 21 * 60 Then
            renglon = HORAS.VEINTE
        ElseIf horas_minutos < 22 * 60 Then
            renglon = HORAS.VEINTIUNA
        End If

        ' A time of 22:00 or later matches no branch and keeps the starting value 0, the SIETE
        ' row.
        Return renglon

    End Function


    ''' <summary>
    ''' Linear search over the first 15 colour entries by subject key; the first match wins.
    ''' </summary>
    Private Function Regresa_color_materia(ByVal clave_materia As String) As Color

        Dim contador As Int16 = 0

        While contador < MAX_MATERIAS
            If lista_col_fondo_horarios(contador).clave_materia = clave_materia Then
                Return lista_col_fondo_horarios(contador).col_fondo
            End If
            contador += 1
        End While
        ' Returned when the key is not among the term's colour entries.
        Return Color.White
    End Function

    ''' <summary>
    ''' Closes an already open connection and opens it again, so success means a fresh Open call
    ''' worked. Because the argument is ByRef, the caller's connection ends up open on success.
    ''' </summary>
    Private Function Existe_Conexion_SQL(ByRef sqlconection As SqlClient.SqlConnection) As Boolean

        Try
            ' Closing first makes sure Open is not called on a connection that is already open.
            If sqlconection.State = ConnectionState.Open Then
                sqlconection.Close()
            End If
            sqlconection.Open()
        Catch sqlex As SqlClient.SqlException
            If sqlconection.State = ConnectionState.Open Then
                sqlconection.Close()
            End If

            ' Error number 4060 gets the "data is being updated" notice; every other SQL error
            ' shows the server-not-found message. Both cases return False.
            If sqlex.Number = 4060 Then
                MessageBox.Show("EN ESTE MOMENTO NO SE ENCUENTRA DISPONIBLE LA INFORMACION" & vbCrLf & vbCrLf & "ESTAN ACTUALIZANDOSE LOS DATOS", "AVISO", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

            Else
                MessageBox.Show("MENSAJE: NO se encontró el Servidor SQL" & vbCrLf & sqlex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Return False
        End Try

        Return True

    End Function

#End Region

    ''' <summary>
    ''' Drawing happens on Shown, after Load has fetched the data and set up the controls.
    ''' </summary>
    Private Sub Form_horarios_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown

        Muestra_Horarios()
    End Sub

#End Region
    ''' <summary>
    ''' Closing reports DialogResult OK to the caller of ShowDialog.
    ''' </summary>
    Private Sub b_cerrar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles b_cerrar.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' The button's background image is swapped between two resources while the mouse button is
    ''' pressed, and swapped back on release.
    ''' </summary>
    Private Sub b_cerrar_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles b_cerrar.MouseDown
        b_cerrar.BackgroundImage = My.Resources.salir_p
    End Sub

    Private Sub b_cerrar_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles b_cerrar.MouseUp

        b_cerrar.BackgroundImage = My.Resources.salir_n
    End Sub


End Class
