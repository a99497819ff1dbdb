' Draws the live plan view of up to three GPS receivers and the outline held in oCajon.
' dibujar_GPS1_GPS2_GPS3_Cajon reads each connected receiver's UTM position and heading, plus the
' outline's reference points. It converts them to window pixels through conversion_coordenadas,
' stores the results and drawing styles on the cMoviles object, and hands off to its
' dibujar_Moviles. It shares module-level view state (xmin to ymax, escala, increx, increy, zoom,
' xxxx2, yyyy2), and any background redraw through dibuja_fondo happens before positions are
' converted. conversion_pixel_coordenada maps a rotated pixel back to map coordinates, and the
' rut_ helpers find where a pixel line crosses the ventaplan frame.
Partial Module Modul_graficos


    'subrutinas graficos
    Public Sub dibujar_GPS1_GPS2_GPS3_Cajon(ByRef oMov As cMoviles, ByRef oEquip As cEquipo, ByRef oEquip2 As cEquipo, ByRef oEquip3 As cEquipo, ByRef oProyec As cProyecto, ByRef oCaj As cCajon)

        ' Fills oMov with pixel positions, heading tips and styles for each connected receiver and
        ' for the oCajon outline, optionally recentres the view on a chosen point, then draws
        ' through oMov.dibujar_Moviles; dibufin stays False for the whole run and turns True only
        ' after drawing returns.
        Dim radio As Integer
        Dim rumbo, xextremo1Rum, yextremo1Rum, xextremo2Rum, yextremo2Rum As Double
        Dim longitud As Integer
        Dim xGPS1, yGPS1, rumboGPS1 As Double
        Dim xGPS2, yGPS2, rumboGPS2 As Double
        Dim xGPS3, yGPS3, rumboGPS3 As Double
        Dim color_GPS1 As Double
        Dim color_GPS2 As Double
        Dim color_GPS3 As Double
        Dim xcentrosupcajon As Double
        Dim ycentrosupcajon As Double

        Dim PI As Double = 3.1415926535

        xGPS1 = oEquip.UTM_Este
        yGPS1 = oEquip.UTM_Norte
        rumboGPS1 = oEquip.Rumbo_NorteV
        color_GPS1 = oProyec.color_GPS1

        xGPS2 = oEquip2.UTM_Este
        yGPS2 = oEquip2.UTM_Norte
        rumboGPS2 = oEquip2.Rumbo_NorteV
        color_GPS2 = oProyec.color_GPS2

        xGPS3 = oEquip3.UTM_Este
        yGPS3 = oEquip3.UTM_Norte
        rumboGPS3 = oEquip3.Rumbo_NorteV
        color_GPS3 = oProyec.color_GPS3

        Dim xDestinoVeces As Double = oCajon.ListaPuntos(9).X_utm
        Dim yDestinoVeces As Double = oCajon.ListaPuntos(9).y_utm
        Dim xinicioutm, yinicioutm, xfinalutm, yfinalutm As Double

        dibufin = False

        ' All three connection flags are cleared first, and each is set True again below only when
        ' its receiver reports "Conectado", so a receiver that has dropped out is left flagged
        ' False.
        oMov.GPS1conectado = False
        oMov.GPS2conectado = False
        oMov.GPS3conectado = False
        ' All four view bounds at zero is read as nothing drawn yet, so the full background
        ' ("tot") is drawn before any conversion.
        If xmin = 0 And xmax = 0 And ymin = 0 And ymax = 0 Then
            'dibujo de inicio
            dibuja_fondo(oMov, oEquip, oEquip2, oEquip3, True, "tot")
        End If

        Dim x0 As Double
        Dim y0 As Double
        Dim xutmActual As Double
        Dim yutmActual As Double

        ' Recentring only runs while it is switched on and the first receiver is connected;
        ' posicionCentrado 1 to 4 picks ListaPuntos 1 to 4 and 5 picks point 9, while any other
        ' value leaves the target at (0, 0).
        If centradoGPSactivo = True And oEquip.EstadoConnexion = "Conectado" Then

            If posicionCentrado = 1 Then
                xutmActual = oCajon.ListaPuntos(1).x_utm
                yutmActual = oCajon.ListaPuntos(1).y_utm
            End If
            If posicionCentrado = 2 Then
                xutmActual = oCajon.ListaPuntos(2).x_utm
                yutmActual = oCajon.ListaPuntos(2).y_utm
            End If
            If posicionCentrado = 3 Then
                xutmActual = oCajon.ListaPuntos(3).x_utm
                yutmActual = oCajon.ListaPuntos(3).y_utm
            End If
            If posicionCentrado = 4 Then
                xutmActual = oCajon.ListaPuntos(4).x_utm
                yutmActual = oCajon.ListaPuntos(4).y_utm
            End If
            If posicionCentrado = 5 Then
                xutmActual = oCajon.ListaPuntos(9).x_utm 'centro del cajón
                yutmActual = oCajon.ListaPuntos(9).y_utm
            End If

            conversion_coordenadas(xutmActual, yutmActual, x0, y0)

            ' For any orientation option other than 1 the view moves only when the target's pixel
            ' leaves ventaplan; the new offsets are the target's distance from the midpoint of the
            ' fixed extents, zoom resets to 4 and the whole background is redrawn.
            If oProyecto.orientacion_opcion <> 1 Then
                If x0 < 0 Or x0 > Form1.ventaplan.Width Or y0 < 0 Or y0 > Form1.ventaplan.Height Then
                    xxxx2 = -1 * (((xmaxfijo + xminfijo) / 2) - xutmActual)
                    yyyy2 = -1 * (((ymaxfijo + yminfijo) / 2) - yutmActual)
                    zoom = 4
                    dibuja_fondo(oMov, oEquip, oEquip2, oEquip3, True, "tot")
                End If
            Else
                ' Orientation option 1 keeps the target pinned at the pixel of the fixed-extent
                ' midpoint, and a drift of more than 3 pixels on either axis recentres. With the
                ' midpoint at pixel (400, 300), a target at (402, 300) stays put, while one at
                ' (404, 300) gives 400 < 401 and triggers the redraw.
                Dim xcorrect As Double = (xmaxfijo + xminfijo) / 2
                Dim ycorrect As Double = (ymaxfijo + yminfijo) / 2
                Dim xcorrecpixel As Double
                Dim ycorrectpixel As Double
                Const tolerance As Double = 3.0

                conversion_coordenadas(xcorrect, ycorrect, xcorrecpixel, ycorrectpixel)
                If x0 + tolerance < xcorrecpixel Or xcorrecpixel < x0 - tolerance Or y0 + tolerance < ycorrectpixel Or ycorrectpixel < y0 - tolerance Then

                    xxxx2 = -1 * (xcorrect - xutmActual)
                    yyyy2 = -1 * (ycorrect - yutmActual)
                    zoom = 4
                    dibuja_fondo(oMov, oEquip, oEquip2, oEquip3, True, "tot")
                End If
            End If
        End If

        ' Styles are reset on every call: radioGPS 4, single-width crosses, 2-pixel heading lines
        ' and a lime-green outline drawn thicker above (3) than below (1).
        oMov.radioGPS = 4
        oMov.tipolineaGPS = 1
        oMov.grosorGPS = 1

        oMov.tipolineacruz = 1
        oMov.grosorCruz = 1

        ' longitud is added to pixel coordinates, so heading lines keep the same on-screen length
        ' at every zoom.
        longitud = 16 'longitud lineas de rumbo

        oMov.tipolineadireccionGPS = 1
        oMov.grosorlineaGPS = 2

        ' The project keeps each colour as a number; CInt and Color.FromArgb turn it back into a
        ' Color, with alpha taken from the stored value.
        oMov.colorGPS1 = Color.FromArgb(CInt(oProyecto.color_GPS1))
        oMov.colorGPS2 = Color.FromArgb(CInt(oProyecto.color_GPS2))
        oMov.colorGPS3 = Color.FromArgb(CInt(oProyecto.color_GPS3))


        oMov.tipolineaCajon = 1
        oMov.grosorCajon = 3
        oMov.grosorCajoninf = 1

        oMov.colorCajon = Color.LimeGreen
        oMov.radiocentrocajon = 3
        If oEquip.EstadoConnexion = "Conectado" Then


            xinicioutm = oEquip.UTM_Este
            yinicioutm = oEquip.UTM_Norte
            ' The two-point overload converts the receiver position into extremo1; the second
            ' point it returns is overwritten on the next two lines, so xfinalutm and yfinalutm do
            ' not matter here.
            conversion_coordenadas(xinicioutm, yinicioutm, xfinalutm, yfinalutm, oMov.xextremo1GPS1, oMov.yextremo1GPS1, oMov.xextremo2GPS1, oMov.yextremo2GPS1)
            ' The tip lies 16 pixels from the receiver along the heading in degrees
            ' (0.0174532925199 is pi/180), with y negated because screen rows grow downward.
            ' Heading 0 puts the tip at (x, y - 16), straight up, and heading 90 puts it at (x +
            ' 16, y).
            oMov.xextremo2GPS1 = longitud * Math.Sin(rumboGPS1 * 0.0174532925199) + oMov.xextremo1GPS1
            oMov.yextremo2GPS1 = -1 * (longitud * Math.Cos(rumboGPS1 * 0.0174532925199)) + oMov.yextremo1GPS1
            oMov.GPS1conectado = True
            oMov.GPS1estado = oEquip.Estado
        Else
            oMov.GPS1conectado = False
        End If

        ' The second and third receivers repeat the first receiver's steps with their own fields.
        If oEquip2.EstadoConnexion = "Conectado" Then


            xinicioutm = oEquip2.UTM_Este
            yinicioutm = oEquip2.UTM_Norte
            conversion_coordenadas(xinicioutm, yinicioutm, xfinalutm, yfinalutm, oMov.xextremo1GPS2, oMov.yextremo1GPS2, oMov.xextremo2GPS2, oMov.yextremo2GPS2)
            oMov.xextremo2GPS2 = longitud * Math.Sin(rumboGPS2 * 0.0174532925199) + oMov.xextremo1GPS2
            oMov.yextremo2GPS2 = -1 * (longitud * Math.Cos(rumboGPS2 * 0.0174532925199)) + oMov.yextremo1GPS2
            oMov.GPS2conectado = True
            oMov.GPS2estado = oEquip2.Estado
        Else
            oMov.GPS2conectado = False
        End If

        If oEquip3.EstadoConnexion = "Conectado" Then


            xinicioutm = oEquip3.UTM_Este
            yinicioutm = oEquip3.UTM_Norte
            conversion_coordenadas(xinicioutm, yinicioutm, xfinalutm, yfinalutm, oMov.xextremo1GPS3, oMov.yextremo1GPS3, oMov.xextremo2GPS3, oMov.yextremo2GPS3)
            oMov.xextremo2GPS3 = longitud * Math.Sin(rumboGPS3 * 0.0174532925199) + oMov.xextremo1GPS3
            oMov.yextremo2GPS3 = -1 * (longitud * Math.Cos(rumboGPS3 * 0.0174532925199)) + oMov.yextremo1GPS3

            oMov.GPS3conectado = True
            oMov.GPS3estado = oEquip3.Estado
        Else
            oMov.GPS3conectado = False
        End If

        Dim xcoor1pixel As Double
        Dim ycoor1pixel As Double
        Dim xcoor2pixel As Double
        Dim ycoor2pixel As Double

        xinicioutm = oCajon.ListaPuntos(9).x_utm
        yinicioutm = oCajon.ListaPuntos(9).y_utm

        xfinalutm = xinicioutm
        yfinalutm = yinicioutm

        ' Point 9 goes through the single-point overload into the centre marker position.
        conversion_coordenadas(xinicioutm, yinicioutm, oMov.xcentrosupcajon, oMov.ycentrosupcajon)

        ' ListaPuntos is read at indices 1 to 9. Pairs 1-2 and 3-4 become the upper segments A-B
        ' and C-D, and pairs 5-6 and 7-8 become the lower ones, so the list must hold entries at
        ' all those indices.
        xinicioutm = oCajon.ListaPuntos(1).x_utm
        yinicioutm = oCajon.ListaPuntos(1).y_utm

        xfinalutm = oCajon.ListaPuntos(2).x_utm
        yfinalutm = oCajon.ListaPuntos(2).y_utm

        conversion_coordenadas(xinicioutm, yinicioutm, xfinalutm, yfinalutm, oMov.xextremoAsupcajon, oMov.yextremoAsupcajon, oMov.xextremoBsupcajon, oMov.yextremoBsupcajon)

        xinicioutm = oCajon.ListaPuntos(3).x_utm
        yinicioutm = oCajon.ListaPuntos(3).y_utm

        xfinalutm = oCajon.ListaPuntos(4).x_utm
        yfinalutm = oCajon.ListaPuntos(4).y_utm

        conversion_coordenadas(xinicioutm, yinicioutm, xfinalutm, yfinalutm, oMov.xextremoCsupcajon, oMov.yextremoCsupcajon, oMov.xextremoDsupcajon, oMov.yextremoDsupcajon)

        xinicioutm = oCajon.ListaPuntos(5).x_utm
        yinicioutm = oCajon.ListaPuntos(5).y_utm

        xfinalutm = oCajon.ListaPuntos(6).x_utm
        yfinalutm = oCajon.ListaPuntos(6).y_utm

        conversion_coordenadas(xinicioutm, yinicioutm, xfinalutm, yfinalutm, oMov.xextremoAinfcajon, oMov.yextremoAinfcajon, oMov.xextremoBinfcajon, oMov.yextremoBinfcajon)

        xinicioutm = oCajon.ListaPuntos(7).x_utm
        yinicioutm = oCajon.ListaPuntos(7).y_utm

        xfinalutm = oCajon.ListaPuntos(8).x_utm
        yfinalutm = oCajon.ListaPuntos(8).y_utm

        conversion_coordenadas(xinicioutm, yinicioutm, xfinalutm, yfinalutm, oMov.xextremoCinfcajon, oMov.yextremoCinfcajon, oMov.xextremoDinfcajon, oMov.yextremoDinfcajon)

        ' The loop counts over oMov's control list but reads oCajon's at the same index i,
        ' starting from 1, so both lists must line up entry for entry; inactive points keep
        ' whatever pixel position and radius they held before.
        If Not oMov.ListaPuntosControl.Count = 0 Then

            For i = 1 To oMov.ListaPuntosControl.Count
                If oCajon.ListaPuntosControl(i).activado = True Then
                    xinicioutm = oCajon.ListaPuntosControl(i).x_utm
                    yinicioutm = oCajon.ListaPuntosControl(i).y_utm
                    conversion_coordenadas(xinicioutm, yinicioutm, oMov.ListaPuntosControl(i).coordx, oMov.ListaPuntosControl(i).coordy)

                    ' Multiplying by escala is the inverse of the division in
                    ' conversion_pixel_coordenada, turning a map radius into pixels; radius 2.5 at
                    ' escala 4 gives 10.
                    oMov.ListaPuntosControl(i).radio = oCajon.ListaPuntosControl(i).radio * escala

                End If
            Next i
        End If

        oMov.GPSactivo = True
        oMov.dibujar_Moviles()
        dibufin = True
    End Sub
    ''' <summary>
    ''' This rotates the pixel by angulo, in radians, around the given mid pixel, then inverts the
    ''' map transform. The result goes to Xcoor and Ycoor. For example, escala 2, increx
    ''' 10 and xmin 500 turn bx 110 into (110 - 10) / 2 + 500 = 550.
    ''' </summary>
    Public Sub conversion_pixel_coordenada(ByVal Xpixel As Integer, ByVal Ypixel As Integer, ByVal Xmediopixel As Integer, ByVal Ymediopixel As Integer, ByVal angulo As Single, ByRef Xcoor As Double, ByRef Ycoor As Double)

        Dim bx As Single
        Dim by As Single
        Dim x As Double
        Dim y As Double
        Dim c, d As Double

        ' The pixel is expressed relative to the mid pixel so the rotation turns it around that
        ' point rather than the window corner.
        c = Xpixel - Xmediopixel
        d = Ypixel - Ymediopixel

        ' Standard 2-D rotation by angulo radians; bx and by are Single, so the rotated pixel
        ' carries single precision into the result.
        bx = (c * Math.Cos(angulo)) - (d * Math.Sin(angulo))
        by = (c * Math.Sin(angulo)) + (d * Math.Cos(angulo))

        bx = bx + Xmediopixel
        by = by + Ymediopixel

        Xcoor = ((bx - increx) / escala) + xmin
        ' Pixel rows count down from the top while map y grows upward, so the row is flipped
        ' against alturaventana, with a further 3-pixel offset, before increy and escala are
        ' removed. With alturaventana 500, by 97, increy 0, escala 2 and ymin 1000, Ycoor is (500
        ' - 97 - 3) / 2 + 1000 = 1200.
        Ycoor = (((alturaventana - by - 3) - increy) / escala) + ymin


    End Sub
    ''' <summary>
    ''' Finds where the infinite line through two pixel points crosses the ventaplan border and
    ''' returns up to two crossings. Each side and the line are put into y = m x + n form, and a
    ''' side's crossing is kept only if it lies on that side within the frame. Missing crossings
    ''' come back as 0, and identical end points leave the outputs unchanged.
    ''' </summary>
    Private Sub rut_hallacoordenadasCorteMarco(ByVal xextremo1 As Double, ByVal yextremo1 As Double, _
ByVal xextremo2 As Double, ByVal yextremo2 As Double, ByRef xcorte1 As Double, ByRef ycorte1 As Double, _
ByRef xcorte2 As Double, ByRef ycorte2 As Double)

        Dim m1, n1, m2, n2, ma, mb, mc, md, na, nb, nc, nd, xcorte, ycorte As Double
        Dim tolerancia As Single
        Dim intptosenmarco As Integer
        Dim x1, y1, x2, y2 As Double
        Dim numregistros, bb, aa As Integer
        ' Indexed from 1 on both axes: rows 1 and 2 hold crossings, column 1 holds x and column 2
        ' holds y.
        Dim matrizcortes(3, 2) As Double
        Dim altura As Integer
        Dim ancho As Integer

        intptosenmarco = 0
        ' Crossings are rounded to 2 decimals and compared with a 0.001 slack because the
        ' near-vertical sides only approximate x = 0 and x = width.
        tolerancia = 0.001

        If xextremo1 = xextremo2 And yextremo1 = yextremo2 Then
            Exit Sub
        End If

        altura = Form1.ventaplan.Height
        ancho = Form1.ventaplan.Width

        'ecuación recta izquierda
        'primer punto
        x1 = 0
        y1 = 0
        'segundo punto
        x2 = 0
        y2 = altura

        ' For the vertical left side (0, 0)-(0, altura), rut_ecuacionRecta yields m = -altura /
        ' 0.0000001 and n = 0, a line that meets others only very close to x = 0.
        rut_ecuacionRecta(x1, y1, x2, y2, m1, n1)
        ma = m1
        na = n1

        'ecuación recta abajo
        'primer punto
        x1 = 0
        y1 = altura
        'segundo punto
        x2 = ancho
        y2 = altura

        rut_ecuacionRecta(x1, y1, x2, y2, m1, n1)
        mb = m1
        nb = n1

        'ecuación recta derecha
        'primer punto
        x1 = ancho
        y1 = altura
        'segundo punto
        x2 = ancho
        y2 = 0

        rut_ecuacionRecta(x1, y1, x2, y2, m1, n1)
        mc = m1
        nc = n1

        'ecuación recta arriba
        'primer punto
        x1 = ancho
        y1 = 0
        'segundo punto
        x2 = 0
        y2 = 0

        rut_ecuacionRecta(x1, y1, x2, y2, m1, n1)
        md = m1
        nd = n1

        'ecuación recta enlace extremos
        'primer punto
        x1 = xextremo1
        y1 = yextremo1
        'segundo punto
        x2 = xextremo2
        y2 = yextremo2

        rut_ecuacionRecta(x1, y1, x2, y2, m2, n2)


        'buscar corte con recta izquierda
        rut_ecuacionCorteRectas(m2, n2, ma, na, xcorte, ycorte)

        'si está dentro marco
        If 0 <= Math.Round(xcorte, 2) + tolerancia And Math.Round(xcorte, 2) - tolerancia <= 0 And _
            0 <= Math.Round(ycorte, 2) + tolerancia And Math.Round(ycorte, 2) <= Form1.ventaplan.Height Then

            rut_añadirCorte(matrizcortes, intptosenmarco, xcorte, ycorte, tolerancia)

        End If

        'buscar corte con recta abajo

        rut_ecuacionCorteRectas(m2, n2, mb, nb, xcorte, ycorte)

        'si está dentro marco
        If 0 <= Math.Round(xcorte, 2) + tolerancia And Math.Round(xcorte, 2) <= Form1.ventaplan.Width And _
            Form1.ventaplan.Height <= Math.Round(ycorte, 2) And Math.Round(ycorte, 2) <= Form1.ventaplan.Height Then

            ' The bottom and right tests compare with Height or Width without slack, so a crossing
            ' is kept there only when it rounds exactly onto that side.
            rut_añadirCorte(matrizcortes, intptosenmarco, xcorte, ycorte, tolerancia)

        End If

        'buscar corte con recta derecha

        rut_ecuacionCorteRectas(m2, n2, mc, nc, xcorte, ycorte)

        'si está dentro marco
        If Form1.ventaplan.Width <= Math.Round(xcorte, 2) And Math.Round(xcorte, 2) <= Form1.ventaplan.Width And _
            0 <= Math.Round(ycorte, 2) And Math.Round(ycorte, 2) <= Form1.ventaplan.Height Then

            rut_añadirCorte(matrizcortes, intptosenmarco, xcorte, ycorte, tolerancia)

        End If


        'buscar corte con recta arriba

        rut_ecuacionCorteRectas(m2, n2, md, nd, xcorte, ycorte)

        'si está dentro marco
        If 0 <= Math.Round(xcorte, 2) + tolerancia And Math.Round(xcorte, 2) <= Form1.ventaplan.Width And _
            0 <= Math.Round(ycorte, 2) + tolerancia And Math.Round(ycorte, 2) - tolerancia <= 0 Then

            rut_añadirCorte(matrizcortes, intptosenmarco, xcorte, ycorte, tolerancia)

        End If


        ' Row 1 is the first kept crossing in the order left, bottom, right, top, and row 2 is the
        ' second.
        xcorte1 = matrizcortes(1, 1)
        ycorte1 = matrizcortes(1, 2)


        xcorte2 = matrizcortes(2, 1)
        ycorte2 = matrizcortes(2, 2)


    End Sub
    ''' <summary>
    ''' Arrays are reference types, so rows written here reach the caller even though matrizcortes
    ''' is passed ByVal. A third crossing is ignored, and a second one within tolerancia of the
    ''' first on both axes counts as the same corner hit.
    ''' </summary>
    Private Sub rut_añadirCorte(ByVal matrizcortes(,) As Double, ByRef intptosenmarco As Integer, _
        ByVal xcorte As Double, ByVal ycorte As Double, ByVal tolerancia As Double)

        If intptosenmarco >= 2 Then Exit Sub
        If intptosenmarco = 1 AndAlso Math.Abs(xcorte - matrizcortes(1, 1)) <= tolerancia AndAlso _
            Math.Abs(ycorte - matrizcortes(1, 2)) <= tolerancia Then Exit Sub

        intptosenmarco = intptosenmarco + 1
        matrizcortes(intptosenmarco, 1) = xcorte
        matrizcortes(intptosenmarco, 2) = ycorte

    End Sub
    ''' <summary>
    ''' Gives slope m and intercept n of the line through two points. For (2, 3) and (4, 7): m = (3
    ''' - 7) / (2 - 4) = 2 and n = (2 * 7 - 4 * 3) / (2 - 4) = -1, so y = 2x - 1.
    ''' </summary>
    Private Sub rut_ecuacionRecta(ByVal x1 As Double, ByVal y1 As Double, _
    ByVal x2 As Double, ByVal y2 As Double, _
    ByRef m As Double, ByRef n As Double)

        If x1 <> x2 Then
            m = (y1 - y2) / (x1 - x2)
            n = ((x1 * y2) - (x2 * y1)) / (x1 - x2)
        Else
            'recta perpendicular
            m = (y1 - y2) / 0.0000001
            n = ((x1 * y2) - (x2 * y1)) / 0.0000001
        End If


    End Sub


    ''' <summary>
    ''' Intersects y = mA x + nA with y = mB x + nB by equating them. For y = 2x - 1 and y = -x + 5:
    ''' xcorte = (-1 - 5) / (-1 - 2) = 2, and ycorte = -1 + 2 * 2 = 3.
    ''' </summary>
    Private Sub rut_ecuacionCorteRectas(ByVal mA As Double, ByVal nA As Double, _
        ByVal mB As Double, ByVal nB As Double, ByRef xcorte As Double, _
        ByRef ycorte As Double)

        If mA <> mB Then
            xcorte = (nA - nB) / (mB - mA)
        Else
            'recta paralela
            xcorte = (nA - nB) / 0.0000001
        End If

        ' The caller passes its crossing line as A and the border side as B, so ycorte is read off
        ' the crossing line.
        ycorte = nA + (mA * xcorte)

    End Sub
End Module
