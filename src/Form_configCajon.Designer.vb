<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_configCajon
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
        Me.Button_C = New System.Windows.Forms.Button()
        Me.Button_B = New System.Windows.Forms.Button()
        Me.txtCentroFase = New System.Windows.Forms.TextBox()
        Me.lab21 = New System.Windows.Forms.Label()
        Me.Button_D = New System.Windows.Forms.Button()
        Me.Button_A = New System.Windows.Forms.Button()
        Me.comboDgps = New System.Windows.Forms.ComboBox()
        Me.comboCgps = New System.Windows.Forms.ComboBox()
        Me.comboBgps = New System.Windows.Forms.ComboBox()
        Me.comboAgps = New System.Windows.Forms.ComboBox()
        Me.txtDoffsetZ = New System.Windows.Forms.TextBox()
        Me.txtDoffsetY = New System.Windows.Forms.TextBox()
        Me.txtDoffsetX = New System.Windows.Forms.TextBox()
        Me.txtCoffsetZ = New System.Windows.Forms.TextBox()
        Me.txtCoffsetY = New System.Windows.Forms.TextBox()
        Me.txtCoffsetX = New System.Windows.Forms.TextBox()
        Me.txtBoffsetZ = New System.Windows.Forms.TextBox()
        Me.txtBoffsetY = New System.Windows.Forms.TextBox()
        Me.txtBoffsetX = New System.Windows.Forms.TextBox()
        Me.txtAoffsetZ = New System.Windows.Forms.TextBox()
        Me.txtAoffsetY = New System.Windows.Forms.TextBox()
        Me.txtAoffsetX = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.grup1 = New System.Windows.Forms.GroupBox()
        Me.checkLineasDireccionCajon = New System.Windows.Forms.CheckBox()
        Me.txtAltoCajon = New System.Windows.Forms.TextBox()
        Me.lab13 = New System.Windows.Forms.Label()
        Me.txtLargoCajon = New System.Windows.Forms.TextBox()
        Me.lab12 = New System.Windows.Forms.Label()
        Me.txtAnchoCajon = New System.Windows.Forms.TextBox()
        Me.lab11 = New System.Windows.Forms.Label()
        Me.Button_Aceptar = New System.Windows.Forms.Button()
        Me.PictureCajon = New System.Windows.Forms.PictureBox()
        Me.Button_Cancelar = New System.Windows.Forms.Button()
        Me.grup4 = New System.Windows.Forms.GroupBox()
        Me.colGPS3 = New System.Windows.Forms.Button()
        Me.lab43 = New System.Windows.Forms.Label()
        Me.colGPS2 = New System.Windows.Forms.Button()
        Me.lab42 = New System.Windows.Forms.Label()
        Me.colGPS1 = New System.Windows.Forms.Button()
        Me.lab41 = New System.Windows.Forms.Label()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.LabCoordenadas = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.grup3 = New System.Windows.Forms.GroupBox()
        Me.txtToleranciaExt = New System.Windows.Forms.TextBox()
        Me.lab32 = New System.Windows.Forms.Label()
        Me.txtRetranqueo = New System.Windows.Forms.TextBox()
        Me.txtToleranciaInt = New System.Windows.Forms.TextBox()
        Me.lab33 = New System.Windows.Forms.Label()
        Me.lab31 = New System.Windows.Forms.Label()
        Me.grup5 = New System.Windows.Forms.GroupBox()
        Me.opcionPitchgrados = New System.Windows.Forms.RadioButton()
        Me.opcionPitchciento = New System.Windows.Forms.RadioButton()
        Me.grup6 = New System.Windows.Forms.GroupBox()
        Me.opcionRollgrados = New System.Windows.Forms.RadioButton()
        Me.opcionRollciento = New System.Windows.Forms.RadioButton()
        Me.grup7 = New System.Windows.Forms.GroupBox()
        Me.checkVerTablasVertices = New System.Windows.Forms.CheckBox()
        Me.grup2.SuspendLayout()
        Me.grup1.SuspendLayout()
        CType(Me.PictureCajon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grup4.SuspendLayout()
        Me.grup3.SuspendLayout()
        Me.grup5.SuspendLayout()
        Me.grup6.SuspendLayout()
        Me.grup7.SuspendLayout()
        Me.SuspendLayout()
        '
        'grup2
        '
        Me.grup2.Controls.Add(Me.Button_C)
        Me.grup2.Controls.Add(Me.Button_B)
        Me.grup2.Controls.Add(Me.txtCentroFase)
        Me.grup2.Controls.Add(Me.lab21)
        Me.grup2.Controls.Add(Me.Button_D)
        Me.grup2.Controls.Add(Me.Button_A)
        Me.grup2.Controls.Add(Me.comboDgps)
        Me.grup2.Controls.Add(Me.comboCgps)
        Me.grup2.Controls.Add(Me.comboBgps)
        Me.grup2.Controls.Add(Me.comboAgps)
        Me.grup2.Controls.Add(Me.txtDoffsetZ)
        Me.grup2.Controls.Add(Me.txtDoffsetY)
        Me.grup2.Controls.Add(Me.txtDoffsetX)
        Me.grup2.Controls.Add(Me.txtCoffsetZ)
        Me.grup2.Controls.Add(Me.txtCoffsetY)
        Me.grup2.Controls.Add(Me.txtCoffsetX)
        Me.grup2.Controls.Add(Me.txtBoffsetZ)
        Me.grup2.Controls.Add(Me.txtBoffsetY)
        Me.grup2.Controls.Add(Me.txtBoffsetX)
        Me.grup2.Controls.Add(Me.txtAoffsetZ)
        Me.grup2.Controls.Add(Me.txtAoffsetY)
        Me.grup2.Controls.Add(Me.txtAoffsetX)
        Me.grup2.Controls.Add(Me.Label11)
        Me.grup2.Controls.Add(Me.Label10)
        Me.grup2.Controls.Add(Me.Label9)
        Me.grup2.Controls.Add(Me.Label8)
        Me.grup2.Controls.Add(Me.Label7)
        Me.grup2.Controls.Add(Me.Label6)
        Me.grup2.Controls.Add(Me.Label5)
        Me.grup2.Controls.Add(Me.Label4)
        Me.grup2.Location = New System.Drawing.Point(12, 110)
        Me.grup2.Name = "grup2"
        Me.grup2.Size = New System.Drawing.Size(495, 233)
        Me.grup2.TabIndex = 3
        Me.grup2.TabStop = False
        Me.grup2.Text = " Propiedades GPS : "
        '
        'Button_C
        '
        Me.Button_C.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_C.Location = New System.Drawing.Point(438, 80)
        Me.Button_C.Name = "Button_C"
        Me.Button_C.Size = New System.Drawing.Size(34, 29)
        Me.Button_C.TabIndex = 28
        Me.Button_C.Text = "┐"
        Me.Button_C.UseVisualStyleBackColor = True
        '
        'Button_B
        '
        Me.Button_B.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_B.Location = New System.Drawing.Point(405, 80)
        Me.Button_B.Name = "Button_B"
        Me.Button_B.Size = New System.Drawing.Size(34, 29)
        Me.Button_B.TabIndex = 27
        Me.Button_B.Text = "┌"
        Me.Button_B.UseVisualStyleBackColor = True
        '
        'txtCentroFase
        '
        Me.txtCentroFase.Location = New System.Drawing.Point(301, 200)
        Me.txtCentroFase.Name = "txtCentroFase"
        Me.txtCentroFase.Size = New System.Drawing.Size(60, 20)
        Me.txtCentroFase.TabIndex = 20
        '
        'lab21
        '
        Me.lab21.AutoSize = True
        Me.lab21.Location = New System.Drawing.Point(70, 203)
        Me.lab21.Name = "lab21"
        Me.lab21.Size = New System.Drawing.Size(225, 13)
        Me.lab21.TabIndex = 26
        Me.lab21.Text = "Distancia a Centro de Fase de la antena GPS:"
        '
        'Button_D
        '
        Me.Button_D.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_D.Location = New System.Drawing.Point(438, 115)
        Me.Button_D.Name = "Button_D"
        Me.Button_D.Size = New System.Drawing.Size(34, 29)
        Me.Button_D.TabIndex = 22
        Me.Button_D.Text = "┘"
        Me.Button_D.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Button_D.UseVisualStyleBackColor = True
        '
        'Button_A
        '
        Me.Button_A.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_A.Location = New System.Drawing.Point(405, 115)
        Me.Button_A.Name = "Button_A"
        Me.Button_A.Size = New System.Drawing.Size(34, 29)
        Me.Button_A.TabIndex = 21
        Me.Button_A.Text = "└"
        Me.Button_A.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button_A.UseVisualStyleBackColor = True
        '
        'comboDgps
        '
        Me.comboDgps.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboDgps.FormattingEnabled = True
        Me.comboDgps.Location = New System.Drawing.Point(287, 155)
        Me.comboDgps.Name = "comboDgps"
        Me.comboDgps.Size = New System.Drawing.Size(84, 21)
        Me.comboDgps.TabIndex = 19
        '
        'comboCgps
        '
        Me.comboCgps.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboCgps.FormattingEnabled = True
        Me.comboCgps.Location = New System.Drawing.Point(287, 120)
        Me.comboCgps.Name = "comboCgps"
        Me.comboCgps.Size = New System.Drawing.Size(84, 21)
        Me.comboCgps.TabIndex = 15
        '
        'comboBgps
        '
        Me.comboBgps.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBgps.FormattingEnabled = True
        Me.comboBgps.Location = New System.Drawing.Point(287, 85)
        Me.comboBgps.Name = "comboBgps"
        Me.comboBgps.Size = New System.Drawing.Size(84, 21)
        Me.comboBgps.TabIndex = 11
        '
        'comboAgps
        '
        Me.comboAgps.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboAgps.FormattingEnabled = True
        Me.comboAgps.Location = New System.Drawing.Point(287, 50)
        Me.comboAgps.Name = "comboAgps"
        Me.comboAgps.Size = New System.Drawing.Size(84, 21)
        Me.comboAgps.TabIndex = 7
        '
        'txtDoffsetZ
        '
        Me.txtDoffsetZ.Location = New System.Drawing.Point(210, 155)
        Me.txtDoffsetZ.Name = "txtDoffsetZ"
        Me.txtDoffsetZ.Size = New System.Drawing.Size(60, 20)
        Me.txtDoffsetZ.TabIndex = 18
        '
        'txtDoffsetY
        '
        Me.txtDoffsetY.Location = New System.Drawing.Point(140, 155)
        Me.txtDoffsetY.Name = "txtDoffsetY"
        Me.txtDoffsetY.Size = New System.Drawing.Size(60, 20)
        Me.txtDoffsetY.TabIndex = 17
        '
        'txtDoffsetX
        '
        Me.txtDoffsetX.Location = New System.Drawing.Point(70, 155)
        Me.txtDoffsetX.Name = "txtDoffsetX"
        Me.txtDoffsetX.Size = New System.Drawing.Size(60, 20)
        Me.txtDoffsetX.TabIndex = 16
        '
        'txtCoffsetZ
        '
        Me.txtCoffsetZ.Location = New System.Drawing.Point(210, 120)
        Me.txtCoffsetZ.Name = "txtCoffsetZ"
        Me.txtCoffsetZ.Size = New System.Drawing.Size(60, 20)
        Me.txtCoffsetZ.TabIndex = 14
        '
        'txtCoffsetY
        '
        Me.txtCoffsetY.Location = New System.Drawing.Point(140, 120)
        Me.txtCoffsetY.Name = "txtCoffsetY"
        Me.txtCoffsetY.Size = New System.Drawing.Size(60, 20)
        Me.txtCoffsetY.TabIndex = 13
        '
        'txtCoffsetX
        '
        Me.txtCoffsetX.Location = New System.Drawing.Point(70, 120)
        Me.txtCoffsetX.Name = "txtCoffsetX"
        Me.txtCoffsetX.Size = New System.Drawing.Size(60, 20)
        Me.txtCoffsetX.TabIndex = 12
        '
        'txtBoffsetZ
        '
        Me.txtBoffsetZ.Location = New System.Drawing.Point(210, 85)
        Me.txtBoffsetZ.Name = "txtBoffsetZ"
        Me.txtBoffsetZ.Size = New System.Drawing.Size(60, 20)
        Me.txtBoffsetZ.TabIndex = 10
        '
        'txtBoffsetY
        '
        Me.txtBoffsetY.Location = New System.Drawing.Point(140, 85)
        Me.txtBoffsetY.Name = "txtBoffsetY"
        Me.txtBoffsetY.Size = New System.Drawing.Size(60, 20)
        Me.txtBoffsetY.TabIndex = 9
        '
        'txtBoffsetX
        '
        Me.txtBoffsetX.Location = New System.Drawing.Point(70, 85)
        Me.txtBoffsetX.Name = "txtBoffsetX"
        Me.txtBoffsetX.Size = New System.Drawing.Size(60, 20)
        Me.txtBoffsetX.TabIndex = 8
        '
        'txtAoffsetZ
        '
        Me.txtAoffsetZ.Location = New System.Drawing.Point(210, 50)
        Me.txtAoffsetZ.Name = "txtAoffsetZ"
        Me.txtAoffsetZ.Size = New System.Drawing.Size(60, 20)
        Me.txtAoffsetZ.TabIndex = 6
        '
        'txtAoffsetY
        '
        Me.txtAoffsetY.Location = New System.Drawing.Point(140, 50)
        Me.txtAoffsetY.Name = "txtAoffsetY"
        Me.txtAoffsetY.Size = New System.Drawing.Size(60, 20)
        Me.txtAoffsetY.TabIndex = 5
        '
        'txtAoffsetX
        '
        Me.txtAoffsetX.Location = New System.Drawing.Point(70, 50)
        Me.txtAoffsetX.Name = "txtAoffsetX"
        Me.txtAoffsetX.Size = New System.Drawing.Size(60, 20)
        Me.txtAoffsetX.TabIndex = 4
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(31, 158)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(24, 13)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "D :"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(31, 123)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(23, 13)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "C :"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(31, 88)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(23, 13)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "B :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(31, 53)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(23, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "A :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(284, 29)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = " GPS :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(207, 29)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Offset Z :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(137, 29)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Offset Y :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(70, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Offset X :"
        '
        'grup1
        '
        Me.grup1.Controls.Add(Me.checkLineasDireccionCajon)
        Me.grup1.Controls.Add(Me.txtAltoCajon)
        Me.grup1.Controls.Add(Me.lab13)
        Me.grup1.Controls.Add(Me.txtLargoCajon)
        Me.grup1.Controls.Add(Me.lab12)
        Me.grup1.Controls.Add(Me.txtAnchoCajon)
        Me.grup1.Controls.Add(Me.lab11)
        Me.grup1.Location = New System.Drawing.Point(12, 12)
        Me.grup1.Name = "grup1"
        Me.grup1.Size = New System.Drawing.Size(495, 92)
        Me.grup1.TabIndex = 2
        Me.grup1.TabStop = False
        Me.grup1.Text = " Propiedades Cajón : "
        '
        'checkLineasDireccionCajon
        '
        Me.checkLineasDireccionCajon.AutoSize = True
        Me.checkLineasDireccionCajon.Location = New System.Drawing.Point(31, 64)
        Me.checkLineasDireccionCajon.Name = "checkLineasDireccionCajon"
        Me.checkLineasDireccionCajon.Size = New System.Drawing.Size(120, 17)
        Me.checkLineasDireccionCajon.TabIndex = 5
        Me.checkLineasDireccionCajon.Text = "ver lineas dirección "
        Me.checkLineasDireccionCajon.UseVisualStyleBackColor = True
        '
        'txtAltoCajon
        '
        Me.txtAltoCajon.Location = New System.Drawing.Point(407, 29)
        Me.txtAltoCajon.Name = "txtAltoCajon"
        Me.txtAltoCajon.Size = New System.Drawing.Size(62, 20)
        Me.txtAltoCajon.TabIndex = 3
        '
        'lab13
        '
        Me.lab13.AutoSize = True
        Me.lab13.Location = New System.Drawing.Point(352, 32)
        Me.lab13.Name = "lab13"
        Me.lab13.Size = New System.Drawing.Size(48, 13)
        Me.lab13.TabIndex = 4
        Me.lab13.Text = "Alto (m) :"
        '
        'txtLargoCajon
        '
        Me.txtLargoCajon.Location = New System.Drawing.Point(250, 29)
        Me.txtLargoCajon.Name = "txtLargoCajon"
        Me.txtLargoCajon.Size = New System.Drawing.Size(62, 20)
        Me.txtLargoCajon.TabIndex = 2
        '
        'lab12
        '
        Me.lab12.AutoSize = True
        Me.lab12.Location = New System.Drawing.Point(187, 32)
        Me.lab12.Name = "lab12"
        Me.lab12.Size = New System.Drawing.Size(57, 13)
        Me.lab12.TabIndex = 2
        Me.lab12.Text = "Largo (m) :"
        '
        'txtAnchoCajon
        '
        Me.txtAnchoCajon.Location = New System.Drawing.Point(94, 29)
        Me.txtAnchoCajon.Name = "txtAnchoCajon"
        Me.txtAnchoCajon.Size = New System.Drawing.Size(62, 20)
        Me.txtAnchoCajon.TabIndex = 1
        '
        'lab11
        '
        Me.lab11.AutoSize = True
        Me.lab11.Location = New System.Drawing.Point(27, 32)
        Me.lab11.Name = "lab11"
        Me.lab11.Size = New System.Drawing.Size(61, 13)
        Me.lab11.TabIndex = 0
        Me.lab11.Text = "Ancho (m) :"
        '
        'Button_Aceptar
        '
        Me.Button_Aceptar.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button_Aceptar.Location = New System.Drawing.Point(666, 488)
        Me.Button_Aceptar.Name = "Button_Aceptar"
        Me.Button_Aceptar.Size = New System.Drawing.Size(79, 22)
        Me.Button_Aceptar.TabIndex = 28
        Me.Button_Aceptar.Text = "Aceptar"
        Me.Button_Aceptar.UseVisualStyleBackColor = True
        '
        'PictureCajon
        '
        Me.PictureCajon.BackColor = System.Drawing.Color.Black
        Me.PictureCajon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureCajon.Cursor = System.Windows.Forms.Cursors.Cross
        Me.PictureCajon.Location = New System.Drawing.Point(529, 12)
        Me.PictureCajon.Name = "PictureCajon"
        Me.PictureCajon.Size = New System.Drawing.Size(314, 460)
        Me.PictureCajon.TabIndex = 26
        Me.PictureCajon.TabStop = False
        '
        'Button_Cancelar
        '
        Me.Button_Cancelar.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button_Cancelar.Location = New System.Drawing.Point(764, 488)
        Me.Button_Cancelar.Name = "Button_Cancelar"
        Me.Button_Cancelar.Size = New System.Drawing.Size(79, 22)
        Me.Button_Cancelar.TabIndex = 29
        Me.Button_Cancelar.Text = "Cancelar"
        Me.Button_Cancelar.UseVisualStyleBackColor = True
        '
        'grup4
        '
        Me.grup4.Controls.Add(Me.colGPS3)
        Me.grup4.Controls.Add(Me.lab43)
        Me.grup4.Controls.Add(Me.colGPS2)
        Me.grup4.Controls.Add(Me.lab42)
        Me.grup4.Controls.Add(Me.colGPS1)
        Me.grup4.Controls.Add(Me.lab41)
        Me.grup4.Location = New System.Drawing.Point(12, 461)
        Me.grup4.Name = "grup4"
        Me.grup4.Size = New System.Drawing.Size(312, 53)
        Me.grup4.TabIndex = 28
        Me.grup4.TabStop = False
        Me.grup4.Text = "  Colores GPS : "
        '
        'colGPS3
        '
        Me.colGPS3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.colGPS3.ForeColor = System.Drawing.Color.Black
        Me.colGPS3.Location = New System.Drawing.Point(254, 29)
        Me.colGPS3.Margin = New System.Windows.Forms.Padding(4)
        Me.colGPS3.Name = "colGPS3"
        Me.colGPS3.Size = New System.Drawing.Size(47, 12)
        Me.colGPS3.TabIndex = 27
        Me.colGPS3.UseVisualStyleBackColor = True
        '
        'lab43
        '
        Me.lab43.AutoSize = True
        Me.lab43.ForeColor = System.Drawing.Color.Black
        Me.lab43.Location = New System.Drawing.Point(214, 27)
        Me.lab43.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab43.Name = "lab43"
        Me.lab43.Size = New System.Drawing.Size(41, 13)
        Me.lab43.TabIndex = 10
        Me.lab43.Text = "GPS3 :"
        '
        'colGPS2
        '
        Me.colGPS2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.colGPS2.ForeColor = System.Drawing.Color.Black
        Me.colGPS2.Location = New System.Drawing.Point(154, 29)
        Me.colGPS2.Margin = New System.Windows.Forms.Padding(4)
        Me.colGPS2.Name = "colGPS2"
        Me.colGPS2.Size = New System.Drawing.Size(47, 12)
        Me.colGPS2.TabIndex = 26
        Me.colGPS2.UseVisualStyleBackColor = True
        '
        'lab42
        '
        Me.lab42.AutoSize = True
        Me.lab42.ForeColor = System.Drawing.Color.Black
        Me.lab42.Location = New System.Drawing.Point(114, 29)
        Me.lab42.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab42.Name = "lab42"
        Me.lab42.Size = New System.Drawing.Size(41, 13)
        Me.lab42.TabIndex = 8
        Me.lab42.Text = "GPS2 :"
        '
        'colGPS1
        '
        Me.colGPS1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.colGPS1.ForeColor = System.Drawing.Color.Black
        Me.colGPS1.Location = New System.Drawing.Point(54, 29)
        Me.colGPS1.Margin = New System.Windows.Forms.Padding(4)
        Me.colGPS1.Name = "colGPS1"
        Me.colGPS1.Size = New System.Drawing.Size(47, 12)
        Me.colGPS1.TabIndex = 25
        Me.colGPS1.UseVisualStyleBackColor = True
        '
        'lab41
        '
        Me.lab41.AutoSize = True
        Me.lab41.ForeColor = System.Drawing.Color.Black
        Me.lab41.Location = New System.Drawing.Point(14, 27)
        Me.lab41.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab41.Name = "lab41"
        Me.lab41.Size = New System.Drawing.Size(41, 13)
        Me.lab41.TabIndex = 6
        Me.lab41.Text = "GPS1 :"
        '
        'LabCoordenadas
        '
        Me.LabCoordenadas.AutoSize = True
        Me.LabCoordenadas.BackColor = System.Drawing.Color.Black
        Me.LabCoordenadas.ForeColor = System.Drawing.Color.White
        Me.LabCoordenadas.Location = New System.Drawing.Point(538, 22)
        Me.LabCoordenadas.Name = "LabCoordenadas"
        Me.LabCoordenadas.Size = New System.Drawing.Size(40, 13)
        Me.LabCoordenadas.TabIndex = 69
        Me.LabCoordenadas.Text = "( 0 , 0 )"
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(405, 97)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(34, 29)
        Me.Button1.TabIndex = 21
        Me.Button1.Text = "└"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button1.UseVisualStyleBackColor = True
        '
        'grup3
        '
        Me.grup3.Controls.Add(Me.txtToleranciaExt)
        Me.grup3.Controls.Add(Me.lab32)
        Me.grup3.Controls.Add(Me.txtRetranqueo)
        Me.grup3.Controls.Add(Me.txtToleranciaInt)
        Me.grup3.Controls.Add(Me.lab33)
        Me.grup3.Controls.Add(Me.lab31)
        Me.grup3.Location = New System.Drawing.Point(12, 349)
        Me.grup3.Name = "grup3"
        Me.grup3.Size = New System.Drawing.Size(495, 56)
        Me.grup3.TabIndex = 70
        Me.grup3.TabStop = False
        Me.grup3.Text = "  Tolerancias - Retranqueo : "
        '
        'txtToleranciaExt
        '
        Me.txtToleranciaExt.Location = New System.Drawing.Point(262, 24)
        Me.txtToleranciaExt.Name = "txtToleranciaExt"
        Me.txtToleranciaExt.Size = New System.Drawing.Size(60, 20)
        Me.txtToleranciaExt.TabIndex = 12
        '
        'lab32
        '
        Me.lab32.AutoSize = True
        Me.lab32.ForeColor = System.Drawing.Color.Black
        Me.lab32.Location = New System.Drawing.Point(183, 27)
        Me.lab32.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab32.Name = "lab32"
        Me.lab32.Size = New System.Drawing.Size(77, 13)
        Me.lab32.TabIndex = 11
        Me.lab32.Text = "Tolerancia ext:"
        '
        'txtRetranqueo
        '
        Me.txtRetranqueo.Location = New System.Drawing.Point(405, 24)
        Me.txtRetranqueo.Name = "txtRetranqueo"
        Me.txtRetranqueo.Size = New System.Drawing.Size(60, 20)
        Me.txtRetranqueo.TabIndex = 10
        '
        'txtToleranciaInt
        '
        Me.txtToleranciaInt.Location = New System.Drawing.Point(101, 24)
        Me.txtToleranciaInt.Name = "txtToleranciaInt"
        Me.txtToleranciaInt.Size = New System.Drawing.Size(60, 20)
        Me.txtToleranciaInt.TabIndex = 9
        '
        'lab33
        '
        Me.lab33.AutoSize = True
        Me.lab33.ForeColor = System.Drawing.Color.Black
        Me.lab33.Location = New System.Drawing.Point(335, 27)
        Me.lab33.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab33.Name = "lab33"
        Me.lab33.Size = New System.Drawing.Size(66, 13)
        Me.lab33.TabIndex = 8
        Me.lab33.Text = "Retranqueo:"
        '
        'lab31
        '
        Me.lab31.AutoSize = True
        Me.lab31.ForeColor = System.Drawing.Color.Black
        Me.lab31.Location = New System.Drawing.Point(23, 27)
        Me.lab31.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab31.Name = "lab31"
        Me.lab31.Size = New System.Drawing.Size(74, 13)
        Me.lab31.TabIndex = 6
        Me.lab31.Text = "Tolerancia int:"
        '
        'grup5
        '
        Me.grup5.Controls.Add(Me.opcionPitchgrados)
        Me.grup5.Controls.Add(Me.opcionPitchciento)
        Me.grup5.Location = New System.Drawing.Point(12, 411)
        Me.grup5.Name = "grup5"
        Me.grup5.Size = New System.Drawing.Size(244, 44)
        Me.grup5.TabIndex = 71
        Me.grup5.TabStop = False
        Me.grup5.Text = "  Unidades  Pitch : "
        '
        'opcionPitchgrados
        '
        Me.opcionPitchgrados.AutoSize = True
        Me.opcionPitchgrados.Location = New System.Drawing.Point(131, 18)
        Me.opcionPitchgrados.Name = "opcionPitchgrados"
        Me.opcionPitchgrados.Size = New System.Drawing.Size(57, 17)
        Me.opcionPitchgrados.TabIndex = 3
        Me.opcionPitchgrados.Text = "grados"
        Me.opcionPitchgrados.UseVisualStyleBackColor = True
        '
        'opcionPitchciento
        '
        Me.opcionPitchciento.AutoSize = True
        Me.opcionPitchciento.Checked = True
        Me.opcionPitchciento.Location = New System.Drawing.Point(54, 18)
        Me.opcionPitchciento.Name = "opcionPitchciento"
        Me.opcionPitchciento.Size = New System.Drawing.Size(33, 17)
        Me.opcionPitchciento.TabIndex = 2
        Me.opcionPitchciento.TabStop = True
        Me.opcionPitchciento.Text = "%"
        Me.opcionPitchciento.UseVisualStyleBackColor = True
        '
        'grup6
        '
        Me.grup6.Controls.Add(Me.opcionRollgrados)
        Me.grup6.Controls.Add(Me.opcionRollciento)
        Me.grup6.Location = New System.Drawing.Point(265, 411)
        Me.grup6.Name = "grup6"
        Me.grup6.Size = New System.Drawing.Size(242, 44)
        Me.grup6.TabIndex = 72
        Me.grup6.TabStop = False
        Me.grup6.Text = "  Unidades  Roll : "
        '
        'opcionRollgrados
        '
        Me.opcionRollgrados.AutoSize = True
        Me.opcionRollgrados.Location = New System.Drawing.Point(131, 18)
        Me.opcionRollgrados.Name = "opcionRollgrados"
        Me.opcionRollgrados.Size = New System.Drawing.Size(57, 17)
        Me.opcionRollgrados.TabIndex = 1
        Me.opcionRollgrados.Text = "grados"
        Me.opcionRollgrados.UseVisualStyleBackColor = True
        '
        'opcionRollciento
        '
        Me.opcionRollciento.AutoSize = True
        Me.opcionRollciento.Checked = True
        Me.opcionRollciento.Location = New System.Drawing.Point(54, 18)
        Me.opcionRollciento.Name = "opcionRollciento"
        Me.opcionRollciento.Size = New System.Drawing.Size(33, 17)
        Me.opcionRollciento.TabIndex = 0
        Me.opcionRollciento.TabStop = True
        Me.opcionRollciento.Text = "%"
        Me.opcionRollciento.UseVisualStyleBackColor = True
        '
        'grup7
        '
        Me.grup7.Controls.Add(Me.checkVerTablasVertices)
        Me.grup7.Location = New System.Drawing.Point(334, 461)
        Me.grup7.Name = "grup7"
        Me.grup7.Size = New System.Drawing.Size(173, 53)
        Me.grup7.TabIndex = 73
        Me.grup7.TabStop = False
        Me.grup7.Text = " Visualizar : "
        '
        'checkVerTablasVertices
        '
        Me.checkVerTablasVertices.AutoSize = True
        Me.checkVerTablasVertices.Location = New System.Drawing.Point(38, 24)
        Me.checkVerTablasVertices.Name = "checkVerTablasVertices"
        Me.checkVerTablasVertices.Size = New System.Drawing.Size(98, 17)
        Me.checkVerTablasVertices.TabIndex = 0
        Me.checkVerTablasVertices.Text = "Tablas vertices"
        Me.checkVerTablasVertices.UseVisualStyleBackColor = True
        '
        'Form_configCajon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(863, 527)
        Me.Controls.Add(Me.grup7)
        Me.Controls.Add(Me.grup6)
        Me.Controls.Add(Me.grup5)
        Me.Controls.Add(Me.grup3)
        Me.Controls.Add(Me.LabCoordenadas)
        Me.Controls.Add(Me.grup4)
        Me.Controls.Add(Me.Button_Cancelar)
        Me.Controls.Add(Me.PictureCajon)
        Me.Controls.Add(Me.Button_Aceptar)
        Me.Controls.Add(Me.grup2)
        Me.Controls.Add(Me.grup1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_configCajon"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "  Cajón"
        Me.grup2.ResumeLayout(False)
        Me.grup2.PerformLayout()
        Me.grup1.ResumeLayout(False)
        Me.grup1.PerformLayout()
        CType(Me.PictureCajon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grup4.ResumeLayout(False)
        Me.grup4.PerformLayout()
        Me.grup3.ResumeLayout(False)
        Me.grup3.PerformLayout()
        Me.grup5.ResumeLayout(False)
        Me.grup5.PerformLayout()
        Me.grup6.ResumeLayout(False)
        Me.grup6.PerformLayout()
        Me.grup7.ResumeLayout(False)
        Me.grup7.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grup2 As System.Windows.Forms.GroupBox
    Friend WithEvents comboDgps As System.Windows.Forms.ComboBox
    Friend WithEvents comboCgps As System.Windows.Forms.ComboBox
    Friend WithEvents comboBgps As System.Windows.Forms.ComboBox
    Friend WithEvents comboAgps As System.Windows.Forms.ComboBox
    Friend WithEvents txtDoffsetZ As System.Windows.Forms.TextBox
    Friend WithEvents txtDoffsetY As System.Windows.Forms.TextBox
    Friend WithEvents txtDoffsetX As System.Windows.Forms.TextBox
    Friend WithEvents txtCoffsetZ As System.Windows.Forms.TextBox
    Friend WithEvents txtCoffsetY As System.Windows.Forms.TextBox
    Friend WithEvents txtCoffsetX As System.Windows.Forms.TextBox
    Friend WithEvents txtBoffsetZ As System.Windows.Forms.TextBox
    Friend WithEvents txtBoffsetY As System.Windows.Forms.TextBox
    Friend WithEvents txtBoffsetX As System.Windows.Forms.TextBox
    Friend WithEvents txtAoffsetZ As System.Windows.Forms.TextBox
    Friend WithEvents txtAoffsetY As System.Windows.Forms.TextBox
    Friend WithEvents txtAoffsetX As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents grup1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtAltoCajon As System.Windows.Forms.TextBox
    Friend WithEvents lab13 As System.Windows.Forms.Label
    Friend WithEvents txtLargoCajon As System.Windows.Forms.TextBox
    Friend WithEvents lab12 As System.Windows.Forms.Label
    Friend WithEvents txtAnchoCajon As System.Windows.Forms.TextBox
    Friend WithEvents lab11 As System.Windows.Forms.Label
    Friend WithEvents txtCentroFase As System.Windows.Forms.TextBox
    Friend WithEvents lab21 As System.Windows.Forms.Label
    Friend WithEvents Button_D As System.Windows.Forms.Button
    Friend WithEvents Button_A As System.Windows.Forms.Button
    Friend WithEvents Button_Aceptar As System.Windows.Forms.Button
    Friend WithEvents PictureCajon As System.Windows.Forms.PictureBox
    Friend WithEvents Button_Cancelar As System.Windows.Forms.Button
    Friend WithEvents grup4 As System.Windows.Forms.GroupBox
    Friend WithEvents colGPS3 As System.Windows.Forms.Button
    Friend WithEvents lab43 As System.Windows.Forms.Label
    Friend WithEvents colGPS2 As System.Windows.Forms.Button
    Friend WithEvents lab42 As System.Windows.Forms.Label
    Friend WithEvents colGPS1 As System.Windows.Forms.Button
    Friend WithEvents lab41 As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Button_C As System.Windows.Forms.Button
    Friend WithEvents Button_B As System.Windows.Forms.Button
    Friend WithEvents LabCoordenadas As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents grup3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtToleranciaExt As System.Windows.Forms.TextBox
    Friend WithEvents lab32 As System.Windows.Forms.Label
    Friend WithEvents txtRetranqueo As System.Windows.Forms.TextBox
    Friend WithEvents txtToleranciaInt As System.Windows.Forms.TextBox
    Friend WithEvents lab33 As System.Windows.Forms.Label
    Friend WithEvents lab31 As System.Windows.Forms.Label
    Friend WithEvents grup5 As System.Windows.Forms.GroupBox
    Friend WithEvents opcionPitchgrados As System.Windows.Forms.RadioButton
    Friend WithEvents opcionPitchciento As System.Windows.Forms.RadioButton
    Friend WithEvents grup6 As System.Windows.Forms.GroupBox
    Friend WithEvents opcionRollgrados As System.Windows.Forms.RadioButton
    Friend WithEvents opcionRollciento As System.Windows.Forms.RadioButton
    Friend WithEvents checkLineasDireccionCajon As System.Windows.Forms.CheckBox
    Friend WithEvents grup7 As System.Windows.Forms.GroupBox
    Friend WithEvents checkVerTablasVertices As System.Windows.Forms.CheckBox
End Class
