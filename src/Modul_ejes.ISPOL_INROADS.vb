' Reads a horizontal alignment from either a text .ALI file or an InRoads XML export and appends
' its elements, in order, to the caller's ArrayList. Each reader writes one fixed-length
' regismedioplanta record per element into the random-access file intermedio.eje in the
' application's startup folder, with record 1 as a header and elements from record 4 onward. It
' then rereads neighbouring records on disk to fill in lengths, types or radii that a single input
' line cannot give. A final pass copies each record, except interior zero-length ones, into the
' shared elementoeje and adds it to the list, the last record becoming a type-0 end element. The
' record counter ik ties the write, fix-up and emit passes together.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System

Partial Module Modul_ejes


    ''' <summary>
    ''' Parses an .ALI file whose data lines hold blank-separated fields: type, length, two values
    ''' stored as pxx and pyy, two values read but not stored, azimuth, and a value used as radius
    ''' or parameter depending on type. A line whose fields two to eight are all zero sets the start
    ''' station instead of adding an element. With any other extension nothing is written to the
    ''' intermediate file and ik stays 0, so nothing is added to the list.
    ''' </summary>
    Private Sub entra_planta_ISPOL(ByVal nomEjetot As String, ByRef alisteje As ArrayList)
        Dim puntero, pparcial As Integer
        Dim k, i, dd As Integer
        Dim alin As Double
        Dim totalreg, pk, xx, yy As Double
        Dim param1 As Double
        Dim tipo, cte As Integer
        ' Token slots 1 to 30; index 0 stays empty because tokens are numbered from 1.
        Dim vec(30) As String
        Dim volcarintermedio As regismedioplanta
        Dim kant, xant, yant, xdecir, ykant, kk, sigk, sigx, sigy, param2 As Double
        Dim tiposig, tiposig2 As Double, ik As Integer
        Dim exacto As Integer
        Dim car As String
        Dim codcar As Integer
        Dim textol As String
        Dim lvn, i2, i1 As Integer, kapar As Double
        Dim logi As Double
        Dim longaux As Double
        Dim radioact As Double
        Dim nfich As Integer
        Dim intfich As Integer
        Dim dir_temp As String
        Dim linea_completa As String
        Dim N As Integer
        Dim k1, k2, longv As Integer
        Dim cadena_util As String
        Dim vartxt As System.ValueType
        Dim reg_vacio As regismedioplanta
        Dim extension As String

        dir_temp = Application.StartupPath

        linea_completa = Trim(nomEjetot)
        ' The last three characters are upper-cased, so the extension test below ignores case.
        extension = UCase$(Mid$(linea_completa, Len(linea_completa) - 2, 3))

        If extension = "ALI" Then

            cadena_util = ""

            intfich = FreeFile()

            FileOpen(intfich, nomEjetot, OpenMode.Input)

            ' The record length given to FileOpen is the structure's size, so every FilePut and
            ' FileGet below addresses whole regismedioplanta records by number.
            lvn = Len(volcarintermedio)
            nfich = FreeFile()

            FileOpen(nfich, dir_temp & "\intermedio.eje", OpenMode.Random, _
            OpenAccess.ReadWrite, OpenShare.Default, lvn)

            ' Record 1 is a header whose ppk is 9.
            volcarintermedio.ppk = 9
            FilePut(nfich, volcarintermedio, 1)

            ' ik is incremented before each element is stored, so the first element lands in
            ' record 4 and this method never writes records 2 and 3.
            ik = 3 'ojo'

            Dim z As Integer
            z = 0

            Do While Not EOF(intfich)

                linea_completa = LineInput(intfich)
                ' Lines beginning with '#' are skipped.
                If Mid$(linea_completa, 1, 1) = "#" Then
                Else
                    z = z + 1

                    N = Len(linea_completa)
                    ' An empty data line ends reading, so anything after a blank line is ignored.
                    If N = 0 Then Exit Do

                    ' Splits the line at spaces and at any character below code 33 (tabs, control
                    ' codes), storing token n in vec(n). The inner loop grows the current token
                    ' one character at a time and jumps back to loop0 at the next separator. For
                    ' "1  50.0 10", vec(1)="1", vec(2)="50.0" and vec(3)="10".
                    Array.Clear(vec, 0, vec.Length)
                    k2 = 1
                    i = 0
                    cadena_util = ""
                    Do
loop0:

                        car = Mid$(linea_completa, k2, 1)
                        codcar = Asc(car)
                        If car = " " Or codcar < 33 Then
                            k2 = k2 + 1
                            If k2 > N Then Exit Do
                        Else
                            i = i + 1
                            Do
                                car = Mid$(linea_completa, k2, 1)
                                codcar = Asc(car)
                                If car = " " Or codcar < 33 Then
                                    cadena_util = ""
                                    GoTo loop0
                                Else
                                    cadena_util = cadena_util + car
                                    vec(i) = cadena_util
                                    k2 = k2 + 1
                                End If
                            Loop While k2 <= N
                            Exit Do
                        End If
                    Loop
                    kant = 0
                    kk = 0
                    sigk = 0
                    alin = 0
                    param2 = 0
                    param1 = 0
                    tiposig2 = 0
                    logi = 0
                    xant = 0
                    yant = 0
                    ykant = 0
                    For i = 1 To 8
                        Call rutpunto(vec(i))
                    Next i
                    tiposig2 = Val(vec(1))

                    logi = Val(vec(2))
                    kk = Val(vec(3))
                    sigk = Val(vec(4))
                    xant = Val(vec(5))
                    yant = Val(vec(6))
                    alin = Val(vec(7))
                    ykant = Val(vec(8))

                    ' All-zero fields two to eight mark a station line: field one is kept in
                    ' tiposig and becomes the first element's station. Example: "1000 0 0 0 0 0 0
                    ' 0" followed by element lines of length 50 and 80 gives stations 1000, 1050
                    ' and 1130.
                    If logi = 0 And kk = 0 And sigk = 0 And xant = 0 And yant = 0 And alin = 0 And ykant = 0 Then
                        tiposig = tiposig2
                    Else
                        ' For the first element (ik still 3) the station comes from the station
                        ' line, or 0 if none was read; after that each station is the previous
                        ' station plus the previous length.
                        If ik = 3 Then
                            kant = tiposig
                        Else
                            kant = longaux + kapar
                        End If


                        ' Field eight is routed by type: type 2 stores it as radius, type 3 as the
                        ' negated radius, types 4 to 7 as parameter, and type 0 as radius while
                        ' also setting exacto, so no end record is appended after the loop.
                        If tiposig2 = 1 Then
                            param2 = 0
                            param1 = 0
                        End If
                        If tiposig2 = 2 Then
                            param2 = ykant
                            param1 = 0
                        End If
                        If tiposig2 = 3 Then
                            param2 = ykant * -1
                            param1 = 0
                        End If
                        If tiposig2 = 4 Or tiposig2 = 5 Or tiposig2 = 6 Or tiposig2 = 7 Then
                            param2 = 0
                            param1 = ykant
                        End If
                        If tiposig2 = 0 Then
                            exacto = 1
                            param2 = ykant
                            param1 = 0
                        End If

                        ik = ik + 1


                        ' Field three goes to pxx and field four to pyy; fields five and six are
                        ' not written to the record.
                        volcarintermedio.ppk = kant
                        volcarintermedio.pxx = kk
                        volcarintermedio.pyy = sigk
                        volcarintermedio.paz = alin
                        volcarintermedio.pradio = param2
                        volcarintermedio.pparam = param1
                        volcarintermedio.plongi = logi

                        volcarintermedio.ptipo = tiposig2
                        FilePut(nfich, volcarintermedio, ik)
                        kapar = kant
                        longaux = logi
                        tipo = tiposig2
                        xdecir = param2
                    End If
                End If
            Loop
            ' Unless a type-0 line was read, an end record is appended at the last element's
            ' station plus its length, with every other field zero. Example: a last element at
            ' 1050 with length 80 gives an end record at 1130.
            If exacto <> 1 Then
                FileGet(nfich, volcarintermedio, ik)
                kant = volcarintermedio.ppk
                xant = volcarintermedio.pxx
                yant = volcarintermedio.pyy
                alin = volcarintermedio.paz
                param2 = volcarintermedio.pradio
                param1 = volcarintermedio.pparam
                tiposig2 = volcarintermedio.ptipo
                kk = volcarintermedio.plongi
                volcarintermedio.ppk = kant + kk
                volcarintermedio.pxx = 0
                volcarintermedio.pyy = 0
                volcarintermedio.paz = 0
                volcarintermedio.pradio = 0
                volcarintermedio.pparam = 0
                volcarintermedio.ptipo = 0
                volcarintermedio.plongi = 0

                ik = ik + 1

                FilePut(nfich, volcarintermedio, ik)

            End If


            ' Lengths are rebuilt from stations: each record's plongi becomes the next record's
            ' ppk minus its own, and the last record gets 0. Stations 1000, 1050, 1130 give
            ' lengths 50, 80, 0, replacing the lengths read from the file.
            For i2 = 4 To ik
                FileGet(nfich, volcarintermedio, i2)
                kant = volcarintermedio.ppk
                xant = volcarintermedio.pxx
                yant = volcarintermedio.pyy
                alin = volcarintermedio.paz
                param2 = volcarintermedio.pradio
                param1 = volcarintermedio.pparam
                tiposig2 = volcarintermedio.ptipo
                If i2 <> ik Then
                    FileGet(nfich, volcarintermedio, i2 + 1)
                    sigx = volcarintermedio.ppk
                    kk = sigx - kant
                End If
                If i2 = ik Then
                    kk = 0
                End If

                ' The record is read again because the look-ahead FileGet above overwrote
                ' volcarintermedio with the next record.
                FileGet(nfich, volcarintermedio, i2)
                'actualizar registro en disco'
                volcarintermedio.plongi = kk

                FilePut(nfich, volcarintermedio, i2)

            Next i2

            ' Normalises input types to three codes using neighbours' radii: 1 stays 1 with radius
            ' 0; 2 and 3 become 2 and keep their own signed radius; 4 and 7 become 3 with the next
            ' record's radius; 5 and 6 become 3 with the previous record's radius. The last record
            ' lies outside this loop and keeps its type.
            For i1 = 4 To ik - 1
                FileGet(nfich, volcarintermedio, i1 - 1)
                xdecir = volcarintermedio.pradio
                tipo = volcarintermedio.ptipo

                FileGet(nfich, volcarintermedio, i1 + 1)
                sigx = volcarintermedio.pradio
                tiposig = volcarintermedio.ptipo
                ' The current record is read last so that volcarintermedio holds it when it is
                ' written back with the new type and radius.
                FileGet(nfich, volcarintermedio, i1)
                radioact = volcarintermedio.pradio
                param1 = volcarintermedio.pparam
                cte = volcarintermedio.ptipo
                If cte = 1 Then
                    tiposig2 = 1
                    param2 = 0
                End If
                If cte = 2 Or cte = 3 Then
                    tiposig2 = 2
                    param2 = radioact

                End If
                If cte = 4 Or cte = 7 Then
                    tiposig2 = 3
                    param2 = sigx
                End If
                If cte = 5 Or cte = 6 Then
                    tiposig2 = 3
                    param2 = xdecir
                End If

                volcarintermedio.ptipo = tiposig2
                volcarintermedio.pradio = param2
                FilePut(nfich, volcarintermedio, i1)

            Next i1


            If exacto <> 1 Then
            End If

        End If
        Dim ver As Integer
        ' At least two element records (4 and 5) must exist before anything is emitted.
        If ik > 4 Then

            ' Copies each record into the shared elementoeje and adds it to alisteje. Interior
            ' records with zero length are skipped through sigve, and the last record is forced to
            ' length 0 and type 0, so the list ends with an end element. Fields the record has no
            ' source for (Z, second point, centre, M, N, perpendicular azimuths) are set to 0.
            For ver = 4 To ik
                FileGet(nfich, volcarintermedio, ver)
                kant = volcarintermedio.ppk
                xant = volcarintermedio.pxx
                yant = volcarintermedio.pyy
                alin = volcarintermedio.paz
                param2 = volcarintermedio.pradio
                param1 = volcarintermedio.pparam
                logi = volcarintermedio.plongi
                tipo = volcarintermedio.ptipo
                If ver <> ik And logi = 0 Then GoTo sigve
                If ver = ik Then
                    logi = 0
                    tipo = 0
                End If

                elementoeje.protipo = tipo
                elementoeje.propk = kant
                elementoeje.proX = xant
                elementoeje.proY = yant
                elementoeje.proZ = 0
                elementoeje.proAz = alin
                elementoeje.prolongitud = logi
                elementoeje.proradio = param2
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
sigve:
            Next ver
        End If

        FileClose(intfich)

        FileClose(nfich)

    End Sub

    ''' <summary>
    ''' Reads the horizontal elements of an InRoads XML export into intermediate records: type 1 for
    ''' HorizontalLine, 2 for HorizontalCircle, 3 for HorizontalSpiral and 0 for the end. It then
    ''' gives each spiral a radius taken from its neighbours and emits the records the same way the
    ''' .ALI reader does. The stored values come from string variables that are cleared and then
    ''' passed, together with the open file handle and current line, to the procesa_*_XML_Inroads
    ''' helpers.
    ''' </summary>
    Private Sub entra_planta_INROADS(ByVal nomEjetot As String, ByRef alisteje As ArrayList)
        Dim puntero2, puntero, pparcial As Integer
        Dim i, dd As Integer
        Dim alin, logi As Double
        Dim totalreg, pk, xx, yy As Double
        Dim param1 As Double


        Dim k1, k2 As Integer

        Dim vec(9) As String
        Dim cadena_util As String
        Dim volcarintermedio As regismedioplanta

        Dim kant, xant, yant, xdecir, ykant, kk, sigk, sigx, sigy, param2 As Double
        Dim tiposig, tiposig2, clotoide_aborigen, scurveaborigen, ik As Integer
        Dim tipo, cte As Integer

        Dim car, dir_temp, linea_completa As String
        Dim cad, cadena2 As String
        Dim lvn, i2, i1 As Integer
        Dim longaux As Double
        Dim intfich, nfich As Integer
        Dim ver As Integer
        Dim enelementos As Boolean


        Dim inicio As Integer, N As String

        Dim listri(15000) As Double
        Dim listxx(15000) As Double
        Dim listyy(15000) As Double
        Dim listalin(15000) As Double
        Dim listazpk(15000) As String
        Dim listtipo(15000) As Integer
        Dim tabladuales(1, 15000) As Integer
        Dim codigo, N2 As String
        Dim sumatot, sumalin, lindividual, sumadream As Double
        Dim inicia As Integer
        Dim cluster, linaxx2 As Double
        Dim cadterna, fich_PENTA As String
        Dim pi As Double
        Dim rt, sentido, rl, radioant As Double
        Dim az_0, radio, logit As Double
        Dim azij, afij, r, px As String

        pi = Math.PI


        dir_temp = Application.StartupPath
        cadena2 = ""

        Dim xlione1, ylione1 As Double
        Dim xlione2, ylione2 As Double
        Dim dist As Double
        Dim xx1, xx2, xx3, cadperpen As String
        Dim azper1 As Double
        Dim alin2 As Double
        Dim elradio As Double
        Dim UTM As String
        Dim nom As String
        Dim contador As Integer


        Dim gin1 As String = ""
        Dim gin2 As String = ""
        Dim gin3 As String = ""
        Dim kd, radiod, xantd, yantd, tipod, logid As String, azd As Double
        Dim extension As String

        linea_completa = Trim(nomEjetot)
        extension = UCase$(Mid$(linea_completa, Len(linea_completa) - 2, 3))

        ' With any other extension, parsing is skipped; ik then stays 0 and nothing is emitted.
        If extension = "XML" Then

            intfich = FreeFile()
            FileOpen(intfich, nomEjetot, OpenMode.Input)

            ' A first pass only checks that some line contains "<InRoads", ignoring case.
            ' Otherwise a message is shown and the method returns before intermedio.eje is opened
            ' or the list is touched. The file is then reopened from the start for parsing.
            While Not EOF(intfich)
                linea_completa = LineInput(intfich)
                If InStr(1, linea_completa, "<InRoads", CompareMethod.Text) Then
                    FileClose(intfich)
                    GoTo empezar
                End If
            End While
            FileClose(intfich)
            MsgBox(Efrase3, MsgBoxStyle.Information, Efrase0)

            Exit Sub

empezar:

            intfich = FreeFile()
            FileOpen(intfich, nomEjetot, OpenMode.Input)

            nfich = FreeFile()
            lvn = Len(volcarintermedio)
            ' Same record layout and numbering as the .ALI reader: a header in record 1 and
            ' elements from record 4.
            FileOpen(nfich, dir_temp & "\intermedio.eje", OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Default, lvn)
            volcarintermedio.ppk = 9
            FilePut(nfich, volcarintermedio, 1)

            ik = 3 'ojo'

            Dim z As Integer
            z = 0
            gin3 = ""

            While Not EOF(intfich)

                linea_completa = LineInput(intfich)
                ' The section start must match exactly, including six leading spaces; a tag
                ' indented differently never sets enelementos, so no elements are read.
                If linea_completa = "      <HorizontalElements>" Then
                    enelementos = True
                End If

seguir1:


                ' Inside the section, each pass reads a new line and jumps back while lines remain.
                ' The section ends with "</HorizontalElements", or reading stops at the end of the
                ' file.
                If enelementos = True AndAlso Not EOF(intfich) Then
                    linea_completa = LineInput(intfich)

                    If InStr(1, linea_completa, "HorizontalLine", CompareMethod.Text) Then
                        cad = ""
                        xx1 = ""
                        xx3 = ""
                        xx2 = ""
                        cadena2 = ""
                        UTM = ""
                        nom = ""
                        N = ""
                        gin1 = ""
                        gin2 = ""
                        gin3 = ""


                        procesa_linea_XML_Inroads(intfich, linea_completa, N, xx2, xx3, xx1, cad, _
                                gin3, gin2, gin1)

                        Call rutpunto(cad)
                        Call rutpunto(xx1)
                        Call rutpunto(xx3)
                        Call rutpunto(xx2)
                        Call rutpunto(N)

                        ' A line becomes one type-1 record with zero radius and parameter. Its
                        ' direction is scaled by 200/π, the radian-to-gon factor, and also kept in
                        ' longaux so the end record can reuse it if the line is the last element.
                        ik = ik + 1
                        volcarintermedio.ppk = Val(cad)
                        volcarintermedio.pxx = Val(xx1)
                        volcarintermedio.pyy = Val(xx3)
                        volcarintermedio.paz = Val(xx2) * 200 / pi
                        volcarintermedio.pradio = 0
                        volcarintermedio.pparam = 0
                        volcarintermedio.plongi = Val(N)
                        volcarintermedio.ptipo = 1
                        FilePut(nfich, volcarintermedio, ik)

                        kant = Val(cad) 'no estoy seguro de si será kant'
                        logi = Val(N)
                        tipo = 1
                        alin = 0
                        longaux = Val(xx2) * 200 / pi
                    End If

                    If InStr(1, linea_completa, "HorizontalSpiral", CompareMethod.Text) Then
                        cad = ""
                        xx1 = ""
                        xx3 = ""
                        xx2 = ""
                        cadena2 = ""
                        UTM = ""
                        nom = ""
                        N = ""
                        gin1 = ""
                        gin2 = ""
                        gin3 = ""
                        px = ""


                        procesa_clotoide_XML_Inroads(intfich, linea_completa, px, UTM, N, nom, xx2, _
                            cadena2, xx3, xx1, cad, gin3, gin2, gin1)

                        Call rutpunto(cad)
                        Call rutpunto(xx1)
                        Call rutpunto(xx3)
                        Call rutpunto(xx2)
                        Call rutpunto(N)
                        Call rutpunto(px)
                        Call rutpunto(UTM)
                        Call rutpunto(nom)

                        ' A spiral that is the first element is preceded by an extra record of
                        ' length 0.001 at the same station: type 2 with radius px when px is
                        ' non-zero, otherwise type 1. This gives the spiral a predecessor, since
                        ' the radius pass below starts at record 5, and its non-zero length keeps
                        ' it in the final emit.
                        If ik = 3 Then
                            If Math.Abs(Val(px)) > 0 Then
                                ik = ik + 1
                                volcarintermedio.ppk = Val(cad)
                                volcarintermedio.pxx = Val(xx1)
                                volcarintermedio.pyy = Val(xx3)
                                volcarintermedio.paz = Val(xx2) * 200 / pi
                                volcarintermedio.pradio = Val(px)
                                volcarintermedio.pparam = 0
                                volcarintermedio.plongi = 0.001
                                volcarintermedio.ptipo = 2
                                FilePut(nfich, volcarintermedio, ik)
                            Else
                                ik = ik + 1
                                volcarintermedio.ppk = Val(cad)
                                volcarintermedio.pxx = Val(xx1)
                                volcarintermedio.pyy = Val(xx3)
                                volcarintermedio.paz = Val(xx2) * 200 / pi
                                volcarintermedio.pradio = 0
                                volcarintermedio.pparam = 0
                                volcarintermedio.plongi = 0.001
                                volcarintermedio.ptipo = 1
                                FilePut(nfich, volcarintermedio, ik)
                            End If

                        End If

                        ' The spiral itself is type 3, with pradio from UTM and pparam from nom.
                        ' The radius pass below may replace pradio.
                        ik = ik + 1
                        volcarintermedio.ppk = Val(cad)
                        volcarintermedio.pxx = Val(xx1)
                        volcarintermedio.pyy = Val(xx3)
                        volcarintermedio.paz = Val(xx2) * 200 / pi
                        volcarintermedio.pradio = Val(UTM)
                        volcarintermedio.pparam = Val(nom)
                        volcarintermedio.plongi = Val(N)
                        volcarintermedio.ptipo = 3
                        FilePut(nfich, volcarintermedio, ik)


                        kant = Val(cad)
                        logi = Val(N)
                        tipo = 3
                        alin = Val(UTM)
                    End If

                    If InStr(1, linea_completa, "HorizontalCircle", CompareMethod.Text) Then
                        cad = ""
                        xx1 = ""
                        xx3 = ""
                        xx2 = ""
                        cadena2 = ""
                        UTM = ""
                        nom = ""
                        N = ""
                        gin1 = ""
                        gin2 = ""
                        gin3 = ""

                        azij = ""
                        afij = ""
                        r = ""

                        procesa_arco_XML_Inroads(intfich, linea_completa, azij, UTM, N, xx2, cadena2, _
                            xx3, xx1, cad, afij, r, gin3, gin2, gin1)

                        Call rutpunto(cad)
                        Call rutpunto(xx1)
                        Call rutpunto(xx3)
                        Call rutpunto(xx2)
                        Call rutpunto(N)
                        Call rutpunto(UTM)
                        Call rutpunto(nom)
                        Call rutpunto(cadena2)

                        ' A circle becomes a type-2 record with its radius from UTM and no
                        ' parameter.
                        ik = ik + 1
                        volcarintermedio.ppk = Val(cad)
                        volcarintermedio.pxx = Val(xx1)
                        volcarintermedio.pyy = Val(xx3)
                        volcarintermedio.paz = Val(xx2) * 200 / pi
                        volcarintermedio.pradio = Val(UTM)
                        volcarintermedio.pparam = 0
                        volcarintermedio.plongi = Val(N)
                        volcarintermedio.ptipo = 2
                        FilePut(nfich, volcarintermedio, ik)

                        kant = Val(cad)
                        logi = Val(N)
                        tipo = 2
                        alin = Val(UTM)
                    End If

                    ' Closing the section appends the end record, with station and coordinates
                    ' taken from gin1, gin2 and gin3 as left by the last helper call. Clearing
                    ' enelementos makes the jump back to seguir1 fall through to the outer loop.
                    If InStr(1, linea_completa, "</HorizontalElements", CompareMethod.Text) Then
                        cad = ""
                        xx1 = ""
                        xx3 = ""
                        xx2 = ""
                        UTM = ""
                        nom = ""
                        N = ""
                        ' The end azimuth is the stored line direction when the last element was a
                        ' line; otherwise it is cadena2, as filled by the last spiral or circle
                        ' helper, scaled by 200/π.
                        If tipo = 1 Then
                            azd = longaux
                        Else
                            azd = Val(cadena2) * 200 / pi
                        End If
                        ik = ik + 1

                        Call rutpunto(gin1)
                        Call rutpunto(gin2)
                        Call rutpunto(gin3)

                        volcarintermedio.ppk = Val(gin1)
                        volcarintermedio.pxx = Val(gin2)
                        volcarintermedio.pyy = Val(gin3)
                        volcarintermedio.paz = azd
                        volcarintermedio.pradio = 0
                        volcarintermedio.pparam = 0
                        volcarintermedio.plongi = 0
                        volcarintermedio.ptipo = 0
                        FilePut(nfich, volcarintermedio, ik)
                        enelementos = False
                    End If
                    GoTo seguir1 'hasta el fin de radios'
                End If
            End While

            'procesamiento en disco del fichero intermedio.eje objeto de conseguir la síntesis de los radios alineados 

            For ver = 5 To ik - 1
                ' For every record between two others, a spiral (cte 3) gets its pradio rewritten
                ' from its neighbours: logit holds the previous record's radius and radius holds
                ' the next one's.
                FileGet(nfich, volcarintermedio, ver - 1)
                logit = volcarintermedio.pradio
                tiposig = volcarintermedio.ptipo
                FileGet(nfich, volcarintermedio, ver + 1)
                radio = volcarintermedio.pradio
                tiposig2 = volcarintermedio.ptipo
                ' The current record is read last so it is the one written back at the end of the
                ' pass.
                FileGet(nfich, volcarintermedio, ver)
                elradio = volcarintermedio.pradio
                param2 = volcarintermedio.pparam
                cte = volcarintermedio.ptipo
                logi = volcarintermedio.plongi
                ' Line, spiral, arc takes the arc's radius; arc, spiral, line takes the preceding
                ' arc's radius.
                If tiposig = 1 And cte = 3 And tiposig2 = 2 Then
                    volcarintermedio.pradio = radio
                End If

                If tiposig = 2 And cte = 3 And tiposig2 = 1 Then
                    volcarintermedio.pradio = logit
                End If

                ' Between arcs of the same sign, the smaller absolute radius wins: 300 before and
                ' 500 after gives 300. Between arcs of opposite sign, A²/R is computed for each
                ' neighbour with A the spiral's pparam, and the radius whose result is within 0.01
                ' of the spiral length is chosen. With A = 100, 200 before and -400 after, the
                ' results are 50 and 25, so a spiral of length 50 gets 200. If neither matches,
                ' the spiral keeps its own pradio.
                If tiposig = 2 And cte = 3 And tiposig2 = 2 Then
                    If (logit > 0 And radio > 0) Or (logit < 0 And radio < 0) Then
                        If Math.Abs(logit) < Math.Abs(radio) Then
                            elradio = logit
                        Else
                            elradio = radio
                        End If
                    End If
                    If (logit > 0 And radio < 0) Or (logit < 0 And radio > 0) Then
                        cluster = Math.Abs((Math.Pow(param2, 2)) / logit)
                        linaxx2 = Math.Abs((Math.Pow(param2, 2)) / radio)
                        If cluster - 0.01 < logi And logi < cluster + 0.01 Then
                            elradio = logit
                        End If
                        If linaxx2 - 0.01 < logi And logi < linaxx2 + 0.01 Then
                            elradio = radio
                        End If
                    End If
                    volcarintermedio.pradio = elradio

                End If

                ' Arc, spiral, spiral takes the preceding arc's radius; spiral, spiral, arc takes
                ' the following arc's; line, spiral, spiral keeps its own. Any other combination,
                ' and every non-spiral record, is written back unchanged.
                If tiposig = 2 And cte = 3 And tiposig2 = 3 Then
                    volcarintermedio.pradio = logit
                End If

                If tiposig = 3 And cte = 3 And tiposig2 = 2 Then
                    volcarintermedio.pradio = radio
                End If

                If tiposig = 1 And cte = 3 And tiposig2 = 3 Then
                    volcarintermedio.pradio = elradio
                End If

                volcarintermedio.pparam = param2
                FilePut(nfich, volcarintermedio, ver)
            Next ver

        End If

        ' Same emit pass as the .ALI reader: interior zero-length records are dropped, the last
        ' record becomes a type-0 end element, and pparam is passed through as proparam.
        If ik > 4 Then

            For ver = 4 To ik
                FileGet(nfich, volcarintermedio, ver)
                kant = volcarintermedio.ppk
                xant = volcarintermedio.pxx
                yant = volcarintermedio.pyy
                alin = volcarintermedio.paz
                elradio = volcarintermedio.pradio
                param2 = volcarintermedio.pparam
                logi = volcarintermedio.plongi
                tipo = volcarintermedio.ptipo
                If ver <> ik And logi = 0 Then GoTo sigvein
                If ver = ik Then
                    logi = 0
                    tipo = 0
                End If

                elementoeje.protipo = tipo
                elementoeje.propk = kant
                elementoeje.proX = xant
                elementoeje.proY = yant
                elementoeje.proZ = 0
                elementoeje.proAz = alin
                elementoeje.prolongitud = logi
                elementoeje.proradio = elradio
                elementoeje.proparam = param2
                elementoeje.proX2 = 0
                elementoeje.proY2 = 0
                elementoeje.proxcentro = 0
                elementoeje.proycentro = 0
                elementoeje.proM = 0
                elementoeje.proN = 0
                elementoeje.proAzperpen1 = 0
                elementoeje.proAzperpen2 = 0

                alisteje.Add(elementoeje)

sigvein:     Next ver
        End If

        FileClose(intfich)
        FileClose(nfich)

    End Sub

End Module
