Imports RALLALIX.My

''' <summary>
''' Reglas y caminos de error que comprueba el código de los trabajos.
''' </summary>
Public Class TestsReglas

    ''' <summary>
    ''' xunit creates a new instance of the test class for each test, so every test reloads
    ''' My.Settings from the test configuration file. This also undoes any connection string or
    ''' setting that an earlier test changed and did not restore.
    ''' </summary>
    Public Sub New()
        Configurar()
    End Sub

    <Fact>
    Public Sub VentaRechazaMaquinaDesconectadaYMasDe1000YAlCerrarSigueElSondeo()
        ' With True, AbrirTpv also opens a cash box through cmdCaja. Clicking a machine button
        ' with the box closed only warns, so the sale path could not be reached without it.
        Dim tpv = AbrirTpv(True)
        Try
            ' The test waits for the poll to mark machine 1 connected before clearing the flag by
            ' hand. Otherwise the flag could still be false from startup, and the wait further
            ' down would prove nothing.
            Assert.True(Esperar(Function() Maquinas(1).conectada))
            ' Only the in-memory flag is cleared; the substitute on port 9001 keeps answering. So
            ' the click must refuse from the flag alone.
            Maquinas(1).conectada = False
            Assert.Equal({"La máquina no está conectada."}, Responder(Sub() BotonMaquina(tpv, 1).PerformClick()))
            ' The next poll sets the flag back because the substitute still answers. After that,
            ' the second click reaches the sale form.
            Assert.True(Esperar(Function() Maquinas(1).conectada))
            ' "lce" reads machine 1's entry counter straight from the substitute. The assertion
            ' after the sale compares against this value to show that no credits were sent.
            Dim entradas As Integer = Maquina(1, "lce")
            ' This starts True, so the assertion further down passes only if the queued code
            ' really ran and found cmdAcreditar disabled after Borrar.
            Dim borrado As Boolean = True
            ' Responder answers every MsgBox with OK and passes the modal FormVenta to this
            ' callback. It is the only non-MsgBox dialog this click opens.
            Dim textos = Responder(Sub() BotonMaquina(tpv, 1).PerformClick(), alAbrir:=Sub(f)
                                                                                           Dim venta = DirectCast(f, FormVenta)
                                                                                           ' Three clicks add enough credits to go over the
                                                                                           ' 1000 RD$ limit, as the single expected message
                                                                                           ' shows.
                                                                                           For i As Integer = 1 To 3
                                                                                               venta.BotonCreditos3.PerformClick()
                                                                                           Next
                                                                                           ' BeginInvoke queues these clicks on the dialog's
                                                                                           ' message loop. They then run after the timer tick
                                                                                           ' that found the form has returned, so later ticks
                                                                                           ' can still find and answer the limit MsgBox that
                                                                                           ' cmdAcreditar raises.
                                                                                           venta.BeginInvoke(Sub()
                                                                                                                 venta.cmdAcreditar.PerformClick()
                                                                                                                 ' Borrar must leave cmdAcreditar disabled, and the
                                                                                                                 ' flag records that state for the assertion outside
                                                                                                                 ' the dialog.
                                                                                                                 venta.BotonBorrar.PerformClick()
                                                                                                                 borrado = venta.cmdAcreditar.Enabled
                                                                                                                 venta.Button2.PerformClick()
                                                                                                             End Sub)
                                                                                       End Sub)
            ' Only the limit message appears. The earlier "not connected" message is not repeated
            ' because the poll has already restored the connection.
            Assert.Equal({"No se permite acreditar mas de 1000 RD$"}, textos)
            ' The entry counter is unchanged, so the refused sale wrote nothing to the machine.
            Assert.Equal(entradas, Maquina(1, "lce"))
            Assert.False(borrado)
            ' DarPremio appends a prize line to the file named by the PREMIOS variable. Machine
            ' 3's button turning yellow shows that the poll is still running after the sale dialog
            ' was dismissed.
            DarPremio(3, 12)
            Assert.True(Esperar(Function() BotonMaquina(tpv, 3).BackColor = Color.Yellow))
        Finally
            Maquina(3, "bsp")
            ' CerrarTpv closes the box first if it is still open, then closes the shared
            ' FormularioTpv. It sits in Finally so that a failed assertion does not leave a box
            ' open for bank 1.
            CerrarTpv()
        End Try
    End Sub

    <Fact>
    Public Sub PagoSinPremioAvisaYNoGuardaNada()
        Dim tpv = AbrirTpv(True)
        Try
            ' mnuPagar acts on MaquinaActual rather than on a clicked button, so the position is
            ' set by hand. No prize has been given to machine 4 in this test.
            MaquinaActual.Posicion = 4
            Assert.Equal({"No hay ningun pago pendiente."}, Responder(Sub() tpv.mnuPagar.PerformClick()))
            ' NCaja holds the box just opened. Zero local rows for it means the refused payment
            ' stored nothing.
            Assert.Equal(0, CInt(Consultar(False, "SELECT COUNT(*) FROM ventas WHERE id_caja = @p0", MySettings.Default.NCaja)))
            Dim hora As String = tpv.lblHora.Text
            ' The clock label must still change within 5 seconds, which shows that the message did
            ' not stop the form's timer.
            Assert.True(Esperar(Function() tpv.lblHora.Text <> hora, 5))
        Finally
            CerrarTpv()
        End Try
    End Sub

    <Fact>
    Public Sub NoSeAbreCajaSiLaBancaYaTieneUnaAbierta()
        ' An open box (estado_caja 1) for bank 1 is written straight into the cloud before the TPV
        ' starts. The open request must then find it and refuse.
        Consultar(True, "INSERT INTO cajas (id_banca, fechahora_apertura, estado_caja, abierta_por) VALUES (1, GETDATE(), 1, 7)")
        Dim tpv = AbrirTpv()
        Try
            Dim textos = Responder(Sub() tpv.cmdCaja.PerformClick())
            ' Both texts come in this order: Responder answers OK to the confirmation, and only
            ' then does the duplicate check run and refuse.
            Assert.Equal({"¿Está seguro de abrir caja?", "No se puede abrir caja, ya hay una caja abierta en esta banca."}, textos)
            Assert.False(MySettings.Default.CajaAbierta)
            Assert.True(CajaCerrada)
        Finally
            ' This closes every open box in the cloud, not only the one inserted here. Later tests
            ' that open a box for bank 1 would otherwise be refused the same way.
            Consultar(True, "UPDATE cajas SET estado_caja = 0 WHERE estado_caja = 1")
            CerrarTpv()
        End Try
    End Sub

    <Fact>
    Public Sub ListadoDeVentasAbreSinCajasRecientesYMuestraLasVentasDeUnaCaja()
        ' Bank 2 has no recent boxes. Even so, the form must load and bind cboHasta instead of
        ' leaving it without a data source.
        MySettings.Default.idBanca = "2"
        Dim listado As New FormListadoVentas
        listado.Show()
        Assert.NotNull(listado.cboHasta.DataSource)
        listado.Close()
        MySettings.Default.idBanca = "1"
        listado = New FormListadoVentas
        listado.Show()
        ' A nine-day range with box "2" typed into cboDesde, followed by a direct call to
        ' RellenarVentasGrid2. This must list 2 sales totalling 600 from the substitute's data.
        listado.DateFechaInicio.Value = Today.AddDays(-9)
        listado.cboDesde.Text = "2"
        listado.RellenarVentasGrid2()
        ' The filter leaves out the placeholder row a DataGridView shows when new rows are
        ' allowed. Otherwise the count would be one too many.
        Assert.Equal(2, listado.DataGridVentas.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
        Assert.Equal("600.00 RD$", listado.txtTotal.Text)
        listado.Close()
    End Sub

    <Fact>
    Public Sub VentaManualPideNivel3YCompruebaLosCampos()
        ' This creates a level-3 cloud user with no employee row. It passes the level check but
        ' fails on the user-data lookup.
        UsuarioSinEmpleado("jefe", 3)
        Dim tpv = AbrirTpv()
        Try
            Dim usuario = "cajero"
            ' The lambda reads the captured usuario variable each time it runs. So changing
            ' usuario below changes the credentials the next entrar() types into FormLogin2. F5
            ' reaches the form through its protected OnKeyDown.
            Dim entrar = Function() Responder(Sub() Disparar(tpv, "OnKeyDown", New KeyEventArgs(Keys.F5)), alAbrir:=Sub(f)
                                                                                                                 Dim login2 = DirectCast(f, FormLogin2)
                                                                                                                 login2.txtUsuario.Text = usuario
                                                                                                                 login2.txtPass.Text = usuario
                                                                                                                 login2.BeginInvoke(Sub()
                                                                                                                                        login2.cmdAceptar.PerformClick()
                                                                                                                                        login2.cmdCerrar.PerformClick()
                                                                                                                                    End Sub)
                                                                                                             End Sub)
            ' cajero exists but its level is below what manual sales need, so the refusal is about
            ' authorisation.
            Assert.Equal({"No está autorizado para realizar ventas o pagos manuales."}, entrar())
            usuario = "jefe"
            ' jefe passes the level check but has no employee row. It therefore fails at the same
            ' lookup as LoginDeUsuarioSinEmpleadoSeRechaza.
            Assert.Equal({"No se han podido recuperar los datos del Usuario: jefe"}, entrar())
            Dim manual As New FormVentaPagoManual
            manual.Show()
            ' Single requires exactly one MsgBox per click. A click that showed none, or two,
            ' fails here instead of further down.
            Dim aceptar = Function() Responder(Sub() manual.cmdAceptar.PerformClick()).Single()
            ' Each line below fills one more field, so the next validation fires. The order
            ' checked is: box, machine, empty amount, non-numeric amount ("12a"), then sale or
            ' payment type.
            Assert.Equal("No hay ninguna caja seleccionada.", aceptar())
            manual.cboNCaja.SelectedIndex = 0
            Assert.Equal("No se ha seleccionado el número de máquina.", aceptar())
            manual.cboNMaquina.SelectedIndex = 0
            Assert.Equal("El campo monto está vacio.", aceptar())
            manual.txtMonto.Text = "12a"
            Assert.Equal("El monto no es válido.", aceptar())
            manual.txtMonto.Text = "120"
            Assert.Equal("No se ha seleccionado si es venta o pago.", aceptar())
            ' Con la base local o la central sin conectar no se da el registro por insertado, y sin
            ' la local tampoco se inserta en la central.
            manual.cboVentaPago.SelectedIndex = 0
            manual.Text = "8-María Gómez"
            ' The selected box id is kept for the cloud count and the local cleanup below.
            Dim caja As Integer = manual.cboNCaja.SelectedValue
            Dim local As String = MySettings.Default.CadenaConexionLocal
            Dim nube As String = MySettings.Default.CadenaConexionNube
            Try
                ' Replacing ",1433" with ",9099" points the local connection at a port where the
                ' test expects no database to answer. The Finally puts both strings back.
                MySettings.Default.CadenaConexionLocal = local.Replace(",1433", ",9099")
                Assert.DoesNotContain("El registro se ha insertado correctamente", Responder(Sub() manual.cmdAceptar.PerformClick()))
                MySettings.Default.CadenaConexionLocal = local
                ' With the local database down, no row for this box and amount reached the cloud
                ' VentasManuales table.
                Assert.Equal(0, CInt(Consultar(True, "SELECT COUNT(*) FROM VentasManuales WHERE id_caja = @p0 AND importe = 120", caja)))
                MySettings.Default.CadenaConexionNube = nube.Replace(",1433", ",9099")
                Assert.DoesNotContain("El registro se ha insertado correctamente", Responder(Sub() manual.cmdAceptar.PerformClick()))
            Finally
                MySettings.Default.CadenaConexionLocal = local
                MySettings.Default.CadenaConexionNube = nube
                ' This removes any unconfirmed 120 sale that an attempt left in the local ventas
                ' table. Later tests sum or read ventas by box id.
                Consultar(False, "DELETE FROM ventas WHERE id_caja = @p0 AND importe = 120 AND confirmado = 0", caja)
            End Try
            manual.Close()
        Finally
            CerrarTpv()
        End Try
    End Sub

    <Fact>
    Public Sub CajeroLeeContadoresPeroNoLosPuedeGuardar()
        ' This logs in as cajero without showing the TPV, which is enough for FormContadores to
        ' apply that user's level.
        Sesion("cajero")
        MaquinaActual.Posicion = 2
        ' Una máquina que rechaza la conexión da error, y la misma conexión sigue sirviendo después.
        Dim conexion As New Slot With {.IP = "127.0.0.1", .Port = 9099}
        ' GetMill returns -1 when the connection is refused.
        Assert.Equal(-1, conexion.GetMill(Slot.Mill.TotalIn))
        conexion.Port = 9002
        ' The same Slot, now aimed at the substitute for position 2, must answer within 5 seconds.
        ' Running it in a task makes a hang fail the assertion instead of blocking the test run.
        Assert.True(Threading.Tasks.Task.Run(Function() conexion.GetMill(Slot.Mill.TotalIn)).Wait(5000))
        Dim contadores As New FormContadores
        contadores.Show()
        ' btnLeer becomes enabled again once the form's read of the counters has finished.
        Assert.True(Esperar(Function() contadores.btnLeer.Enabled))
        Assert.Equal(Maquina(2, "lcs").ToString, contadores.txtContadorSalida.Text)
        ' cajero may read counters but not save them.
        Assert.False(contadores.cmdGuardar.Enabled)
        contadores.Close()
        ' Machine 2's port in the shared Maquinas table is pointed at 9099, so the form's read
        ' fails. The Finally restores 9002, which other tests rely on.
        Maquinas(2).Puerto = 9099
        Try
            contadores = New FormContadores
            contadores.Show()
            Assert.True(Esperar(Function() contadores.btnLeer.Enabled))
            ' A failed read shows "Error" in the field instead of a number.
            Assert.Equal("Error", contadores.txtContadorEntrada.Text)
            contadores.Close()
        Finally
            Maquinas(2).Puerto = 9002
        End Try
    End Sub

    <Fact>
    Public Sub AlArrancarSoloSeCierraLaCajaAbiertaQueLaNubeCerro()
        Const expirada As String = "LA CAJA HA EXPIRADO Y SE HA CERRADO AUTOMÁTICAMENTE"
        ' arrancar replaces the shared FormularioTpv with a new form and returns the MsgBox texts
        ' shown while it starts. This is how the program behaves when it is launched again.
        Dim arrancar = Function()
                           FormularioTpv = New FormTPV
                           Return Responder(Sub() FormularioTpv.Show())
                       End Function
        ' Only the login and the bank setting from AbrirTpv are needed. The form is closed at once
        ' so that arrancar can start a fresh one.
        AbrirTpv().Close()
        ' No box is open locally yet, so startup must not report an expired box.
        Assert.DoesNotContain(expirada, arrancar())
        ' This opens a box on the restarted TPV. CajaAbierta and NCaja are kept in My.Settings
        ' across forms.
        Responder(Sub() FormularioTpv.cmdCaja.PerformClick())
        FormularioTpv.Close()
        ' The box is closed in the cloud behind the TPV's back, while the local settings still say
        ' it is open.
        Consultar(True, "UPDATE cajas SET estado_caja = 0 WHERE id_caja = @p0", MySettings.Default.NCaja)
        Try
            ' On the next start, the local open box and the closed cloud box disagree. The TPV
            ' must then report the expiry and clear CajaAbierta.
            Assert.Contains(expirada, arrancar())
            Assert.False(MySettings.Default.CajaAbierta)
        Finally
            CerrarTpv()
        End Try
    End Sub

End Class
