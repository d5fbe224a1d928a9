' Fills labels for the current machine from settings and shared state, then asks the cloud
' database how many days its installation has gone without collection and shows that count and the
' date it implies. The query reads the installation back from lblInstalacion, so that label must
' be filled first.
Imports System.Data.SqlClient

Public Class FormRecaudacion
    ''' <summary>
    ''' Returns the stored count for the configured bank and the installation in lblInstalacion. A
    ''' DBNull, no matching row, or a SqlException (after a message box) all yield 0.
    ''' </summary>
    Private Function DiasSinRecaudar() As Integer


        Dim Consulta As String = ""
        Dim MiConexion As New SqlConnection(My.Settings.CadenaConexionNube)
        Dim MiComando As New SqlCommand()
        Try
            Consulta = "SELECT DiasSinRecaudar FROM StatusMaquinas WHERE  BancaId = @banca AND InstalacionId = @instalacion"

            MiComando = New SqlCommand(Consulta, MiConexion)
            MiComando.CommandType = CommandType.Text


            MiComando.Parameters.AddWithValue("@banca", My.Settings.idBanca)
            ' The label text must parse as an integer; the load handler sets it before calling.
            MiComando.Parameters.AddWithValue("@instalacion", CInt(lblInstalacion.Text))


            MiConexion.Open()
            ' When a value exists, the command runs again on the next line to read it.
            If IsDBNull(MiComando.ExecuteScalar) Then
                DiasSinRecaudar = 0
            Else

                DiasSinRecaudar = CInt(MiComando.ExecuteScalar)
            End If

            MiConexion.Close()
            MiComando.Dispose()

        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Calculando Total Cajas")
            MiConexion.Close()
            MiComando.Dispose()
        End Try

    End Function

    Private Sub FormRecaudacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblIdBanca.Text = My.Settings.idBanca.ToString
        lblNombreBanca.Text = NombreBanca

        lblMaquina.Text = MaquinaActual.Posicion.ToString


        lblFechaHoy.Text = Date.Now.ToShortDateString

        ' This must precede DiasSinRecaudar, which reads this label.
        lblInstalacion.Text = CStr(Maquinas(MaquinaActual.Posicion).Instalacion)
        lblDiasSinRec.Text = CStr(DiasSinRecaudar())

        ' Today has no time, so 7 days gives the date seven days before today at 00:00.
        Dim dTempFecha As Date = Date.Today
        ' This is a second query. A result of 3 shows the date three days before today.
        dTempFecha = dTempFecha.AddDays(-DiasSinRecaudar())
        lblRecAnterior.Text = dTempFecha.ToString()


    End Sub

    ''' <summary>
    ''' This and the handlers below have empty bodies, so label clicks do nothing.
    ''' </summary>
    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click

    End Sub

    Private Sub lblIdBanca_Click(sender As Object, e As EventArgs) Handles lblIdBanca.Click

    End Sub

    Private Sub lblNombreBanca_Click(sender As Object, e As EventArgs) Handles lblNombreBanca.Click

    End Sub

    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click

    End Sub

    Private Sub lblMaquina_Click(sender As Object, e As EventArgs) Handles lblMaquina.Click

    End Sub

    Private Sub lblInstalacion_Click(sender As Object, e As EventArgs) Handles lblInstalacion.Click

    End Sub

    Private Sub Label5_Click(sender As Object, e As EventArgs) Handles Label5.Click

    End Sub

    Private Sub lblRecAnterior_Click(sender As Object, e As EventArgs) Handles lblRecAnterior.Click

    End Sub

    Private Sub lbl55_Click(sender As Object, e As EventArgs) Handles lbl55.Click

    End Sub

    Private Sub lblDiasSinRec_Click(sender As Object, e As EventArgs) Handles lblDiasSinRec.Click

    End Sub
End Class
