''' <summary>
''' Muestra el estado de red de este ordenador y de las dos bases de datos.
''' </summary>
Public Class FormConfiguracion
    Inherits FormPropiedades

    Private Sub FormConfiguracion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = "Configuración de red"
        lstPropiedades.Items.Clear()
        lstPropiedades.Items.Add("Equipo: " & My.Computer.Name)
        lstPropiedades.Items.Add("IP: " & GetIp())
        lstPropiedades.Items.Add("Red: " & If(HayConexionRed(), "Conectada", "Sin conexión"))
        lstPropiedades.Items.Add("Base de datos local: " & If(HayConexionBD(My.Settings.CadenaConexionLocal) = 1, "Conectada", "Sin conexión"))
        lstPropiedades.Items.Add("Base de datos nube: " & If(HayConexionBD(My.Settings.CadenaConexionNube) = 1, "Conectada", "Sin conexión"))
    End Sub
End Class
