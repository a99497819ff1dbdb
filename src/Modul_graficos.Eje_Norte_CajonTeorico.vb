' Draws the plan-view overlays of the alignment onto the shared Graphics object g: the axis itself
' with its tick marks and chainage labels, a north arrow, and the theoretical box. World
' coordinates go through conversion_coordenadas to screen positions, and the lines and text are
' drawn by pinta_recta3 and nuevoDrawRotatedText. The routines share module-level state: g,
' escala, angulogiroRad, the oProyecto display settings and the ejecargado flag. Azimuths are in
' gons, so a full turn is 400 and a quarter turn is 100, and they are converted to degrees only
' for text rotation. The master chainage marks in dibuja_eje look PKs up in matdibupla, so that
' table and numsecmentosPKeje must already be filled when it runs.
Option Explicit On
Imports System.Math
Imports System.Reflection
Imports System.Resources

Partial Module Modul_graficos
#Region "Variables y rutinas generales"
#End Region

#Region "Funciones Dibujan"
    ''' <summary>
    ''' Walks the axis records in consecutive pairs, drawing each straight, arc or clothoid in
    ''' yellow with an optional perpendicular tick at its start and one at the end of the last
    ''' element. It then optionally labels every record's PK, and optionally draws regular chainage
    ''' ticks and master labels by stepping through the PK range. Many locals are reused between
    ''' these phases, so values such as avance, regis and colorx carry over from the first loop into
    ''' the later ones.
    ''' </summary>
    Private Sub dibuja_eje(ByVal alisteje As ArrayList)
        Dim Zs As Double
        Dim colorx As Color

        Dim regis As Integer
        Dim avance As Double
        Dim radio2 As Double
        Dim radioant As Double
        Dim fillstylex As Integer
        Dim PK2 As Double

        Dim x0 As Double
        Dim y0 As Double

        Dim cx As Double
        Dim cy As Double
        Dim DX As Double
        Dim DY As Double
        Dim Xs As Double
        Dim Ys As Double
        Dim r As Double

        Dim al As Double
        Dim ax As Double
        Dim am As Double
        Dim ay As Double
        Dim objreg As regismatplanta_proyec
        objreg = Nothing
        Dim tipo As Integer
        Dim X1 As Double
        Dim Y As Double
        Dim PK1 As Double
        Dim radio As Double
        Dim radio1 As Double
        Dim radiosig As Double
        Dim longitud As Double
        Dim piincre As Double
        Dim incre As Double
        Dim azimut As Double
        Dim Az1 As Double
        Dim Az2 As Double
        Dim Az3 As Double
        Dim AzEje01 As Double
        Dim AzEje02 As Double
        Dim param1 As Double
        Dim param2 As Double
        Dim paramant As Double
        Dim paramsig As Double
        Dim X12 As Double
        Dim Y12 As Double
        Dim X2 As Double
        Dim Y2 As Double
        Dim Xini As Double
        Dim Yini As Double
        Dim D1 As Double
        Dim D2 As Double
        Dim Xp1 As Double
        Dim Yp1 As Double
        Dim Xp2 As Double
        Dim Yp2 As Double
        Dim tipo1 As String = ""
        Dim tipo2 As String = ""
        Dim R1 As Double
        Dim R2 As Double
        Dim AzM1 As Double
        Dim AzM2 As Double

        ' Nothing is drawn at all, neither axis, ticks nor labels, unless an axis has been loaded.
        If ejecargado = True Then 'OCULTAR EJES
        Else : Exit Sub
        End If

        Dim ii As Integer

        'PinTainos nombre, PK y radiaciones del eje
        For ii = 0 To alisteje.Count - 2
            ' Each pass reads the full current record and then only the azimuth of the next one,
            ' which is why the loop stops at Count - 2. With fewer than two records this loop
            ' draws no geometry.
            objreg = alisteje.Item(ii)
            tipo = objreg.protipo
            PK1 = objreg.propk
            X12 = objreg.proX
            Y12 = objreg.proY
            Az1 = objreg.proAz
            radio = objreg.proradio
            longitud = objreg.prolongitud
            param1 = objreg.proparam
            X2 = objreg.proX2
            Y2 = objreg.proY2

            ' Az2 is the next element's start azimuth; it only feeds AzEje01/AzEje02, which orient
            ' the closing tick at the end of the axis.
            objreg = alisteje.Item(ii + 1)
            Az2 = objreg.proAz
            If ii = 4 And radio = 0 Then
                radio = radioant
            End If
            ' Perpendiculars to the element's start direction, wrapped into 0..400 gons; e.g. Az1
            ' = 350 gives AzM1 = 450 - 400 = 50 and AzM2 = 250.
            AzM1 = Az1 + 100
            If AzM1 >= 400 Then AzM1 = AzM1 - 400
            AzM2 = Az1 - 100
            If AzM2 < 0 Then AzM2 = AzM2 + 400
            AzEje01 = Az2 + 100
            If AzEje01 >= 400 Then AzEje01 = AzEje01 - 400
            AzEje02 = Az2 - 100
            If AzEje02 < 0 Then AzEje02 = AzEje02 + 400

            PK1 = Math.Round(PK1, 6)

            If tipo = 1 Then  'RECTA

                ' A zero-length straight is skipped entirely, including its start tick.
                If longitud = 0 Then Continue For

                conversion_coordenadas(X12, Y12, X2, Y2, al, ax, am, ay)
                regis = 1 : colorx = Color.Yellow : fillstylex = 255
                pinta_recta3(g, al, ax, am, ay, 1, regis, colorx, fillstylex)
                tipo1 = "recta"
                ' The tick side for a straight follows the radius of the preceding element, so its
                ' sign decides which arm is the long one.
                If ii > 0 Then
                    objreg = alisteje.Item(ii - 1)
                    radio = objreg.proradio
                End If
                'PinTa PK
                If oProyecto.eje_verPKsingular = "true" Then
                    cx = X12 : cy = Y12
                    ' The tick has a long arm of 60/escala and a short arm of 8/escala, with the
                    ' long arm on the AzM1 side when radio >= 0 and on the AzM2 side otherwise;
                    ' with escala = 2 the arms measure 30 and 4 drawing units.
                    If radio >= 0 Then
                        'distancia perpendicular al eje
                        r = 60 / escala
                        azimut = AzM1
                    Else
                        'distancia perpendicular al eje
                        r = 8 / escala
                        azimut = AzM1
                    End If
                    analiza_recta(avance, cx, cy, azimut, r, Xs, Ys, Zs)

                    ' The first offset point becomes one end of the tick line and the second
                    ' offset point (Xp2) the other, so the tick crosses the axis at the element's
                    ' start point.
                    Xp1 = Xs : Yp1 = Ys

                    cx = X12 : cy = Y12
                    If radio >= 0 Then
                        'distancia perpendicular al eje
                        r = 8 / escala
                        azimut = AzM2
                    Else
                        'distancia perpendicular al eje
                        r = 60 / escala
                        azimut = AzM2
                    End If

                    analiza_recta(avance, cx, cy, azimut, r, Xs, Ys, Zs)

                    Xp2 = Xs : Yp2 = Ys

                    conversion_coordenadas(Xp1, Yp1, Xp2, Yp2, al, ax, am, ay)
                    pinta_recta3(g, al, ax, am, ay, 1, regis, colorx, fillstylex)
                End If

            ElseIf tipo = 2 Then  'ARCO

                If longitud = 0 Then Continue For
                Xini = X12
                Yini = Y12

                ' avance and radio1 are passed together with the running distance piincre, so each
                ' call yields the point that far along the arc from (cx, cy) with start azimuth
                ' Az1.
                avance = PK1

                cx = X12
                cy = Y12

                azimut = Az1
                r = longitud
                radio1 = radio
                DX = X12 : DY = Y12

                ' The step is about 1/20 of a length unit whenever the length is at least 1, e.g.
                ' longitud = 45.5 gives 45.5 / 45 / 20 ≈ 0.0506, about 900 chords. Shorter
                ' elements are split into exactly 20 chords, e.g. 0.5 gives 0.025.
                If Truncate(r) > 0 Then
                    incre = r / Truncate(r) / 20
                Else
                    incre = r / 20
                End If
                D1 = X12 : D2 = Y12
                piincre = incre
                ' Each pass draws a chord from the previous point (D1, D2) to the newly computed
                ' point, then makes that point the start of the next chord; the first chord starts
                ' at the element's start coordinates.
                Do
                    analiza_circulo(avance, cx, cy, azimut, radio1, piincre, Xs, Ys, Zs)
                    R1 = Xs : R2 = Ys
                    X12 = D1 : Y12 = D2
                    X2 = R1 : Y2 = R2
                    conversion_coordenadas(X12, Y12, X2, Y2, al, ax, am, ay)
                    regis = 1 : colorx = Color.Yellow : fillstylex = 255
                    pinta_recta3(g, al, ax, am, ay, 1, regis, colorx, fillstylex)
                    D1 = R1 : D2 = R2
                    X1 = R1 : Y = R2
                    ' The 0.000001 tolerance in the loop test keeps the final chord when
                    ' accumulated floating-point steps overshoot the length slightly, e.g. twenty
                    ' additions of 0.05 can give just over 1.
                    piincre = piincre + incre
                Loop While piincre <= r + 0.000001
                tipo1 = "arco"
                If ii > alisteje.Count - 1 Then
                    objreg = alisteje.Item(ii + 1)
                    radio = objreg.proradio
                End If
                ' Same start tick as for a straight, anchored at the arc's saved start point
                ' because X12/Y12 were overwritten by the chord loop.
                If oProyecto.eje_verPKsingular = "true" Then
                    cx = Xini
                    cy = Yini
                    If radio >= 0 Then
                        'distancia perpendicular al eje
                        r = 60 / escala
                        azimut = AzM1
                    Else
                        'distancia perpendicular al eje
                        r = 8 / escala
                        azimut = AzM1
                    End If
                    analiza_recta(avance, cx, cy, azimut, r, Xs, Ys, Zs)

                    Xp1 = Xs : Yp1 = Ys

                    cx = Xini
                    cy = Yini
                    If radio >= 0 Then
                        'distancia perpendicular al eje
                        r = 8 / escala
                        azimut = AzM2
                    Else
                        'distancia perpendicular al eje
                        r = 60 / escala
                        azimut = AzM2
                    End If

                    analiza_recta(avance, cx, cy, azimut, r, Xs, Ys, Zs)

                    Xp2 = Xs : Yp2 = Ys

                    conversion_coordenadas(Xp1, Yp1, Xp2, Yp2, al, ax, am, ay)
                    pinta_recta3(g, al, ax, am, ay, 1, regis, colorx, fillstylex)
                End If

            ElseIf tipo = 3 Then  'CLOTOIDE

                If longitud = 0 Then Continue For

                Xini = X12
                Yini = Y12

                avance = PK1
                cx = X12
                cy = Y12
                azimut = Az1
                r = longitud
                radio1 = radio
                param2 = param1
                DX = X12 : DY = Y12

                ' The previous element's type, radius and parameter are gathered as context for
                ' the clothoid computation. At ii = 0, tipo1 keeps whatever value it already had,
                ' an empty string on the first record.
                If ii > 0 Then
                    objreg = alisteje.Item(ii - 1)
                    tipo = objreg.protipo
                    radio2 = objreg.proradio
                    paramant = objreg.proparam
                    If tipo = 1 Then tipo1 = "recta"
                    If tipo = 2 Then tipo1 = "arco"
                    If tipo = 3 Then tipo1 = "clotoide"

                End If

                ' The next element supplies the end conditions: its radius, parameter, PK, azimuth
                ' and start point. Note that tipo is overwritten here with the next element's
                ' type.
                objreg = alisteje.Item(ii + 1)
                tipo = objreg.protipo
                radiosig = objreg.proradio
                paramsig = objreg.proparam
                PK2 = objreg.propk
                Az3 = objreg.proAz
                x0 = objreg.proX
                y0 = objreg.proY

                ' For the last drawn element the following record is the axis end and is not used
                ' as a type. The transition is therefore synthesised: after a straight it is
                ' treated as ending in an arc of this clothoid's own radius, and after an arc as
                ' ending in a straight.
                If ii <> alisteje.Count - 2 Then
                    If tipo = 1 Then tipo2 = "recta"
                    If tipo = 2 Then tipo2 = "arco"
                    If tipo = 3 Then tipo2 = "clotoide"

                Else
                    If tipo1 = "recta" Then tipo2 = "arco" : radiosig = radio1 : paramsig = 0
                    If tipo1 = "arco" Then tipo2 = "recta" : radiosig = 0 : paramsig = 0
                End If
                ' A clothoid between a straight and another clothoid is computed as
                ' straight-to-arc, and a clothoid between another clothoid and a straight as
                ' arc-to-straight. In both cases the clothoid's own radius is used for the
                ' substituted arc.
                If tipo1 = "recta" And tipo2 = "clotoide" Then tipo2 = "arco" : radiosig = radio1 : paramsig = 0
                If tipo1 = "clotoide" And tipo2 = "recta" Then tipo1 = "arco" : radio2 = radio1 : paramant = 0

                'CLOTOIDE
                If Truncate(r) > 0 Then
                    incre = r / Truncate(r) / 20
                Else
                    incre = r / 20
                End If
                D1 = X12 : D2 = Y12
                piincre = incre
                ' azimut, radio1 and param2 are reloaded on every pass so that each call starts
                ' from the element's initial azimuth, radius and parameter, whatever the previous
                ' call left in them.
                Do
                    azimut = Az1
                    radio1 = radio
                    param2 = param1

                    analiza_rep_clotoide(avance, cx, cy, azimut, radio1, piincre, param2, radio2, radiosig, PK2, Az3, x0, y0, tipo1, tipo2, Xs, Ys, Zs)
                    R1 = Xs : R2 = Ys
                    X12 = D1 : Y12 = D2
                    X2 = R1 : Y2 = R2
                    conversion_coordenadas(X12, Y12, X2, Y2, al, ax, am, ay)
                    regis = 1 : colorx = Color.Yellow : fillstylex = 255
                    pinta_recta3(g, al, ax, am, ay, 1, regis, colorx, fillstylex)
                    D1 = R1 : D2 = R2
                    X1 = R1 : Y = R2
                    piincre = piincre + incre
                Loop While piincre <= r + 0.000001

                'CIERRA GENERACION CLOTOIDE
                tipo1 = "clotoide"
                If ii > alisteje.Count - 1 Then
                    objreg = alisteje.Item(ii + 1)
                    radio = objreg.proradio
                End If

                If oProyecto.eje_verPKsingular = "true" Then
                    cx = Xini
                    cy = Yini
                    If radio >= 0 Then
                        'distancia perpendicular al eje
                        r = 60 / escala
                        azimut = AzM1
                    Else
                        'distancia perpendicular al eje
                        r = 8 / escala
                        azimut = AzM1
                    End If
                    analiza_recta(avance, cx, cy, azimut, r, Xs, Ys, Zs)

                    Xp1 = Xs : Yp1 = Ys

                    cx = Xini
                    cy = Yini
                    If radio >= 0 Then
                        'distancia perpendicular al eje
                        r = 8 / escala
                        azimut = AzM2
                    Else
                        'distancia perpendicular al eje
                        r = 60 / escala
                        azimut = AzM2
                    End If

                    analiza_recta(avance, cx, cy, azimut, r, Xs, Ys, Zs)

                    Xp2 = Xs : Yp2 = Ys

                    conversion_coordenadas(Xp1, Yp1, Xp2, Yp2, al, ax, am, ay)
                    pinta_recta3(g, al, ax, am, ay, 1, regis, colorx, fillstylex)
                End If
            End If 'CIERRA SI TIPO=3 clotoide

            ' On the last pair a closing tick is drawn at the final record's point, perpendicular
            ' to its azimuth, with the tick side taken from the current element's radius.
            If ii = alisteje.Count - 2 Then

                objreg = alisteje.Item(ii)
                radio = objreg.proradio

                objreg = alisteje.Item(ii + 1)
                tipo = objreg.protipo
                PK1 = objreg.propk
                X12 = objreg.proX
                Y12 = objreg.proY
                Az1 = objreg.proAz

                If oProyecto.eje_verPKsingular = "true" Then
                    cx = X12 : cy = Y12
                    If radio >= 0 Then
                        'distancia perpendicular al eje
                        r = 60 / escala
                        azimut = AzEje01
                    Else
                        'distancia perpendicular al eje
                        r = 8 / escala
                        azimut = AzEje01
                    End If
                    analiza_recta(avance, cx, cy, azimut, r, Xs, Ys, Zs)

                    Xp1 = Xs : Yp1 = Ys

                    cx = X12 : cy = Y12
                    If radio >= 0 Then
                        'distancia perpendicular al eje
                        r = 8 / escala
                        azimut = AzEje02
                    Else
                        'distancia perpendicular al eje
                        r = 60 / escala
                        azimut = AzEje02
                    End If

                    analiza_recta(avance, cx, cy, azimut, r, Xs, Ys, Zs)

                    Xp2 = Xs : Yp2 = Ys

                    conversion_coordenadas(Xp1, Yp1, Xp2, Yp2, al, ax, am, ay)
                    pinta_recta3(g, al, ax, am, ay, 1, regis, colorx, fillstylex)
                End If
            End If

        Next ii

        'nombre y PK
        If oProyecto.eje_verPKsingular Then
            Dim tipofuente As String
            Dim sizefuente As Integer
            Dim color1 As Color
            Dim longfuente As Integer
            Dim Azimut2 As Single
            Dim fuente As Double
            Dim separa1 As Double
            Dim separa2 As Double
            Dim AzT1 As Double
            Dim AzT2 As Double
            ' Singular PK labels: each record gets its chainage text, placed beside the axis on
            ' the side chosen by the sign of its radius.
            tipofuente = oProyecto.eje_fuentePKsingular
            sizefuente = oProyecto.eje_sizePKsingular
            color1 = Color.FromArgb(CInt(oProyecto.color_PKeje))
            Dim brush1 As System.Drawing.SolidBrush
            brush1 = New SolidBrush(color1)
            ' Unlike the geometry loop, this loop also covers the final record, so the end of the
            ' axis is labelled as well.
            For ii = 0 To alisteje.Count - 1
                objreg = alisteje.Item(ii)
                PK1 = objreg.propk
                X12 = objreg.proX
                Y12 = objreg.proY
                Az1 = objreg.proAz
                radio = objreg.proradio

                ' A zero radius, as on a straight, borrows the previous element's radius so the
                ' label stays on the same side as that element's tick.
                If radio = 0 And ii > 0 Then
                    objreg = alisteje.Item(ii - 1)
                    radio = objreg.proradio
                End If
                PK1 = Math.Round(PK1, 3)
                ' The PK is turned into km+m text. For example, 1234.5678 is rounded to 1234.568,
                ' giving "1234.568"; this splits into "1234" and ".568" and becomes "1+234.568".
                ' 45.2 becomes "0+045.200". The split assumes exactly three decimals plus one
                ' separator character at the end.
                Dim n2 As String = Format(PK1, "0.000")
                Dim Ptexto2 As String = n2
                Dim PK1metros As String = "" 'Inicializo Pk1 metros
                Dim Pk1m As String = Mid(Ptexto2, 1, Len(Ptexto2) - 4) ' Creamos Pk1m como Ptexto sin decimales
                Dim Pk1mm As String = Mid(Ptexto2, Len(Ptexto2) - 3, 4) ' Creamos Pk1mm como los decimales de Ptexto

                If Len(Pk1m) > 3 Then PK1metros = (Mid(Pk1m, 1, Len(Pk1m) - 3)) & "+" & (Mid(Pk1m, Len(Pk1m) - 2, 3))
                If Len(Pk1m) = 3 Then PK1metros = "0" & "+" & Pk1m
                If Len(Pk1m) = 2 Then PK1metros = "0" & "+" & "0" & Pk1m
                If Len(Pk1m) = 1 Then PK1metros = "0" & "+" & "00" & Pk1m
                Ptexto2 = PK1metros & Pk1mm
                n2 = " " & Ptexto2
                ' The text length in characters (n2 includes a leading space) is the basis for the
                ' width estimate used to push labels off the axis on the negative-radius side.
                longfuente = Len(n2) + 1   'Para que el centrado sea perfecto, hay que añadirle 1, exacto

                ' The gon azimuth is converted to degrees (×0.9). Adding 270 and then 90 is a net
                ' +360, so apart from wrapping the rotation is Az1×0.9 plus the view rotation;
                ' e.g. Az1 = 50 gives 45 → 315 → 405, which wraps to 45 when the view is not
                ' rotated.
                Azimut2 = Az1 * 0.9
                Azimut2 = Azimut2 + 270
                If Azimut2 > 360 Then Azimut2 = Azimut2 - 360
                Azimut2 = Azimut2 + 90

                ' The last record's own radius is ignored in favour of the previous element's, so
                ' the end label matches the closing tick's side.
                If ii = alisteje.Count - 1 And ii > 0 Then
                    objreg = alisteje.Item(ii - 1)
                    radio = objreg.proradio
                End If

                ' The anchor is first moved 6/escala forward along the axis so the label does not
                ' sit exactly on the tick.
                separa1 = 6 / escala
                cx = X12 : cy = Y12 : azimut = Az1
                r = separa1
                analiza_recta(avance, cx, cy, azimut, r, Xs, Ys, Zs)
                X12 = Xs : Y12 = Ys

                separa2 = 60 / escala
                ' For radio >= 0 the label goes 60/escala out on the Az1+100 side. Otherwise it
                ' goes out on the opposite side, extended by longfuente × (sizefuente / 1.3333333)
                ' / escala so that the text clears the axis by a comparable distance.
                If radio >= 0 Then
                    AzT1 = Az1 + 100
                    If AzT1 > 400 Then AzT1 = AzT1 - 400
                    cx = X12 : cy = Y12 : azimut = AzT1
                    r = separa2
                Else
                    fuente = sizefuente / 1.3333333
                    AzT2 = Az1 - 100
                    If AzT2 < 0 Then AzT2 = AzT2 + 400
                    cx = X12 : cy = Y12 : azimut = AzT2
                    r = separa2 + longfuente * fuente / escala
                End If
                analiza_recta(avance, cx, cy, azimut, r, Xs, Ys, Zs)
                Xp1 = Xs : Yp1 = Ys

                ' The view rotation angulogiroRad is added in degrees and negated, so labels turn
                ' with the rotated plan; the result is wrapped only once.
                Dim Azimut3 As Single = -angulogiroRad * 180 / Math.PI
                If Azimut3 >= 360 Then Azimut3 = Azimut3 - 360
                Azimut2 = Azimut2 + Azimut3
                If Azimut2 > 360 Then Azimut2 = Azimut2 - 360

                ' The single-point form of conversion_coordenadas yields the screen anchor for the
                ' rotated text.
                conversion_coordenadas(Xp1, Yp1, al, ax)
                nuevoDrawRotatedText(g, tipofuente, sizefuente, brush1, n2, al, ax, Azimut2)
            Next ii
            brush1.Dispose()
        End If

        ' Regular chainage marks: PK1 steps through the PK range by the normal interval when
        ' normal marks are enabled, otherwise by the master interval. Only PKs found exactly in
        ' matdibupla get a tick, and only multiples of the master interval get a long tick and a
        ' label.
        If oProyecto.eje_verPKmaestro Then
            Dim intervalomaestro As Integer = oProyecto.eje_intervaloPKmaestro
            Dim intervalonormal As Integer = oProyecto.eje_intervaloPKnormal
            Dim sizefuenteM As Integer = oProyecto.eje_sizePKmaestro
            Dim tipofuenteM As String = oProyecto.eje_fuentePKmaestro
            Dim color1M As Color = Color.FromArgb(CInt(oProyecto.color_PKeje))
            Dim brush1M As SolidBrush
            brush1M = New SolidBrush(color1M)
            Dim longfuente As Integer
            Dim Azimut2 As Single
            Dim fuente As Double

            Dim pintamedio As Boolean = False

            ' The range runs from the first record's PK up to, but not including, the last
            ' record's PK.
            objreg = alisteje.Item(0)
            Dim PKini As Double = objreg.propk
            objreg = alisteje.Item(alisteje.Count - 1)
            Dim PKfin As Double = objreg.propk

            'Busca el primer PKmaestro mayor que el PKini manteniendo	su numero de decimales
            Dim PKcoord As Double = Int(PKini)
            ' The start is floored to the master interval; e.g. PKini = 1234.5 with interval 1000
            ' gives Int = 1234, then 1000. A start between 0 and the interval is raised to the
            ' interval, and a start of 0 stays 0. The normal-interval branch floors to the master
            ' interval as well.
            Dim PKiniexacto As Double = PKini
            If PKcoord < intervalomaestro And Not PKcoord = 0 Then PKcoord = intervalomaestro
            If PKcoord > intervalomaestro Then PKcoord = Int(PKcoord / intervalomaestro) * intervalomaestro
            If oProyecto.eje_verPKnormal Then
                If PKcoord < intervalonormal And Not PKcoord = 0 Then PKcoord = intervalonormal
                If PKcoord > intervalonormal Then PKcoord = Int(PKcoord / intervalomaestro) * intervalomaestro
            End If

            PK1 = PKcoord
            ' When the starting mark coincides exactly with the first PK it is not drawn, and
            ' stepping begins from the next interval.
            If PK1 = PKiniexacto Then GoTo siguiente

buscar:
            ' Linear scan of rows 1..numsecmentosPKeje for a row whose column 0 equals PK1
            ' exactly; columns 1 to 3 give X, Y and azimuth. A PK with no exact match is skipped
            ' without drawing.
            For ii = 1 To numsecmentosPKeje
                If PK1 = matdibupla(ii, 0) Then 'todo el km en el mismo tramo
                    tipo = matdibuplatip(ii)
                    X12 = matdibupla(ii, 1)
                    Y12 = matdibupla(ii, 2)
                    Az1 = matdibupla(ii, 3)
                    GoTo pintar
                End If
            Next ii
            GoTo siguiente
pintar:

            'Comprueba si el PK1 dibujado es un maestro
            Dim tramo As Double = Int(PK1 / intervalomaestro) * intervalomaestro
            ' A mark is a master mark when PK1 is an exact multiple of intervalomaestro; e.g. with
            ' 100, PK1 = 200 is a master and 220 is not.
            If (PK1 - tramo = 0) Then
                pintamedio = True
            Else
                pintamedio = False
            End If

            'PINTA RAYITAS-----------------------------
            AzM1 = Az1 + 100
            If AzM1 >= 400 Then AzM1 = AzM1 - 400
            AzM2 = Az1 - 100
            If AzM2 < 0 Then AzM2 = AzM2 + 400
            ' Master ticks span 8/escala on the Az1+100 side and 33/escala on the Az1-100 side;
            ' other ticks span 4/escala on each side.
            cx = X12
            cy = Y12
            azimut = AzM1
            If pintamedio Then r = 8 / escala Else r = 4 / escala
            analiza_recta(avance, cx, cy, azimut, r, Xs, Ys, Zs)
            Xp1 = Xs : Yp1 = Ys

            cx = X12
            cy = Y12
            azimut = AzM2
            If pintamedio Then r = 33 / escala Else r = 4 / escala
            analiza_recta(avance, cx, cy, azimut, r, Xs, Ys, Zs)
            Xp2 = Xs : Yp2 = Ys

            conversion_coordenadas(Xp1, Yp1, Xp2, Yp2, al, ax, am, ay)

            ' The line width, colour and fill used here are whatever regis, colorx and fillstylex
            ' were last set to in the axis loop.
            pinta_recta3(g, al, ax, am, ay, 1, regis, colorx, fillstylex)


            ' Only master marks get text, formatted the same way as the singular PK labels.
            If pintamedio Then
                'PINTA NUM PK1-----------------------------
                PK1 = Math.Round(PK1, 3)
                Dim n As String = Format(PK1, "0.000")
                Dim Ptexto As String = n
                Dim PK1metros As String = "" 'Inicializo Pk1 metros
                Dim Pk1m As String = Mid(Ptexto, 1, Len(Ptexto) - 4) ' Creamos Pk1m como Ptexto sin decimales
                Dim Pk1mm As String = Mid(Ptexto, Len(Ptexto) - 3, 4) ' Creamos Pk1mm como los decimales de Ptexto

                If Len(Pk1m) > 3 Then PK1metros = (Mid(Pk1m, 1, Len(Pk1m) - 3)) & "+" & (Mid(Pk1m, Len(Pk1m) - 2, 3))
                If Len(Pk1m) = 3 Then PK1metros = "0" & "+" & Pk1m
                If Len(Pk1m) = 2 Then PK1metros = "0" & "+" & "0" & Pk1m
                If Len(Pk1m) = 1 Then PK1metros = "0" & "+" & "00" & Pk1m
                Ptexto = PK1metros & Pk1mm
                n = " " & Ptexto
                longfuente = Len(n) + 1   'Para que el centrado sea perfecto, hay que añadirle 1, exacto

                Azimut2 = Az1 * 0.9
                Azimut2 = Azimut2 + 270
                If Azimut2 > 360 Then Azimut2 = Azimut2 - 360
                Azimut2 = Azimut2 + 90

                ' The label anchor is moved 6/escala forward and then out on the Az1-100 side by
                ' 33/escala plus the estimated text width, with the master font size used for the
                ' estimate.
                cx = X12 : cy = Y12 : azimut = Az1
                r = 6 / escala
                analiza_recta(avance, cx, cy, azimut, r, Xs, Ys, Zs)
                X12 = Xs : Y12 = Ys

                r = 33 / escala

                fuente = sizefuenteM / 1.3333333
                cx = X12 : cy = Y12 : azimut = Az1 - 100
                If azimut < 0 Then azimut = azimut + 400
                r = r + longfuente * fuente / escala

                analiza_recta(avance, cx, cy, azimut, r, Xs, Ys, Zs)
                Xp1 = Xs : Yp1 = Ys

                Dim Azimut3 As Single = -angulogiroRad * 180 / Math.PI
                If Azimut3 >= 360 Then Azimut3 = Azimut3 - 360
                Azimut2 = Azimut2 + Azimut3
                If Azimut2 > 360 Then Azimut2 = Azimut2 - 360

                conversion_coordenadas(Xp1, Yp1, al, ax)
                nuevoDrawRotatedText(g, tipofuenteM, sizefuenteM, brush1M, n, al, ax, Azimut2)

            End If

siguiente:
            ' Stepping with both flags on, e.g. PKini = 0, PKfin = 250, normal 20 and master 100:
            ' 0 equals PKini and is skipped, then 20, 40 … 240 are tried, with 100 and 200 drawn
            ' as master marks. The GoTo loop ends once PK1 reaches PKfin.
            If CBool(oProyecto.eje_verPKmaestro) And CBool(oProyecto.eje_verPKnormal) Then
                PK1 = PK1 + intervalonormal
                If PK1 < PKfin Then GoTo buscar
            End If
            If CBool(oProyecto.eje_verPKmaestro) And Not CBool(oProyecto.eje_verPKnormal) Then
                PK1 = PK1 + intervalomaestro
                If PK1 < PKfin Then GoTo buscar
            End If
            ' The brush is disposed only after the whole stepping loop, because every master label
            ' shares it.
            brush1M.Dispose()
        End If

    End Sub
    ''' <summary>
    ''' Draws a north arrow in screen pixels near the top-right corner of the plan window, rotated
    ''' to match the plan view rotation. The arrow consists of a circle, a triangle and an "N".
    ''' </summary>
    Public Sub dibuja_brujulaNorte()
        Dim colorN As Color = Color.White

        ' Black on a black background, white on any other background.
        If oProyecto.color_fondo = Color.Black.ToArgb Then
            colorN = Color.White
        Else
            colorN = Color.Black
        End If

        Dim DX, DY As Integer
        'angulo de visualizacion : RotateTransform(Azimut2, Appen)
        Dim Azimut2 As Single

        Dim cx As Double
        Dim cy As Double
        ' The arrow's centre is 45 pixels in from the right edge and 45 pixels down from the top,
        ' so it follows the window width.
        cx = Form1.ventaplan.Width - 45
        cy = 45

        DX = 18
        DY = 10

        ' The same view-rotation angle in degrees that the chainage labels add, so north stays
        ' consistent with the rotated plan.
        Azimut2 = -angulogiroRad * 180 / Math.PI
        If Azimut2 >= 360 Then Azimut2 = Azimut2 - 360

        ' Translate to the origin, rotate, and translate back, all appended, so the rotation
        ' pivots on the arrow centre and not on the graphics origin.
        g.TranslateTransform(-cx, -cy, Drawing2D.MatrixOrder.Append)

        g.RotateTransform(Azimut2, Drawing2D.MatrixOrder.Append)
        g.TranslateTransform(cx, cy, Drawing2D.MatrixOrder.Append)

        ' The circle has radius 13.5 px (DX × 0.75). The triangle apex is 22 px above the centre
        ' and its 20 px base is 18 px below it, so the apex sticks out above the circle.
        pinta_circulo3(g, cx, cy, DX * 0.75, 1, 1, colorN, 255)

        Dim brush1 As SolidBrush
        brush1 = New SolidBrush(colorN)

        pinta_recta3(g, cx, cy - DX - 4, cx - 10, cy + DX, 1, 3, colorN, 255)
        pinta_recta3(g, cx, cy - DX - 4, cx + 10, cy + DX, 1, 3, colorN, 255)
        pinta_recta3(g, cx - 10, cy + DX, cx + 10, cy + DX, 1, 3, colorN, 255)
        ' The "N" is drawn at size DY = 10 just above the apex, nudged left by DY × 0.7 so it
        ' reads as centred.
        nuevoDrawRotatedText(g, "Arial", DY, brush1, "N", cx - DY * 0.7, cy - DX - 20, 0)
        brush1.Dispose()

        ' The inverse sequence undoes the rotation on the shared g, so later drawing is not
        ' rotated around the arrow.
        g.TranslateTransform(-cx, -cy, Drawing2D.MatrixOrder.Append)
        g.RotateTransform(-Azimut2, Drawing2D.MatrixOrder.Append)
        g.TranslateTransform(cx, cy, Drawing2D.MatrixOrder.Append)

    End Sub
    ''' <summary>
    ''' Draws the theoretical box from the four vertices in oCajon.mat_Vteo as a closed
    ''' quadrilateral, plus two lines meeting at the midpoint of its second side. Line style, width
    ''' and colour come from the project settings, and nothing is drawn when no axis is loaded.
    ''' </summary>
    Private Sub dibuja_cajon_teorico()
        Dim tipolinea As Integer = oProyecto.cajonteorico_tipolinea
        Dim ancholinea As Integer = oProyecto.cajonteorico_ancholinea
        Dim color1 As Color = Color.FromArgb(CInt(oProyecto.color_CajonTeorico))
        If ejecargado = False Then 'OCULTAR EJES
            Exit Sub
        Else
        End If

        'PASO A MOSTRAR CAJON TEORICO. Su posicion
        If oProyecto.cajonteorico_mostrar Then
            'DIBUJA CAJON TEORICO . 

            Dim tipo As Integer
            ' Setting 0..3 maps to line types 1..4; any other value leaves tipo at 0.
            If tipolinea = 0 Then tipo = 1 'solid
            If tipolinea = 1 Then tipo = 2 'dash
            If tipolinea = 2 Then tipo = 3 'dashdot
            If tipolinea = 3 Then tipo = 4 'dot
            Dim X1#
            Dim Y1#
            Dim X2#
            Dim Y2#

            Dim X3r!
            Dim Y3r!
            Dim X4r!
            Dim Y4r!

            ' Rows 1 to 4 of mat_Vteo are the vertices, with X in column 1 and Y in column 2.
            ' Vertices 1 and 2 are converted into X3r/Y3r and X4r/Y4r, so the screen names do not
            ' match the vertex numbers.
            X1 = oCajon.mat_Vteo(1, 1) : Y1 = oCajon.mat_Vteo(1, 2)
            X2 = oCajon.mat_Vteo(2, 1) : Y2 = oCajon.mat_Vteo(2, 2)
            conversion_coordenadas(X1, Y1, X2, Y2, X3r, Y3r, X4r, Y4r)

            Dim X3#
            Dim Y3#
            Dim X4#
            Dim Y4#

            Dim X1r!
            Dim Y1r!
            Dim X2r!
            Dim Y2r!

            X3 = oCajon.mat_Vteo(3, 1) : Y3 = oCajon.mat_Vteo(3, 2)
            X4 = oCajon.mat_Vteo(4, 1) : Y4 = oCajon.mat_Vteo(4, 2)
            ' Vertices 3 and 4 land in X1r/Y1r and X2r/Y2r.
            conversion_coordenadas(X3, Y3, X4, Y4, X1r, Y1r, X2r, Y2r)

            ' The four edges in vertex order are 1-2, 2-3, 3-4 and 4-1, which closes the outline.
            pinta_recta3(g, X3r, Y3r, X4r, Y4r, tipo, ancholinea, color1, 255)
            pinta_recta3(g, X4r, Y4r, X1r, Y1r, tipo, ancholinea, color1, 255)
            pinta_recta3(g, X1r, Y1r, X2r, Y2r, tipo, ancholinea, color1, 255)
            pinta_recta3(g, X2r, Y2r, X3r, Y3r, tipo, ancholinea, color1, 255)

            ' Lines from the midpoints of sides 1-2 and 3-4 to the midpoint of side 2-3; both end
            ' at the same point.
            pinta_recta3(g, (X3r + X4r) / 2, (Y3r + Y4r) / 2, (X4r + X1r) / 2, (Y4r + Y1r) / 2, tipo, ancholinea, color1, 255)
            pinta_recta3(g, (X1r + X2r) / 2, (Y1r + Y2r) / 2, (X4r + X1r) / 2, (Y4r + Y1r) / 2, tipo, ancholinea, color1, 255)
        End If 'mostrar
    End Sub

#End Region
End Module
