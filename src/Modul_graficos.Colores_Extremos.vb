' Holds drawing helpers that share module-level state (alist1, alist2, oProyecto, escala, Npixels,
' accionmom, Form1). They translate integer palette indices to and from 32-bit ARGB values, and
' compute bounding boxes for background records and axis records. They also cancel interactive
' measure, capture and zoom modes, snap a point to the nearest line endpoint within a pixel
' tolerance, and give a segment's direction in gradians. rut_obtener_colorVB feeds every record of
' a list through rut_equivalencia_colores. The snap routine reads only lists whose display flag in
' oProyecto is the string "true".
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.MessageBoxButtons
Imports System.Windows.Forms.MessageBoxIcon
Imports System.Windows.Forms.DialogResult
Imports System.Data.OleDb

Partial Module Modul_graficos

    ''' <summary>
    ''' Translates in one direction chosen by tipoconver: "AutoCad-VB" reads colorAcad and writes
    ''' colorVB, and "VB-AutoCad" does the reverse. Any other string changes nothing. An unmatched
    ''' value also leaves the output parameter as it was, so callers must preset it
    ''' (rut_obtener_colorVB sets 0). The two tables are not exact inverses, so a round trip may
    ''' give a different index. For example, 10 gives the same value as 1, which maps back to 1, and
    ''' 42 gives &amp;HFFFF8000, which maps back to 30.
    ''' </summary>
    Sub rut_equivalencia_colores(ByVal tipoconver As String, ByRef colorAcad As Double, ByRef colorVB As Double)

        ' Hex literals such as &HFFFF0000 are Integer literals in VB. Every table value here has
        ' the top bit set, so colorVB holds a negative number (&HFFFFFFFF is -1) stored in a
        ' Double.
        If tipoconver = "AutoCad-VB" Then
            Select Case colorAcad
                Case 1
                    colorVB = &HFFFF0000
                Case 2
                    colorVB = &HFFFFFF00
                Case 3
                    colorVB = &HFF00FF00
                Case 4
                    colorVB = &HFF00FFFF
                Case 5
                    colorVB = &HFF0000FF
                Case 6
                    colorVB = &HFFFF00FF
                Case 7
                    colorVB = &HFF000000
                Case 8
                    colorVB = &HFF808080
                Case 9
                    colorVB = &HFFC0C0C0
                Case 10
                    colorVB = &HFFFF0000
                ' These cases are not in numeric order. Each case compares exact values, so order
                ' does not matter, but a duplicated index would make the later case unreachable.
                Case 16
                    colorVB = &HFF800000
                Case 17
                    colorVB = &HFF804040
                Case 18
                    colorVB = &HFF400000
                Case 36
                    colorVB = &HFF804000
                Case 40
                    colorVB = &HFFFF8040
                Case 42
                    colorVB = &HFFFF8000
                Case 50
                    colorVB = &HFFFFFF00
                Case 51
                    colorVB = &HFFFFFF80
                Case 56
                    colorVB = &HFF808000
                Case 66
                    colorVB = &HFF808040
                Case 80
                    colorVB = &HFF80FF00
                Case 86
                    colorVB = &HFF004000
                Case 91
                    colorVB = &HFF80FF80
                Case 92
                    colorVB = &HFF00FF00
                Case 96
                    colorVB = &HFF008000
                Case 102
                    colorVB = &HFF00FF40
                Case 112
                    colorVB = &HFF00FF80
                Case 130
                    colorVB = &HFF00FFFF
                Case 131
                    colorVB = &HFF80FFFF
                Case 146
                    colorVB = &HFF008080
                Case 116
                    colorVB = &HFF008040
                Case 117
                    colorVB = &HFF408080
                Case 118
                    colorVB = &HFF004040
                Case 150
                    colorVB = &HFF0080C0
                Case 156
                    colorVB = &HFF004080
                Case 161
                    colorVB = &HFF8080FF
                Case 162
                    colorVB = &HFF0000FF
                Case 168
                    colorVB = &HFF000040
                Case 173
                    colorVB = &HFF8080C0
                Case 176
                    colorVB = &HFF000080
                Case 190
                    colorVB = &HFF8000FF
                Case 194
                    colorVB = &HFF400080
                Case 201
                    colorVB = &HFFFF80C0
                Case 202
                    colorVB = &HFF8000FF
                Case 214
                    colorVB = &HFF800080
                Case 220
                    colorVB = &HFFFF00FF
                Case 221
                    colorVB = &HFFFF80FF
                Case 228
                    colorVB = &HFF400040
                Case 230
                    colorVB = &HFFFF0080
                Case 241
                    colorVB = &HFFFF8080
                Case 246
                    colorVB = &HFF800040
                Case 250
                    colorVB = &HFF000000
                Case 251
                    colorVB = &HFF808080
                Case 252
                    colorVB = &HFF808080
                Case 253
                    colorVB = &HFFC0C0C0
                Case 255
                    colorVB = &HFFFFFFFF
                Case 52
                    colorVB = &HFFBBBB00
                Case 30
                    colorVB = &HFFFF7837
                Case 240
                    colorVB = &HFFFF1111
                Case 71
                    colorVB = &HFFCAFB99
            End Select

        End If
        ' The reverse table is checked after the forward one. If a caller passed some other
        ' tipoconver, neither block runs.
        If tipoconver = "VB-AutoCad" Then
            ' The Double is compared with the same negative Integer literals, so only exact
            ' matches hit. A value not in the table, for example one with a different alpha byte,
            ' leaves colorAcad unchanged.
            Select Case colorVB
                Case &HFFFFFFFF
                    colorAcad = 255
                Case &HFFFFFF80
                    colorAcad = 51
                Case &HFFFFFF00
                    colorAcad = 2
                Case &HFFFF80FF
                    colorAcad = 221
                Case &HFFFF80C0
                    colorAcad = 201
                Case &HFFFF8080
                    colorAcad = 241
                Case &HFFFF8040
                    colorAcad = 40
                Case &HFFFF8000
                    colorAcad = 30
                Case &HFFC0C0C0
                    colorAcad = 9
                Case &HFFFF00FF
                    colorAcad = 6
                Case &HFFFF0080
                    colorAcad = 230
                Case &HFFFF0000
                    colorAcad = 1
                Case &HFF80FFFF
                    colorAcad = 131
                Case &HFF80FF80
                    colorAcad = 91
                Case &HFF80FF00
                    colorAcad = 80
                Case &HFF8080FF
                    colorAcad = 161
                Case &HFF8080C0
                    colorAcad = 173
                Case &HFF808080
                    colorAcad = 8
                Case &HFF808040
                    colorAcad = 66
                Case &HFF808000
                    colorAcad = 56
                Case &HFF804040
                    colorAcad = 17
                Case &HFF804000
                    colorAcad = 36
                Case &HFF8000FF
                    colorAcad = 190
                Case &HFF800080
                    colorAcad = 214
                Case &HFF800040
                    colorAcad = 246
                Case &HFF800000
                    colorAcad = 16
                Case &HFF408080
                    colorAcad = 117
                Case &HFF400080
                    colorAcad = 194
                Case &HFF400040
                    colorAcad = 228
                Case &HFF400000
                    colorAcad = 18
                Case &HFF00FFFF
                    colorAcad = 4
                Case &HFF00FF80
                    colorAcad = 112
                Case &HFF00FF40
                    colorAcad = 102
                Case &HFF00FF00
                    colorAcad = 3
                ' &HFF0080FF and &HFF0080C0 both give 150. &HFF0000A0 gives 162, although the
                ' forward table sends 162 to &HFF0000FF, which maps back to 5.
                Case &HFF0080FF
                    colorAcad = 150
                Case &HFF0080C0
                    colorAcad = 150
                Case &HFF008080
                    colorAcad = 146
                Case &HFF008040
                    colorAcad = 116
                Case &HFF008000
                    colorAcad = 96
                Case &HFF004080
                    colorAcad = 156
                Case &HFF004040
                    colorAcad = 118
                Case &HFF004000
                    colorAcad = 86
                Case &HFF0000FF
                    colorAcad = 5
                Case &HFF0000A0
                    colorAcad = 162
                Case &HFF000080
                    colorAcad = 176
                Case &HFF000040
                    colorAcad = 168
                Case &HFF000000
                    colorAcad = 7
                Case &HFFBBBB00
                    colorAcad = 52
                Case &HFFFF7837
                    colorAcad = 30
                Case &HFFFF1111
                    colorAcad = 240
                Case &HFFCAFB99
                    colorAcad = 71
            End Select

        End If
    End Sub


    ''' <summary>
    ''' Fills fnumcolorVB on every regisfondo in the list from its fnumcolor index. ByRef on the
    ''' list is not needed, because items are replaced in place and the list object is kept.
    ''' </summary>
    Sub rut_obtener_colorVB(ByRef alist As ArrayList)
        Dim Nfondo, fcolor As Integer
        Dim colorVB As Double
        Dim oReg As New regisfondo
        Dim TipoConver As String = "AutoCad-VB"
        For Nfondo = 0 To alist.Count - 1
            oReg = CType(alist(Nfondo), regisfondo)
            fcolor = oReg.fnumcolor
            ' Resetting to 0 before each call matters because rut_equivalencia_colores leaves
            ' colorVB untouched for an unknown index. Without it, an unknown index would inherit
            ' the previous record's color.
            colorVB = 0
            ' fcolor is an Integer passed to a ByRef Double. With Option Strict Off, VB copies it
            ' in and converts it back afterwards. In this direction the value is not changed.
            rut_equivalencia_colores(TipoConver, fcolor, colorVB)
            oReg.fnumcolorVB = colorVB
            ' Storing oReg back into the list keeps the update whether regisfondo is a class or a
            ' structure.
            alist(Nfondo) = oReg
        Next
    End Sub

    ''' <summary>
    ''' Computes the axis-aligned bounding box of a background record list. A "recta" contributes
    ''' both (fx1,fy1) and (fx2,fy2), and other types contribute only (fx1,fy1). An empty list exits
    ''' early and leaves all four outputs unchanged, so callers keep whatever they passed in.
    ''' </summary>
    Sub hallar_minmaxDXF(ByRef alist As ArrayList, ByRef xminDXF As Double, ByRef yminDXF As Double, ByRef xmaxDXF As Double, ByRef ymaxDXF As Double)
        Dim Nfondo As Integer
        Dim oReg As New regisfondo
        Dim tipo0 As String
        Dim xmin, ymin, xmax, ymax, xmindxf0, xmaxdxf0, ymindxf0, ymaxdxf0 As Double
        If alist.Count = 0 Then Exit Sub
        ' The box is seeded from the first record's start point before any filtering. That point
        ' is therefore always inside the result, even when the record is a "texto".
        oReg = CType(alist(0), regisfondo)
        xmin = oReg.fx1
        ymin = oReg.fy1
        xmax = xmin
        ymax = ymin
        For Nfondo = 0 To alist.Count - 1
            oReg = CType(alist(Nfondo), regisfondo)
            tipo0 = oReg.ftipo
            ' Both ends go through all eight comparisons below because fx2 may be smaller than
            ' fx1. For example, a recta from (0,5) to (10,-2) yields x 0..10 and y -2..5.
            If tipo0 = "recta" Then
                xmindxf0 = oReg.fx1
                ymindxf0 = oReg.fy1
                xmaxdxf0 = oReg.fx2
                ymaxdxf0 = oReg.fy2
            Else
                xmindxf0 = oReg.fx1
                ymindxf0 = oReg.fy1
                xmaxdxf0 = xmindxf0
                ymaxdxf0 = ymindxf0
            End If
            ' Texts are skipped only after their coordinates were read, so they never widen the
            ' box beyond the seed.
            If tipo0 = "texto" Then Continue For
            If xmindxf0 < xmin Then xmin = xmindxf0
            If ymindxf0 < ymin Then ymin = ymindxf0
            If xmindxf0 > xmax Then xmax = xmindxf0
            If ymindxf0 > ymax Then ymax = ymindxf0
            If xmaxdxf0 < xmin Then xmin = xmaxdxf0
            If ymaxdxf0 < ymin Then ymin = ymaxdxf0
            If xmaxdxf0 > xmax Then xmax = xmaxdxf0
            If ymaxdxf0 > ymax Then ymax = ymaxdxf0
        Next


        xminDXF = xmin
        yminDXF = ymin
        xmaxDXF = xmax
        ymaxDXF = ymax
    End Sub

    ''' <summary>
    ''' Works like hallar_minmaxDXF but on regismatplanta_proyec records. Here protipo "1" marks a
    ''' two-point item (proX,proY)-(proX2,proY2). Every other type adds one point, and no type is
    ''' skipped. An empty list exits early and leaves the outputs unchanged.
    ''' </summary>
    Sub hallar_minmaxEje(ByRef alistEje As ArrayList, _
    ByRef xminEje As Double, ByRef yminEje As Double, ByRef xmaxEje As Double, ByRef ymaxEje As Double)
        Dim Nfondo As Integer
        Dim oReg As New regismatplanta_proyec
        Dim tipo0 As String
        Dim xmin, ymin, xmax, ymax, xmineje0, xmaxeje0, ymineje0, ymaxeje0 As Double
        If alistEje.Count = 0 Then Exit Sub
        ' Seeding from the first record's proX/proY means a single-record list returns a zero-size
        ' box at that point.
        oReg = CType(alistEje(0), regismatplanta_proyec)
        xmin = oReg.proX
        ymin = oReg.proY
        xmax = xmin
        ymax = ymin
        For Nfondo = 0 To alistEje.Count - 1
            oReg = CType(alistEje(Nfondo), regismatplanta_proyec)
            tipo0 = oReg.protipo
            If tipo0 = "1" Then
                xmineje0 = oReg.proX
                ymineje0 = oReg.proY
                xmaxeje0 = oReg.proX2
                ymaxeje0 = oReg.proY2
            Else
                xmineje0 = oReg.proX
                ymineje0 = oReg.proY
                xmaxeje0 = xmineje0
                ymaxeje0 = ymineje0
            End If
            If xmineje0 < xmin Then xmin = xmineje0
            If ymineje0 < ymin Then ymin = ymineje0
            If xmineje0 > xmax Then xmax = xmineje0
            If ymineje0 > ymax Then ymax = ymineje0
            If xmaxeje0 < xmin Then xmin = xmaxeje0
            If ymaxeje0 < ymin Then ymin = ymaxeje0
            If xmaxeje0 > xmax Then xmax = xmaxeje0
            If ymaxeje0 > ymax Then ymax = ymaxeje0
        Next


        xminEje = xmin
        yminEje = ymin
        xmaxEje = xmax
        ymaxEje = ymax
    End Sub

    ''' <summary>
    ''' Cancels an active interactive mode and redraws the overlay objects of oMov. Codes 1012 and
    ''' 2012 clear the measure and capture modes and their status-bar fields. Code 2010 clears the
    ''' zoom rectangle. For any other accionmom value, nothing happens.
    ''' </summary>
    Sub rut_deshabilitar_acciones(ByRef oMov As cMoviles)
        ' Or is not short-circuit in VB, but both operands are simple comparisons, so the result
        ' is the same as OrElse.
        If (accionmom = 1012 Or accionmom = 2012) Then
            Form1.dinamicDist.Visible = False
            ' accionmom is zeroed here, so the 2010 check below cannot also fire in the same call.
            accionmom = 0
            Form1.ToolProceso1.Text = ""
            Form1.ToolText1.Visible = False
            Form1.ToolInfo1.Visible = False
            Form1.ToolInfo1.Text = ""
            Form1.ToolText2.Visible = False
            Form1.ToolInfo2.Visible = False
            Form1.ToolInfo2.Text = ""
            Form1.ToolText3.Visible = False
            Form1.ToolInfo3.Visible = False
            Form1.ToolInfo3.Text = ""
            Form1.ToolText4.Visible = False
            Form1.ToolInfo4.Visible = False
            Form1.ToolInfo4.Text = ""
            ' The cursor is restored and the panel refreshed before the overlays are redrawn. This
            ' keeps the dynamic distance display from staying on screen.
            Form1.ventaplan.Cursor = Cursors.Default
            Form1.ventaplan.Refresh()
            oMov.Medicionactivo = False
            oMov.circulocapturaactivo = False
            oMov.cuadrocapturaactivo = False
            oMov.dibujar_Moviles()
        End If
        If accionmom = 2010 Then
            accionmom = 0
            oMov.cuadrozoomactivo = False
            oMov.dibujar_Moviles()
        End If
    End Sub

    ''' <summary>
    ''' Snaps (coordenadax, coordenaday), in drawing units, to the nearest endpoint of any "recta"
    ''' in the visible background lists. On success it returns the endpoint, a tag naming list and
    ''' end ("fondo1_ext1" and so on), the record index, and capturado = True. On failure it sets
    ''' Xextrem/Yextrem to the 99999 sentinel and capturado = False, and leaves tipoextrem and Index
    ''' unchanged.
    ''' </summary>
    Sub rut_buscarextremo_puntos_trazofondo(ByVal coordenadax As Double, ByVal coordenaday As Double, _
    ByRef Xextrem As Double, ByRef Yextrem As Double, ByRef tipoextrem As String, ByRef Index As Integer, ByRef capturado As Boolean)
        Dim oReg As New regisfondo
        Dim distancia As Double
        Dim distancia2 As Double
        Dim Ntraza, indextrazopto, xgrados, ymingrados As Integer
        Dim tipo0 As String
        Dim tipoext As String = ""
        Dim xext1, yext1, xext2, yext2, zext1, zext2 As Double
        Xextrem = 99999 : Yextrem = 99999
        distancia = 99999 : distancia2 = 99999
        ymingrados = 0 : xgrados = 0
        ' indextrazopto starts at -1 and tipoext at "", so if nothing is examined no tag matches
        ' below and no list is indexed.
        indextrazopto = -1
        If oProyecto.fondo1_mostrar = "true" And alist1.Count <> 0 Then
            For Ntraza = 0 To alist1.Count - 1
                oReg = CType(alist1(Ntraza), regisfondo)
                tipo0 = oReg.ftipo
                xext1 = oReg.fx1 : yext1 = oReg.fy1
                zext1 = oReg.fz1
                xext2 = oReg.fx2 : yext2 = oReg.fy2
                zext2 = oReg.fz2
                If tipo0 = "recta" Then
                    distancia = Math.Sqrt(((coordenadax - xext1) ^ 2 + (coordenaday - yext1) ^ 2))
                    ' The strict < keeps the first candidate on ties. fx1/fy1 beats fx2/fy2 of the
                    ' same record, and alist1 beats alist2, because distancia2 carries over
                    ' between the two loops.
                    If distancia < distancia2 Then
                        distancia2 = distancia
                        indextrazopto = Ntraza
                        tipoext = "fondo1_ext1"
                    End If
                    distancia = Math.Sqrt(((coordenadax - xext2) ^ 2 + (coordenaday - yext2) ^ 2))
                    If distancia < distancia2 Then
                        distancia2 = distancia
                        indextrazopto = Ntraza
                        tipoext = "fondo1_ext2"
                    End If
                End If
            Next
        End If
        ' This loop continues from the best distance found in alist1. A fondo2 endpoint wins only
        ' if it is strictly closer.
        If oProyecto.fondo2_mostrar = "true" And alist2.Count <> 0 Then
            For Ntraza = 0 To alist2.Count - 1
                oReg = CType(alist2(Ntraza), regisfondo)
                tipo0 = oReg.ftipo
                xext1 = oReg.fx1 : yext1 = oReg.fy1
                zext1 = oReg.fz1
                xext2 = oReg.fx2 : yext2 = oReg.fy2
                zext2 = oReg.fz2
                If tipo0 = "recta" Then
                    distancia = Math.Sqrt(((coordenadax - xext1) ^ 2 + (coordenaday - yext1) ^ 2))
                    If distancia < distancia2 Then
                        distancia2 = distancia
                        indextrazopto = Ntraza
                        tipoext = "fondo2_ext1"
                    End If
                    distancia = Math.Sqrt(((coordenadax - xext2) ^ 2 + (coordenaday - yext2) ^ 2))
                    If distancia < distancia2 Then
                        distancia2 = distancia
                        indextrazopto = Ntraza
                        tipoext = "fondo2_ext2"
                    End If
                End If
            Next
        End If
        ' The search runs in drawing units, and the tolerance is applied in pixels by multiplying
        ' by escala. For example, with escala 2 and Npixels 10, an endpoint 4 units away gives 8 <
        ' 10 and is captured, while 6 units gives 12 and is not.
        If (escala * Math.Abs(distancia2)) < Npixels Then
            ' Exactly one of these four tags can match. The record is reread from the list the tag
            ' names, so indextrazopto is used with the matching list.
            If tipoext = "fondo1_ext1" Then
                oReg = CType(alist1(indextrazopto), regisfondo)
                Xextrem = oReg.fx1
                Yextrem = oReg.fy1
                tipoextrem = "fondo1_ext1"
                Index = indextrazopto
            End If
            If tipoext = "fondo1_ext2" Then
                oReg = CType(alist1(indextrazopto), regisfondo)
                Xextrem = oReg.fx2
                Yextrem = oReg.fy2
                tipoextrem = "fondo1_ext2"
                Index = indextrazopto
            End If
            If tipoext = "fondo2_ext1" Then
                oReg = CType(alist2(indextrazopto), regisfondo)
                Xextrem = oReg.fx1
                Yextrem = oReg.fy1
                tipoextrem = "fondo2_ext1"
                Index = indextrazopto
            End If
            If tipoext = "fondo2_ext2" Then
                oReg = CType(alist2(indextrazopto), regisfondo)
                Xextrem = oReg.fx2
                Yextrem = oReg.fy2
                tipoextrem = "fondo2_ext2"
                Index = indextrazopto
            End If
            capturado = True
        Else
            Xextrem = 99999
            Yextrem = 99999
            capturado = False
        End If
    End Sub

    ''' <summary>
    ''' Returns in angulcen the direction from (x1,y1) to (x2,y2) in gradians (400 per turn). 0
    ''' points along +y, and the value increases clockwise, so +x is 100, -y is 200 and -x is 300.
    ''' </summary>
    Sub halla_angulo_centesimal(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByRef angulcen As Double)
        Dim angulrad, cotay, cotax, angulcentes As Double
        Dim pi As Double
        pi = Math.PI
        cotay = y2 - y1
        cotax = x2 - x1
        ' A zero dx is replaced by 0.000001 before dividing. A vertical segment therefore takes
        ' the quadrant branches: dx=0, dy=5 gives atan(5e6), just under pi/2, and about 0.0000127
        ' gradians. The same dx with dy=-5 gives just under 200.
        If cotax = 0 Then cotax = 0.000001
        angulrad = cotay / cotax
        ' The absolute ratio gives the reference angle in 0..pi/2. The sign tests below then place
        ' it in the right quadrant of the usual counterclockwise-from-+x angle, 0..2*pi.
        If angulrad < 0 Then angulrad = -angulrad
        angulrad = Math.Atan(angulrad)
        If cotax < 0 And cotay > 0 Then angulrad = pi - angulrad
        If cotax < 0 And cotay < 0 Then angulrad = pi + angulrad
        If cotax > 0 And cotay < 0 Then angulrad = 2.0# * pi - angulrad
        If cotax = 0 And cotay > 0 Then angulrad = pi / 2.0#
        If cotax = 0 And cotay < 0 Then angulrad = 3.0# * pi / 2.0#
        ' Identical points reach here with dx forced positive and dy=0, so they give angle 0 and
        ' finally 100 gradians.
        If cotay = 0 And cotax > 0 Then angulrad = 0.0#
        If cotay = 0 And cotax < 0 Then angulrad = pi
        ' Exact axis directions are mapped first. The open-interval formulas below do not cover
        ' the boundary values.
        If angulrad = 0 Then angulcentes = 100
        If angulrad = pi / 2.0# Then angulcentes = 0
        If angulrad = pi Then angulcentes = 300
        If angulrad = 1.5 * pi Then angulcentes = 200
        ' 0.01570796327 is pi/200, the radians in one gradian. Each line converts the
        ' counterclockwise angle into a clockwise bearing from +y. For example, (0,0) to (1,1)
        ' gives pi/4, which is 50 gradians of the math angle, and 100 - 50 = 50.
        If angulrad > 0 And angulrad < pi / 2.0# Then angulcentes = 100 - angulrad / 0.01570796327
        ' In the second quadrant the bearing wraps below 400. Just past pi/2 it gives nearly 400,
        ' and at pi it reaches 300, which matches the exact case above.
        If angulrad > pi / 2.0# And angulrad < pi Then angulcentes = 400 - (angulrad - pi / 2.0#) / 0.01570796327
        If angulrad > pi And angulrad < 1.5 * pi Then angulcentes = 300 - (angulrad - pi) / 0.01570796327
        If angulrad > 1.5 * pi And angulrad < 2.0# * pi Then angulcentes = 200 - (angulrad - 1.5 * pi) / 0.01570796327
        angulcen = angulcentes
    End Sub

End Module
