' Runs on every tick of Timer1 and drives the live display and recording cycle for three GNSS
' receivers and the block (cajón) they position. When simulation is on, it first feeds one
' recorded set of NMEA sentences into each receiver. Then, for each connected receiver with a fix,
' it refreshes the receiver's data, converts its geographic position to projected coordinates and
' heights, and stores them back on the receiver object. The block is recomputed from the three
' receivers, the view is rotated when the block's axis bearing changes enough, and the drawings,
' lists, attitude and status panels are refreshed. When recording is on, the tick's raw sentences,
' positions and block vertices are then appended to the log and saved. The order matters because
' each stage reads values the previous one wrote, and the per-receiver quality flags carry over
' between ticks.
Imports Colocación_Bloques_1.Modul_geodesia
Imports Colocación_Bloques_1.Modul_rutinas
Imports Colocación_Bloques_1.Modul_variables
Imports Colocación_Bloques_1.Modul_drivers
Imports Colocación_Bloques_1.Modul_Directorios

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every local is recreated on each call, so state survives between ticks only through form or
    ''' module fields such as SimulacionContador, rumboanterior, angulogiroRad and the
    ''' GPS1/GPS2/GPS3_ModoEstadoMinimo flags.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        'ACTUALIZACIÓN ESTADO DE LA CONEXIÓN
        If oEquipo.EstadoConnexion = "Desconectado" Then
            Label_EstadoConexion.Text = frase10
            Label_EstadoConexion.BackColor = Color.Red
            tlp3_valConexion.Text = ssEstadoGPS1 & "  "
        ElseIf oEquipo.EstadoConnexion = "Conectando..." Then
            Label_EstadoConexion.Text = frase12
            Label_EstadoConexion.BackColor = Color.Orange
            tlp3_valConexion.Text = ssEstadoGPS1 & "  "
        Else
            Label_EstadoConexion.Text = frase9
            Label_EstadoConexion.BackColor = Color.Green
            tlp3_valConexion.Text = ssEstadoGPS1 & "  "
        End If

        ' For receivers 2 and 3 every branch writes the same text, so what appears comes only from
        ' ssEstadoGPS2 and ssEstadoGPS3. The connection state matters for these receivers only in
        ' the blocks further down.
        If oEquipo2.EstadoConnexion = "Desconectado" Then
            tlp4_valConexion.Text = ssEstadoGPS2 & "  "
        ElseIf oEquipo2.EstadoConnexion = "Conectando..." Then
            tlp4_valConexion.Text = ssEstadoGPS2 & "  "
        Else
            tlp4_valConexion.Text = ssEstadoGPS2 & "  "
        End If

        If oEquipo3.EstadoConnexion = "Desconectado" Then
            tlp6_valConexion.Text = ssEstadoGPS3 & "  "
        ElseIf oEquipo3.EstadoConnexion = "Conectando..." Then
            tlp6_valConexion.Text = ssEstadoGPS3 & "  "
        Else
            tlp6_valConexion.Text = ssEstadoGPS3 & "  "
        End If
        'ACTUALIZACIÓN ESTADO DE LA CONEXIÓN

        ' llegeix NMEA Simulació------------------------------------------------------------------------------------------------------------------------
        If oProyecto.Simulacion_Activada = True Then

            ' The replay counter is used as a 1-based index and wraps back to 1 after the last
            ' record, so the recording loops. For example, with Count = 3 the ticks use records 1,
            ' 2, 3, then the counter reaches 4, which is greater than 3, and the next tick uses
            ' record 1 again. The zero check covers the first tick, when the counter has never
            ' been set.
            If SimulacionContador = 0 Then SimulacionContador = 1
            If SimulacionContador > oSimula.Lista.Count() Then SimulacionContador = 1

            ' Empty sentence fields are skipped, so a record that lacks a sentence type pushes
            ' nothing into that receiver's buffer. Receiver 1 is fed four sentence types including
            ' HDT. Receivers 2 and 3 are fed only GGA-style position, VTG and GST.
            If oSimula.Lista(SimulacionContador).GPS1_NMEA <> "" Then oEquipo.Cargar_NMEA_Buffer(oSimula.Lista(SimulacionContador).GPS1_NMEA)
            If oSimula.Lista(SimulacionContador).VTG1_NMEA <> "" Then oEquipo.Cargar_NMEA_Buffer(oSimula.Lista(SimulacionContador).VTG1_NMEA)
            If oSimula.Lista(SimulacionContador).GST1_NMEA <> "" Then oEquipo.Cargar_NMEA_Buffer(oSimula.Lista(SimulacionContador).GST1_NMEA)
            If oSimula.Lista(SimulacionContador).HDT1_NMEA <> "" Then oEquipo.Cargar_NMEA_Buffer(oSimula.Lista(SimulacionContador).HDT1_NMEA)

            If oSimula.Lista(SimulacionContador).GPS2_NMEA <> "" Then oEquipo2.Cargar_NMEA_Buffer(oSimula.Lista(SimulacionContador).GPS2_NMEA)
            If oSimula.Lista(SimulacionContador).VTG2_NMEA <> "" Then oEquipo2.Cargar_NMEA_Buffer(oSimula.Lista(SimulacionContador).VTG2_NMEA)
            If oSimula.Lista(SimulacionContador).GST2_NMEA <> "" Then oEquipo2.Cargar_NMEA_Buffer(oSimula.Lista(SimulacionContador).GST2_NMEA)

            If oSimula.Lista(SimulacionContador).GPS3_NMEA <> "" Then oEquipo3.Cargar_NMEA_Buffer(oSimula.Lista(SimulacionContador).GPS3_NMEA)
            If oSimula.Lista(SimulacionContador).VTG3_NMEA <> "" Then oEquipo3.Cargar_NMEA_Buffer(oSimula.Lista(SimulacionContador).VTG3_NMEA)
            If oSimula.Lista(SimulacionContador).GST3_NMEA <> "" Then oEquipo3.Cargar_NMEA_Buffer(oSimula.Lista(SimulacionContador).GST3_NMEA)

            ' The counter advances after feeding, so each tick replays exactly one record. The
            ' replay speed is therefore set by the timer interval.
            SimulacionContador = SimulacionContador + 1

        End If
        ' llegeix NMEA Simulació------------------------------------------------------------------------------------------------------------------------

        Dim este_utm, norte_utm, CotaElip, CotaOrto, CotaGeoide As Double
        ' These locals are shared by all three receiver blocks below. Each block overwrites them
        ' before storing, and the stores sit inside the same If as the calculation, so a receiver
        ' that is not connected or has no fix never receives another receiver's values.
        Dim este_utm_ostn, norte_utm_ostn, cotaElip_ostn As Double
        Dim rumbogrvEje, rumbogrvEjeg As Double
        Dim anguloderotacion As Single

        'BLOQUE CÁLCULO PROYECTADAS--------------------------------------------------------------------------------------------------------------
        If oEquipo.EstadoConnexion = "Conectado" Then

            ' CopiarDatos is called before Estado and the coordinate strings are read, so the
            ' checks and conversions in this block work from what it leaves on the object for this
            ' tick.
            oEquipo.CopiarDatos()

            ' Only a positive Estado (a fix of some kind) is converted. With 0 or -1 the object's
            ' UTM fields keep the values from the last tick that had a fix.
            If oEquipo.Estado > 0 Then
                Call calcular_Proyectadas(oEquipo.Longitud_Str, oEquipo.Latitud_Str, Val(oEquipo.CotaElipsoidal_Str), 0, este_utm, norte_utm, CotaElip, CotaOrto, CotaGeoide)
                ' The datum is matched by exact string. For OSTN15, the easting, northing and
                ' ellipsoidal height are replaced by the outputs of rut_CalculosAdicionales_UK
                ' before any height handling, so the orthometric rules below work on the adjusted
                ' ellipsoidal height.
                If oProyecto.geo_txtDatum = "OS National Grid (OSTN15)/Ordenance Survey" Then
                    Call rut_CalculosAdicionales_UK(este_utm, norte_utm, CotaElip, este_utm_ostn, norte_utm_ostn, cotaElip_ostn)
                    este_utm = este_utm_ostn
                    norte_utm = norte_utm_ostn
                    CotaElip = cotaElip_ostn
                End If
                ' With no geoid model and the constant option on, the orthometric height is the
                ' ellipsoidal height plus the project constant. For example 52.300 plus "-48.150"
                ' gives 4.150. With no geoid model and no constant it equals the ellipsoidal
                ' height. With a geoid model the height from calcular_Proyectadas (ellipsoidal
                ' height minus the undulation) is kept. Val reads only a period as the decimal
                ' separator and gives 0 for text it cannot read.
                If oProyecto.geo_Geoide = 0 And oProyecto.geo_checkConstante = 1 Then
                    CotaOrto = CotaElip + Val(oProyecto.geo_Constante)
                ElseIf oProyecto.geo_Geoide = 0 Then
                    CotaOrto = CotaElip
                End If

                ' Only receiver 1 feeds the graphics module's current coordinates; receivers 2 and
                ' 3 are stored on their own objects only.
                Modul_graficos.coordenadaX_UTM = este_utm
                Modul_graficos.coordenadaY_UTM = norte_utm

                oEquipo.UTM_Este = este_utm
                oEquipo.UTM_Norte = norte_utm
                oEquipo.UTM_CotaElipsoidal = CotaElip
                oEquipo.UTM_CotaOrtometrica = CotaOrto
            End If
        End If


        ' Receiver 2 goes through the same refresh, projection, OSTN15 and height steps as
        ' receiver 1, reusing the shared locals.
        If oEquipo2.EstadoConnexion = "Conectado" Then

            oEquipo2.CopiarDatos()

            If oEquipo2.Estado > 0 Then

                Call calcular_Proyectadas(oEquipo2.Longitud_Str, oEquipo2.Latitud_Str, Val(oEquipo2.CotaElipsoidal_Str), 0, este_utm, norte_utm, CotaElip, CotaOrto, CotaGeoide)

                If oProyecto.geo_txtDatum = "OS National Grid (OSTN15)/Ordenance Survey" Then
                    Call rut_CalculosAdicionales_UK(este_utm, norte_utm, CotaElip, este_utm_ostn, norte_utm_ostn, cotaElip_ostn)
                    este_utm = este_utm_ostn
                    norte_utm = norte_utm_ostn
                    CotaElip = cotaElip_ostn
                End If

                If oProyecto.geo_Geoide = 0 And oProyecto.geo_checkConstante = 1 Then
                    CotaOrto = CotaElip + Val(oProyecto.geo_Constante)
                ElseIf oProyecto.geo_Geoide = 0 Then
                    CotaOrto = CotaElip
                End If


                oEquipo2.UTM_Este = este_utm
                oEquipo2.UTM_Norte = norte_utm
                oEquipo2.UTM_CotaElipsoidal = CotaElip
                oEquipo2.UTM_CotaOrtometrica = CotaOrto
            End If
        End If

        ' Receiver 3 goes through the same steps again. Since each block only runs when its
        ' receiver is connected, any of the three may keep stale UTM values on a given tick.
        If oEquipo3.EstadoConnexion = "Conectado" Then

            oEquipo3.CopiarDatos()

            If oEquipo3.Estado > 0 Then

                Call calcular_Proyectadas(oEquipo3.Longitud_Str, oEquipo3.Latitud_Str, Val(oEquipo3.CotaElipsoidal_Str), 0, este_utm, norte_utm, CotaElip, CotaOrto, CotaGeoide)
                If oProyecto.geo_txtDatum = "OS National Grid (OSTN15)/Ordenance Survey" Then
                    Call rut_CalculosAdicionales_UK(este_utm, norte_utm, CotaElip, este_utm_ostn, norte_utm_ostn, cotaElip_ostn)
                    este_utm = este_utm_ostn
                    norte_utm = norte_utm_ostn
                    CotaElip = cotaElip_ostn
                End If

                If oProyecto.geo_Geoide = 0 And oProyecto.geo_checkConstante = 1 Then
                    CotaOrto = CotaElip + Val(oProyecto.geo_Constante)
                ElseIf oProyecto.geo_Geoide = 0 Then
                    CotaOrto = CotaElip
                End If

                oEquipo3.UTM_Este = este_utm
                oEquipo3.UTM_Norte = norte_utm
                oEquipo3.UTM_CotaElipsoidal = CotaElip
                oEquipo3.UTM_CotaOrtometrica = CotaOrto
            End If
        End If
        'BLOQUE CÁLCULO PROYECTADAS--------------------------------------------------------------------------------------------------------------

        'LLAMADA RUTINA ACTUALZIAR CAJÓN Y DIBUJAR TEMAS----------------------------------------------------------------------------------------
        Call oCajon.Calcular_Cajon(oEquipo, oEquipo2, oEquipo3, oProyecto)
        'LLAMADA RUTINA ACTUALZIAR CAJÓN Y DIBUJAR TEMAS----------------------------------------------------------------------------------------

        'BLOQUE DETECCIÓN ROTACIÓN DEL EJE------------------------------------------------------------------------------------------------------
        If oProyecto.orientacion_opcion = 1 Then

            ' Vertices 1 and 2 are read after Calcular_Cajon has recomputed the block from this
            ' tick's receiver positions, so the bearing follows the current block.
            ' halla_angulo_centesimal returns the bearing from vertex 1 to vertex 2 in centesimal
            ' units (gon).
            Call halla_angulo_centesimal(oCajon.ListaPuntos(1).X_utm, oCajon.ListaPuntos(1).y_utm, oCajon.ListaPuntos(2).X_utm, oCajon.ListaPuntos(2).y_utm, rumbogrvEje)

            ' A full turn is 400 gon and 360 degrees, so multiplying by 0.9 gives degrees. For
            ' example, 100 gon becomes 90 degrees.
            rumbogrvEjeg = rumbogrvEje * 0.9

            ' This is a dead band: the view is rotated only when the new bearing leaves the range
            ' rumboanterior ± orientacion_margen, with the margin in degrees. For example, with a
            ' previous bearing of 90 and a margin of 2, a bearing of 91.5 changes nothing and 92.5
            ' triggers a rotation. rumboanterior is updated only here, so small drifts accumulate
            ' until they exceed the margin.
            If rumbogrvEjeg - oProyecto.orientacion_margen > rumboanterior Or rumboanterior > rumbogrvEjeg + oProyecto.orientacion_margen Then
                rumboanterior = rumbogrvEjeg
                ' For example, a bearing of 90 degrees gives a rotation of 270. That makes
                ' angulogiroRad = -(270·π/180) ≈ -4.712 rad, which is the angle the drawing
                ' routines pick up.
                anguloderotacion = 360 - rumbogrvEjeg
                Angrota.Text = CStr(anguloderotacion)
                angulogiroRad = -(anguloderotacion * Math.PI) / 180
                ' Because this call sits inside the dead-band test, the full background is redrawn
                ' only when the rotation changes, not on every tick.
                Call dibuja_fondo(oMoviles, oEquipo, oEquipo2, oEquipo3, True, "tot")
            End If
        End If
        'BLOQUE DETECCIÓN ROTACIÓN DEL EJE------------------------------------------------------------------------------------------------------

        'LLAMADA RUTINA DIBUJAR GPS------------------------------------------------------------------------------------------------------------
        Call dibujar_GPS1_GPS2_GPS3_Cajon(oMoviles, oEquipo, oEquipo2, oEquipo3, oProyecto, oCajon)
        'LLAMADA RUTINA DIBUJAR GPS-------------------------------------------------------------------------------------------------------------

        'LLAMADA RUTINA ACTUALIZAR LISTAS INFORMACION------------------------------------------------------------------------------------------
        enseña_listvertices()
        enseña_listGPS()
        enseña_listPuntosControl()
        'LLAMADA RUTINA ACTUALIZAR LISTAS INFORMACION------------------------------------------------------------------------------------------

        'LLAMADA RUTINA CÁLCULO PITCH, ROLL Y YAW DE LOS GPS---------------------------------------------------------------------------------
        Call calcula_PitchRollYaw()
        'LLAMADA RUTINA CÁLCULO PITCH, ROLL Y YAW DE LOS GPS--------------------------------------------------------------------------------

        If oProyecto.GPS1_tipoConexion = "0" Then
            ' A connection type of "0" means a network link shown as IP:port; any other value is
            ' treated as serial.
            Label26.Text = "IP:"
            tlp3_valEthSerie.Text = oProyecto.GPS1_IP & ":" & oProyecto.GPS1_PuertoTCP & "  "
        Else
            Label26.Text = "COM:"
            ' Mid keeps the port name from its fourth character on. For example, "COM5" becomes
            ' "5", shown as "5:9600". A port name shorter than three characters would give Mid a
            ' negative length, which raises an exception.
            tlp3_valEthSerie.Text = Mid(oProyecto.GPS1_PuertoSerie, 4, Len(oProyecto.GPS1_PuertoSerie) - 3) & ":" & oProyecto.GPS1_Baudios & "  "
        End If

        'ACTUALIZACIONES GENERALES------------------------------------------------------------------------------------------------------------
        If oEquipo.Estado = 0 Or oEquipo.Estado = -1 Or oEquipo.EstadoConnexion = "Desconectado" Then

            ' Estado -1 or a disconnected receiver shows dashes. A connected receiver reporting
            ' Estado 0 shows " 0" satellites (Str puts a leading space before non-negative
            ' numbers) and "Inválido".
            If oEquipo.Estado = -1 Or oEquipo.EstadoConnexion = "Desconectado" Then
                tlp3_valSat.Text = "--  "
                tlp3_valEstado.Text = "--  "
            Else
                tlp3_valSat.Text = Str(0) & "  "
                tlp3_valEstado.Text = "Inválido  "
            End If

            tlp3_valX.Text = "--  "
            tlp3_valY.Text = "--  "
            tlp3_valElev.Text = "--  "
        Else

            ' These neutral colours are provisional. The quality-flag block further down runs
            ' after this and sets the final colours of the same controls.
            botonTLP1gps1.BackColor = Color.Gainsboro
            tlp3valGPS1.BackColor = Color.Gainsboro
            TableLayout3.BackColor = Color.WhiteSmoke

            tlp3_valConexion.Text = ssEstadoGPS1 & "  "

            tlp3_valSat.Text = Str(oEquipo.Satelites) & "  "

            If oEquipo.Estado = 0 Then tlp3_valEstado.Text = "Inválido  "
            ' Estado follows the GGA fix-quality codes: 1 autonomous, 2 DGPS, 4 RTK fixed and 5
            ' RTK float. Any other positive value, such as 3, leaves the label with the text it
            ' had from an earlier tick.
            If oEquipo.Estado = 1 Then tlp3_valEstado.Text = "Autónomo  "
            If oEquipo.Estado = 2 Then tlp3_valEstado.Text = "DGPS  "
            If oEquipo.Estado = 5 Then tlp3_valEstado.Text = "RTK Flotante  "
            If oEquipo.Estado = 4 Then tlp3_valEstado.Text = "RTK Fijo  "

            ' The ssDecimal format string controls the shown precision. The elevation column shows
            ' the orthometric height, not the ellipsoidal one.
            tlp3_valX.Text = Format(oEquipo.UTM_Este, ssDecimal) & "  "
            tlp3_valY.Text = Format(oEquipo.UTM_Norte, ssDecimal) & "  "
            tlp3_valElev.Text = Format(oEquipo.UTM_CotaOrtometrica, ssDecimal) & "  "
        End If

        ' This sets the toolbar badge and GPS1_ModoEstadoMinimo, which records whether the fix
        ' meets the project's required level GPS1_modo. Mode 0 accepts autonomous, DGPS and RTK
        ' fixed. Mode 1 accepts DGPS and RTK fixed. Mode 2 accepts RTK fixed only. RTK float is
        ' never accepted. Estado -1 and any unlisted value leave the flag as it was on the
        ' previous tick.
        Select Case oEquipo.Estado
            ' With no data, the badge reflects only the connection state: red "ERROR" when
            ' disconnected, orange "CONNECT" while connecting, and orange "NO DATA" when connected
            ' but nothing is arriving.
            Case -1
                If oEquipo.EstadoConnexion = "Desconectado" Then
                    ToolStripLabel_GPS1.BackColor = Color.Red
                    ToolStripLabel_GPS1.Text = "ERROR"
                End If

                If oEquipo.EstadoConnexion = "Conectando..." Then
                    ToolStripLabel_GPS1.BackColor = Color.Orange
                    ToolStripLabel_GPS1.Text = "CONNECT"
                End If

                If oEquipo.EstadoConnexion = "Conectado" Then
                    ToolStripLabel_GPS1.BackColor = Color.Orange
                    ToolStripLabel_GPS1.Text = "NO DATA"
                End If
            Case 0
                ToolStripLabel_GPS1.BackColor = Color.Red
                GPS1_ModoEstadoMinimo = False
                ' Trim removes the leading space that Str adds, so the badge reads, for example,
                ' "INVALID,0" or, in the RTK case below, "RTK,14".
                ToolStripLabel_GPS1.Text = "INVALID," & Trim(Str(oEquipo.Satelites))
            Case 1
                ' For an autonomous fix, only mode 0 is accepted. A GPS1_modo value outside 0–2
                ' matches neither test, so neither the colour nor the flag changes.
                If oProyecto.GPS1_modo = 0 Then
                    ToolStripLabel_GPS1.BackColor = Color.LimeGreen
                    GPS1_ModoEstadoMinimo = True
                End If
                If oProyecto.GPS1_modo = 1 Or oProyecto.GPS1_modo = 2 Then
                    ToolStripLabel_GPS1.BackColor = Color.Orange
                    GPS1_ModoEstadoMinimo = False
                End If

                ToolStripLabel_GPS1.Text = "AUT," & Trim(Str(oEquipo.Satelites))
            Case 2
                If oProyecto.GPS1_modo = 0 Or oProyecto.GPS1_modo = 1 Then
                    ToolStripLabel_GPS1.BackColor = Color.LimeGreen
                    GPS1_ModoEstadoMinimo = True
                End If
                If oProyecto.GPS1_modo = 2 Then
                    ToolStripLabel_GPS1.BackColor = Color.Orange
                    GPS1_ModoEstadoMinimo = False
                End If
                ToolStripLabel_GPS1.Text = "DGPS," & Trim(Str(oEquipo.Satelites))
            Case 5 'Float
                ToolStripLabel_GPS1.BackColor = Color.Orange
                GPS1_ModoEstadoMinimo = False
                ToolStripLabel_GPS1.Text = "FLOAT," & Trim(Str(oEquipo.Satelites))
            Case 4 'Fix
                ToolStripLabel_GPS1.BackColor = Color.LimeGreen
                GPS1_ModoEstadoMinimo = True
                ToolStripLabel_GPS1.Text = "RTK," & Trim(Str(oEquipo.Satelites))
        End Select

        ' For receivers 2 and 3 the serial text is rebuilt with a "COM" prefix. For example,
        ' "COM5" shows as "COM5:115200", whereas receiver 1 shows only "5:" and the baud rate.
        If oProyecto.GPS2_tipoConexion = "0" Then
            Label48.Text = "IP:"
            tlp4_valEthSerie.Text = oProyecto.GPS2_IP & ":" & oProyecto.GPS2_PuertoTCP & "  "
        Else
            Label48.Text = "COM:"
            tlp4_valEthSerie.Text = "COM" & Mid(oProyecto.GPS2_PuertoSerie, 4, Len(oProyecto.GPS2_PuertoSerie) - 3) & ":" & oProyecto.GPS2_Baudios & "  "
        End If

        ' These are the same dash, invalid and value rules as for receiver 1, applied to the
        ' receiver 2 panel.
        If oEquipo2.Estado = 0 Or oEquipo2.Estado = -1 Or oEquipo2.EstadoConnexion = "Desconectado" Then
            If oEquipo2.Estado = -1 Or oEquipo2.EstadoConnexion = "Desconectado" Then
                tlp4_valSat.Text = "--  "
                tlp4_valEstado.Text = "--  "
            Else
                tlp4_valSat.Text = Str(0) & "  "
                tlp4_valEstado.Text = "Inválido  "
            End If
            tlp4_valX.Text = "--  "
            tlp4_valY.Text = "--  "
            tlp4_valElev.Text = "--  "
        Else
            botonTLP1gps2.BackColor = Color.Gainsboro
            tlp4valGPS2.BackColor = Color.Gainsboro
            TableLayout4.BackColor = Color.WhiteSmoke
            tlp4_valConexion.Text = ssEstadoGPS2 & "  "
            tlp4_valSat.Text = Str(oEquipo2.Satelites) & "  "

            If oEquipo2.Estado = 1 Then tlp4_valEstado.Text = "Autónomo  "
            If oEquipo2.Estado = 2 Then tlp4_valEstado.Text = "DGPS  "
            If oEquipo2.Estado = 5 Then tlp4_valEstado.Text = "RTK Flotante  "
            If oEquipo2.Estado = 4 Then tlp4_valEstado.Text = "RTK Fijo  "

            tlp4_valX.Text = Format(oEquipo2.UTM_Este, ssDecimal) & "  "
            tlp4_valY.Text = Format(oEquipo2.UTM_Norte, ssDecimal) & "  "
            tlp4_valElev.Text = Format(oEquipo2.UTM_CotaOrtometrica, ssDecimal) & "  "
        End If

        ' This is the same badge and acceptance rule as for receiver 1, using GPS2_modo and
        ' GPS2_ModoEstadoMinimo.
        Select Case oEquipo2.Estado
            Case -1
                If oEquipo2.EstadoConnexion = "Desconectado" Then
                    ToolStripLabel_GPS2.BackColor = Color.Red
                    ToolStripLabel_GPS2.Text = "ERROR"
                End If
                If oEquipo2.EstadoConnexion = "Conectando..." Then
                    ToolStripLabel_GPS2.BackColor = Color.Orange
                    ToolStripLabel_GPS2.Text = "CONNECT"
                End If
                If oEquipo2.EstadoConnexion = "Conectado" Then
                    ToolStripLabel_GPS2.BackColor = Color.Orange
                    ToolStripLabel_GPS2.Text = "NO DATA"
                End If
            Case 0
                ToolStripLabel_GPS2.BackColor = Color.Red
                GPS2_ModoEstadoMinimo = False
                ToolStripLabel_GPS2.Text = "INVALID," & Trim(Str(oEquipo2.Satelites))
            Case 1
                If oProyecto.GPS2_modo = 0 Then
                    ToolStripLabel_GPS2.BackColor = Color.LimeGreen
                    GPS2_ModoEstadoMinimo = True
                End If
                If oProyecto.GPS2_modo = 1 Or oProyecto.GPS2_modo = 2 Then
                    ToolStripLabel_GPS2.BackColor = Color.Orange
                    GPS2_ModoEstadoMinimo = False
                End If
                ToolStripLabel_GPS2.Text = "AUT," & Trim(Str(oEquipo2.Satelites))
            Case 2
                If oProyecto.GPS2_modo = 0 Or oProyecto.GPS2_modo = 1 Then
                    ToolStripLabel_GPS2.BackColor = Color.LimeGreen
                    GPS2_ModoEstadoMinimo = True
                End If
                If oProyecto.GPS2_modo = 2 Then
                    ToolStripLabel_GPS2.BackColor = Color.Orange
                    GPS2_ModoEstadoMinimo = False
                End If
                ToolStripLabel_GPS2.Text = "DGPS," & Trim(Str(oEquipo2.Satelites))
            Case 5 'Float
                ToolStripLabel_GPS2.BackColor = Color.Orange
                GPS2_ModoEstadoMinimo = False
                ToolStripLabel_GPS2.Text = "FLOAT," & Trim(Str(oEquipo2.Satelites))
            Case 4 'Fix
                ToolStripLabel_GPS2.BackColor = Color.LimeGreen
                GPS2_ModoEstadoMinimo = True
                ToolStripLabel_GPS2.Text = "RTK," & Trim(Str(oEquipo2.Satelites))
        End Select


        ' Receiver 3 uses the same network or serial display rule as receiver 2, including the
        ' "COM" prefix.
        If oProyecto.GPS3_tipoConexion = "0" Then
            Label33.Text = "IP:"
            tlp6_valEthSerie.Text = oProyecto.GPS3_IP & ":" & oProyecto.GPS3_PuertoTCP & "  "
        Else
            Label33.Text = "COM:"
            tlp6_valEthSerie.Text = "COM" & Mid(oProyecto.GPS3_PuertoSerie, 4, Len(oProyecto.GPS3_PuertoSerie) - 3) & ":" & oProyecto.GPS3_Baudios & "  "
        End If


        ' These are the same dash, invalid and value rules, applied to the receiver 3 panel.
        If oEquipo3.Estado = 0 Or oEquipo3.Estado = -1 Or oEquipo3.EstadoConnexion = "Desconectado" Then
            If oEquipo3.Estado = -1 Or oEquipo3.EstadoConnexion = "Desconectado" Then
                tlp6_valSat.Text = "--  "
                tlp6_valEstado.Text = "--  "
            Else
                tlp6_valSat.Text = Str(0) & "  "
                tlp6_valEstado.Text = "Inválido  "
            End If
            tlp6_valX.Text = "--  "
            tlp6_valY.Text = "--  "
            tlp6_valElev.Text = "--  "
        Else
            botonTLP1gps3.BackColor = Color.Gainsboro
            tlp6valGPS3.BackColor = Color.Gainsboro
            TableLayout6.BackColor = Color.WhiteSmoke

            tlp6_valConexion.Text = ssEstadoGPS3 & "  "

            tlp6_valSat.Text = Str(oEquipo3.Satelites) & "  "

            If oEquipo3.Estado = 1 Then tlp6_valEstado.Text = "Autónomo  "
            If oEquipo3.Estado = 2 Then tlp6_valEstado.Text = "DGPS  "
            If oEquipo3.Estado = 5 Then tlp6_valEstado.Text = "RTK Flotante  "
            If oEquipo3.Estado = 4 Then tlp6_valEstado.Text = "RTK Fijo  "

            tlp6_valX.Text = Format(oEquipo3.UTM_Este, ssDecimal) & "  "
            tlp6_valY.Text = Format(oEquipo3.UTM_Norte, ssDecimal) & "  "
            tlp6_valElev.Text = Format(oEquipo3.UTM_CotaOrtometrica, ssDecimal) & "  "
        End If

        ' This is the same badge and acceptance rule, using GPS3_modo and GPS3_ModoEstadoMinimo.
        Select Case oEquipo3.Estado
            Case -1
                If oEquipo3.EstadoConnexion = "Desconectado" Then
                    ToolStripLabel_GPS3.BackColor = Color.Red
                    ToolStripLabel_GPS3.Text = "ERROR"
                End If
                If oEquipo3.EstadoConnexion = "Conectando..." Then
                    ToolStripLabel_GPS3.BackColor = Color.Orange
                    ToolStripLabel_GPS3.Text = "CONNECT"
                End If
                If oEquipo3.EstadoConnexion = "Conectado" Then
                    ToolStripLabel_GPS3.BackColor = Color.Orange
                    ToolStripLabel_GPS3.Text = "NO DATA"
                End If
            Case 0
                ToolStripLabel_GPS3.BackColor = Color.Red
                GPS3_ModoEstadoMinimo = False
                ToolStripLabel_GPS3.Text = "INVALID," & Trim(Str(oEquipo3.Satelites))
            Case 1
                If oProyecto.GPS3_modo = 0 Then
                    ToolStripLabel_GPS3.BackColor = Color.LimeGreen
                    GPS3_ModoEstadoMinimo = True
                End If
                If oProyecto.GPS3_modo = 1 Or oProyecto.GPS3_modo = 2 Then
                    ToolStripLabel_GPS3.BackColor = Color.Orange
                    GPS3_ModoEstadoMinimo = False
                End If
                ToolStripLabel_GPS3.Text = "AUT," & Trim(Str(oEquipo3.Satelites))
            Case 2
                If oProyecto.GPS3_modo = 0 Or oProyecto.GPS3_modo = 1 Then
                    ToolStripLabel_GPS3.BackColor = Color.LimeGreen
                    GPS3_ModoEstadoMinimo = True
                End If
                If oProyecto.GPS3_modo = 2 Then
                    ToolStripLabel_GPS3.BackColor = Color.Orange
                    GPS3_ModoEstadoMinimo = False
                End If
                ToolStripLabel_GPS3.Text = "DGPS," & Trim(Str(oEquipo3.Satelites))
            Case 5 'Float
                ToolStripLabel_GPS3.BackColor = Color.Orange
                GPS3_ModoEstadoMinimo = False
                ToolStripLabel_GPS3.Text = "FLOAT," & Trim(Str(oEquipo3.Satelites))
            Case 4 'Fix
                ToolStripLabel_GPS3.BackColor = Color.LimeGreen
                GPS3_ModoEstadoMinimo = True
                ToolStripLabel_GPS3.Text = "RTK," & Trim(Str(oEquipo3.Satelites))
        End Select

        ' The final panel colours are decided in three steps, and later steps override earlier
        ' ones. The acceptance flag sets a salmon or neutral base. Then Estado -1 or 0 turns the
        ' table pink. Then Estado -1 while connected turns it sandy brown again. For example, a
        ' connected receiver that sends nothing ends up sandy brown, while an invalid fix ends up
        ' pink.
        If GPS1_ModoEstadoMinimo = False Then
            botonTLP1gps1.BackColor = Color.LightSalmon
            tlp3valGPS1.BackColor = Color.LightSalmon
            TableLayout3.BackColor = Color.SandyBrown
        Else
            botonTLP1gps1.BackColor = Color.Gainsboro
            tlp3valGPS1.BackColor = Color.Gainsboro
            TableLayout3.BackColor = Color.WhiteSmoke
        End If

        ' This overrides the table colour even when the flag left over from an earlier tick is
        ' still True, so a lost fix shows at once.
        If oEquipo.Estado = -1 Or oEquipo.Estado = 0 Then TableLayout3.BackColor = Color.Pink

        If oEquipo.Estado = -1 And oEquipo.EstadoConnexion = "Conectado" Then
            TableLayout3.BackColor = Color.SandyBrown
        End If

        If GPS2_ModoEstadoMinimo = False Then
            botonTLP1gps2.BackColor = Color.LightSalmon
            tlp4valGPS2.BackColor = Color.LightSalmon
            TableLayout4.BackColor = Color.SandyBrown
        Else
            botonTLP1gps2.BackColor = Color.Gainsboro
            tlp4valGPS2.BackColor = Color.Gainsboro
            TableLayout4.BackColor = Color.WhiteSmoke
        End If

        If oEquipo2.Estado = -1 Or oEquipo2.Estado = 0 Then TableLayout4.BackColor = Color.Pink
        If oEquipo2.Estado = -1 And oEquipo2.EstadoConnexion = "Conectado" Then
            TableLayout4.BackColor = Color.SandyBrown
        End If

        If GPS3_ModoEstadoMinimo = False Then
            botonTLP1gps3.BackColor = Color.LightSalmon
            tlp6valGPS3.BackColor = Color.LightSalmon
            TableLayout6.BackColor = Color.SandyBrown
        Else
            botonTLP1gps3.BackColor = Color.Gainsboro
            tlp6valGPS3.BackColor = Color.Gainsboro
            TableLayout6.BackColor = Color.WhiteSmoke
        End If
        If oEquipo3.Estado = -1 Or oEquipo3.Estado = 0 Then TableLayout6.BackColor = Color.Pink
        If oEquipo3.Estado = -1 And oEquipo3.EstadoConnexion = "Conectado" Then
            TableLayout6.BackColor = Color.SandyBrown
        End If


        ' The summary button turns salmon if any of the three receivers is disconnected, has no
        ' data or an invalid fix, or lacks an accepted fix level. It is neutral only when all
        ' three pass every test.
        If oEquipo.Estado = 0 Or oEquipo.Estado = -1 Or oEquipo.EstadoConnexion = "Desconectado" Or GPS1_ModoEstadoMinimo = False Or oEquipo2.Estado = 0 Or oEquipo2.Estado = -1 Or oEquipo2.EstadoConnexion = "Desconectado" Or GPS2_ModoEstadoMinimo = False Or _
           oEquipo3.Estado = 0 Or oEquipo3.Estado = -1 Or oEquipo3.EstadoConnexion = "Desconectado" Or GPS3_ModoEstadoMinimo = False Then
            reduccionInforma.BackColor = Color.LightSalmon
        Else
            reduccionInforma.BackColor = Color.Gainsboro
        End If

        ' The profile view is refreshed only when the block was computed successfully this tick
        ' and the profile is being shown.
        If oCajon.Valido = True And verPerfil = True Then
            formVista.RefrescarPerfil()
        End If


        ''MOSTRAR DADES DEL RAW DATA
        If Panel_RawData.Visible = True Then

            ' The raw-data panel shows receiver 1 only. It is filled only while the panel is
            ' visible, so no formatting work is done when it is hidden.
            Label_TS_Current.Text = Str(Math.Round(oEquipo.TimeStamp_Current, 3))
            Label_TS_GGA.Text = Str(Math.Round(oEquipo.TimeStamp_GGA, 3))
            Label_TS_VTG.Text = Str(Math.Round(oEquipo.TimeStamp_VTG, 3))
            Label_TS_GST.Text = Str(Math.Round(oEquipo.TimeStamp_GST, 3))
            Label_TS_HDT.Text = Str(Math.Round(oEquipo.TimeStamp_HDT, 3))

            ' Each difference is the age of the last sentence of that type relative to the current
            ' timestamp, in the timestamps' own unit. For example, a current value of 1000.250 and
            ' a GGA value of 999.750 show " .5".
            Label_TS_GGA_DIF.Text = Str(Math.Round(oEquipo.TimeStamp_Current - oEquipo.TimeStamp_GGA, 3))
            Label_TS_VTG_DIF.Text = Str(Math.Round(oEquipo.TimeStamp_Current - oEquipo.TimeStamp_VTG, 3))
            Label_TS_GST_DIF.Text = Str(Math.Round(oEquipo.TimeStamp_Current - oEquipo.TimeStamp_GST, 3))
            Label_TS_HDT_DIF.Text = Str(Math.Round(oEquipo.TimeStamp_Current - oEquipo.TimeStamp_HDT, 3))

            Label_L_Estado.Text = Str(oEquipo.Estado)
            Label_L_Este.Text = Str(Math.Round(oEquipo.UTM_Este, 5))
            Label_L_Norte.Text = Str(Math.Round(oEquipo.UTM_Norte, 5))
            Label_L_Elipsoidal.Text = Str(oEquipo.UTM_CotaElipsoidal)
            Label_L_Ortometrica.Text = Str(oEquipo.UTM_CotaOrtometrica)

            Label_L_Lat.Text = Str(Math.Round(oEquipo.GEO_Latitud, 10))
            Label_L_Lon.Text = Str(Math.Round(oEquipo.GEO_Longitud, 10))

            Label_L_Sat.Text = Str(oEquipo.Satelites)
            Label_L_HDOP.Text = Str(oEquipo.HDOP)
            Label_L_Edat.Text = Str(oEquipo.EdadCorrec)

            Label_L_Kmh.Text = Str(oEquipo.Velocidad_KmH)
            Label_L_Nudos.Text = Str(oEquipo.Velocidad_Nudos)

            Label_L_RumboNM.Text = Str(oEquipo.Rumbo_NorteM)
            Label_L_NV.Text = Str(oEquipo.Rumbo_NorteV)

            Label_L_ErrorLat.Text = Str(oEquipo.Error_Latitud)
            Label_L_ErrorLon.Text = Str(oEquipo.Error_Longitud)
            Label_L_ErrorCota.Text = Str(oEquipo.Error_Cota)

            Label_L_ErrorHz.Text = Str(Math.Round(oEquipo.Error_Hz, 3))

            Label_L_Heading_Value.Text = Str(Math.Round(oEquipo.Heading, 3))

            ' Green means the receiver object reports having data of that sentence type; orange
            ' means it does not.
            If oEquipo.Posicion_Data = True Then
                PictureBox_GGA.BackColor = Color.Green
            Else
                PictureBox_GGA.BackColor = Color.Orange
            End If

            If oEquipo.Rumbo_Data = True Then
                PictureBox_VTG.BackColor = Color.Green
            Else
                PictureBox_VTG.BackColor = Color.Orange
            End If

            If oEquipo.Precision_Data = True Then
                PictureBox_GST.BackColor = Color.Green
            Else
                PictureBox_GST.BackColor = Color.Orange
            End If

            If oEquipo.Heading_Data = True Then
                PictureBox_HDT.BackColor = Color.Green
            Else
                PictureBox_HDT.BackColor = Color.Orange
            End If

        End If
        ''MOSTRAR DADES DEL RAW DATA

        'GRABACO DE DATOS
        Dim infotime As String = System.DateTime.Now.ToString("HH:mm:ss")

        ' The time string is taken once per tick, so every record written for this tick carries
        ' the same 24-hour HH:mm:ss stamp.
        If oProyecto.grabar = True Then

            Dim LII As cLogElement

            LII = New cLogElement
            ' The START record opens each tick's group of records, so a reader of the log can
            ' split it into ticks.
            LII.Tipus = infotime & ",START"
            LII.Cadena = "DATA"

            oLog.AddLogElement(LII)


            ' Only sentences that are not empty are logged, each tagged "time,RAWDATA,sensor
            ' name". Receiver 1 logs GGA, VTG, GST, HDT and VGK.
            If oEquipo.GGA_NMEA <> "" Then
                LII = New cLogElement
                LII.Tipus = infotime & ",RAWDATA," & oEquipo.nombreSensor
                LII.Cadena = oEquipo.GGA_NMEA
                oLog.AddLogElement(LII)
            End If

            If oEquipo.VTG_NMEA <> "" Then
                LII = New cLogElement
                LII.Tipus = infotime & ",RAWDATA," & oEquipo.nombreSensor
                LII.Cadena = oEquipo.VTG_NMEA
                oLog.AddLogElement(LII)
            End If

            If oEquipo.GST_NMEA <> "" Then
                LII = New cLogElement
                LII.Tipus = infotime & ",RAWDATA," & oEquipo.nombreSensor
                LII.Cadena = oEquipo.GST_NMEA
                oLog.AddLogElement(LII)
            End If

            If oEquipo.HDT_NMEA <> "" Then
                LII = New cLogElement
                LII.Tipus = infotime & ",RAWDATA," & oEquipo.nombreSensor
                LII.Cadena = oEquipo.HDT_NMEA
                oLog.AddLogElement(LII)
            End If

            If oEquipo.VGK_NMEA <> "" Then
                LII = New cLogElement
                LII.Tipus = infotime & ",RAWDATA," & oEquipo.nombreSensor
                LII.Cadena = oEquipo.VGK_NMEA
                oLog.AddLogElement(LII)
            End If


            ' Receivers 2 and 3 log only GGA, VTG and GST.
            If oEquipo2.GGA_NMEA <> "" Then
                LII = New cLogElement
                LII.Tipus = infotime & ",RAWDATA," & oEquipo2.nombreSensor
                LII.Cadena = oEquipo2.GGA_NMEA
                oLog.AddLogElement(LII)
            End If

            If oEquipo2.VTG_NMEA <> "" Then
                LII = New cLogElement
                LII.Tipus = infotime & ",RAWDATA," & oEquipo2.nombreSensor
                LII.Cadena = oEquipo2.VTG_NMEA
                oLog.AddLogElement(LII)
            End If

            If oEquipo2.GST_NMEA <> "" Then
                LII = New cLogElement
                LII.Tipus = infotime & ",RAWDATA," & oEquipo2.nombreSensor
                LII.Cadena = oEquipo2.GST_NMEA
                oLog.AddLogElement(LII)
            End If


            If oEquipo3.GGA_NMEA <> "" Then
                LII = New cLogElement
                LII.Tipus = infotime & ",RAWDATA," & oEquipo3.nombreSensor
                LII.Cadena = oEquipo3.GGA_NMEA
                oLog.AddLogElement(LII)
            End If

            If oEquipo3.VTG_NMEA <> "" Then
                LII = New cLogElement
                LII.Tipus = infotime & ",RAWDATA," & oEquipo3.nombreSensor
                LII.Cadena = oEquipo3.VTG_NMEA
                oLog.AddLogElement(LII)
            End If

            If oEquipo3.GST_NMEA <> "" Then
                LII = New cLogElement
                LII.Tipus = infotime & ",RAWDATA," & oEquipo3.nombreSensor
                LII.Cadena = oEquipo3.GST_NMEA
                oLog.AddLogElement(LII)
            End If


            ' A position record is written only with a fix. Its fields are easting, northing and
            ' orthometric height, each formatted to three decimals and passed through
            ' rutpunto_ret, then Estado and the satellite count. For example, easting 431250.5 is
            ' formatted as "431250.500" before rutpunto_ret.
            If oEquipo.Estado > 0 Then
                LII = New cLogElement
                LII.Tipus = infotime & ",DATA," & oEquipo.nombreSensor
                LII.Cadena = Trim(rutpunto_ret(Format(oEquipo.UTM_Este, "0.000"))) & "," & Trim(rutpunto_ret(Format(oEquipo.UTM_Norte, "0.000"))) & "," & Trim(rutpunto_ret(Format(oEquipo.UTM_CotaOrtometrica, "0.000"))) & "," & Trim(Str(oEquipo.Estado)) & "," & Trim(Str(oEquipo.Satelites))
                oLog.AddLogElement(LII)
            End If

            If oEquipo2.Estado > 0 Then
                LII = New cLogElement
                LII.Tipus = infotime & ",DATA," & oEquipo2.nombreSensor
                LII.Cadena = Trim(rutpunto_ret(Format(oEquipo2.UTM_Este, "0.000"))) & "," & Trim(rutpunto_ret(Format(oEquipo2.UTM_Norte, "0.000"))) & "," & Trim(rutpunto_ret(Format(oEquipo2.UTM_CotaOrtometrica, "0.000"))) & "," & Trim(Str(oEquipo2.Estado)) & "," & Trim(Str(oEquipo2.Satelites))
                oLog.AddLogElement(LII)
            End If

            If oEquipo3.Estado > 0 Then
                LII = New cLogElement
                LII.Tipus = infotime & ",DATA," & oEquipo3.nombreSensor
                LII.Cadena = Trim(rutpunto_ret(Format(oEquipo3.UTM_Este, "0.000"))) & "," & Trim(rutpunto_ret(Format(oEquipo3.UTM_Norte, "0.000"))) & "," & Trim(rutpunto_ret(Format(oEquipo3.UTM_CotaOrtometrica, "0.000"))) & "," & Trim(Str(oEquipo3.Estado)) & "," & Trim(Str(oEquipo3.Satelites))
                oLog.AddLogElement(LII)
            End If

            ' The eight block vertices are logged only when the block is valid. Indices 1–4 are
            ' tagged VTX1_SUP to VTX4_SUP, and 5–8 are renumbered as VTX1_INF to VTX4_INF. For
            ' example, i = 6 gives "VTX2_INF".
            If oCajon.Valido = True Then

                For i As Integer = 1 To 8

                    LII = New cLogElement

                    If i < 5 Then
                        LII.Tipus = infotime & ",DATA,VTX" & Trim(Str(i)) & "_SUP"
                    Else
                        LII.Tipus = infotime & ",DATA,VTX" & Trim(Str(i - 4)) & "_INF"
                    End If

                    LII.Cadena = Str(Math.Round(oCajon.ListaPuntos(i).X_UTM, 3)) & "," & Str(Math.Round(oCajon.ListaPuntos(i).Y_UTM, 3)) & "," & Str(Math.Round(oCajon.ListaPuntos(i).Z_UTM, 3)) & "," & Str(Math.Round(oCajon.ListaPuntos(i).PK, 3)) & "," & Str(Math.Round(oCajon.ListaPuntos(i).DistEje, 3))
                    ' The logged fields are X, Y, Z, PK and DistEje, each formatted to three
                    ' decimals and passed through rutpunto_ret in the same way as the receiver
                    ' position records.
                    LII.Cadena = Trim(rutpunto_ret(Format(oCajon.ListaPuntos(i).X_UTM, "0.000"))) & "," & Trim(rutpunto_ret(Format(oCajon.ListaPuntos(i).Y_UTM, "0.000"))) & "," & Trim(rutpunto_ret(Format(oCajon.ListaPuntos(i).Z_UTM, "0.000"))) & "," & Trim(rutpunto_ret(Format(oCajon.ListaPuntos(i).PK, "0.000"))) & "," & Trim(rutpunto_ret(Format(oCajon.ListaPuntos(i).DistEje, "0.000")))

                    oLog.AddLogElement(LII)
                Next

            End If

            ' The log is saved once per tick, after all of this tick's elements have been added,
            ' and only while recording is on.
            oLog.SaveLog()

        End If
        'GRABACO DE DATOS

    End Sub

End Class
