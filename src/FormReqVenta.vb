' A form whose Aceptar button closes it, and whose closing clears the shared SocketOcupado flag
' from VariablesGlobales.
Imports RALLALIX.VariablesGlobales

Public Class FormReqVenta
    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        Me.Close()

    End Sub

    Private Sub PanelCabecera_Paint(sender As Object, e As PaintEventArgs) Handles PanelCabecera.Paint

    End Sub

    Private Sub FormReqVenta_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Clearing here, not in btnAceptar_Click, resets the flag however the form closes.
        SocketOcupado = False
    End Sub

    Private Sub lblConfirmados_Click(sender As Object, e As EventArgs) Handles lblConfirmados.Click

    End Sub
End Class
