' Handles mouse, keyboard and menu input for the plan view ventaplan, and lays out the panels and
' data grids around it. The mouse handlers run small state machines kept in shared form fields:
' accionmom drives rectangle zoom and distance measuring, and accion drives middle-button panning.
' MouseMove refreshes coordenadax and coordenaday on each move, and MouseDown and MouseUp then
' read them, so a press or release acts on the world position of the last move. Each view change
' stores a number in zoom, plus any extents or offsets, and then calls dibuja_fondo to redraw.
' Layout code keeps ventaplan's bounds in step with oProyecto.tablelayout1activado and
' verTablaDatos, and most menu items forward to toolbar buttons through PerformClick.
Imports System.Math
Imports System
Imports System.Data.OleDb

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub threadtask()

    End Sub

    ''' <summary>
    ''' The wheel event arrives on the form, so e.Location is in form client coordinates and is
    ''' compared with ventaplan's bounds in the same space. The bounds are exclusive on every side,
    ''' so a pointer exactly on an edge does nothing. A Delta of zero matches neither branch and
    ''' causes no redraw.
    ''' </summary>
    Private Sub Form1_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        'se comprueba si el punto del mouse está dentro del grafico, en ese caso se realiza la operacion de zoommas o menos
        Dim pz As Point
        pz = e.Location
        Dim xxmin As Int32 = ventaplan.Left
        Dim xxmax As Int32 = ventaplan.Left + ventaplan.Width
        Dim yymin As Int32 = ventaplan.Top
        Dim yymax As Int32 = ventaplan.Top + ventaplan.Height
        If pz.X > xxmin And e.Location.X < xxmax Then
            If pz.Y > yymin And e.Location.Y < yymax Then
                If e.Delta > 0 Then
                    ' A wheel step up leaves 5 in zoom and a step down leaves 6 before the full
                    ' redraw. With two notches in one event the Delta is larger, but it still
                    ' gives only one step.
                    zoom = 5
                    dibuja_fondo(oMoviles, oEquipo, oEquipo2, oEquipo3, True, "tot")
                End If
                If e.Delta < 0 Then
                    zoom = 6
                    dibuja_fondo(oMoviles, oEquipo, oEquipo2, oEquipo3, True, "tot")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only a middle-button double-click resets the view. It recomputes the extents, clears any pan
    ''' or zoom state, redraws with zoom 0 and puts back the cross cursor that panning replaced with
    ''' a hand.
    ''' </summary>
    Private Sub ventaplan_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ventaplan.MouseDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Middle Then
            hallar_valoresMaxMin_GPSFondosEje_activados()
            accion = 0
            zoom = 0
            dibuja_fondo(oMoviles, oEquipo, oEquipo2, oEquipo3, True, "tot")
            ventaplan.Cursor = Cursors.Cross
        End If
    End Sub
    Private Sub ventaplan_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ventaplan.MouseDown
        Dim sentidox As String = ""
        Dim mvxfin As Double
        Dim mvyfin As Double
        ' MouseButtons is the form's live button state, not e.Button. Equality with Left means the
        ' left button alone is down, so a chord with another button skips this branch.
        If MouseButtons = Windows.Forms.MouseButtons.Left Then
            ' The two Ifs are separate on purpose. A left press from the idle state 0 moves to
            ' 1010 and then falls straight into the next test, so one click records the
            ' rectangle's first corner and leaves accionmom at 2010 for MouseUp to finish.
            If accionmom = 0 Then
                accionmom = 1010
            End If
            If accionmom = 1010 Then
                ' coordenadax and coordenaday come from the last MouseMove, not from e, so the
                ' corner is wherever the pointer was last converted.
                cxx2mom = coordenadax
                cyy2mom = coordenaday
                accionmom = 2010
            ElseIf accionmom = 1012 Then
                cxx2mom = coordenadax
                cyy2mom = coordenaday
                accionmom = 2012
                '********************************************************************************************************************************************************************************************************             RUTINA MEDICION 5
                If oMoviles.capturar = True Then
                    ' When point capture is on, the start point snaps to a point found near the
                    ' cursor. A returned 99999 on either axis means nothing was found, and then
                    ' the raw cursor position is kept.
                    rut_buscarextremo_puntos_trazofondo(coordenadax, coordenaday, mvxfin, mvyfin, sentidox, IndexPuntcapturado, puntocapturado)
                    If mvxfin <> 99999 And mvyfin <> 99999 Then
                        cxx2mom = mvxfin
                        cyy2mom = mvyfin
                    End If
                End If
                Me.ToolProceso1.Text = frase22
            ElseIf accionmom = 2012 Then
                ' The second measuring click hides the live distance label, takes the clicked (or
                ' snapped) point as the new start and refreshes. It ends back in 1012, so the next
                ' click starts a fresh measurement.
                dinamicDist.Visible = False
                cxx2mom = coordenadax
                cyy2mom = coordenaday
                accionmom = 2012
                '********************************************************************************************************************************************************************************************************             RUTINA MEDICION 5
                If oMoviles.capturar = True Then
                    rut_buscarextremo_puntos_trazofondo(coordenadax, coordenaday, mvxfin, mvyfin, sentidox, IndexPuntcapturado, puntocapturado)
                    If mvxfin <> 99999 And mvyfin <> 99999 Then
                        cxx2mom = mvxfin
                        cyy2mom = mvyfin
                    End If
                End If
                Me.ToolProceso1.Text = frase18
                ventaplan.Refresh()
                accionmom = 1012
            End If
        End If
        If MouseButtons = Windows.Forms.MouseButtons.Right Then
            ' A right click cancels a measurement in either stage. It puts back the normal measure
            ' icon before rut_deshabilitar_acciones clears the rest of the action state.
            If accionmom = 1012 Or accionmom = 2012 Then
                ToolMedir.Image = CType(My.Resources.ResourceManager.GetObject("mesurar-OEM"), Image)
            End If
            rut_deshabilitar_acciones(oMoviles)
        End If
        If MouseButtons = Windows.Forms.MouseButtons.Middle Then
            ' A middle press enters pan mode 1009 and records the anchor in world coordinates.
            ' MouseMove and MouseUp shift the view by the anchor minus the current position.
            accion = 1009
            cxx4 = coordenadax
            cyy4 = coordenaday
            ventaplan.Cursor = Cursors.Hand
        End If
    End Sub
    Private Sub ventaplan_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ventaplan.MouseMove
        Dim mvxfin As Double
        Dim mvyfin As Double
        Dim sentidox As String = ""
        ' Giving ventaplan focus on every move keeps it ready to receive keyboard input while the
        ' pointer is over it.
        ventaplan.Select()
        ' Width / 2 is a Double division assigned to an Integer, so it rounds to even. A width of
        ' 801 gives 400.5 and then a centre of 400, while 803 gives 401.5 and then 402.
        Dim mpx0 As Integer = ventaplan.Width / 2
        Dim mpy0 As Integer = ventaplan.Height / 2
        ' Outside pan mode, each move converts the pixel under the pointer to world coordinates
        ' around the view centre and the current rotation, then shows them in the status bar.
        If accion <> 1009 Then
            Dim mvx As Integer = e.X
            Dim mvy As Integer = e.Y

            '************************************************      RUTINA MEDICION 6
            conversion_pixel_coordenada(mvx, mvy, mpx0, mpy0, angulogiroRad, coordenadax, coordenaday)
            '************************************************      RUTINA MEDICION 6
            If increx = 0 And escala = 0 And xmin = 0 Then coordenadax = 0
            ' When increment, scale and minimum on an axis are all zero, no extents exist yet, so
            ' that axis shows 0 instead of a meaningless converted value.
            If increy = 0 And escala = 0 And ymin = 0 Then coordenaday = 0
            Dim sx, sy As String
            ' Both values are formatted with the shared ssDecimal pattern and passed through
            ' rutpunto before the "x  ,  y (m)" text is built.
            sx = Format(coordenadax, ssDecimal)
            rutpunto(sx)
            sy = Format(coordenaday, ssDecimal)
            rutpunto(sy)
            ToolCoordenadas.Text = sx & "  ,  " & sy & " (m)"
            ' While ConectarEquipos is True, the move handler skips the repaints, the pan handling
            ' and rutinas_movimiento_mouse, so during a live connection mouse movement only
            ' updates the coordinate readout.
            If ConectarEquipos = True Then
            Else
                ventaplan.Refresh()
                Me.Refresh()
            End If
        End If
        If ConectarEquipos = True Then
        Else
            If accion = 1009 Then
                Dim mvx4 As Integer
                Dim mvy4 As Integer
                ' The middle button is still held, so the view is dragged live. ventaplan is
                ' disabled while it redraws and DoEvents lets pending messages through before the
                ' loop starts.
                If MouseButtons = Windows.Forms.MouseButtons.Middle Then
                    Me.ventaplan.Enabled = False
                    coorXant = MousePosition.X
                    coorYant = MousePosition.Y
                    mvx4 = e.X
                    mvy4 = e.Y
                    conversion_pixel_coordenada(mvx4, mvy4, mpx0, mpy0, angulogiroRad, coordenadax, coordenaday)
                    Application.DoEvents()
                    ' The loop runs at most twice. If the button is still down or dibujocompletado
                    ' is already True, it exits after one redraw; otherwise it sets
                    ' dibujocompletado and leaves pan mode, and the second pass exits.
                    Do
                        Dim mvx As Double = coordenadax
                        Dim mvy As Double = coordenaday
                        ' The offset is the anchor minus the pointer: with an anchor x of 100 and
                        ' a pointer x of 96, xxxx2 is 4. zoom 4 hands this shift to the redraw.
                        ' The anchor is not moved here, so the shift is measured from the press
                        ' point.
                        xxxx2 = cxx4 - mvx
                        yyyy2 = cyy4 - mvy
                        zoom = 4
                        dibuja_fondo(oMoviles, oEquipo, oEquipo2, oEquipo3, True, "tot")
                        If MouseButtons = Windows.Forms.MouseButtons.Middle Or dibujocompletado = True Then
                            Exit Do
                        Else
                            dibujocompletado = True
                            accion = 0
                        End If
                    Loop
                    Me.ventaplan.Enabled = True
                    ventaplan.Refresh()
                Else
                    ' The button is already up, so the pan is finished with the last converted
                    ' position, and the anchor moves to it so that a later pan starts from here.
                    Dim mvx As Double = coordenadax
                    Dim mvy As Double = coordenaday
                    xxxx2 = cxx4 - mvx
                    yyyy2 = cyy4 - mvy
                    cxx4 = mvx
                    cyy4 = mvy
                    Me.ventaplan.Cursor = Cursors.Cross
                    accion = 0
                    ' And binds tighter than Or, so this redraws when both offsets are non-zero,
                    ' or whenever dibujocompletado is False. A pan along only one axis redraws
                    ' only in the second case.
                    If (xxxx2 <> 0) And (yyyy2 <> 0) Or dibujocompletado = False Then
                        accion = 0
                        zoom = 4
                        dibuja_fondo(oMoviles, oEquipo, oEquipo2, oEquipo3, True, "tot")
                        ventaplan.Refresh()
                    End If
                End If
            End If
            rutinas_movimiento_mouse(oMoviles)
        End If
    End Sub
    ''' <summary>
    ''' MouseUp completes the two drag actions: it finishes a middle-button pan and turns a
    ''' left-button drag in state 2010 into a zoom rectangle.
    ''' </summary>
    Private Sub ventaplan_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ventaplan.MouseUp
        Dim mvx As Double
        Dim mvy As Double
        Dim mvxfin As Double
        Dim mvyfin As Double
        Dim mpx0 As Integer = ventaplan.Width / 2
        Dim mpy0 As Integer = ventaplan.Height / 2
        If accion = 1009 Then
            Dim mvx4 As Integer = e.X
            Dim mvy4 As Integer = e.Y
            ' The release point is converted afresh from e so that the final pan offset uses where
            ' the button was let go.
            conversion_pixel_coordenada(mvx4, mvy4, mpx0, mpy0, angulogiroRad, coordenadax, coordenaday)

            Dim mvx5 As Double = coordenadax
            Dim mvy5 As Double = coordenaday
            xxxx2 = cxx4 - mvx5
            yyyy2 = cyy4 - mvy5
            cxx4 = mvx5
            cyy4 = mvy5
            Me.ventaplan.Cursor = Cursors.Cross
            accion = 0
            If (xxxx2 <> 0) And (yyyy2 <> 0) Or dibujocompletado = False Then
                accion = 0
                zoom = 4
                dibuja_fondo(oMoviles, oEquipo, oEquipo2, oEquipo3, True, "tot")
            End If
        End If
        ' State 2010 was set by the left press. The rectangle is the stored corner and the last
        ' MouseMove position.
        If accionmom = 2010 Then
            mvxfin = coordenadax
            mvyfin = coordenaday
            ' A drag with no horizontal extent cancels the zoom and returns to idle without a
            ' redraw. Vertical extent is not tested here.
            If cxx2mom = mvxfin Then
                accionmom = 0
                Me.ventaplan.Cursor = Cursors.Cross
                Exit Sub
            Else
                ' The corners are sorted so the minimum is always less than or equal to the
                ' maximum. A drag from (10, 50) to (4, 20) gives x 4 to 10 and y 20 to 50.
                If cxx2mom < mvxfin Then
                    cxxmin = cxx2mom
                    cxxmax = mvxfin
                Else
                    cxxmin = mvxfin
                    cxxmax = cxx2mom
                End If
            End If
            If cyy2mom < mvyfin Then
                cyymin = cyy2mom
                cyymax = mvyfin
            Else
                cyymin = mvyfin
                cyymax = cyy2mom
            End If
            accionmom = 0
            ' zoom 3 makes the redraw fit the view to cxxmin..cxxmax and cyymin..cyymax. accionmom
            ' is cleared first so the next left press starts a new rectangle.
            zoom = 3
            Me.ventaplan.Cursor = Cursors.Cross
            dibuja_fondo(oMoviles, oEquipo, oEquipo2, oEquipo3, True, "tot")
        End If
    End Sub
    ''' <summary>
    ''' Shows the raw data panel exactly while the check box is ticked.
    ''' </summary>
    Private Sub CheckBox_RawData_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If CheckBox_RawData.Checked = True Then
            Panel_RawData.Visible = True
        Else
            Panel_RawData.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Toggles the side panel like reduccionInforma, then redraws once with zoom 7 and sets zoom to
    ''' -1 so later redraws do not repeat that mode.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
        reordenar_ventana()
        zoom = 7
        dibuja_fondo(oMoviles, oEquipo, oEquipo2, oEquipo3, True, "tot")
        zoom = -1
    End Sub
    Private Sub reduccionInforma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles reduccionInforma.Click
        reordenar_ventana()
    End Sub
    ''' <summary>
    ''' Switches between the full side panel TableLayout1 and the narrow reduccionInforma strip, and
    ''' records which one is showing in oProyecto.tablelayout1activado.
    ''' </summary>
    Private Sub reordenar_ventana()
        Dim alt0 As Int32 = 388
        Dim alt1 As Int32 = 68
        'rutina que coloca los diferentes GRID cuando se pulsa el boton de reduccion de tabla de perfiles
        If oProyecto.tablelayout1activado = False Then
            TableLayout1.Width = 168
            TableLayout1.Left = 1
            TableLayout1.Top = alt1
            TableLayout1.Visible = True
            Me.reduccionInforma.Visible = False
            ' The flag has to be updated before reordenar_ventana_sup, because that method reads
            ' it to choose ventaplan.Left.
            oProyecto.tablelayout1activado = True
        Else
            ' On collapse, the strip takes the panel's current height so it fills the same
            ' vertical space at the same top of 68.
            Me.reduccionInforma.Height = TableLayout1.Height
            Me.reduccionInforma.Left = 1
            Me.reduccionInforma.Top = alt1
            TableLayout1.Visible = False
            Me.reduccionInforma.Visible = True
            oProyecto.tablelayout1activado = False
        End If
        ' reordenar_ventana_sup sets ventaplan.Top. The size is then recomputed from that Top, and
        ' the profile view is resized to match.
        reordenar_ventana_sup()
        ventaplan.Width = Me.Width - 18 - ventaplan.Left
        ventaplan.Height = Me.Height - ventaplan.Top - 67
        rut_redimensiona_VerPerfil()
    End Sub
    ''' <summary>
    ''' Places ventaplan and the data grids from two settings: the side panel flag, which gives a
    ''' left of 172 or 23, and verTablaDatos, which gives a top of 165 with grids or 68 without.
    ''' </summary>
    Public Sub reordenar_ventana_sup()
        Dim alt0 As Int32 = 388
        Dim alt1 As Int32 = 68
        If oProyecto.tablelayout1activado = True Then
            ventaplan.Left = 172
        Else
            ventaplan.Left = 23
        End If
        Dim defecto_sup As Integer
        If verTablaDatos = True Then
            defecto_sup = 165
            ' With cajon_verTablasVertices at 0, only the GPS grid is shown. Otherwise the grids
            ' run left to right as gridInf, gridGPS and gridSup, each starting 5 pixels after the
            ' previous one's right edge, and the first starts at ventaplan.Left.
            If oProyecto.cajon_verTablasVertices = 0 Then
                gridInf.Visible = False
                gridSup.Visible = False
                gridGPS.Visible = True
                gridGPS.Left = ventaplan.Left
                ' The control points grid appears only when oCajon holds at least one control
                ' point, and it is placed after the last visible grid.
                If oCajon.ListaPuntosControl.Count = 0 Then
                    gridPC.Visible = False
                Else
                    gridPC.Visible = True
                    gridPC.Left = gridGPS.Left + gridGPS.Width + 5
                End If
            Else
                gridInf.Visible = True
                gridInf.Left = ventaplan.Left
                gridGPS.Visible = True
                gridGPS.Left = gridInf.Left + gridInf.Width + 5
                gridSup.Visible = True
                gridSup.Left = gridGPS.Left + gridGPS.Width + 5
                If oCajon.ListaPuntosControl.Count = 0 Then
                    gridPC.Visible = False
                Else
                    gridPC.Visible = True
                    gridPC.Left = gridSup.Left + gridSup.Width + 5
                End If
            End If
        Else
            defecto_sup = 68
            gridInf.Visible = False
            gridGPS.Visible = False
            gridSup.Visible = False
            gridPC.Visible = False
        End If
        ' The plan fills the rest of the form, less 18 pixels on the right and 67 at the bottom. A
        ' 1024 by 768 form with the side panel open and the tables shown gives left 172, width
        ' 834, top 165 and height 536.
        ventaplan.Top = defecto_sup
        ventaplan.Width = Me.Width - 18 - ventaplan.Left
        ventaplan.Height = Me.Height - defecto_sup - 67
        ' DoEvents lets the resized controls handle their pending layout and paint messages before
        ' the plan is redrawn at its new size.
        Application.DoEvents()
        dibuja_fondo(oMoviles, oEquipo, oEquipo2, oEquipo3, True, "tot")
        rut_redimensiona_VerPerfil()
    End Sub
    Private Sub botonTLP1info_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles botonTLP1info.Click
        reordenar_ventana()
        zoom = 7
        dibuja_fondo(oMoviles, oEquipo, oEquipo2, oEquipo3, True, "tot")
        zoom = -1
    End Sub
    ''' <summary>
    ''' Each section button toggles its flag and folds or unfolds one row of TableLayout1 by setting
    ''' an absolute height. Image index 3 marks a folded row and 4 an open one.
    ''' </summary>
    Private Sub botonTLP1gps1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles botonTLP1gps1.Click
        If desGPS1 = True Then
            desGPS1 = False
            botonTLP1gps1.ImageIndex = 3
            ' Row 2 holds the first GPS section. Height 0 hides it, and 154 restores it.
            TableLayout1.RowStyles.Item(2).SizeType = SizeType.Absolute
            TableLayout1.RowStyles.Item(2).Height = 0
        Else
            desGPS1 = True
            botonTLP1gps1.ImageIndex = 4
            TableLayout1.RowStyles.Item(2).SizeType = SizeType.Absolute
            TableLayout1.RowStyles.Item(2).Height = 154
        End If
    End Sub
    Private Sub botonTLP1gps2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles botonTLP1gps2.Click
        If desGPS2 = True Then
            desGPS2 = False
            botonTLP1gps2.ImageIndex = 3
            ' Same toggle for row 4 and desGPS2.
            TableLayout1.RowStyles.Item(4).SizeType = SizeType.Absolute
            TableLayout1.RowStyles.Item(4).Height = 0
        Else
            desGPS2 = True
            botonTLP1gps2.ImageIndex = 4
            TableLayout1.RowStyles.Item(4).SizeType = SizeType.Absolute
            TableLayout1.RowStyles.Item(4).Height = 154
        End If
    End Sub
    Private Sub botonTLP1gps3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles botonTLP1gps3.Click
        If desGPS3 = True Then
            desGPS3 = False
            botonTLP1gps3.ImageIndex = 3
            ' Same toggle for row 6 and desGPS3.
            TableLayout1.RowStyles.Item(6).SizeType = SizeType.Absolute
            TableLayout1.RowStyles.Item(6).Height = 0
        Else
            desGPS3 = True
            botonTLP1gps3.ImageIndex = 4
            TableLayout1.RowStyles.Item(6).SizeType = SizeType.Absolute
            TableLayout1.RowStyles.Item(6).Height = 154
        End If
    End Sub
    Private Sub botonTLP1capas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles botonTLP1capas.Click
        If desCapas = True Then
            desCapas = False
            botonTLP1capas.ImageIndex = 3
            ' Same toggle for row 8 and desCapas, which opens taller, at 220 pixels.
            TableLayout1.RowStyles.Item(8).SizeType = SizeType.Absolute
            TableLayout1.RowStyles.Item(8).Height = 0
        Else
            desCapas = True
            botonTLP1capas.ImageIndex = 4
            TableLayout1.RowStyles.Item(8).SizeType = SizeType.Absolute
            TableLayout1.RowStyles.Item(8).Height = 220
        End If
    End Sub
    ''' <summary>
    ''' The layer switches store their state in oProyecto as the strings "true" or "False", not as
    ''' Booleans. The grid switch redraws at once.
    ''' </summary>
    Private Sub tlp5checkGrid_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlp5checkGrid.CheckedChanged
        If tlp5checkGrid.Checked = True Then
            oProyecto.grid_mostrar = "true"
        Else
            oProyecto.grid_mostrar = "False"
        End If
        dibuja_fondo(oMoviles, oEquipo, oEquipo2, oEquipo3, True, "tot")
    End Sub
    ''' <summary>
    ''' Only the setting is stored. No redraw is triggered here.
    ''' </summary>
    Private Sub tlp5checkGPS_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlp5checkGPS.CheckedChanged
        If tlp5checkGPS.Checked = True Then
            oProyecto.GPS_mostrar = "true"
        Else
            oProyecto.GPS_mostrar = "False"
        End If
    End Sub
    Private Sub tlp5checkFondo1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlp5checkFondo1.CheckedChanged
        If tlp5checkFondo1.Checked = True Then
            oProyecto.fondo1_mostrar = "true"
        Else
            oProyecto.fondo1_mostrar = "False"
        End If
        dibuja_fondo(oMoviles, oEquipo, oEquipo2, oEquipo3, True, "tot")
    End Sub
    Private Sub tlp5checkFondo2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlp5checkFondo2.CheckedChanged
        If tlp5checkFondo2.Checked = True Then
            oProyecto.fondo2_mostrar = "true"
        Else
            oProyecto.fondo2_mostrar = "False"
        End If
        dibuja_fondo(oMoviles, oEquipo, oEquipo2, oEquipo3, True, "tot")
    End Sub
    ''' <summary>
    ''' The cajon switch, like the GPS one, stores its setting without redrawing.
    ''' </summary>
    Private Sub tlp5checkCajon_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlp5checkCajon.CheckedChanged
        If tlp5checkCajon.Checked = True Then
            oProyecto.cajon_mostrar = "true"
        Else
            oProyecto.cajon_mostrar = "False"
        End If
    End Sub
    Private Sub tlp5checkEje_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlp5checkEje.CheckedChanged
        If tlp5checkEje.Checked = True Then
            oProyecto.eje_mostrar = "true"
        Else
            oProyecto.eje_mostrar = "False"
        End If
        dibuja_fondo(oMoviles, oEquipo, oEquipo2, oEquipo3, True, "tot")
    End Sub
    ''' <summary>
    ''' Block data and vertex display are kept as 1 or 0 integers instead of strings, and they also
    ''' change nothing on screen here.
    ''' </summary>
    Private Sub tlp5checkVerBloqueDatos_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlp5checkVerBloqueDatos.CheckedChanged
        If tlp5checkVerBloqueDatos.Checked = True Then
            oProyecto.cajon_verBloqueDatos = 1
        Else
            oProyecto.cajon_verBloqueDatos = 0
        End If
    End Sub
    ''' <summary>
    ''' The theoretical and anchored cajon layers redraw as soon as they change.
    ''' </summary>
    Private Sub tlp5checkCajonTeorico_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlp5checkCajonTeorico.CheckedChanged
        If tlp5checkCajonTeorico.Checked = True Then
            oProyecto.cajonteorico_mostrar = "true"
        Else
            oProyecto.cajonteorico_mostrar = "False"
        End If
        dibuja_fondo(oMoviles, oEquipo, oEquipo2, oEquipo3, True, "tot")
    End Sub
    Private Sub tlp5checkCajonFondeado_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlp5checkCajonFondeado.CheckedChanged
        If tlp5checkCajonFondeado.Checked = True Then
            oProyecto.cajonfondeado_mostrar = "true"
        Else
            oProyecto.cajonfondeado_mostrar = "False"
        End If
        dibuja_fondo(oMoviles, oEquipo, oEquipo2, oEquipo3, True, "tot")
    End Sub
    Private Sub tlp5checkVerVertices_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlp5checkVerVertices.CheckedChanged
        If tlp5checkVerVertices.Checked = True Then
            oProyecto.cajon_verVertices = 1
        Else
            oProyecto.cajon_verVertices = 0
        End If
    End Sub
    ''' <summary>
    ''' Function keys call the matching toolbar buttons, so keyboard, menu and toolbar share one
    ''' implementation: F1 connect, F5 zoom out, F6 zoom in, F7 zoom to extents and F8 centre on
    ''' GPS.
    ''' </summary>
    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then Toolconectar.PerformClick()
        If e.KeyCode = Keys.F5 Then Toolzoommenos.PerformClick()
        If e.KeyCode = Keys.F6 Then Toolzoommas.PerformClick()
        If e.KeyCode = Keys.F7 Then Toolzoomtot.PerformClick()
        If e.KeyCode = Keys.F8 Then ToolcentradoGPS.PerformClick()
    End Sub
    ''' <summary>
    ''' The menu items below forward to toolbar buttons through PerformClick, so any logic change
    ''' belongs in the button's Click handler.
    ''' </summary>
    Private Sub ToolStripComunicacion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComunicacion.Click
        ToolconfigComunicaciones.PerformClick()
    End Sub
    Private Sub ToolStripFicheros_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripFicheros.Click
        ToolconfigArchivos.PerformClick()
    End Sub
    Private Sub ToolStripVisualizacion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripVisualizacion.Click
        Me.ToolconfigGraficos.PerformClick()
    End Sub
    Private Sub ToolStripCajon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripCajon.Click
        ToolconfigCajon.PerformClick()
    End Sub
    Private Sub ToolStripReferencias_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripReferencias.Click
        ToolconfigReferencias.PerformClick()
    End Sub
    Private Sub ToolStripPuntosControl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripPuntosControl.Click
        Toolpilotes.PerformClick()
    End Sub
    Private Sub ToolStripGeodesia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripGeodesia.Click
        ToolconfigGeodesia.PerformClick()
    End Sub
    Private Sub ToolStripIdioma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripIdioma.Click
    End Sub
    Private Sub ToolStripCentrarGPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripCentrarGPS.Click
        ToolcentradoGPS.PerformClick()
    End Sub
    Private Sub ToolStripZoomMenos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripZoomMenos.Click
        Toolzoommenos.PerformClick()
    End Sub
    Private Sub ToolStripZoomMas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripZoomMas.Click
        Toolzoommas.PerformClick()
    End Sub
    Private Sub ToolStripZoomTotal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripZoomTotal.Click
        Toolzoomtot.PerformClick()
    End Sub
    ''' <summary>
    ''' Ignored until formulariocargado is set, so setting the check state during form load does not
    ''' lay out controls that are not ready.
    ''' </summary>
    Private Sub ToolStripVerTablaDatos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripVerTablaDatos.CheckedChanged
        If formulariocargado = True Then
            If ToolStripVerTablaDatos.Checked = True Then
                verTablaDatos = True
                reordenar_ventana_sup()
            Else
                verTablaDatos = False
                reordenar_ventana_sup()
            End If
        End If
    End Sub
    Private Sub ToolStripConectarDesconectar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripConectarDesconectar.Click
        Toolconectar.PerformClick()
    End Sub
    Private Sub ToolStripGuardarFicheroLOG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripGuardarFicheroLOG.Click
        oLog.Grabar_Log()
    End Sub
    Private Sub ToolStripMedirDistancia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMedirDistancia.Click
        ToolMedir.PerformClick()
    End Sub
    Private Sub ToolStripCapturarPunto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripCapturarPunto.Click
        ToolCaptura.PerformClick()
    End Sub
    ''' <summary>
    ''' Toggles the data tables and keeps the menu check in step. Setting Checked raises
    ''' CheckedChanged after load, which runs reordenar_ventana_sup a second time with the same
    ''' verTablaDatos value.
    ''' </summary>
    Private Sub Toolvisualizartablas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Toolvisualizartablas.Click
        If verTablaDatos = True Then
            verTablaDatos = False
            reordenar_ventana_sup()
            ToolStripVerTablaDatos.Checked = False
        Else
            verTablaDatos = True
            reordenar_ventana_sup()
            ToolStripVerTablaDatos.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Forwards to the profile view toolbar button.
    ''' </summary>
    Private Sub ToolStripVerFondeo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripVerFondeo.Click
        ToolVerPerfil.PerformClick()
    End Sub

End Class
