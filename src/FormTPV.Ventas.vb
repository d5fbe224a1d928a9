' Keeps sales from the local SQL Server database in step with the cloud database, and fills the
' point-of-sale form with branch data, machine buttons and the running total. Sales pass from the
' local ventas table through ExisteVenta, then CopiaVentaNube, which inserts them in the cloud.
' ActualizarConfirmados then sets confirmado = 1 on local rows once ExisteVenta reports them.
' RellenarDatos drives start-up: it reads the branch, counts active point-of-sale machines with
' TotalMaquinas and passes that count to CrearMaquinas. Every database method here builds its own
' connection from My.Settings (CadenaConexionLocal or CadenaConexionNube) rather than sharing one.
Imports System.Data.SqlClient

Partial Public Class FormTPV
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Copies local sales with confirmado = '0' that ExisteVenta does not report, then confirms
    ''' them. The COUNT query is a shortcut: with no pending rows it returns before opening a reader
    ''' or calling ActualizarConfirmados. Only SqlException is caught and logged through
    ''' InsertarError. Other errors reach the caller, such as a column value that cannot convert to
    ''' a CopiaVentaNube parameter.
    ''' </summary>
    Private Sub CopiarVentasSinConfirmar()
        'Copia a la nube los registros no confirmados en local
        Dim CadenaConexionLocal As New SqlConnection(My.Settings.CadenaConexionLocal)

        Try
            CadenaConexionLocal.Open()
            Dim ConsultaLocal As New SqlCommand("SELECT COUNT(*) FROM ventas WHERE confirmado='0'", CadenaConexionLocal)
            Dim resultado As Integer = Convert.ToInt32(ConsultaLocal.ExecuteScalar())
            If resultado = 0 Then
                'Si no hay ventas nuevas, salimos de aquí
                CadenaConexionLocal.Close()
                Exit Sub
            End If

            ' CopiaVentaNube uses its own cloud connection, so it can run inside this read loop.
            ' It also catches its own SqlException, so one failed insert does not stop the loop.
            Dim CopiarLocal As New SqlCommand("SELECT * FROM ventas WHERE confirmado='0'", CadenaConexionLocal)
            Dim reader As SqlDataReader = CopiarLocal.ExecuteReader
            While reader.Read
                If ExisteVenta(reader.Item("id_caja"), reader.Item("NVenta")) = False Then
                    'si no existe, copiamos el resultado
                    CopiaVentaNube(reader.Item("id_caja"), reader.Item("NVenta"), reader.Item("id_instalacion"), reader.Item("id_empleado"), reader.Item("importe"), reader.Item("hora"), reader.Item("fecha"), reader.Item("ventapago"))
                Else
                    'si existe, nos saltamos y no lo copiamos, porque ya está en la nube
                End If

            End While
            ' The reader's connection is closed before ActualizarConfirmados opens its own read,
            ' and that call is what turns copied rows to confirmado = 1. Rows it cannot confirm
            ' stay at 0 and are picked up again on the next call.
            CadenaConexionLocal.Close()

            'Actualizamos si la venta ya estaba
            ActualizarConfirmados()


        Catch ex As SqlException
            InsertarError("Error Copiando ventas: " & ex.Message, 1)
        End Try

        ' Reached on the normal path and after the catch; calling Close on an already closed
        ' SqlConnection does nothing.
        CadenaConexionLocal.Close()


    End Sub

    ''' <summary>
    ''' Unlike CopiarVentasSinConfirmar, walks every local sale of the current caja
    ''' (My.Settings.NCaja) whatever its confirmado flag, and copies any that ExisteVenta does not
    ''' report. It never calls ActualizarConfirmados, so confirmado is left as it was. Any exception
    ''' closes the connection and is shown to the user instead of propagating.
    ''' </summary>
    Private Sub ComprobarVentasCajaLocal()

        Dim cn As New SqlConnection(My.Settings.CadenaConexionLocal)
        Dim SQL As String = "SELECT * FROM ventas WHERE id_caja = @id_caja"
        Dim cmd As SqlCommand = New SqlCommand(SQL, cn)

        Try

            cn.Open()
            cmd.Parameters.AddWithValue("@id_caja", My.Settings.NCaja)
            Dim reader As SqlDataReader = cmd.ExecuteReader()
            While reader.Read()
                If ExisteVenta(reader.Item("id_caja"), reader.Item("NVenta")) = False Then
                    'si no existe, copiamos el resultado
                    CopiaVentaNube(reader.Item("id_caja"), reader.Item("NVenta"), reader.Item("id_instalacion"), reader.Item("id_empleado"), reader.Item("importe"), reader.Item("hora"), reader.Item("fecha"), reader.Item("ventapago"))
                Else
                    'si existe, nos saltamos y no lo copiamos, porque ya está en la nube
                End If

            End While
            cn.Close()
        Catch ex As Exception
            cn.Close()
            MsgBox("Error al recorrer registros de caja: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' ExecuteScalar yields the first column of the first row the caja query returns, and that
    ''' value is kept in the local registros. An error only shows a message, and the connection is
    ''' closed either way.
    ''' </summary>
    Private Sub ContarRegistrosCajaLocal()

        Dim cn As New SqlConnection(My.Settings.CadenaConexionLocal)
        Dim SQL As String = "SELECT * FROM ventas WHERE id_caja = @id_caja"
        Dim cmd As SqlCommand = New SqlCommand(SQL, cn)

        Dim registros As Integer

        Try

            cn.Open()
            cmd.Parameters.AddWithValue("@id_caja", My.Settings.NCaja)
            registros = cmd.ExecuteScalar
        Catch ex As Exception
            MsgBox("Error al contar registros de caja")
        End Try
        cn.Close()
    End Sub
    ''' <summary>
    ''' Same steps as ContarRegistrosCajaLocal, but against the cloud connection string.
    ''' </summary>
    Private Sub ContarRegistrosCajaNube()

        Dim cn As New SqlConnection(My.Settings.CadenaConexionNube)
        Dim SQL As String = "SELECT * FROM ventas WHERE id_caja = @id_caja"
        Dim cmd As SqlCommand = New SqlCommand(SQL, cn)

        Dim registros As Integer

        Try

            cn.Open()
            cmd.Parameters.AddWithValue("@id_caja", My.Settings.NCaja)
            registros = cmd.ExecuteScalar
        Catch ex As Exception
            MsgBox("Error al contar registros de caja en la nube")
        End Try
        cn.Close()
    End Sub

    Private Sub CopiaVentaNube(ByVal idcaja As Integer, ByVal idventa As Integer, ByVal idinstalacion As Integer, ByVal empleado As Integer, ByVal importe As Integer, ByVal hora As TimeSpan, ByVal fecha As Date, ventapago As String)
        Dim CadenaConexionNube As New SqlConnection(My.Settings.CadenaConexionNube)
        Try
            Dim SQLInsert As String = "INSERT INTO ventas(id_caja, NVenta, id_instalacion, id_empleado, importe, hora, fecha, ventapago, confirmado) VALUES( @id_caja, @NVenta, @instalacion, @empleado, @importe, @hora, @fecha, @ventapago, @confirmado)"
            Dim copiar As New SqlCommand(SQLInsert, CadenaConexionNube)

            copiar.CommandType = CommandType.Text
            copiar.Parameters.AddWithValue("@id_caja", idcaja)
            copiar.Parameters.AddWithValue("@NVenta", idventa)
            copiar.Parameters.AddWithValue("@instalacion", idinstalacion)
            copiar.Parameters.AddWithValue("@empleado", empleado)
            copiar.Parameters.AddWithValue("@importe", Convert.ToDouble(importe))
            copiar.Parameters.AddWithValue("@hora", hora)
            copiar.Parameters.AddWithValue("@fecha", fecha)
            copiar.Parameters.AddWithValue("@ventapago", ventapago)
            copiar.Parameters.AddWithValue("@confirmado", False)

            CadenaConexionNube.Open()

            copiar.ExecuteNonQuery()
            CadenaConexionNube.Close()

        Catch ex As SqlException
            CadenaConexionNube.Close()
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Copiando Venta a la Nube")
        End Try

        ' Set after the Try block, so CambioDatos becomes True even when the insert failed.
        CambioDatos = True
    End Sub

    Private Sub ActualizarVentasPagos()

        ' An SqlException from Open or ExecuteNonQuery reaches the caller once the connection is
        ' closed. The local total is read first, and if TotalVentasLocal fails nothing is written.
        Dim totalVentas As Integer = TotalVentasLocal()
        'Actualiza las ventasPagos en la nube

        Dim SQL As String = "UPDATE cajas SET TotalVentas = @ventas, TotalPagos = @pagos, total_venta = @total WHERE id_caja = @caja"
        Dim CadenaConexionNube As New SqlConnection(My.Settings.CadenaConexionNube)
        Dim AlterTable As New SqlCommand(SQL, CadenaConexionNube)

        ' TotalVendido and TotalPagado are evaluated here, before the connection opens. @caja is
        ' sent as the text form of NCaja.
        AlterTable.Parameters.AddWithValue("@ventas", TotalVendido())
        AlterTable.Parameters.AddWithValue("@pagos", TotalPagado())
        AlterTable.Parameters.AddWithValue("@total", totalVentas)
        AlterTable.Parameters.AddWithValue("@caja", My.Settings.NCaja.ToString)

        Try
            CadenaConexionNube.Open()
            AlterTable.ExecuteNonQuery()
        Finally
            CadenaConexionNube.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Works in two passes. First it collects id_caja and NVenta of every unconfirmed local sale
    ''' that ExisteVenta now reports; then it closes the reader's connection and updates those sales
    ''' one at a time. The split is needed because a SqlConnection cannot run another command while
    ''' its data reader is open, unless multiple active result sets are enabled. If one update
    ''' fails, earlier sales stay confirmed and the rest keep confirmado = 0 for a later run.
    ''' </summary>
    Private Sub ActualizarConfirmados()
        Dim CadenaConexionLocal As New SqlConnection(My.Settings.CadenaConexionLocal)
        Dim listaVentas As New List(Of ClaseVenta)

        Try
            CadenaConexionLocal.Open()

            Dim obtenerVentas As New SqlCommand("SELECT * FROM ventas WHERE confirmado = 0", CadenaConexionLocal)

            Dim reader As SqlDataReader = obtenerVentas.ExecuteReader()

            While reader.Read()
                If ExisteVenta(reader.Item("id_caja"), reader.Item("NVenta")) = True Then
                    Dim venta As New ClaseVenta()
                    venta.IdCaja = reader.Item("id_caja")
                    venta.IdVenta = reader.Item("NVenta")
                    listaVentas.Add(venta)
                End If
            End While
            CadenaConexionLocal.Close()

            'ACTUALIZACION LOCAL

            For Each venta As ClaseVenta In listaVentas
                ' The connection is reopened and closed for each sale, so three collected sales
                ' mean three open/close cycles.
                CadenaConexionLocal.Open()
                Dim actualizarVentas As New SqlCommand("UPDATE ventas SET confirmado = 1 WHERE id_caja = @caja AND NVenta = @venta", CadenaConexionLocal)
                actualizarVentas.Parameters.AddWithValue("@caja", venta.IdCaja)
                actualizarVentas.Parameters.AddWithValue("@venta", venta.IdVenta)
                actualizarVentas.ExecuteNonQuery()
                CadenaConexionLocal.Close()
            Next

        Catch ex As SqlException
            MsgBox("Error actualizando confirmados: " & ex.Message)
            CadenaConexionLocal.Close()
        End Try


    End Sub
    ''' <summary>
    ''' Counts machines of My.Settings.idBanca with PuntoDeVenta = '1' and instalacion_activa = '1'.
    ''' CrearMaquinas reads rows with the same filter, so this count sizes the array those rows
    ''' fill. On SqlException the application is shut down, and ntotal is still returned as 0 to the
    ''' caller.
    ''' </summary>
    Private Function TotalMaquinas() As Integer
        Dim ntotal As Integer
        Try
            'Obtener el total de máquinas para esta banca
            Dim cadenaConexionBase As New SqlConnection(My.Settings.CadenaConexionNube)
            Dim sqlTotalMaquinas As New SqlCommand("SELECT COUNT(*) FROM maquinas_banca where (idBanca = @banca) AND PuntoDeVenta='1' AND instalacion_activa='1';", cadenaConexionBase)
            sqlTotalMaquinas.Parameters.AddWithValue("@banca", My.Settings.idBanca)
            cadenaConexionBase.Open()

            ntotal = sqlTotalMaquinas.ExecuteScalar
            cadenaConexionBase.Close()

        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Contando máquinas")
            Me.Close()
            MDIPrincipal.Close()
            Application.Exit()
        End Try

        Return ntotal

    End Function
    ''' <summary>
    ''' Builds the Maquinas array and the on-screen controls for nmaquinas machines. The array's
    ''' upper bound is nmaquinas + 1, and it is filled from index 1 in nposicion order. Button j,
    ''' its Tag and Maquinas(j) therefore share the same index j.
    ''' </summary>
    Private Sub CrearMaquinas(ByVal nmaquinas As Integer)

        MyControlArray = New ButtonsArray(Me)
        MyLabelArray = New LabelsArray(Me)

        ReDim Maquinas(nmaquinas + 1)
        Try

            'Añadimos los botones correspondientes a cada máquina

            Dim cnTotales As New SqlConnection(My.Settings.CadenaConexionNube)
            Dim sqlMaquina As New SqlCommand("SELECT * FROM maquinas_banca where (idBanca = @banca) AND PuntoDeVenta='1' AND Instalacion_activa='1' order by nposicion;", cnTotales)
            sqlMaquina.Parameters.AddWithValue("@banca", My.Settings.idBanca)
            cnTotales.Open()

            Dim reader As SqlDataReader = sqlMaquina.ExecuteReader()
            If reader.HasRows = True Then
                Dim i As Integer = 1
                While reader.Read()
                    Maquinas(i).Id = reader.Item("id_maquina")
                    Maquinas(i).Posicion = reader.Item("nposicion")
                    Maquinas(i).ip = reader.Item("ip_local")
                    Maquinas(i).Com = reader.Item("com")
                    Maquinas(i).Puerto = reader.Item("puerto")
                    Maquinas(i).Modelo = reader.Item("id_modelo")
                    Maquinas(i).Instalacion = reader.Item("id_instalacion")
                    Maquinas(i).conectada = False
                    Maquinas(i).IntentosDeConexion = 0
                    Maquinas(i).premio = 0
                    Maquinas(i).ValorToken = reader.Item("ValorMoneda")
                    Maquinas(i).ContadoresActualizados = False
                    i = i + 1
                End While
            End If


            Dim j As Integer


            ' Creates three hidden labels per machine: machine k owns labels k*3-2, k*3-1 and k*3,
            ' so machine 2 owns labels 4, 5 and 6.
            For j = 1 To nmaquinas * 3
                MyLabelArray.AddNewLabel()
                MyLabelArray(j).Visible = False
            Next

            For j = 1 To nmaquinas
                MyControlArray.AddNewButton()
                MyControlArray(j).Text = j
                MyControlArray(j).Tag = j
                MyControlArray(j).Size = New Size(106, 134)
                ' Lays buttons out six per row, 120 px apart from x = 20, with rows at y = 330,
                ' 470 and 610. For example, j = 8 is the second button of row two, at (140, 470).
                ' The branches cover j from 1 to 18.
                If j = 1 Then
                    MyControlArray(j).Location = New Point(20, 330)
                ElseIf j > 1 And j < 7 Then
                    MyControlArray(j).Location = New Point(MyControlArray(j - 1).Location.X + 120, 330)
                ElseIf j = 7 Then
                    MyControlArray(j).Location = New Point(20, 470)
                ElseIf j > 7 And j < 13 Then
                    MyControlArray(j).Location = New Point(MyControlArray(j - 1).Location.X + 120, 470)
                ElseIf j = 13 Then
                    MyControlArray(j).Location = New Point(20, 610)
                ElseIf j > 13 And j < 19 Then
                    MyControlArray(j).Location = New Point(MyControlArray(j - 1).Location.X + 120, 610)

                End If
                MyControlArray(j).TextAlign = ContentAlignment.BottomCenter
                MyControlArray(j).Font = New Font(New FontFamily("Arial"), 38, FontStyle.Bold)
                MyControlArray(j).ForeColor = Color.Red
                MyControlArray(j).ContextMenuStrip = FlotMenuMaquina
            Next

            Dim k As Integer


            ' Stacks each machine's labels over its button. Label k*3-1 sits at the button's
            ' top-left, 3 px to the right; k*3-2 goes directly below it; k*3 goes below that with
            ' a 5 px gap.
            For k = 1 To nmaquinas
                MyLabelArray(k * 3 - 1).Location = New Point(MyControlArray(k).Left + 3, MyControlArray(k).Top)
                MyLabelArray(k * 3 - 2).Location = New Point(MyLabelArray(k * 3 - 1).Left, MyLabelArray(k * 3 - 1).Top + MyLabelArray(k * 3 - 1).Height)
                MyLabelArray(k * 3).Location = New Point(MyLabelArray(k * 3 - 2).Left, MyLabelArray(k * 3 - 2).Top + MyLabelArray(k * 3 - 2).Height + 5)
            Next
            cnTotales.Close()
        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Rellenando máquinas")
            Me.Close()
            MDIPrincipal.Close()
            Application.Exit()
        End Try

    End Sub

    ''' <summary>
    ''' Called by ActualizarVentasPagos, CambiarTotal and RellenarDatos. It runs the TotalVentas
    ''' stored procedure on the local database for the current caja and banca.
    ''' </summary>
    Private Function TotalVentasLocal() As Integer
        Dim resultado As Integer
        Try
            Dim sqlconexion As New SqlConnection(My.Settings.CadenaConexionLocal)
            Dim sqlTotales As New SqlCommand("TotalVentas", sqlconexion)
            sqlTotales.CommandType = CommandType.StoredProcedure
            sqlTotales.Parameters.AddWithValue("@caja", My.Settings.NCaja)
            sqlTotales.Parameters.AddWithValue("@banca", My.Settings.idBanca)
            sqlconexion.Open()

            ' ExecuteScalar is called twice, so the procedure runs twice, and a DBNull result
            ' becomes 0. On SqlException a fixed line is appended to log.txt in the current
            ' directory and the exception reaches the caller, so a failure is not a zero total.
            If IsDBNull(sqlTotales.ExecuteScalar) Then
                resultado = 0
            Else
                resultado = sqlTotales.ExecuteScalar
            End If

            sqlconexion.Close()
            sqlTotales.Dispose()

        Catch ex As SqlException
            My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.CurrentDirectory & "\log.txt", vbNewLine & Now() & "--> Calculando Total Ventas Local", True)
            Throw
        End Try

        Return resultado
    End Function
    ''' <summary>
    ''' Runs the same TotalVentas procedure on the cloud database, but a DBNull result becomes -1
    ''' rather than 0. An SqlException is only appended to log.txt and not rethrown, so a failed
    ''' query returns 0.
    ''' </summary>
    Private Function TotalVentasNube() As Integer
        Dim resultado As Integer
        Try
            Dim sqlconexion As New SqlConnection(My.Settings.CadenaConexionNube)
            Dim sqlTotales As New SqlCommand("TotalVentas", sqlconexion)
            sqlTotales.CommandType = CommandType.StoredProcedure
            sqlTotales.Parameters.AddWithValue("@caja", My.Settings.NCaja)
            sqlTotales.Parameters.AddWithValue("@banca", My.Settings.idBanca)
            sqlconexion.Open()

            If IsDBNull(sqlTotales.ExecuteScalar) Then
                resultado = -1
            Else
                resultado = sqlTotales.ExecuteScalar
            End If

            sqlconexion.Close()
            sqlTotales.Dispose()
        Catch ex As SqlException
            My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.CurrentDirectory & "\log.txt", vbNewLine & Now() & "--> Calculando Total Ventas Nube", True)
        End Try
        Return resultado
    End Function
    ''' <summary>
    ''' Shows NombreBanca and direccion from the first matching maquinas_banca row of the branch,
    ''' and keeps the name in NombreBanca. This query does not filter on instalacion_activa. With no
    ''' rows, the labels keep their previous text.
    ''' </summary>
    Private Sub RellenarDatosBanca()
        Dim reader As SqlDataReader
        Try
            'Obtenemos los datos de la banca para mostrarlos en el formulario
            Dim cadenaConexionBase As New SqlConnection(My.Settings.CadenaConexionNube)
            Dim sqlMaquina As New SqlCommand("SELECT * FROM maquinas_banca where (idBanca = @banca) AND PuntoDeVenta='1';", cadenaConexionBase)
            sqlMaquina.Parameters.AddWithValue("@banca", My.Settings.idBanca)
            cadenaConexionBase.Open()

            reader = sqlMaquina.ExecuteReader()
            If reader.Read() Then
                NombreBanca = reader.Item("NombreBanca").ToString()
                lblBanca.Text = NombreBanca
                lblDireccionBanca.Text = reader.Item("direccion").ToString()
            End If

            cadenaConexionBase.Close()

        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Rellenando datos banca")
            Me.Close()
            MDIPrincipal.Close()
            Application.Exit()
        End Try
    End Sub

    ''' <summary>
    ''' Computes the total twice, once for the text and once for the sign, so the stored procedure
    ''' runs four times. FormatNumber gives two decimals, so 1500 shows as 1,500.00 RD$ with the
    ''' regional separators. The colour only ever turns red here; a later non-negative total leaves
    ''' it red.
    ''' </summary>
    Public Sub CambiarTotal()
        txtTotal.Text = FormatNumber(TotalVentasLocal(), 2) & " RD$"
        If (TotalVentasLocal()) < 0 Then
            txtTotal.ForeColor = Color.Red
        End If
    End Sub
    ''' <summary>
    ''' Fills the form in this order: IP, user, branch data, date and time, machines, caja state,
    ''' then the total. With zero machines, cmdCaja is disabled and FormConfigBanca is shown
    ''' modally, so this method waits until that dialog closes.
    ''' </summary>
    Private Sub RellenarDatos()
        'Mostramos la ip del ordenador en el formulario
        lblip.Text = GetIp()

        'Rellenamos los datos del usuario en el formulario
        lblUsuarios.Text = "Cambiar" & vbNewLine & "Usuario"
        lblUsuario.Text = UsuarioActual.IdUsuario
        lblNombreUsuario.Text = UsuarioActual.Nombre

        'Rellenamos los datos de la banca
        RellenarDatosBanca()

        'Ponemos la fecha de hoy en el formulario
        lblFecha.Text = Now.ToShortDateString

        ' The same long time the clock thread writes every second.
        lblHora.Text = DateTime.Now.ToLongTimeString

        'Obtenemos el total de máquinas instaladas en la banca
        Dim NMaquinas As Integer = TotalMaquinas()
        If NMaquinas = 0 Then
            MsgBox("No hay máquinas instaladas")
            cmdCaja.Enabled = False
            FormConfigBanca.ShowDialog()
        Else
            'Creamos las maquinas en el formulario
            CrearMaquinas(NMaquinas)

        End If


        ' The saved CajaAbierta setting decides the caja label text and colour, and whether the
        ' machines start enabled or disabled.
        If My.Settings.CajaAbierta = True Then
            lblcaja.Text = "Cerrar" & vbNewLine & " Caja"
            lblNCaja.Text = My.Settings.NCaja.ToString()
            lblNCaja.ForeColor = Color.Blue

            HabilitarTodasLasMaquinas()
        Else
            lblcaja.Text = "Abrir" & vbNewLine & " Caja"
            lblNCaja.Text = "Caja Cerrada"
            lblNCaja.ForeColor = Color.Red

            InhabilitarTodasLasMaquinas()
        End If


        ' Shows the total the same way as CambiarTotal.
        txtTotal.Text = FormatNumber(TotalVentasLocal(), 2) & " RD$"
        If (TotalVentasLocal()) < 0 Then
            txtTotal.ForeColor = Color.Red
        End If

    End Sub

    ''' <summary>
    ''' Walks every local sale regardless of confirmado, copies those ExisteVenta does not report,
    ''' then confirms them through ActualizarConfirmados. nCopiadas holds the total row count shown
    ''' before the loop. nProcesadas counts rows passed to CopiaVentaNube, including ones whose
    ''' insert failed inside it.
    ''' </summary>
    Private Sub CopiarVentasTodo()
        Dim CadenaConexionLocal As New SqlConnection(My.Settings.CadenaConexionLocal)
        Dim nProcesadas As Integer = 0
        Dim nCopiadas As Integer = 0

        Try
            CadenaConexionLocal.Open()

            Dim ConsultaLocal As New SqlCommand("SELECT COUNT(*) FROM ventas", CadenaConexionLocal)
            nCopiadas = Convert.ToInt32(ConsultaLocal.ExecuteScalar())
            MsgBox("Se analizarán " & nCopiadas & " registros.")

            Dim CopiarLocal As New SqlCommand("SELECT * FROM ventas", CadenaConexionLocal)
            Dim reader As SqlDataReader = CopiarLocal.ExecuteReader
            While reader.Read
                If ExisteVenta(reader.Item("id_caja"), reader.Item("NVenta")) = False Then
                    'si no existe, copiamos el resultado
                    CopiaVentaNube(reader.Item("id_caja"), reader.Item("NVenta"), reader.Item("id_instalacion"), reader.Item("id_empleado"), reader.Item("importe"), reader.Item("hora"), reader.Item("fecha"), reader.Item("ventapago"))
                    nProcesadas = nProcesadas + 1
                End If
            End While
            CadenaConexionLocal.Close()
            ActualizarConfirmados()
        Catch ex As SqlException
            MsgBox("Error copiando ventas todo: " & ex.Message)
        End Try

        CadenaConexionLocal.Close()

    End Sub


End Class
