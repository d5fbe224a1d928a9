<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPropiedades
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
        Me.lstPropiedades = New System.Windows.Forms.ListBox()
        Me.cmdCerrar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lstPropiedades
        '
        Me.lstPropiedades.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.lstPropiedades.Location = New System.Drawing.Point(12, 12)
        Me.lstPropiedades.Name = "lstPropiedades"
        Me.lstPropiedades.Size = New System.Drawing.Size(360, 180)
        Me.lstPropiedades.TabIndex = 0
        '
        'cmdCerrar
        '
        Me.cmdCerrar.Location = New System.Drawing.Point(282, 200)
        Me.cmdCerrar.Name = "cmdCerrar"
        Me.cmdCerrar.Size = New System.Drawing.Size(90, 28)
        Me.cmdCerrar.TabIndex = 1
        Me.cmdCerrar.Text = "Cerrar"
        Me.cmdCerrar.UseVisualStyleBackColor = True
        '
        'FormPropiedades
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 240)
        Me.Controls.Add(Me.lstPropiedades)
        Me.Controls.Add(Me.cmdCerrar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FormPropiedades"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Propiedades"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lstPropiedades As System.Windows.Forms.ListBox
    Friend WithEvents cmdCerrar As System.Windows.Forms.Button
End Class
