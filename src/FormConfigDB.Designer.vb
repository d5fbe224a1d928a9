<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormConfigDB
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
        Me.cboInstancias = New System.Windows.Forms.ComboBox()
        Me.cboBases = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdConectar = New System.Windows.Forms.Button()
        Me.cmdGuardar = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.txtUsuario = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPass = New System.Windows.Forms.TextBox()
        Me.chkNube1 = New System.Windows.Forms.CheckBox()
        Me.chkNube2 = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'cboInstancias
        '
        Me.cboInstancias.FormattingEnabled = True
        Me.cboInstancias.Location = New System.Drawing.Point(107, 12)
        Me.cboInstancias.Name = "cboInstancias"
        Me.cboInstancias.Size = New System.Drawing.Size(121, 21)
        Me.cboInstancias.TabIndex = 0
        '
        'cboBases
        '
        Me.cboBases.FormattingEnabled = True
        Me.cboBases.Location = New System.Drawing.Point(107, 39)
        Me.cboBases.Name = "cboBases"
        Me.cboBases.Size = New System.Drawing.Size(121, 21)
        Me.cboBases.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(55, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Servidor"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(26, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Base de datos"
        '
        'cmdConectar
        '
        Me.cmdConectar.Location = New System.Drawing.Point(73, 127)
        Me.cmdConectar.Name = "cmdConectar"
        Me.cmdConectar.Size = New System.Drawing.Size(146, 23)
        Me.cmdConectar.TabIndex = 4
        Me.cmdConectar.Text = "Prueba de conexión"
        Me.cmdConectar.UseVisualStyleBackColor = True
        '
        'cmdGuardar
        '
        Me.cmdGuardar.Location = New System.Drawing.Point(29, 237)
        Me.cmdGuardar.Name = "cmdGuardar"
        Me.cmdGuardar.Size = New System.Drawing.Size(75, 23)
        Me.cmdGuardar.TabIndex = 5
        Me.cmdGuardar.Text = "Guardar"
        Me.cmdGuardar.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(153, 237)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "Cancelar"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'txtUsuario
        '
        Me.txtUsuario.Location = New System.Drawing.Point(107, 66)
        Me.txtUsuario.Name = "txtUsuario"
        Me.txtUsuario.Size = New System.Drawing.Size(85, 20)
        Me.txtUsuario.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(55, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Usuario"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(40, 95)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Contraseña"
        '
        'txtPass
        '
        Me.txtPass.Location = New System.Drawing.Point(107, 92)
        Me.txtPass.Name = "txtPass"
        Me.txtPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPass.Size = New System.Drawing.Size(85, 20)
        Me.txtPass.TabIndex = 9
        '
        'chkNube1
        '
        Me.chkNube1.AutoSize = True
        Me.chkNube1.Location = New System.Drawing.Point(43, 176)
        Me.chkNube1.Name = "chkNube1"
        Me.chkNube1.Size = New System.Drawing.Size(58, 17)
        Me.chkNube1.TabIndex = 11
        Me.chkNube1.Text = "Nube1"
        Me.chkNube1.UseVisualStyleBackColor = True
        '
        'chkNube2
        '
        Me.chkNube2.AutoSize = True
        Me.chkNube2.Location = New System.Drawing.Point(43, 200)
        Me.chkNube2.Name = "chkNube2"
        Me.chkNube2.Size = New System.Drawing.Size(58, 17)
        Me.chkNube2.TabIndex = 12
        Me.chkNube2.Text = "Nube2"
        Me.chkNube2.UseVisualStyleBackColor = True
        '
        'FormConfigDB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(263, 277)
        Me.Controls.Add(Me.chkNube2)
        Me.Controls.Add(Me.chkNube1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtPass)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtUsuario)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.cmdGuardar)
        Me.Controls.Add(Me.cmdConectar)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboBases)
        Me.Controls.Add(Me.cboInstancias)
        Me.Name = "FormConfigDB"
        Me.Text = "Configuración Base de Datos"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboInstancias As System.Windows.Forms.ComboBox
    Friend WithEvents cboBases As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdConectar As System.Windows.Forms.Button
    Friend WithEvents cmdGuardar As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtUsuario As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPass As System.Windows.Forms.TextBox
    Friend WithEvents chkNube1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkNube2 As System.Windows.Forms.CheckBox
End Class
