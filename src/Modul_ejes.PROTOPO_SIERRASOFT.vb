' Reads a horizontal alignment from a PROTOPO or SIERRASOFT text file and appends its elements to
' an ArrayList. A random-access scratch file, intermedio.eje in the startup folder, serves as
' working storage. Each routine follows the same sequence: it parses elements into numbered
' records starting at 4, fills in values that depend on neighbouring records, computes the end of
' the last element with analiza_recta, analiza_circulo or analiza_rep_clotoide for type codes 1, 2
' and 3, and copies the records into elementoeje entries. When at least two records exist, the
' last entry appended has type 0 and length 0 and closes the list.
Partial Module Modul_ejes

    ''' <summary>
    ''' Collects groups of seven "A(" lines from nomEjetot. Each group holds pk, X, Y, the value
    ''' stored as paz, radius, parameter and type, and becomes one record. An extra "A(" line after
    ''' the last full group becomes a closing record. Element lengths come from pk differences.
    ''' </summary>
    Private Sub entra_planta_PROTOPO(ByVal nomEjetot As String, ByRef alisteje As ArrayList)

        Dim n, j, k As Integer
        Dim x0, y0, az0 As Double
        Dim xf, yf, longitud As Double
        Dim k1, k3For As Integer, arrayejes(30) As String, intarr As Integer
        Dim Line As String
        Dim a As String
        Dim pk1, x1, y1, z1, radio1, param1, pko1, conta1 As Double
        Dim alinea, xr, yr, zr, alr, pko1r As Double
        Dim param2 As Double
        Dim regisac As Integer
        Dim cont1 As Integer
        Dim tipo As Double
        Dim azinicio As Double
        Dim pk2final As Double
        Dim tipo2 As Double
        Dim regisan As String = ""
        Dim regisanterior As String = ""
        Dim tipoanterior As String = ""
        Dim arregismedioplanta As regismedioplanta



        ' a holds the startup path only until the scratch file is opened; the read loop below
        ' reuses a for each input line.
        a = Application.StartupPath
        n = FreeFile()

        FileOpen(n, nomEjetot, OpenMode.Input)

        ' The random file's record length is the size of one regismedioplanta, so every FilePut
        ' and FileGet moves one whole record by number.
        regisac = Len(arregismedioplanta)

        'abre fichero eje intermedio

        j = FreeFile()

        FileOpen(j, a + "\" + "intermedio.eje", OpenMode.Random, OpenAccess.ReadWrite, , regisac)


        ' Record 1 gets ppk 9.0, and records 2 and 3 are neither written nor read here. Elements
        ' start at record 4 because cont1 starts at 3 and is incremented before each write.
        arregismedioplanta.ppk = 9.0
        FilePut(j, arregismedioplanta, 1)

        cont1 = 3

        Do

            For k1 = 1 To 7

                arrayejes(k1) = ""
            Next


            k3For = 0

            Do
                ' EOF inside a group leaves that group unwritten. If the group had started, its
                ' first value kept in x1 with intarr = 1 becomes the pk of the closing record.
                If EOF(n) Then GoTo final1
                Line = LineInput(n)
                ' The prefix is tested on the untrimmed line, so an indented "A(" line is ignored
                ' like any other line.
                If Mid(Line, 1, 2) = "A(" Then

                    k3For = k3For + 1
                    a = Trim$(Line)
                    halla_dato(a)
                    ' The value stored is whatever a holds after halla_dato returns, trimmed
                    ' again.
                    arrayejes(k3For) = Trim$(a)

                    If k3For = 1 Then

                        x1 = Val(arrayejes(1))
                        intarr = 1
                    End If
                    If k3For = 7 Then
                        Exit Do
                    End If
                End If


            Loop
            pk1 = Val(arrayejes(1))
            xr = Val(arrayejes(2))
            yr = Val(arrayejes(3))
            zr = Val(arrayejes(4))
            radio1 = Val(arrayejes(5))
            param1 = Val(arrayejes(6))
            tipo2 = Val(arrayejes(7))
            'conversion
            If tipo2 = 3 Or tipo2 = 4 Then tipo2 = 3

            ' plongi is written with longitud, which is still 0 at this point; real lengths are
            ' filled in after reading ends.
            cont1 = cont1 + 1
            arregismedioplanta.ppk = pk1
            arregismedioplanta.pxx = xr
            arregismedioplanta.pyy = yr
            arregismedioplanta.paz = zr
            arregismedioplanta.pradio = radio1
            arregismedioplanta.pparam = param1
            arregismedioplanta.plongi = longitud
            arregismedioplanta.ptipo = tipo2
            FilePut(j, arregismedioplanta, cont1)


            intarr = 0

        Loop
' Example: full groups at pk 0 and 150 followed by a lone "A(" line with 420 give records 4 and 5
' plus a closing record 6 with ppk 420.
final1:
        If intarr = 1 Then
            arregismedioplanta.ppk = x1
            arregismedioplanta.pxx = 0
            arregismedioplanta.pyy = 0
            arregismedioplanta.paz = 0
            arregismedioplanta.pradio = 0
            arregismedioplanta.pparam = 0
            arregismedioplanta.ptipo = 0
            arregismedioplanta.plongi = 0
            cont1 = cont1 + 1
            FilePut(j, arregismedioplanta, cont1)
        End If

        'captura el pk final
        For k = 4 To cont1 - 1
            ' Each element's length is the next record's pk minus its own. Continuing the example,
            ' record 4 gets 150 and record 5 gets 270. The last record is not touched by this
            ' loop.
            FileGet(j, arregismedioplanta, k + 1)
            x1 = arregismedioplanta.ppk
            FileGet(j, arregismedioplanta, k)
            pk1 = arregismedioplanta.ppk
            longitud = x1 - pk1
            arregismedioplanta.plongi = longitud
            FilePut(j, arregismedioplanta, k)
        Next

        ' The end point is computed only when a closing record exists. The last element, record
        ' cont1 − 1, is passed to the analiza_ routine of its type, and xf, yf and pko1r replace
        ' X, Y and paz of the closing record.
        If intarr = 1 Then
            FileGet(j, arregismedioplanta, cont1 - 1)
            pk1 = arregismedioplanta.ppk
            xr = arregismedioplanta.pxx
            yr = arregismedioplanta.pyy
            zr = arregismedioplanta.paz
            radio1 = arregismedioplanta.pradio
            param1 = arregismedioplanta.pparam
            longitud = arregismedioplanta.plongi
            tipo = arregismedioplanta.ptipo

            If tipo = 1 Then

                x1 = pk1
                y1 = xr
                z1 = yr
                pko1 = zr
                alinea = longitud
                analiza_recta(x1, y1, z1, pko1, alinea, xf, yf, pko1r)
                FileGet(j, arregismedioplanta, cont1)

                arregismedioplanta.pxx = xf
                arregismedioplanta.pyy = yf
                arregismedioplanta.paz = pko1r
                FilePut(j, arregismedioplanta, cont1)
            End If
            If tipo = 2 Then    'arco circunferencia

                x1 = pk1
                y1 = xr
                z1 = yr
                pko1 = zr
                alinea = longitud
                alr = radio1

                analiza_circulo(x1, y1, z1, pko1, alr, alinea, xf, yf, pko1r)
                FileGet(j, arregismedioplanta, cont1)

                arregismedioplanta.pxx = xf
                arregismedioplanta.pyy = yf
                arregismedioplanta.paz = pko1r
                FilePut(j, arregismedioplanta, cont1)
            End If

            If tipo = 3 Then    'clotoide


                x1 = pk1
                y1 = xr
                z1 = yr
                pko1 = zr
                alinea = longitud
                alr = radio1
                param2 = param1
                ' After the length loop k equals cont1 (or 4 if it did not run), so this branch
                ' runs. It turns the type of record cont1 − 2 into regisanterior; the pk2final and
                ' conta1 read there are replaced on the next two lines.
                If k > 1 Then
                    FileGet(j, arregismedioplanta, cont1 - 2)
                    pk2final = arregismedioplanta.pradio
                    conta1 = arregismedioplanta.pparam
                    If arregismedioplanta.ptipo = 1 Then regisanterior = "recta"
                    If arregismedioplanta.ptipo = 2 Then regisanterior = "arco"
                    If arregismedioplanta.ptipo = 3 Then regisanterior = "clotoide"

                End If
                pk2final = alr
                conta1 = 0 'la magnitud de contador es diferente a cero
                analiza_rep_clotoide(x1, y1, z1, pko1, alr, alinea, param2, pk2final, x0, y0, az0, azinicio, conta1, regisanterior, regisan, xf, yf, pko1r)

                FileGet(j, arregismedioplanta, cont1)

                arregismedioplanta.pxx = xf
                arregismedioplanta.pyy = yf
                arregismedioplanta.paz = pko1r
                FilePut(j, arregismedioplanta, cont1)

            End If


        End If

        'graba eje intermedio
        If cont1 > 4 Then

            ' Records 4 to cont1 become elementoeje entries. Nothing is added when cont1 is 4 or
            ' less, that is, with fewer than two records.
            For k = 4 To cont1
                FileGet(j, arregismedioplanta, k)

                x1 = arregismedioplanta.ppk
                y1 = arregismedioplanta.pxx
                z1 = arregismedioplanta.pyy
                pko1 = arregismedioplanta.paz
                alinea = arregismedioplanta.pradio
                param1 = arregismedioplanta.pparam
                longitud = arregismedioplanta.plongi
                tipo = arregismedioplanta.ptipo

                ' Zero-length records are dropped, except the last record, which is always kept
                ' and emitted with type 0 and length 0.
                If k <> cont1 And longitud = 0 Then Continue For

                If k = cont1 Then

                    longitud = 0
                    tipo = 0

                End If

                ' pyy goes to proY, paz to proAz and pradio to proradio. Z, the second point, the
                ' centre, M, N and both perpendicular azimuths are set to 0.
                elementoeje.protipo = tipo
                elementoeje.propk = x1
                elementoeje.proX = y1
                elementoeje.proY = z1
                elementoeje.proZ = 0
                elementoeje.proAz = pko1
                elementoeje.prolongitud = longitud
                elementoeje.proradio = alinea
                elementoeje.proparam = param1
                elementoeje.proX2 = 0
                elementoeje.proY2 = 0
                elementoeje.proxcentro = 0
                elementoeje.proycentro = 0
                elementoeje.proM = 0
                elementoeje.proN = 0
                elementoeje.proAzperpen1 = 0
                elementoeje.proAzperpen2 = 0
                ' Entries are only appended, so anything already in alisteje stays ahead of them.
                alisteje.Add(elementoeje)
            Next

        End If
        FileClose(n)
        FileClose(j)


    End Sub

    ''' <summary>
    ''' Reads the HORIZONTAL_ALIGNMENT block of nomEjetot, one element per line, giving each a
    ''' running pk that starts at START_STATION and grows by each element's length. It then fills
    ''' missing clothoid radii from neighbours, computes the end record's paz and appends the
    ''' elements to alisteje.
    ''' </summary>
    Private Sub entra_planta_SIERRASOFT(ByVal nomEjetot As String, ByRef alisteje As ArrayList)

        Dim n, j, k As Integer
        Dim x0, y0, az0 As Double
        Dim xf, yf, longitud As Double
        Dim k1, hasta, caracter As Integer
        Dim Line As String
        Dim pk1, pk2, x1, y1, z1, radio1, param1, pko1, conta1 As Double
        Dim alinea, xr, yr, zr, alr, pko1r As Double
        Dim regisac As Integer
        Dim cont1 As Integer
        Dim tipo As Integer
        Dim ininom As Boolean = False
        Dim karr(9) As String
        Dim cha As String
        Dim numchar As Integer
        Dim carac As Integer
        Dim nom As String
        Dim azinicio, radio2, pk2final, param2 As Double
        Dim radioanterior As Double
        Dim cont As Integer
        Dim para, para2 As Double
        Dim PuntosegmentoX, PuntosegmentoY As Double
        Dim accesorio As String
        Dim regisan As String = ""
        Dim regisanterior As String = ""
        Dim tipoanterior As Integer
        Dim arregismedioplanta As regismedioplanta

        accesorio = System.Windows.Forms.Application.StartupPath
        n = FreeFile()

        FileOpen(n, nomEjetot, OpenMode.Input)

        regisac = Len(arregismedioplanta)

        'abre fichero eje intermedio

        j = FreeFile()

        FileOpen(j, accesorio + "\" + "intermedio.eje", OpenMode.Random, OpenAccess.ReadWrite, , regisac)
        ' Finally closes both files whether or not the body throws.
        Try


        ' Same record layout as in entra_planta_PROTOPO: record 1 holds ppk 9.0 and elements start
        ' at record 4.
        arregismedioplanta.ppk = 9.0
        FilePut(j, arregismedioplanta, 1)

        cont1 = 3
        cont = 0

        ininom = False

        ' karr is cleared again before each line is parsed, so missing tokens read as empty.
        ' A line with more than nine tokens raises an index error.
        For k1 = 1 To 9
            karr(k1) = ""
        Next

        Do

            Line = LineInput(n)
            Line = Trim$(Line)

            caracter = Len(Line)
            ' In a Loop Until, Continue Do goes to the EOF test, so blank lines are skipped
            ' without reading past the end.
            If caracter = 0 Then Continue Do
            If (InStr(1, Line, "START_STATION", CompareMethod.Text) <> 0 Or InStr(1, Line, "START STATION", CompareMethod.Text) <> 0) Then
                ' The value begins after the 13-character keyword, and Val skips blanks, so
                ' "START_STATION 1200.5" gives pk2 = 1200.5. This test runs on every line,
                ' including lines inside the block.
                pk2 = Val(Microsoft.VisualBasic.Mid$(Line, 14, caracter))

            End If

            ' The header line itself is not parsed because GoTo final1 skips the block code. The
            ' END line turns ininom off before the test below, so it is not parsed either.
            If Trim$(Line) = "HORIZONTAL_ALIGNMENT" Then ininom = True : GoTo final1
            If Trim$(Line) = "END HORIZONTAL_ALIGNMENT" Then ininom = False

            If ininom = True Then
                'lectura de bloque
                For k1 = 1 To 9
                    karr(k1) = ""
                Next
                hasta = 1
                numchar = 0
                nom = ""

                ' Splits the line into tokens at spaces, commas and any character below code 33,
                ' skipping runs of separators. The inner loop builds one token in karr(numchar)
                ' and jumps to final2 at the next separator; reaching the end of the line exits
                ' both loops. Example: "1,0.0 200" gives karr(1) = "1", karr(2) = "0.0" and
                ' karr(3) = "200".
                Do

                    cha = Microsoft.VisualBasic.Mid$(Line, hasta, 1)
                    carac = Asc(cha)
                    If cha = " " Or cha = "," Or carac < 33 Then
                        hasta = hasta + 1
                        If hasta > caracter Then Exit Do
                        GoTo final2
                    End If

                    numchar = numchar + 1

                    Do

                        cha = Microsoft.VisualBasic.Mid$(Line, hasta, 1)
                        carac = Asc(cha)
                        If cha = " " Or cha = "," Or carac < 33 Then nom = "" : GoTo final2
                        nom = nom + cha
                        karr(numchar) = nom
                        hasta = hasta + 1
                        If hasta > caracter Then Exit Do
                    Loop

                    Exit Do
final2:
                Loop

                x1 = 0
                pk1 = 0
                y1 = 0
                radio1 = 0
                param1 = 0
                tipo = 0

                'conversión y carga de datos
                For k = 1 To 7

                    rutpunto(karr(k))
                Next



                ' Token order is type, then the values stored as pxx, pyy and paz, then length,
                ' radius and parameter; any eighth or ninth token is ignored.
                tipo = Val(karr(1))
                x1 = Val(karr(2))
                pk1 = Val(karr(3))      'pari
                y1 = Val(karr(4))
                longitud = Val(karr(5))
                radio1 = Val(karr(6))
                param1 = Val(karr(7))

                cont1 = cont1 + 1
                ' ppk is the running pk2, not a value from the line. With START_STATION 1000 and
                ' lengths 50 and 120, the elements get 1000 and 1050, and pk2 ends at 1170.
                arregismedioplanta.ppk = pk2
                arregismedioplanta.pxx = x1
                arregismedioplanta.pyy = pk1
                arregismedioplanta.paz = y1
                arregismedioplanta.plongi = longitud
                arregismedioplanta.pradio = radio1
                arregismedioplanta.pparam = param1
                ' Type codes in the file are one lower than the ones used here: 0, 1 and 2 become
                ' 1 (recta), 2 (arco) and 3 (clotoide).
                arregismedioplanta.ptipo = tipo + 1
                FilePut(j, arregismedioplanta, cont1)
                pk2 = pk2 + longitud
final1:

            End If

        Loop Until EOF(n)

        'captura el pk2 final
        For k = 4 To cont1 - 1
            ' Fills in zero radii of clothoids from neighbouring records. conta1 and radioanterior
            ' come from the previous record, while tipoanterior and radio1 hold the next record's
            ' type and radius.
            FileGet(j, arregismedioplanta, k - 1)
            conta1 = arregismedioplanta.ptipo
            radioanterior = arregismedioplanta.pradio
            para = arregismedioplanta.pparam
            FileGet(j, arregismedioplanta, k + 1)
            tipoanterior = arregismedioplanta.ptipo
            radio1 = arregismedioplanta.pradio
            para2 = arregismedioplanta.pparam
            FileGet(j, arregismedioplanta, k)
            tipo = arregismedioplanta.ptipo
            longitud = arregismedioplanta.plongi
            radio2 = arregismedioplanta.pradio
            param1 = arregismedioplanta.pparam

            ' Only a clothoid with radius 0 that is followed by an arc is changed. After a
            ' straight or another clothoid, it takes the following arc's radius.
            If tipo = 3 And Math.Abs(radio2) = 0 Then

                If conta1 = 1 And tipo = 3 And tipoanterior = 2 Then radio2 = radio1
                If conta1 = 2 And tipo = 3 And tipoanterior = 2 Then ' SEGÚN LA VERSIÓN 2011

                    ' Between two arcs with radii of the same sign, the smaller absolute radius is
                    ' used; for example, 200 and 500 give 200.
                    If (radioanterior > 0 And radio1 > 0) Or (radioanterior < 0 And radio1 < 0) Then
                        If Math.Abs(radioanterior) < Math.Abs(radio1) Then
                            radio2 = radioanterior

                        Else
                            radio2 = radio1
                        End If
                    End If
                    ' Between arcs of opposite sign, the length A²/|R| of each is compared with
                    ' the element length within 0.01. With A = 100 and radii 200 and −500 the
                    ' candidates are 50 and 20, so a length of 50 picks 200. If neither matches,
                    ' the radius stays 0; if both match, the next arc's radius is kept.
                    If (radioanterior > 0 And radio1 < 0) Or (radioanterior < 0 And radio1 > 0) Then
                        PuntosegmentoX = Math.Abs((param1 ^ 2) / (radioanterior))
                        PuntosegmentoY = Math.Abs((param1 ^ 2) / (radio1))
                        If (PuntosegmentoX - 0.01 < longitud And longitud < PuntosegmentoX + 0.01) Then radio2 = radioanterior
                        If (PuntosegmentoY - 0.01 < longitud And longitud < PuntosegmentoY + 0.01) Then radio2 = radio1

                    End If
                End If
                If conta1 = 3 And tipo = 3 And tipoanterior = 2 Then
                    radio2 = radio1
                End If

                arregismedioplanta.pradio = radio2
                FilePut(j, arregismedioplanta, k)
            End If
        Next


        ' No closing record is appended here: the last parsed line, record cont1, is the end
        ' point. The element before it goes to the analiza_ routine of its type, and only pko1r is
        ' written back, into the end record's paz; its X and Y stay as read.
        FileGet(j, arregismedioplanta, cont1 - 1)
        pk1 = arregismedioplanta.ppk
        xr = arregismedioplanta.pxx
        yr = arregismedioplanta.pyy
        zr = arregismedioplanta.paz
        radio1 = arregismedioplanta.pradio
        param1 = arregismedioplanta.pparam
        longitud = arregismedioplanta.plongi
        tipo = arregismedioplanta.ptipo
        If tipo = 1 Then
            x1 = pk1
            y1 = xr
            z1 = yr
            pko1 = zr
            alinea = longitud
            analiza_recta(x1, y1, z1, pko1, alinea, xf, yf, pko1r)
            FileGet(j, arregismedioplanta, cont1)

            arregismedioplanta.paz = pko1r
            FilePut(j, arregismedioplanta, cont1)
        End If
        If tipo = 2 Then    'arco circunferencia

            x1 = pk1
            y1 = xr
            z1 = yr
            pko1 = zr
            alinea = longitud
            alr = radio1

            analiza_circulo(x1, y1, z1, pko1, alr, alinea, xf, yf, pko1r)
            FileGet(j, arregismedioplanta, cont1)

            arregismedioplanta.paz = pko1r
            FilePut(j, arregismedioplanta, cont1)
        End If

        If tipo = 3 Then    'clotoide


            x1 = pk1
            y1 = xr
            z1 = yr
            pko1 = zr
            alinea = longitud
            alr = radio1
            param2 = param1
            ' After the radius loop k equals cont1 or 4, so this branch runs and sets
            ' regisanterior from the type of record cont1 − 2.
            If k > 1 Then
                FileGet(j, arregismedioplanta, cont1 - 2)
                pk2final = arregismedioplanta.pradio
                conta1 = arregismedioplanta.pparam

                If arregismedioplanta.ptipo = 1 Then regisanterior = "recta"
                If arregismedioplanta.ptipo = 2 Then regisanterior = "arco"
                If arregismedioplanta.ptipo = 3 Then regisanterior = "clotoide"
            End If
            pk2final = alr
            conta1 = 0 'la magnitud de contador es diferente a cero
            analiza_rep_clotoide(x1, y1, z1, pko1, alr, alinea, param2, pk2final, x0, y0, az0, azinicio, conta1, regisanterior, regisan, xf, yf, pko1r)

            FileGet(j, arregismedioplanta, cont1)

            arregismedioplanta.paz = pko1r
            FilePut(j, arregismedioplanta, cont1)

        End If


        'graba eje intermedio
        If cont1 > 4 Then

            ' Same conversion as in entra_planta_PROTOPO: zero-length records other than the last
            ' are skipped, and the last is emitted with type 0 and length 0.
            For k = 4 To cont1
                FileGet(j, arregismedioplanta, k)

                x1 = arregismedioplanta.ppk
                y1 = arregismedioplanta.pxx
                z1 = arregismedioplanta.pyy
                pko1 = arregismedioplanta.paz
                alinea = arregismedioplanta.pradio
                param1 = arregismedioplanta.pparam
                longitud = arregismedioplanta.plongi
                tipo = arregismedioplanta.ptipo

                If k <> cont1 And longitud = 0 Then Continue For

                If k = cont1 Then

                    longitud = 0
                    tipo = 0

                End If

                elementoeje.protipo = tipo
                elementoeje.propk = x1
                elementoeje.proX = y1
                elementoeje.proY = z1
                elementoeje.proZ = 0
                elementoeje.proAz = pko1
                elementoeje.prolongitud = longitud
                elementoeje.proradio = alinea
                elementoeje.proparam = param1
                elementoeje.proX2 = 0
                elementoeje.proY2 = 0
                elementoeje.proxcentro = 0
                elementoeje.proycentro = 0
                elementoeje.proM = 0
                elementoeje.proN = 0
                elementoeje.proAzperpen1 = 0
                elementoeje.proAzperpen2 = 0

                alisteje.Add(elementoeje)
            Next

        End If
        Finally
            FileClose(n)
            FileClose(j)
        End Try


    End Sub

End Module
