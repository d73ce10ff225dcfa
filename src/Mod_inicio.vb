Module Mod_inicio

    ''' <summary>
    ''' Arguments, in this order: clave_unica ciclo periodo plan carrera generacion, for example
    ''' 123456 2007-2008 S1 2003 ICO 2005.
    ''' </summary>
    Sub Main(ByVal args() As String)

        If HayOtraAplicacion_Ejecutandose() Then
            Exit Sub
        End If

        Dim sqlconexion As New SqlClient.SqlConnection(My.Settings.meztliescolar_Connection)
        Application.Run(New Form_horarios(args(0), args(1), args(2), sqlconexion, args(3), args(4), args(5)))

    End Sub

End Module
