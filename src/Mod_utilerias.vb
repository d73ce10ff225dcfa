' Helpers for a Windows Forms app: a single-instance check, a digit check, conversion of
' "hour.minute" strings to "H:MM" text or total minutes, loading a JPG into a byte array, and
' building Bitmaps from byte arrays or data rows. Regresa_Hora_FormatoNormal splits the string
' with Regresa_Hora_Minuto_Separados, then pads the minutes with Regresa_Minutos_con_CeroIzq.
' Failures in the image routines are shown in a MessageBox rather than thrown to the caller.
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO

Module Mod_utilerias

    Friend Function HayOtraAplicacion_Ejecutandose() As Boolean

        ' Counts every running process with this executable's process name, so a count above one
        ' means another copy is already running.
        If Diagnostics.Process.GetProcessesByName(Diagnostics.Process.GetCurrentProcess.ProcessName).Length > 1 Then
            MessageBox.Show("YA SE ENCUENTRA ABIERTA LA APLICACION")
            Return True
        Else
            Return False
        End If

    End Function

    Friend Function EsNumerico(ByVal str_rpe As String) As Boolean

        Dim chr_digitos As Char
        ' Each character is tested on its own with IsNumeric, so only plain digits pass; an empty
        ' string skips the loop and returns True.
        For int As Integer = 0 To str_rpe.Length - 1
            chr_digitos = str_rpe(int)
            If Not IsNumeric(chr_digitos) Then
                Return False
            End If
        Next

        Return True

    End Function

    Friend Function Regresa_Hora_FormatoNormal(ByVal str_hora As String) As String
        Dim int_hora As Integer, int_minuto As Integer

        ' The two integers come back through ByRef; for example "8.30" becomes 8 and 30, and the
        ' result is "8:30".
        Regresa_Hora_Minuto_Separados(str_hora, int_hora, int_minuto)

        str_hora = int_hora & ":" & Regresa_Minutos_con_CeroIzq(int_minuto)

        int_hora = 0
        int_minuto = 0

        Return str_hora

    End Function

    Public Sub Regresa_Hora_Minuto_Separados(ByVal str_horario As String, _
                                             ByRef int_hora As Integer, _
                                             ByRef int_minuto As Integer)

        Dim int_index As Integer, int As Integer, str_hora As String = "", str_minutos As String = ""

        int_index = str_horario.IndexOf(".")

        ' The text after the dot is read as a whole number of minutes, so "8.5" gives minute 5 and
        ' formats as "8:05", not "8:30".
        If int_index >= 0 Then
            For int = 0 To int_index - 1
                str_hora += str_horario.Substring(int, 1)
            Next

            For int = int_index + 1 To str_horario.Length - 1
                str_minutos += str_horario.Substring(int, 1)
            Next
        Else
            ' Without a dot the whole string is the hour and the minutes default to zero, so "14"
            ' becomes 14:00.
            str_hora = str_horario
            str_minutos = "00"
        End If

        ' The strings are converted implicitly to Integer, so non-numeric text throws here.
        int_hora = str_hora
        int_minuto = str_minutos

        int_index = 0
        int = 0
        str_hora = Nothing
        str_minutos = Nothing

    End Sub

    Private Function Regresa_Minutos_con_CeroIzq(ByVal int_minutos As Integer) As String
        Dim str_minuto As String
        ' Only values below ten get a leading zero: 5 gives "05" and 12 gives "12".
        If int_minutos < 10 Then
            str_minuto = "0" & int_minutos.ToString
        Else
            str_minuto = int_minutos.ToString
        End If
        Return str_minuto
    End Function

    Friend Function Abre_Imagen(ByRef imagen() As Byte) As Boolean

        Dim Bolok As Boolean = False
        Dim str_archivo As String = ""
        Try
            Dim ArchivoAbrir As New OpenFileDialog()
            ArchivoAbrir.Filter = "Todos los archivos JPG|*.jpg"
            ArchivoAbrir.Title = "Abrir un Archivo JPG"
            ' If the dialog is cancelled, imagen is left untouched and the function returns False.
            If ArchivoAbrir.ShowDialog() = DialogResult.OK Then
                str_archivo = ArchivoAbrir.FileName
                Bolok = True
            End If

            If Bolok Then

                Dim fs As New FileStream(str_archivo, FileMode.Open, FileAccess.Read)
                Dim fic As New FileInfo(str_archivo)
                Dim nbytes As Long = fic.Length
                ' A file larger than Int32.MaxValue bytes makes this conversion throw; the Catch
                ' then shows the message and returns False.
                Dim longitud As Long = Convert.ToInt32(nbytes)
                imagen = New Byte(longitud - 1) {}
                ' The whole buffer is filled with a single Read call.
                fs.Read(imagen, 0, longitud)
                fs.Close()

                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try

        Return False

    End Function

    Friend Function Carga_Imagen_Bitmap(ByVal foto_row As DataRow) As Bitmap

        Try
            
            Dim mifoto1() As Byte
            Dim mifoto2 As Bitmap

            'coloca matriz de filas (fotografía) en variable
            '(fotografía)
            mifoto1 = CType(foto_row("fotografia"), Byte())

            'crea el objeto bitmap apartir de la matriz
            'previamente extraida
            mifoto2 = New Bitmap(New MemoryStream(mifoto1))

            'si se desea extraer la imagen para asignar 
            'a otro control tal como un picturebox, usar:
            Return mifoto2

        Catch ex As Exception
            MessageBox.Show(ex.Message, "No se puede mostrar fotografia", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        Return Nothing

    End Function

    Friend Function Carga_Imagen_Bitmap2(ByVal imagen() As Byte) As Bitmap

        Try
            Dim mifoto2 As Bitmap
            Dim mifoto1() As Byte = imagen

            ' The MemoryStream stays open; GDI+ needs the stream to remain available for as long
            ' as the Bitmap is in use.
            mifoto2 = New Bitmap(New MemoryStream(mifoto1))

            Return mifoto2

        Catch ex As Exception
            MessageBox.Show(ex.Message, "No se puede mostrar fotografia", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Nothing


    End Function

    Friend Function Convierte_Horas_a_Minutos(ByVal horas As Integer, _
                                              ByVal minutos As Integer) As Integer

        ' For example, 2 hours and 15 minutes give 135.
        Return (horas * 60) + minutos

    End Function

    Friend Function Regresa_AñodeFecha_Modificado(ByVal fecha As String, _
                                                  ByVal año As String) As String

        Dim str_fecha As String = ""
        ' Keeps the first six characters and appends the year, so "dd/mm/yyyy" becomes "dd/mm/"
        ' plus año; a string shorter than six characters throws.
        For int As Integer = 0 To 5
            str_fecha += fecha.Substring(int, 1)
        Next

        str_fecha += año

        Return str_fecha

    End Function

End Module
