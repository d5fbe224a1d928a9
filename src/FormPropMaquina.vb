''' <summary>
''' Muestra los datos de la máquina actual.
''' </summary>
Public Class FormPropMaquina
    Inherits FormPropiedades

    Private Sub FormPropMaquina_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Maquinas is indexed by MaquinaActual.Posicion, so the position listed first is the same
        ' index that picks m.
        Dim m As Maquina = Maquinas(MaquinaActual.Posicion)
        lstPropiedades.Items.Clear()
        lstPropiedades.Items.Add("Posición: " & MaquinaActual.Posicion)
        lstPropiedades.Items.Add("Id máquina: " & m.Id)
        lstPropiedades.Items.Add("Modelo: " & m.Modelo)
        lstPropiedades.Items.Add("Instalación: " & m.Instalacion)
        lstPropiedades.Items.Add("IP: " & m.ip)
        lstPropiedades.Items.Add("Puerto: " & m.Puerto)
        lstPropiedades.Items.Add("Valor token: " & m.ValorToken)
        ' The connected flag is shown as Sí or No, while the other values are appended as they
        ' are.
        lstPropiedades.Items.Add("Conectada: " & If(m.conectada, "Sí", "No"))
        lstPropiedades.Items.Add("Premio pendiente: " & m.premio)
    End Sub
End Class
