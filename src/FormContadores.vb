''' <summary>
''' Reads and writes the total-in and total-out meters of the machine at MaquinaActual.Posicion,
''' through a Slot given that machine's IP and port. On load, every control is disabled and a timer
''' is started; its first tick reads the meters, stops the timer, enables Leer, and unlocks editing
''' and saving only for users whose Nivel is above 2. Saving writes both fields, reads them back and
''' compares them as text. Data from the socket client goes into respuesta, which saving clears.
''' </summary>
Public Class FormContadores
    Private WithEvents socketCliente As New ClaseClienteSocket
    Private respuesta As String

    Private Sub LeerRespuesta(datos As String) Handles socketCliente.DatosRecibidos
        ' Empty data leaves respuesta unchanged; otherwise it is stored after a 500 ms pause.
        If datos.Length > 0 Then
            DelayMs(500)
            respuesta = datos
        End If
    End Sub

    Private Sub FormContadores_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        cmdGuardar.Enabled = False
        txtContadorEntrada.Enabled = False
        txtContadorSalida.Enabled = False
        btnLeer.Enabled = False

        ' Leer Mills
        Timer.Start()
    End Sub

    ''' <summary>
    ''' A read of -1 counts as a failure. Each round reads TotalIn, then TotalOut, with 300 ms
    ''' pauses, and the loop stops once both are non-negative. For example, In=120 and Out=-1 forces
    ''' a second round. Each box then shows its own last value or "Error".
    ''' </summary>
    Private Sub MillsUpdate()
        Dim con, MillIn, MillOut As Integer
        MillIn = -1 : MillOut = -1
        txtContadorEntrada.Enabled = False
        txtContadorSalida.Enabled = False
        Dim Leido As Boolean
        Dim Slot As New Slot

        Slot.IP = Maquinas(MaquinaActual.Posicion).ip
        Slot.Port = Maquinas(MaquinaActual.Posicion).Puerto

        ' con starts at 0, so at most three rounds run.
        Do While con < 3 And Not Leido

            DelayMs(300)
            MillIn = Slot.GetMill(Slot.Mill.TotalIn, True)
            DelayMs(300)
            MillOut = Slot.GetMill(Slot.Mill.TotalOut, True)

            con = con + 1
            If MillOut > -1 And MillIn > -1 Then
                Leido = True
            End If

        Loop

        If MillIn > -1 Then
            txtContadorEntrada.Text = MillIn.ToString
        Else
            txtContadorEntrada.Text = "Error"
        End If

        If MillOut > -1 Then
            txtContadorSalida.Text = MillOut.ToString
        Else
            txtContadorSalida.Text = "Error"
        End If

        ' Editing comes back only for Nivel above 2, even after an error.
        txtContadorEntrada.Enabled = UsuarioActual.Nivel > 2
        txtContadorSalida.Enabled = UsuarioActual.Nivel > 2


    End Sub


    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        Close()
        Dispose()
    End Sub

    Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
        respuesta = ""

        Dim CEntradaLeida, CSalidaLeida As String

        Try

            ' The button comes back when the save ends, also after an exception.
            cmdGuardar.Enabled = False

            Dim Slot As New Slot

            Slot.IP = Maquinas(MaquinaActual.Posicion).ip
            Slot.Port = Maquinas(MaquinaActual.Posicion).Puerto

            DelayMs(300)
            Slot.SetMill(Slot.Mill.TotalIn, txtContadorEntrada.Text)
            DelayMs(300)
            Slot.SetMill(Slot.Mill.TotalOut, txtContadorSalida.Text)

            DelayMs(300)
            ' The read-back integers are turned into text so they can be compared with the typed
            ' fields. A typed "0120" against a read 120 counts as a mismatch, and so does a failed
            ' read of -1.
            CEntradaLeida = CStr(Slot.GetMill(Slot.Mill.TotalIn, True))
            DelayMs(300)
            CSalidaLeida = CStr(Slot.GetMill(Slot.Mill.TotalOut, True))
            ' Or checks both sides, so one message covers either mismatch.
            If StrComp(CEntradaLeida, txtContadorEntrada.Text, vbTextCompare) <> 0 Or StrComp(CSalidaLeida, txtContadorSalida.Text, vbTextCompare) <> 0 Then
                MsgBox("Error al guardar contadores")
            End If

            cmdGuardar.Enabled = True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Guardando Contadores.")
            cmdGuardar.Enabled = True
        End Try

    End Sub

    Private Sub FormContadores_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs)

        Dim Slot As New Slot

        Slot.IP = Maquinas(MaquinaActual.Posicion).ip
        Slot.Port = Maquinas(MaquinaActual.Posicion).Puerto

        Dim MillOut As Integer = Slot.GetMill(Slot.Mill.TotalOut, True)

        If MillOut > -1 Then
            txtContadorSalida.Text = MillOut.ToString
        Else
            txtContadorSalida.Text = "Error"
        End If

    End Sub

    Private Sub Timer_Tick(sender As Object, e As EventArgs) Handles Timer.Tick
        MillsUpdate()

        ' Stopping here makes the timer-driven read happen once.
        Timer.Stop()
        btnLeer.Enabled = True
        If UsuarioActual.Nivel > 2 Then
            cmdGuardar.Enabled = True
            txtContadorEntrada.Enabled = True
            txtContadorSalida.Enabled = True
        End If

    End Sub

    Private Sub btnLeer_Click(sender As Object, e As EventArgs) Handles btnLeer.Click
        btnLeer.Enabled = False
        MillsUpdate()
        btnLeer.Enabled = True
    End Sub

    Private Sub TimerProgress_Tick(sender As Object, e As EventArgs) Handles TimerProgress.Tick
        ' Each tick adds one step to the status-strip progress bar.
        ToolStripProgressBar1.Value += 1
    End Sub

End Class
