<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormRecaudacion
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblIdBanca = New System.Windows.Forms.Label()
        Me.lblNombreBanca = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblMaquina = New System.Windows.Forms.Label()
        Me.lblFechaHoy = New System.Windows.Forms.Label()
        Me.lblRecAnterior = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblDiasSinRec = New System.Windows.Forms.Label()
        Me.lbl55 = New System.Windows.Forms.Label()
        Me.lblInstalacion = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(34, 127)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(106, 20)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Máquina Nº:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(76, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 20)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Fecha:"
        '
        'lblIdBanca
        '
        Me.lblIdBanca.AutoSize = True
        Me.lblIdBanca.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIdBanca.ForeColor = System.Drawing.Color.Blue
        Me.lblIdBanca.Location = New System.Drawing.Point(63, 89)
        Me.lblIdBanca.Name = "lblIdBanca"
        Me.lblIdBanca.Size = New System.Drawing.Size(76, 20)
        Me.lblIdBanca.TabIndex = 4
        Me.lblIdBanca.Text = "IdBanca"
        Me.lblIdBanca.Visible = False
        '
        'lblNombreBanca
        '
        Me.lblNombreBanca.AutoSize = True
        Me.lblNombreBanca.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNombreBanca.ForeColor = System.Drawing.Color.Black
        Me.lblNombreBanca.Location = New System.Drawing.Point(190, 54)
        Me.lblNombreBanca.Name = "lblNombreBanca"
        Me.lblNombreBanca.Size = New System.Drawing.Size(122, 20)
        Me.lblNombreBanca.TabIndex = 5
        Me.lblNombreBanca.Text = "NombreBanca"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(74, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 20)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Banca:"
        '
        'lblMaquina
        '
        Me.lblMaquina.AutoSize = True
        Me.lblMaquina.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaquina.ForeColor = System.Drawing.Color.Black
        Me.lblMaquina.Location = New System.Drawing.Point(191, 127)
        Me.lblMaquina.Name = "lblMaquina"
        Me.lblMaquina.Size = New System.Drawing.Size(77, 20)
        Me.lblMaquina.TabIndex = 7
        Me.lblMaquina.Text = "Máquina"
        '
        'lblFechaHoy
        '
        Me.lblFechaHoy.AutoSize = True
        Me.lblFechaHoy.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFechaHoy.ForeColor = System.Drawing.Color.Black
        Me.lblFechaHoy.Location = New System.Drawing.Point(213, 34)
        Me.lblFechaHoy.Name = "lblFechaHoy"
        Me.lblFechaHoy.Size = New System.Drawing.Size(40, 20)
        Me.lblFechaHoy.TabIndex = 8
        Me.lblFechaHoy.Text = "Hoy"
        '
        'lblRecAnterior
        '
        Me.lblRecAnterior.AutoSize = True
        Me.lblRecAnterior.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecAnterior.ForeColor = System.Drawing.Color.Black
        Me.lblRecAnterior.Location = New System.Drawing.Point(190, 156)
        Me.lblRecAnterior.Name = "lblRecAnterior"
        Me.lblRecAnterior.Size = New System.Drawing.Size(152, 20)
        Me.lblRecAnterior.TabIndex = 10
        Me.lblRecAnterior.Text = "Fecha Ultima Rec"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(21, 156)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(118, 20)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Rec. anterior:"
        '
        'lblDiasSinRec
        '
        Me.lblDiasSinRec.AutoSize = True
        Me.lblDiasSinRec.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiasSinRec.ForeColor = System.Drawing.Color.Black
        Me.lblDiasSinRec.Location = New System.Drawing.Point(190, 189)
        Me.lblDiasSinRec.Name = "lblDiasSinRec"
        Me.lblDiasSinRec.Size = New System.Drawing.Size(113, 20)
        Me.lblDiasSinRec.TabIndex = 12
        Me.lblDiasSinRec.Text = "Dias Sin Rec"
        '
        'lbl55
        '
        Me.lbl55.AutoSize = True
        Me.lbl55.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl55.ForeColor = System.Drawing.Color.Blue
        Me.lbl55.Location = New System.Drawing.Point(89, 189)
        Me.lbl55.Name = "lbl55"
        Me.lbl55.Size = New System.Drawing.Size(50, 20)
        Me.lbl55.TabIndex = 11
        Me.lbl55.Text = "Días:"
        '
        'lblInstalacion
        '
        Me.lblInstalacion.AutoSize = True
        Me.lblInstalacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInstalacion.ForeColor = System.Drawing.Color.Black
        Me.lblInstalacion.Location = New System.Drawing.Point(297, 127)
        Me.lblInstalacion.Name = "lblInstalacion"
        Me.lblInstalacion.Size = New System.Drawing.Size(113, 20)
        Me.lblInstalacion.TabIndex = 13
        Me.lblInstalacion.Text = "IdInstalacion"
        Me.lblInstalacion.Visible = False
        '
        'FormRecaudacion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(473, 441)
        Me.Controls.Add(Me.lblInstalacion)
        Me.Controls.Add(Me.lblDiasSinRec)
        Me.Controls.Add(Me.lbl55)
        Me.Controls.Add(Me.lblRecAnterior)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblFechaHoy)
        Me.Controls.Add(Me.lblMaquina)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblNombreBanca)
        Me.Controls.Add(Me.lblIdBanca)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "FormRecaudacion"
        Me.Text = "FormRecaudacion"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents lblIdBanca As Label
    Friend WithEvents lblNombreBanca As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents lblMaquina As Label
    Friend WithEvents lblFechaHoy As Label
    Friend WithEvents lblRecAnterior As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents lblDiasSinRec As Label
    Friend WithEvents lbl55 As Label
    Friend WithEvents lblInstalacion As Label
End Class
