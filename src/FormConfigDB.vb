' Lets the user pick a local SQL Server instance and database, test a connection to it, and save
' that connection string plus one of two cloud connection strings into the application settings.
' Instance names come from the registry. Choosing an instance in the first combo fires its change
' handler, which queries that instance for user databases to fill the second combo. The two cloud
' checkboxes act as a pair through their Click handlers. Saving always writes both settings and
' closes the form, whether or not the test connection opened.
Imports Microsoft.Win32
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO

Public Class FormConfigDB

    '//////////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' FUNCIONES DE CONAIGN
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////////

    Private Function instanciasInstaladas() As String()
        Dim registryKey As Microsoft.Win32.RegistryKey
        Dim instancias() As String
        registryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Microsoft SQL Server", False)
        instancias = CType(registryKey.GetValue("InstalledInstances"), String())
        Return instancias
    End Function

    Public Shared Function GetInstalledInstancesSqlServer() As String()
        Dim namedInstances() As String = {}
        Dim namedInstancesWow6432 As String() = {}
        Dim registryHive As String =
            "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Microsoft SQL Server"

        'Retrieve the instance names, if any, from this key path
        Dim value As Object = Microsoft.Win32.Registry.GetValue(
            registryHive, "InstalledInstances", New String() {})

        If value IsNot Nothing Then namedInstances = DirectCast(value, String())

        'If we are on a x86 machine, these values will be null as is, they
        'return Nothing because the default value for the second parameter 
        'is Nothing. Need to pass in a default empty array so the second 
        'code path runs.
        'For x64 machines retrieve instance names, if any
        registryHive = "HKEY_LOCAL_MACHINE\SOFTWARE\WOW6432Node\Microsoft\Microsoft SQL Server"
        value = Microsoft.Win32.Registry.GetValue(
            registryHive,
            "InstalledInstances",
            New String() {})

        If value IsNot Nothing Then namedInstancesWow6432 = _
            DirectCast(value, String())

        'Get the host name
        Dim hostName As String = _
            Environment.GetEnvironmentVariable("COMPUTERNAME")

        'Convert named instances array to Generic.List
        'and combine with List of named instances from the
        'WOW6432Node key
        Dim instances As New List(Of String)(namedInstances)
        ' Union merges the native and 32-bit lists and drops exact duplicates, so an instance
        ' registered under both keys appears once.
        instances = instances.Union(namedInstancesWow6432).ToList()

        ' Converts names into server strings usable in a connection string. With host PC1 and
        ' {"MSSQLSERVER","SQLEXPRESS"}, the result is {"PC1","PC1\SQLEXPRESS"}, because the
        ' default instance is reached by host name alone.
        For i As Integer = 0 To instances.Count - 1
            Dim instance As String = instances(i)

            If instance.Equals("MSSQLSERVER", StringComparison.OrdinalIgnoreCase) Then
                instances(i) = hostName
            Else
                'Prepend the hostname for error checking downstream
                instances(i) = IO.Path.Combine(hostName, instance)
            End If
        Next

        Return instances.ToArray()
    End Function

    ''' <summary>
    ''' Refills the instance combo. Setting SelectedIndex to 0 raises SelectedIndexChanged, which in
    ''' turn loads the database list for the first instance.
    ''' </summary>
    Private Sub instanciasInstaladas2()
        cboInstancias.Items.Clear()
        Try
            Dim myServers As String() = GetInstalledInstancesSqlServer()
            If myServers Is Nothing OrElse myServers.Length = 0 Then
                MessageBox.Show("No existen instancias instaladas de SQL Server.")
            Else
                For Each myServer As String In myServers
                    cboInstancias.Items.Add(myServer)
                Next
                cboInstancias.SelectedIndex = 0
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Lists the databases on an instance using Windows authentication against master. It leaves
    ''' out the four system databases and returns Nothing when none remain or the query fails.
    ''' </summary>
    Private Function basesDeDatos(ByVal instancia As String) As String()
        Dim basesSistema As String() = {"master", "model", "msdb", "tempdb"}
        Dim nombresBases() As String
        Dim tabla As New DataTable
        Dim cadenaConexion As String
        Dim cadenaSQL As String

        cadenaConexion = "Server=" & instancia & "; database=master; integrated security=yes"
        cadenaSQL = "SELECT name FROM sysdatabases"
        Try
            Dim adp As New SqlDataAdapter(cadenaSQL, cadenaConexion)
            adp.Fill(tabla)
            ' The array is sized for every row and then trimmed to the rows kept. For rows master,
            ' model, msdb, tempdb and Ventas, elem ends at 0 and the result is {"Ventas"}.
            ReDim nombresBases(0 To tabla.Rows.Count - 1)
            Dim elem = -1
            For x As Integer = 0 To tabla.Rows.Count - 1
                Dim nombre = tabla.Rows(x).Item("name").ToString()
                ' The comparison is exact and case-sensitive, so only these lowercase system names
                ' are filtered out.
                If Array.IndexOf(basesSistema, nombre) = -1 Then
                    elem = elem + 1
                    nombresBases(elem) = nombre
                End If
            Next
            If elem = -1 Then Return Nothing
            ReDim Preserve nombresBases(0 To elem)
            Return nombresBases
        Catch exc As Exception
            MessageBox.Show(exc.Message,
                            "Error al recuperar las bases de la instancia indicada",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Nothing
    End Function

    '//////////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' FUNCIONES DE CONTROLES
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////////

    Private Sub FormConfigDB_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The instances load first so that the database combo is populated before the cloud choice
        ' is shown.
        instanciasInstaladas2()
        ' The first cloud checkbox is ticked only when the saved cloud string equals this exact
        ' text. Any other stored value selects the second one.
        If My.Settings.CadenaConexionNube = "Data Source=servidor.example;Initial Catalog=TPVMaqu;Persist Security Info=True;User ID=usuario@servidor;Password=<PASSWORD>" Then
            chkNube1.Checked = True
            chkNube2.Checked = False
        Else
            chkNube1.Checked = False
            chkNube2.Checked = True
        End If

    End Sub

    Private Sub cboInstancias_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboInstancias.SelectedIndexChanged
        Dim bases() As String
        bases = Me.basesDeDatos(cboInstancias.Text)
        cboBases.Items.Clear()
        ' A Nothing result leaves the database combo empty rather than throwing.
        If bases IsNot Nothing Then
            cboBases.Items.AddRange(bases)
            If cboBases.Items.Count > 0 Then cboBases.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Tests the chosen instance and database with Windows authentication only. Only SqlException
    ''' is caught, so other failures propagate out of the handler.
    ''' </summary>
    Private Sub cmdConectar_Click(sender As Object, e As EventArgs) Handles cmdConectar.Click
        Dim cn As String

        Dim conexion As SqlConnection

        cn = "Server=" & cboInstancias.Text & "; database=" & cboBases.Text & "; integrated security=yes"
        conexion = New SqlConnection(cn)

        Try
            conexion.Open()

            If conexion.State = ConnectionState.Open Then
                cn = conexion.ConnectionString
                MsgBox("Conexión correcta a" & cn)
                conexion.Close()

            End If
        Catch ex As SqlException
            MsgBox("Error al conectar: " & ex.Message)
            conexion.Close()
        End Try
    End Sub

    Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click

        ' The checkbox pair can both end up unticked, because clicking a ticked box clears it, so
        ' a choice is required before saving.
        If Not chkNube1.Checked And Not chkNube2.Checked Then
            MsgBox("Debe seleccionar una nube")
            Exit Sub
        End If

        Dim cn As String
        Dim conexion As SqlConnection

        ' An empty user name yields a string such as "Server=PC1; database=Ventas; User Id=;
        ' Password=; integrated security=yes". A non-empty one keeps SQL credentials and adds
        ' Persist Security Info=True.
        cn = "Server=" & cboInstancias.Text & "; database=" & cboBases.Text & "; User Id=" &
        txtUsuario.Text & "; Password=" & txtPass.Text & If(txtUsuario.Text = "", "; integrated security=yes", "; Persist Security Info=True")
        conexion = New SqlConnection(cn)
        ' Stored before the test so the setting holds the built string even if opening fails.
        My.Settings.CadenaConexionLocal = cn

        Try
            conexion.Open()

            If conexion.State = ConnectionState.Open Then
                ' After a successful open, cn is replaced by the string the connection reports,
                ' and that is what gets saved below.
                cn = conexion.ConnectionString
                MsgBox("Conexión correcta a" & cn)
                conexion.Close()

            End If
        Catch ex As SqlException
            MsgBox("Error al conectar: " & ex.Message)
            conexion.Close()
        End Try

        If chkNube1.Checked Then
            My.Settings.CadenaConexionNube = "Data Source=servidor.example;Initial Catalog=TPVMaqu;Persist Security Info=True;User ID=usuario@servidor;Password=<PASSWORD>"
        Else
            My.Settings.CadenaConexionNube = "Data Source=servidor.example;Initial Catalog=TPVMaqu;Persist Security Info=True;User ID=usuario@servidor;Password=<PASSWORD>"
            My.Settings.Save()
        End If

        ' Reached whether or not the test connection succeeded, so a failing string is still saved
        ' and the form closes.
        My.Settings.CadenaConexionLocal = cn
        My.Settings.Save()

        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Clicking this box clears the other one, keeping at most one cloud option ticked. The handler
    ''' below does the same in reverse.
    ''' </summary>
    Private Sub chkNube2_Click(sender As Object, e As EventArgs) Handles chkNube2.Click
        If chkNube1.Checked Then chkNube1.Checked = False
    End Sub

    Private Sub chkNube1_Click(sender As Object, e As EventArgs) Handles chkNube1.Click
        If chkNube2.Checked Then chkNube2.Checked = False
    End Sub
End Class
