<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Idioma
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
        Me.Button_Aceptar = New System.Windows.Forms.Button
        Me.Button_Cancelar = New System.Windows.Forms.Button
        Me.opcion1 = New System.Windows.Forms.RadioButton
        Me.opcion2 = New System.Windows.Forms.RadioButton
        Me.opcion3 = New System.Windows.Forms.RadioButton
        Me.opcion4 = New System.Windows.Forms.RadioButton
        Me.opcion5 = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'Button_Aceptar
        '
        Me.Button_Aceptar.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button_Aceptar.Location = New System.Drawing.Point(85, 192)
        Me.Button_Aceptar.Name = "Button_Aceptar"
        Me.Button_Aceptar.Size = New System.Drawing.Size(79, 22)
        Me.Button_Aceptar.TabIndex = 5
        Me.Button_Aceptar.Text = "Aceptar"
        Me.Button_Aceptar.UseVisualStyleBackColor = True
        '
        'Button_Cancelar
        '
        Me.Button_Cancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Cancelar.Location = New System.Drawing.Point(170, 192)
        Me.Button_Cancelar.Name = "Button_Cancelar"
        Me.Button_Cancelar.Size = New System.Drawing.Size(79, 22)
        Me.Button_Cancelar.TabIndex = 6
        Me.Button_Cancelar.Text = "Cancelar"
        Me.Button_Cancelar.UseVisualStyleBackColor = True
        '
        'opcion1
        '
        Me.opcion1.AutoSize = True
        Me.opcion1.Location = New System.Drawing.Point(55, 30)
        Me.opcion1.Name = "opcion1"
        Me.opcion1.Size = New System.Drawing.Size(63, 17)
        Me.opcion1.TabIndex = 0
        Me.opcion1.TabStop = True
        Me.opcion1.Text = "Español"
        Me.opcion1.UseVisualStyleBackColor = True
        '
        'opcion2
        '
        Me.opcion2.AutoSize = True
        Me.opcion2.Location = New System.Drawing.Point(55, 60)
        Me.opcion2.Name = "opcion2"
        Me.opcion2.Size = New System.Drawing.Size(53, 17)
        Me.opcion2.TabIndex = 1
        Me.opcion2.TabStop = True
        Me.opcion2.Text = "Ingles"
        Me.opcion2.UseVisualStyleBackColor = True
        '
        'opcion3
        '
        Me.opcion3.AutoSize = True
        Me.opcion3.Location = New System.Drawing.Point(55, 90)
        Me.opcion3.Name = "opcion3"
        Me.opcion3.Size = New System.Drawing.Size(37, 17)
        Me.opcion3.TabIndex = 2
        Me.opcion3.TabStop = True
        Me.opcion3.Text = "----"
        Me.opcion3.UseVisualStyleBackColor = True
        '
        'opcion4
        '
        Me.opcion4.AutoSize = True
        Me.opcion4.Location = New System.Drawing.Point(55, 120)
        Me.opcion4.Name = "opcion4"
        Me.opcion4.Size = New System.Drawing.Size(37, 17)
        Me.opcion4.TabIndex = 3
        Me.opcion4.TabStop = True
        Me.opcion4.Text = "----"
        Me.opcion4.UseVisualStyleBackColor = True
        '
        'opcion5
        '
        Me.opcion5.AutoSize = True
        Me.opcion5.Location = New System.Drawing.Point(55, 150)
        Me.opcion5.Name = "opcion5"
        Me.opcion5.Size = New System.Drawing.Size(37, 17)
        Me.opcion5.TabIndex = 4
        Me.opcion5.TabStop = True
        Me.opcion5.Text = "----"
        Me.opcion5.UseVisualStyleBackColor = True
        '
        'Form_Idioma
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(261, 226)
        Me.Controls.Add(Me.opcion5)
        Me.Controls.Add(Me.opcion4)
        Me.Controls.Add(Me.opcion3)
        Me.Controls.Add(Me.opcion2)
        Me.Controls.Add(Me.opcion1)
        Me.Controls.Add(Me.Button_Cancelar)
        Me.Controls.Add(Me.Button_Aceptar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Idioma"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "    Idioma"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button_Aceptar As System.Windows.Forms.Button
    Friend WithEvents Button_Cancelar As System.Windows.Forms.Button
    Friend WithEvents opcion1 As System.Windows.Forms.RadioButton
    Friend WithEvents opcion2 As System.Windows.Forms.RadioButton
    Friend WithEvents opcion3 As System.Windows.Forms.RadioButton
    Friend WithEvents opcion4 As System.Windows.Forms.RadioButton
    Friend WithEvents opcion5 As System.Windows.Forms.RadioButton
End Class
