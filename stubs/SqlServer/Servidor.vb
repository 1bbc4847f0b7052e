' Sustituto de SQL Server (no es SQL Server): un servidor TDS 7.4 mínimo en 127.0.0.1:1433 que
' responde a lo que Service1 envía con System.Data.SqlClient (lotes SQL y sp_executesql) y guarda
' los datos en SQLite (Mono.Data.Sqlite). El archivo SQLite se crea en el primer arranque desde el
' esquema T-SQL del servicio. Uso: mono SqlServer.exe <archivo.db> <esquema.sql>
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

''' <summary>
''' Accepts loopback connections on port 1433 and gives each one a background thread. That thread
''' reads whole TDS messages and answers pre-login, login, SQL batches, RPCs and attention with a
''' fresh Respuesta per message. Statements are rewritten for SQLite and run on one shared
''' connection under a single lock.
''' </summary>
Module Servidor
    Private Db As SqliteConnection
    Private ReadOnly Cerrojo As New Object
    Private ReadOnly Declarados As New Dictionary(Of String, String)
    Friend ReadOnly Inicio1900 As New Date(1900, 1, 1)
    ' El último id dado por un INSERT en esta conexión (cada conexión tiene su hilo): @@IDENTITY.
    <ThreadStatic> Private Identidad As Long

    Sub Main(ByVal args As String())
        Dim archivo As String = If(args.Length > 0, args(0), "tfc.db")
        Dim nueva As Boolean = Not File.Exists(archivo)
        Db = New SqliteConnection("Data Source=" & archivo)
        Db.Open()
        If nueva Then
            Using cmd As SqliteCommand = Db.CreateCommand()
                cmd.CommandText = TraducirEsquema(File.ReadAllText(If(args.Length > 1, args(1), "TFC.sql")))
                cmd.ExecuteNonQuery()
            End Using
        End If
        Dim escucha As New TcpListener(IPAddress.Loopback, 1433)
        escucha.Start()
        Console.WriteLine("Sustituto de SQL Server escuchando en 127.0.0.1:1433 (" & archivo & ")")
        Do
            Dim cliente As TcpClient = escucha.AcceptTcpClient()
            Dim hilo As New Threading.Thread(Sub() Atender(cliente))
            hilo.IsBackground = True
            hilo.Start()
        Loop
    End Sub

    ' IDENTITY, (MAX) y la comparación de texto sin mayúsculas, solo en el DDL del esquema.
    Function TraducirEsquema(ByVal sql As String) As String
        sql = Regex.Replace(sql, "\bINT\s+IDENTITY\s*\(\s*1\s*,\s*1\s*\)(.*?PRIMARY KEY)", "INTEGER$1 AUTOINCREMENT", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "\(\s*MAX\s*\)", "", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "\bN?VARCHAR\b(\s*\(\s*\d+\s*\))?", "$0 COLLATE NOCASE", RegexOptions.IgnoreCase)
        Return TraducirFechas(sql)
    End Function

    ' 'd/m/aaaa[ h:mm[:ss]]' se lee con el día primero y se guarda como texto ISO.
    Function TraducirFechas(ByVal sql As String) As String
        ' Date literals are always read day first. SQL Server's reading of such strings follows
        ' the session DATEFORMAT or language.
        Return Regex.Replace(sql, "'(\d{1,2})/(\d{1,2})/(\d{4})(?: (\d{1,2}):(\d{2})(?::(\d{2}))?)?'",
            Function(m As Match) "'" & TextoFecha(New Date(CInt(m.Groups(3).Value), CInt(m.Groups(2).Value), CInt(m.Groups(1).Value),
                Val(m.Groups(4).Value), Val(m.Groups(5).Value), Val(m.Groups(6).Value))) & "'")
    End Function

    ' El tipo tal como se declaró en el esquema, con su largo o precisión (PRAGMA table_info).
    Function TipoDeclarado(ByVal tabla As String, ByVal columna As String, ByVal porDefecto As String) As String
        Dim clave As String = tabla & "." & columna
        If Not Declarados.ContainsKey(clave) Then
            Declarados(clave) = porDefecto
            If tabla <> "" Then
                Using cmd As SqliteCommand = Db.CreateCommand()
                    cmd.CommandText = "PRAGMA table_info(" & tabla & ")"
                    Using lector As SqliteDataReader = cmd.ExecuteReader()
                        While lector.Read()
                            If String.Equals(lector("name").ToString(), columna, StringComparison.OrdinalIgnoreCase) Then Declarados(clave) = lector("type").ToString()
                        End While
                    End Using
                End Using
            End If
        End If
        Return Declarados(clave).ToUpperInvariant()
    End Function

    Private Function TextoFecha(ByVal f As Date) As String
        Return f.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Sub Atender(ByVal cliente As TcpClient)
        Try
            Using cliente
                Dim red As NetworkStream = cliente.GetStream()
                Do
                    Dim tipo As Byte
                    Dim datos As Byte() = LeerMensaje(red, tipo)
                    If datos Is Nothing Then Exit Do
                    Dim respuesta As New Respuesta
                    Select Case tipo
                        Case &H12 : respuesta.PreLogin()
                        ' The login request is never read, so any user name, password or database
                        ' is accepted and no database switch happens.
                        Case &H10 : respuesta.Login()
                        Case &H1 : Ejecutar(respuesta, Encoding.Unicode.GetString(datos, BitConverter.ToInt32(datos, 0), datos.Length - BitConverter.ToInt32(datos, 0)), New Dictionary(Of String, Object), False)
                        Case &H3 : EjecutarRpc(respuesta, datos)
                        Case &H6 : respuesta.Done(&HFD, &H20, 0, 0)
                        Case Else : Exit Do
                    End Select
                    respuesta.Enviar(red)
                Loop
            End Using
        Catch ex As IOException
        End Try
    End Sub

    ' Une los paquetes de un mensaje (el bit 0 del estado marca el último).
    Private Function LeerMensaje(ByVal red As Stream, ByRef tipo As Byte) As Byte()
        Dim mensaje As New MemoryStream
        Dim cabecera(7) As Byte
        Do
            If Not LeerExacto(red, cabecera, 8) Then Return Nothing
            tipo = cabecera(0)
            Dim largo As Integer = cabecera(2) * 256 + cabecera(3) - 8
            Dim cuerpo(largo - 1) As Byte
            If Not LeerExacto(red, cuerpo, largo) Then Return Nothing
            mensaje.Write(cuerpo, 0, largo)
            If (cabecera(1) And 1) = 1 Then Return mensaje.ToArray()
        Loop
    End Function

    Private Function LeerExacto(ByVal red As Stream, ByVal buffer As Byte(), ByVal largo As Integer) As Boolean
        Dim leidos As Integer = 0
        While leidos < largo
            Dim n As Integer = red.Read(buffer, leidos, largo - leidos)
            If n <= 0 Then Return False
            leidos += n
        End While
        Return True
    End Function

    ' sp_executesql: el primer parámetro es la sentencia, el segundo su declaración, luego los valores.
    Private Sub EjecutarRpc(ByVal respuesta As Respuesta, ByVal datos As Byte())
        Dim l As New BinaryReader(New MemoryStream(datos), Encoding.Unicode)
        l.ReadBytes(l.ReadInt32() - 4)
        ' The procedure name or id is skipped, so every RPC runs as if it were sp_executesql.
        Dim largoNombre As UShort = l.ReadUInt16()
        If largoNombre = &HFFFF Then l.ReadUInt16() Else l.ReadChars(largoNombre)
        l.ReadUInt16()
        Dim sentencia As String = Nothing
        Dim parametros As New Dictionary(Of String, Object)
        While l.BaseStream.Position < l.BaseStream.Length
            Dim nombre As New String(l.ReadChars(l.ReadByte()))
            l.ReadByte()
            Dim valor As Object = LeerValor(l)
            If sentencia Is Nothing Then
                sentencia = CStr(valor)
            ElseIf nombre <> "" Then
                parametros(nombre) = valor
            End If
        End While
        Ejecutar(respuesta, sentencia, parametros, True)
    End Sub

    Private Function LeerValor(ByVal l As BinaryReader) As Object
        Dim tipo As Byte = l.ReadByte()
        Select Case tipo
            Case &HE7, &HA5
                Dim maximo As UShort = l.ReadUInt16()
                If tipo = &HE7 Then l.ReadBytes(5)
                Dim bytes As Byte()
                If maximo = &HFFFF Then
                    bytes = LeerPlp(l)
                Else
                    Dim largo As UShort = l.ReadUInt16()
                    bytes = If(largo = &HFFFF, Nothing, l.ReadBytes(largo))
                End If
                If bytes Is Nothing Then Return DBNull.Value
                If tipo = &HE7 Then Return Encoding.Unicode.GetString(bytes)
                Return bytes
            Case &H26
                l.ReadByte()
                Select Case l.ReadByte()
                    Case 0 : Return DBNull.Value
                    Case 1 : Return CInt(l.ReadByte())
                    Case 2 : Return CInt(l.ReadInt16())
                    Case 4 : Return l.ReadInt32()
                    Case Else : Return l.ReadInt64()
                End Select
            Case &H6C, &H6A
                l.ReadByte()
                l.ReadByte()
                Dim escala As Byte = l.ReadByte()
                Dim largo As Integer = l.ReadByte()
                If largo = 0 Then Return DBNull.Value
                Dim positivo As Boolean = l.ReadByte() = 1
                Dim magnitud(15) As Byte
                l.ReadBytes(largo - 1).CopyTo(magnitud, 0)
                Return CDbl(New Decimal(BitConverter.ToInt32(magnitud, 0), BitConverter.ToInt32(magnitud, 4), BitConverter.ToInt32(magnitud, 8), Not positivo, escala))
            Case &H6F
                l.ReadByte()
                If l.ReadByte() = 0 Then Return DBNull.Value
                Dim dias As Integer = l.ReadInt32()
                Return TextoFecha(Inicio1900.AddDays(dias).AddMilliseconds(Math.Round(l.ReadUInt32() / 0.3)))
            Case Else
                Throw New NotSupportedException("Tipo de parámetro no admitido: " & tipo.ToString("X2"))
        End Select
    End Function

    Private Function LeerPlp(ByVal l As BinaryReader) As Byte()
        If l.ReadUInt64() = &HFFFFFFFFFFFFFFFFUL Then Return Nothing
        Dim bytes As New MemoryStream
        Do
            Dim trozo As Integer = CInt(l.ReadUInt32())
            If trozo = 0 Then Return bytes.ToArray()
            bytes.Write(l.ReadBytes(trozo), 0, trozo)
        Loop
    End Function

    ' Cada sentencia pasa a SQLite; con NO_BROWSETABLE (MissingSchemaAction.AddWithKey) se envía
    ' además la tabla y las columnas clave de cada columna.
    Private Sub Ejecutar(ByVal r As Respuesta, ByVal sql As String, ByVal parametros As Dictionary(Of String, Object), ByVal rpc As Boolean)
        Dim conClave As Boolean = sql.IndexOf("NO_BROWSETABLE ON", StringComparison.OrdinalIgnoreCase) >= 0
        ' SET FMTONLY ON is only removed, so the statement really runs and returns rows. SQL
        ' Server would return metadata only, without executing it.
        sql = TraducirFechas(Regex.Replace(sql, "SET\s+(FMTONLY|NO_BROWSETABLE)\s+(ON|OFF)\s*;?", "", RegexOptions.IgnoreCase).Trim())
        sql = Regex.Replace(sql, "@@IDENTITY", Identidad.ToString(), RegexOptions.IgnoreCase)
        Dim orden As String = sql.Split(" "c)(0).ToUpperInvariant()
        Dim fin As Byte = If(rpc, CByte(&HFF), CByte(&HFD))
        Dim estado As Integer = 0
        Try
            ' One lock serializes statements from all connections, unlike SQL Server, which runs
            ' sessions concurrently.
            SyncLock Cerrojo
                Using cmd As SqliteCommand = Db.CreateCommand()
                    cmd.CommandText = sql
                    For Each p As KeyValuePair(Of String, Object) In parametros
                        cmd.Parameters.AddWithValue(p.Key, p.Value)
                    Next
                    Using lector As SqliteDataReader = cmd.ExecuteReader()
                        If lector.FieldCount > 0 Then
                            r.Done(fin, &H10 Or If(rpc, 1, 0), &HC1, r.Resultados(lector, conClave))
                        Else
                            Dim curcmd As Integer = If(orden = "INSERT", &HC3, If(orden = "DELETE", &HC4, &HC5))
                            r.Done(fin, &H10 Or If(rpc, 1, 0), curcmd, lector.RecordsAffected)
                        End If
                    End Using
                    If orden = "INSERT" Then
                        cmd.Parameters.Clear()
                        cmd.CommandText = "SELECT last_insert_rowid()"
                        Identidad = CLng(cmd.ExecuteScalar())
                    End If
                End Using
            End SyncLock
        Catch ex As Exception
            estado = 2
            ' The message is SQLite's exception text, not SQL Server's wording.
            r.Error(ex.Message)
            r.Done(fin, 2 Or If(rpc, 1, 0), 0, 0)
        End Try
        If rpc Then
            r.ReturnStatus()
            r.Done(&HFE, estado, 0, 0)
        End If
    End Sub
End Module
