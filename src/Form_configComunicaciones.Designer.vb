<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_configComunicaciones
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
        Me.GroupBox17 = New System.Windows.Forms.GroupBox
        Me.labModo2 = New System.Windows.Forms.Label
        Me.comboGPS2Modo = New System.Windows.Forms.ComboBox
        Me.ComboGPS2_PuertoSerie = New System.Windows.Forms.ComboBox
        Me.ComboGPS2_Baudios = New System.Windows.Forms.ComboBox
        Me.labBaudios2 = New System.Windows.Forms.Label
        Me.labPuertoSerie2 = New System.Windows.Forms.Label
        Me.RadioButtonGPS2_Connect_Serial = New System.Windows.Forms.RadioButton
        Me.RadioButtonGPS2_Connect_TCPIP = New System.Windows.Forms.RadioButton
        Me.txtGPS2_Puerto = New System.Windows.Forms.TextBox
        Me.Label75 = New System.Windows.Forms.Label
        Me.txtGPS2_IP = New System.Windows.Forms.TextBox
        Me.labPuerto2 = New System.Windows.Forms.Label
        Me.GroupBox_GPS1 = New System.Windows.Forms.GroupBox
        Me.labModo1 = New System.Windows.Forms.Label
        Me.comboGPS1Modo = New System.Windows.Forms.ComboBox
        Me.ComboGPS1_PuertoSerie = New System.Windows.Forms.ComboBox
        Me.ComboGPS1_Baudios = New System.Windows.Forms.ComboBox
        Me.labBaudios1 = New System.Windows.Forms.Label
        Me.labPuertoSerie1 = New System.Windows.Forms.Label
        Me.RadioButtonGPS1_Connect_Serial = New System.Windows.Forms.RadioButton
        Me.RadioButtonGPS1_Connect_TCPIP = New System.Windows.Forms.RadioButton
        Me.txtGPS1_Puerto = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtGPS1_IP = New System.Windows.Forms.TextBox
        Me.labPuerto1 = New System.Windows.Forms.Label
        Me.Button_Cancelar = New System.Windows.Forms.Button
        Me.Button_Aceptar = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.labModo3 = New System.Windows.Forms.Label
        Me.ComboGPS3Modo = New System.Windows.Forms.ComboBox
        Me.ComboGPS3_PuertoSerie = New System.Windows.Forms.ComboBox
        Me.ComboGPS3_Baudios = New System.Windows.Forms.ComboBox
        Me.labBaudios3 = New System.Windows.Forms.Label
        Me.labPuertoSerie3 = New System.Windows.Forms.Label
        Me.RadioButtonGPS3_Connect_Serial = New System.Windows.Forms.RadioButton
        Me.RadioButtonGPS3_Connect_TCPIP = New System.Windows.Forms.RadioButton
        Me.txtGPS3_Puerto = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtGPS3_IP = New System.Windows.Forms.TextBox
        Me.labPuerto3 = New System.Windows.Forms.Label
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox_GPS1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.labModo2)
        Me.GroupBox17.Controls.Add(Me.comboGPS2Modo)
        Me.GroupBox17.Controls.Add(Me.ComboGPS2_PuertoSerie)
        Me.GroupBox17.Controls.Add(Me.ComboGPS2_Baudios)
        Me.GroupBox17.Controls.Add(Me.labBaudios2)
        Me.GroupBox17.Controls.Add(Me.labPuertoSerie2)
        Me.GroupBox17.Controls.Add(Me.RadioButtonGPS2_Connect_Serial)
        Me.GroupBox17.Controls.Add(Me.RadioButtonGPS2_Connect_TCPIP)
        Me.GroupBox17.Controls.Add(Me.txtGPS2_Puerto)
        Me.GroupBox17.Controls.Add(Me.Label75)
        Me.GroupBox17.Controls.Add(Me.txtGPS2_IP)
        Me.GroupBox17.Controls.Add(Me.labPuerto2)
        Me.GroupBox17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox17.ForeColor = System.Drawing.Color.Black
        Me.GroupBox17.Location = New System.Drawing.Point(12, 206)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(293, 178)
        Me.GroupBox17.TabIndex = 1
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "GPS2: "
        '
        'labModo2
        '
        Me.labModo2.AutoSize = True
        Me.labModo2.Location = New System.Drawing.Point(36, 121)
        Me.labModo2.Name = "labModo2"
        Me.labModo2.Size = New System.Drawing.Size(34, 13)
        Me.labModo2.TabIndex = 10
        Me.labModo2.Text = "Modo"
        '
        'comboGPS2Modo
        '
        Me.comboGPS2Modo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboGPS2Modo.FormattingEnabled = True
        Me.comboGPS2Modo.Location = New System.Drawing.Point(39, 137)
        Me.comboGPS2Modo.Name = "comboGPS2Modo"
        Me.comboGPS2Modo.Size = New System.Drawing.Size(127, 21)
        Me.comboGPS2Modo.TabIndex = 11
        '
        'ComboGPS2_PuertoSerie
        '
        Me.ComboGPS2_PuertoSerie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboGPS2_PuertoSerie.Enabled = False
        Me.ComboGPS2_PuertoSerie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboGPS2_PuertoSerie.FormattingEnabled = True
        Me.ComboGPS2_PuertoSerie.Location = New System.Drawing.Point(39, 86)
        Me.ComboGPS2_PuertoSerie.Name = "ComboGPS2_PuertoSerie"
        Me.ComboGPS2_PuertoSerie.Size = New System.Drawing.Size(127, 21)
        Me.ComboGPS2_PuertoSerie.TabIndex = 7
        '
        'ComboGPS2_Baudios
        '
        Me.ComboGPS2_Baudios.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboGPS2_Baudios.Enabled = False
        Me.ComboGPS2_Baudios.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboGPS2_Baudios.FormattingEnabled = True
        Me.ComboGPS2_Baudios.Location = New System.Drawing.Point(177, 86)
        Me.ComboGPS2_Baudios.Name = "ComboGPS2_Baudios"
        Me.ComboGPS2_Baudios.Size = New System.Drawing.Size(90, 21)
        Me.ComboGPS2_Baudios.TabIndex = 9
        '
        'labBaudios2
        '
        Me.labBaudios2.AutoSize = True
        Me.labBaudios2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labBaudios2.ForeColor = System.Drawing.Color.Black
        Me.labBaudios2.Location = New System.Drawing.Point(174, 70)
        Me.labBaudios2.Name = "labBaudios2"
        Me.labBaudios2.Size = New System.Drawing.Size(48, 13)
        Me.labBaudios2.TabIndex = 8
        Me.labBaudios2.Text = "Baudios:"
        '
        'labPuertoSerie2
        '
        Me.labPuertoSerie2.AutoSize = True
        Me.labPuertoSerie2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPuertoSerie2.ForeColor = System.Drawing.Color.Black
        Me.labPuertoSerie2.Location = New System.Drawing.Point(36, 70)
        Me.labPuertoSerie2.Name = "labPuertoSerie2"
        Me.labPuertoSerie2.Size = New System.Drawing.Size(41, 13)
        Me.labPuertoSerie2.TabIndex = 5
        Me.labPuertoSerie2.Text = "Puerto:"
        '
        'RadioButtonGPS2_Connect_Serial
        '
        Me.RadioButtonGPS2_Connect_Serial.AutoSize = True
        Me.RadioButtonGPS2_Connect_Serial.Location = New System.Drawing.Point(16, 89)
        Me.RadioButtonGPS2_Connect_Serial.Name = "RadioButtonGPS2_Connect_Serial"
        Me.RadioButtonGPS2_Connect_Serial.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonGPS2_Connect_Serial.TabIndex = 6
        Me.RadioButtonGPS2_Connect_Serial.UseVisualStyleBackColor = True
        '
        'RadioButtonGPS2_Connect_TCPIP
        '
        Me.RadioButtonGPS2_Connect_TCPIP.AutoSize = True
        Me.RadioButtonGPS2_Connect_TCPIP.Checked = True
        Me.RadioButtonGPS2_Connect_TCPIP.Location = New System.Drawing.Point(16, 44)
        Me.RadioButtonGPS2_Connect_TCPIP.Name = "RadioButtonGPS2_Connect_TCPIP"
        Me.RadioButtonGPS2_Connect_TCPIP.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonGPS2_Connect_TCPIP.TabIndex = 1
        Me.RadioButtonGPS2_Connect_TCPIP.TabStop = True
        Me.RadioButtonGPS2_Connect_TCPIP.UseVisualStyleBackColor = True
        '
        'txtGPS2_Puerto
        '
        Me.txtGPS2_Puerto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGPS2_Puerto.Location = New System.Drawing.Point(177, 40)
        Me.txtGPS2_Puerto.Name = "txtGPS2_Puerto"
        Me.txtGPS2_Puerto.Size = New System.Drawing.Size(90, 20)
        Me.txtGPS2_Puerto.TabIndex = 4
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.ForeColor = System.Drawing.Color.Black
        Me.Label75.Location = New System.Drawing.Point(36, 24)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(20, 13)
        Me.Label75.TabIndex = 0
        Me.Label75.Text = "IP:"
        '
        'txtGPS2_IP
        '
        Me.txtGPS2_IP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGPS2_IP.Location = New System.Drawing.Point(39, 40)
        Me.txtGPS2_IP.Name = "txtGPS2_IP"
        Me.txtGPS2_IP.Size = New System.Drawing.Size(127, 20)
        Me.txtGPS2_IP.TabIndex = 2
        '
        'labPuerto2
        '
        Me.labPuerto2.AutoSize = True
        Me.labPuerto2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPuerto2.ForeColor = System.Drawing.Color.Black
        Me.labPuerto2.Location = New System.Drawing.Point(174, 24)
        Me.labPuerto2.Name = "labPuerto2"
        Me.labPuerto2.Size = New System.Drawing.Size(41, 13)
        Me.labPuerto2.TabIndex = 3
        Me.labPuerto2.Text = "Puerto:"
        '
        'GroupBox_GPS1
        '
        Me.GroupBox_GPS1.Controls.Add(Me.labModo1)
        Me.GroupBox_GPS1.Controls.Add(Me.comboGPS1Modo)
        Me.GroupBox_GPS1.Controls.Add(Me.ComboGPS1_PuertoSerie)
        Me.GroupBox_GPS1.Controls.Add(Me.ComboGPS1_Baudios)
        Me.GroupBox_GPS1.Controls.Add(Me.labBaudios1)
        Me.GroupBox_GPS1.Controls.Add(Me.labPuertoSerie1)
        Me.GroupBox_GPS1.Controls.Add(Me.RadioButtonGPS1_Connect_Serial)
        Me.GroupBox_GPS1.Controls.Add(Me.RadioButtonGPS1_Connect_TCPIP)
        Me.GroupBox_GPS1.Controls.Add(Me.txtGPS1_Puerto)
        Me.GroupBox_GPS1.Controls.Add(Me.Label1)
        Me.GroupBox_GPS1.Controls.Add(Me.txtGPS1_IP)
        Me.GroupBox_GPS1.Controls.Add(Me.labPuerto1)
        Me.GroupBox_GPS1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_GPS1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox_GPS1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox_GPS1.Name = "GroupBox_GPS1"
        Me.GroupBox_GPS1.Size = New System.Drawing.Size(293, 178)
        Me.GroupBox_GPS1.TabIndex = 0
        Me.GroupBox_GPS1.TabStop = False
        Me.GroupBox_GPS1.Text = "GPS1: "
        '
        'labModo1
        '
        Me.labModo1.AutoSize = True
        Me.labModo1.Location = New System.Drawing.Point(36, 121)
        Me.labModo1.Name = "labModo1"
        Me.labModo1.Size = New System.Drawing.Size(34, 13)
        Me.labModo1.TabIndex = 10
        Me.labModo1.Text = "Modo"
        '
        'comboGPS1Modo
        '
        Me.comboGPS1Modo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboGPS1Modo.FormattingEnabled = True
        Me.comboGPS1Modo.Location = New System.Drawing.Point(39, 137)
        Me.comboGPS1Modo.Name = "comboGPS1Modo"
        Me.comboGPS1Modo.Size = New System.Drawing.Size(127, 21)
        Me.comboGPS1Modo.TabIndex = 11
        '
        'ComboGPS1_PuertoSerie
        '
        Me.ComboGPS1_PuertoSerie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboGPS1_PuertoSerie.Enabled = False
        Me.ComboGPS1_PuertoSerie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboGPS1_PuertoSerie.FormattingEnabled = True
        Me.ComboGPS1_PuertoSerie.Location = New System.Drawing.Point(39, 86)
        Me.ComboGPS1_PuertoSerie.Name = "ComboGPS1_PuertoSerie"
        Me.ComboGPS1_PuertoSerie.Size = New System.Drawing.Size(127, 21)
        Me.ComboGPS1_PuertoSerie.TabIndex = 7
        '
        'ComboGPS1_Baudios
        '
        Me.ComboGPS1_Baudios.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboGPS1_Baudios.Enabled = False
        Me.ComboGPS1_Baudios.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboGPS1_Baudios.FormattingEnabled = True
        Me.ComboGPS1_Baudios.Location = New System.Drawing.Point(177, 86)
        Me.ComboGPS1_Baudios.Name = "ComboGPS1_Baudios"
        Me.ComboGPS1_Baudios.Size = New System.Drawing.Size(90, 21)
        Me.ComboGPS1_Baudios.TabIndex = 9
        '
        'labBaudios1
        '
        Me.labBaudios1.AutoSize = True
        Me.labBaudios1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labBaudios1.ForeColor = System.Drawing.Color.Black
        Me.labBaudios1.Location = New System.Drawing.Point(174, 70)
        Me.labBaudios1.Name = "labBaudios1"
        Me.labBaudios1.Size = New System.Drawing.Size(48, 13)
        Me.labBaudios1.TabIndex = 8
        Me.labBaudios1.Text = "Baudios:"
        '
        'labPuertoSerie1
        '
        Me.labPuertoSerie1.AutoSize = True
        Me.labPuertoSerie1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPuertoSerie1.ForeColor = System.Drawing.Color.Black
        Me.labPuertoSerie1.Location = New System.Drawing.Point(36, 70)
        Me.labPuertoSerie1.Name = "labPuertoSerie1"
        Me.labPuertoSerie1.Size = New System.Drawing.Size(41, 13)
        Me.labPuertoSerie1.TabIndex = 5
        Me.labPuertoSerie1.Text = "Puerto:"
        '
        'RadioButtonGPS1_Connect_Serial
        '
        Me.RadioButtonGPS1_Connect_Serial.AutoSize = True
        Me.RadioButtonGPS1_Connect_Serial.Location = New System.Drawing.Point(16, 89)
        Me.RadioButtonGPS1_Connect_Serial.Name = "RadioButtonGPS1_Connect_Serial"
        Me.RadioButtonGPS1_Connect_Serial.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonGPS1_Connect_Serial.TabIndex = 6
        Me.RadioButtonGPS1_Connect_Serial.UseVisualStyleBackColor = True
        '
        'RadioButtonGPS1_Connect_TCPIP
        '
        Me.RadioButtonGPS1_Connect_TCPIP.AutoSize = True
        Me.RadioButtonGPS1_Connect_TCPIP.Checked = True
        Me.RadioButtonGPS1_Connect_TCPIP.Location = New System.Drawing.Point(16, 44)
        Me.RadioButtonGPS1_Connect_TCPIP.Name = "RadioButtonGPS1_Connect_TCPIP"
        Me.RadioButtonGPS1_Connect_TCPIP.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonGPS1_Connect_TCPIP.TabIndex = 1
        Me.RadioButtonGPS1_Connect_TCPIP.TabStop = True
        Me.RadioButtonGPS1_Connect_TCPIP.UseVisualStyleBackColor = True
        '
        'txtGPS1_Puerto
        '
        Me.txtGPS1_Puerto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGPS1_Puerto.Location = New System.Drawing.Point(177, 40)
        Me.txtGPS1_Puerto.Name = "txtGPS1_Puerto"
        Me.txtGPS1_Puerto.Size = New System.Drawing.Size(90, 20)
        Me.txtGPS1_Puerto.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(36, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(20, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "IP:"
        '
        'txtGPS1_IP
        '
        Me.txtGPS1_IP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGPS1_IP.Location = New System.Drawing.Point(39, 40)
        Me.txtGPS1_IP.Name = "txtGPS1_IP"
        Me.txtGPS1_IP.Size = New System.Drawing.Size(127, 20)
        Me.txtGPS1_IP.TabIndex = 2
        '
        'labPuerto1
        '
        Me.labPuerto1.AutoSize = True
        Me.labPuerto1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPuerto1.ForeColor = System.Drawing.Color.Black
        Me.labPuerto1.Location = New System.Drawing.Point(174, 24)
        Me.labPuerto1.Name = "labPuerto1"
        Me.labPuerto1.Size = New System.Drawing.Size(41, 13)
        Me.labPuerto1.TabIndex = 3
        Me.labPuerto1.Text = "Puerto:"
        '
        'Button_Cancelar
        '
        Me.Button_Cancelar.Location = New System.Drawing.Point(233, 580)
        Me.Button_Cancelar.Name = "Button_Cancelar"
        Me.Button_Cancelar.Size = New System.Drawing.Size(75, 23)
        Me.Button_Cancelar.TabIndex = 3
        Me.Button_Cancelar.Text = "Cancelar"
        Me.Button_Cancelar.UseVisualStyleBackColor = True
        '
        'Button_Aceptar
        '
        Me.Button_Aceptar.Location = New System.Drawing.Point(148, 581)
        Me.Button_Aceptar.Name = "Button_Aceptar"
        Me.Button_Aceptar.Size = New System.Drawing.Size(79, 22)
        Me.Button_Aceptar.TabIndex = 2
        Me.Button_Aceptar.Text = "Aceptar"
        Me.Button_Aceptar.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.labModo3)
        Me.GroupBox1.Controls.Add(Me.ComboGPS3Modo)
        Me.GroupBox1.Controls.Add(Me.ComboGPS3_PuertoSerie)
        Me.GroupBox1.Controls.Add(Me.ComboGPS3_Baudios)
        Me.GroupBox1.Controls.Add(Me.labBaudios3)
        Me.GroupBox1.Controls.Add(Me.labPuertoSerie3)
        Me.GroupBox1.Controls.Add(Me.RadioButtonGPS3_Connect_Serial)
        Me.GroupBox1.Controls.Add(Me.RadioButtonGPS3_Connect_TCPIP)
        Me.GroupBox1.Controls.Add(Me.txtGPS3_Puerto)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtGPS3_IP)
        Me.GroupBox1.Controls.Add(Me.labPuerto3)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(12, 396)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(293, 178)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GPS3: "
        '
        'labModo3
        '
        Me.labModo3.AutoSize = True
        Me.labModo3.Location = New System.Drawing.Point(36, 121)
        Me.labModo3.Name = "labModo3"
        Me.labModo3.Size = New System.Drawing.Size(34, 13)
        Me.labModo3.TabIndex = 10
        Me.labModo3.Text = "Modo"
        '
        'ComboGPS3Modo
        '
        Me.ComboGPS3Modo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboGPS3Modo.FormattingEnabled = True
        Me.ComboGPS3Modo.Location = New System.Drawing.Point(39, 137)
        Me.ComboGPS3Modo.Name = "ComboGPS3Modo"
        Me.ComboGPS3Modo.Size = New System.Drawing.Size(127, 21)
        Me.ComboGPS3Modo.TabIndex = 11
        '
        'ComboGPS3_PuertoSerie
        '
        Me.ComboGPS3_PuertoSerie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboGPS3_PuertoSerie.Enabled = False
        Me.ComboGPS3_PuertoSerie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboGPS3_PuertoSerie.FormattingEnabled = True
        Me.ComboGPS3_PuertoSerie.Location = New System.Drawing.Point(39, 86)
        Me.ComboGPS3_PuertoSerie.Name = "ComboGPS3_PuertoSerie"
        Me.ComboGPS3_PuertoSerie.Size = New System.Drawing.Size(127, 21)
        Me.ComboGPS3_PuertoSerie.TabIndex = 7
        '
        'ComboGPS3_Baudios
        '
        Me.ComboGPS3_Baudios.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboGPS3_Baudios.Enabled = False
        Me.ComboGPS3_Baudios.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboGPS3_Baudios.FormattingEnabled = True
        Me.ComboGPS3_Baudios.Location = New System.Drawing.Point(177, 86)
        Me.ComboGPS3_Baudios.Name = "ComboGPS3_Baudios"
        Me.ComboGPS3_Baudios.Size = New System.Drawing.Size(90, 21)
        Me.ComboGPS3_Baudios.TabIndex = 9
        '
        'labBaudios3
        '
        Me.labBaudios3.AutoSize = True
        Me.labBaudios3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labBaudios3.ForeColor = System.Drawing.Color.Black
        Me.labBaudios3.Location = New System.Drawing.Point(174, 70)
        Me.labBaudios3.Name = "labBaudios3"
        Me.labBaudios3.Size = New System.Drawing.Size(48, 13)
        Me.labBaudios3.TabIndex = 8
        Me.labBaudios3.Text = "Baudios:"
        '
        'labPuertoSerie3
        '
        Me.labPuertoSerie3.AutoSize = True
        Me.labPuertoSerie3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPuertoSerie3.ForeColor = System.Drawing.Color.Black
        Me.labPuertoSerie3.Location = New System.Drawing.Point(36, 70)
        Me.labPuertoSerie3.Name = "labPuertoSerie3"
        Me.labPuertoSerie3.Size = New System.Drawing.Size(41, 13)
        Me.labPuertoSerie3.TabIndex = 5
        Me.labPuertoSerie3.Text = "Puerto:"
        '
        'RadioButtonGPS3_Connect_Serial
        '
        Me.RadioButtonGPS3_Connect_Serial.AutoSize = True
        Me.RadioButtonGPS3_Connect_Serial.Location = New System.Drawing.Point(16, 89)
        Me.RadioButtonGPS3_Connect_Serial.Name = "RadioButtonGPS3_Connect_Serial"
        Me.RadioButtonGPS3_Connect_Serial.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonGPS3_Connect_Serial.TabIndex = 6
        Me.RadioButtonGPS3_Connect_Serial.UseVisualStyleBackColor = True
        '
        'RadioButtonGPS3_Connect_TCPIP
        '
        Me.RadioButtonGPS3_Connect_TCPIP.AutoSize = True
        Me.RadioButtonGPS3_Connect_TCPIP.Checked = True
        Me.RadioButtonGPS3_Connect_TCPIP.Location = New System.Drawing.Point(16, 44)
        Me.RadioButtonGPS3_Connect_TCPIP.Name = "RadioButtonGPS3_Connect_TCPIP"
        Me.RadioButtonGPS3_Connect_TCPIP.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonGPS3_Connect_TCPIP.TabIndex = 1
        Me.RadioButtonGPS3_Connect_TCPIP.TabStop = True
        Me.RadioButtonGPS3_Connect_TCPIP.UseVisualStyleBackColor = True
        '
        'txtGPS3_Puerto
        '
        Me.txtGPS3_Puerto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGPS3_Puerto.Location = New System.Drawing.Point(177, 40)
        Me.txtGPS3_Puerto.Name = "txtGPS3_Puerto"
        Me.txtGPS3_Puerto.Size = New System.Drawing.Size(90, 20)
        Me.txtGPS3_Puerto.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(36, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(20, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "IP:"
        '
        'txtGPS3_IP
        '
        Me.txtGPS3_IP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGPS3_IP.Location = New System.Drawing.Point(39, 40)
        Me.txtGPS3_IP.Name = "txtGPS3_IP"
        Me.txtGPS3_IP.Size = New System.Drawing.Size(127, 20)
        Me.txtGPS3_IP.TabIndex = 2
        '
        'labPuerto3
        '
        Me.labPuerto3.AutoSize = True
        Me.labPuerto3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPuerto3.ForeColor = System.Drawing.Color.Black
        Me.labPuerto3.Location = New System.Drawing.Point(174, 24)
        Me.labPuerto3.Name = "labPuerto3"
        Me.labPuerto3.Size = New System.Drawing.Size(41, 13)
        Me.labPuerto3.TabIndex = 3
        Me.labPuerto3.Text = "Puerto:"
        '
        'Form_configComunicaciones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(318, 615)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button_Cancelar)
        Me.Controls.Add(Me.Button_Aceptar)
        Me.Controls.Add(Me.GroupBox17)
        Me.Controls.Add(Me.GroupBox_GPS1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_configComunicaciones"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "    Comunicaciones"
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox_GPS1.ResumeLayout(False)
        Me.GroupBox_GPS1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboGPS2_PuertoSerie As System.Windows.Forms.ComboBox
    Friend WithEvents ComboGPS2_Baudios As System.Windows.Forms.ComboBox
    Friend WithEvents labBaudios2 As System.Windows.Forms.Label
    Friend WithEvents labPuertoSerie2 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonGPS2_Connect_Serial As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonGPS2_Connect_TCPIP As System.Windows.Forms.RadioButton
    Friend WithEvents txtGPS2_Puerto As System.Windows.Forms.TextBox
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents txtGPS2_IP As System.Windows.Forms.TextBox
    Friend WithEvents labPuerto2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox_GPS1 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboGPS1_PuertoSerie As System.Windows.Forms.ComboBox
    Friend WithEvents ComboGPS1_Baudios As System.Windows.Forms.ComboBox
    Friend WithEvents labBaudios1 As System.Windows.Forms.Label
    Friend WithEvents labPuertoSerie1 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonGPS1_Connect_Serial As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonGPS1_Connect_TCPIP As System.Windows.Forms.RadioButton
    Friend WithEvents txtGPS1_Puerto As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtGPS1_IP As System.Windows.Forms.TextBox
    Friend WithEvents labPuerto1 As System.Windows.Forms.Label
    Friend WithEvents Button_Cancelar As System.Windows.Forms.Button
    Friend WithEvents Button_Aceptar As System.Windows.Forms.Button
    Friend WithEvents labModo2 As System.Windows.Forms.Label
    Friend WithEvents comboGPS2Modo As System.Windows.Forms.ComboBox
    Friend WithEvents labModo1 As System.Windows.Forms.Label
    Friend WithEvents comboGPS1Modo As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents labModo3 As System.Windows.Forms.Label
    Friend WithEvents ComboGPS3Modo As System.Windows.Forms.ComboBox
    Friend WithEvents ComboGPS3_PuertoSerie As System.Windows.Forms.ComboBox
    Friend WithEvents ComboGPS3_Baudios As System.Windows.Forms.ComboBox
    Friend WithEvents labBaudios3 As System.Windows.Forms.Label
    Friend WithEvents labPuertoSerie3 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonGPS3_Connect_Serial As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonGPS3_Connect_TCPIP As System.Windows.Forms.RadioButton
    Friend WithEvents txtGPS3_Puerto As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtGPS3_IP As System.Windows.Forms.TextBox
    Friend WithEvents labPuerto3 As System.Windows.Forms.Label
End Class
