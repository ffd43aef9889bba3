-- VP_InsertarRegistroTvMax (SQLite's dialect): inserts one BD_VentasDolares row from its parameters
-- and returns @intResult = 1; when a row with the same NroTKT that is not marked deleted exists, it
-- inserts nothing and returns -2.
INSERT INTO BD_VentasDolares (
    Pasajero, TipoFreelance, TipoCorporativa, TipoV99, Corporativa, Freelance, Ruta, Aerolinea,
    NroTKT, FechaEmision, PorcentajeComision, Asesor_SinVtaSeguro, PartnerAgencia,
    PartnerTarifaNeta, PartnerTarifaFull, FeePaxTotal, FeePaxQV, FeePaxNoQV, ComisionTarifaNeta_8,
    ComisionTarifaNeta_050, SeguroPaxDias, SeguroPaxCostoxDia, SeguroPaxTotal, CargoFeeComSeguro,
    CalculoCargoFeeComSeguro, ADM, FeeComSeguroPax, TotalCargos, MontoCobrarPax, INDTotalCobrado,
    INDGanancia, IND_GananciaDiv2_1, IND_GananciaDiv2_2, PPPartnerFP, PPPartnerFee,
    PPPartnerFeeMasCargos, PPTktFeeCargos, ReemBbAgFreeLAlicuotaCom, ReemBbAgFreeLMontoCom,
    ReemBbAgFreeJalnozo, ReemBbAgFreeFreeLance, ProcesoGVAsesor, ProcesoGVOficSuc,
    ProcesoGVMesaAyuda, PagoComFzVentas, PagoComQV84, PagoComQV05, PagoComValidacion,
    PagoComAsesor, PagoComMesaAyuda, PagoComSeguroAsesor, ObservacionesGenerales, RegistradoPor,
    Porc_PCobroQVCmsTn_V1, Porc_PCobroQVCmsTn_V2, Porc_PCobroQVFeeCmsSgro, Porc_Porc_PPagoCmsFzVnt,
    Porc_PPagoCmsQV_V1, Porc_PPagoCmsQV_V2, Porc_PPagoCmsAsesor, Porc_PPagoCmsMsAyuda,
    MascaraBoleto, NroLocalizador
)
SELECT
    @Pasajero, @TipoFreelance, @TipoCorporativa, @TipoV99, @Corporativa, @Freelance, @Ruta,
    @Aerolinea, @NroTKT, @FechaEmision, @PorcentajeComision, @Asesor_SinVtaSeguro, @PartnerAgencia,
    @PartnerTarifaNeta, @PartnerTarifaFull, @FeePaxTotal, @FeePaxQV, @FeePaxNoQV,
    @ComisionTarifaNeta_8, @ComisionTarifaNeta_050, @SeguroPaxDias, @SeguroPaxCostoxDia,
    @SeguroPaxTotal, @CargoFeeComSeguro, @CalculoCargoFeeComSeguro, @ADM, @FeeComSeguroPax,
    @TotalCargos, @MontoCobrarPax, @INDTotalCobrado, @INDGanancia, @IND_GananciaDiv2_1,
    @IND_GananciaDiv2_2, @PPPartnerFP, @PPPartnerFee, @PPPartnerFeeMasCargos, @PPTktFeeCargos,
    @ReemBbAgFreeLAlicuotaCom, @ReemBbAgFreeLMontoCom, @ReemBbAgFreeJalnozo,
    @ReemBbAgFreeFreeLance, @ProcesoGVAsesor, @ProcesoGVOficSuc, @ProcesoGVMesaAyuda,
    @PagoComFzVentas, @PagoComQV84, @PagoComQV05, @PagoComValidacion, @PagoComAsesor,
    @PagoComMesaAyuda, @PagoComSeguroAsesor, @ObservacionesGenerales, @RegistradoPor,
    @Porc_PCobroQVCmsTn_V1, @Porc_PCobroQVCmsTn_V2, @Porc_PCobroQVFeeCmsSgro,
    @Porc_Porc_PPagoCmsFzVnt, @Porc_PPagoCmsQV_V1, @Porc_PPagoCmsQV_V2, @Porc_PPagoCmsAsesor,
    @Porc_PPagoCmsMsAyuda, @MascaraBoleto, @NroLocalizador
WHERE NOT EXISTS (SELECT 1 FROM BD_VentasDolares WHERE NroTKT = @NroTKT AND bit_borrado = 0);

SELECT CASE WHEN changes() = 1 THEN 1 ELSE -2 END AS intResult;
