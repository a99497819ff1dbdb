' Menu and toolbar handlers for the main form: importing and exporting the project configuration
' together with its control-point file, zoom buttons, the GPS connect/disconnect toggle, modal
' settings dialogs, capture and measure modes, and resize layout. They share form-level state:
' zoom, accion and accionmom select what the next drawing or mouse action does, and
' ConectarEquipos records which way the connect button toggles. The project, drawer, moving-object
' and three GPS device objects are shared by all of them. Redraws always go through dibuja_fondo
' after a zoom code is set. Configuration tools are locked while connected and unlocked on
' disconnect.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Imports a chosen .cfg only if it passes comprovación_fichero_importado. The project settings
    ''' are read from it, then written to oProyecto.archivoini, so they replace the working
    ''' configuration and not just the in-memory copy. The control points come from a companion file
    ''' in the same folder, after which the view is reset to full extent and redrawn.
    ''' </summary>
    Private Sub ImportarConfiguraciónToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportarConfiguraciónToolStripMenuItem.Click
        Dim ini_directorio As String = ""
        Dim Fichero_dat As String = ""
        Dim DIrecOrigen As String
        Dim archivo_PControl As String = ""
        Dim archivo_nuevo As String
        Dim c As Integer
        Dim indice As Integer
        Dim coord As cCoordPantalla

        ' Clearing FileName stops the dialog from preselecting the file picked last time.
        dialogoimport.FileName = ""
        dialogoimport.Filter = "configuración|*.cfg"

        If dialogoimport.ShowDialog = Windows.Forms.DialogResult.OK Then
            DIrecOrigen = dialogoimport.FileName
            '2.- Comprobación que es un arch vàlido
            Dim archivoOk As Boolean
            ' archivoOk is given its value only by this call; if it ends False, nothing is
            ' imported and the frase3 message is shown instead.
            Modul_rutinas.comprobación_fichero_importado(DIrecOrigen, archivoOk)

            If archivoOk = True Then
                'IMPORTAR LA CONFIGURACIÓN DEL PROYECTO
                oProyecto.LeerConfiguracion(DIrecOrigen)
                oProyecto.GuardarConfiguracion(oProyecto.archivoini)
                'IMPORTAR LA CONFIGURACIÓN DEL CAJON DE PUNTOS
                ini_directorio = Path.GetDirectoryName(DIrecOrigen)          'Directorio de trabajo 
                Fichero_dat = Path.GetFileNameWithoutExtension(DIrecOrigen)
                ' Companion naming rule shared with export: for C:\obra\Muelle.cfg this builds
                ' C:\obra\Pcontrol_Muelle.cfg.
                archivo_PControl = ini_directorio + "\Pcontrol_" + Fichero_dat + ".cfg"
                ' A missing companion file is not an error. The project settings are still
                ' imported and the drawing refreshed, and the current control points stay as they
                ' are.
                If File.Exists(archivo_PControl) Then
                    Dim dir As String
                    dir = Application.StartupPath
                    ' The imported points are rewritten to PuntosControl.ini in the application
                    ' startup folder, not next to the imported file.
                    archivo_nuevo = dir + "\PuntosControl.ini"

                    ' Points must be loaded before the grid headers are rebuilt and before they
                    ' are saved and converted to 3D below.
                    oCajon.ConfigurarPuntosControl(archivo_PControl)

                    rut_cabecerasGRID_PC()

                    gridPC.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect

                    oCajon.GuardarPuntosControl(archivo_nuevo)
                    'Calculo Puntos control 3D

                    oCajon.CalculaPuntosControl3D_Inicio()
                    ' The screen list is rebuilt from scratch as a new Collection. Each control
                    ' point gets one cCoordPantalla copying its name, activation, colour, radius,
                    ' thickness and type. The loop runs 1 To Count because Collection is 1-based;
                    ' an empty point list leaves an empty collection.
                    oMoviles.ListaPuntosControl = New Collection
                    For indice = 1 To oCajon.ListaPuntosControl.Count
                        coord = New cCoordPantalla(oCajon.ListaPuntosControl(indice).nombre, oCajon.ListaPuntosControl(indice).activado, oCajon.ListaPuntosControl(indice).Color, oCajon.ListaPuntosControl(indice).Radio, oCajon.ListaPuntosControl(indice).grosor, oCajon.ListaPuntosControl(indice).tipo)
                        oMoviles.ListaPuntosControl.Add(coord)
                    Next
                    rut_cabecerasGRID_PC()
                End If

                'DIBUJAR:
                zoom = 0
                ' Scale and extents are zeroed along with zoom so the next drawing uses freshly
                ' computed extents rather than the previous view.
                escala = 0
                xmin = 0
                xmax = 0
                ymin = 0
                ymax = 0
                oProyecto.CargarConfiguracion()

                ' Extents are computed from the active GPS, backgrounds and axes after the
                ' configuration is loaded, so newly imported layers are included in the
                ' full-extent drawing.
                hallar_valoresMaxMin_GPSFondosEje_activados()

                dibuja_fondo(oMoviles, oEquipo, oEquipo2, oEquipo3, True, "tot")


                ' c receives the user's response to the message box.
                Modul_rutinas.mensaje(frase2, "A", frase1, c)
            Else
                Modul_rutinas.mensaje(frase3, "A", frase1, c)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Writes the project configuration to the chosen path and the control points to
    ''' Pcontrol_&lt;name&gt;.cfg beside it. D:\cfg\Muelle.cfg also produces
    ''' D:\cfg\Pcontrol_Muelle.cfg, which is exactly the pair the import handler looks for.
    ''' </summary>
    Private Sub ExportarConfiguraciónToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportarConfiguraciónToolStripMenuItem.Click
        Dim DirNombreArchivo As String
        Dim ini_directorio As String = ""
        Dim Fichero_dat As String = ""
        Dim archivo_PControl As String = ""
        Dim confirm As Integer

        dialogoexport.FileName = ""
        dialogoexport.Filter = "configuración|*.cfg"

        If dialogoexport.ShowDialog = Windows.Forms.DialogResult.OK Then
            DirNombreArchivo = dialogoexport.FileName

            'EXPORTAR CONFIGURACIÓN PROYECTO
            ini_directorio = Path.GetDirectoryName(DirNombreArchivo)          'Directorio de trabajo 
            Fichero_dat = Path.GetFileNameWithoutExtension(DirNombreArchivo)
            archivo_PControl = ini_directorio + "\Pcontrol_" + Fichero_dat + ".cfg"
            oProyecto.GuardarConfiguracion(DirNombreArchivo)
            oCajon.GuardarPuntosControl(archivo_PControl)

            Modul_rutinas.mensaje(frase5, "A", frase4, confirm)

        End If
    End Sub

    Private Sub SalirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ToolStripAcercaDe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripAcercaDe.Click
        ' Uses the default form instance, shown modally.
        FormAyuda.ShowDialog()
    End Sub

    Private Sub ToolStripInformaciónLicencias_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripInformaciónLicencias.Click
        Dim info As New Form_Licencias
        info.ShowDialog()
    End Sub

    ''' <summary>
    ''' Zoom code 2 tells dibuja_fondo to zoom out one step. Setting zoom to -1 afterwards makes the
    ''' step apply once per click, so any later dibuja_fondo call sees -1 instead of repeating the
    ''' zoom-out.
    ''' </summary>
    Private Sub Toolzoommenos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Toolzoommenos.Click
        zoom = 2
        dibuja_fondo(oMoviles, oEquipo, oEquipo2, oEquipo3, True, "tot")
        zoom = -1
    End Sub

    Private Sub Toolzoommas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Toolzoommas.Click
        ' Same pattern as zoom-out, with code 1 for one zoom-in step.
        zoom = 1
        dibuja_fondo(oMoviles, oEquipo, oEquipo2, oEquipo3, True, "tot")
        zoom = -1
    End Sub

    Private Sub Toolzoomtot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Toolzoomtot.Click
        ' Full extent also cancels any pending mouse action and restores the default cursor before
        ' recomputing extents and drawing with zoom 0.
        accion = 0
        ventaplan.Cursor = System.Windows.Forms.Cursors.Default

        hallar_valoresMaxMin_GPSFondosEje_activados()
        zoom = 0
        dibuja_fondo(oMoviles, oEquipo, oEquipo2, oEquipo3, True, "tot")

    End Sub

    ''' <summary>
    ''' Handled by two controls. This only arms window zoom, with zoom 3, accionmom 1010 and a cross
    ''' cursor on the plan view; nothing is redrawn here.
    ''' </summary>
    Private Sub Toolzoomventana_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Toolzoomventana.Click, ToolStripZoomVentana.Click
        zoom = 3
        accionmom = 1010
        ventaplan.Cursor = System.Windows.Forms.Cursors.Cross
    End Sub

    Private Sub ToolcentradoGPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolcentradoGPS.Click
        ' Toggles GPS centring and swaps the icon so the button shows the current state.
        If centradoGPSactivo = False Then
            centradoGPSactivo = True
            ToolcentradoGPS.Image = My.Resources.centrargps_2
        Else
            centradoGPSactivo = False
            ToolcentradoGPS.Image = My.Resources.centrargps_OEM
        End If
    End Sub

    ''' <summary>
    ''' Toggles between connecting and disconnecting the three GPS devices, based on
    ''' ConectarEquipos. Connecting first checks the licence through comprovar_clau. A Bo_ok of NoBo
    ''' or NoClau switches the title to demo mode. Without simulation, that demo mode refuses to
    ''' connect; with simulation active it carries on.
    ''' </summary>
    Private Sub Toolconectar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Toolconectar.Click
        Dim rsp As Integer

        If ConectarEquipos = False Then
            ' The UK transformation data is loaded only when the project datum equals this exact
            ' text.
            If oProyecto.geo_txtDatum = "OS National Grid (OSTN15)/Ordenance Survey" Then
                rut_cargarMatUK()
            End If
            comprovar_clau(Bo_ok)
            If Bo_ok = "NoBo" Or Bo_ok = "NoClau" Then
                Me.Text = "Norleto Neptune Case v" + oProyecto.PGMversion + " [DEMO]"

                If oProyecto.Simulacion_Activada = False Then
                    MsgBox(frase29 + vbCrLf + frase30, MsgBoxStyle.Information, frase0)
                    ConectarEquipos = False
                    ToolStripLabel_GPS1.Visible = False
                    ToolStripLabel_GPS2.Visible = False
                    Return
                End If
            Else
                Me.Text = "Norleto Neptune Case v" + oProyecto.PGMversion
            End If
            ' Each GPS needs both an IP and a TCP port unless simulation is active. The checks run
            ' in order 1, 2, 3 and stop at the first gap. For example, if only GPS2's port is
            ' empty, GPS1's label already reads CONNECT in orange, but it stays hidden. The GPS2
            ' message is shown and the handler returns with ConectarEquipos still False.
            If (oProyecto.GPS1_IP = "" Or oProyecto.GPS1_PuertoTCP = "") And oProyecto.Simulacion_Activada = False Then
                Modul_rutinas.mensaje("GPS1: " + frase6, "A", frase0, rsp)
                Return
            Else
                ToolStripLabel_GPS1.Text = "CONNECT"
                ToolStripLabel_GPS1.BackColor = Color.Orange
            End If
            If (oProyecto.GPS2_IP = "" Or oProyecto.GPS2_PuertoTCP = "") And oProyecto.Simulacion_Activada = False Then
                Modul_rutinas.mensaje("GPS2: " + frase6, "A", frase0, rsp)
                Return
            Else
                ToolStripLabel_GPS2.Text = "CONNECT"
                ToolStripLabel_GPS2.BackColor = Color.Orange
            End If
            If (oProyecto.GPS3_IP = "" Or oProyecto.GPS3_PuertoTCP = "") And oProyecto.Simulacion_Activada = False Then
                Modul_rutinas.mensaje("GPS3: " + frase6, "A", frase0, rsp)
                Return
            Else
                ToolStripLabel_GPS3.Text = "CONNECT"
                ToolStripLabel_GPS3.BackColor = Color.Orange
            End If

            ' Labels are made visible only after all three settings checks have passed.
            ToolStripLabel_GPS1.Visible = True
            ToolStripLabel_GPS2.Visible = True
            ToolStripLabel_GPS3.Visible = True


            ' Set before any device is contacted, so the next click takes the disconnect path even
            ' if some devices fail here; failures show only on their labels.
            ConectarEquipos = True
            ' DoEvents lets the form repaint the orange labels before the connection attempts,
            ' which may block.
            Application.DoEvents()

            'SIMULACIÓN CONEXIÓN
            If oProyecto.Simulacion_Activada = True Then
                ' In simulation no Conectar is called. Each device is marked Conectado with the
                ' frase9 status and is given the same settings fields as a real connection, so
                ' code reading oEquipo, oEquipo2 and oEquipo3 sees the same shape of data.
                ToolStripLabel_GPS1.Visible = True
                oEquipo.EstadoConnexion = "Conectado"
                ssEstadoGPS1 = Trim(frase9)
                oEquipo.nombreSensor = "GPS1"
                oEquipo.tipoSensor = "GPS"
                oEquipo.IP = oProyecto.GPS1_IP
                oEquipo.Puerto = oProyecto.GPS1_PuertoTCP
                oEquipo.ComPort = oProyecto.GPS1_PuertoSerie
                oEquipo.Baudrate = oProyecto.GPS1_Baudios
                oEquipo.TipoComunicacion = oProyecto.GPS1_tipoConexion
                '1.3.0
                ToolStripLabel_GPS2.Visible = True
                oEquipo2.EstadoConnexion = "Conectado"
                ssEstadoGPS2 = Trim(frase9)
                oEquipo2.nombreSensor = "GPS2"
                oEquipo2.tipoSensor = "GPS"
                oEquipo2.IP = oProyecto.GPS2_IP
                oEquipo2.Puerto = oProyecto.GPS2_PuertoTCP
                oEquipo2.ComPort = oProyecto.GPS2_PuertoSerie
                oEquipo2.Baudrate = oProyecto.GPS2_Baudios
                oEquipo2.TipoComunicacion = oProyecto.GPS2_tipoConexion
                '1.7.27:
                ToolStripLabel_GPS3.Visible = True
                oEquipo3.EstadoConnexion = "Conectado"
                ssEstadoGPS3 = Trim(frase9)
                oEquipo3.nombreSensor = "GPS3"
                oEquipo3.tipoSensor = "GPS"
                oEquipo3.IP = oProyecto.GPS3_IP
                oEquipo3.Puerto = oProyecto.GPS3_PuertoTCP
                oEquipo3.ComPort = oProyecto.GPS3_PuertoSerie
                oEquipo3.Baudrate = oProyecto.GPS3_Baudios
                oEquipo3.TipoComunicacion = oProyecto.GPS3_tipoConexion

                Application.DoEvents()
                '1.3.0 timer------------------------------------------------------------------------------------------------------------------------------------------
                Timer1.Enabled = True
                ' Configuration, measure and capture tools stay disabled while connected; the
                ' disconnect path re-enables them.
                ToolconfigComunicaciones.Enabled = False
                ToolconfigArchivos.Enabled = False
                ToolconfigGraficos.Enabled = False
                ToolconfigCajon.Enabled = False
                ToolconfigGeodesia.Enabled = False
                ToolMedir.Enabled = False
                ToolCaptura.Enabled = False
                Toolconectar.Image = My.Resources.connectar_2
                ToolcentradoGPS.Enabled = True
                tlp3_valConexion.Text = ssEstadoGPS1 + "  "
                '1.3.0 canviat a mateixa velocitat que el bucle i simulació--------------------------------------------------------------------------------------
                Timer1.Enabled = True
                ' Timer1 runs at oProyecto.Timer_Tick milliseconds, the same interval as the
                ' real-device path.
                Timer1.Interval = oProyecto.Timer_Tick
            Else
                'CONECTAR EQUIPOS
                Timer1.Enabled = True
                ' Real devices use the same timer interval and the same tool lockout as
                ' simulation.
                Timer1.Interval = oProyecto.Timer_Tick
                ToolconfigComunicaciones.Enabled = False
                ToolconfigArchivos.Enabled = False
                ToolconfigGraficos.Enabled = False
                ToolconfigCajon.Enabled = False
                ToolconfigGeodesia.Enabled = False
                ToolMedir.Enabled = False
                ToolCaptura.Enabled = False
                Toolconectar.Image = My.Resources.connectar_2
                ToolcentradoGPS.Enabled = True

                Dim err As Exception

                'GPS1
                Try
                    oEquipo.nombreSensor = "GPS1"
                    oEquipo.tipoSensor = "GPS"
                    oEquipo.IP = oProyecto.GPS1_IP
                    ' CInt throws on a non-numeric port, and the Catch below marks this device as
                    ' ERROR. Because each GPS has its own Try, a failure here does not stop GPS2
                    ' and GPS3 from being attempted.
                    oEquipo.Puerto = CInt(oProyecto.GPS1_PuertoTCP)
                    oEquipo.ComPort = oProyecto.GPS1_PuertoSerie
                    oEquipo.Baudrate = oProyecto.GPS1_Baudios
                    oEquipo.TipoComunicacion = oProyecto.GPS1_tipoConexion
                    Application.DoEvents()
                    ' Conectar reports success as a Boolean. For GPS1 only, a failure also turns
                    ' the overall connection label red with frase10.
                    If oEquipo.Conectar() = True Then
                        tlp3_valConexion.Text = ssEstadoGPS1 + "  "
                    Else
                        ToolStripLabel_GPS1.Text = "ERROR"
                        ToolStripLabel_GPS1.BackColor = Color.Red

                        Label_EstadoConexion.Text = frase10
                        Label_EstadoConexion.BackColor = Color.Red
                        tlp3_valConexion.Text = ssEstadoGPS1 + "  "
                    End If
                Catch ex As Exception
                    err = ex
                    ToolStripLabel_GPS1.Text = "ERROR"
                    ToolStripLabel_GPS1.BackColor = Color.Red

                End Try
                Application.DoEvents()
                'GPS2:
                Try
                    ' Each device block is wrapped in DoEvents calls so the label colours update
                    ' between attempts.
                    ToolStripLabel_GPS2.Visible = True
                    oEquipo2.nombreSensor = "GPS2"
                    oEquipo2.tipoSensor = "GPS"
                    oEquipo2.IP = oProyecto.GPS2_IP
                    oEquipo2.Puerto = CInt(oProyecto.GPS2_PuertoTCP)
                    oEquipo2.ComPort = oProyecto.GPS2_PuertoSerie
                    oEquipo2.Baudrate = oProyecto.GPS2_Baudios
                    oEquipo2.TipoComunicacion = oProyecto.GPS2_tipoConexion
                    Application.DoEvents()
                    If oEquipo2.Conectar() = True Then
                        tlp4_valConexion.Text = ssEstadoGPS2 + "  "
                    Else
                        ToolStripLabel_GPS2.Text = "ERROR"
                        ToolStripLabel_GPS2.BackColor = System.Drawing.Color.Red
                        tlp4_valConexion.Text = ssEstadoGPS2 + "  "
                    End If
                Catch ex As Exception
                    err = ex
                    ToolStripLabel_GPS2.Text = "ERROR"
                    ToolStripLabel_GPS2.BackColor = Color.Red

                End Try
                Application.DoEvents()
                '1.7.27
                'GPS3:
                Try
                    ToolStripLabel_GPS3.Visible = True
                    oEquipo3.nombreSensor = "GPS3"
                    oEquipo3.tipoSensor = "GPS"
                    oEquipo3.IP = oProyecto.GPS3_IP
                    oEquipo3.Puerto = CInt(oProyecto.GPS3_PuertoTCP)
                    oEquipo3.ComPort = oProyecto.GPS3_PuertoSerie
                    oEquipo3.Baudrate = oProyecto.GPS3_Baudios
                    oEquipo3.TipoComunicacion = oProyecto.GPS3_tipoConexion
                    Application.DoEvents()
                    ' GPS3 follows the GPS1 and GPS2 pattern, showing its status text in the tlp6
                    ' panel.
                    If oEquipo3.Conectar() = True Then
                        tlp6_valConexion.Text = ssEstadoGPS3 + "  "
                    Else
                        ToolStripLabel_GPS3.Text = "ERROR"
                        ToolStripLabel_GPS3.BackColor = Color.Red
                        tlp6_valConexion.Text = ssEstadoGPS3 + "  "
                    End If
                Catch ex As Exception
                    err = ex
                    ToolStripLabel_GPS3.Text = "ERROR"
                    ToolStripLabel_GPS3.BackColor = Color.Red

                End Try
                Application.DoEvents()

            End If

        Else

            ' Disconnecting stops the timer, hides the device labels and grids, and re-enables the
            ' configuration tools. It also marks the moving objects as having no active GPS and
            ' redraws them, then returns the GPS panels to neutral colours.
            ConectarEquipos = False
            Timer1.Enabled = False
            ToolStripLabel_GPS1.Visible = False
            ToolStripLabel_GPS2.Visible = False
            ToolStripLabel_GPS3.Visible = False

            ToolconfigComunicaciones.Enabled = True
            ToolconfigArchivos.Enabled = True
            ToolconfigGraficos.Enabled = True
            ToolconfigCajon.Enabled = True
            ToolconfigGeodesia.Enabled = True
            ToolMedir.Enabled = True
            ToolCaptura.Enabled = True
            ToolcentradoGPS.Enabled = False
            Toolconectar.Image = My.Resources.connectar_OEM
            gridV1.Visible = False
            gridV2.Visible = False
            gridV3.Visible = False
            gridV4.Visible = False
            oMoviles.GPSactivo = False
            oMoviles.dibujar_Moviles()
            reduccionInforma.BackColor = Color.Gainsboro
            botonTLP1gps1.BackColor = Color.Gainsboro
            tlp3valGPS1.BackColor = Color.Gainsboro
            TableLayout3.BackColor = Color.WhiteSmoke
            botonTLP1gps2.BackColor = Color.Gainsboro
            tlp4valGPS2.BackColor = Color.Gainsboro
            TableLayout4.BackColor = Color.WhiteSmoke
            botonTLP1gps3.BackColor = Color.Gainsboro
            tlp6valGPS3.BackColor = Color.Gainsboro
            TableLayout6.BackColor = Color.WhiteSmoke

            ' Every GPS readout is reset to a "--" placeholder so no stale position or status
            ' remains after disconnecting.
            tlp3_valEthSerie.Text = "--  "
            tlp3_valConexion.Text = "--  "
            tlp3_valSat.Text = "--  "
            tlp3_valEstado.Text = "--  "
            tlp3_valX.Text = "--  "
            tlp3_valY.Text = "--  "
            tlp3_valElev.Text = "--  "
            tlp4_valEthSerie.Text = "--  "
            tlp4_valConexion.Text = "--  "
            tlp4_valSat.Text = "--  "
            tlp4_valEstado.Text = "--  "
            tlp4_valX.Text = "--  "
            tlp4_valY.Text = "--  "
            tlp4_valElev.Text = "--  "
            tlp6_valEthSerie.Text = "--  "
            tlp6_valConexion.Text = "--  "
            tlp6_valSat.Text = "--  "
            tlp6_valEstado.Text = "--  "
            tlp6_valX.Text = "--  "
            tlp6_valY.Text = "--  "
            tlp6_valElev.Text = "--  "
            'SIMULACIÓN DE CONEXIÓN
            If oProyecto.Simulacion_Activada = True Then
                ' In simulation only the state strings change, to Desconectado with the frase10
                ' status; there is no real link to close.
                oEquipo.EstadoConnexion = "Desconectado"
                ssEstadoGPS1 = Trim(frase10)
                '1.7.27
                oEquipo2.EstadoConnexion = "Desconectado"
                ssEstadoGPS2 = Trim(frase10)
                '1.7.27:
                oEquipo3.EstadoConnexion = "Desconectado"
                ssEstadoGPS3 = Trim(frase10)
            Else
                ' All three Desconectar calls share one Try. An exception from one device skips
                ' the calls after it, and its message is shown after frase8.
                Try
                    oEquipo.Desconectar()
                    oEquipo2.Desconectar()
                    oEquipo3.Desconectar()
                Catch ex As Exception
                    Dim cerr As String
                    cerr = frase8 + "  " + ex.Message
                    Modul_rutinas.mensaje(cerr, "A", frase0, rsp)
                End Try
            End If

        End If
    End Sub

    Private Sub ToolconfigComunicaciones_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolconfigComunicaciones.Click
        Dim com As New Form_configComunicaciones
        ' Connecting is blocked while the modal settings dialog is open and allowed again once
        ' ShowDialog returns.
        Toolconectar.Enabled = False
        com.ShowDialog()
        Toolconectar.Enabled = True
    End Sub

    Private Sub ToolconfigArchivos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolconfigArchivos.Click
        Dim ar As New Form_configArchivos
        Toolconectar.Enabled = False
        ' Same lock-while-open pattern; this dialog is also disposed after closing.
        ar.ShowDialog()
        ar.Dispose()
        Toolconectar.Enabled = True
    End Sub

    Private Sub ToolconfigGeodesia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolconfigGeodesia.Click
        Toolconectar.Enabled = False
        ' Uses the default form instance, with the same connect lock as the other settings
        ' dialogs.
        Form_configGeodesia.ShowDialog()
        Toolconectar.Enabled = True
    End Sub

    Private Sub ToolconfigGraficos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolconfigGraficos.Click
        Dim gr As New Form_configGraficos
        Toolconectar.Enabled = False
        ' Same connect lock around the graphics settings dialog.
        gr.ShowDialog()
        Toolconectar.Enabled = True
    End Sub

    Private Sub ToolconfigCajon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolconfigCajon.Click
        Dim cj As New Form_configCajon
        Toolconectar.Enabled = False
        ' Same connect lock around the control-point settings dialog.
        cj.ShowDialog()
        Toolconectar.Enabled = True
    End Sub

    Private Sub ToolconfigReferencias_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolconfigReferencias.Click
        Dim refr As New Form_configReferencias
        Toolconectar.Enabled = False
        ' Same connect lock around the references settings dialog.
        refr.ShowDialog()
        Toolconectar.Enabled = True
    End Sub

    Private Sub ToolCaptura_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolCaptura.Click
        'RUTINA PARA CAPTURAR PUNTOS DE CONTROL:
        If oMoviles.capturar = False Then
            oMoviles.capturar = True
            ToolCaptura.Image = My.Resources.capturar_punt_2
        Else
            oMoviles.capturar = False
            ToolCaptura.Image = My.Resources.capturar_punt_OEM
        End If
    End Sub

    Private Sub ToolMedir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolMedir.Click
        ' accionmom 1012 or 2012 both count as measuring, so a click in either state turns
        ' measuring off. Otherwise any other pending action is cleared first. Measuring then
        ' starts at 1012 with four empty info fields and a cross cursor. Panel1 takes focus.
        If accionmom = 1012 Or accionmom = 2012 Then
            ToolMedir.Image = My.Resources.mesurar_OEM
            rut_deshabilitar_acciones(oMoviles)
            accionmom = 0
        Else
            rut_deshabilitar_acciones(oMoviles)
            Panel1.Focus()
            accionmom = 1012
            ventaplan.Cursor = System.Windows.Forms.Cursors.Cross
            ToolProceso1.Text = frase18
            ToolText1.Visible = True
            ToolInfo1.Visible = True
            ToolInfo1.Text = ""
            ToolText2.Visible = True
            ToolInfo2.Visible = True
            ToolInfo2.Text = ""
            ToolText3.Visible = True
            ToolInfo3.Visible = True
            ToolInfo3.Text = ""
            ToolText4.Visible = True
            ToolInfo4.Visible = True
            ToolInfo4.Text = ""
            ToolMedir.Image = My.Resources.mesurar_2
        End If
    End Sub


    ''' <summary>
    ''' Lays out the plan view inside the form. Its left edge is 172 when the side table is on, or
    ''' before the form has loaded, and 23 otherwise. Its top is 165 with the data table shown and
    ''' 68 without. Width and height fill the rest. For a 1024x768 form with the side table and no
    ''' data table: Left 172, Top 68, Width 1024-18-172 = 834, Height 768-68-67 = 633.
    ''' </summary>
    Private Sub Form1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        'Para camviar los obbjetos cuando se cambia la resolución de pantalla:
        If formulariocargado = True Then
            If oProyecto.tablelayout1activado = True Then
                ventaplan.Left = 172
            Else
                ventaplan.Left = 23
            End If
        Else
            ventaplan.Left = 172
        End If

        Dim ventatop As Integer
        If verTablaDatos = False Then
            ventatop = 68
        Else
            ventatop = 165
        End If
        ventaplan.Top = ventatop

        ventaplan.Width = Me.Width - 18 - ventaplan.Left
        ventaplan.Height = Me.Height - ventatop - 67
        ' Redrawing is skipped until the form has loaded. After that each resize resets to full
        ' extent, since the old zoom no longer matches the view size.
        If formulariocargado = True Then
            accion = 0
            zoom = 0
            dibuja_fondo(oMoviles, oEquipo, oEquipo2, oEquipo3, True, "tot")
        End If
        ' The profile view is resized on every resize, loaded or not.
        rut_redimensiona_VerPerfil()
    End Sub

End Class
