' Configures a network module over a serial link: the user picks a port, opens it at 19200 baud
' 8-N-1, sends "config" and gets back a dash-separated reply that fills the address, host, module
' id and I/O fields. Received text goes from SerialPort1_DataReceived to mostrar on the interface
' thread, and RichTextBox1 serves as the buffer that collects it until a closing "@". Edited
' values go back to the module as one "setconf" command. Button states follow the port state:
' connect first, then read or save, then disconnect.
Imports System
Imports System.Net
Imports System.IO.Ports

Public Class FormMonitorSerie

    Private config As String
    ''' <summary>
    ''' Holds the names from GetPortNames, read once when the form loads.
    ''' </summary>
    Dim myPort As Array
    ''' <summary>
    ''' Its signature matches mostrar, so BeginInvoke can pass the received string as the single
    ''' argument.
    ''' </summary>
    Delegate Sub delegado(ByVal data As String)   'delegado
    Private Sub FormMonitorSerie_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If SerialPort1.IsOpen Then
            SerialPort1.Close()
        End If
    End Sub

    Private Sub FormMonitorSerie_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub FormMonitorSerie_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        myPort = IO.Ports.SerialPort.GetPortNames()
        ' With no ports, UBound returns -1, so the loop does not run and the combo stays empty.
        For i = 0 To UBound(myPort, 1)
            cmbPort.Items.Add(myPort(i))
        Next
        If cmbPort.Items.Count > 0 Then
            cmbPort.Text = cmbPort.Items.Item(0)
        End If
        btnDisconnect.Enabled = False

        cmdGuardar.Enabled = False
        cmdLeer.Enabled = False
    End Sub

    Private Sub btnConnect_Click(sender As System.Object, e As System.EventArgs) Handles btnConnect.Click
        SerialPort1.PortName = cmbPort.Text
        ' The string is converted implicitly to the Integer that BaudRate expects.
        SerialPort1.BaudRate = "19200"
        Try
            SerialPort1.Parity = IO.Ports.Parity.None
            SerialPort1.StopBits = IO.Ports.StopBits.One
            SerialPort1.DataBits = 8
            SerialPort1.Open()
            ' Open throws on failure, so this block runs only on success; on failure the catch
            ' shows the message and the buttons keep their state.
            If SerialPort1.IsOpen Then
                btnDisconnect.Enabled = True
                btnConnect.Enabled = False
                cmdLeer.Enabled = True
                ' Save stays disabled until txtIp_TextChanged sees a parseable address.
                cmdGuardar.Enabled = False
                txtIp.Enabled = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Puerto serie")
        End Try

    End Sub

    Private Sub btnDisconnect_Click(sender As System.Object, e As System.EventArgs) Handles btnDisconnect.Click
        SerialPort1.Close()
        btnConnect.Enabled = True
        btnDisconnect.Enabled = False
        cmdGuardar.Enabled = False
        cmdLeer.Enabled = False
        txtIp.Enabled = False

    End Sub

    Private Sub cmdLeer_Click(sender As System.Object, e As System.EventArgs) Handles cmdLeer.Click
        ' Emptying the buffer lets the module's reply start at the first character, which mostrar
        ' requires to be "@".
        RichTextBox1.Text = ""
        txtIp.Text = ""
        txtMascara.Text = ""
        txtEnlace.Text = ""
        txtdns.Text = ""
        txtdns2.Text = ""
        txtHost.Text = ""
        txtIdCliente.Text = ""
        txtentradas.Text = ""
        txtsalidas.Text = ""
        ' The reply comes back asynchronously through DataReceived and mostrar, not as the result
        ' of this call.
        SerialPort1.Write("config")
        DelayMs(1000)


    End Sub

    ''' <summary>
    ''' DataReceived fires off the interface thread, so controls are updated through BeginInvoke,
    ''' which does not wait for mostrar, so closing the port on the interface thread cannot block.
    ''' </summary>
    Private Sub SerialPort1_DataReceived(ByVal sender As System.Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        Dim mensaje As String = SerialPort1.ReadExisting
        Dim otroHilo = New delegado(AddressOf mostrar)  'objeto delegado
        ' When the form has no window handle, the chunk is dropped instead of raising an error
        ' from BeginInvoke.
        If Me.IsHandleCreated Then Me.BeginInvoke(otroHilo, mensaje)  'me lo ejecuta en el hilo de la interfaz

    End Sub

    ''' <summary>
    ''' Runs on the interface thread. Chunks pile up in RichTextBox1 until the text, beyond its
    ''' first character, ends in "@". A reply is parsed only if it starts with "@-", with fields
    ''' split on "-": 1 IP, 2 mask, 3 gateway, 4 DNS1, 5 DNS2, 6 host, 7 DHCP flag, 8 module id,
    ''' 9 inputs, 10 outputs.
    ''' </summary>
    Sub mostrar(ByVal data As String)
        RichTextBox1.Text += data
        RichTextBox1.ScrollToCaret()
        Try
            ' A lone "@" does not end a reply; at least one more character must come before the
            ' final "@".
            If RichTextBox1.Text.Length > 1 AndAlso RichTextBox1.Text.Substring(RichTextBox1.Text.Length - 1) = "@" Then
                Dim arg() = Split(RichTextBox1.Text, "-")
                ' A buffer that ends in "@" but does not start with "@-" is discarded at the clear
                ' below without parsing.
                If arg(0) = "@" Then
                    ' Setting txtIp fires txtIp_TextChanged, which empties RichTextBox1, but arg
                    ' is already split, so parsing goes on.
                    txtIp.Text = arg(1)
                    txtMascara.Text = arg(2)
                    txtEnlace.Text = arg(3)
                    txtdns.Text = arg(4)
                    txtdns2.Text = arg(5)
                    txtHost.Text = arg(6)
                    txtentradas.Text = arg(9)
                    txtsalidas.Text = arg(10)

                    ' Any nonzero number checks DHCP; for example "0" unchecks it and "1" checks
                    ' it. Text that is not a number throws, as does a reply with fewer than 11
                    ' fields. Either way the catch runs and the buffer is not cleared.
                    If CInt(arg(7)) Then
                        Chkdhcp.Checked = True
                    Else
                        Chkdhcp.Checked = False
                    End If
                    txtIdCliente.Text = arg(8)
                End If
                RichTextBox1.Text = ""

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Al leer configuración módulo")
        End Try

    End Sub

    Private Sub cmbPort_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbPort.SelectedIndexChanged
        If Not SerialPort1.IsOpen Then
            ' While the port is open, the selection change only warns, and the port keeps its old
            ' name.
            SerialPort1.PortName = cmbPort.Text
        Else
            MsgBox("Valid only if port is Closed", MsgBoxStyle.Critical)
        End If
    End Sub


    Private Sub cmdCerrar_Click(sender As System.Object, e As System.EventArgs) Handles cmdCerrar.Click
        SerialPort1.Close()
        ' Me.Close raises FormClosed, whose IsOpen check keeps the port from being closed twice.
        Me.Close()
        MyBase.Dispose()
    End Sub

    Private Sub txtIp_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtIp.TextChanged
        Dim IP As IPAddress
        ' Typing, a parsed reply, or the clearing in cmdLeer_Click all re-evaluate whether Save is
        ' enabled.
        If (IPAddress.TryParse(txtIp.Text, IP)) Then
            cmdGuardar.Enabled = True
        Else
            cmdGuardar.Enabled = False
        End If
        RichTextBox1.Text = ""

    End Sub

    Private Sub cmdGuardar_Click(sender As System.Object, e As System.EventArgs) Handles cmdGuardar.Click
        ' Fields are separated by single spaces, so a value that contains a space shifts every
        ' later field. The DHCP checkbox is not sent.
        SerialPort1.Write("setconf " & txtIp.Text & " " & txtMascara.Text & " " & txtEnlace.Text & " " & txtdns.Text & " " & txtdns2.Text & " " & txtHost.Text & " " & txtIdCliente.Text & " " & txtentradas.Text & " " & txtsalidas.Text)
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        Dim sw As New Stopwatch()
        sw.Start()
        Cursor.Current = Cursors.WaitCursor
        ' 0 To 50 gives 51 passes, so the nominal total is 51 × 200 = 10200 ms.
        For i As Integer = 0 To 50
            DelayMs(200)
        Next
        Cursor.Current = Cursors.Default
        sw.Stop()
        Dim longitud As Long = sw.ElapsedMilliseconds
        MsgBox("Total de tiempo transcurrido en milisegundos: " & longitud.ToString)
        ' Elapsed.Seconds is only the seconds component (0–59), not the total; a run of 10.2 s
        ' shows 10.
        MsgBox(sw.Elapsed.Seconds.ToString)
    End Sub

    Private Sub cmdPing_Click(sender As System.Object, e As System.EventArgs) Handles cmdPing.Click
        Dim direccion As IPAddress = Nothing
        If Not IPAddress.TryParse(txtIp.Text, direccion) Then
            Exit Sub
        End If
        Dim pProcess As New Process()
        Dim pinfo As New ProcessStartInfo("cmd.exe")
        ' Only the re-serialized parsed address reaches the command line, not the raw text from
        ' txtIp.
        pinfo.Arguments = "/c ""ping " + (direccion.ToString & """")
        pProcess.StartInfo = pinfo
        pProcess.Start()
        ' Dispose releases the Process object only; ping keeps running in its own console window.
        pProcess.Dispose()


    End Sub

    Private Sub RichTextBox1_TextChanged(sender As Object, e As EventArgs) Handles RichTextBox1.TextChanged
        ' Moving the caret to the end makes ScrollToCaret keep the newest received text in view.
        RichTextBox1.SelectionStart = RichTextBox1.Text.Length
        RichTextBox1.ScrollToCaret()
    End Sub

End Class
