' Fills the form's tables and grids from three GPS receivers, the project's projection results and
' the control points, and works out pitch, roll and yaw from the outline vertices in oCajon. The
' refresh routines write formatted strings into the DataTables tablaGPS and tablaPC and colour the
' matching cells of gridGPS and gridPC directly. This means each table must already have enough
' rows, and each grid must show its table row for row. A cell colour cache, colorC_distancia, is
' shared with the control point refresh, so an unchanged band causes no style write. The language
' menu is built from the .ini files in the Idiomas folder. Its click handler finds each entry
' through the order in which the menu and the listLenguajes array were filled.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub enseña_listGPS()
        Dim numfila As Integer = 0
        Dim fila As Integer = 0
        Dim pkEje As String
        Dim DistEje As String

        ' Row 0 belongs to oEquipo, row 1 to oEquipo2 and row 2 to oEquipo3; the three blocks
        ' differ only in the receiver and the GPSn fields read. Columns 1 to 3 get the chainage,
        ' the distance to the axis and the orthometric height; a switched-off receiver gets dashes
        ' on pink in all three.
        If oEquipo.Estado = EQUI_ESTADOS.EQUI_APAGADO Then 'SI EL GPS ESTA APAGADO NO MUESTRA MAS INFORMACIon
            tablaGPS.Rows(0).Item(1) = "- - -" : gridGPS.Item(1, 0).Style.BackColor = Color.Pink
            tablaGPS.Rows(0).Item(2) = "- - -" : gridGPS.Item(2, 0).Style.BackColor = Color.Pink
            tablaGPS.Rows(0).Item(3) = "- - -" : gridGPS.Item(3, 0).Style.BackColor = Color.Pink
        Else
            ' Chainage and distance need a projection onto the axis, but the height does not, so a
            ' receiver that is on but unprojected still shows its height with dashes for the other
            ' two.
            If oProyecto.GPS1_proyectado = False Then
                pkEje = "- - -"
                DistEje = "- - -"
            Else
                pkEje = Format(oProyecto.GPS1_pk, ssDecimal)
                DistEje = Format(oProyecto.GPS1_distancia, ssDecimal)
            End If
            tablaGPS.Rows(0).Item(1) = pkEje : gridGPS.Item(1, 0).Style.BackColor = Color.White
            tablaGPS.Rows(0).Item(2) = DistEje : gridGPS.Item(2, 0).Style.BackColor = Color.White
            tablaGPS.Rows(0).Item(3) = Format(oEquipo.UTM_CotaOrtometrica, ssDecimal) : gridGPS.Item(3, 0).Style.BackColor = Color.White
        End If

        If oEquipo2.Estado = EQUI_ESTADOS.EQUI_APAGADO Then 'SI EL GPS ESTA APAGADO NO MUESTRA MAS INFORMACIon
            tablaGPS.Rows(1).Item(1) = "- - -" : gridGPS.Item(1, 1).Style.BackColor = Color.Pink
            tablaGPS.Rows(1).Item(2) = "- - -" : gridGPS.Item(2, 1).Style.BackColor = Color.Pink
            tablaGPS.Rows(1).Item(3) = "- - -" : gridGPS.Item(3, 1).Style.BackColor = Color.Pink
        Else
            If oProyecto.GPS2_proyectado = False Then
                pkEje = "- - -"
                DistEje = "- - -"
            Else
                pkEje = Format(oProyecto.GPS2_pk, ssDecimal)
                DistEje = Format(oProyecto.GPS2_distancia, ssDecimal)
            End If
            tablaGPS.Rows(1).Item(1) = pkEje : gridGPS.Item(1, 1).Style.BackColor = Color.White
            tablaGPS.Rows(1).Item(2) = DistEje : gridGPS.Item(2, 1).Style.BackColor = Color.White
            tablaGPS.Rows(1).Item(3) = Format(oEquipo2.UTM_CotaOrtometrica, ssDecimal) : gridGPS.Item(3, 1).Style.BackColor = Color.White
        End If

        If oEquipo3.Estado = EQUI_ESTADOS.EQUI_APAGADO Then 'SI EL GPS ESTA APAGADO NO MUESTRA MAS INFORMACIon
            tablaGPS.Rows(2).Item(1) = "- - -" : gridGPS.Item(1, 2).Style.BackColor = Color.Pink
            tablaGPS.Rows(2).Item(2) = "- - -" : gridGPS.Item(2, 2).Style.BackColor = Color.Pink
            tablaGPS.Rows(2).Item(3) = "- - -" : gridGPS.Item(3, 2).Style.BackColor = Color.Pink
        Else
            If oProyecto.GPS3_proyectado = False Then
                pkEje = "- - -"
                DistEje = "- - -"
            Else
                pkEje = Format(oProyecto.GPS3_pk, ssDecimal)
                DistEje = Format(oProyecto.GPS3_distancia, ssDecimal)
            End If
            tablaGPS.Rows(2).Item(1) = pkEje : gridGPS.Item(1, 2).Style.BackColor = Color.White
            tablaGPS.Rows(2).Item(2) = DistEje : gridGPS.Item(2, 2).Style.BackColor = Color.White
            tablaGPS.Rows(2).Item(3) = Format(oEquipo3.UTM_CotaOrtometrica, ssDecimal) : gridGPS.Item(3, 2).Style.BackColor = Color.White
        End If
        ' Lets pending window messages run so the grid repaints before the caller carries on.
        Application.DoEvents()

    End Sub

#Region "TABLA_PUNTOS_CONTROL"
    ''' <summary>
    ''' Rows are packed: the n-th activated point goes to row n-1, whatever its place in the list,
    ''' and points that are not activated take no row.
    ''' </summary>
    Private Sub enseña_listPuntosControl()
        Dim numfila As Integer = 0

        If oCajon.ListaPuntosControl.Count = 0 Then Exit Sub

        ' ListaPuntosControl is read from index 1 to Count, so it is indexed from 1.
        For i As Integer = 1 To oCajon.ListaPuntosControl.Count
            If oCajon.ListaPuntosControl.Item(i).activado = True Then
                Dim distX_PC, DistRAD_PC, PkLinea_PC As Double
                Dim Proyect_PC As Boolean
                Dim AuxPKstr, AuxDistestr As String
                Dim fila_PC As Integer

                DistRAD_PC = oCajon.ListaPuntosControl.Item(i).x_utm 'VARIABLE AUXILIAR
                Dim DistJ2_PC As Double = oCajon.ListaPuntosControl.Item(i).y_utm 'VARIABLE AUXILIAR
                Dim Dist_Z2_PC As Double = oCajon.ListaPuntosControl.Item(i).z_utm

                distX_PC = oCajon.ListaPuntosControl.Item(i).disteje
                PkLinea_PC = oCajon.ListaPuntosControl.Item(i).pk
                Proyect_PC = oCajon.ListaPuntosControl.Item(i).proyectado

                numfila += 1
                fila_PC = numfila - 1

                If Proyect_PC = False Then
                    AuxPKstr = "- - -"
                    AuxDistestr = "- - -"
                Else
                    AuxPKstr = Format(PkLinea_PC, ssDecimal)
                    AuxDistestr = Format(distX_PC, ssDecimal)
                End If

                ' Stops the whole refresh at the first point that has no row in tablaPC; rows
                ' already written keep their new values, and gridPC visibility is then left as it
                ' was.
                If tablaPC.Rows.Count < fila_PC + 1 Or tablaPC.Rows.Count = 0 Then Exit Sub
                tablaPC.Rows(fila_PC).Item(1) = AuxPKstr
                tablaPC.Rows(fila_PC).Item(2) = AuxDistestr
                tablaPC.Rows(fila_PC).Item(3) = Format(Dist_Z2_PC, ssDecimal)

                ' Distance colour bands on the absolute value: below cajon_toleranciaInt is green,
                ' between the two tolerances is orange-white, above cajon_toleranciaExt is red.
                ' With an inner tolerance of 0.05 and an outer one of 0.10, a distance of -0.07
                ' gives 0.07 and lands in the middle band. A value exactly equal to a tolerance
                ' matches no band and keeps its previous colour.
                If Math.Abs(distX_PC) < oProyecto.cajon_toleranciaInt AndAlso colorC_distancia(fila_PC) <> Color.PaleGreen Then
                    colorC_distancia(fila_PC) = Color.PaleGreen 'CASI BLOQUE
                    gridPC.Item(2, fila_PC).Style.BackColor = Color.PaleGreen
                End If
                If oProyecto.cajon_toleranciaInt < Math.Abs(distX_PC) And Math.Abs(distX_PC) < oProyecto.cajon_toleranciaExt AndAlso colorC_distancia(fila_PC) <> Color.NavajoWhite Then
                    colorC_distancia(fila_PC) = Color.NavajoWhite 'CASI BLOQUE
                    gridPC.Item(2, fila_PC).Style.BackColor = Color.NavajoWhite
                End If
                If oProyecto.cajon_toleranciaExt < Math.Abs(distX_PC) AndAlso colorC_distancia(fila_PC) <> Color.LightCoral Then
                    colorC_distancia(fila_PC) = Color.LightCoral 'CASI BLOQUE
                    gridPC.Item(2, fila_PC).Style.BackColor = Color.LightCoral
                End If
                ' Checked last, so an unprojected point ends up white even if its stale distance
                ' matched a band above.
                If Proyect_PC = False AndAlso colorC_distancia(fila_PC) <> Color.White Then  'ESTADO NO VALIDO DETECTADO
                    colorC_distancia(fila_PC) = Color.White 'CASI BLOQUE
                    gridPC.Item(2, fila_PC).Style.BackColor = Color.White
                End If
            End If
        Next i

        ' numfila counts only activated points, so the grid is hidden when the list has entries
        ' but none is activated.
        If numfila = 0 Then
            gridPC.Visible = False
        Else
            gridPC.Visible = True
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Vertex 1 to vertex 2 gives the longitudinal line for pitch and vertex 1 to vertex 4 the
    ''' transverse line for roll. Each slope is the height difference over the 3D length between the
    ''' two points, not over the horizontal distance.
    ''' </summary>
    Private Sub calcula_PitchRollYaw()
        Dim dif_y, dif_z, dif_Lenght, distLen As Double
        Dim diftpitch_rad, diftpitch_ciento, diftroll_rad, diftroll_ciento As Double
        Dim yae As Double

        Dim V2_x As Double = oCajon.ListaPuntos.Item(1).x_utm
        Dim V2_y As Double = oCajon.ListaPuntos.Item(1).y_utm
        Dim V2_z As Double = oCajon.ListaPuntos.Item(1).z_utm

        Dim V3_x As Double = oCajon.ListaPuntos.Item(2).x_utm
        Dim V3_y As Double = oCajon.ListaPuntos.Item(2).y_utm
        Dim V3_z As Double = oCajon.ListaPuntos.Item(2).z_utm

        Dim V13_x As Double = oCajon.ListaPuntos.Item(4).x_utm
        Dim V13_y As Double = oCajon.ListaPuntos.Item(4).y_utm
        Dim V13_z As Double = oCajon.ListaPuntos.Item(4).z_utm

        Dim proy1_ejex As Double = oCajon.ListaPuntos.Item(1).x_proyec
        Dim proy1_ejey As Double = oCajon.ListaPuntos.Item(1).Y_proyec

        Dim proy3_eje_x As Double = oCajon.ListaPuntos.Item(2).x_proyec
        Dim proy3_eje_y As Double = oCajon.ListaPuntos.Item(2).Y_proyec

        distLen = Math.Sqrt((V3_x - V2_x) ^ 2 + (V3_y - V2_y) ^ 2 + (V3_z - V2_z) ^ 2)
        dif_z = V3_z - V2_z
        ' Percentage slope: a rise of 0.5 over a 10 m slope length gives 5. The arcsine of the
        ' same ratio, multiplied by 200/π, turns radians into centesimal units (400 per turn),
        ' about 3.18 here, matching the units of halla_angulo_centesimal.
        diftpitch_ciento = dif_z / distLen * 100
        diftpitch_rad = Math.Asin(dif_z / distLen) * 200 / Math.PI

        dif_Lenght = Math.Sqrt((V13_x - V2_x) ^ 2 + (V13_y - V2_y) ^ 2 + (V13_z - V2_z) ^ 2)
        ' Despite the name, dif_y holds a height difference (vertex 4 z minus vertex 1 z).
        dif_y = V13_z - V2_z
        diftroll_ciento = dif_y / dif_Lenght * 100
        diftroll_rad = Math.Asin(dif_y / dif_Lenght) * 200 / Math.PI

        Dim ang1, ang2 As Double
        ' Yaw is the bearing of vertex 1 to vertex 2 from their UTM coordinates minus the bearing
        ' of the same pair from their projected coordinates. It is a plain difference, not wrapped
        ' into any range.
        Modul_graficos.halla_angulo_centesimal(proy1_ejex, proy1_ejey, proy3_eje_x, proy3_eje_y, ang1)
        Modul_graficos.halla_angulo_centesimal(V2_x, V2_y, V3_x, V3_y, ang2)
        yae = ang2 - ang1

        oMoviles.valorPitchCiento = diftpitch_ciento
        oMoviles.valorPitchGrados = diftpitch_rad
        oMoviles.valorRollCiento = diftroll_ciento
        oMoviles.valorRollGrados = diftroll_rad
        oMoviles.valorYaw = yae
    End Sub

    ''' <summary>
    ''' Both vertex grids get four rows, one per vertex, with a grey label cell in column 0.
    ''' </summary>
    Private Sub rut_cabecerasGRID()
        gridInf.RowCount = 4
        gridInf.Item(0, 0).Style.BackColor = SystemColors.ControlLight
        gridInf.Item(0, 1).Style.BackColor = SystemColors.ControlLight
        gridInf.Item(0, 2).Style.BackColor = SystemColors.ControlLight
        gridInf.Item(0, 3).Style.BackColor = SystemColors.ControlLight
        gridInf.Item(0, 0).Value = "V1 Inf"
        gridInf.Item(0, 1).Value = "V2 Inf"
        gridInf.Item(0, 2).Value = "V3 Inf"
        gridInf.Item(0, 3).Value = "V4 Inf"

        gridSup.RowCount = 4
        gridSup.Item(0, 0).Style.BackColor = SystemColors.ControlLight
        gridSup.Item(0, 1).Style.BackColor = SystemColors.ControlLight
        gridSup.Item(0, 2).Style.BackColor = SystemColors.ControlLight
        gridSup.Item(0, 3).Style.BackColor = SystemColors.ControlLight
        gridSup.Item(0, 0).Value = "V1 Sup"
        gridSup.Item(0, 1).Value = "V2 Sup"
        gridSup.Item(0, 2).Value = "V3 Sup"
        gridSup.Item(0, 3).Value = "V4 Sup"
    End Sub

    Public Sub rut_cabecerasGRID_PC()

        ' This replaces tablaPC with a new table. colorC_distancia is not reset here, so cached
        ' colours may no longer match the new cells. tablaC is emptied and rebuilt in place, so
        ' the full table's gridPC stays bound to it.
        tablaPC = New Data.DataTable("tabla_PC")
        inicializaTabla_gridPC()
        tablaC.Rows.Clear() : tablaC.Columns.Clear()
        inicializaTabla_gridPC_ext()
    End Sub

    ''' <summary>
    ''' Whatever cell is clicked, the selection moves back to the first label cell.
    ''' </summary>
    Private Sub gridSup_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles gridSup.MouseClick
        gridSup.Item(0, 0).Selected = True
    End Sub

    Private Sub gridInf_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles gridInf.MouseClick
        gridInf.Item(0, 0).Selected = True
    End Sub

    ''' <summary>
    ''' Menu position i matches listLenguajes row i+1, because cargar_listaIdiomas adds one item per
    ''' row in order and the menu index starts at 0 while the array starts at 1.
    ''' </summary>
    Private Sub ToolStripIdioma_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripIdioma.DropDownItemClicked
        Dim oItem As ToolStripMenuItem
        Dim i, n As Integer
        Dim oIni As New CIniArray

        Dim nombre, nameClicked As String
        nameClicked = e.ClickedItem.Name
        n = ToolStripIdioma.DropDownItems.Count
        For i = 0 To n - 1
            oItem = CType(ToolStripIdioma.DropDownItems.Item(i), ToolStripMenuItem)
            nombre = oItem.Name
            ' Item names are the language display names, so oProyecto.idioma stores that name, the
            ' same value cargar_listaIdiomas compares with the idioma key of CaseCFG.ini. The
            ' configuration is saved before rut_cargarIdioma reloads the texts.
            If nombre = nameClicked Then
                oItem.CheckState = CheckState.Checked
                oProyecto.idioma = nameClicked
                oProyecto.Fichidioma = listLenguajes(i + 1, 1)
                oProyecto.GuardarConfiguracion(oProyecto.archivoini)
                rut_cargarIdioma()
            Else
                oItem.CheckState = CheckState.Unchecked
            End If
        Next

    End Sub

    ''' <summary>
    ''' Works out where to place the vertex's data panel: point 9 serves as the centre, and the
    ''' bearing from the centre to the vertex picks which side of the vertex the panel goes on.
    ''' </summary>
    Private Sub rut_hallaposicionPanel_bloquedatos(ByVal numvertice As Integer, ByRef xpos As Double, ByRef ypos As Double)
        Dim ang, origX, pendienteX, P1_dx, P_dx, P_dy, origY, pendienteY, P1_dy As Double

        Dim ocentroX As Double = oCajon.ListaPuntos.Item(9).x_utm
        Dim ocentroY As Double = oCajon.ListaPuntos.Item(9).y_utm
        pendienteX = oCajon.ListaPuntos.Item(numvertice).x_utm
        pendienteY = oCajon.ListaPuntos.Item(numvertice).y_utm

        ' Turns the UTM centre and vertex into the drawing coordinates that the angle and the
        ' panel offsets use.
        Modul_graficos.conversion_coordenadas(ocentroX, ocentroY, pendienteX, pendienteY, origX, origY, P1_dx, P1_dy)

        Modul_graficos.halla_angulo_centesimal(origX, origY, P1_dx, P1_dy, ang)
        P_dx = P1_dx
        P_dy = P1_dy

        ' The quadrants in centesimal units share their edges. Because the later blocks run
        ' afterwards, an angle of exactly 100, 200 or 300 takes the later quadrant. For an angle
        ' outside 0 to 400, xpos and ypos are left as the caller passed them. For example, 150
        ' gives xpos = P_dx + 25 and ypos = P_dy - 50.
        If ang >= 0 And ang <= 100 Then
            xpos = P_dx + 25
            ypos = P_dy + 50 - gridV1.Height
        End If

        If ang >= 100 And ang <= 200 Then
            xpos = P_dx + 25
            ypos = P_dy - 50
        End If
        If ang >= 200 And ang <= 300 Then
            ' Subtracting the panel's width or height keeps the panel on the far side of the
            ' vertex, so the gridV1 size must be current before this runs.
            xpos = P_dx - 25 - gridV1.Width
            ypos = P_dy - 50
        End If
        If ang >= 300 And ang <= 400 Then
            xpos = P_dx - 25 - gridV1.Width
            ypos = P_dy + 50 - gridV1.Height
        End If
    End Sub

    Private Sub cargar_listaIdiomas()
        Dim i As Integer
        Dim oItem As ToolStripMenuItem
        Dim nombrefich, nombreLeng As String
        Dim arrayficheros(0 To 15) As String 'Máximo 15 archivos
        Dim ocIniFile As New CIniArray
        nombrefich = ""
        nombreLeng = ""
        Dim n_ficheros As Integer = 0
        Dim cuenta As Integer = 0
        Dim aux As Integer = 0

        ' Dir with a pattern returns the first match; each later Dir() call with no argument
        ' returns the next one, and an empty string marks the end.
        nombrefich = Dir(Trim(oProyecto.direccionbase + "\Idiomas\*.ini"))
        If nombrefich = "" Then
            Exit Sub
        End If
        While nombrefich <> ""
            n_ficheros += 1
            ' The file names are stored from index 1, so index 0 of the array is never used.
            arrayficheros(n_ficheros) = nombrefich
            nombrefich = Dir()
        End While

        For i = 1 To n_ficheros
            nombrefich = arrayficheros(i)
            nombreLeng = ""
            nombreLeng = ocIniFile.IniGet(oProyecto.direccionbase + "\Idiomas\" + nombrefich, "idioma", "lenguaje", "")
            ' A file without a lenguaje key in its idioma section is skipped, so listLenguajes
            ' rows stay contiguous and cuenta can be lower than n_ficheros.
            If nombreLeng = "" Then Continue For
            cuenta += 1
            listLenguajes(cuenta, 1) = nombrefich 'solo sirve para encontrarlo en la lista de valores de la carga
            listLenguajes(cuenta, 2) = nombreLeng
        Next

        'CREAR LA LISTA DE ITEMS SEGUN EL IDIOMA QUE TENGON AHORA MISMO
        For i = 1 To cuenta
            nombreLeng = listLenguajes(i, 2)
            ' Items are appended to whatever the menu already holds.
            ToolStripIdioma.DropDownItems.Add(nombreLeng)
            aux = ToolStripIdioma.DropDownItems.Count
            ToolStripIdioma.DropDownItems.Item(aux - 1).Name = nombreLeng
            oItem = CType(ToolStripIdioma.DropDownItems.Item(aux - 1), ToolStripMenuItem)
            ' The final state is unchecked. CheckOnClick is off, so only the click handler changes
            ' the ticks, keeping a single language ticked.
            oItem.Checked = True
            oItem.CheckOnClick = False
            oItem.CheckState = CheckState.Unchecked

        Next
        'MARCAR IDIOMA ACTIVADO
        Dim lenguaje As String = ocIniFile.IniGet(oProyecto.direccionbase + "\CaseCFG.ini", "Config", "idioma", "")

        aux = ToolStripIdioma.DropDownItems.Count
        For i = 0 To aux - 1
            oItem = CType(ToolStripIdioma.DropDownItems.Item(i), ToolStripMenuItem)
            ' The active language is matched by display name against the idioma key of the Config
            ' section. If no name matches, nothing is ticked.
            If oItem.Name = lenguaje Then
                oItem.CheckState = CheckState.Checked
            End If
        Next
    End Sub


End Class
