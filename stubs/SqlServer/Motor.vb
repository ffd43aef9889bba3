' The SQLite side of the SQL Server stand-in (see Program.vb): databases, the T-SQL that SQLite
' lacks, and statements run one by one with their parameters bound by name.
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite
Imports SQLitePCL

''' <summary>
''' DATENAME here handles only the month and year parts, and it always gives English month names.
''' SQL Server accepts many more parts and names months in the session's language.
''' </summary>
Public Class Motor
    Implements IDisposable

    Private Shared ReadOnly Creacion As New Object()
    Private ReadOnly _catalogo As String
    Private ReadOnly _conexion As SqliteConnection
    Private ReadOnly _adjuntos As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

    Public Sub New(catalogo As String)
        _catalogo = catalogo
        _conexion = New SqliteConnection("Pooling=False;Data Source=" & Archivo(catalogo))
        _conexion.Open()
        raw.sqlite3_busy_timeout(_conexion.Handle, 10000)
        _conexion.CreateFunction(Of String, Object, String)("DATENAME", AddressOf DateName)
        _conexion.CreateFunction(Of Object, Object)("MONTH", Function(v) If(v Is DBNull.Value, v, CObj(CLng(Fecha(v).Month))))
    End Sub

    ''' <summary>The database's file, created from the schema folder's NAME.sql when missing.</summary>
    Private Shared Function Archivo(catalogo As String) As String
        Dim ruta = Path.Combine(CarpetaDatos, catalogo & ".db")
        SyncLock Creacion
            If Not File.Exists(ruta) Then
                Dim esquema = Path.Combine(CarpetaEsquema, catalogo & ".sql")
                If Not File.Exists(esquema) Then Throw New InvalidOperationException("Cannot open database """ & catalogo & """ requested by the login.")
                Using con As New SqliteConnection("Data Source=" & ruta), cmd = con.CreateCommand()
                    con.Open()
                    cmd.CommandText = File.ReadAllText(esquema)
                    cmd.ExecuteNonQuery()
                End Using
            End If
        End SyncLock
        Return ruta
    End Function

    Private Shared Function Fecha(v As Object) As DateTime
        Return DateTime.Parse(Convert.ToString(v, CultureInfo.InvariantCulture), CultureInfo.InvariantCulture)
    End Function

    ''' <summary>T-SQL's DATENAME for the month (English name) and the year.</summary>
    Private Shared Function DateName(parte As String, v As Object) As String
        If v Is DBNull.Value Then Return Nothing
        Select Case parte.ToLowerInvariant()
            Case "mm", "m", "month" : Return Fecha(v).ToString("MMMM", CultureInfo.InvariantCulture)
            Case "yyyy", "yy", "year" : Return Fecha(v).Year.ToString(CultureInfo.InvariantCulture)
        End Select
        Throw New ArgumentException("DATENAME part '" & parte & "' is not supported.")
    End Function

    ''' <summary>
    ''' Rewrites T-SQL for SQLite outside string literals: Db.dbo.T and dbo.T names (attaching Db),
    ''' DATENAME's bare part, and + next to a string literal as ||.
    ''' </summary>
    Public Function Traducir(sql As String) As String
        Dim partes = Regex.Split(sql, "('(?:[^']|'')*')")
        For i = 0 To partes.Length - 1 Step 2
            Dim codigo = Regex.Replace(partes(i), "\b(\w+)\.dbo\.", Function(m) Esquema(m.Groups(1).Value) & ".", RegexOptions.IgnoreCase)
            codigo = Regex.Replace(codigo, "\bdbo\.", "", RegexOptions.IgnoreCase)
            codigo = Regex.Replace(codigo, "\bDATENAME\s*\(\s*(\w+)\s*,", "DATENAME('$1',", RegexOptions.IgnoreCase)
            ' Only a + that touches a string literal becomes ||. A + between two string columns or
            ' variables stays SQLite arithmetic, unlike T-SQL, where + on strings concatenates
            ' them.
            If i > 0 Then codigo = Regex.Replace(codigo, "^\s*\+", " ||")
            If i < partes.Length - 1 Then codigo = Regex.Replace(codigo, "\+\s*$", "|| ")
            partes(i) = codigo
        Next
        Return String.Concat(partes)
    End Function

    Private Function Esquema(catalogo As String) As String
        If String.Equals(catalogo, _catalogo, StringComparison.OrdinalIgnoreCase) Then Return "main"
        If _adjuntos.Add(catalogo) Then
            Using cmd = _conexion.CreateCommand()
                cmd.CommandText = "ATTACH DATABASE @archivo AS """ & catalogo & """"
                cmd.Parameters.AddWithValue("@archivo", Archivo(catalogo))
                cmd.ExecuteNonQuery()
            End Using
        End If
        Return catalogo
    End Function

    ''' <summary>Runs each statement of the text in turn, adding one result to the list for each.</summary>
    Public Sub Ejecutar(sql As String, valores As Dictionary(Of String, Object), resultados As List(Of Resultado))
        Dim db = _conexion.Handle
        Dim resto = Traducir(sql)
        ' The first statement that fails to prepare or to run ends the whole text, and the
        ' statements after it never run. In SQL Server, many statement-level errors, such as a
        ' duplicate key, let the rest of the batch go on.
        Do While resto.Trim() <> ""
            Dim sentencia As sqlite3_stmt = Nothing
            Dim cola As String = Nothing
            If raw.sqlite3_prepare_v2(db, resto, sentencia, cola) <> raw.SQLITE_OK Then Throw New InvalidOperationException(raw.sqlite3_errmsg(db).utf8_to_string())
            resto = cola
            If sentencia Is Nothing OrElse sentencia.IsInvalid Then Continue Do
            Using sentencia
                For i = 1 To raw.sqlite3_bind_parameter_count(sentencia)
                    Dim nombre = raw.sqlite3_bind_parameter_name(sentencia, i).utf8_to_string()
                    Dim v As Object = Nothing
                    If Not valores.TryGetValue(nombre, v) Then Throw New InvalidOperationException("Must declare the scalar variable """ & nombre & """.")
                    If TypeOf v Is Long Then
                        raw.sqlite3_bind_int64(sentencia, i, CLng(v))
                    ElseIf TypeOf v Is Double Then
                        raw.sqlite3_bind_double(sentencia, i, CDbl(v))
                    ElseIf TypeOf v Is String Then
                        raw.sqlite3_bind_text(sentencia, i, CStr(v))
                    Else
                        raw.sqlite3_bind_null(sentencia, i)
                    End If
                Next
                resultados.Add(Leer(db, sentencia))
            End Using
        Loop
    End Sub

    Private Shared Function Leer(db As sqlite3, sentencia As sqlite3_stmt) As Resultado
        Dim r As New Resultado()
        Dim columnas = raw.sqlite3_column_count(sentencia)
        For i = 0 To columnas - 1
            r.Columnas.Add(raw.sqlite3_column_name(sentencia, i).utf8_to_string())
        Next
        Do
            Dim paso = raw.sqlite3_step(sentencia)
            If paso = raw.SQLITE_DONE Then Exit Do
            If paso <> raw.SQLITE_ROW Then Throw New InvalidOperationException(raw.sqlite3_errmsg(db).utf8_to_string())
            Dim fila(columnas - 1) As Object
            For i = 0 To columnas - 1
                Select Case raw.sqlite3_column_type(sentencia, i)
                    Case raw.SQLITE_INTEGER : fila(i) = raw.sqlite3_column_int64(sentencia, i)
                    Case raw.SQLITE_FLOAT : fila(i) = raw.sqlite3_column_double(sentencia, i)
                    Case raw.SQLITE_NULL : fila(i) = DBNull.Value
                    Case Else : fila(i) = raw.sqlite3_column_text(sentencia, i).utf8_to_string()
                End Select
            Next
            r.Filas.Add(fila)
        Loop
        ' Types come from the declared column types; an expression takes its first value's type.
        For i = 0 To columnas - 1
            Dim declarado = raw.sqlite3_column_decltype(sentencia, i).utf8_to_string()
            If declarado IsNot Nothing Then
                r.Tipos.Add(TipoTds.DeDeclarado(declarado))
            Else
                Dim indice = i
                Dim primero = r.Filas.Select(Function(f) f(indice)).FirstOrDefault(Function(v) v IsNot DBNull.Value)
                r.Tipos.Add(TipoTds.DeValor(primero))
            End If
        Next
        r.Cuenta = If(columnas > 0, r.Filas.Count, raw.sqlite3_changes(db))
        Return r
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _conexion.Dispose()
    End Sub
End Class
