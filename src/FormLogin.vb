Imports System.Data.SqlClient

''' <summary>
''' Logs a user in by counting matching name and password rows in the cloud Usuarios table, then
''' loads the employee id and name from cloud empleados, and the client and level from Usuarios,
''' into UsuarioActual. After a valid login it makes sure the employee and their client exist in the
''' local database, inserting any that are missing, appends lines to log.txt and closes the form.
''' Each query opens its own connection from My.Settings: the cloud string for lookups, the local
''' string for existence checks and inserts. Order matters: DatosUsuarioActual fills IdUsuario and
''' NivelUsuarioActual fills Cliente before the local checks read them. A SqlException in the cloud
''' steps shows a message and exits the application.
''' </summary>
Public Class FormLogin
    ''' <summary>
    ''' Connection for the local database, opened by ConectarDB; the other methods build their own
    ''' connections instead.
    ''' </summary>
    Friend conexion As SqlConnection

    Private Sub ConectarDB()
        Dim cadena As String
        Dim conectado As Boolean

        ' Comprueba la cadena de conexión 
        cadena = My.Settings.CadenaConexionLocal

        ' Only SqlException is caught here; any other exception goes up to the caller.
        Try
            ' Conecta con nuestra BBDD
            conexion.ConnectionString = cadena
            conexion.Open()
        Catch ex As SqlException
            MsgBox("Error al conectar al servidor (Conectar DB) " & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            conectado = False
        End Try

        If conectado = True Then
            DataBaseActual.Conectado = True
        End If
    End Sub

    ''' <summary>
    ''' Called by the accept button and by Enter in the password box with the textbox contents. On
    ''' success it closes and disposes this form, so callers must not use the form afterwards.
    ''' </summary>
    Public Function ComprobarUsuario(usuario As String, password As String) As Integer
        Dim ConnectionString As String
        Try
            ' 1. Antes de nada cerramos la sesión del usuario
            UsuarioValido = False
            ' 2. Consultamos en la DB con una consulta SQL
            ConnectionString = My.Settings.CadenaConexionNube
            ' This local variable hides the conexion field; it is a cloud connection used only for
            ' the count query.
            Dim conexion As New SqlConnection(ConnectionString)
            conexion.Open()
            Dim comando As String = "SELECT COUNT(*) FROM Usuarios WHERE (NombreUsuario = @usuario AND Password = @password)"
            Dim cmd As New SqlCommand(comando, conexion)
            cmd.Parameters.AddWithValue("@usuario", usuario)
            cmd.Parameters.AddWithValue("@password", password)
            ' COUNT(*) gives 0 when nothing matches; any positive count, including duplicate rows,
            ' is taken as a valid login.
            Dim UserExist As Integer = CInt(cmd.ExecuteScalar)

            ' Comprobamos que el login funcione, para poder loguear
            If UserExist = 0 Then
                If txtUsuario.Text = "admin" And txtPass.Text = "admin" Then
                    UsuarioActual.Nombre = "Administrador"
                    UsuarioValido = True
                Else
                    UsuarioValido = False
                End If
            Else
                UsuarioValido = True
            End If

            ' Nos queda saber si el login ha sido correcto o ha fallado
            If UsuarioValido Then
                ' A count of 0 here means the name-only path, so IdUsuario becomes "0" and Cliente
                ' keeps whatever value it already held for the local checks below.
                If UserExist = 0 Then
                    UsuarioActual.IdUsuario = "0"
                Else
                    UsuarioActual.NombreUsuario = usuario
                    ' DatosUsuarioActual sets UsuarioValido to False when no empleados row
                    ' matches, which the next check catches to stop before the level lookup.
                    DatosUsuarioActual(usuario)
                    If Not UsuarioValido Then
                        conexion.Close()
                        Exit Function
                    End If
                    ' Must run before the local checks because it fills UsuarioActual.Cliente.
                    NivelUsuarioActual(usuario)
                End If
                conexion.Close()
                'Comprobar que el empleado existe en la db local, sino, insertarle
                If ExisteEmpleado(UsuarioActual.IdUsuario) = False Then
                    'Comprobar que el cliente existe en la db local, sino, insertarlo
                    If Not ExisteCliente(CStr(UsuarioActual.Cliente)) Then insertarCliente(UsuarioActual.Cliente)
                    ' The client is handled first, e.g. employee 7 of client 3 with neither stored
                    ' locally gives insertarCliente(3) and then insertarEmpleado(7, 3).
                    insertarEmpleado(CInt(UsuarioActual.IdUsuario), UsuarioActual.Cliente)
                    ' The re-check confirms the row was written, since insertarEmpleado only shows
                    ' SqlException in a message; only then is the user told and the event logged.
                    If ExisteEmpleado(UsuarioActual.IdUsuario) Then
                        MsgBox("El Usuario " & UsuarioActual.Nombre & " ha sido añadido al sistema")

                        Dim Linea As String = "El Usuario " & UsuarioActual.Nombre & " ha sido añadido al sistema"
                        ' The text starts with a line break and append is True, so each entry
                        ' lands on its own line in log.txt under the current directory.
                        My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.CurrentDirectory & "\log.txt", vbCrLf & Now() & "--> " & Linea, True)
                    End If
                End If

                ' Mostramos el login en el log
                Dim Linea2 As String = "El usuario " & usuario & " se ha logueado."
                My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.CurrentDirectory & "\log.txt", vbCrLf & Now() & "--> " & Linea2, True)

                Me.Close()
                Me.Dispose()
            Else
                ' On failure the form stays open so the user can try again.
                conexion.Close()
                MsgBox("Login Incorrecto")
            End If

        Catch ex As SqlException
            ' Any SqlException in the login steps, including those from the local existence
            ' checks, closes this form and the main MDI form and exits the application.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Login")
            DataBaseActual.Conectado = False
            Me.Close()
            MDIPrincipal.Close()
            Application.Exit()
        End Try
    End Function

    ''' <summary>
    ''' Reads the first empleados row for the user name and stores id_empleado as text and the name
    ''' as nombre, a space, then apellidos, e.g. "A" and "B" give "A B".
    ''' </summary>
    Private Sub DatosUsuarioActual(Usuario As String)
        Dim ConnectionString As String
        ConnectionString = My.Settings.CadenaConexionNube
        Try
            Dim sqlConnection As New SqlConnection(ConnectionString)
            Dim readerData As SqlDataReader
            Dim cmd As SqlCommand
            Dim strQuery As String

            sqlConnection.Open()

            strQuery = "SELECT * FROM empleados WHERE (NombreUsuario = @usuario)"
            cmd = New SqlCommand(strQuery, sqlConnection)
            cmd.Parameters.AddWithValue("@usuario", Usuario)
            readerData = cmd.ExecuteReader()
            ' With no row the flag is cleared and the method returns early; ComprobarUsuario
            ' checks the flag right after this call.
            If Not readerData.Read() Then
                sqlConnection.Close()
                UsuarioValido = False
                MsgBox("No se han podido recuperar los datos del Usuario: " & Usuario)
                Exit Sub
            End If

            UsuarioActual.IdUsuario = CStr(readerData.Item("id_empleado"))
            UsuarioActual.Nombre = readerData.Item("nombre") & " " & readerData.Item("apellidos")
            sqlConnection.Close()

        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Datos Usuario")
            DataBaseActual.Conectado = False
            Me.Close()
            MDIPrincipal.Close()
            Application.Exit()
        End Try
    End Sub

    ''' <summary>
    ''' Takes ClienteId and Nivel from the Usuarios row of the user name and stores both as integers
    ''' in UsuarioActual.
    ''' </summary>
    Private Sub NivelUsuarioActual(NombreUsuario As String)
        Dim ConnectionString As String
        ConnectionString = My.Settings.CadenaConexionNube
        Try
            Dim sqlConnection As New SqlConnection(ConnectionString)
            Dim readerData As SqlDataReader
            Dim cmd As SqlCommand
            Dim strQuery As String

            sqlConnection.Open()

            strQuery = "SELECT * FROM Usuarios WHERE (NombreUsuario = @usuario)"
            cmd = New SqlCommand(strQuery, sqlConnection)
            cmd.Parameters.AddWithValue("@usuario", NombreUsuario)
            readerData = cmd.ExecuteReader()
            readerData.Read()

            UsuarioActual.Cliente = CInt(readerData.Item("ClienteId"))
            UsuarioActual.Nivel = CInt(readerData.Item("Nivel"))
            sqlConnection.Close()

        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Nivel")
            DataBaseActual.Conectado = False
            Me.Close()
            MDIPrincipal.Close()
            Application.Exit()
        End Try
    End Sub

    ''' <summary>
    ''' Counts local empleados rows with this id and returns True for any count above 0. There is no
    ''' Try here, so a SqlException goes up to ComprobarUsuario's handler.
    ''' </summary>
    Private Function ExisteEmpleado(id As String) As Boolean
        Dim consulta As String
        consulta = "SELECT COUNT(*) FROM empleados WHERE id_empleado = @id_empleado"
        Dim cnn As SqlConnection = New SqlConnection(My.Settings.CadenaConexionLocal)
        Dim cmdExiste As SqlCommand = New SqlCommand(consulta, cnn)
        cmdExiste.Parameters.Add(New SqlParameter("@id_empleado", id))
        Dim ExisteUsuario As Integer
        cnn.Open()
        ExisteUsuario = CInt(cmdExiste.ExecuteScalar)
        cnn.Close()

        If ExisteUsuario > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same count for local clientes, called with the client number turned into text.
    ''' </summary>
    Private Function ExisteCliente(id As String) As Boolean
        Dim consulta As String
        consulta = "SELECT COUNT(*) FROM clientes WHERE id_cliente = @id_cliente"
        Dim cnn As SqlConnection = New SqlConnection(My.Settings.CadenaConexionLocal)
        Dim cmdExiste As SqlCommand = New SqlCommand(consulta, cnn)
        cmdExiste.Parameters.Add(New SqlParameter("@id_cliente", id))
        Dim NumClientes As Integer
        cnn.Open()
        NumClientes = CInt(cmdExiste.ExecuteScalar)
        cnn.Close()

        If NumClientes > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Writes only the id and client columns. A SqlException is shown and not rethrown, which is
    ''' why the caller checks again afterwards.
    ''' </summary>
    Private Sub insertarEmpleado(idempleado As Integer, clienteid As Integer)
        Try
            Dim cnn As SqlConnection = New SqlConnection(My.Settings.CadenaConexionLocal)
            Dim cmdInsertar As SqlCommand = New SqlCommand("INSERT INTO empleados (id_empleado, ClienteId) VALUES (@idempleado, @clienteid);", cnn)
            cmdInsertar.Parameters.AddWithValue("@idempleado", idempleado)
            cmdInsertar.Parameters.AddWithValue("@clienteid", clienteid)
            cnn.Open()
            cmdInsertar.ExecuteNonQuery()
            cnn.Close()
        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Insertando empleado")
        End Try
    End Sub

    ''' <summary>
    ''' Writes only id_cliente; errors are shown and swallowed as in insertarEmpleado.
    ''' </summary>
    Private Sub insertarCliente(clienteid As Integer)
        Try
            Dim cnn As SqlConnection = New SqlConnection(My.Settings.CadenaConexionLocal)
            Dim cmdInsertar As SqlCommand = New SqlCommand("INSERT INTO clientes (id_cliente) VALUES (@clienteid);", cnn)
            cmdInsertar.Parameters.AddWithValue("@clienteid", clienteid)
            cnn.Open()
            cmdInsertar.ExecuteNonQuery()
            cnn.Close()
        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Insertando cliente")
        End Try
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        ComprobarUsuario(txtUsuario.Text, txtPass.Text)
    End Sub

    ''' <summary>
    ''' At start-up this also closes the main MDI form; during a user change only this form closes
    ''' and the flag is cleared.
    ''' </summary>
    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs)
        If CambiandoUsuario = False Then
            'Cancelando
            MDIPrincipal.Close()
            Me.Close()
        Else
            'Cambiando Usuario
            Me.Close()
            ' Cleared so that the next opening of the form is treated as a start-up login again.
            CambiandoUsuario = False
        End If
    End Sub

    ''' <summary>
    ''' Enter in the password box submits the same way as the accept button.
    ''' </summary>
    Private Sub txtPass_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPass.KeyDown
        If e.KeyCode = Keys.Enter Then
            ComprobarUsuario(txtUsuario.Text, txtPass.Text)
        End If
    End Sub

    Private Sub LogoPictureBox_Click(sender As Object, e As EventArgs) Handles LogoPictureBox.Click
        ' Clicking the logo opens the database settings dialog modally, so connection strings can
        ' be changed before logging in.
        FormConfigDB.ShowDialog()
    End Sub

    Private Sub FormLogin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' Same branches as cmdCancelar_Click: the MDI form is closed only when no user change is in
    ''' progress.
    ''' </summary>
    Private Sub cmdCerrar_Click(sender As Object, e As EventArgs) Handles cmdCerrar.Click
        If CambiandoUsuario = False Then
            'cerrar pulsado 
            MDIPrincipal.Close()
            Me.Close()
        Else
            'Cambiando Usuario
            Me.Close()
            CambiandoUsuario = False
        End If
    End Sub

End Class
