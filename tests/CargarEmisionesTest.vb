Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>
''' Each test drives CargarEmisiones.aspx through a Navegador, checking the inputs the page renders
''' after a postback and, in one case, the row it saves to VentasPartner.
''' </summary>
Public Class CargarEmisionesTest
    ''' <summary>The page after Calcular with corporate ACME, office CCS and payment EFECTIVO, then the changes.</summary>
    Private Shared Function Calcular(ticket As String, ParamArray cambios As String()) As Navegador
        ' Sembrar returns early once CodAerolineas has rows, so calling it before every test is
        ' harmless and the corporate, office, payment and adviser lists always have options.
        Listas.Sembrar()
        Dim web As New Navegador()
        web.Abrir("CargarEmisiones.aspx")
        ' Entries alternate field name and value, because PostBackArg reads them in pairs, so the
        ' list must keep an even length.
        Dim campos As New List(Of String) From {
            "txtPax_GnralID", "Maria Diaz", "RbTipoCorpID", "Corporativa", "Lst_corporativaID", "ACME",
            "txtruta_GnrlID", "CCS-MAD", "Lst_LaID", "AV- Avianca", "txtTkt_GnrlID", ticket, "txtFecEmsn_GnrlID", "2024-04-09",
            "txtKpID", "10", "lst_AgenciaID", "Agencia Uno", "txtTarifaNt_ParnID", "500", "txtTarifaFull_ParnID", "650",
            "txtFeeTotalPaxID", "50", "txtdiaSroPaxID", "5", "txtCostodiaID", "10", "inpt_CrgFeePorcCmsSgroID", "4",
            "txtAmdID", "5", "Lst_FormaPagoID", "EFECTIVO", "txtFeeAgncaPrtnrID", "10", "txtFeeJalnozoID", "5",
            "txtFeeFreeLncID", "5", "txtAsesorID", "Ana", "LstOfnaScrslID", "CCS", "txtMesaAydID", "Mesa Uno",
            "inpt_PorcFzaVntID", "16", "Inpt_PpCmsQvAID", "84", "Inpt_PpCmsQvBID", "0.5", "Inpt_PpCmsAssorID", "60",
            "Inpt_PpCmsMsaAydID", "40", "txt_notasID", "nota"}
        ' Later pairs overwrite earlier ones in the posted dictionary, so a change such as
        ' "Lst_corporativaID", "IBM1" replaces ACME instead of sending both.
        campos.AddRange(cambios)
        ' LnkCalcularID goes in as __EVENTTARGET, as a link click does, with every filled field
        ' posted beside it.
        web.PostBack("LnkCalcularID", campos.ToArray())
        Return web
    End Function

    <Fact>
    Public Sub CalcularThenGuardarSavesTheComputedRecord()
        ' Ticks makes the ticket unique per run, so the Single() below finds exactly one row even
        ' when the data folder keeps rows from earlier runs.
        Dim ticket = "CR" & DateTime.Now.Ticks
        Dim web = Calcular(ticket)
        ' A disabled input is left out by CamposDelForm, just as a browser leaves it out, so this
        ' total is never posted back.
        Assert.True(web.Desactivado("txtTotalCagsID"))
        ' Worked out by hand from this page's Formulas.
        Dim esperado As New Dictionary(Of String, String) From {
            {"txtFeeNoQvID", "20"}, {"txtFeeQvID", "30"}, {"txt8porc_CmsnID", "40"}, {"txt050porc_CmsnID", "2.5"},
            {"txtTotal_SgroPaxID", "50"}, {"txtFeeCmsnSgroPxID", "147.5"}, {"txt35porcBID", "6.15"},
            {"txtTotalCagsID", "153.65"}, {"txtMontoCobPaxID", "803.65"}, {"txtMontoTtlCb092ID", "0"},
            {"txtGncia092ID", "0"}, {"txtGncia2ID", "0"}, {"txtFeeAgnPrnrCrgosID", "10"}, {"txtFeeCrgosID", "660"},
            {"txtAlicuotaID", "0"}, {"txtMontoCmsnID", "0"}, {"txtFrzaVnt16prcID", "6.4"}, {"txtQv84prcID", "33.6"},
            {"txtQv05prcID", "2.5"}, {"txtAssr60prcID", "3.84"}, {"txtMesaAyd40prcID", "2.56"},
            {"txtSeguroAssrID", "38.65"}, {"txtAssrNoSeguroID", "CCS"}}
        ' VerValores compares strings exactly, so the rendered format counts: "2.5" passes where
        ' "2.50" would fail.
        web.VerValores(esperado)
        ' The rate shows with a percent sign, which is stripped before the conversion; ACME gives
        ' 4, while IBM1 gives 3.5 in the next test.
        Assert.Equal(4D, CDec(web.Valor("txt35porcAID").Replace("%", "")))

        ' Guardar posts with no changes, because CamposDelForm carries every enabled field over
        ' from the page that Calcular rendered.
        web.PostBack("LnkGuardar")
        Dim fila = Datos.Consultar("VentasPartner", "SELECT Aerolinea, TipoCorporativa, CalculoCargoFeeComSeguro, TotalCargos,
            MontoCobrarPax, CargoFeeComSeguro, Porc_PCobroQVCmsTn_V1, Porc_PCobroQVCmsTn_V2, ProcesoGVAsesor, RegistradoPor
            FROM BD_VentasDolares WHERE NroTKT = @p0", ticket).Single()
        ' Microsoft.Data.Sqlite reads INTEGER columns as Long and REAL columns as Double, hence
        ' 1L, 4L, 8L and the double literals; Take(9) leaves RegistradoPor for the next check.
        Assert.Equal(New Object() {"AV- Avianca", 1L, 6.15, 153.65, 803.65, 4L, 8L, 0.5, "Ana"}, fila.Take(9).ToArray())
        ' Only the presence of RegistradoPor is checked, not its value.
        Assert.False(String.IsNullOrEmpty(CStr(fila(9))))
    End Sub

    <Fact>
    Public Sub CorporateIbm1TakesTheRate35PercentInsteadOf4()
        ' This fixed ticket is never saved, because Calcular only calculates, so it need not be
        ' unique.
        Dim web = Calcular("CR1", "Lst_corporativaID", "IBM1")
        Assert.Equal(3.5D, CDec(web.Valor("txt35porcAID").Replace("%", "")))
        Assert.Equal({"797.5", "28.92"}, {web.Valor("txtFeeCmsnSgroPxID"), web.Valor("txt35porcBID")})
    End Sub

    <Fact>
    Public Sub OfficeIndAloneGrossesThePriceUpBy092()
        ' The figures agree with a gross-up of the base case: 803.65 / 0.92 = 873.53, gain 873.53
        ' − 803.65 = 69.88, and half of that is 34.94; with CCS all three fields are 0.
        Dim web = Calcular("CR2", "LstOfnaScrslID", "IND")
        Assert.Equal({"873.53", "69.88", "34.94"}, {web.Valor("txtMontoTtlCb092ID"), web.Valor("txtGncia092ID"), web.Valor("txtGncia2ID")})
    End Sub

    <Fact>
    Public Sub PaymentTcAddsTheChargeAndTheJalnozoFee()
        ' In the base case with EFECTIVO, the charges are 650 + 10 = 660; with TC the fee grows to
        ' 21.15, so 650 + 21.15 = 671.15.
        Dim web = Calcular("CR3", "Lst_FormaPagoID", "TC")
        Assert.Equal({"21.15", "671.15"}, {web.Valor("txtFeeAgnPrnrCrgosID"), web.Valor("txtFeeCrgosID")})
    End Sub

    <Fact>
    Public Sub OfficeAgenciasSatelitesTakesTheZeroAlicuotaOfTheCommission()
        ' The commission stays 0 and the 6.4 sales share matches the base case, while
        ' txtAssrNoSeguroID shows the office name in place of CCS.
        Dim web = Calcular("CR4", "LstOfnaScrslID", "Agencias Satélites")
        Assert.Equal({"0", "6.4", "Agencias Satélites"}, {web.Valor("txtMontoCmsnID"), web.Valor("txtFrzaVnt16prcID"), web.Valor("txtAssrNoSeguroID")})
    End Sub

    <Fact>
    Public Sub CalendarFillsTheDateAndOverlayOpensAndCloses()
        Dim web As New Navegador()
        web.Abrir("CargarEmisiones.aspx")
        ' The calendar is not rendered until its image button is clicked.
        Assert.DoesNotContain("Calndr_fecEmsnID", web.Html)
        ' An image click posts name.x and name.y, and Navegador skips image inputs, so the
        ' coordinates are given here by hand with an empty target.
        web.PostBack("", "Imgbtn_CalndrFecEmsnID.x", "3", "Imgbtn_CalndrFecEmsnID.y", "3")
        ' Takes the argument of the first day link in the calendar's __doPostBack script.
        Dim dia = Regex.Match(web.Html, "__doPostBack\('Calndr_fecEmsnID','(\d+)'\)").Groups(1).Value
        web.PostBackArg("Calndr_fecEmsnID", dia)
        ' An ASP.NET Calendar day argument counts days since 1 January 2000, so the expected date
        ' is built from it.
        Assert.Equal(New Date(2000, 1, 1).AddDays(CInt(dia)), DateTime.Parse(web.Valor("txtFecEmsn_GnrlID"), CultureInfo.InvariantCulture))
        Assert.DoesNotContain("Calndr_fecEmsnID", web.Html)

        Assert.DoesNotContain("pnl_OverlayInfoID", web.Html)
        ' Posting back with this text box as the target opens the information overlay.
        web.PostBack("txtPc_CmsnTfaNtMontoID")
        Assert.Contains("pnl_OverlayInfoID", web.Html)
        web.PostBack("lnkOverlay_closeID")
        Assert.DoesNotContain("pnl_OverlayInfoID", web.Html)
    End Sub
End Class
