Imports System.IO
Imports Microsoft.Data.Sqlite

''' <summary>
''' The started site's databases: the SQLite files in the test run's data folder (VP_DATA), each
''' created from db/NAME.sql (VP_DB) when the site has not made it yet.
''' </summary>
Public Module Datos
    Public Function Consultar(catalogo As String, sql As String, ParamArray valores As Object()) As List(Of Object())
        Dim filas As New List(Of Object())
        Using con = Abrir(catalogo), cmd = Comando(con, sql, valores), lector = cmd.ExecuteReader()
            Do While lector.Read()
                Dim fila(lector.FieldCount - 1) As Object
                lector.GetValues(fila)
                filas.Add(fila)
            Loop
        End Using
        Return filas
    End Function

    Public Sub Ejecutar(catalogo As String, sql As String, ParamArray valores As Object())
        Using con = Abrir(catalogo), cmd = Comando(con, sql, valores)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Function Abrir(catalogo As String) As SqliteConnection
        Dim archivo = Path.Combine(Environment.GetEnvironmentVariable("VP_DATA"), catalogo & ".db")
        Dim esquema = If(File.Exists(archivo), Nothing, File.ReadAllText(Path.Combine(Environment.GetEnvironmentVariable("VP_DB"), catalogo & ".sql")))
        Dim con As New SqliteConnection("Data Source=" & archivo)
        con.Open()
        If esquema IsNot Nothing Then Comando(con, esquema).ExecuteNonQuery()
        Return con
    End Function

    ''' <summary>A command whose values bind to @p0, @p1, … in order.</summary>
    Private Function Comando(con As SqliteConnection, sql As String, ParamArray valores As Object()) As SqliteCommand
        Dim cmd = con.CreateCommand()
        cmd.CommandText = sql
        For i = 0 To valores.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, valores(i))
        Next
        Return cmd
    End Function
End Module

''' <summary>The lookup rows that the tests choose from, put in once a data folder.</summary>
Public Module Listas
    Public Sub Sembrar()
        If Consultar("Conciliacion_QV", "SELECT 1 FROM CodAerolineas").Count > 0 Then Return
        Ejecutar("VentasPartner", "INSERT INTO AgenciaPartner VALUES ('Agencia Uno'); INSERT INTO FormaDePago VALUES ('EFECTIVO'), ('TC');
            INSERT INTO Oficinas VALUES ('CCS'), ('IND'), ('Agencias Satélites')")
        Ejecutar("TurboSabre", "INSERT INTO NIVEL_PRIMARIO VALUES ('ACME', 'A'), ('IBM1', 'A'), ('VIEJA', 'I');
            INSERT INTO Asesores VALUES ('Ana', 'Caracas', 'N'), ('Free Uno', 'Free Lance', 'N'), ('Mesa Uno', 'Caracas', 'S')")
        Ejecutar("Conciliacion_QV", "INSERT INTO CodAerolineas VALUES ('AA', 'American'), ('AV', 'Avianca')")
    End Sub
End Module
