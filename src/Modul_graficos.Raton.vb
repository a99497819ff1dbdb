' Reacts to mouse movement over the plan view according to the module-level mode values accionmom
' and accion, redrawing the overlays held by a cMoviles object. At most one branch runs per call
' because the tested mode values differ: a zoom rectangle, a capture-only pass, a distance
' measurement, or idle hovering. Each branch writes the overlay's position, size, colour and line
' settings into oMov, sets its active flag and then calls dibujar_Moviles to paint it. Capture
' asks rut_buscarextremo_puntos_trazofondo for a nearby point and converts it with
' conversion_coordenadas, and the zoom and measurement modes rely on cxx2mom/cyy2mom already
' holding the first point.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Data.OleDb
Imports System.Math
Imports System.Drawing.Drawing2D

Partial Module Modul_graficos

    ''' <summary>
    ''' oMov is passed ByRef, but only its members are written here and the reference itself is
    ''' never reassigned.
    ''' </summary>
    Public Sub rutinas_movimiento_mouse(ByRef oMov As cMoviles)
        Dim dx As Double
        Dim dy As Double
        Dim angulocentesimal As Double
        Dim angulocentesimaltotal As Double
        Dim DISTANCIATOTAL As Double
        Dim cxx2 As Double
        Dim cyy2 As Double
        Dim vista As Integer
        Dim pto_buscado2 As String = ""
        Dim cx1 As Single
        Dim cy1 As Single
        ' cx2/cy2 receive the found point in the same units as coordenadax/coordenaday, while
        ' cx1/cy1 receive its converted position, which is used to place markers and labels.
        Dim cx2 As Double
        Dim cy2 As Double
        Dim cx2zoom As Single
        Dim cy2zoom As Single
        Dim existe_punto As Boolean = False
        Dim pi As Double = 3.1415926535
        'dibujo cuadro zoom
        If accionmom = 2010 Then
            ' The current cursor position is the second corner of the rectangle, and the anchor
            ' cxx2mom/cyy2mom stored earlier is the first.
            cxx2 = coordenadax
            cyy2 = coordenaday
            ' Both corners are converted in one call into the coordinates the overlay is drawn in.
            conversion_coordenadas(cxx2mom, cyy2mom, cxx2, cyy2, cx1, cy1, cx2zoom, cy2zoom)
            'inicializo valores extremos del cuadro
            If cx2zoom < cx1 Then
                Dim cxt As Single
                cxt = cx2zoom
                cx2zoom = cx1
                cx1 = cxt
            End If
            If cy2zoom < cy1 Then
                Dim cyt As Single
                cyt = cy2zoom
                cy2zoom = cy1
                cy1 = cyt
            End If
            dy = cy2zoom - cy1
            dx = cx2zoom - cx1
            oMov.xextremo1cuadrozoom = cx1
            oMov.yextremo1cuadrozoom = cy1
            oMov.anchuracuadrozoom = dx
            oMov.alturacuadrozoom = dy
            oMov.colorcuadrozoom = Drawing.Color.Blue
            oMov.tipolineacuadrozoom = 1
            oMov.grosorcuadrozoom = 2
            ' The active flag must be set before dibujar_Moviles for the rectangle to appear on
            ' this repaint.
            oMov.cuadrozoomactivo = True
            oMov.dibujar_Moviles()
        End If
        ' Capture only: shows a marker on the point under the cursor, with no rectangle or
        ' measuring line.
        If accionmom = 1012 Then
            Dim penloriginal As New Pen(Color.Orange, 1)
            Dim penlrojo As New Pen(Color.Red, 1)
            cxx2 = coordenadax
            cyy2 = coordenaday
            If oMov.capturar Then
                ' The search starts from the raw cursor coordinates; when a point is found,
                ' cx2/cy2 hold its exact position and pto_buscado2 names the set it belongs to.
                rut_buscarextremo_puntos_trazofondo(coordenadax, coordenaday, cx2, cy2, pto_buscado2, vista, existe_punto)
                If existe_punto = True Then
                    conversion_coordenadas(cx2, cy2, cx1, cy1)
                    ' Imported and GPS points get a red circle of radius 6, and the square is
                    ' switched off so only one marker shows.
                    If pto_buscado2 = "puntosImport" Or pto_buscado2 = "puntosGPS" Then
                        oMov.cuadrocapturaactivo = False
                        oMov.xextremo1circulocaptura = cx1
                        oMov.yextremo1circulocaptura = cy1
                        oMov.radiocirculocaptura = 6
                        oMov.colorcirculocaptura = Drawing.Color.Red
                        oMov.tipolineacirculocaptura = 1
                        oMov.grosorcirculocaptura = 2
                        oMov.circulocapturaactivo = True
                        oMov.dibujar_Moviles()
                    End If
                    ' Points whose set name starts with "fondo" get a 12 by 12 square centred on
                    ' the point, hence the offset of 6 on each axis.
                    If Mid(pto_buscado2, 1, 5) = "fondo" Then
                        oMov.circulocapturaactivo = False
                        oMov.xextremo1cuadrocaptura = cx1 - 6
                        oMov.yextremo1cuadrocaptura = cy1 - 6
                        oMov.anchuracuadrocaptura = 12
                        oMov.alturacuadrocaptura = 12
                        oMov.colorcuadrocaptura = Drawing.Color.Red
                        oMov.tipolineacuadrocaptura = 1
                        oMov.grosorcuadrocaptura = 2
                        oMov.cuadrocapturaactivo = True
                        oMov.dibujar_Moviles()
                    End If
                    cxx2 = cx2
                    cyy2 = cy2
                Else
                    ' With nothing in range both markers are cleared so an earlier marker does not
                    ' stay on screen.
                    oMov.circulocapturaactivo = False
                    oMov.cuadrocapturaactivo = False
                    oMov.dibujar_Moviles()
                End If
            End If
            penloriginal.Dispose()
            penlrojo.Dispose()
        End If
        ' Measurement: the line runs from the anchor cxx2mom/cyy2mom to the cursor, or to the
        ' found point when capture finds one.
        If accionmom = 2012 Then
            Dim penloriginal As New Pen(Color.Orange, 1)
            Dim penlrojo As New Pen(Color.Red, 1)
            cxx2 = coordenadax
            cyy2 = coordenaday
            If oMov.capturar Then
                rut_buscarextremo_puntos_trazofondo(coordenadax, coordenaday, cx2, cy2, pto_buscado2, vista, existe_punto)
                If existe_punto = True Then
                    conversion_coordenadas(cx2, cy2, cx1, cy1)
                    If pto_buscado2 = "puntosImport" Or pto_buscado2 = "puntosGPS" Then
                        oMov.cuadrocapturaactivo = False
                        oMov.xextremo1circulocaptura = cx1
                        oMov.yextremo1circulocaptura = cy1
                        oMov.radiocirculocaptura = 6
                        oMov.colorcirculocaptura = Drawing.Color.Red
                        oMov.tipolineacirculocaptura = 1
                        oMov.grosorcirculocaptura = 2
                        oMov.circulocapturaactivo = True
                        oMov.dibujar_Moviles()
                    End If
                    If Mid(pto_buscado2, 1, 5) = "fondo" Then
                        oMov.circulocapturaactivo = False
                        oMov.xextremo1cuadrocaptura = cx1 - 6
                        oMov.yextremo1cuadrocaptura = cy1 - 6
                        oMov.anchuracuadrocaptura = 12
                        oMov.alturacuadrocaptura = 12
                        oMov.colorcuadrocaptura = Drawing.Color.Red
                        oMov.tipolineacuadrocaptura = 1
                        oMov.grosorcuadrocaptura = 2
                        oMov.cuadrocapturaactivo = True
                        oMov.dibujar_Moviles()
                    End If
                    ' Replacing the cursor position with the found point makes every measured
                    ' value refer to that exact point.
                    cxx2 = cx2
                    cyy2 = cy2
                Else
                    oMov.circulocapturaactivo = False
                    oMov.cuadrocapturaactivo = False
                    oMov.dibujar_Moviles()
                End If
            End If
            ' Both ends are converted straight into oMov's measuring-line fields, so the drawn
            ' line and the floating label share the same end positions.
            conversion_coordenadas(cxx2mom, cyy2mom, cxx2, cyy2, _
                                    oMov.xextremo1medir, oMov.yextremo1medir, oMov.xextremo2medir, oMov.yextremo2medir)
            ' dx and dy are signed differences, end minus anchor, shown in metres.
            dy = cyy2 - cyy2mom
            dx = cxx2 - cxx2mom
            halla_angulo_centesimal(cxx2mom, cyy2mom, cxx2, cyy2, angulocentesimal)
            ' Coincident ends have no direction, so the angle is forced to 0 whatever
            ' halla_angulo_centesimal returned.
            If cxx2mom = cxx2 And cyy2mom = cyy2 Then
                angulocentesimal = 0
            End If
            ' The angle is centesimal (400 to a full turn); multiplying by 0.9 gives degrees, e.g.
            ' 100 becomes 90.
            angulocentesimaltotal = angulocentesimal * 0.9
            ' Straight-line distance between the two ends; e.g. differences of 3 and 4 give 5.000
            ' m.
            DISTANCIATOTAL = Sqrt((Pow(cxx2mom - cxx2, 2)) + (Pow(cyy2mom - cyy2, 2)))
            oMov.colormedir = Drawing.Color.Orange
            oMov.tipolineamedir = 1
            oMov.grosormedir = 1
            oMov.Medicionactivo = True
            oMov.dibujar_Moviles()
            Form1.Refresh()
            Form1.ToolInfo1.Text = Format(dx, "0.000") & " m"
            Form1.ToolInfo2.Text = Format(dy, "0.000") & " m"
            Form1.ToolInfo3.Text = Format(angulocentesimaltotal, "0.000") & " " & "º"
            Form1.ToolInfo4.Text = Format(DISTANCIATOTAL, "0.000") & " " & "m"
            penloriginal.Dispose()
            penlrojo.Dispose()

            ' For a Double, Nothing equals 0, so the floating label is updated only when the ends
            ' differ and otherwise keeps its previous state.
            If DISTANCIATOTAL <> Nothing Then
                Form1.dinamicDist.Visible = True
                Form1.dinamicDist.Text = "dist: " & Format(DISTANCIATOTAL, "0.000") & " m"
                ' The label sits 20 pixels above and right of the line end, shifted by ventaplan's
                ' position because the label is placed relative to the form.
                Form1.dinamicDist.Top = oMov.yextremo2medir + Form1.ventaplan.Top - 20
                Form1.dinamicDist.Left = oMov.xextremo2medir + 20 + Form1.ventaplan.Left
            End If

        End If

        ' Idle hover: with no action in progress, capture only reports the point under the cursor.
        If accion = 0 And accionmom = 0 Then
            If oMov.capturar Then
                Dim penlrojo As New Pen(Color.Red, 1)
                rut_buscarextremo_puntos_trazofondo(coordenadax, coordenaday, cx2, cy2, pto_buscado2, vista, existe_punto)
                ' The captured point's type is stored on oMov whether or not a point was found.
                oMov.tipoPuntcapturado = pto_buscado2
                If existe_punto = True Then
                    conversion_coordenadas(cx2, cy2, cx1, cy1)
                    If pto_buscado2 = "puntosImport" Or pto_buscado2 = "puntosGPS" Then
                        oMov.cuadrocapturaactivo = False
                        oMov.xextremo1circulocaptura = cx1
                        oMov.yextremo1circulocaptura = cy1
                        oMov.radiocirculocaptura = 6
                        oMov.colorcirculocaptura = Drawing.Color.Red
                        oMov.tipolineacirculocaptura = 1
                        oMov.grosorcirculocaptura = 2
                        oMov.circulocapturaactivo = True
                        oMov.dibujar_Moviles()
                    End If
                    If Mid(pto_buscado2, 1, 5) = "fondo" Then
                        oMov.circulocapturaactivo = False
                        oMov.xextremo1cuadrocaptura = cx1 - 6
                        oMov.yextremo1cuadrocaptura = cy1 - 6
                        oMov.anchuracuadrocaptura = 12
                        oMov.alturacuadrocaptura = 12
                        oMov.colorcuadrocaptura = Drawing.Color.Red
                        oMov.tipolineacuadrocaptura = 1
                        oMov.grosorcuadrocaptura = 2
                        oMov.cuadrocapturaactivo = True
                        oMov.dibujar_Moviles()
                    End If
                    Form1.dinamicDist.Visible = True
                    ' The label shows the found point's coordinates rather than the raw cursor
                    ' ones, placed 10 pixels right of and below the marker, with CInt rounding to
                    ' whole pixels.
                    Form1.dinamicDist.Text = Format(cx2, "0.000") & " , " & Format(cy2, "0.000") & " (m)"
                    Form1.dinamicDist.Top = CInt(cy1 + Form1.ventaplan.Top + 10)
                    Form1.dinamicDist.Left = CInt(cx1 + Form1.ventaplan.Left + 10)
                Else
                    oMov.circulocapturaactivo = False
                    oMov.cuadrocapturaactivo = False
                    oMov.dibujar_Moviles()
                    ' The coordinate label is hidden along with the markers when no point is in
                    ' range.
                    Form1.dinamicDist.Visible = False
                End If
                penlrojo.Dispose()
            End If
        End If
    End Sub
End Module
