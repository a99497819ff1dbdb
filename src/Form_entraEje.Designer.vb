<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_entraEje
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
        Me.txtX1 = New System.Windows.Forms.TextBox()
        Me.txtY1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFicheroEje = New System.Windows.Forms.TextBox()
        Me.labNombre = New System.Windows.Forms.Label()
        Me.eligeEje = New System.Windows.Forms.Button()
        Me.lab2 = New System.Windows.Forms.Label()
        Me.lab3 = New System.Windows.Forms.Label()
        Me.txty2 = New System.Windows.Forms.TextBox()
        Me.txtX2 = New System.Windows.Forms.TextBox()
        Me.Button_Cancelar = New System.Windows.Forms.Button()
        Me.Button_Aceptar = New System.Windows.Forms.Button()
        Me.dialogoEje = New System.Windows.Forms.SaveFileDialog()
        Me.SuspendLayout()
        '
        'txtX1
        '
        Me.txtX1.Location = New System.Drawing.Point(79, 75)
        Me.txtX1.MaxLength = 11
        Me.txtX1.Name = "txtX1"
        Me.txtX1.Size = New System.Drawing.Size(78, 20)
        Me.txtX1.TabIndex = 0
        '
        'txtY1
        '
        Me.txtY1.Location = New System.Drawing.Point(177, 75)
        Me.txtY1.MaxLength = 11
        Me.txtY1.Name = "txtY1"
        Me.txtY1.Size = New System.Drawing.Size(78, 20)
        Me.txtY1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(114, 59)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(14, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "X"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(208, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(14, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Y"
        '
        'txtFicheroEje
        '
        Me.txtFicheroEje.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFicheroEje.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFicheroEje.ForeColor = System.Drawing.Color.Blue
        Me.txtFicheroEje.Location = New System.Drawing.Point(79, 19)
        Me.txtFicheroEje.Name = "txtFicheroEje"
        Me.txtFicheroEje.ReadOnly = True
        Me.txtFicheroEje.Size = New System.Drawing.Size(340, 20)
        Me.txtFicheroEje.TabIndex = 5
        '
        'labNombre
        '
        Me.labNombre.AutoSize = True
        Me.labNombre.ForeColor = System.Drawing.Color.Black
        Me.labNombre.Location = New System.Drawing.Point(12, 22)
        Me.labNombre.Name = "labNombre"
        Me.labNombre.Size = New System.Drawing.Size(50, 13)
        Me.labNombre.TabIndex = 4
        Me.labNombre.Text = "Nombre :"
        '
        'eligeEje
        '
        Me.eligeEje.BackColor = System.Drawing.Color.Transparent
        Me.eligeEje.BackgroundImage = Global.Colocación_Bloques_1.My.Resources.Resources.carpeta_OK_OEM
        Me.eligeEje.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.eligeEje.Cursor = System.Windows.Forms.Cursors.Hand
        Me.eligeEje.FlatAppearance.BorderSize = 0
        Me.eligeEje.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.eligeEje.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.eligeEje.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.eligeEje.Location = New System.Drawing.Point(426, 19)
        Me.eligeEje.Margin = New System.Windows.Forms.Padding(4)
        Me.eligeEje.Name = "eligeEje"
        Me.eligeEje.Size = New System.Drawing.Size(20, 20)
        Me.eligeEje.TabIndex = 6
        Me.eligeEje.TabStop = False
        Me.eligeEje.UseVisualStyleBackColor = False
        '
        'lab2
        '
        Me.lab2.AutoSize = True
        Me.lab2.Location = New System.Drawing.Point(12, 78)
        Me.lab2.Name = "lab2"
        Me.lab2.Size = New System.Drawing.Size(51, 13)
        Me.lab2.TabIndex = 7
        Me.lab2.Text = "vertice 1:"
        '
        'lab3
        '
        Me.lab3.AutoSize = True
        Me.lab3.Location = New System.Drawing.Point(12, 104)
        Me.lab3.Name = "lab3"
        Me.lab3.Size = New System.Drawing.Size(51, 13)
        Me.lab3.TabIndex = 10
        Me.lab3.Text = "vertice 2:"
        '
        'txty2
        '
        Me.txty2.Location = New System.Drawing.Point(177, 101)
        Me.txty2.MaxLength = 11
        Me.txty2.Name = "txty2"
        Me.txty2.Size = New System.Drawing.Size(78, 20)
        Me.txty2.TabIndex = 9
        '
        'txtX2
        '
        Me.txtX2.Location = New System.Drawing.Point(79, 101)
        Me.txtX2.MaxLength = 11
        Me.txtX2.Name = "txtX2"
        Me.txtX2.Size = New System.Drawing.Size(78, 20)
        Me.txtX2.TabIndex = 8
        '
        'Button_Cancelar
        '
        Me.Button_Cancelar.Location = New System.Drawing.Point(371, 98)
        Me.Button_Cancelar.Name = "Button_Cancelar"
        Me.Button_Cancelar.Size = New System.Drawing.Size(75, 23)
        Me.Button_Cancelar.TabIndex = 12
        Me.Button_Cancelar.Text = "Cancelar"
        Me.Button_Cancelar.UseVisualStyleBackColor = True
        '
        'Button_Aceptar
        '
        Me.Button_Aceptar.Location = New System.Drawing.Point(286, 98)
        Me.Button_Aceptar.Name = "Button_Aceptar"
        Me.Button_Aceptar.Size = New System.Drawing.Size(79, 22)
        Me.Button_Aceptar.TabIndex = 11
        Me.Button_Aceptar.Text = "Aceptar"
        Me.Button_Aceptar.UseVisualStyleBackColor = True
        '
        'Form_entraEje
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(458, 134)
        Me.Controls.Add(Me.Button_Cancelar)
        Me.Controls.Add(Me.Button_Aceptar)
        Me.Controls.Add(Me.lab3)
        Me.Controls.Add(Me.txty2)
        Me.Controls.Add(Me.txtX2)
        Me.Controls.Add(Me.lab2)
        Me.Controls.Add(Me.txtFicheroEje)
        Me.Controls.Add(Me.labNombre)
        Me.Controls.Add(Me.eligeEje)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtY1)
        Me.Controls.Add(Me.txtX1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Form_entraEje"
        Me.Text = "Generar Eje"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtX1 As System.Windows.Forms.TextBox
    Friend WithEvents txtY1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFicheroEje As System.Windows.Forms.TextBox
    Friend WithEvents labNombre As System.Windows.Forms.Label
    Friend WithEvents eligeEje As System.Windows.Forms.Button
    Friend WithEvents lab2 As System.Windows.Forms.Label
    Friend WithEvents lab3 As System.Windows.Forms.Label
    Friend WithEvents txty2 As System.Windows.Forms.TextBox
    Friend WithEvents txtX2 As System.Windows.Forms.TextBox
    Friend WithEvents Button_Cancelar As System.Windows.Forms.Button
    Friend WithEvents Button_Aceptar As System.Windows.Forms.Button
    Friend WithEvents dialogoEje As System.Windows.Forms.SaveFileDialog
End Class
