' Runs the stored procedure Busca_HorariosxPeriodoxClaveUnica for a student key, cycle, period,
' plan, career and generation, and hands the caller a DataSet of schedules, or Nothing when there
' are no rows or something failed. Busca_HorariosxClaveUnica_BD builds the parameterized command
' on the caller's connection, then calls Existe_Conexion_SQL to reopen that connection before
' filling. Failures are shown to the user in message boxes rather than thrown, and the connection
' is closed before each return.
Imports System.Data.SqlClient

Friend Class CSQL

    Private linscripciones As ArrayList
 

    '***************************************************************************************************************************
#Region "TODOS"

    'FUNCION QUE VERIFICA LA EXISTENCIA DE CONEXION CON EL SERVIDOR SQL *************************************************************
    Private Function Existe_Conexion_SQL(ByRef sqlconection As SqlConnection) As Boolean
        Try
            If sqlconection.State = ConnectionState.Open Then
                sqlconection.Close()
            End If

            sqlconection.Open()

        Catch exp As SqlException

            If sqlconection.State = ConnectionState.Open Then
                sqlconection.Close()
            End If

            ' Error number 4060 is shown as a notice that the data is being updated. Any other SQL
            ' error shows the server-not-found text with the exception message.
            If exp.Number = 4060 Then
                
                    MessageBox.Show("EN ESTE MOMENTO NO SE ENCUENTRA DISPONIBLE LA INFORMACION" & vbCrLf & vbCrLf & "ESTAN ACTUALIZANDOSE LOS DATOS", "AVISO", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Else

                        MessageBox.Show("MENSAJE: NO se encontró el Servidor SQL" & vbCrLf & exp.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Return False
        End Try

        Return True
    End Function
#End Region



    Friend Function Busca_HorariosxClaveUnica_BD(ByVal clave_unica As String, ByVal sqlconection As System.Data.SqlClient.SqlConnection, ByVal ciclo As String, ByVal periodo As String, ByVal plan As Int16, ByVal carrera As String, ByVal generacion As Int16) As DataSet

        Dim sqldataadapter As New SqlDataAdapter("Busca_HorariosxPeriodoxClaveUnica", sqlconection)

        sqldataadapter.SelectCommand.CommandType = CommandType.StoredProcedure


        ' @claveunica is typed Int, so the string clave_unica must convert to an integer when the
        ' command runs. A non-numeric key fails inside Fill and lands in the Catch below.
        sqldataadapter.SelectCommand.Parameters.Add("@claveunica", SqlDbType.Int, 7)
        sqldataadapter.SelectCommand.Parameters("@claveunica").Value = clave_unica

        sqldataadapter.SelectCommand.Parameters.Add("@ciclo", SqlDbType.Char, 9)
        sqldataadapter.SelectCommand.Parameters("@ciclo").Value = ciclo

        sqldataadapter.SelectCommand.Parameters.Add("@periodo", SqlDbType.Char, 2)
        sqldataadapter.SelectCommand.Parameters("@periodo").Value = periodo

        sqldataadapter.SelectCommand.Parameters.Add("@plan", SqlDbType.Int, 4)
        sqldataadapter.SelectCommand.Parameters("@plan").Value = plan

        sqldataadapter.SelectCommand.Parameters.Add("@carrera", SqlDbType.Char, 3)
        sqldataadapter.SelectCommand.Parameters("@carrera").Value = carrera

        sqldataadapter.SelectCommand.Parameters.Add("@generacion", SqlDbType.Int, 4)
        sqldataadapter.SelectCommand.Parameters("@generacion").Value = generacion

        Try
            If Existe_Conexion_SQL(sqlconection) = True Then

                Dim dataset As DataSet = New DataSet
                sqldataadapter.Fill(dataset)

                ' A result with rows is returned at once, after closing the connection and
                ' disposing the adapter. An empty first table falls through to return Nothing.
                If dataset.Tables(0).Rows.Count > 0 Then
                    sqlconection.Close()
                    sqldataadapter.Dispose()
                    sqldataadapter = Nothing

                    Return dataset

                End If

            End If
        Catch ex As Exception
            MessageBox.Show("Al Consultar los Horarios" & vbCrLf & ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        sqlconection.Close()
        sqldataadapter.Dispose()
        sqldataadapter = Nothing

        Return Nothing
    End Function

End Class
