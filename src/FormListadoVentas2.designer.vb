<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormListadoVentas2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormListadoVentas2))
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTotalCajas = New System.Windows.Forms.TextBox()
        Me.lblSalir = New System.Windows.Forms.Label()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.DataGridVentas = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.cboHastaCaja = New System.Windows.Forms.ComboBox()
        Me.cboDesdeCaja = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DateFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.DateFechaInicio = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtTotalVentas = New System.Windows.Forms.TextBox()
        Me.DataGridVentas2 = New System.Windows.Forms.DataGridView()
        Me.cmdVolverCajas = New System.Windows.Forms.Button()
        CType(Me.DataGridVentas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGridVentas2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(33, 75)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 24)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "Total:"
        '
        'txtTotalCajas
        '
        Me.txtTotalCajas.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.txtTotalCajas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotalCajas.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalCajas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTotalCajas.Location = New System.Drawing.Point(120, 76)
        Me.txtTotalCajas.Name = "txtTotalCajas"
        Me.txtTotalCajas.ReadOnly = True
        Me.txtTotalCajas.Size = New System.Drawing.Size(157, 22)
        Me.txtTotalCajas.TabIndex = 30
        '
        'lblSalir
        '
        Me.lblSalir.AutoSize = True
        Me.lblSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalir.Location = New System.Drawing.Point(785, 118)
        Me.lblSalir.Name = "lblSalir"
        Me.lblSalir.Size = New System.Drawing.Size(51, 24)
        Me.lblSalir.TabIndex = 34
        Me.lblSalir.Text = "Salir"
        '
        'cmdSalir
        '
        Me.cmdSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.Location = New System.Drawing.Point(782, 58)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(57, 58)
        Me.cmdSalir.TabIndex = 33
        Me.cmdSalir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSalir.UseVisualStyleBackColor = True
        '
        'DataGridVentas
        '
        Me.DataGridVentas.AllowUserToAddRows = False
        Me.DataGridVentas.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DataGridVentas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVentas.Location = New System.Drawing.Point(29, 222)
        Me.DataGridVentas.Name = "DataGridVentas"
        Me.DataGridVentas.ReadOnly = True
        Me.DataGridVentas.Size = New System.Drawing.Size(864, 360)
        Me.DataGridVentas.TabIndex = 27
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdAceptar)
        Me.GroupBox1.Controls.Add(Me.cboHastaCaja)
        Me.GroupBox1.Controls.Add(Me.cboDesdeCaja)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.DateFechaFin)
        Me.GroupBox1.Controls.Add(Me.DateFechaInicio)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(29, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(320, 181)
        Me.GroupBox1.TabIndex = 29
        Me.GroupBox1.TabStop = False
        '
        'cmdAceptar
        '
        Me.cmdAceptar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAceptar.Location = New System.Drawing.Point(111, 139)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Size = New System.Drawing.Size(99, 27)
        Me.cmdAceptar.TabIndex = 35
        Me.cmdAceptar.Text = "Aceptar"
        Me.cmdAceptar.UseVisualStyleBackColor = True
        '
        'cboHastaCaja
        '
        Me.cboHastaCaja.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHastaCaja.FormattingEnabled = True
        Me.cboHastaCaja.Location = New System.Drawing.Point(168, 101)
        Me.cboHastaCaja.Name = "cboHastaCaja"
        Me.cboHastaCaja.Size = New System.Drawing.Size(93, 21)
        Me.cboHastaCaja.TabIndex = 16
        '
        'cboDesdeCaja
        '
        Me.cboDesdeCaja.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDesdeCaja.FormattingEnabled = True
        Me.cboDesdeCaja.Location = New System.Drawing.Point(168, 74)
        Me.cboDesdeCaja.Name = "cboDesdeCaja"
        Me.cboDesdeCaja.Size = New System.Drawing.Size(93, 21)
        Me.cboDesdeCaja.TabIndex = 15
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(14, 103)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(106, 16)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Hasta  NºCaja"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(14, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(107, 16)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Desde NºCaja"
        '
        'DateFechaFin
        '
        Me.DateFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateFechaFin.Location = New System.Drawing.Point(168, 42)
        Me.DateFechaFin.Name = "DateFechaFin"
        Me.DateFechaFin.Size = New System.Drawing.Size(93, 20)
        Me.DateFechaFin.TabIndex = 7
        '
        'DateFechaInicio
        '
        Me.DateFechaInicio.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateFechaInicio.Location = New System.Drawing.Point(168, 17)
        Me.DateFechaInicio.Name = "DateFechaInicio"
        Me.DateFechaInicio.Size = New System.Drawing.Size(93, 20)
        Me.DateFechaInicio.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(15, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(142, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Desde Fecha Inicio"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(15, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(121, 16)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Hasta Fecha Fin"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtTotalVentas)
        Me.GroupBox2.Controls.Add(Me.txtTotalCajas)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Location = New System.Drawing.Point(378, 13)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(308, 181)
        Me.GroupBox2.TabIndex = 35
        Me.GroupBox2.TabStop = False
        '
        'txtTotalVentas
        '
        Me.txtTotalVentas.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.txtTotalVentas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotalVentas.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalVentas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTotalVentas.Location = New System.Drawing.Point(120, 77)
        Me.txtTotalVentas.Name = "txtTotalVentas"
        Me.txtTotalVentas.ReadOnly = True
        Me.txtTotalVentas.Size = New System.Drawing.Size(157, 22)
        Me.txtTotalVentas.TabIndex = 32
        '
        'DataGridVentas2
        '
        Me.DataGridVentas2.AllowUserToAddRows = False
        Me.DataGridVentas2.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DataGridVentas2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVentas2.Location = New System.Drawing.Point(29, 222)
        Me.DataGridVentas2.Name = "DataGridVentas2"
        Me.DataGridVentas2.ReadOnly = True
        Me.DataGridVentas2.Size = New System.Drawing.Size(864, 360)
        Me.DataGridVentas2.TabIndex = 36
        '
        'cmdVolverCajas
        '
        Me.cmdVolverCajas.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVolverCajas.ForeColor = System.Drawing.Color.DarkRed
        Me.cmdVolverCajas.Location = New System.Drawing.Point(727, 189)
        Me.cmdVolverCajas.Name = "cmdVolverCajas"
        Me.cmdVolverCajas.Size = New System.Drawing.Size(166, 27)
        Me.cmdVolverCajas.TabIndex = 37
        Me.cmdVolverCajas.Text = "Volver a Cajas"
        Me.cmdVolverCajas.UseVisualStyleBackColor = True
        Me.cmdVolverCajas.Visible = False
        '
        'FormListadoVentas2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(922, 584)
        Me.Controls.Add(Me.cmdVolverCajas)
        Me.Controls.Add(Me.DataGridVentas2)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.DataGridVentas)
        Me.Controls.Add(Me.lblSalir)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdSalir)
        Me.Name = "FormListadoVentas2"
        Me.Text = "Reporte de Ventas"
        CType(Me.DataGridVentas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.DataGridVentas2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTotalCajas As System.Windows.Forms.TextBox
    Friend WithEvents lblSalir As System.Windows.Forms.Label
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents DataGridVentas As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboHastaCaja As System.Windows.Forms.ComboBox
    Friend WithEvents cboDesdeCaja As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents DateFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateFechaInicio As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridVentas2 As System.Windows.Forms.DataGridView
    Friend WithEvents cmdVolverCajas As System.Windows.Forms.Button
    Friend WithEvents txtTotalVentas As System.Windows.Forms.TextBox
End Class
