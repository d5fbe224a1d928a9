' Keeps the point-of-sale form in step with its gaming machines, the server clock and the cloud
' database. At load it starts background threads for the local clock, the server clock, the
' register check, sales sync and machine polling, and it records each one in ListaHilos so it can
' be stopped on exit. The polling loop works on the shared Maquinas entries numbered 1 to
' NumeroMaquinas: it pings each machine, reads its balance and counts failed attempts. Icons in
' MyControlArray and prize labels in MyLabelArray change only through Me.Invoke. A machine is
' shown as disconnected after three failures in a row.
Imports System.IO.Ports
Imports System.Net
Imports System.Net.Sockets
Imports System.Net.NetworkInformation
Imports System.Threading
Imports System.Data.SqlClient

Partial Public Class FormTPV
    Inherits Form

    Private hostName As String = Dns.GetHostName()
    Dim sincroniza As Boolean = False
    Dim time As Double = 0
    Dim timerStarted As Boolean = False
    Dim returnTime As String = String.Empty
    ''' <summary>
    ''' Stays True until the polling loop first finishes a full pass; that pass clears
    ''' ActualizandoContadores once.
    ''' </summary>
    Dim entrada As Boolean = True
    Public ClienteConectado As Boolean = False
    Public CajaAbierta As Boolean = False
    ''' <summary>
    ''' Holds every thread started by the Lanzar methods, so TerminarHilos can stop them.
    ''' </summary>
    Dim ListaHilos As New List(Of Thread)
    Dim WithEvents tcpCliente As New TcpCliente
    Dim boolSincronizar As Boolean = False
    Dim boolComprobarMaquinas As Boolean = False
    Public boolRelojEnMarcha As Boolean = False
    Public boolRelojServerEnMarcha As Boolean = False
    Dim boolLeerContadoresInicio As Boolean = False
    Dim boolComprobarCaja As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub TimerSondeo_Tick(sender As Object, e As EventArgs) Handles TimerSondeo.Tick

        Debug.Print("Check maquinas desde timer")
        CheckMaquinasConectadas()
    End Sub

    Private Sub CheckMaquinasConectadas()



    End Sub

    ''' <summary>
    ''' Runs on the background thread started by LanzarComprobarMaquinas. The loop has no exit
    ''' condition, so it ends only when TerminarHilos aborts the thread or the process ends.
    ''' </summary>
    Private Sub ComprobarMaquinas()
        Do
            Try
                For i As Integer = 1 To NumeroMaquinas
                    AddLog("Chequeando maquina: " & i.ToString)
                    CheckMaquina(i)
                    AddLog("Actualizando maquina " & i.ToString)

                    ' CheckMaquina runs even while the cash register is closed, so connection and
                    ' prize state stay current. Only the icons and prize labels wait until it
                    ' opens. They are changed on the form's thread.
                    Me.Invoke(Sub()
                    If My.Settings.CajaAbierta Then
                        If Maquinas(i).conectada Then
                            ' A count of 0 means the last check succeeded. After one or two
                            ' failures conectada is still True and the count is 1 or 2, so neither
                            ' branch changes the icon until the third failure.
                            If Maquinas(i).IntentosDeConexion = 0 Then HabilitarMaquina(i)
                        Else
                            InhabilitarMaquina(i)

                        End If
                        ' premio holds the balance that CheckMaquina read. Any positive value
                        ' shows the prize label, and 0 hides it and clears PremioPendiente.
                        If Maquinas(i).premio > 0 Then
                            AddLog("Maquina " & i.ToString & " con premio de " & Maquinas(i).premio.ToString)
                            MaquinaConPremio(i, Maquinas(i).premio)

                        Else
                            MaquinaSinPremio(i)
                        End If
                    End If
                              End Sub)
                Next


                ' If a pass throws before reaching this point, entrada stays True and the reset is
                ' tried again on the next pass.
                If entrada Then
                    ActualizandoContadores = False
                    entrada = False
                End If
            Catch ex As Exception
                Console.WriteLine(ex.Message)

            End Try
            ' The pause sits after the Try, so a pass that throws also waits 3 seconds.
            Threading.Thread.Sleep(3000)

        Loop

    End Sub

    ''' <summary>
    ''' Does nothing while SocketOcupado is set, so no counters change on that pass. Otherwise it
    ''' pings the machine, asks the Slot for its balance and updates conectada, premio and
    ''' IntentosDeConexion.
    ''' </summary>
    Sub CheckMaquina(ByVal num As Integer)
        If SocketOcupado Then
            Debug.Print("Socket Ocupado")
        Else

            If NetworkInterface.GetIsNetworkAvailable Then

                ' FlagConRed makes the log record only changes of network state, not every pass.
                If FlagConRed = False Then
                    AddLog("Hay red local")
                    FlagConRed = True
                End If
                If My.Computer.Network.Ping(Maquinas(num).ip) Then
                    'Test con port
                    Dim ms As New Slot
                    ms.IP = Maquinas(num).ip
                    ms.Port = Maquinas(num).Puerto
                    'Si es una Omega no comprobamos el port
                    Dim Saldo As Integer
                    ' Models 19 and 20 pass False to CheckConnection and all others pass True.
                    ' That Boolean is the only per-model difference in the check.
                    If Maquinas(num).Modelo = 20 Or Maquinas(num).Modelo = 19 Then
                        Saldo = ms.CheckConnection(False)

                    Else
                        Saldo = ms.CheckConnection(True)
                    End If

                    ' Any reply of zero or more, including 0, counts as a success. It resets the
                    ' failure count, marks the machine connected and stores the value as its
                    ' prize.
                    If Saldo > -1 Then
                        Maquinas(num).IntentosDeConexion = 0
                        Maquinas(num).conectada = True
                        Maquinas(num).premio = Saldo
                    Else
                        AddLog("Respueste invalida en la máquina número" & num)
                        Maquinas(num).IntentosDeConexion += 1
                    End If


                Else

                    AddLog("Not hay ping con la máquina número" & num)
                    Maquinas(num).IntentosDeConexion += 1

                End If

                ' A machine needs three failures in a row to be marked disconnected, since the
                ' count goes 1, 2, 3. Any success in between sets it back to 0.
                If Maquinas(num).IntentosDeConexion > 2 Then
                    Maquinas(num).conectada = False
                End If
            Else
                ' When the network drops, every machine is disabled once, on the change of state.
                ' IntentosDeConexion is left as it was.
                If FlagConRed Then

                    AddLog("No hay red local")
                    FlagConRed = False
                    Me.Invoke(Sub() InhabilitarTodasLasMaquinas())
                End If
            End If

        End If

    End Sub

    Private Sub EnviarCreditos()
        EnviarComando2("cr 10", 4)
    End Sub

    ''' <summary>
    ''' Runs on HiloRelojServer but only starts a long-running task and returns, so that thread ends
    ''' at once and the loop lives in the task. The task stops only when boolRelojServerEnMarcha is
    ''' False at the start of a 3-second pass.
    ''' </summary>
    Private Sub ActualizarRelojServer()
        If boolRelojServerEnMarcha = False Then Exit Sub
        Task.Factory.StartNew(Async Function()
                                  Do
                                      If boolRelojServerEnMarcha = False Then Exit Function
                                      Dim fecha As String = VariablesGlobales.GetFechaServidorAzure()
                                      ' "-1" marks a failed server read; the label keeps its last value.
                                      If fecha <> "-1" Then
                                          Dim date1 As Date = CDate(fecha)
                                          ' The same four-hour shift is applied in FormTPV_Load,
                                          ' so the label shows matching times.
                                          date1 = date1.AddHours(-4)
                                          ' The label is written on the form's thread.
                                          Me.Invoke(Sub() lblHoraFechaS.Text = date1.ToString)
                                      End If


                                      Threading.Thread.Sleep(3000)
                                      Application.DoEvents()
                                  Loop

                              End Function, TaskCreationOptions.LongRunning)
    End Sub

    ''' <summary>
    ''' Each Lanzar method creates the thread, sets its run flag before Start so the loop sees it
    ''' set on its first check, and marks it as a background thread so it does not keep the process
    ''' alive. It then adds the thread to ListaHilos.
    ''' </summary>
    Private Sub LanzarComprobarCaja()
        HiloComprobarCaja = New Threading.Thread(AddressOf ComprobarCaja)
        boolComprobarCaja = True
        HiloComprobarCaja.IsBackground = True
        HiloComprobarCaja.Start()
        ListaHilos.Add(HiloComprobarCaja)
    End Sub

    Private Sub LanzarSincronizarVentas()
        HiloSincronizarVentas = New Threading.Thread(AddressOf SincronizarVentas)
        boolSincronizar = True
        HiloSincronizarVentas.IsBackground = True
        HiloSincronizarVentas.Start()
        ListaHilos.Add(HiloSincronizarVentas)

    End Sub

    Private Sub LanzarActualizarReloj()
        HiloReloj = New Threading.Thread(AddressOf ActualizarReloj)
        boolRelojEnMarcha = True
        HiloReloj.IsBackground = True
        HiloReloj.Start()
        ListaHilos.Add(HiloReloj)

    End Sub

    ''' <summary>
    ''' No run flag is set here because ComprobarMaquinas loops without checking one.
    ''' </summary>
    Private Sub LanzarComprobarMaquinas()
        HiloComprobarMaquinas = New Threading.Thread(AddressOf ComprobarMaquinas)
        HiloComprobarMaquinas.IsBackground = True
        HiloComprobarMaquinas.Start()
        ListaHilos.Add(HiloComprobarMaquinas)
    End Sub

    Private Sub LanzarActualizarRelojServer()
        HiloRelojServer = New Threading.Thread(AddressOf ActualizarRelojServer)
        boolRelojServerEnMarcha = True
        HiloRelojServer.IsBackground = True
        HiloRelojServer.Start()
        ListaHilos.Add(HiloRelojServer)

    End Sub

    Private Sub LanzarLeerContadores()


    End Sub

    ''' <summary>
    ''' Only threads still alive are aborted. A thread that has already returned, such as
    ''' HiloRelojServer, is skipped.
    ''' </summary>
    Private Sub TerminarHilos()
        For Each t As Threading.Thread In ListaHilos
            If t.IsAlive Then
                t.Abort()
            End If
        Next
    End Sub

    Private Sub FormTPV_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        Debug.Print("Form activado")
    End Sub


    Private Sub FormTPV_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        Debug.Print("Form desactivado")
    End Sub

    ''' <summary>
    ''' The order matters here. The server time is read first, and HoraApertura is parsed back from
    ''' the label text. The schema check finishes before any thread starts. NumeroMaquinas and
    ''' RellenarDatos come before InhabilitarTodasLasMaquinas and the polling thread, since both
    ''' loop from 1 to NumeroMaquinas.
    ''' </summary>
    Private Sub FormTPV_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        AddLog("Iniciando aplicación")
        Activate()
        lblHoraFechaS.Text = CDate(GetFechaServidorAzure).AddHours(-4).ToString
        HoraApertura = CDate(lblHoraFechaS.Text)
        ' The worker threads started below change controls only through Me.Invoke; this check
        ' stays off as in the other forms.
        Control.CheckForIllegalCrossThreadCalls = False
        Me.KeyPreview = True
        RichTextLog.Visible = False

        Text = Version()

        cmdCaja.Focus()

        ' The configuration dialog is modal, so the rest of Load waits until it is closed.
        If My.Settings.Estado = 0 Then
            MsgBox("El punto de venta no tiene ninguna banca configurada." & vbCr & "Se abrira el formulario para seleccionar la banca", MsgBoxStyle.Information)
            FormConfigBanca.ShowDialog()
        End If
        ' The presence of this one column is the test for whether the newer fields exist. If
        ' CrearCampos fails, the message is shown and the error is also recorded through
        ' InsertarError.
        If Not ExisteCampo("CEntradasInicialesCaja") Then
            If CrearCampos() Then
                MsgBox("Los campos nuevos se han creado correctamente.")
            Else
                MsgBox("Los campos nuevos no se han podido crear")
                InsertarError("No se han podido crear los nuevos campos", 1)
            End If
        End If
        LanzarActualizarReloj()
        LanzarActualizarRelojServer()
        NumeroMaquinas = TotalMaquinas()
        RellenarDatos()
        InhabilitarTodasLasMaquinas()
        LanzarComprobarCaja()
        LanzarSincronizarVentas()
        LanzarComprobarMaquinas()

        ' Users below level 3 lose the superuser group, the log controls and the jackpot menu.
        ' Level 3 and above keep them.
        If UsuarioActual.Nivel < 3 Then
            GrupoSuperUsuario.Visible = False
            chkVerLog.Visible = False
            cmdLog.Visible = False
            mnuJackpot.Visible = False
        End If


        ' If the cloud reports the open register as closed, it is closed locally before the message is
        ' shown.
        If My.Settings.CajaAbierta AndAlso CerraronCajaNube() Then
            Dim msg As String = "LA CAJA HA EXPIRADO Y SE HA CERRADO AUTOMÁTICAMENTE"
            CerrarCaja()
            MsgBox(msg, MsgBoxStyle.Critical, "ATENCION")
        End If

    End Sub

    Private Sub OnDataReceived(sender As Object, data As String)
        AddLog("Recibido del cliente: " & data)
    End Sub

    Private Sub OnClientConnected(sender As TcpCliente)
        AddLog("Cliente Conectado")

    End Sub

    Private Sub mnuItmPropiedades_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuItmPropiedades.Click
        FormPropMaquina.Text = "Propiedades máquina " & MaquinaActual.Posicion.ToString
        FormPropMaquina.ShowDialog()
    End Sub

    Private Sub cmdUsuario_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdUsuario.Click
        ' CambiandoUsuario stays True for as long as the modal login dialog is open. RellenarDatos
        ' then refreshes the form for the new user.
        CambiandoUsuario = True
        FormLogin.ShowDialog()
        RellenarDatos()
        CambiandoUsuario = False
    End Sub

    ''' <summary>
    ''' The run flags are cleared and the threads stopped before the forms close. Closing this form
    ''' also raises FormClosing, so TerminarHilos runs a second time and finds fewer live threads.
    ''' </summary>
    Private Sub cmdSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSalir.Click
        boolRelojEnMarcha = False
        boolComprobarMaquinas = False
        boolSincronizar = False
        TerminarHilos()
        Me.Close()
        MDIPrincipal.Close()

        Application.Exit()
    End Sub

    ''' <summary>
    ''' Stops the threads when the window is closed any other way than through cmdSalir.
    ''' </summary>
    Private Sub FormTPV_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        boolRelojEnMarcha = False
        boolComprobarMaquinas = False
        boolSincronizar = False
        TerminarHilos()

    End Sub


    Private Sub HabilitarMaquina(ByVal numero As Integer)
        ' This list of models (19, 10, 8, 20, 23, 24, 35) picks the roulette images. The same list
        ' appears in InhabilitarMaquina, InhabilitarTodasLasMaquinas and
        ' HabilitarTodasLasMaquinas, so any change must be made in all four.
        If Maquinas(numero).Modelo = 19 Or Maquinas(numero).Modelo = 10 Or Maquinas(numero).Modelo = 8 Or Maquinas(numero).Modelo = 20 Or Maquinas(numero).Modelo = 23 Or Maquinas(numero).Modelo = 24 Or Maquinas(numero).Modelo = 35 Then
            MyControlArray(numero).Image = My.Resources.Ruleta1
        Else
            MyControlArray(numero).Image = My.Resources.maquina2
        End If
        ' Resets the connection state as well as the icon, so the next polling pass treats the
        ' machine as connected.
        Maquinas(numero).conectada = True
        Maquinas(numero).IntentosDeConexion = 0

    End Sub


    Private Sub InhabilitarMaquina(ByVal numero As Integer)
        If Maquinas(numero).Modelo = 19 Or Maquinas(numero).Modelo = 10 Or Maquinas(numero).Modelo = 8 Or Maquinas(numero).Modelo = 20 Or Maquinas(numero).Modelo = 23 Or Maquinas(numero).Modelo = 24 Or Maquinas(numero).Modelo = 35 Then
            MyControlArray(numero).Image = My.Resources.RuletaInhabilitada
        Else
            MyControlArray(numero).Image = My.Resources.maquina2inhabilitada
        End If

        Maquinas(numero).conectada = False

    End Sub

    Private Sub InhabilitarTodasLasMaquinas()
        For i As Integer = 1 To NumeroMaquinas
            If Maquinas(i).Modelo = 19 Or Maquinas(i).Modelo = 10 Or Maquinas(i).Modelo = 8 Or Maquinas(i).Modelo = 20 Or Maquinas(i).Modelo = 23 Or Maquinas(i).Modelo = 24 Or Maquinas(i).Modelo = 35 Then
                MyControlArray(i).Image = My.Resources.RuletaInhabilitada
            Else
                MyControlArray(i).Image = My.Resources.maquina2inhabilitada
            End If

            Maquinas(i).conectada = False
            MaquinaSinPremio(i)
        Next

    End Sub

    Private Sub HabilitarTodasLasMaquinas()
        For i As Integer = 1 To NumeroMaquinas
            If Maquinas(i).Modelo = 19 Or Maquinas(i).Modelo = 10 Or Maquinas(i).Modelo = 8 Or Maquinas(i).Modelo = 20 Or Maquinas(i).Modelo = 23 Or Maquinas(i).Modelo = 24 Or Maquinas(i).Modelo = 35 Then
                MyControlArray(i).Image = My.Resources.Ruleta1
            Else
                MyControlArray(i).Image = My.Resources.maquina2
            End If

            Maquinas(i).conectada = True
            Maquinas(i).IntentosDeConexion = 0

        Next

    End Sub

    ''' <summary>
    ''' Each machine owns three label slots, and its prize label is at num * 3 - 1. For example,
    ''' machine 1 uses index 2 and machine 4 uses index 11. Both premio and the pending flag are
    ''' cleared as well as the display.
    ''' </summary>
    Public Sub MaquinaSinPremio(ByVal num As Integer)
        Maquinas(num).PremioPendiente = False
        Maquinas(num).premio = 0


        MyControlArray(num).BackColor = Color.White

        MyLabelArray((num * 3) - 1).Font = New Font(New FontFamily("Arial"), 12.0!, FontStyle.Regular)
        MyLabelArray((num * 3) - 1).ForeColor = Color.Black
        MyLabelArray((num * 3) - 1).BackColor = Color.White

        MyLabelArray((num * 3) - 1).Visible = False
    End Sub

    ''' <summary>
    ''' Stores the prize and flags it as pending, then turns the icon yellow and shows the label in
    ''' bold red as "Premio " followed by the amount.
    ''' </summary>
    Public Sub MaquinaConPremio(ByVal num As Integer, ByVal premio As Integer)
        Maquinas(num).PremioPendiente = True
        Maquinas(num).premio = premio

        MyControlArray(num).BackColor = Color.Yellow

        MyLabelArray((num * 3) - 1).Font = New Font(New FontFamily("Arial"), 12.0!, FontStyle.Bold)
        MyLabelArray((num * 3) - 1).ForeColor = Color.Red
        MyLabelArray((num * 3) - 1).BackColor = Color.Yellow
        MyLabelArray((num * 3) - 1).Text = "Premio " & premio.ToString

        MyLabelArray((num * 3) - 1).Visible = True
    End Sub

    ''' <summary>
    ''' Reads the state of this register (NCaja) from the cloud, and 0 returns True. If no row
    ''' exists, ExecuteScalar gives Nothing and CInt turns it into 0, so that also returns True.
    ''' Connection errors reach the caller after Finally closes the connection.
    ''' </summary>
    Private Function CerraronCajaNube() As Boolean
        Dim sql As String = "SELECT estado_caja FROM cajas WHERE id_caja = @id_caja"
        Dim connection As New SqlConnection(My.Settings.CadenaConexionNube)
        Dim command As New SqlCommand(sql, connection)
        command.Parameters.Add(New SqlParameter("@id_caja", My.Settings.NCaja))
        Dim estado As Integer
        Try
            connection.Open()
            estado = CInt(command.ExecuteScalar)
        Finally
            connection.Close()
        End Try
        If estado = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns True when at least one cloud row matches both the register and the sale number.
    ''' </summary>
    Private Function ExisteVenta(ByVal idcaja As Integer, ByVal idventa As Integer) As Boolean
        Dim sql As String = "SELECT COUNT(*) FROM ventas WHERE id_caja = @id_caja AND NVenta = @id_venta"
        Dim connection As New SqlConnection(My.Settings.CadenaConexionNube)
        Dim command As New SqlCommand(sql, connection)
        command.Parameters.Add(New SqlParameter("@id_caja", idcaja))
        command.Parameters.Add(New SqlParameter("@id_venta", idventa))
        Dim resultado As Integer
        Try
            connection.Open()
            resultado = CInt(command.ExecuteScalar)
        Finally
            connection.Close()
        End Try
        If resultado > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Does nothing unless the local database has unconfirmed sales and a network is available.
    ''' Progress and errors are appended to log.txt in the current directory.
    ''' </summary>
    Public Sub Sincronizar()
        If VentasSinConfirmar() > 0 Then
            If My.Computer.Network.IsAvailable Then
                Dim mensaje As String
                Try
                    mensaje = "Copiando Ventas"
                    My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.CurrentDirectory & "\log.txt", vbCrLf & Now & "--> " & mensaje, True)



                    CopiarVentasSinConfirmar()

                    ' If the copy throws, this update is skipped. Any exception from either call
                    ' is logged with its message.
                    ActualizarVentasPagos()

                Catch ex As Exception
                    mensaje = " Error sincronizando ventas: " & ex.Message
                    My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.CurrentDirectory & "\log.txt", vbCrLf & Now & "--> " & mensaje, True)

                End Try

            End If
        End If

    End Sub

    ''' <summary>
    ''' Counts local sales whose confirmado is '0'. It is called outside the Try in Sincronizar, so
    ''' a failure to open the connection reaches Sincronizar's caller.
    ''' </summary>
    Private Function VentasSinConfirmar() As Integer

        Dim conection = New SqlClient.SqlConnection(My.Settings.CadenaConexionLocal)

        conection.Open()
        Dim command = New SqlClient.SqlCommand("SELECT COUNT(*) FROM ventas WHERE confirmado='0'", conection)
        Dim resultado As Integer = Convert.ToInt32(command.ExecuteScalar)
        conection.Close()
        Return resultado

    End Function

End Class
