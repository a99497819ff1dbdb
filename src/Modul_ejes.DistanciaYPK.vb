' Builds and queries the plan geometry of an alignment held as an ArrayList of elements with type
' codes 1 (straight), 2 (circular arc) and 3 (clothoid), each paired with the next element in the
' list. rut_calcula_parametros must run first: it stores on every element but the last its line
' coefficients, centre, radial azimuths and end point. rutlocaliza_dista_xyproyec, reached through
' rut_calcula_DistPK, reads those fields to project a point onto the alignment and return a signed
' offset and PK. rutlocaliza_X_Y_Az_sobreEje goes the other way, from a PK to coordinates and
' azimuth. Azimuths wrap on a 400-unit circle, and the module-level elementoeje is reassigned
' before each read.
Option Strict Off
Option Explicit On

Imports System.Math
Imports Microsoft.VisualBasic
Imports System

Partial Module Modul_ejes

    ''' <summary>
    ''' Fills the derived fields of each element from its own start data and the start data of the
    ''' following element, then writes it back into the list so the locating routines can read them.
    ''' </summary>
    Private Sub rut_calcula_parametros(ByRef alisteje As ArrayList)
        '-------------------
        Dim longitudleje, contador As Integer
        Dim tipoactual As Integer
        Dim proxactual, proyactual, razactual, rcactual, paramactual, prolactual As Double
        Dim tipoantes, tipodespues As Integer
        Dim proxantes, proyantes, razantes, rcantes As Double
        Dim proxdespues, proydespues, razdespues, rcdespues As Double
        Dim proxcentro, proycentro, Azperpen1, Azperpen2, RA As Double
        Dim m12, n12 As Double
        Dim m13, m23, n13, n23 As Double
        Dim X1, Y1, X2, Y2, Var, PK, rcur As Double
        Dim Xpaso, Ypaso, Zpaso, xp1, yp1, Aangu As Double
        'obtenemos la longitud del alisteje
        longitudleje = alisteje.Count

        ' Stops one short of the end because the last element only closes the alignment: its start
        ' point and azimuth serve as the end of the element before it and it gets no derived
        ' fields.
        For contador = 0 To longitudleje - 2

            If contador <> 0 Then
                elementoeje = alisteje.Item(contador - 1)
                tipoantes = elementoeje.protipo
                proxantes = elementoeje.proX
                proyantes = elementoeje.proY
                razantes = elementoeje.proAz
                rcantes = elementoeje.proradio
            End If
            elementoeje = alisteje.Item(contador + 1)
            tipodespues = elementoeje.protipo
            proxdespues = elementoeje.proX
            proydespues = elementoeje.proY
            razdespues = elementoeje.proAz
            rcdespues = elementoeje.proradio

            ' The current element is read last so that elementoeje holds it when the derived
            ' fields are set and written back; reading the next element afterwards would store the
            ' results on the wrong item.
            elementoeje = alisteje.Item(contador)
            tipoactual = elementoeje.protipo
            proxactual = elementoeje.proX
            proyactual = elementoeje.proY
            razactual = elementoeje.proAz
            prolactual = elementoeje.prolongitud
            rcactual = elementoeje.proradio
            paramactual = elementoeje.proparam

            proxcentro = 0 : proycentro = 0 : Azperpen1 = 0 : Azperpen2 = 0
            'trozo recto
            m12 = 0 : n12 = 0
            If tipoactual = 1 Then
                ' The nudges keep both differences non-zero: equal X would divide by zero here,
                ' and equal Y would give slope 0, which later becomes -1/0 for the perpendicular.
                ' Example: start (0,0), next (10,0): Y becomes 0.001, so m12 = -0.001 / -10 =
                ' 0.0001 and n12 = 0.
                If proyactual = proydespues Then proydespues += 0.001
                If proxactual = proxdespues Then proxdespues += 0.001
                ' Slope and intercept of the chord from this start point to the next start point,
                ' used by the straight projection as y = m*x + n.
                m12 = (proyactual - proydespues) / (proxactual - proxdespues)
                n12 = (proxactual * proydespues - proxdespues * proyactual) / (proxactual - proxdespues)
                elementoeje.proM = m12
                elementoeje.proN = n12
            End If

            'trozo circular
            If tipoactual = 2 Then
                ' RA is the azimuth from the start point towards the centre: plus 100 for a
                ' positive radius, minus 100 for a negative one, wrapped into 0..400.
                If rcactual > 0 Then
                    RA = razactual + 100
                    If RA > 400 Then RA -= 400
                End If
                If rcactual < 0 Then
                    RA = razactual - 100
                    If RA < 0 Then RA += 400
                End If
                X1 = 0 : Y1 = RA : X2 = proxactual : Y2 = proyactual : Var = 0 : PK = 0
                ' The signed radius gives the side of the centre; only its magnitude is passed on
                ' as a distance.
                If rcactual > 0 Then rcur = rcactual Else rcur = -rcactual
                ' Called with the start point, azimuth RA and the radius magnitude; the X and Y it
                ' returns are kept as the arc centre.
                analiza_recta(X1, X2, Y2, Y1, rcur, Xpaso, Ypaso, Zpaso)
                proxcentro = Xpaso
                proycentro = Ypaso
                elementoeje.proxcentro = proxcentro
                elementoeje.proycentro = proycentro
                ' Azperpen1 is the azimuth from the centre back to the start, the reverse of RA.
                ' Example: azimuth 50 with positive radius gives RA 150 and Azperpen1 350
                ' (=-50+400).
                If rcactual < 0 Then Azperpen1 = razactual + 100 : If Azperpen1 > 400 Then Azperpen1 -= 400
                If rcactual > 0 Then Azperpen1 = razactual - 100 : If Azperpen1 < 0 Then Azperpen1 += 400
                ' Azperpen2 is the same radial direction built from the next element's azimuth,
                ' which marks where the arc ends.
                If rcactual < 0 Then Azperpen2 = razdespues + 100 : If Azperpen2 > 400 Then Azperpen2 -= 400
                If rcactual > 0 Then Azperpen2 = razdespues - 100 : If Azperpen2 < 0 Then Azperpen2 += 400
                elementoeje.proAzperpen1 = Azperpen1
                elementoeje.proAzperpen2 = Azperpen2
            End If
            'trozo clotoide
            If tipoactual = 3 Then
                ' For a clothoid the normal at each end is taken at plus 100 whatever the radius
                ' sign, since only the line through the end point matters; a point 100 units along
                ' it fixes that line.
                RA = razactual + 100
                If RA > 400 Then RA -= 400
                X1 = 0 : Y1 = RA : X2 = proxactual : Y2 = proyactual : Var = 0 : PK = 0 : rcur = 100
                analiza_recta(X1, X2, Y2, Y1, rcur, Xpaso, Ypaso, Zpaso)
                xp1 = Xpaso : yp1 = Ypaso
                ' The nudge avoids a zero denominator when the normal is vertical in X.
                If proxactual = xp1 Then xp1 += 0.001
                m13 = (proyactual - yp1) / (proxactual - xp1)
                n13 = (proxactual * yp1 - xp1 * proyactual) / (proxactual - xp1)
                RA = razdespues + 100
                If RA > 400 Then RA -= 400
                X1 = 0 : Y1 = RA : X2 = proxdespues : Y2 = proydespues : Var = 0 : PK = 0 : rcur = 100
                analiza_recta(X1, X2, Y2, Y1, rcur, Xpaso, Ypaso, Zpaso)
                xp1 = Xpaso : yp1 = Ypaso
                If proxdespues = xp1 Then xp1 += 0.001
                m23 = (proydespues - yp1) / (proxdespues - xp1)
                n23 = (proxdespues * yp1 - xp1 * proydespues) / (proxdespues - xp1)
                ' The two normals are intersected and their crossing stored as the centre.
                ' Example: m13 = 1, n13 = 0 and m23 = -1, n23 = 10 give x = (0-10)/(-1-1) = 5 and
                ' y = 5.
                proxcentro = (n13 - n23) / (m23 - m13)
                proycentro = n13 + m13 * proxcentro
                elementoeje.proxcentro = proxcentro
                elementoeje.proycentro = proycentro
                ' The radial azimuths here are measured from the intersection to each end point
                ' instead of being derived from the tangent azimuths, as the arc case does.
                halla_angulo_centesimal(proxcentro, proycentro, proxactual, proyactual, Aangu)
                Azperpen1 = Aangu
                halla_angulo_centesimal(proxcentro, proycentro, proxdespues, proydespues, Aangu)
                Azperpen2 = Aangu
                elementoeje.proAzperpen1 = Azperpen1
                elementoeje.proAzperpen2 = Azperpen2
            End If


            ' The end point is the next element's start, including any 0.001 nudge applied above
            ' for a straight.
            elementoeje.proX2 = proxdespues
            elementoeje.proY2 = proydespues
            alisteje.Item(contador) = elementoeje
        Next
    End Sub

    ''' <summary>
    ''' Public entry for projecting a point; it discards the element index, azimuth, radius,
    ''' parameter, type and PK range that the inner routine also returns.
    ''' </summary>
    Sub rut_calcula_DistPK(ByVal alisteje As ArrayList, ByVal xxpun As Double, ByVal yypun As Double, ByRef dista As Double, ByRef pkproyec As Double, ByRef Xproyec As Double, ByRef Yproyec As Double, ByRef proyectadoSiNo As Boolean)
        Dim Ntrazo As Double
        Dim acimutproyec, radioproyec, paramproyec As Double
        Dim tipoelementproyec As Double
        Dim pkinitramtrazo, pkfintramtrazo As Double


        rutlocaliza_dista_xyproyec(alisteje, xxpun, yypun, dista, Xproyec, Yproyec, Ntrazo, pkproyec, acimutproyec, radioproyec, paramproyec, tipoelementproyec, pkinitramtrazo, pkfintramtrazo, proyectadoSiNo)

    End Sub

    ''' <summary>
    ''' Tries every element except the last, keeps the candidate with the smallest absolute offset,
    ''' and returns its signed offset, projected point and PK. distaBuscada starts at 999999999 as a
    ''' marker that nothing has been accepted yet.
    ''' </summary>
    Private Sub rutlocaliza_dista_xyproyec(ByVal alisteje As ArrayList, ByVal xxpun As Double, ByVal yypun As Double, ByRef dista As Double, ByRef xproyec As Double, ByRef yproyec As Double, ByRef Ntrazo As Integer, ByRef pkproyec As Double, ByRef acimutproyec As Double, ByRef radioproyec As Double, ByRef paramproyec As Double, ByRef tipoelementproyec As Integer, ByRef pkinitramtrazo As Double, ByRef pkfintramtrazo As Double, ByRef proyectadoSiNo As Boolean)
        Dim longitudleje, contador As Integer
        Dim tipoactual, tipoantes, tipodespues As Integer
        Dim proxactual, proyactual, azactual, rcactual, paramactual, prok As Double
        Dim prolactual As Double
        Dim proxantes, proyantes, razantes, rcantes, paramantes As Double
        Dim proxdespues, proydespues, razdespues, rcdespues, paramdespues, pkdespues As Double
        Dim proxdespues2, proydespues2, razdespues2, rcdespues2, pkdespues2 As Double
        Dim rcantes2 As Double
        Dim proxfin, proyfin As Double
        Dim tipopaso, protipo As String
        Dim proxcentro, proycentro As Double
        Dim Ma1, Na1, Mp1, Np1 As Double
        Dim acimutpuntoproyec, Azperpen1base1, Azperpen2base1, Xdifrad, Aangu As Double
        Dim disproyec, difcm1, acimutortogonal, acimutproy, longarco As Double
        Dim proxyectada, proyproyectada, parametroenlaproyect, proxsub, proysub, Az1 As Double
        Dim pi As Double
        Dim distaBuscada, distaMin, dista1, dista2, PKpasito, pkmenos, pkmas, paso, distnewmi As Double
        Dim acimutMin, acimut1, acimut2 As Double
        Dim X1, Y1, X2, Y2, rcur As Double
        Dim Xproyec1, Yproyec1, Xproyec2, Yproyec2 As Double
        Dim incrementador2 As Integer

        pi = 3.141592653589793
        'obtenemos la longitud del alisteje
        longitudleje = alisteje.Count
        'inicizalizamos la distancia buscada a un numero muy elevado
        distaBuscada = 999999999
        'inicializamos los puntos de proyeccion
        xproyec = 0
        yproyec = 0
        Ntrazo = 0
        pkproyec = 0
        ' With fewer than two elements the loop never runs, so dista is not assigned and the flag
        ' ends up False.
        For contador = 0 To longitudleje - 2
            If contador <> 0 Then
                elementoeje = alisteje.Item(contador - 1)
                tipoantes = elementoeje.protipo
                rcantes = elementoeje.proradio
                paramantes = elementoeje.proparam
                proxantes = elementoeje.proX
                proyantes = elementoeje.proY
                razantes = elementoeje.proAz
            End If

            elementoeje = alisteje.Item(contador + 1)
            tipodespues = elementoeje.protipo
            rcdespues = elementoeje.proradio
            paramdespues = elementoeje.proparam
            proxdespues = elementoeje.proX
            proydespues = elementoeje.proY
            razdespues = elementoeje.proAz
            pkdespues = elementoeje.propk

            ' Reading the current element last leaves elementoeje holding it, matching the order
            ' used in rut_calcula_parametros.
            elementoeje = alisteje.Item(contador)
            tipoactual = elementoeje.protipo
            prok = elementoeje.propk
            proxactual = elementoeje.proX
            proyactual = elementoeje.proY
            azactual = elementoeje.proAz
            prolactual = elementoeje.prolongitud
            rcactual = elementoeje.proradio
            paramactual = elementoeje.proparam
            proxfin = elementoeje.proX2
            proyfin = elementoeje.proY2
            proxcentro = elementoeje.proxcentro
            proycentro = elementoeje.proycentro
            Ma1 = elementoeje.proM
            Na1 = elementoeje.proN
            Azperpen1base1 = elementoeje.proAzperpen1
            Azperpen2base1 = elementoeje.proAzperpen2

            'si es recta
            If tipoactual = 1 Then
                ' Perpendicular through the given point, intersected with the element's stored
                ' line; the nudge in rut_calcula_parametros keeps Ma1 non-zero here.
                Mp1 = -1 / Ma1
                Np1 = yypun - ((Mp1) * xxpun)
                proxyectada = (Na1 - Np1) / (Mp1 - Ma1)
                proyproyectada = Na1 + (Ma1 * proxyectada)
                ' The foot is accepted only when both its X and Y lie between the start and end
                ' coordinates, in either direction, with 0.001 of tolerance; otherwise the point
                ' falls beyond the segment and this element is skipped.
                If ((proxactual - 0.001 <= proxyectada And proxyectada <= proxfin + 0.001) _
        Or (proxactual + 0.001 >= proxyectada And proxyectada >= proxfin - 0.001)) _
        And ((proyactual - 0.001 <= proyproyectada And proyproyectada <= proyfin + 0.001) _
        Or (proyactual + 0.001 >= proyproyectada And proyproyectada >= proyfin - 0.001)) Then
                    'halla la distancia desde el punto dado a su proyeccion sobre la prolongacion del elemento
                    disproyec = Sqrt((xxpun - proxyectada) ^ 2 + (yypun - proyproyectada) ^ 2)

                    If Abs(disproyec) < Abs(distaBuscada) Then
                        halla_angulo_centesimal(proxyectada, proyproyectada, xxpun, yypun, Aangu)
                        ' The offset is positive when the direction from the foot to the point,
                        ' minus 100, is within 1 unit of the element azimuth (point at
                        ' azimuth+100), and negative otherwise.
                        acimutortogonal = Aangu - 100 : If acimutortogonal >= 400 Then acimutortogonal -= 400
                        difcm1 = Abs(acimutortogonal - azactual) : If difcm1 < 0 Then difcm1 += 400
                        If difcm1 >= 400 Then difcm1 -= 400

                        If difcm1 >= (400 - 1) Or difcm1 <= 1 Then
                            distaBuscada = disproyec
                        Else
                            distaBuscada = -disproyec
                        End If
                        xproyec = proxyectada
                        yproyec = proyproyectada
                        Ntrazo = contador
                        acimutproyec = azactual
                        radioproyec = 0
                        paramproyec = 0
                        tipoelementproyec = 1
                        ' PK is the element's start PK plus the straight-line distance from its
                        ' start to the foot.
                        pkproyec = prok + (Sqrt((proxactual - proxyectada) ^ 2 + (proyactual - proyproyectada) ^ 2))
                    End If
                End If
            End If
            'si es circulo
            If tipoactual = 2 Then
                ' Arc case: the azimuth from the centre to the point decides whether the point
                ' lies inside the arc's angular sector.
                halla_angulo_centesimal(proxcentro, proycentro, xxpun, yypun, Aangu)
                acimutpuntoproyec = Aangu
                If rcactual > 0 Then

                    ' All three azimuths are shifted so the start radial (positive radius) or end
                    ' radial (negative radius) lands on 0, which removes wrap-around from the
                    ' range test. Example: Azperpen1 350, Azperpen2 30, point 10 give a shift of
                    ' 50 and values 0, 80 and 60.
                    If Azperpen1base1 <= 200 Then Xdifrad = -Azperpen1base1
                    If Azperpen1base1 > 200 Then Xdifrad = 400 - Azperpen1base1
                Else

                    If Azperpen2base1 <= 200 Then Xdifrad = -Azperpen2base1
                    If Azperpen2base1 > 200 Then Xdifrad = 400 - Azperpen2base1
                End If
                Azperpen1base1 += Xdifrad : Azperpen2base1 += Xdifrad : acimutpuntoproyec += Xdifrad
                If Azperpen1base1 < 0 Then Azperpen1base1 += 400
                If Azperpen1base1 >= 400 Then Azperpen1base1 -= 400
                If Azperpen2base1 < 0 Then Azperpen2base1 += 400
                If Azperpen2base1 >= 400 Then Azperpen2base1 -= 400
                If acimutpuntoproyec < 0 Then acimutpuntoproyec += 400
                If acimutpuntoproyec >= 400 Then acimutpuntoproyec -= 400
                ' Rounding to 4 decimals lets a point exactly on a radial compare equal after the
                ' shift.
                Azperpen1base1 = Round(Azperpen1base1, 4) : Azperpen2base1 = Round(Azperpen2base1, 4) : acimutpuntoproyec = Round(acimutpuntoproyec, 4)
                ' A positive radius needs the sector to increase from start to end with the point
                ' inside it; a negative radius needs it to decrease. Points outside the sector are
                ' ignored for this element.
                If (rcactual > 0 And Azperpen1base1 < Azperpen2base1 And Azperpen1base1 <= acimutpuntoproyec And acimutpuntoproyec <= Azperpen2base1) _
    Or (rcactual < 0 And Azperpen1base1 > Azperpen2base1 And Azperpen1base1 >= acimutpuntoproyec And acimutpuntoproyec >= Azperpen2base1) Then
                    disproyec = Sqrt((xxpun - proxcentro) ^ 2 + (yypun - proycentro) ^ 2)
                    ' Sign follows the curve side: with a positive radius a point outside the
                    ' circle is negative and inside positive, reversed for a negative radius.
                    ' Example: radius 100, point 120 from the centre gives -20.
                    If disproyec > Abs(rcactual) Then
                        If rcactual > 0 Then disproyec = -(disproyec - Abs(rcactual)) Else disproyec = disproyec - Abs(rcactual)
                    Else
                        If rcactual > 0 Then
                            disproyec = (Abs(rcactual) - disproyec)
                        Else
                            disproyec = -(Abs(rcactual) - disproyec)
                        End If
                    End If
                    X1 = 0
                    Y1 = Aangu
                    X2 = proxcentro
                    Y2 = proycentro
                    rcur = 0
                    parametroenlaproyect = 0
                    PKpasito = Abs(rcactual)

                    ' The foot is taken along the unshifted azimuth Aangu from the centre at a
                    ' distance equal to the radius magnitude.
                    analiza_recta(X1, X2, Y2, Y1, PKpasito, proxsub, proysub, Az1)

                    proxyectada = proxsub
                    proyproyectada = proysub
                    difcm1 = Azperpen1base1 - acimutpuntoproyec
                    ' Arc length from the start radial to the point. Example: radius 100 and a
                    ' shifted angle of 50 give 2*pi*100*50/400 = 78.54.
                    longarco = 2 * pi * rcactual * difcm1 / 400
                    If longarco < 0 Then longarco = -longarco
                    ' Tangent azimuth at the foot is the radial azimuth turned by a quarter
                    ' circle, to the side given by the radius sign.
                    If rcactual > 0 Then
                        acimutproy = Aangu + 100
                        If acimutproy > 400 Then
                            acimutproy -= 400
                        End If
                    End If
                    If rcactual < 0 Then
                        acimutproy = Aangu - 100
                        If acimutproy < 0 Then
                            acimutproy += 400
                        End If
                    End If
                    If Abs(disproyec) < Abs(distaBuscada) Then
                        distaBuscada = disproyec
                        xproyec = proxyectada
                        yproyec = proyproyectada
                        Ntrazo = contador
                        pkproyec = prok + longarco
                        acimutproyec = acimutproy
                        radioproyec = rcactual
                        paramproyec = 0
                        tipoelementproyec = 2
                    End If
                End If

            End If
            'si es clotoide
            If tipoactual = 3 Then
                ' Clothoid case: the same sector test as the arc, using the intersection of the
                ' end normals as centre.
                halla_angulo_centesimal(proxcentro, proycentro, xxpun, yypun, Aangu)
                acimutpuntoproyec = Aangu

                If rcactual > 0 Then
                    If Azperpen1base1 <= 200 Then Xdifrad = -Azperpen1base1
                    If Azperpen1base1 > 200 Then Xdifrad = 400 - Azperpen1base1
                Else
                    If Azperpen2base1 <= 200 Then Xdifrad = -Azperpen2base1
                    If Azperpen2base1 > 200 Then Xdifrad = 400 - Azperpen2base1
                End If
                Azperpen1base1 += Xdifrad : Azperpen2base1 += Xdifrad : acimutpuntoproyec += Xdifrad
                If Azperpen1base1 < 0 Then Azperpen1base1 += 400
                If Azperpen1base1 >= 400 Then Azperpen1base1 -= 400
                If Azperpen2base1 < 0 Then Azperpen2base1 += 400
                If Azperpen2base1 >= 400 Then Azperpen2base1 -= 400
                If acimutpuntoproyec < 0 Then acimutpuntoproyec += 400
                If acimutpuntoproyec >= 400 Then acimutpuntoproyec -= 400
                Azperpen1base1 = Round(Azperpen1base1, 4) : Azperpen2base1 = Round(Azperpen2base1, 4) : acimutpuntoproyec = Round(acimutpuntoproyec, 4)
                If (rcactual > 0 And Azperpen1base1 < Azperpen2base1 And Azperpen1base1 <= acimutpuntoproyec And acimutpuntoproyec <= Azperpen2base1) _
        Or (rcactual < 0 And Azperpen1base1 > Azperpen2base1 And Azperpen1base1 >= acimutpuntoproyec And acimutpuntoproyec >= Azperpen2base1) Then

                    X1 = prok
                    X2 = proxactual
                    Y2 = proyactual
                    Y1 = azactual
                    rcur = rcactual
                    parametroenlaproyect = paramactual
                    ' Neighbour types and radii are translated into the form analiza_rep_clotoide
                    ' expects; on the first element the previous-element values are those left
                    ' from earlier passes or their initial zeros.
                    rut_vecinos_clotoide(tipoantes, rcantes, tipoactual, rcactual, tipodespues, rcdespues, tipopaso, protipo, rcantes2, rcdespues2)
                    pkdespues2 = pkdespues
                    proxdespues2 = proxdespues
                    proydespues2 = proydespues
                    razdespues2 = razdespues

                    ' Search along the clothoid length starts at the midpoint with a step of a
                    ' quarter of the length.
                    paso = prolactual / 4
                    distnewmi = prolactual / 2

                    PKpasito = distnewmi

                    analiza_rep_clotoide(X1, X2, Y2, Y1, rcur, PKpasito, parametroenlaproyect, rcantes2, rcdespues2, pkdespues2, razdespues2, proxdespues2, proydespues2, tipopaso, protipo, proxsub, proysub, Az1)

                    distaMin = Sqrt((xxpun - proxsub) ^ 2 + (yypun - proysub) ^ 2)
                    acimutMin = Az1
                    proxyectada = proxsub
                    proyproyectada = proysub
                    incrementador2 = 0
                    ' Each pass evaluates the point one step before and one step after the current
                    ' best position, moves to whichever is closer to the given point, and halves
                    ' the step when neither is closer.
                    Do
                        pkmenos = distnewmi - paso
                        PKpasito = pkmenos
                        ' Positions are clamped to 0..length before evaluation, but distnewmi
                        ' takes the unclamped pkmenos or pkmas when that side wins.
                        If PKpasito < 0 Then PKpasito = 0

                        analiza_rep_clotoide(X1, X2, Y2, Y1, rcur, PKpasito, parametroenlaproyect, rcantes2, rcdespues2, pkdespues2, razdespues2, proxdespues2, proydespues2, tipopaso, protipo, proxsub, proysub, Az1)

                        Xproyec1 = proxsub
                        Yproyec1 = proysub
                        acimut1 = Az1

                        dista1 = Sqrt((xxpun - Xproyec1) ^ 2 + (yypun - Yproyec1) ^ 2)

                        pkmas = distnewmi + paso
                        PKpasito = pkmas
                        If PKpasito > prolactual Then PKpasito = prolactual

                        analiza_rep_clotoide(X1, X2, Y2, Y1, rcur, PKpasito, parametroenlaproyect, rcantes2, rcdespues2, pkdespues2, razdespues2, proxdespues2, proydespues2, tipopaso, protipo, proxsub, proysub, Az1)

                        Xproyec2 = proxsub
                        Yproyec2 = proysub
                        acimut2 = Az1
                        dista2 = Sqrt((xxpun - Xproyec2) ^ 2 + (yypun - Yproyec2) ^ 2)

                        If Abs(dista1) < Abs(distaMin) Then
                            distaMin = dista1
                            distnewmi = pkmenos
                            proxyectada = Xproyec1
                            proyproyectada = Yproyec1
                            acimutMin = acimut1
                        ElseIf Abs(dista2) < Abs(distaMin) Then
                            distaMin = dista2
                            distnewmi = pkmas
                            proxyectada = Xproyec2
                            proyproyectada = Yproyec2
                            acimutMin = acimut2
                        ElseIf Abs(dista1) >= Abs(distaMin) And Abs(dista2) >= Abs(distaMin) Then
                            paso = paso / 2
                        Else
                            Exit Do
                        End If
                        ' The counter caps the search at 41 passes, so it ends even if the step
                        ' keeps shrinking without settling.
                        incrementador2 += 1 : If incrementador2 > 40 Then Exit Do
                    Loop
                    ' Sign follows the same rule as the straight case, using the clothoid azimuth
                    ' at the best point instead of the element azimuth.
                    If Abs(distaMin) < Abs(distaBuscada) Then
                        halla_angulo_centesimal(proxyectada, proyproyectada, xxpun, yypun, Aangu)
                        acimutortogonal = Aangu - 100 : If acimutortogonal >= 400 Then acimutortogonal -= 400

                        difcm1 = Abs(acimutortogonal - acimutMin) : If difcm1 < 0 Then difcm1 += 400
                        If difcm1 >= 400 Then difcm1 -= 400

                        If difcm1 >= (400 - 1) Or difcm1 <= 1 Then
                            distaBuscada = distaMin
                        Else
                            distaBuscada = -distaMin
                        End If

                        xproyec = proxyectada
                        yproyec = proyproyectada
                        Ntrazo = contador
                        ' PK is the element's start PK plus the searched length along the
                        ' clothoid.
                        pkproyec = prok + distnewmi
                        acimutproyec = acimutMin
                        radioproyec = rcactual
                        paramproyec = paramactual
                        tipoelementproyec = 3
                    End If

                End If
            End If
            ' dista is refreshed on every pass, so after the loop it holds the best signed offset
            ' or 0 when no element accepted the point.
            If distaBuscada = 999999999 Then
                dista = 0
            Else
                dista = distaBuscada
            End If
        Next
        ' The flag is True once any element accepted a projection, even one with offset 0.
        If distaBuscada = 999999999 Then
            proyectadoSiNo = False
        Else
            proyectadoSiNo = True
        End If
    End Sub
    ''' <summary>
    ''' Types and radii of a clothoid's neighbours as analiza_rep_clotoide takes them.
    ''' </summary>
    Private Sub rut_vecinos_clotoide(ByVal tipoantes As Integer, ByVal rcantes As Double, ByVal tipoactual As Integer, ByVal rcactual As Double,
                                     ByVal tipodespues As Integer, ByVal rcdespues As Double,
                                     ByRef tipopaso As String, ByRef protipo As String, ByRef rcantes2 As Double, ByRef rcdespues2 As Double)
        ' Codes 1, 2 and 3 become "recta", "arco" and "clotoide"; other codes leave the string as
        ' it arrived.
        rcantes2 = rcantes
        If tipoantes = 1 Then tipopaso = "recta"
        If tipoantes = 2 Then tipopaso = "arco"
        If tipoantes = 3 Then tipopaso = "clotoide"
        rcdespues2 = rcdespues
        If tipodespues = 1 Then protipo = "recta"
        If tipodespues = 2 Then protipo = "arco"
        If tipodespues = 3 Then protipo = "clotoide"
        ' A straight before and a clothoid after: the next element is treated as an arc with this
        ' clothoid's radius.
        If tipopaso = "recta" And protipo = "clotoide" Then
            protipo = "arco" : rcdespues2 = rcactual
        End If
        ' The mirror case: a clothoid before and a straight after makes the previous element an
        ' arc with this clothoid's radius.
        If tipopaso = "clotoide" And protipo = "recta" Then
            tipopaso = "arco" : rcantes2 = rcactual
        End If
        ' And binds tighter than Or, so each line is one complete arc-clothoid-arc pattern: the
        ' previous arc shares the clothoid's sign and the next arc has the other sign, so the next
        ' neighbour is treated as a straight of radius 0.
        If tipoantes = 2 And rcantes < 0 And tipoactual = 3 And rcactual < 0 And tipodespues = 2 And rcdespues > 0 _
        Or tipoantes = 2 And rcantes > 0 And tipoactual = 3 And rcactual > 0 And tipodespues = 2 And rcdespues < 0 Then
            protipo = "recta" : rcdespues2 = 0
        End If
        ' The reverse sign pattern, previous arc opposite and next arc matching the clothoid,
        ' turns the previous neighbour into a straight of radius 0.
        If tipoantes = 2 And rcantes < 0 And tipoactual = 3 And rcactual > 0 And tipodespues = 2 And rcdespues > 0 _
        Or tipoantes = 2 And rcantes > 0 And tipoactual = 3 And rcactual < 0 And tipodespues = 2 And rcdespues < 0 Then
            tipopaso = "recta" : rcantes2 = 0
        End If
    End Sub

    'Metodo para localizar las coordenadas de un punto sobre el eje, partiendo del PK
    Sub rutlocaliza_X_Y_Az_sobreEje(ByVal alisteje As ArrayList, ByVal PKdestino As Double, ByRef Xpuneje As Double, ByRef Ypuneje As Double, ByRef AZpuneje As Double)
        Dim longitudleje, contador As Integer
        Dim tipoactual As Integer
        Dim proxactual, proyactual, azactual, rcactual, paramactual, prolactual, prok As Double
        Dim proxdespues, proydespues, proxcentro, proycentro As Double
        Dim Ma1, Na1 As Double
        Dim Azperpen1base1, Azperpen2base1 As Double
        Dim parametroenlaproyect, acimutproy, Xpaso As Double
        Dim X1, Y1, X2, Y2, rcur, Var As Double
        Dim Xproyec1, Yproyec1 As Double

        'obtenemos la longitud del alisteje
        longitudleje = alisteje.Count
        ' Scans elements in order and jumps out at the first whose range from propk to propk plus
        ' length holds the target; a PK equal to one element's end and the next one's start
        ' resolves to the earlier element.
        For contador = 0 To longitudleje - 2
            elementoeje = alisteje.Item(contador)
            tipoactual = elementoeje.protipo
            prok = elementoeje.propk
            proxactual = elementoeje.proX
            proyactual = elementoeje.proY
            azactual = elementoeje.proAz
            prolactual = elementoeje.prolongitud
            rcactual = elementoeje.proradio
            paramactual = elementoeje.proparam
            proxdespues = elementoeje.proX2
            proydespues = elementoeje.proY2
            proxcentro = elementoeje.proxcentro
            proycentro = elementoeje.proycentro
            Ma1 = elementoeje.proM
            Na1 = elementoeje.proN
            Azperpen1base1 = elementoeje.proAzperpen1
            Azperpen2base1 = elementoeje.proAzperpen2
            If PKdestino >= prok And PKdestino <= prok + prolactual Then
                GoTo tramoeje
            End If
        Next
        ' No element covers the target, so the output arguments keep whatever values the caller
        ' passed in.
        Exit Sub
tramoeje:
        ' At the exact start PK the stored start point and azimuth are returned without any
        ' computation.
        If PKdestino = prok Then
            Xpuneje = proxactual
            Ypuneje = proyactual
            AZpuneje = azactual
            Exit Sub
        End If
        ' Distance from the element's start to the target PK, passed to the element routine as the
        ' run along it.
        Xpaso = PKdestino - prok
        'si es recta
        If tipoactual = 1 Then
            ' The straight is followed from its start along its azimuth for Xpaso; the same call
            ' is used in rut_calcula_parametros with a radius in place of the run.
            X1 = 0 : X2 = proxactual : Y2 = proyactual
            rcur = Xpaso : Y1 = azactual : Var = 0
            analiza_recta(X1, X2, Y2, Y1, rcur, Xproyec1, Yproyec1, acimutproy)
            Xpuneje = Xproyec1
            Ypuneje = Yproyec1
            AZpuneje = acimutproy
        End If
        'SI ES CIRCULO
        If tipoactual = 2 Then
            ' X1 is not assigned in this routine, so analiza_circulo receives 0 there; Var carries
            ' the signed radius.
            X2 = proxactual : Y2 = proyactual : rcur = Xpaso : Y1 = azactual : Var = rcactual : parametroenlaproyect = paramactual
            analiza_circulo(X1, X2, Y2, Y1, Var, rcur, Xproyec1, Yproyec1, acimutproy)
            Xpuneje = Xproyec1
            Ypuneje = Yproyec1
            AZpuneje = acimutproy
        End If
        'SI ES CLOTOIDE: con sus vecinos, como en rutlocaliza_dista_xyproyec
        If tipoactual = 3 Then
            Dim antes As regismatplanta_proyec
            Dim despues As regismatplanta_proyec = alisteje.Item(contador + 1)
            Dim tipopaso As String = "", protipo As String = ""
            Dim rcantes2, rcdespues2 As Double
            ' The previous neighbour is read only past the first element; on the first, antes
            ' keeps its default value.
            If contador > 0 Then antes = alisteje.Item(contador - 1)
            rut_vecinos_clotoide(antes.protipo, antes.proradio, tipoactual, rcactual, despues.protipo, despues.proradio, tipopaso, protipo, rcantes2, rcdespues2)
            ' The clothoid is evaluated with neighbours prepared by rut_vecinos_clotoide, exactly
            ' as rutlocaliza_dista_xyproyec does.
            analiza_rep_clotoide(prok, proxactual, proyactual, azactual, rcactual, Xpaso, paramactual, rcantes2, rcdespues2, despues.propk, despues.proAz, despues.proX, despues.proY, tipopaso, protipo, Xpuneje, Ypuneje, AZpuneje)
        End If
    End Sub

    ''' <summary>
    ''' Replaces the text in place with whatever follows its last "=". Example: "a=b=c" becomes "c";
    ''' text without "=", or an empty string, is left unchanged.
    ''' </summary>
    Sub halla_dato(ByRef cadenatext As String)
        Dim ND As Integer, longitud As Integer
        longitud = Len(cadenatext)
        For ND = longitud To 1 Step -1
            If Mid(cadenatext, ND, 1) = "=" Then
                cadenatext = Mid(cadenatext, ND + 1, Len(cadenatext) - ND)
                Exit Sub
            End If
        Next
        cadenatext = cadenatext

    End Sub
    ''' <summary>
    ''' Loads six labels from the "Ejes" section through leeretiqueta into the module's Efrase0 to
    ''' Efrase5 fields.
    ''' </summary>
    Private Sub rut_cargarIdioma()
        Efrase0 = leeretiqueta("Ejes", "frase0")
        Efrase1 = leeretiqueta("Ejes", "frase1")
        Efrase2 = leeretiqueta("Ejes", "frase2")
        Efrase3 = leeretiqueta("Ejes", "frase3")
        Efrase4 = leeretiqueta("Ejes", "frase4")
        Efrase5 = leeretiqueta("Ejes", "frase5")
    End Sub

End Module
