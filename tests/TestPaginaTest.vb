' Opens Test.aspx on the running site and checks that the page renders form1.
Imports Xunit

Public Class TestPaginaTest
    <Fact>
    Public Sub TestAspxAnswersWithItsForm()
        Dim web As New Navegador()
        Dim html = web.Abrir("Test.aspx")
        Assert.Matches("<form[^>]*id=""form1""", html)
    End Sub
End Class
