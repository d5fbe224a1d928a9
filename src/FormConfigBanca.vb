' Copies one consortium's point-of-sale machine setup from the CadenaConexionNube database into
' the CadenaConexionLocal database and then selects the banca this program will use. On load, the
' consortium combo is filled from the remote side. Picking a consortium fills the banca combo, and
' picking a banca lists its machines in the grid. Each grid row is marked "si" or "no" by whether
' its installation already exists locally. Guardar inserts the missing client, banca, model,
' position, machine and installation rows in dependency order, then stores the chosen banca in
' My.Settings.
Imports System.Data.SqlClient
Public Class FormConfigBanca
    Dim entrada As Integer = 0
    ''' <summary>
    ''' Inserts a client row locally with only its id. A SqlException is shown in a message box and
    ''' swallowed, so callers re-query ExisteCliente afterwards to learn whether the insert took
    ''' effect.
    ''' </summary>
    Private Sub insertarCliente(id As Integer)
        Try
            ' The Using block disposes the connection even when ExecuteNonQuery throws, so the
            ' explicit Close is only reached on success.
            Using con As New SqlConnection(My.Settings.CadenaConexionLocal)
            Dim comando As New Data.SqlClient.SqlCommand("INSERT INTO clientes (id_cliente) VALUES (@idCliente);", con)
            comando.Parameters.AddWithValue("@idCliente", id)
            con.Open()
            comando.ExecuteNonQuery()
            con.Close()
            End Using
        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Insertando Cliente")
        End Try
    End Sub
    ''' <summary>
    ''' Inserts a local banca row linked to its client. cmdGuardar creates the client first so this
    ''' row has a client to refer to. Errors are reported and swallowed, the same as in
    ''' insertarCliente.
    ''' </summary>
    Private Sub insertarBanca(idCliente As Integer, idBanca As String)
        Try
            Using con As New SqlConnection(My.Settings.CadenaConexionLocal)
            Dim comando As New Data.SqlClient.SqlCommand("INSERT INTO bancas (id_cliente, id_banca) VALUES (@idCliente, @idBanca);", con)
            comando.Parameters.AddWithValue("@idCliente", idCliente)
            comando.Parameters.AddWithValue("@idBanca", idBanca)

            con.Open()
            comando.ExecuteNonQuery()
            con.Close()
            End Using
        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Insertando Banca")
        End Try
    End Sub
    ''' <summary>
    ''' Creates the local model row. It must exist before insertarMaquina references its id. The
    ''' name comes from the grid's "Máquina" column.
    ''' </summary>
    Private Sub insertarModelo(idModelo As Integer, Nombre As String)
        Try
            Using con As New SqlConnection(My.Settings.CadenaConexionLocal)
            Dim comando As New Data.SqlClient.SqlCommand("INSERT INTO modelos (id_modelo, nombre) VALUES (@idModelo, @nombre);", con)
            comando.Parameters.AddWithValue("@idModelo", idModelo)
            comando.Parameters.AddWithValue("@nombre", Nombre)
            con.Open()
            comando.ExecuteNonQuery()
            con.Close()
            End Using
        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Insertando Modelo")
        End Try
    End Sub
    ''' <summary>
    ''' Creates the local machine row pointing at an already stored model.
    ''' </summary>
    Private Sub insertarMaquina(IdMaquina As Integer, IdModelo As Integer)
        Try
            Using con As New SqlConnection(My.Settings.CadenaConexionLocal)
            Dim comando As New Data.SqlClient.SqlCommand("INSERT INTO maquinas (id_maquina, id_modelo) VALUES (@idMaquina, @idModelo);", con)
            comando.Parameters.AddWithValue("@idMaquina", IdMaquina)
            comando.Parameters.AddWithValue("@idModelo", IdModelo)
            con.Open()
            comando.ExecuteNonQuery()
            con.Close()
            End Using
        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Insertando Máquina")
        End Try
    End Sub
    ''' <summary>
    ''' Creates a local position inside the banca. The id and position number come from the grid,
    ''' and the banca id comes from the banca combo.
    ''' </summary>
    Private Sub insertarPosicion(idPosicion As Integer, idBanca As String, nposicion As Integer)
        Try
            Using con As New SqlConnection(My.Settings.CadenaConexionLocal)
            Dim comando As New Data.SqlClient.SqlCommand("INSERT INTO posiciones (id_posicion, id_banca, nposicion) VALUES (@idPosicion, @idBanca, @nposicion);", con)
            comando.Parameters.AddWithValue("@idPosicion", idPosicion)
            comando.Parameters.AddWithValue("@idBanca", idBanca)
            comando.Parameters.AddWithValue("@nposicion", nposicion)
            con.Open()
            comando.ExecuteNonQuery()
            con.Close()
            End Using
        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Insertando Posicion")
        End Try
    End Sub
    ''' <summary>
    ''' Creates the installation that ties a position to a machine. It is the last insert per grid
    ''' row because it refers to both.
    ''' </summary>
    Private Sub insertarInstalacion(IdInstalacion As Integer, IdPosicion As Integer, IdMaquina As Integer)
        Try
            Using con As New SqlConnection(My.Settings.CadenaConexionLocal)
            Dim comando As New Data.SqlClient.SqlCommand("INSERT INTO instalaciones (id_instalacion, id_posicion, id_maquina) VALUES (@idInstalacion, @idPosicion, @idMaquina);", con)
            comando.Parameters.AddWithValue("@idInstalacion", IdInstalacion)
            comando.Parameters.AddWithValue("@idPosicion", IdPosicion)
            comando.Parameters.AddWithValue("@idMaquina", IdMaquina)

            con.Open()
            comando.ExecuteNonQuery()
            con.Close()
            End Using
        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Insertando Instalación")
        End Try
    End Sub
    ''' <summary>
    ''' Counts the remote machines of a banca that are flagged as point of sale. The filter is the
    ''' same one ListadoMaquinas reads, so the count can size the grid. On a SqlException contador
    ''' keeps its default of 0, so the caller sees an empty banca.
    ''' </summary>
    Private Function NumeroMaquinas(id As String) As Integer
        Dim contador As Integer
        Try
            Using con As New SqlConnection(My.Settings.CadenaConexionNube)
            Dim comando As New Data.SqlClient.SqlCommand("SELECT COUNT(*) FROM maquinas_banca where (idBanca = @banca) AND PuntoDeVenta='1';", con)
            comando.Parameters.AddWithValue("@banca", id)
            con.Open()
            ' ExecuteScalar returns an Object, which is converted implicitly to Integer here.
            contador = comando.ExecuteScalar()
            con.Close()
            End Using
        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Contando máquinas")
        End Try
        Return contador
    End Function
    ''' <summary>
    ''' Returns True as soon as any grid row has "no" in its Guardada column, which means something
    ''' still has to be saved. An empty grid returns False, so GuardarMaquinas is skipped.
    ''' </summary>
    Private Function HayMaquinas() As Boolean
        Dim hay As Boolean = False
        For i = 0 To datagridv.Rows.Count - 1
            If datagridv.Rows(i).Cells("Guardada").Value = "no" Then
                hay = True
                Exit For
            End If
        Next i
        Return hay
    End Function
    ''' <summary>
    ''' Fills the grid with the remote machines of the given banca. The reader is opened first, and
    ''' NumeroMaquinas runs the same filter over its own connection to pre-create exactly that many
    ''' rows. The read loop then writes into those rows by index instead of adding rows.
    ''' </summary>
    Private Sub ListadoMaquinas(id As String)
        Dim con As New SqlConnection(My.Settings.CadenaConexionNube)
        Dim comando As New Data.SqlClient.SqlCommand("SELECT * FROM maquinas_banca where (idBanca = @banca) AND PuntoDeVenta='1';", con)
        comando.Parameters.AddWithValue("@banca", id)
        con.Open()
        Dim readerDatos As SqlDataReader = comando.ExecuteReader

        datagridv.Enabled = False
        datagridv.AllowUserToAddRows = False
        ' Clearing the rows drops the previous banca's machines before the new ones are written.
        datagridv.Rows.Clear()
        datagridv.ColumnCount = 8
        Dim contador As Integer
        contador = NumeroMaquinas(id)

        ' Column names are set only when rows exist. HayMaquinas and GuardarMaquinas look cells up
        ' by these names, so the names must stay in step with those lookups.
        If contador > 0 Then
            ' Rows.Add with an integer adds that many empty rows. For example, a count of 3
            ' creates rows 0 to 2 for the loop to fill.
            datagridv.Rows.Add(contador)
            datagridv.Columns(0).Name = "Máquina"
            datagridv.Columns(1).Name = "Posición"
            datagridv.Columns(2).Name = "NºSerie"
            datagridv.Columns(3).Name = "Guardada"
            datagridv.Columns(4).Name = "id_instalacion"
            datagridv.Columns(5).Name = "id_posicion"
            datagridv.Columns(6).Name = "id_modelo"
            datagridv.Columns(7).Name = "id_maquina"
        End If

        If readerDatos.HasRows Then
            ' fila is 1-based while grid rows are 0-based, hence the fila - 1 indexes. The first
            ' record goes to row 0, the second to row 1, and so on. This relies on the reader
            ' returning no more records than the earlier count.
            Dim fila As Integer = 1

            While readerDatos.Read

                datagridv.Item(0, fila - 1).Value = readerDatos.Item("NombreMaquina")
                datagridv.Item(1, fila - 1).Value = readerDatos.Item("nPosicion")
                datagridv.Item(2, fila - 1).Value = readerDatos.Item("nserie")

                datagridv.Item(7, fila - 1).Value = readerDatos.Item("id_maquina")
                datagridv.Item(4, fila - 1).Value = readerDatos.Item("id_instalacion")
                datagridv.Item(5, fila - 1).Value = readerDatos.Item("id_posicion")
                datagridv.Item(6, fila - 1).Value = readerDatos.Item("id_modelo")
                ' A row counts as saved only when its installation id already exists locally. Rows
                ' marked "no" are the ones GuardarMaquinas will insert.
                If Not ExisteInstalacion(readerDatos.Item("id_instalacion")) Then
                    datagridv.Item(3, fila - 1).Value = "no"
                Else
                    datagridv.Item(3, fila - 1).Value = "si"
                End If

                fila += 1
            End While
            ' A second pass colours rows after all Guardada values are set: LightCoral for unsaved
            ' rows and White for saved ones. GuardarMaquinas resets a row to White once it is
            ' stored.
            For i As Integer = 0 To datagridv.Rows.Count - 1
                If datagridv.Rows(i).Cells("Guardada").Value = "no" Then
                    datagridv.Rows(i).DefaultCellStyle.BackColor = Color.LightCoral
                Else
                    datagridv.Rows(i).DefaultCellStyle.BackColor = Color.White
                End If
            Next i
        Else
            ' Shown when the reader has no rows. In that case the grid stays empty and unnamed.
            MsgBox("No hay maquinas en esta banca")
        End If
        readerDatos.Close()
        con.Close()
    End Sub
    ''' <summary>
    ''' Loads the consortium combo from the remote database. Only clients whose bancas have at least
    ''' one installed machine at a point-of-sale position are listed, deduplicated and sorted by
    ''' name. Column 0 (id_cliente) becomes the value and column 1 (nombre) the display text.
    ''' </summary>
    Private Sub RellenarComboConsorcios()

        Dim conexion As New SqlConnection(My.Settings.CadenaConexionNube)
        Dim consulta As String = "SELECT DISTINCT dbo.clientes.id_cliente, dbo.clientes.nombre FROM dbo.clientes INNER JOIN" & _
                         " dbo.bancas ON dbo.clientes.id_cliente = dbo.bancas.id_cliente INNER JOIN" & _
                         " dbo.posiciones ON dbo.bancas.id_banca = dbo.posiciones.id_banca INNER JOIN" & _
                         " dbo.instalaciones ON dbo.posiciones.id_posicion = dbo.instalaciones.id_posicion INNER JOIN" & _
                         " dbo.maquinas ON dbo.instalaciones.id_maquina = dbo.maquinas.id_maquina INNER JOIN" & _
                         " dbo.modelos ON dbo.maquinas.id_modelo = dbo.modelos.id_modelo" & _
                         " WHERE(dbo.posiciones.PuntoDeVenta = 1) ORDER BY nombre;"

        Dim adapter As New SqlDataAdapter(consulta, conexion)
        Dim datos As New DataTable
        Try
            conexion.Open()
            adapter.Fill(datos)
            cboconsorcios.DataSource = datos
            cboconsorcios.ValueMember = datos.Columns(0).ToString
            cboconsorcios.DisplayMember = datos.Columns(1).ToString

            ' Leaves the combo with no selection, so cmdGuardar's SelectedIndex >= 0 check skips
            ' client creation until the user picks one.
            cboconsorcios.SelectedIndex = -1
            conexion.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error llenando combo consorcios", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If conexion.State = ConnectionState.Open Then conexion.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the banca combo for the consortium currently selected. It uses the same join and
    ''' point-of-sale filter as the consortium list, restricted to that client's bancas.
    ''' </summary>
    Private Sub RellenarComboBancas()

        Dim conexion As New SqlConnection(My.Settings.CadenaConexionNube)
        Dim consulta As String = ""
        consulta = "SELECT DISTINCT dbo.bancas.id_banca, dbo.bancas.nombre" & _
        " FROM dbo.bancas INNER JOIN" & _
        " dbo.posiciones ON dbo.bancas.id_banca = dbo.posiciones.id_banca INNER JOIN" & _
        " dbo.instalaciones ON dbo.posiciones.id_posicion = dbo.instalaciones.id_posicion INNER JOIN" & _
        " dbo.maquinas ON dbo.instalaciones.id_maquina = dbo.maquinas.id_maquina INNER JOIN" & _
        " dbo.modelos ON dbo.maquinas.id_modelo = dbo.modelos.id_modelo" & _
        " WHERE(dbo.posiciones.PuntoDeVenta = 1) and dbo.bancas.id_cliente= @idCliente" & _
        " ORDER BY dbo.bancas.nombre"

        Dim adapter As New SqlDataAdapter(consulta, conexion)
        ' The client id is taken from the consortium combo's SelectedValue at call time. This is
        ' why the SelectionChangeCommitted handler calls this method only after the user has
        ' chosen.
        adapter.SelectCommand.Parameters.AddWithValue("@idCliente", Me.cboconsorcios.SelectedValue)
        Dim datos As New DataTable

        Try
            conexion.Open()
            adapter.Fill(datos)
            cboBancas.DataSource = datos
            cboBancas.ValueMember = datos.Columns(0).ToString
            cboBancas.DisplayMember = datos.Columns(1).ToString

            ' Selecting index 0 in code does not raise SelectionChangeCommitted, which fires only
            ' on user commits. The machine grid is therefore emptied here and is not reloaded
            ' until the user picks a banca.
            cboBancas.SelectedIndex = 0
            cboBancas.BackColor = Color.White
            datagridv.Rows.Clear()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error llenando combo Bancas", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If conexion.State = ConnectionState.Open Then conexion.Close()
        End Try

    End Sub
    ''' <summary>
    ''' The Existe functions all count matching local rows and return True for a count above zero.
    ''' They have no Try block, so a SqlException reaches the caller.
    ''' </summary>
    Private Function ExistePosicion(id As String) As Boolean
        Dim cadena As String = "SELECT COUNT(*) FROM posiciones WHERE id_posicion = @posicionID"
        Dim conexion As New SqlConnection(My.Settings.CadenaConexionLocal)
        Dim mostrar As New SqlClient.SqlCommand(cadena, conexion)
        mostrar.Parameters.Add(New SqlClient.SqlParameter("@posicionID", id))
        conexion.Open()
        Dim Contador As Integer = mostrar.ExecuteScalar()
        conexion.Close()
        If Contador > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Checked both before and after inserting a machine, so GuardarMaquinas can tell whether the
    ''' insert succeeded.
    ''' </summary>
    Private Function ExisteMaquina(id As String) As Boolean
        Dim cadena As String = "SELECT COUNT(*) FROM maquinas WHERE id_maquina = @MaquinaID"
        Dim conexion As New SqlConnection(My.Settings.CadenaConexionLocal)
        Dim mostrar As New SqlClient.SqlCommand(cadena, conexion)
        mostrar.Parameters.Add(New SqlClient.SqlParameter("@MaquinaID", id))
        conexion.Open()
        Dim Contador As Integer = mostrar.ExecuteScalar()
        conexion.Close()
        If Contador > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Used to colour the banca combo and to decide whether positions may be stored under the
    ''' selected banca.
    ''' </summary>
    Private Function ExisteBanca(id As String) As Boolean
        Dim cadena As String = "SELECT COUNT(*) FROM bancas WHERE id_banca = @BancaID"
        Dim conexion As New SqlConnection(My.Settings.CadenaConexionLocal)
        Dim mostrar As New SqlClient.SqlCommand(cadena, conexion)
        mostrar.Parameters.Add(New SqlClient.SqlParameter("@BancaID", id))
        conexion.Open()
        Dim Contador As Integer = mostrar.ExecuteScalar()
        conexion.Close()
        If Contador > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Takes an Integer. Combo SelectedValue arguments are converted implicitly when it is called.
    ''' </summary>
    Private Function ExisteCliente(id As Integer) As Boolean
        Dim cadena As String = "SELECT COUNT(*) FROM clientes WHERE id_cliente = @ClienteID"
        Dim conexion As New SqlConnection(My.Settings.CadenaConexionLocal)
        Dim mostrar As New SqlClient.SqlCommand(cadena, conexion)
        mostrar.Parameters.Add(New SqlClient.SqlParameter("@ClienteID", id))
        conexion.Open()
        Dim Contador As Integer = mostrar.ExecuteScalar()
        conexion.Close()
        If Contador > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    Private Function ExisteModelo(id As Integer) As Boolean
        Dim cadena As String = "SELECT COUNT(*) FROM modelos WHERE id_modelo = @ModeloID"
        Dim conexion As New SqlConnection(My.Settings.CadenaConexionLocal)
        Dim mostrar As New SqlClient.SqlCommand(cadena, conexion)
        mostrar.Parameters.Add(New SqlClient.SqlParameter("@ModeloID", id))
        conexion.Open()
        Dim Contador As Integer = mostrar.ExecuteScalar()
        conexion.Close()
        If Contador > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Decides each grid row's Guardada value and whether a row can be marked saved at the end of
    ''' GuardarMaquinas.
    ''' </summary>
    Private Function ExisteInstalacion(id As Integer) As Boolean
        Dim cadena As String = "SELECT COUNT(*) FROM instalaciones WHERE id_instalacion = @instalacionID"
        Dim conexion As New SqlConnection(My.Settings.CadenaConexionLocal)
        Dim mostrar As New SqlClient.SqlCommand(cadena, conexion)
        mostrar.Parameters.Add(New SqlClient.SqlParameter("@instalacionID", id))
        conexion.Open()
        Dim Contador As Integer = mostrar.ExecuteScalar()
        conexion.Close()
        If Contador > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    Private Sub RellenarDataGrid()

    End Sub
    Private Sub FormConfigBanca_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Focus goes to the consortium combo before it is filled, since choosing a consortium is
        ' the first step of the flow.
        Me.cboconsorcios.Select()
        Call RellenarComboConsorcios()
    End Sub
    Private Sub cboconsorcios_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboconsorcios.SelectionChangeCommitted
        'Permitimos cambiar de banca en funcion de la seleccion del cliente
        Call RellenarComboBancas()
        ' The combo turns LightCoral when the chosen client has no local row yet, matching the
        ' grid's colour for unsaved data. cmdGuardar resets it to White after inserting the
        ' client.
        If Not ExisteCliente(Me.cboconsorcios.SelectedValue) Then
            Me.cboconsorcios.BackColor = Color.LightCoral
        Else
            Me.cboconsorcios.BackColor = Color.White
        End If

    End Sub
    Private Sub cboBancas_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboBancas.SelectionChangeCommitted
        ' Same colouring rule for the banca. The grid is then reloaded for the newly chosen banca.
        If Not ExisteBanca(cboBancas.SelectedValue) Then
            Me.cboBancas.BackColor = Color.LightCoral
        Else
            Me.cboBancas.BackColor = Color.White
        End If
        Call RellenarDataGrid()
        Call ListadoMaquinas(cboBancas.SelectedValue)


    End Sub
    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        Me.Close()
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Walks every unsaved row and inserts, only where missing, the model, then the position, then
    ''' the machine, then the installation. Each step depends on the ids created before it. The
    ''' first failed prerequisite shows a message and leaves the loop, so that row and every later
    ''' row keep "no".
    ''' </summary>
    Private Sub GuardarMaquinas()
        For i = 0 To datagridv.Rows.Count - 1
            If datagridv.Rows(i).Cells("Guardada").Value = "no" Then
                ' si no existe el modelo en la base de datos lo creamos
                If Not ExisteModelo(datagridv.Rows(i).Cells("id_modelo").Value) Then
                    Call insertarModelo(datagridv.Rows(i).Cells("id_modelo").Value, datagridv.Rows(i).Cells("Máquina").Value)
                End If
                ' si no existe la posición en la base de datos la creamos
                If ExisteBanca(cboBancas.SelectedValue) Then
                    If Not ExistePosicion(datagridv.Rows(i).Cells("id_posicion").Value) Then
                        MsgBox("Guardando Posición " & datagridv.Rows(i).Cells("id_posicion").Value.ToString)
                        Call insertarPosicion(datagridv.Rows(i).Cells("id_posicion").Value, cboBancas.SelectedValue, datagridv.Rows(i).Cells("Posición").Value)
                    End If
                Else
                    MsgBox("No se ha podido guardar la posicion porque la banca no existe en la base de datos")
                    Exit For
                End If

                ' si no existe la máquina en la base de datos la creamos
                If ExisteModelo(datagridv.Rows(i).Cells("id_modelo").Value) Then
                    If Not ExisteMaquina(datagridv.Rows(i).Cells("id_maquina").Value) Then
                        Call insertarMaquina(datagridv.Rows(i).Cells("id_maquina").Value, datagridv.Rows(i).Cells("id_modelo").Value)
                    End If
                Else
                    MsgBox("No se ha podido guardar la máquina porque el modelo no existe en la base de datos")
                    Exit For
                End If
                ' finalmente creamos la instalación con id_posicion e id_maquina
                If ExistePosicion(datagridv.Rows(i).Cells("id_posicion").Value) Then
                    If ExisteMaquina(datagridv.Rows(i).Cells("id_maquina").Value) Then
                        If Not ExisteInstalacion(datagridv.Rows(i).Cells("id_instalacion").Value) Then
                            Call insertarInstalacion(datagridv.Rows(i).Cells("id_instalacion").Value, datagridv.Rows(i).Cells("id_posicion").Value, datagridv.Rows(i).Cells("id_maquina").Value)
                        End If
                    Else
                        MsgBox("No se ha podido guardar la instalación porque la máquina no existe en la base de datos")
                        Exit For
                    End If
                Else
                    MsgBox("No se ha podido guardar la instalación porque la posición no existe en la base de datos")
                    Exit For
                End If
                ' The row flips to "si" and White only if the installation is now found locally. A
                ' row whose installation insert failed silently stays red.
                If ExisteInstalacion(datagridv.Rows(i).Cells("id_instalacion").Value) Then
                    datagridv.Rows(i).DefaultCellStyle.BackColor = Color.White
                    datagridv.Rows(i).Cells("Guardada").Value = "si"
                End If
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Saves in dependency order. The client is created first, then the banca under that client,
    ''' then the machines. Finally the user is asked whether to switch this program to the selected
    ''' banca.
    ''' </summary>
    Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click

        If cboconsorcios.SelectedIndex >= 0 Then
            If Not ExisteCliente(Me.cboconsorcios.SelectedValue) Then
                Call insertarCliente(Me.cboconsorcios.SelectedValue)
                If ExisteCliente(Me.cboconsorcios.SelectedValue) Then Me.cboconsorcios.BackColor = Color.White
            End If
        End If
        ' Ensures a local client with id 9 exists whatever consortium is selected.
        If Not ExisteCliente(9) Then Call insertarCliente(9)
        If cboBancas.SelectedIndex >= 0 Then
            If Not ExisteBanca(cboBancas.SelectedValue) Then
                ' The banca's client id is the consortium combo's SelectedValue, which the block
                ' above has just tried to create locally.
                Call insertarBanca(cboconsorcios.SelectedValue, cboBancas.SelectedValue)
                If ExisteBanca(cboBancas.SelectedValue) Then Me.cboBancas.BackColor = Color.White
            End If
        End If

        If HayMaquinas() Then
            Call GuardarMaquinas()
        End If

        'Actualizando la banca
        If MsgBox("¿Cambiar banca a " & cboBancas.SelectedValue & "-" & cboBancas.Text & "?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            My.Settings.idBanca = cboBancas.SelectedValue
            My.Settings.Save()
            ' The chosen banca is saved first. When Estado is already 1, the user is told to
            ' restart the program for the change to apply. Otherwise Estado is set to 1 and saved.
            If My.Settings.Estado = 1 Then
                MsgBox("Cerrar y volver a abrir el programa para el cambio de banca.")
            Else
                My.Settings.Estado = 1
                My.Settings.Save()
            End If

        End If
        ' The form is closed after saving, whether or not the banca change was accepted.
        Me.Close()
        Me.Dispose()
    End Sub
End Class
