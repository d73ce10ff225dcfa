' STAND-IN FOR THE SCHOOL'S SQL SERVER. It is not SQL Server: it lets Horario Alumnos run and be
' tested on a machine without one. It listens on 127.0.0.1, speaks the part of TDS 7.4 that the
' program's SqlClient calls need (PRELOGIN without TLS, LOGIN7 with any SQL login, RPC requests)
' and hands every query on to an in-memory SQLite database (Mono.Data.Sqlite), loaded at start
' from T-SQL scripts. Every row it answers comes from SQLite.
'
' Use: ServidorSQL.exe [puerto] script.sql ...   (puerto 1433 by default)

Module Programa

    Sub Main(ByVal args() As String)
        Dim puerto As Integer = 1433
        Dim scripts As New List(Of String)(args)

        If scripts.Count > 0 AndAlso IsNumeric(scripts(0)) Then
            puerto = CInt(scripts(0))
            scripts.RemoveAt(0)
        End If

        Dim servidor As New ServidorTDS(puerto, scripts.ToArray())
        servidor.Inicia()
        Console.WriteLine("ServidorSQL escuchando en 127.0.0.1:" & puerto)
        Thread.Sleep(Timeout.Infinite)
    End Sub

End Module

Public Class ServidorTDS

    Private Const TDS_INTN As Byte = &H26
    Private Const TDS_FLTN As Byte = &H6D
    Private Const TDS_NVARCHAR As Byte = &HE7

    ' SQL_Latin1_General_CP1_CI_AS: LCID 0x0409, its compare flags and sort id 52 (code page 1252).
    Private Shared ReadOnly COLACION() As Byte = {&H9, &H4, &HD0, &H0, &H34}
    Private Shared ReadOnly CP1252 As Encoding = Encoding.GetEncoding(1252)

    Private ReadOnly escucha As TcpListener
    Private ReadOnly base_datos As New SqliteConnection("Data Source=:memory:")
    Private ReadOnly procedimientos As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' Runs each script into the database, batch by batch (GO between batches). A batch that
    ''' creates a procedure is kept by name with its body instead.
    ''' </summary>
    Public Sub New(ByVal puerto As Integer, ByVal scripts() As String)
        base_datos.Open()
        For Each script As String In scripts
            For Each lote As String In Regex.Split(File.ReadAllText(script), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                Dim proc As Match = Regex.Match(lote, "^(?:\s|--[^\n]*\n)*CREATE\s+PROC(?:EDURE)?\s+(\w+)(.*?)\bAS\b(.*)$", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
                If proc.Success Then
                    procedimientos(proc.Groups(1).Value) = proc.Groups(3).Value
                ElseIf lote.Trim() <> "" Then
                    Using comando As New SqliteCommand(A_SQLite(lote), base_datos)
                        comando.ExecuteNonQuery()
                    End Using
                End If
            Next
        Next
        escucha = New TcpListener(IPAddress.Loopback, puerto)
    End Sub

    Public Sub Inicia()
        escucha.Start()
        Dim hilo As New Thread(AddressOf Acepta)
        hilo.IsBackground = True
        hilo.Start()
    End Sub

    Public Sub Detiene()
        escucha.Stop()
    End Sub

    Private Sub Acepta()
        Try
            Do
                Dim hilo As New Thread(AddressOf Atiende)
                hilo.IsBackground = True
                hilo.Start(escucha.AcceptTcpClient())
            Loop
        Catch ex As Exception
            ' The listener was stopped.
        End Try
    End Sub

    Private Sub Atiende(ByVal cliente As Object)
        Try
            Using conexion As TcpClient = cliente, red As NetworkStream = conexion.GetStream()
                Dim tipo As Byte
                Dim mensaje() As Byte = Recibe(red, tipo)
                While mensaje IsNot Nothing
                    Select Case tipo
                        Case &H12 : Envia(red, Respuesta_Prelogin())
                        Case &H10 : Envia(red, Respuesta_Login(mensaje))
                        Case &H3 : Envia(red, Respuesta_RPC(mensaje))
                    End Select
                    mensaje = Recibe(red, tipo)
                End While
            End Using
        Catch ex As IOException
            ' The client dropped the connection.
        End Try
    End Sub

    ''' <summary>
    ''' Reads one whole request: its packets up to the one whose status marks the end of the message.
    ''' Returns Nothing when the client closes the connection.
    ''' </summary>
    Private Shared Function Recibe(ByVal red As Stream, ByRef tipo As Byte) As Byte()
        Dim mensaje As New MemoryStream()
        Dim cabecera(7) As Byte
        Do
            If Not Lee(red, cabecera) Then Return Nothing
            tipo = cabecera(0)
            Dim datos(cabecera(2) * 256 + cabecera(3) - 9) As Byte
            If Not Lee(red, datos) Then Return Nothing
            mensaje.Write(datos, 0, datos.Length)
        Loop Until (cabecera(1) And 1) = 1
        Return mensaje.ToArray()
    End Function

    Private Shared Function Lee(ByVal red As Stream, ByVal buffer() As Byte) As Boolean
        Dim leidos As Integer = 0
        While leidos < buffer.Length
            Dim n As Integer = red.Read(buffer, leidos, buffer.Length - leidos)
            If n <= 0 Then Return False
            leidos += n
        End While
        Return True
    End Function

    ''' <summary>
    ''' Sends a tabular response in packets of at most 4096 bytes, the last one marked as such.
    ''' </summary>
    Private Shared Sub Envia(ByVal red As Stream, ByVal datos() As Byte)
        Dim posicion As Integer = 0
        Dim paquete As Integer = 1
        Do
            Dim n As Integer = Math.Min(4088, datos.Length - posicion)
            Dim ultimo As Boolean = posicion + n = datos.Length
            Dim cabecera() As Byte = {4, If(ultimo, 1, 0), (n + 8) >> 8, (n + 8) And 255, 0, 0, paquete Mod 256, 0}
            red.Write(cabecera, 0, 8)
            red.Write(datos, posicion, n)
            posicion += n
            paquete += 1
        Loop Until posicion = datos.Length
    End Sub

    ''' <summary>
    ''' VERSION, ENCRYPTION (2: not supported, so no TLS starts), INSTOPT and MARS: each option as
    ''' token, offset and length, then their values.
    ''' </summary>
    Private Shared Function Respuesta_Prelogin() As Byte()
        Return New Byte() {0, 0, 21, 0, 6, 1, 0, 27, 0, 1, 2, 0, 28, 0, 1, 4, 0, 29, 0, 1, &HFF,
                           11, 0, 0, 0, 0, 0, 2, 0, 0}
    End Function

    ''' <summary>
    ''' Accepts any login: the database and packet size that LOGIN7 asks for, the collation, LOGINACK
    ''' for TDS 7.4 and DONE.
    ''' </summary>
    Private Shared Function Respuesta_Login(ByVal login() As Byte) As Byte()
        Dim datos As New MemoryStream()
        Dim w As New BinaryWriter(datos)
        Dim base As String = Encoding.Unicode.GetString(login, BitConverter.ToUInt16(login, 68), 2 * BitConverter.ToUInt16(login, 70))

        Cambio_Entorno(w, 1, Cadena_B(base), Cadena_B("master"))
        Cambio_Entorno(w, 7, New Byte() {5}.Concat(COLACION).ToArray(), New Byte() {0})
        Cambio_Entorno(w, 4, Cadena_B(BitConverter.ToInt32(login, 8).ToString()), Cadena_B("4096"))

        Dim programa() As Byte = Cadena_B("ServidorSQL")
        w.Write(CByte(&HAD))
        w.Write(CUShort(1 + 4 + programa.Length + 4))
        w.Write(CByte(1))
        w.Write(New Byte() {&H74, 0, 0, 4})
        w.Write(programa)
        w.Write(New Byte() {11, 0, 0, 0})
        Done(w, 0, 0)
        Return datos.ToArray()
    End Function

    Private Shared Sub Cambio_Entorno(ByVal w As BinaryWriter, ByVal tipo As Byte, ByVal nuevo() As Byte, ByVal anterior() As Byte)
        w.Write(CByte(&HE3))
        w.Write(CUShort(1 + nuevo.Length + anterior.Length))
        w.Write(tipo)
        w.Write(nuevo)
        w.Write(anterior)
    End Sub

    Private Shared Sub Done(ByVal w As BinaryWriter, ByVal estado As UShort, ByVal filas As Long)
        w.Write(CByte(&HFD))
        w.Write(estado)
        w.Write(CUShort(0))
        w.Write(filas)
    End Sub

    Private Shared Function Cadena_B(ByVal texto As String) As Byte()
        Dim bytes() As Byte = Encoding.Unicode.GetBytes(texto)
        Dim resultado(bytes.Length) As Byte
        resultado(0) = CByte(texto.Length)
        bytes.CopyTo(resultado, 1)
        Return resultado
    End Function

    ''' <summary>
    ''' Runs a stored procedure's body, or the statement of sp_executesql (the request names it
    ''' by ProcID instead of by name), with the request's parameters bound by name.
    ''' </summary>
    Private Function Respuesta_RPC(ByVal rpc() As Byte) As Byte()
        Try
            Dim r As New BinaryReader(New MemoryStream(rpc))
            r.ReadBytes(r.ReadInt32() - 4)
            Dim largo As Integer = r.ReadUInt16()
            Dim nombre As String = If(largo = &HFFFF, "", Encoding.Unicode.GetString(r.ReadBytes(2 * largo)))
            If largo = &HFFFF Then r.ReadUInt16()
            r.ReadUInt16()

            Dim parametros As New List(Of SqliteParameter)
            While r.BaseStream.Position < r.BaseStream.Length
                Dim nombre_parametro As String = Encoding.Unicode.GetString(r.ReadBytes(2 * r.ReadByte()))
                r.ReadByte()
                parametros.Add(New SqliteParameter(nombre_parametro, Lee_Valor(r)))
            End While

            Dim sql As String = ""
            If largo = &HFFFF Then
                ' sp_executesql: the statement, the parameters' declarations, then their values.
                sql = parametros(0).Value
                parametros.RemoveRange(0, 2)
            ElseIf Not procedimientos.TryGetValue(nombre, sql) Then
                Return Error_TDS("Could not find stored procedure '" & nombre & "'.")
            End If
            Return Resultado(sql, parametros)
        Catch ex As Exception
            Return Error_TDS(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Reads a parameter's TYPE_INFO and value: INTN, DECIMALN or NUMERICN, and BIGVARCHAR,
    ''' BIGCHAR, NVARCHAR or NCHAR, long ones (maximum length 0xFFFF) in PLP chunks.
    ''' </summary>
    Private Shared Function Lee_Valor(ByVal r As BinaryReader) As Object
        Dim tipo As Byte = r.ReadByte()
        Select Case tipo
            Case TDS_INTN
                r.ReadByte()
                Select Case r.ReadByte()
                    Case 0 : Return DBNull.Value
                    Case 1 : Return CLng(r.ReadByte())
                    Case 2 : Return CLng(r.ReadInt16())
                    Case 4 : Return CLng(r.ReadInt32())
                    Case Else : Return r.ReadInt64()
                End Select
            Case &H6A, &H6C
                r.ReadBytes(2)
                Dim escala As Byte = r.ReadByte()
                Dim largo As Integer = r.ReadByte()
                If largo = 0 Then Return DBNull.Value
                Dim positivo As Boolean = r.ReadByte() = 1
                Dim magnitud(15) As Byte
                r.ReadBytes(largo - 1).CopyTo(magnitud, 0)
                Return CDbl(New Decimal(BitConverter.ToInt32(magnitud, 0), BitConverter.ToInt32(magnitud, 4), BitConverter.ToInt32(magnitud, 8), Not positivo, escala))
            Case &HA7, &HAF, TDS_NVARCHAR, &HEF
                Dim largo_maximo As Integer = r.ReadUInt16()
                r.ReadBytes(5)
                Dim texto() As Byte
                If largo_maximo < &HFFFF Then
                    Dim largo As Integer = r.ReadUInt16()
                    texto = If(largo = &HFFFF, Nothing, r.ReadBytes(largo))
                ElseIf r.ReadUInt64() = &HFFFFFFFFFFFFFFFFUL Then
                    texto = Nothing
                Else
                    Dim partes As New MemoryStream()
                    Dim trozo As Integer = r.ReadInt32()
                    While trozo > 0
                        partes.Write(r.ReadBytes(trozo), 0, trozo)
                        trozo = r.ReadInt32()
                    End While
                    texto = partes.ToArray()
                End If
                If texto Is Nothing Then Return DBNull.Value
                Return If(tipo = TDS_NVARCHAR OrElse tipo = &HEF, Encoding.Unicode, CP1252).GetString(texto)
        End Select
        Throw New NotSupportedException("TDS type 0x" & Hex(tipo) & " is not supported.")
    End Function

    ''' <summary>
    ''' Runs the query and answers COLMETADATA, a ROW for each row and DONE with the count. A column
    ''' whose values are all whole numbers goes as INTN (bigint), one with other numbers as FLTN
    ''' (float), any other as NVARCHAR; NULL stays NULL.
    ''' </summary>
    Private Function Resultado(ByVal sql As String, ByVal parametros As List(Of SqliteParameter)) As Byte()
        Dim nombres As New List(Of String)
        Dim filas As New List(Of Object())

        SyncLock base_datos
            Using comando As New SqliteCommand(A_SQLite(sql), base_datos)
                comando.Parameters.AddRange(parametros.ToArray())
                Using lector As SqliteDataReader = comando.ExecuteReader()
                    For columna As Integer = 0 To lector.FieldCount - 1
                        nombres.Add(lector.GetName(columna))
                    Next
                    While lector.Read()
                        Dim fila(lector.FieldCount - 1) As Object
                        lector.GetValues(fila)
                        filas.Add(fila)
                    End While
                End Using
            End Using
        End SyncLock

        Dim datos As New MemoryStream()
        Dim w As New BinaryWriter(datos)
        Dim tipos(nombres.Count - 1) As Byte

        w.Write(CByte(&H81))
        w.Write(CUShort(nombres.Count))
        For columna As Integer = 0 To nombres.Count - 1
            tipos(columna) = TDS_INTN
            For Each fila As Object() In filas
                Select Case Type.GetTypeCode(fila(columna).GetType())
                    Case TypeCode.DBNull, TypeCode.Byte, TypeCode.Int16, TypeCode.Int32, TypeCode.Int64
                    Case TypeCode.Decimal, TypeCode.Double, TypeCode.Single
                        If tipos(columna) = TDS_INTN Then tipos(columna) = TDS_FLTN
                    Case Else
                        tipos(columna) = TDS_NVARCHAR
                End Select
            Next
            w.Write(0UI)
            w.Write(CUShort(1))
            w.Write(tipos(columna))
            If tipos(columna) = TDS_NVARCHAR Then
                w.Write(CUShort(8000))
                w.Write(COLACION)
            Else
                w.Write(CByte(8))
            End If
            w.Write(Cadena_B(nombres(columna)))
        Next

        For Each fila As Object() In filas
            w.Write(CByte(&HD1))
            For columna As Integer = 0 To nombres.Count - 1
                Dim valor As Object = fila(columna)
                If tipos(columna) = TDS_NVARCHAR Then
                    If valor Is DBNull.Value Then
                        w.Write(UShort.MaxValue)
                    Else
                        Dim texto() As Byte = Encoding.Unicode.GetBytes(CStr(valor))
                        w.Write(CUShort(texto.Length))
                        w.Write(texto)
                    End If
                ElseIf valor Is DBNull.Value Then
                    w.Write(CByte(0))
                Else
                    w.Write(CByte(8))
                    If tipos(columna) = TDS_INTN Then w.Write(Convert.ToInt64(valor)) Else w.Write(Convert.ToDouble(valor))
                End If
            Next
        Next
        Done(w, &H10, filas.Count)
        Return datos.ToArray()
    End Function

    ''' <summary>
    ''' ERROR token (number 50000, class 16) with the message, then DONE with its error bit.
    ''' </summary>
    Private Shared Function Error_TDS(ByVal mensaje As String) As Byte()
        Dim datos As New MemoryStream()
        Dim w As New BinaryWriter(datos)
        w.Write(CByte(&HAA))
        w.Write(CUShort(14 + 2 * mensaje.Length))
        w.Write(50000)
        w.Write(CByte(1))
        w.Write(CByte(16))
        w.Write(CUShort(mensaje.Length))
        w.Write(Encoding.Unicode.GetBytes(mensaje))
        w.Write(CUShort(0))
        w.Write(0)
        Done(w, 2, 0)
        Return datos.ToArray()
    End Function

    ''' <summary>
    ''' T-SQL joins strings with +, SQLite with ||: a + beside a quoted literal becomes ||.
    ''' </summary>
    Private Shared Function A_SQLite(ByVal sql As String) As String
        Return Regex.Replace(sql, "(?<='\s*)\+|\+(?=\s*')", "||")
    End Function

End Class
