' Turns plan coordinates into window pixels and draws lines, rectangles and text onto a GDI+
' Graphics. calculos_zoom reads the shared zoom mode and sets the world bounds xmin..ymax. It then
' calls one of three sizing routines, which derive escala, the pixel offsets increx/increy and the
' visible world window xminventa..ymaxventa. Most modes copy that window into xminfijo..ymaxfijo,
' and the next zoom step starts from those values. comprobacion_minimo_maximos_zoom decides
' whether zooming may go ahead from the width of the stored window, and it switches Form1's zoom
' buttons on or off. The drawing helpers create and dispose their own pens, brushes and fonts, and
' the rotated ones undo their transform after drawing.
Partial Module Modul_graficos

#Region "Coordenadas quedará como una simple recta"
#End Region


#Region "CAJON FONDEADO"
    ''' <summary>
    ''' Draws the outline of an eight-vertex box from oCajon.mat_Vfonde, where column 1 is x and
    ''' column 2 is y. It does nothing unless the box has been loaded and
    ''' oProyecto.cajonfondeado_mostrar is set. Line style, width and ARGB colour come from the
    ''' project settings, and every edge is drawn fully opaque (alpha 255).
    ''' </summary>
    Private Sub dibuja_cajon_fondeado()

        Dim tipolinea, grosor As Integer
        Dim colorlinea As Color

        tipolinea = oProyecto.cajonfondeado_tipolinea
        grosor = oProyecto.cajonfondeado_ancholinea

        colorlinea = Color.FromArgb(oProyecto.color_CajonFondeado)
        'oCajon.mat_Vfonde(3, 1), oCajon.mat_Vfonde(3, 2), oCajon.mat_Vfonde(8, 1), oCajon.mat_Vfonde(8, 2)
        'la primera es fuera donde se puede colocar y las otras dentro
        If cajonfondeadocargado = False Then Exit Sub
        Dim tipolineacaj As Integer

        If oProyecto.cajonfondeado_mostrar Then
            ' The project stores styles 0 to 3, and pinta_recta3 expects 1 to 4 (solid, long dash,
            ' dash-dot, short dash). Any other stored value leaves tipolineacaj at 0, which
            ' pinta_recta3 does not style, so the pen keeps its default solid dash.
            If tipolinea = 0 Then tipolineacaj = 1
            If tipolinea = 1 Then tipolineacaj = 2
            If tipolinea = 2 Then tipolineacaj = 3
            If tipolinea = 3 Then tipolineacaj = 4

            Dim xx1, yy1, xx2, yy2 As Double
            Dim xp1, yp1, xp2, yp2 As Single
            Dim xx3, xx4, xx5, xx6, xx7, xx8, yy3, yy4, yy5, yy6, yy7, yy8 As Double
            Dim xp3, xp4, xp5, xp6, xp7, xp8, yp3, yp4, yp5, yp6, yp7, yp8 As Single

            'muelles 
            xx1 = oCajon.mat_Vfonde(1, 1)
            yy1 = oCajon.mat_Vfonde(1, 2)
            xx2 = oCajon.mat_Vfonde(2, 1)
            yy2 = oCajon.mat_Vfonde(2, 2)

            ' Each call converts two world vertices at once into the Single pixel coordinates that
            ' pinta_recta3 draws. The four calls cover vertices 1 to 8 in pairs.
            conversion_coordenadas(xx1, yy1, xx2, yy2, xp1, yp1, xp2, yp2)

            xx3 = oCajon.mat_Vfonde(3, 1)
            yy3 = oCajon.mat_Vfonde(3, 2)
            xx4 = oCajon.mat_Vfonde(4, 1)
            yy4 = oCajon.mat_Vfonde(4, 2)

            conversion_coordenadas(xx3, yy3, xx4, yy4, xp3, yp3, xp4, yp4)

            xx5 = oCajon.mat_Vfonde(5, 1)
            yy5 = oCajon.mat_Vfonde(5, 2)
            xx6 = oCajon.mat_Vfonde(6, 1)
            yy6 = oCajon.mat_Vfonde(6, 2)

            conversion_coordenadas(xx5, yy5, xx6, yy6, xp5, yp5, xp6, yp6)

            xx7 = oCajon.mat_Vfonde(7, 1)
            yy7 = oCajon.mat_Vfonde(7, 2)
            xx8 = oCajon.mat_Vfonde(8, 1)
            yy8 = oCajon.mat_Vfonde(8, 2)

            conversion_coordenadas(xx7, yy7, xx8, yy8, xp7, yp7, xp8, yp8)

            ' Vertices 1 to 4 form a closed quadrilateral drawn two pixels wider than the
            ' configured width, so it stands out from the rest of the box.
            pinta_recta3(g, xp1, yp1, xp2, yp2, tipolineacaj, grosor + 2, colorlinea, 255)
            pinta_recta3(g, xp2, yp2, xp3, yp3, tipolineacaj, grosor + 2, colorlinea, 255)
            pinta_recta3(g, xp3, yp3, xp4, yp4, tipolineacaj, grosor + 2, colorlinea, 255)
            pinta_recta3(g, xp4, yp4, xp1, yp1, tipolineacaj, grosor + 2, colorlinea, 255)

            ' Vertices 5 to 8 form the second quadrilateral, drawn at the configured width.
            pinta_recta3(g, xp5, yp5, xp6, yp6, tipolineacaj, grosor, colorlinea, 255)
            pinta_recta3(g, xp6, yp6, xp7, yp7, tipolineacaj, grosor, colorlinea, 255)
            pinta_recta3(g, xp7, yp7, xp8, yp8, tipolineacaj, grosor, colorlinea, 255)
            pinta_recta3(g, xp8, yp8, xp5, yp5, tipolineacaj, grosor, colorlinea, 255)

            ' The four joining edges link vertex i to vertex i+4. This only forms a box if both
            ' quadrilaterals list their corners in the same order.
            pinta_recta3(g, xp1, yp1, xp5, yp5, tipolineacaj, grosor, colorlinea, 255)
            pinta_recta3(g, xp2, yp2, xp6, yp6, tipolineacaj, grosor, colorlinea, 255)
            pinta_recta3(g, xp3, yp3, xp7, yp7, tipolineacaj, grosor, colorlinea, 255)
            pinta_recta3(g, xp4, yp4, xp8, yp8, tipolineacaj, grosor, colorlinea, 255)
        End If
    End Sub
#End Region


#Region "Coordenadas"
    ''' <summary>
    ''' Applies the pending zoom mode: 0 fit plan, 1 zoom in, 2 zoom out, 3 zoom to a rectangle, 4
    ''' pan, 5 and 6 wheel zoom about a point, 7 recompute. Modes 1, 2, 3, 5 and 6 first ask
    ''' comprobacion_minimo_maximos_zoom for permission. Every mode except 5 leaves zoom unchanged,
    ''' so calling again repeats the step.
    ''' </summary>
    Private Sub calculos_zoom()
        Dim diferenciax, diferenciay, anchuraventanaplan, alturaventanaplan As Double
        Dim xminantcentrado, yminantcentrado, xmaxantcentrado, ymaxantcentrado, escalaantrueda As Double
        Dim ffxmin, ffxmax, ffymin, ffymax As Double

        Dim zooma As Boolean
        zooma = False
        ' Fits the whole plan extent with a 20-pixel margin and makes the result the new stored
        ' window.
        If zoom = 0 Then
            xmin = xminplan
            xmax = xmaxplan

            ymin = yminplan
            ymax = ymaxplan

            calculo_tamaño_visu()

            xminfijo = xminventa
            xmaxfijo = xmaxventa
            yminfijo = yminventa
            ymaxfijo = ymaxventa

            escalaantrueda = escala
        End If

        ' Halves the stored window about its centre by trimming a quarter of its span from each
        ' side. For example, xminfijo 0 and xmaxfijo 100 give xmin 25 and xmax 75.
        If zoom = 1 Then
            comprobacion_minimo_maximos_zoom(zooma)
            If zooma = False Then Exit Sub

            anchuraventanaplan = (xmaxfijo - xminfijo) / 4
            alturaventanaplan = (ymaxfijo - yminfijo) / 4

            xmin = xminfijo + anchuraventanaplan
            xmax = xmaxfijo - anchuraventanaplan

            ymin = yminfijo + alturaventanaplan
            ymax = ymaxfijo - alturaventanaplan

            calculo_tamaño_proporcional()

            ' The new window is kept only if both spans exceed 0.05 world units. Otherwise
            ' xminfijo..ymaxfijo stay as they were, even though xmin..ymax and escala have already
            ' changed.
            If (xmaxventa - xminventa) > 0.05 And (ymaxventa - yminventa) > 0.05 Then
                xminfijo = xminventa
                xmaxfijo = xmaxventa
                yminfijo = yminventa
                ymaxfijo = ymaxventa
            End If
        End If

        ' Doubles the stored window about its centre by adding half its span on each side. For
        ' example, 0..100 becomes -50..150.
        If zoom = 2 Then
            comprobacion_minimo_maximos_zoom(zooma)
            If zooma = False Then Exit Sub

            ' A scale below 0.00001 stops any further zooming out, so escala cannot keep shrinking
            ' toward zero.
            If escala < 0.00001 Then Exit Sub
            anchuraventanaplan = (xmaxfijo - xminfijo) / 2
            alturaventanaplan = (ymaxfijo - yminfijo) / 2

            xmin = xminfijo - anchuraventanaplan
            xmax = xmaxfijo + anchuraventanaplan
            ymin = yminfijo - alturaventanaplan
            ymax = ymaxfijo + alturaventanaplan
            calculo_tamaño_proporcional()
            xminfijo = xminventa
            xmaxfijo = xmaxventa
            yminfijo = yminventa
            ymaxfijo = ymaxventa
        End If

        ' Zooms to the world rectangle cxxmin..cyymax. If the fitted result is 0.05 units or
        ' smaller on either axis, the earlier bounds and scale are put back. Mode 5 handles its
        ' fallback the same way.
        If zoom = 3 Then
            If Form1.Toolzoommas.Enabled = False Then Exit Sub
            comprobacion_minimo_maximos_zoom(zooma)
            If zooma = False Then Exit Sub

            ffxmin = xmin
            ffymin = ymin
            ffxmax = xmax
            ffymax = ymax
            escalaantrueda = escala

            xmin = cxxmin
            xmax = cxxmax
            ymin = cyymin
            ymax = cyymax

            calculo_tamaño_proporcional()

            'comprobacion
            If (xmaxventa - xminventa) > 0.05 And (ymaxventa - yminventa) > 0.05 Then
                xminfijo = xminventa
                xmaxfijo = xmaxventa
                yminfijo = yminventa
                ymaxfijo = ymaxventa
            Else
                xmin = ffxmin
                ymin = ffymin
                xmax = ffxmax
                ymax = ffymax
                escala = escalaantrueda
            End If
        End If

        ' Pans by shifting all bounds by the world offsets xxxx2 and yyyy2, then refits at the new
        ' position.
        If zoom = 4 Then
            xmin = xmin + xxxx2
            xmax = xmax + xxxx2
            ymin = ymin + yyyy2
            ymax = ymax + yyyy2
            calculo_tamaño_proporcional()
            xminfijo = xminventa
            xmaxfijo = xmaxventa
            yminfijo = yminventa
            ymaxfijo = ymaxventa
        End If

        ' Wheel zoom-in about (coordenadax, coordenaday). The distance from that point to each
        ' edge of the stored window is halved, and escala is doubled, so the point under the
        ' cursor keeps its world position.
        If zoom = 5 Then
            If Form1.Toolzoommas.Enabled = False Then Exit Sub
            comprobacion_minimo_maximos_zoom(zooma)

            If zooma = False Then Exit Sub

            ffxmin = xmin
            ffymin = ymin
            ffxmax = xmax
            ffymax = ymax
            escalaantrueda = escala

            ' Example: with stored x range 0..100 and cursor at 40, xmin = 40 - 20 = 20 and xmax =
            ' 40 + 30 = 70, a span of 50 that still contains 40.
            diferenciax = (coordenadax - xminfijo) / 2
            xmin = coordenadax - diferenciax
            diferenciax = (xmaxfijo - coordenadax) / 2
            xmax = coordenadax + diferenciax

            diferenciay = (coordenaday - yminfijo) / 2
            ymin = coordenaday - diferenciay
            diferenciay = (ymaxfijo - coordenaday) / 2
            ymax = coordenaday + diferenciay
            escala = escala * 2
            ' calculo_tamaño_rueda uses the doubled escala directly rather than refitting, so the
            ' visible window is anchored at xmin/ymin and xmax/ymax are not used.
            calculo_tamaño_rueda()

            'comprobacion
            If (xmaxventa - xminventa) > 0.05 And (ymaxventa - yminventa) > 0.05 Then
                xminfijo = xminventa
                xmaxfijo = xmaxventa
                yminfijo = yminventa
                ymaxfijo = ymaxventa
            Else
                xmin = ffxmin
                ymin = ffymin
                xmax = ffxmax
                ymax = ffymax
                escala = escalaantrueda
            End If
            ' Setting zoom to -1 matches no branch, so a repeated call does not zoom again. Mode 6
            ' resets it the same way.
            zoom = -1
        End If

        ' Wheel zoom-out about the cursor point. Edge distances are doubled and escala is halved.
        ' Example: stored x range 0..100 with cursor at 40 gives xmin = 40 - 80 = -40 and xmax =
        ' 40 + 120 = 160.
        If zoom = 6 Then

            If Form1.Toolzoommenos.Enabled = False Then Exit Sub
            comprobacion_minimo_maximos_zoom(zooma)
            If zooma = False Then Exit Sub

            If escala < 0.00001 Then Exit Sub

            diferenciax = (coordenadax - xminfijo) * 2
            xmin = coordenadax - diferenciax
            diferenciax = (xmaxfijo - coordenadax) * 2
            xmax = coordenadax + diferenciax

            diferenciay = (coordenaday - yminfijo) * 2
            ymin = coordenaday - diferenciay
            diferenciay = (ymaxfijo - coordenaday) * 2
            ymax = coordenaday + diferenciay
            escala = escala / 2
            calculo_tamaño_rueda()
            xminfijo = xminventa
            xmaxfijo = xmaxventa
            yminfijo = yminventa
            ymaxfijo = ymaxventa

            zoom = -1
        End If

        ' Adding zero leaves the bounds unchanged. The step only recomputes the fit for the
        ' current anchurayentana and alturaventana and stores the resulting window.
        If zoom = 7 Then

            xmin = xmin + 0
            xmax = xmax + 0
            ymin = ymin + 0
            ymax = ymax + 0

            calculo_tamaño_proporcional()
            xminfijo = xminventa
            xmaxfijo = xmaxventa
            yminfijo = yminventa
            ymaxfijo = ymaxventa
        End If

    End Sub

    ''' <summary>
    ''' Sets realizar to False only when it first finds the stored x span outside 1..50000 and the
    ''' matching zoom button is still enabled; it also disables that direction in the toolbar and
    ''' menu. On later calls the button is already disabled, so the flag falls through as True. That
    ''' is why modes 3, 5 and 6 check the button state themselves before calling.
    ''' </summary>
    Private Sub comprobacion_minimo_maximos_zoom(ByRef realizar As Boolean)
        realizar = True
        'comprobaciones para zoom
        If (xmaxfijo - xminfijo) > 1 And (xmaxfijo - xminfijo) < 50000 Then
            Form1.Toolzoommas.Enabled = True
            Form1.ToolStripZoomMas.Enabled = True
            Form1.Toolzoommenos.Enabled = True
            Form1.ToolStripZoomMenos.Enabled = True
            Form1.Toolzoomventana.Enabled = True
            Form1.ToolStripZoomVentana.Enabled = True
            realizar = True
        ElseIf Form1.Toolzoommas.Enabled = True And (xmaxfijo - xminfijo) < 1 Then
            Form1.Toolzoommas.Enabled = False
            Form1.ToolStripZoomMas.Enabled = False
            Form1.Toolzoomventana.Enabled = False
            Form1.ToolStripZoomVentana.Enabled = False

            Form1.Toolzoommenos.Enabled = True
            Form1.ToolStripZoomMenos.Enabled = True
            realizar = False
        ElseIf Form1.Toolzoommenos.Enabled = True And (xmaxfijo - xminfijo) > 50000 Then
            Form1.Toolzoommenos.Enabled = False
            Form1.ToolStripZoomMenos.Enabled = False

            Form1.Toolzoommas.Enabled = True
            Form1.ToolStripZoomMas.Enabled = True
            Form1.Toolzoomventana.Enabled = True
            Form1.ToolStripZoomVentana.Enabled = True
            realizar = False
        End If

    End Sub


    ''' <summary>
    ''' Fits xmin..xmax by ymin..ymax into the window minus a 20-pixel border on every side. It uses
    ''' the smaller of the two pixel-per-unit ratios and centres the other axis. Example: a 840x640
    ''' window and a 100x100 extent give ratios 8 and 6, so escala is 6. Then increx = (800-600)/2 +
    ''' 20 = 120 and increy = 20. The visible window becomes xmin-20..xmin+120 and
    ''' ymin-3.33..ymin+103.33.
    ''' </summary>
    Private Sub calculo_tamaño_visu()
        'calcula el tamaño del plano cuando visualiza los datos

        Dim diferenciax, diferenciay, saltox, saltoy As Object
        Dim areax, areay, ancho_real, alto_real As Object

        diferenciax = xmax - xmin
        diferenciay = ymax - ymin
        ancho_real = anchuraventana - 40
        alto_real = alturaventana - 40
        areax = ancho_real / diferenciax
        areay = alto_real / diferenciay

        If areay < areax Then
            escala = areay
        Else
            escala = areax
        End If

        saltox = (ancho_real - diferenciax * escala) / 2
        increx = saltox + 20
        saltoy = (alto_real - diferenciay * escala) / 2
        increy = saltoy + 20

        'en funcion de la nueva escala delinea el tamaño del plano
        xminventa = (-increx / escala) + xmin
        xmaxventa = ((anchuraventana - increx) / escala) + xmin

        ' Pixel rows run from 0 to alturaventana, so yminventa is the world y at pixel 0 minus the
        ' offset. The same form is used in the other two sizing routines.
        yminventa = (((alturaventana - alturaventana) - increy) / escala) + ymin
        ymaxventa = ((alturaventana - 0 - increy) / escala) + ymin

    End Sub

    ''' <summary>
    ''' Same fit as calculo_tamaño_visu but with no border. Example: an 800x600 window and a 100x50
    ''' extent give ratios 8 and 12, so escala is 8. Then increx = 0 and increy = (600-400)/2 = 100.
    ''' The visible window becomes xmin..xmin+100 and ymin-12.5..ymin+62.5, which is 75 units of
    ''' height centred on the extent.
    ''' </summary>
    Private Sub calculo_tamaño_proporcional()
        'calcula el tamaño del plano en funcion de la escala calculada
        Dim diferenciax, diferenciay, saltox, saltoy As Object
        Dim areax, areay, ancho_real, alto_real As Object

        diferenciax = xmax - xmin
        diferenciay = ymax - ymin
        ancho_real = anchuraventana
        alto_real = alturaventana
        ' A zero-width or zero-height extent would divide by zero. In that case the routine exits,
        ' leaving escala and the visible window as they were.
        If diferenciax = 0 Or diferenciay = 0 Then
            Exit Sub
        End If

        areax = ancho_real / diferenciax
        areay = alto_real / diferenciay

        If areay < areax Then
            escala = areay
        Else
            escala = areax
        End If

        saltoy = (alto_real - diferenciay * escala) / 2
        increy = saltoy
        saltox = (ancho_real - diferenciax * escala) / 2
        increx = saltox

        'en funcion de la nueva escala delinea el tamaño del plano
        xminventa = (-increx / escala) + xmin
        xmaxventa = ((anchuraventana - increx) / escala) + xmin 'añadido change

        yminventa = (((alturaventana - alturaventana) - increy) / escala) + ymin
        ymaxventa = ((alturaventana - increy) / escala) + ymin  'añadido change

    End Sub
    ''' <summary>
    ''' Uses the current escala without fitting and with no centring offset. The window starts
    ''' exactly at (xmin, ymin) and spans anchurayentana/escala by alturaventana/escala world units.
    ''' </summary>
    Private Sub calculo_tamaño_rueda()
        'calcula el tamaño del plano cuando visualiza los datos

        increx = 0
        increy = 0
        'en funcion de la nueva escala delinea el tamaño del plano
        xminventa = (-increx / escala) + xmin
        xmaxventa = ((anchuraventana - increx) / escala) + xmin

        yminventa = (((alturaventana - alturaventana) - increy) / escala) + ymin
        ymaxventa = ((alturaventana - increy) / escala) + ymin

    End Sub
#End Region

    ''' <summary>
    ''' Draws one segment in pixel coordinates. The colour's alpha is replaced by visibilidad (0 to
    ''' 255) and the width is grosor. Styles 1 to 5 set the dash; any other value keeps the pen's
    ''' default solid style.
    ''' </summary>
    Public Sub pinta_recta3(ByVal gggdibu As Graphics, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, _
                            ByVal y2 As Single, ByVal tipolinea As Integer, ByVal grosor As Integer, ByVal color As Color, ByVal visibilidad As Integer)

        Dim dashValues(3) As Single
        Dim bpen As New System.Drawing.Pen(color.FromArgb(visibilidad, color), grosor)
        'color Para                    con transparencia      el color

        If tipolinea = 1 Then 'continua
            bpen.DashStyle = Drawing2D.DashStyle.Solid
        End If
        If tipolinea = 2 Then 'discontinua
            ' GDI+ measures DashPattern entries as multiples of the pen width, so thicker lines
            ' get proportionally longer dashes and gaps. Each array is dash, gap, dash, gap.
            dashValues(0) = 20
            dashValues(1) = 8
            dashValues(2) = 20
            dashValues(3) = 8

            bpen.DashStyle = Drawing2D.DashStyle.Custom
            bpen.DashPattern = dashValues
        End If
        If tipolinea = 3 Then 'discontinua raya punto
            dashValues(0) = 20
            dashValues(1) = 8
            dashValues(2) = 4
            dashValues(3) = 8
            bpen.DashStyle = Drawing2D.DashStyle.Custom
            bpen.DashPattern = dashValues
        End If
        If tipolinea = 4 Then 'discontinua
            dashValues(0) = 4
            dashValues(1) = 8
            dashValues(2) = 4
            dashValues(3) = 8

            bpen.DashStyle = Drawing2D.DashStyle.Custom
            bpen.DashPattern = dashValues
        End If
        If tipolinea = 5 Then 'discontinua
            dashValues(0) = 4
            dashValues(1) = 16
            dashValues(2) = 4
            dashValues(3) = 16

            bpen.DashStyle = Drawing2D.DashStyle.Custom
            bpen.DashPattern = dashValues
        End If

        ' If any endpoint lies beyond plus or minus 982000000 pixels on either axis, nothing is
        ' drawn. The pen is still disposed before returning.
        If x1 > 982000000 Or x2 > 982000000 Or y1 > 982000000 Or y2 > 982000000 Then bpen.Dispose() : Exit Sub
        If x1 < -982000000 Or x2 < -982000000 Or y1 < -982000000 Or y2 < -982000000 Then bpen.Dispose() : Exit Sub

        gggdibu.DrawLine(bpen, x1, y1, x2, y2)
        bpen.Dispose()

    End Sub

    ''' <summary>
    ''' Draws an axis-aligned rectangle with its top-left corner at (x1, y1). Presentacion 1 gives
    ''' an outline of width grosor in colordibu with alpha visibilidad. Any other value gives a
    ''' filled rectangle with a one-pixel border.
    ''' </summary>
    Public Sub nuevoDrawRectangulo(ByVal gr As Graphics, ByVal x1 As Single, ByVal y1 As Single, ByVal largo As Single, ByVal ancho As Single, ByVal tipolinea As Integer, ByVal grosor As Integer, _
    ByVal presentacion As Integer, ByVal colordibu As Color, ByVal colorborde As Color, ByVal visibilidad As Integer)

        'pen color de la letra, grosor, margenes, color  lapiz
        Dim pensilla As New System.Drawing.Pen(colordibu.FromArgb(visibilidad, colordibu), grosor)
        Dim pensilla1 As New System.Drawing.Pen(colordibu.FromArgb(visibilidad, colordibu), 1)
        Dim pensilla2 As New System.Drawing.Pen(colordibu.FromArgb(visibilidad, colorborde), 1)
        Dim myBrush As New System.Drawing.SolidBrush(colordibu)
        Dim x11#, y11#
        x11# = x1
        y11# = y1

        If tipolinea = 1 Then pensilla.DashStyle = Drawing2D.DashStyle.Solid
        If presentacion = 1 Then
            gr.DrawRectangle(pensilla, x1, y1, largo, ancho)
        Else
            ' The fill brush uses colordibu with its own alpha, not visibilidad. The border pen
            ' takes the RGB of colorborde and the alpha visibilidad.
            gr.FillRectangle(myBrush, x1, y1, largo, ancho)
            gr.DrawRectangle(pensilla2, x1, y1, largo, ancho)
        End If
        pensilla.Dispose() : pensilla1.Dispose() : pensilla2.Dispose() : myBrush.Dispose()

    End Sub

    ''' <summary>
    ''' Like nuevoDrawRectangulo, but (x1, y1) is the centre and the shape is rotated by
    ''' orientacion_grados about that centre. It changes the Graphics transform and puts it back
    ''' before returning.
    ''' </summary>
    Public Sub nuevoDrawRotatedRectangulo(ByVal gr As Graphics, ByVal x1 As Single, ByVal y1 As Single, ByVal largo As Single, ByVal ancho As Single, ByVal tipolinea As Integer, ByVal grosor As Integer, _
    ByVal presentacion As Integer, ByVal colordibu As Color, ByVal colorborde As Color, ByVal visibilidad As Integer, ByVal orientacion_grados As Single)

        'pen color de la letra, grosor, margenes, color  lapiz
        Dim pensilla As New System.Drawing.Pen(colordibu.FromArgb(visibilidad, colordibu), grosor)
        Dim pensilla1 As New System.Drawing.Pen(colordibu.FromArgb(visibilidad, colordibu), 1)
        Dim pensilla2 As New System.Drawing.Pen(colordibu.FromArgb(visibilidad, colorborde), 1)
        Dim myBrush As New System.Drawing.SolidBrush(colordibu)
        Dim x11#, y11# 'para hacer la rotación
        x11# = x1
        y11# = y1

        If tipolinea = 1 Then pensilla.DashStyle = Drawing2D.DashStyle.Solid
        'Se rota el sistema de coordenadas y se traslada al centro del rectangulo

        gr.TranslateTransform(-x11#, -y11#, Drawing2D.MatrixOrder.Append)
        ' The appended sequence (move centre to origin, rotate, move back) gives a rotation about
        ' (x1, y1) on top of any transform already on gr.
        gr.RotateTransform(orientacion_grados, Drawing.Drawing2D.MatrixOrder.Append)
        gr.TranslateTransform(x11#, y11#, Drawing2D.MatrixOrder.Append)
        If presentacion = 1 Then
            gr.DrawRectangle(pensilla, x1 - largo / 2, y1 - ancho / 2, largo, ancho)
            ' The two lines run from the bottom corners to the middle of the top edge, forming a
            ' triangle that shows which way the rectangle points after rotation.
            gr.DrawLine(pensilla1, x1 - largo / 2, y1 + ancho / 2, x1, y1 - ancho / 2) '1 recta
            gr.DrawLine(pensilla1, x1 + largo / 2, y1 + ancho / 2, x1, y1 - ancho / 2) '1 recta

        Else
            gr.FillRectangle(myBrush, x1 - largo / 2, y1 - ancho / 2, largo, ancho)
            gr.DrawRectangle(pensilla2, x1 - largo / 2, y1 - ancho / 2, largo, ancho)
        End If
        pensilla.Dispose() : pensilla1.Dispose() : pensilla2.Dispose() : myBrush.Dispose()
        ' Appending the inverse sequence with the negated angle cancels the rotation and restores
        ' the earlier transform. If drawing throws before this point, gr stays rotated.
        gr.TranslateTransform(-x11#, -y11#, Drawing2D.MatrixOrder.Append)
        gr.RotateTransform(-orientacion_grados, Drawing.Drawing2D.MatrixOrder.Append)
        gr.TranslateTransform(x11#, y11#, Drawing2D.MatrixOrder.Append)
    End Sub

    ''' <summary>
    ''' Same rotation and centring as nuevoDrawRotatedRectangulo, but without the triangle marker.
    ''' In both modes the outline uses colorborde at width grosor, and the fill uses colordibu.
    ''' </summary>
    Public Sub nuevoDrawRotatedRectanguloCuadricula(ByVal gr As Graphics, ByVal x1 As Single, ByVal y1 As Single, ByVal largo As Single, ByVal ancho As Single, ByVal tipolinea As Integer, ByVal grosor As Integer, _
    ByVal presentacion As Integer, ByVal colordibu As Color, ByVal colorborde As Color, ByVal visibilidad As Integer, ByVal orientacion_grados As Single)

        'pen color de la letra, grosor, margenes, color  lapiz
        Dim pensilla As New System.Drawing.Pen(colordibu.FromArgb(visibilidad, colorborde), grosor)
        Dim pensilla1 As New System.Drawing.Pen(colordibu.FromArgb(visibilidad, colordibu), 1)
        Dim pensilla2 As New System.Drawing.Pen(colordibu.FromArgb(visibilidad, colorborde), 1)
        Dim myBrush As New System.Drawing.SolidBrush(colordibu)
        Dim x11#, y11# 'para hacer la rotación
        x11# = x1
        y11# = y1

        If tipolinea = 1 Then pensilla.DashStyle = Drawing2D.DashStyle.Solid
        'Se rota el sistema de coordenadas y se traslada al centro del rectangulo

        gr.TranslateTransform(-x11#, -y11#, Drawing2D.MatrixOrder.Append)
        gr.RotateTransform(orientacion_grados, Drawing.Drawing2D.MatrixOrder.Append)
        gr.TranslateTransform(x11#, y11#, Drawing2D.MatrixOrder.Append)
        If presentacion = 1 Then
            gr.DrawRectangle(pensilla, x1 - largo / 2, y1 - ancho / 2, largo, ancho)
        Else
            gr.FillRectangle(myBrush, x1 - largo / 2, y1 - ancho / 2, largo, ancho)
            gr.DrawRectangle(pensilla, x1 - largo / 2, y1 - ancho / 2, largo, ancho)
        End If
        pensilla.Dispose() : pensilla1.Dispose() : pensilla2.Dispose() : myBrush.Dispose()

        gr.TranslateTransform(-x11#, -y11#, Drawing2D.MatrixOrder.Append)
        gr.RotateTransform(-orientacion_grados, Drawing.Drawing2D.MatrixOrder.Append)
        gr.TranslateTransform(x11#, y11#, Drawing2D.MatrixOrder.Append)
    End Sub

    ''' <summary>
    ''' Draws txt with its top-left at (x, y), rotated by angle_degrees about that point, in a
    ''' regular font of the given family and size. The transform is undone afterwards in the same
    ''' way as the rotated rectangles.
    ''' </summary>
    Public Sub nuevoDrawRotatedText(ByVal gr As Graphics, ByVal fuentetex As String, ByVal tamtex As Integer, ByVal the_brush As System.Drawing.Brush, ByVal txt As String, ByVal x As Integer, ByVal y As Integer, ByVal angle_degrees As Single)

        Dim stf As New System.Drawing.StringFormat
        Dim myfont As New System.Drawing.Font(fuentetex, tamtex)
        Dim yourfont As New System.Drawing.Font(fuentetex, tamtex, System.Drawing.FontStyle.Bold)

        gr.TranslateTransform(0 - x, 0 - y, Drawing2D.MatrixOrder.Append)
        gr.RotateTransform(angle_degrees, Drawing.Drawing2D.MatrixOrder.Append)
        gr.TranslateTransform(x, y, Drawing2D.MatrixOrder.Append)

        stf.Alignment = Drawing.StringAlignment.Near
        stf.LineAlignment = Drawing.StringAlignment.Near

        ' This rendering hint is left set on gr, so it applies to any later text drawn with the
        ' same Graphics.
        gr.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
        gr.DrawString(txt, myfont, the_brush, x, y, stf)
        stf.Dispose() : myfont.Dispose() : yourfont.Dispose()

        ' The inverse translate, rotate and translate sequence returns gr to the transform it had
        ' on entry.
        gr.TranslateTransform(0 - x, 0 - y, Drawing2D.MatrixOrder.Append)
        gr.RotateTransform(-angle_degrees, Drawing.Drawing2D.MatrixOrder.Append)
        gr.TranslateTransform(x, y, Drawing2D.MatrixOrder.Append)

    End Sub

    ''' <summary>
    ''' Overload that adds a style word. Otherwise the rotation, anchoring and restoration behave
    ''' the same as the overload above.
    ''' </summary>
    Public Sub nuevoDrawRotatedText(ByVal gr As Graphics, ByVal fuentetex As String, ByVal tamtex As Integer, ByVal estilo As String, ByVal the_brush As System.Drawing.Brush, ByVal txt As String, ByVal x As Integer, ByVal y As Integer, ByVal angle_degrees As Single)

        Dim stf As New System.Drawing.StringFormat

        'normal",negrita,italic, bold, Regular		Specifies normal text.  
        'Bold		Specifies bold text.  
        'Italic		Specifies italic text.  
        'BoldItalic		Specifies bold italic text.
        'Underline	Specifies underlined text.  

        'Strikeout		Specifies strikeout text. 
        Dim estilodibu As FontStyle
        ' Only the exact strings "normal", "negrita" and "italic" are recognised. Any other value
        ' leaves estilodibu at its default of zero, which is FontStyle.Regular.
        If estilo = "normal" Then estilodibu = FontStyle.Regular
        If estilo = "negrita" Then estilodibu = FontStyle.Bold
        If estilo = "italic" Then estilodibu = FontStyle.Italic


        Dim myfont As New System.Drawing.Font(fuentetex, tamtex, estilodibu)

        gr.TranslateTransform(0 - x, 0 - y, Drawing2D.MatrixOrder.Append)
        gr.RotateTransform(angle_degrees, Drawing.Drawing2D.MatrixOrder.Append)
        gr.TranslateTransform(x, y, Drawing2D.MatrixOrder.Append)

        stf.Alignment = Drawing.StringAlignment.Near
        stf.LineAlignment = Drawing.StringAlignment.Near


        gr.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
        gr.DrawString(txt, myfont, the_brush, x, y, stf)
        stf.Dispose() : myfont.Dispose()

        gr.TranslateTransform(0 - x, 0 - y, Drawing2D.MatrixOrder.Append)
        gr.RotateTransform(-angle_degrees, Drawing.Drawing2D.MatrixOrder.Append)
        gr.TranslateTransform(x, y, Drawing2D.MatrixOrder.Append)

    End Sub
    ''' <summary>
    ''' Unrotated version of the styled overload, using the same style words, top-left anchoring at
    ''' (x, y) and anti-aliased hint, which also stays set on gr.
    ''' </summary>
    Public Sub nuevoDrawText(ByVal gr As Graphics, ByVal fuentetex As String, ByVal tamtex As Integer, ByVal estilo As String, ByVal the_brush As System.Drawing.Brush, ByVal txt As String, ByVal x As Integer, ByVal y As Integer)

        Dim stf As New System.Drawing.StringFormat
        Dim estilodibu As FontStyle
        If estilo = "normal" Then estilodibu = FontStyle.Regular
        If estilo = "negrita" Then estilodibu = FontStyle.Bold
        If estilo = "italic" Then estilodibu = FontStyle.Italic

        Dim myfont As New System.Drawing.Font(fuentetex, tamtex, estilodibu)

        stf.Alignment = Drawing.StringAlignment.Near
        stf.LineAlignment = Drawing.StringAlignment.Near

        gr.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
        gr.DrawString(txt, myfont, the_brush, x, y, stf)
        stf.Dispose() : myfont.Dispose()

    End Sub
End Module
