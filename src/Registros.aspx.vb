' Shows sales rows from dbo.BD_VentasDolares in a paged grid, filtered by the month picked in a
' list. Every trigger (the two filter buttons, the link, a pager click or the page dropdown) ends
' in LlenarGridRegistros, which rebuilds the query, refills a new DataTable and rebinds the grid.
' The table is not kept between requests, so each page change queries the database again. While
' the grid binds, RowDataBound fills the pager's page-number dropdown, and GoPage reads that
' dropdown back on the next postback. Page_Load only calls CargaVariables, which is empty.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration.ConfigurationManager
Imports VentasPartner.Constantes

Public Class Registros
    Inherits Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        CargaVariables()
    End Sub

    Sub CargaVariables()
    End Sub

    Sub LlenarGridRegistros()
        pnl_GridRegID.Visible = True
        Dim Where_gridRows As String = Nothing
        Dim mesSeleccionado As String = lst_Meses.SelectedValue.ToString
        Select Case mesSeleccionado
            Case "Enero" : Where_gridRows = "where MONTH(FechaEmision) = 1" : txt_MesID.InnerText = "ENERO"
            Case "Febrero" : Where_gridRows = "where MONTH(FechaEmision) = 2" : txt_MesID.InnerText = "FEBRERO"
            Case "Marzo" : Where_gridRows = "where MONTH(FechaEmision) = 3" : txt_MesID.InnerText = "MARZO"
            Case "Abril" : Where_gridRows = "where MONTH(FechaEmision) = 4" : txt_MesID.InnerText = "ABRIL"
            Case "Mayo" : Where_gridRows = "where MONTH(FechaEmision) = 5" : txt_MesID.InnerText = "MAYO"
            Case "Junio" : Where_gridRows = "where MONTH(FechaEmision) = 6" : txt_MesID.InnerText = "JUNIO"
            Case "Julio" : Where_gridRows = "where MONTH(FechaEmision) = 7" : txt_MesID.InnerText = "JULIO"
            Case "Agosto" : Where_gridRows = "where MONTH(FechaEmision) = 8" : txt_MesID.InnerText = "AGOSTO"
            Case "Septiembre" : Where_gridRows = "where MONTH(FechaEmision) = 9" : txt_MesID.InnerText = "SEPTIEMBRE"
            Case "Octubre" : Where_gridRows = "where MONTH(FechaEmision) = 10" : txt_MesID.InnerText = "OCTUBRE"
            Case "Noviembre" : Where_gridRows = "where MONTH(FechaEmision) = 11" : txt_MesID.InnerText = "NOVIEMBRE"
            Case "Diciembre" : Where_gridRows = "where MONTH(FechaEmision) = 12" : txt_MesID.InnerText = "DICIEMBRE"
            Case "Todos" : Where_gridRows = Nothing : txt_MesID.InnerText = "TODOS"
        End Select
        ' With no filter, the query ends in a trailing space and has no WHERE clause.
        Dim query As String = "select * from dbo.BD_VentasDolares " & Where_gridRows
        ' Fill opens and closes the connection itself.
        Dim da As SqlDataAdapter = New SqlDataAdapter(query, _str_Conexion)
        Dim dt As DataTable = New DataTable()
        Try
            da.Fill(dt)
            GriVw_RegID.DataSource = dt
            GriVw_RegID.EmptyDataText = "No hay Datos"
            GriVw_RegID.DataBind()
        Catch exe As Exception
            ClientScript.RegisterStartupScript(Me.GetType(), "Error", "alert('Error');", True)
        End Try
    End Sub

    ''' <summary>
    ''' Takes the page number from the sender's text: "3" with PageCount 5 sets PageIndex 2.
    ''' Non-numeric or out-of-range text keeps the current index, and the grid is rebound either
    ''' way.
    ''' </summary>
    Protected Sub GoPage(ByVal sender As Object, ByVal e As EventArgs)
        Dim pageList As DropDownList = CType(sender, DropDownList)
        Dim pageNumber As Integer = 0
        If Integer.TryParse(pageList.Text.Trim(), pageNumber) AndAlso pageNumber > 0 AndAlso pageNumber <= GriVw_RegID.PageCount Then
            GriVw_RegID.PageIndex = pageNumber - 1
        End If
        LlenarGridRegistros()
    End Sub

    ''' <summary>
    ''' With a DataTable source the grid does not change page itself, so the index is set and the
    ''' data bound again.
    ''' </summary>
    Private Sub GriVw_RegID_PageIndexChanging(sender As Object, e As GridViewPageEventArgs) Handles GriVw_RegID.PageIndexChanging
        GriVw_RegID.PageIndex = e.NewPageIndex
        LlenarGridRegistros()
    End Sub

    Private Sub GriVw_RegID_RowDataBound(sender As Object, e As GridViewRowEventArgs) Handles GriVw_RegID.RowDataBound
        ' The DataSource check skips pager rows rebuilt from view state without a fresh bind.
        If e.Row.RowType = DataControlRowType.Pager AndAlso GriVw_RegID.DataSource IsNot Nothing Then
            Dim lblTotalNumberOfPages As Label = CType(e.Row.FindControl("lblTotalNumberOfPages"), Label)
            lblTotalNumberOfPages.Text = GriVw_RegID.PageCount.ToString()
            Dim paginasDropDownList As DropDownList = CType(e.Row.FindControl("paginasDropDownList"), DropDownList)
            ' One item per page: PageCount 4 gives "1" to "4", and PageIndex 0 then selects "1".
            For i As Integer = 1 To GriVw_RegID.PageCount
                paginasDropDownList.Items.Add(i.ToString())
            Next
            paginasDropDownList.SelectedValue = (GriVw_RegID.PageIndex + 1).ToString()
        End If
    End Sub

    Private Sub LnkCalcularID_Click(sender As Object, e As EventArgs) Handles LnkCalcularID.Click
        LlenarGridRegistros()
    End Sub

    Private Sub btn_filtr_GenerarId_Click(sender As Object, e As EventArgs) Handles btn_filtr_GenerarId.Click
        LlenarGridRegistros()
    End Sub

    ''' <summary>
    ''' Redirecting to the same URL drops posted state, which resets the filters and clears the
    ''' grid.
    ''' </summary>
    Private Sub btn_filtr_CanlrId_Click(sender As Object, e As EventArgs) Handles btn_filtr_CanlrId.Click
        Response.Redirect(Me.Request.RawUrl)
    End Sub
End Class
