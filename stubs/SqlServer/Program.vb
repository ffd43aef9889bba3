' Stand-in for SQL Server, which can't be had on these machines. It speaks the part of TDS 7.4 that
' Mono's System.Data.SqlClient uses on 127.0.0.1:1433 and runs the statements on SQLite, one file a
' database in the data folder given on the command line, each created from the schema folder's
' NAME.sql when it doesn't exist yet. A stored procedure's body is the schema folder's PROC.sql.
' It accepts any login. Usage: SqlServer DATA_FOLDER SCHEMA_FOLDER
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module Program
    Public CarpetaDatos As String
    Public CarpetaEsquema As String

    Sub Main(args As String())
        CarpetaDatos = Path.GetFullPath(args(0))
        CarpetaEsquema = Path.GetFullPath(args(1))
        Directory.CreateDirectory(CarpetaDatos)
        SQLitePCL.Batteries_V2.Init()
        Dim oyente As New TcpListener(IPAddress.Loopback, 1433)
        oyente.Start()
        Console.WriteLine("SqlServer stand-in on 127.0.0.1:1433, data in " & CarpetaDatos)
        Do
            Dim cliente = oyente.AcceptTcpClient()
            Dim hilo As New Thread(Sub() Atender(cliente)) With {.IsBackground = True}
            hilo.Start()
        Loop
    End Sub

    Private Sub Atender(cliente As TcpClient)
        Using conexion = cliente, sesion As New Sesion(cliente.GetStream())
            Try
                sesion.Atender()
            Catch ex As IOException
            Catch ex As EndOfStreamException
            End Try
        End Using
    End Sub
End Module

''' <summary>One client connection: TDS messages in, TDS tokens out.</summary>
Public Class Sesion
    Implements IDisposable

    Private ReadOnly _red As Stream
    Private _motor As Motor

    Public Sub New(red As Stream)
        _red = red
    End Sub

    Public Sub Atender()
        Do
            Dim tipo As Byte
            Dim datos = LeerMensaje(tipo)
            Select Case tipo
                Case &H12 : Enviar(&H4, Prelogin())
                Case &H10 : Enviar(&H4, Login(datos))
                Case &H1 : Enviar(&H4, Lote(datos))
                Case &H3 : Enviar(&H4, Rpc(datos))
                Case &H6 : Enviar(&H4, Tds.Done(&HFD, &H20, 0))
            End Select
        Loop
    End Sub

    Private Function LeerMensaje(ByRef tipo As Byte) As Byte()
        Dim mensaje As New MemoryStream()
        Dim cabecera(7) As Byte
        Do
            _red.ReadExactly(cabecera, 0, 8)
            tipo = cabecera(0)
            Dim cuerpo((cabecera(2) * 256 + cabecera(3)) - 9) As Byte
            _red.ReadExactly(cuerpo, 0, cuerpo.Length)
            mensaje.Write(cuerpo, 0, cuerpo.Length)
        Loop Until (cabecera(1) And 1) = 1
        Return mensaje.ToArray()
    End Function

    Private Sub Enviar(tipo As Byte, datos As Byte())
        Const Maximo As Integer = 8000 - 8
        Dim pos = 0
        Dim paquete As Byte = 1
        Do
            Dim largo = Math.Min(Maximo, datos.Length - pos)
            Dim ultimo = pos + largo >= datos.Length
            Dim total = largo + 8
            Dim cabecera As Byte() = {tipo, CByte(If(ultimo, 1, 0)), CByte(total >> 8), CByte(total And 255), 0, 0, paquete, 0}
            _red.Write(cabecera, 0, 8)
            _red.Write(datos, pos, largo)
            pos += largo
            paquete = CByte((paquete + 1) And 255)
        Loop Until pos >= datos.Length
        _red.Flush()
    End Sub

    Private Shared Function Prelogin() As Byte()
        ' VERSION, ENCRYPTION (not supported), INSTOPT, THREADID (empty), MARS, terminator, data.
        Dim opciones As Byte()() = {New Byte() {15, 0, 7, 208, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {}, New Byte() {0}}
        Dim salida As New MemoryStream()
        Dim pos = opciones.Length * 5 + 1
        For i = 0 To opciones.Length - 1
            salida.Write({CByte(i), CByte(pos >> 8), CByte(pos And 255), 0, CByte(opciones(i).Length)})
            pos += opciones(i).Length
        Next
        salida.WriteByte(&HFF)
        For Each opcion In opciones
            salida.Write(opcion)
        Next
        Return salida.ToArray()
    End Function

    Private Function Login(datos As Byte()) As Byte()
        Dim desde = BitConverter.ToUInt16(datos, 68)
        Dim largo = BitConverter.ToUInt16(datos, 70)
        Dim catalogo = Encoding.Unicode.GetString(datos, desde, largo * 2)
        Dim salida As New Tds()
        Try
            _motor = New Motor(catalogo)
        Catch ex As Exception
            salida.Error(ex.Message, 4060)
            salida.Raw(Tds.Done(&HFD, 2, 0))
            Return salida.ToArray()
        End Try
        salida.EnvChange(1, Encoding.Unicode.GetBytes(catalogo), True)
        salida.EnvChange(7, New Byte() {9, 4, &HD0, 0, &H34}, False)
        salida.LoginAck()
        salida.Raw(New Byte() {&HAE, &HFF})
        salida.Raw(Tds.Done(&HFD, 0, 0))
        Return salida.ToArray()
    End Function

    Private Function Lote(datos As Byte()) As Byte()
        Dim inicio = BitConverter.ToInt32(datos, 0)
        Dim sql = Encoding.Unicode.GetString(datos, inicio, datos.Length - inicio)
        Dim salida As New Tds()
        Correr(salida, sql, New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase), &HFD)
        Return salida.ToArray()
    End Function

    Private Function Rpc(datos As Byte()) As Byte()
        Dim lector As New TdsLector(datos)
        lector.Pos = BitConverter.ToInt32(datos, 0)
        Dim largoNombre = lector.UInt16()
        Dim procedimiento As String = Nothing
        If largoNombre = &HFFFF Then lector.UInt16() Else procedimiento = lector.Texto(largoNombre)
        lector.UInt16()
        Dim parametros As New List(Of ParametroRpc)
        Do While lector.Pos < datos.Length
            parametros.Add(lector.Parametro())
        Loop

        Dim valores As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        For Each p In parametros
            valores(p.Nombre) = p.Valor
        Next
        Dim salida As New Tds()
        Dim sql As String
        If procedimiento Is Nothing Then
            ' sp_executesql: @stmt, @params, then the named values.
            sql = CStr(parametros(0).Valor)
        Else
            Dim nombre = procedimiento.Replace("[", "").Replace("]", "").Split("."c).Last()
            Dim archivo = Path.Combine(CarpetaEsquema, nombre & ".sql")
            If Not File.Exists(archivo) Then
                salida.Error("Could not find stored procedure '" & procedimiento & "'.", 2812)
                salida.Raw(Tds.Done(&HFE, 2, 0))
                Return salida.ToArray()
            End If
            sql = File.ReadAllText(archivo)
        End If
        Dim ultimo = Correr(salida, sql, valores, &HFF)
        If ultimo Is Nothing Then
            salida.Raw(Tds.Done(&HFE, 2, 0))
            Return salida.ToArray()
        End If
        For i = 0 To parametros.Count - 1
            Dim p = parametros(i)
            If Not p.Salida Then Continue For
            Dim valor As Object = DBNull.Value
            ' An OUTPUT parameter gets the last row's value of the result column named like it
            ' without the @, or null if there is none. In SQL Server it gets the value the
            ' procedure assigned to it.
            Dim columna = ultimo.Columnas.FindIndex(Function(c) String.Equals("@" & c, p.Nombre, StringComparison.OrdinalIgnoreCase))
            If columna >= 0 AndAlso ultimo.Filas.Count > 0 Then valor = ultimo.Filas.Last()(columna)
            salida.ReturnValue(i, p, valor)
        Next
        ' The return status is always 0, whereas SQL Server sends the value of the procedure's
        ' RETURN.
        salida.Raw(New Byte() {&H79, 0, 0, 0, 0})
        salida.Raw(Tds.Done(&HFE, 0, 0))
        Return salida.ToArray()
    End Function

    ''' <summary>
    ''' Runs the statements and writes their results, each closed by a DONE of the given kind (DONE
    ''' for a batch, DONEINPROC inside an RPC). Returns the last result with columns, or Nothing
    ''' after an error.
    ''' </summary>
    Private Function Correr(salida As Tds, sql As String, valores As Dictionary(Of String, Object), fin As Byte) As Resultado
        Dim resultados As New List(Of Resultado)
        Dim fallo As String = Nothing
        Try
            _motor.Ejecutar(sql, valores, resultados)
        Catch ex As Exception
            fallo = ex.Message
        End Try
        Dim ultimo As Resultado = Nothing
        For i = 0 To resultados.Count - 1
            Dim r = resultados(i)
            If r.Columnas.Count > 0 Then
                salida.Resultado(r)
                ultimo = r
            End If
            Dim masResultados = i < resultados.Count - 1 OrElse fallo IsNot Nothing OrElse fin <> &HFD
            salida.Raw(Tds.Done(fin, CUShort(&H10 Or If(masResultados, 1, 0)), r.Cuenta))
        Next
        If fallo IsNot Nothing Then
            ' Every failure is reported as error 50000 with SQLite's own message. SQL Server sends
            ' the specific error number instead, such as 2627 for a duplicate key.
            salida.Error(fallo, 50000)
            If fin = &HFD Then salida.Raw(Tds.Done(&HFD, 2, 0))
            Return Nothing
        End If
        If resultados.Count = 0 AndAlso fin = &HFD Then salida.Raw(Tds.Done(&HFD, 0, 0))
        Return If(ultimo, New Resultado())
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _motor?.Dispose()
    End Sub
End Class
