' Shows the prize pending on the current slot machine and pays it out. On load the form fills in
' the machine number, a credit estimate from the stored prize and token value, and the date, then
' starts a background thread that reads the machine's partial-out meter and converts it to
' credits. Paying re-reads the meter before and after a confirmation, resets the machine's
' partials until the meter reads zero, and only then records a negative sale through a stored
' procedure. MaquinaActual.Posicion selects the Maquinas entry used by the reads and the payment,
' and SocketOcupado is cleared when paying ends and when the form closes.
Imports System.Data.SqlClient
Imports System.Threading
Public Class FormPago
    Dim respuesta As String = ""
    Dim WithEvents socketCliente As New ClaseClienteSocket
    ''' <summary>
    ''' Thread started in Load to run LeerPago; it is a background thread, so it does not keep the
    ''' process alive after the forms close.
    ''' </summary>
    Dim HiloLeerPago As Thread
    Dim LeyendoPago As Boolean
    Dim RealizandoPago As Boolean

    Private Sub FormPago_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' LeerPago runs on HiloLeerPago and sets control properties through Invoke; cross-thread
        ' checks are turned off for this form.
        Control.CheckForIllegalCrossThreadCalls = False
        txtcrd.BackColor = Color.White
        ' cmdPagar stays disabled until LeerPago obtains a positive meter reading.
        cmdPagar.Enabled = False

        txtnmaquina.Text = MaquinaActual.Posicion.ToString
        ' Initial estimate only, e.g. premio 20 with ValorToken 5 shows 100; setting the text also
        ' fires txtcrd_TextChanged, which fills txtPago.
        txtcrd.Text = Maquinas(MaquinaActual.Posicion).premio * Maquinas(MaquinaActual.Posicion).ValorToken
        txtfecha.Text = Date.Now.ToShortDateString



        ' Running on its own thread keeps the half-second wait and up to five machine reads from
        ' freezing the form.
        HiloLeerPago = New Thread(AddressOf LeerPago)
        HiloLeerPago.IsBackground = True
        HiloLeerPago.Start()
    End Sub

    Private Sub PagoRealizado()

    End Sub


    Private Sub LeerPago()
        ' -1 marks "not read yet"; the retry loop below keeps going while the value is negative.
        Dim ParcialLeido As Integer = -1
        ' What LeerPago does to the form runs on the form's thread; the machine reads stay on
        ' the caller's thread.
        Me.Invoke(Sub()
        Me.cmdLeerPago.Enabled = False
        Me.txtcrd.BackColor = Color.White
        txtPago.BackColor = Color.White
        lblconfirmado1.Visible = False
        lblconfirmado2.Visible = False
        cmdPagar.Enabled = False
        cmdTicket.Enabled = False
                  End Sub)
        Try

            Thread.Sleep(500)
            Debug.Print("leyendo Pago")

            Dim maquina As New Slot

            maquina.IP = Maquinas(MaquinaActual.Posicion).ip
            maquina.Port = Maquinas(MaquinaActual.Posicion).Puerto

            Dim intentos As Integer = 0
            ' Up to five attempts, stopping at the first non-negative reading; for models 20 and
            ' 19 the value returned by CheckConnection(False) is used as the reading instead of
            ' GetMill.
            While intentos < 5 And ParcialLeido < 0
                If Maquinas(MaquinaActual.Posicion).Modelo = 20 Or Maquinas(MaquinaActual.Posicion).Modelo = 19 Then
                    ParcialLeido = maquina.CheckConnection(False)
                Else
                    ParcialLeido = maquina.GetMill(Slot.Mill.ParcialOut, True)
                End If
                intentos += 1
            End While

            Debug.Print("Pago leido: " & ParcialLeido.ToString)

            Me.Invoke(Sub()
            ' Three outcomes: still negative after all attempts is an error, zero means nothing to
            ' pay, and both close the form; a positive reading is converted to credits and enables
            ' paying.
            If ParcialLeido < 0 Then

                MsgBox("Error Leyendo Pago, inténtelo mas tarde.")
                Me.Close()
                Me.Dispose()
            ElseIf ParcialLeido = 0 Then
                MsgBox("No hay ningun pago pendiente.")
                Me.Close()
                Me.Dispose()
            Else

                'segun esto y la moneda sacaremos los créditos pendientes de pago.
                ParcialLeido = ParcialLeido * Maquinas(MaquinaActual.Posicion).ValorToken

                ' E.g. a meter value of 40 with ValorToken 5 shows 200; the text change also
                ' updates txtPago.
                txtcrd.Text = ParcialLeido.ToString
                txtcrd.BackColor = Color.Lime
                txtPago.BackColor = Color.Lime
                lblconfirmado1.Visible = True
                lblconfirmado2.Visible = True
                If ParcialLeido > 0 Then cmdPagar.Enabled = True
                Me.cmdLeerPago.Enabled = True

            End If
                      End Sub)


        Catch ex As Exception
            ' Each IsDisposed check skips the Invoke once the form has been closed and disposed,
            ' for example by the user during the reads.
            If Not Me.IsDisposed Then Me.Invoke(Sub() MsgBox("Error Leyendo Pago, inténtelo mas tarde."))
            If Not Me.IsDisposed Then Me.Invoke(Sub() Me.cmdLeerPago.Enabled = True)
        Finally

        End Try


    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Dispose()
        Me.Close()
    End Sub



    ''' <summary>
    ''' Returns True after the stored procedure runs and False after showing an SqlException; any
    ''' other exception propagates to the caller.
    ''' </summary>
    Private Function InsertarPago() As Boolean
        'inserta el ingreso del pago en la tabla de ventas para que salga en la hoja de caja
        Dim cnndestino As New SqlConnection(My.Settings.CadenaConexionLocal)

        Try
            Dim cmdInsertarVentas As New SqlCommand("InsertarVentas", cnndestino)
            cmdInsertarVentas.CommandType = CommandType.StoredProcedure
            cmdInsertarVentas.Parameters.AddWithValue("@id_caja", My.Settings.NCaja.ToString)
            cmdInsertarVentas.Parameters.AddWithValue("@empleado", UsuarioActual.IdUsuario)

            ' The paid amount is stored negated, e.g. 200 credits becomes -200, so it counts as
            ' money out.
            cmdInsertarVentas.Parameters.AddWithValue("@importe", CInt(Me.txtcrd.Text) * -1)
            cmdInsertarVentas.Parameters.AddWithValue("@hora", Date.Now.ToString("HH:mm:ss"))

            cmdInsertarVentas.Parameters.AddWithValue("@instalacion", Maquinas(MaquinaActual.Posicion).Instalacion)

            cmdInsertarVentas.Parameters.AddWithValue("@fecha", Date.Now.ToString("yyyy-MM-dd"))

            cmdInsertarVentas.Parameters.AddWithValue("@ventapago", "pago")

            cmdInsertarVentas.Parameters.AddWithValue("@confirmado", False)

            cnndestino.Open()
            cmdInsertarVentas.ExecuteNonQuery()
            cnndestino.Close()



        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "InsertarPago")
            cnndestino.Close()
            Return False

        End Try
        Return True

    End Function


    Private Sub cmdPagar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPagar.Click
        Try
            ' Rejects a clock earlier than HoraApertura or more than 48 hours after it; the early
            ' Returns still pass through Finally, which clears SocketOcupado.
            Dim dif_horas As Long = DateDiff(DateInterval.Hour, HoraApertura, Date.Now)
            If dif_horas < 0 Then
                MsgBox("Fecha del sistema incorrecta <. Avise al administrador.")
                FormularioTpv.Cursor = Cursors.Default
                Return
            End If
            If dif_horas > 48 Then
                MsgBox("Fecha del sistema incorrecta >. Avise al administrador.")
                FormularioTpv.Cursor = Cursors.Default
                Return
            End If

            Dim intentos As Integer = 0
            Dim parciales_borrados As Boolean = False
            Dim respuesta_pago As String = "0"
            Dim pagorealizado As Boolean = False

            cmdPagar.Enabled = False
            Dim maquina As New Slot

            maquina.IP = Maquinas(MaquinaActual.Posicion).ip
            maquina.Port = Maquinas(MaquinaActual.Posicion).Puerto


            ' Model 20 reads with False and every other model with True; unlike LeerPago, model 19
            ' goes through GetMill here.
            Dim error1 As Integer = -1
            If Maquinas(MaquinaActual.Posicion).Modelo = 20 Then
                error1 = maquina.GetMill(Slot.Mill.ParcialOut, False)
            Else
                error1 = maquina.GetMill(Slot.Mill.ParcialOut, True)
            End If

            ' Checks that the machine still answers before asking the user to confirm.
            If error1 < 0 Then
                MsgBox("Error Leyendo Pago, inténtelo mas tarde.")
                Me.Close()
                Me.Dispose()
                Return

            End If


            respuesta_pago = "Se van a pagar  " & txtcrd.Text & " de la máquina Nº " & MaquinaActual.Posicion

            If MsgBox(respuesta_pago, MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                Me.cmdPagar.Enabled = True
                Me.Close()
                Me.Dispose()
                Return
            End If


            ' Read again after the confirmation dialog, since it may have stayed open for some
            ' time.
            error1 = -1
            If Maquinas(MaquinaActual.Posicion).Modelo = 20 Then
                error1 = maquina.GetMill(Slot.Mill.ParcialOut, False)
            Else
                error1 = maquina.GetMill(Slot.Mill.ParcialOut, True)
            End If

            If error1 < 0 Then
                MsgBox("Error Leyendo Pago, inténtelo mas tarde.")
                Me.Close()
                Me.Dispose()

                Return

            End If

            ' Each round waits, resets, waits and reads again; success requires a reading of
            ' exactly 0, with at most five failed rounds of about a second each.
            intentos = 0
            parciales_borrados = False

            'hacemos un bucle para dar 5 intentos de borrar parciales.
            While (Not parciales_borrados) And (intentos < 5)

                'dormimos durante medio segundo
                DelayMs(500)

                'intentamos borrar los parciales
                maquina.ParcialsReset()

                'dormimos durante medio segundo
                DelayMs(500)

                'comprobamos si se han borrado los parciales
                Dim _result As Integer
                If Maquinas(MaquinaActual.Posicion).Modelo = 20 Then
                    _result = maquina.GetMill(Slot.Mill.ParcialOut, False)
                Else
                    _result = maquina.GetMill(Slot.Mill.ParcialOut, True)
                End If
                If _result = 0 Then
                    parciales_borrados = True
                Else
                    intentos += 1
                End If
                Debug.Print("Intento de borrar parciales " & intentos.ToString)

            End While

            ' With the partials not cleared, nothing is recorded: the message is appended to
            ' log.txt in the current directory, and the form stays open with cmdPagar disabled.
            If Not parciales_borrados Then
                respuesta_pago = "No se han podido borrar los parciales de la máquina Nº" & MaquinaActual.Posicion & " Intente el pago nuevamente."

                My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.CurrentDirectory & "\log.txt", vbCrLf & Now & "--> " & respuesta_pago, True)
                MsgBox(respuesta_pago)
                Return
            Else
                If parciales_borrados Then
                    ' The sale is recorded only after the meter has been cleared, so a failed
                    ' insert is reported, logged and passed to InsertarError while the machine
                    ' stays reset.
                    pagorealizado = InsertarPago()
                    If Not pagorealizado Then
                        respuesta_pago = "No se ha podido insertar el pago de la máquina Nº " & MaquinaActual.Posicion & " de " & txtcrd.Text & " créditos"
                        MsgBox(respuesta_pago)
                        My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.CurrentDirectory & "\log.txt", vbCrLf & Now & "--> " & respuesta_pago, True)
                        InsertarError(respuesta_pago, MaquinaActual.Posicion)
                    Else
                        MsgBox("Pago de " & txtcrd.Text & TipoMoneda & " realizado con éxito.")
                        error1 = -1
                        ' On success the main form refreshes its total and marks the machine as
                        ' having no prize, and CambioDatos flags the change.
                        FormularioTpv.CambiarTotal()
                        FormularioTpv.MaquinaSinPremio(MaquinaActual.Posicion)
                        CambioDatos = True
                    End If
                End If

            End If




            ' This log line is written whether or not the insert succeeded.
            respuesta_pago = "Guardando Premio de máquina Nº" & MaquinaActual.Posicion & " de " & txtcrd.Text & " créditos"
            My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.CurrentDirectory & "\log.txt", vbCrLf & Now & "--> " & respuesta_pago, True)

            Me.Close()
            Me.Dispose()


        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Insertando Pago")

        Finally
            ' Runs on every exit from the Try, including the early Returns and the SqlException
            ' path.
            SocketOcupado = False
        End Try
        CambioDatos = True
    End Sub


    Private Sub txtcrd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtcrd.TextChanged
        ' Formats with two decimals, e.g. "200" becomes "200.00 RD$".
        txtPago.Text = FormatNumber(txtcrd.Text, 2) & " RD$"
    End Sub

    Private Sub TimerTimeout_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerTimeout.Tick
        MsgBox("Timeout en la respuesta")
        ' Stopping after the message makes each start of the timer show it only once.
        TimerTimeout.Stop()
    End Sub

    Private Sub cmdLeerPago_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLeerPago.Click
        ' Called here, LeerPago runs on the form's own thread, where Invoke executes directly, so
        ' the form waits during the sleep and the reads.
        LeerPago()
    End Sub

    Private Sub FormPago_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Also clears the flag when the form is closed without paying.
        SocketOcupado = False
    End Sub


End Class
