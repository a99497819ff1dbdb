Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Button6.Location = New System.Drawing.Point(3, 47)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(28, 16)
        Me.Button6.TabIndex = 45
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label48.ForeColor = System.Drawing.Color.Black
        Me.Label48.Location = New System.Drawing.Point(3, 0)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(20, 22)
        Me.Label48.TabIndex = 46
        Me.Label48.Text = "IP:"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tlp4_valElev
        '
        Me.tlp4_valElev.AutoSize = True
        Me.tlp4_valElev.Dock = System.Windows.Forms.DockStyle.Right
        Me.tlp4_valElev.ForeColor = System.Drawing.Color.Black
        Me.tlp4_valElev.Location = New System.Drawing.Point(150, 132)
        Me.tlp4_valElev.Name = "tlp4_valElev"
        Me.tlp4_valElev.Size = New System.Drawing.Size(19, 22)
        Me.tlp4_valElev.TabIndex = 47
        Me.tlp4_valElev.Text = "--  "
        Me.tlp4_valElev.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Location = New System.Drawing.Point(3, 22)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(29, 22)
        Me.Label37.TabIndex = 48
        Me.Label37.Text = "Con:"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tlp4_valConexion
        '
        Me.tlp4_valConexion.AutoSize = True
        Me.tlp4_valConexion.Dock = System.Windows.Forms.DockStyle.Right
        Me.tlp4_valConexion.ForeColor = System.Drawing.Color.Black
        Me.tlp4_valConexion.Location = New System.Drawing.Point(150, 22)
        Me.tlp4_valConexion.Name = "tlp4_valConexion"
        Me.tlp4_valConexion.Size = New System.Drawing.Size(19, 22)
        Me.tlp4_valConexion.TabIndex = 49
        Me.tlp4_valConexion.Text = "--  "
        Me.tlp4_valConexion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlp4valGPS2
        '
        Me.tlp4valGPS2.AutoSize = True
        Me.tlp4valGPS2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tlp4valGPS2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp4valGPS2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.tlp4valGPS2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlp4valGPS2.ForeColor = System.Drawing.Color.Black
        Me.tlp4valGPS2.Location = New System.Drawing.Point(40, 202)
        Me.tlp4valGPS2.Margin = New System.Windows.Forms.Padding(0)
        Me.tlp4valGPS2.Name = "tlp4valGPS2"
        Me.tlp4valGPS2.Size = New System.Drawing.Size(132, 24)
        Me.tlp4valGPS2.TabIndex = 20
        Me.tlp4valGPS2.Text = "GPS 2"
        Me.tlp4valGPS2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'botonTLP1gps2
        '
        Me.botonTLP1gps2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.botonTLP1gps2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.botonTLP1gps2.FlatAppearance.BorderSize = 0
        Me.botonTLP1gps2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.botonTLP1gps2.ImageIndex = 4
        Me.botonTLP1gps2.ImageList = Me.ImageList1
        Me.botonTLP1gps2.Location = New System.Drawing.Point(0, 202)
        Me.botonTLP1gps2.Margin = New System.Windows.Forms.Padding(0)
        Me.botonTLP1gps2.Name = "botonTLP1gps2"
        Me.botonTLP1gps2.Size = New System.Drawing.Size(40, 24)
        Me.botonTLP1gps2.TabIndex = 19
        Me.botonTLP1gps2.UseVisualStyleBackColor = False
        '
        'tlp3valGPS1
        '
        Me.tlp3valGPS1.AutoSize = True
        Me.tlp3valGPS1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tlp3valGPS1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp3valGPS1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.tlp3valGPS1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlp3valGPS1.ForeColor = System.Drawing.Color.Black
        Me.tlp3valGPS1.Location = New System.Drawing.Point(40, 24)
        Me.tlp3valGPS1.Margin = New System.Windows.Forms.Padding(0)
        Me.tlp3valGPS1.Name = "tlp3valGPS1"
        Me.tlp3valGPS1.Size = New System.Drawing.Size(132, 24)
        Me.tlp3valGPS1.TabIndex = 10
        Me.tlp3valGPS1.Text = "GPS 1"
        Me.tlp3valGPS1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'botonTLP1gps1
        '
        Me.botonTLP1gps1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.botonTLP1gps1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.botonTLP1gps1.FlatAppearance.BorderSize = 0
        Me.botonTLP1gps1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.botonTLP1gps1.ImageIndex = 4
        Me.botonTLP1gps1.ImageList = Me.ImageList1
        Me.botonTLP1gps1.Location = New System.Drawing.Point(0, 24)
        Me.botonTLP1gps1.Margin = New System.Windows.Forms.Padding(0)
        Me.botonTLP1gps1.Name = "botonTLP1gps1"
        Me.botonTLP1gps1.Size = New System.Drawing.Size(40, 24)
        Me.botonTLP1gps1.TabIndex = 7
        Me.botonTLP1gps1.UseVisualStyleBackColor = False
        '
        'tlp1Info
        '
        Me.tlp1Info.AutoSize = True
        Me.tlp1Info.BackColor = System.Drawing.Color.Silver
        Me.tlp1Info.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp1Info.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlp1Info.ForeColor = System.Drawing.Color.Black
        Me.tlp1Info.Location = New System.Drawing.Point(40, 0)
        Me.tlp1Info.Margin = New System.Windows.Forms.Padding(0)
        Me.tlp1Info.Name = "tlp1Info"
        Me.tlp1Info.Size = New System.Drawing.Size(132, 24)
        Me.tlp1Info.TabIndex = 2
        Me.tlp1Info.Text = "Información"
        Me.tlp1Info.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'botonTLP1info
        '
        Me.botonTLP1info.BackColor = System.Drawing.Color.Silver
        Me.botonTLP1info.Dock = System.Windows.Forms.DockStyle.Fill
        Me.botonTLP1info.FlatAppearance.BorderSize = 0
        Me.botonTLP1info.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.botonTLP1info.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.botonTLP1info.ImageIndex = 2
        Me.botonTLP1info.ImageList = Me.ImageList1
        Me.botonTLP1info.Location = New System.Drawing.Point(0, 0)
        Me.botonTLP1info.Margin = New System.Windows.Forms.Padding(0)
        Me.botonTLP1info.Name = "botonTLP1info"
        Me.botonTLP1info.Size = New System.Drawing.Size(40, 24)
        Me.botonTLP1info.TabIndex = 1
        Me.botonTLP1info.UseVisualStyleBackColor = False
        '
        'TableLayout3
        '
        Me.TableLayout3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TableLayout3.ColumnCount = 2
        Me.TableLayout1.SetColumnSpan(Me.TableLayout3, 2)
        Me.TableLayout3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayout3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayout3.Controls.Add(Me.labtl3_3, 0, 6)
        Me.TableLayout3.Controls.Add(Me.Label77, 0, 3)
        Me.TableLayout3.Controls.Add(Me.labtl3_1, 0, 4)
        Me.TableLayout3.Controls.Add(Me.labtl3_2, 0, 5)
        Me.TableLayout3.Controls.Add(Me.tlp3_valEthSerie, 1, 0)
        Me.TableLayout3.Controls.Add(Me.tlp3_valSat, 1, 2)
        Me.TableLayout3.Controls.Add(Me.tlp3_valEstado, 1, 3)
        Me.TableLayout3.Controls.Add(Me.tlp3_valX, 1, 4)
        Me.TableLayout3.Controls.Add(Me.tlp3_valY, 1, 5)
        Me.TableLayout3.Controls.Add(Me.Button5, 0, 2)
        Me.TableLayout3.Controls.Add(Me.Label26, 0, 0)
        Me.TableLayout3.Controls.Add(Me.tlp3_valElev, 1, 6)
        Me.TableLayout3.Controls.Add(Me.Label10, 0, 1)
        Me.TableLayout3.Controls.Add(Me.tlp3_valConexion, 1, 1)
        Me.TableLayout3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayout3.ForeColor = System.Drawing.Color.Blue
        Me.TableLayout3.Location = New System.Drawing.Point(0, 48)
        Me.TableLayout3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayout3.Name = "TableLayout3"
        Me.TableLayout3.RowCount = 7
        Me.TableLayout3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout3.Size = New System.Drawing.Size(172, 154)
        Me.TableLayout3.TabIndex = 11
        '
        'labtl3_3
        '
        Me.labtl3_3.AutoSize = True
        Me.labtl3_3.Dock = System.Windows.Forms.DockStyle.Left
        Me.labtl3_3.ForeColor = System.Drawing.Color.Black
        Me.labtl3_3.Location = New System.Drawing.Point(3, 132)
        Me.labtl3_3.Name = "labtl3_3"
        Me.labtl3_3.Size = New System.Drawing.Size(31, 22)
        Me.labtl3_3.TabIndex = 26
        Me.labtl3_3.Text = "Elev:"
        Me.labtl3_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label77.ForeColor = System.Drawing.Color.Black
        Me.Label77.Location = New System.Drawing.Point(3, 66)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(25, 22)
        Me.Label77.TabIndex = 18
        Me.Label77.Text = "Est:"
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labtl3_1
        '
        Me.labtl3_1.AutoSize = True
        Me.labtl3_1.Dock = System.Windows.Forms.DockStyle.Left
        Me.labtl3_1.ForeColor = System.Drawing.Color.Black
        Me.labtl3_1.Location = New System.Drawing.Point(3, 88)
        Me.labtl3_1.Name = "labtl3_1"
        Me.labtl3_1.Size = New System.Drawing.Size(31, 22)
        Me.labtl3_1.TabIndex = 19
        Me.labtl3_1.Text = "Este:"
        Me.labtl3_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labtl3_2
        '
        Me.labtl3_2.AutoSize = True
        Me.labtl3_2.Dock = System.Windows.Forms.DockStyle.Left
        Me.labtl3_2.ForeColor = System.Drawing.Color.Black
        Me.labtl3_2.Location = New System.Drawing.Point(3, 110)
        Me.labtl3_2.Name = "labtl3_2"
        Me.labtl3_2.Size = New System.Drawing.Size(36, 22)
        Me.labtl3_2.TabIndex = 20
        Me.labtl3_2.Text = "Norte:"
        Me.labtl3_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tlp3_valEthSerie
        '
        Me.tlp3_valEthSerie.AutoSize = True
        Me.tlp3_valEthSerie.Dock = System.Windows.Forms.DockStyle.Right
        Me.tlp3_valEthSerie.ForeColor = System.Drawing.Color.Black
        Me.tlp3_valEthSerie.Location = New System.Drawing.Point(150, 0)
        Me.tlp3_valEthSerie.Name = "tlp3_valEthSerie"
        Me.tlp3_valEthSerie.Size = New System.Drawing.Size(19, 22)
        Me.tlp3_valEthSerie.TabIndex = 21
        Me.tlp3_valEthSerie.Text = "--  "
        Me.tlp3_valEthSerie.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlp3_valSat
        '
        Me.tlp3_valSat.AutoSize = True
        Me.tlp3_valSat.Dock = System.Windows.Forms.DockStyle.Right
        Me.tlp3_valSat.ForeColor = System.Drawing.Color.Black
        Me.tlp3_valSat.Location = New System.Drawing.Point(150, 44)
        Me.tlp3_valSat.Name = "tlp3_valSat"
        Me.tlp3_valSat.Size = New System.Drawing.Size(19, 22)
        Me.tlp3_valSat.TabIndex = 22
        Me.tlp3_valSat.Text = "--  "
        Me.tlp3_valSat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlp3_valEstado
        '
        Me.tlp3_valEstado.AutoSize = True
        Me.tlp3_valEstado.Dock = System.Windows.Forms.DockStyle.Right
        Me.tlp3_valEstado.ForeColor = System.Drawing.Color.Black
        Me.tlp3_valEstado.Location = New System.Drawing.Point(150, 66)
        Me.tlp3_valEstado.Name = "tlp3_valEstado"
        Me.tlp3_valEstado.Size = New System.Drawing.Size(19, 22)
        Me.tlp3_valEstado.TabIndex = 23
        Me.tlp3_valEstado.Text = "--  "
        Me.tlp3_valEstado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlp3_valX
        '
        Me.tlp3_valX.AutoSize = True
        Me.tlp3_valX.Dock = System.Windows.Forms.DockStyle.Right
        Me.tlp3_valX.ForeColor = System.Drawing.Color.Black
        Me.tlp3_valX.Location = New System.Drawing.Point(150, 88)
        Me.tlp3_valX.Name = "tlp3_valX"
        Me.tlp3_valX.Size = New System.Drawing.Size(19, 22)
        Me.tlp3_valX.TabIndex = 24
        Me.tlp3_valX.Text = "--  "
        Me.tlp3_valX.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlp3_valY
        '
        Me.tlp3_valY.AutoSize = True
        Me.tlp3_valY.Dock = System.Windows.Forms.DockStyle.Right
        Me.tlp3_valY.ForeColor = System.Drawing.Color.Black
        Me.tlp3_valY.Location = New System.Drawing.Point(150, 110)
        Me.tlp3_valY.Name = "tlp3_valY"
        Me.tlp3_valY.Size = New System.Drawing.Size(19, 22)
        Me.tlp3_valY.TabIndex = 25
        Me.tlp3_valY.Text = "--  "
        Me.tlp3_valY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button5
        '
        Me.Button5.FlatAppearance.BorderSize = 0
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.ImageIndex = 1
        Me.Button5.ImageList = Me.ImageList1
        Me.Button5.Location = New System.Drawing.Point(3, 47)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(28, 16)
        Me.Button5.TabIndex = 27
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(3, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(20, 22)
        Me.Label26.TabIndex = 28
        Me.Label26.Text = "IP:"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tlp3_valElev
        '
        Me.tlp3_valElev.AutoSize = True
        Me.tlp3_valElev.Dock = System.Windows.Forms.DockStyle.Right
        Me.tlp3_valElev.ForeColor = System.Drawing.Color.Black
        Me.tlp3_valElev.Location = New System.Drawing.Point(150, 132)
        Me.tlp3_valElev.Name = "tlp3_valElev"
        Me.tlp3_valElev.Size = New System.Drawing.Size(19, 22)
        Me.tlp3_valElev.TabIndex = 29
        Me.tlp3_valElev.Text = "--  "
        Me.tlp3_valElev.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(3, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 22)
        Me.Label10.TabIndex = 30
        Me.Label10.Text = "Con:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tlp3_valConexion
        '
        Me.tlp3_valConexion.AutoSize = True
        Me.tlp3_valConexion.Dock = System.Windows.Forms.DockStyle.Right
        Me.tlp3_valConexion.ForeColor = System.Drawing.Color.Black
        Me.tlp3_valConexion.Location = New System.Drawing.Point(150, 22)
        Me.tlp3_valConexion.Name = "tlp3_valConexion"
        Me.tlp3_valConexion.Size = New System.Drawing.Size(19, 22)
        Me.tlp3_valConexion.TabIndex = 31
        Me.tlp3_valConexion.Text = "--  "
        Me.tlp3_valConexion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayout5
        '
        Me.TableLayout5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TableLayout5.ColumnCount = 2
        Me.TableLayout1.SetColumnSpan(Me.TableLayout5, 2)
        Me.TableLayout5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 17.22222!))
        Me.TableLayout5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 82.77778!))
        Me.TableLayout5.Controls.Add(Me.tlp5checkGrid, 1, 0)
        Me.TableLayout5.Controls.Add(Me.tlp5checkFondo1, 1, 2)
        Me.TableLayout5.Controls.Add(Me.tlp5checkFondo2, 1, 3)
        Me.TableLayout5.Controls.Add(Me.tlp5checkGPS, 1, 1)
        Me.TableLayout5.Controls.Add(Me.tlp5checkCajon, 1, 4)
        Me.TableLayout5.Controls.Add(Me.tlp5checkEje, 1, 5)
        Me.TableLayout5.Controls.Add(Me.tlp5checkVerBloqueDatos, 1, 6)
        Me.TableLayout5.Controls.Add(Me.tlp5checkCajonTeorico, 1, 7)
        Me.TableLayout5.Controls.Add(Me.tlp5checkCajonFondeado, 1, 8)
        Me.TableLayout5.Controls.Add(Me.tlp5checkVerVertices, 1, 9)
        Me.TableLayout5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayout5.Location = New System.Drawing.Point(0, 582)
        Me.TableLayout5.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayout5.Name = "TableLayout5"
        Me.TableLayout5.RowCount = 10
        Me.TableLayout5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout5.Size = New System.Drawing.Size(172, 220)
        Me.TableLayout5.TabIndex = 25
        '
        'tlp5checkGrid
        '
        Me.tlp5checkGrid.AutoSize = True
        Me.tlp5checkGrid.ForeColor = System.Drawing.Color.Black
        Me.tlp5checkGrid.Location = New System.Drawing.Point(32, 3)
        Me.tlp5checkGrid.Name = "tlp5checkGrid"
        Me.tlp5checkGrid.Size = New System.Drawing.Size(48, 16)
        Me.tlp5checkGrid.TabIndex = 0
        Me.tlp5checkGrid.Text = " Grid"
        Me.tlp5checkGrid.UseVisualStyleBackColor = True
        '
        'tlp5checkFondo1
        '
        Me.tlp5checkFondo1.AutoSize = True
        Me.tlp5checkFondo1.ForeColor = System.Drawing.Color.Black
        Me.tlp5checkFondo1.Location = New System.Drawing.Point(32, 47)
        Me.tlp5checkFondo1.Name = "tlp5checkFondo1"
        Me.tlp5checkFondo1.Size = New System.Drawing.Size(68, 16)
        Me.tlp5checkFondo1.TabIndex = 2
        Me.tlp5checkFondo1.Text = " Fondo 1"
        Me.tlp5checkFondo1.UseVisualStyleBackColor = True
        '
        'tlp5checkFondo2
        '
        Me.tlp5checkFondo2.AutoSize = True
        Me.tlp5checkFondo2.ForeColor = System.Drawing.Color.Black
        Me.tlp5checkFondo2.Location = New System.Drawing.Point(32, 69)
        Me.tlp5checkFondo2.Name = "tlp5checkFondo2"
        Me.tlp5checkFondo2.Size = New System.Drawing.Size(68, 16)
        Me.tlp5checkFondo2.TabIndex = 3
        Me.tlp5checkFondo2.Text = " Fondo 2"
        Me.tlp5checkFondo2.UseVisualStyleBackColor = True
        '
        'tlp5checkGPS
        '
        Me.tlp5checkGPS.AutoSize = True
        Me.tlp5checkGPS.ForeColor = System.Drawing.Color.Black
        Me.tlp5checkGPS.Location = New System.Drawing.Point(32, 25)
        Me.tlp5checkGPS.Name = "tlp5checkGPS"
        Me.tlp5checkGPS.Size = New System.Drawing.Size(51, 16)
        Me.tlp5checkGPS.TabIndex = 4
        Me.tlp5checkGPS.Text = " GPS"
        Me.tlp5checkGPS.UseVisualStyleBackColor = True
        '
        'tlp5checkCajon
        '
        Me.tlp5checkCajon.AutoSize = True
        Me.tlp5checkCajon.ForeColor = System.Drawing.Color.Black
        Me.tlp5checkCajon.Location = New System.Drawing.Point(32, 91)
        Me.tlp5checkCajon.Name = "tlp5checkCajon"
        Me.tlp5checkCajon.Size = New System.Drawing.Size(56, 16)
        Me.tlp5checkCajon.TabIndex = 5
        Me.tlp5checkCajon.Text = " Cajón"
        Me.tlp5checkCajon.UseVisualStyleBackColor = True
        '
        'tlp5checkEje
        '
        Me.tlp5checkEje.AutoSize = True
        Me.tlp5checkEje.ForeColor = System.Drawing.Color.Black
        Me.tlp5checkEje.Location = New System.Drawing.Point(32, 113)
        Me.tlp5checkEje.Name = "tlp5checkEje"
        Me.tlp5checkEje.Size = New System.Drawing.Size(44, 16)
        Me.tlp5checkEje.TabIndex = 6
        Me.tlp5checkEje.Text = " Eje"
        Me.tlp5checkEje.UseVisualStyleBackColor = True
        '
        'tlp5checkVerBloqueDatos
        '
        Me.tlp5checkVerBloqueDatos.AutoSize = True
        Me.tlp5checkVerBloqueDatos.ForeColor = System.Drawing.Color.Black
        Me.tlp5checkVerBloqueDatos.Location = New System.Drawing.Point(32, 135)
        Me.tlp5checkVerBloqueDatos.Name = "tlp5checkVerBloqueDatos"
        Me.tlp5checkVerBloqueDatos.Size = New System.Drawing.Size(112, 16)
        Me.tlp5checkVerBloqueDatos.TabIndex = 7
        Me.tlp5checkVerBloqueDatos.Text = " Ver Bloque Datos"
        Me.tlp5checkVerBloqueDatos.UseVisualStyleBackColor = True
        '
        'tlp5checkCajonTeorico
        '
        Me.tlp5checkCajonTeorico.AutoSize = True
        Me.tlp5checkCajonTeorico.ForeColor = System.Drawing.Color.Black
        Me.tlp5checkCajonTeorico.Location = New System.Drawing.Point(32, 157)
        Me.tlp5checkCajonTeorico.Name = "tlp5checkCajonTeorico"
        Me.tlp5checkCajonTeorico.Size = New System.Drawing.Size(95, 16)
        Me.tlp5checkCajonTeorico.TabIndex = 8
        Me.tlp5checkCajonTeorico.Text = " Cajón Teórico"
        Me.tlp5checkCajonTeorico.UseVisualStyleBackColor = True
        '
        'tlp5checkCajonFondeado
        '
        Me.tlp5checkCajonFondeado.AutoSize = True
        Me.tlp5checkCajonFondeado.ForeColor = System.Drawing.Color.Black
        Me.tlp5checkCajonFondeado.Location = New System.Drawing.Point(32, 179)
        Me.tlp5checkCajonFondeado.Name = "tlp5checkCajonFondeado"
        Me.tlp5checkCajonFondeado.Size = New System.Drawing.Size(107, 16)
        Me.tlp5checkCajonFondeado.TabIndex = 9
        Me.tlp5checkCajonFondeado.Text = " Cajón Fondeado"
        Me.tlp5checkCajonFondeado.UseVisualStyleBackColor = True
        '
        'tlp5checkVerVertices
        '
        Me.tlp5checkVerVertices.AutoSize = True
        Me.tlp5checkVerVertices.ForeColor = System.Drawing.Color.Black
        Me.tlp5checkVerVertices.Location = New System.Drawing.Point(32, 201)
        Me.tlp5checkVerVertices.Name = "tlp5checkVerVertices"
        Me.tlp5checkVerVertices.Size = New System.Drawing.Size(86, 16)
        Me.tlp5checkVerVertices.TabIndex = 10
        Me.tlp5checkVerVertices.Text = " Ver Vertices"
        Me.tlp5checkVerVertices.UseVisualStyleBackColor = True
        '
        'botonTLP1gps3
        '
        Me.botonTLP1gps3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.botonTLP1gps3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.botonTLP1gps3.FlatAppearance.BorderSize = 0
        Me.botonTLP1gps3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.botonTLP1gps3.ImageIndex = 4
        Me.botonTLP1gps3.ImageList = Me.ImageList1
        Me.botonTLP1gps3.Location = New System.Drawing.Point(0, 380)
        Me.botonTLP1gps3.Margin = New System.Windows.Forms.Padding(0)
        Me.botonTLP1gps3.Name = "botonTLP1gps3"
        Me.botonTLP1gps3.Size = New System.Drawing.Size(40, 24)
        Me.botonTLP1gps3.TabIndex = 26
        Me.botonTLP1gps3.UseVisualStyleBackColor = False
        '
        'tlp6valGPS3
        '
        Me.tlp6valGPS3.AutoSize = True
        Me.tlp6valGPS3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tlp6valGPS3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp6valGPS3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.tlp6valGPS3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlp6valGPS3.ForeColor = System.Drawing.Color.Black
        Me.tlp6valGPS3.Location = New System.Drawing.Point(40, 380)
        Me.tlp6valGPS3.Margin = New System.Windows.Forms.Padding(0)
        Me.tlp6valGPS3.Name = "tlp6valGPS3"
        Me.tlp6valGPS3.Size = New System.Drawing.Size(132, 24)
        Me.tlp6valGPS3.TabIndex = 27
        Me.tlp6valGPS3.Text = "GPS 3"
        Me.tlp6valGPS3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PKinf, Me.PKsup, Me.ToolStripSeparator11, Me.Distinf, Me.Distsup, Me.ToolStripSeparator12, Me.cabecera, Me.centrarV1, Me.centrarV2, Me.centrarV3, Me.centrarV4, Me.centrarCentro})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(170, 258)
        '
        'PKinf
        '
        Me.PKinf.Checked = True
        Me.PKinf.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PKinf.Name = "PKinf"
        Me.PKinf.Size = New System.Drawing.Size(169, 22)
        Me.PKinf.Text = "PK Inferior"
        '
        'PKsup
        '
        Me.PKsup.Name = "PKsup"
        Me.PKsup.Size = New System.Drawing.Size(169, 22)
        Me.PKsup.Text = "PK Superior"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(166, 6)
        '
        'Distinf
        '
        Me.Distinf.Checked = True
        Me.Distinf.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Distinf.Name = "Distinf"
        Me.Distinf.Size = New System.Drawing.Size(169, 22)
        Me.Distinf.Text = "Distancia Inferior"
        '
        'Distsup
        '
        Me.Distsup.Name = "Distsup"
        Me.Distsup.Size = New System.Drawing.Size(169, 22)
        Me.Distsup.Text = "Distancia Superior"
        '
        'gridInf
        '
        Me.gridInf.AllowUserToAddRows = False
        Me.gridInf.AllowUserToDeleteRows = False
        Me.gridInf.AllowUserToResizeColumns = False
        Me.gridInf.AllowUserToResizeRows = False
        Me.gridInf.BackgroundColor = System.Drawing.SystemColors.ControlLight
        Me.gridInf.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.gridInf.CausesValidation = False
        Me.gridInf.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.Gray
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.Color.Yellow
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridInf.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle21
        Me.gridInf.ColumnHeadersHeight = 20
        Me.gridInf.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridInf.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.Column2, Me.Column1, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn3, Me.Column3})
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle26.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridInf.DefaultCellStyle = DataGridViewCellStyle26
        Me.gridInf.Location = New System.Drawing.Point(175, 70)
        Me.gridInf.Margin = New System.Windows.Forms.Padding(4)
        Me.gridInf.MultiSelect = False
        Me.gridInf.Name = "gridInf"
        Me.gridInf.ReadOnly = True
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle27.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle27.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle27.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridInf.RowHeadersDefaultCellStyle = DataGridViewCellStyle27
        Me.gridInf.RowHeadersVisible = False
        Me.gridInf.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridInf.RowTemplate.Height = 18
        Me.gridInf.RowTemplate.ReadOnly = True
        Me.gridInf.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridInf.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridInf.ShowCellToolTips = False
        Me.gridInf.Size = New System.Drawing.Size(411, 94)
        Me.gridInf.TabIndex = 180
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.ControlLight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle22
        Me.DataGridViewTextBoxColumn1.Frozen = True
        Me.DataGridViewTextBoxColumn1.HeaderText = "Vèrtice"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Width = 60
        '
        'Column2
        '
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle23.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle23.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.Color.Black
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle23
        Me.Column2.HeaderText = "PK"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column2.Width = 70
        '
        'Column1
        '
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle24.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.Color.Black
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle24
        Me.Column1.HeaderText = "dif.PK"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 70
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle25.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle25.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle25
        Me.DataGridViewTextBoxColumn5.HeaderText = "Dist. Eje"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn5.Width = 70
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewTextBoxColumn3.HeaderText = "Cota Abs."
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.Width = 70
        '
        'Column3
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle2
        Me.Column3.HeaderText = "dif.Cota"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column3.Width = 70
        '
        'gridSup
        '
        Me.gridSup.AllowUserToAddRows = False
        Me.gridSup.AllowUserToDeleteRows = False
        Me.gridSup.AllowUserToResizeColumns = False
        Me.gridSup.AllowUserToResizeRows = False
        Me.gridSup.BackgroundColor = System.Drawing.SystemColors.ControlLight
        Me.gridSup.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.gridSup.CausesValidation = False
        Me.gridSup.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.Gray
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.Yellow
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridSup.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.gridSup.ColumnHeadersHeight = 20
        Me.gridSup.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridSup.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn24, Me.DataGridViewTextBoxColumn25})
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridSup.DefaultCellStyle = DataGridViewCellStyle11
        Me.gridSup.Location = New System.Drawing.Point(872, 70)
        Me.gridSup.Margin = New System.Windows.Forms.Padding(4)
        Me.gridSup.MultiSelect = False
        Me.gridSup.Name = "gridSup"
        Me.gridSup.ReadOnly = True
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridSup.RowHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.gridSup.RowHeadersVisible = False
        Me.gridSup.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridSup.RowTemplate.Height = 18
        Me.gridSup.RowTemplate.ReadOnly = True
        Me.gridSup.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridSup.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridSup.ShowCellToolTips = False
        Me.gridSup.Size = New System.Drawing.Size(411, 94)
        Me.gridSup.TabIndex = 181
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.ControlLight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridViewTextBoxColumn2.Frozen = True
        Me.DataGridViewTextBoxColumn2.HeaderText = "Vèrtice"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.Width = 60
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle19
        Me.DataGridViewTextBoxColumn4.HeaderText = "PK"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn4.Width = 70
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewTextBoxColumn6.HeaderText = "dif.PK"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn6.Width = 70
        '
        'DataGridViewTextBoxColumn7
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridViewTextBoxColumn7.HeaderText = "Dist. Eje"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn7.Width = 70
        '
        'DataGridViewTextBoxColumn24
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn24.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn24.HeaderText = "Cota Abs."
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.ReadOnly = True
        Me.DataGridViewTextBoxColumn24.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn24.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn24.Width = 70
        '
        'DataGridViewTextBoxColumn25
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn25.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn25.HeaderText = "dif.Cota"
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.ReadOnly = True
        Me.DataGridViewTextBoxColumn25.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn25.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn25.Width = 70
        '
        'gridGPS
        '
        Me.gridGPS.AllowUserToAddRows = False
        Me.gridGPS.AllowUserToDeleteRows = False
        Me.gridGPS.AllowUserToResizeColumns = False
        Me.gridGPS.AllowUserToResizeRows = False
        Me.gridGPS.BackgroundColor = System.Drawing.SystemColors.ControlLight
        Me.gridGPS.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.gridGPS.CausesValidation = False
        Me.gridGPS.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.Gray
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.Yellow
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridGPS.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.gridGPS.ColumnHeadersHeight = 20
        Me.gridGPS.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridGPS.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.columna0, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridGPS.DefaultCellStyle = DataGridViewCellStyle6
        Me.gridGPS.Location = New System.Drawing.Point(594, 70)
        Me.gridGPS.Margin = New System.Windows.Forms.Padding(4)
        Me.gridGPS.MultiSelect = False
        Me.gridGPS.Name = "gridGPS"
        Me.gridGPS.ReadOnly = True
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridGPS.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.gridGPS.RowHeadersVisible = False
        Me.gridGPS.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridGPS.RowTemplate.Height = 18
        Me.gridGPS.RowTemplate.ReadOnly = True
        Me.gridGPS.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridGPS.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.gridGPS.ShowCellToolTips = False
        Me.gridGPS.Size = New System.Drawing.Size(273, 76)
        Me.gridGPS.TabIndex = 182
        '
        'columna0
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.ControlLight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.Black
        Me.columna0.DefaultCellStyle = DataGridViewCellStyle8
        Me.columna0.Frozen = True
        Me.columna0.HeaderText = "GPS"
        Me.columna0.Name = "columna0"
        Me.columna0.ReadOnly = True
        Me.columna0.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.columna0.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.columna0.Width = 60
        '
        'DataGridViewTextBoxColumn9
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn9.HeaderText = "PK"
    End Sub

End Class
