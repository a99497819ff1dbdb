Imports System.IO.Ports
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Drawing.Imaging

Imports System.Resources

Partial Class Form1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()


        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ToolStrip0.Size = New System.Drawing.Size(1583, 23)
        Me.ToolStrip0.TabIndex = 147
        Me.ToolStrip0.Text = "ToolStrip2"
        '
        'ToolStripDropArchivo
        '
        Me.ToolStripDropArchivo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropArchivo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportarConfiguraciónToolStripMenuItem, Me.ExportarConfiguraciónToolStripMenuItem, Me.ToolStripSeparator8, Me.SalirToolStripMenuItem})
        Me.ToolStripDropArchivo.Image = CType(resources.GetObject("ToolStripDropArchivo.Image"), System.Drawing.Image)
        Me.ToolStripDropArchivo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropArchivo.Name = "ToolStripDropArchivo"
        Me.ToolStripDropArchivo.ShowDropDownArrow = False
        Me.ToolStripDropArchivo.Size = New System.Drawing.Size(52, 20)
        Me.ToolStripDropArchivo.Text = "Archivo"
        '
        'ImportarConfiguraciónToolStripMenuItem
        '
        Me.ImportarConfiguraciónToolStripMenuItem.Image = My.Resources.Resources.import
        Me.ImportarConfiguraciónToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ImportarConfiguraciónToolStripMenuItem.Name = "ImportarConfiguraciónToolStripMenuItem"
        Me.ImportarConfiguraciónToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.ImportarConfiguraciónToolStripMenuItem.Text = "Importar configuración"
        '
        'ExportarConfiguraciónToolStripMenuItem
        '
        Me.ExportarConfiguraciónToolStripMenuItem.Image = My.Resources.Resources.export
        Me.ExportarConfiguraciónToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ExportarConfiguraciónToolStripMenuItem.Name = "ExportarConfiguraciónToolStripMenuItem"
        Me.ExportarConfiguraciónToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.ExportarConfiguraciónToolStripMenuItem.Text = "Exportar configuración"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(194, 6)
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Image = My.Resources.Resources._exit
        Me.SalirToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'ToolStripDropConfiguracion
        '
        Me.ToolStripDropConfiguracion.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropConfiguracion.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripComunicacion, Me.ToolStripFicheros, Me.ToolStripVisualizacion, Me.ToolStripCajon, Me.ToolStripReferencias, Me.ToolStripPuntosControl, Me.ToolStripGeodesia, Me.ToolStripIdioma})
        Me.ToolStripDropConfiguracion.Image = CType(resources.GetObject("ToolStripDropConfiguracion.Image"), System.Drawing.Image)
        Me.ToolStripDropConfiguracion.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropConfiguracion.Name = "ToolStripDropConfiguracion"
        Me.ToolStripDropConfiguracion.ShowDropDownArrow = False
        Me.ToolStripDropConfiguracion.Size = New System.Drawing.Size(87, 20)
        Me.ToolStripDropConfiguracion.Text = "Configuración"
        '
        'ToolStripComunicacion
        '
        Me.ToolStripComunicacion.Name = "ToolStripComunicacion"
        Me.ToolStripComunicacion.Size = New System.Drawing.Size(168, 22)
        Me.ToolStripComunicacion.Text = "Comunicación"
        '
        'ToolStripFicheros
        '
        Me.ToolStripFicheros.Name = "ToolStripFicheros"
        Me.ToolStripFicheros.Size = New System.Drawing.Size(168, 22)
        Me.ToolStripFicheros.Text = "Ficheros"
        '
        'ToolStripVisualizacion
        '
        Me.ToolStripVisualizacion.Name = "ToolStripVisualizacion"
        Me.ToolStripVisualizacion.Size = New System.Drawing.Size(168, 22)
        Me.ToolStripVisualizacion.Text = "Visualización"
        '
        'ToolStripCajon
        '
        Me.ToolStripCajon.Name = "ToolStripCajon"
        Me.ToolStripCajon.Size = New System.Drawing.Size(168, 22)
        Me.ToolStripCajon.Text = "Cajón"
        '
        'ToolStripReferencias
        '
        Me.ToolStripReferencias.Name = "ToolStripReferencias"
        Me.ToolStripReferencias.Size = New System.Drawing.Size(168, 22)
        Me.ToolStripReferencias.Text = "Referencias"
        '
        'ToolStripPuntosControl
        '
        Me.ToolStripPuntosControl.Name = "ToolStripPuntosControl"
        Me.ToolStripPuntosControl.Size = New System.Drawing.Size(168, 22)
        Me.ToolStripPuntosControl.Text = "Puntos de control"
        '
        'ToolStripGeodesia
        '
        Me.ToolStripGeodesia.Name = "ToolStripGeodesia"
        Me.ToolStripGeodesia.Size = New System.Drawing.Size(168, 22)
        Me.ToolStripGeodesia.Text = "Geodesia"
        '
        'ToolStripIdioma
        '
        Me.ToolStripIdioma.Name = "ToolStripIdioma"
        Me.ToolStripIdioma.Size = New System.Drawing.Size(168, 22)
        Me.ToolStripIdioma.Text = "Idioma"
        '
        'ToolStripDropVer
        '
        Me.ToolStripDropVer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropVer.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripCentrarGPS, Me.ToolStripZoomMenos, Me.ToolStripZoomMas, Me.ToolStripZoomTotal, Me.ToolStripZoomVentana, Me.ToolStripVerTablaDatos, Me.ToolStripVisualizarTablaDeDatosCompleta, Me.ToolStripVerFondeo})
        Me.ToolStripDropVer.Image = CType(resources.GetObject("ToolStripDropVer.Image"), System.Drawing.Image)
        Me.ToolStripDropVer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropVer.Name = "ToolStripDropVer"
        Me.ToolStripDropVer.ShowDropDownArrow = False
        Me.ToolStripDropVer.Size = New System.Drawing.Size(28, 20)
        Me.ToolStripDropVer.Text = "Ver"
        '
        'ToolStripCentrarGPS
        '
        Me.ToolStripCentrarGPS.Name = "ToolStripCentrarGPS"
        Me.ToolStripCentrarGPS.Size = New System.Drawing.Size(253, 22)
        Me.ToolStripCentrarGPS.Text = "Centrar GPS      F8"
        '
        'ToolStripZoomMenos
        '
        Me.ToolStripZoomMenos.Name = "ToolStripZoomMenos"
        Me.ToolStripZoomMenos.Size = New System.Drawing.Size(253, 22)
        Me.ToolStripZoomMenos.Text = "Zoom (-)           F5"
        '
        'ToolStripZoomMas
        '
        Me.ToolStripZoomMas.Name = "ToolStripZoomMas"
        Me.ToolStripZoomMas.Size = New System.Drawing.Size(253, 22)
        Me.ToolStripZoomMas.Text = "Zoom (+)          F6"
        '
        'ToolStripZoomTotal
        '
        Me.ToolStripZoomTotal.Name = "ToolStripZoomTotal"
        Me.ToolStripZoomTotal.Size = New System.Drawing.Size(253, 22)
        Me.ToolStripZoomTotal.Text = "Zoom Total      F7"
        '
        'ToolStripZoomVentana
        '
        Me.ToolStripZoomVentana.Name = "ToolStripZoomVentana"
        Me.ToolStripZoomVentana.Size = New System.Drawing.Size(253, 22)
        Me.ToolStripZoomVentana.Text = "Zoom Ventana"
        '
        'ToolStripVerTablaDatos
        '
        Me.ToolStripVerTablaDatos.Checked = True
        Me.ToolStripVerTablaDatos.CheckOnClick = True
        Me.ToolStripVerTablaDatos.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripVerTablaDatos.Name = "ToolStripVerTablaDatos"
        Me.ToolStripVerTablaDatos.Size = New System.Drawing.Size(253, 22)
        Me.ToolStripVerTablaDatos.Text = "Visualizar tabla de datos"
        '
        'ToolStripVisualizarTablaDeDatosCompleta
        '
        Me.ToolStripVisualizarTablaDeDatosCompleta.Name = "ToolStripVisualizarTablaDeDatosCompleta"
        Me.ToolStripVisualizarTablaDeDatosCompleta.Size = New System.Drawing.Size(253, 22)
        Me.ToolStripVisualizarTablaDeDatosCompleta.Text = "Visualizar tabla de datos completa"
        '
        'ToolStripVerFondeo
        '
        Me.ToolStripVerFondeo.Name = "ToolStripVerFondeo"
        Me.ToolStripVerFondeo.Size = New System.Drawing.Size(253, 22)
        Me.ToolStripVerFondeo.Text = "Ver Fondeo"
        '
        'ToolStripDropHerramientas
        '
        Me.ToolStripDropHerramientas.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropHerramientas.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripConectarDesconectar, Me.ToolStripSeparator9, Me.ToolStripGuardarFicheroLOG, Me.ToolStripSeparator10, Me.ToolStripMedirDistancia, Me.ToolStripCapturarPunto})
        Me.ToolStripDropHerramientas.Image = CType(resources.GetObject("ToolStripDropHerramientas.Image"), System.Drawing.Image)
        Me.ToolStripDropHerramientas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropHerramientas.Name = "ToolStripDropHerramientas"
        Me.ToolStripDropHerramientas.ShowDropDownArrow = False
        Me.ToolStripDropHerramientas.Size = New System.Drawing.Size(82, 20)
        Me.ToolStripDropHerramientas.Text = "Herramientas"
        '
        'ToolStripConectarDesconectar
        '
        Me.ToolStripConectarDesconectar.Name = "ToolStripConectarDesconectar"
        Me.ToolStripConectarDesconectar.Size = New System.Drawing.Size(228, 22)
        Me.ToolStripConectarDesconectar.Text = "Conectar/Desconectar        F1"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(225, 6)
        '
        'ToolStripGuardarFicheroLOG
        '
        Me.ToolStripGuardarFicheroLOG.Name = "ToolStripGuardarFicheroLOG"
        Me.ToolStripGuardarFicheroLOG.Size = New System.Drawing.Size(228, 22)
        Me.ToolStripGuardarFicheroLOG.Text = "Guardar fichero LOG"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(225, 6)
        '
        'ToolStripMedirDistancia
        '
        Me.ToolStripMedirDistancia.Name = "ToolStripMedirDistancia"
        Me.ToolStripMedirDistancia.Size = New System.Drawing.Size(228, 22)
        Me.ToolStripMedirDistancia.Text = "Medir distancia"
        '
        'ToolStripCapturarPunto
        '
        Me.ToolStripCapturarPunto.Name = "ToolStripCapturarPunto"
        Me.ToolStripCapturarPunto.Size = New System.Drawing.Size(228, 22)
        Me.ToolStripCapturarPunto.Text = "Capturar punto"
        '
        'ToolStripDropAyuda
        '
        Me.ToolStripDropAyuda.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropAyuda.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripAcercaDe, Me.ToolStripInformaciónLicencias})
        Me.ToolStripDropAyuda.Image = CType(resources.GetObject("ToolStripDropAyuda.Image"), System.Drawing.Image)
        Me.ToolStripDropAyuda.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropAyuda.Name = "ToolStripDropAyuda"
        Me.ToolStripDropAyuda.ShowDropDownArrow = False
        Me.ToolStripDropAyuda.Size = New System.Drawing.Size(45, 20)
        Me.ToolStripDropAyuda.Text = "Ayuda"
        '
        'ToolStripAcercaDe
        '
        Me.ToolStripAcercaDe.Name = "ToolStripAcercaDe"
        Me.ToolStripAcercaDe.Size = New System.Drawing.Size(190, 22)
        Me.ToolStripAcercaDe.Text = "Acerca de"
        '
        'ToolStripInformaciónLicencias
        '
        Me.ToolStripInformaciónLicencias.Name = "ToolStripInformaciónLicencias"
        Me.ToolStripInformaciónLicencias.Size = New System.Drawing.Size(190, 22)
        Me.ToolStripInformaciónLicencias.Text = "Información Licencias"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.AutoSize = False
        Me.ToolStrip2.BackColor = System.Drawing.Color.LightGray
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(40, 40)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Toolconectar, Me.ToolStripSeparator2, Me.ToolconfigComunicaciones, Me.ToolconfigArchivos, Me.ToolconfigGraficos, Me.ToolconfigCajon, Me.ToolconfigReferencias, Me.ToolconfigGeodesia, Me.ToolStripSeparator3, Me.ToolcentradoGPS, Me.ToolStripSeparator6, Me.ToolStripSeparator4, Me.ToolMedir, Me.ToolCaptura, Me.ToolStripSeparator1, Me.Toolzoommenos, Me.Toolzoommas, Me.Toolzoomtot, Me.Toolzoomventana, Me.ToolStripSeparator5, Me.Toolvisualizartablas, Me.ToolStripSeparator7, Me.Toolpilotes, Me.Angrota, Me.ToolStripLabel_GPS3, Me.ToolStripLabel_GPS2, Me.ToolStripLabel_GPS1, Me.ToolVerPerfil})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 23)
        Me.ToolStrip2.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip2.Size = New System.Drawing.Size(1583, 45)
        Me.ToolStrip2.TabIndex = 151
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'Toolconectar
        '
        Me.Toolconectar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Toolconectar.Image = My.Resources.Resources.connectar_OEM
        Me.Toolconectar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Toolconectar.Name = "Toolconectar"
        Me.Toolconectar.Size = New System.Drawing.Size(44, 42)
        Me.Toolconectar.Text = "ToolStripButton2"
        Me.Toolconectar.ToolTipText = "conectar"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 45)
        '
        'ToolconfigComunicaciones
        '
        Me.ToolconfigComunicaciones.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolconfigComunicaciones.Image = My.Resources.Resources.hardware_OEM
        Me.ToolconfigComunicaciones.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolconfigComunicaciones.Name = "ToolconfigComunicaciones"
        Me.ToolconfigComunicaciones.Size = New System.Drawing.Size(44, 42)
        Me.ToolconfigComunicaciones.Text = "ToolStripButton1"
        Me.ToolconfigComunicaciones.ToolTipText = "Comunicaciones"
        '
        'ToolconfigArchivos
        '
        Me.ToolconfigArchivos.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolconfigArchivos.Image = My.Resources.Resources.fitxers_OEM
        Me.ToolconfigArchivos.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolconfigArchivos.Name = "ToolconfigArchivos"
        Me.ToolconfigArchivos.Size = New System.Drawing.Size(44, 42)
        Me.ToolconfigArchivos.Text = "ToolStripButton2"
        Me.ToolconfigArchivos.ToolTipText = "Ficheros"
        '
        'ToolconfigGraficos
        '
        Me.ToolconfigGraficos.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolconfigGraficos.Image = My.Resources.Resources.visualitzacio_OEM
        Me.ToolconfigGraficos.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolconfigGraficos.Name = "ToolconfigGraficos"
        Me.ToolconfigGraficos.Size = New System.Drawing.Size(44, 42)
        Me.ToolconfigGraficos.Text = "ToolStripButton1"
        Me.ToolconfigGraficos.ToolTipText = "Gráficos"
        '
        'ToolconfigCajon
        '
        Me.ToolconfigCajon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolconfigCajon.Image = My.Resources.Resources.bloc_OEM
        Me.ToolconfigCajon.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolconfigCajon.Name = "ToolconfigCajon"
        Me.ToolconfigCajon.Size = New System.Drawing.Size(44, 42)
        Me.ToolconfigCajon.Text = "ToolStripButton1"
        Me.ToolconfigCajon.ToolTipText = "Cajón"
        '
        'ToolconfigReferencias
        '
        Me.ToolconfigReferencias.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolconfigReferencias.Image = My.Resources.Resources.cota_OEM
        Me.ToolconfigReferencias.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolconfigReferencias.Name = "ToolconfigReferencias"
        Me.ToolconfigReferencias.Size = New System.Drawing.Size(44, 42)
        Me.ToolconfigReferencias.Text = "ToolStripButton3"
        Me.ToolconfigReferencias.ToolTipText = "Geodesia"
        '
        'ToolconfigGeodesia
        '
        Me.ToolconfigGeodesia.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolconfigGeodesia.Image = My.Resources.Resources.geodesia_OEM
        Me.ToolconfigGeodesia.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolconfigGeodesia.Name = "ToolconfigGeodesia"
        Me.ToolconfigGeodesia.Size = New System.Drawing.Size(44, 42)
        Me.ToolconfigGeodesia.Text = "ToolStripButton3"
        Me.ToolconfigGeodesia.ToolTipText = "Geodesia"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 45)
        '
        'ToolcentradoGPS
        '
        Me.ToolcentradoGPS.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolcentradoGPS.Enabled = False
        Me.ToolcentradoGPS.Image = My.Resources.Resources.centrargps_OEM
        Me.ToolcentradoGPS.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolcentradoGPS.Name = "ToolcentradoGPS"
        Me.ToolcentradoGPS.Size = New System.Drawing.Size(44, 42)
        Me.ToolcentradoGPS.Text = "ToolStripButton2"
        Me.ToolcentradoGPS.ToolTipText = "GPS siempre visible"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 45)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 45)
        '
        'ToolMedir
        '
        Me.ToolMedir.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolMedir.Image = My.Resources.Resources.mesurar_OEM
        Me.ToolMedir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolMedir.Name = "ToolMedir"
        Me.ToolMedir.Size = New System.Drawing.Size(44, 42)
        Me.ToolMedir.Text = "ToolStripButton2"
        Me.ToolMedir.ToolTipText = "medir"
        '
        'ToolCaptura
        '
        Me.ToolCaptura.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolCaptura.Image = My.Resources.Resources.capturar_punt_OEM
        Me.ToolCaptura.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolCaptura.Name = "ToolCaptura"
        Me.ToolCaptura.Size = New System.Drawing.Size(44, 42)
        Me.ToolCaptura.Text = "ToolStripButton1"
        Me.ToolCaptura.ToolTipText = "capturar"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 45)
        '
        'Toolzoommenos
        '
        Me.Toolzoommenos.BackColor = System.Drawing.Color.LightGray
        Me.Toolzoommenos.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Toolzoommenos.Image = CType(resources.GetObject("Toolzoommenos.Image"), System.Drawing.Image)
        Me.Toolzoommenos.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Toolzoommenos.Name = "Toolzoommenos"
        Me.Toolzoommenos.Size = New System.Drawing.Size(44, 42)
        Me.Toolzoommenos.Text = "ToolStripButton2"
        Me.Toolzoommenos.ToolTipText = "zoom menos"
        '
        'Toolzoommas
        '
        Me.Toolzoommas.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Toolzoommas.Image = CType(resources.GetObject("Toolzoommas.Image"), System.Drawing.Image)
        Me.Toolzoommas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Toolzoommas.Name = "Toolzoommas"
        Me.Toolzoommas.Size = New System.Drawing.Size(44, 42)
        Me.Toolzoommas.Text = "ToolStripButton3"
        Me.Toolzoommas.ToolTipText = "zoom más"
        '
        'Toolzoomtot
        '
        Me.Toolzoomtot.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Toolzoomtot.Image = CType(resources.GetObject("Toolzoomtot.Image"), System.Drawing.Image)
        Me.Toolzoomtot.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Toolzoomtot.Name = "Toolzoomtot"
        Me.Toolzoomtot.Size = New System.Drawing.Size(44, 42)
        Me.Toolzoomtot.Text = "ToolStripButton4"
        Me.Toolzoomtot.ToolTipText = "zoom total"
        '
        'Toolzoomventana
        '
        Me.Toolzoomventana.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Toolzoomventana.Image = CType(resources.GetObject("Toolzoomventana.Image"), System.Drawing.Image)
        Me.Toolzoomventana.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Toolzoomventana.Name = "Toolzoomventana"
        Me.Toolzoomventana.Size = New System.Drawing.Size(44, 42)
        Me.Toolzoomventana.Text = "ToolStripButton5"
        Me.Toolzoomventana.ToolTipText = "zoom ventana"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 45)
        '
        'Toolvisualizartablas
        '
        Me.Toolvisualizartablas.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Toolvisualizartablas.Image = My.Resources.Resources.taula_OEM
        Me.Toolvisualizartablas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Toolvisualizartablas.Name = "Toolvisualizartablas"
        Me.Toolvisualizartablas.Size = New System.Drawing.Size(44, 42)
        Me.Toolvisualizartablas.Text = "ToolStripButton1"
        Me.Toolvisualizartablas.ToolTipText = "visualizar tablas"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 45)
        '
        'Toolpilotes
        '
        Me.Toolpilotes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Toolpilotes.Image = My.Resources.Resources._3punts_OEM
        Me.Toolpilotes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Toolpilotes.Name = "Toolpilotes"
        Me.Toolpilotes.Size = New System.Drawing.Size(44, 42)
        Me.Toolpilotes.Text = "ToolStripButton1"
        '
        'Angrota
        '
        Me.Angrota.Name = "Angrota"
        Me.Angrota.Size = New System.Drawing.Size(13, 42)
        Me.Angrota.Text = "0"
        Me.Angrota.Visible = False
        '
        'ToolStripLabel_GPS3
        '
        Me.ToolStripLabel_GPS3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel_GPS3.AutoSize = False
        Me.ToolStripLabel_GPS3.BackColor = System.Drawing.Color.LimeGreen
        Me.ToolStripLabel_GPS3.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel_GPS3.Margin = New System.Windows.Forms.Padding(1, 1, 2, 2)
        Me.ToolStripLabel_GPS3.Name = "ToolStripLabel_GPS3"
        Me.ToolStripLabel_GPS3.Padding = New System.Windows.Forms.Padding(2)
        Me.ToolStripLabel_GPS3.Size = New System.Drawing.Size(100, 42)
        Me.ToolStripLabel_GPS3.Text = "10"
        Me.ToolStripLabel_GPS3.Visible = False
        '
        'ToolStripLabel_GPS2
        '
        Me.ToolStripLabel_GPS2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel_GPS2.AutoSize = False
        Me.ToolStripLabel_GPS2.BackColor = System.Drawing.Color.LimeGreen
        Me.ToolStripLabel_GPS2.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel_GPS2.Margin = New System.Windows.Forms.Padding(1, 1, 2, 2)
        Me.ToolStripLabel_GPS2.Name = "ToolStripLabel_GPS2"
        Me.ToolStripLabel_GPS2.Padding = New System.Windows.Forms.Padding(2)
        Me.ToolStripLabel_GPS2.Size = New System.Drawing.Size(100, 42)
        Me.ToolStripLabel_GPS2.Text = "10"
        Me.ToolStripLabel_GPS2.Visible = False
        '
        'ToolStripLabel_GPS1
        '
        Me.ToolStripLabel_GPS1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel_GPS1.AutoSize = False
        Me.ToolStripLabel_GPS1.BackColor = System.Drawing.Color.LimeGreen
        Me.ToolStripLabel_GPS1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel_GPS1.Margin = New System.Windows.Forms.Padding(1, 1, 2, 2)
        Me.ToolStripLabel_GPS1.Name = "ToolStripLabel_GPS1"
        Me.ToolStripLabel_GPS1.Padding = New System.Windows.Forms.Padding(2)
        Me.ToolStripLabel_GPS1.Size = New System.Drawing.Size(100, 42)
        Me.ToolStripLabel_GPS1.Text = "8"
        Me.ToolStripLabel_GPS1.Visible = False
        '
        'ToolVerPerfil
        '
        Me.ToolVerPerfil.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolVerPerfil.Image = My.Resources.Resources.angle_OEM
        Me.ToolVerPerfil.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolVerPerfil.Name = "ToolVerPerfil"
        Me.ToolVerPerfil.Size = New System.Drawing.Size(44, 42)
        Me.ToolVerPerfil.Text = "ToolStripButton1"
        '
        'dinamicDist
        '
        Me.dinamicDist.AutoSize = True
        Me.dinamicDist.BackColor = System.Drawing.Color.White
        Me.dinamicDist.ForeColor = System.Drawing.Color.Black
        Me.dinamicDist.Location = New System.Drawing.Point(903, 387)
        Me.dinamicDist.Name = "dinamicDist"
        Me.dinamicDist.Size = New System.Drawing.Size(39, 13)
        Me.dinamicDist.TabIndex = 154
        Me.dinamicDist.Text = "Label1"
        Me.dinamicDist.Visible = False
        '
        'dialogoguardaLog
        '
        Me.dialogoguardaLog.CheckPathExists = False
        Me.dialogoguardaLog.OverwritePrompt = False
        Me.dialogoguardaLog.ValidateNames = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Document Plain_128.png")
        Me.ImageList1.Images.SetKeyName(1, "satellite_icon-icons.com_53007.png")
        Me.ImageList1.Images.SetKeyName(2, "arrow-left.png")
        Me.ImageList1.Images.SetKeyName(3, "arrow-down.png")
        Me.ImageList1.Images.SetKeyName(4, "arrow-up.png")
        '
        'reduccionInforma
        '
        Me.reduccionInforma.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.reduccionInforma.Location = New System.Drawing.Point(906, 428)
        Me.reduccionInforma.Name = "reduccionInforma"
        Me.reduccionInforma.Size = New System.Drawing.Size(23, 214)
        Me.reduccionInforma.TabIndex = 172
        Me.reduccionInforma.Text = "I n f o r m a c i ó n"
        Me.reduccionInforma.UseVisualStyleBackColor = True
        Me.reduccionInforma.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(906, 244)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(18, 15)
        Me.Panel1.TabIndex = 172
        '
        'CheckBox_RawData
        '
        Me.CheckBox_RawData.AutoSize = True
        Me.CheckBox_RawData.Location = New System.Drawing.Point(950, 38)
        Me.CheckBox_RawData.Name = "CheckBox_RawData"
        Me.CheckBox_RawData.Size = New System.Drawing.Size(71, 17)
        Me.CheckBox_RawData.TabIndex = 147
        Me.CheckBox_RawData.Text = "RawData"
        Me.CheckBox_RawData.UseVisualStyleBackColor = True
        Me.CheckBox_RawData.Visible = False
        '
        'TableLayout1
        '
        Me.TableLayout1.ColumnCount = 2
        Me.TableLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayout1.Controls.Add(Me.TableLayout6, 0, 6)
        Me.TableLayout1.Controls.Add(Me.tlp5Capas, 1, 7)
        Me.TableLayout1.Controls.Add(Me.botonTLP1capas, 0, 7)
        Me.TableLayout1.Controls.Add(Me.TableLayout4, 0, 4)
        Me.TableLayout1.Controls.Add(Me.tlp4valGPS2, 1, 3)
        Me.TableLayout1.Controls.Add(Me.botonTLP1gps2, 0, 3)
        Me.TableLayout1.Controls.Add(Me.tlp3valGPS1, 1, 1)
        Me.TableLayout1.Controls.Add(Me.botonTLP1gps1, 0, 1)
        Me.TableLayout1.Controls.Add(Me.tlp1Info, 1, 0)
        Me.TableLayout1.Controls.Add(Me.botonTLP1info, 0, 0)
        Me.TableLayout1.Controls.Add(Me.TableLayout3, 0, 2)
        Me.TableLayout1.Controls.Add(Me.TableLayout5, 0, 8)
        Me.TableLayout1.Controls.Add(Me.botonTLP1gps3, 0, 5)
        Me.TableLayout1.Controls.Add(Me.tlp6valGPS3, 1, 5)
        Me.TableLayout1.Location = New System.Drawing.Point(0, 68)
        Me.TableLayout1.Name = "TableLayout1"
        Me.TableLayout1.RowCount = 10
        Me.TableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 154.0!))
        Me.TableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 154.0!))
        Me.TableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 154.0!))
        Me.TableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 220.0!))
        Me.TableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayout1.Size = New System.Drawing.Size(172, 821)
        Me.TableLayout1.TabIndex = 178
        '
        'TableLayout6
        '
        Me.TableLayout6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TableLayout6.ColumnCount = 2
        Me.TableLayout1.SetColumnSpan(Me.TableLayout6, 2)
        Me.TableLayout6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayout6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayout6.Controls.Add(Me.Label9, 0, 3)
        Me.TableLayout6.Controls.Add(Me.labtl6_1, 0, 4)
        Me.TableLayout6.Controls.Add(Me.labtl6_2, 0, 5)
        Me.TableLayout6.Controls.Add(Me.tlp6_valEthSerie, 1, 0)
        Me.TableLayout6.Controls.Add(Me.tlp6_valSat, 1, 2)
        Me.TableLayout6.Controls.Add(Me.tlp6_valEstado, 1, 3)
        Me.TableLayout6.Controls.Add(Me.tlp6_valX, 1, 4)
        Me.TableLayout6.Controls.Add(Me.tlp6_valY, 1, 5)
        Me.TableLayout6.Controls.Add(Me.labtl6_3, 0, 6)
        Me.TableLayout6.Controls.Add(Me.Button1, 0, 2)
        Me.TableLayout6.Controls.Add(Me.Label33, 0, 0)
        Me.TableLayout6.Controls.Add(Me.tlp6_valElev, 1, 6)
        Me.TableLayout6.Controls.Add(Me.Label35, 0, 1)
        Me.TableLayout6.Controls.Add(Me.tlp6_valConexion, 1, 1)
        Me.TableLayout6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayout6.ForeColor = System.Drawing.Color.Blue
        Me.TableLayout6.Location = New System.Drawing.Point(0, 404)
        Me.TableLayout6.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayout6.Name = "TableLayout6"
        Me.TableLayout6.RowCount = 7
        Me.TableLayout6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout6.Size = New System.Drawing.Size(172, 154)
        Me.TableLayout6.TabIndex = 28
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(3, 66)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(25, 22)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "Est:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labtl6_1
        '
        Me.labtl6_1.AutoSize = True
        Me.labtl6_1.Dock = System.Windows.Forms.DockStyle.Left
        Me.labtl6_1.ForeColor = System.Drawing.Color.Black
        Me.labtl6_1.Location = New System.Drawing.Point(3, 88)
        Me.labtl6_1.Name = "labtl6_1"
        Me.labtl6_1.Size = New System.Drawing.Size(31, 22)
        Me.labtl6_1.TabIndex = 37
        Me.labtl6_1.Text = "Este:"
        Me.labtl6_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labtl6_2
        '
        Me.labtl6_2.AutoSize = True
        Me.labtl6_2.Dock = System.Windows.Forms.DockStyle.Left
        Me.labtl6_2.ForeColor = System.Drawing.Color.Black
        Me.labtl6_2.Location = New System.Drawing.Point(3, 110)
        Me.labtl6_2.Name = "labtl6_2"
        Me.labtl6_2.Size = New System.Drawing.Size(36, 22)
        Me.labtl6_2.TabIndex = 38
        Me.labtl6_2.Text = "Norte:"
        Me.labtl6_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tlp6_valEthSerie
        '
        Me.tlp6_valEthSerie.AutoSize = True
        Me.tlp6_valEthSerie.Dock = System.Windows.Forms.DockStyle.Right
        Me.tlp6_valEthSerie.ForeColor = System.Drawing.Color.Black
        Me.tlp6_valEthSerie.Location = New System.Drawing.Point(150, 0)
        Me.tlp6_valEthSerie.Name = "tlp6_valEthSerie"
        Me.tlp6_valEthSerie.Size = New System.Drawing.Size(19, 22)
        Me.tlp6_valEthSerie.TabIndex = 39
        Me.tlp6_valEthSerie.Text = "--  "
        Me.tlp6_valEthSerie.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlp6_valSat
        '
        Me.tlp6_valSat.AutoSize = True
        Me.tlp6_valSat.Dock = System.Windows.Forms.DockStyle.Right
        Me.tlp6_valSat.ForeColor = System.Drawing.Color.Black
        Me.tlp6_valSat.Location = New System.Drawing.Point(150, 44)
        Me.tlp6_valSat.Name = "tlp6_valSat"
        Me.tlp6_valSat.Size = New System.Drawing.Size(19, 22)
        Me.tlp6_valSat.TabIndex = 40
        Me.tlp6_valSat.Text = "--  "
        Me.tlp6_valSat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlp6_valEstado
        '
        Me.tlp6_valEstado.AutoSize = True
        Me.tlp6_valEstado.Dock = System.Windows.Forms.DockStyle.Right
        Me.tlp6_valEstado.ForeColor = System.Drawing.Color.Black
        Me.tlp6_valEstado.Location = New System.Drawing.Point(150, 66)
        Me.tlp6_valEstado.Name = "tlp6_valEstado"
        Me.tlp6_valEstado.Size = New System.Drawing.Size(19, 22)
        Me.tlp6_valEstado.TabIndex = 41
        Me.tlp6_valEstado.Text = "--  "
        Me.tlp6_valEstado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlp6_valX
        '
        Me.tlp6_valX.AutoSize = True
        Me.tlp6_valX.Dock = System.Windows.Forms.DockStyle.Right
        Me.tlp6_valX.ForeColor = System.Drawing.Color.Black
        Me.tlp6_valX.Location = New System.Drawing.Point(150, 88)
        Me.tlp6_valX.Name = "tlp6_valX"
        Me.tlp6_valX.Size = New System.Drawing.Size(19, 22)
        Me.tlp6_valX.TabIndex = 42
        Me.tlp6_valX.Text = "--  "
        Me.tlp6_valX.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlp6_valY
        '
        Me.tlp6_valY.AutoSize = True
        Me.tlp6_valY.Dock = System.Windows.Forms.DockStyle.Right
        Me.tlp6_valY.ForeColor = System.Drawing.Color.Black
        Me.tlp6_valY.Location = New System.Drawing.Point(150, 110)
        Me.tlp6_valY.Name = "tlp6_valY"
        Me.tlp6_valY.Size = New System.Drawing.Size(19, 22)
        Me.tlp6_valY.TabIndex = 43
        Me.tlp6_valY.Text = "--  "
        Me.tlp6_valY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labtl6_3
        '
        Me.labtl6_3.AutoSize = True
        Me.labtl6_3.Dock = System.Windows.Forms.DockStyle.Left
        Me.labtl6_3.ForeColor = System.Drawing.Color.Black
        Me.labtl6_3.Location = New System.Drawing.Point(3, 132)
        Me.labtl6_3.Name = "labtl6_3"
        Me.labtl6_3.Size = New System.Drawing.Size(31, 22)
        Me.labtl6_3.TabIndex = 44
        Me.labtl6_3.Text = "Elev:"
        Me.labtl6_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button1
        '
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.ImageIndex = 1
        Me.Button1.ImageList = Me.ImageList1
        Me.Button1.Location = New System.Drawing.Point(3, 47)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(28, 16)
        Me.Button1.TabIndex = 45
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Location = New System.Drawing.Point(3, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(20, 22)
        Me.Label33.TabIndex = 46
        Me.Label33.Text = "IP:"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tlp6_valElev
        '
        Me.tlp6_valElev.AutoSize = True
        Me.tlp6_valElev.Dock = System.Windows.Forms.DockStyle.Right
        Me.tlp6_valElev.ForeColor = System.Drawing.Color.Black
        Me.tlp6_valElev.Location = New System.Drawing.Point(150, 132)
        Me.tlp6_valElev.Name = "tlp6_valElev"
        Me.tlp6_valElev.Size = New System.Drawing.Size(19, 22)
        Me.tlp6_valElev.TabIndex = 47
        Me.tlp6_valElev.Text = "--  "
        Me.tlp6_valElev.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Location = New System.Drawing.Point(3, 22)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(29, 22)
        Me.Label35.TabIndex = 48
        Me.Label35.Text = "Con:"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tlp6_valConexion
        '
        Me.tlp6_valConexion.AutoSize = True
        Me.tlp6_valConexion.Dock = System.Windows.Forms.DockStyle.Right
        Me.tlp6_valConexion.ForeColor = System.Drawing.Color.Black
        Me.tlp6_valConexion.Location = New System.Drawing.Point(150, 22)
        Me.tlp6_valConexion.Name = "tlp6_valConexion"
        Me.tlp6_valConexion.Size = New System.Drawing.Size(19, 22)
        Me.tlp6_valConexion.TabIndex = 49
        Me.tlp6_valConexion.Text = "--  "
        Me.tlp6_valConexion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlp5Capas
        '
        Me.tlp5Capas.AutoSize = True
        Me.tlp5Capas.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tlp5Capas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp5Capas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.tlp5Capas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlp5Capas.ForeColor = System.Drawing.Color.Black
        Me.tlp5Capas.Location = New System.Drawing.Point(40, 558)
        Me.tlp5Capas.Margin = New System.Windows.Forms.Padding(0)
        Me.tlp5Capas.Name = "tlp5Capas"
        Me.tlp5Capas.Size = New System.Drawing.Size(132, 24)
        Me.tlp5Capas.TabIndex = 24
        Me.tlp5Capas.Text = "Capas"
        Me.tlp5Capas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'botonTLP1capas
        '
        Me.botonTLP1capas.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.botonTLP1capas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.botonTLP1capas.FlatAppearance.BorderSize = 0
        Me.botonTLP1capas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.botonTLP1capas.ImageIndex = 4
        Me.botonTLP1capas.ImageList = Me.ImageList1
        Me.botonTLP1capas.Location = New System.Drawing.Point(0, 558)
        Me.botonTLP1capas.Margin = New System.Windows.Forms.Padding(0)
        Me.botonTLP1capas.Name = "botonTLP1capas"
        Me.botonTLP1capas.Size = New System.Drawing.Size(40, 24)
        Me.botonTLP1capas.TabIndex = 23
        Me.botonTLP1capas.UseVisualStyleBackColor = False
        '
        'TableLayout4
        '
        Me.TableLayout4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TableLayout4.ColumnCount = 2
        Me.TableLayout1.SetColumnSpan(Me.TableLayout4, 2)
        Me.TableLayout4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayout4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayout4.Controls.Add(Me.Label81, 0, 3)
        Me.TableLayout4.Controls.Add(Me.labtl4_1, 0, 4)
        Me.TableLayout4.Controls.Add(Me.labtl4_2, 0, 5)
        Me.TableLayout4.Controls.Add(Me.tlp4_valEthSerie, 1, 0)
        Me.TableLayout4.Controls.Add(Me.tlp4_valSat, 1, 2)
        Me.TableLayout4.Controls.Add(Me.tlp4_valEstado, 1, 3)
        Me.TableLayout4.Controls.Add(Me.tlp4_valX, 1, 4)
        Me.TableLayout4.Controls.Add(Me.tlp4_valY, 1, 5)
        Me.TableLayout4.Controls.Add(Me.labtl4_3, 0, 6)
        Me.TableLayout4.Controls.Add(Me.Button6, 0, 2)
        Me.TableLayout4.Controls.Add(Me.Label48, 0, 0)
        Me.TableLayout4.Controls.Add(Me.tlp4_valElev, 1, 6)
        Me.TableLayout4.Controls.Add(Me.Label37, 0, 1)
        Me.TableLayout4.Controls.Add(Me.tlp4_valConexion, 1, 1)
        Me.TableLayout4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayout4.ForeColor = System.Drawing.Color.Blue
        Me.TableLayout4.Location = New System.Drawing.Point(0, 226)
        Me.TableLayout4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayout4.Name = "TableLayout4"
        Me.TableLayout4.RowCount = 7
        Me.TableLayout4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayout4.Size = New System.Drawing.Size(172, 154)
        Me.TableLayout4.TabIndex = 21
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label81.ForeColor = System.Drawing.Color.Black
        Me.Label81.Location = New System.Drawing.Point(3, 66)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(25, 22)
        Me.Label81.TabIndex = 36
        Me.Label81.Text = "Est:"
        Me.Label81.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labtl4_1
        '
        Me.labtl4_1.AutoSize = True
        Me.labtl4_1.Dock = System.Windows.Forms.DockStyle.Left
        Me.labtl4_1.ForeColor = System.Drawing.Color.Black
        Me.labtl4_1.Location = New System.Drawing.Point(3, 88)
        Me.labtl4_1.Name = "labtl4_1"
        Me.labtl4_1.Size = New System.Drawing.Size(31, 22)
        Me.labtl4_1.TabIndex = 37
        Me.labtl4_1.Text = "Este:"
        Me.labtl4_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labtl4_2
        '
        Me.labtl4_2.AutoSize = True
        Me.labtl4_2.Dock = System.Windows.Forms.DockStyle.Left
        Me.labtl4_2.ForeColor = System.Drawing.Color.Black
        Me.labtl4_2.Location = New System.Drawing.Point(3, 110)
        Me.labtl4_2.Name = "labtl4_2"
        Me.labtl4_2.Size = New System.Drawing.Size(36, 22)
        Me.labtl4_2.TabIndex = 38
        Me.labtl4_2.Text = "Norte:"
        Me.labtl4_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tlp4_valEthSerie
        '
        Me.tlp4_valEthSerie.AutoSize = True
        Me.tlp4_valEthSerie.Dock = System.Windows.Forms.DockStyle.Right
        Me.tlp4_valEthSerie.ForeColor = System.Drawing.Color.Black
        Me.tlp4_valEthSerie.Location = New System.Drawing.Point(150, 0)
        Me.tlp4_valEthSerie.Name = "tlp4_valEthSerie"
        Me.tlp4_valEthSerie.Size = New System.Drawing.Size(19, 22)
        Me.tlp4_valEthSerie.TabIndex = 39
        Me.tlp4_valEthSerie.Text = "--  "
        Me.tlp4_valEthSerie.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlp4_valSat
        '
        Me.tlp4_valSat.AutoSize = True
        Me.tlp4_valSat.Dock = System.Windows.Forms.DockStyle.Right
        Me.tlp4_valSat.ForeColor = System.Drawing.Color.Black
        Me.tlp4_valSat.Location = New System.Drawing.Point(150, 44)
        Me.tlp4_valSat.Name = "tlp4_valSat"
        Me.tlp4_valSat.Size = New System.Drawing.Size(19, 22)
        Me.tlp4_valSat.TabIndex = 40
        Me.tlp4_valSat.Text = "--  "
        Me.tlp4_valSat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlp4_valEstado
        '
        Me.tlp4_valEstado.AutoSize = True
        Me.tlp4_valEstado.Dock = System.Windows.Forms.DockStyle.Right
        Me.tlp4_valEstado.ForeColor = System.Drawing.Color.Black
        Me.tlp4_valEstado.Location = New System.Drawing.Point(150, 66)
        Me.tlp4_valEstado.Name = "tlp4_valEstado"
        Me.tlp4_valEstado.Size = New System.Drawing.Size(19, 22)
        Me.tlp4_valEstado.TabIndex = 41
        Me.tlp4_valEstado.Text = "--  "
        Me.tlp4_valEstado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlp4_valX
        '
        Me.tlp4_valX.AutoSize = True
        Me.tlp4_valX.Dock = System.Windows.Forms.DockStyle.Right
        Me.tlp4_valX.ForeColor = System.Drawing.Color.Black
        Me.tlp4_valX.Location = New System.Drawing.Point(150, 88)
        Me.tlp4_valX.Name = "tlp4_valX"
        Me.tlp4_valX.Size = New System.Drawing.Size(19, 22)
        Me.tlp4_valX.TabIndex = 42
        Me.tlp4_valX.Text = "--  "
        Me.tlp4_valX.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlp4_valY
        '
        Me.tlp4_valY.AutoSize = True
        Me.tlp4_valY.Dock = System.Windows.Forms.DockStyle.Right
        Me.tlp4_valY.ForeColor = System.Drawing.Color.Black
        Me.tlp4_valY.Location = New System.Drawing.Point(150, 110)
        Me.tlp4_valY.Name = "tlp4_valY"
        Me.tlp4_valY.Size = New System.Drawing.Size(19, 22)
        Me.tlp4_valY.TabIndex = 43
        Me.tlp4_valY.Text = "--  "
        Me.tlp4_valY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labtl4_3
        '
        Me.labtl4_3.AutoSize = True
        Me.labtl4_3.Dock = System.Windows.Forms.DockStyle.Left
        Me.labtl4_3.ForeColor = System.Drawing.Color.Black
        Me.labtl4_3.Location = New System.Drawing.Point(3, 132)
        Me.labtl4_3.Name = "labtl4_3"
        Me.labtl4_3.Size = New System.Drawing.Size(31, 22)
        Me.labtl4_3.TabIndex = 44
        Me.labtl4_3.Text = "Elev:"
        Me.labtl4_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button6
        '
        Me.Button6.FlatAppearance.BorderSize = 0
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.ImageIndex = 1
        Me.Button6.ImageList = Me.ImageList1
    End Sub

End Class
