' Sends an amount of money as credits to the currently selected machine and records the sale. The
' operator builds the amount in txtcrd with the preset buttons, which enables cmdAcreditar.
' Acreditar then checks the amount and the clock, reads the machine's total-in counter, sends
' credits worked out from the machine's token value, stores the sale through InsertVentaLocal and
' UltimaVenta, reads the counter again and shows the outcome in a FormReqVenta. Machine data,
' settings and shared flags come from VariablesGlobales, and SocketOcupado stays true from load
' until the form closes. RespuestaMaquina and TimerTimeout work on the same CreditosEnviados and
' CreditosConfirmados fields that Acreditar fills.
Imports System.Data.SqlClient
Imports System
Imports System.Threading
Imports System.Net.Sockets
Imports System.IO
Imports System.Media

Public Class FormVenta
    ''' <summary>
    ''' Milliseconds after lastMessage beyond which TimerTimeout_Tick reports a time-out; 6000 is
    ''' six seconds.
    ''' </summary>
    Private Const TIMEOUT_MILLISECONDS As Long = 6000
    Private tcpStream As NetworkStream
    Private lastMessage As DateTime
    Private IsListening As Boolean
    Private port As Integer
    Private host As String
    Dim Conectado As Boolean
    ''' <summary>
    ''' Digits typed so far by the txtMonto key handlers; KeyPress appends or removes one character
    ''' at a time and parses the result with CInt.
    ''' </summary>
    Dim strCurrency As String = ""
    ''' <summary>
    ''' Set by txtMonto_KeyDown for the key just pressed and read by txtMonto_KeyPress, so KeyDown
    ''' must run first for each keystroke.
    ''' </summary>
    Dim acceptableKey As Boolean = False


    ''' <summary>
    ''' Declared WithEvents so handlers can bind to the socket client's events with Handles.
    ''' </summary>
    Private WithEvents VentaSocket As New ClaseClienteSocket
    Dim ContadorEntrada As Boolean = False
    Dim Confirmacion As Boolean = False
    Dim HiloGuardarVenta As Thread
    Dim boolGuardarventa As Boolean = False
    Dim HilorRespuestaServidor As Thread
    ''' <summary>
    ''' Number of credits Acreditar sends, which is the money amount divided by the machine's token
    ''' value.
    ''' </summary>
    Dim CreditosEnviados As Integer
    ''' <summary>
    ''' Credits reported back by the machine; filled from the Accredit reply in Acreditar and from
    ''' RespuestaMaquina, and forced to 0 when the reply is negative.
    ''' </summary>
    Dim CreditosConfirmados As Integer
    ''' <summary>
    ''' Total-in counter readings taken before and after crediting; -1 means not read yet, and their
    ''' difference is shown as the counters' own confirmation.
    ''' </summary>
    Dim CentradaAnterior As Integer = -1
    Dim CentradaActual As Integer = -1
    ''' <summary>
    ''' Untyped, so it holds the Integer that Int32.TryParse writes in Acreditar; it is the money
    ''' amount, not the credit count.
    ''' </summary>
    Dim MontoTotal


    Dim TimeOut As Boolean
    Dim Acreditando As Boolean
    ''' <summary>
    ''' Runs GuardarVenta on a background thread so it does not keep the process alive once the
    ''' forms close; boolGuardarventa is raised before Start.
    ''' </summary>
    Private Sub LanzarGuardarVenta()
        HiloGuardarVenta = New Thread(AddressOf GuardarVenta)
        boolGuardarventa = True
        HiloGuardarVenta.IsBackground = True 'Corre en background
        HiloGuardarVenta.Start() 'Arranca el hilo
    End Sub

    ''' <summary>
    ''' Handles a credit count reported by the machine. The label update runs on the UI thread
    ''' through Invoke. While value is below CreditosEnviados, the time-out timer restarts and gives
    ''' another TIMEOUT_MILLISECONDS window; once value reaches that count, the timer stops.
    ''' Example: with 40 credits sent, a report of 25 restarts the timer and a report of 40 stops
    ''' it.
    ''' </summary>
    Private Sub RespuestaMaquina(ByVal value As Integer)
        Try
            Me.ProgressLabel.Invoke(New Action(Sub()
                                                   If value < CreditosEnviados Then ' Mientras que la respuesta de la maquina sea menor ... 
                                                       CreditosConfirmados = value
                                                       Me.TextProgressCredits.Text = "Confirmados " & value.ToString & " Créditos de " & CreditosEnviados.ToString
                                                       TimerTimeout.Stop()
                                                       TimerTimeout.Start()
                                                   Else

                                                       Me.TextProgressCredits.Text = "Confirmados " & value.ToString & " Créditos de " & CreditosEnviados.ToString
                                                       CreditosConfirmados = value
                                                       TimerTimeout.Stop()
                                                   End If
                                               End Sub))
            ' ProgressBar.Value throws ArgumentOutOfRangeException for a value outside
            ' Minimum..Maximum, and the Catch below shows that message.
            Me.ProgressBar1.Invoke(New Action(Sub() Me.ProgressBar1.Value = value))

            ' The bar now equals value, so FinalAcreditacion runs only while Acreditando is set.
            If ProgressBar1.Value = value And Acreditando Then
                CreditosConfirmados = value
                FinalAcreditacion()
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub FormVenta_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' FormVenta_FormClosed resets this flag.
        VariablesGlobales.SocketOcupado = True
        ' Turns off the cross-thread check for all controls, so other threads can change controls
        ' without Invoke.
        Control.CheckForIllegalCrossThreadCalls = False

        ' The first preset button adds one token's worth of money for the current machine; the
        ' second adds a fixed 100.
        BotonCreditos1.Text = VariablesGlobales.Maquinas(VariablesGlobales.MaquinaActual.Posicion).ValorToken.ToString
        BotonCreditos2.Text = "100"
        txtcrd.Text = "0"
        lblPos.Text = "Maquina Nº " & VariablesGlobales.MaquinaActual.Posicion.ToString
        ' Stays disabled until txtcrd_TextChanged sees a non-zero amount.
        cmdAcreditar.Enabled = False
        CreditosConfirmados = 0
        ProgressBar1.Value = 0
        TextProgressCredits.Text = ""


    End Sub
    Private Sub txtMonto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        ' Accepts top-row digits (key codes 48-57), numeric-pad digits (96-105) and Backspace; the
        ' matching KeyPress reads the result.
        If ((CInt(e.KeyCode) >= 48) And (CInt(e.KeyCode) <= 57)) Or ((CInt(e.KeyCode) >= 96) And (CInt(e.KeyCode) <= 105)) = True Or (e.KeyCode = Keys.Back) = True Then
            acceptableKey = True

        Else
            acceptableKey = False

        End If

    End Sub

    ''' <summary>
    ''' Builds strCurrency itself and always sets e.Handled, so the text box never inserts the
    ''' character. The button is enabled for multiples of 25 from 25 upward. It is disabled for
    ''' other values from 25 up, for zero and for an empty buffer. Values 1 to 24 leave it as it
    ''' was. Example: 50 enables it and 60 disables it.
    ''' </summary>
    Private Sub txtMonto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Not (acceptableKey = True) Then
            e.Handled = True
            Exit Sub
        End If

        If e.KeyChar = ChrW(Keys.Back) Then

            ' Backspace on an empty buffer changes nothing.
            If strCurrency.Length > 0 Then strCurrency = strCurrency.Substring(0, strCurrency.Length - 1)

        Else
            strCurrency += e.KeyChar
        End If
        If strCurrency.Length = 0 Then
            Me.cmdAcreditar.Enabled = False

        Else
            If String.IsNullOrEmpty(strCurrency) Then
                Me.cmdAcreditar.Enabled = True
            Else
                If CInt(strCurrency) >= 25 Then
                    If CInt(strCurrency) Mod 25 > 0 Then
                        Me.cmdAcreditar.Enabled = False
                    Else
                        Me.cmdAcreditar.Enabled = True
                    End If
                Else
                    If CInt(strCurrency) < 1 Then

                        Me.cmdAcreditar.Enabled = False

                    End If
                End If
            End If

        End If
        e.Handled = True
    End Sub

    Private Sub Cerrar()
        ' Closing raises FormClosed, which clears SocketOcupado.
        If IsNothing(Me) = False Then Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Cerrar()
    End Sub

    Private Sub BotonBorrar_Click(sender As Object, e As EventArgs) Handles BotonBorrar.Click

        ' Setting the text raises txtcrd_TextChanged, which disables cmdAcreditar for zero.
        txtcrd.Text = "0"
    End Sub

    Private Sub txtcrd_TextChanged(sender As Object, e As EventArgs) Handles txtcrd.TextChanged
        ' Crediting is enabled only for a non-zero amount; the preset buttons always write a
        ' number here.
        If String.IsNullOrEmpty(txtcrd.Text) = True Or CInt(txtcrd.Text) = 0 Then
            Me.cmdAcreditar.Enabled = False
        Else
            Me.cmdAcreditar.Enabled = True

        End If
    End Sub

    Private Sub cmdAcreditar_Click(sender As Object, e As EventArgs) Handles cmdAcreditar.Click

        Acreditar()
    End Sub

    ''' <summary>
    ''' Runs the whole sale on the UI thread, which waits during each DelayMs pause. The steps are:
    ''' parse and cap the amount, check the clock against the opening time, read the total-in
    ''' counter, send the credits, save the sale, read the counter again and show a report. A failed
    ''' amount or clock check stops before anything is sent, and so does a failed first counter
    ''' read.
    ''' </summary>
    Private Sub Acreditar()
        Dim Mensaje As String
        Dim bool As Boolean


        TextProgressCredits.Text = "Esperando respuesta de la máquina"
        ' Makes the progress label blink through TimerProgresCreditos_Tick while the machine is
        ' being contacted.
        TimerProgresCreditos.Start()

        If Int32.TryParse(txtcrd.Text, MontoTotal) = False Then
            TimerProgresCreditos.Stop()
            MsgBox("el valor de los créditos no es valido")
            Exit Sub
        End If

        ' The cap applies to money, not credits: 1000 is allowed and 1001 is refused.
        If MontoTotal > 1000 Then
            TimerProgresCreditos.Stop()
            MsgBox("No se permite acreditar mas de 1000 " & VariablesGlobales.TipoMoneda)
            Exit Sub
        End If


        ' Hours since the opening time. A negative value or more than 48 hours closes the form
        ' without sending anything.
        Dim Horas As Long = DateDiff(DateInterval.Hour, VariablesGlobales.HoraApertura, DateTime.Now)
        If Horas < 0 Or Horas > 48 Then

            MsgBox("Fecha del sistema incorrecta <. Avise al administrador.")
            VariablesGlobales.FormularioTpv.Cursor = Cursors.Default
            Me.Close()
            Exit Sub
        End If

        ' Connection target for this sale, taken from the current machine's entry.
        Dim sl As New Slot
        sl.IP = VariablesGlobales.Maquinas(VariablesGlobales.MaquinaActual.Posicion).ip
        sl.Port = VariablesGlobales.Maquinas(VariablesGlobales.MaquinaActual.Posicion).Puerto

        Mensaje = "Leyendo entradas antes de acreditar"

        Debug.Print(Mensaje)

        ' Each step is appended with a timestamp to log.txt in the current directory and also
        ' passed to EscribirTextLog.
        My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.CurrentDirectory & "\log.txt", vbCrLf & Now & "--> " & Mensaje, True)
        VariablesGlobales.EscribirTextLog(Mensaje)

        Dim Intentos As Integer = 0
        CentradaAnterior = -1
        ' Makes up to 10 tries, 500 ms apart (about 5 s), until the reading is non-negative.
        ' Models 19 and 20 are called with False as the second argument and other models with
        ' True, here and in the Accredit call and the later reading.
        Do While CentradaAnterior < 0 And Intentos < 10
            VariablesGlobales.DelayMs(500)
            If VariablesGlobales.Maquinas(VariablesGlobales.MaquinaActual.Posicion).Modelo = 20 Or VariablesGlobales.Maquinas(VariablesGlobales.MaquinaActual.Posicion).Modelo = 19 Then
                CentradaAnterior = sl.GetMill(Slot.Mill.TotalIn, False)
            Else
                CentradaAnterior = sl.GetMill(Slot.Mill.TotalIn, True)
            End If

            Intentos += 1

            Debug.Print("Intento: " & Intentos.ToString)

        Loop

        ' Without a reading from before, nothing is sent or stored and the method ends after
        ' logging.
        If CentradaAnterior < 0 Then
            TimerProgresCreditos.Stop()
            Mensaje = "No se ha podido leer el contador de entrada"

            Debug.Print(Mensaje)

            My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.CurrentDirectory & "\log.txt", vbCrLf & Now & "--> " & Mensaje, True)
            VariablesGlobales.EscribirTextLog(Mensaje)


        Else
            Mensaje = "Contador de entrada anterior: " & CentradaAnterior.ToString

            Debug.Print(Mensaje)

            My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.CurrentDirectory & "\log.txt", vbCrLf & Now & "--> " & Mensaje, True)
            VariablesGlobales.EscribirTextLog(Mensaje)

            ' Assigning the quotient to an Integer rounds to the nearest whole number, with ties
            ' going to even. Example: 100 money at a token value of 25 gives 4 credits; 110 at 25
            ' gives 4.4, stored as 4.
            CreditosEnviados = MontoTotal / VariablesGlobales.Maquinas(VariablesGlobales.MaquinaActual.Posicion).ValorToken
            Mensaje = "Enviando " & CreditosEnviados.ToString & " a la máquina Nº" & VariablesGlobales.MaquinaActual.Posicion.ToString & " Total Creditos: " & CreditosEnviados.ToString

            Debug.Print(Mensaje)
            My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.CurrentDirectory & "\log.txt", vbCrLf & Now & "--> " & Mensaje, True)
            VariablesGlobales.EscribirTextLog(Mensaje)

            Dim RespuestaInsert As String

            VariablesGlobales.DelayMs(500)
            If VariablesGlobales.Maquinas(VariablesGlobales.MaquinaActual.Posicion).Modelo = 20 Or VariablesGlobales.Maquinas(VariablesGlobales.MaquinaActual.Posicion).Modelo = 19 Then

                RespuestaInsert = sl.Accredit(CreditosEnviados, False)

            Else

                RespuestaInsert = sl.Accredit(CreditosEnviados, True)

            End If
            ' bool records whether the reply parsed as an integer; when it does not, TryParse
            ' leaves CreditosConfirmados at 0.
            bool = Int32.TryParse(RespuestaInsert, CreditosConfirmados)

            ' A negative reply is logged as an error and counted as 0 confirmed credits.
            If CreditosConfirmados < 0 Then
                Mensaje = "Respuesta recibida incorrecta. No se han confirmado los créditos: " & RespuestaInsert
                My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.CurrentDirectory & "\log.txt", vbCrLf & Now & "--> " & Mensaje, True)
                VariablesGlobales.InsertarError(Mensaje, VariablesGlobales.MaquinaActual.Posicion)
                CreditosConfirmados = 0
            End If
            TextProgressCredits.Text = ""

            ' A non-numeric reply is reported, but the sale is still stored below.
            If bool = False Then
                Mensaje = "Error insertando creditos y recibiendo respuesta de la máquina"
                My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.CurrentDirectory & "\log.txt", vbCrLf & Now & "--> " & Mensaje, True)
                VariablesGlobales.InsertarError(Mensaje, VariablesGlobales.MaquinaActual.Posicion)
                MsgBox(Mensaje)


            End If

            ' Stores the money amount, not the credit count, as a venta. The result is the latest
            ' sale number for this till, and 0 means the insert or the lookup failed.
            Dim VentaLocal As Integer = InsertVentaLocal("venta", False, MontoTotal)

            If VentaLocal = 0 Then
                MsgBox("No se ha podido guardar la venta. Verifique si los créditos han llegado a la máquina y avise al administrador.")
                Mensaje = " No se ha podido guardar la venta "
                My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.CurrentDirectory & "\log.txt", vbCrLf & Now & "--> " & Mensaje, True)
                VariablesGlobales.InsertarError(Mensaje, VariablesGlobales.MaquinaActual.Posicion)
            Else

                'SI ESTA TODO BIEN SE BORRAN PARCIALES Y SE RECOGEN CONTADORES ACTUALES 
                'Y SE GUARDAN
                If VariablesGlobales.Maquinas(VariablesGlobales.MaquinaActual.Posicion).Modelo = 20 Or VariablesGlobales.Maquinas(VariablesGlobales.MaquinaActual.Posicion).Modelo = 19 Then
                    ' For models 19 and 20, the partial input counters are cleared after the sale
                    ' is stored.
                    BorrarParcialesIn(False)
                End If
                TextProgressCredits.Text = ""
                cmdAcreditar.Enabled = False
                BotonCreditos1.Enabled = False
                BotonCreditos2.Enabled = False
                BotonCreditos3.Enabled = False
                BotonBorrar.Enabled = False

                Try
                    ' ///////////////////////////////////////////////////// CUANDO TODO VA BIEN SE CIERRA LA VENTA
                    Confirmacion = False
                    ' Refreshes the total shown on the main point-of-sale form and flags that data
                    ' has changed.
                    VariablesGlobales.FormularioTpv.CambiarTotal() '  ' ACTUALIZA EL IMPORTE DE LA VENTA 
                    VariablesGlobales.CambioDatos = True
                    cmdAcreditar.Enabled = True
                    BotonCreditos1.Enabled = True
                    BotonCreditos2.Enabled = True
                    BotonCreditos3.Enabled = True
                    BotonBorrar.Enabled = True

                    Acreditando = False

                    Mensaje = "Leyendo entradas despues de acreditar"
                    Debug.Print(Mensaje)
                    My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.CurrentDirectory & "\log.txt", vbCrLf & Now & "--> " & Mensaje, True)

                    VariablesGlobales.DelayMs(300)
                    Dim IntentosActual As Integer = 0
                    CentradaActual = -1
                    ' Reads the counter again after a 300 ms pause, with up to 5 tries 200 ms
                    ' apart. Unlike the first loop, a reading of 0 also counts as failed here.
                    Do While CentradaActual < 1 And IntentosActual < 5

                        If VariablesGlobales.Maquinas(VariablesGlobales.MaquinaActual.Posicion).Modelo = 20 Or VariablesGlobales.Maquinas(VariablesGlobales.MaquinaActual.Posicion).Modelo = 19 Then
                            CentradaActual = sl.GetMill(Slot.Mill.TotalIn, False)
                        Else
                            CentradaActual = sl.GetMill(Slot.Mill.TotalIn, True)
                        End If

                        Debug.Print("Respuesta: " & CentradaActual.ToString)

                        IntentosActual += 1

                        VariablesGlobales.DelayMs(200)

                    Loop

                    If CentradaActual < 1 Then
                        Mensaje = "No se ha podido leer el contador de entrada después de acreditar"
                        Debug.Print(Mensaje)
                        My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.CurrentDirectory & "\log.txt", vbCrLf & Now & "--> " & Mensaje, True)
                        VariablesGlobales.EscribirTextLog(Mensaje)

                    Else
                        Mensaje = "Contador de entrada despues de acreditar: " & CentradaActual.ToString
                        Debug.Print(Mensaje)
                        My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.CurrentDirectory & "\log.txt", vbCrLf & Now & "--> " & Mensaje, True)
                        VariablesGlobales.EscribirTextLog(Mensaje)

                    End If


                    ' Report window; it is set up here and shown after this form closes.
                    Dim f As New FormReqVenta

                    Mensaje = "Se han acreditado " & CreditosConfirmados.ToString & "créditos de " & CreditosEnviados.ToString & "enviados en la máquina Nº " & VariablesGlobales.MaquinaActual.Posicion.ToString
                    f.lblTitle.Text = "Enviados " & MontoTotal & " pesos a la máquina #" & VariablesGlobales.MaquinaActual.Posicion.ToString

                    f.lblEnviados.Text = CreditosEnviados.ToString & " Créditos enviados"
                    f.lblConfirmados.Text = CreditosConfirmados.ToString & " Créditos confirmados"
                    My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.CurrentDirectory & "\log.txt", vbCrLf & Now & "--> " & Mensaje, True)

                    VariablesGlobales.EscribirTextLog(Mensaje)

                    ' The difference is the machine's own count of added credits. Example: 1200
                    ' before and 1204 after gives 4. The line stays hidden unless sent and
                    ' confirmed credits differ.
                    If CentradaActual > -1 And CentradaAnterior > -1 Then
                        Mensaje = "Confirmado por contadores: " & (CentradaActual - CentradaAnterior).ToString
                        My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.CurrentDirectory & "\log.txt", vbCrLf & Now & "--> " & Mensaje, True)
                        VariablesGlobales.EscribirTextLog(Mensaje)
                        f.lblContadores.Text = "Confimados por contadores: " & (CentradaActual - CentradaAnterior)
                        f.lblContadores.Visible = False

                    Else

                        f.lblContadores.Text = "Error leyendo contadores"


                    End If
                    TimerProgresCreditos.Stop()
                    f.TopMost = True
                    f.StartPosition = FormStartPosition.CenterScreen
                    ' Closing here clears SocketOcupado through FormClosed before the report
                    ' appears.
                    Cerrar()
                    ' Plays Beep when every sent credit was confirmed; otherwise it plays Asterisk
                    ' and shows the error picture and the counters line.
                    If CreditosEnviados = CreditosConfirmados Then
                        SystemSounds.Beep.Play()
                    Else
                        SystemSounds.Asterisk.Play()
                        f.PictureBoxErrEnv.Visible = True
                        f.lblContadores.Visible = True
                    End If
                    f.Show()
                Catch ex As IOException

                    ' Only an IOException from this block is caught here; other exceptions go up
                    ' to the click handler.
                    MsgBox("Error enviando créditos a la máquina", MsgBoxStyle.OkOnly)
                Finally
                End Try

            End If
        End If

    End Sub

    ''' <summary>
    ''' Clears the current machine's partial input counters through a new Slot pointed at the same
    ''' IP and port; withCrlf is passed straight through.
    ''' </summary>
    Sub BorrarParcialesIn(Optional withCrlf As Boolean = True)
        Dim d As New Slot
        d.IP = VariablesGlobales.Maquinas(VariablesGlobales.MaquinaActual.Posicion).ip
        d.Port = VariablesGlobales.Maquinas(VariablesGlobales.MaquinaActual.Posicion).Puerto
        Dim x As Integer = -1
        Debug.Print("Borrando parciales entrada: " & x)
        x = d.DeleteParcialsIn(withCrlf)



    End Sub


    Sub ComprobarAcreditacion()



    End Sub
    Private Sub FinalAcreditacion()

    End Sub


    ''' <summary>
    ''' Returns the highest NVenta for the given till, or 0 on any error. ExecuteScalar gives
    ''' Nothing when the till has no rows, and CInt(Nothing) is 0, so an empty table also gives 0.
    ''' </summary>
    Private Function UltimaVenta(ByVal IdCaja) As Integer
        Dim ultimo As Integer

        Dim cn As New SqlConnection(My.Settings.CadenaConexionLocal)
        ' The till number goes in as the @idcaja parameter rather than being spliced into the SQL
        ' text.
        Dim sqlcmd As SqlCommand = New SqlCommand("SELECT TOP 1 NVenta FROM ventas WHERE id_caja = @idcaja ORDER BY NVenta desc", cn)

        Try
            sqlcmd.Parameters.AddWithValue("@idcaja", IdCaja)

            cn.Open()

            ultimo = CInt(sqlcmd.ExecuteScalar)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "UltimaVenta")
            ultimo = 0
            cn.Close()

        End Try

        cn.Close()

        Return ultimo

    End Function
    ''' <summary>
    ''' Calls the InsertarVentas stored procedure and then UltimaVenta for the same till. The result
    ''' is therefore the latest sale number for that till, not a value returned by the insert. Only
    ''' SqlException is caught, and it gives 0.
    ''' </summary>
    Private Function InsertVentaLocal(ventapago As String, confirmado As Boolean, importe As Integer) As Integer
        Dim resultado As Integer = 0
        Dim cn As New SqlConnection(My.Settings.CadenaConexionLocal)

        Try
            Dim sqlcmd As New SqlCommand("InsertarVentas", cn)

            sqlcmd.CommandType = CommandType.StoredProcedure
            sqlcmd.Parameters.AddWithValue("@id_caja", My.Settings.NCaja)
            sqlcmd.Parameters.AddWithValue("@empleado", VariablesGlobales.UsuarioActual.IdUsuario)
            ' A pago is stored as a negative amount and anything else as given. Example: 200
            ' becomes -200.0 for a payment.
            If ventapago = "pago" Then
                sqlcmd.Parameters.AddWithValue("@importe", (Convert.ToDouble(importe) * -1))
            Else
                sqlcmd.Parameters.AddWithValue("@importe", Convert.ToDouble(importe))
            End If
            ' Time and date are sent as text, in 24-hour HH:mm:ss and yyyy-MM-dd form.
            sqlcmd.Parameters.AddWithValue("@hora", DateTime.Now.ToString("HH:mm:ss"))
            sqlcmd.Parameters.AddWithValue("@instalacion", VariablesGlobales.Maquinas(VariablesGlobales.MaquinaActual.Posicion).Instalacion)
            sqlcmd.Parameters.AddWithValue("@fecha", DateTime.Now.ToString("yyyy-MM-dd"))
            sqlcmd.Parameters.AddWithValue("@ventapago", ventapago)
            sqlcmd.Parameters.AddWithValue("@confirmado", False)

            cn.Open()
            sqlcmd.ExecuteNonQuery()

            cn.Close()

            resultado = UltimaVenta(My.Settings.NCaja)
        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Insertando Venta")
            resultado = 0
            cn.Close()
        End Try

        Return resultado

    End Function

    ''' <summary>
    ''' Sets the amount of one sale identified by till and sale number; exceptions are not caught
    ''' here.
    ''' </summary>
    Private Sub ActualizarCreditos(ncaja As Integer, nventa As Integer, importe As Integer)
        Dim query As String = "UPDATE ventas SET  importe = @importe WHERE id_caja = @caja and NVenta = @venta"
        Dim cn As New SqlConnection(My.Settings.CadenaConexionLocal)
        Dim cmd As New SqlCommand(query, cn)

        cmd.Parameters.AddWithValue("@importe", importe)
        cmd.Parameters.AddWithValue("@caja", ncaja)
        cmd.Parameters.AddWithValue("@venta", nventa)



        cn.Open()

        cmd.ExecuteNonQuery()
        cn.Close()
    End Sub
    Private Sub GuardarVenta()

    End Sub
    Private Function LeerContadorParcial() As String

    End Function
    Private Function BorrarEntradasParciales() As String

    End Function
    Private Function LeerContadoresParciales() As String

    End Function

    Private Sub Button1_Click_1(sender As Object, e As EventArgs)
        ' Credits 100 through a new Ruleta36 by calling AcreditarRuleta.
        Dim ruleta As New Ruleta36
        ruleta.AcreditarRuleta(100)


    End Sub

    Private Sub BotonCreditos1_Click(sender As Object, e As EventArgs) Handles BotonCreditos1.Click

        ' Adds the button's value to the current amount, and the new text raises
        ' txtcrd_TextChanged, which updates cmdAcreditar. Example: 50 plus a token value of 25
        ' gives 75.
        txtcrd.Text = CInt(txtcrd.Text) + CInt(BotonCreditos1.Text)
    End Sub

    Private Sub BotonCreditos2_Click(sender As Object, e As EventArgs) Handles BotonCreditos2.Click
        txtcrd.Text = CInt(txtcrd.Text) + CInt(BotonCreditos2.Text)
    End Sub

    Private Sub BotonCreditos3_Click(sender As Object, e As EventArgs) Handles BotonCreditos3.Click
        txtcrd.Text = CInt(txtcrd.Text) + CInt(BotonCreditos3.Text)
    End Sub

    Private Sub TimerTimeout_Tick(sender As Object, e As EventArgs) Handles TimerTimeout.Tick

        ' Fires once the current time is more than TIMEOUT_MILLISECONDS past lastMessage. It stops
        ' the timer so the message appears only once, sets TimeOut and ends the crediting.
        If Now > lastMessage.AddMilliseconds(TIMEOUT_MILLISECONDS) Then
            TimerTimeout.Stop()

            TimeOut = True
            MessageBox.Show("Timed out")
            FinalAcreditacion()
        End If
    End Sub

    Private Sub FormVenta_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Clears the busy flag that FormVenta_Load set.
        VariablesGlobales.SocketOcupado = False

    End Sub

    Private Sub TimerCerrar_Tick(sender As Object, e As EventArgs) Handles TimerCerrar.Tick
        ' Closing raises FormClosed, which clears SocketOcupado.
        Me.Close()
    End Sub

    Private Sub FormVenta_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    Private Sub TimerProgresCreditos_Tick(sender As Object, e As EventArgs) Handles TimerProgresCreditos.Tick
        ' Toggles the label on each tick, so it blinks while Acreditar waits on the machine.
        If TextProgressCredits.Visible = True Then
            TextProgressCredits.Visible = False
        Else
            TextProgressCredits.Visible = True
        End If
    End Sub
End Class
