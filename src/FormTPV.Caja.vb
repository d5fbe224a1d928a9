' Opens and closes the point-of-sale cash box, keeping a cloud SQL Server database and a local one
' in step, and also drives machine menu actions, payments and counter reading. cmdCaja_Click
' checks the network, both databases and the clock, then calls either AbrirCaja or CerrarCaja.
' AbrirCaja creates the box in the cloud, takes its generated id, enables connected machines and
' mirrors the row locally. CerrarCaja syncs, closes the cloud row, disables machines and
' reconciles sales. My.Settings.NCaja and CajaAbierta carry the open box between runs, and the
' Maquinas array, used from index 1 to NumeroMaquinas, holds each machine's connection state and
' counters.
Imports System.Data.SqlClient
Partial Public Class FormTPV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closes the open box. It syncs, writes the closing totals and closing user to the cloud row
    ''' through ActualizarCaja2, and disables all machines. Only after that succeeds does it clear
    ''' CajaAbierta, relabel the button and reconcile sales. A SqlException returns early, so the
    ''' box stays marked open locally and can be closed again. Exception types other than
    ''' SqlException are not caught here.
    ''' </summary>
    Private Sub CerrarCaja()
        ' The connection is created outside the Try so the Catch block can close it.
        Dim conn As New SqlConnection(My.Settings.CadenaConexionNube) 'creando una conexion en la azure
        Try
            ' Sincronizar runs inside the Try, so a SqlException it raises also aborts the close
            ' before any parameter is sent.
            Sincronizar()
            Dim comando = New SqlCommand("ActualizarCaja2", conn)

            comando.CommandType = CommandType.StoredProcedure

            comando.Parameters.AddWithValue("@fechahora_cierre", Now)
            comando.Parameters.AddWithValue("@total_venta", TotalVentasLocal())
            ' Estado 0 marks the box closed; HayCajaAbierta and NumeroCaja treat estado_caja = 1
            ' as open.
            comando.Parameters.AddWithValue("@estado_caja", 0)
            comando.Parameters.AddWithValue("@cerrada_por", CInt(UsuarioActual.IdUsuario))
            comando.Parameters.AddWithValue("@link_resumen", "Un Link")
            ' NCaja holds the id the cloud returned in AbrirCaja, so this updates the row opened
            ' from this terminal.
            comando.Parameters.AddWithValue("@id_caja", My.Settings.NCaja)
            comando.Parameters.AddWithValue("@total_ventas", TotalVendido())
            comando.Parameters.AddWithValue("@total_pagos", TotalPagado())

            conn.Open()

            'Cerramos la caja
            comando.ExecuteNonQuery()
            conn.Close()
            comando.Dispose()
            InhabilitarTodasLasMaquinas()
        Catch ex As SqlException
            conn.Close()
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Cerrando")
            MsgBox("No se ha podido cerrar caja")
            ' Returning here skips the settings update below, so CajaAbierta stays True and
            ' cmdCaja_Click then recomputes CajaCerrada as False.
            Return

        End Try

        ' Saved at once so the closed state survives a restart; cmdCaja_Click and
        ' CmdConfigBanca_Click both read this flag.
        My.Settings.CajaAbierta = False
        My.Settings.Save()
        lblcaja.Text = "Abrir
 Caja"
        lblNCaja.Text = "Caja Cerrada"
        lblNCaja.ForeColor = Color.Red
        InhabilitarTodasLasMaquinas()
        ' When local and cloud sale totals differ, unconfirmed sales are copied and synced in two
        ' rounds, each copy followed by a sync. No comparison follows the second round.
        If Not (TotalVentasLocal() = TotalVentasNube()) Then
            CopiarVentasSinConfirmar()

            Sincronizar()
            CopiarVentasSinConfirmar()
            Sincronizar()

        End If
        Dim eventoEscritura = "Cerrada la caja Nº" & My.Settings.NCaja & " por el usuario " & UsuarioActual.Nombre
        ' Appends a new line to log.txt in the current directory, with the timestamp before the
        ' event text.
        My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.CurrentDirectory & "\log.txt", vbNewLine & Now() & "--> " & eventoEscritura, True)

    End Sub

    ''' <summary>
    ''' Returns the first column of the first open box row (estado_caja = 1) for My.Settings.idBanca
    ''' in the cloud, or 0 when the query raises a SqlException. With no matching row ExecuteScalar
    ''' gives Nothing, which CInt turns into 0, so 0 covers both cases.
    ''' </summary>
    Function NumeroCaja(idBanca As String) As Integer


        Try
            Dim cnn As New SqlConnection(My.Settings.CadenaConexionNube)
            Dim comando As New SqlCommand("SELECT * FROM cajas where (id_banca = @banca) and (estado_caja = 1);", cnn)

            comando.Parameters.AddWithValue("@banca", My.Settings.idBanca)


            cnn.Open()
            Dim numero As Integer = CInt(comando.ExecuteScalar())
            cnn.Close()
            Return numero

        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Obteniendo Número de caja")
            Return 0
        End Try

    End Function

    Private Sub InsertarCajaEnLocal(ncaja As Integer)
        Try
            Dim connl As New SqlConnection(My.Settings.CadenaConexionLocal)
            Dim comandolocal As SqlCommand
            comandolocal = New SqlCommand("InsertarCaja_2", connl)
            comandolocal.CommandType = CommandType.StoredProcedure

            comandolocal.Parameters.AddWithValue("@id_caja", ncaja)
            comandolocal.Parameters.AddWithValue("@fechahora_apertura", Now)
            comandolocal.Parameters.AddWithValue("@estado_caja", 1)
            comandolocal.Parameters.AddWithValue("@abierta_por", UsuarioActual.IdUsuario)
            comandolocal.Parameters.AddWithValue("@id_banca", My.Settings.idBanca)

            connl.Open()

            comandolocal.ExecuteNonQuery()
            connl.Close()
            comandolocal.Dispose()

        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Insertando caja en local.")
        End Try

    End Sub

    ''' <summary>
    ''' Stores a machine's entry and exit counters in the local maquinas_banca row matched by slot
    ''' position and banca. A SqlException only shows a message, so callers cannot tell whether the
    ''' row was written. An unmatched position updates nothing and raises no error.
    ''' </summary>
    Private Sub CopiarContadores(posicion As Integer, cEntrada As Long, cSalida As Long)
        Try
            Dim conne As New SqlConnection(My.Settings.CadenaConexionLocal)
            Dim comandoe As New SqlCommand
            comandoe.Connection = conne
            comandoe.CommandType = CommandType.Text
            'Actualizando los datos

            comandoe.CommandText = "UPDATE maquinas_banca SET centrada = @centrada, " &
                "csalida = @csalida WHERE nposicion = @posicion AND idBanca = @idbanca"
            comandoe.Parameters.AddWithValue("@centrada", cEntrada)
            comandoe.Parameters.AddWithValue("@csalida", cSalida)
            comandoe.Parameters.AddWithValue("@posicion", posicion)
            comandoe.Parameters.AddWithValue("@idbanca", My.Settings.idBanca)

            'Abrimos la conexion y actualizamos los datos
            conne.Open()

            'Actualizamos los datos
            comandoe.ExecuteNonQuery()

            'Cerramos la conexion
            conne.Close()
            'limpiamos los datos


            comandoe.Dispose()

        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Abriendo Caja y copiando contadores")

        End Try
    End Sub

    Private Sub AbrirCaja()
        Try

            Dim connl As New SqlConnection(My.Settings.CadenaConexionNube)
            Dim comandolocal As SqlCommand
            ' Same procedure name as InsertarCajaEnLocal, but run against the cloud, where
            ' @id_caja comes back as an output carrying the new box number.
            comandolocal = New SqlCommand("InsertarCaja_2", connl)
            comandolocal.CommandType = CommandType.StoredProcedure

            'Creamos la caja a nivel de Azure
            Dim salida = New SqlParameter("@id_caja", 0)
            ' The direction is set before execution so that salida.Value carries back the id the
            ' procedure assigns. That id is read below into NCaja and the log.
            salida.Direction = ParameterDirection.Output
            comandolocal.Parameters.Add(salida)
            comandolocal.Parameters.AddWithValue("@fechahora_apertura", Now)
            comandolocal.Parameters.AddWithValue("@estado_caja", 1)
            comandolocal.Parameters.AddWithValue("@abierta_por", UsuarioActual.IdUsuario)
            comandolocal.Parameters.AddWithValue("@id_banca", My.Settings.idBanca)

            connl.Open()

            comandolocal.ExecuteNonQuery()
            connl.Close()
            comandolocal.Dispose()

            ' Only machines flagged conectada are enabled; the index starts at 1, so Maquinas(0)
            ' is never touched.
            For i As Integer = 1 To NumeroMaquinas

                If Maquinas(i).conectada Then
                    HabilitarMaquina(i)

                End If


            Next

            'Guardamos la variable de caja abierta y la hora y el usuario actuales; 
            My.Settings.NCaja = Convert.ToInt32(salida.Value)
            ' Persisted along with the opening user so the open box survives a restart. A
            ' SqlException above skips all of this and leaves CajaAbierta False.
            My.Settings.CajaAbierta = True
            My.Settings.UsuarioApertura = UsuarioActual.IdUsuario

            My.Settings.Save()

            lblcaja.Text = "Cerrar
 Caja"
            lblNCaja.Text = My.Settings.NCaja.ToString
            lblNCaja.ForeColor = Color.Blue
            ' Resets the displayed box total to zero with two decimals.
            txtTotal.Text = FormatNumber(0, 2) & " RD$"    'El contenido de la caja
            ' A failure here only shows a message; the cloud box stays open.
            InsertarCajaEnLocal(My.Settings.NCaja)
            Dim eventoEscritura = "Abierta la caja Nº" & salida.Value.ToString & " por el usuario " & UsuarioActual.Nombre
            My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.CurrentDirectory & "\log.txt", vbNewLine & Now() & "--> " & eventoEscritura, True)

        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Abriendo Caja")

        End Try
    End Sub
    ''' <summary>
    ''' Counts open boxes (estado_caja = 1) for this banca in the cloud; any count above zero means
    ''' a box is already open. Connection and query errors are not caught here and pass to the
    ''' caller.
    ''' </summary>
    Private Function HayCajaAbierta() As Boolean
        'Comprueba si hay cajas abietas
        Dim Consult As String
        Consult = "SELECT COUNT(*) FROM cajas WHERE id_banca = @banca AND estado_caja = 1"

        Dim sqlConnection1 As New SqlConnection(My.Settings.CadenaConexionNube)
        Dim cmd As New SqlCommand(Consult, sqlConnection1)
        cmd.Parameters.Add(New SqlParameter("@banca", My.Settings.idBanca))

        sqlConnection1.Open()
        ' ExecuteScalar returns Object; the COUNT result reaches the Integer through VB's implicit
        ' conversion.
        Dim cajas As Integer = cmd.ExecuteScalar
        sqlConnection1.Close()

        Select Case cajas

            Case Is > 0
                Return True
            Case Else
                Return False

        End Select
    End Function

    Private Sub cmdCaja_Click(sender As Object, e As EventArgs) Handles cmdCaja.Click

        ' Network, local database and cloud database must all be reachable before the box state is
        ' touched; HayConexionBD must return exactly 1 to pass.
        If Not HayConexionRed() Then
            MsgBox("No se puede Abrir o Cerrar caja porque no hay conexión a la red")
            Return
        End If

        If Not HayConexionBD(My.Settings.CadenaConexionLocal) = 1 Then
            MsgBox("No se puede Abrir o Cerrar caja porque no hay conexión con la base de datos local")
            Return
        End If

        If Not HayConexionBD(My.Settings.CadenaConexionNube) = 1 Then
            MsgBox("No se puede Abrir o Cerrar caja porque no hay conexión con la base de datos Azure")
            Return
        End If

        ' Hours elapsed since HoraApertura. A negative value means the system clock is behind that
        ' time, and anything above 48 is refused too. Example: HoraApertura at 08:00 and Now at
        ' 08:00 two days later gives 48 and passes, while 09:00 that day gives 49 and is refused.
        Dim diferencia As Long = DateDiff(DateInterval.Hour, HoraApertura, Now)

        If diferencia < 0 Then
            MsgBox("Fecha del sistema incorrecta <. Avise al administrador.")
            FormularioTpv.Cursor = Cursors.Default
            Return
        End If

        If diferencia > 48 Then
            MsgBox("Fecha del sistema incorrecta >. Avise al administrador.")
            FormularioTpv.Cursor = Cursors.Default
            Return
        End If


        If My.Settings.CajaAbierta Then
            If MsgBox("¿Está seguro de cerrar caja?", MsgBoxStyle.OkCancel, "Cerrar Caja") = MsgBoxResult.Ok Then
                CerrarCaja()
                ' Derived from the saved setting rather than assumed, so a failed close leaves
                ' CajaCerrada False.
                CajaCerrada = Not My.Settings.CajaAbierta

            End If
        Else
            If MsgBox("¿Está seguro de abrir caja?", MsgBoxStyle.OkCancel, "Abrir Caja") = MsgBoxResult.Ok Then

                ' The cloud check blocks a second open box in the same banca even when this
                ' terminal's setting says closed.
                If HayCajaAbierta() Then
                    MsgBox("No se puede abrir caja, ya hay una caja abierta en esta banca.")
                Else
                    AbrirCaja()
                End If

                ' Also runs when opening was refused or failed, keeping CajaCerrada in line with
                ' the saved setting.
                CajaCerrada = Not My.Settings.CajaAbierta

            End If

        End If

    End Sub

    Private Sub CmdConfigBanca_Click(sender As Object, e As EventArgs) Handles CmdConfigBanca.Click
        'Habre el formulario de configuracion de banca
        If Not My.Settings.CajaAbierta Then
            FormConfigBanca.ShowDialog()
        Else
            MsgBox("No se puede configurar el punto de venta con una caja abierta")

        End If

    End Sub

    Private Sub cmdReportes_Click(sender As Object, e As EventArgs) Handles cmdReportes.Click
        Dim frm As New FormListadoVentas2
        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' This handler and the two after it send a fixed command code to the machine at
    ''' MaquinaActual.Posicion through EnviarComando.
    ''' </summary>
    Private Sub mnuItmReset_Click(sender As Object, e As EventArgs) Handles mnuItmReset.Click
        EnviarComando("rs", MaquinaActual.Posicion)
    End Sub

    Private Sub mnuHabilitar_Click(sender As Object, e As EventArgs) Handles mnuHabilitar.Click
        EnviarComando("ps", MaquinaActual.Posicion)

    End Sub


    Private Sub mnuItmDeshabilitar_Click(sender As Object, e As EventArgs) Handles mnuItmDeshabilitar.Click
        EnviarComando("fs", MaquinaActual.Posicion)

    End Sub

    ''' <summary>
    ''' LuzJackpot is a single form-level flag, not kept per machine. The on/off choice and the menu
    ''' text therefore follow the last toggle, whichever machine is selected.
    ''' </summary>
    Private Sub mnuJackpot_Click(sender As Object, e As EventArgs) Handles mnuJackpot.Click

        If LuzJackpot = False Then
            EnviarComando("lon", MaquinaActual.Posicion)
            mnuJackpot.Text = "Apagar Jackpot"
            LuzJackpot = True
        Else
            EnviarComando("lof", MaquinaActual.Posicion)
            mnuJackpot.Text = "Encender Jackpot"
            LuzJackpot = False
        End If

    End Sub

    Private Sub InsertPago(pago As Integer)

        Dim conL As New SqlConnection(My.Settings.CadenaConexionLocal)
        Dim comandol As New SqlCommand("InsertarVentas", conL)


        ' The message appears before the insert, so it is shown even if the insert then fails.
        MsgBox("Pago en Máquina Nº: " & MaquinaActual.Posicion.ToString & " de " & pago.ToString)

        Try

            comandol.CommandType = CommandType.StoredProcedure
            comandol.Parameters.AddWithValue("@caja", My.Settings.NCaja.ToString)

            comandol.Parameters.AddWithValue("@empleado", UsuarioActual.IdUsuario)
            comandol.Parameters.AddWithValue("@importe", pago * -1)
            comandol.Parameters.AddWithValue("@entradas", MaquinaActual.CEntradaActual)
            comandol.Parameters.AddWithValue("@salidas", MaquinaActual.CSalidaActual)
            comandol.Parameters.AddWithValue("@hora", Date.Now.ToString("HH:mm:ss"))
            comandol.Parameters.AddWithValue("@instalacion", Maquinas(MaquinaActual.Posicion).Instalacion)
            comandol.Parameters.AddWithValue("@fecha", Date.Now.ToString("yyyy-MM-dd"))
            comandol.Parameters.AddWithValue("@ventapago", "pago")
            comandol.Parameters.AddWithValue("@confirmado", True)

            conL.Open()
            comandol.ExecuteNonQuery()

            conL.Close()

        Catch ex As SqlException
            conL.Close()
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Insertando Pago")
        End Try

        ' Set after the Try block, so it is raised whether or not the insert succeeded.
        CambioDatos = True

    End Sub


    Private Sub mnuPagar_Click(sender As Object, e As EventArgs) Handles mnuPagar.Click

        FormPago.ShowDialog()


    End Sub

    Private Sub cmdSync_Click(sender As Object, e As EventArgs) Handles cmdSync.Click

        ' The Sync button recalculates the total through FormularioTpv.CambiarTotal rather than
        ' calling Sincronizar.
        FormularioTpv.CambiarTotal()


    End Sub

    Private Sub cmdConfigDB_Click(sender As Object, e As EventArgs) Handles cmdConfigDB.Click
        FormConfigDB.ShowDialog()

    End Sub

    Private Sub cmdPuertoSerie_Click(sender As Object, e As EventArgs) Handles cmdPuertoSerie.Click

        FormMonitorSerie.ShowDialog()

    End Sub

    Private Sub ToolStripContadores_Click(sender As Object, e As EventArgs) Handles ToolStripContadores.Click


        FormContadores.Text = "Contadores Máquina Nº" & MaquinaActual.Posicion
        FormContadores.ShowDialog()

    End Sub


    Private Sub mnuRecaudar_Click(sender As Object, e As EventArgs) Handles mnuRecaudar.Click
        'Recaudar una máquina.


        FormRecaudacion.ShowDialog()
    End Sub

    Private Sub TicketCajaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TicketCajaToolStripMenuItem.Click
        FormTicketCaja.ShowDialog()
    End Sub

    Private Sub cmdConfigRed_Click(sender As Object, e As EventArgs) Handles cmdConfig.Click
        FormConfiguracion.ShowDialog()
    End Sub

    Private Sub cmdLog_Click(sender As Object, e As EventArgs) Handles cmdLog.Click

        ' Opens the same log.txt that AbrirCaja and CerrarCaja append to.
        Process.Start("notepad.exe", My.Computer.FileSystem.CurrentDirectory & "\log.txt")


    End Sub


    Private Sub FlotMenuMaquina_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles FlotMenuMaquina.Opening
        ' Users below level 3 cannot use the jackpot and box ticket items; this handler only
        ' disables them.
        If UsuarioActual.Nivel < 3 Then
            Me.mnuJackpot.Enabled = False
            Me.TicketCajaToolStripMenuItem.Enabled = False

        End If

    End Sub
    ''' <summary>
    ''' Reads one entry counter and logs the result. A negative value signals a failed read and is
    ''' returned unchanged for the caller to check.
    ''' </summary>
    Private Function ContadorEntrada(NumMaquina As Integer) As Long
        'leer contador de entrada de máquina
        Dim CEntrada As Long = LeerContadorEntrada(NumMaquina)
        If CEntrada >= 0 Then

            EscribirTextLog("Contador entrada máquina" & NumMaquina & ":" & CEntrada)
        Else
            EscribirTextLog("No se ha podido leer el contador de entrada de la maquina: " & NumMaquina)

        End If
        Return CEntrada
    End Function
    ''' <summary>
    ''' Same as ContadorEntrada for the exit counter: a negative value means the read failed and is
    ''' returned as is.
    ''' </summary>
    Private Function ContadorSalida(NumMaquina As Integer) As Long
        'leer contador de salida de máquina
        Dim CSalida As Long = LeerContadorSalida(NumMaquina)
        If CSalida >= 0 Then
            EscribirTextLog("Contador salida máquina" & NumMaquina & ":" & CSalida)
        Else
            EscribirTextLog("No se ha podido leer el contador de salida de la máquina: " & NumMaquina)
        End If
        Return CSalida
    End Function
    ''' <summary>
    ''' Reads the entry and exit counters of every connected machine, trying each up to three times.
    ''' ActualizandoContadores is True while this runs and is cleared both on normal exit and on any
    ''' exception. Such an exception otherwise ends the loop without a message.
    ''' </summary>
    Public Sub LeerContadores()

        Dim i As Integer = 1
        Dim n As Integer = 0
        Dim C As Long = -1
        Dim MensajeError As String
        ActualizandoContadores = True
        Try
            For i = 1 To NumeroMaquinas

                If Maquinas(i).conectada Then

                    EscribirTextLog("Leyendo contadores de máquina " & i)
                    C = -1
                    n = 0
                    'Contador de entrada
                    '   tractamiento error en leer contador de entrada
                    Maquinas(i).CEntradaActual = C
                    Maquinas(i).CSalidaActual = C
                    ' Stops on the first non-negative read or after three failures. Example: reads
                    ' of -1 then 1200 leave n = 1 and CEntradaActual = 1200, while three failed
                    ' reads leave n = 3.
                    Do While ((n < 3) And (C < 0))
                        C = LeerContadorEntrada(i)

                        If C >= 0 Then
                            Maquinas(i).CEntradaActual = C
                            EscribirTextLog("Contador Entrada Máquina" & i & ":" & Maquinas(i).CEntradaActual.ToString)
                        Else
                            n = n + 1
                        End If

                    Loop

                    ' n reaches 3 only when every attempt failed, so the logged message reports
                    ' the counter as -1.
                    If n = 3 Then
                        MensajeError = "No se ha podido leer el contador de entrada de la máquina" & i & ":" & Maquinas(i).CEntradaActual.ToString
                        EscribirTextLog(MensajeError)
                        InsertarError(MensajeError, i)


                    End If

                    'Contador de salida
                    C = -1
                    ' n is reset so the exit counter gets its own three attempts.
                    n = 0
                    Do While ((n < 3) And (C < 0))
                        C = LeerContadorSalida(i)

                        If C >= 0 Then
                            Maquinas(i).CSalidaActual = C
                            EscribirTextLog("Contador Salida Máquina" & i & ":" & Maquinas(i).CSalidaActual.ToString)
                        Else
                            n = n + 1
                        End If

                    Loop


                    If n = 3 Then
                        MensajeError = "No se ha podido leer el contador de salida de la máquina" & i & ":" & Maquinas(i).CSalidaActual.ToString
                        EscribirTextLog(MensajeError)
                        InsertarError(MensajeError, i)

                    End If

                    'Si se han podido leer los contadores, habrá que marcar que se han actualizado


                    If (Maquinas(i).CEntradaActual >= 0) And (Maquinas(i).CSalidaActual >= 0) Then
                        ' Set only when both counters were read; nothing here sets it back to
                        ' False, so a failed machine keeps whatever value it had.
                        Maquinas(i).ContadoresActualizados = True

                    End If

                End If

            Next
        Catch ex As Exception
            ActualizandoContadores = False
            Return
        End Try

        ActualizandoContadores = False

    End Sub
    ''' <summary>
    ''' Returns True only when every connected machine has ContadoresActualizados set. It starts at
    ''' False, so with no connected machine the result is False. Example: machines 1 and 3 are
    ''' connected, 1 updated and 3 not, so the loop exits at 3 with False.
    ''' </summary>
    Private Function ComprobarContadoresActualizados() As Boolean
        'Esta función comprobará que todos los contadores de las distintas máquinas
        'se han actualizado, estonos asegura que se pueden actualizar los contadores
        Dim i As Integer

        Dim ContadoresOk As Boolean = False

        For i = 1 To NumeroMaquinas

            If Maquinas(i).conectada Then

                If Maquinas(i).ContadoresActualizados Then
                    ContadoresOk = True
                Else
                    ContadoresOk = False
                    Exit For

                End If

            End If

        Next

        Return ContadoresOk
    End Function
    ''' <summary>
    ''' Writes a machine's initial counters for box IdCaja into the local maquinas row matched by
    ''' id_maquina. The attempt is logged first. On a SqlException the failure is logged, recorded
    ''' with InsertarError and shown, and False is returned. True means the command ran, even if no
    ''' row matched.
    ''' </summary>
    Private Function GuardarContadoresCajaLocal(ContadorEntrada As Long, ContadorSalida As Long, IdMaquina As Integer, IdCaja As Integer) As Boolean
        ' Las nuevas máquinas se guardarán en la maquinas cuando se conectan
        ' no hará falta guardarla cuando se vaya la luz
        Dim Consult As String
        Dim conexion As SqlConnection
        Dim cmd As SqlCommand


        Consult = "UPDATE maquinas SET  CEntradasInicialesCaja = @centrada, CSalidasInicialesCaja = @csalida, id_caja = @id_caja WHERE id_maquina = @id_maquina"

        conexion = New SqlConnection(My.Settings.CadenaConexionLocal)
        cmd = New SqlCommand(Consult, conexion)

        cmd.Parameters.AddWithValue("@centrada", ContadorEntrada)
        cmd.Parameters.AddWithValue("@csalida", ContadorSalida)
        cmd.Parameters.AddWithValue("@id_maquina", IdMaquina)
        cmd.Parameters.AddWithValue("@id_caja", IdCaja)

        Dim eventoEscritura As String
        Try


            eventoEscritura = "Guardando contadores de caja: " & ContadorEntrada & " " & ContadorSalida & " " & IdMaquina & " " & IdCaja
            EscribirTextLog(eventoEscritura)
            conexion.Open()
            cmd.ExecuteNonQuery()

        Catch ex As SqlException
            eventoEscritura = "no se han podido guardar los contadores de caja en la máquina" & IdMaquina
            EscribirTextLog(eventoEscritura)
            InsertarError(eventoEscritura, IdMaquina)
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Guardando contadores de caja")
            conexion.Close()
            Return False
        End Try

        conexion.Close()
        Return True
    End Function
    ''' <summary>
    ''' Loads stored initial counters for every slot from 1 to NumeroMaquinas, whether the machine
    ''' is connected or not.
    ''' </summary>
    Private Sub ConsultarTodosContadoresCajaLocal()

        For i As Integer = 1 To NumeroMaquinas

            ConsultarContadoresCajaLocal(i)

        Next

    End Sub
    ''' <summary>
    ''' Copies a machine's stored initial counters from the local maquinas row into
    ''' Maquinas(NumMaquina); with no matching row the in-memory values are kept. A SqlException
    ''' shows a message, closes this form and the main MDI form, and exits the application.
    ''' </summary>
    Private Function ConsultarContadoresCajaLocal(NumMaquina As Integer)
        Try
            Dim conexion As New SqlConnection(My.Settings.CadenaConexionLocal)
            Dim cmd As SqlCommand

            Dim reader As SqlDataReader
            Dim consult As String


            consult = "SELECT CEntradasInicialesCaja, CSalidasInicialesCaja FROM maquinas where (id_maquina = @id_maquina)"
            cmd = New SqlCommand(consult, conexion)

            ' Looks the row up by the machine's database Id, not by its slot number.
            cmd.Parameters.AddWithValue("@id_maquina", Maquinas(NumMaquina).Id)


            conexion.Open()
            reader = cmd.ExecuteReader()
            If reader.Read Then
                Maquinas(NumMaquina).CEntradaCaja = reader("CEntradasInicialesCaja")
                Maquinas(NumMaquina).CSalidaCaja = reader("CSalidasInicialesCaja")

            End If


            conexion.Close()


        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Rellenando datos banca")
            Me.Close()
            MDIPrincipal.Close()
            Application.Exit()
        End Try

    End Function


End Class
