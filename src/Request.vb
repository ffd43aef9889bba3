' Sends one record's worth of passenger, ticket, partner, charge, earnings and commission values
' to the stored procedure VP_InsertarRegistroTvMax on the database named by the "Emisiones"
' connection string. The single method opens its own connection on each call, binds every argument
' as a named parameter, adds an integer output parameter, runs the procedure and returns that
' output. No state is kept between calls, so calls need no particular order. Any exception on the
' way is swallowed: the connection is closed and -1 is returned instead.
Imports System.Data.SqlClient

Public Class Request
    Public Function InsertarRegVentasTvMax(Optional ByVal strPax As String = Nothing,
                                Optional ByVal booTipoPax_Free As Boolean = False,
                                Optional ByVal booTipoPax_Corp As Boolean = False,
                                Optional ByVal booTipoPax_V99 As Boolean = False,
                                Optional ByVal strCorporativa As String = Nothing,
                                Optional ByVal strFreelance As String = Nothing,
                                Optional ByVal strRuta As String = Nothing,
                                Optional ByVal strLineaAerea As String = Nothing,
                                Optional ByVal strTkt As String = Nothing,
                                Optional ByVal dtFechaEmsn As Date = Nothing,
                                Optional ByVal decKp As Decimal = 0,
                                Optional ByVal strAsesorNovntSgros As String = Nothing,
                                Optional ByVal strAgencia As String = Nothing,
                                Optional ByVal decPartner_TfaNeta As Decimal = 0,
                                Optional ByVal decPartner_TfaFull As Decimal = 0,
                                Optional ByVal PcobroQv_FcPaxTotal As Decimal = 0,
                                Optional ByVal PcobroQv_FcPaxQv As Decimal = 0,
                                Optional ByVal PcobroQv_FcPaxNoQv As Decimal = 0,
                                Optional ByVal PcobroQv_CmsTfNt_A As Decimal = 0,
                                Optional ByVal PcobroQv_CmsTfNt_B As Decimal = 0,
                                Optional ByVal PcobroQv_SgroPaxDias As Integer = 0,
                                Optional ByVal PcobroQv_SgroPaxCostoDias As Decimal = 0,
                                Optional ByVal PcobroQv_SgroPaxTotal As Decimal = 0,
                                Optional ByVal PcobroQv_CgoFeeCmsSgro_A As Decimal = 0,
                                Optional ByVal PcobroQv_CgoFeeCmsSgro_Calc As Decimal = 0,
                                Optional ByVal PcobroQv_ADM As Decimal = 0,
                                Optional ByVal PcobroQv_FeeCmsSgroPax As Decimal = 0,
                                Optional ByVal PcobroQv_TotalCargos As Decimal = 0,
                                Optional ByVal PcobroQv_MontoCobroPax As Decimal = 0,
                                Optional ByVal Ind_MontoTotalCobrado As Decimal = 0,
                                Optional ByVal Ind_Ganancia092 As Decimal = 0,
                                Optional ByVal Ind_GananciaEntre2_A As Decimal = 0,
                                Optional ByVal Ind_GananciaEntre2_B As Decimal = 0,
                                Optional ByVal PPago_FmaPago As String = Nothing,
                                Optional ByVal PPago_FeeAgcaPrtnr As Decimal = 0,
                                Optional ByVal PPago_FeeAgcaPtrnrCargoPrtnr As Decimal = 0,
                                Optional ByVal PPago_TktFeeCargos As Decimal = 0,
                                Optional ByVal PPago_AlicuotaCmsn As Decimal = 0,
                                Optional ByVal PPago_MontoCmsn As Decimal = 0,
                                Optional ByVal PPago_FeeJalnozo As Decimal = 0,
                                Optional ByVal PPago_FeeFreeLance As Decimal = 0,
                                Optional ByVal PGstnVnt_Asesor As String = Nothing,
                                Optional ByVal PGstnVnt_Oficina As String = Nothing,
                                Optional ByVal PGstnVnt_MesaAyuda As String = Nothing,
                                Optional ByVal PPagoCmsn_FzaVnta As Decimal = 0,
                                Optional ByVal PPagoCmsn_QvMonto_A As Decimal = 0,
                                Optional ByVal PPagoCmsn_QvMonto_B As Decimal = 0,
                                Optional ByVal PPagoCmsn_Validacion As Decimal = 0,
                                Optional ByVal PPagoCmsn_Asesor As Decimal = 0,
                                Optional ByVal PPagoCmsn_MesaAyuda As Decimal = 0,
                                Optional ByVal PPagoCmsn_SeguroAsesor As Decimal = 0,
                                Optional ByVal StrNotas As String = Nothing,
                                Optional ByVal StrNombreRegistro As String = Nothing,
                                Optional ByVal Porc_PCobroQVCmsTn_V1 As Decimal = 0,
                                Optional ByVal Porc_PCobroQVCmsTn_V2 As Decimal = 0,
                                Optional ByVal Porc_PCobroQVFeeCmsSgro As Decimal = 0,
                                Optional ByVal Porc_PPagoCmsFzVnt As Decimal = 0,
                                Optional ByVal Porc_PPagoCmsQV_V1 As Decimal = 0,
                                Optional ByVal Porc_PPagoCmsQV_V2 As Decimal = 0,
                                Optional ByVal Porc_PPagoCmsAsesor As Decimal = 0,
                                Optional ByVal Porc_PPagoCmsMsAyuda As Decimal = 0,
                                Optional ByVal strMascara As String = Nothing,
                                Optional ByVal Localizador As String = Nothing) As Integer
        ' The starting 0 is never returned, because the success path always overwrites it from the
        ' output parameter.
        Dim intResult As Integer = 0
        ' The command text is only the procedure name; it runs as a procedure because CommandType
        ' is set to StoredProcedure just below.
        Dim oCMD As New SqlCommand("VP_InsertarRegistroTvMax")

        Try
            With oCMD
                .CommandType = CommandType.StoredProcedure
                ' A fresh connection is created on each call from the "Emisiones" connection
                ' string. It is opened only after all input parameters are bound.
                .Connection = New SqlClient.SqlConnection(ConnectionStrings("Emisiones").ConnectionString)
                ' Values are bound by the quoted names, not by the VB argument names, so each
                ' string must match a procedure parameter; renaming an argument changes nothing on
                ' the SQL side. AddWithValue infers each SQL type from the .NET value, for example
                ' Boolean becomes bit, Decimal becomes decimal and String becomes nvarchar. A
                ' string left as Nothing gets a null Value, which SqlClient does not send, so the
                ' procedure either uses its own default for that parameter or reports it as not
                ' supplied.
                .Parameters.AddWithValue("Pasajero", strPax)
                .Parameters.AddWithValue("TipoFreelance", booTipoPax_Free)
                .Parameters.AddWithValue("TipoCorporativa", booTipoPax_Corp)
                .Parameters.AddWithValue("TipoV99", booTipoPax_V99)
                .Parameters.AddWithValue("Corporativa", strCorporativa)
                .Parameters.AddWithValue("Freelance", strFreelance)
                .Parameters.AddWithValue("Ruta", strRuta)
                .Parameters.AddWithValue("Aerolinea", strLineaAerea)
                .Parameters.AddWithValue("NroTKT", strTkt)
                ' An omitted dtFechaEmsn is Date.MinValue (year 1). That is below the range of the
                ' SQL Server datetime type that AddWithValue infers for a Date, so execution then
                ' fails and the method returns -1.
                .Parameters.AddWithValue("FechaEmision", dtFechaEmsn)
                .Parameters.AddWithValue("PorcentajeComision", decKp)
                .Parameters.AddWithValue("Asesor_SinVtaSeguro", strAsesorNovntSgros)
                .Parameters.AddWithValue("PartnerAgencia", strAgencia)
                .Parameters.AddWithValue("PartnerTarifaNeta", decPartner_TfaNeta)
                .Parameters.AddWithValue("PartnerTarifaFull", decPartner_TfaFull)
                .Parameters.AddWithValue("FeePaxTotal", PcobroQv_FcPaxTotal)
                .Parameters.AddWithValue("FeePaxQV", PcobroQv_FcPaxQv)
                .Parameters.AddWithValue("FeePaxNoQV", PcobroQv_FcPaxNoQv)
                .Parameters.AddWithValue("ComisionTarifaNeta_8", PcobroQv_CmsTfNt_A)
                .Parameters.AddWithValue("ComisionTarifaNeta_050", PcobroQv_CmsTfNt_B)
                ' This is the only Integer-typed figure. The day count, the daily cost and the
                ' total are all passed separately and no product is computed here, so keeping
                ' SeguroPaxTotal consistent with the other two is left to the caller.
                .Parameters.AddWithValue("SeguroPaxDias", PcobroQv_SgroPaxDias)
                .Parameters.AddWithValue("SeguroPaxCostoxDia", PcobroQv_SgroPaxCostoDias)
                .Parameters.AddWithValue("SeguroPaxTotal", PcobroQv_SgroPaxTotal)
                .Parameters.AddWithValue("CargoFeeComSeguro", PcobroQv_CgoFeeCmsSgro_A)
                .Parameters.AddWithValue("CalculoCargoFeeComSeguro", PcobroQv_CgoFeeCmsSgro_Calc)
                .Parameters.AddWithValue("ADM", PcobroQv_ADM)
                .Parameters.AddWithValue("FeeComSeguroPax", PcobroQv_FeeCmsSgroPax)
                .Parameters.AddWithValue("TotalCargos", PcobroQv_TotalCargos)
                .Parameters.AddWithValue("MontoCobrarPax", PcobroQv_MontoCobroPax)
                .Parameters.AddWithValue("INDTotalCobrado", Ind_MontoTotalCobrado)
                .Parameters.AddWithValue("INDGanancia", Ind_Ganancia092)
                .Parameters.AddWithValue("IND_GananciaDiv2_1", Ind_GananciaEntre2_A)
                .Parameters.AddWithValue("IND_GananciaDiv2_2", Ind_GananciaEntre2_B)
                .Parameters.AddWithValue("PPPartnerFP", PPago_FmaPago)
                .Parameters.AddWithValue("PPPartnerFee", PPago_FeeAgcaPrtnr)
                .Parameters.AddWithValue("PPPartnerFeeMasCargos", PPago_FeeAgcaPtrnrCargoPrtnr)
                .Parameters.AddWithValue("PPTktFeeCargos", PPago_TktFeeCargos)
                .Parameters.AddWithValue("ReemBbAgFreeLAlicuotaCom", PPago_AlicuotaCmsn)
                .Parameters.AddWithValue("ReemBbAgFreeLMontoCom", PPago_MontoCmsn)
                .Parameters.AddWithValue("ReemBbAgFreeJalnozo", PPago_FeeJalnozo)
                .Parameters.AddWithValue("ReemBbAgFreeFreeLance", PPago_FeeFreeLance)
                .Parameters.AddWithValue("ProcesoGVAsesor", PGstnVnt_Asesor)
                .Parameters.AddWithValue("ProcesoGVOficSuc", PGstnVnt_Oficina)
                .Parameters.AddWithValue("ProcesoGVMesaAyuda", PGstnVnt_MesaAyuda)
                .Parameters.AddWithValue("PagoComFzVentas", PPagoCmsn_FzaVnta)
                .Parameters.AddWithValue("PagoComQV84", PPagoCmsn_QvMonto_A)
                .Parameters.AddWithValue("PagoComQV05", PPagoCmsn_QvMonto_B)
                .Parameters.AddWithValue("PagoComValidacion", PPagoCmsn_Validacion)
                .Parameters.AddWithValue("PagoComAsesor", PPagoCmsn_Asesor)
                .Parameters.AddWithValue("PagoComMesaAyuda", PPagoCmsn_MesaAyuda)
                .Parameters.AddWithValue("PagoComSeguroAsesor", PPagoCmsn_SeguroAsesor)
                .Parameters.AddWithValue("ObservacionesGenerales", StrNotas)
                .Parameters.AddWithValue("RegistradoPor", StrNombreRegistro)
                .Parameters.AddWithValue("Porc_PCobroQVCmsTn_V1", Porc_PCobroQVCmsTn_V1)
                .Parameters.AddWithValue("Porc_PCobroQVCmsTn_V2", Porc_PCobroQVCmsTn_V2)
                .Parameters.AddWithValue("Porc_PCobroQVFeeCmsSgro", Porc_PCobroQVFeeCmsSgro)
                .Parameters.AddWithValue("Porc_Porc_PPagoCmsFzVnt", Porc_PPagoCmsFzVnt)
                .Parameters.AddWithValue("Porc_PPagoCmsQV_V1", Porc_PPagoCmsQV_V1)
                .Parameters.AddWithValue("Porc_PPagoCmsQV_V2", Porc_PPagoCmsQV_V2)
                .Parameters.AddWithValue("Porc_PPagoCmsAsesor", Porc_PPagoCmsAsesor)
                .Parameters.AddWithValue("Porc_PPagoCmsMsAyuda", Porc_PPagoCmsMsAyuda)
                .Parameters.AddWithValue("MascaraBoleto", strMascara)
                .Parameters.AddWithValue("NroLocalizador", Localizador)
                ' Opening happens after binding and before execution. If it throws, the Catch
                ' closes the unopened connection and returns -1.
                .Connection.Open()
                ' The output parameter must exist before ExecuteNonQuery so that the procedure can
                ' assign it. Its Value is filled in only after execution finishes.
                .Parameters.Add("@intResult", SqlDbType.Int)
                .Parameters("@intResult").Direction = ParameterDirection.Output
                ' The affected-row count is discarded; the caller's result comes only from the
                ' output parameter.
                .ExecuteNonQuery()
                ' If the procedure never assigns @intResult, Value is DBNull and CInt throws
                ' InvalidCastException. That lands in the Catch and yields -1 even though the
                ' procedure has already run.
                intResult = CInt(.Parameters("@intResult").Value)
                ' This close covers the success path only; on failure the Catch closes the
                ' connection. Closing a connection that is already closed or was never opened does
                ' not throw.
                .Connection.Close()

            End With
        Catch ex As Exception
            ' Any exception ends here, whether it comes from opening, type conversion during
            ' execution, the procedure itself or the cast. Its details are dropped, and only -1
            ' reaches the caller.
            oCMD.Connection.Close()
            Return -1
        End Try

        ' Reached only when no exception occurred, so this returns the procedure's output value.
        Return intResult

    End Function


End Class
