Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>
''' Tests of Consulta.aspx: they seed sales with Venta, filter and page the grid, delete one row,
''' and check the redirect to sign-in.
''' </summary>
Public Class ConsultaTest
    ''' <summary>
    ''' Inserts a minimal sale straight into the database; SQLite's || builds the names from the
    ''' ticket, so "CQ-2" gives "Agencia CQ-2", which a later check looks for. RegistrosTest reuses
    ''' this method.
    ''' </summary>
    Friend Shared Sub Venta(ticket As String, asesor As String, corporativa As String, aerolinea As String, fecha As String, neta As Integer, full As Integer)
        Datos.Ejecutar("VentasPartner", "INSERT INTO BD_VentasDolares (NroTKT, Pasajero, ProcesoGVAsesor, Corporativa, Aerolinea, FechaEmision,
            PartnerTarifaNeta, PartnerTarifaFull, PartnerAgencia) VALUES (@p0, 'Pax ' || @p0, @p1, @p2, @p3, @p4, @p5, @p6, 'Agencia ' || @p0)",
            ticket, asesor, corporativa, aerolinea, fecha, neta, full)
    End Sub

    ''' <summary>A signed-in browser on Consulta.aspx after Consultar with the filters given.</summary>
    Private Shared Function Consultar(ParamArray filtros As String()) As Navegador
        Dim web = CargaEmisionesTest.Ingresar("Consultor")
        web.Abrir("Consulta.aspx")
        ' Each Consultar call starts from a fresh browser, so filters from one query never carry
        ' into the next.
        web.PostBack("btn_ConslID", filtros)
        Return web
    End Function

    Private Shared Function Boletos(web As Navegador) As String()
        ' Distinct keeps each ticket once, even if its text fills more than one cell.
        Return Regex.Matches(web.Html, "<td>(C\w+-\d+)</td>").Select(Function(m) m.Groups(1).Value).Distinct().ToArray()
    End Function

    <Fact>
    Public Sub FilterShowsTotalsAndDetailsThenDeleteDropsTheTicket()
        ' Neta totals 100 + 200 + 300 = 600 and full totals 150 + 260 + 390 = 800, the figures
        ' expected after filtering by this adviser.
        Venta("CQ-1", "Luis Consulta", "ACME", "AA- American", "2024-05-10 00:00:00.000", 100, 150)
        Venta("CQ-2", "Luis Consulta", "ACME", "AV- Avianca", "2024-05-20 00:00:00.000", 200, 260)
        Venta("CQ-3", "Luis Consulta", "IBM1", "AA- American", "2024-06-01 00:00:00.000", 300, 390)
        Dim web = CargaEmisionesTest.Ingresar("Consultor")
        web.Abrir("Consulta.aspx")
        Assert.Equal({"Seleccione", "ACME", "IBM1"}, web.Opciones("lst_corpID"))
        Assert.Contains("May 2024", web.Opciones("lst_fecEmsnID"))
        Assert.Equal({"Seleccione", "AA- American", "AV- Avianca"}, web.Opciones("lst_LaID"))
        Assert.Contains("Luis Consulta", web.Opciones("lst_asesorID"))

        web.PostBack("btn_ConslID", "lst_asesorID", "Luis Consulta")
        Assert.Equal({"3", "600", "800", Date.Today.ToString("MM/dd/yyyy")}, {web.Texto("lbl_CantidadTKTID"), web.Texto("lbl_TarifaNetaID"), web.Texto("lbl_TarifaFullID"), web.Texto("lbl_fechaID").Substring(0, 10)})
        Assert.Equal({"CQ-1", "CQ-2", "CQ-3"}, Boletos(web))
        Assert.Contains("Agencia CQ-2", web.Html)
        ' The apostrophes in the confirm script are rendered HTML-encoded as &#39;.
        Assert.Contains("if(!confirm(&#39;Do you want to delete CQ-2?&#39;)){ return false; };", web.Html)

        ' The grid's Eliminar buttons have generated names, so the name is taken from the input
        ' whose tag runs on to the CQ-2 confirm text.
        Dim boton = Regex.Match(web.Html, "name=""([^""]+)"" value=""Eliminar""[^>]*CQ-2\?").Groups(1).Value
        web.PostBack("", boton, "Eliminar")
        ' Without CQ-2 the totals become 100 + 300 = 400 and 150 + 390 = 540.
        Assert.Equal({"2", "400", "540"}, {web.Texto("lbl_CantidadTKTID"), web.Texto("lbl_TarifaNetaID"), web.Texto("lbl_TarifaFullID")})
        Assert.Equal({"CQ-1", "CQ-3"}, Boletos(web))
        ' The row stays in the table with bit_borrado set to 1, so the delete only marks it.
        Dim borrado = Datos.Consultar("VentasPartner", "SELECT bit_borrado, Registro_Delete FROM BD_VentasDolares WHERE NroTKT = 'CQ-2'").Single()
        Assert.Equal(1L, borrado(0))
        Assert.EndsWith(" / User", CStr(borrado(1)))
    End Sub

    <Fact>
    Public Sub EachFilterNarrowsTheRows()
        ' Corporate, month and airline each differ across the three rows, so every filter keeps a
        ' different subset.
        Venta("CF-1", "Eva Filtro", "ACME", "AA- American", "2023-07-10 00:00:00.000", 1, 1)
        Venta("CF-2", "Eva Filtro", "IBM1", "AA- American", "2023-07-11 00:00:00.000", 1, 1)
        Venta("CF-3", "Eva Filtro", "IBM1", "AV- Avianca", "2023-08-12 00:00:00.000", 1, 1)
        Assert.Equal({"CF-1", "CF-2", "CF-3"}, Boletos(Consultar("lst_asesorID", "Eva Filtro")))
        Assert.Equal({"CF-2", "CF-3"}, Boletos(Consultar("lst_asesorID", "Eva Filtro", "lst_corpID", "IBM1")))
        Assert.Equal({"CF-1", "CF-2"}, Boletos(Consultar("lst_asesorID", "Eva Filtro", "lst_fecEmsnID", "July 2023")))
        Assert.Equal({"CF-3"}, Boletos(Consultar("lst_asesorID", "Eva Filtro", "lst_LaID", "AV- Avianca")))
    End Sub

    Private Shared Function Boton(web As Navegador, texto As String) As String
        ' The text goes into the pattern unescaped, so it must contain no regex metacharacters.
        Return Regex.Match(web.Html, "name=""([^""]+)"" value=""" & texto & """").Groups(1).Value
    End Function

    <Fact>
    Public Sub PageListMovesToTheChosenPage()
        ' Twelve rows at ten per page give two pages, with CP-11 and CP-12 on the second; the "00"
        ' format keeps the names two digits long.
        For i = 1 To 12
            Venta("CP-" & i.ToString("00"), "Pia Pagina", "ACME", "AA- American", "2022-01-01 00:00:00.000", 1, 1)
        Next
        Dim web = Consultar("lst_asesorID", "Pia Pagina")
        Assert.Equal(10, Boletos(web).Length)
        Assert.Equal("2", Regex.Match(web.Html, "lblTotalNumberOfPages[^>]*>(\d+)<").Groups(1).Value)
        ' The page list's name ends in paginasDropDownList, and the regex picks up whatever
        ' generated prefix comes before it.
        Dim lista = Regex.Match(web.Html, "<select name=""([^""]*paginasDropDownList)""").Groups(1).Value
        web.PostBack(lista, lista, "2")
        Assert.Equal({"CP-11", "CP-12"}, Boletos(web))
        web.PostBack("", Boton(web, "Anterior"), "Anterior")
        Assert.Equal(Enumerable.Range(1, 10).Select(Function(i) "CP-" & i.ToString("00")), Boletos(web))
        web.PostBack("", Boton(web, "Siguiente"), "Siguiente")
        Assert.Equal({"CP-11", "CP-12"}, Boletos(web))
    End Sub

    <Fact>
    Public Sub NoFilterReloadsThePageAndNoSignInGoesToLogin()
        ' With no filter the page reloads without totals or grid.
        Dim web = Consultar()
        Assert.EndsWith("/Consulta.aspx", web.Url.AbsolutePath)
        Assert.DoesNotContain("lbl_CantidadTKTID", web.Html)
        Assert.DoesNotContain("Grdvw_consultaID", web.Html)

        ' A new Navegador has no session cookie; HttpClient follows the redirect, and Recibir
        ' records the final URL.
        Dim anonimo As New Navegador()
        anonimo.Abrir("Consulta.aspx")
        Assert.EndsWith("/login.aspx", anonimo.Url.AbsolutePath)
    End Sub
End Class
