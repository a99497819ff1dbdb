<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMsgBox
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
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.texto = New System.Windows.Forms.Label()
        Me.boton3 = New System.Windows.Forms.Button()
        Me.boton1 = New System.Windows.Forms.Button()
        Me.boton2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel2.Location = New System.Drawing.Point(316, 2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(18, 15)
        Me.Panel2.TabIndex = 88
        '
        'texto
        '
        Me.texto.AutoSize = True
        Me.texto.BackColor = System.Drawing.Color.Transparent
        Me.texto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.texto.ForeColor = System.Drawing.Color.Black
        Me.texto.Location = New System.Drawing.Point(28, 29)
        Me.texto.Name = "texto"
        Me.texto.Size = New System.Drawing.Size(277, 13)
        Me.texto.TabIndex = 87
        Me.texto.Text = "123456789012345678901234567890123456789012345"
        Me.texto.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'boton3
        '
        Me.boton3.Location = New System.Drawing.Point(34, 98)
        Me.boton3.Name = "boton3"
        Me.boton3.Size = New System.Drawing.Size(75, 23)
        Me.boton3.TabIndex = 89
        Me.boton3.Text = "Guardar"
        Me.boton3.UseVisualStyleBackColor = True
        '
        'boton1
        '
        Me.boton1.Location = New System.Drawing.Point(149, 98)
        Me.boton1.Name = "boton1"
        Me.boton1.Size = New System.Drawing.Size(75, 23)
        Me.boton1.TabIndex = 90
        Me.boton1.Text = "Guardar"
        Me.boton1.UseVisualStyleBackColor = True
        '
        'boton2
        '
        Me.boton2.Location = New System.Drawing.Point(275, 98)
        Me.boton2.Name = "boton2"
        Me.boton2.Size = New System.Drawing.Size(75, 23)
        Me.boton2.TabIndex = 91
        Me.boton2.Text = "Guardar"
        Me.boton2.UseVisualStyleBackColor = True
        '
        'FormMsgBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(371, 133)
        Me.ControlBox = False
        Me.Controls.Add(Me.boton2)
        Me.Controls.Add(Me.boton1)
        Me.Controls.Add(Me.boton3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.texto)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MinimumSize = New System.Drawing.Size(336, 130)
        Me.Name = "FormMsgBox"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "--"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents texto As System.Windows.Forms.Label
    Friend WithEvents boton3 As System.Windows.Forms.Button
    Friend WithEvents boton1 As System.Windows.Forms.Button
    Friend WithEvents boton2 As System.Windows.Forms.Button
End Class
