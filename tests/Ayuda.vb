Imports System.Data.SqlClient
Imports System.Reflection
Imports RALLALIX.My

''' <summary>
''' Ayudas de las pruebas: contestar los MsgBox, pulsar eventos protegidos, esperar sin bloquear
''' los formularios, consultar las bases y abrir el TPV como lo hace el programa.
''' </summary>
Public Module Ayuda

    ''' <summary>
    ''' Contesta los MsgBox que abre una acción y devuelve sus textos; los demás formularios modales
    ''' que se abren se pasan a alAbrir.
    ''' </summary>
    Public Function Responder(accion As Action, Optional respuesta As DialogResult = DialogResult.OK, Optional alAbrir As Action(Of Form) = Nothing) As List(Of String)
        Dim textos As New List(Of String)
        Dim vistos As New HashSet(Of Form)
        Dim reloj As New Timer With {.Interval = 200}
        AddHandler reloj.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If Not f.Modal OrElse Not vistos.Add(f) Then Continue For
                                       If f.GetType().Name = "MessageBoxForm" Then
                                           textos.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                           f.BeginInvoke(Sub() f.DialogResult = respuesta)
                                       ElseIf alAbrir IsNot Nothing Then
                                           alAbrir(f)
                                       End If
                                   Next
                               End Sub
        reloj.Start()
        Try
            accion()
        Finally
            reloj.Stop()
        End Try
        Return textos
    End Function

    ''' <summary>
    ''' Lanza un evento de un control como lo haría el usuario (OnSelectionChangeCommitted, OnCellClick...).
    ''' </summary>
    Public Sub Disparar(control As Control, metodo As String, e As EventArgs)
        control.GetType().GetMethod(metodo, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {e})
    End Sub

    Public Function Esperar(condicion As Func(Of Boolean), Optional segundos As Integer = 15) As Boolean
        Dim fin As Date = Now.AddSeconds(segundos)
        Do Until condicion() OrElse Now > fin
            DelayMs(100)
        Loop
        Return condicion()
    End Function

    Public Function Consultar(nube As Boolean, sql As String, ParamArray valores() As Object) As Object
        Using cn As New SqlConnection(If(nube, MySettings.Default.CadenaConexionNube, MySettings.Default.CadenaConexionLocal))
            Dim cmd As New SqlCommand(sql, cn)
            For i As Integer = 0 To valores.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, valores(i))
            Next
            cn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' Orden directa a la máquina de la posición indicada (puertos 9001 a 9006 del sustituto).
    ''' </summary>
    Public Function Maquina(posicion As Integer, orden As String) As Integer
        Dim s As New Slot With {.IP = "127.0.0.1", .Port = 9000 + posicion}
        Return CInt(s.SendCommand(orden))
    End Function

    ''' <summary>
    ''' Máquina en un puerto libre que pasa las órdenes a la de la posición indicada, pero cierra sin
    ''' contestar las primeras órdenes que no son el sondeo "ls", y otras tantas tras cada "cr".
    ''' </summary>
    Public Function MaquinaLenta(posicion As Integer, fallos As Integer) As Net.Sockets.TcpListener
        Dim escucha As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Dim pendientes As Integer = fallos
        escucha.Start()
        Threading.Tasks.Task.Run(Sub()
                                     Do
                                         Using cliente = escucha.AcceptTcpClient()
                                             Dim bytes(255) As Byte
                                             Dim orden As String = Text.Encoding.ASCII.GetString(bytes, 0, cliente.GetStream().Read(bytes, 0, bytes.Length)).Trim()
                                             If orden = "ls" OrElse pendientes = 0 Then
                                                 Dim respuesta = Text.Encoding.ASCII.GetBytes(New Slot With {.IP = "127.0.0.1", .Port = 9000 + posicion}.SendCommand(orden))
                                                 cliente.GetStream().Write(respuesta, 0, respuesta.Length)
                                                 If orden.StartsWith("cr") Then pendientes = fallos
                                             Else
                                                 pendientes -= 1
                                             End If
                                         End Using
                                     Loop
                                 End Sub)
        Return escucha
    End Function

    Public Sub DarPremio(posicion As Integer, creditos As Integer)
        IO.File.AppendAllText(Environment.GetEnvironmentVariable("PREMIOS"), "premio " & posicion & " " & creditos & vbLf)
    End Sub

    ''' <summary>
    ''' Pone en My.Settings los valores del fichero de configuración de las pruebas (las cadenas
    ''' de conexión a los sustitutos), que Mono no lee en el dominio de xunit.
    ''' </summary>
    Public Sub Configurar()
        Dim seccion = CType(Configuration.ConfigurationManager.GetSection("applicationSettings/RALLALIX.My.MySettings"), Configuration.ClientSettingsSection)
        For Each ajuste As Configuration.SettingElement In seccion.Settings
            MySettings.Default(ajuste.Name) = ajuste.Value.ValueXml.InnerText
        Next
    End Sub

    ''' <summary>
    ''' Un usuario de la nube (contraseña igual al nombre) sin fila en empleados.
    ''' </summary>
    Public Sub UsuarioSinEmpleado(usuario As String, nivel As Integer)
        Consultar(True, "DELETE FROM Usuarios WHERE NombreUsuario = @p0", usuario)
        Consultar(True, "INSERT INTO Usuarios (NombreUsuario, Password, Nivel, ClienteId) VALUES (@p0, @p0, @p1, 1)", usuario, nivel)
    End Sub

    Public Function Sesion(usuario As String) As List(Of String)
        Return Responder(Sub() Call New FormLogin().ComprobarUsuario(usuario, usuario))
    End Function

    ''' <summary>
    ''' Entra como supervisor en la banca 1 y muestra el TPV; con caja, la abre con cmdCaja.
    ''' </summary>
    Public Function AbrirTpv(Optional conCaja As Boolean = False) As FormTPV
        Sesion("supervisor")
        MySettings.Default.idBanca = "1"
        FormularioTpv = New FormTPV
        Responder(Sub() FormularioTpv.Show())
        If conCaja Then Responder(Sub() FormularioTpv.cmdCaja.PerformClick())
        Return FormularioTpv
    End Function

    Public Function BotonMaquina(tpv As FormTPV, posicion As Integer) As Button
        Return tpv.Controls.OfType(Of Button).First(Function(b) b.Size = New Size(106, 134) AndAlso b.Text = posicion.ToString)
    End Function

    Public Sub CerrarTpv()
        If MySettings.Default.CajaAbierta Then Responder(Sub() FormularioTpv.cmdCaja.PerformClick())
        FormularioTpv.Close()
    End Sub

End Module
