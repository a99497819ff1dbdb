' Draws the plan view of a project onto a bitmap shown in Form1.ventaplan, and holds the
' module-wide state that drawing shares: extents of the two background drawings and the axis, the
' current view window, the drawing surface and the view rotation.
' hallar_valoresMaxMin_GPSFondosEje_activados sets the view extents from whatever is loaded and
' visible, or from the GPS position. dibuja_fondo then rebuilds the bitmap and calls the grid,
' background, axis, box, compass and GPS drawing routines in that order, so later layers paint
' over earlier ones. dibuja_trazos_fondo draws entities in two interleaved passes and can stop
' early when the mouse moves during action 1009.
Option Strict Off
Option Explicit On
Imports System.Math
Imports System.Drawing.Color
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System
Imports System.Drawing.Point
Imports System.Windows.Forms


Partial Module Modul_graficos

    ''' <summary>
    ''' Extents of the first background list, alist1; read when fondo1 is loaded and its project
    ''' flag is "true".
    ''' </summary>
    Public xminDXF1 As Double
    Public yminDXF1 As Double
    Public xmaxDXF1 As Double
    Public ymaxDXF1 As Double

    ''' <summary>
    ''' Extents of the second background list, alist2; used the same way when fondo2 is shown.
    ''' </summary>
    Public xminDXF2 As Double
    Public yminDXF2 As Double
    Public xmaxDXF2 As Double
    Public ymaxDXF2 As Double
    ''' <summary>
    ''' Extents of the axis list, alisteje; merged into the view extents when the axis is loaded and
    ''' shown.
    ''' </summary>
    Public xminEje As Double
    Public yminEje As Double
    Public xmaxEje As Double
    Public ymaxEje As Double

    ''' <summary>
    ''' Current view extents, rebuilt by hallar_valoresMaxMin_GPSFondosEje_activados; when all four
    ''' are zero, dibuja_fondo will not clear and redraw.
    ''' </summary>
    Public xmin As Double
    Public ymin As Double
    Public xmax As Double
    Public ymax As Double

    Public increx As Double
    Public increy As Double
    Public escala As Double

    ''' <summary>
    ''' When zero, the extents sub recomputes the view from the loaded layers; the GPS-only default
    ''' also resets it to 0.
    ''' </summary>
    Public zoom As Integer
    Public xxxx2 As Double
    Public yyyy2 As Double

    Public cxxmin As Double
    Public cyymin As Double
    Public cxxmax As Double
    Public cyymax As Double

    Public coordenadax As Double
    Public coordenaday As Double

    ''' <summary>
    ''' Load flags; the extents sub uses these, together with the project's visibility strings, to
    ''' choose which extents to merge.
    ''' </summary>
    Public fondo1cargado As Boolean
    Public fondo2cargado As Boolean
    Public ejecargado As Boolean
    Public cajonfondeadocargado As Boolean
    ''' <summary>
    ''' Value 1009 makes background drawing interruptible by mouse movement; accionmom 2012 and 2010
    ''' keep the measurement and zoom-box overlays active after a redraw.
    ''' </summary>
    Public accion As Integer
    Public accionmom As Integer

    Public coorXant As Double
    Public coorYant As Double

    Public cxx2mom As Double
    Public cyy2mom As Double

    Public cxx4 As Double
    Public cyy4 As Double
    Public dibujocompletado As Boolean
    Public coordenadaX_UTM As Double
    Public coordenadaY_UTM As Double
    Public increxant As Double
    Public increyant As Double
    Public escalaant As Double
    Public xminant As Double
    Public yminant As Double

    ''' <summary>
    ''' Shared drawing surface: g draws into Bmp, which is recreated whenever dibuja_fondo is called
    ''' with limpiar True.
    ''' </summary>
    Public g As Graphics
    Public Bmp As Bitmap
    Public Bmp_copia As Bitmap
    ''' <summary>
    ''' Panel size, read from Form1.ventaplan at the start of each dibuja_fondo.
    ''' </summary>
    Dim alturaventana As Integer
    Dim anchuraventana As Integer
    Dim xminventa As Double
    Dim xmaxventa As Double
    Dim yminventa As Double
    Dim ymaxventa As Double
    ''' <summary>
    ''' Copy of the last extents computed by the extents sub, written in each branch that sets
    ''' xmin..ymax.
    ''' </summary>
    Dim xminplan As Double
    Dim xmaxplan As Double
    Dim yminplan As Double
    Dim ymaxplan As Double

    ''' <summary>
    ''' Entity lists for background 1, background 2 and the axis; the background lists hold
    ''' regisfondo records.
    ''' </summary>
    Public alist1 As New ArrayList
    Public alist2 As New ArrayList
    Public alisteje As New ArrayList
    Public centradoGPSactivo As Boolean = False
    Public Npixels As Integer = 20
    Public posicionCentrado As Integer = 5
    Public dibufin As Boolean = True
    Public pararlecturasGPS As Boolean = False
    Public DibujaFondoActivado As Boolean = False
    ''' <summary>
    ''' View rotation in radians; grid and text angles use its negation in degrees.
    ''' </summary>
    Public angulogiroRad As Double = 0
    Public incrementgiro As Single = 0


    ''' <summary>
    ''' Sets xmin..ymax from scratch on each call: a 400-unit square at the origin when nothing is
    ''' loaded and there is no GPS fix, a 400-unit square around the GPS fix when only that exists,
    ''' else the union of the visible loaded layers.
    ''' </summary>
    Public Sub hallar_valoresMaxMin_GPSFondosEje_activados()
        ' Extents are zeroed first, so the all-zero tests below always pass on this call.
        xmin = 0
        xmax = 0
        ymin = 0
        ymax = 0

        ' Example: no layers and a GPS fix of (0,0) give the box -200..200 on both axes.
        If fondo1cargado = False And fondo2cargado = False And ejecargado = False And coordenadaX_UTM = 0 And coordenadaY_UTM = 0 Then
            xmin = -200
            xmax = 200
            ymin = -200
            ymax = 200
            xminplan = xmin
            yminplan = ymin
            xmaxplan = xmax
            ymaxplan = ymax
            Exit Sub
        End If

        If xmin = 0 And xmax = 0 And ymin = 0 And ymax = 0 Then
            ' Both GPS coordinates must be non-zero; with no layers and only one of them zero, the
            ' code falls through and ends with the 0..40 box set below.
            If fondo1cargado = False And fondo2cargado = False And ejecargado = False And coordenadaX_UTM <> 0 And coordenadaY_UTM <> 0 Then
                ' Example: a fix at (450000, 4700000) gives x 449800..450200 and y
                ' 4699800..4700200.
                xmin = coordenadaX_UTM - 200
                xmax = coordenadaX_UTM + 200
                ymin = coordenadaY_UTM - 200
                ymax = coordenadaY_UTM + 200
                xminplan = xmin
                yminplan = ymin
                xmaxplan = xmax
                ymaxplan = ymax
                zoom = 0
                Exit Sub
            End If
        End If
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        If (xmin = 0 And xmax = 0 And ymin = 0 And ymax = 0) Or (zoom = 0) Then
            ' Visibility is a string flag and must equal exactly "true"; other spellings count as
            ' hidden.
            If fondo1cargado = True And oProyecto.fondo1_mostrar = "true" Then
                xmin = xminDXF1
                xmax = xmaxDXF1
                ymin = yminDXF1
                ymax = ymaxDXF1
            ElseIf fondo2cargado = True And oProyecto.fondo2_mostrar = "true" Then
                xmin = xminDXF2
                xmax = xmaxDXF2
                ymin = yminDXF2
                ymax = ymaxDXF2
            ElseIf ejecargado = True And oProyecto.eje_mostrar = "true" Then
                xmin = xminEje
                xmax = xmaxEje
                ymin = yminEje
                ymax = ymaxEje
            End If
            '-------------------------------------------
            If fondo1cargado = True And oProyecto.fondo1_mostrar = "true" Then
                ' Widen the box by taking the smaller minimum and the larger maximum of each
                ' visible layer.
                If xminDXF1 < xmin Then
                    xmin = xminDXF1
                End If
                If xmaxDXF1 > xmax Then
                    xmax = xmaxDXF1
                End If
                If yminDXF1 < ymin Then
                    ymin = yminDXF1
                End If
                If ymaxDXF1 > ymax Then
                    ymax = ymaxDXF1
                End If
            End If
            '--------------
            If fondo2cargado = True And oProyecto.fondo2_mostrar = "true" Then
                If xminDXF2 < xmin Then
                    xmin = xminDXF2
                End If
                If xmaxDXF2 > xmax Then
                    xmax = xmaxDXF2
                End If
                If yminDXF2 < ymin Then
                    ymin = yminDXF2
                End If
                If ymaxDXF2 > ymax Then
                    ymax = ymaxDXF2
                End If
            End If
            '---------------
            If ejecargado = True And oProyecto.eje_mostrar = "true" Then
                If xminEje < xmin Then
                    xmin = xminEje
                End If
                If xmaxEje > xmax Then
                    xmax = xmaxEje
                End If
                If yminEje < ymin Then
                    ymin = yminEje
                End If
                If ymaxEje > ymax Then
                    ymax = ymaxEje
                End If
            End If
            ' A zero-width or zero-height box is widened by 40 units; a lone point at x=500 gives
            ' 500..540. If no layer is visible, the box becomes 0..40 on both axes.
            If xmin = xmax Then
                xmax = xmin + 40
            End If
            If ymin = ymax Then
                ymax = ymin + 40
            End If
            xminplan = xmin
            yminplan = ymin
            xmaxplan = xmax
            ymaxplan = ymax
        End If        '------------------
    End Sub
    ''' <summary>
    ''' Rebuilds the plan image: with limpiar True it makes a new bitmap and recomputes zoom, then
    ''' draws grid and backgrounds (only when modo is "tot"), axis, boxes and compass, then the
    ''' mouse overlays and GPS markers. With limpiar False it draws onto the existing g, so an
    ''' earlier call with limpiar True must have created it.
    ''' </summary>
    Public Sub dibuja_fondo(ByRef oMov As cMoviles, ByRef oEquip As cEquipo, ByRef oEquip2 As cEquipo, ByRef oEquip3 As cEquipo, ByVal limpiar As Boolean, ByVal modo As String)
        Dim colorfondo As New Color
        Dim colorrejilla As New Color
        Dim colorejeslocal2 As New Color
        ' A forced collection runs at both start and end of each redraw, because a new bitmap pair
        ' is allocated on every clearing redraw.
        GC.Collect()
        GC.WaitForPendingFinalizers()

        ' Global switch: nothing is drawn until DibujaFondoActivado is set.
        If DibujaFondoActivado = False Then
            Exit Sub
        End If


        alturaventana = Form1.ventaplan.Height
        anchuraventana = Form1.ventaplan.Width
        colorfondo = Color.FromArgb(oProyecto.color_fondo)

        colorrejilla = Color.FromArgb(oProyecto.color_rejilla)
        Form1.ventaplan.BackColor = colorfondo


        ' A minimised or zero-sized panel cannot hold a bitmap, so the sub stops before creating
        ' one.
        If Form1.ventaplan.Width = 0 Or Form1.ventaplan.Height = 0 Then
            Exit Sub
        End If

        If limpiar = True Then
            ' All-zero extents mean no view has been set yet.
            If xmin = 0 And xmax = 0 And ymin = 0 And ymax = 0 Then
                Exit Sub
            End If

            Form1.ventaplan.BackColor = colorfondo

            ' Both bitmaps match the panel size; g is bound to Bmp, which is shown in the panel.
            Bmp = New System.Drawing.Bitmap(anchuraventana, alturaventana)
            Bmp_copia = New System.Drawing.Bitmap(anchuraventana, alturaventana)
            g = Graphics.FromImage(Bmp)
            Form1.ventaplan.Image = Bmp
        End If

        If limpiar = True Then
            ' Zoom is recomputed only on a clearing redraw, after the new bitmap exists.
            calculos_zoom()
        End If

        ' PK intervals of the axis are computed once, on the first call when calIntervalPKeje is
        ' False.
        If calIntervalPKeje = False Then
            Call rut_calculo_intervalosPK_eje(alisteje)
        End If

        If oProyecto.grid_mostrar = "true" And modo = "tot" Then
            dibuja_Grid(colorrejilla)
        End If

        Dim visibilidadfondo As Integer
        Dim modocolor As Integer
        Dim colortrazofijo As Double
        Dim vertexto As Boolean
        If oProyecto.fondo1_mostrar = "true" And modo = "tot" Then
            If alist1.Count <> 0 Then
                visibilidadfondo = oProyecto.fondo_visibilidad1
                ' modocolor 0 takes each entity's own colour; 1 uses the project's fixed trace
                ' colour.
                If oProyecto.fondo_modocolor1 = "true" Then
                    modocolor = 0
                Else
                    modocolor = 1
                End If
                colortrazofijo = oProyecto.color_trazofijo1
                If oProyecto.fondo_vertexto1 = "true" Then
                    vertexto = True
                Else
                    vertexto = False
                End If
                dibuja_trazos_fondo(alist1, visibilidadfondo, modocolor, colortrazofijo, vertexto)

                ' In action 1009, if the first pass was cut short by mouse movement and the middle
                ' button is not held, the list is drawn once more.
                If accion = 1009 Then
                    If Control.MouseButtons <> System.Windows.Forms.MouseButtons.Middle Then
                        If dibujocompletado = False Then
                            dibuja_trazos_fondo(alist1, visibilidadfondo, modocolor, colortrazofijo, vertexto)
                        End If
                    End If

                End If

            End If
        End If
        '------------
        If oProyecto.fondo2_mostrar = "true" And modo = "tot" Then
            If alist2.Count <> 0 Then
                visibilidadfondo = oProyecto.fondo_visibilidad2
                If oProyecto.fondo_modocolor2 = "true" Then
                    modocolor = 0
                Else
                    modocolor = 1
                End If
                colortrazofijo = oProyecto.color_trazofijo2
                If oProyecto.fondo_vertexto2 = "true" Then
                    vertexto = True
                Else
                    vertexto = False
                End If
                dibuja_trazos_fondo(alist2, visibilidadfondo, modocolor, colortrazofijo, vertexto)

                If accion = 1009 Then
                    If Control.MouseButtons <> System.Windows.Forms.MouseButtons.Middle Then
                        If dibujocompletado = False Then
                            dibuja_trazos_fondo(alist2, visibilidadfondo, modocolor, colortrazofijo, vertexto)
                        End If
                    End If

                End If
            End If
        End If
        '-----------------------------------------------
        If oProyecto.eje_mostrar = "true" And modo = "tot" Then
            If alisteje.Count <> 0 Then
                dibuja_eje(alisteje)
            End If
        End If

        dibuja_cajon_teorico()
        dibuja_cajon_fondeado()
        dibuja_brujulaNorte()
        ' Clears any transform left by the layer routines before the overlays draw in plain pixel
        ' coordinates.
        g.ResetTransform()

        ' Reference assignment: Bmp_copia now points at the same bitmap as Bmp, not a separate
        ' copy.
        Bmp_copia = Bmp


        Dim cGPS_ON As Boolean = oMov.GPSactivo
        rutinas_movimiento_mouse(oMov)

        ' Measurement and zoom-box modes stay on only while their pending action (2012, 2010) is
        ' current; the capture circle and square are always cleared.
        If accionmom <> 2012 Then
            oMov.Medicionactivo = False
        End If
        oMov.circulocapturaactivo = False
        oMov.cuadrocapturaactivo = False

        If accionmom <> 2010 Then
            oMov.cuadrozoomactivo = False
        End If

        dibujar_GPS1_GPS2_GPS3_Cajon(oMov, oEquip, oEquip2, oEquip3, oProyecto, oCajon)

        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub
    ''' <summary>
    ''' Draws the grid lines in world coordinates over the fixed extents xminfijo..ymaxfijo, either
    ''' with an automatic rounded spacing or a fixed interval from the project, and labels them only
    ''' when the view is unrotated.
    ''' </summary>
    Private Sub dibuja_Grid(ByVal colorrejilla As Color)
        Dim brocha As New SolidBrush(colorrejilla)
        ' Degrees of the view rotation, negated; one subtraction handles values just over 360.
        Dim angulogir As Single = -(angulogiroRad * 180 / PI)
        If angulogir >= 360 Then
            angulogir -= 360
        End If

        ' The shorter side of the fixed extents sets the automatic spacing.
        Dim difx As Double = xmaxfijo - xminfijo
        Dim dify As Double = ymaxfijo - yminfijo
        Dim min As Double
        If difx < dify Then
            min = difx
        Else
            min = dify
        End If

        Dim incx As Single
        Dim coor As Single
        Dim pasox, incy, coor2, xminrejilla, yminrejilla As Double
        Dim cxxxmin, cyyymin, cxxxmax, cyyymax As Double
        Dim cxx1, cyy1, cxx2, cyy2 As Double
        Dim texto As String
        If oProyecto.grid_modo = "true" Then
            ' Automatic mode: spacing is the shorter side divided by the line count, then snapped
            ' to a 1-2-5 step of its decade. Example: sides 1000 and 600 with 10 lines give 60,
            ' which lies between 30 and 80, so 50.
            incx = min / oProyecto.grid_lineasfijas
            If incx > 1000 Then
                ' Above 1000 the spacing is truncated to whole thousands: 2500 becomes 2000.
                incx = Fix(incx / 1000)
                incx *= 1000
            ElseIf incx <= 1000 And incx >= 100 Then
                If incx < 130 Then
                    incx = 100
                End If
                If incx >= 130 And incx <= 300 Then
                    incx = 200
                End If
                If incx > 300 And incx < 800 Then
                    incx = 500
                End If
                If incx >= 800 Then
                    incx = 1000
                End If
            ElseIf incx < 100 And incx >= 10 Then
                If incx < 13 Then
                    incx = 10
                End If
                If incx >= 13 And incx <= 30 Then
                    incx = 20
                End If
                If incx > 30 And incx < 80 Then
                    incx = 50
                End If
                If incx >= 80 Then
                    incx = 100
                End If
            ElseIf incx < 10 And incx >= 1 Then
                If incx < 1.3 Then
                    incx = 1
                End If
                If incx >= 1.3 And incx <= 3 Then
                    incx = 2
                End If
                If incx > 3 And incx < 8 Then
                    incx = 5
                End If
                If incx >= 8 Then
                    incx = 10
                End If
            ElseIf incx < 1 And incx >= 0.1 Then
                If incx < 0.13 Then
                    incx = 0.1
                End If
                If incx >= 0.13 And incx <= 0.3 Then
                    incx = 0.2
                End If
                If incx > 0.3 And incx < 0.8 Then
                    incx = 0.5
                End If
                If incx >= 0.8 Then
                    incx = 1
                End If
            ElseIf incx < 0.1 And incx >= 0.01 Then
                If incx < 0.013 Then
                    incx = 0.01
                End If
                If incx >= 0.013 And incx <= 0.03 Then
                    incx = 0.02
                End If
                If incx > 0.03 And incx < 0.08 Then
                    incx = 0.05
                End If
                If incx >= 0.08 Then
                    incx = 0.1
                End If
            Else
                brocha.Dispose()
                Exit Sub
            End If
            ' Start at the multiple of the spacing at or toward zero from the minimum, then back
            ' off three steps. Example: min 1234, spacing 50 gives 1200, then 1050.
            xminrejilla = Fix(xminfijo / incx)
            xminrejilla = Fix(xminrejilla * incx)
            xminrejilla -= 3 * incx
            pasox = incx
            yminrejilla = Fix(yminfijo / incx)
            yminrejilla = Fix(yminrejilla * incx)
            yminrejilla -= 3 * incx
            incy = incx

        Else
            ' Fixed mode needs a non-zero line count and a positive interval.
            If oProyecto.grid_lineasfijas = 0 Or oProyecto.grid_lineasintervalo <= 0 Then
                brocha.Dispose()
                Exit Sub
            End If
            If oProyecto.grid_lineasfijas <> 0 Then

                pasox = oProyecto.grid_lineasintervalo
                incy = oProyecto.grid_lineasintervalo

                ' Fixed mode starts one interval below the truncated multiple: min 1234 with
                ' interval 100 gives 12, then 1100. In this mode incx stays 0, so the loop exit
                ' tests below compare the raw line value.
                coor = Fix(xminfijo / pasox)
                xminrejilla = (coor - 1) * pasox
                coor2 = xminrejilla / pasox
                coor2 = Fix(coor2)
                xminrejilla = coor2 * pasox

                coor = Fix(yminfijo / incy)
                yminrejilla = (coor - 1) * incy
                coor2 = yminrejilla / incy
                coor2 = Fix(coor2)
                yminrejilla = coor2 * incy
            End If
        End If

        ' The rotation is offset by 1e-6 for the two loops and restored after them, so the net
        ' rotation is unchanged.
        angulogiroRad = angulogiroRad + 0.000001
        ' Vertical lines: each step adds the spacing first, so the first line drawn is one step
        ' past the start; in automatic mode lines continue until three spacings beyond the
        ' maximum.
        Do
            xminrejilla = xminrejilla + pasox
            If xminrejilla - 3 * incx >= xmaxfijo Then
                Exit Do
            End If


            ' The two world endpoints span the full fixed height; the pixel endpoints returned by
            ' rut_hallacoordenadasCorteMarco are the line drawn and the label anchor.
            conversion_coordenadas(xminrejilla, yminfijo, xminrejilla, ymaxfijo, cxxxmin, cyyymin, cxxxmax, cyyymax)
            rut_hallacoordenadasCorteMarco(cxxxmin, cyyymin, cxxxmax, cyyymax, cxx1, cyy1, cxx2, cyy2)
            pinta_recta3(g, cxx1, cyy1, cxx2, cyy2, 1, 1, colorrejilla, 255)
            texto = Format(xminrejilla, "0.000")
            If angulogir = 0 Then
                ' X labels are turned 270 degrees and padded with two spaces to clear the anchor
                ' point.
                nuevoDrawRotatedText(g, "Arial", 8, brocha, "  " + texto, cxx1, cyy1, angulogir + 270)
            End If

        Loop
        ' Horizontal lines follow the same stepping; the stop test uses incx, which matches incy
        ' in automatic mode.
        Do
            yminrejilla = yminrejilla + incy
            If yminrejilla - 3 * incx >= ymaxfijo Then
                Exit Do
            End If

            conversion_coordenadas(xminfijo, yminrejilla, xmaxfijo, yminrejilla, cxxxmin, cyyymin, cxxxmax, cyyymax)
            rut_hallacoordenadasCorteMarco(cxxxmin, cyyymin, cxxxmax, cyyymax, cxx1, cyy1, cxx2, cyy2)
            pinta_recta3(g, cxx1, cyy1, cxx2, cyy2, 1, 1, colorrejilla, 255)
            texto = Format(yminrejilla, "0.000")
            ' Y labels are skipped when the line's first pixel x is 0.
            If angulogir = 0 And cxx1 <> 0 Then
                nuevoDrawRotatedText(g, "Arial", 8, brocha, texto, cxx1, cyy1, angulogir)
            End If
        Loop
        angulogiroRad = angulogiroRad - 0.000001
        brocha.Dispose()
    End Sub
    ''' <summary>
    ''' Draws one background entity list (lines, circles and three kinds of text), visiting even
    ''' indices first and then odd ones. It sets dibujocompletado True only when both passes end;
    ''' during action 1009 it returns early with it False as soon as the mouse moves.
    ''' </summary>
    Private Sub dibuja_trazos_fondo(ByVal alist As ArrayList, ByVal visibilidadfondo As Integer, ByVal modocolor As Integer, _
                                    ByVal colortrazofijo As Double, ByVal vertexto As Boolean)
        Dim a As Integer
        Dim angulogir As Single
        Dim cxmin, cymin, cxmax, cymax, angulo, angrad, grosor, exterior As Double
        Dim texto As String
        Dim fx2, fy2, fx1, fy1, fz1, fz2 As Double
        Dim fnumcolor, fnumcolorVB As Double
        Dim fcapa As String
        ' Approximation of pi, used only to turn Mtexto angles into degrees.
        Dim ang As Double = 3.1415926535

        Dim ftipo, ftexto As String
        Dim r As New regisfondo
        Dim colortrazomom As New Color
        Dim colorfondomom As New Color
        Dim colorejesolocalmom As New Color
        Dim colorejesolocalmom3 As New Color
        texto = ""
        ' Two passes of step 2: with 5 entities, indices 0, 2, 4 and then 1, 3. An interrupted
        ' draw has then already spread a coarse sample over the whole list.
        Dim xxmin As Integer = 0
        Dim xxmax As Integer = 2
        dibujocompletado = False
        Dim frotacion As Double
        Dim T As Integer
        Dim colorleidoVB As Double
        Dim colorfondovisib As Color
        Dim brocha As SolidBrush

        Do
            For a = xxmin To alist.Count - 1 Step xxmax
                r = alist.Item(a)

                fx1 = r.fx1
                fy1 = r.fy1
                fz1 = r.fz1
                fx2 = r.fx2
                fy2 = r.fy2
                fz2 = r.fz2
                ftipo = r.ftipo
                ftexto = r.ftexto
                grosor = r.fgrosor
                fnumcolor = r.fnumcolor
                fnumcolorVB = r.fnumcolorVB
                fcapa = r.fcapa
                frotacion = r.frotacion

                ' White is the default when modocolor is neither 0 nor 1.
                colortrazomom = White
                If modocolor = 0 Then
                    colorleidoVB = fnumcolorVB
                    colortrazomom = Color.FromArgb(fnumcolorVB)

                End If
                If modocolor = 1 Then
                    colortrazomom = Color.FromArgb(colortrazofijo)
                    colorleidoVB = colortrazofijo
                End If
                ' A line colour equal to an opaque black background is switched to white, and
                ' opaque white to black, so it stays visible.
                If oProyecto.color_fondo = -16777216 And colorleidoVB = -16777216 Then
                    colortrazomom = White
                End If
                If oProyecto.color_fondo = -1 And colorleidoVB = -1 Then
                    colortrazomom = Black
                End If

                colorfondomom = colortrazomom
                colorejesolocalmom3 = colortrazomom

                If colorejesolocalmom = colorejesolocalmom3 And colorejesolocalmom = White Then
                    colorejesolocalmom3 = Black
                End If
                If colorejesolocalmom = colorejesolocalmom3 And colorejesolocalmom = Black Then
                    colorejesolocalmom3 = White
                End If

                ' Visibility is the alpha value, so it must be within 0..255; this brush is used
                ' only for text.
                colorfondovisib = Color.FromArgb(visibilidadfondo, colorejesolocalmom3)
                brocha = New SolidBrush(colorfondovisib)

                If ftipo = "recta" Then
                    conversion_coordenadas(fx1, fy1, fx2, fy2, cxmin, cymin, cxmax, cymax)

                    ' Line width in pixels from the stored thickness: below 26 gives 1, 26 to 99
                    ' gives 2, 100 or more gives 4.
                    If grosor < 26 Then
                        T = 1
                    End If
                    If grosor >= 26 And grosor < 100 Then
                        T = 2
                    End If
                    If grosor >= 100 Then
                        T = 4
                    End If
                    pinta_recta3(g, cxmin, cymin, cxmax, cymax, 1, T, colorfondomom, visibilidadfondo)

                End If
                If ftipo = "circulo" Then
                    ' For circles fx2 holds the radius, turned into pixels by the current scale.
                    exterior = fx2 * escala
                    conversion_coordenadas(fx1, fy1, fx2, fy2, cxmin, cymin, cxmax, cymax)
                    ' Circle outlines are 1 pixel below thickness 26, otherwise 2.
                    If grosor < 26 Then
                        T = 1
                    Else
                        T = 2
                    End If

                    pinta_circulo3(g, cxmin, cymin, exterior, 1, T, colorfondomom, visibilidadfondo)

                End If
                If vertexto = True And ftipo = "texto" Then
                    conversion_coordenadas(fx1, fy1, fx2, fy2, cxmin, cymin, cxmax, cymax)
                    angulogir = frotacion
                    imagen_angul(angulogir, angulo)

                    ' Text is drawn only when its anchor lies strictly inside the panel.
                    If cxmin > 0 And cxmin < Form1.ventaplan.Width And (cymin > 0 And cymin < Form1.ventaplan.Height) Then
                        Dim fvertex As Single
                        ' The entity's own angle is offset by the negated view rotation and
                        ' wrapped once above 360.
                        fvertex = -(angulogiroRad * 180 / PI)
                        If fvertex >= 360 Then
                            fvertex -= 360
                        End If
                        angulo += fvertex
                        If angulo > 360 Then
                            angulo -= 360
                        End If

                        nuevoDrawRotatedText(g, "Arial", 8, brocha, ftexto, cxmin, cymin, angulo)
                    End If
                End If
                If vertexto = True And ftipo = "Mtexto" Then
                    ' Mtexto angle comes from the direction vector (fx2, fy2), converted from
                    ' radians to degrees.
                    halla_ang_rad(0, 0, fx2, fy2, angrad)
                    angulogir = angrad * 360 / (2 * ang)
                    imagen_angul(angulogir, angulo)
                    conversion_coordenadas(fx1, fy1, fx2, fy2, cxmin, cymin, cxmax, cymax)

                    If cxmin > 0 And cxmin < Form1.ventaplan.Width And (cymin > 0 And cymin < Form1.ventaplan.Height) Then
                        Dim fvertex As Single
                        fvertex = -(angulogiroRad * 180 / PI)
                        If fvertex >= 360 Then
                            fvertex -= 360
                        End If
                        angulo += fvertex
                        If angulo > 360 Then
                            angulo -= 360
                        End If

                        nuevoDrawRotatedText(g, "Arial", 8, brocha, ftexto, cxmin, cymin, angulo)
                    End If
                End If
                If vertexto = True And ftipo = "texto_cota" Then
                    conversion_coordenadas(fx1, fy1, fx2, fy2, cxmin, cymin, cxmax, cymax)
                    ' Dimension texts are drawn with a "_ " prefix.
                    ftexto = "_ " + ftexto
                    angulogir = frotacion
                    imagen_angul(angulogir, angulo)
                    If cxmin > 0 And cxmin < Form1.ventaplan.Width And cymin > 0 And cymin < Form1.ventaplan.Height Then
                        Dim fvertex As Single
                        fvertex = -(angulogiroRad * 180 / PI)
                        If fvertex >= 360 Then
                            fvertex -= 360
                        End If
                        angulo += fvertex
                        If angulo > 360 Then
                            angulo -= 360
                        End If

                        nuevoDrawRotatedText(g, "Arial", 8, brocha, ftexto, cxmin, cymin, angulo)
                    End If

                End If

                ' A brush is created and disposed for every entity, whatever its type.
                brocha.Dispose()

                ' During action 1009 the screen mouse position is checked after each entity; any
                ' change from the stored position stops the draw and leaves dibujocompletado False
                ' for the caller to test.
                If accion = 1009 Then
                    Dim cxmom, cymom As Single
                    cxmom = Control.MousePosition.X
                    cymom = Control.MousePosition.Y
                    If cxmom <> coorXant Or cymom <> coorYant Then
                        dibujocompletado = False
                        Exit Sub
                    End If
                End If
            Next
            ' The loop ends after the odd-index pass, when xxmin reaches 1.
            If xxmin + 1 >= xxmax Then Exit Do
            xxmin = xxmin + 1
        Loop
        dibujocompletado = True
    End Sub

End Module
