' Shows sales and cash-box reports for the bank set in My.Settings.idBanca in a single grid,
' DataGridVentas, reading every row from the database behind CadenaConexionNube. Each report
' routine fills a DataTable through a parameterised SqlCommand and rebinds the grid to it. It then
' restyles columns by position or name and writes a matching total into txtTotal through
' VentaTotal, CajasTotal or TotalCajasPorNumero. Loading the form shows the current box's sales
' and fills both box combos. Because each report replaces DataSource, a column index always refers
' to the column order of whichever query ran last.
Imports System.Data.SqlClient
Public Class FormListadoVentas

    ''' <summary>
    ''' Sums importe for the report kind named in tipo, adding that kind's filters to the bank
    ''' filter; the shown callers pass CajaActual, VentasHoy or FiltradoCaja. CInt rounds the
    ''' decimal sum, so 1234.56 becomes 1235 and is later shown as "1,235.00 RD$". On a SqlException
    ''' a message box appears and 0 is returned, because total starts at 0.
    ''' </summary>
    Private Function VentaTotal(tipo As String) As Integer
        Dim total As Integer
        Dim query As String = ""

        Try
            If tipo = "CajaActual" Then
                query = "SELECT SUM(importe) FROM ventas_caja WHERE (id_banca=@banca) AND (id_caja=@caja)"
            ElseIf tipo = "VentasHoy" Then
                query = "SELECT SUM(importe) FROM ventas_caja WHERE (id_banca=@banca) AND Fecha = @hoy;"
            ElseIf tipo = "Filtrado" Then
                ' Unlike the other kinds, this one reads ventas_caja2 and yields already formatted
                ' text, one row per box and date, and ExecuteScalar keeps only the first row's
                ' value.
                query = "select  CAST(CONVERT(varchar, CAST(sum(importe) AS money), 1) AS varchar) + ' RD$' AS Monto from ventas_caja2 where fecha >= @desde AND fecha <= @hasta AND id_banca = @banca group by id_caja, fecha "
            ElseIf tipo = "FiltradoCaja" Then
                query = "SELECT SUM(importe) FROM ventas_caja WHERE (id_banca=@banca) AND id_caja = @caja AND Fecha >= @desde AND  Fecha <= @hasta"
            End If

            ' A new connection is built on every call and opened only after all parameters are
            ' set.
            Dim CadenaConexion As New SqlConnection(My.Settings.CadenaConexionNube)
            Dim cmd As New SqlCommand(query, CadenaConexion)
            cmd.CommandType = CommandType.Text
            cmd.Parameters.AddWithValue("@banca", My.Settings.idBanca)

            If tipo = "CajaActual" Then
                cmd.Parameters.AddWithValue("@caja", My.Settings.NCaja)
            ElseIf tipo = "VentasHoy" Then
                cmd.Parameters.AddWithValue("@hoy", Today)
            ElseIf tipo = "Filtrado" Then
                ' The lower bound is the start picker moved back one day, so with the picker on 10
                ' March at 14:00 the value passed is 9 March at 14:00.
                cmd.Parameters.AddWithValue("@desde", DateFechaInicio.Value.AddDays(-1))
                cmd.Parameters.AddWithValue("@hasta", DateFechaFin.Value)

            ElseIf tipo = "FiltradoCaja" Then
                ' CInt throws InvalidCastException when the combo text is empty or not a number,
                ' and the handler below catches only SqlException.
                cmd.Parameters.AddWithValue("@caja", CInt(cboDesde.Text))
                cmd.Parameters.AddWithValue("@desde", DateFechaInicio.Value.AddDays(-1))
                cmd.Parameters.AddWithValue("@hasta", DateFechaFin.Value)
            End If


            CadenaConexion.Open()
            ' SUM over zero matching rows gives NULL, which is turned into a total of 0 instead of
            ' failing the CInt conversion.
            If IsDBNull(cmd.ExecuteScalar()) Then
                total = 0
            Else
                total = CInt(cmd.ExecuteScalar())
            End If


            CadenaConexion.Close()
            cmd.Dispose()
        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Calculando Total Ventas")
        End Try
        Return total
    End Function

    ''' <summary>
    ''' Sums total_venta for boxes whose opening date, with its time dropped by the CAST, lies
    ''' between the two pickers inclusive. With the pickers on 1 and 15 March, a box opened on 15
    ''' March at 23:00 still counts. It returns 0 when nothing matches or a SqlException occurs.
    ''' </summary>
    Private Function CajasTotal() As Integer
        Dim total As Integer
        Dim query As String = ""

        Try
            query = "SELECT SUM(total_venta) AS Total FROM cajas WHERE  CAST(fechahora_apertura AS Date) BETWEEN @desde AND @hasta AND id_banca = @banca"

            Dim CadenaConexion As New SqlConnection(My.Settings.CadenaConexionNube)
            Dim cmd As New SqlCommand(query, CadenaConexion)
            cmd.CommandType = CommandType.Text
            ' Dates are sent as "yyyy/MM/dd" strings and converted by SQL Server when compared
            ' with the date produced by the CAST.
            cmd.Parameters.AddWithValue("@desde", DateFechaInicio.Value.ToString("yyyy/MM/dd"))
            cmd.Parameters.AddWithValue("@hasta", DateFechaFin.Value.ToString("yyyy/MM/dd"))
            cmd.Parameters.AddWithValue("@banca", My.Settings.idBanca.ToString())
            CadenaConexion.Open()
            If IsDBNull(cmd.ExecuteScalar()) Then
                total = 0
            Else
                total = CInt(cmd.ExecuteScalar())
            End If


            CadenaConexion.Close()
            cmd.Dispose()
        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Calculando Total Cajas")
        End Try
        Return total

    End Function
    ''' <summary>
    ''' Lists every sale of the box in My.Settings.NCaja, then shows that box's total from
    ''' VentaTotal("CajaActual"). The grid and the total use the same bank and box filter, so they
    ''' describe the same rows.
    ''' </summary>
    Public Sub CajaActual()
        Dim cmd As New SqlDataAdapter
        ' Rows are read through CadenaConexionNube, where ventas_caja is, as the total below comes
        ' from VentaTotal.
        Dim Cn As New SqlConnection(My.Settings.CadenaConexionNube)
        Dim consulta As New SqlCommand("SELECT Empleado, Fecha, Hora, Máquina, Nº, Monto, VentaPago, Confirmado FROM ventas_caja WHERE (id_banca=@banca) AND (id_caja=@caja)", Cn)
        consulta.Parameters.AddWithValue("@caja", My.Settings.NCaja.ToString())
        consulta.Parameters.AddWithValue("@banca", My.Settings.idBanca.ToString())
        cmd.SelectCommand = consulta
        Dim dts As New DataTable
        Cn.Open()
        cmd.Fill(dts)
        DataGridVentas.RowsDefaultCellStyle.BackColor = Color.White
        DataGridVentas.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke
        DataGridVentas.DataSource = dts
        ' In this query's column order, index 3 is Máquina and index 5 is Monto.
        DataGridVentas.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridVentas.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridVentas.Columns.Item("Nº").Width = 40
        DataGridVentas.Columns.Item("Hora").Width = 60
        DataGridVentas.Columns.Item("VentaPago").Width = 100
        DataGridVentas.Columns.Item("Empleado").Width = 200
        DataGridVentas.ClearSelection()
        ' Each Sort call replaces the previous ordering, so the grid ends up sorted by column 2,
        ' Hora, alone.
        DataGridVentas.Sort(DataGridVentas.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
        DataGridVentas.Sort(DataGridVentas.Columns(2), System.ComponentModel.ListSortDirection.Ascending)
        Cn.Close()

        txtTotal.Text = FormatNumber(VentaTotal("CajaActual"), 2) & " RD$"
    End Sub

    ''' <summary>
    ''' Lists the bank's sales whose Fecha equals Today, which carries a midnight time, and shows
    ''' the matching VentaTotal("VentasHoy"). Because this query begins with id_caja, index 3 is
    ''' Hora, index 5 is Nº, and the two Sort calls leave the grid ordered by Fecha.
    ''' </summary>
    Private Sub TotalHoy()
        Dim cmd As New SqlDataAdapter
        Dim Cn As New SqlConnection(My.Settings.CadenaConexionNube)
        Dim query As String = "SELECT id_caja, Empleado, Fecha, Hora, Máquina, Nº, Monto, Confirmado FROM ventas_caja WHERE (id_banca=@banca) AND Fecha = @hoy;"
        Dim consulta As New SqlCommand(query, Cn)

        consulta.Parameters.AddWithValue("@hoy", Today)
        consulta.Parameters.AddWithValue("@banca", My.Settings.idBanca.ToString())
        cmd.SelectCommand = consulta
        Dim dts As New DataTable
        Cn.Open()
        cmd.Fill(dts)
        DataGridVentas.RowsDefaultCellStyle.BackColor = Color.White
        DataGridVentas.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke
        DataGridVentas.DataSource = dts
        DataGridVentas.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridVentas.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridVentas.Columns.Item("Nº").Width = 40
        DataGridVentas.Columns.Item("Hora").Width = 60
        DataGridVentas.Columns.Item("Empleado").Width = 200
        DataGridVentas.ClearSelection()
        DataGridVentas.Sort(DataGridVentas.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
        DataGridVentas.Sort(DataGridVentas.Columns(2), System.ComponentModel.ListSortDirection.Ascending)
        Cn.Close()
        txtTotal.Text = FormatNumber(VentaTotal("VentasHoy"), 2) & " RD$"
    End Sub

    ''' <summary>
    ''' Colours the VentaPago column: the text "pago" is red and any other non-Nothing value is
    ''' green, so a DBNull cell, whose ToString is empty, turns green. Only CajaActual's query
    ''' returns a VentaPago column; for the other reports the name check never matches. Any
    ''' exception during formatting is shown in a message box.
    ''' </summary>
    Private Sub DataGridView_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs)

        Try
            If (Me.DataGridVentas.Columns(e.ColumnIndex).Name = "VentaPago") Then

                If (Not e.Value Is Nothing) Then
                    If (e.Value.ToString = "pago") Then
                        e.CellStyle.ForeColor = Color.Red
                    Else
                        e.CellStyle.ForeColor = Color.Green
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    Private Sub DataGridVentas_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)
        ' Repainting the grid raises cell formatting again for the visible cells.
        Me.DataGridVentas.Refresh()
    End Sub

    ''' <summary>
    ''' Loads into the combo the box ids opened after midnight 41 days before today, so on 20 May it
    ''' keeps boxes opened after 9 April. Fill opens and closes the connection itself. The id serves
    ''' as both the value and the text, so CInt(combo.Text) yields the box number.
    ''' </summary>
    Private Sub RellenarComboCajas(combo As ComboBox)
        Dim Cn As New SqlConnection(My.Settings.CadenaConexionNube)
        Dim query As String = "SELECT id_caja FROM cajas WHERE (id_banca=@banca) AND fechahora_apertura > @fecha"
        Dim consulta As New SqlCommand(query, Cn)
        consulta.Parameters.AddWithValue("@fecha", Today.AddDays(-41))
        consulta.Parameters.AddWithValue("@banca", My.Settings.idBanca.ToString())
        Dim da As New SqlDataAdapter(consulta)
        Dim ds As New DataSet
        da.Fill(ds)
        combo.DataSource = ds.Tables(0)
        combo.ValueMember = "id_caja"
        combo.DisplayMember = "id_caja"
        ' With no rows returned there is no index 0 to select.
        If ds.Tables(0).Rows.Count > 0 Then combo.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Loads every box of the bank, newest id first, with column 0 (id_caja) as both value and
    ''' text. Any error is shown to the user, and Finally closes the connection whether or not Fill
    ''' succeeded.
    ''' </summary>
    Private Sub RellenarComboCajas2(combo As ComboBox)

        Dim cn As New SqlConnection(My.Settings.CadenaConexionNube)
        Dim query As String = "select id_caja, CAST(fechahora_apertura AS Date) as Fecha from cajas where id_banca = @banca " & " order by id_caja desc"
        Dim da As New SqlDataAdapter(query, cn)
        da.SelectCommand.Parameters.AddWithValue("@banca", My.Settings.idBanca)
        Dim dt As New DataTable
        Try
            cn.Open()
            da.Fill(dt)
            combo.DataSource = dt
            combo.ValueMember = dt.Columns(0).ToString
            combo.DisplayMember = dt.Columns(0).ToString
            If dt.Rows.Count > 0 Then combo.SelectedIndex = 0
            combo.BackColor = Color.White
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error llenando combo Cajas", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' The current box's report is shown first; the two combos are filled afterwards from the same
    ''' recent-box query.
    ''' </summary>
    Private Sub FormListadoVentas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CajaActual()
        RellenarComboCajas(cboDesde)
        RellenarComboCajas(cboHasta)

    End Sub

    ''' <summary>
    ''' Shows one row per box opened within the picker range, with money columns turned into text by
    ''' SQL style 1. For example, 1234.5 becomes "1,234.50 RD$". Since those cells are strings, they
    ''' sort as text rather than as numbers. The total comes from CajasTotal, which uses the same
    ''' date filter.
    ''' </summary>
    Private Sub RellenaCajasGrid()
        Dim cmd As New SqlDataAdapter
        Dim Cn As New SqlConnection(My.Settings.CadenaConexionNube)
        Dim query As String = "select fechahora_apertura, id_caja, CAST(CONVERT(varchar, CAST(TotalVentas AS money), 1) AS varchar) + ' RD$' AS TotalVentas, CAST(CONVERT(varchar, CAST(TotalPagos AS money), 1) AS varchar) + ' RD$' AS TotalPagos, CAST(CONVERT(varchar, CAST(total_venta AS money), 1) AS varchar) + ' RD$' AS TotalCajas from cajas WHERE  CAST(fechahora_apertura AS Date) BETWEEN @desde AND @hasta AND id_banca = @banca"
        Dim consulta As New SqlCommand(query, Cn)
        consulta.Parameters.AddWithValue("@desde", DateFechaInicio.Value.ToString("yyyy/MM/dd"))
        consulta.Parameters.AddWithValue("@hasta", DateFechaFin.Value.ToString("yyyy/MM/dd"))
        consulta.Parameters.AddWithValue("@banca", My.Settings.idBanca.ToString())
        cmd.SelectCommand = consulta

        Dim dts As New DataTable
        Cn.Open()
        cmd.Fill(dts)
        DataGridVentas.RowsDefaultCellStyle.BackColor = Color.White
        DataGridVentas.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke


        DataGridVentas.DataSource = dts
        ' Headers are set by position, matching the five columns in the select list.
        DataGridVentas.Columns(0).HeaderText = "Fecha de Caja"
        DataGridVentas.Columns(1).HeaderText = "Nº de Caja"
        DataGridVentas.Columns(2).HeaderText = "Total Vendido"
        DataGridVentas.Columns(3).HeaderText = "Total Pagado"
        DataGridVentas.Columns(4).HeaderText = "Total Caja"
        DataGridVentas.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridVentas.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridVentas.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Cn.Close()
        txtTotal.Text = FormatNumber(CajasTotal(), 2) & " RD$"
    End Sub

    ''' <summary>
    ''' Lists the sales of the box chosen in cboDesde between the pickers. It uses the same bounds
    ''' as VentaTotal("FiltradoCaja"), including the start date moved back one day, so the grid and
    ''' the total cover the same rows.
    ''' </summary>
    Public Sub RellenarVentasGrid2()

        Dim cmd As New SqlDataAdapter

        Dim Cn As New SqlConnection(My.Settings.CadenaConexionNube)

        Dim query As String = "SELECT id_caja, Empleado, Fecha, Hora, Máquina, Nº, Monto, Confirmado FROM ventas_caja WHERE (id_banca=@banca) AND id_caja = @caja AND Fecha >= @desde AND  Fecha <= @hasta "
        Dim consulta As New SqlCommand(query, Cn)
        consulta.Parameters.AddWithValue("@desde", DateFechaInicio.Value.AddDays(-1))
        consulta.Parameters.AddWithValue("@hasta", DateFechaFin.Value)
        consulta.Parameters.AddWithValue("@banca", My.Settings.idBanca.ToString())
        ' A non-numeric cboDesde text throws here, before any connection is opened.
        consulta.Parameters.AddWithValue("@caja", CInt(cboDesde.Text))
        cmd.SelectCommand = consulta
        Dim dts As New DataTable
        Cn.Open()
        cmd.Fill(dts)
        DataGridVentas.RowsDefaultCellStyle.BackColor = Color.White
        DataGridVentas.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke
        DataGridVentas.DataSource = dts
        DataGridVentas.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridVentas.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridVentas.Columns.Item("Nº").Width = 40
        DataGridVentas.Columns.Item("Hora").Width = 60
        DataGridVentas.Columns.Item("Empleado").Width = 200
        DataGridVentas.ClearSelection()
        DataGridVentas.Sort(DataGridVentas.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
        DataGridVentas.Sort(DataGridVentas.Columns(2), System.ComponentModel.ListSortDirection.Ascending)
        Cn.Close()

        txtTotal.Text = FormatNumber(VentaTotal("FiltradoCaja"), 2) & " RD$"
    End Sub


    Private Function CalcularDias() As Integer

    End Function

    ''' <summary>
    ''' Shows boxes whose id lies between cboDesde and cboHasta inclusive; from 10 to 12 it returns
    ''' boxes 10, 11 and 12, and a start above the end returns no rows. The parameters are built
    ''' outside the Try, so non-numeric combo text throws InvalidCastException without reaching the
    ''' handler.
    ''' </summary>
    Private Sub RellenaCajasGridPorNumero()

        Dim cmd As New SqlDataAdapter
        Dim Cn As New SqlConnection(My.Settings.CadenaConexionNube)
        Dim query As String = "select fechahora_apertura, id_caja, CAST(CONVERT(varchar, CAST(TotalVentas AS money), 1) AS varchar) + ' RD$' AS TotalVentas, CAST(CONVERT(varchar, CAST(TotalPagos AS money), 1) AS varchar)+ ' RD$' AS TotalPagos, CAST(CONVERT(varchar, CAST(total_venta AS money), 1) AS varchar) + ' RD$' AS TotalCajas from cajas WHERE  id_caja >= @desde AND id_caja <= @hasta AND id_banca = @banca"
        Dim consulta As New SqlCommand(query, Cn)
        consulta.Parameters.AddWithValue("@desde", CInt(cboDesde.Text))
        consulta.Parameters.AddWithValue("@hasta", CInt(cboHasta.Text))
        consulta.Parameters.AddWithValue("@banca", My.Settings.idBanca.ToString())
        Try
            cmd.SelectCommand = consulta
            Dim dts As New DataTable
            Cn.Open()
            cmd.Fill(dts)
            DataGridVentas.RowsDefaultCellStyle.BackColor = Color.White
            DataGridVentas.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke
            DataGridVentas.DataSource = dts
            DataGridVentas.Columns(0).HeaderText = "Fecha de Caja"
            DataGridVentas.Columns(1).HeaderText = "Nº de Caja"
            DataGridVentas.Columns(2).HeaderText = "Total Vendido"
            DataGridVentas.Columns(3).HeaderText = "Total Pagado"
            DataGridVentas.Columns(4).HeaderText = "Total Caja"
            DataGridVentas.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridVentas.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridVentas.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


            ' The button column is added only while the grid holds exactly the five query columns.
            ' Once added, it stays on later rebinds and raises ColumnCount to 6, so repeated
            ' clicks do not stack extra buttons.
            If DataGridVentas.ColumnCount = 5 Then
                Dim fila As New DataGridViewButtonColumn
                fila.Name = "colVentas"
                fila.HeaderText = "Ventas"
                fila.Text = "ventas"
                DataGridVentas.Columns.Add(fila)
            End If

            Cn.Close()
            ' CajasTotal first writes a date-range total, and TotalCajasPorNumero then overwrites
            ' txtTotal with the total for the box-number range.
            txtTotal.Text = FormatNumber(CajasTotal(), 2) & " RD$"
            TotalCajasPorNumero()
        Catch ex As SqlException
            ' Errors are passed to VariablesGlobales.InsertarError with 1 as its second argument
            ' instead of being shown in a message box.
            VariablesGlobales.InsertarError("Error Rellenando grid: " & ex.Message, 1)
        End Try

    End Sub

    ''' <summary>
    ''' Sums total_venta over the same id range as RellenaCajasGridPorNumero and writes it to
    ''' txtTotal. A NULL sum is shown as 0.00. A SqlException is swallowed, leaving the previous
    ''' text in place.
    ''' </summary>
    Private Sub TotalCajasPorNumero()
        Dim total As Integer = 0
        Dim cn As New SqlConnection(My.Settings.CadenaConexionNube)
        Dim consulta As String = "SELECT Sum(total_venta) from cajas WHERE id_caja >= @desde AND id_caja <= @hasta AND id_banca = @banca"
        Dim cmd As New SqlCommand(consulta, cn)
        cmd.Parameters.AddWithValue("@desde", CInt(cboDesde.Text))
        cmd.Parameters.AddWithValue("@hasta", CInt(cboHasta.Text))
        cmd.Parameters.AddWithValue("@banca", My.Settings.idBanca.ToString())
        Try
            cn.Open()
            If IsDBNull(cmd.ExecuteScalar()) Then
                total = 0
            Else
                total = CInt(cmd.ExecuteScalar())
            End If

            cn.Close()
            txtTotal.Text = FormatNumber(total, 2) & " RD$"
        Catch ex As SqlException
        End Try

    End Sub

    ''' <summary>
    ''' Returns the grid to the current box's sales and retitles the report.
    ''' </summary>
    Private Sub cmdConsultar_Click(sender As Object, e As EventArgs) Handles cmdConsultar.Click
        CajaActual()
        lblTituloReportes.Text = "Reporte de ventas en caja actual"
    End Sub

    ''' <summary>
    ''' Rebuilds the single-box sales list whenever this handler runs.
    ''' </summary>
    Private Sub cboCajas_TextChanged(sender As Object, e As EventArgs)
        RellenarVentasGrid2()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Dispose after Close releases the form's controls at once.
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Shows today's sales for the bank and retitles the report.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        TotalHoy()
        lblTituloReportes.Text = "Reporte de ventas de hoy"
    End Sub

    Private Sub cmdFiltrar_Click(sender As Object, e As EventArgs) Handles cmdFiltrar.Click
        ' DateDiff counts day boundaries from the start picker to today: a start 40 days back is
        ' allowed, while 41 days back shows the warning. Only the start date is checked.
        If DateDiff(DateInterval.Day, CDate(DateFechaInicio.Text), Today) > 40 Then
            MsgBox("Solo se pueden consultar reportes de menos de 40 dias")
        Else
            RellenaCajasGrid()
            lblTituloReportes.Text = "Reporte de cajas entre fechas"
        End If

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Runs the box-number range report using the values in cboDesde and cboHasta.
        RellenaCajasGridPorNumero()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
    End Sub

    Private Sub DataGridVentas_CellContentClick_1(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridVentas.CellContentClick

    End Sub

    Private Sub lblSalir_Click(sender As Object, e As EventArgs) Handles lblSalir.Click

    End Sub

    Private Sub txtTotal_TextChanged(sender As Object, e As EventArgs) Handles txtTotal.TextChanged

    End Sub

    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click

    End Sub

    Private Sub lblTituloReportes_Click(sender As Object, e As EventArgs) Handles lblTituloReportes.Click

    End Sub

    Private Sub GroupBox1_Enter(sender As Object, e As EventArgs) Handles GroupBox1.Enter

    End Sub

End Class
