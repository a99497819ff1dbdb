<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_configReferencias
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
        Me.txtCotaFondo = New System.Windows.Forms.TextBox()
        Me.labCotaFondo = New System.Windows.Forms.Label()
        Me.labVerticeReferencia = New System.Windows.Forms.Label()
        Me.comboVreferencia = New System.Windows.Forms.ComboBox()
        Me.txtPKdestino = New System.Windows.Forms.TextBox()
        Me.labPkDestino = New System.Windows.Forms.Label()
        Me.checkSentido = New System.Windows.Forms.CheckBox()
        Me.Button_Cancelar = New System.Windows.Forms.Button()
        Me.Button_Aceptar = New System.Windows.Forms.Button()
        Me.grupFondoMarino = New System.Windows.Forms.GroupBox()
        Me.txtToleranciaFondo = New System.Windows.Forms.TextBox()
        Me.labToleranciaFondo = New System.Windows.Forms.Label()
        Me.grupToleranciaPkReferencia = New System.Windows.Forms.GroupBox()
        Me.txtToleranciaPk = New System.Windows.Forms.TextBox()
        Me.labToleranciaPkReferencia = New System.Windows.Forms.Label()
        Me.grupFondoMarino.SuspendLayout()
        Me.grupToleranciaPkReferencia.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtCotaFondo
        '
        Me.txtCotaFondo.Location = New System.Drawing.Point(181, 25)
        Me.txtCotaFondo.Name = "txtCotaFondo"
        Me.txtCotaFondo.Size = New System.Drawing.Size(86, 20)
        Me.txtCotaFondo.TabIndex = 3
        '
        'labCotaFondo
        '
        Me.labCotaFondo.AutoSize = True
        Me.labCotaFondo.Location = New System.Drawing.Point(59, 28)
        Me.labCotaFondo.Name = "labCotaFondo"
        Me.labCotaFondo.Size = New System.Drawing.Size(116, 13)
        Me.labCotaFondo.TabIndex = 2
        Me.labCotaFondo.Text = "Cota fondo marino (m) :"
        '
        'labVerticeReferencia
        '
        Me.labVerticeReferencia.AutoSize = True
        Me.labVerticeReferencia.Location = New System.Drawing.Point(64, 35)
        Me.labVerticeReferencia.Name = "labVerticeReferencia"
        Me.labVerticeReferencia.Size = New System.Drawing.Size(111, 13)
        Me.labVerticeReferencia.TabIndex = 4
        Me.labVerticeReferencia.Text = "Vértice de referencia :"
        '
        'comboVreferencia
        '
        Me.comboVreferencia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboVreferencia.FormattingEnabled = True
        Me.comboVreferencia.Location = New System.Drawing.Point(181, 32)
        Me.comboVreferencia.Name = "comboVreferencia"
        Me.comboVreferencia.Size = New System.Drawing.Size(62, 21)
        Me.comboVreferencia.TabIndex = 8
        '
        'txtPKdestino
        '
        Me.txtPKdestino.Location = New System.Drawing.Point(181, 63)
        Me.txtPKdestino.Name = "txtPKdestino"
        Me.txtPKdestino.Size = New System.Drawing.Size(86, 20)
        Me.txtPKdestino.TabIndex = 10
        '
        'labPkDestino
        '
        Me.labPkDestino.AutoSize = True
        Me.labPkDestino.Location = New System.Drawing.Point(10, 63)
        Me.labPkDestino.Name = "labPkDestino"
        Me.labPkDestino.Size = New System.Drawing.Size(165, 13)
        Me.labPkDestino.TabIndex = 9
        Me.labPkDestino.Text = "Pk destino vértice referencia (m) :"
        '
        'checkSentido
        '
        Me.checkSentido.AutoSize = True
        Me.checkSentido.Location = New System.Drawing.Point(13, 134)
        Me.checkSentido.Name = "checkSentido"
        Me.checkSentido.Size = New System.Drawing.Size(190, 17)
        Me.checkSentido.TabIndex = 11
        Me.checkSentido.Text = "Sentido contrario al  avance de Pk"
        Me.checkSentido.UseVisualStyleBackColor = True
        '
        'Button_Cancelar
        '
        Me.Button_Cancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Cancelar.Location = New System.Drawing.Point(223, 312)
        Me.Button_Cancelar.Name = "Button_Cancelar"
        Me.Button_Cancelar.Size = New System.Drawing.Size(79, 22)
        Me.Button_Cancelar.TabIndex = 31
        Me.Button_Cancelar.Text = "Cancelar"
        Me.Button_Cancelar.UseVisualStyleBackColor = True
        '
        'Button_Aceptar
        '
        Me.Button_Aceptar.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button_Aceptar.Location = New System.Drawing.Point(125, 312)
        Me.Button_Aceptar.Name = "Button_Aceptar"
        Me.Button_Aceptar.Size = New System.Drawing.Size(79, 22)
        Me.Button_Aceptar.TabIndex = 30
        Me.Button_Aceptar.Text = "Aceptar"
        Me.Button_Aceptar.UseVisualStyleBackColor = True
        '
        'grupFondoMarino
        '
        Me.grupFondoMarino.Controls.Add(Me.txtToleranciaFondo)
        Me.grupFondoMarino.Controls.Add(Me.labToleranciaFondo)
        Me.grupFondoMarino.Controls.Add(Me.txtCotaFondo)
        Me.grupFondoMarino.Controls.Add(Me.labCotaFondo)
        Me.grupFondoMarino.Location = New System.Drawing.Point(12, 22)
        Me.grupFondoMarino.Name = "grupFondoMarino"
        Me.grupFondoMarino.Size = New System.Drawing.Size(291, 95)
        Me.grupFondoMarino.TabIndex = 32
        Me.grupFondoMarino.TabStop = False
        Me.grupFondoMarino.Text = "Fondo Marino: "
        '
        'txtToleranciaFondo
        '
        Me.txtToleranciaFondo.Location = New System.Drawing.Point(181, 57)
        Me.txtToleranciaFondo.Name = "txtToleranciaFondo"
        Me.txtToleranciaFondo.Size = New System.Drawing.Size(86, 20)
        Me.txtToleranciaFondo.TabIndex = 5
        '
        'labToleranciaFondo
        '
        Me.labToleranciaFondo.AutoSize = True
        Me.labToleranciaFondo.Location = New System.Drawing.Point(27, 57)
        Me.labToleranciaFondo.Name = "labToleranciaFondo"
        Me.labToleranciaFondo.Size = New System.Drawing.Size(148, 13)
        Me.labToleranciaFondo.TabIndex = 4
        Me.labToleranciaFondo.Text = "Tolerancia Fondo Marino (m) :"
        '
        'grupToleranciaPkReferencia
        '
        Me.grupToleranciaPkReferencia.Controls.Add(Me.txtToleranciaPk)
        Me.grupToleranciaPkReferencia.Controls.Add(Me.labToleranciaPkReferencia)
        Me.grupToleranciaPkReferencia.Controls.Add(Me.comboVreferencia)
        Me.grupToleranciaPkReferencia.Controls.Add(Me.labVerticeReferencia)
        Me.grupToleranciaPkReferencia.Controls.Add(Me.labPkDestino)
        Me.grupToleranciaPkReferencia.Controls.Add(Me.txtPKdestino)
        Me.grupToleranciaPkReferencia.Controls.Add(Me.checkSentido)
        Me.grupToleranciaPkReferencia.Location = New System.Drawing.Point(12, 133)
        Me.grupToleranciaPkReferencia.Name = "grupToleranciaPkReferencia"
        Me.grupToleranciaPkReferencia.Size = New System.Drawing.Size(291, 171)
        Me.grupToleranciaPkReferencia.TabIndex = 33
        Me.grupToleranciaPkReferencia.TabStop = False
        Me.grupToleranciaPkReferencia.Text = "PK de Referencia: "
        '
        'txtToleranciaPk
        '
        Me.txtToleranciaPk.Location = New System.Drawing.Point(181, 96)
        Me.txtToleranciaPk.Name = "txtToleranciaPk"
        Me.txtToleranciaPk.Size = New System.Drawing.Size(86, 20)
        Me.txtToleranciaPk.TabIndex = 13
        '
        'labToleranciaPkReferencia
        '
        Me.labToleranciaPkReferencia.AutoSize = True
        Me.labToleranciaPkReferencia.Location = New System.Drawing.Point(9, 96)
        Me.labToleranciaPkReferencia.Name = "labToleranciaPkReferencia"
        Me.labToleranciaPkReferencia.Size = New System.Drawing.Size(166, 13)
        Me.labToleranciaPkReferencia.TabIndex = 12
        Me.labToleranciaPkReferencia.Text = "Tolerancia Pk de Referencia (m) :"
        '
        'Form_configReferencias
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(317, 345)
        Me.Controls.Add(Me.grupToleranciaPkReferencia)
        Me.Controls.Add(Me.grupFondoMarino)
        Me.Controls.Add(Me.Button_Cancelar)
        Me.Controls.Add(Me.Button_Aceptar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_configReferencias"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Referencias"
        Me.grupFondoMarino.ResumeLayout(False)
        Me.grupFondoMarino.PerformLayout()
        Me.grupToleranciaPkReferencia.ResumeLayout(False)
        Me.grupToleranciaPkReferencia.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtCotaFondo As System.Windows.Forms.TextBox
    Friend WithEvents labCotaFondo As System.Windows.Forms.Label
    Friend WithEvents labVerticeReferencia As System.Windows.Forms.Label
    Friend WithEvents comboVreferencia As System.Windows.Forms.ComboBox
    Friend WithEvents txtPKdestino As System.Windows.Forms.TextBox
    Friend WithEvents labPkDestino As System.Windows.Forms.Label
    Friend WithEvents checkSentido As System.Windows.Forms.CheckBox
    Friend WithEvents Button_Cancelar As System.Windows.Forms.Button
    Friend WithEvents Button_Aceptar As System.Windows.Forms.Button
    Friend WithEvents grupFondoMarino As System.Windows.Forms.GroupBox
    Friend WithEvents txtToleranciaFondo As System.Windows.Forms.TextBox
    Friend WithEvents labToleranciaFondo As System.Windows.Forms.Label
    Friend WithEvents grupToleranciaPkReferencia As System.Windows.Forms.GroupBox
    Friend WithEvents txtToleranciaPk As System.Windows.Forms.TextBox
    Friend WithEvents labToleranciaPkReferencia As System.Windows.Forms.Label
End Class
