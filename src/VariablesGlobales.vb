Imports System.Data.SqlClient
Imports System.Net

''' <summary>
''' Variables y funciones comunes a todos los formularios del TPV.
''' </summary>
Public Module VariablesGlobales

    ''' <summary>
    ''' One entry of Maquinas. Its Posicion is used as the index into that array, for example by
    ''' Ruleta36. The counters are Long while the other numeric fields are Integer.
    ''' </summary>
    Public Structure Maquina
        Public Id As Integer
        Public Posicion As Integer
        Public ip As String
        Public Com As String
        Public Puerto As Integer
        Public Modelo As Integer
        Public Instalacion As Integer
        Public conectada As Boolean
        Public IntentosDeConexion As Integer
        Public premio As Integer
        Public PremioPendiente As Boolean
        Public ValorToken As Integer
        Public ContadoresActualizados As Boolean
        Public CEntradaActual As Long
        Public CSalidaActual As Long
        Public CEntradaCaja As Long
        Public CSalidaCaja As Long
        Public NCaja As Integer
    End Structure

    Public Structure Usuario
        Public IdUsuario As String
        Public NombreUsuario As String
        Public Nombre As String
        Public Cliente As Integer
        Public Nivel As Integer
    End Structure

    Public Structure DataBase
        Public Conectado As Boolean
    End Structure

    ''' <summary>
    ''' Indexed by machine position. EnviarComando reads ip, Puerto and Modelo from the entry at the
    ''' given index, so that index must lie within the array bounds.
    ''' </summary>
    Public Maquinas() As Maquina
    Public MaquinaActual As Maquina
    Public UsuarioActual As Usuario
    Public DataBaseActual As DataBase
    Public FormularioTpv As FormTPV
    Public FormularioProgreso As FormProgreso
    Public NumeroMaquinas As Integer
    Public NombreBanca As String
    Public HoraApertura As Date
    Public TipoMoneda As String = "RD$"
    Public CambioDatos As Boolean
    Public SocketOcupado As Boolean
    Public VentaOcupada As Boolean
    Public ActualizandoContadores As Boolean
    Public CambiandoUsuario As Boolean
    Public UsuarioValido As Boolean
    Public LuzJackpot As Boolean
    Public CajaCerrada As Boolean
    ''' <summary>
    ''' Each DatosRecibidos event raised by this client overwrites RespuestaServidor2 through the
    ''' handler at the end of the module.
    ''' </summary>
    Public WithEvents ClienteSocket2 As New ClaseClienteSocket
    Public RespuestaServidor2 As String = ""

    Public Function Version() As String
        Return My.Application.Info.ProductName & " " & My.Application.Info.Version.ToString
    End Function

    ''' <summary>
    ''' Espera los milisegundos indicados sin bloquear el repintado de los formularios.
    ''' </summary>
    Public Sub DelayMs(ByVal ms As Integer)
        ' Checks the clock about every 10 ms and calls DoEvents in between, so other form event
        ' handlers can run during the wait. A value of zero or less returns at once, and 100 ms
        ' takes roughly ten passes.
        Dim fin As Date = Now.AddMilliseconds(ms)
        Do While Now < fin
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Public Sub EscribirTextLog(ByVal texto As String)
        ' Needs FormularioTpv to be assigned already. MDIPrincipal only creates it after a valid
        ' login, so any caller that logs must run after that point.
        FormularioTpv.RichTextLog.AppendText(Now & "--> " & texto & vbNewLine)
    End Sub

    Public Sub InsertarError(ByVal descripcion As String, ByVal maquina As Integer)
        ' Only SqlException is caught. When the database insert fails, the text is appended to
        ' log.txt in the current directory, each time on a new line after a CRLF. Any other
        ' exception reaches the caller.
        Try
            Dim cn As New SqlConnection(My.Settings.CadenaConexionLocal)
            Dim cmd As New SqlCommand("INSERT INTO errores (fecha, descripcion, maquina) VALUES (@fecha, @descripcion, @maquina)", cn)
            cmd.Parameters.AddWithValue("@fecha", Now)
            cmd.Parameters.AddWithValue("@descripcion", descripcion)
            cmd.Parameters.AddWithValue("@maquina", maquina)
            cn.Open()
            cmd.ExecuteNonQuery()
            cn.Close()
        Catch ex As SqlException
            My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.CurrentDirectory & "\log.txt", vbCrLf & Now & "--> Insertando error: " & ex.Message, True)
        End Try
    End Sub

    ''' <summary>
    ''' Envía un comando a la máquina de la posición indicada y devuelve su respuesta.
    ''' Las ruletas (modelos 19 y 20) reciben el comando sin salto de línea.
    ''' </summary>
    Public Function EnviarComando(ByVal comando As String, ByVal posicion As Integer) As String
        Dim maquina As New Slot
        maquina.IP = Maquinas(posicion).ip
        maquina.Port = Maquinas(posicion).Puerto
        ' The last argument is True except for models 19 and 20. For example, Modelo 20 gives Not
        ' (False Or True), which is False, so roulettes get the command without a line break.
        Dim respuesta As String = maquina.SendCommand(comando, 3000, 3000, Not (Maquinas(posicion).Modelo = 20 Or Maquinas(posicion).Modelo = 19))
        ' Every command and its reply are logged to the TPV window, so this also needs
        ' FormularioTpv.
        EscribirTextLog("Comando " & comando & " a la máquina " & posicion & ": " & respuesta)
        Return respuesta
    End Function

    Public Function EnviarComando2(ByVal comando As String, ByVal posicion As Integer) As String
        ' Only delegates, so both names send, log and return in the same way.
        Return EnviarComando(comando, posicion)
    End Function

    Public Function LeerContadorEntrada(ByVal posicion As Integer) As Long
        Return LeerContador("lce", posicion)
    End Function

    Public Function LeerContadorSalida(ByVal posicion As Integer) As Long
        Return LeerContador("lcs", posicion)
    End Function

    Private Function LeerContador(ByVal comando As String, ByVal posicion As Integer) As Long
        Dim valor As Long
        ' Any reply that does not parse as a Long, such as an empty or text reply, gives -1. A
        ' reply of "12345" gives 12345.
        If Long.TryParse(EnviarComando(comando, posicion), valor) Then Return valor
        Return -1
    End Function

    Public Function TotalVendido() As Integer
        ' The sign of importe splits the rows. This sums the positive amounts, and TotalPagado
        ' sums the negative ones, so its result is zero or negative.
        Return SumaVentas("importe > 0")
    End Function

    Public Function TotalPagado() As Integer
        Return SumaVentas("importe < 0")
    End Function

    Private Function SumaVentas(ByVal condicion As String) As Integer
        Try
            Dim cn As New SqlConnection(My.Settings.CadenaConexionLocal)
            ' Only the cash register number is a parameter. The condition is placed into the SQL
            ' text, and both callers pass fixed literals.
            Dim cmd As New SqlCommand("SELECT SUM(importe) FROM ventas WHERE id_caja = @caja AND " & condicion, cn)
            cmd.Parameters.AddWithValue("@caja", My.Settings.NCaja)
            cn.Open()
            Dim suma As Object = cmd.ExecuteScalar
            cn.Close()
            ' SUM over no matching rows returns NULL, so an empty register gives 0. A database
            ' error also gives 0, which makes the two cases look the same to the caller.
            If IsDBNull(suma) Then Return 0
            Return CInt(suma)
        Catch ex As SqlException
            InsertarError("Calculando total de la caja: " & ex.Message, 1)
            Return 0
        End Try
    End Function

    Public Function GetFechaServidorAzure() As String
        Try
            Dim cn As New SqlConnection(My.Settings.CadenaConexionNube)
            Dim cmd As New SqlCommand("SELECT GETDATE()", cn)
            cn.Open()
            ' Returns the server's current time as a string in the local date format. On a
            ' SqlException it returns "-1", so callers must check for that value before treating
            ' the result as a date.
            Dim fecha As String = CDate(cmd.ExecuteScalar).ToString
            cn.Close()
            Return fecha
        Catch ex As SqlException
            Return "-1"
        End Try
    End Function

    Public Function HayConexionRed() As Boolean
        Return My.Computer.Network.IsAvailable
    End Function

    ''' <summary>
    ''' Returns 1 or 0 instead of a Boolean. It only tries to open and close a connection, and only
    ''' SqlException counts as no connection.
    ''' </summary>
    Public Function HayConexionBD(ByVal cadena As String) As Integer
        Try
            Dim cn As New SqlConnection(cadena)
            cn.Open()
            cn.Close()
            Return 1
        Catch ex As SqlException
            Return 0
        End Try
    End Function

    Public Function GetIp() As String
        ' Returns the first IPv4 address of the local host. If the host has only other address
        ' families, the result is an empty string.
        For Each direccion As IPAddress In Dns.GetHostEntry(Dns.GetHostName()).AddressList
            If direccion.AddressFamily = Sockets.AddressFamily.InterNetwork Then Return direccion.ToString
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Indica si la tabla local de máquinas tiene ya el campo indicado.
    ''' </summary>
    Public Function ExisteCampo(ByVal campo As String) As Boolean
        ' The column names come from the reader's schema, so the check works even when the table
        ' has no rows. Exceptions are not caught here, and the match uses the = operator on the
        ' names.
        Dim cn As New SqlConnection(My.Settings.CadenaConexionLocal)
        Dim cmd As New SqlCommand("SELECT TOP 1 * FROM maquinas", cn)
        cn.Open()
        Dim reader As SqlDataReader = cmd.ExecuteReader()
        For i As Integer = 0 To reader.FieldCount - 1
            If reader.GetName(i) = campo Then
                cn.Close()
                Return True
            End If
        Next
        cn.Close()
        Return False
    End Function

    ''' <summary>
    ''' Añade a la tabla local de máquinas los contadores iniciales de caja y la caja.
    ''' </summary>
    Public Function CrearCampos() As Boolean
        Try
            Dim cn As New SqlConnection(My.Settings.CadenaConexionLocal)
            cn.Open()
            ' Runs the three ALTER statements in order on one connection with no transaction. If
            ' one fails, for example because the column already exists, the function returns
            ' False, earlier columns stay added and later ones are not added.
            For Each campo As String In {"CEntradasInicialesCaja bigint NULL", "CSalidasInicialesCaja bigint NULL", "id_caja int NULL"}
                Dim cmd As New SqlCommand("ALTER TABLE maquinas ADD " & campo, cn)
                cmd.ExecuteNonQuery()
            Next
            cn.Close()
            Return True
        Catch ex As SqlException
            Return False
        End Try
    End Function

    Public Function ComprobarUsuarioNube(ByVal usuario As String, ByVal password As String) As Integer
        Try
            ' COUNT(*) of the rows that match both user and password. A result of 0 means no match
            ' or a database error, and an error also shows a message box.
            Return CInt(UsuarioNube("COUNT(*)", usuario, password))
        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Login")
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Devuelve un lector abierto con los datos del empleado; la conexión se cierra con el lector.
    ''' </summary>
    Public Function DatosUsuarioNube(ByVal usuario As String) As SqlDataReader
        ' Uses CloseConnection, so the connection stays open until the caller closes the reader.
        ' Nothing is returned only when a SqlException occurs.
        Dim cn As New SqlConnection(My.Settings.CadenaConexionNube)
        Dim cmd As New SqlCommand("SELECT * FROM empleados WHERE (NombreUsuario = @usuario)", cn)
        cmd.Parameters.AddWithValue("@usuario", usuario)
        Try
            cn.Open()
            Return cmd.ExecuteReader(CommandBehavior.CloseConnection)
        Catch ex As SqlException
            Return Nothing
        End Try
    End Function

    Public Function NivelUsuario(ByVal usuario As String, ByVal password As String) As Integer
        Try
            ' When no row matches, ExecuteScalar returns Nothing, and CInt turns it into 0, the
            ' same value returned on a database error.
            Return CInt(UsuarioNube("Nivel", usuario, password))
        Catch ex As SqlException
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Lee un campo (o COUNT(*)) de la fila de Usuarios de la nube con ese usuario y contraseña.
    ''' </summary>
    Private Function UsuarioNube(ByVal campo As String, ByVal usuario As String, ByVal password As String) As Object
        Dim cn As New SqlConnection(My.Settings.CadenaConexionNube)
        ' The field name is placed into the SQL text, and only the literals "COUNT(*)" and "Nivel"
        ' from this module are passed. The user and password are sent as parameters.
        Dim cmd As New SqlCommand("SELECT " & campo & " FROM Usuarios WHERE (NombreUsuario = @usuario AND Password = @password)", cn)
        cmd.Parameters.AddWithValue("@usuario", usuario)
        cmd.Parameters.AddWithValue("@password", password)
        cn.Open()
        Dim valor As Object = cmd.ExecuteScalar
        cn.Close()
        Return valor
    End Function

    ''' <summary>
    ''' Verdadero si el texto sólo contiene dígitos.
    ''' </summary>
    Public Function IsNumeric(ByVal texto As String) As Boolean
        ' An empty string gives False, as do signs and decimal separators. For example, "12" gives
        ' True and "-3" gives False. Char.IsDigit accepts any Unicode decimal digit.
        Return texto.Length > 0 AndAlso texto.All(AddressOf Char.IsDigit)
    End Function

    Private Sub ClienteSocket2_DatosRecibidos(ByVal datos As String) Handles ClienteSocket2.DatosRecibidos
        ' Only the latest data received is kept, so earlier replies that were not read are lost.
        RespuestaServidor2 = datos
    End Sub

End Module
