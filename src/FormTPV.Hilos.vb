' Runs the till form's background and connection chores alongside its user interface. Four
' optional loops, gated by boolean flags except for the online clock, run as long-running tasks
' that wake every 10 s or 1 s: sales sync, cloud till-expiry check, local clock and server clock.
' Worker threads reach controls only through Me.Invoke, either in AddLog or in inline lambdas. A
' socket client is connected and disconnected from one toggle button whose caption doubles as its
' state, and EnviarDatos polls the shared RespuestaServidor2 for the server's reply.
Imports System.Threading

Partial Public Class FormTPV
    Inherits System.Windows.Forms.Form

    Private Delegate Sub Timer(timer As String)

    ''' <summary>
    ''' Maquinas is walked as a one-based array from 1 to NumeroMaquinas. Each machine's current
    ''' counters are saved first, then copied into its till counters and stamped with the current
    ''' till number, so that the till snapshot and the stored values match.
    ''' </summary>
    Private Sub GuardarContadoresCaja()
        For i As Integer = 1 To NumeroMaquinas
            GuardarContadoresCajaLocal(Maquinas(i).CEntradaActual, Maquinas(i).CSalidaActual, Maquinas(i).Id, My.Settings.NCaja)
            Maquinas(i).CEntradaCaja = Maquinas(i).CEntradaActual
            Maquinas(i).CSalidaCaja = Maquinas(i).CSalidaActual
            Maquinas(i).NCaja = My.Settings.NCaja
        Next
    End Sub

    Private Sub DeshabilitarMenu()
        MnuItmVentas.Enabled = False
        ToolStripContadores.Enabled = False
        mnuItmReset.Enabled = False
        mnuItmDeshabilitar.Enabled = False
        mnuHabilitar.Enabled = False
        mnuPagar.Enabled = False
        TicketCajaToolStripMenuItem.Enabled = False
        mnuJackpot.Enabled = False
    End Sub

    Private Sub HabilitarMenu()
        MnuItmVentas.Enabled = True
        ToolStripContadores.Enabled = True
        mnuItmReset.Enabled = True
        mnuItmDeshabilitar.Enabled = True
        mnuHabilitar.Enabled = True
        mnuPagar.Enabled = True
        TicketCajaToolStripMenuItem.Enabled = True
        mnuJackpot.Enabled = True
    End Sub

    Private Sub FlotMenuMaquina_Opened(sender As Object, e As EventArgs) Handles FlotMenuMaquina.Opened
        ' The menu is enabled or disabled as a whole, based only on whether the selected machine
        ' (MaquinaActual.Posicion indexes Maquinas) is connected.
        If Not Maquinas(MaquinaActual.Posicion).conectada Then
            DeshabilitarMenu()
        Else
            HabilitarMenu()
        End If
    End Sub

    Private Sub chkVerLog_CheckedChanged(sender As Object, e As EventArgs) Handles chkVerLog.CheckedChanged
        If chkVerLog.Checked = True Then
            RichTextLog.Visible = True
        Else
            RichTextLog.Visible = False
        End If
    End Sub

    Public Delegate Sub delegado(data As String)

    Public Sub AddLog(str As String)

        Dim delegad As delegado = AddressOf AddText
        ' Invoke marshals AddText onto the form's thread and blocks the caller until the text has
        ' been appended, so any thread may log through here.
        Me.Invoke(delegad, New Object() {str})

    End Sub


    Private Sub AddText(str As String)
        ' Each entry starts on a new line with the current local time in brackets.
        rtLog.AppendText(vbNewLine & " [" & Now & "]" & "   " & str)
        rtLog.ScrollToCaret()
    End Sub

    Private Sub bgComprobarConectadas_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgComprobarConectadas.DoWork

        While True
            ' Reports progress 1 to 10, one step every 10 ms, and then repeats without end. The
            ' ProgressChanged handler receives each value on the form's thread.
            For i As Integer = 1 To 10
                bgComprobarConectadas.ReportProgress(i)
                Thread.Sleep(10)
            Next

        End While
    End Sub

    Private Sub bgComprobarConectadas_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles bgComprobarConectadas.ProgressChanged
        FormularioProgreso.BarraProgreso1.Value = e.ProgressPercentage
    End Sub

    Private Sub bgComprobarConectadas_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgComprobarConectadas.RunWorkerCompleted
        MsgBox("listo")
    End Sub

    Private Sub Button1_Click_2(sender As Object, e As EventArgs)
        FormularioProgreso.Show()
        FormularioProgreso.BarraProgreso1.Maximum = 100
        ' With Minimum 1 and Maximum 100, the values 1 to 10 reported by the worker stay in range
        ' but fill at most a tenth of the bar.
        FormularioProgreso.BarraProgreso1.Minimum = 1
        FormularioProgreso.BarraProgreso1.Step = 10
        bgComprobarConectadas.RunWorkerAsync()
    End Sub


    Private Sub FormTPV_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.F5 Then
            FormLogin2.ShowDialog()
        End If
    End Sub

    ' Procedimiento de visualización del texto de log
    Private Sub rtLog_TextChanged(sender As Object, e As EventArgs) Handles rtLog.TextChanged
        ' Moving the caret to the end before scrolling keeps the newest log line in view after any
        ' change to the text.
        rtLog.SelectionStart = rtLog.Text.Length
        rtLog.ScrollToCaret()
    End Sub

    Private Sub FormTPV_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub


    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        EnviarCreditos()

    End Sub

    Private Sub TestEsp32Server()
        ' On success the button caption changes to "Desconectar", and btnConectar_Click later
        ' reads that caption to decide whether to disconnect.
        If ConectarCliente(txtIp.Text, txtPuerto.Text) = True Then
            MsgBox("Conectado")
            btnEnviar.Enabled = True
            btnConectar.Text = "Desconectar"
            ClienteConectado = True
        Else
            MsgBox("No se ha podido conectar")
        End If

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

    End Sub

    Private Function DesconectarCliente()

        Try
            ' If the flag says no client is connected, the method returns at once with False and
            ' leaves the UI untouched.
            If ClienteConectado = True Then
                ClienteSocket2.Desconectar()
            Else
                Return False
            End If
            ' Waits 200 ms so the socket can report its new state before Conectado is read below.
            DelayMs(200)

        Catch ex As Exception
            MsgBox("Error desconectando cliente: " + ex.Message)
        End Try

        ' The outcome depends on the socket's real state, not on whether the call threw. After a
        ' caught error the UI is reset only if the socket has nonetheless disconnected.
        If ClienteSocket2.Conectado = False Then
            AddLog("Cliente desconectado")
            btnConectar.Text = "Conectar"
            ClienteConectado = False
            btnEnviar.Enabled = False
            Return True
        Else
            Return False
        End If

    End Function

    ' Conecta con el servidor
    Private Function ConectarCliente(ip As String, puerto As String) As Boolean
        Try
            AddLog("Conectando Cliente")
            ClienteSocket2.IP = ip
            ' CInt throws on a non-numeric port. The error is shown and the method falls through
            ' to return False.
            ClienteSocket2.Puerto = CInt(puerto)
            ClienteSocket2.Conectar()

            If ClienteSocket2.Conectado = True Then
                Return True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        Return False

    End Function

    ' Envía datos al servidor

    Private Sub EnviarDatos()
        ' espera starts at 0 and acts as a budget for the wait, not as a count of milliseconds.
        Dim espera As Int32
        If ClienteSocket2.Conectado = False Then
            EscribirTextLog("El cliente no esta conectado")
            Exit Sub
        End If

        RespuestaServidor2 = ""
        EscribirTextLog("Enviando datos al servidor")
        ClienteSocket2.EnviarDatos(txtDatos.Text)

        ' Polls every 200 ms until a reply lands in RespuestaServidor2, which was cleared just
        ' before sending. Each pass adds 3, so espera runs 0, 3, …, 48 and then 51, which gives up
        ' to 17 waits of about 3.4 s in all.
        While RespuestaServidor2.Length = 0 And espera < 50
            espera += 3
            DelayMs(200)
        End While

        If espera >= 50 Then
            AddLog("No ha habido respuesta del servidor")
        Else
            AddLog("Respuesta recibida: " + RespuestaServidor2)
        End If
    End Sub

    Private Sub btnConectar_Click(sender As Object, e As EventArgs) Handles btnConectar.Click
        ' The caption set by TestEsp32Server and DesconectarCliente is the only state this toggle
        ' checks.
        If btnConectar.Text.Contains("Desconectar") Then
            DesconectarCliente()
        Else
            TestEsp32Server()
        End If


    End Sub

    Private Sub btnEnviar_Click(sender As Object, e As EventArgs) Handles btnEnviar.Click
        Dim formulario As New FormEnviarCreditos
        formulario.Show()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        CheckMaquina(2)
    End Sub

    Private Sub GrupoUsuario_Enter(sender As Object, e As EventArgs)

    End Sub

    Private Sub SincronizarVentas()
        If Not boolSincronizar Then Exit Sub

        ' Every 10 s the loop syncs, but only while the till is open and no sale is in progress.
        ' The call runs on the worker thread, not on the form's thread.
        Task.Factory.StartNew( _
        Async Function() As Task
            While (True)
                Await Task.Delay(10000)
                If My.Settings.CajaAbierta Then
                    If Not VentaOcupada Then

                        Sincronizar()
                    End If
                End If

            End While
        End Function, TaskCreationOptions.LongRunning)
    End Sub

    Private Sub ComprobarCaja()
        If Not boolComprobarCaja Then Exit Sub
        ' Checks every 10 s, while the till is open, whether the cloud has closed it.
        Task.Factory.StartNew( _
        Async Function() As Task
            While (True)

                Await Task.Delay(10000)
                ' A failed cloud read (e.g. a short outage) skips this pass only, not the loop.
                Try
                If My.Settings.CajaAbierta Then
                    If CerraronCajaNube() Then

                        Dim textoCuadre As String = "LA CAJA HA EXPIRADO Y SE HA CERRADO AUTOMÁTICAMENTE"
                        ' The till is closed before the message box appears. MsgBox blocks this
                        ' loop, so no further checks run until it is dismissed. Both run on the
                        ' form's thread.
                        Me.Invoke(Sub()
                                      CerrarCaja()
                                      MsgBox(textoCuadre, MsgBoxStyle.Critical, "ATENCION")
                                  End Sub)

                    End If

                End If
                Catch ex As SqlClient.SqlException
                End Try
            End While
        End Function, TaskCreationOptions.LongRunning)
    End Sub

    Private Sub ActualizarReloj()
        If Not boolRelojEnMarcha Then Exit Sub
        Task.Factory.StartNew( _
        Async Function() As Task
            While (True)
                Await Task.Delay(1000)
                ' The labels are written on the form's thread.
                Me.Invoke(Sub()
                lblHora.Text = Date.Now.ToLongTimeString

                ' The date label is rewritten only when the short date string changes, which in
                ' practice happens once at midnight.
                If lblFecha.Text <> Now.ToShortDateString Then
                    lblFecha.Text = Now.ToShortDateString
                End If
                          End Sub)


            End While
        End Function, TaskCreationOptions.LongRunning)


    End Sub

    ' Reloj online
    Private Sub ClockOnline()
        ' Unlike the other loops, this one has no start flag. Each pass waits 1 s plus however
        ' long the server read takes, so the label updates a little less often than once a second.
        Task.Factory.StartNew( _
        Async Function() As Task
            While (True)
                Await Task.Delay(1000)
                Dim fechaHora As String =
                GetFechaServidorAzure()
                ' "-1" marks a failed server read. In that case the label keeps its last value. The
                ' label is written on the form's thread.
                If fechaHora <> "-1" Then
                    Me.Invoke(Sub() lblHoraFechaS.Text = fechaHora)
                End If
            End While
        End Function, TaskCreationOptions.LongRunning)
    End Sub

End Class
