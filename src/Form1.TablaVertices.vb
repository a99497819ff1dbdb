Imports System.Math
Imports System.Runtime.CompilerServices
Imports System.Threading.Thread
Imports System.Drawing.Drawing2D
Imports System.globalization

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "RUTINAS SUB"

#Region "RUTINAS SUB ---  FORMULARIO GRAFICO -------"


#Region "Formulario"




    ''' <summary>
    ''' Refreshes every view of the box position from oCajon, oProyecto and the three receivers.
    ''' When Form_verticesXYZ is open, that covers its vertex, GPS and control point grids. It
    ''' always updates tablaVinf, tablaVsup and the floating blocks gridV1 to gridV4. Numbers are
    ''' formatted with ssDecimal, and "- - -" marks a value that cannot be shown.
    ''' </summary>
    Private Sub enseña_listvertices()
        Dim N As Integer = 0
        Dim fila_vertices As Integer = 0
        Dim fila_bloque As Integer = 0
        Dim distpk_reaxial As Double  'distancias del PK respecto la referencia axial
        Dim dist_fondoexcavacion As Double 'distancias del REFERENCIA PK de FONDO DE EXCAVACION respecto de la referencia longitudinal
        Dim distancia_eje As Double  'distancias respecto el eje, corregida por PK y fondo.
        Dim pk_val As Double  'PK del vértice proyectado del cajón
        Dim vertice_proyectado As Boolean  'si el vértice está proyectado en la planta de la obra, es TRUE, en caso contrario FALSE
        Dim pk_refe As Double   'PK del punto de referencia para el armado
        Dim pk_initotal As Double ' es la coordenada longitudinal del inicio del cajón
        Dim pk_fintotal As Double ' es la coordenada longitudinal del final del cajón
        Dim pk_central As Double ' es la coordenada longitudinal del central del cajón
        Dim PKstr As String
        Dim Dstr As String
        Dim Dfondo_str As String
        Dim fuera_rango As Boolean  'está fuera de rango el punto a lo largo del eje X longitudinal
        Dim x As Double, y As Double, z As Double
        Dim recorX As Double, recorY As Double

        'CARGAN LOS RESULTADOS SOBRE LA VENTANA GRAFICA (vértices, tren, GPS)

        If Application.OpenForms.OfType(Of Form_verticesXYZ).Any Then
            If Form_verticesXYZ.Exportar_Enabled <> True Then  'no se escriben los valores en los grids en el momento de exportarlos el informe
                ' All nine vertex rows are blanked when any one of the three receivers reports
                ' state 0. They are filled only while all three report a non-zero state.
                If oEquipo.Estado = 0 _
                   Or oEquipo2.Estado = 0 Or oEquipo3.Estado = 0 Then
                    'coloca a "gris" todos los vertices del gridvertices
                    For i = 1 To 9
                        tablaV.Rows(i - 1)(1) = "- - -" 'x UTM
                        tablaV.Rows(i - 1)(2) = "- - -" 'y UTM
                        tablaV.Rows(i - 1)(3) = "- - -"  'z UTM
                        tablaV.Rows(i - 1)(4) = "- - -"
                        tablaV.Rows(i - 1)(5) = "- - -"
                        tablaV.Rows(i - 1)(6) = "- - -"
                        tablaV.Rows(i - 1)(7) = "- - -"
                        colorVcomple_distancia(i - 1) = Color.White
                        Form_verticesXYZ.gridVertices(4, i - 1).Style.BackColor = Color.White
                    Next
                Else
                    For i = 1 To 9
                        ' ListaPuntos is read from index 1 to 9, and row i - 1 of tablaV holds
                        ' vertex i.
                        x = oCajon.ListaPuntos(i).x_utm
                        y = oCajon.ListaPuntos(i).y_utm
                        z = oCajon.ListaPuntos(i).z_utm
                        distancia_eje = oCajon.ListaPuntos(i).disteje
                        pk_val = oCajon.ListaPuntos(i).pk
                        dist_fondoexcavacion = z - oProyecto.referen_CotaFondo
                        vertice_proyectado = oCajon.ListaPuntos(i).proyectado
                        'calculo del pk referencia para poder hallar la distancia a los finales del cajón
                        If oProyecto.referen_SentidoPK = 0 Then
                            ' distpk_reaxial is the chainage offset of each vertex from the box
                            ' end or centre it is paired with. Vertices 1, 4, 5 and 8 are measured
                            ' against pk_refe, vertices 2, 3, 6 and 7 against pk_fintotal, and
                            ' vertex 9 against pk_central. With referen_VerticeReferencia 0,
                            ' pk_refe is referen_PKdestino itself. Example: PKdestino 100.000 and
                            ' cajon_Largo 12.000 give pk_refe 100.000, pk_fintotal 112.000 and
                            ' pk_central 106.000, so vertex 2 at pk 111.980 shows -0.020.
                            If oProyecto.referen_VerticeReferencia = 0 Then
                                pk_refe = oProyecto.referen_PKdestino
                                pk_fintotal = oProyecto.referen_PKdestino + oProyecto.cajon_Largo
                                pk_central = oProyecto.referen_PKdestino + oProyecto.cajon_Largo / 2
                                If i = 1 Or i = 4 Then
                                    distpk_reaxial = pk_val - pk_refe
                                End If
                                If i = 2 Or i = 3 Then
                                    distpk_reaxial = pk_val - pk_fintotal
                                End If
                                If i = 5 Or i = 8 Then
                                    distpk_reaxial = pk_val - pk_refe
                                End If
                                If i = 6 Or i = 7 Then
                                    distpk_reaxial = pk_val - pk_fintotal
                                End If
                                If i = 9 Then
                                    distpk_reaxial = pk_val - pk_central
                                End If
                            End If
                            ' With referen_VerticeReferencia 1, referen_PKdestino is the
                            ' pk_fintotal end instead. The same example gives pk_refe 88.000,
                            ' pk_fintotal 100.000 and pk_central 94.000.
                            If oProyecto.referen_VerticeReferencia = 1 Then
                                pk_refe = oProyecto.referen_PKdestino - oProyecto.cajon_Largo
                                pk_fintotal = oProyecto.referen_PKdestino
                                pk_central = oProyecto.referen_PKdestino - oProyecto.cajon_Largo / 2
                                If i = 1 Or i = 4 Then
                                    distpk_reaxial = pk_val - pk_refe
                                End If
                                If i = 2 Or i = 3 Then
                                    distpk_reaxial = pk_val - pk_fintotal
                                End If
                                If i = 5 Or i = 8 Then
                                    distpk_reaxial = pk_val - pk_refe
                                End If
                                If i = 6 Or i = 7 Then
                                    distpk_reaxial = pk_val - pk_fintotal
                                End If
                                If i = 9 Then
                                    distpk_reaxial = pk_val - pk_central
                                End If
                            End If
                        End If
                        ' referen_SentidoPK 1 lays the box towards decreasing chainage. With
                        ' PKdestino 100.000 and cajon_Largo 12.000, VerticeReferencia 0 gives
                        ' pk_fintotal 88.000 and pk_central 94.000. VerticeReferencia 1 gives
                        ' pk_refe 112.000 and pk_central 106.000. The offset is still pk_val minus
                        ' the chainage of the paired end.
                        If oProyecto.referen_SentidoPK = 1 Then
                            If oProyecto.referen_VerticeReferencia = 0 Then
                                pk_refe = oProyecto.referen_PKdestino
                                pk_fintotal = oProyecto.referen_PKdestino - oProyecto.cajon_Largo
                                pk_central = oProyecto.referen_PKdestino - oProyecto.cajon_Largo / 2
                                If i = 1 Or i = 4 Then
                                    distpk_reaxial = pk_val - pk_refe
                                End If
                                If i = 2 Or i = 3 Then
                                    distpk_reaxial = pk_val - pk_fintotal
                                End If
                                If i = 5 Or i = 8 Then
                                    distpk_reaxial = pk_val - pk_refe
                                End If
                                If i = 6 Or i = 7 Then
                                    distpk_reaxial = pk_val - pk_fintotal
                                End If
                                If i = 9 Then
                                    distpk_reaxial = pk_val - pk_central
                                End If
                            End If
                            If oProyecto.referen_VerticeReferencia = 1 Then
                                pk_refe = oProyecto.referen_PKdestino + oProyecto.cajon_Largo
                                pk_fintotal = oProyecto.referen_PKdestino
                                pk_central = oProyecto.referen_PKdestino + oProyecto.cajon_Largo / 2
                                If i = 1 Or i = 4 Then
                                    distpk_reaxial = pk_val - pk_refe
                                End If
                                If i = 2 Or i = 3 Then
                                    distpk_reaxial = pk_val - pk_fintotal
                                End If
                                If i = 5 Or i = 8 Then
                                    distpk_reaxial = pk_val - pk_refe
                                End If
                                If i = 6 Or i = 7 Then
                                    distpk_reaxial = pk_val - pk_fintotal
                                End If
                                If i = 9 Then
                                    distpk_reaxial = pk_val - pk_central
                                End If
                            End If
                        End If

                        ' An unprojected vertex still shows x, y, z and its height above the
                        ' bottom. Only chainage, axis distance and end distance are replaced by
                        ' dashes.
                        If vertice_proyectado = False Then 'coloca en gris el PK y distancia al eje
                            PKstr = "- - - "
                            Dstr = "- - - "
                            Dfondo_str = "- - - "
                        Else
                            PKstr = Format(pk_val, ssDecimal)
                            Dstr = Format(distancia_eje, ssDecimal)
                            Dfondo_str = Format(distpk_reaxial, ssDecimal)
                        End If
                        tablaV.Rows(i - 1)(1) = Format(x, ssDecimal)
                        tablaV.Rows(i - 1)(2) = Format(y, ssDecimal)
                        tablaV.Rows(i - 1)(3) = Format(z, ssDecimal)
                        tablaV.Rows(i - 1)(4) = Dstr
                        tablaV.Rows(i - 1)(5) = PKstr
                        tablaV.Rows(i - 1)(6) = Dfondo_str
                        tablaV.Rows(i - 1)(7) = Format(dist_fondoexcavacion, ssDecimal)

                        'colorea el gridVertices
                        If Form_verticesXYZ.checkAplicaTolerancia.Checked = True Then
                            'ESTADO
                            'DISTANCIA
                            'distancia interior < toleranciainterior?-- > VERDE	?
                            'distancia exterior > toleranciaexterior? -- > ROJO ?

                            If Abs(distancia_eje) < oProyecto.cajon_toleranciaInt Then
                                ' This and the next two tests split |distancia_eje| into three
                                ' bands. Below cajon_toleranciaInt is green, strictly between the
                                ' two tolerances is amber, and above cajon_toleranciaExt is red.
                                ' With tolerances 0.020 and 0.050, 0.015 is green, 0.030 amber and
                                ' 0.060 red. A value exactly equal to either tolerance matches no
                                ' band and keeps the colour it already had.
                                If colorVcomple_distancia(i - 1) <> Color.PaleGreen Then
                                    ' colorVcomple_distancia remembers the colour last applied to
                                    ' each row, so the cell style is assigned only when the band
                                    ' changes and not on every refresh. It has to stay in step
                                    ' with the grid, or a row keeps a colour that no longer
                                    ' matches its value.
                                    colorVcomple_distancia(i - 1) = Color.PaleGreen 'para presión de punto, colorea 1 sola vez
                                    Form_verticesXYZ.gridVertices(4, i - 1).Style.BackColor = Color.PaleGreen
                                End If
                            End If
                            If oProyecto.cajon_toleranciaInt < Abs(distancia_eje) And Abs(distancia_eje) < oProyecto.cajon_toleranciaExt Then
                                If colorVcomple_distancia(i - 1) <> Color.NavajoWhite Then
                                    colorVcomple_distancia(i - 1) = Color.NavajoWhite 'coloreamos a AMARILLO si la distancia se encuentre entre las dos tolerancias, coloreamos 1 vez
                                    Form_verticesXYZ.gridVertices(4, i - 1).Style.BackColor = Color.NavajoWhite
                                End If
                            End If
                            If oProyecto.cajon_toleranciaExt < Abs(distancia_eje) Then
                                If colorVcomple_distancia(i - 1) <> Color.LightCoral Then
                                    colorVcomple_distancia(i - 1) = Color.LightCoral 'coloreamos a ROJO si la distancia es menor > a la toleranciaext, coloreamos 1 vez
                                    Form_verticesXYZ.gridVertices(4, i - 1).Style.BackColor = Color.LightCoral
                                End If
                            End If

                            If vertice_proyectado = False Then
                                'si el punto está SIN PROYECTAR, el ESTADO_DISTANCIA se quedará en blanco y tb es preciso colorear como blanco.
                                If colorVcomple_distancia(i - 1) <> Color.White Then
                                    ' This test must stay after the three band tests. Because it
                                    ' runs last, an unprojected point always ends white, whatever
                                    ' band its axis distance fell in.
                                    colorVcomple_distancia(i - 1) = Color.White 'coloreamos a BLANCO si esta fuera de rango el PK, coloreamos 1 vez
                                    Form_verticesXYZ.gridVertices(4, i - 1).Style.BackColor = Color.White
                                End If

                            End If

                            'PK
                            If Abs(distpk_reaxial) <= oProyecto.referen_ToleranciaPK And vertice_proyectado = True Then
                                If colorVcomple_PK(i - 1) <> Color.PaleGreen Then
                                    ' The end-distance cell, grid column 6, is only ever green or
                                    ' white. It is green when |distpk_reaxial| is at most
                                    ' referen_ToleranciaPK, inclusive, and the point is projected.
                                    ' A larger offset turns it white, never red.
                                    colorVcomple_PK(i - 1) = Color.PaleGreen 'coloreamos a VERDE si esta dentro del toleranciaPK, coloreamos 1 vez
                                    Form_verticesXYZ.gridVertices(6, i - 1).Style.BackColor = Color.PaleGreen
                                End If
                            Else
                                If colorVcomple_PK(i - 1) <> Color.White Then
                                    colorVcomple_PK(i - 1) = Color.White 'coloreamos a BLANCO si esta fuera de rango el PK, coloreamos 1 vez
                                    Form_verticesXYZ.gridVertices(6, i - 1).Style.BackColor = Color.White
                                End If
                            End If

                            'FONDO de EXCAVACION
                            If dist_fondoexcavacion <= oProyecto.referen_ToleranciaFondo Then
                                If colorVcomple_fondo(i - 1) <> Color.LightCoral Then
                                    ' dist_fondoexcavacion is z minus referen_CotaFondo, so it is
                                    ' negative below the bottom level. The cell is red whenever
                                    ' that value is at most referen_ToleranciaFondo, which
                                    ' includes every point below the bottom, and white otherwise.
                                    ' Example: with CotaFondo 50.000 and tolerance 0.050, z 50.030
                                    ' gives 0.030 and red, while z 50.080 gives 0.080 and white.
                                    colorVcomple_fondo(i - 1) = Color.LightCoral 'coloreamos a LightCoral si estuviera por encima/debajo del fondo , 1 vez
                                    Form_verticesXYZ.gridVertices(7, i - 1).Style.BackColor = Color.LightCoral
                                End If
                            Else 'cota por debajo del fondo, BLANCO
                                If colorVcomple_fondo(i - 1) <> Color.White Then
                                    colorVcomple_fondo(i - 1) = Color.White
                                    Form_verticesXYZ.gridVertices(7, i - 1).Style.BackColor = Color.White
                                End If
                            End If


                        Else 'sin tolerancia, valor sin corregir y no aplica tolerancia con diferentes colores.
                            If colorVcomple_distancia(i - 1) <> Color.White Then
                                ' With tolerances off, only the axis-distance column is set to
                                ' white. The PK and bottom columns keep the colours they last had.
                                colorVcomple_distancia(i - 1) = Color.White  'coloreamos a BLANCO si no aplica tolerancia, coloreamos 1 vez
                                Form_verticesXYZ.gridVertices(4, i - 1).Style.BackColor = Color.White
                            End If
                        End If
                    Next
                End If

                ' tablaG row 0 is oEquipo, row 1 oEquipo2 and row 2 oEquipo3. The tables window's
                ' gridGPS is indexed column first, so gridGPS(c, r) colours column c of row r, here
                ' columns 1 to 5.
                If oEquipo.Estado = 0 Then
                    tablaG.Rows(0)(1) = "- - -"
                    Form_verticesXYZ.gridGPS(0 + 1, 0).Style.BackColor = Color.Pink
                    tablaG.Rows(0)(2) = "- - -"
                    Form_verticesXYZ.gridGPS(1 + 1, 0).Style.BackColor = Color.Pink
                    tablaG.Rows(0)(3) = "- - -"
                    Form_verticesXYZ.gridGPS(2 + 1, 0).Style.BackColor = Color.Pink
                    tablaG.Rows(0)(4) = "- - -"
                    Form_verticesXYZ.gridGPS(3 + 1, 0).Style.BackColor = Color.Pink
                    tablaG.Rows(0)(5) = "- - -"
                    Form_verticesXYZ.gridGPS(4 + 1, 0).Style.BackColor = Color.Pink
                Else
                    ' A reporting receiver that is not projected still shows its coordinates, with
                    ' dashes for chainage and axis distance.
                    If oProyecto.GPS1_proyectado = False Then
                        PKstr = "- - -"
                        Dstr = "- - -"
                    Else
                        PKstr = Format(oProyecto.GPS1_pk, ssDecimal)
                        Dstr = Format(oProyecto.GPS1_distancia, ssDecimal)
                    End If
                    tablaG.Rows(0)(1) = Format(oEquipo.UTM_Este, ssDecimal)

                    tablaG.Rows(0)(2) = Format(oEquipo.UTM_Norte, ssDecimal)

                    tablaG.Rows(0)(3) = Format(oEquipo.UTM_CotaOrtometrica, ssDecimal)

                    tablaG.Rows(0)(4) = Dstr

                    tablaG.Rows(0)(5) = PKstr
                    For c As Integer = 1 To 5
                        Form_verticesXYZ.gridGPS(c, 0).Style.BackColor = Color.White
                    Next

                End If


                If oEquipo2.Estado = 0 Then
                    tablaG.Rows(1)(1) = "- - -"
                    Form_verticesXYZ.gridGPS(0 + 1, 0 + 1).Style.BackColor = Color.Pink
                    tablaG.Rows(1)(2) = "- - -"
                    Form_verticesXYZ.gridGPS(1 + 1, 0 + 1).Style.BackColor = Color.Pink
                    tablaG.Rows(1)(3) = "- - -"
                    Form_verticesXYZ.gridGPS(2 + 1, 0 + 1).Style.BackColor = Color.Pink
                    tablaG.Rows(1)(4) = "- - -"
                    Form_verticesXYZ.gridGPS(3 + 1, 0 + 1).Style.BackColor = Color.Pink
                    tablaG.Rows(1)(5) = "- - -"
                    Form_verticesXYZ.gridGPS(4 + 1, 0 + 1).Style.BackColor = Color.Pink
                Else
                    If oProyecto.GPS2_proyectado = False Then
                        PKstr = "- - -"
                        Dstr = "- - -"
                    Else
                        PKstr = Format(oProyecto.GPS2_pk, ssDecimal)
                        Dstr = Format(oProyecto.GPS2_distancia, ssDecimal)
                    End If
                    tablaG.Rows(1)(1) = Format(oEquipo2.UTM_Este, ssDecimal)

                    tablaG.Rows(1)(2) = Format(oEquipo2.UTM_Norte, ssDecimal)

                    tablaG.Rows(1)(3) = Format(oEquipo2.UTM_CotaOrtometrica, ssDecimal)

                    tablaG.Rows(1)(4) = Dstr

                    tablaG.Rows(1)(5) = PKstr
                    For c As Integer = 1 To 5
                        Form_verticesXYZ.gridGPS(c, 1).Style.BackColor = Color.White
                    Next

                End If

                If oEquipo3.Estado = 0 Then
                    tablaG.Rows(2)(1) = "- - -"
                    Form_verticesXYZ.gridGPS(0 + 1, 0 + 2).Style.BackColor = Color.Pink
                    tablaG.Rows(2)(2) = "- - -"
                    Form_verticesXYZ.gridGPS(1 + 1, 0 + 2).Style.BackColor = Color.Pink
                    tablaG.Rows(2)(3) = "- - -"
                    Form_verticesXYZ.gridGPS(2 + 1, 0 + 2).Style.BackColor = Color.Pink
                    tablaG.Rows(2)(4) = "- - -"
                    Form_verticesXYZ.gridGPS(3 + 1, 0 + 2).Style.BackColor = Color.Pink
                    tablaG.Rows(2)(5) = "- - -"
                    Form_verticesXYZ.gridGPS(4 + 1, 0 + 2).Style.BackColor = Color.Pink
                Else
                    If oProyecto.GPS3_proyectado = False Then
                        PKstr = "- - -"
                        Dstr = "- - -"
                    Else
                        PKstr = Format(oProyecto.GPS3_pk, ssDecimal)
                        Dstr = Format(oProyecto.GPS3_distancia, ssDecimal)
                    End If
                    tablaG.Rows(2)(1) = Format(oEquipo3.UTM_Este, ssDecimal)

                    tablaG.Rows(2)(2) = Format(oEquipo3.UTM_Norte, ssDecimal)

                    tablaG.Rows(2)(3) = Format(oEquipo3.UTM_CotaOrtometrica, ssDecimal)

                    tablaG.Rows(2)(4) = Dstr

                    tablaG.Rows(2)(5) = PKstr
                    For c As Integer = 1 To 5
                        Form_verticesXYZ.gridGPS(c, 2).Style.BackColor = Color.White
                    Next

                End If

                If oCajon.ListaPuntosControl.Count <> 0 Then  'si hay puntos checkpoint añadidos
                    ' Control points are written even when a receiver reports state 0, unlike the
                    ' vertex rows above. ListaPuntosControl is read from index 1 to Count, and a
                    ' Count of 0 leaves tablaC untouched.
                    For i = 1 To oCajon.ListaPuntosControl.Count
                        If oCajon.ListaPuntosControl.Item(i).activado = True Then
                            x = oCajon.ListaPuntosControl.Item(i).x_utm
                            y = oCajon.ListaPuntosControl.Item(i).y_utm
                            z = oCajon.ListaPuntosControl.Item(i).z_utm
                            distancia_eje = oCajon.ListaPuntosControl.Item(i).disteje()
                            pk_val = oCajon.ListaPuntosControl.Item(i).pk
                            vertice_proyectado = oCajon.ListaPuntosControl.Item(i).proyectado()

                            ' Only activated points take a row, and N counts them so the rows are
                            ' packed without gaps. With points 1 and 3 activated, point 3 goes to
                            ' row 1. A point added or activated before Guardar has no row yet in
                            ' tablaC, and the loop stops there, as the main window's does.
                            N = N + 1
                            fila_bloque = N - 1
                            If tablaC.Rows.Count < N Then Exit For
                            If vertice_proyectado = False Then 'coloca en gris el PK y distancia al eje
                                PKstr = "- - -"
                                Dstr = "- - -"
                            Else
                                PKstr = Format(pk_val, ssDecimal)
                                Dstr = Format(distancia_eje, ssDecimal)
                            End If
                            tablaC.Rows(fila_bloque)(1) = Format(x, ssDecimal)
                            tablaC.Rows(fila_bloque)(2) = Format(y, ssDecimal)

                            tablaC.Rows(fila_bloque)(3) = Format(z, ssDecimal)
                            tablaC.Rows(fila_bloque)(4) = Dstr
                            tablaC.Rows(fila_bloque)(5) = PKstr

                            If Form_verticesXYZ.checkAplicaTolerancia.Checked = True Then
                                'ESTADO
                                'DISTANCIA
                                'distancia interior < toleranciainterior?-- > VERDE	?
                                'distancia exterior > toleranciaexterior? -- > ROJO ?

                                If Abs(distancia_eje) < oProyecto.cajon_toleranciaInt Then
                                    If colorCcomple_distancia(fila_bloque) <> Color.PaleGreen Then
                                        ' Control points use the same bands, the same gap at
                                        ' exactly a tolerance and the same caching as the vertex
                                        ' grid. They get no PK or bottom colouring.
                                        colorCcomple_distancia(fila_bloque) = Color.PaleGreen 'para presión de punto, colorea 1 sola vez
                                        Form_verticesXYZ.gridPC(4, fila_bloque).Style.BackColor = Color.PaleGreen
                                    End If
                                End If
                                If oProyecto.cajon_toleranciaInt < Abs(distancia_eje) And Abs(distancia_eje) < oProyecto.cajon_toleranciaExt Then
                                    If colorCcomple_distancia(fila_bloque) <> Color.NavajoWhite Then
                                        colorCcomple_distancia(fila_bloque) = Color.NavajoWhite 'coloreamos a AMARILLO si la distancia se encuentre entre las dos tolerancias, coloreamos 1 vez
                                        Form_verticesXYZ.gridPC(4, fila_bloque).Style.BackColor = Color.NavajoWhite
                                    End If
                                End If
                                If oProyecto.cajon_toleranciaExt < Abs(distancia_eje) Then
                                    If colorCcomple_distancia(fila_bloque) <> Color.LightCoral Then
                                        colorCcomple_distancia(fila_bloque) = Color.LightCoral 'coloreamos a ROJO si la distancia es menor > a la toleranciaext, coloreamos 1 vez
                                        Form_verticesXYZ.gridPC(4, fila_bloque).Style.BackColor = Color.LightCoral
                                    End If
                                End If
                                If vertice_proyectado = False Then
                                    'si el punto está SIN PROYECTAR, el ESTADO_DISTANCIA se quedará en blanco y tb es preciso colorear como blanco.
                                    If colorCcomple_distancia(fila_bloque) <> Color.White Then
                                        colorCcomple_distancia(fila_bloque) = Color.White 'coloreamos a BLANCO si esta fuera de rango el PK, coloreamos 1 vez
                                        Form_verticesXYZ.gridPC(4, fila_bloque).Style.BackColor = Color.White
                                    End If

                                End If
                            End If
                        End If
                    Next
                End If
            End If
        End If

        ' The tablaVinf and tablaVsup blocks run whether or not Form_verticesXYZ is open or
        ' exporting. If any receiver reports state 0, all their rows are blanked.
        If oEquipo.Estado = 0 Or oEquipo2.Estado = 0 Or oEquipo3.Estado = 0 Then

            'coloca a "gris" todos los vertices del gridvertices
            For i = 5 To 8
                tablaVinf.Rows(i - 5)(1) = "- - -"
                tablaVinf.Rows(i - 5)(2) = "- - -"
                tablaVinf.Rows(i - 5)(3) = "- - -"
                tablaVinf.Rows(i - 5)(4) = "- - -"
                tablaVinf.Rows(i - 5)(5) = "- - -"
                colorV_distancia(i) = Color.White
                gridInf(3, i - 5).Style.BackColor = Color.White
            Next
        Else
            ' Vertex 9 never appears in tablaVinf or tablaVsup, so pk_central is not computed in
            ' these loops. Row i - 5 of tablaVinf holds vertex i.
            For i = 5 To 8
                x = oCajon.ListaPuntos(i).x_utm
                y = oCajon.ListaPuntos(i).y_utm
                z = oCajon.ListaPuntos(i).z_utm
                distancia_eje = oCajon.ListaPuntos(i).disteje
                pk_val = oCajon.ListaPuntos(i).pk
                dist_fondoexcavacion = z - oProyecto.referen_CotaFondo
                vertice_proyectado = oCajon.ListaPuntos(i).proyectado
                'calculo del pk referencia para poder hallar la distancia a los finales del cajón
                If oProyecto.referen_SentidoPK = 0 Then
                    If oProyecto.referen_VerticeReferencia = 0 Then
                        pk_refe = oProyecto.referen_PKdestino
                        pk_fintotal = oProyecto.referen_PKdestino + oProyecto.cajon_Largo
                        If i = 5 Or i = 8 Then
                            distpk_reaxial = pk_val - pk_refe
                        End If
                        If i = 6 Or i = 7 Then
                            distpk_reaxial = pk_val - pk_fintotal
                        End If
                    End If
                    If oProyecto.referen_VerticeReferencia = 1 Then
                        pk_refe = oProyecto.referen_PKdestino - oProyecto.cajon_Largo
                        pk_fintotal = oProyecto.referen_PKdestino
                        If i = 5 Or i = 8 Then
                            distpk_reaxial = pk_val - pk_refe
                        End If
                        If i = 6 Or i = 7 Then
                            distpk_reaxial = pk_val - pk_fintotal
                        End If
                    End If

                End If
                If oProyecto.referen_SentidoPK = 1 Then
                    If oProyecto.referen_VerticeReferencia = 0 Then
                        pk_refe = oProyecto.referen_PKdestino
                        pk_fintotal = oProyecto.referen_PKdestino - oProyecto.cajon_Largo
                        If i = 5 Or i = 8 Then
                            distpk_reaxial = pk_val - pk_refe
                        End If
                        If i = 6 Or i = 7 Then
                            distpk_reaxial = pk_val - pk_fintotal
                        End If
                    End If
                    If oProyecto.referen_VerticeReferencia = 1 Then
                        pk_refe = oProyecto.referen_PKdestino + oProyecto.cajon_Largo
                        pk_fintotal = oProyecto.referen_PKdestino
                        If i = 5 Or i = 8 Then
                            distpk_reaxial = pk_val - pk_refe
                        End If
                        If i = 6 Or i = 7 Then
                            distpk_reaxial = pk_val - pk_fintotal
                        End If
                    End If
                End If

                If vertice_proyectado = False Then
                    PKstr = "- - -"
                    Dstr = "- - -"
                    Dfondo_str = "- - -"
                Else
                    PKstr = Format(pk_val, ssDecimal)
                    ' In tablaVinf and tablaVsup, Dstr carries the distance to the box end and
                    ' Dfondo_str the distance to the axis, the reverse of the vertex grid. The
                    ' columns are 1 PK, 2 end distance, 3 axis distance, 4 z and 5 height above
                    ' the bottom.
                    Dstr = Format(distpk_reaxial, ssDecimal)
                    Dfondo_str = Format(distancia_eje, ssDecimal)
                End If
                tablaVinf.Rows(i - 5)(1) = PKstr
                tablaVinf.Rows(i - 5)(2) = Dstr
                tablaVinf.Rows(i - 5)(3) = Dfondo_str
                tablaVinf.Rows(i - 5)(4) = Format(z, ssDecimal)
                tablaVinf.Rows(i - 5)(5) = Format(dist_fondoexcavacion, ssDecimal)
                'distancia interior < toleranciainterior?-- > VERDE	?
                'distancia exterior > toleranciaexterior? -- > ROJO ?

                If Abs(distancia_eje) < oProyecto.cajon_toleranciaInt Then
                    ' colorV_distancia, colorV_PK and colorV_fondo are indexed by vertex number: 5
                    ' to 8 here and 1 to 4 for tablaVsup. This lets both tables share the arrays
                    ' without overlap. These colours are applied whether or not
                    ' checkAplicaTolerancia is checked. In gridInf, column 3 is the axis distance,
                    ' column 2 the end distance and column 5 the bottom.
                    If colorV_distancia(i) <> Color.PaleGreen Then
                        colorV_distancia(i) = Color.PaleGreen 'para presión de punto, colorea 1 sola vez
                        gridInf(3, i - 5).Style.BackColor = Color.PaleGreen
                    End If
                End If
                If oProyecto.cajon_toleranciaInt < Abs(distancia_eje) And Abs(distancia_eje) < oProyecto.cajon_toleranciaExt Then
                    If colorV_distancia(i) <> Color.NavajoWhite Then
                        colorV_distancia(i) = Color.NavajoWhite 'coloreamos a AMARILLO si la distancia se encuentre entre las dos tolerancias, coloreamos 1 vez
                        gridInf(3, i - 5).Style.BackColor = Color.NavajoWhite
                    End If
                End If
                If oProyecto.cajon_toleranciaExt < Abs(distancia_eje) Then
                    If colorV_distancia(i) <> Color.LightCoral Then
                        colorV_distancia(i) = Color.LightCoral 'coloreamos a ROJO si la distancia es menor > a la toleranciaext, coloreamos 1 vez
                        gridInf(3, i - 5).Style.BackColor = Color.LightCoral
                    End If
                End If

                If vertice_proyectado = False Then
                    If colorV_distancia(i) <> Color.White Then
                        colorV_distancia(i) = Color.White 'coloreamos a BLANCO si esta fuera de rango el PK, coloreamos 1 vez
                        gridInf(3, i - 5).Style.BackColor = Color.White
                    End If

                End If

                'PK
                If Abs(distpk_reaxial) <= oProyecto.referen_ToleranciaPK And vertice_proyectado = True Then
                    If colorV_PK(i) <> Color.PaleGreen Then
                        colorV_PK(i) = Color.PaleGreen 'coloreamos a VERDE si esta dentro del toleranciaPK, coloreamos 1 vez
                        gridInf(2, i - 5).Style.BackColor = Color.PaleGreen
                    End If
                Else
                    If colorV_PK(i) <> Color.White Then
                        colorV_PK(i) = Color.White 'coloreamos a BLANCO si esta fuera de rango el PK, coloreamos 1 vez
                        gridInf(2, i - 5).Style.BackColor = Color.White
                    End If
                End If

                'FONDO de EXCAVACION
                If dist_fondoexcavacion <= oProyecto.referen_ToleranciaFondo Then
                    If colorV_fondo(i) <> Color.LightCoral Then
                        colorV_fondo(i) = Color.LightCoral 'coloreamos a LightCoral si estuviera por encima/debajo del fondo , 1 vez
                        gridInf(5, i - 5).Style.BackColor = Color.LightCoral
                    End If
                Else 'cota por debajo del fondo, BLANCO
                    If colorV_fondo(i) <> Color.White Then
                        colorV_fondo(i) = Color.White
                        gridInf(5, i - 5).Style.BackColor = Color.White
                    End If
                End If

            Next

        End If


        If oEquipo.Estado = 0 Or oEquipo2.Estado = 0 Or oEquipo3.Estado = 0 Then

            'coloca a "gris" todos los vertices del gridvertices
            For i = 1 To 4
                tablaVsup.Rows(i - 1)(1) = "- - -"
                tablaVsup.Rows(i - 1)(2) = "- - -"
                tablaVsup.Rows(i - 1)(3) = "- - -"
                tablaVsup.Rows(i - 1)(4) = "- - -"
                tablaVsup.Rows(i - 1)(5) = "- - -"
                colorV_distancia(i) = Color.White
                gridSup(3, i - 1).Style.BackColor = Color.White
            Next
        Else
            ' This loop mirrors the tablaVinf loop for vertices 1 to 4, using rows 0 to 3 via i -
            ' 1 and the same column layout.
            For i = 1 To 4
                x = oCajon.ListaPuntos(i).x_utm
                y = oCajon.ListaPuntos(i).y_utm
                z = oCajon.ListaPuntos(i).z_utm
                distancia_eje = oCajon.ListaPuntos(i).disteje
                pk_val = oCajon.ListaPuntos(i).pk
                dist_fondoexcavacion = z - oProyecto.referen_CotaFondo
                vertice_proyectado = oCajon.ListaPuntos(i).proyectado
                'calculo del pk referencia para poder hallar la distancia a los finales del cajón
                If oProyecto.referen_SentidoPK = 0 Then
                    If oProyecto.referen_VerticeReferencia = 0 Then
                        pk_refe = oProyecto.referen_PKdestino
                        pk_fintotal = oProyecto.referen_PKdestino + oProyecto.cajon_Largo
                        If i = 1 Or i = 4 Then
                            distpk_reaxial = pk_val - pk_refe
                        End If
                        If i = 2 Or i = 3 Then
                            distpk_reaxial = pk_val - pk_fintotal
                        End If
                    End If
                    If oProyecto.referen_VerticeReferencia = 1 Then
                        pk_refe = oProyecto.referen_PKdestino - oProyecto.cajon_Largo
                        pk_fintotal = oProyecto.referen_PKdestino
                        If i = 1 Or i = 4 Then
                            distpk_reaxial = pk_val - pk_refe
                        End If
                        If i = 2 Or i = 3 Then
                            distpk_reaxial = pk_val - pk_fintotal
                        End If
                    End If

                End If
                If oProyecto.referen_SentidoPK = 1 Then
                    If oProyecto.referen_VerticeReferencia = 0 Then
                        pk_refe = oProyecto.referen_PKdestino
                        pk_fintotal = oProyecto.referen_PKdestino - oProyecto.cajon_Largo
                        If i = 1 Or i = 4 Then
                            distpk_reaxial = pk_val - pk_refe
                        End If
                        If i = 2 Or i = 3 Then
                            distpk_reaxial = pk_val - pk_fintotal
                        End If
                    End If
                    If oProyecto.referen_VerticeReferencia = 1 Then
                        pk_refe = oProyecto.referen_PKdestino + oProyecto.cajon_Largo
                        pk_fintotal = oProyecto.referen_PKdestino
                        If i = 1 Or i = 4 Then
                            distpk_reaxial = pk_val - pk_refe
                        End If
                        If i = 2 Or i = 3 Then
                            distpk_reaxial = pk_val - pk_fintotal
                        End If
                    End If
                End If

                If vertice_proyectado = False Then
                    PKstr = "- - - "
                    Dstr = "- - - "
                    Dfondo_str = "- - - "
                Else
                    PKstr = Format(pk_val, ssDecimal)
                    Dstr = Format(distpk_reaxial, ssDecimal)
                    Dfondo_str = Format(distancia_eje, ssDecimal)
                End If
                tablaVsup.Rows(i - 1)(1) = PKstr
                tablaVsup.Rows(i - 1)(2) = Dstr
                tablaVsup.Rows(i - 1)(3) = Dfondo_str
                tablaVsup.Rows(i - 1)(4) = Format(z, ssDecimal)
                tablaVsup.Rows(i - 1)(5) = Format(dist_fondoexcavacion, ssDecimal)
                'distancia interior < toleranciainterior?-- > VERDE	?
                'distancia exterior > toleranciaexterior? -- > ROJO ?

                If Abs(distancia_eje) < oProyecto.cajon_toleranciaInt Then
                    If colorV_distancia(i) <> Color.PaleGreen Then
                        colorV_distancia(i) = Color.PaleGreen 'para presión de punto, colorea 1 sola vez
                        gridSup(3, i - 1).Style.BackColor = Color.PaleGreen
                    End If
                End If
                If oProyecto.cajon_toleranciaInt < Abs(distancia_eje) And Abs(distancia_eje) < oProyecto.cajon_toleranciaExt Then
                    If colorV_distancia(i) <> Color.NavajoWhite Then
                        colorV_distancia(i) = Color.NavajoWhite 'coloreamos a AMARILLO si la distancia se encuentre entre las dos tolerancias, coloreamos 1 vez
                        gridSup(3, i - 1).Style.BackColor = Color.NavajoWhite
                    End If
                End If
                If oProyecto.cajon_toleranciaExt < Abs(distancia_eje) Then
                    If colorV_distancia(i) <> Color.LightCoral Then
                        colorV_distancia(i) = Color.LightCoral 'coloreamos a ROJO si la distancia es menor > a la toleranciaext, coloreamos 1 vez
                        gridSup(3, i - 1).Style.BackColor = Color.LightCoral
                    End If
                End If

                If vertice_proyectado = False Then
                    If colorV_distancia(i) <> Color.White Then
                        colorV_distancia(i) = Color.White 'coloreamos a BLANCO si esta fuera de rango el PK, coloreamos 1 vez
                        gridSup(3, i - 1).Style.BackColor = Color.White
                    End If

                End If

                'PK
                If Abs(distpk_reaxial) <= oProyecto.referen_ToleranciaPK And vertice_proyectado = True Then
                    If colorV_PK(i) <> Color.PaleGreen Then
                        colorV_PK(i) = Color.PaleGreen 'coloreamos a VERDE si esta dentro del toleranciaPK, coloreamos 1 vez
                        gridSup(2, i - 1).Style.BackColor = Color.PaleGreen
                    End If
                Else
                    If colorV_PK(i) <> Color.White Then
                        colorV_PK(i) = Color.White 'coloreamos a BLANCO si esta fuera de rango el PK, coloreamos 1 vez
                        gridSup(2, i - 1).Style.BackColor = Color.White
                    End If
                End If

                'FONDO de EXCAVACION
                If dist_fondoexcavacion <= oProyecto.referen_ToleranciaFondo Then
                    If colorV_fondo(i) <> Color.LightCoral Then
                        colorV_fondo(i) = Color.LightCoral 'coloreamos a LightCoral si estuviera por encima/debajo del fondo , 1 vez
                        gridSup(5, i - 1).Style.BackColor = Color.LightCoral
                    End If
                Else 'cota por debajo del fondo, BLANCO
                    If colorV_fondo(i) <> Color.White Then
                        colorV_fondo(i) = Color.White
                        gridSup(5, i - 1).Style.BackColor = Color.White
                    End If
                End If

            Next

        End If

        'VENTANAS CON LA MINIMIZACION 

        If tlp5checkVerBloqueDatos.Checked = True Then
            ' All four blocks are made visible first. Each one is then hidden again if it would
            ' come too close to the edge of ventaplan.
            gridV1.Visible = True
            gridV2.Visible = True
            gridV3.Visible = True
            gridV4.Visible = True

            ' From here on N no longer counts control points. It is the pixel margin for the edge
            ' tests below.
            N = 4
            Dim ivf As Integer, ipk As Integer

            ' ipk and ivf independently pick which four vertices feed the floating blocks: 5 to 8
            ' when the setting is 0, and 1 to 4 otherwise. With cajon_verPKinfsup 0 and
            ' cajon_verDinfsup 1, gridV2 shows the chainage of vertex 6 and the axis distance of
            ' vertex 2.
            If oProyecto.cajon_verPKinfsup = 0 Then
                ipk = 0 + 5 'para acceder a la clase OCASJON, la fila VINFERIOR SE INCIA EN 4 Y, POR TANTO, EL VÉRTICE DE INICIO ES 5
                'si la fila es VSUP(vértice 1,2) hay que diexarlo como está, ya que la primera fila se corresponde con el vértice 1.
            Else
                ipk = 0 + 1 'para acceder a la clase OCAJON, la fila VSUP se inicia en 0 Y, POR TANTO, EL VÉRTICE DE INICIO ES 1.
            End If
            If oProyecto.cajon_verDinfsup = 0 Then
                ivf = 0 + 5  'para acceder a la clase OCASJON, la fila VINFERIOR SE INCIA EN 4 Y, POR TANTO, EL VÉRTICE DE INICIO ES 5
            Else
                ivf = 0 + 1 'para acceder a la clase OCAJON, la fila VSUP se inicia en 0 Y, POR TANTO, EL VÉRTICE DE INICIO ES 1.
            End If

            'VERTICE 1
            distancia_eje = oCajon.ListaPuntos(ivf).disteje
            pk_val = oCajon.ListaPuntos(ipk).pk
            'actualización de las cajas de texto

            gridV1.Item(1, 0).Value = Format(pk_val, ssDecimal)
            gridV1.Item(1, 1).Value = Format(distancia_eje, ssDecimal)

            ' The floating blocks are recoloured on every refresh, with no colour cache and
            ' regardless of checkAplicaTolerancia. A value exactly at a tolerance keeps the
            ' previous colour, and white is never set here.
            If Abs(distancia_eje) < oProyecto.cajon_toleranciaInt Then
                gridV1.Item(1, 1).Style.BackColor = Color.PaleGreen
            End If
            If oProyecto.cajon_toleranciaInt < Abs(distancia_eje) And Abs(distancia_eje) < oProyecto.cajon_toleranciaExt Then
                gridV1.Item(1, 1).Style.BackColor = Color.NavajoWhite
            End If
            If oProyecto.cajon_toleranciaExt < Abs(distancia_eje) Then
                gridV1.Item(1, 1).Style.BackColor = Color.LightCoral
            End If

            ' The block is placed at the ivf vertex, so it follows the vertex whose axis distance
            ' it shows, even when the chainage comes from the other four. recorX and recorY are
            ' offsets added to the position of ventaplan.
            rut_hallaposicionPanel_bloquedatos(ivf, recorX, recorY)
            gridV1.Left = ventaplan.Left + recorX
            gridV1.Top = ventaplan.Top + recorY

            'comprobación de que no se solape el bloque de datos del gridv1 con el contorno de la ventana de presentación
            If gridV1.Left - N < ventaplan.Left Or gridV1.Left + gridV1.Width + N > ventaplan.Left + ventaplan.Width _
                Or gridV1.Top - N < ventaplan.Top Or gridV1.Top + gridV1.Height + N > ventaplan.Top + ventaplan.Height Then
                ' The block is hidden when any side would come within N = 4 pixels of the edge of
                ' ventaplan. Example: with ventaplan.Left 10 and gridV1.Left 12, 12 - 4 = 8 is
                ' less than 10, so the block is hidden.
                gridV1.Visible = False
            Else
                gridV1.Visible = True
            End If


            'VERTICE 2
            distancia_eje = oCajon.ListaPuntos(ivf + 1).disteje
            pk_val = oCajon.ListaPuntos(ipk + 1).pk
            'actualización de las cajas de texto

            gridV2.Item(1, 0).Value = Format(pk_val, ssDecimal)
            gridV2.Item(1, 1).Value = Format(distancia_eje, ssDecimal)

            If Abs(distancia_eje) < oProyecto.cajon_toleranciaInt Then
                gridV2.Item(1, 1).Style.BackColor = Color.PaleGreen
            End If
            If oProyecto.cajon_toleranciaInt < Abs(distancia_eje) And Abs(distancia_eje) < oProyecto.cajon_toleranciaExt Then
                gridV2.Item(1, 1).Style.BackColor = Color.NavajoWhite
            End If
            If oProyecto.cajon_toleranciaExt < Abs(distancia_eje) Then
                gridV2.Item(1, 1).Style.BackColor = Color.LightCoral
            End If

            rut_hallaposicionPanel_bloquedatos(ivf + 1, recorX, recorY)
            gridV2.Left = ventaplan.Left + recorX
            gridV2.Top = ventaplan.Top + recorY

            'comprobación de que no se solape el bloque de datos del gridv2 con el contorno de la ventana de presentación
            If gridV2.Left - N < ventaplan.Left Or gridV2.Left + gridV2.Width + N > ventaplan.Left + ventaplan.Width _
                Or gridV2.Top - N < ventaplan.Top Or gridV2.Top + gridV2.Height + N > ventaplan.Top + ventaplan.Height Then
                gridV2.Visible = False
            Else
                gridV2.Visible = True
            End If


            'VERTICE 3
            distancia_eje = oCajon.ListaPuntos(ivf + 2).disteje
            pk_val = oCajon.ListaPuntos(ipk + 2).pk
            'actualización de las cajas de texto

            gridV3.Item(1, 0).Value = Format(pk_val, ssDecimal)
            gridV3.Item(1, 1).Value = Format(distancia_eje, ssDecimal)

            If Abs(distancia_eje) < oProyecto.cajon_toleranciaInt Then
                gridV3.Item(1, 1).Style.BackColor = Color.PaleGreen
            End If
            If oProyecto.cajon_toleranciaInt < Abs(distancia_eje) And Abs(distancia_eje) < oProyecto.cajon_toleranciaExt Then
                gridV3.Item(1, 1).Style.BackColor = Color.NavajoWhite
            End If
            If oProyecto.cajon_toleranciaExt < Abs(distancia_eje) Then
                gridV3.Item(1, 1).Style.BackColor = Color.LightCoral
            End If

            rut_hallaposicionPanel_bloquedatos(ivf + 2, recorX, recorY)
            gridV3.Left = ventaplan.Left + recorX
            gridV3.Top = ventaplan.Top + recorY

            'comprobación de que no se solape el bloque de datos del gridv3 con el contorno de la ventana de presentación
            If gridV3.Left - N < ventaplan.Left Or gridV3.Left + gridV3.Width + N > ventaplan.Left + ventaplan.Width _
                Or gridV3.Top - N < ventaplan.Top Or gridV3.Top + gridV3.Height + N > ventaplan.Top + ventaplan.Height Then
                gridV3.Visible = False
            Else
                gridV3.Visible = True
            End If


            'VERTICE 4
            distancia_eje = oCajon.ListaPuntos(ivf + 3).disteje
            pk_val = oCajon.ListaPuntos(ipk + 3).pk
            'actualización de las cajas de texto

            gridV4.Item(1, 0).Value = Format(pk_val, ssDecimal)
            gridV4.Item(1, 1).Value = Format(distancia_eje, ssDecimal)

            If Abs(distancia_eje) < oProyecto.cajon_toleranciaInt Then
                gridV4.Item(1, 1).Style.BackColor = Color.PaleGreen
            End If
            If oProyecto.cajon_toleranciaInt < Abs(distancia_eje) And Abs(distancia_eje) < oProyecto.cajon_toleranciaExt Then
                gridV4.Item(1, 1).Style.BackColor = Color.NavajoWhite
            End If
            If oProyecto.cajon_toleranciaExt < Abs(distancia_eje) Then
                gridV4.Item(1, 1).Style.BackColor = Color.LightCoral
            End If

            rut_hallaposicionPanel_bloquedatos(ivf + 3, recorX, recorY)
            gridV4.Left = ventaplan.Left + recorX
            gridV4.Top = ventaplan.Top + recorY

            'comprobación de que no se solape el bloque de datos del gridv4 con el contorno de la ventana de presentación
            If gridV4.Left - N < ventaplan.Left Or gridV4.Left + gridV4.Width + N > ventaplan.Left + ventaplan.Width _
                Or gridV4.Top - N < ventaplan.Top Or gridV4.Top + gridV4.Height + N > ventaplan.Top + ventaplan.Height Then
                gridV4.Visible = False
            Else
                gridV4.Visible = True
            End If

        Else
            gridV1.Visible = False
            gridV2.Visible = False
            gridV3.Visible = False
            gridV4.Visible = False
        End If

        ' This lets pending paint and input messages run, so the grid changes show at once. Other
        ' event handlers, timer ticks included, can run inside this call.
        System.Windows.Forms.Application.DoEvents()
    End Sub


#End Region

#End Region


#End Region




End Class
