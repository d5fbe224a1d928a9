Imports RALLALIX.My

''' <summary>
''' Una prueba por trabajo del programa, por su propio código y contra los sustitutos.
''' </summary>
Public Class TestsTrabajos

    Public Sub New()
        Configurar()
    End Sub

    <Fact>
    Public Sub LoginCorrectoAñadeEmpleadoLocalYEscribeLog()
        Sesion("cajero")
        Assert.True(UsuarioValido)
        Assert.Equal("7", UsuarioActual.IdUsuario)
        Assert.Equal(1, UsuarioActual.Nivel)
        Assert.Equal(1, CInt(Consultar(False, "SELECT COUNT(*) FROM empleados WHERE id_empleado = 7")))
        Assert.Contains("El usuario cajero se ha logueado.", IO.File.ReadAllText("log.txt"))
    End Sub

    <Fact>
    Public Sub LoginConClaveMalaEsIncorrecto()
        Assert.Equal({"Login Incorrecto"}, Sesion("cajero-mala"))
        Assert.False(UsuarioValido)
    End Sub

    <Fact>
    Public Sub PantallaPrincipalMuestraBancaYUnBotonPorMaquina()
        Dim tpv = AbrirTpv()
        Try
            Assert.Equal("Banca Los Prados", tpv.lblBanca.Text)
            Assert.StartsWith("Av. 27 de Febrero", tpv.lblDireccionBanca.Text)
            Assert.Equal("María Gómez", tpv.lblNombreUsuario.Text)
            Dim botones = tpv.Controls.OfType(Of Button).Where(Function(b) b.Size = New Size(106, 134)).Select(Function(b) b.Text)
            Assert.Equal({"1", "2", "3", "4", "5", "6"}, botones)
            Assert.True(ExisteCampo("CEntradasInicialesCaja"))
        Finally
            CerrarTpv()
        End Try
    End Sub

    <Fact>
    Public Sub AbrirYCerrarCajaEnNubeYLocal()
        Dim tpv = AbrirTpv(True)
        Dim caja As Integer = MySettings.Default.NCaja
        Try
            Assert.True(MySettings.Default.CajaAbierta)
            Assert.Equal(caja.ToString, tpv.lblNCaja.Text)
            Assert.Equal(1, CInt(Consultar(True, "SELECT estado_caja FROM cajas WHERE id_caja = @p0", caja)))
            Assert.Equal(1, CInt(Consultar(False, "SELECT COUNT(*) FROM cajas WHERE id_caja = @p0", caja)))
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
            Assert.True(Esperar(Function() Enumerable.Range(1, 6).All(Function(i) Maquinas(i).conectada)))
            DarPremio(5, 3)
            Assert.True(Esperar(Function() Maquinas(5).PremioPendiente))
            Assert.Equal(3, Maquinas(5).premio)
        Finally
            Maquina(5, "bsp")
            CerrarTpv()
        End Try
    End Sub

    <Fact>
    Public Sub VentaDe100ConToken25EnviaCuatroCreditosYSeGuarda()
        Dim tpv = AbrirTpv(True)
        Try
            Assert.True(Esperar(Function() Maquinas(1).conectada))
            Dim entradas As Integer = Maquina(1, "lce")
            MaquinaActual.Posicion = 1
            Dim venta As New FormVenta
            venta.Show()
            venta.BotonCreditos2.PerformClick()
            Responder(Sub() venta.cmdAcreditar.PerformClick())
            Assert.Equal(entradas + 4, Maquina(1, "lce"))
            Assert.Equal(100, CInt(Consultar(False, "SELECT importe FROM ventas WHERE id_caja = @p0 AND ventapago = 'venta'", MySettings.Default.NCaja)))
            Assert.Equal("100.00 RD$", tpv.txtTotal.Text)
            Dim resumen = Application.OpenForms.OfType(Of FormReqVenta).Single()
            Assert.Equal("4 Créditos confirmados", resumen.lblConfirmados.Text)
            resumen.Close()
        Finally
            CerrarTpv()
        End Try
    End Sub

    <Fact>
    Public Sub PagoDePremioPoneParcialesACeroYRestaDelTotal()
        Dim tpv = AbrirTpv(True)
        Try
            DarPremio(2, 8)
            Assert.True(Esperar(Function() Maquina(2, "ls") = 8))
            MaquinaActual.Posicion = 2
            Dim pago As New FormPago
            pago.Show()
            Assert.True(Esperar(Function() pago.cmdPagar.Enabled))
            Dim textos = Responder(Sub() pago.cmdPagar.PerformClick())
            Assert.Equal("Se van a pagar  40 de la máquina Nº 2", textos(0))
            Assert.Equal(0, Maquina(2, "ls"))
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
            Consultar(False, "INSERT INTO ventas (id_caja, NVenta, id_instalacion, id_empleado, importe, hora, fecha, ventapago, confirmado) VALUES (@p0, 1, 203, 8, 250, '10:00:00', @p1, 'venta', 0)", caja, Today)
            tpv.Sincronizar()
            Assert.Equal(250, CInt(Consultar(True, "SELECT importe FROM ventas WHERE id_caja = @p0 AND NVenta = 1", caja)))
            Assert.True(CBool(Consultar(False, "SELECT confirmado FROM ventas WHERE id_caja = @p0", caja)))
            Assert.Equal(250, CInt(Consultar(True, "SELECT TotalVentas FROM cajas WHERE id_caja = @p0", caja)))
        Finally
            CerrarTpv()
        End Try
    End Sub

    <Fact>
    Public Sub ConfigurarBancaCopiaMaquinasALocal()
        Dim config As New FormConfigBanca
        Responder(Sub() config.Show())
        config.cboconsorcios.SelectedIndex = 0
        Disparar(config.cboconsorcios, "OnSelectionChangeCommitted", EventArgs.Empty)
        Disparar(config.cboBancas, "OnSelectionChangeCommitted", EventArgs.Empty)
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
        reportes.DateFechaInicio.Value = Today.AddDays(-30)
        reportes.cmdAceptar.PerformClick()
        Dim cajas As Integer = CInt(Consultar(True, "SELECT COUNT(*) FROM cajas WHERE id_banca = 1"))
        Assert.Equal(cajas, reportes.DataGridVentas.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
        Assert.Equal(FormatNumber(Consultar(True, "SELECT SUM(total_venta) FROM cajas WHERE id_banca = 1"), 2), reportes.txtTotalCajas.Text)
        Disparar(reportes.DataGridVentas, "OnCellClick", New DataGridViewCellEventArgs(7, 0))
        Assert.True(reportes.DataGridVentas2.Visible)
        Dim caja = reportes.DataGridVentas.Rows(0).Cells("CajaId").Value
        Assert.Equal(FormatNumber(Consultar(True, "SELECT COALESCE(SUM(importe), 0) FROM ventas WHERE id_caja = @p0", caja), 2), reportes.txtTotalVentas.Text)
        reportes.cmdVolverCajas.PerformClick()
        Assert.True(reportes.DataGridVentas.Visible)
        reportes.Close()
    End Sub

    <Fact>
    Public Sub ContadoresSeLeenYElSupervisorLosEscribe()
        Dim tpv = AbrirTpv()
        Try
            MaquinaActual.Posicion = 3
            Dim contadores As New FormContadores
            contadores.Show()
            Assert.True(Esperar(Function() contadores.cmdGuardar.Enabled))
            Assert.Equal(Maquina(3, "lce").ToString, contadores.txtContadorEntrada.Text)
            contadores.txtContadorEntrada.Text = "1500"
            contadores.txtContadorSalida.Text = "700"
            Assert.Empty(Responder(Sub() contadores.cmdGuardar.PerformClick()))
            Assert.Equal(1500, Maquina(3, "lce"))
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
            Dim registro = IO.Path.Combine(IO.Path.GetDirectoryName(Environment.GetEnvironmentVariable("PREMIOS")), "maquinas.log")
            For Each item In {tpv.mnuItmReset, tpv.mnuHabilitar, tpv.mnuItmDeshabilitar, tpv.mnuJackpot, tpv.mnuJackpot}
                item.PerformClick()
            Next
            Dim lineas = IO.File.ReadAllLines(registro).Where(Function(l) l.StartsWith("Máquina 4 <-")).Select(Function(l) l.Split(" "c)(3)).ToList()
            Assert.Equal({"rs", "ps", "fs", "lon", "lof"}, lineas.Skip(lineas.Count - 5))
        Finally
            CerrarTpv()
        End Try
    End Sub

End Class
