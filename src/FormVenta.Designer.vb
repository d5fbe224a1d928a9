<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormVenta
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
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdAcreditar = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.lblPos = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtcrd = New System.Windows.Forms.TextBox()
        Me.BotonBorrar = New System.Windows.Forms.Button()
        Me.BotonCreditos3 = New System.Windows.Forms.Button()
        Me.BotonCreditos2 = New System.Windows.Forms.Button()
        Me.BotonCreditos1 = New System.Windows.Forms.Button()
        Me.lblCuenta = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.TimerTimeout = New System.Windows.Forms.Timer(Me.components)
        Me.ProgressLabel = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextProgressCredits = New System.Windows.Forms.TextBox()
        Me.TimerCerrar = New System.Windows.Forms.Timer(Me.components)
        Me.TimerProgresCreditos = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 20)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Créditos"
        '
        'cmdAcreditar
        '
        Me.cmdAcreditar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAcreditar.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.cmdAcreditar.Location = New System.Drawing.Point(24, 316)
        Me.cmdAcreditar.Name = "cmdAcreditar"
        Me.cmdAcreditar.Size = New System.Drawing.Size(88, 39)
        Me.cmdAcreditar.TabIndex = 3
        Me.cmdAcreditar.Text = "Acreditar"
        Me.cmdAcreditar.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Button2.Location = New System.Drawing.Point(142, 316)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(89, 39)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "Cerrar"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'lblPos
        '
        Me.lblPos.AutoSize = True
        Me.lblPos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPos.ForeColor = System.Drawing.Color.Blue
        Me.lblPos.Location = New System.Drawing.Point(25, 9)
        Me.lblPos.Name = "lblPos"
        Me.lblPos.Size = New System.Drawing.Size(87, 20)
        Me.lblPos.TabIndex = 7
        Me.lblPos.Text = "nMaquina"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtcrd)
        Me.GroupBox1.Controls.Add(Me.BotonBorrar)
        Me.GroupBox1.Controls.Add(Me.BotonCreditos3)
        Me.GroupBox1.Controls.Add(Me.BotonCreditos2)
        Me.GroupBox1.Controls.Add(Me.BotonCreditos1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(25, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(207, 278)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        '
        'txtcrd
        '
        Me.txtcrd.BackColor = System.Drawing.SystemColors.HotTrack
        Me.txtcrd.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcrd.ForeColor = System.Drawing.SystemColors.Window
        Me.txtcrd.Location = New System.Drawing.Point(6, 36)
        Me.txtcrd.Name = "txtcrd"
        Me.txtcrd.ReadOnly = True
        Me.txtcrd.Size = New System.Drawing.Size(182, 38)
        Me.txtcrd.TabIndex = 10
        '
        'BotonBorrar
        '
        Me.BotonBorrar.Location = New System.Drawing.Point(6, 224)
        Me.BotonBorrar.Name = "BotonBorrar"
        Me.BotonBorrar.Size = New System.Drawing.Size(182, 39)
        Me.BotonBorrar.TabIndex = 19
        Me.BotonBorrar.Text = "Borrar"
        Me.BotonBorrar.UseVisualStyleBackColor = True
        '
        'BotonCreditos3
        '
        Me.BotonCreditos3.Location = New System.Drawing.Point(6, 179)
        Me.BotonCreditos3.Name = "BotonCreditos3"
        Me.BotonCreditos3.Size = New System.Drawing.Size(182, 39)
        Me.BotonCreditos3.TabIndex = 18
        Me.BotonCreditos3.Text = "500"
        Me.BotonCreditos3.UseVisualStyleBackColor = True
        '
        'BotonCreditos2
        '
        Me.BotonCreditos2.Location = New System.Drawing.Point(6, 134)
        Me.BotonCreditos2.Name = "BotonCreditos2"
        Me.BotonCreditos2.Size = New System.Drawing.Size(182, 39)
        Me.BotonCreditos2.TabIndex = 17
        Me.BotonCreditos2.Text = "100"
        Me.BotonCreditos2.UseVisualStyleBackColor = True
        '
        'BotonCreditos1
        '
        Me.BotonCreditos1.Location = New System.Drawing.Point(6, 89)
        Me.BotonCreditos1.Name = "BotonCreditos1"
        Me.BotonCreditos1.Size = New System.Drawing.Size(182, 39)
        Me.BotonCreditos1.TabIndex = 16
        Me.BotonCreditos1.Text = "25"
        Me.BotonCreditos1.UseVisualStyleBackColor = True
        '
        'lblCuenta
        '
        Me.lblCuenta.AutoSize = True
        Me.lblCuenta.Location = New System.Drawing.Point(172, 14)
        Me.lblCuenta.Name = "lblCuenta"
        Me.lblCuenta.Size = New System.Drawing.Size(0, 13)
        Me.lblCuenta.TabIndex = 10
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(-5, 403)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(277, 23)
        Me.ProgressBar1.TabIndex = 12
        '
        'TimerTimeout
        '
        '
        'ProgressLabel
        '
        Me.ProgressLabel.AutoSize = True
        Me.ProgressLabel.Location = New System.Drawing.Point(0, 375)
        Me.ProgressLabel.Name = "ProgressLabel"
        Me.ProgressLabel.Size = New System.Drawing.Size(0, 13)
        Me.ProgressLabel.TabIndex = 13
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 384)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 13)
        Me.Label2.TabIndex = 14
        '
        'TextProgressCredits
        '
        Me.TextProgressCredits.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextProgressCredits.ForeColor = System.Drawing.Color.ForestGreen
        Me.TextProgressCredits.Location = New System.Drawing.Point(-5, 376)
        Me.TextProgressCredits.Name = "TextProgressCredits"
        Me.TextProgressCredits.Size = New System.Drawing.Size(277, 22)
        Me.TextProgressCredits.TabIndex = 15
        Me.TextProgressCredits.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TimerCerrar
        '
        '
        'TimerProgresCreditos
        '
        Me.TimerProgresCreditos.Interval = 1000
        '
        'FormVenta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.ClientSize = New System.Drawing.Size(267, 426)
        Me.ControlBox = False
        Me.Controls.Add(Me.TextProgressCredits)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ProgressLabel)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.lblCuenta)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblPos)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.cmdAcreditar)
        Me.Name = "FormVenta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Acreditar"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdAcreditar As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents lblPos As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BotonBorrar As System.Windows.Forms.Button
    Friend WithEvents BotonCreditos3 As System.Windows.Forms.Button
    Friend WithEvents BotonCreditos2 As System.Windows.Forms.Button
    Friend WithEvents BotonCreditos1 As System.Windows.Forms.Button
    Friend WithEvents txtcrd As System.Windows.Forms.TextBox
    Friend WithEvents lblCuenta As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents TimerTimeout As System.Windows.Forms.Timer
    Friend WithEvents ProgressLabel As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextProgressCredits As System.Windows.Forms.TextBox
    Friend WithEvents TimerCerrar As System.Windows.Forms.Timer
    Friend WithEvents TimerProgresCreditos As System.Windows.Forms.Timer
End Class
