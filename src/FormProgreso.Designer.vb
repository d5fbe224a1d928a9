<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormProgreso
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BarraProgreso1 = New System.Windows.Forms.ProgressBar()
        Me.BarraProgreso2 = New System.Windows.Forms.ProgressBar()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Label1"
        '
        'BarraProgreso1
        '
        Me.BarraProgreso1.AccessibleDescription = " bgComprobarConectadas.RunWorkerAsync()"
        Me.BarraProgreso1.Location = New System.Drawing.Point(12, 28)
        Me.BarraProgreso1.Name = "BarraProgreso1"
        Me.BarraProgreso1.Size = New System.Drawing.Size(260, 23)
        Me.BarraProgreso1.TabIndex = 1
        '
        'BarraProgreso2
        '
        Me.BarraProgreso2.AccessibleDescription = " bgComprobarConectadas.RunWorkerAsync()"
        Me.BarraProgreso2.Location = New System.Drawing.Point(12, 87)
        Me.BarraProgreso2.Name = "BarraProgreso2"
        Me.BarraProgreso2.Size = New System.Drawing.Size(260, 23)
        Me.BarraProgreso2.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Label2"
        '
        'FormProgreso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 262)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.BarraProgreso2)
        Me.Controls.Add(Me.BarraProgreso1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "FormProgreso"
        Me.Text = "Form1"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BarraProgreso1 As System.Windows.Forms.ProgressBar
    Friend WithEvents BarraProgreso2 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
