' Shows a login dialog that checks the typed user and password with VariablesGlobales, refuses
' users whose level is below 3, and reads the user's row from VariablesGlobales.DatosUsuarioNube.
' If that employee is missing from the local database, it adds the employee and, first if needed,
' the client. It then closes itself and opens FormVentaPagoManual modally. The Accept button, or
' Enter in the password box or on that button, all start the same check in ComprobarUsuario.
Imports System.Data.SqlClient

Public Class FormLogin2
    ''' <summary>
    ''' Empleado con idempleado e id cliente paraindicar que no pertenece a ningun cliente
    ''' </summary>
    ''' <param name="idempleado"></param>
    ''' <param name="clienteid"></param>
    Private Sub insertarEmpleado(idempleado As Integer, clienteid As Integer)
        ' Only SqlException is caught and shown, so a failed insert does not stop the caller from
        ' going on to open the manual form.
        Try
            Dim strRegistroInsercion As String = "INSERT INTO empleados (id_empleado, ClienteId) " & _
                                                    "VALUES (@idempleado, @clienteid);"

            Using cn As New SqlConnection(My.Settings.CadenaConexionLocal)

            Dim cmd As New SqlCommand(strRegistroInsercion, cn)

            cmd.Parameters.AddWithValue("@idempleado", idempleado)
            cmd.Parameters.AddWithValue("@clienteid", clienteid)

            cn.Open()
            cmd.ExecuteNonQuery()
            MsgBox("El empleado ha sido añadido a la base de datos.")

            cn.Close()
            End Using

        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, Title:="Insertando empleado")
        End Try
    End Sub

    ''' <summary>
    ''' Cliente solo con la id de usuario
    ''' </summary>
    ''' <param name="clienteid"></param>
    Private Sub insertarCliente(clienteid As Integer)
        ' Called before insertarEmpleado, so the ClienteId written with the employee already has a
        ' row in clientes.
        Try
            Dim strRegistroInsercion As String = "INSERT INTO clientes (id_cliente) " & _
                                                    "VALUES (@clienteid);"

            Using cn As New SqlConnection(My.Settings.CadenaConexionLocal)

            Dim cmd As New SqlCommand(strRegistroInsercion, cn)

            cmd.Parameters.AddWithValue("@clienteid", clienteid)

            cn.Open()
            cmd.ExecuteNonQuery()

            cn.Close()
            End Using

        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, Title:="Insertando cliente")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when at least one row matches the id. Errors from Open or the query are not
    ''' caught here and reach ComprobarUsuario.
    ''' </summary>
    Private Function ExisteEmpleado(ByVal id As Integer) As Boolean
        Dim strSql As String = "SELECT COUNT(*) FROM empleados WHERE id_empleado = @id_empleado"

        Dim cn As New SqlConnection(My.Settings.CadenaConexionLocal)
        Dim cmd As New SqlCommand(strSql, cn)

        cmd.Parameters.Add(New SqlParameter("@id_empleado", id))

        cn.Open()

        Dim intUsuarios As Integer = CInt(cmd.ExecuteScalar())
        cn.Close()

        If intUsuarios > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same count-based test as ExisteEmpleado, against the clientes table.
    ''' </summary>
    Private Function ExisteCliente(ByVal id As Integer) As Boolean
        Dim strSql As String = "SELECT COUNT(*) FROM clientes WHERE id_cliente = @id_cliente"

        Dim cn As New SqlConnection(My.Settings.CadenaConexionLocal)
        Dim cmd As New SqlCommand(strSql, cn)

        cmd.Parameters.Add(New SqlParameter("@id_cliente", id))

        cn.Open()

        Dim intUsuarios As Integer = CInt(cmd.ExecuteScalar())
        cn.Close()

        If intUsuarios > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Coge el usuario y password de los txt y llama a la funcion que devuelve el idnombre del usuario, sino devuelve cero y muestra un error
    ''' </summary>
    Private Sub ComprobarUsuario()
        'Comprobamos si el usuario es correcto
        If VariablesGlobales.ComprobarUsuarioNube(txtUsuario.Text, txtPass.Text) <> 0 Then
            Dim frm As New FormVentaPagoManual


            Dim objDataReader As SqlClient.SqlDataReader

            'Recupero datos del Login
            objDataReader = VariablesGlobales.DatosUsuarioNube(txtUsuario.Text)

            ' The level is checked only after the password check passes. For example, level 2 gets
            ' the refusal message, while level 3 or higher goes on to read the user data.
            If VariablesGlobales.NivelUsuario(txtUsuario.Text, txtPass.Text) < 3 Then
                MsgBox("No está autorizado para realizar ventas o pagos manuales.")
            Else
                ' A missing reader or one with no rows means the user data could not be loaded, so
                ' no form is opened.
                If Not IsNothing(objDataReader) AndAlso objDataReader.HasRows Then
                    ' The login is closed before the manual form is shown, but it is disposed only
                    ' after that form returns.
                    Me.Close()

                    ' Only the first row is read. It supplies id_empleado, ClienteId, nombre and
                    ' apellidos for the steps below.
                    objDataReader.Read()

                    ' Fills in the local copy of the user. A missing client row is inserted first,
                    ' then the employee with that ClienteId.
                    If ExisteEmpleado(objDataReader("id_empleado")) = False Then
                        MsgBox("El usuario " & objDataReader("id_empleado") & " del cliente " & objDataReader("ClienteId") & " no existe en local")

                        If ExisteCliente(objDataReader("ClienteId")) = False Then
                            insertarCliente(objDataReader("ClienteId"))
                        End If

                        insertarEmpleado(objDataReader("id_empleado"), objDataReader("ClienteId"))
                    End If

                    ' An id_empleado of 12 gives a title of "12-" followed by nombre, a space and
                    ' apellidos.
                    frm.Text = objDataReader("id_empleado") & "-" & objDataReader("nombre") & " " & objDataReader("apellidos")


                    frm.ShowDialog()
                    ' Disposed only once the manual window is closed: disposing the modal login
                    ' first ends that window's modal loop at once under Mono.
                    Me.Dispose()
                Else
                    MsgBox("No se han podido recuperar los datos del Usuario: " & txtUsuario.Text)
                End If
            End If
            ' Closes the reader on every path where it was fetched, including the refusal by
            ' level.
            If Not IsNothing(objDataReader) Then objDataReader.Close()

        Else
            ' Reached when ComprobarUsuarioNube returns 0.
            MsgBox("Error de login. Compruebe usuario o contraseña.")

        End If

    End Sub

    Private Sub cmdCerrar_Click(sender As Object, e As EventArgs) Handles cmdCerrar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        ComprobarUsuario()
    End Sub

    ''' <summary>
    ''' Selecting all the text on focus lets a new user name replace the old one when typed.
    ''' </summary>
    Private Sub txtUsuario_Enter(sender As Object, e As EventArgs) Handles txtUsuario.Enter
        'Seleccionamos todo el texto del textbox de Usuario   
        If Not String.IsNullOrEmpty(txtUsuario.Text) Then
            txtUsuario.SelectionStart = 0
            txtUsuario.SelectionLength = txtUsuario.Text.Length
        End If
    End Sub

    ''' <summary>
    ''' This selects the text on mouse hover, not on keyboard focus.
    ''' </summary>
    Private Sub txtPass_MouseEnter(sender As Object, e As EventArgs) Handles txtPass.MouseEnter
        If Not String.IsNullOrEmpty(txtPass.Text) Then
            txtPass.SelectionStart = 0
            txtPass.SelectionLength = txtPass.Text.Length
        End If
    End Sub

    ''' <summary>
    ''' Enter in the password box submits the login, just like clicking Accept.
    ''' </summary>
    Private Sub txtPass_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPass.KeyDown
        If e.KeyCode = Keys.Enter Then
            ComprobarUsuario()
        End If
    End Sub

    Private Sub FormLogin2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub cmdAceptar_KeyDown(sender As Object, e As KeyEventArgs) Handles cmdAceptar.KeyDown
        If e.KeyCode = Keys.Enter Then
            ComprobarUsuario()
        End If

    End Sub
End Class
