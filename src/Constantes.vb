' Holds app-wide values: the database connection string, read once from configuration, and two
' enumerations whose members are numbered from 1.
Imports System.Configuration.ConfigurationManager
Imports System.Web
Imports System.Web.HttpContext
Imports System.Web.UI

Public Module Constantes
    'Global
    Public ReadOnly _str_Conexion As String = ConnectionStrings("VentasPartner").ConnectionString
    Public Enum Filtro_ConsltEmsn
        Mes_Anual = 1
        Corporativa = 2
        Asesor = 3
        Aerolinea = 4
    End Enum

    Public Enum Modal_Accion
        ok = 1
        error_info = 2
        refresh = 3
    End Enum
End Module
