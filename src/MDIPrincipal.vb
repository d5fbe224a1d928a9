''' <summary>
''' Ventana principal: pide el usuario y muestra dentro el TPV.
''' </summary>
Public Class MDIPrincipal

    Private Sub MDIPrincipal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FormLogin.ShowDialog()
        If UsuarioValido Then
            FormularioTpv = New FormTPV
            FormularioTpv.MdiParent = Me
            FormularioTpv.WindowState = FormWindowState.Maximized
            FormularioTpv.Show()
        Else
            Me.Close()
        End If
    End Sub

End Class
