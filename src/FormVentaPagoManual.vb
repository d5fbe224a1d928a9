' Lets an operator record a manual sale or payment against a recent cash box and a chosen machine.
' The record goes first to the local ventas table and then to the central VentasManuales table.
' Loading the form fills the cash-box list from the central database, the machine list from the
' configured machine count, and the Venta/Pago choice. Committing a cash box looks up its last
' local sale number and suggests the next one. Accepting validates the inputs, takes the date from
' the selected cash box's text, and inserts locally, then centrally only if the local insert
' succeeded; it then asks the main TPV form to recompute its total and synchronise.
Imports System.Data.SqlClient
Public Class FormVentaPagoManual


    ''' <summary>
    ''' Inserts a movement through the InsertarVentas procedure for the configured cash box, the
    ''' current user and the current machine's installation, dated today. The function result is set
    ''' to 0 here, and no later line assigns it another value.
    ''' </summary>
    Private Function InsertVentaPagoLocal(ByVal ventapago As String, ByVal confirmado As Boolean, ByVal importe As Integer) As Integer
        InsertVentaPagoLocal = 0
        Try
            Dim conexionlocal As New SqlConnection(My.Settings.CadenaConexionLocal)
            Dim insertarlocal = New SqlCommand("InsertarVentas", conexionlocal)
            insertarlocal.CommandType = Data.CommandType.StoredProcedure
            insertarlocal.Parameters.AddWithValue("@id_caja", My.Settings.NCaja)
            insertarlocal.Parameters.AddWithValue("@empleado", UsuarioActual.IdUsuario)
            ' The comparison is case-sensitive, so only the exact text "pago" stores a negative
            ' amount; for example, 250 becomes -250.0.
            If ventapago = "pago" Then
                insertarlocal.Parameters.AddWithValue("@importe", (Convert.ToDouble(importe) * -1))
            Else
                insertarlocal.Parameters.AddWithValue("@importe", Convert.ToDouble(importe))
            End If
            insertarlocal.Parameters.AddWithValue("@hora", DateTime.Now.ToString("HH:mm:ss"))
            insertarlocal.Parameters.AddWithValue("@instalacion", Maquinas(MaquinaActual.Posicion).Instalacion)
            insertarlocal.Parameters.AddWithValue("@fecha", DateTime.Now.ToString("yyyy-MM-dd"))
            insertarlocal.Parameters.AddWithValue("@ventapago", ventapago)
            insertarlocal.Parameters.AddWithValue("@confirmado", False)
            conexionlocal.Open()
            insertarlocal.ExecuteNonQuery()
            conexionlocal.Close()
        Catch exception As SqlException
            MsgBox(exception.Message, MsgBoxStyle.Critical, "Insertando Venta")
            Return 0
        End Try


    End Function

    ''' <summary>
    ''' Overwrites the amount of one sale, found by cash box and sale number, in the local ventas
    ''' table. There is no error handling here, so a connection or SQL failure propagates to the
    ''' caller.
    ''' </summary>
    Private Sub ActualizarCreditos(ByVal ncaja As Integer, ByVal nventa As Integer, ByVal importe As Integer)

        Dim updatequery As String = "UPDATE ventas SET  importe = @importe WHERE id_caja = @caja and NVenta = @venta"
        Dim conexionlocal As New SqlConnection(My.Settings.CadenaConexionLocal)
        Dim actualizarpago = New SqlCommand(updatequery, conexionlocal)
        actualizarpago.Parameters.AddWithValue("@importe", importe)
        actualizarpago.Parameters.AddWithValue("@caja", ncaja)
        actualizarpago.Parameters.AddWithValue("@venta", nventa)
        conexionlocal.Open()
        actualizarpago.ExecuteNonQuery()
        conexionlocal.Close()
    End Sub

    ''' <summary>
    ''' Loads the central cash boxes of the configured banca opened in the last 60 days, with the
    ''' newest id first. GETDATE() - 60 subtracts days in SQL Server datetime arithmetic. Each
    ''' display text is the id, then "--&gt;", then the opening date in style 103 (dd/mm/yyyy).
    ''' cmdAceptar splits this text on "--&gt;" to recover the date, so both formats must stay in
    ''' step.
    ''' </summary>
    Private Sub RellenarComboCajas2()
        Dim conexion As New SqlConnection(My.Settings.CadenaConexionNube)
        Dim selectcaja As String = "SELECT id_caja, (convert(varchar(24), id_caja, 103) + '-->' + convert(varchar(24), fechahora_apertura, 103)) as cajafecha FROM cajas WHERE id_banca=@idbanca AND fechahora_apertura > GETDATE() - 60 order by id_caja desc"
        Dim adaptador As New SqlDataAdapter(selectcaja, conexion)
        adaptador.SelectCommand.Parameters.AddWithValue("@idbanca", My.Settings.idBanca)
        Dim tablacaja As New DataTable
        Try
            conexion.Open()
            adaptador.Fill(tablacaja)
            cboNCaja.DataSource = tablacaja
            cboNCaja.ValueMember = tablacaja.Columns.Item(0).ToString
            cboNCaja.DisplayMember = tablacaja.Columns.Item(1).ToString
            ' With no matching cash boxes, selecting index 0 throws, and the Catch below reports
            ' it in a message box.
            cboNCaja.SelectedIndex = 0
        Catch exception As Exception
            MessageBox.Show(exception.Message, "Error llenando combo Cajas", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If conexion.State = ConnectionState.Open Then
                conexion.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Returns the highest local NVenta for the cash box. With no sales, ExecuteScalar returns
    ''' Nothing, which VB converts to 0 for an Integer result. A failure also yields 0, so the
    ''' suggested next number is 1 in both cases.
    ''' </summary>
    Private Function UltimaVenta(ByVal IdCaja As Integer) As Integer

        Dim conexionlocal As New SqlConnection(My.Settings.CadenaConexionLocal)
        Dim insertar = New SqlCommand("SELECT TOP 1 NVenta FROM ventas WHERE id_caja = @idcaja ORDER BY NVenta desc", conexionlocal)
        Try
            insertar.Parameters.AddWithValue("@idcaja", IdCaja)
            conexionlocal.Open()
            UltimaVenta = insertar.ExecuteScalar
        Catch exception As Exception
            MsgBox(exception.Message, MsgBoxStyle.Critical, "UltimaVenta")
            UltimaVenta = 0
            conexionlocal.Close()
        End Try
        conexionlocal.Close()
    End Function

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MsgBox(cboNCaja.SelectedValue.ToString)
    End Sub

    Private Sub FormVentaPagoManual_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RellenarComboCajas2()
        ' Clears the preselection made while filling the list, so no sale number is suggested
        ' until the user commits a cash box. It also means cmdAceptar's -1 check forces an
        ' explicit choice.
        cboNCaja.SelectedIndex = -1
        cboNMaquina.Items.Clear()
        ' Machine numbers are listed as the text "1" up to NumeroMaquinas, and cmdAceptar passes
        ' that text as the index into Maquinas.
        For index As Integer = 1 To VariablesGlobales.NumeroMaquinas
            cboNMaquina.Items.Add(index.ToString)
        Next
        cboVentaPago.Items.Clear()
        cboVentaPago.Items.Add("Venta")
        cboVentaPago.Items.Add("Pago")


    End Sub

    Private Sub cboNCaja_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboNCaja.SelectionChangeCommitted
        ' Suggests the next sale number; for example, a last NVenta of 41 shows 42. The number
        ' appears only in the confirmation summary, and neither insert receives it.
        txtNVenta.Text = UltimaVenta(cboNCaja.SelectedValue) + 1

    End Sub

    Private Sub cmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click

        'Antes de insertar debemos validar los campos.
        If cboNCaja.SelectedIndex = -1 Then
            MsgBox("No hay ninguna caja seleccionada.")
            Exit Sub
        End If
        If cboNMaquina.SelectedIndex = -1 Then
            MsgBox("No se ha seleccionado el número de máquina.")
            Exit Sub
        End If
        If txtMonto.Text.Length = 0 Then
            MsgBox("El campo monto está vacio.")
            Exit Sub
        ElseIf Not VariablesGlobales.IsNumeric(txtMonto.Text) Then
            MsgBox("El monto no es válido.")
            Exit Sub
        End If

        If cboVentaPago.SelectedIndex = -1 Then
            MsgBox("No se ha seleccionado si es venta o pago.")
            Exit Sub
        End If


        'Una vez que ha pasado las validaciones
        Dim cajasfechashastacoma As String()
        Dim fechahastacoma As String
        ' For example, a display text "57-->dd/mm/yyyy" splits into "57" and the date. CDate
        ' parses the date with the current culture, and the next line reformats it as yyyy-MM-dd.
        ' The stored date is therefore the cash box's opening date, while the time is the current
        ' clock time.
        cajasfechashastacoma = Split(cboNCaja.Text, "-->")
        fechahastacoma = CDate(cajasfechashastacoma(1)).ToString("yyyy-MM-dd")
        Dim hora As String = Now.ToString("HH:mm:ss")
        Dim ventapago As String()
        ' The form caption is split on "-", and its first segment, converted with CInt, is what
        ' both inserts receive as the employee id. If that segment is not a number, CInt throws.
        ventapago = Split(Text, "-")
        ' The summary uses MsgBox's default OK-only button, and the record is written when the box
        ' returns Ok.
        If MsgBox("Se va insertar el registro en la tabla de ventas con los siguientes datos: " & Chr(13) & "Caja:               " & cboNCaja.SelectedValue & Chr(13) & "Nº Venta:           " & txtNVenta.Text & Chr(13) & "IdInstalacion:      " & Maquinas(cboNMaquina.Text).Instalacion & Chr(13) & "IdUsuario:          " & UsuarioActual.IdUsuario & Chr(13) & "Monto:              " & txtMonto.Text & " " & Chr(13) & "Venta/Pago:         " & cboVentaPago.Text & Chr(13) & "Fecha/Hora:         " & fechahastacoma & "--->" & hora) = MsgBoxResult.Ok Then
            'Aquí debemos insertar los datos.
            'Lo primero es insertarlo en la tabla ventas

            Try
                ' Both insert helpers show their own SqlException and return False. A failed local
                ' insert stops here, before the central one; a failed central insert only skips
                ' the success message. This Catch only sees SQL errors raised outside those
                ' helpers.
                If Not InsertarVentaPago(CInt(cboNCaja.SelectedValue), CInt(ventapago(0)), CInt(txtMonto.Text), Maquinas(cboNMaquina.Text).Instalacion, cboVentaPago.SelectedIndex, fechahastacoma, hora) Then Exit Sub
                'Ahora lo insertamos en la tabla ventas_manuales
                Dim manual As Boolean = InsertarVentaPagoManual(CInt(cboNCaja.SelectedValue), CInt(ventapago(0)), Maquinas(cboNMaquina.Text).Instalacion, CInt(txtMonto.Text), fechahastacoma, hora, cboVentaPago.SelectedIndex)
                ' The change flag is set once the local insert has succeeded, even when the
                ' central insert failed.
                VariablesGlobales.CambioDatos = True
                If manual Then MsgBox("El registro se ha insertado correctamente")
                ' The main TPV form recomputes its total and synchronises before this form closes.
                FormularioTpv.CambiarTotal()
                FormularioTpv.Sincronizar()
                Me.Close()
                Me.Dispose()
            Catch exception As SqlException
                MsgBox(exception.Message, MsgBoxStyle.Critical, "Insertando venta o pago manual")
            End Try
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Writes the movement to the local ventas table through InsertarVentas, with confirmado always
    ''' False. A ventapago of 1, the index of "Pago" in the combo, negates the amount and sends
    ''' "pago". Any other index sends "venta" with the amount as entered. For example, 300 entered
    ''' as Pago is stored as -300.0.
    ''' </summary>
    Private Function InsertarVentaPago(ByVal idcaja As Integer, ByVal empleado As Integer, ByVal importe As Integer, ByVal instalacion As Integer, ByVal ventapago As Integer, ByVal fecha As String, ByVal hora As String) As Boolean
        Dim conexionlocal As New SqlConnection(My.Settings.CadenaConexionLocal)

        Try

            Dim insertarlocal = New SqlCommand("InsertarVentas", conexionlocal)
            insertarlocal.CommandType = Data.CommandType.StoredProcedure
            insertarlocal.Parameters.AddWithValue("@id_caja", idcaja)
            insertarlocal.Parameters.AddWithValue("@empleado", empleado)
            insertarlocal.Parameters.AddWithValue("@hora", hora)
            insertarlocal.Parameters.AddWithValue("@instalacion", instalacion)
            insertarlocal.Parameters.AddWithValue("@fecha", fecha)
            If ventapago = 1 Then
                importe = importe * -1
                insertarlocal.Parameters.AddWithValue("@importe", Convert.ToDouble(importe))
                insertarlocal.Parameters.AddWithValue("@ventapago", "pago")
            Else

                insertarlocal.Parameters.AddWithValue("@importe", Convert.ToDouble(importe))
                insertarlocal.Parameters.AddWithValue("@ventapago", "venta")
            End If
            insertarlocal.Parameters.AddWithValue("@confirmado", False)
            conexionlocal.Open()
            insertarlocal.ExecuteNonQuery()
            conexionlocal.Close()
        Catch exception As SqlException
            MsgBox(exception.Message, MsgBoxStyle.Critical, "InsertarPago")
            conexionlocal.Close()
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Writes the same movement to the central VentasManuales table using the same sign rule. This
    ''' insert has no venta/pago column, so the negative importe is the only thing that marks a
    ''' payment there.
    ''' </summary>
    Private Function InsertarVentaPagoManual(ByVal id_caja As Integer, ByVal id_empleado As Integer, ByVal id_instalacion As Integer, ByVal importe As Integer, ByVal fecha As String, ByVal hora As String, ByVal ventapago As Integer) As Boolean

        Dim conexionremota As New SqlConnection(My.Settings.CadenaConexionNube)
        Try

            Dim insertarremoto = New SqlCommand("INSERT INTO VentasManuales (id_caja, id_empleado, id_instalacion, importe, fecha, hora) VALUES (@id_caja, @id_empleado, @id_instalacion, @importe, @fecha, @hora)", conexionremota)
            insertarremoto.CommandType = Data.CommandType.Text
            insertarremoto.Parameters.AddWithValue("@id_caja", id_caja)
            insertarremoto.Parameters.AddWithValue("@id_empleado", id_empleado)
            insertarremoto.Parameters.AddWithValue("@id_instalacion", id_instalacion)
            If ventapago = 1 Then
                insertarremoto.Parameters.AddWithValue("@importe", (Convert.ToDouble(importe) * -1))
            Else
                insertarremoto.Parameters.AddWithValue("@importe", Convert.ToDouble(importe))
            End If

            insertarremoto.Parameters.AddWithValue("@fecha", fecha)
            insertarremoto.Parameters.AddWithValue("@hora", hora)
            conexionremota.Open()
            insertarremoto.ExecuteNonQuery()
            conexionremota.Close()
        Catch exception As SqlException
            MsgBox(exception.Message, MsgBoxStyle.Critical, "Insertando pago manual")
            conexionremota.Close()
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Swallows each key for which VariablesGlobales.IsNumeric returns False by setting Handled, so
    ''' that character never reaches the amount box.
    ''' </summary>
    Private Sub txtMonto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMonto.KeyPress

        If Not VariablesGlobales.IsNumeric(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

End Class
