' Parte del sustituto de SQL Server: escribe los tokens TDS de una respuesta y la envía en paquetes.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

''' <summary>
''' Builds one TDS response in memory, token by token, and then sends it in packets. Callers create
''' one per client message, write its tokens and call Enviar once.
''' </summary>
Public Class Respuesta
    Private ReadOnly Cuerpo As New MemoryStream
    Private ReadOnly W As New BinaryWriter(Cuerpo, Encoding.Unicode)
    Private Shared ReadOnly Intercalacion As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    ' Columna de un resultado: tipo TDS (los NOT NULL de largo fijo sin prefijo de largo, como los
    ' espera SqlClient), su largo o precisión y escala, y si admite nulos.
    Private Class Columna
        Public Nombre, Tabla As String
        Public TipoTds As Byte
        Public Largo, Precision, Escala As Integer
        Public Nulos, Clave As Boolean
    End Class

    Public Sub PreLogin()
        ' VERSION, ENCRYPTION (no admitido), INSTOPT y MARS, tras 4 cabeceras de 5 bytes y el final.
        Dim opciones As Byte(,) = {{0, 21, 6}, {1, 27, 1}, {2, 28, 1}, {4, 29, 1}}
        For i As Integer = 0 To 3
            W.Write(opciones(i, 0)) : W.Write(CByte(0)) : W.Write(opciones(i, 1)) : W.Write(CByte(0)) : W.Write(opciones(i, 2))
        Next
        W.Write(CByte(&HFF))
        W.Write(New Byte() {11, 0, 0, 0, 0, 0, 2, 0, 0})
    End Sub

    Public Sub Login()
        ' Unlike SQL Server, this stub sends no ENVCHANGE for database, language or packet size.
        ' It sends only the collation one.
        W.Write(CByte(&HE3)) : W.Write(CUShort(8)) : W.Write(CByte(7)) : W.Write(CByte(5)) : W.Write(Intercalacion) : W.Write(CByte(0))
        Dim programa As String = "SqlServer"
        W.Write(CByte(&HAD)) : W.Write(CUShort(10 + 2 * programa.Length)) : W.Write(CByte(1))
        W.Write(New Byte() {&H74, 0, 0, 4})
        BVarchar(programa)
        W.Write(New Byte() {11, 0, 0, 0})
        Done(&HFD, 0, 0, 0)
    End Sub

    Public Sub Done(ByVal token As Byte, ByVal estado As Integer, ByVal curcmd As Integer, ByVal filas As Long)
        W.Write(token) : W.Write(CUShort(estado)) : W.Write(CUShort(curcmd)) : W.Write(filas)
    End Sub

    Public Sub ReturnStatus()
        W.Write(CByte(&H79)) : W.Write(0)
    End Sub

    Public Sub [Error](ByVal mensaje As String)
        W.Write(CByte(&HAA)) : W.Write(CUShort(4 + 1 + 1 + 2 + 2 * mensaje.Length + 1 + 1 + 4))
        W.Write(50000) : W.Write(CByte(1)) : W.Write(CByte(16))
        W.Write(CUShort(mensaje.Length)) : W.Write(Encoding.Unicode.GetBytes(mensaje))
        W.Write(CByte(0)) : W.Write(CByte(0)) : W.Write(1)
    End Sub

    Private Sub BVarchar(ByVal texto As String)
        W.Write(CByte(texto.Length)) : W.Write(Encoding.Unicode.GetBytes(texto))
    End Sub

    ' COLMETADATA, con clave TABNAME y COLINFO, y las filas. Devuelve cuántas filas se enviaron.
    Public Function Resultados(ByVal lector As SqliteDataReader, ByVal conClave As Boolean) As Long
        Dim columnas As New List(Of Columna)
        Dim esquema As DataTable = lector.GetSchemaTable()
        For Each fila As DataRow In esquema.Rows
            Dim c As New Columna With {.Nombre = CStr(fila("ColumnName")), .Tabla = fila("BaseTableName").ToString(),
                .Nulos = Not (fila("AllowDBNull") IsNot DBNull.Value AndAlso Not CBool(fila("AllowDBNull"))),
                .Clave = fila("IsKey") IsNot DBNull.Value AndAlso CBool(fila("IsKey"))}
            Dim declarado As String = Servidor.TipoDeclarado(c.Tabla, fila("BaseColumnName").ToString(), fila("DataTypeName").ToString())
            Dim medidas As Match = Regex.Match(declarado, "\((\d+)(?:\s*,\s*(\d+))?\)")
            If declarado.StartsWith("INT") Then
                c.TipoTds = If(c.Nulos, CByte(&H26), CByte(&H38))
            ElseIf declarado.StartsWith("DECIMAL") OrElse declarado.StartsWith("NUMERIC") Then
                c.TipoTds = &H6A
                c.Precision = If(medidas.Success, CInt(medidas.Groups(1).Value), 18)
                c.Escala = If(medidas.Groups(2).Success, CInt(medidas.Groups(2).Value), 0)
                c.Largo = If(c.Precision <= 9, 5, If(c.Precision <= 19, 9, If(c.Precision <= 28, 13, 17)))
            ElseIf declarado.StartsWith("DATETIME") Then
                c.TipoTds = If(c.Nulos, CByte(&H6F), CByte(&H3D))
            ElseIf declarado.StartsWith("VARBINARY") Then
                c.TipoTds = &HA5
                c.Largo = &HFFFF
            Else
                ' Every declared type other than INT, DECIMAL/NUMERIC, DATETIME and VARBINARY is
                ' sent as NVARCHAR. SQL Server sends the column's own type, such as BIT or FLOAT.
                c.TipoTds = &HE7
                c.Largo = If(medidas.Success, 2 * CInt(medidas.Groups(1).Value), &HFFFF)
            End If
            columnas.Add(c)
        Next

        W.Write(CByte(&H81)) : W.Write(CUShort(columnas.Count))
        For Each c As Columna In columnas
            W.Write(0) : W.Write(CUShort(If(c.Nulos, 9, 8))) : W.Write(c.TipoTds)
            Select Case c.TipoTds
                Case &H26 : W.Write(CByte(4))
                Case &H6A : W.Write(CByte(c.Largo)) : W.Write(CByte(c.Precision)) : W.Write(CByte(c.Escala))
                Case &H6F : W.Write(CByte(8))
                Case &HA5 : W.Write(CUShort(c.Largo))
                Case &HE7 : W.Write(CUShort(c.Largo)) : W.Write(Intercalacion)
            End Select
            BVarchar(c.Nombre)
        Next

        If conClave Then
            Dim tablas As List(Of String) = columnas.Select(Function(c) c.Tabla).Where(Function(t) t <> "").Distinct().ToList()
            Dim nombres As New MemoryStream
            For Each t As String In tablas
                nombres.WriteByte(1)
                nombres.Write(BitConverter.GetBytes(CUShort(t.Length)), 0, 2)
                nombres.Write(Encoding.Unicode.GetBytes(t), 0, 2 * t.Length)
            Next
            W.Write(CByte(&HA4)) : W.Write(CUShort(nombres.Length)) : W.Write(nombres.ToArray())
            W.Write(CByte(&HA5)) : W.Write(CUShort(3 * columnas.Count))
            For i As Integer = 0 To columnas.Count - 1
                W.Write(CByte(i + 1)) : W.Write(CByte(tablas.IndexOf(columnas(i).Tabla) + 1)) : W.Write(CByte(If(columnas(i).Clave, 8, 0)))
            Next
        End If

        Dim filas As Long = 0
        While lector.Read()
            filas += 1
            W.Write(CByte(&HD1))
            For i As Integer = 0 To columnas.Count - 1
                Valor(columnas(i), lector.GetValue(i))
            Next
        End While
        Return filas
    End Function

    Private Sub Valor(ByVal c As Columna, ByVal v As Object)
        Dim nulo As Boolean = v Is Nothing OrElse v Is DBNull.Value
        Select Case c.TipoTds
            Case &H38
                W.Write(Convert.ToInt32(v))
            Case &H26
                If nulo Then W.Write(CByte(0)) Else W.Write(CByte(4)) : W.Write(Convert.ToInt32(v))
            Case &H6A
                If nulo Then
                    W.Write(CByte(0))
                Else
                    Dim d As Decimal = Decimal.Round(Convert.ToDecimal(v), c.Escala)
                    Dim bits As Integer() = Decimal.GetBits(Decimal.Truncate(Math.Abs(d) * CDec(10 ^ c.Escala)))
                    Dim magnitud As New List(Of Byte)
                    For k As Integer = 0 To 3
                        magnitud.AddRange(BitConverter.GetBytes(If(k < 3, bits(k), 0)))
                    Next
                    W.Write(CByte(c.Largo)) : W.Write(CByte(If(d < 0, 0, 1))) : W.Write(magnitud.Take(c.Largo - 1).ToArray())
                End If
            Case &H6F, &H3D
                If nulo Then
                    W.Write(CByte(0))
                Else
                    Dim f As Date = If(TypeOf v Is Date, CDate(v), Date.Parse(v.ToString(), Globalization.CultureInfo.InvariantCulture))
                    If c.TipoTds = &H6F Then W.Write(CByte(8))
                    W.Write(CInt((f.Date - Servidor.Inicio1900).TotalDays)) : W.Write(CUInt(Math.Round(f.TimeOfDay.TotalMilliseconds * 0.3)))
                End If
            Case Else
                Dim bytes As Byte() = Nothing
                If Not nulo Then bytes = If(TypeOf v Is Byte(), CType(v, Byte()), Encoding.Unicode.GetBytes(Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)))
                If c.Largo <> &HFFFF Then
                    If nulo Then W.Write(CUShort(&HFFFF)) Else W.Write(CUShort(bytes.Length)) : W.Write(bytes)
                ElseIf nulo Then
                    W.Write(&HFFFFFFFFFFFFFFFFUL)
                Else
                    W.Write(CULng(bytes.Length))
                    If bytes.Length > 0 Then W.Write(bytes.Length) : W.Write(bytes)
                    W.Write(0)
                End If
        End Select
    End Sub

    ' Paquetes de 4096 bytes como mucho, el último con el estado 1.
    Public Sub Enviar(ByVal red As Stream)
        Dim datos As Byte() = Cuerpo.ToArray()
        Dim posicion As Integer = 0
        Dim numero As Byte = 1
        Do
            ' The payload is cut at 4088 bytes per packet whatever packet size the client asked
            ' for. SQL Server uses the negotiated size.
            Dim trozo As Integer = Math.Min(4088, datos.Length - posicion)
            Dim ultimo As Boolean = posicion + trozo >= datos.Length
            Dim largo As Integer = trozo + 8
            red.Write(New Byte() {4, CByte(If(ultimo, 1, 0)), CByte(largo \ 256), CByte(largo Mod 256), 0, 0, numero, 0}, 0, 8)
            red.Write(datos, posicion, trozo)
            posicion += trozo
            numero = CByte((numero + 1) Mod 256)
            If ultimo Then Exit Do
        Loop
        red.Flush()
    End Sub
End Class
