Partial Public Class Form1
     Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolCoordenadas = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolIncrementGiro = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolGrabacion = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolInfo4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolText4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolInfo3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolText3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolInfo2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolText2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolInfo1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolText1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolProceso1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Panel_RawData = New System.Windows.Forms.Panel()
        Me.PictureBox_HDT = New System.Windows.Forms.PictureBox()
        Me.Label_TS_HDT_DIF = New System.Windows.Forms.Label()
        Me.Label_TS_HDT = New System.Windows.Forms.Label()
        Me.Label_TimeStamp_HDT = New System.Windows.Forms.Label()
        Me.Label_L_Heading_Value = New System.Windows.Forms.Label()
        Me.Label_L_Heading = New System.Windows.Forms.Label()
        Me.Label_EstadoConexion = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.PictureBox_GST = New System.Windows.Forms.PictureBox()
        Me.PictureBox_VTG = New System.Windows.Forms.PictureBox()
        Me.PictureBox_GGA = New System.Windows.Forms.PictureBox()
        Me.Label_L_ErrorHz = New System.Windows.Forms.Label()
        Me.Label_L_ErrorCota = New System.Windows.Forms.Label()
        Me.Label_L_ErrorLon = New System.Windows.Forms.Label()
        Me.Label_L_ErrorLat = New System.Windows.Forms.Label()
        Me.Label_L_ECota = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label_Error_Lo = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label_L_NV = New System.Windows.Forms.Label()
        Me.Label_L_RumboNM = New System.Windows.Forms.Label()
        Me.Label_L_Nudos = New System.Windows.Forms.Label()
        Me.Label_L_Kmh = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label_L_Edat = New System.Windows.Forms.Label()
        Me.Label_L_Sat = New System.Windows.Forms.Label()
        Me.Label_L_HDOP = New System.Windows.Forms.Label()
        Me.Label_L_Lat = New System.Windows.Forms.Label()
        Me.Label_L_Lon = New System.Windows.Forms.Label()
        Me.Label_L_Elipsoidal = New System.Windows.Forms.Label()
        Me.Label_L_Ortometrica = New System.Windows.Forms.Label()
        Me.Label_L_Norte = New System.Windows.Forms.Label()
        Me.Label_L_Este = New System.Windows.Forms.Label()
        Me.Label_L_Estado = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label_TS_GST_DIF = New System.Windows.Forms.Label()
        Me.Label_TS_VTG_DIF = New System.Windows.Forms.Label()
        Me.Label_TS_GGA_DIF = New System.Windows.Forms.Label()
        Me.Label_TS_Current = New System.Windows.Forms.Label()
        Me.Label_TS = New System.Windows.Forms.Label()
        Me.Label_TS_GST = New System.Windows.Forms.Label()
        Me.Label_TS_VTG = New System.Windows.Forms.Label()
        Me.Label_TS_GGA = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolStrip0 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripDropArchivo = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ImportarConfiguraciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportarConfiguraciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripDropConfiguracion = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripComunicacion = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripFicheros = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripVisualizacion = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripCajon = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripReferencias = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripPuntosControl = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripGeodesia = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripIdioma = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripDropVer = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripCentrarGPS = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripZoomMenos = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripZoomMas = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripZoomTotal = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripZoomVentana = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripVerTablaDatos = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripVisualizarTablaDeDatosCompleta = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripVerFondeo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripDropHerramientas = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripConectarDesconectar = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripGuardarFicheroLOG = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMedirDistancia = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripCapturarPunto = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripDropAyuda = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripAcercaDe = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripInformaciónLicencias = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.Toolconectar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolconfigComunicaciones = New System.Windows.Forms.ToolStripButton()
        Me.ToolconfigArchivos = New System.Windows.Forms.ToolStripButton()
        Me.ToolconfigGraficos = New System.Windows.Forms.ToolStripButton()
        Me.ToolconfigCajon = New System.Windows.Forms.ToolStripButton()
        Me.ToolconfigReferencias = New System.Windows.Forms.ToolStripButton()
        Me.ToolconfigGeodesia = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolcentradoGPS = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolMedir = New System.Windows.Forms.ToolStripButton()
        Me.ToolCaptura = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Toolzoommenos = New System.Windows.Forms.ToolStripButton()
        Me.Toolzoommas = New System.Windows.Forms.ToolStripButton()
        Me.Toolzoomtot = New System.Windows.Forms.ToolStripButton()
        Me.Toolzoomventana = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.Toolvisualizartablas = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.Toolpilotes = New System.Windows.Forms.ToolStripButton()
        Me.Angrota = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel_GPS3 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel_GPS2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel_GPS1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolVerPerfil = New System.Windows.Forms.ToolStripButton()
        Me.dialogoimport = New System.Windows.Forms.OpenFileDialog()
        Me.dialogoexport = New System.Windows.Forms.SaveFileDialog()
        Me.dinamicDist = New System.Windows.Forms.Label()
        Me.dialogoguardaLog = New System.Windows.Forms.SaveFileDialog()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.reduccionInforma = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CheckBox_RawData = New System.Windows.Forms.CheckBox()
        Me.TableLayout1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayout6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.labtl6_1 = New System.Windows.Forms.Label()
        Me.labtl6_2 = New System.Windows.Forms.Label()
        Me.tlp6_valEthSerie = New System.Windows.Forms.Label()
        Me.tlp6_valSat = New System.Windows.Forms.Label()
        Me.tlp6_valEstado = New System.Windows.Forms.Label()
        Me.tlp6_valX = New System.Windows.Forms.Label()
        Me.tlp6_valY = New System.Windows.Forms.Label()
        Me.labtl6_3 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.tlp6_valElev = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.tlp6_valConexion = New System.Windows.Forms.Label()
        Me.tlp5Capas = New System.Windows.Forms.Label()
        Me.botonTLP1capas = New System.Windows.Forms.Button()
        Me.TableLayout4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.labtl4_1 = New System.Windows.Forms.Label()
        Me.labtl4_2 = New System.Windows.Forms.Label()
        Me.tlp4_valEthSerie = New System.Windows.Forms.Label()
        Me.tlp4_valSat = New System.Windows.Forms.Label()
        Me.tlp4_valEstado = New System.Windows.Forms.Label()
        Me.tlp4_valX = New System.Windows.Forms.Label()
        Me.tlp4_valY = New System.Windows.Forms.Label()
        Me.labtl4_3 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.tlp4_valElev = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.tlp4_valConexion = New System.Windows.Forms.Label()
        Me.tlp4valGPS2 = New System.Windows.Forms.Label()
        Me.botonTLP1gps2 = New System.Windows.Forms.Button()
        Me.tlp3valGPS1 = New System.Windows.Forms.Label()
        Me.botonTLP1gps1 = New System.Windows.Forms.Button()
        Me.tlp1Info = New System.Windows.Forms.Label()
        Me.botonTLP1info = New System.Windows.Forms.Button()
        Me.TableLayout3 = New System.Windows.Forms.TableLayoutPanel()
        Me.labtl3_3 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.labtl3_1 = New System.Windows.Forms.Label()
        Me.labtl3_2 = New System.Windows.Forms.Label()
        Me.tlp3_valEthSerie = New System.Windows.Forms.Label()
        Me.tlp3_valSat = New System.Windows.Forms.Label()
        Me.tlp3_valEstado = New System.Windows.Forms.Label()
        Me.tlp3_valX = New System.Windows.Forms.Label()
        Me.tlp3_valY = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.tlp3_valElev = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tlp3_valConexion = New System.Windows.Forms.Label()
        Me.TableLayout5 = New System.Windows.Forms.TableLayoutPanel()
        Me.tlp5checkGrid = New System.Windows.Forms.CheckBox()
        Me.tlp5checkFondo1 = New System.Windows.Forms.CheckBox()
        Me.tlp5checkFondo2 = New System.Windows.Forms.CheckBox()
        Me.tlp5checkGPS = New System.Windows.Forms.CheckBox()
        Me.tlp5checkCajon = New System.Windows.Forms.CheckBox()
        Me.tlp5checkEje = New System.Windows.Forms.CheckBox()
        Me.tlp5checkVerBloqueDatos = New System.Windows.Forms.CheckBox()
        Me.tlp5checkCajonTeorico = New System.Windows.Forms.CheckBox()
        Me.tlp5checkCajonFondeado = New System.Windows.Forms.CheckBox()
        Me.tlp5checkVerVertices = New System.Windows.Forms.CheckBox()
        Me.botonTLP1gps3 = New System.Windows.Forms.Button()
        Me.tlp6valGPS3 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PKinf = New System.Windows.Forms.ToolStripMenuItem()
        Me.PKsup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.Distinf = New System.Windows.Forms.ToolStripMenuItem()
        Me.Distsup = New System.Windows.Forms.ToolStripMenuItem()
        Me.gridInf = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gridSup = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gridGPS = New System.Windows.Forms.DataGridView()
        Me.columna0 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gridV1 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gridV2 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gridV3 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gridV4 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gridPC = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ventaplan = New System.Windows.Forms.PictureBox()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.centrarV1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.centrarV2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.centrarV3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.centrarV4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.centrarCentro = New System.Windows.Forms.ToolStripMenuItem()
        Me.cabecera = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel_RawData.SuspendLayout()
        CType(Me.PictureBox_HDT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_GST, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_VTG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_GGA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip0.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.TableLayout1.SuspendLayout()
        Me.TableLayout6.SuspendLayout()
        Me.TableLayout4.SuspendLayout()
        Me.TableLayout3.SuspendLayout()
        Me.TableLayout5.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.gridInf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridSup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridGPS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridV1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridV2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridV3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridV4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridPC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ventaplan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AllowMerge = False
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.BackColor = System.Drawing.Color.LightGray
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolCoordenadas, Me.ToolIncrementGiro, Me.ToolGrabacion, Me.ToolInfo4, Me.ToolText4, Me.ToolInfo3, Me.ToolText3, Me.ToolInfo2, Me.ToolText2, Me.ToolInfo1, Me.ToolText1, Me.ToolProceso1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 871)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StatusStrip1.Size = New System.Drawing.Size(1583, 30)
        Me.StatusStrip1.TabIndex = 84
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolCoordenadas
        '
        Me.ToolCoordenadas.AutoSize = False
        Me.ToolCoordenadas.BackColor = System.Drawing.Color.LightGray
        Me.ToolCoordenadas.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolCoordenadas.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolCoordenadas.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolCoordenadas.Margin = New System.Windows.Forms.Padding(10, 3, 10, 2)
        Me.ToolCoordenadas.Name = "ToolCoordenadas"
        Me.ToolCoordenadas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolCoordenadas.Size = New System.Drawing.Size(170, 25)
        '
        'ToolIncrementGiro
        '
        Me.ToolIncrementGiro.AutoSize = False
        Me.ToolIncrementGiro.BackColor = System.Drawing.Color.DarkGray
        Me.ToolIncrementGiro.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolIncrementGiro.BorderStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.ToolIncrementGiro.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolIncrementGiro.ForeColor = System.Drawing.Color.White
        Me.ToolIncrementGiro.Image = My.Resources.Resources.girar_1
        Me.ToolIncrementGiro.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolIncrementGiro.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolIncrementGiro.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolIncrementGiro.Name = "ToolIncrementGiro"
        Me.ToolIncrementGiro.Size = New System.Drawing.Size(30, 30)
        Me.ToolIncrementGiro.ToolTipText = "Girar Mapa 90º"
        '
        'ToolGrabacion
        '
        Me.ToolGrabacion.AutoSize = False
        Me.ToolGrabacion.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolGrabacion.ForeColor = System.Drawing.Color.Red
        Me.ToolGrabacion.Image = My.Resources.Resources.RecordNormalRed
        Me.ToolGrabacion.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolGrabacion.Margin = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.ToolGrabacion.Name = "ToolGrabacion"
        Me.ToolGrabacion.Size = New System.Drawing.Size(32, 30)
        Me.ToolGrabacion.Visible = False
        '
        'ToolInfo4
        '
        Me.ToolInfo4.AutoSize = False
        Me.ToolInfo4.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolInfo4.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolInfo4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolInfo4.Margin = New System.Windows.Forms.Padding(3, 3, 0, 2)
        Me.ToolInfo4.Name = "ToolInfo4"
        Me.ToolInfo4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolInfo4.Size = New System.Drawing.Size(80, 25)
        '
        'ToolText4
        '
        Me.ToolText4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolText4.Margin = New System.Windows.Forms.Padding(0, 3, 3, 2)
        Me.ToolText4.Name = "ToolText4"
        Me.ToolText4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolText4.Size = New System.Drawing.Size(29, 25)
        Me.ToolText4.Text = "dist:"
        '
        'ToolInfo3
        '
        Me.ToolInfo3.AutoSize = False
        Me.ToolInfo3.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolInfo3.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolInfo3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolInfo3.Margin = New System.Windows.Forms.Padding(3, 3, 0, 2)
        Me.ToolInfo3.Name = "ToolInfo3"
        Me.ToolInfo3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolInfo3.Size = New System.Drawing.Size(80, 25)
        '
        'ToolText3
        '
        Me.ToolText3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolText3.Margin = New System.Windows.Forms.Padding(0, 3, 3, 2)
        Me.ToolText3.Name = "ToolText3"
        Me.ToolText3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolText3.Size = New System.Drawing.Size(49, 25)
        Me.ToolText3.Text = "Acimut:"
        '
        'ToolInfo2
        '
        Me.ToolInfo2.AutoSize = False
        Me.ToolInfo2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolInfo2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolInfo2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolInfo2.Margin = New System.Windows.Forms.Padding(3, 3, 0, 2)
        Me.ToolInfo2.Name = "ToolInfo2"
        Me.ToolInfo2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolInfo2.Size = New System.Drawing.Size(80, 25)
        '
        'ToolText2
        '
        Me.ToolText2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolText2.Margin = New System.Windows.Forms.Padding(0, 3, 3, 2)
        Me.ToolText2.Name = "ToolText2"
        Me.ToolText2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolText2.Size = New System.Drawing.Size(36, 25)
        Me.ToolText2.Text = "Inc Y:"
        '
        'ToolInfo1
        '
        Me.ToolInfo1.AutoSize = False
        Me.ToolInfo1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolInfo1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolInfo1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolInfo1.Margin = New System.Windows.Forms.Padding(3, 3, 0, 2)
        Me.ToolInfo1.Name = "ToolInfo1"
        Me.ToolInfo1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolInfo1.Size = New System.Drawing.Size(80, 25)
        '
        'ToolText1
        '
        Me.ToolText1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolText1.Name = "ToolText1"
        Me.ToolText1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolText1.Size = New System.Drawing.Size(36, 25)
        Me.ToolText1.Text = "Inc X:"
        '
        'ToolProceso1
        '
        Me.ToolProceso1.AutoSize = False
        Me.ToolProceso1.BackColor = System.Drawing.Color.LightGray
        Me.ToolProceso1.BorderStyle = System.Windows.Forms.Border3DStyle.Bump
        Me.ToolProceso1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolProceso1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.ToolProceso1.Name = "ToolProceso1"
        Me.ToolProceso1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolProceso1.Size = New System.Drawing.Size(200, 25)
        '
        'Panel_RawData
        '
        Me.Panel_RawData.BackColor = System.Drawing.Color.Transparent
        Me.Panel_RawData.Controls.Add(Me.PictureBox_HDT)
        Me.Panel_RawData.Controls.Add(Me.Label_TS_HDT_DIF)
        Me.Panel_RawData.Controls.Add(Me.Label_TS_HDT)
        Me.Panel_RawData.Controls.Add(Me.Label_TimeStamp_HDT)
        Me.Panel_RawData.Controls.Add(Me.Label_L_Heading_Value)
        Me.Panel_RawData.Controls.Add(Me.Label_L_Heading)
        Me.Panel_RawData.Controls.Add(Me.Label_EstadoConexion)
        Me.Panel_RawData.Controls.Add(Me.Label18)
        Me.Panel_RawData.Controls.Add(Me.Label17)
        Me.Panel_RawData.Controls.Add(Me.PictureBox_GST)
        Me.Panel_RawData.Controls.Add(Me.PictureBox_VTG)
        Me.Panel_RawData.Controls.Add(Me.PictureBox_GGA)
        Me.Panel_RawData.Controls.Add(Me.Label_L_ErrorHz)
        Me.Panel_RawData.Controls.Add(Me.Label_L_ErrorCota)
        Me.Panel_RawData.Controls.Add(Me.Label_L_ErrorLon)
        Me.Panel_RawData.Controls.Add(Me.Label_L_ErrorLat)
        Me.Panel_RawData.Controls.Add(Me.Label_L_ECota)
        Me.Panel_RawData.Controls.Add(Me.Label30)
        Me.Panel_RawData.Controls.Add(Me.Label_Error_Lo)
        Me.Panel_RawData.Controls.Add(Me.Label32)
        Me.Panel_RawData.Controls.Add(Me.Label_L_NV)
        Me.Panel_RawData.Controls.Add(Me.Label_L_RumboNM)
        Me.Panel_RawData.Controls.Add(Me.Label_L_Nudos)
        Me.Panel_RawData.Controls.Add(Me.Label_L_Kmh)
        Me.Panel_RawData.Controls.Add(Me.Label21)
        Me.Panel_RawData.Controls.Add(Me.Label22)
        Me.Panel_RawData.Controls.Add(Me.Label23)
        Me.Panel_RawData.Controls.Add(Me.Label24)
        Me.Panel_RawData.Controls.Add(Me.Label_L_Edat)
        Me.Panel_RawData.Controls.Add(Me.Label_L_Sat)
        Me.Panel_RawData.Controls.Add(Me.Label_L_HDOP)
        Me.Panel_RawData.Controls.Add(Me.Label_L_Lat)
        Me.Panel_RawData.Controls.Add(Me.Label_L_Lon)
        Me.Panel_RawData.Controls.Add(Me.Label_L_Elipsoidal)
        Me.Panel_RawData.Controls.Add(Me.Label_L_Ortometrica)
        Me.Panel_RawData.Controls.Add(Me.Label_L_Norte)
        Me.Panel_RawData.Controls.Add(Me.Label_L_Este)
        Me.Panel_RawData.Controls.Add(Me.Label_L_Estado)
        Me.Panel_RawData.Controls.Add(Me.Label16)
        Me.Panel_RawData.Controls.Add(Me.Label15)
        Me.Panel_RawData.Controls.Add(Me.Label14)
        Me.Panel_RawData.Controls.Add(Me.Label13)
        Me.Panel_RawData.Controls.Add(Me.Label12)
        Me.Panel_RawData.Controls.Add(Me.Label8)
        Me.Panel_RawData.Controls.Add(Me.Label7)
        Me.Panel_RawData.Controls.Add(Me.Label6)
        Me.Panel_RawData.Controls.Add(Me.Label5)
        Me.Panel_RawData.Controls.Add(Me.Label4)
        Me.Panel_RawData.Controls.Add(Me.Label_TS_GST_DIF)
        Me.Panel_RawData.Controls.Add(Me.Label_TS_VTG_DIF)
        Me.Panel_RawData.Controls.Add(Me.Label_TS_GGA_DIF)
        Me.Panel_RawData.Controls.Add(Me.Label_TS_Current)
        Me.Panel_RawData.Controls.Add(Me.Label_TS)
        Me.Panel_RawData.Controls.Add(Me.Label_TS_GST)
        Me.Panel_RawData.Controls.Add(Me.Label_TS_VTG)
        Me.Panel_RawData.Controls.Add(Me.Label_TS_GGA)
        Me.Panel_RawData.Controls.Add(Me.Label3)
        Me.Panel_RawData.Controls.Add(Me.Label2)
        Me.Panel_RawData.Controls.Add(Me.Label1)
        Me.Panel_RawData.Location = New System.Drawing.Point(509, 404)
        Me.Panel_RawData.Name = "Panel_RawData"
        Me.Panel_RawData.Size = New System.Drawing.Size(279, 289)
        Me.Panel_RawData.TabIndex = 144
        Me.Panel_RawData.Visible = False
        '
        'PictureBox_HDT
        '
        Me.PictureBox_HDT.Location = New System.Drawing.Point(11, 90)
        Me.PictureBox_HDT.Name = "PictureBox_HDT"
        Me.PictureBox_HDT.Size = New System.Drawing.Size(15, 13)
        Me.PictureBox_HDT.TabIndex = 201
        Me.PictureBox_HDT.TabStop = False
        '
        'Label_TS_HDT_DIF
        '
        Me.Label_TS_HDT_DIF.AutoSize = True
        Me.Label_TS_HDT_DIF.Location = New System.Drawing.Point(219, 90)
        Me.Label_TS_HDT_DIF.Name = "Label_TS_HDT_DIF"
        Me.Label_TS_HDT_DIF.Size = New System.Drawing.Size(16, 13)
        Me.Label_TS_HDT_DIF.TabIndex = 200
        Me.Label_TS_HDT_DIF.Text = "-1"
        '
        'Label_TS_HDT
        '
        Me.Label_TS_HDT.AutoSize = True
        Me.Label_TS_HDT.Location = New System.Drawing.Point(120, 92)
        Me.Label_TS_HDT.Name = "Label_TS_HDT"
        Me.Label_TS_HDT.Size = New System.Drawing.Size(16, 13)
        Me.Label_TS_HDT.TabIndex = 199
        Me.Label_TS_HDT.Text = "-1"
        '
        'Label_TimeStamp_HDT
        '
        Me.Label_TimeStamp_HDT.AutoSize = True
        Me.Label_TimeStamp_HDT.Location = New System.Drawing.Point(28, 91)
        Me.Label_TimeStamp_HDT.Name = "Label_TimeStamp_HDT"
        Me.Label_TimeStamp_HDT.Size = New System.Drawing.Size(89, 13)
        Me.Label_TimeStamp_HDT.TabIndex = 198
        Me.Label_TimeStamp_HDT.Text = "TimeStamp HDT:"
        '
        'Label_L_Heading_Value
        '
        Me.Label_L_Heading_Value.AutoSize = True
        Me.Label_L_Heading_Value.Location = New System.Drawing.Point(237, 177)
        Me.Label_L_Heading_Value.Name = "Label_L_Heading_Value"
        Me.Label_L_Heading_Value.Size = New System.Drawing.Size(16, 13)
        Me.Label_L_Heading_Value.TabIndex = 197
        Me.Label_L_Heading_Value.Text = "-1"
        '
        'Label_L_Heading
        '
        Me.Label_L_Heading.AutoSize = True
        Me.Label_L_Heading.Location = New System.Drawing.Point(177, 177)
        Me.Label_L_Heading.Name = "Label_L_Heading"
        Me.Label_L_Heading.Size = New System.Drawing.Size(50, 13)
        Me.Label_L_Heading.TabIndex = 196
        Me.Label_L_Heading.Text = "Heading:"
        '
        'Label_EstadoConexion
        '
        Me.Label_EstadoConexion.AutoSize = True
        Me.Label_EstadoConexion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_EstadoConexion.Location = New System.Drawing.Point(122, 10)
        Me.Label_EstadoConexion.Name = "Label_EstadoConexion"
        Me.Label_EstadoConexion.Size = New System.Drawing.Size(79, 15)
        Me.Label_EstadoConexion.TabIndex = 195
        Me.Label_EstadoConexion.Text = "Desconectado"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(125, 14)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(0, 13)
        Me.Label18.TabIndex = 194
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(28, 10)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(90, 13)
        Me.Label17.TabIndex = 193
        Me.Label17.Text = "Estado Conexión:"
        '
        'PictureBox_GST
        '
        Me.PictureBox_GST.Location = New System.Drawing.Point(11, 76)
        Me.PictureBox_GST.Name = "PictureBox_GST"
        Me.PictureBox_GST.Size = New System.Drawing.Size(15, 13)
        Me.PictureBox_GST.TabIndex = 192
        Me.PictureBox_GST.TabStop = False
        '
        'PictureBox_VTG
        '
        Me.PictureBox_VTG.Location = New System.Drawing.Point(11, 62)
        Me.PictureBox_VTG.Name = "PictureBox_VTG"
        Me.PictureBox_VTG.Size = New System.Drawing.Size(15, 13)
        Me.PictureBox_VTG.TabIndex = 191
        Me.PictureBox_VTG.TabStop = False
        '
        'PictureBox_GGA
        '
        Me.PictureBox_GGA.Location = New System.Drawing.Point(11, 48)
        Me.PictureBox_GGA.Name = "PictureBox_GGA"
        Me.PictureBox_GGA.Size = New System.Drawing.Size(15, 13)
        Me.PictureBox_GGA.TabIndex = 190
        Me.PictureBox_GGA.TabStop = False
        '
        'Label_L_ErrorHz
        '
        Me.Label_L_ErrorHz.AutoSize = True
        Me.Label_L_ErrorHz.Location = New System.Drawing.Point(237, 247)
        Me.Label_L_ErrorHz.Name = "Label_L_ErrorHz"
        Me.Label_L_ErrorHz.Size = New System.Drawing.Size(16, 13)
        Me.Label_L_ErrorHz.TabIndex = 189
        Me.Label_L_ErrorHz.Text = "-1"
        '
        'Label_L_ErrorCota
        '
        Me.Label_L_ErrorCota.AutoSize = True
        Me.Label_L_ErrorCota.Location = New System.Drawing.Point(237, 233)
        Me.Label_L_ErrorCota.Name = "Label_L_ErrorCota"
        Me.Label_L_ErrorCota.Size = New System.Drawing.Size(16, 13)
        Me.Label_L_ErrorCota.TabIndex = 188
        Me.Label_L_ErrorCota.Text = "-1"
        '
        'Label_L_ErrorLon
        '
        Me.Label_L_ErrorLon.AutoSize = True
        Me.Label_L_ErrorLon.Location = New System.Drawing.Point(237, 219)
        Me.Label_L_ErrorLon.Name = "Label_L_ErrorLon"
        Me.Label_L_ErrorLon.Size = New System.Drawing.Size(16, 13)
        Me.Label_L_ErrorLon.TabIndex = 187
        Me.Label_L_ErrorLon.Text = "-1"
        '
        'Label_L_ErrorLat
        '
        Me.Label_L_ErrorLat.AutoSize = True
        Me.Label_L_ErrorLat.Location = New System.Drawing.Point(237, 205)
        Me.Label_L_ErrorLat.Name = "Label_L_ErrorLat"
        Me.Label_L_ErrorLat.Size = New System.Drawing.Size(16, 13)
        Me.Label_L_ErrorLat.TabIndex = 186
        Me.Label_L_ErrorLat.Text = "-1"
        '
        'Label_L_ECota
        '
        Me.Label_L_ECota.AutoSize = True
        Me.Label_L_ECota.Location = New System.Drawing.Point(176, 233)
        Me.Label_L_ECota.Name = "Label_L_ECota"
        Me.Label_L_ECota.Size = New System.Drawing.Size(57, 13)
        Me.Label_L_ECota.TabIndex = 185
        Me.Label_L_ECota.Text = "Error Cota:"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(177, 247)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(48, 13)
        Me.Label30.TabIndex = 184
        Me.Label30.Text = "Error Hz:"
        '
        'Label_Error_Lo
        '
        Me.Label_Error_Lo.AutoSize = True
        Me.Label_Error_Lo.Location = New System.Drawing.Point(176, 219)
        Me.Label_Error_Lo.Name = "Label_Error_Lo"
        Me.Label_Error_Lo.Size = New System.Drawing.Size(53, 13)
        Me.Label_Error_Lo.TabIndex = 183
        Me.Label_Error_Lo.Text = "Error Lon:"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(175, 205)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(50, 13)
        Me.Label32.TabIndex = 182
        Me.Label32.Text = "Error Lat:"
        '
        'Label_L_NV
        '
        Me.Label_L_NV.AutoSize = True
        Me.Label_L_NV.Location = New System.Drawing.Point(237, 164)
        Me.Label_L_NV.Name = "Label_L_NV"
        Me.Label_L_NV.Size = New System.Drawing.Size(16, 13)
        Me.Label_L_NV.TabIndex = 181
        Me.Label_L_NV.Text = "-1"
        '
        'Label_L_RumboNM
        '
        Me.Label_L_RumboNM.AutoSize = True
        Me.Label_L_RumboNM.Location = New System.Drawing.Point(237, 150)
        Me.Label_L_RumboNM.Name = "Label_L_RumboNM"
        Me.Label_L_RumboNM.Size = New System.Drawing.Size(16, 13)
        Me.Label_L_RumboNM.TabIndex = 180
        Me.Label_L_RumboNM.Text = "-1"
        '
        'Label_L_Nudos
        '
        Me.Label_L_Nudos.AutoSize = True
        Me.Label_L_Nudos.Location = New System.Drawing.Point(237, 136)
        Me.Label_L_Nudos.Name = "Label_L_Nudos"
        Me.Label_L_Nudos.Size = New System.Drawing.Size(16, 13)
        Me.Label_L_Nudos.TabIndex = 179
        Me.Label_L_Nudos.Text = "-1"
        '
        'Label_L_Kmh
        '
        Me.Label_L_Kmh.AutoSize = True
        Me.Label_L_Kmh.Location = New System.Drawing.Point(237, 122)
        Me.Label_L_Kmh.Name = "Label_L_Kmh"
        Me.Label_L_Kmh.Size = New System.Drawing.Size(16, 13)
        Me.Label_L_Kmh.TabIndex = 178
        Me.Label_L_Kmh.Text = "-1"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(176, 149)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(64, 13)
        Me.Label21.TabIndex = 177
        Me.Label21.Text = "Rumbo NM:"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(177, 163)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(62, 13)
        Me.Label22.TabIndex = 176
        Me.Label22.Text = "Rumbo NV:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(176, 135)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(41, 13)
        Me.Label23.TabIndex = 175
        Me.Label23.Text = "Nudos:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(177, 121)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(36, 13)
        Me.Label24.TabIndex = 174
        Me.Label24.Text = "Km/h:"
        '
        'Label_L_Edat
        '
        Me.Label_L_Edat.AutoSize = True
        Me.Label_L_Edat.Location = New System.Drawing.Point(87, 247)
        Me.Label_L_Edat.Name = "Label_L_Edat"
        Me.Label_L_Edat.Size = New System.Drawing.Size(16, 13)
        Me.Label_L_Edat.TabIndex = 173
        Me.Label_L_Edat.Text = "-1"
        '
        'Label_L_Sat
        '
        Me.Label_L_Sat.AutoSize = True
        Me.Label_L_Sat.Location = New System.Drawing.Point(87, 219)
        Me.Label_L_Sat.Name = "Label_L_Sat"
        Me.Label_L_Sat.Size = New System.Drawing.Size(16, 13)
        Me.Label_L_Sat.TabIndex = 172
        Me.Label_L_Sat.Text = "-1"
        '
        'Label_L_HDOP
        '
        Me.Label_L_HDOP.AutoSize = True
        Me.Label_L_HDOP.Location = New System.Drawing.Point(87, 233)
        Me.Label_L_HDOP.Name = "Label_L_HDOP"
        Me.Label_L_HDOP.Size = New System.Drawing.Size(16, 13)
        Me.Label_L_HDOP.TabIndex = 171
        Me.Label_L_HDOP.Text = "-1"
        '
        'Label_L_Lat
        '
        Me.Label_L_Lat.AutoSize = True
        Me.Label_L_Lat.Location = New System.Drawing.Point(87, 191)
        Me.Label_L_Lat.Name = "Label_L_Lat"
        Me.Label_L_Lat.Size = New System.Drawing.Size(16, 13)
        Me.Label_L_Lat.TabIndex = 170
        Me.Label_L_Lat.Text = "-1"
        '
        'Label_L_Lon
        '
        Me.Label_L_Lon.AutoSize = True
        Me.Label_L_Lon.Location = New System.Drawing.Point(87, 205)
        Me.Label_L_Lon.Name = "Label_L_Lon"
        Me.Label_L_Lon.Size = New System.Drawing.Size(16, 13)
        Me.Label_L_Lon.TabIndex = 169
        Me.Label_L_Lon.Text = "-1"
        '
        'Label_L_Elipsoidal
        '
        Me.Label_L_Elipsoidal.AutoSize = True
        Me.Label_L_Elipsoidal.Location = New System.Drawing.Point(87, 163)
        Me.Label_L_Elipsoidal.Name = "Label_L_Elipsoidal"
        Me.Label_L_Elipsoidal.Size = New System.Drawing.Size(16, 13)
        Me.Label_L_Elipsoidal.TabIndex = 168
        Me.Label_L_Elipsoidal.Text = "-1"
        '
        'Label_L_Ortometrica
        '
        Me.Label_L_Ortometrica.AutoSize = True
        Me.Label_L_Ortometrica.Location = New System.Drawing.Point(87, 177)
        Me.Label_L_Ortometrica.Name = "Label_L_Ortometrica"
        Me.Label_L_Ortometrica.Size = New System.Drawing.Size(16, 13)
        Me.Label_L_Ortometrica.TabIndex = 167
        Me.Label_L_Ortometrica.Text = "-1"
        '
        'Label_L_Norte
        '
        Me.Label_L_Norte.AutoSize = True
        Me.Label_L_Norte.Location = New System.Drawing.Point(87, 149)
        Me.Label_L_Norte.Name = "Label_L_Norte"
        Me.Label_L_Norte.Size = New System.Drawing.Size(16, 13)
        Me.Label_L_Norte.TabIndex = 166
        Me.Label_L_Norte.Text = "-1"
        '
        'Label_L_Este
        '
        Me.Label_L_Este.AutoSize = True
        Me.Label_L_Este.Location = New System.Drawing.Point(87, 135)
        Me.Label_L_Este.Name = "Label_L_Este"
        Me.Label_L_Este.Size = New System.Drawing.Size(16, 13)
        Me.Label_L_Este.TabIndex = 165
        Me.Label_L_Este.Text = "-1"
        '
        'Label_L_Estado
        '
        Me.Label_L_Estado.AutoSize = True
        Me.Label_L_Estado.Location = New System.Drawing.Point(87, 121)
        Me.Label_L_Estado.Name = "Label_L_Estado"
        Me.Label_L_Estado.Size = New System.Drawing.Size(16, 13)
        Me.Label_L_Estado.TabIndex = 164
        Me.Label_L_Estado.Text = "-1"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(28, 149)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(36, 13)
        Me.Label16.TabIndex = 163
        Me.Label16.Text = "Norte:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(29, 163)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(52, 13)
        Me.Label15.TabIndex = 162
        Me.Label15.Text = "Cota Elip:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(29, 177)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(55, 13)
        Me.Label14.TabIndex = 161
        Me.Label14.Text = "Cota Orto:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(29, 191)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(42, 13)
        Me.Label13.TabIndex = 160
        Me.Label13.Text = "Latitud:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(29, 205)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(51, 13)
        Me.Label12.TabIndex = 159
        Me.Label12.Text = "Longitud:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(30, 219)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 13)
        Me.Label8.TabIndex = 158
        Me.Label8.Text = "Sat:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(30, 233)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 13)
        Me.Label7.TabIndex = 157
        Me.Label7.Text = "HDOP:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(30, 247)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 13)
        Me.Label6.TabIndex = 156
        Me.Label6.Text = "Edat:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(28, 135)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 13)
        Me.Label5.TabIndex = 155
        Me.Label5.Text = "Este:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(29, 121)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 13)
        Me.Label4.TabIndex = 154
        Me.Label4.Text = "Estado:"
        '
        'Label_TS_GST_DIF
        '
        Me.Label_TS_GST_DIF.AutoSize = True
        Me.Label_TS_GST_DIF.Location = New System.Drawing.Point(219, 76)
        Me.Label_TS_GST_DIF.Name = "Label_TS_GST_DIF"
        Me.Label_TS_GST_DIF.Size = New System.Drawing.Size(16, 13)
        Me.Label_TS_GST_DIF.TabIndex = 153
        Me.Label_TS_GST_DIF.Text = "-1"
        '
        'Label_TS_VTG_DIF
        '
        Me.Label_TS_VTG_DIF.AutoSize = True
        Me.Label_TS_VTG_DIF.Location = New System.Drawing.Point(219, 62)
        Me.Label_TS_VTG_DIF.Name = "Label_TS_VTG_DIF"
        Me.Label_TS_VTG_DIF.Size = New System.Drawing.Size(16, 13)
        Me.Label_TS_VTG_DIF.TabIndex = 152
        Me.Label_TS_VTG_DIF.Text = "-1"
        '
        'Label_TS_GGA_DIF
        '
        Me.Label_TS_GGA_DIF.AutoSize = True
        Me.Label_TS_GGA_DIF.Location = New System.Drawing.Point(219, 47)
        Me.Label_TS_GGA_DIF.Name = "Label_TS_GGA_DIF"
        Me.Label_TS_GGA_DIF.Size = New System.Drawing.Size(16, 13)
        Me.Label_TS_GGA_DIF.TabIndex = 151
        Me.Label_TS_GGA_DIF.Text = "-1"
        '
        'Label_TS_Current
        '
        Me.Label_TS_Current.AutoSize = True
        Me.Label_TS_Current.Location = New System.Drawing.Point(120, 33)
        Me.Label_TS_Current.Name = "Label_TS_Current"
        Me.Label_TS_Current.Size = New System.Drawing.Size(16, 13)
        Me.Label_TS_Current.TabIndex = 150
        Me.Label_TS_Current.Text = "-1"
        '
        'Label_TS
        '
        Me.Label_TS.AutoSize = True
        Me.Label_TS.Location = New System.Drawing.Point(28, 32)
        Me.Label_TS.Name = "Label_TS"
        Me.Label_TS.Size = New System.Drawing.Size(88, 13)
        Me.Label_TS.TabIndex = 149
        Me.Label_TS.Text = "TimeStamp Now:"
        '
        'Label_TS_GST
        '
        Me.Label_TS_GST.AutoSize = True
        Me.Label_TS_GST.Location = New System.Drawing.Point(120, 78)
        Me.Label_TS_GST.Name = "Label_TS_GST"
        Me.Label_TS_GST.Size = New System.Drawing.Size(16, 13)
        Me.Label_TS_GST.TabIndex = 148
        Me.Label_TS_GST.Text = "-1"
        '
        'Label_TS_VTG
        '
        Me.Label_TS_VTG.AutoSize = True
        Me.Label_TS_VTG.Location = New System.Drawing.Point(120, 64)
        Me.Label_TS_VTG.Name = "Label_TS_VTG"
        Me.Label_TS_VTG.Size = New System.Drawing.Size(16, 13)
        Me.Label_TS_VTG.TabIndex = 147
        Me.Label_TS_VTG.Text = "-1"
        '
        'Label_TS_GGA
        '
        Me.Label_TS_GGA.AutoSize = True
        Me.Label_TS_GGA.Location = New System.Drawing.Point(120, 49)
        Me.Label_TS_GGA.Name = "Label_TS_GGA"
        Me.Label_TS_GGA.Size = New System.Drawing.Size(16, 13)
        Me.Label_TS_GGA.TabIndex = 146
        Me.Label_TS_GGA.Text = "-1"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(28, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 13)
        Me.Label3.TabIndex = 145
        Me.Label3.Text = "TimeStamp VTG:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(28, 77)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 144
        Me.Label2.Text = "TimeStamp GST:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(28, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 13)
        Me.Label1.TabIndex = 143
        Me.Label1.Text = "TimeStamp GGA:"
        '
        'ToolStrip0
        '
        Me.ToolStrip0.AutoSize = False
        Me.ToolStrip0.BackColor = System.Drawing.Color.LightGray
        Me.ToolStrip0.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropArchivo, Me.ToolStripDropConfiguracion, Me.ToolStripDropVer, Me.ToolStripDropHerramientas, Me.ToolStripDropAyuda})
        Me.ToolStrip0.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip0.Name = "ToolStrip0"
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
    End Sub

End Class
