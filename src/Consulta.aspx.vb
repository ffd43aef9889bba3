' Runs a search page over the BD_VentasDolares sales table for a logged-in session. On the first
' GET, four drop-down filters are filled from the database. The filter button builds a WHERE
' clause from whichever filters are chosen and runs three queries that share the same parameters:
' the rows, a count and two tariff sums. While the main grid binds, each data row fills fifteen
' nested grids from that row's ID and gets a confirm prompt on its delete button. Deleting marks
' rows as erased rather than removing them, then re-runs the search so they drop out.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Linq
Imports System.Web.UI.WebControls

Public Class Consulta
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Any request whose session flag is not True is sent to the login page before any list or
        ' grid is touched.
        If Session("Login") = True Then
            If IsPostBack Then
            Else
                ' Lists are filled only on the first GET; on postbacks they keep their items and
                ' selections from view state, which LlenarGridConsulta reads.
                CargaVariables()
            End If
        Else
            Response.Redirect("login.aspx")
        End If
    End Sub

#Region "Metodos"

    ''' <summary>
    ''' The four fills are independent. Each one catches its own error, so one failing list still
    ''' lets the others load.
    ''' </summary>
    Sub CargaVariables()
        LlenarListCorporativa()
        LlenarFechaEmisn()
        LlenarList_La()
        LlenarLstAsesor()
    End Sub

    Sub LlenarListCorporativa()
        Dim strConsulta As String
        Dim da As SqlDataAdapter
        Dim dt As DataTable

        ' Only companies with STATUS 'A' are offered, sorted by name.
        strConsulta = "SELECT EMPRESA, STATUS FROM TurboSabre.dbo.NIVEL_PRIMARIO WHERE STATUS = 'A' ORDER BY EMPRESA ASC "

        da = New SqlDataAdapter(strConsulta, ConnectionStrings("Consulta").ConnectionString)
        dt = New DataTable
        Try
            da.Fill(dt)

            lst_corpID.DataSource = dt
            lst_corpID.DataValueField = "EMPRESA"
            lst_corpID.DataBind()
            ' Every list gets a placeholder at index 0, so its default SelectedValue is
            ' "Seleccione". LlenarGridConsulta treats that value as no filter. A list that loaded
            ' no rows instead holds only "No hay Datos", which is not "Seleccione" and so counts
            ' as a chosen filter.
            If lst_corpID.Items.Count > 0 Then
                lst_corpID.Items.Insert(0, "Seleccione")
            Else
                lst_corpID.Items.Insert(0, "No hay Datos")
            End If

        Catch ex As Exception
            ctr_modalinfoID.CargarTextModal("Error no se pudo cargar la lista de Corporativas.", Modal_Accion.ok)
        End Try
    End Sub

    Sub LlenarList_La()
        Dim strConsulta As String
        Dim da As SqlDataAdapter
        Dim dt As DataTable

        ' Linea_Aerea joins the code and description with "- ". That joined text, not the bare
        ' code, is bound as the value and later sent as @la.
        strConsulta = "SELECT Codigo, Codigo + '- ' + Descripcion AS Linea_Aerea FROM Conciliacion_QV.dbo.CodAerolineas"

        da = New SqlDataAdapter(strConsulta, ConnectionStrings("Consulta").ConnectionString)
        dt = New DataTable

        Try
            da.Fill(dt)

            lst_LaID.DataSource = dt
            lst_LaID.DataMember = "Codigo"
            lst_LaID.DataValueField = "Linea_Aerea"
            lst_LaID.DataBind()
            If lst_LaID.Items.Count > 0 Then
                lst_LaID.Items.Insert(0, "Seleccione")
            Else
                lst_LaID.Items.Insert(0, "No hay Datos")
            End If
        Catch ex As Exception
            ctr_modalinfoID.CargarTextModal("Error cargando las líneas aereas.", Modal_Accion.ok)
        End Try
    End Sub

    Sub LlenarFechaEmisn()
        Dim strConsulta As String
        Dim da As SqlDataAdapter
        Dim dt As DataTable

        ' Each entry is the month name, a space, then the four-digit year, both produced by
        ' DATENAME. DISTINCT leaves one entry per month, and the ORDER BY sorts the text
        ' alphabetically by month name.
        strConsulta = "SELECT DISTINCT DATENAME(mm, FechaEmision) + ' ' + DATENAME(yyyy, FechaEmision) AS Fecha from dbo.BD_VentasDolares order by Fecha asc"

        da = New SqlDataAdapter(strConsulta, ConnectionStrings("Consulta").ConnectionString)
        dt = New DataTable

        Try
            da.Fill(dt)

            lst_fecEmsnID.DataSource = dt
            lst_fecEmsnID.DataMember = "Fecha"
            lst_fecEmsnID.DataValueField = "Fecha"
            lst_fecEmsnID.DataBind()
            If lst_fecEmsnID.Items.Count > 0 Then
                lst_fecEmsnID.Items.Insert(0, "Seleccione")
            Else
                lst_fecEmsnID.Items.Insert(0, "No hay Datos")
            End If
        Catch ex As Exception
            ctr_modalinfoID.CargarTextModal("Error cargando Mes y Año.", Modal_Accion.ok)
        End Try
    End Sub

    Sub LlenarLstAsesor()
        Dim strConsulta As String
        Dim da As SqlDataAdapter
        Dim dt As DataTable

        ' Advisers are taken from the sales rows themselves, so only names that appear in
        ' BD_VentasDolares are offered.
        strConsulta = "select DISTINCT ProcesoGVAsesor from dbo.BD_VentasDolares order by ProcesoGVAsesor asc"

        da = New SqlDataAdapter(strConsulta, ConnectionStrings("Consulta").ConnectionString)
        dt = New DataTable

        Try
            da.Fill(dt)

            lst_asesorID.DataSource = dt
            lst_asesorID.DataMember = "ProcesoGVAsesor"
            lst_asesorID.DataValueField = "ProcesoGVAsesor"
            lst_asesorID.DataBind()
            If lst_asesorID.Items.Count > 0 Then
                lst_asesorID.Items.Insert(0, "Seleccione")
            Else
                lst_asesorID.Items.Insert(0, "No hay Datos")
            End If
        Catch ex As Exception
            ctr_modalinfoID.CargarTextModal("Error cargando la lista de asesores.", Modal_Accion.ok)
        End Try
    End Sub

    Sub LlenarGridConsulta()
        Dim WHERE As String = Nothing
        Dim strConsulta As String = Nothing
        Dim strConsultaCount As String = Nothing
        Dim strConsultaSuma As String = Nothing

        ' At least one list must hold something other than the placeholder; otherwise the else
        ' branch reloads the page.
        If lst_asesorID.SelectedValue.ToString <> "Seleccione" Or lst_corpID.SelectedValue.ToString <> "Seleccione" Or lst_fecEmsnID.SelectedValue.ToString <> "Seleccione" Or lst_LaID.SelectedValue.ToString <> "Seleccione" Then
            ' The bit_borrado = 0 condition is always present, so rows marked by RowDeleting never
            ' show. Example: an adviser and an airline are chosen, giving " where bit_borrado = 0
            ' And ProcesoGVAsesor = @asesor And Aerolinea = @la".
            WHERE = " where bit_borrado = 0 "

            If lst_asesorID.SelectedValue.ToString <> "Seleccione" Then
                WHERE = WHERE & " And ProcesoGVAsesor = @asesor"
            End If
            If lst_corpID.SelectedValue.ToString <> "Seleccione" Then
                WHERE = WHERE & " And Corporativa = @corp"
            End If

            If lst_fecEmsnID.SelectedValue.ToString <> "Seleccione" Then
                ' The same DATENAME expression as in LlenarFechaEmisn is used, so a chosen month
                ' text matches exactly.
                WHERE = WHERE & " And DATENAME(mm, FechaEmision) + ' ' + DATENAME(yyyy, FechaEmision) = @fecha"
            End If

            If lst_LaID.SelectedValue.ToString <> "Seleccione" Then
                WHERE = WHERE & " And Aerolinea = @la"
            End If

            ' All three statements share one WHERE string, so the count and the sums always cover
            ' the same rows as the grid.
            strConsulta = "select * from dbo.BD_VentasDolares " & WHERE
            strConsultaCount = "select COUNT(*) from dbo.BD_VentasDolares " & WHERE
            strConsultaSuma = "select SUM(PartnerTarifaNeta) as TotalTarifaNeta, SUM(PartnerTarifaFull) as TotalTarifaFull from dbo.BD_VentasDolares " & WHERE

            Dim data As SqlDataAdapter
            Dim dt As DataTable

            data = New SqlDataAdapter(strConsulta, ConnectionStrings("Consulta").ConnectionString)
            ' AgregarParametros adds all four parameters on every call. Only the ones named in
            ' WHERE take part in the filter.
            AgregarParametros(data.SelectCommand)

            dt = New DataTable
            'contador
            Dim dataCont As SqlDataAdapter
            Dim dtCont As DataTable

            dataCont = New SqlDataAdapter(strConsultaCount, ConnectionStrings("Consulta").ConnectionString)
            AgregarParametros(dataCont.SelectCommand)

            dtCont = New DataTable

            Dim dataSuma As SqlDataAdapter
            Dim dtSuma As DataTable

            dataSuma = New SqlDataAdapter(strConsultaSuma, ConnectionStrings("Consulta").ConnectionString)
            AgregarParametros(dataSuma.SelectCommand)

            dtSuma = New DataTable

            Try
                data.Fill(dt)
                dataCont.Fill(dtCont)
                dataSuma.Fill(dtSuma)

                ' The labels and grid are shown only when the row query returned data. Otherwise
                ' both the grid and the summary panel are hidden, with no message.
                If dt.Rows.Count > 0 Then
                    ' COUNT(*) gives one row with one value. The sum query gives one row whose
                    ' first column is the net total and whose second is the full total.
                    lbl_CantidadTKTID.Text = dtCont.Rows(0).Item(0).ToString
                    lbl_TarifaNetaID.Text = dtSuma.Rows(0).Item(0).ToString
                    lbl_TarifaFullID.Text = dtSuma.Rows(0).Item(1).ToString
                    lbl_fechaID.Text = Date.Today

                    ' The grid is bound from a fresh query on every call. This is why paging and
                    ' deleting call LlenarGridConsulta again instead of rebinding stored data.
                    Grdvw_consultaID.DataSource = dt
                    Grdvw_consultaID.DataBind()
                    Grdvw_consultaID.EmptyDataText = "No hay Datos"
                    pnl_infoConsultaID.Visible = True
                    Grdvw_consultaID.Visible = True
                Else
                    Grdvw_consultaID.Visible = False
                    pnl_infoConsultaID.Visible = False
                End If
            Catch ex As Exception
                pnl_infoConsultaID.Visible = False
                ctr_modalinfoID.CargarTextModal("Error cargando la Consulta.", Modal_Accion.ok)
            End Try
        Else
            pnl_infoConsultaID.Visible = False
            ' Response.Redirect with one argument ends the response. The page comes back as a
            ' fresh GET, so the lists are refilled and every filter returns to "Seleccione".
            Response.Redirect(Request.RawUrl)
            WHERE = Nothing
            ctr_modalinfoID.CargarTextModal("Debe seleccionar por lo menos un filtro.", Modal_Accion.ok)
        End If

    End Sub

    ''' <summary>
    ''' Values are taken as the lists' SelectedValue strings, so a placeholder value is still passed
    ''' when that filter's clause is absent.
    ''' </summary>
    Private Sub AgregarParametros(cmd As SqlCommand)
        cmd.Parameters.AddWithValue("@asesor", lst_asesorID.SelectedValue.ToString)
        cmd.Parameters.AddWithValue("@corp", lst_corpID.SelectedValue.ToString)
        cmd.Parameters.AddWithValue("@fecha", lst_fecEmsnID.SelectedValue.ToString)
        cmd.Parameters.AddWithValue("@la", lst_LaID.SelectedValue.ToString)
    End Sub

    ''' <summary>
    ''' Runs once for each row the main grid binds, including the pager row handled at the end.
    ''' </summary>
    Protected Sub Grdvw_consultaID_RowDataBound(sender As Object, e As GridViewRowEventArgs)
        If (e.Row.RowType = DataControlRowType.DataRow) Then
            ' The grid's data key for this row becomes the @ID for every nested query below.
            Dim nro As String = Me.Grdvw_consultaID.DataKeys(e.Row.RowIndex).Value.ToString()

            Dim Grdvw_PartnerID As GridView = TryCast(e.Row.FindControl("Grdvw_PartnerID"), GridView)
            ' Each of the fifteen nested grids runs its own copy of the same single-row query. A
            ' page with N data rows therefore issues 15 × N extra queries.
            Grdvw_PartnerID.DataSource = GetData("select * from dbo.BD_VentasDolares where ID = @ID", nro)
            Grdvw_PartnerID.DataBind()

            Dim Grdvw_PrcsoCobroID As GridView = TryCast(e.Row.FindControl("Grdvw_PrcsoCobroID"), GridView)
            Grdvw_PrcsoCobroID.DataSource = GetData("select * from dbo.BD_VentasDolares where ID = @ID", nro)
            Grdvw_PrcsoCobroID.DataBind()

            Dim Grdvw_Pc_CmsnTfNtID As GridView = TryCast(e.Row.FindControl("Grdvw_Pc_CmsnTfNtID"), GridView)
            Grdvw_Pc_CmsnTfNtID.DataSource = GetData("select * from dbo.BD_VentasDolares where ID = @ID", nro)
            Grdvw_Pc_CmsnTfNtID.DataBind()

            Dim Grdvw_Pc_SeguropaxID As GridView = TryCast(e.Row.FindControl("Grdvw_Pc_SeguropaxID"), GridView)
            Grdvw_Pc_SeguropaxID.DataSource = GetData("select * from dbo.BD_VentasDolares where ID = @ID", nro)
            Grdvw_Pc_SeguropaxID.DataBind()

            Dim Grdvw_Pc_admID As GridView = TryCast(e.Row.FindControl("Grdvw_Pc_admID"), GridView)
            Grdvw_Pc_admID.DataSource = GetData("select * from dbo.BD_VentasDolares where ID = @ID", nro)
            Grdvw_Pc_admID.DataBind()

            Dim Grdvw_FeeComSeguroPaxID As GridView = TryCast(e.Row.FindControl("Grdvw_FeeComSeguroPaxID"), GridView)
            Grdvw_FeeComSeguroPaxID.DataSource = GetData("select * from dbo.BD_VentasDolares where ID = @ID", nro)
            Grdvw_FeeComSeguroPaxID.DataBind()

            Dim Grdvw_CgoFee_CmsSgoID As GridView = TryCast(e.Row.FindControl("Grdvw_CgoFee_CmsSgoID"), GridView)
            Grdvw_CgoFee_CmsSgoID.DataSource = GetData("select * from dbo.BD_VentasDolares where ID = @ID", nro)
            Grdvw_CgoFee_CmsSgoID.DataBind()

            Dim Grdvw_Pc_TotalCgsID As GridView = TryCast(e.Row.FindControl("Grdvw_Pc_TotalCgsID"), GridView)
            Grdvw_Pc_TotalCgsID.DataSource = GetData("select * from dbo.BD_VentasDolares where ID = @ID", nro)
            Grdvw_Pc_TotalCgsID.DataBind()

            Dim Grdvw_Pc_MontoCbrPxID As GridView = TryCast(e.Row.FindControl("Grdvw_Pc_MontoCbrPxID"), GridView)
            Grdvw_Pc_MontoCbrPxID.DataSource = GetData("select * from dbo.BD_VentasDolares where ID = @ID", nro)
            Grdvw_Pc_MontoCbrPxID.DataBind()

            Dim Grdvw_IndID As GridView = TryCast(e.Row.FindControl("Grdvw_IndID"), GridView)
            Grdvw_IndID.DataSource = GetData("select * from dbo.BD_VentasDolares where ID = @ID", nro)
            Grdvw_IndID.DataBind()

            Dim Grdvw_PP_AgncPrnrtID As GridView = TryCast(e.Row.FindControl("Grdvw_PP_AgncPrnrtID"), GridView)
            Grdvw_PP_AgncPrnrtID.DataSource = GetData("select * from dbo.BD_VentasDolares where ID = @ID", nro)
            Grdvw_PP_AgncPrnrtID.DataBind()

            Dim Grdvw_Pp_RmbsoAgnStlte_FreelID As GridView = TryCast(e.Row.FindControl("Grdvw_Pp_RmbsoAgnStlte_FreelID"), GridView)
            Grdvw_Pp_RmbsoAgnStlte_FreelID.DataSource = GetData("select * from dbo.BD_VentasDolares where ID = @ID", nro)
            Grdvw_Pp_RmbsoAgnStlte_FreelID.DataBind()

            Dim Grdvw_PgvID As GridView = TryCast(e.Row.FindControl("Grdvw_PgvID"), GridView)
            Grdvw_PgvID.DataSource = GetData("select * from dbo.BD_VentasDolares where ID = @ID", nro)
            Grdvw_PgvID.DataBind()

            Dim Grdvw_PpcID As GridView = TryCast(e.Row.FindControl("Grdvw_PpcID"), GridView)
            Grdvw_PpcID.DataSource = GetData("select * from dbo.BD_VentasDolares where ID = @ID", nro)
            Grdvw_PpcID.DataBind()

            Dim Grdvw_ObsMascID As GridView = TryCast(e.Row.FindControl("Grdvw_ObsMascID"), GridView)
            Grdvw_ObsMascID.DataSource = GetData("select * from dbo.BD_VentasDolares where ID = @ID", nro)
            Grdvw_ObsMascID.DataBind()


            'validacion eliminar
            Dim nroTkt As String = e.Row.Cells(0).Text

            ' Only buttons in the third cell whose CommandName is "Delete" get the prompt. The
            ' prompt shows the first cell's text, and returning false stops the postback that
            ' would raise RowDeleting.
            For Each button As Button In e.Row.Cells(2).Controls.OfType(Of Button)()
                If (button.CommandName = "Delete") Then
                    button.Attributes("onclick") = "if(!confirm('Do you want to delete " & nroTkt & "?')){ return false; };"
                End If
            Next

        End If

        ' DataSource is set only when LlenarGridConsulta bound the grid in this request, so the
        ' pager is filled only then.
        If e.Row.RowType = DataControlRowType.Pager AndAlso Not (Grdvw_consultaID.DataSource Is Nothing) Then
            ' Retrieve pager row.
            Dim pagerRow As GridViewRow = e.Row
            ' Retrieve the total pages Label from the pager row.
            Dim Lbl As Label = CType(pagerRow.FindControl("lblTotalNumberOfPages"), Label)
            Lbl.Text = Grdvw_consultaID.PageCount.ToString()
            ' Retrieve the page DropDownList from the pager row.
            Dim pageList As DropDownList = CType(pagerRow.FindControl("paginasDropDownList"), DropDownList)
            ' Create the values for the DropDownList control based on 
            ' the total number of pages returned by the GridView.PageCount
            ' property.
            For i As Integer = 1 To Grdvw_consultaID.PageCount
                ' One entry per page, numbered from 1. Example: PageCount 4 gives "1" to "4". With
                ' PageIndex 2, the next step selects "3".
                pageList.Items.Add(i.ToString())
            Next
            ' Set the selected value of the DropDownList 
            ' to the current page.
            pageList.SelectedValue = Grdvw_consultaID.PageIndex + 1
        End If
    End Sub

    ''' <summary>
    ''' Opens its own connection for each call. Being Shared, it reads no page controls; the query
    ''' text and the ID string are its only inputs.
    ''' </summary>
    Private Shared Function GetData(query As String, id As String) As DataTable
        Dim dt As New DataTable()
        Using con As New SqlConnection(ConnectionStrings("Consulta").ConnectionString)
            Using cmd As New SqlCommand()
                With cmd
                    .CommandText = query
                    .Parameters.AddWithValue("@ID", id)
                    Using sda As New SqlDataAdapter()
                        .Connection = con
                        sda.SelectCommand = cmd
                        ' Fill opens and closes the connection itself. The Using blocks dispose
                        ' the adapter, command and connection after the table is returned.
                        sda.Fill(dt)
                        Return dt
                    End Using
                End With
            End Using
        End Using
    End Function

#End Region

#Region "Eventos Botones filtrar y Refrescar"
    Private Sub btn_ConslID_ServerClick(sender As Object, e As EventArgs) Handles btn_ConslID.ServerClick
        ' Paging and deleting also end in this same search, all driven by the current list
        ' selections.
        LlenarGridConsulta()
    End Sub

    Private Sub btn_RefrsID_ServerClick(sender As Object, e As EventArgs) Handles btn_RefrsID.ServerClick
        ' Reloading the raw URL gives a non-postback request, so CargaVariables refills the lists
        ' and clears the grid.
        Response.Redirect(Request.RawUrl)
    End Sub

#End Region

#Region "Eventos Busqueda Gridview"

    ''' <summary>
    ''' Raised by the pager's page list. Its text is the 1-based page number.
    ''' </summary>
    Protected Sub GoPage(sender As Object, e As EventArgs)
        Dim pageNum As DropDownList = CType(sender, DropDownList)
        Dim val As Integer = 0
        ' Example: "3" with 5 pages sets PageIndex 2. A value of 0, a value above PageCount or
        ' non-numeric text leaves the index unchanged, but the search still re-runs.
        If Integer.TryParse(pageNum.Text.Trim(), val) AndAlso val > 0 AndAlso val <= Grdvw_consultaID.PageCount Then
            Grdvw_consultaID.PageIndex = val - 1
        End If
        LlenarGridConsulta()
    End Sub

    Private Sub Grdvw_consultaID_PageIndexChanging(sender As Object, e As GridViewPageEventArgs) Handles Grdvw_consultaID.PageIndexChanging
        ' Records the new index and binds the rows again, as GoPage does.
        Grdvw_consultaID.PageIndex = e.NewPageIndex
        LlenarGridConsulta()
    End Sub

    Private Sub Grdvw_consultaID_RowDeleted(sender As Object, e As GridViewDeletedEventArgs) Handles Grdvw_consultaID.RowDeleted
        ' e.Exception is set only when the delete failed.
        If e.Exception Is Nothing Then
            ctr_modalinfoID.CargarTextModal("Row deleted successfully.", Modal_Accion.ok)
        Else
            ctr_modalinfoID.CargarTextModal("An error occurred while attempting to delete the row.", Modal_Accion.ok)
            ' Marking the exception handled lets the modal message replace the error page.
            e.ExceptionHandled = True
        End If
    End Sub

    Private Sub Grdvw_consultaID_RowDeleting(sender As Object, e As GridViewDeleteEventArgs) Handles Grdvw_consultaID.RowDeleting
        ' The ticket number is read from the sixth cell of the clicked row, while the confirm
        ' prompt used the first cell.
        Dim nrotkt As TableCell = Grdvw_consultaID.Rows(e.RowIndex).Cells(5)
        Dim strConsulta As String = Nothing
        Dim da As SqlDataAdapter
        Dim dt As DataTable

        ' This is a soft delete: every row with that NroTKT gets bit_borrado = 1 and a
        ' Registro_Delete text of today's date followed by " / User". The date text follows the
        ' server's culture formatting.
        strConsulta = "update dbo.BD_VentasDolares set bit_borrado = 1, Registro_Delete = '" + Date.Today.Date.ToString() + " / User' where NroTKT = @NroTKT"

        da = New SqlDataAdapter(strConsulta, ConnectionStrings("Consulta").ConnectionString)
        da.SelectCommand.Parameters.AddWithValue("@NroTKT", nrotkt.Text)
        dt = New DataTable

        Try
            ' Fill executes the UPDATE through the adapter's SelectCommand. No rows come back, so
            ' dt stays empty.
            da.Fill(dt)

            ' Re-running the search drops the marked rows, because the WHERE always requires
            ' bit_borrado = 0.
            LlenarGridConsulta()

        Catch ex As Exception
            ctr_modalinfoID.CargarTextModal("Error no se pudo eliminar el registro.", Modal_Accion.ok)
        End Try

    End Sub
#End Region

End Class
