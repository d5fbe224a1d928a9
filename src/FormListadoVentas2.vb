' Lists the register sessions (cajas) opened in a date range from the cloud database, shows their
' combined total, and lets the user drill into the sales of one session. The two date pickers and
' the two session combos act as shared filters that several queries read. Changing a date refills
' the combos. Aceptar fills the session grid and its total. The button column swaps the session
' grid for a sales grid of the chosen session, and cmdVolverCajas swaps them back.
Imports System.Data.SqlClient

Public Class FormListadoVentas2

    ''' <summary>
    ''' Loads the session ids inside the picked date range into the given combo, always preceded by
    ''' "Todas", which the other queries read as no bound on that side.
    ''' </summary>
    Private Sub RellenarComboCajas(ByVal combo As ComboBox)
        Dim cnx As New SqlConnection(My.Settings.CadenaConexionNube)
        Dim cms As New SqlCommand("uspCajasPotOGoldTPV", cnx)
        cms.CommandType = CommandType.StoredProcedure
        ' Dates go to the procedure as text with a four-digit year, then month, then day,
        ' separated by slashes.
        cms.Parameters.AddWithValue("@FechaDesde", DateFechaInicio.Value.ToString("yyyy/MM/dd"))
        cms.Parameters.AddWithValue("@FechaHasta", DateFechaFin.Value.ToString("yyyy/MM/dd"))
        cms.Parameters.AddWithValue("@BancaId", My.Settings.idBanca)
        Dim dap As New SqlDataAdapter(cms)
        Dim dt As New DataTable
        Try
            dap = New SqlDataAdapter(cms)
            dap.Fill(dt)
            combo.Items.Clear()
            combo.Items.Add("Todas")
            For Each dr As DataRow In dt.Rows 'Recorremos la tabla obtenida 
                combo.Items.Add(CStr(dr("CajaId")))
            Next
            ' Index 0 is always "Todas", so a refill resets the filter to no bound even if the old
            ' id is still listed.
            combo.SelectedIndex = 0
        Catch ex As SqlException
            ' On a SQL error the combo keeps whatever it held before, since clearing happens only
            ' after Fill succeeds.
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation, "Rellenando Grid")
        End Try
    End Sub

    ''' <summary>
    ''' Returns an Object so FormatNumber can take either the scalar as the server gave it or the
    ''' integer 0.
    ''' </summary>
    Private Function TotalConsultaCajasGrid()
        Dim cnx As New SqlConnection(My.Settings.CadenaConexionNube)
        Dim Total As Object = 0
        Dim cms As New SqlCommand("uspTotalCajasPotOGoldTPV", cnx)
        cms.CommandType = CommandType.StoredProcedure
        cms.Parameters.AddWithValue("@FechaDesde", DateFechaInicio.Value.ToString("yyyy/MM/dd"))
        cms.Parameters.AddWithValue("@FechaHasta", DateFechaFin.Value.ToString("yyyy/MM/dd"))
        cms.Parameters.AddWithValue("@BancaId", My.Settings.idBanca)
        ' A combo showing "Todas" sends no parameter for that bound; any other text must be a
        ' numeric id for CInt to succeed.
        If cboDesdeCaja.Text <> "Todas" Then
            cms.Parameters.AddWithValue("@CajaIdDesde", CInt(cboDesdeCaja.Text))
        End If
        If cboHastaCaja.Text <> "Todas" Then
            cms.Parameters.AddWithValue("@CajaIdHasta", CInt(cboHastaCaja.Text))
        End If
        Try
            cnx.Open()
            ' SUM over no matching rows comes back as DBNull, which is mapped to 0 here so
            ' FormatNumber does not get a null.
            If IsDBNull(cms.ExecuteScalar()) Then
                Total = 0
            Else
                Total = cms.ExecuteScalar()
            End If
            cnx.Close()
            cnx.Dispose()
        Catch ex As SqlException
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation, "Calculando total de cajas")
            cnx.Close()
            cnx.Dispose()
        End Try
        Return Total
    End Function
    ''' <summary>
    ''' Sums importe of every ventas_caja row of one session, giving 0 when the session has no rows.
    ''' </summary>
    Private Function TotalConsultaVentasGrid(ByVal NCaja As Integer)
        Dim cnx As New SqlConnection(My.Settings.CadenaConexionNube)
        Dim Total As Object = 0
        Dim cms As New SqlCommand("select Sum(importe) from ventas_caja where id_caja = @id_caja", cnx)
        cms.CommandType = CommandType.Text
        cms.Parameters.AddWithValue("@id_caja", NCaja)

        Try

            cnx.Open()
            If IsDBNull(cms.ExecuteScalar()) Then
                Total = 0
            Else
                Total = cms.ExecuteScalar()
            End If

            cnx.Close()
            cnx.Dispose()
        Catch ex As SqlException
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation, "Calculando total de ventas")
            cnx.Close()
            cnx.Dispose()
        End Try
        Return Total

        'Pasarlo a Object para poder dar formato en la celda
    End Function
    ''' <summary>
    ''' Uses the same procedure as the combo fill, adding the optional session bounds, and binds the
    ''' result to the main grid.
    ''' </summary>
    Private Sub ConsultaCajasGrid()
        Dim cnx As New SqlConnection(My.Settings.CadenaConexionNube)
        Dim cms As New SqlCommand("uspCajasPotOGoldTPV", cnx)
        cms.CommandType = CommandType.StoredProcedure
        cms.Parameters.AddWithValue("@FechaDesde", DateFechaInicio.Value.ToString("yyyy/MM/dd"))
        cms.Parameters.AddWithValue("@FechaHasta", DateFechaFin.Value.ToString("yyyy/MM/dd"))
        If cboDesdeCaja.Text <> "Todas" Then
            cms.Parameters.AddWithValue("@CajaIdDesde", CInt(cboDesdeCaja.Text))
        End If
        If cboHastaCaja.Text <> "Todas" Then
            cms.Parameters.AddWithValue("@CajaIdHasta", CInt(cboHastaCaja.Text))
        End If
        cms.Parameters.AddWithValue("@BancaId", My.Settings.idBanca)
        Dim dap As New SqlDataAdapter(cms)
        Dim dt As New DataTable
        Try
            dap = New SqlDataAdapter(cms)
            dt = New DataTable
            dap.Fill(dt)
            ' Clearing first lets the columns be generated again from the new result, so the
            ' index-based settings below always apply to fresh columns.
            DataGridVentas.Columns.Clear()
            DataGridVentas.AutoGenerateColumns = True
            DataGridVentas.DataSource = dt
            DataGridVentas.AutoGenerateColumns = False
            ' Settings go by position, so they depend on the procedure's column order: 1 is the
            ' session number, 2 the opening time, 4 to 6 the money totals, 0 and 3 hidden.
            DataGridVentas.Columns(0).Visible = False
            DataGridVentas.Columns(3).Visible = False
            DataGridVentas.Columns(1).HeaderText = "Nº de Caja"
            ' With this format a value of 1234.5 shows as 1,234.50, using the current culture's
            ' separators.
            DataGridVentas.Columns(4).DefaultCellStyle.Format = "##,##0.00"
            DataGridVentas.Columns(5).DefaultCellStyle.Format = "##,##0.00"
            DataGridVentas.Columns(6).DefaultCellStyle.Format = "##,##0.00"
            DataGridVentas.Columns(2).HeaderText = "Hora Apertura"
            DataGridVentas.Columns(4).HeaderText = "Total Vendido"
            DataGridVentas.Columns(5).HeaderText = "Total Pagado"
            DataGridVentas.Columns(6).HeaderText = "Total Caja"
            DataGridVentas.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'Alinear a la derecha
            DataGridVentas.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'Alinear a la derecha
            DataGridVentas.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'Alinear a la derecha
            ' After Clear the count equals the result's column count; with seven result columns
            ' the button becomes the eighth, so it is added once per refill.
            If DataGridVentas.Columns.Count < 8 Then
                Dim btn As New DataGridViewButtonColumn
                btn.UseColumnTextForButtonValue = True
                btn.Name = "colBotones"
                btn.HeaderText = "ventas"
                btn.Text = "ver ventas"
                DataGridVentas.Columns.Add(btn)
            End If
        Catch ex As SqlException
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation, "Rellenando CajasGrid")
        End Try
    End Sub

    ''' <summary>
    ''' Binds the ventas_caja rows of one session to the detail grid and writes their summed total
    ''' below it.
    ''' </summary>
    Private Sub ConsultaVentasGrid(ByVal ncaja As Integer)
        Dim cnx As New SqlConnection(My.Settings.CadenaConexionNube)
        Dim cms As New SqlCommand("SELECT id_caja, Empleado, Fecha, Hora, Máquina, Nº, Monto from ventas_caja where id_caja = @id_caja", cnx)
        cms.CommandType = CommandType.Text
        cms.Parameters.AddWithValue("@id_caja", ncaja)
        Dim dap As New SqlDataAdapter(cms)
        Dim dt As New DataTable
        Try
            dap = New SqlDataAdapter(cms)
            dt = New DataTable
            dap.Fill(dt)
            DataGridVentas2.AutoGenerateColumns = True
            DataGridVentas2.DataSource = dt
            DataGridVentas2.AutoGenerateColumns = False
            ' Column 6 is Monto, the seventh field in the SELECT list.
            DataGridVentas2.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'Alinear a la derecha
            DataGridVentas2.Columns(6).DefaultCellStyle.Format = "##,##0.00"
        Catch ex As SqlException
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation, "Rellenando Ventas Grid")
        End Try
        'Poniendo el texto del total de Ventas
        txtTotalVentas.Text = FormatNumber(TotalConsultaVentasGrid(ncaja), 2)
    End Sub

    Private Sub RellenarGrid()
        ConsultaCajasGrid()
        ' The grid and the total run as separate queries with the same filters, so both reflect
        ' the same date and session choice.
        txtTotalCajas.Text = FormatNumber(TotalConsultaCajasGrid(), 2) 'Por defecto 2 decimales
    End Sub

    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Bounds the pickers, fills the start combo, and hides the detail view until a session is
    ''' chosen.
    ''' </summary>
    Private Sub FormListadoVentas2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DateFechaInicio.MinDate = Today.AddDays(-51)
        DateFechaFin.MaxDate = Today
        RellenarComboCajas(cboDesdeCaja)
        DataGridVentas2.Visible = False
        txtTotalVentas.Visible = False
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        RellenarGrid()
    End Sub

    ''' <summary>
    ''' Both combos are refilled because the set of sessions depends on the whole date range.
    ''' </summary>
    Private Sub DateFechaInicio_ValueChanged(sender As Object, e As EventArgs) Handles DateFechaInicio.ValueChanged
        RellenarComboCajas(cboDesdeCaja)
        RellenarComboCajas(cboHastaCaja)
    End Sub

    Private Sub DateFechaFin_ValueChanged(sender As Object, e As EventArgs) Handles DateFechaFin.ValueChanged
        RellenarComboCajas(cboDesdeCaja)
        RellenarComboCajas(cboHastaCaja)
    End Sub

    Private Sub DataGridVentas_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridVentas.CellClick
        ' Header clicks give a row index of -1 and row-header clicks a column index of -1; both
        ' are ignored.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        If DataGridVentas.Columns(e.ColumnIndex).Name = "colBotones" Then 'Si es la columna Boton, y si hay algún registro ventas_caja asociado
            ' Convert.ToString turns DBNull into an empty string, so rows without a CajaId do
            ' nothing.
            If Convert.ToString(DataGridVentas.Rows(e.RowIndex).Cells("CajaId").Value).Length > 0 Then
                'Debemos rellenar el datagrid2 ventas_caja
                ConsultaVentasGrid(CInt(DataGridVentas.Rows(e.RowIndex).Cells("CajaId").Value))
                ' The sales grid takes the place of the session grid; cmdVolverCajas restores the
                ' session view.
                DataGridVentas.Visible = False
                DataGridVentas2.Visible = True
                cmdVolverCajas.Visible = True
                txtTotalVentas.Visible = True
            End If
        End If
    End Sub

    Private Sub cmdVolverCajas_Click(sender As Object, e As EventArgs) Handles cmdVolverCajas.Click
        DataGridVentas.Visible = True
        DataGridVentas2.Visible = False
        cmdVolverCajas.Visible = False
        txtTotalVentas.Visible = False
    End Sub
End Class
