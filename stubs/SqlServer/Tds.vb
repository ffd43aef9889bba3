' TDS tokens and types of the SQL Server stand-in (see Program.vb).
Imports System.Globalization
Imports System.IO
Imports System.Numerics
Imports System.Text

''' <summary>A TDS type: INTN, BITN, FLTN, DECIMALN, DATETIMN or NVARCHAR (always sent as PLP).</summary>
Public Class TipoTds
    Public Codigo As Byte = &HE7
    Public Largo As Byte
    Public Precision As Byte
    Public Escala As Byte

    ''' <summary>The type of a declared SQLite column type such as INT, BIT, DECIMAL(18,2) or DATETIME.</summary>
    Public Shared Function DeDeclarado(declarado As String) As TipoTds
        Dim t = declarado.ToUpperInvariant()
        ' Any declared type that contains INT, TINYINT and SMALLINT included, goes out as a 4-byte
        ' int (8 bytes for BIGINT). A client therefore reads Int32 where SQL Server would give
        ' Byte or Int16.
        If t.Contains("INT") Then Return New TipoTds With {.Codigo = &H26, .Largo = CByte(If(t.Contains("BIGINT"), 8, 4))}
        If t.StartsWith("BIT") Then Return New TipoTds With {.Codigo = &H68, .Largo = 1}
        If t.StartsWith("FLOAT") OrElse t.StartsWith("REAL") OrElse t.StartsWith("DOUBLE") Then Return New TipoTds With {.Codigo = &H6D, .Largo = 8}
        ' DATE, DATETIME2 and SMALLDATETIME all go out as the 8-byte datetime, unlike SQL Server,
        ' which sends each with its own type.
        If t.Contains("DATE") Then Return New TipoTds With {.Codigo = &H6F, .Largo = 8}
        If t.StartsWith("DECIMAL") OrElse t.StartsWith("NUMERIC") Then
            Dim tipo As New TipoTds With {.Codigo = &H6A, .Largo = 17, .Precision = 18, .Escala = 0}
            Dim partes = t.Split("("c, ","c, ")"c)
            If partes.Length > 1 Then tipo.Precision = CByte(partes(1).Trim())
            If partes.Length > 2 AndAlso partes(2).Trim() <> "" Then tipo.Escala = CByte(partes(2).Trim())
            Return tipo
        End If
        ' Every other declared type, VARCHAR, CHAR and TEXT included, goes out as NVARCHAR(max),
        ' where SQL Server reports the column's own type and length.
        Return New TipoTds()
    End Function

    ''' <summary>The type of a column with no declared type, from its first value.</summary>
    Public Shared Function DeValor(valor As Object) As TipoTds
        If TypeOf valor Is Long Then Return New TipoTds With {.Codigo = &H26, .Largo = 4}
        If TypeOf valor Is Double Then Return New TipoTds With {.Codigo = &H6D, .Largo = 8}
        Return New TipoTds()
    End Function
End Class

''' <summary>A column set and its rows; Cuenta is the row count that DONE reports.</summary>
Public Class Resultado
    Public Columnas As New List(Of String)
    Public Tipos As New List(Of TipoTds)
    Public Filas As New List(Of Object())
    Public Cuenta As Long
End Class

Public Class ParametroRpc
    Public Nombre As String
    Public Salida As Boolean
    Public Tipo As TipoTds
    Public Valor As Object
End Class

''' <summary>Writes TDS tokens.</summary>
Public Class Tds
    Private ReadOnly _m As New MemoryStream()
    Private ReadOnly _w As BinaryWriter

    Public Sub New()
        _w = New BinaryWriter(_m)
    End Sub

    Public Function ToArray() As Byte()
        Return _m.ToArray()
    End Function

    Public Sub Raw(datos As Byte())
        _w.Write(datos)
    End Sub

    Public Shared Function Done(token As Byte, estado As UShort, cuenta As Long) As Byte()
        Dim t As New Tds()
        t._w.Write(token) : t._w.Write(estado) : t._w.Write(CUShort(0)) : t._w.Write(cuenta)
        Return t.ToArray()
    End Function

    Private Sub BVarChar(texto As String)
        _w.Write(CByte(texto.Length))
        _w.Write(Encoding.Unicode.GetBytes(texto))
    End Sub

    ''' <summary>A token whose body is prefixed by its length in two bytes.</summary>
    Private Sub ConLargo(token As Byte, cuerpo As Tds)
        Dim datos = cuerpo.ToArray()
        _w.Write(token) : _w.Write(CUShort(datos.Length)) : _w.Write(datos)
    End Sub

    Public Sub EnvChange(tipo As Byte, nuevo As Byte(), esTexto As Boolean)
        Dim c As New Tds()
        c._w.Write(tipo)
        c._w.Write(CByte(If(esTexto, nuevo.Length \ 2, nuevo.Length)))
        c._w.Write(nuevo)
        c._w.Write(CByte(0))
        ConLargo(&HE3, c)
    End Sub

    Public Sub LoginAck()
        Dim c As New Tds()
        c._w.Write(CByte(1))
        c._w.Write(New Byte() {&H74, 0, 0, 4})
        c.BVarChar("Microsoft SQL Server")
        c._w.Write(New Byte() {15, 0, 7, 208})
        ConLargo(&HAD, c)
    End Sub

    Public Sub [Error](mensaje As String, numero As Integer)
        Dim c As New Tds()
        c._w.Write(numero) : c._w.Write(CByte(1)) : c._w.Write(CByte(16))
        c._w.Write(CUShort(mensaje.Length)) : c._w.Write(Encoding.Unicode.GetBytes(mensaje))
        ' The server name is fixed and the line number is always 1, whereas SQL Server gives the
        ' line of the failing statement.
        c.BVarChar("SqlServer") : c.BVarChar("") : c._w.Write(1)
        ConLargo(&HAA, c)
    End Sub

    Private Sub TipoInfo(tipo As TipoTds)
        _w.Write(tipo.Codigo)
        If tipo.Codigo = &HE7 Then
            _w.Write(CUShort(&HFFFF))
            _w.Write(New Byte() {9, 4, &HD0, 0, &H34})
            Return
        End If
        _w.Write(tipo.Largo)
        If tipo.Codigo = &H6A Then _w.Write(tipo.Precision) : _w.Write(tipo.Escala)
    End Sub

    Private Sub Valor(tipo As TipoTds, v As Object)
        If tipo.Codigo = &HE7 Then
            If v Is DBNull.Value Then _w.Write(ULong.MaxValue) : Return
            Dim texto = Encoding.Unicode.GetBytes(Convert.ToString(v, CultureInfo.InvariantCulture))
            _w.Write(CULng(texto.Length))
            If texto.Length > 0 Then _w.Write(texto.Length) : _w.Write(texto)
            _w.Write(0)
            Return
        End If
        If v Is DBNull.Value Then _w.Write(CByte(0)) : Return
        _w.Write(tipo.Largo)
        Select Case tipo.Codigo
            Case &H26
                If tipo.Largo = 8 Then _w.Write(Convert.ToInt64(v)) Else _w.Write(Convert.ToInt32(v))
            Case &H68
                _w.Write(CByte(If(Convert.ToDouble(v, CultureInfo.InvariantCulture) <> 0, 1, 0)))
            Case &H6D
                _w.Write(Convert.ToDouble(v, CultureInfo.InvariantCulture))
            Case &H6A
                Dim d = Math.Round(Convert.ToDecimal(v, CultureInfo.InvariantCulture), tipo.Escala, MidpointRounding.AwayFromZero)
                _w.Write(CByte(If(d < 0, 0, 1)))
                Dim mantisa = New BigInteger(Math.Abs(d) * CDec(Math.Pow(10, tipo.Escala))).ToByteArray()
                Dim bytes(15) As Byte
                Array.Copy(mantisa, bytes, Math.Min(16, mantisa.Length))
                _w.Write(bytes)
            Case &H6F
                Dim f = DateTime.Parse(Convert.ToString(v, CultureInfo.InvariantCulture), CultureInfo.InvariantCulture)
                _w.Write(CInt((f.Date - New DateTime(1900, 1, 1)).TotalDays))
                _w.Write(CInt(Math.Round(f.TimeOfDay.TotalMilliseconds * 0.3)))
        End Select
    End Sub

    Public Sub Resultado(r As Resultado)
        _w.Write(CByte(&H81))
        _w.Write(CUShort(r.Columnas.Count))
        For i = 0 To r.Columnas.Count - 1
            _w.Write(0) : _w.Write(CUShort(1))
            TipoInfo(r.Tipos(i))
            BVarChar(r.Columnas(i))
        Next
        For Each fila In r.Filas
            _w.Write(CByte(&HD1))
            For i = 0 To fila.Length - 1
                Valor(r.Tipos(i), fila(i))
            Next
        Next
    End Sub

    Public Sub ReturnValue(ordinal As Integer, p As ParametroRpc, v As Object)
        Dim tipo = If(p.Tipo.Codigo = &HE7, New TipoTds(), p.Tipo)
        _w.Write(CByte(&HAC)) : _w.Write(CUShort(ordinal))
        BVarChar(p.Nombre)
        _w.Write(CByte(1)) : _w.Write(0) : _w.Write(CUShort(1))
        TipoInfo(tipo)
        Valor(tipo, v)
    End Sub
End Class

''' <summary>Reads an RPC request: names and typed parameter values.</summary>
Public Class TdsLector
    Private ReadOnly _d As Byte()
    Public Pos As Integer

    Public Sub New(datos As Byte())
        _d = datos
    End Sub

    Public Function Byte1() As Byte
        Pos += 1
        Return _d(Pos - 1)
    End Function

    Public Function UInt16() As Integer
        Pos += 2
        Return BitConverter.ToUInt16(_d, Pos - 2)
    End Function

    Public Function Bytes(n As Integer) As Byte()
        Dim b = _d.Skip(Pos).Take(n).ToArray()
        Pos += n
        Return b
    End Function

    Public Function Texto(caracteres As Integer) As String
        Return Encoding.Unicode.GetString(Bytes(caracteres * 2))
    End Function

    Public Function Parametro() As ParametroRpc
        Dim p As New ParametroRpc With {.Nombre = Texto(Byte1())}
        p.Salida = (Byte1() And 1) = 1
        Dim tipo As New TipoTds With {.Codigo = Byte1()}
        p.Tipo = tipo
        Dim maximo = 0
        Select Case tipo.Codigo
            Case &HE7
                maximo = UInt16()
                Bytes(5)
            Case &H6A, &H6C
                tipo.Largo = Byte1() : tipo.Precision = Byte1() : tipo.Escala = Byte1()
                tipo.Codigo = &H6A
            Case Else
                tipo.Largo = Byte1()
        End Select

        Dim datos As Byte()
        If maximo = &HFFFF Then
            Dim total = BitConverter.ToUInt64(Bytes(8), 0)
            Dim partes As New List(Of Byte)
            If total <> ULong.MaxValue Then
                Do
                    Dim trozo = BitConverter.ToInt32(Bytes(4), 0)
                    If trozo = 0 Then Exit Do
                    partes.AddRange(Bytes(trozo))
                Loop
            End If
            datos = If(total = ULong.MaxValue, Nothing, partes.ToArray())
        ElseIf maximo > 0 Then
            Dim largo = UInt16()
            datos = If(largo = &HFFFF, Nothing, Bytes(largo))
        Else
            Dim largo = Byte1()
            datos = If(largo = 0, Nothing, Bytes(largo))
        End If
        p.Valor = Convertir(tipo, datos)
        Return p
    End Function

    ''' <summary>A parameter's value as SQLite stores it: Long, Double, String or DBNull.</summary>
    Private Shared Function Convertir(tipo As TipoTds, datos As Byte()) As Object
        If datos Is Nothing Then Return DBNull.Value
        Select Case tipo.Codigo
            Case &HE7 : Return Encoding.Unicode.GetString(datos)
            Case &H26 : Return If(datos.Length = 8, BitConverter.ToInt64(datos, 0), CLng(BitConverter.ToInt32(datos, 0)))
            Case &H68 : Return CLng(datos(0))
            Case &H6D : Return BitConverter.ToDouble(datos, 0)
            Case &H6A
                Dim magnitud As New BigInteger(datos.Skip(1).Concat(New Byte() {0}).ToArray())
                Dim valor = CDec(magnitud) / CDec(Math.Pow(10, tipo.Escala))
                ' DECIMAL and NUMERIC values become Double, so digits beyond a Double's precision
                ' are lost. SQL Server keeps them exact.
                Return CDbl(If(datos(0) = 0, -valor, valor))
            Case &H6F
                Dim f = New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(datos, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(datos, 4) / 0.3))
                Return f.ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture)
        End Select
        ' Parameter types such as DATETIME2 or UNIQUEIDENTIFIER are refused here, though SQL
        ' Server accepts them.
        Throw New NotSupportedException("TDS type 0x" & tipo.Codigo.ToString("X2") & " is not supported.")
    End Function
End Class
