<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAñadir_Elipso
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
        Me.opcion1F = New System.Windows.Forms.RadioButton()
        Me.opcionB = New System.Windows.Forms.RadioButton()
        Me.textNomElip = New System.Windows.Forms.TextBox()
        Me.textachatalocal = New System.Windows.Forms.TextBox()
        Me.textBlocal = New System.Windows.Forms.TextBox()
        Me.textAlocal = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Button_Cancelar = New System.Windows.Forms.Button()
        Me.Button_Guardar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'opcion1F
        '
        Me.opcion1F.AutoSize = True
        Me.opcion1F.BackColor = System.Drawing.Color.Transparent
        Me.opcion1F.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opcion1F.ForeColor = System.Drawing.Color.White
        Me.opcion1F.Location = New System.Drawing.Point(52, 123)
        Me.opcion1F.Name = "opcion1F"
        Me.opcion1F.Size = New System.Drawing.Size(58, 17)
        Me.opcion1F.TabIndex = 6
        Me.opcion1F.TabStop = True
        Me.opcion1F.Text = "1 / f :"
        Me.opcion1F.UseVisualStyleBackColor = False
        '
        'opcionB
        '
        Me.opcionB.AutoSize = True
        Me.opcionB.BackColor = System.Drawing.Color.Transparent
        Me.opcionB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opcionB.ForeColor = System.Drawing.Color.White
        Me.opcionB.Location = New System.Drawing.Point(52, 94)
        Me.opcionB.Name = "opcionB"
        Me.opcionB.Size = New System.Drawing.Size(40, 17)
        Me.opcionB.TabIndex = 4
        Me.opcionB.TabStop = True
        Me.opcionB.Text = "b :"
        Me.opcionB.UseVisualStyleBackColor = False
        '
        'textNomElip
        '
        Me.textNomElip.BackColor = System.Drawing.Color.White
        Me.textNomElip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textNomElip.Location = New System.Drawing.Point(167, 19)
        Me.textNomElip.Name = "textNomElip"
        Me.textNomElip.Size = New System.Drawing.Size(140, 20)
        Me.textNomElip.TabIndex = 1
        Me.textNomElip.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'textachatalocal
        '
        Me.textachatalocal.BackColor = System.Drawing.Color.White
        Me.textachatalocal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textachatalocal.Location = New System.Drawing.Point(167, 123)
        Me.textachatalocal.Name = "textachatalocal"
        Me.textachatalocal.Size = New System.Drawing.Size(140, 20)
        Me.textachatalocal.TabIndex = 7
        Me.textachatalocal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'textBlocal
        '
        Me.textBlocal.BackColor = System.Drawing.Color.White
        Me.textBlocal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBlocal.Location = New System.Drawing.Point(167, 93)
        Me.textBlocal.Name = "textBlocal"
        Me.textBlocal.Size = New System.Drawing.Size(140, 20)
        Me.textBlocal.TabIndex = 5
        Me.textBlocal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'textAlocal
        '
        Me.textAlocal.BackColor = System.Drawing.Color.White
        Me.textAlocal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textAlocal.Location = New System.Drawing.Point(167, 63)
        Me.textAlocal.Name = "textAlocal"
        Me.textAlocal.Size = New System.Drawing.Size(140, 20)
        Me.textAlocal.TabIndex = 3
        Me.textAlocal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.BackColor = System.Drawing.Color.Transparent
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.ForeColor = System.Drawing.Color.White
        Me.Label62.Location = New System.Drawing.Point(67, 66)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(22, 13)
        Me.Label62.TabIndex = 2
        Me.Label62.Text = "a :"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.White
        Me.Label41.Location = New System.Drawing.Point(30, 22)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(117, 13)
        Me.Label41.TabIndex = 0
        Me.Label41.Text = "Nombre Elipsoide : "
        '
        'Button_Cancelar
        '
        Me.Button_Cancelar.Location = New System.Drawing.Point(232, 186)
        Me.Button_Cancelar.Name = "Button_Cancelar"
        Me.Button_Cancelar.Size = New System.Drawing.Size(75, 23)
        Me.Button_Cancelar.TabIndex = 9
        Me.Button_Cancelar.Text = "Cancelar"
        Me.Button_Cancelar.UseVisualStyleBackColor = True
        '
        'Button_Guardar
        '
        Me.Button_Guardar.Location = New System.Drawing.Point(129, 187)
        Me.Button_Guardar.Name = "Button_Guardar"
        Me.Button_Guardar.Size = New System.Drawing.Size(79, 22)
        Me.Button_Guardar.TabIndex = 8
        Me.Button_Guardar.Text = "Guardar"
        Me.Button_Guardar.UseVisualStyleBackColor = True
        '
        'FormAñadir_Elipso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlDark
        Me.ClientSize = New System.Drawing.Size(337, 221)
        Me.Controls.Add(Me.Button_Cancelar)
        Me.Controls.Add(Me.Button_Guardar)
        Me.Controls.Add(Me.opcion1F)
        Me.Controls.Add(Me.opcionB)
        Me.Controls.Add(Me.textNomElip)
        Me.Controls.Add(Me.textachatalocal)
        Me.Controls.Add(Me.textBlocal)
        Me.Controls.Add(Me.textAlocal)
        Me.Controls.Add(Me.Label62)
        Me.Controls.Add(Me.Label41)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FormAñadir_Elipso"
        Me.Text = "     Editor Elipsoides "
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents opcion1F As System.Windows.Forms.RadioButton
    Friend WithEvents opcionB As System.Windows.Forms.RadioButton
    Friend WithEvents textNomElip As System.Windows.Forms.TextBox
    Friend WithEvents textachatalocal As System.Windows.Forms.TextBox
    Friend WithEvents textBlocal As System.Windows.Forms.TextBox
    Friend WithEvents textAlocal As System.Windows.Forms.TextBox
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Button_Cancelar As System.Windows.Forms.Button
    Friend WithEvents Button_Guardar As System.Windows.Forms.Button
End Class
