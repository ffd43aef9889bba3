' Records a ticket sale together with its fees and commission split. It fills lookup lists from
' SQL Server, derives each computed amount from the entered fares, fees and percentages, and
' inserts the whole record through objRequest. For a logged-in session, the first GET runs
' CargaVariables, which loads the lists and disables Save. The Calcular button runs Formulas,
' which writes every result into output fields and enables Save only when all steps succeed. Save
' maps the passenger-type choice to three flags and calls CargaRegistro_BD, which reads inputs and
' outputs back from the form, so the stored results are those left by the latest Formulas run.
Imports System.Web.UI

Public Class CargaEmisiones
    Inherits Page

    ''' <summary>
    ''' Created with each page instance and used only by CargaRegistro_BD to insert the finished
    ''' record; the page's own HTTP request is reached through Me.Request instead.
    ''' </summary>
    Dim objRequest As New Request

    ''' <summary>
    ''' Any session Login value other than True sends the user to login.aspx. For a logged-in user
    ''' the lists are filled only on the first GET; postbacks keep the bound items and the user's
    ''' selections, so refilling them here would reset both the choices and the inserted
    ''' placeholders.
    ''' </summary>
    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load

        With Session
            If .Item("Login") = True Then
                If IsPostBack Then

                Else
                    CargaVariables()
                End If
            Else
                Response.Redirect("login.aspx")
            End If
        End With

    End Sub

    ''' <summary>
    ''' Prepares a fresh form: Save starts disabled with a not-allowed cursor until Formulas
    ''' completes, then each drop-down is filled. Every filler has its own Try, so one failing query
    ''' shows its modal message while the remaining lists still load.
    ''' </summary>
    Public Sub CargaVariables()
        btn_GuardarID.Disabled = True
        btn_GuardarID.Attributes.CssStyle.Add("cursor", "not-allowed")
        LlenaListAgenciaPartner()
        LlenarListFormaPago()
        LlenarListOfnsScrsl()
        LlenarListCorporativa()
        LlenarListLa()
        LlenarLstFreelance()
        LlenarAsesores()
        LlenarMesaAyuda()
    End Sub
    'Este código es para desahabilitar los campos que no son modificables
    Public Sub Txt_NoEnable()

        ' Locks the fields that Formulas fills so the user cannot overwrite computed values, while
        ' leaving the daily cost and txtAmdID editable because both feed Formulas as inputs.
        txtFeeQvID.Disabled = True                 'Se desahabilita la opción de usar el textbox
        txtFeeNoQvID.Disabled = True
        txt8porc_CmsnID.Disabled = True
        txt050porc_CmsnID.Disabled = True
        ' Explicitly enabled here; Txt_TodosDisable disables these two again, so whichever of the
        ' two methods runs last decides their state.
        txtCostodiaID.Disabled = False
        txtTotal_SgroPaxID.Disabled = True
        txtAmdID.Disabled = False
        txtFeeCmsnSgroPxID.Disabled = True
        txt35porcBID.Disabled = True
        txtTotalCagsID.Disabled = True

        txtMontoCobPaxID.Disabled = True
        txtMontoTtlCb092ID.Disabled = True
        txtGncia092ID.Disabled = True
        txtGncia2ID.Disabled = True
        txtFeeAgnPrnrCrgosID.Disabled = True
        txtFeeCrgosID.Disabled = True
        txtMontoCmsnID.Disabled = True
        txtFrzaVnt16prcID.Disabled = True
        txtQv84prcID.Disabled = True
        txtQv05prcID.Disabled = True
        txtValidacionID.Disabled = True
        txtAssr60prcID.Disabled = True
        txtMesaAyd40prcID.Disabled = True
        txtAssrNoSeguroID.Disabled = True
        txt35porcAID.Disabled = True
        txtAlicuotaID.Disabled = True
        txtSeguroAssrID.Disabled = True

    End Sub

    ''' <summary>
    ''' Freezes every user input on the form, HTML inputs through Disabled and server lists and the
    ''' radio list through Enabled, without touching the computed fields; together with Txt_NoEnable
    ''' this makes the whole form read-only.
    ''' </summary>
    Public Sub Txt_TodosDisable()

        txtPax_GnralID.Disabled = True
        Lst_corporativaID.Enabled = False
        RbTipoCorpID.Enabled = False
        Lst_FreelanceID.Enabled = False
        txtruta_GnrlID.Disabled = True

        Lst_LaID.Enabled = False
        txtTkt_GnrlID.Disabled = True
        txtFecEmsn_GnrlID.Disabled = True
        txtKpID.Disabled = True

        lst_AgenciaID.Enabled = False
        txtTarifaNt_ParnID.Disabled = True
        txtTarifaFull_ParnID.Disabled = True
        txtFeeTotalPaxID.Disabled = True
        txtPc_CmsnTfaNt_MontoID.Disabled = True
        txtPc_CmsnTfaNt_MontoBID.Disabled = True
        txtdiaSroPaxID.Disabled = True
        txtCostodiaID.Disabled = True
        inpt_CrgFeePorcCmsSgroID.Disabled = True
        txtAmdID.Disabled = True

        Lst_FormaPagoID.Enabled = False
        txtFeeAgncaPrtnrID.Disabled = True
        txtFeeJalnozoID.Disabled = True
        txtFeeFreeLncID.Disabled = True

        lst_asesorID.Enabled = False
        LstOfnaScrslID.Enabled = False
        lst_MesaAyudaID.Enabled = False

        inpt_PorcFzaVntID.Disabled = True
        Inpt_PpCmsQvAID.Disabled = True
        Inpt_PpCmsQvBID.Disabled = True
        Inpt_PpCmsAssorID.Disabled = True
        Inpt_PpCmsMsaAydID.Disabled = True

        txt_notasID.Disabled = True
        txt_mascaraID.Disabled = True

    End Sub
    'Este código es para llenar las listas desplegables de la página de CargaEMisiones
    Public Sub LlenaListAgenciaPartner()
        Dim query As String = Nothing
        query = "SELECT * FROM dbo.AgenciaPartner"
        ' SqlDataAdapter.Fill opens and closes the connection itself; a query or connection
        ' failure skips the binding, leaves the list empty and reports the error through the
        ' modal.
        Dim con As New SqlClient.SqlDataAdapter(query, ConnectionStrings("Emisiones").ConnectionString)
        Dim dt As New DataTable
        Try
            con.Fill(dt)
            lst_AgenciaID.DataSource = dt
            ' Only a value field is bound, so each item's displayed text falls back to the same
            ' AgenciaPartner column value; the other single-column lists below work the same way.
            lst_AgenciaID.DataValueField = "AgenciaPartner"
            lst_AgenciaID.DataBind()
        Catch ex As Exception
            ctr_modalinfoID.CargarTextModal("Error cargando la lista de Agencias.", Modal_Accion.ok)
        End Try
    End Sub

    Public Sub LlenarListFormaPago()
        Dim query As String = Nothing
        query = "SELECT * FROM dbo.FormaDePago"
        Dim con As New SqlClient.SqlDataAdapter(query, ConnectionStrings("Emisiones").ConnectionString)
        Dim dt As New DataTable
        Try
            con.Fill(dt)
            Lst_FormaPagoID.DataSource = dt
            Lst_FormaPagoID.DataValueField = "FormaDePago"
            Lst_FormaPagoID.DataBind()

        Catch ex As Exception
            ctr_modalinfoID.CargarTextModal("Error cargando la lista de Forma de Pago.", Modal_Accion.ok)
        End Try

    End Sub

    Public Sub LlenarListOfnsScrsl()
        Dim query As String = Nothing
        query = "SELECT * FROM dbo.Oficinas"
        Dim con As New SqlClient.SqlDataAdapter(query, ConnectionStrings("Emisiones").ConnectionString)
        Dim dt As New DataTable
        Try
            con.Fill(dt)
            LstOfnaScrslID.DataSource = dt
            LstOfnaScrslID.DataValueField = "Oficinas"
            LstOfnaScrslID.DataBind()
        Catch ex As Exception
            ctr_modalinfoID.CargarTextModal("Error cargando la lista de Oficinas.", Modal_Accion.ok)
        End Try

    End Sub

    Public Sub LlenarListCorporativa()
        Dim query As String = Nothing
        query = "SELECT EMPRESA, STATUS FROM TurboSabre.dbo.NIVEL_PRIMARIO"
        Dim con As New SqlClient.SqlDataAdapter(query, ConnectionStrings("Emisiones").ConnectionString)
        Dim dt As New DataTable
        Try
            con.Fill(dt)
            Lst_corporativaID.DataSource = dt
            Lst_corporativaID.DataValueField = "EMPRESA"
            Lst_corporativaID.DataBind()
            If Lst_corporativaID.Items.Count > 0 Then
                ' The placeholder is inserted after DataBind so binding does not remove it; at
                ' index 0 it becomes the default selection, so SelectedValue reads "Seleccione"
                ' until a company is chosen, and an empty result shows "No hay Datos" instead.
                Lst_corporativaID.Items.Insert(0, "Seleccione")
            Else
                Lst_corporativaID.Items.Insert(0, "No hay Datos")
            End If

        Catch ex As Exception
            ctr_modalinfoID.CargarTextModal("Error no se pudo cargar la lista de Corporativas.", Modal_Accion.ok)
        End Try
    End Sub

    Public Sub LlenarListLa()
        Dim query As String = Nothing
        ' Code and description are joined with a hyphen so the list shows both while the value
        ' still starts with the code; CargaRegistro_BD relies on that order when it splits the
        ' value.
        query = "SELECT Codigo, Codigo + '- ' + Descripcion AS Linea_Aerea FROM Conciliacion_QV.dbo.CodAerolineas"
        Dim con As New SqlClient.SqlDataAdapter(query, ConnectionStrings("Emisiones").ConnectionString)
        Dim dt As New DataTable
        Try
            con.Fill(dt)
            Lst_LaID.DataSource = dt
            Lst_LaID.DataMember = "Codigo"
            Lst_LaID.DataValueField = "Linea_Aerea"
            Lst_LaID.DataBind()
        Catch ex As Exception
            ctr_modalinfoID.CargarTextModal("Error cargando las líneas aereas.", Modal_Accion.ok)
        End Try
    End Sub

    Public Sub LlenarLstFreelance()
        ' Free-lance advisors sorted by name. The same Asesores table also feeds lst_asesorID (not
        ' free lance, MesaDeAyuda 'N') and lst_MesaAyudaID (MesaDeAyuda 'S'), so a free-lance
        ' advisor flagged 'S' appears both here and in the help-desk list.
        Dim query As String = "SELECT Asesor FROM TurboSabre.dbo.Asesores WHERE Ubic_Asesor = 'Free Lance' ORDER BY Asesor ASC"
        Dim con As New SqlClient.SqlDataAdapter(query, ConnectionStrings("Emisiones").ConnectionString)
        Dim dt As New DataTable
        Try
            con.Fill(dt)
            Lst_FreelanceID.DataSource = dt
            Lst_FreelanceID.DataMember = "Asesor"
            Lst_FreelanceID.DataValueField = "Asesor"
            Lst_FreelanceID.DataBind()
            If Lst_FreelanceID.Items.Count > 0 Then
                Lst_FreelanceID.Items.Insert(0, "Seleccione")
            Else
                Lst_FreelanceID.Items.Insert(0, "No hay Datos")
            End If

        Catch ex As Exception
            ctr_modalinfoID.CargarTextModal("Error cargando la lista de Freelance.", Modal_Accion.ok)
        End Try
    End Sub

    Public Sub LlenarAsesores()
        Dim query As String = Nothing
        ' Requiring MesaDeAyuda 'N' keeps this list disjoint from the help-desk list, which
        ' requires 'S'. No placeholder is inserted, so the first advisor is selected by default.
        query = "SELECT Asesor FROM TurboSabre.dbo.Asesores WHERE Ubic_Asesor <> 'Free Lance' AND MesaDeAyuda = 'N' ORDER BY Asesor ASC"
        Dim con As New SqlClient.SqlDataAdapter(query, ConnectionStrings("Emisiones").ConnectionString)
        Dim dt As New DataTable
        Try
            con.Fill(dt)
            lst_asesorID.DataSource = dt
            lst_asesorID.DataMember = "Asesor"
            lst_asesorID.DataValueField = "Asesor"
            lst_asesorID.DataBind()

        Catch ex As Exception
            ctr_modalinfoID.CargarTextModal("Error cargando la lista de Asesores.", Modal_Accion.ok)
        End Try
    End Sub

    Public Sub LlenarMesaAyuda()
        Dim query As String = Nothing
        query = "SELECT Asesor FROM TurboSabre.dbo.Asesores WHERE MesaDeAyuda = 'S' ORDER BY Asesor ASC"
        Dim con As New SqlClient.SqlDataAdapter(query, ConnectionStrings("Emisiones").ConnectionString)
        Dim dt As New DataTable
        Try
            con.Fill(dt)
            lst_MesaAyudaID.DataSource = dt
            lst_MesaAyudaID.DataMember = "Asesor"
            lst_MesaAyudaID.DataValueField = "Asesor"
            lst_MesaAyudaID.DataBind()

        Catch ex As Exception
            ctr_modalinfoID.CargarTextModal("Error cargando la lista de Asesores Mesa de Ayuda.", Modal_Accion.ok)
        End Try
    End Sub

    'Este código es para los cálculos
    Public Sub Formulas()
        'CALCULOS DE LA TABLA DE COMISIONES

        'Cuadro: A.1- Desglose de la Tarifa del Cliente
        Dim PorcCmsnTfaNt As Double           'Sumar cuando hay en la tabla A.-Desglose de la Tarifa del Cliente, hay % 050 Pc CMSN. s/Tfa- NT $ de fee y % 8 Pc CMSN. s/Tfa- NT $ de fee
        Dim PorcCmsnTfaNtB As Double
        Dim FeeNoQV As Double                               'FEE no Qv
        Dim TtlSrvcCsto As Double                           'Cálculo del Servicio de Estancia
        Dim Crgo_AjstdoPsjr As Double                       'Cargos Ajustados al Pasajero

        Dim TtlCags_FeeVta As Double                        'Subtotal A+B = Total Cargos
        Dim Mnt_Cbr_Psjr_35 As Double                       'Monto Total a Cobrar al Pasajero 

        Dim Vnta_Qv05prc As Double
        Dim Qv_total As Double
        Dim Pxs_Qv As Double
        Dim Cmsn_OfcnLocl As Object
        Dim AsesorNoSeguro As Object
        'Cálculo de la tabla A.- Desglose de la Tarifa del Cliente

        Try
            'Celda: Feer sobre Tarifa NT (Sin Qv)
            FeeNoQV = CDbl(txtFeeAgncaPrtnrID.Value) + CDbl(txtFeeJalnozoID.Value) + CDbl(txtFeeFreeLncID.Value)     'Total de fee Fee no Qv
            ' A blank or non-numeric fee makes CDbl throw, which jumps to the Catch and leaves
            ' Save as it was. The three fees are summed, e.g. 10 + 5 + 2 = 17, and written out
            ' before the next step reads this field back.
            txtFeeNoQvID.Value = FeeNoQV

            'Cargo al Pasajero según la venta
            Crgo_AjstdoPsjr = txtFeeTotalPaxID.Value - txtFeeNoQvID.Value

            'Cargo al Pasajero para Qv
            Pxs_Qv = Crgo_AjstdoPsjr
            ' The passenger fee left after the non-QV fees, e.g. 30 − 17 = 13; it reads
            ' txtFeeNoQvID just written above, so the two steps cannot be swapped.
            txtFeeQvID.Value = Pxs_Qv

            ' FeeQv= las 3 Cmsn en A - FeeAgncaPrtnr -FeeJalnozoID - FeeFreeLncID

            'Celda: Cálculo del % 050 Pc CMSN. s/Tfa NT - $ de fee (A2)
            Dim CmsnTfaNt As Double = 0

            ' The text value is compared with 0 numerically, so "0" and "0.00" both take this
            ' branch and write 0 into txt8porc_CmsnID.
            If txtPc_CmsnTfaNt_MontoID.Value = 0 Then
                txt8porc_CmsnID.Value = 0
            Else

                PorcCmsnTfaNt = 0
                PorcCmsnTfaNt = txtPc_CmsnTfaNt_MontoID.Value
                ' For example, a net fare of 500 and a percentage of 8 give 500 * 8 / 100 = 40.00.
                ' CmsnTfaNt stays 0 when the percentage is 0, and that zero carries into the
                ' commission split further down.
                CmsnTfaNt = txtTarifaNt_ParnID.Value * PorcCmsnTfaNt / 100
                ' Formatting with N2 and assigning back rounds to two decimals, e.g. 40.004
                ' becomes 40.00; the same round trip follows each computed amount below.
                CmsnTfaNt = CmsnTfaNt.ToString("N2")
                txt8porc_CmsnID.Value = CmsnTfaNt

            End If


            'Celda: Cálculo del 8% Pc CMSN. s/Tfa NT - $ de fee (A3)
            Dim CmsnTfaNtB As Double = 0
            ' Percentage B mirrors the step above but writes into txt050porc_CmsnID; CmsnTfaNtB
            ' stays 0 on a zero percentage and later becomes the QV 05 amount.
            If txtPc_CmsnTfaNt_MontoBID.Value = 0 Then
                txt050porc_CmsnID.Value = 0
            Else

                PorcCmsnTfaNtB = 0
                PorcCmsnTfaNtB = txtPc_CmsnTfaNt_MontoBID.Value
                ' E.g. a net fare of 500 at 0.5 percent gives 500 × 0.005 = 2.50.
                CmsnTfaNtB = txtTarifaNt_ParnID.Value * (PorcCmsnTfaNtB / 100)
                CmsnTfaNtB = CmsnTfaNtB.ToString("N2")
                txt050porc_CmsnID.Value = CmsnTfaNtB

            End If


            'Celda: Cálculo del Servicio de Estancia (A4)

            TtlSrvcCsto = txtCostodiaID.Value * txtdiaSroPaxID.Value
            ' Daily cost times number of days, e.g. 3.50 × 4 = 14.00; both come in as text and are
            ' converted by the multiplication, so a blank field raises an error into the Catch.
            TtlSrvcCsto = TtlSrvcCsto.ToString("N2")
            txtTotal_SgroPaxID.Value = TtlSrvcCsto

            'Celda:Cálculo del Total Fees + Cmsn. en A.- (A5)
            Dim Tarifa_Full_IBM As Double = 0
            ' Reads the output fields written just above, so this total is right only because
            ' steps A2 to A4 ran first in the same call. Example: 30 + 40 + 2.50 + 14 + 5 = 91.50;
            ' for the corporate value "IBM1" the full fare is added too, so a fare of 600 gives
            ' 691.50.
            If Lst_corporativaID.SelectedValue.ToString = "IBM1" Then
                Tarifa_Full_IBM = CDbl(txtFeeTotalPaxID.Value) + CDbl(txt8porc_CmsnID.Value) + CDbl(txt050porc_CmsnID.Value) + CDbl(txtTotal_SgroPaxID.Value) + CDbl(txtTarifaFull_ParnID.Value) + CDbl(txtAmdID.Value)
            Else
                Tarifa_Full_IBM = CDbl(txtFeeTotalPaxID.Value) + CDbl(txt8porc_CmsnID.Value) + CDbl(txt050porc_CmsnID.Value) + CDbl(txtTotal_SgroPaxID.Value) + CDbl(txtAmdID.Value)
            End If

            Tarifa_Full_IBM = Tarifa_Full_IBM.ToString("N2")
            txtFeeCmsnSgroPxID.Value = Tarifa_Full_IBM


            'Celda:Carga% 35% Fee Cmsn Sgro/Pxs - B.-Cargos por Venta (B1)
            Dim Calc_01 As Double = 0
            ' A zero percentage clears both B fields and leaves Calc_01 at 0; txt35porcAID is then
            ' overwritten below with the formatted 0.00%.
            If inpt_CrgFeePorcCmsSgroID.Value = 0 Then
                txt35porcAID.Value = 0
                txt35porcBID.Value = 0
            Else
                ' Converts the percentage to a fraction, e.g. 35 becomes 0.35; the N4 round trip
                ' below keeps four decimals, and FormatPercent shows it as 35.00%.
                Calc_01 = inpt_CrgFeePorcCmsSgroID.Value / 100
            End If

            Calc_01 = Calc_01.ToString("N4")
            txt35porcAID.Value = FormatPercent(Calc_01)

            'Celda: Cálculo del Total Comisones (B.-Cargos por Venta %35) (B2)
            'FRMLA:  Total Comisones=[Tta Full] * %35[]/(1-% 35) 
            Dim Calc_02 As Double = 0
            ' Grosses the A5 total up so that the charge makes up Calc_01 of the final amount:
            ' 91.50 / (1 − 0.35) − 91.50 = 140.77 − 91.50 = 49.27. When Calc_01 is not positive,
            ' the else branch uses the raw percentage, which for 0 gives 91.50 / 1 − 91.50 = 0.
            If Calc_01 > 0 Then
                Calc_02 = txtFeeCmsnSgroPxID.Value / (1 - Calc_01) - txtFeeCmsnSgroPxID.Value
            Else
                Calc_02 = txtFeeCmsnSgroPxID.Value / (1 - (inpt_CrgFeePorcCmsSgroID.Value / 100)) - txtFeeCmsnSgroPxID.Value
            End If

            Calc_02 = Calc_02.ToString("N2")
            txt35porcBID.Value = Calc_02

            'Celda: Cargos por Venta (al Pasajero) (B2)       SubtotalA+B=TotalCargos
            TtlCags_FeeVta = Tarifa_Full_IBM + Calc_02
            ' Subtotal A + B, e.g. 91.50 + 49.27 = 140.77.
            TtlCags_FeeVta = TtlCags_FeeVta.ToString("N2")
            txtTotalCagsID.Value = TtlCags_FeeVta

            'Celda: MONTO A COBRAR AL PASAJERO (35% SOBRE LA FEE DEL PROVEEDOR) (A.3-Monto a Cobrar al Pasajero 35% sobre la FEE del Proveedor - ATENCION A23 )
            Mnt_Cbr_Psjr_35 = txtTarifaFull_ParnID.Value + TtlCags_FeeVta
            ' Full fare plus total charges, e.g. 600 + 140.77 = 740.77; the addition converts the
            ' text fare to Double.
            Mnt_Cbr_Psjr_35 = Mnt_Cbr_Psjr_35.ToString("N2")
            txtMontoCobPaxID.Value = Mnt_Cbr_Psjr_35

            'Celda: Monto a cobrar al Pasajero 92% (A.3-Monto a Cobrar al Pasajero 92% sobre la FEE del Proveedor  (ATENCION A24 )
            Dim Cobro_Pasajero As Double = 0
            ' Only the office value "IND" gets the division by 0.92, e.g. 740.77 / 0.92 = 805.18;
            ' any other office stores 0 here and in the two fields that follow.
            If LstOfnaScrslID.SelectedValue.ToString = "IND" Then
                Cobro_Pasajero = Mnt_Cbr_Psjr_35 / 0.92
            Else
                Cobro_Pasajero = 0
            End If
            Cobro_Pasajero = Cobro_Pasajero.ToString("N2")
            txtMontoTtlCb092ID.Value = Cobro_Pasajero

            'Celda: Agncia92prc (A.3-Monto a Cobrar al Pasajero 92% sobre la FEE del Proveedor (ATENCION A25 puse el punto 35 pero la formua no era clara este punto continua con el 92)
            Dim Ganancia_92 As Double = 0
            If LstOfnaScrslID.SelectedValue.ToString = "IND" Then
                ' The difference between the grossed-up amount and the base amount, e.g. 805.18 −
                ' 740.77 = 64.41.
                Ganancia_92 = Cobro_Pasajero - Mnt_Cbr_Psjr_35
            Else
                Ganancia_92 = 0
            End If

            Ganancia_92 = Ganancia_92.ToString("N2")
            txtGncia092ID.Value = Ganancia_92

            'Celda: Agncia2 (A.3-Monto a Cobrar al Pasajero 92% sobre la FEE del Proveedor, dividido entre 2)
            Dim Ganacia_Asesor As Double = Ganancia_92 / 2
            ' Half of the rounded gain, e.g. 64.40 gives 32.20.
            Ganacia_Asesor = Ganacia_Asesor.ToString("N2")
            txtGncia2ID.Value = Ganacia_Asesor

            'Celda: A.3-Detalles para Seguimientos / Fees- Agencia- TC  $ i hay VAlor ("TC") :  Total Comisiones (B.-Cargos por Venta %35) (B2) + Fee Agncia Partnr + Fee Sltur $ (A.3-Detalles para Seguimientos / Fees- Agencia- TC  $
            Dim Agncia_Prtnr_TC As Double = 0
            ' With payment method "TC", the B charges and both agency fees are added, e.g. 49.27 +
            ' 10 + 5 = 64.27; any other method keeps only the partner fee, 10.
            If Lst_FormaPagoID.SelectedValue.ToString = "TC" Then
                Agncia_Prtnr_TC = Calc_02 + txtFeeAgncaPrtnrID.Value + txtFeeJalnozoID.Value
            Else
                Agncia_Prtnr_TC = txtFeeAgncaPrtnrID.Value
            End If
            Agncia_Prtnr_TC = Agncia_Prtnr_TC.ToString("N2")
            txtFeeAgnPrnrCrgosID.Value = Agncia_Prtnr_TC

            'Celda A.3-Monto a Cobrar al Pasajero 35% sobre la FEE del Proveedor + Cargos $
            Dim Mnt_Cbr_Psjr_35_FeeProv_Crg As Double = txtTarifaFull_ParnID.Value + Agncia_Prtnr_TC
            ' Full fare plus the amount above, e.g. 600 + 64.27 = 664.27.
            Mnt_Cbr_Psjr_35_FeeProv_Crg = Mnt_Cbr_Psjr_35_FeeProv_Crg.ToString("N2")
            txtFeeCrgosID.Value = Mnt_Cbr_Psjr_35_FeeProv_Crg

            'Celda A.3-Alicuota JALNOZO % 
            Dim Alcot As Double = 0
            If lst_asesorID.SelectedValue.ToString = "Jalnozo" Then
            Else
                Alcot = 0
            End If

            Alcot = Alcot.ToString("N2")
            txtAlicuotaID.Value = Alcot

            'Celda ofca_sat= Agencias Satélites
            Dim Ofca_sat As Double = 0
            ' Only the office "Agencias Satélites" scales CmsnTfaNt by Alcot; other offices store
            ' 0. Ofca_sat is then subtracted from the commission base of the sales-force and QV
            ' shares below.
            If LstOfnaScrslID.SelectedValue.ToString = "Agencias Satélites" Then
                Ofca_sat = CmsnTfaNt * Alcot
            Else
                Ofca_sat = 0
            End If
            Ofca_sat = Ofca_sat.ToString("N2")
            txtMontoCmsnID.Value = Ofca_sat

            '(A.3-Monto Comisión a Agencia Partner FINAL (NETO $)
            Cmsn_OfcnLocl = CmsnTfaNt - Ofca_sat - CmsnTfaNt

            '----------------------------------------------------------------------
            'Asesor (D.-Información Relativa a la Comisión / Asesores) (Fuerza de Ventas)
            'Celda: Comission Fza_Vnt (16%): Ttl_Cmsn_Vnta_Frza_Ventas 
            Dim Ttl_Qv_16 As Double = 0
            ' A zero sales-force percentage writes 0 and leaves Ttl_Qv_16 at 0, which in turn
            ' zeroes both the advisor and help-desk shares further down.
            If inpt_PorcFzaVntID.Value = 0 Then
                txtFrzaVnt16prcID.Value = 0
            Else
                ' This applies the sales-force percentage to CmsnTfaNt less Ofca_sat. For example,
                ' 40.00 * 16 / 100 = 6.40.
                Ttl_Qv_16 = (CmsnTfaNt - Ofca_sat) * inpt_PorcFzaVntID.Value / 100
                Ttl_Qv_16 = Ttl_Qv_16.ToString("N2")
                txtFrzaVnt16prcID.Value = Ttl_Qv_16
            End If
            'Celda: Comission Qv84prc
            Dim Vnta_Qv84prc1 As Double = 0
            ' Uses the same base as the sales-force share, e.g. 40.00 × 84 / 100 = 33.60.
            If Inpt_PpCmsQvAID.Value = 0 Then
                txtQv84prcID.Value = 0
            Else
                Vnta_Qv84prc1 = (CmsnTfaNt - Ofca_sat) * Inpt_PpCmsQvAID.Value / 100
                Vnta_Qv84prc1 = Vnta_Qv84prc1.ToString("N2")
                txtQv84prcID.Value = Vnta_Qv84prc1
            End If
            'Celda: Comission Qv50prc
            'CelDA Calculo de QV5
            Vnta_Qv05prc = CmsnTfaNtB              '(Cuadro 2-$ Por Cantidad Fija)
            ' Copies CmsnTfaNtB directly, e.g. 2.50, rather than applying a percentage.
            Vnta_Qv05prc = Vnta_Qv05prc.ToString("N2")
            txtQv05prcID.Value = Vnta_Qv05prc

            'Celda:(Cuadro 2-$ Por Cantidad Fija) Suma Total Comisiones QV Vnta F_Vnt Corsprtva 
            Qv_total = (Vnta_Qv84prc1 + Ttl_Qv_16) - CmsnTfaNt
            ' A check value: the QV and sales-force shares minus the full commission. With 84 and
            ' 16 percent and Ofca_sat at 0 it comes to 33.60 + 6.40 − 40.00 = 0.00; any other
            ' split, or a nonzero Ofca_sat, leaves a remainder.
            Qv_total = Qv_total.ToString("N2")
            txtValidacionID.Value = Qv_total

            'Celda: Asnce SRX 60% sin oficina ibro
            Dim Asssr60prc1 As Double = 0
            ' The advisor and help-desk shares both divide Ttl_Qv_16, e.g. 6.40 × 60 / 100 = 3.84
            ' and 6.40 × 40 / 100 = 2.56, which add back to 6.40 when the two percentages total
            ' 100.
            If Inpt_PpCmsAssorID.Value = 0 Then
                txtAssr60prcID.Value = 0
            Else
                Asssr60prc1 = Ttl_Qv_16 * Inpt_PpCmsAssorID.Value / 100
                Asssr60prc1 = Asssr60prc1.ToString("N2")
                txtAssr60prcID.Value = Asssr60prc1
            End If
            'celda: Asnce SRX 40% Meza de Ayuda
            Dim MsaAyd40prc1 As Double = 0
            If Inpt_PpCmsMsaAydID.Value = 0 Then
                txtMesaAyd40prcID.Value = 0
            Else
                MsaAyd40prc1 = Ttl_Qv_16 * Inpt_PpCmsMsaAydID.Value / 100
                MsaAyd40prc1 = MsaAyd40prc1.ToString("N2")
                txtMesaAyd40prcID.Value = MsaAyd40prc1
            End If


            'Cbr_SgroAsrx =(Sgro - 2.27) * Cant_Dia
            Dim CbrSguroAsr1 = (txtCostodiaID.Value - 2.27) * txtdiaSroPaxID.Value
            ' Subtracts the fixed 2.27 from the daily cost before multiplying by days, e.g. (3.50
            ' − 2.27) × 4 = 4.92; a daily cost below 2.27 gives a negative amount.
            CbrSguroAsr1 = CbrSguroAsr1.ToString("N2")
            txtSeguroAssrID.Value = CbrSguroAsr1

            AsesorNoSeguro = Nothing
            ' With no route the field is set to Nothing; otherwise it copies the selected office
            ' value.
            If txtruta_GnrlID.Value.ToString = "" Then
                AsesorNoSeguro = Nothing
            Else
                AsesorNoSeguro = LstOfnaScrslID.SelectedValue.ToString
            End If

            txtAssrNoSeguroID.Value = AsesorNoSeguro

        Catch ex As Exception
            ' Any failed conversion or calculation lands here. Exit Sub skips the lines that
            ' enable Save and report success, so output fields written before the failure keep
            ' their new values while Save keeps its earlier state.
            ctr_modalinfoID.CargarTextModal("Hubo un error al generar el cálculo de los registros.", Modal_Accion.ok)
            Exit Sub
        End Try
        ' This is the only place in this page that re-enables Save, so a record can be saved only
        ' after Calcular has run without error on that page instance.
        btn_GuardarID.Disabled = False
        btn_GuardarID.Attributes.CssStyle.Add("cursor", "Pointer")
        ctr_modalinfoID.CargarTextModal("Cálculos realizados correctamente.", Modal_Accion.ok)


    End Sub
    'Este código es para cargar el registro a la base de datos
    Public Sub CargaRegistro_BD(ByVal boo_Corptva As Boolean, ByVal boo_Freelance As Boolean, ByVal boo_V99 As Boolean)

        ' Holds the insert's return code: 1 means saved, -2 means the ticket number is already
        ' stored, and any other value is a failure.
        Dim Resultado As Integer = 0

        Try

            Dim S_Nmbr_Pxr As String = txtPax_GnralID.Value.ToString

            Dim S_Vlr_Crprtv As String = Lst_corporativaID.SelectedValue.ToString
            Dim S_Vlr_Frlck As String = Lst_FreelanceID.SelectedValue.ToString
            Dim S_Ruta_Prms As String = txtruta_GnrlID.Value.ToString
            Dim S_LneaA As String = Lst_LaID.SelectedValue.ToString

            ' The airline value, e.g. "XX- Name", splits on "-" into "XX" and " Name"; only the
            ' first piece is sent.
            Dim Partes_LneaA() As String = Split(S_LneaA, "-")
            Dim S_LneaA1 As String = Partes_LneaA(0)

            Dim S_NoTk As String = txtTkt_GnrlID.Value.ToString
            ' These Date, Decimal and Int32 locals convert the field text implicitly using the
            ' current culture. A blank or malformed value throws and reaches the Catch, which
            ' shows the generic save error without calling the insert.
            Dim S_FchEmsn As Date = txtFecEmsn_GnrlID.Value
            Dim S_KP As Decimal = txtKpID.Value.ToString
            Dim S_AssrNoSgr As String = txtAssrNoSeguroID.Value.ToString
            Dim S_Agnca_Prtnr As String = lst_AgenciaID.SelectedValue.ToString
            Dim S_Tfa_NT As Decimal = txtTarifaNt_ParnID.Value.ToString
            Dim S_Tfa_Full As Decimal = txtTarifaFull_ParnID.Value.ToString
            Dim S_Fee_Ttl_Pasajero As Decimal = txtFeeTotalPaxID.Value.ToString
            Dim S_Fee_Qv As Decimal = txtFeeQvID.Value.ToString
            Dim S_Fee_No_Qv As Decimal = txtFeeNoQvID.Value.ToString

            Dim S_PcntCmsn_Tfa_NT As Decimal = txt8porc_CmsnID.Value.ToString
            Dim S_PcntCmsn_Tfa_NTdll As Decimal = txt050porc_CmsnID.Value.ToString
            ' A fractional day count is rounded here with banker's rounding, e.g. "4.5" becomes 4.
            Dim S_CntidadDiaSgro As Int32 = txtdiaSroPaxID.Value
            Dim S_CostoDiaSgro As Decimal = txtCostodiaID.Value.ToString
            Dim S_SubTtl_Sgro As Decimal = txtTotal_SgroPaxID.Value.ToString

            ' txt35porcAID holds the FormatPercent text, e.g. "35.00%"; removing the sign stores
            ' 35.00, the percentage rather than the 0.35 fraction that Formulas used.
            Dim S_Cargos_FeeCmsnFeeCmsn_Sgro As Decimal = txt35porcAID.Value.ToString.Replace("%", "")
            Dim S_Cargos_FeeCmsnFeeCmsn_Sgro_TTL As Decimal = txt35porcBID.Value.ToString
            Dim S_AdmShg As Decimal = txtAmdID.Value.ToString
            Dim S_Fee_Ttl_Cmsns As Decimal = txtFeeCmsnSgroPxID.Value.ToString

            Dim S_Ttl_Cargs_FeeCmsn As Decimal = txtTotalCagsID.Value.ToString
            Dim S_Mnt_Total_Cbr_Pxr35 As Decimal = txtMontoCobPaxID.Value.ToString
            Dim S_Mnt_Cbr_Pxr92 As Decimal = txtMontoTtlCb092ID.Value.ToString
            Dim S_Gncia_92prc As Decimal = txtGncia092ID.Value.ToString
            Dim S_Gncia_Asndo_92prc As Decimal = txtGncia2ID.Value.ToString

            Dim S_LstFrmPg As String = Lst_FormaPagoID.SelectedValue.ToString
            Dim S_Fee_Agncia_Prtnr As Decimal = txtFeeAgncaPrtnrID.Value.ToString
            Dim S_Fee_Agncia_Prtnr_Cargos As Decimal = txtFeeAgnPrnrCrgosID.Value.ToString
            Dim S_Tfa_Cargos As Decimal = txtFeeCrgosID.Value.ToString
            Dim S_Alicuota As Decimal = txtAlicuotaID.Value.ToString

            Dim S_Mnt_Cms_01 As Decimal = txtMontoCmsnID.Value.ToString
            Dim S_FeeJalnozo_01 As Decimal = txtFeeJalnozoID.Value.ToString
            Dim S_Fee_Frlck_01 As Decimal = txtFeeFreeLncID.Value.ToString
            Dim S_Asesor_01 As String = lst_asesorID.SelectedValue.ToString
            Dim S_Ofca_01 As String = LstOfnaScrslID.SelectedValue.ToString

            Dim S_MsaAyd_01 As String = lst_MesaAyudaID.SelectedValue.ToString
            Dim S_FzaVnt16prc_01 As Decimal = txtFrzaVnt16prcID.Value.ToString
            Dim S_Qv84prc_01 As Decimal = txtQv84prcID.Value.ToString
            Dim S_Qv05prc_01 As Decimal = txtQv05prcID.Value.ToString
            Dim S_Vlcn_01 As Decimal = txtValidacionID.Value.ToString

            Dim S_Assrce60prc_01 As Decimal = txtAssr60prcID.Value.ToString
            Dim S_MsaAyd40prc_01 As Decimal = txtMesaAyd40prcID.Value.ToString
            Dim S_Cargos_SgroAssrce_01 As Decimal = txtSeguroAssrID.Value.ToString
            Dim S_Nta_Vdr_01 As String = txt_notasID.Value.ToString

            ' The raw percentage inputs are saved next to the amounts derived from them, so a
            ' stored record keeps both the inputs and the results of Formulas.
            Dim Pc_CmsnTfaNt_Monto As Decimal = txtPc_CmsnTfaNt_MontoID.Value                'Campos nuevos de la nueva fórmula del % 050 Pc CMSN. s/Tfa NT $ de fee
            Dim Pc_CmsnTfaNt_MontoB As Decimal = txtPc_CmsnTfaNt_MontoBID.Value
            Dim FeePrvdr As Decimal = inpt_CrgFeePorcCmsSgroID.Value.ToString

            Dim S_PorcFzaVnt As Decimal = inpt_PorcFzaVntID.Value.ToString
            Dim S_Qv_Oprctn_Prcnt_84 As Decimal = Inpt_PpCmsQvAID.Value.ToString
            Dim S_Qv_Oprctn_Prcnt_05 As Decimal = Inpt_PpCmsQvBID.Value.ToString
            Dim S_Asssr_60_Oprctn As Decimal = Inpt_PpCmsAssorID.Value.ToString
            Dim S_Msa_Oprctn_40 As Decimal = Inpt_PpCmsMsaAydID.Value.ToString

            Dim S_Mscra_Txt As String = txt_mascaraID.Value.ToString
            Dim CnCpto_Txt As String = txtlocalizadorID.Value

            'campos ocultos
            Dim NombreMaquina = My.Computer.Name.ToString
            ' Session Nombre_User must be set; if it is missing, ToString on Nothing throws and
            ' the record is not saved. My.Computer.Name is the machine running this code, so the
            ' audit string reads like "SERVER / user".
            Dim NomUser = Session("Nombre_User").ToString

            Dim InstanciaUser As String
            InstanciaUser = NombreMaquina + " / " + NomUser
            'campos ocultos

            Resultado = objRequest.InsertarRegVentasTvMax(S_Nmbr_Pxr, boo_Freelance, boo_Corptva, boo_V99, S_Vlr_Crprtv, S_Vlr_Frlck, S_Ruta_Prms, S_LneaA1, S_NoTk, S_FchEmsn, S_KP, S_AssrNoSgr, S_Agnca_Prtnr, S_Tfa_NT, S_Tfa_Full, S_Fee_Ttl_Pasajero, S_Fee_Qv, S_Fee_No_Qv, S_PcntCmsn_Tfa_NT, S_PcntCmsn_Tfa_NTdll, S_CntidadDiaSgro, S_CostoDiaSgro, S_SubTtl_Sgro, S_Cargos_FeeCmsnFeeCmsn_Sgro, S_Cargos_FeeCmsnFeeCmsn_Sgro_TTL, S_AdmShg, S_Fee_Ttl_Cmsns, S_Ttl_Cargs_FeeCmsn, S_Mnt_Total_Cbr_Pxr35, S_Mnt_Cbr_Pxr92, S_Gncia_92prc, S_Gncia_Asndo_92prc, 0D, S_LstFrmPg, S_Fee_Agncia_Prtnr, S_Fee_Agncia_Prtnr_Cargos, S_Tfa_Cargos, S_Alicuota, S_Mnt_Cms_01, S_FeeJalnozo_01, S_Fee_Frlck_01, S_Asesor_01, S_Ofca_01, S_MsaAyd_01, S_FzaVnt16prc_01, S_Qv84prc_01, S_Qv05prc_01, S_Vlcn_01, S_Assrce60prc_01, S_MsaAyd40prc_01, S_Cargos_SgroAssrce_01, S_Nta_Vdr_01, InstanciaUser, Pc_CmsnTfaNt_Monto, Pc_CmsnTfaNt_MontoB, FeePrvdr, S_PorcFzaVnt, S_Qv_Oprctn_Prcnt_84, S_Qv_Oprctn_Prcnt_05, S_Asssr_60_Oprctn, S_Msa_Oprctn_40, S_Mscra_Txt, CnCpto_Txt)

            ' The argument order must match InsertarRegVentasTvMax exactly; the literal 0D sits
            ' between the gain fields and the payment method. Success uses the refresh modal
            ' action, while a duplicate ticket or any other code uses ok.
            If Resultado = 1 Then
                ctr_modalinfoID.CargarTextModal("Registros guardados correctamente.", Modal_Accion.refresh)
            ElseIf Resultado = -2 Then
                ctr_modalinfoID.CargarTextModal("El registro no fue guardado. El número de boleto ya existe.", Modal_Accion.ok)
            Else
                ctr_modalinfoID.CargarTextModal("Hubo un error al guardar los registros.", Modal_Accion.ok)
            End If

        Catch ex As Exception
            ctr_modalinfoID.CargarTextModal("Hubo un error al guardar los registros.", Modal_Accion.ok)
        End Try

    End Sub
    'Este código es para el SelectedIndexChanged
    Private Sub RbTipoCorpID_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RbTipoCorpID.SelectedIndexChanged
        ' Switches which of the two company lists can be used; "V99" or any other value leaves
        ' both lists as they were.
        Dim TipoPax As String = RbTipoCorpID.SelectedValue.ToString

        If TipoPax = "Freelance" Then
            Lst_corporativaID.Enabled = False
            Lst_FreelanceID.Enabled = True
        ElseIf TipoPax = "Corporativa" Then
            Lst_corporativaID.Enabled = True
            Lst_FreelanceID.Enabled = False
        Else
        End If

    End Sub

    ''' <summary>
    ''' Maps the passenger type to at most one true flag. With no selection, or a value other than
    ''' the three, all flags stay False and the record is still saved. Formulas is not run here, so
    ''' the stored results are those shown after the last Calcular.
    ''' </summary>
    Private Sub btn_GuardarID_ServerClick(sender As Object, e As EventArgs) Handles btn_GuardarID.ServerClick

        Dim boo_Corptva As Boolean = False
        Dim boo_Freelance As Boolean = False
        Dim boo_V99 As Boolean = False

        Dim TipoPax As String = RbTipoCorpID.SelectedValue.ToString

        If TipoPax = "Freelance" Then
            boo_Freelance = True
            boo_Corptva = False
            boo_V99 = False
        ElseIf TipoPax = "Corporativa" Then
            boo_Corptva = True
            boo_Freelance = False
            boo_V99 = False
        ElseIf TipoPax = "V99" Then
            boo_V99 = True
            boo_Corptva = False
            boo_Freelance = False
        Else
        End If

        CargaRegistro_BD(boo_Corptva, boo_Freelance, boo_V99)
    End Sub

    Private Sub btn_RfrsID_ServerClick(sender As Object, e As EventArgs) Handles btn_RfrsID.ServerClick
        ' Redirecting to the same URL issues a fresh GET, so IsPostBack is False, the lists
        ' reload, Save is disabled again and entered values are dropped.
        Response.Redirect(Me.Request.RawUrl)
    End Sub

    'Al CLiquear el botón de calcular 
    Private Sub btn_CalcID_ServerClick(sender As Object, e As EventArgs) Handles btn_CalcID.ServerClick
        ' Each click recomputes every output from the current inputs, so after changing an input
        ' the user must click again before the shown results match it.
        Formulas()
    End Sub

    Public Sub CamposObligatorios()

    End Sub


End Class
