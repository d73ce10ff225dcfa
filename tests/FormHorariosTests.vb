''' <summary>
''' Starts the SQL Server stand-in on escolar.sql and the tests' data for the tests of a class.
''' </summary>
Public Class ServidorPrueba
    Implements IDisposable

    Friend Const CONEXION As String = "Data Source=127.0.0.1,14330;Initial Catalog=escolar;User ID=prueba;Password=prueba;Connect Timeout=15;Packet Size=8000"

    ''' <summary>
    ''' xUnit builds this fixture once for all tests of FormHorariosTests, so they share one
    ''' in-memory database. Scripts load in the order given, so datos_prueba.sql can use the tables
    ''' and procedures from escolar.sql.
    ''' </summary>
    Private ReadOnly servidor As New ServidorSQL.ServidorTDS(14330, {"escolar.sql", "datos_prueba.sql"})

    Public Sub New()
        ' Starts the listener and its background accept thread; it has to run before any form
        ' opens its connection.
        servidor.Inicia()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the listener makes AcceptTcpClient throw, which ends the accept loop.
        servidor.Detiene()
    End Sub
End Class

Public Class FormHorariosTests
    Implements IClassFixture(Of ServidorPrueba)

    ''' <summary>
    ''' Opens the schedule as Sub Main does, and lets Load and Shown run.
    ''' </summary>
    Private Function Abre(ByVal clave As String, ByVal periodo As String) As Form_horarios
        ' The arguments follow Sub Main's order: clave, ciclo, periodo, connection, plan, carrera,
        ' generacion.
        Dim forma As New Form_horarios(clave, "2007-2008", periodo, New SqlConnection(ServidorPrueba.CONEXION), 2003, "ICO", 2005)
        forma.Show()
        ' Show raises Load at once, but Shown is posted as a message, so DoEvents is needed before
        ' the grid is filled.
        Application.DoEvents()
        Return forma
    End Function

    Private Shared Function Texto(ByVal forma As Form_horarios, ByVal dia As Integer, ByVal renglon As Integer) As String
        ' DataGridView's indexer takes the column first, so dia picks the column and renglon the
        ' row. Convert.ToString turns an empty cell's Nothing into "".
        Return Convert.ToString(forma.dv_horario(dia, renglon).Value)
    End Function

    <Fact>
    Public Sub Horario_muestra_cada_clase_en_su_dia_y_su_hora()
        Using forma As Form_horarios = Abre("1001", "S1")
            Assert.Equal("ALGEBRA" & vbCrLf & "PROFESOR UNO" & vbCrLf & "ALG01 01    A-1", Texto(forma, LUNES, 0))
            Assert.Equal(Texto(forma, LUNES, 0), Texto(forma, MIERCOLES, 0))
            Assert.Equal("", Texto(forma, MARTES, 0))

            ' FISICA, 9 to 11 with no professor, fills the rows 9-10 and 10-11.
            Assert.StartsWith("FISICA" & vbCrLf & "TEMPORAL DESCONOCIDO", Texto(forma, MARTES, 2))
            ' A row's index is its start hour minus 7, so 9 gives row 2, 10 gives row 3, and 11-12
            ' is row 4, which stays empty.
            Assert.Equal(Texto(forma, MARTES, 2), Texto(forma, MARTES, 3))
            Assert.Equal("", Texto(forma, MARTES, 4))

            Dim fondo_algebra As Color = forma.dv_horario(LUNES, 0).Style.BackColor
            Dim fondo_fisica As Color = forma.dv_horario(MARTES, 2).Style.BackColor
            Assert.NotEqual(Color.White, fondo_algebra)
            Assert.NotEqual(Color.White, fondo_fisica)
            Assert.NotEqual(fondo_algebra, fondo_fisica)
        End Using
    End Sub

    <Fact>
    Public Sub Alumno_sin_clases_ve_la_reja_de_horas_vacia()
        Using forma As Form_horarios = Abre("9999", "S1")
            ' There is one row per hour from 7 to 21, which makes 15 rows.
            Assert.Equal(15, forma.dv_horario.Rows.Count)
            Assert.Equal("7-8", forma.dv_horario.Rows(0).HeaderCell.Value)
            Assert.Equal("21-22", forma.dv_horario.Rows(14).HeaderCell.Value)
            Assert.All(forma.dv_horario.Rows.Cast(Of DataGridViewRow).SelectMany(Function(r) r.Cells.Cast(Of DataGridViewCell)), Sub(c) Assert.Null(c.Value))
        End Using
    End Sub

    <Fact>
    Public Sub Lista_de_ciclos_del_alumno_va_del_mas_reciente_al_mas_antiguo()
        Using forma As Form_horarios = Abre("1001", "S1")
            Dim ciclos = forma.Ciclos_escolares_DataSet.ciclos_escolares
            Assert.Equal(2, ciclos.Rows.Count)
            ' Two spaces separate the cycle from the period.
            Assert.Equal("2007-2008  S2", ciclos.Rows(0)("str_ciclo_periodo"))
            Assert.Equal("2007-2008  S1", ciclos.Rows(1)("str_ciclo_periodo"))
        End Using
    End Sub

    <Fact>
    Public Sub Cerrar_devuelve_OK_y_cierra_la_ventana()
        Dim forma As Form_horarios = Abre("1001", "S1")
        ' The form was shown modelessly, so closing it disposes it; that is why no Using wraps it.
        forma.b_cerrar.PerformClick()
        Assert.Equal(DialogResult.OK, forma.DialogResult)
        Assert.True(forma.IsDisposed)
    End Sub

    <Theory>
    <InlineData("S1", "AGOSTO 2007 - DICIEMBRE 2007")>
    <InlineData("S2", "ENERO 2008 - JUNIO 2008")>
    Public Sub Meses_del_periodo(ByVal periodo As String, ByVal meses As String)
        Using forma As Form_horarios = Abre("1001", periodo)
            Assert.Equal(meses, forma.lab_meses_h.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Clase_que_empieza_a_la_media_hora_va_en_el_renglon_de_su_hora()
        Using forma As Form_horarios = Abre("1001", "S1")
            ' Row 4 is the 11-12 hour, so a half-hour start still lands in its hour's row.
            Assert.StartsWith("QUIMICA", Texto(forma, VIERNES, 4))
            Assert.Equal("", Texto(forma, VIERNES, 5))
        End Using
    End Sub

End Class

Public Class UtileriasTests

    <Fact>
    Public Sub Hora_y_minutos_se_separan_en_el_punto()
        Dim hora, minuto As Integer
        ' "11.30" splits at the point into 11 and 30. "9" has no point, so its minutes are 0.
        Regresa_Hora_Minuto_Separados("11.30", hora, minuto)
        Assert.Equal({11, 30}, {hora, minuto})
        Regresa_Hora_Minuto_Separados("9", hora, minuto)
        Assert.Equal({9, 0}, {hora, minuto})
    End Sub

    <Fact>
    Public Sub EsNumerico_de_texto_vacio_no_se_desborda()
        ' An empty string counts as numeric here instead of failing.
        Assert.True(EsNumerico(""))
        Assert.False(EsNumerico("12a"))
    End Sub

End Class
