''' <summary>
''' Ventana de una lista de propiedades con su botón de cerrar; la rellenan las que heredan de ella.
''' </summary>
Public Class FormPropiedades

    Private Sub cmdCerrar_Click(sender As Object, e As EventArgs) Handles cmdCerrar.Click
        Me.Close()
    End Sub
End Class
