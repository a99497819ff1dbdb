<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_configGraficos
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
        Me.grup1 = New System.Windows.Forms.GroupBox()
        Me.lab2 = New System.Windows.Forms.Label()
        Me.lab1 = New System.Windows.Forms.Label()
        Me.colrejilla = New System.Windows.Forms.Button()
        Me.colfondo = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CheckVerTextoFondo2 = New System.Windows.Forms.CheckBox()
        Me.coltrazofijo2 = New System.Windows.Forms.Button()
        Me.colortrazofondofijo2 = New System.Windows.Forms.RadioButton()
        Me.colortrazofondoorigen2 = New System.Windows.Forms.RadioButton()
        Me.labVisibilidad2 = New System.Windows.Forms.Label()
        Me.TrackBarVisibilidad2 = New System.Windows.Forms.TrackBar()
        Me.CheckFondo2 = New System.Windows.Forms.CheckBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.CheckVerTextoFondo1 = New System.Windows.Forms.CheckBox()
        Me.coltrazofijo1 = New System.Windows.Forms.Button()
        Me.colortrazofondofijo1 = New System.Windows.Forms.RadioButton()
        Me.colortrazofondoorigen1 = New System.Windows.Forms.RadioButton()
        Me.labVisibilidad1 = New System.Windows.Forms.Label()
        Me.TrackBarVisibilidad1 = New System.Windows.Forms.TrackBar()
        Me.CheckFondo1 = New System.Windows.Forms.CheckBox()
        Me.GrupGrid = New System.Windows.Forms.GroupBox()
        Me.numfijo = New System.Windows.Forms.TextBox()
        Me.intervalo = New System.Windows.Forms.RadioButton()
        Me.nfijo = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboGridintervalo = New System.Windows.Forms.ComboBox()
        Me.CheckGrid = New System.Windows.Forms.CheckBox()
        Me.Button_Cancelar = New System.Windows.Forms.Button()
        Me.Button_Aceptar = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.grup2 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gradosgirofijo = New System.Windows.Forms.TextBox()
        Me.opcionOrientaCajon = New System.Windows.Forms.RadioButton()
        Me.opcionOrientaFija = New System.Windows.Forms.RadioButton()
        Me.grupPK = New System.Windows.Forms.GroupBox()
        Me.colPKeje = New System.Windows.Forms.Button()
        Me.lab8 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.lab7 = New System.Windows.Forms.Label()
        Me.ComboIntervaloNormal = New System.Windows.Forms.ComboBox()
        Me.ComboIntervaloMaestro = New System.Windows.Forms.ComboBox()
        Me.CheckPKnormal = New System.Windows.Forms.CheckBox()
        Me.ComboFuenteMaestro = New System.Windows.Forms.ComboBox()
        Me.ComboSizeMaestro = New System.Windows.Forms.ComboBox()
        Me.CheckPKmaestro = New System.Windows.Forms.CheckBox()
        Me.comboFuenteSingular = New System.Windows.Forms.ComboBox()
        Me.lab5 = New System.Windows.Forms.Label()
        Me.lab6 = New System.Windows.Forms.Label()
        Me.ComboSizeSingular = New System.Windows.Forms.ComboBox()
        Me.CheckPKsingular = New System.Windows.Forms.CheckBox()
        Me.pestañas = New System.Windows.Forms.TabControl()
        Me.pestaña_graficos = New System.Windows.Forms.TabPage()
        Me.grupCajonFondeado = New System.Windows.Forms.GroupBox()
        Me.comboTipoLineaFon = New System.Windows.Forms.ComboBox()
        Me.labAnchuraFon = New System.Windows.Forms.Label()
        Me.NumericGrosorlineaCajonFon = New System.Windows.Forms.NumericUpDown()
        Me.labTipoFon = New System.Windows.Forms.Label()
        Me.colCajonFondeado = New System.Windows.Forms.Button()
        Me.labColorFon = New System.Windows.Forms.Label()
        Me.grupCajonTeorico = New System.Windows.Forms.GroupBox()
        Me.comboTipoLineaTeo = New System.Windows.Forms.ComboBox()
        Me.labAnchuraTeo = New System.Windows.Forms.Label()
        Me.NumericGrosorlineaCajonTeo = New System.Windows.Forms.NumericUpDown()
        Me.labTipoTeo = New System.Windows.Forms.Label()
        Me.colCajonTeorico = New System.Windows.Forms.Button()
        Me.labColorTeo = New System.Windows.Forms.Label()
        Me.pestaña_unidades = New System.Windows.Forms.TabPage()
        Me.grupPrecision = New System.Windows.Forms.GroupBox()
        Me.lab10 = New System.Windows.Forms.Label()
        Me.comboTimer = New System.Windows.Forms.ComboBox()
        Me.lab9 = New System.Windows.Forms.Label()
        Me.comboDecimales = New System.Windows.Forms.ComboBox()
        Me.grup1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.TrackBarVisibilidad2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox12.SuspendLayout()
        CType(Me.TrackBarVisibilidad1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrupGrid.SuspendLayout()
        Me.grup2.SuspendLayout()
        Me.grupPK.SuspendLayout()
        Me.pestañas.SuspendLayout()
        Me.pestaña_graficos.SuspendLayout()
        Me.grupCajonFondeado.SuspendLayout()
        CType(Me.NumericGrosorlineaCajonFon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grupCajonTeorico.SuspendLayout()
        CType(Me.NumericGrosorlineaCajonTeo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pestaña_unidades.SuspendLayout()
        Me.grupPrecision.SuspendLayout()
        Me.SuspendLayout()
        '
        'grup1
        '
        Me.grup1.BackColor = System.Drawing.Color.Transparent
        Me.grup1.Controls.Add(Me.lab2)
        Me.grup1.Controls.Add(Me.lab1)
        Me.grup1.Controls.Add(Me.colrejilla)
        Me.grup1.Controls.Add(Me.colfondo)
        Me.grup1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grup1.ForeColor = System.Drawing.Color.Black
        Me.grup1.Location = New System.Drawing.Point(15, 16)
        Me.grup1.Margin = New System.Windows.Forms.Padding(4)
        Me.grup1.Name = "grup1"
        Me.grup1.Padding = New System.Windows.Forms.Padding(4)
        Me.grup1.Size = New System.Drawing.Size(447, 49)
        Me.grup1.TabIndex = 0
        Me.grup1.TabStop = False
        Me.grup1.Text = "Colores: "
        '
        'lab2
        '
        Me.lab2.ForeColor = System.Drawing.Color.Black
        Me.lab2.Location = New System.Drawing.Point(219, 26)
        Me.lab2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab2.Name = "lab2"
        Me.lab2.Size = New System.Drawing.Size(99, 12)
        Me.lab2.TabIndex = 6
        Me.lab2.Text = "Cuadrícula:"
        Me.lab2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lab1
        '
        Me.lab1.ForeColor = System.Drawing.Color.Black
        Me.lab1.Location = New System.Drawing.Point(28, 26)
        Me.lab1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab1.Name = "lab1"
        Me.lab1.Size = New System.Drawing.Size(80, 19)
        Me.lab1.TabIndex = 5
        Me.lab1.Text = "Fondo :"
        Me.lab1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'colrejilla
        '
        Me.colrejilla.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.colrejilla.ForeColor = System.Drawing.Color.Black
        Me.colrejilla.Location = New System.Drawing.Point(323, 26)
        Me.colrejilla.Margin = New System.Windows.Forms.Padding(4)
        Me.colrejilla.Name = "colrejilla"
        Me.colrejilla.Size = New System.Drawing.Size(47, 12)
        Me.colrejilla.TabIndex = 3
        Me.colrejilla.UseVisualStyleBackColor = True
        '
        'colfondo
        '
        Me.colfondo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.colfondo.ForeColor = System.Drawing.Color.Black
        Me.colfondo.Location = New System.Drawing.Point(110, 26)
        Me.colfondo.Margin = New System.Windows.Forms.Padding(4)
        Me.colfondo.Name = "colfondo"
        Me.colfondo.Size = New System.Drawing.Size(47, 12)
        Me.colfondo.TabIndex = 1
        Me.colfondo.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.CheckVerTextoFondo2)
        Me.GroupBox3.Controls.Add(Me.coltrazofijo2)
        Me.GroupBox3.Controls.Add(Me.colortrazofondofijo2)
        Me.GroupBox3.Controls.Add(Me.colortrazofondoorigen2)
        Me.GroupBox3.Controls.Add(Me.labVisibilidad2)
        Me.GroupBox3.Controls.Add(Me.TrackBarVisibilidad2)
        Me.GroupBox3.Controls.Add(Me.CheckFondo2)
        Me.GroupBox3.ForeColor = System.Drawing.Color.White
        Me.GroupBox3.Location = New System.Drawing.Point(244, 175)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(218, 132)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "                                     "
        '
        'CheckVerTextoFondo2
        '
        Me.CheckVerTextoFondo2.AutoSize = True
        Me.CheckVerTextoFondo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckVerTextoFondo2.ForeColor = System.Drawing.Color.Black
        Me.CheckVerTextoFondo2.Location = New System.Drawing.Point(24, 56)
        Me.CheckVerTextoFondo2.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckVerTextoFondo2.Name = "CheckVerTextoFondo2"
        Me.CheckVerTextoFondo2.Size = New System.Drawing.Size(68, 17)
        Me.CheckVerTextoFondo2.TabIndex = 3
        Me.CheckVerTextoFondo2.Text = "Ver texto"
        Me.CheckVerTextoFondo2.UseVisualStyleBackColor = True
        '
        'coltrazofijo2
        '
        Me.coltrazofijo2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coltrazofijo2.ForeColor = System.Drawing.Color.Black
        Me.coltrazofijo2.Location = New System.Drawing.Point(112, 108)
        Me.coltrazofijo2.Margin = New System.Windows.Forms.Padding(4)
        Me.coltrazofijo2.Name = "coltrazofijo2"
        Me.coltrazofijo2.Size = New System.Drawing.Size(47, 12)
        Me.coltrazofijo2.TabIndex = 6
        Me.coltrazofijo2.UseVisualStyleBackColor = True
        '
        'colortrazofondofijo2
        '
        Me.colortrazofondofijo2.AutoSize = True
        Me.colortrazofondofijo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colortrazofondofijo2.ForeColor = System.Drawing.Color.Black
        Me.colortrazofondofijo2.Location = New System.Drawing.Point(24, 106)
        Me.colortrazofondofijo2.Margin = New System.Windows.Forms.Padding(4)
        Me.colortrazofondofijo2.Name = "colortrazofondofijo2"
        Me.colortrazofondofijo2.Size = New System.Drawing.Size(65, 17)
        Me.colortrazofondofijo2.TabIndex = 5
        Me.colortrazofondofijo2.Text = "Color fijo"
        Me.colortrazofondofijo2.UseVisualStyleBackColor = True
        '
        'colortrazofondoorigen2
        '
        Me.colortrazofondoorigen2.AutoSize = True
        Me.colortrazofondoorigen2.Checked = True
        Me.colortrazofondoorigen2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colortrazofondoorigen2.ForeColor = System.Drawing.Color.Black
        Me.colortrazofondoorigen2.Location = New System.Drawing.Point(24, 81)
        Me.colortrazofondoorigen2.Margin = New System.Windows.Forms.Padding(4)
        Me.colortrazofondoorigen2.Name = "colortrazofondoorigen2"
        Me.colortrazofondoorigen2.Size = New System.Drawing.Size(107, 17)
        Me.colortrazofondoorigen2.TabIndex = 4
        Me.colortrazofondoorigen2.TabStop = True
        Me.colortrazofondoorigen2.Text = "Colores originales"
        Me.colortrazofondoorigen2.UseVisualStyleBackColor = True
        '
        'labVisibilidad2
        '
        Me.labVisibilidad2.AutoSize = True
        Me.labVisibilidad2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labVisibilidad2.ForeColor = System.Drawing.Color.Black
        Me.labVisibilidad2.Location = New System.Drawing.Point(21, 30)
        Me.labVisibilidad2.Name = "labVisibilidad2"
        Me.labVisibilidad2.Size = New System.Drawing.Size(62, 13)
        Me.labVisibilidad2.TabIndex = 1
        Me.labVisibilidad2.Text = "Visibilidad  :"
        '
        'TrackBarVisibilidad2
        '
        Me.TrackBarVisibilidad2.AutoSize = False
        Me.TrackBarVisibilidad2.BackColor = System.Drawing.Color.White
        Me.TrackBarVisibilidad2.Location = New System.Drawing.Point(89, 26)
        Me.TrackBarVisibilidad2.Maximum = 255
        Me.TrackBarVisibilidad2.Minimum = 1
        Me.TrackBarVisibilidad2.Name = "TrackBarVisibilidad2"
        Me.TrackBarVisibilidad2.Size = New System.Drawing.Size(112, 23)
        Me.TrackBarVisibilidad2.TabIndex = 2
        Me.TrackBarVisibilidad2.TickStyle = System.Windows.Forms.TickStyle.None
        Me.TrackBarVisibilidad2.Value = 255
        '
        'CheckFondo2
        '
        Me.CheckFondo2.AutoSize = True
        Me.CheckFondo2.Checked = True
        Me.CheckFondo2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckFondo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckFondo2.ForeColor = System.Drawing.Color.Black
        Me.CheckFondo2.Location = New System.Drawing.Point(16, 0)
        Me.CheckFondo2.Name = "CheckFondo2"
        Me.CheckFondo2.Size = New System.Drawing.Size(109, 17)
        Me.CheckFondo2.TabIndex = 0
        Me.CheckFondo2.Text = "Mostrar Fondo 2: "
        Me.CheckFondo2.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox12.Controls.Add(Me.CheckVerTextoFondo1)
        Me.GroupBox12.Controls.Add(Me.coltrazofijo1)
        Me.GroupBox12.Controls.Add(Me.colortrazofondofijo1)
        Me.GroupBox12.Controls.Add(Me.colortrazofondoorigen1)
        Me.GroupBox12.Controls.Add(Me.labVisibilidad1)
        Me.GroupBox12.Controls.Add(Me.TrackBarVisibilidad1)
        Me.GroupBox12.Controls.Add(Me.CheckFondo1)
        Me.GroupBox12.ForeColor = System.Drawing.Color.White
        Me.GroupBox12.Location = New System.Drawing.Point(15, 175)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(218, 132)
        Me.GroupBox12.TabIndex = 2
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "                                     "
        '
        'CheckVerTextoFondo1
        '
        Me.CheckVerTextoFondo1.AutoSize = True
        Me.CheckVerTextoFondo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckVerTextoFondo1.ForeColor = System.Drawing.Color.Black
        Me.CheckVerTextoFondo1.Location = New System.Drawing.Point(24, 56)
        Me.CheckVerTextoFondo1.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckVerTextoFondo1.Name = "CheckVerTextoFondo1"
        Me.CheckVerTextoFondo1.Size = New System.Drawing.Size(68, 17)
        Me.CheckVerTextoFondo1.TabIndex = 3
        Me.CheckVerTextoFondo1.Text = "Ver texto"
        Me.CheckVerTextoFondo1.UseVisualStyleBackColor = True
        '
        'coltrazofijo1
        '
        Me.coltrazofijo1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coltrazofijo1.ForeColor = System.Drawing.Color.Black
        Me.coltrazofijo1.Location = New System.Drawing.Point(112, 108)
        Me.coltrazofijo1.Margin = New System.Windows.Forms.Padding(4)
        Me.coltrazofijo1.Name = "coltrazofijo1"
        Me.coltrazofijo1.Size = New System.Drawing.Size(47, 12)
        Me.coltrazofijo1.TabIndex = 6
        Me.coltrazofijo1.UseVisualStyleBackColor = True
        '
        'colortrazofondofijo1
        '
        Me.colortrazofondofijo1.AutoSize = True
        Me.colortrazofondofijo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colortrazofondofijo1.ForeColor = System.Drawing.Color.Black
        Me.colortrazofondofijo1.Location = New System.Drawing.Point(24, 106)
        Me.colortrazofondofijo1.Margin = New System.Windows.Forms.Padding(4)
        Me.colortrazofondofijo1.Name = "colortrazofondofijo1"
        Me.colortrazofondofijo1.Size = New System.Drawing.Size(65, 17)
        Me.colortrazofondofijo1.TabIndex = 5
        Me.colortrazofondofijo1.Text = "Color fijo"
        Me.colortrazofondofijo1.UseVisualStyleBackColor = True
        '
        'colortrazofondoorigen1
        '
        Me.colortrazofondoorigen1.AutoSize = True
        Me.colortrazofondoorigen1.Checked = True
        Me.colortrazofondoorigen1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colortrazofondoorigen1.ForeColor = System.Drawing.Color.Black
        Me.colortrazofondoorigen1.Location = New System.Drawing.Point(24, 81)
        Me.colortrazofondoorigen1.Margin = New System.Windows.Forms.Padding(4)
        Me.colortrazofondoorigen1.Name = "colortrazofondoorigen1"
        Me.colortrazofondoorigen1.Size = New System.Drawing.Size(107, 17)
        Me.colortrazofondoorigen1.TabIndex = 4
        Me.colortrazofondoorigen1.TabStop = True
        Me.colortrazofondoorigen1.Text = "Colores originales"
        Me.colortrazofondoorigen1.UseVisualStyleBackColor = True
        '
        'labVisibilidad1
        '
        Me.labVisibilidad1.AutoSize = True
        Me.labVisibilidad1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labVisibilidad1.ForeColor = System.Drawing.Color.Black
        Me.labVisibilidad1.Location = New System.Drawing.Point(21, 30)
        Me.labVisibilidad1.Name = "labVisibilidad1"
        Me.labVisibilidad1.Size = New System.Drawing.Size(62, 13)
        Me.labVisibilidad1.TabIndex = 1
        Me.labVisibilidad1.Text = "Visibilidad  :"
        '
        'TrackBarVisibilidad1
        '
        Me.TrackBarVisibilidad1.AutoSize = False
        Me.TrackBarVisibilidad1.BackColor = System.Drawing.Color.White
        Me.TrackBarVisibilidad1.Location = New System.Drawing.Point(89, 26)
        Me.TrackBarVisibilidad1.Maximum = 255
        Me.TrackBarVisibilidad1.Minimum = 1
        Me.TrackBarVisibilidad1.Name = "TrackBarVisibilidad1"
        Me.TrackBarVisibilidad1.Size = New System.Drawing.Size(112, 23)
        Me.TrackBarVisibilidad1.TabIndex = 2
        Me.TrackBarVisibilidad1.TickStyle = System.Windows.Forms.TickStyle.None
        Me.TrackBarVisibilidad1.Value = 255
        '
        'CheckFondo1
        '
        Me.CheckFondo1.AutoSize = True
        Me.CheckFondo1.Checked = True
        Me.CheckFondo1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckFondo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckFondo1.ForeColor = System.Drawing.Color.Black
        Me.CheckFondo1.Location = New System.Drawing.Point(16, 0)
        Me.CheckFondo1.Name = "CheckFondo1"
        Me.CheckFondo1.Size = New System.Drawing.Size(109, 17)
        Me.CheckFondo1.TabIndex = 0
        Me.CheckFondo1.Text = "Mostrar Fondo 1: "
        Me.CheckFondo1.UseVisualStyleBackColor = True
        '
        'GrupGrid
        '
        Me.GrupGrid.BackColor = System.Drawing.Color.Transparent
        Me.GrupGrid.Controls.Add(Me.numfijo)
        Me.GrupGrid.Controls.Add(Me.intervalo)
        Me.GrupGrid.Controls.Add(Me.nfijo)
        Me.GrupGrid.Controls.Add(Me.Label4)
        Me.GrupGrid.Controls.Add(Me.ComboGridintervalo)
        Me.GrupGrid.Controls.Add(Me.CheckGrid)
        Me.GrupGrid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrupGrid.Location = New System.Drawing.Point(15, 73)
        Me.GrupGrid.Margin = New System.Windows.Forms.Padding(4)
        Me.GrupGrid.Name = "GrupGrid"
        Me.GrupGrid.Padding = New System.Windows.Forms.Padding(4)
        Me.GrupGrid.Size = New System.Drawing.Size(218, 95)
        Me.GrupGrid.TabIndex = 1
        Me.GrupGrid.TabStop = False
        Me.GrupGrid.Text = "                             "
        '
        'numfijo
        '
        Me.numfijo.Location = New System.Drawing.Point(164, 23)
        Me.numfijo.Margin = New System.Windows.Forms.Padding(4)
        Me.numfijo.Name = "numfijo"
        Me.numfijo.Size = New System.Drawing.Size(43, 20)
        Me.numfijo.TabIndex = 2
        Me.numfijo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'intervalo
        '
        Me.intervalo.AutoSize = True
        Me.intervalo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.intervalo.ForeColor = System.Drawing.Color.Black
        Me.intervalo.Location = New System.Drawing.Point(15, 59)
        Me.intervalo.Margin = New System.Windows.Forms.Padding(4)
        Me.intervalo.Name = "intervalo"
        Me.intervalo.Size = New System.Drawing.Size(120, 17)
        Me.intervalo.TabIndex = 3
        Me.intervalo.Text = "Intervalo cuadrícula"
        Me.intervalo.UseVisualStyleBackColor = True
        '
        'nfijo
        '
        Me.nfijo.AutoSize = True
        Me.nfijo.Checked = True
        Me.nfijo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nfijo.ForeColor = System.Drawing.Color.Black
        Me.nfijo.Location = New System.Drawing.Point(15, 25)
        Me.nfijo.Margin = New System.Windows.Forms.Padding(4)
        Me.nfijo.Name = "nfijo"
        Me.nfijo.Size = New System.Drawing.Size(141, 17)
        Me.nfijo.TabIndex = 1
        Me.nfijo.TabStop = True
        Me.nfijo.Text = "Nº  de líneas cuadrícula"
        Me.nfijo.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(464, 29)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "m."
        '
        'ComboGridintervalo
        '
        Me.ComboGridintervalo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboGridintervalo.FormattingEnabled = True
        Me.ComboGridintervalo.Location = New System.Drawing.Point(151, 55)
        Me.ComboGridintervalo.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboGridintervalo.Name = "ComboGridintervalo"
        Me.ComboGridintervalo.Size = New System.Drawing.Size(55, 21)
        Me.ComboGridintervalo.TabIndex = 4
        '
        'CheckGrid
        '
        Me.CheckGrid.AutoSize = True
        Me.CheckGrid.BackColor = System.Drawing.Color.Transparent
        Me.CheckGrid.Checked = True
        Me.CheckGrid.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckGrid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckGrid.ForeColor = System.Drawing.Color.Black
        Me.CheckGrid.Location = New System.Drawing.Point(15, 0)
        Me.CheckGrid.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckGrid.Name = "CheckGrid"
        Me.CheckGrid.Size = New System.Drawing.Size(89, 17)
        Me.CheckGrid.TabIndex = 0
        Me.CheckGrid.Text = "Mostrar Grid: "
        Me.CheckGrid.UseVisualStyleBackColor = False
        '
        'Button_Cancelar
        '
        Me.Button_Cancelar.Location = New System.Drawing.Point(429, 482)
        Me.Button_Cancelar.Name = "Button_Cancelar"
        Me.Button_Cancelar.Size = New System.Drawing.Size(75, 23)
        Me.Button_Cancelar.TabIndex = 5
        Me.Button_Cancelar.Text = "Cancelar"
        Me.Button_Cancelar.UseVisualStyleBackColor = True
        '
        'Button_Aceptar
        '
        Me.Button_Aceptar.Location = New System.Drawing.Point(338, 483)
        Me.Button_Aceptar.Name = "Button_Aceptar"
        Me.Button_Aceptar.Size = New System.Drawing.Size(79, 22)
        Me.Button_Aceptar.TabIndex = 4
        Me.Button_Aceptar.Text = "Aceptar"
        Me.Button_Aceptar.UseVisualStyleBackColor = True
        '
        'grup2
        '
        Me.grup2.Controls.Add(Me.Label1)
        Me.grup2.Controls.Add(Me.gradosgirofijo)
        Me.grup2.Controls.Add(Me.opcionOrientaCajon)
        Me.grup2.Controls.Add(Me.opcionOrientaFija)
        Me.grup2.Location = New System.Drawing.Point(244, 73)
        Me.grup2.Name = "grup2"
        Me.grup2.Size = New System.Drawing.Size(218, 95)
        Me.grup2.TabIndex = 8
        Me.grup2.TabStop = False
        Me.grup2.Text = "Orientación"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(148, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(11, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "º"
        '
        'gradosgirofijo
        '
        Me.gradosgirofijo.Location = New System.Drawing.Point(89, 22)
        Me.gradosgirofijo.Margin = New System.Windows.Forms.Padding(4)
        Me.gradosgirofijo.Name = "gradosgirofijo"
        Me.gradosgirofijo.Size = New System.Drawing.Size(52, 20)
        Me.gradosgirofijo.TabIndex = 6
        Me.gradosgirofijo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'opcionOrientaCajon
        '
        Me.opcionOrientaCajon.AutoSize = True
        Me.opcionOrientaCajon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opcionOrientaCajon.ForeColor = System.Drawing.Color.Black
        Me.opcionOrientaCajon.Location = New System.Drawing.Point(13, 57)
        Me.opcionOrientaCajon.Margin = New System.Windows.Forms.Padding(4)
        Me.opcionOrientaCajon.Name = "opcionOrientaCajon"
        Me.opcionOrientaCajon.Size = New System.Drawing.Size(94, 17)
        Me.opcionOrientaCajon.TabIndex = 7
        Me.opcionOrientaCajon.Text = "Dirección Bloc"
        Me.opcionOrientaCajon.UseVisualStyleBackColor = True
        '
        'opcionOrientaFija
        '
        Me.opcionOrientaFija.AutoSize = True
        Me.opcionOrientaFija.Checked = True
        Me.opcionOrientaFija.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opcionOrientaFija.ForeColor = System.Drawing.Color.Black
        Me.opcionOrientaFija.Location = New System.Drawing.Point(13, 23)
        Me.opcionOrientaFija.Margin = New System.Windows.Forms.Padding(4)
        Me.opcionOrientaFija.Name = "opcionOrientaFija"
        Me.opcionOrientaFija.Size = New System.Drawing.Size(41, 17)
        Me.opcionOrientaFija.TabIndex = 5
        Me.opcionOrientaFija.TabStop = True
        Me.opcionOrientaFija.Text = "Fija"
        Me.opcionOrientaFija.UseVisualStyleBackColor = True
        '
        'grupPK
        '
        Me.grupPK.BackColor = System.Drawing.Color.Transparent
        Me.grupPK.Controls.Add(Me.colPKeje)
        Me.grupPK.Controls.Add(Me.lab8)
        Me.grupPK.Controls.Add(Me.Label29)
        Me.grupPK.Controls.Add(Me.Label28)
        Me.grupPK.Controls.Add(Me.lab7)
        Me.grupPK.Controls.Add(Me.ComboIntervaloNormal)
        Me.grupPK.Controls.Add(Me.ComboIntervaloMaestro)
        Me.grupPK.Controls.Add(Me.CheckPKnormal)
        Me.grupPK.Controls.Add(Me.ComboFuenteMaestro)
        Me.grupPK.Controls.Add(Me.ComboSizeMaestro)
        Me.grupPK.Controls.Add(Me.CheckPKmaestro)
        Me.grupPK.Controls.Add(Me.comboFuenteSingular)
        Me.grupPK.Controls.Add(Me.lab5)
        Me.grupPK.Controls.Add(Me.lab6)
        Me.grupPK.Controls.Add(Me.ComboSizeSingular)
        Me.grupPK.Controls.Add(Me.CheckPKsingular)
        Me.grupPK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grupPK.ForeColor = System.Drawing.Color.Black
        Me.grupPK.Location = New System.Drawing.Point(15, 16)
        Me.grupPK.Margin = New System.Windows.Forms.Padding(4)
        Me.grupPK.Name = "grupPK"
        Me.grupPK.Padding = New System.Windows.Forms.Padding(4)
        Me.grupPK.Size = New System.Drawing.Size(446, 135)
        Me.grupPK.TabIndex = 9
        Me.grupPK.TabStop = False
        Me.grupPK.Text = "  Mostrar PK's  eje "
        '
        'colPKeje
        '
        Me.colPKeje.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.colPKeje.ForeColor = System.Drawing.Color.Black
        Me.colPKeje.Location = New System.Drawing.Point(385, 37)
        Me.colPKeje.Margin = New System.Windows.Forms.Padding(4)
        Me.colPKeje.Name = "colPKeje"
        Me.colPKeje.Size = New System.Drawing.Size(47, 12)
        Me.colPKeje.TabIndex = 15
        Me.colPKeje.UseVisualStyleBackColor = True
        '
        'lab8
        '
        Me.lab8.AutoSize = True
        Me.lab8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab8.ForeColor = System.Drawing.Color.Black
        Me.lab8.Location = New System.Drawing.Point(389, 17)
        Me.lab8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab8.Name = "lab8"
        Me.lab8.Size = New System.Drawing.Size(31, 13)
        Me.lab8.TabIndex = 14
        Me.lab8.Text = "Color"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(361, 103)
        Me.Label29.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(18, 13)
        Me.Label29.TabIndex = 13
        Me.Label29.Text = "m."
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(361, 71)
        Me.Label28.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(18, 13)
        Me.Label28.TabIndex = 12
        Me.Label28.Text = "m."
        '
        'lab7
        '
        Me.lab7.AutoSize = True
        Me.lab7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab7.ForeColor = System.Drawing.Color.Black
        Me.lab7.Location = New System.Drawing.Point(294, 17)
        Me.lab7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab7.Name = "lab7"
        Me.lab7.Size = New System.Drawing.Size(48, 13)
        Me.lab7.TabIndex = 11
        Me.lab7.Text = "Intervalo"
        '
        'ComboIntervaloNormal
        '
        Me.ComboIntervaloNormal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboIntervaloNormal.FormattingEnabled = True
        Me.ComboIntervaloNormal.Location = New System.Drawing.Point(293, 101)
        Me.ComboIntervaloNormal.Name = "ComboIntervaloNormal"
        Me.ComboIntervaloNormal.Size = New System.Drawing.Size(61, 21)
        Me.ComboIntervaloNormal.TabIndex = 10
        '
        'ComboIntervaloMaestro
        '
        Me.ComboIntervaloMaestro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboIntervaloMaestro.FormattingEnabled = True
        Me.ComboIntervaloMaestro.Location = New System.Drawing.Point(293, 68)
        Me.ComboIntervaloMaestro.Name = "ComboIntervaloMaestro"
        Me.ComboIntervaloMaestro.Size = New System.Drawing.Size(61, 21)
        Me.ComboIntervaloMaestro.TabIndex = 9
        '
        'CheckPKnormal
        '
        Me.CheckPKnormal.AutoSize = True
        Me.CheckPKnormal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckPKnormal.ForeColor = System.Drawing.Color.Black
        Me.CheckPKnormal.Location = New System.Drawing.Point(8, 103)
        Me.CheckPKnormal.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckPKnormal.Name = "CheckPKnormal"
        Me.CheckPKnormal.Size = New System.Drawing.Size(70, 17)
        Me.CheckPKnormal.TabIndex = 8
        Me.CheckPKnormal.Text = "Normales"
        Me.CheckPKnormal.UseVisualStyleBackColor = True
        '
        'ComboFuenteMaestro
        '
        Me.ComboFuenteMaestro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboFuenteMaestro.FormattingEnabled = True
        Me.ComboFuenteMaestro.Location = New System.Drawing.Point(106, 68)
        Me.ComboFuenteMaestro.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboFuenteMaestro.Name = "ComboFuenteMaestro"
        Me.ComboFuenteMaestro.Size = New System.Drawing.Size(128, 21)
        Me.ComboFuenteMaestro.TabIndex = 7
        '
        'ComboSizeMaestro
        '
        Me.ComboSizeMaestro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboSizeMaestro.FormattingEnabled = True
        Me.ComboSizeMaestro.Location = New System.Drawing.Point(242, 68)
        Me.ComboSizeMaestro.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboSizeMaestro.Name = "ComboSizeMaestro"
        Me.ComboSizeMaestro.Size = New System.Drawing.Size(41, 21)
        Me.ComboSizeMaestro.TabIndex = 6
        '
        'CheckPKmaestro
        '
        Me.CheckPKmaestro.AutoSize = True
        Me.CheckPKmaestro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckPKmaestro.ForeColor = System.Drawing.Color.Black
        Me.CheckPKmaestro.Location = New System.Drawing.Point(8, 70)
        Me.CheckPKmaestro.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckPKmaestro.Name = "CheckPKmaestro"
        Me.CheckPKmaestro.Size = New System.Drawing.Size(69, 17)
        Me.CheckPKmaestro.TabIndex = 5
        Me.CheckPKmaestro.Text = "Maestros"
        Me.CheckPKmaestro.UseVisualStyleBackColor = True
        '
        'comboFuenteSingular
        '
        Me.comboFuenteSingular.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboFuenteSingular.FormattingEnabled = True
        Me.comboFuenteSingular.Location = New System.Drawing.Point(106, 34)
        Me.comboFuenteSingular.Margin = New System.Windows.Forms.Padding(4)
        Me.comboFuenteSingular.Name = "comboFuenteSingular"
        Me.comboFuenteSingular.Size = New System.Drawing.Size(128, 21)
        Me.comboFuenteSingular.TabIndex = 4
        '
        'lab5
        '
        Me.lab5.AutoSize = True
        Me.lab5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab5.ForeColor = System.Drawing.Color.Black
        Me.lab5.Location = New System.Drawing.Point(114, 17)
        Me.lab5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab5.Name = "lab5"
        Me.lab5.Size = New System.Drawing.Size(40, 13)
        Me.lab5.TabIndex = 3
        Me.lab5.Text = "Fuente"
        '
        'lab6
        '
        Me.lab6.AutoSize = True
        Me.lab6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab6.ForeColor = System.Drawing.Color.Black
        Me.lab6.Location = New System.Drawing.Point(237, 17)
        Me.lab6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab6.Name = "lab6"
        Me.lab6.Size = New System.Drawing.Size(49, 13)
        Me.lab6.TabIndex = 2
        Me.lab6.Text = "Tamaño "
        '
        'ComboSizeSingular
        '
        Me.ComboSizeSingular.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboSizeSingular.FormattingEnabled = True
        Me.ComboSizeSingular.Location = New System.Drawing.Point(242, 34)
        Me.ComboSizeSingular.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboSizeSingular.Name = "ComboSizeSingular"
        Me.ComboSizeSingular.Size = New System.Drawing.Size(41, 21)
        Me.ComboSizeSingular.TabIndex = 1
        '
        'CheckPKsingular
        '
        Me.CheckPKsingular.AutoSize = True
        Me.CheckPKsingular.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckPKsingular.ForeColor = System.Drawing.Color.Black
        Me.CheckPKsingular.Location = New System.Drawing.Point(8, 36)
        Me.CheckPKsingular.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckPKsingular.Name = "CheckPKsingular"
        Me.CheckPKsingular.Size = New System.Drawing.Size(75, 17)
        Me.CheckPKsingular.TabIndex = 0
        Me.CheckPKsingular.Text = "Singulares"
        Me.CheckPKsingular.UseVisualStyleBackColor = True
        '
        'pestañas
        '
        Me.pestañas.Controls.Add(Me.pestaña_graficos)
        Me.pestañas.Controls.Add(Me.pestaña_unidades)
        Me.pestañas.Location = New System.Drawing.Point(22, 12)
        Me.pestañas.Name = "pestañas"
        Me.pestañas.SelectedIndex = 0
        Me.pestañas.Size = New System.Drawing.Size(486, 464)
        Me.pestañas.TabIndex = 10
        '
        'pestaña_graficos
        '
        Me.pestaña_graficos.Controls.Add(Me.grupCajonFondeado)
        Me.pestaña_graficos.Controls.Add(Me.grupCajonTeorico)
        Me.pestaña_graficos.Controls.Add(Me.grup1)
        Me.pestaña_graficos.Controls.Add(Me.GrupGrid)
        Me.pestaña_graficos.Controls.Add(Me.grup2)
        Me.pestaña_graficos.Controls.Add(Me.GroupBox12)
        Me.pestaña_graficos.Controls.Add(Me.GroupBox3)
        Me.pestaña_graficos.Location = New System.Drawing.Point(4, 22)
        Me.pestaña_graficos.Name = "pestaña_graficos"
        Me.pestaña_graficos.Padding = New System.Windows.Forms.Padding(3)
        Me.pestaña_graficos.Size = New System.Drawing.Size(478, 438)
        Me.pestaña_graficos.TabIndex = 0
        Me.pestaña_graficos.Text = "Gráficos"
        Me.pestaña_graficos.UseVisualStyleBackColor = True
        '
        'grupCajonFondeado
        '
        Me.grupCajonFondeado.Controls.Add(Me.comboTipoLineaFon)
        Me.grupCajonFondeado.Controls.Add(Me.labAnchuraFon)
        Me.grupCajonFondeado.Controls.Add(Me.NumericGrosorlineaCajonFon)
        Me.grupCajonFondeado.Controls.Add(Me.labTipoFon)
        Me.grupCajonFondeado.Controls.Add(Me.colCajonFondeado)
        Me.grupCajonFondeado.Controls.Add(Me.labColorFon)
        Me.grupCajonFondeado.Location = New System.Drawing.Point(16, 370)
        Me.grupCajonFondeado.Name = "grupCajonFondeado"
        Me.grupCajonFondeado.Size = New System.Drawing.Size(447, 49)
        Me.grupCajonFondeado.TabIndex = 10
        Me.grupCajonFondeado.TabStop = False
        Me.grupCajonFondeado.Text = "Cajón Fondeado:"
        '
        'comboTipoLineaFon
        '
        Me.comboTipoLineaFon.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboTipoLineaFon.FormattingEnabled = True
        Me.comboTipoLineaFon.Location = New System.Drawing.Point(88, 20)
        Me.comboTipoLineaFon.Margin = New System.Windows.Forms.Padding(4)
        Me.comboTipoLineaFon.Name = "comboTipoLineaFon"
        Me.comboTipoLineaFon.Size = New System.Drawing.Size(78, 21)
        Me.comboTipoLineaFon.TabIndex = 35
        '
        'labAnchuraFon
        '
        Me.labAnchuraFon.AutoSize = True
        Me.labAnchuraFon.Location = New System.Drawing.Point(188, 25)
        Me.labAnchuraFon.Name = "labAnchuraFon"
        Me.labAnchuraFon.Size = New System.Drawing.Size(84, 13)
        Me.labAnchuraFon.TabIndex = 34
        Me.labAnchuraFon.Text = "Anchura Línea :"
        '
        'NumericGrosorlineaCajonFon
        '
        Me.NumericGrosorlineaCajonFon.BackColor = System.Drawing.Color.White
        Me.NumericGrosorlineaCajonFon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericGrosorlineaCajonFon.ForeColor = System.Drawing.Color.Black
        Me.NumericGrosorlineaCajonFon.Location = New System.Drawing.Point(278, 21)
        Me.NumericGrosorlineaCajonFon.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.NumericGrosorlineaCajonFon.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericGrosorlineaCajonFon.Name = "NumericGrosorlineaCajonFon"
        Me.NumericGrosorlineaCajonFon.ReadOnly = True
        Me.NumericGrosorlineaCajonFon.Size = New System.Drawing.Size(39, 20)
        Me.NumericGrosorlineaCajonFon.TabIndex = 33
        Me.NumericGrosorlineaCajonFon.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericGrosorlineaCajonFon.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'labTipoFon
        '
        Me.labTipoFon.AutoSize = True
        Me.labTipoFon.Location = New System.Drawing.Point(20, 25)
        Me.labTipoFon.Name = "labTipoFon"
        Me.labTipoFon.Size = New System.Drawing.Size(65, 13)
        Me.labTipoFon.TabIndex = 32
        Me.labTipoFon.Text = "Tipo Línea :"
        '
        'colCajonFondeado
        '
        Me.colCajonFondeado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.colCajonFondeado.ForeColor = System.Drawing.Color.Black
        Me.colCajonFondeado.Location = New System.Drawing.Point(383, 28)
        Me.colCajonFondeado.Margin = New System.Windows.Forms.Padding(4)
        Me.colCajonFondeado.Name = "colCajonFondeado"
        Me.colCajonFondeado.Size = New System.Drawing.Size(47, 12)
        Me.colCajonFondeado.TabIndex = 31
        Me.colCajonFondeado.UseVisualStyleBackColor = True
        '
        'labColorFon
        '
        Me.labColorFon.AutoSize = True
        Me.labColorFon.ForeColor = System.Drawing.Color.Black
        Me.labColorFon.Location = New System.Drawing.Point(338, 28)
        Me.labColorFon.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labColorFon.Name = "labColorFon"
        Me.labColorFon.Size = New System.Drawing.Size(37, 13)
        Me.labColorFon.TabIndex = 30
        Me.labColorFon.Text = "Color :"
        '
        'grupCajonTeorico
        '
        Me.grupCajonTeorico.Controls.Add(Me.comboTipoLineaTeo)
        Me.grupCajonTeorico.Controls.Add(Me.labAnchuraTeo)
        Me.grupCajonTeorico.Controls.Add(Me.NumericGrosorlineaCajonTeo)
        Me.grupCajonTeorico.Controls.Add(Me.labTipoTeo)
        Me.grupCajonTeorico.Controls.Add(Me.colCajonTeorico)
        Me.grupCajonTeorico.Controls.Add(Me.labColorTeo)
        Me.grupCajonTeorico.Location = New System.Drawing.Point(16, 315)
        Me.grupCajonTeorico.Name = "grupCajonTeorico"
        Me.grupCajonTeorico.Size = New System.Drawing.Size(447, 49)
        Me.grupCajonTeorico.TabIndex = 9
        Me.grupCajonTeorico.TabStop = False
        Me.grupCajonTeorico.Text = "Cajón Teórico:"
        '
        'comboTipoLineaTeo
        '
        Me.comboTipoLineaTeo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboTipoLineaTeo.FormattingEnabled = True
        Me.comboTipoLineaTeo.Location = New System.Drawing.Point(88, 20)
        Me.comboTipoLineaTeo.Margin = New System.Windows.Forms.Padding(4)
        Me.comboTipoLineaTeo.Name = "comboTipoLineaTeo"
        Me.comboTipoLineaTeo.Size = New System.Drawing.Size(78, 21)
        Me.comboTipoLineaTeo.TabIndex = 35
        '
        'labAnchuraTeo
        '
        Me.labAnchuraTeo.AutoSize = True
        Me.labAnchuraTeo.Location = New System.Drawing.Point(188, 25)
        Me.labAnchuraTeo.Name = "labAnchuraTeo"
        Me.labAnchuraTeo.Size = New System.Drawing.Size(84, 13)
        Me.labAnchuraTeo.TabIndex = 34
        Me.labAnchuraTeo.Text = "Anchura Línea :"
        '
        'NumericGrosorlineaCajonTeo
        '
        Me.NumericGrosorlineaCajonTeo.BackColor = System.Drawing.Color.White
        Me.NumericGrosorlineaCajonTeo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericGrosorlineaCajonTeo.ForeColor = System.Drawing.Color.Black
        Me.NumericGrosorlineaCajonTeo.Location = New System.Drawing.Point(278, 21)
        Me.NumericGrosorlineaCajonTeo.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.NumericGrosorlineaCajonTeo.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericGrosorlineaCajonTeo.Name = "NumericGrosorlineaCajonTeo"
        Me.NumericGrosorlineaCajonTeo.ReadOnly = True
        Me.NumericGrosorlineaCajonTeo.Size = New System.Drawing.Size(39, 20)
        Me.NumericGrosorlineaCajonTeo.TabIndex = 33
        Me.NumericGrosorlineaCajonTeo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericGrosorlineaCajonTeo.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'labTipoTeo
        '
        Me.labTipoTeo.AutoSize = True
        Me.labTipoTeo.Location = New System.Drawing.Point(20, 25)
        Me.labTipoTeo.Name = "labTipoTeo"
        Me.labTipoTeo.Size = New System.Drawing.Size(65, 13)
        Me.labTipoTeo.TabIndex = 32
        Me.labTipoTeo.Text = "Tipo Línea :"
        '
        'colCajonTeorico
        '
        Me.colCajonTeorico.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.colCajonTeorico.ForeColor = System.Drawing.Color.Black
        Me.colCajonTeorico.Location = New System.Drawing.Point(383, 28)
        Me.colCajonTeorico.Margin = New System.Windows.Forms.Padding(4)
        Me.colCajonTeorico.Name = "colCajonTeorico"
        Me.colCajonTeorico.Size = New System.Drawing.Size(47, 12)
        Me.colCajonTeorico.TabIndex = 31
        Me.colCajonTeorico.UseVisualStyleBackColor = True
        '
        'labColorTeo
        '
        Me.labColorTeo.AutoSize = True
        Me.labColorTeo.ForeColor = System.Drawing.Color.Black
        Me.labColorTeo.Location = New System.Drawing.Point(338, 28)
        Me.labColorTeo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labColorTeo.Name = "labColorTeo"
        Me.labColorTeo.Size = New System.Drawing.Size(37, 13)
        Me.labColorTeo.TabIndex = 30
        Me.labColorTeo.Text = "Color :"
        '
        'pestaña_unidades
        '
        Me.pestaña_unidades.Controls.Add(Me.grupPrecision)
        Me.pestaña_unidades.Controls.Add(Me.grupPK)
        Me.pestaña_unidades.Location = New System.Drawing.Point(4, 22)
        Me.pestaña_unidades.Name = "pestaña_unidades"
        Me.pestaña_unidades.Padding = New System.Windows.Forms.Padding(3)
        Me.pestaña_unidades.Size = New System.Drawing.Size(478, 438)
        Me.pestaña_unidades.TabIndex = 1
        Me.pestaña_unidades.Text = "Unidades :"
        Me.pestaña_unidades.UseVisualStyleBackColor = True
        '
        'grupPrecision
        '
        Me.grupPrecision.Controls.Add(Me.lab10)
        Me.grupPrecision.Controls.Add(Me.comboTimer)
        Me.grupPrecision.Controls.Add(Me.lab9)
        Me.grupPrecision.Controls.Add(Me.comboDecimales)
        Me.grupPrecision.Location = New System.Drawing.Point(15, 158)
        Me.grupPrecision.Name = "grupPrecision"
        Me.grupPrecision.Size = New System.Drawing.Size(446, 65)
        Me.grupPrecision.TabIndex = 10
        Me.grupPrecision.TabStop = False
        Me.grupPrecision.Text = "Precisión :"
        '
        'lab10
        '
        Me.lab10.AutoSize = True
        Me.lab10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab10.ForeColor = System.Drawing.Color.Black
        Me.lab10.Location = New System.Drawing.Point(216, 28)
        Me.lab10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab10.Name = "lab10"
        Me.lab10.Size = New System.Drawing.Size(70, 13)
        Me.lab10.TabIndex = 14
        Me.lab10.Text = "Refresco (s) :"
        '
        'comboTimer
        '
        Me.comboTimer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboTimer.FormattingEnabled = True
        Me.comboTimer.Location = New System.Drawing.Point(293, 25)
        Me.comboTimer.Margin = New System.Windows.Forms.Padding(4)
        Me.comboTimer.Name = "comboTimer"
        Me.comboTimer.Size = New System.Drawing.Size(41, 21)
        Me.comboTimer.TabIndex = 13
        '
        'lab9
        '
        Me.lab9.AutoSize = True
        Me.lab9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab9.ForeColor = System.Drawing.Color.Black
        Me.lab9.Location = New System.Drawing.Point(35, 28)
        Me.lab9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab9.Name = "lab9"
        Me.lab9.Size = New System.Drawing.Size(62, 13)
        Me.lab9.TabIndex = 12
        Me.lab9.Text = "Decimales :"
        '
        'comboDecimales
        '
        Me.comboDecimales.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboDecimales.FormattingEnabled = True
        Me.comboDecimales.Location = New System.Drawing.Point(106, 25)
        Me.comboDecimales.Margin = New System.Windows.Forms.Padding(4)
        Me.comboDecimales.Name = "comboDecimales"
        Me.comboDecimales.Size = New System.Drawing.Size(65, 21)
        Me.comboDecimales.TabIndex = 2
        '
        'Form_configGraficos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(525, 515)
        Me.Controls.Add(Me.pestañas)
        Me.Controls.Add(Me.Button_Cancelar)
        Me.Controls.Add(Me.Button_Aceptar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_configGraficos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "    Gráficos"
        Me.grup1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.TrackBarVisibilidad2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        CType(Me.TrackBarVisibilidad1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrupGrid.ResumeLayout(False)
        Me.GrupGrid.PerformLayout()
        Me.grup2.ResumeLayout(False)
        Me.grup2.PerformLayout()
        Me.grupPK.ResumeLayout(False)
        Me.grupPK.PerformLayout()
        Me.pestañas.ResumeLayout(False)
        Me.pestaña_graficos.ResumeLayout(False)
        Me.grupCajonFondeado.ResumeLayout(False)
        Me.grupCajonFondeado.PerformLayout()
        CType(Me.NumericGrosorlineaCajonFon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grupCajonTeorico.ResumeLayout(False)
        Me.grupCajonTeorico.PerformLayout()
        CType(Me.NumericGrosorlineaCajonTeo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pestaña_unidades.ResumeLayout(False)
        Me.grupPrecision.ResumeLayout(False)
        Me.grupPrecision.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grup1 As System.Windows.Forms.GroupBox
    Friend WithEvents colrejilla As System.Windows.Forms.Button
    Friend WithEvents colfondo As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckVerTextoFondo2 As System.Windows.Forms.CheckBox
    Friend WithEvents coltrazofijo2 As System.Windows.Forms.Button
    Friend WithEvents colortrazofondofijo2 As System.Windows.Forms.RadioButton
    Friend WithEvents colortrazofondoorigen2 As System.Windows.Forms.RadioButton
    Friend WithEvents labVisibilidad2 As System.Windows.Forms.Label
    Friend WithEvents TrackBarVisibilidad2 As System.Windows.Forms.TrackBar
    Friend WithEvents CheckFondo2 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckVerTextoFondo1 As System.Windows.Forms.CheckBox
    Friend WithEvents coltrazofijo1 As System.Windows.Forms.Button
    Friend WithEvents colortrazofondofijo1 As System.Windows.Forms.RadioButton
    Friend WithEvents colortrazofondoorigen1 As System.Windows.Forms.RadioButton
    Friend WithEvents labVisibilidad1 As System.Windows.Forms.Label
    Friend WithEvents TrackBarVisibilidad1 As System.Windows.Forms.TrackBar
    Friend WithEvents CheckFondo1 As System.Windows.Forms.CheckBox
    Friend WithEvents GrupGrid As System.Windows.Forms.GroupBox
    Friend WithEvents numfijo As System.Windows.Forms.TextBox
    Friend WithEvents intervalo As System.Windows.Forms.RadioButton
    Friend WithEvents nfijo As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboGridintervalo As System.Windows.Forms.ComboBox
    Friend WithEvents CheckGrid As System.Windows.Forms.CheckBox
    Friend WithEvents Button_Cancelar As System.Windows.Forms.Button
    Friend WithEvents Button_Aceptar As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents lab2 As System.Windows.Forms.Label
    Friend WithEvents lab1 As System.Windows.Forms.Label
    Friend WithEvents grup2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents gradosgirofijo As System.Windows.Forms.TextBox
    Friend WithEvents opcionOrientaCajon As System.Windows.Forms.RadioButton
    Friend WithEvents opcionOrientaFija As System.Windows.Forms.RadioButton
    Friend WithEvents grupPK As System.Windows.Forms.GroupBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents lab7 As System.Windows.Forms.Label
    Friend WithEvents ComboIntervaloNormal As System.Windows.Forms.ComboBox
    Friend WithEvents ComboIntervaloMaestro As System.Windows.Forms.ComboBox
    Friend WithEvents CheckPKnormal As System.Windows.Forms.CheckBox
    Friend WithEvents ComboFuenteMaestro As System.Windows.Forms.ComboBox
    Friend WithEvents ComboSizeMaestro As System.Windows.Forms.ComboBox
    Friend WithEvents CheckPKmaestro As System.Windows.Forms.CheckBox
    Friend WithEvents comboFuenteSingular As System.Windows.Forms.ComboBox
    Friend WithEvents lab5 As System.Windows.Forms.Label
    Friend WithEvents lab6 As System.Windows.Forms.Label
    Friend WithEvents ComboSizeSingular As System.Windows.Forms.ComboBox
    Friend WithEvents CheckPKsingular As System.Windows.Forms.CheckBox
    Friend WithEvents colPKeje As System.Windows.Forms.Button
    Friend WithEvents lab8 As System.Windows.Forms.Label
    Friend WithEvents pestañas As System.Windows.Forms.TabControl
    Friend WithEvents pestaña_graficos As System.Windows.Forms.TabPage
    Friend WithEvents grupCajonTeorico As System.Windows.Forms.GroupBox
    Friend WithEvents pestaña_unidades As System.Windows.Forms.TabPage
    Friend WithEvents comboTipoLineaTeo As System.Windows.Forms.ComboBox
    Friend WithEvents labAnchuraTeo As System.Windows.Forms.Label
    Friend WithEvents NumericGrosorlineaCajonTeo As System.Windows.Forms.NumericUpDown
    Friend WithEvents labTipoTeo As System.Windows.Forms.Label
    Friend WithEvents colCajonTeorico As System.Windows.Forms.Button
    Friend WithEvents labColorTeo As System.Windows.Forms.Label
    Friend WithEvents grupPrecision As System.Windows.Forms.GroupBox
    Friend WithEvents lab10 As System.Windows.Forms.Label
    Friend WithEvents comboTimer As System.Windows.Forms.ComboBox
    Friend WithEvents lab9 As System.Windows.Forms.Label
    Friend WithEvents comboDecimales As System.Windows.Forms.ComboBox
    Friend WithEvents grupCajonFondeado As System.Windows.Forms.GroupBox
    Friend WithEvents comboTipoLineaFon As System.Windows.Forms.ComboBox
    Friend WithEvents labAnchuraFon As System.Windows.Forms.Label
    Friend WithEvents NumericGrosorlineaCajonFon As System.Windows.Forms.NumericUpDown
    Friend WithEvents labTipoFon As System.Windows.Forms.Label
    Friend WithEvents colCajonFondeado As System.Windows.Forms.Button
    Friend WithEvents labColorFon As System.Windows.Forms.Label
End Class
