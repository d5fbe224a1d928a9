''' <summary>
''' A timer started on load advances the progress bar one step per tick and closes the form once the
''' bar is full.
''' </summary>
Public Class FormEnviarCreditos

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ProgressBar1.Value += 1

        If ProgressBar1.Value = ProgressBar1.Maximum Then
            ' Stopping first keeps another tick from pushing Value past Maximum.
            Timer1.Stop()
            Me.Close()
        End If
    End Sub

    Private Sub FormEnviarCreditos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Timer1.Start()
    End Sub
End Class
