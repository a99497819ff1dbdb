' Reads one horizontal alignment from a LandXML file and appends its elements to the caller's list
' as plan records. The file is read in several passes. One pass confirms a <LandXML tag, one finds
' the angular unit, and one collects every alignment name into matnomplan for Form_selec_Eje. The
' last pass walks the CoordGeom of the alignment whose name equals ejeseleccionado. Each Line,
' Spiral and Curve becomes a record in the random-access file intermedio.eje under the startup
' path, followed by a closing-point record. Those records are then adjusted in place and copied
' through elementoeje into alisteje.
Imports System.Math
Partial Module Modul_ejes

    ''' <summary>
    ''' Only file names whose last three characters are XML, in any case, are read. For any other
    ''' name nothing is added to alisteje, because registro1 stays 0 and the final copy needs
    ''' registro1 &gt; 4.
    ''' </summary>
    Private Sub entra_planta_LANDXML(ByVal nomEjetot As String, ByRef alisteje As ArrayList)
        Dim an As Double
        Dim anant As Double
        Dim pkMEDAZ As Double
        Dim fichero1 As Integer
        Dim intermed1 As Integer
        Dim elementomedio1 As regismedioplanta
        Dim tipoant As Integer
        ' Record number in intermedio.eje. It starts at 3 and is incremented before each write, so
        ' the first element is record 4 and registro1 always holds the last record written.
        Dim registro1 As Integer
        Dim pkMEDX As Double
        Dim pkMEDY As Double
        Dim nuevoaz0 As Double
        Dim despla_medio_acad As Double
        Dim acimutfinal As String
        Dim s1 As String
        Dim AZINI As Double
        Dim Begloc As String
        Dim linea1 As String
        Dim LPKini0 As Double
        Dim longi As Double
        Dim final1 As Double
        Dim finalpkinicial As Double
        Dim longitud1 As Double
        Dim cadena As String
        Dim longitud As Integer
        Dim nomalin As String
        Dim nomnuevo As String
        Dim comprueba1 As Integer
        Dim parame As Double
        Dim parame1 As Double
        Dim cadena2 As String
        Dim parame2 As Double
        Dim alfinal As Double
        Dim lo As Double
        Dim pkani As Double
        Dim despla As String
        Dim pkinicial As String
        Dim coorY As String
        Dim LPKini As Double
        Dim indiceAZ As Integer
        Dim Radio As Double
        Dim Radio1 As Double
        Dim Radio2 As Double
        Dim radioini As Double
        Dim cadena1 As String
        Dim coorX As String
        Dim tipo As Integer
        Dim unidadesAZ As String
        Dim cadena3 As String
        Dim l As Integer
        ' True while lines belong to the selected alignment. The inner element loop runs only
        ' while this flag is set.
        Dim finaldebosquejo As Boolean = False

        'DIRECTORIO DE LA APLICACION EN CURSO
        alfinal = 3.141592653589793
        'empieza a leer el fichero
        Begloc = System.Windows.Forms.Application.StartupPath

        acimutfinal = ""
        Dim xfinal As String = ""
        Dim x As String
        Dim xini As Double
        Dim px As Double
        Dim yfinal As String = ""
        Dim y As String
        Dim yini As Double
        Dim py As Double
        Dim y2 As String
        Dim x2 As String
        Dim Bexiste As Boolean

        'ENTRA EN FICHERO DE PLANTA
        If UCase(Mid(nomEjetot, Len(nomEjetot) - 2, 3)) = "XML" Then


            'averigua si es un fichero ejes tipo landxml
            fichero1 = FreeFile()
            ' First pass: stops at the first line containing <LandXML. The match is
            ' case-insensitive because CompareMethod.Text is used.
            FileOpen(fichero1, nomEjetot, OpenMode.Input, OpenAccess.Default)
            Bexiste = False
            Do While EOF(fichero1) = False
                linea1 = LineInput(fichero1)
                If InStr(1, linea1, "<LandXML", CompareMethod.Text) <> 0 Then
                    Bexiste = True
                    Exit Do
                End If
            Loop
            'cierre de fichero
            FileClose(fichero1)

            If Bexiste = False Then
                MsgBox(Efrase4, vbInformation + vbOKOnly, Efrase0)
                Exit Sub
            End If

            ' Stays empty when there is no <Units> line, no angularUnit on the line after it, or
            ' an unrecognised unit. Azimuths are then read as radians.
            unidadesAZ = ""

            'averigua unidades angulares de trabajo
            fichero1 = FreeFile()
            FileOpen(fichero1, nomEjetot, OpenMode.Input, OpenAccess.Default)
            Do While EOF(fichero1) = False
                linea1 = LineInput(fichero1)
                If InStr(1, linea1, "<Units>", CompareMethod.Text) <> 0 Then
                    linea1 = LineInput(fichero1)
                    ' The attribute is searched only on the line right after <Units>. Offset 13
                    ' skips the 11 letters of angularUnit plus the =" that follows, landing on the
                    ' first character of the value.
                    indiceAZ = InStr(1, linea1, "angularUnit", CompareMethod.Text)
                    If indiceAZ = 0 Then
                        Exit Do
                    End If
                    If Mid(linea1, indiceAZ + 13, 5) = "grads" Then
                        unidadesAZ = "centesimal"
                    End If
                    If Mid(linea1, indiceAZ + 13, 15) = "decimal degrees" Then
                        unidadesAZ = "NOcentesimal"
                    End If
                    Exit Do
                End If
            Loop
            FileClose(fichero1)

            'inicio 2
            fichero1 = FreeFile()
            ' contaEjes and matnomplan are shared with the selection form. Names are stored from
            ' index 1 upward, in file order.
            contaEjes = 0
            indiceAZ = 0
            FileOpen(fichero1, nomEjetot, OpenMode.Input, OpenAccess.Default)
            Do While EOF(fichero1) = False
                linea1 = LineInput(fichero1)
                If InStr(1, linea1, "<Alignment ", CompareMethod.Text) <> 0 Then
                    indiceAZ = InStr(1, linea1, "name", CompareMethod.Text)
                    If indiceAZ = 0 Then
                        nomalin = "sin_nombre"
                    Else
                        ' Offset 6 skips the letters of name plus =". Characters are then copied
                        ' up to the next double quote.
                        indiceAZ = indiceAZ + 6
                        nomalin = ""
                        Do While Mid(linea1, indiceAZ, 1) <> Chr(34)
                            nomalin = nomalin + Mid(linea1, indiceAZ, 1)
                            indiceAZ = indiceAZ + 1
                        Loop

                    End If
                    contaEjes = contaEjes + 1
                    matnomplan(contaEjes) = nomalin
                End If
            Loop
            FileClose(fichero1)

            ' The form is expected to set ejeseleccionado. A blank selection aborts before the
            ' intermediate file is opened.
            Form_selec_Eje.ShowDialog()
            If Trim(ejeseleccionado) = "" Then
                MsgBox(Efrase5, vbInformation + vbOKOnly, Efrase0)
                'INICIO 3 RUTINA
                FileClose(fichero1)
                'FIN RUTINA
                Exit Sub
            End If

            'inicio 3
            fichero1 = FreeFile()
            FileOpen(fichero1, nomEjetot, OpenMode.Input, OpenAccess.Default)
            ' Len of the structure gives the fixed record length of the random-access file, so
            ' every FilePut and FileGet below moves one whole regismedioplanta.
            longitud = Len(elementomedio1)
            intermed1 = FreeFile()
            FileOpen(intermed1, Begloc + "\" + "intermedio.eje", OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Default, longitud)
            ' Record 1 gets ppk = 9 as a header value. Records 2 and 3 are not written here, and
            ' element records start at 4.
            elementomedio1.ppk = 9.0#
            FilePut(intermed1, elementomedio1, 1)
            'inicio 4
            registro1 = 3
            comprueba1 = 0

            coorX = ""
            pkinicial = ""

            Do While EOF(fichero1) = False
                linea1 = LineInput(fichero1)
                If InStr(1, linea1, "<Alignment ", CompareMethod.Text) <> 0 Then

                    ' Offset 10 skips staStart plus =". pkinicial keeps the staStart text of the
                    ' last <Alignment line that had one, and it feeds both pkani below and the
                    ' station rebuild after parsing.
                    indiceAZ = InStr(1, linea1, "staStart", CompareMethod.Text)
                    If indiceAZ <> 0 Then
                        pkinicial = ""
                        indiceAZ = indiceAZ + 10
                        Do While Mid(linea1, indiceAZ, 1) <> Chr(34)
                            pkinicial = pkinicial + Mid(linea1, indiceAZ, 1)
                            indiceAZ = indiceAZ + 1
                        Loop
                    End If

                    indiceAZ = InStr(1, linea1, "name", CompareMethod.Text)
                    If indiceAZ <> 0 Then
                        nomalin = ""
                        indiceAZ = indiceAZ + 6
                        Do While Mid(linea1, indiceAZ, 1) <> Chr(34)
                            nomalin = nomalin + Mid(linea1, indiceAZ, 1)
                            indiceAZ = indiceAZ + 1
                        Loop
                    Else
                        nomalin = "sin_nombre"
                    End If
                    ' Only an exact, case-sensitive match with the chosen name opens the inner
                    ' loop. Any other alignment clears the flag, so its elements are skipped.
                    If nomalin = ejeseleccionado Then
                        finaldebosquejo = True
                        nomnuevo = nomalin
                    Else
                        finaldebosquejo = False
                    End If
                End If

                ' pkani and longitud1 seed the running station. An element without its own station
                ' gets pkani + longitud1, that is, the previous station plus the previous length.
                pkani = Val(pkinicial)
                longitud1 = 0

                ' Reads element lines until </CoordGeom> or end of file. Either one ends this
                ' alignment's geometry.
                Do While finaldebosquejo = True
                    If EOF(fichero1) = False Then
                        linea1 = LineInput(fichero1)
                    Else
                        finaldebosquejo = False
                        Exit Do
                    End If

                    If InStr(1, linea1, "<Line ", CompareMethod.Text) <> 0 Then

                        coorY = ""
                        x = ""
                        y = ""
                        x2 = ""
                        s1 = ""
                        cadena1 = ""
                        cadena2 = ""
                        cadena = ""
                        despla = ""
                        acimutfinal = ""
                        xfinal = ""
                        yfinal = ""
                        y2 = ""
                        ' The Line parser is not passed acimutfinal, and acimutfinal was just
                        ' cleared. That is why the closing record later uses anant when the last
                        ' element is a line.
                        procesa_linea_landxml(fichero1, linea1, cadena, s1, coorY, y, x, x2, yfinal, xfinal, y2)
                        rutpunto(coorY)
                        rutpunto(x)
                        rutpunto(y)
                        rutpunto(s1)
                        rutpunto(cadena)
                        rutpunto(acimutfinal)
                        rutpunto(xfinal)
                        rutpunto(yfinal)
                        registro1 = registro1 + 1

                        ' With no known unit the azimuth is taken as radians and converted to
                        ' grads, for example π/2 → 100.
                        If unidadesAZ = "" Then
                            an = (Val(s1) * 200) / alfinal
                        End If
                        If unidadesAZ = "centesimal" Then
                            an = Val(s1)
                        End If
                        ' Decimal degrees are converted to grads, then mapped to 100 − g, brought
                        ' into 0..400. For example, 0° → g 0 → 400 after negation → 500 → 100,
                        ' while 90° → g 100 → 300 → 400, which is left as 400 rather than 0.
                        If unidadesAZ = "NOcentesimal" Then
                            an = Val(s1)
                            nuevoaz0 = an * (200 / 180)
                            nuevoaz0 = nuevoaz0 - 400.0#
                            If nuevoaz0 < 0 Then
                                nuevoaz0 = -nuevoaz0
                            End If
                            nuevoaz0 = nuevoaz0 + 100.0#
                            If nuevoaz0 > 400 Then
                                nuevoaz0 = nuevoaz0 - 400.0#
                            End If
                            an = nuevoaz0
                        End If

                        ' The element's own station text, when present, wins over the accumulated
                        ' value.
                        If coorY <> "" Then
                            lo = Val(coorY)
                        Else
                            lo = pkani + longitud1
                        End If

                        ' Type 1 is a straight, with radius and parameter forced to 0. The
                        ' post-pass uses those zeros to recognise straights next to spirals.
                        elementomedio1.ppk = lo
                        elementomedio1.pxx = Val(x)
                        elementomedio1.pyy = Val(y)
                        elementomedio1.paz = an
                        elementomedio1.pradio = 0.0#
                        elementomedio1.pparam = 0.0#
                        elementomedio1.plongi = Val(cadena)
                        elementomedio1.ptipo = 1
                        FilePut(intermed1, elementomedio1, registro1)
                        pkani = lo
                        longitud1 = Val(cadena)
                        tipoant = 1
                        Radio1 = 0

                        ' anant keeps the last straight's azimuth for the closing record.
                        anant = an
                    End If
                    If InStr(1, linea1, "<Spiral", CompareMethod.Text) <> 0 Then

                        coorY = ""
                        x = ""
                        y = ""
                        x2 = ""
                        s1 = ""
                        acimutfinal = ""
                        cadena1 = ""
                        cadena2 = ""
                        cadena = ""
                        despla = ""
                        acimutfinal = ""
                        xfinal = ""
                        yfinal = ""
                        y2 = ""
                        cadena3 = ""

                        ' cadena is the length, cadena1 the radius, cadena2 the clothoid parameter
                        ' and cadena3 a direction flag. They are all filled by
                        ' procesa_clotoide_landxml.
                        procesa_clotoide_landxml(fichero1, linea1, cadena, cadena1, cadena3, s1, acimutfinal, coorY, cadena2, y, x, x2, yfinal, xfinal, y2)
                        rutpunto(coorY)
                        rutpunto(x)
                        rutpunto(y)
                        rutpunto(s1)
                        rutpunto(cadena)
                        rutpunto(cadena1)
                        rutpunto(cadena2)
                        rutpunto(acimutfinal)
                        rutpunto(xfinal)
                        rutpunto(yfinal)

                        If unidadesAZ = "" Then
                            an = (Val(s1) * 200) / alfinal
                        End If
                        If unidadesAZ = "centesimal" Then
                            an = Val(s1)
                        End If
                        If unidadesAZ = "NOcentesimal" Then
                            an = Val(s1)
                            nuevoaz0 = an * (200 / 180)
                            nuevoaz0 = nuevoaz0 - 400.0#
                            If nuevoaz0 < 0 Then
                                nuevoaz0 = -nuevoaz0
                            End If
                            nuevoaz0 = nuevoaz0 + 100.0#
                            If nuevoaz0 > 400 Then
                                nuevoaz0 = nuevoaz0 - 400.0#
                            End If
                            an = nuevoaz0
                        End If

                        If coorY <> "" Then
                            lo = Val(coorY)
                        Else
                            lo = pkani + longitud1
                        End If

                        px = Val(x)
                        py = Val(y)
                        Radio = Val(cadena1)
                        parame = Val(cadena2)
                        longi = Val(cadena)

                        ' Applies only when this spiral is the first element, because nothing has
                        ' been written yet and registro1 is still 3, and cadena3 is "sale". A
                        ' short type 2 arc of radius Radio is then written first, and the spiral
                        ' is shifted to start after it.
                        If registro1 = 3 And cadena3 = "sale" Then


                            LPKini = lo
                            xini = px
                            yini = py
                            AZINI = an
                            ' The seed arc is 0.01 long. analiza_circulo returns the station
                            ' point, X, Y and azimuth at its end in pkMEDX, pkMEDY and pkMEDAZ.
                            LPKini0 = 0.01
                            radioini = Radio

                            analiza_circulo(LPKini, xini, yini, AZINI, radioini, LPKini0, pkMEDX, pkMEDY, pkMEDAZ)

                            registro1 = registro1 + 1
                            elementomedio1.ppk = lo
                            elementomedio1.pxx = px
                            elementomedio1.pyy = py
                            elementomedio1.paz = an
                            elementomedio1.pradio = Radio
                            elementomedio1.pparam = 0.0#
                            elementomedio1.plongi = LPKini0
                            elementomedio1.ptipo = 2
                            FilePut(intermed1, elementomedio1, registro1)

                            ' The spiral then starts 0.01 further on, at the arc's end point and
                            ' azimuth, and is shortened by the same 0.01. This keeps its end
                            ' station unchanged. For example, a 60 m spiral at station 100 becomes
                            ' an arc over 100–100.01 and a spiral of 59.99 from 100.01.
                            lo = lo + LPKini0

                            px = pkMEDX
                            py = pkMEDY
                            an = pkMEDAZ
                            longi = longi - LPKini0
                        End If


                        ' Type 3 is a spiral. pradio holds the parsed radius here, and the
                        ' post-pass may replace it with a neighbour's radius.
                        registro1 = registro1 + 1
                        elementomedio1.ppk = lo
                        elementomedio1.pxx = px
                        elementomedio1.pyy = py
                        elementomedio1.paz = an
                        elementomedio1.pradio = Radio
                        elementomedio1.pparam = parame
                        elementomedio1.plongi = longi


                        elementomedio1.ptipo = 3
                        FilePut(intermed1, elementomedio1, registro1)
                        pkani = lo
                        longitud1 = longi
                        tipoant = 3
                        Radio1 = Val(cadena1)

                    End If
                    ' A Curve is stored as type 2 with its radius and length. The same station
                    ' fallback applies as for straights.
                    If InStr(1, linea1, "<Curve", CompareMethod.Text) <> 0 Then

                        coorY = ""
                        x = ""
                        y = ""
                        x2 = ""
                        s1 = ""
                        acimutfinal = ""
                        cadena1 = ""
                        cadena2 = ""
                        cadena = ""
                        despla = ""
                        acimutfinal = ""
                        xfinal = ""
                        yfinal = ""
                        y2 = ""
                        procesa_arco_landxml(fichero1, linea1, cadena, cadena1, s1, acimutfinal, coorY, y, x, x2, yfinal, xfinal, y2)
                        rutpunto(coorY)
                        rutpunto(x)
                        rutpunto(y)
                        rutpunto(s1)
                        rutpunto(cadena)
                        rutpunto(cadena1)
                        rutpunto(cadena2)
                        rutpunto(acimutfinal)
                        rutpunto(xfinal)
                        rutpunto(yfinal)
                        registro1 = registro1 + 1

                        If unidadesAZ = "" Then
                            an = (Val(s1) * 200) / alfinal
                        End If
                        If unidadesAZ = "centesimal" Then
                            an = Val(s1)
                        End If
                        If unidadesAZ = "NOcentesimal" Then
                            an = Val(s1)
                            nuevoaz0 = an * (200 / 180)
                            nuevoaz0 = nuevoaz0 - 400.0#
                            If nuevoaz0 < 0 Then
                                nuevoaz0 = -nuevoaz0
                            End If
                            nuevoaz0 = nuevoaz0 + 100.0#
                            If nuevoaz0 > 400 Then
                                nuevoaz0 = nuevoaz0 - 400.0#
                            End If
                            an = nuevoaz0
                        End If

                        If coorY <> "" Then
                            lo = Val(coorY)
                        Else
                            lo = pkani + longitud1
                        End If
                        elementomedio1.ppk = lo
                        elementomedio1.pxx = Val(x)
                        elementomedio1.pyy = Val(y)
                        elementomedio1.paz = an
                        elementomedio1.pradio = Val(cadena1)
                        elementomedio1.pparam = 0.0#
                        elementomedio1.plongi = Val(cadena)
                        elementomedio1.ptipo = 2
                        FilePut(intermed1, elementomedio1, registro1)
                        pkani = lo
                        longitud1 = Val(cadena)
                        tipoant = 2
                        Radio1 = Val(cadena1)

                    End If

                    ' Writes a type 0 closing point after the last element. Its station is pkani +
                    ' longitud1, it has zero length, and its coordinates come from xfinal and
                    ' yfinal left by the last parser call.
                    If InStr(1, linea1, "</CoordGeom>", CompareMethod.Text) <> 0 Then
                        coorY = ""
                        x = ""
                        y = ""
                        s1 = ""
                        cadena1 = ""
                        cadena2 = ""
                        cadena = ""

                        If unidadesAZ = "" Then
                            an = (Val(acimutfinal) * 200) / alfinal
                        End If
                        If unidadesAZ = "centesimal" Then
                            an = Val(acimutfinal)
                        End If
                        If unidadesAZ = "NOcentesimal" Then
                            an = Val(acimutfinal)
                            nuevoaz0 = an * (200 / 180)
                            nuevoaz0 = nuevoaz0 - 400.0#
                            If nuevoaz0 < 0 Then
                                nuevoaz0 = -nuevoaz0
                            End If
                            nuevoaz0 = nuevoaz0 + 100.0#
                            If nuevoaz0 > 400 Then
                                nuevoaz0 = nuevoaz0 - 400.0#
                            End If
                            an = nuevoaz0
                        End If

                        ' A final straight leaves acimutfinal empty, so its own azimuth anant is
                        ' used. Otherwise the converted end azimuth of the last spiral or curve is
                        ' used.
                        If tipoant = 1 Then
                            despla_medio_acad = anant
                        Else
                            despla_medio_acad = an
                        End If

                        registro1 = registro1 + 1
                        elementomedio1.ppk = pkani + longitud1
                        elementomedio1.pxx = Val(xfinal)
                        elementomedio1.pyy = Val(yfinal)
                        elementomedio1.paz = despla_medio_acad
                        elementomedio1.pradio = 0.0#
                        elementomedio1.pparam = 0.0#
                        elementomedio1.plongi = 0.0#
                        elementomedio1.ptipo = 0
                        FilePut(intermed1, elementomedio1, registro1)
                        ' Clearing the flag ends the inner loop. The outer loop keeps reading
                        ' lines until end of file.
                        finaldebosquejo = False

                    End If
                Loop


            Loop
            ' Post-pass over records 4 to registro1 − 1: each record is compared with its
            ' neighbours l − 1 and l + 1 to set a spiral's radius. A spiral is any record with
            ' pparam ≠ 0, and an arc has pparam = 0 with pradio ≠ 0. The closing record is
            ' excluded but still serves as the next neighbour.
            Radio1 = 0
            parame1 = 0
            Radio2 = 0
            parame2 = 0
            Radio = 0
            parame = 0
            For l = 4 To registro1 - 1
                FileGet(intermed1, elementomedio1, l - 1)
                Radio1 = elementomedio1.pradio
                parame1 = elementomedio1.pparam

                FileGet(intermed1, elementomedio1, l + 1)
                Radio2 = elementomedio1.pradio
                parame2 = elementomedio1.pparam

                FileGet(intermed1, elementomedio1, l)
                Radio = elementomedio1.pradio
                parame = elementomedio1.pparam
                longi = elementomedio1.plongi


                ' Straight before, arc after: the spiral takes the following arc's radius.
                If parame1 = 0.0# And Radio1 = 0.0# And parame <> 0.0# And parame2 = 0.0# And Radio2 <> 0.0# Then
                    Radio = Radio2
                End If
                ' Arc before, then a straight or the zero closing record after: the spiral takes
                ' the preceding arc's radius.
                If parame1 = 0.0# And Radio1 <> 0.0# And parame <> 0.0# And parame2 = 0.0# And Radio2 = 0.0# Then
                    Radio = Radio1
                End If
                ' Between two arcs of the same sign, the smaller absolute radius is chosen. With
                ' opposite signs, the radius R whose A²/|R| is within 0.01 of the spiral length is
                ' chosen. For example, with A = 100 and a length of 50, R1 = 200 gives 50 and is
                ' chosen, while R2 = −500 gives 20 and is not.
                If parame <> 0.0# And parame1 = 0.0# And Radio1 <> 0.0# And parame2 = 0.0# And Radio2 <> 0.0# Then
                    If ((Radio1 > 0 And Radio2 > 0) Or (Radio1 < 0 And Radio2 < 0)) And Abs(Radio1) < Abs(Radio2) Then
                        Radio = Radio1
                    Else
                        Radio = Radio2
                    End If
                    If (Radio1 > 0 And Radio2 < 0) Or (Radio1 < 0 And Radio2 > 0) Then
                        final1 = Abs((parame ^ 2) / Radio1)
                        finalpkinicial = Abs((parame ^ 2) / Radio2)
                        If final1 - 0.01 < longi And longi < final1 + 0.01 Then
                            Radio = Radio1
                        End If
                        If finalpkinicial - 0.01 < longi And longi < finalpkinicial + 0.01 Then
                            Radio = Radio2
                        End If
                    End If
                End If

                ' Arc before and another spiral after: the first spiral of the pair takes the
                ' preceding arc's radius.
                If parame1 = 0.0# And Radio1 <> 0.0# And parame <> 0.0# And parame2 <> 0.0# Then
                    Radio = Radio1
                End If
                ' Spiral before and arc after: the second spiral of the pair takes the following
                ' arc's radius.
                If parame1 <> 0.0# And parame <> 0.0# And parame2 = 0.0# And Radio2 <> 0.0# Then
                    Radio = Radio2
                End If
                elementomedio1.pradio = Radio
                FilePut(intermed1, elementomedio1, l)
            Next l
            ' If the first element record has ppk, azimuth and parameter all 0, stations are
            ' rebuilt. Record 4 gets the staStart value, and each later record, including the
            ' closing one, gets the previous station plus the previous length.
            FileGet(intermed1, elementomedio1, 4)
            lo = elementomedio1.ppk
            an = elementomedio1.paz
            parame = elementomedio1.pparam

            ' For example, with staStart 1000 and element lengths 120 and 80, stations become
            ' 1000, 1120 and 1200 for the closing point.
            If lo = 0.0# And an = 0.0# And parame = 0.0# Then
                For l = 4 To registro1
                    FileGet(intermed1, elementomedio1, l - 1)
                    pkani = elementomedio1.ppk
                    longitud1 = elementomedio1.plongi
                    Radio1 = elementomedio1.pradio
                    parame1 = elementomedio1.pparam
                    FileGet(intermed1, elementomedio1, l)
                    lo = elementomedio1.ppk
                    longi = elementomedio1.plongi
                    an = elementomedio1.paz
                    Radio = elementomedio1.pradio
                    parame = elementomedio1.pparam
                    If l = 4 Then
                        lo = Val(pkinicial)
                        FileGet(intermed1, elementomedio1, l)
                        elementomedio1.ppk = lo
                        FilePut(intermed1, elementomedio1, l)
                    End If
                    If l <> 4 Then
                        lo = pkani + longitud1
                        FileGet(intermed1, elementomedio1, l)
                        elementomedio1.ppk = lo
                        FilePut(intermed1, elementomedio1, l)
                    End If
                Next l
            End If

        End If

        ' Only an alignment with at least one element plus the closing point is copied. Records 4
        ' to registro1 are passed to alisteje in order.
        If registro1 > 4 Then

            For l = 4 To registro1

                FileGet(intermed1, elementomedio1, l)
                lo = elementomedio1.ppk
                px = elementomedio1.pxx
                py = elementomedio1.pyy
                an = elementomedio1.paz
                Radio = elementomedio1.pradio
                parame = elementomedio1.pparam
                longi = elementomedio1.plongi
                tipo = elementomedio1.ptipo
                ' Zero-length elements are dropped, except the last record, which is always kept
                ' as the end point.
                If l <> registro1 And longi = 0.0# Then Continue For


                'CIERRA EL ULTIMO PUNTO DE PLANTA

                If l = registro1 Then
                    longi = 0
                    tipo = 0
                End If

                ' Only type, station, X, Y, azimuth, length, radius and parameter come from the
                ' file. Z and the remaining geometric fields are set to 0 for the caller to fill.
                elementoeje.protipo = tipo
                elementoeje.propk = lo
                elementoeje.proX = px
                elementoeje.proY = py
                elementoeje.proZ = 0.0#
                elementoeje.proAz = an
                elementoeje.prolongitud = longi
                elementoeje.proradio = Radio
                elementoeje.proparam = parame
                elementoeje.proX2 = 0.0#
                elementoeje.proY2 = 0.0#
                elementoeje.proxcentro = 0.0#
                elementoeje.proycentro = 0.0#
                elementoeje.proM = 0.0#
                elementoeje.proN = 0.0#
                elementoeje.proAzperpen1 = 0.0#
                elementoeje.proAzperpen2 = 0.0#

                ' The module-level elementoeje is reused for every element, and each record is
                ' added as soon as it is filled.
                alisteje.Add(elementoeje)

            Next l
        End If

        ' Both file numbers are closed at the end. intermedio.eje stays on disk under the startup
        ' path.
        FileClose(fichero1)

        FileClose(intermed1)

    End Sub
End Module
