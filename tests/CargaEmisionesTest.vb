Imports Xunit

''' <summary>
''' Drives the emission entry page through a Navegador. Each test signs in with Ingresar, which
''' calls Listas.Sembrar and posts the login form, then posts the page's buttons and reads back its
''' fields, messages and disabled controls. The calculation tests post Entrada's fixed inputs with a
''' few fields changed and compare the computed fields with numbers worked out by hand. The save
''' test also reads the stored row back through Datos.Consultar, then saves again to see the
''' duplicate refused. Ticket numbers come from the clock's ticks, so each run stores a new record.
''' </summary>
Public Class CargaEmisionesTest
    ''' <summary>A signed-in browser on cargaEmisiones.aspx.</summary>
    Friend Shared Function Ingresar(usuario As String) As Navegador
        Listas.Sembrar()
        Dim web As New Navegador()
        web.Abrir("login.aspx")
        web.PostBack("btn_EntrarID", "txt_UsuarioID", usuario)
        ' Login redirects here only when the trimmed name is not empty, so a failed sign-in stops
        ' the test at this point rather than in a later step.
        Assert.EndsWith("/cargaEmisiones.aspx", web.Url.AbsolutePath)
        Return web
    End Function

    ''' <summary>The entry's inputs, with corporate ACME, office CCS and payment EFECTIVO, then the changes.</summary>
    Private Shared Function Entrada(ticket As String, ParamArray cambios As String()) As String()
        ' These are alternating field name and value pairs, as PostBack takes them. The changes go
        ' after the defaults, so each test's change repeats a field already set here.
        Dim campos As New List(Of String) From {
            "txtlocalizadorID", "LOC123", "txtPax_GnralID", "Juan Perez", "RbTipoCorpID", "Corporativa",
            "Lst_corporativaID", "ACME", "txtruta_GnrlID", "CCS-MIA", "Lst_LaID", "AA- American",
            "txtTkt_GnrlID", ticket, "txtFecEmsn_GnrlID", "2024-03-05", "txtKpID", "10", "lst_AgenciaID", "Agencia Uno",
            "txtTarifaNt_ParnID", "500", "txtTarifaFull_ParnID", "650", "txtFeeTotalPaxID", "50",
            "txtPc_CmsnTfaNt_MontoID", "8", "txtPc_CmsnTfaNt_MontoBID", "0.5", "txtdiaSroPaxID", "5", "txtCostodiaID", "10",
            "inpt_CrgFeePorcCmsSgroID", "35", "txtAmdID", "5", "Lst_FormaPagoID", "EFECTIVO",
            "txtFeeAgncaPrtnrID", "10", "txtFeeJalnozoID", "5", "txtFeeFreeLncID", "5", "lst_asesorID", "Ana",
            "LstOfnaScrslID", "CCS", "lst_MesaAyudaID", "Mesa Uno", "inpt_PorcFzaVntID", "16", "Inpt_PpCmsQvAID", "84",
            "Inpt_PpCmsQvBID", "0.5", "Inpt_PpCmsAssorID", "60", "Inpt_PpCmsMsaAydID", "40", "txt_notasID", "nota",
            "txt_mascaraID", "mascara"}
        campos.AddRange(cambios)
        Return campos.ToArray()
    End Function

    <Fact>
    Public Sub CalcularThenGuardarSavesTheComputedRecordOnce()
        Dim web = Ingresar("Tester")
        Assert.Equal({"Seleccione", "ACME", "IBM1", "VIEJA"}, web.Opciones("Lst_corporativaID"))
        Assert.Equal({"AA- American", "AV- Avianca"}, web.Opciones("Lst_LaID"))
        Assert.Equal({"Seleccione", "Free Uno"}, web.Opciones("Lst_FreelanceID"))
        Assert.Equal({"Ana"}, web.Opciones("lst_asesorID"))
        Assert.Equal({"Mesa Uno"}, web.Opciones("lst_MesaAyudaID"))
        ' Guardar stays disabled until a calculation succeeds; the non-numeric test checks that a
        ' failed calculation leaves it disabled.
        Assert.True(web.Desactivado("btn_GuardarID"))

        ' Saved rows stay in the database and a repeated ticket is refused, so ticks keep each
        ' run's ticket unique.
        Dim ticket = "CE" & DateTime.Now.Ticks
        web.PostBack("btn_CalcID", Entrada(ticket))
        Assert.Contains("Cálculos realizados correctamente.", web.Html)
        Assert.False(web.Desactivado("btn_GuardarID"))
        ' Worked out by hand from Formulas.
        Dim esperado As New Dictionary(Of String, String) From {
            {"txtFeeNoQvID", "20"}, {"txtFeeQvID", "30"}, {"txt8porc_CmsnID", "40"}, {"txt050porc_CmsnID", "2.5"},
            {"txtTotal_SgroPaxID", "50"}, {"txtFeeCmsnSgroPxID", "147.5"}, {"txt35porcBID", "79.42"},
            {"txtTotalCagsID", "226.92"}, {"txtMontoCobPaxID", "876.92"}, {"txtMontoTtlCb092ID", "0"},
            {"txtGncia092ID", "0"}, {"txtGncia2ID", "0"}, {"txtFeeAgnPrnrCrgosID", "10"}, {"txtFeeCrgosID", "660"},
            {"txtAlicuotaID", "0"}, {"txtMontoCmsnID", "0"}, {"txtFrzaVnt16prcID", "6.4"}, {"txtQv84prcID", "33.6"},
            {"txtQv05prcID", "2.5"}, {"txtAssr60prcID", "3.84"}, {"txtMesaAyd40prcID", "2.56"},
            {"txtSeguroAssrID", "38.65"}, {"txtAssrNoSeguroID", "CCS"}}
        ' The expected values agree with each other: 147.5 + 79.42 = 226.92, where 79.42 is 35% of
        ' 226.92, and 650 + 226.92 = 876.92. Also, 40 and 2.5 are 8% and 0.5% of 500, 6.4 and 33.6
        ' split 40 as 16% and 84%, and 3.84 and 2.56 split 6.4 as 60% and 40%.
        web.VerValores(esperado)
        ' The field shows a percent sign, so it is stripped before the value is compared as a
        ' Decimal.
        Assert.Equal(35D, CDec(web.Valor("txt35porcAID").Replace("%", "")))

        web.PostBack("btn_GuardarID")
        Assert.Contains("Registros guardados correctamente.", web.Html)
        ' The success box reloads the page with location.href, which ctr_modalinf writes only for
        ' Modal_Accion.refresh.
        Assert.Contains("location.href = location.href", web.Html)
        Dim fila = Datos.Consultar("VentasPartner", "SELECT Aerolinea, Corporativa, TipoCorporativa, FeeComSeguroPax, CalculoCargoFeeComSeguro,
            TotalCargos, MontoCobrarPax, CargoFeeComSeguro, PagoComAsesor, RegistradoPor, FechaEmision, NroLocalizador
            FROM BD_VentasDolares WHERE NroTKT = @p0", ticket).Single()
        ' Object.Equals compares types too, so the integer columns must come back as Long (1L,
        ' 35L) and the amounts as Double. The airline is stored as the code before the hyphen of
        ' "AA- American".
        Assert.Equal(New Object() {"AA", "ACME", 1L, 147.5, 79.42, 226.92, 876.92, 35L, 3.84}, fila.Take(9).ToArray())
        Assert.EndsWith(" / Tester", CStr(fila(9)))
        Assert.StartsWith("2024-03-05", CStr(fila(10)))
        Assert.Equal("LOC123", CStr(fila(11)))

        ' A second save of the same ticket must be refused rather than stored twice.
        web.PostBack("btn_GuardarID")
        Assert.Contains("El registro no fue guardado. El número de boleto ya existe.", web.Html)
    End Sub

    Private Shared Function Calcular(ParamArray cambios As String()) As Navegador
        Dim web = Ingresar("Tester")
        web.PostBack("btn_CalcID", Entrada("CB" & DateTime.Now.Ticks, cambios))
        Return web
    End Function

    <Fact>
    Public Sub CorporateIbm1AloneAddsTheFullFareToTheA5Total()
        ' 797.5 is the default 147.5 plus the full fare of 650.
        Assert.Equal("797.5", Calcular("Lst_corporativaID", "IBM1").Valor("txtFeeCmsnSgroPxID"))
    End Sub

    <Fact>
    Public Sub OfficeIndAloneGrossesTheAmountUpBy092()
        Dim web = Calcular("LstOfnaScrslID", "IND")
        ' 953.17 is 876.92 / 0.92 rounded to two places; 76.25 is its difference from 876.92, and
        ' 38.13 is half of that, rounded to two places.
        Assert.Equal({"953.17", "76.25", "38.13"}, {web.Valor("txtMontoTtlCb092ID"), web.Valor("txtGncia092ID"), web.Valor("txtGncia2ID")})
    End Sub

    <Fact>
    Public Sub PaymentTcAddsTheChargeAndBothFees()
        Dim web = Calcular("Lst_FormaPagoID", "TC")
        ' 744.42 is the full fare of 650 plus 94.42; with EFECTIVO, the same pair is 10 and 660.
        Assert.Equal({"94.42", "744.42"}, {web.Valor("txtFeeAgnPrnrCrgosID"), web.Valor("txtFeeCrgosID")})
    End Sub

    <Fact>
    Public Sub NonNumericFeeReportsTheErrorAndKeepsGuardarDisabled()
        Dim web = Calcular("txtFeeAgncaPrtnrID", "diez")
        ' A fee that is not a number must produce the error message and not the success one.
        Assert.Contains("Hubo un error al generar el cálculo de los registros.", web.Html)
        Assert.DoesNotContain("Cálculos realizados correctamente.", web.Html)
        Assert.True(web.Desactivado("btn_GuardarID"))
    End Sub

    <Fact>
    Public Sub TipoEnablesOneOfTheTwoLists()
        Dim web = Ingresar("Tester")
        ' The posted event target picks the radio item; each postback must enable only the list
        ' that matches the chosen type.
        web.PostBack("RbTipoCorpID_0", "RbTipoCorpID", "Freelance")
        Assert.Equal({True, False}, {web.Desactivado("Lst_corporativaID"), web.Desactivado("Lst_FreelanceID")})
        web.PostBack("RbTipoCorpID_1", "RbTipoCorpID", "Corporativa")
        Assert.Equal({False, True}, {web.Desactivado("Lst_corporativaID"), web.Desactivado("Lst_FreelanceID")})
    End Sub

    <Fact>
    Public Sub SignInSendsAnUnsignedSessionToLoginAndRefusesAnEmptyName()
        Dim web As New Navegador()
        ' With no Login in the session, the page sends the browser to login.aspx.
        web.Abrir("cargaEmisiones.aspx")
        Assert.EndsWith("/login.aspx", web.Url.AbsolutePath)
        ' A single space trims to an empty name, so login refuses it and stays on its own page.
        web.PostBack("btn_EntrarID", "txt_UsuarioID", " ")
        Assert.EndsWith("/login.aspx", web.Url.AbsolutePath)
        Assert.Contains("Debe ingresar el nombre de usuario.", web.Html)
    End Sub
End Class
