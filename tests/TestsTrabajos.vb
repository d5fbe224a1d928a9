Imports RALLALIX.My

''' <summary>
''' Una prueba por trabajo del programa, por su propio código y contra los sustitutos.
''' </summary>
Public Class TestsTrabajos

    ''' <summary>
    ''' A new instance is created for each test, so My.Settings is reloaded from the test
    ''' configuration before each one.
    ''' </summary>
    Public Sub New()
        Configurar()
    End Sub

    <Fact>
    Public Sub LoginCorrectoAñadeEmpleadoLocalYEscribeLog()
        Sesion("cajero")
        Assert.True(UsuarioValido)
        ' A successful login fills UsuarioActual from the cloud. cajero is employee 7 at level 1.
        Assert.Equal("7", UsuarioActual.IdUsuario)
        Assert.Equal(1, UsuarioActual.Nivel)
        ' The login copies that employee into the local empleados table, which the count for id 7
        ' checks.
        Assert.Equal(1, CInt(Consultar(False, "SELECT COUNT(*) FROM empleados WHERE id_empleado = 7")))
        ' log.txt is read relative to the working directory, where the program writes its log.
        Assert.Contains("El usuario cajero se ha logueado.", IO.File.ReadAllText("log.txt"))
    End Sub

    <Fact>
    Public Sub LoginConClaveMalaEsIncorrecto()
        ' Sesion uses the same string as both user name and password. "cajero-mala" matches no
        ' user, so the login is rejected.
        Assert.Equal({"Login Incorrecto"}, Sesion("cajero-mala"))
        Assert.False(UsuarioValido)
    End Sub

    <Fact>
    Public Sub LoginDeUsuarioSinEmpleadoSeRechaza()
        UsuarioSinEmpleado("sinempleado", 1)
        Assert.Equal({"No se han podido recuperar los datos del Usuario: sinempleado"}, Sesion("sinempleado"))
        Assert.False(UsuarioValido)
    End Sub

    <Fact>
    Public Sub PantallaPrincipalMuestraBancaUnBotonPorMaquinaYLaHoraDelServidor()
        Dim tpv = AbrirTpv()
        Try
            Assert.Equal("Banca Los Prados", tpv.lblBanca.Text)
            Assert.StartsWith("Av. 27 de Febrero", tpv.lblDireccionBanca.Text)
            Assert.Equal("María Gómez", tpv.lblNombreUsuario.Text)
            ' Machine buttons are picked out by their 106×134 size, the same filter that
            ' BotonMaquina uses, and must read 1 to 6 in order.
            Dim botones = tpv.Controls.OfType(Of Button).Where(Function(b) b.Size = New Size(106, 134)).Select(Function(b) b.Text)
            Assert.Equal({"1", "2", "3", "4", "5", "6"}, botones)
            Assert.True(ExisteCampo("CEntradasInicialesCaja"))
            Dim horaServidor As String = tpv.lblHoraFechaS.Text
            ' The server clock label must be refreshed within 8 seconds, proving it is updated and
            ' not set once.
            Assert.True(Esperar(Function() tpv.lblHoraFechaS.Text <> horaServidor, 8))
            ' The label must lie up to 10 seconds behind local time minus four hours. For example,
            ' at a local 14:00:00 it must read between 09:59:50 and 10:00:00.
            Assert.InRange(CDate(tpv.lblHoraFechaS.Text), Now.AddHours(-4).AddSeconds(-10), Now.AddHours(-4))
        Finally
            CerrarTpv()
        End Try
    End Sub

    <Fact>
    Public Sub AbrirYCerrarCajaEnNubeYLocal()
        Dim tpv = AbrirTpv(True)
        ' This is read after AbrirTpv(True), so caja is the id of the box just opened.
        Dim caja As Integer = MySettings.Default.NCaja
        Try
            Assert.True(MySettings.Default.CajaAbierta)
            Assert.Equal(caja.ToString, tpv.lblNCaja.Text)
            ' The box is open in the cloud (estado_caja 1) and has also been copied into the local
            ' cajas table.
            Assert.Equal(1, CInt(Consultar(True, "SELECT estado_caja FROM cajas WHERE id_caja = @p0", caja)))
            Assert.Equal(1, CInt(Consultar(False, "SELECT COUNT(*) FROM cajas WHERE id_caja = @p0", caja)))
            ' Closing asks exactly one confirmation, which Responder answers with OK.
            Assert.Equal({"¿Está seguro de cerrar caja?"}, Responder(Sub() tpv.cmdCaja.PerformClick()))
            Assert.False(MySettings.Default.CajaAbierta)
            Assert.Equal("Caja Cerrada", tpv.lblNCaja.Text)
            Assert.Equal(0, CInt(Consultar(True, "SELECT estado_caja FROM cajas WHERE id_caja = @p0", caja)))
            Assert.Contains("Cerrada la caja Nº" & caja, IO.File.ReadAllText("log.txt"))
        Finally
            CerrarTpv()
        End Try
    End Sub

    <Fact>
    Public Sub SondeoHabilitaMaquinasYMuestraPremio()
        Dim tpv = AbrirTpv(True)
        Try
            ' Each of the six substitutes on ports 9001 to 9006 must be marked connected by the
            ' poll.
            Assert.True(Esperar(Function() Enumerable.Range(1, 6).All(Function(i) Maquinas(i).conectada)))
            DarPremio(5, 3)
            ' A prize of 3 written for position 5 must show up as a pending prize with that
            ' amount.
            Assert.True(Esperar(Function() Maquinas(5).PremioPendiente))
            Assert.Equal(3, Maquinas(5).premio)
            ' Port 9099 makes machine 6's poll fail. The expected log text is matched exactly as
            ' the program writes it.
            Maquinas(6).Puerto = 9099
            Assert.True(Esperar(Function() tpv.rtLog.Text.Contains("Respueste invalida en la máquina número6")))
            ' Tres fallos seguidos la inhabilitan también con la caja abierta.
            Assert.True(Esperar(Function() Not Maquinas(6).conectada, 20))
            ' Una máquina con datos malos hace fallar cada pasada, que aun así espera sus 3 segundos.
            Maquinas(6).ip = Nothing
            ' Passes are counted by splitting the log on the line written when machine 1 is
            ' checked. With n occurrences, Split returns n + 1 pieces, so the difference between
            ' two readings is the number of passes started.
            Dim pasadas = Function() tpv.rtLog.Text.Split({"Chequeando maquina: 1"}, StringSplitOptions.None).Length
            Dim antes As Integer = pasadas()
            DelayMs(4000)
            ' At one pass per 3 seconds, 4 seconds can hold 1 or 2 new passes. For example, passes
            ' starting at 0.5 s and 3.5 s give 2. A loop that did not wait would give many more.
            Assert.InRange(pasadas() - antes, 1, 2)
        Finally
            ' This restores machine 6's port for later tests, and the Finally also runs if a wait
            ' failed.
            Maquinas(6).Puerto = 9006
            Maquina(5, "bsp")
            CerrarTpv()
        End Try
    End Sub

    <Fact>
    Public Sub VentaDe100ConToken25EnviaCuatroCreditosYSeGuarda()
        Dim tpv = AbrirTpv(True)
        Try
            Assert.True(Esperar(Function() Maquinas(1).conectada))
            ' This is machine 1's entry counter before any sale. Both sales are checked against
            ' it.
            Dim entradas As Integer = Maquina(1, "lce")
            ' vender opens the sale form from machine 1's button, picks BotonCreditos2 and credits
            ' it. The queued code closes the form only if crediting left it visible, so the dialog
            ' always ends.
            Dim vender = Sub() Responder(Sub() BotonMaquina(tpv, 1).PerformClick(), alAbrir:=Sub(f)
                                                                                             Dim venta = DirectCast(f, FormVenta)
                                                                                             venta.BotonCreditos2.PerformClick()
                                                                                             venta.BeginInvoke(Sub()
                                                                                                                   venta.cmdAcreditar.PerformClick()
                                                                                                                   If venta.Visible Then venta.Close()
                                                                                                               End Sub)
                                                                                         End Sub)
            vender()
            ' A 100 sale at a token of 25 is 100 / 25 = 4 credits added to the entry counter.
            Assert.Equal(entradas + 4, Maquina(1, "lce"))
            Assert.Equal(100, CInt(Consultar(False, "SELECT importe FROM ventas WHERE id_caja = @p0 AND ventapago = 'venta'", MySettings.Default.NCaja)))
            Assert.Equal("100.00 RD$", tpv.txtTotal.Text)
            ' The FormReqVenta summary stays open after the sale dialog ends. Single requires
            ' exactly one, so it must be closed before the second sale.
            Dim resumen = Application.OpenForms.OfType(Of FormReqVenta).Single()
            Assert.Equal("4 Créditos confirmados", resumen.lblConfirmados.Text)
            resumen.Close()
            ' Contadores que sólo se leen al quinto intento, antes y después de acreditar.
            Dim lenta = MaquinaLenta(1, 4)
            ' The listener took a free port from the system (port 0), read back here from its
            ' LocalEndpoint.
            Maquinas(1).Puerto = CType(lenta.LocalEndpoint, Net.IPEndPoint).Port
            ' Only log text written after this point is searched, so the counter line belongs to
            ' the second sale.
            Dim inicioLog As Integer = IO.File.ReadAllText("log.txt").Length
            vender()
            ' The second sale adds another 4 credits through the slow machine, so 8 in total.
            Assert.Equal(entradas + 8, Maquina(1, "lce"))
            Assert.Equal(200, CInt(Consultar(False, "SELECT SUM(importe) FROM ventas WHERE id_caja = @p0", MySettings.Default.NCaja)))
            Assert.Contains("Contador de entrada despues de acreditar: " & (entradas + 8), IO.File.ReadAllText("log.txt").Substring(inicioLog))
            Application.OpenForms.OfType(Of FormReqVenta).Single().Close()
            lenta.Stop()
        Finally
            ' This restores the substitute's port whether or not the slow machine was reached.
            Maquinas(1).Puerto = 9001
            CerrarTpv()
        End Try
    End Sub

    <Fact>
    Public Sub PagoDePremioPoneParcialesACeroYRestaDelTotal()
        Dim tpv = AbrirTpv(True)
        Try
            DarPremio(2, 8)
            ' A prize of 8 written for position 2 must turn that machine's button yellow before it
            ' can be paid.
            Assert.True(Esperar(Function() BotonMaquina(tpv, 2).BackColor = Color.Yellow))
            Dim textos = Responder(Sub() BotonMaquina(tpv, 2).PerformClick(), alAbrir:=Sub(f)
                                                                                           Dim pago = DirectCast(f, FormPago)
                                                                                           pago.BeginInvoke(Sub()
                                                                                                                ' The wait runs inside the dialog's queued code, so
                                                                                                                ' cmdPagar is clicked only once the form has enabled
                                                                                                                ' it.
                                                                                                                Esperar(Function() pago.cmdPagar.Enabled)
                                                                                                                pago.cmdPagar.PerformClick()
                                                                                                            End Sub)
                                                                                       End Sub)
            ' The first MsgBox confirms the payment. Here the 8-credit prize is announced as 40.
            Assert.Equal("Se van a pagar  40 de la máquina Nº 2", textos(0))
            ' "ls" on machine 2 returns 0 after paying, as the test name expects once the partial
            ' counters are reset.
            Assert.Equal(0, Maquina(2, "ls"))
            ' A payment is stored as a negative importe, so the box total drops from 0 to -40.
            Assert.Equal(-40, CInt(Consultar(False, "SELECT importe FROM ventas WHERE id_caja = @p0", MySettings.Default.NCaja)))
            Assert.Equal("-40.00 RD$", tpv.txtTotal.Text)
        Finally
            CerrarTpv()
        End Try
    End Sub

    <Fact>
    Public Sub SincronizarCopiaVentasALaNubeYLasConfirma()
        Dim tpv = AbrirTpv(True)
        Dim caja As Integer = MySettings.Default.NCaja
        Try
            ' An unconfirmed local sale of 250 is inserted for the open box. Sincronizar must copy
            ' it to the cloud and mark it confirmed locally.
            Consultar(False, "INSERT INTO ventas (id_caja, NVenta, id_instalacion, id_empleado, importe, hora, fecha, ventapago, confirmado) VALUES (@p0, 1, 203, 8, 250, '10:00:00', @p1, 'venta', 0)", caja, Today)
            tpv.Sincronizar()
            Assert.Equal(250, CInt(Consultar(True, "SELECT importe FROM ventas WHERE id_caja = @p0 AND NVenta = 1", caja)))
            Assert.True(CBool(Consultar(False, "SELECT confirmado FROM ventas WHERE id_caja = @p0", caja)))
            ' Syncing also updates the cloud box's TotalVentas with the copied amount.
            Assert.Equal(250, CInt(Consultar(True, "SELECT TotalVentas FROM cajas WHERE id_caja = @p0", caja)))
        Finally
            CerrarTpv()
        End Try
    End Sub

    <Fact>
    Public Sub ConfigurarBancaCopiaMaquinasALocal()
        Dim config As New FormConfigBanca
        ' The form is shown inside Responder because loading it may raise MsgBoxes that would
        ' otherwise block.
        Responder(Sub() config.Show())
        config.cboconsorcios.SelectedIndex = 0
        ' Setting SelectedIndex from code does not raise SelectionChangeCommitted, so the event is
        ' raised through the protected method. This loads the bank list, and the next call loads
        ' that bank's machines.
        Disparar(config.cboconsorcios, "OnSelectionChangeCommitted", EventArgs.Empty)
        Disparar(config.cboBancas, "OnSelectionChangeCommitted", EventArgs.Empty)
        ' The grid lists bank 1's six machines, which saving copies into the local instalaciones
        ' table.
        Assert.Equal(6, config.datagridv.Rows.Count)
        Dim textos = Responder(Sub() config.cmdGuardar.PerformClick())
        Assert.Contains("¿Cambiar banca a 1-Banca Los Prados?", textos)
        Assert.Equal("1", MySettings.Default.idBanca)
        Assert.Equal(6, CInt(Consultar(False, "SELECT COUNT(*) FROM instalaciones")))
        Assert.Equal(1, CInt(Consultar(False, "SELECT COUNT(*) FROM bancas WHERE id_banca = 1")))
    End Sub

    <Fact>
    Public Sub ReportesListanCajasYVentasDeUnaCaja()
        MySettings.Default.idBanca = "1"
        Dim reportes As New FormListadoVentas2
        reportes.Show()
        Dim filas = Function(rejilla As DataGridView) rejilla.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow)
        ' Each range is checked against cloud queries that use the same start date. The grid count
        ' and total must match whatever data exists.
        For Each dias As Integer In {7, 30}
            reportes.DateFechaInicio.Value = Today.AddDays(-dias)
            reportes.cmdAceptar.PerformClick()
            Dim desde As Date = Today.AddDays(-dias)
            Assert.Equal(CInt(Consultar(True, "SELECT COUNT(*) FROM cajas WHERE id_banca = 1 AND fechahora_apertura >= @p0", desde)), filas(reportes.DataGridVentas))
            ' FormatNumber with 2 decimals gives the same text format as txtTotalCajas, including
            ' for an empty range summed as 0.
            Assert.Equal(FormatNumber(Consultar(True, "SELECT COALESCE(SUM(total_venta), 0) FROM cajas WHERE id_banca = 1 AND fechahora_apertura >= @p0", desde), 2), reportes.txtTotalCajas.Text)
            Assert.Equal({"Nº de Caja", "Total Vendido", "ventas"}, {reportes.DataGridVentas.Columns(1).HeaderText, reportes.DataGridVentas.Columns(4).HeaderText, reportes.DataGridVentas.Columns(7).HeaderText})
            Assert.Equal(8, reportes.DataGridVentas.Columns.Count)
        Next
        For fila As Integer = 0 To 1
            ' A click on column 7 ("ventas") of a row switches to that box's sales grid. The loop
            ' needs at least two boxes in the 30-day range.
            Disparar(reportes.DataGridVentas, "OnCellClick", New DataGridViewCellEventArgs(7, fila))
            Assert.True(reportes.DataGridVentas2.Visible)
            ' The box id is read from the CajaId cell of the same row, so the expected counts come
            ' from the box that was clicked.
            Dim caja = reportes.DataGridVentas.Rows(fila).Cells("CajaId").Value
            Assert.Equal(CInt(Consultar(True, "SELECT COUNT(*) FROM ventas WHERE id_caja = @p0", caja)), filas(reportes.DataGridVentas2))
            Assert.Equal(FormatNumber(Consultar(True, "SELECT COALESCE(SUM(importe), 0) FROM ventas WHERE id_caja = @p0", caja), 2), reportes.txtTotalVentas.Text)
            reportes.cmdVolverCajas.PerformClick()
            Assert.True(reportes.DataGridVentas.Visible)
        Next
        ' Un clic bajo la última fila de cada rejilla no deja filas en blanco: la otra caja y la nueva consulta se pintan enteras.
        Dim clicAlFinal = Sub(rejilla As DataGridView)
                              ' The cell rectangle of column 1 in the last data row gives the
                              ' point for the click, 5 pixels below its bottom edge, in the blank
                              ' area under the rows.
                              Dim ultima = rejilla.GetCellDisplayRectangle(1, filas(rejilla) - 1, False)
                              Dim clic As New MouseEventArgs(MouseButtons.Left, 1, ultima.X + 5, ultima.Bottom + 5, 0)
                              Disparar(rejilla, "OnMouseDown", clic)
                              ' Both mouse events are sent, because a click is only complete after
                              ' the button is released.
                              Disparar(rejilla, "OnMouseUp", clic)
                          End Sub
        Disparar(reportes.DataGridVentas, "OnCellClick", New DataGridViewCellEventArgs(7, 0))
        ' A blank-area click in the sales grid of the first box, then going back and opening the
        ' second box, must still show all of the second box's sales.
        clicAlFinal(reportes.DataGridVentas2)
        reportes.cmdVolverCajas.PerformClick()
        Disparar(reportes.DataGridVentas, "OnCellClick", New DataGridViewCellEventArgs(7, 1))
        Assert.Equal(CInt(Consultar(True, "SELECT COUNT(*) FROM ventas WHERE id_caja = @p0", reportes.DataGridVentas.Rows(1).Cells("CajaId").Value)), filas(reportes.DataGridVentas2))
        reportes.cmdVolverCajas.PerformClick()
        ' The number of boxes is taken before the blank click, so the new query can be compared
        ' with it.
        Dim cajas As Integer = filas(reportes.DataGridVentas)
        clicAlFinal(reportes.DataGridVentas)
        Assert.True(reportes.DataGridVentas.Visible)
        reportes.cmdAceptar.PerformClick()
        ' DrawToBitmap forces the grid to paint, so blank rows left by the click would show up as
        ' a wrong count.
        reportes.DataGridVentas.DrawToBitmap(New Bitmap(reportes.DataGridVentas.Width, reportes.DataGridVentas.Height), reportes.DataGridVentas.ClientRectangle)
        Assert.Equal(cajas, filas(reportes.DataGridVentas))
        reportes.Close()
    End Sub

    <Fact>
    Public Sub ContadoresSeLeenYElSupervisorLosEscribe()
        Dim tpv = AbrirTpv()
        Try
            ' FormContadores works on MaquinaActual, set here to machine 3.
            MaquinaActual.Posicion = 3
            Dim contadores As New FormContadores
            contadores.Show()
            ' cmdGuardar is enabled only for the supervisor and only after the read finishes. The
            ' wait covers both.
            Assert.True(Esperar(Function() contadores.cmdGuardar.Enabled))
            Assert.Equal(Maquina(3, "lce").ToString, contadores.txtContadorEntrada.Text)
            contadores.txtContadorEntrada.Text = "1500"
            contadores.txtContadorSalida.Text = "700"
            ' Saving must raise no MsgBox at all.
            Assert.Empty(Responder(Sub() contadores.cmdGuardar.PerformClick()))
            Assert.Equal(1500, Maquina(3, "lce"))
            ' The substitute reports the written values back on a direct read.
            Assert.Equal(700, Maquina(3, "lcs"))
            contadores.Close()
        Finally
            CerrarTpv()
        End Try
    End Sub

    <Fact>
    Public Sub OrdenesDelMenuLleganALaMaquina()
        Dim tpv = AbrirTpv()
        Try
            MaquinaActual.Posicion = 4
            ' The substitutes write maquinas.log in the same directory as the PREMIOS file.
            Dim registro = IO.Path.Combine(IO.Path.GetDirectoryName(Environment.GetEnvironmentVariable("PREMIOS")), "maquinas.log")
            ' mnuJackpot is clicked twice: the first click must send "lon" and the second "lof".
            For Each item In {tpv.mnuItmReset, tpv.mnuHabilitar, tpv.mnuItmDeshabilitar, tpv.mnuJackpot, tpv.mnuJackpot}
                item.PerformClick()
            Next
            ' A log line such as "Máquina 4 <- rs" splits on spaces into Máquina, 4, <-, rs. Index
            ' 3 is therefore the order.
            Dim lineas = IO.File.ReadAllLines(registro).Where(Function(l) l.StartsWith("Máquina 4 <-")).Select(Function(l) l.Split(" "c)(3)).ToList()
            ' Only the last five orders for machine 4 are compared, so orders from earlier tests
            ' or polls do not matter.
            Assert.Equal({"rs", "ps", "fs", "lon", "lof"}, lineas.Skip(lineas.Count - 5))
        Finally
            CerrarTpv()
        End Try
    End Sub

    <Fact>
    Public Sub CajaCerradaEnLaNubeSeCierraEnLocalConSuMensaje()
        Dim tpv = AbrirTpv(True)
        Try
            ' Una pasada sin nube (corte breve) no para la comprobación.
            Dim cadena As String = MySettings.Default.CadenaConexionNube
            ' Replacing ",1433;" with ",1;" points the cloud connection at port 1. The 12 seconds
            ' without a cloud connection give the box check time to run while it cannot connect.
            MySettings.Default.CadenaConexionNube = cadena.Replace(",1433;", ",1;")
            DelayMs(12000)
            MySettings.Default.CadenaConexionNube = cadena
            ' The box is closed in the cloud only after the connection string is restored. The
            ' next check can then read that state.
            Consultar(True, "UPDATE cajas SET estado_caja = 0 WHERE id_caja = @p0", MySettings.Default.NCaja)
            ' The wait runs inside Responder, so the expiry MsgBox shown during those 25 seconds
            ' is answered and its text collected.
            Dim textos = Responder(Sub() Esperar(Function() Not MySettings.Default.CajaAbierta AndAlso tpv.lblNCaja.Text = "Caja Cerrada", 25))
            Assert.False(MySettings.Default.CajaAbierta)
            ' The text may be added a tick after the flag changes, so the list is polled.
            Assert.True(Esperar(Function() textos.Contains("LA CAJA HA EXPIRADO Y SE HA CERRADO AUTOMÁTICAMENTE")))
        Finally
            CerrarTpv()
        End Try
    End Sub

    <Fact>
    Public Sub ActualizarTotalYCambiarUsuario()
        Dim tpv = AbrirTpv(True)
        Try
            ' An unconfirmed 1500 sale is inserted locally. cmdSync must then show it with a
            ' thousands separator, as "1,500.00 RD$".
            Consultar(False, "INSERT INTO ventas (id_caja, NVenta, id_instalacion, id_empleado, importe, hora, fecha, ventapago, confirmado) VALUES (@p0, 1, 201, 8, 1500, '10:00:00', @p1, 'venta', 0)", MySettings.Default.NCaja, Today)
            tpv.cmdSync.PerformClick()
            Assert.Equal("1,500.00 RD$", tpv.txtTotal.Text)
            ' Sin base local el total no se lee: el fallo llega a quien lo pide y no se muestra un cero.
            Dim cadena As String = MySettings.Default.CadenaConexionLocal
            ' Port 1 makes the local read fail. The SqlException must reach the caller of
            ' PerformClick, and the label must keep its previous value.
            MySettings.Default.CadenaConexionLocal = cadena.Replace(",1433;", ",1;")
            Try
                Assert.Throws(Of Data.SqlClient.SqlException)(Sub() tpv.cmdSync.PerformClick())
            Finally
                MySettings.Default.CadenaConexionLocal = cadena
            End Try
            Assert.Equal("1,500.00 RD$", tpv.txtTotal.Text)
            ' cmdUsuario opens FormLogin modally. The callback logs in as cajero, and the TPV must
            ' then show that user's name.
            Responder(Sub() tpv.cmdUsuario.PerformClick(), alAbrir:=Sub(f)
                                                                        Dim login = DirectCast(f, FormLogin)
                                                                        login.txtUsuario.Text = "cajero"
                                                                        login.txtPass.Text = "cajero"
                                                                        login.BeginInvoke(Sub() login.cmdAceptar.PerformClick())
                                                                    End Sub)
            Assert.Equal("Juan Pérez", tpv.lblNombreUsuario.Text)
            ' The module flag must be false again once the user change has finished.
            Assert.False(CambiandoUsuario)
        Finally
            CerrarTpv()
        End Try
    End Sub

    <Fact>
    Public Sub ConfigurarBaseDeDatosSinInstanciasNiAutenticacionDeWindows()
        Dim config As New FormConfigDB
        ' The test machine has no local SQL Server instances to list, so loading reports that and
        ' leaves the combo box empty.
        Assert.Equal({"No existen instancias instaladas de SQL Server."}, Responder(Sub() config.Show()))
        Assert.Equal(0, config.cboInstancias.Items.Count)
        ' Connecting with no instance or database chosen must fail with the "Error al conectar"
        ' prefix.
        Assert.StartsWith("Error al conectar: ", Responder(Sub() config.cmdConectar.PerformClick()).Single())
        ' With the instance, database and SQL credentials typed in by hand, saving must report a
        ' successful connection.
        config.cboInstancias.Text = "127.0.0.1,1433"
        config.cboBases.Text = "TPVMaquParaLocal"
        config.txtUsuario.Text = "sa"
        config.txtPass.Text = "ServidorSql"
        Assert.StartsWith("Conexión correcta a", Responder(Sub() config.cmdGuardar.PerformClick()).Single())
    End Sub

    <Fact>
    Public Sub RecaudacionMuestraDiasSinRecaudarYFechaAnterior()
        Dim tpv = AbrirTpv()
        Try
            ' The collection data is read for MaquinaActual, here machine 3.
            MaquinaActual.Posicion = 3
            Dim recaudacion As New FormRecaudacion
            recaudacion.Show()
            Assert.Equal("12", recaudacion.lblDiasSinRec.Text)
            ' The previous collection date is 12 days back, shown in the default date format to
            ' match the 12 in the days label.
            Assert.Equal(Today.AddDays(-12).ToString(), recaudacion.lblRecAnterior.Text)
            Assert.Equal("Banca Los Prados", recaudacion.lblNombreBanca.Text)
            recaudacion.Close()
        Finally
            CerrarTpv()
        End Try
    End Sub

    <Fact>
    Public Sub PropiedadesDeMaquinaYConfiguracionDeRed()
        Dim tpv = AbrirTpv()
        Try
            MaquinaActual.Posicion = 6
            Dim propiedades As FormPropMaquina = Nothing
            ' The properties dialog opens modally. The callback keeps a reference and closes it so
            ' the click returns, and its title and list are read afterwards.
            Responder(Sub() tpv.mnuItmPropiedades.PerformClick(), alAbrir:=Sub(f)
                                                                               propiedades = DirectCast(f, FormPropMaquina)
                                                                               f.Close()
                                                                           End Sub)
            Assert.Equal("Propiedades máquina 6", propiedades.Text)
            ' Machine 6's port is 9000 + 6, as the Maquina helper builds it.
            Assert.Contains("Puerto: 9006", propiedades.lstPropiedades.Items.Cast(Of String))
            Dim red As New FormConfiguracion
            red.Show()
            Assert.Contains("Base de datos nube: Conectada", red.lstPropiedades.Items.Cast(Of String))
            red.Close()
        Finally
            CerrarTpv()
        End Try
    End Sub

    <Fact>
    Public Sub MonitorSerieListaElPuertoDelModulo()
        Dim monitor As New FormMonitorSerie
        monitor.Show()
        Assert.Contains("/dev/ttyUSB0", monitor.cmbPort.Items.Cast(Of String))
        Assert.False(monitor.cmdLeer.Enabled)
        monitor.Close()
    End Sub

    <Fact>
    Public Sub VentaManualDelSupervisorSeGuardaEnLocalYEnLaNube()
        Dim tpv = AbrirTpv(True)
        Try
            ' F5 first opens FormLogin2 and, after the supervisor logs in, FormVentaPagoManual.
            ' The callback tells the two apart by type.
            Dim textos = Responder(Sub() Disparar(tpv, "OnKeyDown", New KeyEventArgs(Keys.F5)), alAbrir:=Sub(f)
                                                                                                     If TypeOf f Is FormLogin2 Then
                                                                                                         Dim login2 = DirectCast(f, FormLogin2)
                                                                                                         login2.txtUsuario.Text = "supervisor"
                                                                                                         login2.txtPass.Text = "supervisor"
                                                                                                         login2.BeginInvoke(Sub() login2.cmdAceptar.PerformClick())
                                                                                                         Return
                                                                                                     End If
                                                                                                     Dim manual = DirectCast(f, FormVentaPagoManual)
                                                                                                     manual.cboNCaja.SelectedIndex = 0
                                                                                                     ' Setting SelectedIndex does not raise
                                                                                                     ' SelectionChangeCommitted, so it is raised by hand
                                                                                                     ' so that the form reacts to the chosen box.
                                                                                                     Disparar(manual.cboNCaja, "OnSelectionChangeCommitted", EventArgs.Empty)
                                                                                                     ' The second machine in the list is id_instalacion
                                                                                                     ' 202, which the cloud query below filters on.
                                                                                                     manual.cboNMaquina.SelectedIndex = 1
                                                                                                     manual.txtMonto.Text = "300"
                                                                                                     manual.cboVentaPago.SelectedIndex = 0
                                                                                                     manual.BeginInvoke(Sub() manual.cmdAceptar.PerformClick())
                                                                                                 End Sub)
            Assert.Contains("El registro se ha insertado correctamente", textos)
            Assert.Equal(300, CInt(Consultar(False, "SELECT importe FROM ventas WHERE id_caja = @p0", MySettings.Default.NCaja)))
            Assert.Equal(300, CInt(Consultar(True, "SELECT importe FROM VentasManuales WHERE id_caja = @p0 AND id_instalacion = 202", MySettings.Default.NCaja)))
            ' The manual sale also counts in the TPV total, as 300.00 RD$.
            Assert.Equal("300.00 RD$", tpv.txtTotal.Text)
        Finally
            CerrarTpv()
        End Try
    End Sub

    <Fact>
    Public Sub LogSeMuestraYSeAbreEnElBlocDeNotas()
        Dim tpv = AbrirTpv()
        Try
            tpv.chkVerLog.Checked = True
            Assert.True(tpv.RichTextLog.Visible)
            tpv.AddLog("primera línea")
            tpv.AddLog("segunda línea")
            Dim texto As String = tpv.rtLog.Text
            ' Both lines must be present and in the order they were added. A missing line gives -1
            ' and fails the range.
            Assert.InRange(texto.IndexOf("primera línea"), 0, texto.IndexOf("segunda línea"))
            tpv.cmdLog.PerformClick()
            ' Opening the log starts an external process, detected here in this environment as
            ' xmessage.
            Assert.True(Esperar(Function() Process.GetProcessesByName("xmessage").Any()))
        Finally
            CerrarTpv()
        End Try
    End Sub

    <Fact>
    Public Sub SuperUsuarioConectaYEnviaCreditos()
        Dim tpv = AbrirTpv()
        Try
            tpv.txtIp.Text = "127.0.0.1"
            tpv.txtPuerto.Text = "9005"
            ' The connection to port 9005 answers with a single "Conectado" message and enables
            ' btnEnviar.
            Assert.Equal({"Conectado"}, Responder(Sub() tpv.btnConectar.PerformClick()))
            Assert.True(tpv.btnEnviar.Enabled)
            tpv.btnEnviar.PerformClick()
            Assert.True(Application.OpenForms.OfType(Of FormEnviarCreditos).Any())
            ' A second click disconnects, and the button reads "Conectar" again.
            tpv.btnConectar.PerformClick()
            Assert.Equal("Conectar", tpv.btnConectar.Text)
            Dim entradas As Integer = Maquina(4, "lce")
            tpv.Button2.PerformClick()
            ' Button2 must add 10 to machine 4's entry counter, read directly from the substitute
            ' before and after.
            Assert.Equal(entradas + 10, Maquina(4, "lce"))
        Finally
            CerrarTpv()
        End Try
    End Sub

    <Fact>
    Public Sub TicketDeCajaSeAbre()
        Dim tpv = AbrirTpv()
        Try
            Dim abierto As Form = Nothing
            ' The ticket form opens modally. The callback keeps it and closes it so the menu click
            ' returns.
            Responder(Sub() tpv.TicketCajaToolStripMenuItem.PerformClick(), alAbrir:=Sub(f)
                                                                                        abierto = f
                                                                                        f.Close()
                                                                                    End Sub)
            Assert.IsType(Of FormTicketCaja)(abierto)
        Finally
            CerrarTpv()
        End Try
    End Sub

    <Fact>
    Public Sub SalirCierraElTpvYParaLosHilos()
        ' En un hilo propio; el aviso de salida que Application.Exit deja en la cola de este hilo
        ' lo consume DoEvents, para que no termine los diálogos de las pruebas siguientes.
        Dim tpv As FormTPV = Nothing
        ' AbrirTpv and cmdSalir run on their own thread, whose form loop the exit ends. The main
        ' thread waits up to 60 seconds for it.
        Dim hilo As New Threading.Thread(Sub()
                                             tpv = AbrirTpv()
                                             tpv.cmdSalir.PerformClick()
                                         End Sub)
        hilo.Start()
        Assert.True(hilo.Join(60000))
        Application.DoEvents()
        Assert.True(tpv.IsDisposed)
        ' After the exit the form is disposed and its clock flag is false, so the clock loop has
        ' stopped.
        Assert.False(tpv.boolRelojEnMarcha)
    End Sub

End Class
