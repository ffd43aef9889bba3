' Loads reference lists from SQL Server into dropdowns on the first request, computes a chain of
' fee, commission, insurance and profit-split amounts from the typed fare and fee fields, and
' saves the whole emission through objRequest. CargaVariables runs only on the first GET. Later
' postbacks keep the selections and typed values, and the button handlers act on them. Formulas
' writes each result back into a locked input, and some later steps read those inputs again, so
' its step order matters. Saving calls Formulas again before parsing the same fields, so the
' stored figures always come from the current inputs.
Imports System.Data.SqlClient

Public Class CargarEmisiones
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' A new page object is built for each request, so this instance is used only by the insert in
    ''' CargaRegistro_BD during a save postback.
    ''' </summary>
    Dim objRequest As New Request

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' On postbacks the lists are not rebound. Rebinding here, before the click handlers run,
        ' would replace the items and reset the SelectedValue those handlers read.
        If IsPostBack Then : Exit Sub : End If

        CargaVariables()
    End Sub

    ''' <summary>
    ''' Locks the computed fields first, then fills the six dropdowns. Each fill is independent, so
    ''' one failing query leaves only its own list empty.
    ''' </summary>
    Public Sub CargaVariables()
        Txt_NoEnable()
        LlenaListAgenciaPartner()
        LlenarListFormaPago()
        LlenarListOfnsScrsl()
        LlenarListCorporativa()
        LlenarListLa()
        LlenarLstFreelance()


    End Sub

    ''' <summary>
    ''' Disables every field that Formulas overwrites. Cost per day and AMD are set explicitly to
    ''' enabled because Formulas reads them as user inputs.
    ''' </summary>
    Public Sub Txt_NoEnable()
        txtFeeQvID.Disabled = True
        txtFeeNoQvID.Disabled = True
        txt8porc_CmsnID.Disabled = True
        txt050porc_CmsnID.Disabled = True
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
    ''' Every list filler below uses the same pattern. Fill opens and closes the connection itself
    ''' and loads the query into a DataTable. Only DataValueField is set, so each item's shown text
    ''' is the same as its value. On any exception a generic alert is registered under the fixed key
    ''' "Error", so several failures on one request still show a single alert.
    ''' </summary>
    Public Sub LlenaListAgenciaPartner()
        'Se declaran las variables 
        Dim Query_Datos As String = Nothing
        Dim da As SqlDataAdapter
        Dim Dato As DataTable

        Query_Datos = "SELECT * FROM dbo.AgenciaPartner"
        da = New SqlDataAdapter(Query_Datos, ConnectionStrings("CargarEmisiones").ConnectionString)
        Dato = New DataTable
        Try
            da.Fill(Dato)
            lst_AgenciaID.DataSource = Dato
            lst_AgenciaID.DataValueField = "AgenciaPartner"
            lst_AgenciaID.DataBind()
        Catch ex As Exception
            ClientScript.RegisterStartupScript(Me.GetType(), "Error", "alert('Error');", True)
        End Try
    End Sub

    Public Sub LlenarListFormaPago()
        'Se declaran las variables 
        Dim Query_Datos As String = Nothing
        Dim da As SqlDataAdapter
        Dim Dato As DataTable

        Query_Datos = "SELECT * FROM dbo.FormaDePago"
        da = New SqlDataAdapter(Query_Datos, ConnectionStrings("CargarEmisiones").ConnectionString)
        Dato = New DataTable
        Try
            da.Fill(Dato)
            Lst_FormaPagoID.DataSource = Dato
            Lst_FormaPagoID.DataValueField = "FormaDePago"
            Lst_FormaPagoID.DataBind()
        Catch ex As Exception
            ClientScript.RegisterStartupScript(Me.GetType(), "Error", "alert('Error');", True)
        End Try
    End Sub

    Public Sub LlenarListOfnsScrsl()
        'Se declaran las variables 
        Dim Query_Datos As String = Nothing
        Dim da As SqlDataAdapter
        Dim Dato As DataTable

        Query_Datos = "SELECT * FROM dbo.Oficinas"
        da = New SqlDataAdapter(Query_Datos, ConnectionStrings("CargarEmisiones").ConnectionString)
        Dato = New DataTable
        Try
            da.Fill(Dato)
            LstOfnaScrslID.DataSource = Dato
            LstOfnaScrslID.DataValueField = "Oficinas"
            LstOfnaScrslID.DataBind()
        Catch ex As Exception
            ClientScript.RegisterStartupScript(Me.GetType(), "Error", "alert('Error');", True)
        End Try
    End Sub

    Public Sub LlenarListCorporativa()
        'Se declaran las variables 
        Dim Query_Datos As String = Nothing
        Dim da As SqlDataAdapter
        Dim Dato As DataTable

        ' Both columns are read, but only EMPRESA becomes the item value. Formulas compares that
        ' value against a fixed company code.
        Query_Datos = "SELECT EMPRESA, STATUS FROM TurboSabre.dbo.NIVEL_PRIMARIO"
        da = New SqlDataAdapter(Query_Datos, ConnectionStrings("CargarEmisiones").ConnectionString)
        Dato = New DataTable
        Try
            da.Fill(Dato)
            Lst_corporativaID.DataSource = Dato
            Lst_corporativaID.DataValueField = "EMPRESA"
            Lst_corporativaID.DataBind()
        Catch ex As Exception
            ClientScript.RegisterStartupScript(Me.GetType(), "Error", "alert('Error');", True)
        End Try
    End Sub

    Public Sub LlenarListLa()
        'Se declaran las variables 
        Dim Query_Datos As String = Nothing
        Dim da As SqlDataAdapter
        Dim Dato As DataTable

        ' The value shown and posted is the code joined to the description, for example code XX
        ' with description Sample gives "XX- Sample". That whole string is what a save stores.
        Query_Datos = "SELECT Codigo, Codigo + '- ' + Descripcion AS Linea_Aerea FROM Conciliacion_QV.dbo.CodAerolineas"
        da = New SqlDataAdapter(Query_Datos, ConnectionStrings("CargarEmisiones").ConnectionString)
        Dato = New DataTable
        Try
            da.Fill(Dato)
            Lst_LaID.DataSource = Dato

            Lst_LaID.DataMember = "Codigo"
            Lst_LaID.DataValueField = "Linea_Aerea"

            Lst_LaID.DataBind()
        Catch ex As Exception
            ClientScript.RegisterStartupScript(Me.GetType(), "Error", "alert('Error');", True)
        End Try
    End Sub

    Public Sub LlenarLstFreelance()
        'Se declaran las variables 
        Dim Query_Datos As String = Nothing
        Dim da As SqlDataAdapter
        Dim Dato As DataTable

        ' Only advisers whose location is exactly 'Free Lance' are listed, in ascending order by
        ' name.
        Query_Datos = "SELECT Asesor FROM TurboSabre.dbo.Asesores WHERE Ubic_Asesor = 'Free Lance' ORDER BY Asesor ASC"
        da = New SqlDataAdapter(Query_Datos, ConnectionStrings("CargarEmisiones").ConnectionString)
        Dato = New DataTable
        Try
            da.Fill(Dato)
            Lst_FreelanceID.DataSource = Dato

            Lst_FreelanceID.DataMember = "Asesor"
            Lst_FreelanceID.DataValueField = "Asesor"

            Lst_FreelanceID.DataBind()
        Catch ex As Exception
            ClientScript.RegisterStartupScript(Me.GetType(), "Error", "alert('Error');", True)
        End Try
    End Sub

    ''' <summary>
    ''' The image button only toggles the calendar. The date itself is set when a day is picked.
    ''' </summary>
    Private Sub Imgbtn_CalndrFecEmsnID_Click(sender As Object, e As System.Web.UI.ImageClickEventArgs) Handles Imgbtn_CalndrFecEmsnID.Click
        If Calndr_fecEmsnID.Visible = True Then
            Calndr_fecEmsnID.Visible = False
        Else
            Calndr_fecEmsnID.Visible = True
        End If
    End Sub

    Private Sub Calndr_fecEmsnID_SelectionChanged(sender As Object, e As EventArgs) Handles Calndr_fecEmsnID.SelectionChanged
        ' CStr formats the date with the server's current culture. CargaRegistro_BD parses it back
        ' with CDate under the same culture.
        txtFecEmsn_GnrlID.Value = CStr(Calndr_fecEmsnID.SelectedDate.Date)
        Calndr_fecEmsnID.Visible = False
    End Sub


    ''' <summary>
    ''' Every amount is a Double built from CDbl on the posted field text. Any empty or non-numeric
    ''' input throws at that step, leaving fields written by earlier steps updated and later ones
    ''' unchanged. Results are rounded to two decimals before being written. Later steps read some
    ''' values from the local copies and some from the fields, and both hold the same rounded
    ''' number.
    ''' </summary>
    Public Sub Formulas()
        Dim dec_Pc8 As Double
        Dim dec_Pc050 As Double
        Dim dec_FeeCmsSgro As Double
        Dim dec_FeeCmsSgrCalc As Double
        Dim dec_TotalCg As Double
        Dim dec_PrecVtaPx As Double
        Dim dec_mont_cobrdo0916 As Double
        Dim dec_Dif_092 As Double
        Dim dec_Gncia2 As Double
        Dim dec_Fee_Agnc_Crgos As Double
        Dim dec_TotalVtaBs As Double
        Dim dec_MontoBrtoCmsn As Double

        Dim dec_Alicuota As Double
        Dim dec_Mont_Neto_Cmsn As Double
        Dim dec_Validacion As Double
        Dim str_AsesrNoSeguro As String = Nothing
        Dim dec_MsaAyd40prc As Double
        Dim dec_SeguroAssr As Double

        Dim dec_TotalFeesNoQV As Double
        ' Adds up the fees that do not belong to VELRIDEX. Example: 10 agency + 5 Jalnozo + 5
        ' freelance gives 20.
        dec_TotalFeesNoQV = CDbl(txtFeeAgncaPrtnrID.Value) + CDbl(txtFeeJalnozoID.Value) + CDbl(txtFeeFreeLncID.Value)
        txtFeeNoQvID.Value = CStr(dec_TotalFeesNoQV)

        Dim dec_TotalFeeQv As Double
        ' This reads txtFeeNoQvID, which was written just above. Example: a total pax fee of 50
        ' minus 20 gives a VELRIDEX fee of 30.
        dec_TotalFeeQv = CDbl(txtFeeTotalPaxID.Value) - CDbl(txtFeeNoQvID.Value)
        txtFeeQvID.Value = CStr(dec_TotalFeeQv)

        'Formula 8% de Comision sobre tarifa neta
        Dim dec_X_sobr_TarifNta As Double
        dec_X_sobr_TarifNta = ((CDbl(txtTarifaNt_ParnID.Value) * 8) / 100)
        ' Rounds to two decimals by formatting with N2 and parsing back. The same pattern is used
        ' for every amount below; the rate keeps four. Example: 8% of 1250.00 is 100.00.
        dec_X_sobr_TarifNta = CDbl(dec_X_sobr_TarifNta.ToString("N2"))
        txt8porc_CmsnID.Value = CStr(dec_X_sobr_TarifNta)


        dec_Pc8 = dec_X_sobr_TarifNta

        'Formula 0.50% de Comision sobre tarifa neta
        Dim dec_Cmsn_TarifNta As Double
        ' Example: 0.5% of a net fare of 1250.00 is 6.25.
        dec_Cmsn_TarifNta = ((CDbl(txtTarifaNt_ParnID.Value) * 0.005))
        dec_Cmsn_TarifNta = CDbl(dec_Cmsn_TarifNta.ToString("N2"))
        txt050porc_CmsnID.Value = CStr(dec_Cmsn_TarifNta)

        dec_Pc050 = dec_Cmsn_TarifNta

        'Formula Total Seguro Rojo del Pax
        Dim dec_TotalSgro_Pax As Double
        ' Daily cost times days, for example 3.50 × 4 = 14.00.
        dec_TotalSgro_Pax = CDbl(txtCostodiaID.Value) * CDbl(txtdiaSroPaxID.Value)
        dec_TotalSgro_Pax = CDbl(dec_TotalSgro_Pax.ToString("N2"))
        txtTotal_SgroPaxID.Value = CStr(dec_TotalSgro_Pax)

        'Formula Fee Comision Seguro Pax
        Dim dec_FeeCmsn_SgroPx As Double
        dec_FeeCmsn_SgroPx = 0

        'Formula # 1 Fee de Comision Seguro Pax
        If Lst_corporativaID.SelectedValue.ToString = "IBM1" Then
            dec_FeeCmsn_SgroPx = CDbl(txtFeeTotalPaxID.Value) + CDbl(txt8porc_CmsnID.Value) + CDbl(txt050porc_CmsnID.Value) + CDbl(txtTotal_SgroPaxID.Value) + CDbl(txtTarifaFull_ParnID.Value) + CDbl(txtAmdID.Value)


        Else
            dec_FeeCmsn_SgroPx = CDbl(txtFeeTotalPaxID.Value) + CDbl(txt8porc_CmsnID.Value) + CDbl(txt050porc_CmsnID.Value) + CDbl(txtTotal_SgroPaxID.Value) + CDbl(txtAmdID.Value)
        End If

        dec_FeeCmsn_SgroPx = CDbl(dec_FeeCmsn_SgroPx.ToString("N2"))
        txtFeeCmsnSgroPxID.Value = CStr(dec_FeeCmsn_SgroPx)

        dec_FeeCmsSgro = dec_FeeCmsn_SgroPx


        'Formula Caargo 3.5% de Fee Sobre Comision  Seguro Pax
        Dim dec_CargFeePrcCmsSgroPX As Double
        dec_CargFeePrcCmsSgroPX = 0
        If Lst_corporativaID.SelectedValue.ToString = "IBM1" Then
            ' For IBM1 the rate is 3.5%, for every other company 4%, both as fractions.
            ' FormatPercent below shows the value times 100.
            dec_CargFeePrcCmsSgroPX = (3.5 / 100)

        Else
            dec_CargFeePrcCmsSgroPX = (4 / 100)

        End If

        ' N4 keeps the fraction as 0.0350 or 0.0400. FormatPercent then shows it as a percent,
        ' such as 4.00%, and the save later strips the "%" and stores that percent number.
        dec_CargFeePrcCmsSgroPX = CDbl(dec_CargFeePrcCmsSgroPX.ToString("N4"))
        txt35porcAID.Value = FormatPercent(dec_CargFeePrcCmsSgroPX)

        'Formula Caargo 3.5%  Seguro Pax

        Dim dec_CrgFeePrcCmsSgro As Double
        dec_CrgFeePrcCmsSgro = 0

        ' With the rates set above the positive branch is taken. It grosses the amount up so the
        ' added charge is the rate's share of the new total. Example: 170.25 / 0.96 = 177.34375,
        ' minus 170.25 gives 7.09375, rounded to 7.09.
        If dec_CargFeePrcCmsSgroPX > 0 Then
            dec_CrgFeePrcCmsSgro = (CDbl(txtFeeCmsnSgroPxID.Value) / (1 - dec_CargFeePrcCmsSgroPX)) - CDbl(txtFeeCmsnSgroPxID.Value)
        Else
            dec_CrgFeePrcCmsSgro = (CDbl(txtFeeCmsnSgroPxID.Value) / -2.5) - CDbl(txtFeeCmsnSgroPxID.Value)
        End If

        dec_CrgFeePrcCmsSgro = CDbl(dec_CrgFeePrcCmsSgro.ToString("N2"))
        txt35porcBID.Value = CStr(dec_CrgFeePrcCmsSgro)

        dec_FeeCmsSgrCalc = dec_CrgFeePrcCmsSgro

        'Formula Total Cargos

        dec_TotalCg = dec_FeeCmsSgro + dec_FeeCmsSgrCalc
        dec_TotalCg = CDbl(dec_TotalCg.ToString("N2"))
        txtTotalCagsID.Value = CStr(dec_TotalCg)

        'Formula Precio Venta
        dec_PrecVtaPx = CDbl(txtTarifaFull_ParnID.Value) + dec_TotalCg
        dec_PrecVtaPx = CDbl(dec_PrecVtaPx.ToString("N2"))
        txtMontoCobPaxID.Value = CStr(dec_PrecVtaPx)

        'Formula Monto Cobrado solo 09/16
        dec_mont_cobrdo0916 = 0
        ' Only the "IND" office grosses the price up by dividing by 0.92. Every other office gets
        ' 0 here and in the difference below. Example: 1677.34 / 0.92 = 1823.1956…, rounded to
        ' 1823.20.
        If LstOfnaScrslID.SelectedValue.ToString = "IND" Then
            dec_mont_cobrdo0916 = (dec_PrecVtaPx) / 0.92
        Else
            dec_mont_cobrdo0916 = 0
        End If

        dec_mont_cobrdo0916 = CDbl(dec_mont_cobrdo0916.ToString("N2"))
        txtMontoTtlCb092ID.Value = CStr(dec_mont_cobrdo0916)

        'Formula Dif 09/16
        dec_Dif_092 = 0
        ' Example: 1823.20 − 1677.34 = 145.86.
        If LstOfnaScrslID.SelectedValue.ToString = "IND" Then
            dec_Dif_092 = (dec_mont_cobrdo0916 - dec_PrecVtaPx)
        Else
            dec_Dif_092 = 0
        End If

        dec_Dif_092 = CDbl(dec_Dif_092.ToString("N2"))
        txtGncia092ID.Value = CStr(dec_Dif_092)

        'Formula Ganancia 2

        dec_Gncia2 = (dec_Dif_092) / 2
        dec_Gncia2 = CDbl(dec_Gncia2.ToString("N2"))
        txtGncia2ID.Value = CStr(dec_Gncia2)


        'Calculo de Fee y Cargos
        'Para partner tarjeta de credito se calculan aparte para jalnozo

        dec_Fee_Agnc_Crgos = 0

        ' When payment is TC, the grossed-up charge and the Jalnozo fee are added to the partner
        ' agency fee. Any other payment method carries the agency fee alone.
        If Lst_FormaPagoID.SelectedValue.ToString = "TC" Then
            ' Example with agency fee 10 and the second fee 5: 7.09 + 10 + 5 = 22.09.
            dec_Fee_Agnc_Crgos = dec_CrgFeePrcCmsSgro + CDbl(txtFeeAgncaPrtnrID.Value) + CDbl(txtFeeJalnozoID.Value)
        Else
            dec_Fee_Agnc_Crgos = CDbl(txtFeeAgncaPrtnrID.Value)
        End If

        dec_Fee_Agnc_Crgos = CDbl(dec_Fee_Agnc_Crgos.ToString("N2"))
        txtFeeAgnPrnrCrgosID.Value = CStr(dec_Fee_Agnc_Crgos)

        'Formula Total Precio Venta + Fee  Cargo

        dec_TotalVtaBs = CDbl(txtTarifaFull_ParnID.Value) + dec_Fee_Agnc_Crgos
        dec_TotalVtaBs = CDbl(dec_TotalVtaBs.ToString("N2"))
        txtFeeCrgosID.Value = CStr(dec_TotalVtaBs)

        'Formula Alicuota

        dec_Alicuota = 0

        If txtAsesorID.Value.ToString = "Jalnozo" Then
        Else
            dec_Alicuota = 0
        End If

        dec_Alicuota = CDbl(dec_Alicuota.ToString("N2"))
        txtAlicuotaID.Value = CStr(dec_Alicuota)


        'Formula Monto Comision dec_MontoBrtoCmsn
        dec_MontoBrtoCmsn = 0

        ' The gross commission is computed only for the "Agencias Satélites" office, as the 8%
        ' amount times dec_Alicuota. Every other office gets 0.
        If LstOfnaScrslID.SelectedValue.ToString = "Agencias Satélites" Then
            dec_MontoBrtoCmsn = dec_Pc8 * dec_Alicuota
        Else
            dec_MontoBrtoCmsn = 0
        End If

        dec_MontoBrtoCmsn = CDbl(dec_MontoBrtoCmsn.ToString("N2"))
        txtMontoCmsnID.Value = CStr(dec_MontoBrtoCmsn)

        'Formula Monto Neto Comision
        dec_Mont_Neto_Cmsn = dec_Pc8 - dec_MontoBrtoCmsn - dec_Pc8

        'Formula 16% Fee Free
        Dim dec_16Prc As Double
        ' The 16% and 84% shares split the same base, the 8% amount minus the gross commission.
        ' Example: a base of 100.00 gives 16.00 and 84.00.
        dec_16Prc = (dec_Pc8 - dec_MontoBrtoCmsn) * 16 / 100
        dec_16Prc = CDbl(dec_16Prc.ToString("N2"))
        txtFrzaVnt16prcID.Value = CStr(dec_16Prc)

        'Formula 84% Fee Free
        Dim dec_84Prc As Double
        dec_84Prc = (dec_Pc8 - dec_MontoBrtoCmsn) * 84 / 100
        dec_84Prc = CDbl(dec_84Prc.ToString("N2"))
        txtQv84prcID.Value = CStr(dec_84Prc)

        'Formula 0.50% Fee Free
        Dim dec_05Prc As Double
        ' The 0.5% amount is copied unchanged into its own field.
        dec_05Prc = dec_Pc050
        dec_05Prc = CDbl(dec_05Prc.ToString("N2"))
        txtQv05prcID.Value = CStr(dec_05Prc)


        'Formula Validacion de Tarifa
        dec_Validacion = dec_84Prc + dec_16Prc - dec_Pc8
        dec_Validacion = CDbl(dec_Validacion.ToString("N2"))
        txtValidacionID.Value = CStr(dec_Validacion)

        'Formula  60% Fee 16
        Dim dec_60Prc As Double
        ' Splits the 16% share 60/40, so 16.00 gives 9.60 here and 6.40 below.
        dec_60Prc = dec_16Prc * 60 / 100
        dec_60Prc = CDbl(dec_60Prc.ToString("N2"))
        txtAssr60prcID.Value = CStr(dec_60Prc)

        'Formula  40% Fee 16
        dec_MsaAyd40prc = dec_16Prc * 40 / 100
        dec_MsaAyd40prc = CDbl(dec_MsaAyd40prc.ToString("N2"))
        txtMesaAyd40prcID.Value = CStr(dec_MsaAyd40prc)

        'Formula Seguro Asesor  
        dec_SeguroAssr = (CDbl(txtCostodiaID.Value) - 2.27) * CDbl(txtdiaSroPaxID.Value)
        dec_SeguroAssr = CDbl(dec_SeguroAssr.ToString("N2"))
        txtSeguroAssrID.Value = CStr(dec_SeguroAssr)

        'Nombre del Asesor


        'Formula Nombre Jalnozo
        str_AsesrNoSeguro = Nothing
        ' An empty route field leaves this result as Nothing. Otherwise the field receives the
        ' selected office value.
        If txtruta_GnrlID.Value.ToString = "" Then
            str_AsesrNoSeguro = Nothing
        Else
            str_AsesrNoSeguro = LstOfnaScrslID.SelectedValue.ToString
        End If
        txtAssrNoSeguroID.Value = str_AsesrNoSeguro


    End Sub

    ''' <summary>
    ''' Calculating only fills the locked fields and stores nothing.
    ''' </summary>
    Private Sub LnkCalcularID_Click(sender As Object, e As EventArgs) Handles LnkCalcularID.Click
        'Llamada a las funciones de calculos
        Formulas()
    End Sub

    Private Sub LnkNuevo_Click(sender As Object, e As EventArgs) Handles LnkNuevo.Click
        ' Redirecting to the same raw URL makes a fresh GET. IsPostBack is then false, so the
        ' lists reload and every field returns to its initial state.
        Response.Redirect(Me.Request.RawUrl)
    End Sub

    ''' <summary>
    ''' The three flags come from LnkGuardar_Click. Formulas runs first so every computed field
    ''' matches the current inputs. Each field is then converted with CDec, CInt or CDate under the
    ''' server culture, so one bad value throws before the insert is attempted. Both the corporate
    ''' and freelance list values are read whatever the flags say.
    ''' </summary>
    Public Sub CargaRegistro_BD(ByVal boo_Corptva As Boolean, ByVal boo_Freelance As Boolean, ByVal boo_V99 As Boolean)
        Dim id_CargEmsn As Integer = 0

        Formulas()

        Dim str_Pax_Gnrl As String = txtPax_GnralID.Value.ToString

        Dim str_cmpniaCoorp As String = Lst_corporativaID.SelectedValue.ToString
        Dim str_NmbreLstFreLe As String = Lst_FreelanceID.SelectedValue.ToString


        Dim str_ruta_Gnrl As String = txtruta_GnrlID.Value.ToString
        Dim str_LA As String = Lst_LaID.SelectedValue.ToString
        Dim str_Tkt_GnrlID As String = txtTkt_GnrlID.Value.ToString

        ' Comes from the text the calendar handler wrote. If no date was picked, CDate fails here.
        Dim dateTime_FhaEmsn As DateTime = CDate(txtFecEmsn_GnrlID.Value)

        Dim decmal_KpID As Decimal = CDec(txtKpID.Value.ToString)
        Dim str_AssrNoSguro As String = txtAssrNoSeguroID.Value.ToString
        Dim str_NombreAgcia As String = lst_AgenciaID.SelectedValue.ToString

        Dim decmal_TarifNta As Decimal = CDec(txtTarifaNt_ParnID.Value.ToString)
        Dim decmal_TarifFull As Decimal = CDec(txtTarifaFull_ParnID.Value.ToString)

        Dim decmal_FeeTotalPax As Decimal = CDec(txtFeeTotalPaxID.Value.ToString)
        Dim decmal_FeeQv As Decimal = CDec(txtFeeQvID.Value.ToString)
        Dim decmal_FeeNoQv As Decimal = CDec(txtFeeNoQvID.Value.ToString)

        Dim decmal_8Porc_Cmsn As Decimal = CDec(txt8porc_CmsnID.Value.ToString)
        Dim decmal_05Porc_Cmsn As Decimal = CDec(txt050porc_CmsnID.Value.ToString)

        Dim int_DiaSgroPax As Integer = CInt(txtdiaSroPaxID.Value)
        Dim decmal_CostoDia As Decimal = CDec(txtCostodiaID.Value.ToString)

        Dim decmal_TtSgroPax As Decimal = CDec(txtTotal_SgroPaxID.Value.ToString)

        ' Strips the "%" that FormatPercent added in Formulas, so "4.00%" is stored as 4.00.
        Dim decmal_35Porc_A As Decimal = CDec(txt35porcAID.Value.ToString.Replace("%", ""))
        Dim decmal_35Porc_B As Decimal = CDec(txt35porcBID.Value.ToString)

        Dim decmal_AMD As Decimal = CDec(txtAmdID.Value.ToString)
        Dim decmal_FeeCmsn_SgroPax As Decimal = CDec(txtFeeCmsnSgroPxID.Value.ToString)

        Dim decmal_CargToal As Decimal = CDec(txtTotalCagsID.Value.ToString)
        Dim decmal_MontoCobPax As Decimal = CDec(txtMontoCobPaxID.Value.ToString)


        Dim decmal_MontoCbr092 As Decimal = CDec(txtMontoTtlCb092ID.Value.ToString)
        Dim decmal_Gncia092 As Decimal = CDec(txtGncia092ID.Value.ToString)
        Dim decmal_Gncia2 As Decimal = CDec(txtGncia2ID.Value.ToString)

        Dim str_FormaPago As String = Lst_FormaPagoID.SelectedValue.ToString

        Dim decmal_FeeAgncaPartner As Decimal = CDec(txtFeeAgncaPrtnrID.Value.ToString)
        Dim decmal_FeeAgnPrnrCrgo As Decimal = CDec(txtFeeAgnPrnrCrgosID.Value.ToString)
        Dim decmal_FeeCrgo As Decimal = CDec(txtFeeCrgosID.Value.ToString)

        Dim decmal_Alicuota As Decimal = CDec(txtAlicuotaID.Value.ToString)

        Dim decmal_MontoCmsn As Decimal = CDec(txtMontoCmsnID.Value.ToString)
        Dim decmal_FeeJalnozo As Decimal = CDec(txtFeeJalnozoID.Value.ToString)
        Dim decmal_FeeFreeLce As Decimal = CDec(txtFeeFreeLncID.Value.ToString)

        Dim str_Asesor As String = txtAsesorID.Value.ToString
        Dim str_Oficina As String = LstOfnaScrslID.SelectedValue.ToString
        Dim str_MesaAyd As String = txtMesaAydID.Value.ToString

        Dim decmal_FzaVnta16prc As Decimal = CDec(txtFrzaVnt16prcID.Value.ToString)
        Dim decmal_Qv84prc As Decimal = CDec(txtQv84prcID.Value.ToString)
        Dim decmal_Qv05prc As Decimal = CDec(txtQv05prcID.Value.ToString)


        Dim decmal_Validacion As Decimal = CDec(txtValidacionID.Value.ToString)
        Dim decmal_Asesor60prc As Decimal = CDec(txtAssr60prcID.Value.ToString)
        Dim decmal_Ayd40prc As Decimal = CDec(txtMesaAyd40prcID.Value.ToString)

        Dim decmal_SguroAssr As Decimal = CDec(txtSeguroAssrID.Value.ToString)

        ' These two controls are read through Text instead of Value, with any "%" removed in the
        ' same way before parsing.
        Dim decmal_Cmsn_TfaNt As Decimal = CDec(txtPc_CmsnTfaNtMontoID.Text.Replace("%", ""))
        Dim decmal_Cmsn_TfaNtB As Decimal = CDec(txtPc_CmsnTfaNtMontoBID.Text.Replace("%", ""))
        Dim decmal_CrgFeePorcCmsSgro As Decimal = CDec(inpt_CrgFeePorcCmsSgroID.Value.ToString)

        Dim decmal_PorcFzaVnta As Decimal = CDec(inpt_PorcFzaVntID.Value.ToString)
        Dim decmal_Qv84PrcPP_A As Decimal = CDec(Inpt_PpCmsQvAID.Value.ToString)
        Dim decmal_Qv84PrcPP_B As Decimal = CDec(Inpt_PpCmsQvBID.Value.ToString)
        Dim decmal_AssrPP_01 As Decimal = CDec(Inpt_PpCmsAssorID.Value.ToString)
        Dim decmal_MA_40prcPP As Decimal = CDec(Inpt_PpCmsMsaAydID.Value.ToString)

        Dim str_NotasID As String = txt_notasID.Value.ToString

        ' In a web application this is the server's machine name, not the browser's.
        Dim str_MaquinaUsuario As String = My.Computer.Name.ToString

        ' One argument is passed as a literal 0D and the last two as Nothing. The rest follow the
        ' field order read above.
        id_CargEmsn = objRequest.InsertarRegVentasTvMax(str_Pax_Gnrl, boo_Freelance, boo_Corptva, boo_V99, str_cmpniaCoorp, str_NmbreLstFreLe, str_ruta_Gnrl, str_LA, str_Tkt_GnrlID, dateTime_FhaEmsn, decmal_KpID, str_AssrNoSguro, str_NombreAgcia, decmal_TarifNta, decmal_TarifFull, decmal_FeeTotalPax, decmal_FeeQv, decmal_FeeNoQv, decmal_8Porc_Cmsn, decmal_05Porc_Cmsn, int_DiaSgroPax, decmal_CostoDia, decmal_TtSgroPax, decmal_35Porc_A, decmal_35Porc_B, decmal_AMD, decmal_FeeCmsn_SgroPax, decmal_CargToal, decmal_MontoCobPax, decmal_MontoCbr092, decmal_Gncia092, decmal_Gncia2, 0D, str_FormaPago, decmal_FeeAgncaPartner, decmal_FeeAgnPrnrCrgo, decmal_FeeCrgo, decmal_Alicuota, decmal_MontoCmsn, decmal_FeeJalnozo, decmal_FeeFreeLce, str_Asesor, str_Oficina, str_MesaAyd, decmal_FzaVnta16prc, decmal_Qv84prc, decmal_Qv05prc, decmal_Validacion, decmal_Asesor60prc, decmal_Ayd40prc, decmal_SguroAssr, str_NotasID, str_MaquinaUsuario, decmal_Cmsn_TfaNt, decmal_Cmsn_TfaNtB, decmal_CrgFeePorcCmsSgro, decmal_PorcFzaVnta, decmal_Qv84PrcPP_A, decmal_Qv84PrcPP_B, decmal_AssrPP_01, decmal_MA_40prcPP, Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Only "Freelance" and "Corporativa" change the lists. Any other choice, such as "V99", leaves
    ''' both lists as they were.
    ''' </summary>
    Private Sub RbTipoCorpID_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RbTipoCorpID.SelectedIndexChanged
        Dim str_TiposPax As String = RbTipoCorpID.SelectedValue.ToString
        If str_TiposPax = "Freelance" Then
            Lst_corporativaID.Enabled = False
            Lst_FreelanceID.Enabled = True
        ElseIf str_TiposPax = "Corporativa" Then
            Lst_corporativaID.Enabled = True
            Lst_FreelanceID.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Maps the radio choice to one true flag. With no recognized selection all three stay False,
    ''' and the save still runs.
    ''' </summary>
    Private Sub LnkGuardar_Click(sender As Object, e As EventArgs) Handles LnkGuardar.Click
        Dim boo_Corptva As Boolean = False
        Dim boo_Freelance As Boolean = False
        Dim boo_V99 As Boolean = False

        Dim string_TiposPax As String = RbTipoCorpID.SelectedValue.ToString
        If string_TiposPax = "Freelance" Then
            boo_Freelance = True
            boo_Corptva = False
            boo_V99 = False
        ElseIf string_TiposPax = "Corporativa" Then
            boo_Corptva = True
            boo_Freelance = False
            boo_V99 = False
        ElseIf string_TiposPax = "V99" Then
            boo_V99 = True
            boo_Freelance = False
            boo_Corptva = False
        End If

        CargaRegistro_BD(boo_Corptva, boo_Freelance, boo_V99)

    End Sub

    ''' <summary>
    ''' Shown from the commission control's click and hidden by the close link. The panel's state
    ''' carries across postbacks until one of those runs.
    ''' </summary>
    Public Sub Overlay_Info()
        pnl_OverlayInfoID.Visible = True
    End Sub

    Private Sub txtPc_CmsnTfaNtMontoID_Click(sender As Object, e As EventArgs) Handles txtPc_CmsnTfaNtMontoID.Click
        Overlay_Info()
    End Sub

    Private Sub lnkOverlay_closeID_Click(sender As Object, e As EventArgs) Handles lnkOverlay_closeID.Click
        pnl_OverlayInfoID.Visible = False
    End Sub
End Class
