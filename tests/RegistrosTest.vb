Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>
''' Tests of Registros.aspx: rows seeded with ConsultaTest.Venta are grouped by month name, paged
''' ten at a time, and cleared by Cancelar.
''' </summary>
Public Class RegistrosTest
    Private Shared Function Boletos(web As Navegador) As String()
        ' The pattern allows one character after R, which matches RG-, RT- and RN- tickets; there
        ' is no Distinct here.
        Return Regex.Matches(web.Html, "<td>(R\w-\d+)</td>").Select(Function(m) m.Groups(1).Value).ToArray()
    End Function

    Private Shared Function Generar(mes As String) As Navegador
        Dim web As New Navegador()
        web.Abrir("Registros.aspx")
        Assert.DoesNotContain("GriVw_RegID", web.Html)
        ' Posts the chosen month together with the Generar submit button as a name and value pair,
        ' with an empty event target.
        web.PostBack("", "lst_Meses", mes, "btn_filtr_GenerarId", "Generar")
        Return web
    End Function

    <Fact>
    Public Sub MonthShowsItsRowsOfAnyYearUnderItsName()
        ' Both February rows match even though their years differ, while the September row must be
        ' left out.
        ConsultaTest.Venta("RG-1", "Reg", "ACME", "AA- American", "2021-02-03 10:00:00.000", 1, 1)
        ConsultaTest.Venta("RG-2", "Reg", "ACME", "AA- American", "2019-02-28 00:00:00.000", 1, 1)
        ConsultaTest.Venta("RG-3", "Reg", "ACME", "AA- American", "2021-09-01 00:00:00.000", 1, 1)
        Dim web = Generar("Febrero")
        Assert.Equal("FEBRERO", web.Texto("txt_MesID"))
        Assert.Equal({"RG-1", "RG-2"}, Boletos(web))
    End Sub

    <Fact>
    Public Sub TodosShowsEveryRowAndCancelarGivesAFreshPage()
        ConsultaTest.Venta("RT-1", "Reg", "ACME", "AA- American", "2020-10-03 00:00:00.000", 1, 1)
        Dim web = Generar("Todos")
        Assert.Equal("TODOS", web.Texto("txt_MesID"))
        ' Counts every row in the table, including rows from other tests, since the data folder
        ' persists.
        Dim filas = CInt(Datos.Consultar("VentasPartner", "SELECT COUNT(*) FROM BD_VentasDolares").Single()(0))
        Dim paginas = Regex.Match(web.Html, "lblTotalNumberOfPages[^>]*>(\d+)<").Groups(1).Value
        ' Pages are the ceiling of filas / 10, so 23 rows give (23 + 9) \ 10 = 3; with ten rows or
        ' fewer no page label is expected and the match is empty.
        Assert.Equal(If(filas > 10, CStr((filas + 9) \ 10), ""), paginas)
        web.PostBack("", "btn_filtr_CanlrId", "Cancelar")
        Assert.DoesNotContain("GriVw_RegID", web.Html)
    End Sub

    <Fact>
    Public Sub NextAndThePageListMoveBetweenPages()
        ' Eleven November 2018 rows fill page one and leave RN-11 alone on page two.
        For i = 1 To 11
            ConsultaTest.Venta("RN-" & i.ToString("00"), "Reg", "ACME", "AA- American", "2018-11-" & i.ToString("00") & " 00:00:00.000", 1, 1)
        Next
        Dim web = Generar("Noviembre")
        Assert.Equal(10, Boletos(web).Length)
        web.PostBack("", Regex.Match(web.Html, "name=""([^""]+)"" value=""Siguiente""").Groups(1).Value, "Siguiente")
        Assert.Equal({"RN-11"}, Boletos(web))
        Dim lista = Regex.Match(web.Html, "<select name=""([^""]*paginasDropDownList)""").Groups(1).Value
        web.PostBack(lista, lista, "1")
        Assert.Equal(Enumerable.Range(1, 10).Select(Function(i) "RN-" & i.ToString("00")), Boletos(web))
    End Sub
End Class
