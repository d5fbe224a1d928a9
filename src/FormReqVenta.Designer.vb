<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormReqVenta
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormReqVenta))
        Me.PanelCabecera = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblConfirmados = New System.Windows.Forms.Label()
        Me.lblContadores = New System.Windows.Forms.Label()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.lblEnviados = New System.Windows.Forms.Label()
        Me.PictureBoxError = New System.Windows.Forms.PictureBox()
        Me.PictureBoxOk = New System.Windows.Forms.PictureBox()
        Me.PictureBoxErrEnv = New System.Windows.Forms.PictureBox()
        Me.PictureBoxErrConf = New System.Windows.Forms.PictureBox()
        Me.PanelCabecera.SuspendLayout()
        CType(Me.PictureBoxError, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxErrEnv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxErrConf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelCabecera
        '
        Me.PanelCabecera.BackColor = System.Drawing.Color.CornflowerBlue
        Me.PanelCabecera.Controls.Add(Me.lblTitle)
        Me.PanelCabecera.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelCabecera.Location = New System.Drawing.Point(0, 0)
        Me.PanelCabecera.Name = "PanelCabecera"
        Me.PanelCabecera.Size = New System.Drawing.Size(426, 28)
        Me.PanelCabecera.TabIndex = 0
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(74, 4)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(279, 18)
        Me.lblTitle.TabIndex = 5
        Me.lblTitle.Text = "Enviados xx pesos a la máquina #xx"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblConfirmados
        '
        Me.lblConfirmados.AutoSize = True
        Me.lblConfirmados.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConfirmados.ForeColor = System.Drawing.Color.Black
        Me.lblConfirmados.Location = New System.Drawing.Point(119, 116)
        Me.lblConfirmados.Name = "lblConfirmados"
        Me.lblConfirmados.Size = New System.Drawing.Size(189, 18)
        Me.lblConfirmados.TabIndex = 1
        Me.lblConfirmados.Text = "xx créditos confirmados"
        Me.lblConfirmados.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblContadores
        '
        Me.lblContadores.AutoSize = True
        Me.lblContadores.Font = New System.Drawing.Font("Adobe Heiti Std R", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContadores.ForeColor = System.Drawing.Color.Black
        Me.lblContadores.Location = New System.Drawing.Point(98, 31)
        Me.lblContadores.Name = "lblContadores"
        Me.lblContadores.Size = New System.Drawing.Size(235, 19)
        Me.lblContadores.TabIndex = 2
        Me.lblContadores.Text = "Confirmado por contadores: xx "
        Me.lblContadores.Visible = False
        '
        'btnAceptar
        '
        Me.btnAceptar.BackColor = System.Drawing.Color.CornflowerBlue
        Me.btnAceptar.CausesValidation = False
        Me.btnAceptar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAceptar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAceptar.ForeColor = System.Drawing.Color.White
        Me.btnAceptar.Location = New System.Drawing.Point(169, 175)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(88, 32)
        Me.btnAceptar.TabIndex = 3
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.UseVisualStyleBackColor = False
        '
        'lblEnviados
        '
        Me.lblEnviados.AutoSize = True
        Me.lblEnviados.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnviados.ForeColor = System.Drawing.Color.Black
        Me.lblEnviados.Location = New System.Drawing.Point(119, 78)
        Me.lblEnviados.Name = "lblEnviados"
        Me.lblEnviados.Size = New System.Drawing.Size(162, 18)
        Me.lblEnviados.TabIndex = 4
        Me.lblEnviados.Text = "xx créditos enviados"
        Me.lblEnviados.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBoxError
        '
        Me.PictureBoxError.AccessibleDescription = "& MaquinaActual.Posicion.ToString"
        Me.PictureBoxError.Image = CType(resources.GetObject("PictureBoxError.Image"), System.Drawing.Image)
        Me.PictureBoxError.Location = New System.Drawing.Point(320, 109)
        Me.PictureBoxError.Name = "PictureBoxError"
        Me.PictureBoxError.Size = New System.Drawing.Size(33, 34)
        Me.PictureBoxError.TabIndex = 5
        Me.PictureBoxError.TabStop = False
        '
        'PictureBoxOk
        '
        Me.PictureBoxOk.AccessibleDescription = "& MaquinaActual.Posicion.ToString"
        Me.PictureBoxOk.AccessibleRole = System.Windows.Forms.AccessibleRole.Caret
        Me.PictureBoxOk.Image = CType(resources.GetObject("PictureBoxOk.Image"), System.Drawing.Image)
        Me.PictureBoxOk.Location = New System.Drawing.Point(320, 69)
        Me.PictureBoxOk.Name = "PictureBoxOk"
        Me.PictureBoxOk.Size = New System.Drawing.Size(33, 34)
        Me.PictureBoxOk.TabIndex = 6
        Me.PictureBoxOk.TabStop = False
        '
        'PictureBoxErrEnv
        '
        Me.PictureBoxErrEnv.AccessibleDescription = "& MaquinaActual.Posicion.ToString"
        Me.PictureBoxErrEnv.Image = CType(resources.GetObject("PictureBoxErrEnv.Image"), System.Drawing.Image)
        Me.PictureBoxErrEnv.Location = New System.Drawing.Point(320, 109)
        Me.PictureBoxErrEnv.Name = "PictureBoxErrEnv"
        Me.PictureBoxErrEnv.Size = New System.Drawing.Size(33, 34)
        Me.PictureBoxErrEnv.TabIndex = 7
        Me.PictureBoxErrEnv.TabStop = False
        Me.PictureBoxErrEnv.Visible = False
        '
        'PictureBoxErrConf
        '
        Me.PictureBoxErrConf.AccessibleDescription = "& MaquinaActual.Posicion.ToString"
        Me.PictureBoxErrConf.Image = CType(resources.GetObject("PictureBoxErrConf.Image"), System.Drawing.Image)
        Me.PictureBoxErrConf.Location = New System.Drawing.Point(320, 69)
        Me.PictureBoxErrConf.Name = "PictureBoxErrConf"
        Me.PictureBoxErrConf.Size = New System.Drawing.Size(33, 34)
        Me.PictureBoxErrConf.TabIndex = 8
        Me.PictureBoxErrConf.TabStop = False
        Me.PictureBoxErrConf.Visible = False
        '
        'FormReqVenta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(426, 220)
        Me.Controls.Add(Me.PictureBoxErrConf)
        Me.Controls.Add(Me.PictureBoxErrEnv)
        Me.Controls.Add(Me.PictureBoxOk)
        Me.Controls.Add(Me.PictureBoxError)
        Me.Controls.Add(Me.lblEnviados)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.lblContadores)
        Me.Controls.Add(Me.lblConfirmados)
        Me.Controls.Add(Me.PanelCabecera)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FormReqVenta"
        Me.Text = "FormReqVenta"
        Me.PanelCabecera.ResumeLayout(False)
        Me.PanelCabecera.PerformLayout()
        CType(Me.PictureBoxError, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxErrEnv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxErrConf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelCabecera As System.Windows.Forms.Panel
    Friend WithEvents lblConfirmados As System.Windows.Forms.Label
    Friend WithEvents lblContadores As System.Windows.Forms.Label
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents lblEnviados As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents PictureBoxError As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxOk As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxErrEnv As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxErrConf As System.Windows.Forms.PictureBox
End Class
