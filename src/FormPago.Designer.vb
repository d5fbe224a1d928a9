<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPago
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblCuenta = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblconfirmado2 = New System.Windows.Forms.Label()
        Me.lblconfirmado1 = New System.Windows.Forms.Label()
        Me.txtPago = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtfecha = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtcrd = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtnmaquina = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblPos = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.cmdPagar = New System.Windows.Forms.Button()
        Me.cmdLeerPago = New System.Windows.Forms.Button()
        Me.cmdTicket = New System.Windows.Forms.Button()
        Me.lblEsperando = New System.Windows.Forms.Label()
        Me.ProgresoRespuesta = New System.Windows.Forms.ProgressBar()
        Me.HiloSegundoPlano = New System.ComponentModel.BackgroundWorker()
        Me.TimerTimeout = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCuenta
        '
        Me.lblCuenta.AutoSize = True
        Me.lblCuenta.Location = New System.Drawing.Point(172, -58)
        Me.lblCuenta.Name = "lblCuenta"
        Me.lblCuenta.Size = New System.Drawing.Size(0, 13)
        Me.lblCuenta.TabIndex = 18
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblconfirmado2)
        Me.GroupBox1.Controls.Add(Me.lblconfirmado1)
        Me.GroupBox1.Controls.Add(Me.txtPago)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtfecha)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtcrd)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtnmaquina)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(374, 172)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        '
        'lblconfirmado2
        '
        Me.lblconfirmado2.AutoSize = True
        Me.lblconfirmado2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblconfirmado2.ForeColor = System.Drawing.Color.Lime
        Me.lblconfirmado2.Location = New System.Drawing.Point(286, 131)
        Me.lblconfirmado2.Name = "lblconfirmado2"
        Me.lblconfirmado2.Size = New System.Drawing.Size(87, 16)
        Me.lblconfirmado2.TabIndex = 18
        Me.lblconfirmado2.Text = "Confirmado"
        Me.lblconfirmado2.Visible = False
        '
        'lblconfirmado1
        '
        Me.lblconfirmado1.AutoSize = True
        Me.lblconfirmado1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblconfirmado1.ForeColor = System.Drawing.Color.Lime
        Me.lblconfirmado1.Location = New System.Drawing.Point(286, 95)
        Me.lblconfirmado1.Name = "lblconfirmado1"
        Me.lblconfirmado1.Size = New System.Drawing.Size(87, 16)
        Me.lblconfirmado1.TabIndex = 17
        Me.lblconfirmado1.Text = "Confirmado"
        Me.lblconfirmado1.Visible = False
        '
        'txtPago
        '
        Me.txtPago.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPago.ForeColor = System.Drawing.SystemColors.InfoText
        Me.txtPago.Location = New System.Drawing.Point(107, 122)
        Me.txtPago.Name = "txtPago"
        Me.txtPago.ReadOnly = True
        Me.txtPago.Size = New System.Drawing.Size(173, 29)
        Me.txtPago.TabIndex = 16
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 20)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Total Pago"
        '
        'txtfecha
        '
        Me.txtfecha.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtfecha.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtfecha.ForeColor = System.Drawing.SystemColors.InfoText
        Me.txtfecha.Location = New System.Drawing.Point(108, 51)
        Me.txtfecha.Name = "txtfecha"
        Me.txtfecha.ReadOnly = True
        Me.txtfecha.Size = New System.Drawing.Size(135, 29)
        Me.txtfecha.TabIndex = 14
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 20)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Fecha"
        '
        'txtcrd
        '
        Me.txtcrd.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtcrd.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcrd.ForeColor = System.Drawing.SystemColors.InfoText
        Me.txtcrd.Location = New System.Drawing.Point(107, 86)
        Me.txtcrd.Name = "txtcrd"
        Me.txtcrd.ReadOnly = True
        Me.txtcrd.Size = New System.Drawing.Size(173, 29)
        Me.txtcrd.TabIndex = 12
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 95)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 20)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Créditos"
        '
        'txtnmaquina
        '
        Me.txtnmaquina.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtnmaquina.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnmaquina.ForeColor = System.Drawing.SystemColors.InfoText
        Me.txtnmaquina.Location = New System.Drawing.Point(108, 16)
        Me.txtnmaquina.Name = "txtnmaquina"
        Me.txtnmaquina.ReadOnly = True
        Me.txtnmaquina.Size = New System.Drawing.Size(94, 29)
        Me.txtnmaquina.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 20)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Máquina Nº"
        '
        'lblPos
        '
        Me.lblPos.AutoSize = True
        Me.lblPos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPos.ForeColor = System.Drawing.Color.Blue
        Me.lblPos.Location = New System.Drawing.Point(25, -63)
        Me.lblPos.Name = "lblPos"
        Me.lblPos.Size = New System.Drawing.Size(87, 20)
        Me.lblPos.TabIndex = 15
        Me.lblPos.Text = "nMaquina"
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Button2.Location = New System.Drawing.Point(301, 203)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(89, 39)
        Me.Button2.TabIndex = 14
        Me.Button2.Text = "Cancelar"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'cmdPagar
        '
        Me.cmdPagar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPagar.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.cmdPagar.Location = New System.Drawing.Point(106, 203)
        Me.cmdPagar.Name = "cmdPagar"
        Me.cmdPagar.Size = New System.Drawing.Size(88, 39)
        Me.cmdPagar.TabIndex = 13
        Me.cmdPagar.Text = "Pagar"
        Me.cmdPagar.UseVisualStyleBackColor = True
        '
        'cmdLeerPago
        '
        Me.cmdLeerPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLeerPago.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.cmdLeerPago.Location = New System.Drawing.Point(12, 203)
        Me.cmdLeerPago.Name = "cmdLeerPago"
        Me.cmdLeerPago.Size = New System.Drawing.Size(88, 39)
        Me.cmdLeerPago.TabIndex = 19
        Me.cmdLeerPago.Text = "Leer Pago"
        Me.cmdLeerPago.UseVisualStyleBackColor = True
        '
        'cmdTicket
        '
        Me.cmdTicket.Enabled = False
        Me.cmdTicket.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTicket.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.cmdTicket.Location = New System.Drawing.Point(203, 203)
        Me.cmdTicket.Name = "cmdTicket"
        Me.cmdTicket.Size = New System.Drawing.Size(89, 39)
        Me.cmdTicket.TabIndex = 23
        Me.cmdTicket.Text = "Ticket"
        Me.cmdTicket.UseVisualStyleBackColor = True
        '
        'lblEsperando
        '
        Me.lblEsperando.Location = New System.Drawing.Point(12, 261)
        Me.lblEsperando.Name = "lblEsperando"
        Me.lblEsperando.Size = New System.Drawing.Size(141, 16)
        Me.lblEsperando.TabIndex = 21
        Me.lblEsperando.Text = "Esperando Respuesta"
        Me.lblEsperando.Visible = False
        '
        'ProgresoRespuesta
        '
        Me.ProgresoRespuesta.Location = New System.Drawing.Point(159, 254)
        Me.ProgresoRespuesta.Name = "ProgresoRespuesta"
        Me.ProgresoRespuesta.Size = New System.Drawing.Size(231, 23)
        Me.ProgresoRespuesta.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgresoRespuesta.TabIndex = 22
        Me.ProgresoRespuesta.Visible = False
        '
        'HiloSegundoPlano
        '
        Me.HiloSegundoPlano.WorkerReportsProgress = True
        Me.HiloSegundoPlano.WorkerSupportsCancellation = True
        '
        'TimerTimeout
        '
        '
        'FormPago
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(398, 282)
        Me.Controls.Add(Me.cmdTicket)
        Me.Controls.Add(Me.ProgresoRespuesta)
        Me.Controls.Add(Me.lblEsperando)
        Me.Controls.Add(Me.cmdLeerPago)
        Me.Controls.Add(Me.lblCuenta)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.cmdPagar)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblPos)
        Me.Name = "FormPago"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pago de Premio"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCuenta As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtnmaquina As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblPos As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents cmdPagar As System.Windows.Forms.Button
    Friend WithEvents txtPago As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtfecha As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtcrd As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdLeerPago As System.Windows.Forms.Button
    Friend WithEvents lblconfirmado2 As System.Windows.Forms.Label
    Friend WithEvents lblconfirmado1 As System.Windows.Forms.Label
    Friend WithEvents cmdTicket As System.Windows.Forms.Button
    Friend WithEvents lblEsperando As System.Windows.Forms.Label
    Friend WithEvents ProgresoRespuesta As System.Windows.Forms.ProgressBar
    Friend WithEvents HiloSegundoPlano As System.ComponentModel.BackgroundWorker
    Friend WithEvents TimerTimeout As System.Windows.Forms.Timer
End Class
