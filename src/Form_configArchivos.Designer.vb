<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_configArchivos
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
        Me.grup2 = New System.Windows.Forms.GroupBox()
        Me.generarFichEje = New System.Windows.Forms.Button()
        Me.eliminaFichEje = New System.Windows.Forms.Button()
        Me.txtFicheroEje = New System.Windows.Forms.TextBox()
        Me.lab3 = New System.Windows.Forms.Label()
        Me.eligeEje = New System.Windows.Forms.Button()
        Me.grup1 = New System.Windows.Forms.GroupBox()
        Me.eliminaFichFondo2 = New System.Windows.Forms.Button()
        Me.eliminaFichFondo1 = New System.Windows.Forms.Button()
        Me.txtFondo2 = New System.Windows.Forms.TextBox()
        Me.txtFondo1 = New System.Windows.Forms.TextBox()
        Me.lab2 = New System.Windows.Forms.Label()
        Me.lab1 = New System.Windows.Forms.Label()
        Me.eligeFondo2 = New System.Windows.Forms.Button()
        Me.eligeFondo1 = New System.Windows.Forms.Button()
        Me.grup3 = New System.Windows.Forms.GroupBox()
        Me.txtFicheroLog = New System.Windows.Forms.TextBox()
        Me.lab4 = New System.Windows.Forms.Label()
        Me.eligeFicheroLog = New System.Windows.Forms.Button()
        Me.CheckReproducirLog = New System.Windows.Forms.CheckBox()
        Me.Button_Aceptar = New System.Windows.Forms.Button()
        Me.Labproceso = New System.Windows.Forms.Label()
        Me.dialogoDXF_1 = New System.Windows.Forms.OpenFileDialog()
        Me.dialogoDXF_2 = New System.Windows.Forms.OpenFileDialog()
        Me.dialogoEje = New System.Windows.Forms.OpenFileDialog()
        Me.dialogoReproductor = New System.Windows.Forms.OpenFileDialog()
        Me.grup4 = New System.Windows.Forms.GroupBox()
        Me.eliminaFichCajonFondeado = New System.Windows.Forms.Button()
        Me.txtFicheroCajonFondeado = New System.Windows.Forms.TextBox()
        Me.lab5 = New System.Windows.Forms.Label()
        Me.eligeCajonFondeado = New System.Windows.Forms.Button()
        Me.dialogoCajonFondeado = New System.Windows.Forms.OpenFileDialog()
        Me.grup2.SuspendLayout()
        Me.grup1.SuspendLayout()
        Me.grup3.SuspendLayout()
        Me.grup4.SuspendLayout()
        Me.SuspendLayout()
        '
        'grup2
        '
        Me.grup2.Controls.Add(Me.generarFichEje)
        Me.grup2.Controls.Add(Me.eliminaFichEje)
        Me.grup2.Controls.Add(Me.txtFicheroEje)
        Me.grup2.Controls.Add(Me.lab3)
        Me.grup2.Controls.Add(Me.eligeEje)
        Me.grup2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grup2.ForeColor = System.Drawing.Color.Black
        Me.grup2.Location = New System.Drawing.Point(12, 107)
        Me.grup2.Name = "grup2"
        Me.grup2.Size = New System.Drawing.Size(520, 59)
        Me.grup2.TabIndex = 1
        Me.grup2.TabStop = False
        Me.grup2.Text = " Eje: "
        '
        'generarFichEje
        '
        Me.generarFichEje.BackColor = System.Drawing.Color.Transparent
        Me.generarFichEje.BackgroundImage = My.Resources.Resources.medir_OEM
        Me.generarFichEje.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.generarFichEje.Cursor = System.Windows.Forms.Cursors.Hand
        Me.generarFichEje.FlatAppearance.BorderSize = 0
        Me.generarFichEje.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.generarFichEje.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.generarFichEje.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.generarFichEje.Location = New System.Drawing.Point(490, 27)
        Me.generarFichEje.Margin = New System.Windows.Forms.Padding(4)
        Me.generarFichEje.Name = "generarFichEje"
        Me.generarFichEje.Size = New System.Drawing.Size(20, 20)
        Me.generarFichEje.TabIndex = 4
        Me.generarFichEje.TabStop = False
        Me.generarFichEje.UseVisualStyleBackColor = False
        '
        'eliminaFichEje
        '
        Me.eliminaFichEje.BackColor = System.Drawing.Color.Transparent
        Me.eliminaFichEje.BackgroundImage = My.Resources.Resources.editor_creu_OEM
        Me.eliminaFichEje.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.eliminaFichEje.Cursor = System.Windows.Forms.Cursors.Hand
        Me.eliminaFichEje.FlatAppearance.BorderSize = 0
        Me.eliminaFichEje.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.eliminaFichEje.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.eliminaFichEje.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.eliminaFichEje.Location = New System.Drawing.Point(464, 28)
        Me.eliminaFichEje.Margin = New System.Windows.Forms.Padding(4)
        Me.eliminaFichEje.Name = "eliminaFichEje"
        Me.eliminaFichEje.Size = New System.Drawing.Size(20, 20)
        Me.eliminaFichEje.TabIndex = 3
        Me.eliminaFichEje.TabStop = False
        Me.eliminaFichEje.UseVisualStyleBackColor = False
        '
        'txtFicheroEje
        '
        Me.txtFicheroEje.BackColor = System.Drawing.Color.White
        Me.txtFicheroEje.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFicheroEje.ForeColor = System.Drawing.Color.Black
        Me.txtFicheroEje.Location = New System.Drawing.Point(91, 28)
        Me.txtFicheroEje.Name = "txtFicheroEje"
        Me.txtFicheroEje.ReadOnly = True
        Me.txtFicheroEje.Size = New System.Drawing.Size(340, 20)
        Me.txtFicheroEje.TabIndex = 1
        '
        'lab3
        '
        Me.lab3.AutoSize = True
        Me.lab3.ForeColor = System.Drawing.Color.Black
        Me.lab3.Location = New System.Drawing.Point(24, 31)
        Me.lab3.Name = "lab3"
        Me.lab3.Size = New System.Drawing.Size(50, 13)
        Me.lab3.TabIndex = 0
        Me.lab3.Text = "Nombre :"
        '
        'eligeEje
        '
        Me.eligeEje.BackColor = System.Drawing.Color.Transparent
        Me.eligeEje.BackgroundImage = My.Resources.Resources.carpeta_OK_OEM
        Me.eligeEje.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.eligeEje.Cursor = System.Windows.Forms.Cursors.Hand
        Me.eligeEje.FlatAppearance.BorderSize = 0
        Me.eligeEje.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.eligeEje.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.eligeEje.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.eligeEje.Location = New System.Drawing.Point(438, 28)
        Me.eligeEje.Margin = New System.Windows.Forms.Padding(4)
        Me.eligeEje.Name = "eligeEje"
        Me.eligeEje.Size = New System.Drawing.Size(20, 20)
        Me.eligeEje.TabIndex = 2
        Me.eligeEje.TabStop = False
        Me.eligeEje.UseVisualStyleBackColor = False
        '
        'grup1
        '
        Me.grup1.Controls.Add(Me.eliminaFichFondo2)
        Me.grup1.Controls.Add(Me.eliminaFichFondo1)
        Me.grup1.Controls.Add(Me.txtFondo2)
        Me.grup1.Controls.Add(Me.txtFondo1)
        Me.grup1.Controls.Add(Me.lab2)
        Me.grup1.Controls.Add(Me.lab1)
        Me.grup1.Controls.Add(Me.eligeFondo2)
        Me.grup1.Controls.Add(Me.eligeFondo1)
        Me.grup1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grup1.ForeColor = System.Drawing.Color.Black
        Me.grup1.Location = New System.Drawing.Point(12, 12)
        Me.grup1.Name = "grup1"
        Me.grup1.Size = New System.Drawing.Size(520, 89)
        Me.grup1.TabIndex = 0
        Me.grup1.TabStop = False
        Me.grup1.Text = " Fondos DXF:  "
        '
        'eliminaFichFondo2
        '
        Me.eliminaFichFondo2.BackColor = System.Drawing.Color.Transparent
        Me.eliminaFichFondo2.BackgroundImage = My.Resources.Resources.editor_creu_OEM
        Me.eliminaFichFondo2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.eliminaFichFondo2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.eliminaFichFondo2.FlatAppearance.BorderSize = 0
        Me.eliminaFichFondo2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.eliminaFichFondo2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.eliminaFichFondo2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.eliminaFichFondo2.Location = New System.Drawing.Point(464, 58)
        Me.eliminaFichFondo2.Margin = New System.Windows.Forms.Padding(4)
        Me.eliminaFichFondo2.Name = "eliminaFichFondo2"
        Me.eliminaFichFondo2.Size = New System.Drawing.Size(20, 20)
        Me.eliminaFichFondo2.TabIndex = 7
        Me.eliminaFichFondo2.TabStop = False
        Me.eliminaFichFondo2.UseVisualStyleBackColor = False
        '
        'eliminaFichFondo1
        '
        Me.eliminaFichFondo1.BackColor = System.Drawing.Color.Transparent
        Me.eliminaFichFondo1.BackgroundImage = My.Resources.Resources.editor_creu_OEM
        Me.eliminaFichFondo1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.eliminaFichFondo1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.eliminaFichFondo1.FlatAppearance.BorderSize = 0
        Me.eliminaFichFondo1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.eliminaFichFondo1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.eliminaFichFondo1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.eliminaFichFondo1.Location = New System.Drawing.Point(464, 30)
        Me.eliminaFichFondo1.Margin = New System.Windows.Forms.Padding(4)
        Me.eliminaFichFondo1.Name = "eliminaFichFondo1"
        Me.eliminaFichFondo1.Size = New System.Drawing.Size(20, 20)
        Me.eliminaFichFondo1.TabIndex = 3
        Me.eliminaFichFondo1.TabStop = False
        Me.eliminaFichFondo1.UseVisualStyleBackColor = False
        '
        'txtFondo2
        '
        Me.txtFondo2.BackColor = System.Drawing.Color.White
        Me.txtFondo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFondo2.ForeColor = System.Drawing.Color.Black
        Me.txtFondo2.Location = New System.Drawing.Point(91, 59)
        Me.txtFondo2.Name = "txtFondo2"
        Me.txtFondo2.ReadOnly = True
        Me.txtFondo2.Size = New System.Drawing.Size(340, 20)
        Me.txtFondo2.TabIndex = 5
        '
        'txtFondo1
        '
        Me.txtFondo1.BackColor = System.Drawing.Color.White
        Me.txtFondo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFondo1.ForeColor = System.Drawing.Color.Black
        Me.txtFondo1.Location = New System.Drawing.Point(91, 29)
        Me.txtFondo1.Name = "txtFondo1"
        Me.txtFondo1.ReadOnly = True
        Me.txtFondo1.Size = New System.Drawing.Size(340, 20)
        Me.txtFondo1.TabIndex = 1
        '
        'lab2
        '
        Me.lab2.AutoSize = True
        Me.lab2.ForeColor = System.Drawing.Color.Black
        Me.lab2.Location = New System.Drawing.Point(24, 62)
        Me.lab2.Name = "lab2"
        Me.lab2.Size = New System.Drawing.Size(52, 13)
        Me.lab2.TabIndex = 4
        Me.lab2.Text = "Fondo 2 :"
        '
        'lab1
        '
        Me.lab1.AutoSize = True
        Me.lab1.ForeColor = System.Drawing.Color.Black
        Me.lab1.Location = New System.Drawing.Point(24, 32)
        Me.lab1.Name = "lab1"
        Me.lab1.Size = New System.Drawing.Size(52, 13)
        Me.lab1.TabIndex = 0
        Me.lab1.Text = "Fondo 1 :"
        '
        'eligeFondo2
        '
        Me.eligeFondo2.BackColor = System.Drawing.Color.Transparent
        Me.eligeFondo2.BackgroundImage = My.Resources.Resources.carpeta_OK_OEM
        Me.eligeFondo2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.eligeFondo2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.eligeFondo2.FlatAppearance.BorderSize = 0
        Me.eligeFondo2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.eligeFondo2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.eligeFondo2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.eligeFondo2.Location = New System.Drawing.Point(438, 58)
        Me.eligeFondo2.Margin = New System.Windows.Forms.Padding(4)
        Me.eligeFondo2.Name = "eligeFondo2"
        Me.eligeFondo2.Size = New System.Drawing.Size(20, 20)
        Me.eligeFondo2.TabIndex = 6
        Me.eligeFondo2.TabStop = False
        Me.eligeFondo2.UseVisualStyleBackColor = False
        '
        'eligeFondo1
        '
        Me.eligeFondo1.BackColor = System.Drawing.Color.Transparent
        Me.eligeFondo1.BackgroundImage = My.Resources.Resources.carpeta_OK_OEM
        Me.eligeFondo1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.eligeFondo1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.eligeFondo1.FlatAppearance.BorderSize = 0
        Me.eligeFondo1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.eligeFondo1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.eligeFondo1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.eligeFondo1.Location = New System.Drawing.Point(438, 30)
        Me.eligeFondo1.Margin = New System.Windows.Forms.Padding(4)
        Me.eligeFondo1.Name = "eligeFondo1"
        Me.eligeFondo1.Size = New System.Drawing.Size(20, 20)
        Me.eligeFondo1.TabIndex = 2
        Me.eligeFondo1.TabStop = False
        Me.eligeFondo1.UseVisualStyleBackColor = False
        '
        'grup3
        '
        Me.grup3.Controls.Add(Me.txtFicheroLog)
        Me.grup3.Controls.Add(Me.lab4)
        Me.grup3.Controls.Add(Me.eligeFicheroLog)
        Me.grup3.Controls.Add(Me.CheckReproducirLog)
        Me.grup3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grup3.ForeColor = System.Drawing.Color.Black
        Me.grup3.Location = New System.Drawing.Point(12, 237)
        Me.grup3.Name = "grup3"
        Me.grup3.Size = New System.Drawing.Size(520, 80)
        Me.grup3.TabIndex = 2
        Me.grup3.TabStop = False
        Me.grup3.Text = "Simulación: "
        '
        'txtFicheroLog
        '
        Me.txtFicheroLog.BackColor = System.Drawing.Color.White
        Me.txtFicheroLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFicheroLog.ForeColor = System.Drawing.Color.Black
        Me.txtFicheroLog.Location = New System.Drawing.Point(91, 49)
        Me.txtFicheroLog.Name = "txtFicheroLog"
        Me.txtFicheroLog.ReadOnly = True
        Me.txtFicheroLog.Size = New System.Drawing.Size(340, 20)
        Me.txtFicheroLog.TabIndex = 2
        '
        'lab4
        '
        Me.lab4.AutoSize = True
        Me.lab4.ForeColor = System.Drawing.Color.Black
        Me.lab4.Location = New System.Drawing.Point(26, 52)
        Me.lab4.Name = "lab4"
        Me.lab4.Size = New System.Drawing.Size(50, 13)
        Me.lab4.TabIndex = 1
        Me.lab4.Text = "Nombre :"
        '
        'eligeFicheroLog
        '
        Me.eligeFicheroLog.BackColor = System.Drawing.Color.Transparent
        Me.eligeFicheroLog.BackgroundImage = My.Resources.Resources.carpeta_OK_OEM
        Me.eligeFicheroLog.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.eligeFicheroLog.Cursor = System.Windows.Forms.Cursors.Hand
        Me.eligeFicheroLog.FlatAppearance.BorderSize = 0
        Me.eligeFicheroLog.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.eligeFicheroLog.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.eligeFicheroLog.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.eligeFicheroLog.Location = New System.Drawing.Point(438, 49)
        Me.eligeFicheroLog.Margin = New System.Windows.Forms.Padding(4)
        Me.eligeFicheroLog.Name = "eligeFicheroLog"
        Me.eligeFicheroLog.Size = New System.Drawing.Size(20, 20)
        Me.eligeFicheroLog.TabIndex = 3
        Me.eligeFicheroLog.TabStop = False
        Me.eligeFicheroLog.UseVisualStyleBackColor = False
        '
        'CheckReproducirLog
        '
        Me.CheckReproducirLog.AutoSize = True
        Me.CheckReproducirLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckReproducirLog.ForeColor = System.Drawing.Color.Black
        Me.CheckReproducirLog.Location = New System.Drawing.Point(29, 23)
        Me.CheckReproducirLog.Name = "CheckReproducirLog"
        Me.CheckReproducirLog.Size = New System.Drawing.Size(113, 17)
        Me.CheckReproducirLog.TabIndex = 0
        Me.CheckReproducirLog.Text = "Activar Simulación"
        Me.CheckReproducirLog.UseVisualStyleBackColor = True
        '
        'Button_Aceptar
        '
        Me.Button_Aceptar.Location = New System.Drawing.Point(453, 325)
        Me.Button_Aceptar.Name = "Button_Aceptar"
        Me.Button_Aceptar.Size = New System.Drawing.Size(79, 22)
        Me.Button_Aceptar.TabIndex = 3
        Me.Button_Aceptar.Text = "Aceptar"
        Me.Button_Aceptar.UseVisualStyleBackColor = True
        '
        'Labproceso
        '
        Me.Labproceso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labproceso.ForeColor = System.Drawing.Color.Black
        Me.Labproceso.Location = New System.Drawing.Point(12, 325)
        Me.Labproceso.Name = "Labproceso"
        Me.Labproceso.Size = New System.Drawing.Size(320, 23)
        Me.Labproceso.TabIndex = 5
        '
        'dialogoReproductor
        '
        Me.dialogoReproductor.CheckFileExists = False
        Me.dialogoReproductor.CheckPathExists = False
        '
        'grup4
        '
        Me.grup4.Controls.Add(Me.eliminaFichCajonFondeado)
        Me.grup4.Controls.Add(Me.txtFicheroCajonFondeado)
        Me.grup4.Controls.Add(Me.lab5)
        Me.grup4.Controls.Add(Me.eligeCajonFondeado)
        Me.grup4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grup4.ForeColor = System.Drawing.Color.Black
        Me.grup4.Location = New System.Drawing.Point(12, 172)
        Me.grup4.Name = "grup4"
        Me.grup4.Size = New System.Drawing.Size(520, 59)
        Me.grup4.TabIndex = 6
        Me.grup4.TabStop = False
        Me.grup4.Text = " Cajón Fondeado : "
        '
        'eliminaFichCajonFondeado
        '
        Me.eliminaFichCajonFondeado.BackColor = System.Drawing.Color.Transparent
        Me.eliminaFichCajonFondeado.BackgroundImage = My.Resources.Resources.editor_creu_OEM
        Me.eliminaFichCajonFondeado.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.eliminaFichCajonFondeado.Cursor = System.Windows.Forms.Cursors.Hand
        Me.eliminaFichCajonFondeado.FlatAppearance.BorderSize = 0
        Me.eliminaFichCajonFondeado.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.eliminaFichCajonFondeado.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.eliminaFichCajonFondeado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.eliminaFichCajonFondeado.Location = New System.Drawing.Point(464, 28)
        Me.eliminaFichCajonFondeado.Margin = New System.Windows.Forms.Padding(4)
        Me.eliminaFichCajonFondeado.Name = "eliminaFichCajonFondeado"
        Me.eliminaFichCajonFondeado.Size = New System.Drawing.Size(20, 20)
        Me.eliminaFichCajonFondeado.TabIndex = 3
        Me.eliminaFichCajonFondeado.TabStop = False
        Me.eliminaFichCajonFondeado.UseVisualStyleBackColor = False
        '
        'txtFicheroCajonFondeado
        '
        Me.txtFicheroCajonFondeado.BackColor = System.Drawing.Color.White
        Me.txtFicheroCajonFondeado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFicheroCajonFondeado.ForeColor = System.Drawing.Color.Black
        Me.txtFicheroCajonFondeado.Location = New System.Drawing.Point(91, 28)
        Me.txtFicheroCajonFondeado.Name = "txtFicheroCajonFondeado"
        Me.txtFicheroCajonFondeado.ReadOnly = True
        Me.txtFicheroCajonFondeado.Size = New System.Drawing.Size(340, 20)
        Me.txtFicheroCajonFondeado.TabIndex = 1
        '
        'lab5
        '
        Me.lab5.AutoSize = True
        Me.lab5.ForeColor = System.Drawing.Color.Black
        Me.lab5.Location = New System.Drawing.Point(24, 31)
        Me.lab5.Name = "lab5"
        Me.lab5.Size = New System.Drawing.Size(50, 13)
        Me.lab5.TabIndex = 0
        Me.lab5.Text = "Nombre :"
        '
        'eligeCajonFondeado
        '
        Me.eligeCajonFondeado.BackColor = System.Drawing.Color.Transparent
        Me.eligeCajonFondeado.BackgroundImage = My.Resources.Resources.carpeta_OK_OEM
        Me.eligeCajonFondeado.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.eligeCajonFondeado.Cursor = System.Windows.Forms.Cursors.Hand
        Me.eligeCajonFondeado.FlatAppearance.BorderSize = 0
        Me.eligeCajonFondeado.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.eligeCajonFondeado.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.eligeCajonFondeado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.eligeCajonFondeado.Location = New System.Drawing.Point(438, 28)
        Me.eligeCajonFondeado.Margin = New System.Windows.Forms.Padding(4)
        Me.eligeCajonFondeado.Name = "eligeCajonFondeado"
        Me.eligeCajonFondeado.Size = New System.Drawing.Size(20, 20)
        Me.eligeCajonFondeado.TabIndex = 2
        Me.eligeCajonFondeado.TabStop = False
        Me.eligeCajonFondeado.UseVisualStyleBackColor = False
        '
        'Form_configArchivos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(544, 356)
        Me.ControlBox = False
        Me.Controls.Add(Me.grup4)
        Me.Controls.Add(Me.Labproceso)
        Me.Controls.Add(Me.Button_Aceptar)
        Me.Controls.Add(Me.grup3)
        Me.Controls.Add(Me.grup2)
        Me.Controls.Add(Me.grup1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_configArchivos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "    Ficheros"
        Me.grup2.ResumeLayout(False)
        Me.grup2.PerformLayout()
        Me.grup1.ResumeLayout(False)
        Me.grup1.PerformLayout()
        Me.grup3.ResumeLayout(False)
        Me.grup3.PerformLayout()
        Me.grup4.ResumeLayout(False)
        Me.grup4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grup2 As System.Windows.Forms.GroupBox
    Friend WithEvents eliminaFichEje As System.Windows.Forms.Button
    Friend WithEvents txtFicheroEje As System.Windows.Forms.TextBox
    Friend WithEvents lab3 As System.Windows.Forms.Label
    Friend WithEvents eligeEje As System.Windows.Forms.Button
    Friend WithEvents grup1 As System.Windows.Forms.GroupBox
    Friend WithEvents eliminaFichFondo2 As System.Windows.Forms.Button
    Friend WithEvents eliminaFichFondo1 As System.Windows.Forms.Button
    Friend WithEvents txtFondo2 As System.Windows.Forms.TextBox
    Friend WithEvents txtFondo1 As System.Windows.Forms.TextBox
    Friend WithEvents lab2 As System.Windows.Forms.Label
    Friend WithEvents lab1 As System.Windows.Forms.Label
    Friend WithEvents eligeFondo2 As System.Windows.Forms.Button
    Friend WithEvents eligeFondo1 As System.Windows.Forms.Button
    Friend WithEvents grup3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtFicheroLog As System.Windows.Forms.TextBox
    Friend WithEvents lab4 As System.Windows.Forms.Label
    Friend WithEvents eligeFicheroLog As System.Windows.Forms.Button
    Friend WithEvents CheckReproducirLog As System.Windows.Forms.CheckBox
    Friend WithEvents Button_Aceptar As System.Windows.Forms.Button
    Friend WithEvents Labproceso As System.Windows.Forms.Label
    Friend WithEvents dialogoDXF_1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dialogoDXF_2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dialogoEje As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dialogoReproductor As System.Windows.Forms.OpenFileDialog
    Friend WithEvents generarFichEje As System.Windows.Forms.Button
    Friend WithEvents grup4 As System.Windows.Forms.GroupBox
    Friend WithEvents eliminaFichCajonFondeado As System.Windows.Forms.Button
    Friend WithEvents txtFicheroCajonFondeado As System.Windows.Forms.TextBox
    Friend WithEvents lab5 As System.Windows.Forms.Label
    Friend WithEvents eligeCajonFondeado As System.Windows.Forms.Button
    Friend WithEvents dialogoCajonFondeado As System.Windows.Forms.OpenFileDialog
End Class
