''' <summary>
''' Drives the plan view of Form1: total zoom, zoom in and window zoom, measuring, snapping to a DXF
''' background, the grid layer and the data-table layout, and refreshing the profile during log
''' replay. Mouse events built by Raton reach private handlers through Llamar. Coordenada turns
''' pixels into coordinates the way the mouse-move handler does. A first click is simulated by
''' setting accionmom, cxx2mom/cyy2mom and coordenadax/coordenaday by hand: 1010 and 1012 mark an
''' armed tool, 2010 and 2012 mark a first point taken, and 0 means idle.
''' </summary>
Public Class PlantaTests

    Private Function Raton(x As Integer, y As Integer, Optional boton As MouseButtons = MouseButtons.None) As MouseEventArgs
        ' The event has one click and zero wheel delta.
        Return New MouseEventArgs(boton, 1, x, y, 0)
    End Function

    ' coordenadas de un pixel de la planta, como las calcula el movimiento del ratón
    Private Sub Coordenada(f As Form1, x As Integer, y As Integer, ByRef cx As Double, ByRef cy As Double)
        ' Pixels are measured from the centre of ventaplan and turned by the current plan
        ' rotation.
        conversion_pixel_coordenada(x, y, f.ventaplan.Width / 2, f.ventaplan.Height / 2, angulogiroRad, cx, cy)
    End Sub

    <Fact>
    Sub Zoom_total_mas_y_ventana()
        Dim f As Form1 = Principal()
        f.Toolzoomtot.PerformClick()
        Dim escalaTotal As Double = escala
        Assert.True(escalaTotal > 0)
        f.Toolzoommas.PerformClick()
        Assert.NotEqual(escalaTotal, escala)
        f.Toolzoomtot.PerformClick()
        ' Returning to total zoom restores the scale to nine decimals.
        Assert.Equal(escalaTotal, escala, 9)
        ' ventana: el menú Ver arma la misma herramienta que la barra
        f.ToolStripZoomVentana.PerformClick()
        Assert.Equal(1010, accionmom)
        Dim x1, y1, x2, y2 As Double
        Coordenada(f, 100, 100, x1, y1)
        Coordenada(f, 200, 180, x2, y2)
        ' The first corner is the pixel (100, 100).
        cxx2mom = x1 : cyy2mom = y1 : accionmom = 2010
        ' MouseUp takes the current mouse coordinates as the second corner.
        coordenadax = x2 : coordenaday = y2
        Llamar(f, "ventaplan_MouseUp", f.ventaplan, Raton(200, 180, MouseButtons.Left))
        Assert.Equal(0, accionmom)
        ' la ventana elegida ocupa ahora la planta: sus esquinas caen dentro y más separadas
        Dim px1, py1, px2, py2 As Single
        conversion_coordenadas(x1, y1, px1, py1)
        conversion_coordenadas(x2, y2, px2, py2)
        ' The chosen box was 100 × 80 px. After zooming in, at least one side spans more pixels.
        Assert.True(Math.Abs(px2 - px1) > 100 Or Math.Abs(py2 - py1) > 80)
        Assert.InRange(px1, 0, f.ventaplan.Width)
        Assert.InRange(px2, 0, f.ventaplan.Width)
        f.Toolzoomtot.PerformClick()
    End Sub

    <Fact>
    Sub Medir_da_incrementos_rumbo_y_distancia()
        Dim f As Form1 = Principal()
        f.Toolzoomtot.PerformClick()
        f.ToolMedir.PerformClick()
        Assert.Equal(1012, accionmom)
        Dim x1, y1, x2, y2 As Double
        Coordenada(f, 300, 300, x1, y1)
        Coordenada(f, 330, 260, x2, y2)
        ' primer clic
        cxx2mom = x1 : cyy2mom = y1 : accionmom = 2012
        ' el ratón en el segundo punto
        Llamar(f, "ventaplan_MouseMove", f.ventaplan, Raton(330, 260))
        ' The increments are in coordinate units between the two pixels.
        Dim dx As Double = x2 - x1, dy As Double = y2 - y1
        Assert.Equal(Format(dx, "0.000") & " m", f.ToolInfo1.Text)
        Assert.Equal(Format(dy, "0.000") & " m", f.ToolInfo2.Text)
        ' 30 px a la derecha y 40 hacia arriba: 50 px, rumbo atan(30/40) desde el norte
        Assert.Equal(Format(Math.Sqrt(dx * dx + dy * dy), "0.000") & " m", f.ToolInfo4.Text)
        ' The 30-40-50 px triangle has the same metres per pixel along the diagonal as along the
        ' 30 px side.
        Assert.Equal(Math.Sqrt(dx * dx + dy * dy) / 50, Math.Abs(dx) / 30, 6)
        ' atan2(30, 40) is about 36.870º, measured from north.
        Assert.Equal(Format(Math.Atan2(30, 40) * 180 / Math.PI, "0.000") & " º", f.ToolInfo3.Text)
        ' el botón derecho cancela
        f.ToolMedir.PerformClick()
        Assert.Equal(0, accionmom)
    End Sub

    <Fact>
    Sub Capturar_ajusta_al_extremo_de_una_linea_del_fondo()
        Dim f As Form1 = Principal()
        Dim dxf As String = Path.Combine(Path.GetTempPath(), "captura" & Guid.NewGuid.ToString("N") & ".dxf")
        ' A minimal DXF with one LINE on layer MUELLE from (100, 200) to (250, 50), using codes
        ' 10/20 for the start and 11/21 for the end.
        File.WriteAllLines(dxf, {"0", "SECTION", "2", "ENTITIES", "0", "LINE", "8", "MUELLE", "10", "100", "20", "200", "11", "250", "21", "50", "0", "ENDSEC", "0", "EOF"})
        Dim capas(100) As String, n As Integer
        Try
            cargar_fondoDXF_matcapas(dxf, alist1, n, capas)
            oProyecto.fondo1_mostrar = "true"
            f.ToolCaptura.PerformClick()
            Assert.True(oMoviles.capturar)
            ' un clic cerca del extremo (250, 50) se ajusta a él
            Dim x, y As Double, tipo As String = "", indice As Integer, capturado As Boolean
            ' The click is 0.4 and 0.3 away, so 0.5 from the end (250, 50).
            rut_buscarextremo_puntos_trazofondo(249.6, 50.3, x, y, tipo, indice, capturado)
            Assert.Equal(250, x)
            Assert.Equal(50, y)
            f.ToolCaptura.PerformClick()
            Assert.False(oMoviles.capturar)
        Finally
            ' The background list is emptied so later tests do not snap to it.
            alist1.Clear()
            File.Delete(dxf)
        End Try
    End Sub

    <Fact>
    Sub Capas_y_tabla_de_datos()
        Dim f As Form1 = Principal()
        f.tlp5checkGrid.Checked = False
        ' The setting is stored as text, and its case differs between the two states.
        Assert.Equal("False", oProyecto.grid_mostrar)
        f.tlp5checkGrid.Checked = True
        Assert.Equal("true", oProyecto.grid_mostrar)
        ' la tabla de datos: la planta baja o sube y llena la ventana
        Dim antes As Boolean = f.ToolStripVerTablaDatos.Checked
        f.ToolStripVerTablaDatos.Checked = Not antes
        Dim arriba As Integer = f.ventaplan.Top
        f.ToolStripVerTablaDatos.Checked = antes
        Assert.NotEqual(arriba, f.ventaplan.Top)
        Llamar(f, "reordenar_ventana")
        ' The plan fills the form height from its top, minus 67 px.
        Assert.Equal(f.Height - f.ventaplan.Top - 67, f.ventaplan.Height)
    End Sub

    <Fact>
    Sub Perfil_se_refresca_en_la_reproduccion()
        Dim f As Form1 = Principal()
        ' A log with one record is enough for a single timer tick.
        Dim log As String = Reproducir(1)
        Try
            f.ToolVerPerfil.PerformClick()
            Dim vista As Form_vistaPerfil = Campo(f, "formVista")
            Assert.True(vista.Visible)
            f.Toolconectar.PerformClick()
            ' A single tick reads the replayed record and validates the box.
            Llamar(f, "Timer1_Tick", f, EventArgs.Empty)
            Assert.True(oCajon.Valido)
            ' The view's lower value is the Z of point 5 in the box's list.
            Assert.Equal(oCajon.ListaPuntos(5).Z_utm, CDbl(Campo(vista, "Zv1inf")))
            Assert.Equal(oProyecto.referen_CotaFondo, CDbl(Campo(vista, "cotafondo")))
        Finally
            TerminarReproduccion(f, log)
            ' Clicking again toggles the profile view off.
            f.ToolVerPerfil.PerformClick()
        End Try
    End Sub

End Class
