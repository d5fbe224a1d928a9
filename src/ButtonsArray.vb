''' <summary>
''' Keeps a list of buttons that it creates on a host form, stacks them vertically and routes their
''' clicks to a dialog for the matching machine. The constructor stores the form and then adds the
''' first button, so HostForm must be set before AddNewButton runs. Each handler copies the clicked
''' button's Tag into MaquinaActual.Posicion, and that value then indexes Maquinas.
''' </summary>
Public Class ButtonsArray
    Inherits CollectionBase

    Private ReadOnly HostForm As Form

    Public Function AddNewButton() As Button
        Dim NewButton As New Button
        List.Add(NewButton)
        HostForm.Controls.Add(NewButton)
        ' Count already includes the new button here, so the first button sits at Top 25 and the
        ' third at Top 75.
        NewButton.Top = Count * 25
        NewButton.Left = 100
        NewButton.TextAlign = ContentAlignment.BottomCenter
        ' For the same reason the Tag runs from 1, so the first button is tagged 1 and the second
        ' 2.
        NewButton.Tag = Count
        NewButton.Image = My.Resources.maquina2
        AddHandler NewButton.Click, AddressOf ClickHandler
        AddHandler NewButton.MouseDown, AddressOf ClickMouse

        Return NewButton

    End Function

    Public Sub New(host As Form)
        Me.HostForm = host
        AddNewButton()
    End Sub

    Default Public ReadOnly Property Item(Index As Integer) As Button
        Get
            Return DirectCast(List(Index), Button)
        End Get
    End Property

    <CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1801:ReviewUnusedParameters", MessageId:="sender"), CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1801:ReviewUnusedParameters", MessageId:="e")> Public Sub ClickHandler(sender As Object, e As EventArgs)
        Dim Tiempo As Long = -1
        FormularioTpv.Cursor = Cursors.WaitCursor
        If Not My.Settings.CajaAbierta Then
            MsgBox("La caja está cerrada.")
            ' Every early exit resets the wait cursor set above; otherwise it would stay on after
            ' the message.
            FormularioTpv.Cursor = Cursors.Default
            Exit Sub
        End If
        MaquinaActual.Posicion = CInt(DirectCast(sender, Button).Tag)
        If Not Maquinas(MaquinaActual.Posicion).conectada Then
            MsgBox("La máquina no está conectada.")
            FormularioTpv.Cursor = Cursors.Default
            Exit Sub
        End If
        If ActualizandoContadores Then
            MsgBox("Actualizando Contadores, inténtelo mas tarde")
            FormularioTpv.Cursor = Cursors.Default
            Exit Sub
        End If
        ' This counts hours since HoraApertura, and only 0 to 48 passes. For example, an opening
        ' 50 hours ago gives 50 and is refused.
        Tiempo = DateDiff(DateInterval.Hour, HoraApertura, DateTime.Now)
        If Tiempo < 0 Then
            MsgBox("Fecha del sistema incorrecta <. Avise al administrador.")
            FormularioTpv.Cursor = Cursors.Default
            Exit Sub
        End If
        If Tiempo > 48 Then
            MsgBox("Fecha del sistema incorrecta >. Avise al administrador.")
            FormularioTpv.Cursor = Cursors.Default
            Exit Sub
        End If

        'Si no hay premio pendiente
        If Not Maquinas(MaquinaActual.Posicion).PremioPendiente Then
            FormVenta.ShowDialog()
            FormularioTpv.Cursor = Cursors.Default
        Else
            FormPago.ShowDialog()
            FormularioTpv.Cursor = Cursors.Default
        End If
        FormularioTpv.Cursor = Cursors.Default
    End Sub

    <CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1801:ReviewUnusedParameters", MessageId:="e"), CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1801:ReviewUnusedParameters", MessageId:="sender")> Public Sub ClickMouse(sender As Object, e As EventArgs)
        ' MouseDown fires before Click, so the position is already set when ClickHandler runs.
        MaquinaActual.Posicion = CInt(DirectCast(sender, Button).Tag)
    End Sub
End Class
