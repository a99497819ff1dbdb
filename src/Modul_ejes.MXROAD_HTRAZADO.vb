' Reads a horizontal alignment from a text file in one of two column layouts. Each useful line
' becomes a fixed-width regismedioplanta record in a random-access scratch file, intermedio.eje,
' in the application's startup folder. Further passes over those records derive lengths, clothoid
' parameters or radii from the neighbouring elements. Both readers code elements as 1 straight, 2
' circular arc and 3 clothoid, and emit the final record with type and length 0. Records from 4 to
' the last are then copied through elementoeje into the caller's list. Both readers write the same
' scratch file name, so each call overwrites the records left by the previous one.
Imports System.Math
Imports System.Runtime.InteropServices.Marshal

Partial Module Modul_ejes

    ''--------------------------------------------------------------------------
    Private Sub entra_planta_MXROAD(ByVal nomEjetot As String, _
                              ByRef alisteje As ArrayList)
        ' Parses the layout whose lines carry up to 11 fields separated by blanks or commas, where
        ' a first field of 999 ends the input. Element lengths are derived from differences in
        ' chainage, and clothoid parameters are computed from the radii of the neighbouring
        ' elements.
        Dim elveje As New regismedioplanta
        Dim previeje As New regismedioplanta
        Dim k As Integer, nvd As Integer
        Dim temp As String, v(11) As String, punto As String
        Dim pk As Double, pk1 As Double
        Dim cont As Integer, i As Integer, I1 As Integer
        Dim sc As Integer
        Dim radio2 As Double, radio3 As Double
        Dim parametroclot As Double
        Dim anchoregistro As Integer
        Dim param1 As Double, radio, radio1 As Double, tipoinicial As Double
        Dim X1, Y1 As Double
        Dim x, xsig, longitud As Double
        Dim curso As String = System.Windows.Forms.Application.StartupPath

        Dim numero As Integer, tipo As Integer, tipo1 As Double
        Dim tipotramo As String

        Dim codigo As String
        Dim linea As String
        Dim nume As Integer
        numero = FreeFile()
        FileOpen(numero, nomEjetot, OpenMode.Input)
        ''------------------------------------------------------------------
        ''Creamos el archivo temporal
        ''------------------------------------------------------------------
        anchoregistro = Len(elveje)
        ' The record length is the size of one regismedioplanta, and every FileGet and FilePut
        ' below uses that same structure, so record numbers map directly to file offsets.
        I1 = FreeFile()
        FileOpen(I1, curso & "\intermedio.eje", OpenMode.Random, _
        OpenAccess.ReadWrite, , anchoregistro)
        Try
        ''Registro 2 para que el numero coincida con el i del bucle
        elveje.ppk = 9
        ' Record 1 is a placeholder and records 2 and 3 are never written. Data starts at record 4
        ' because sc starts at 3 and is incremented before each write, so after n elements sc
        ' equals 3 + n.
        FilePut(I1, elveje, 1)
        ''-----------------------------------------------------------
        ''Leemos los elementos de la planta y los guardamos en el ficheroç
        sc = 3
        cont = 0
        temp = ""
        Dim coma As Integer
        Dim valor As Integer, x0 As Double, y0 As Double
        Dim Xfinal As Double
        Do
            ' v is cleared for every line so a short line cannot keep fields from the previous
            ' one.
            For i = 1 To 11
                v(i) = ""
            Next
            linea = LineInput(numero)
            ' The first five characters act as a marker: a value of 0, as for headers, text or
            ' blank lines, skips the line, and 999 stops reading before end of file.
            If Val(Mid(linea, 1, 5)) = 0 Then
                Continue Do
            ElseIf Val(Mid(linea, 1, 5)) = 999 Then
                Exit Do
            End If
            cont = cont + 1
            nume = Len(linea)
            If nume = 0 Then
                Exit Do
            End If
            k = 1
            nvd = 0
            codigo = ""
            ' Splits the line into tokens, treating spaces, commas and any character with code
            ' below 33 as separators; each run of other characters becomes v(nvd). For example
            ' 12,345.6 7 gives v(1) = 12, v(2) = 345.6 and v(3) = 7. The jump to sigue2 restarts
            ' the outer loop at the separator that ended the token.
            Do
                punto = Mid(linea, k, 1)
                coma = Asc(punto)
                If punto = " " Or punto = "," _
                    Or coma < 33 Then
                    k = k + 1
                    If k > nume Then
                        Exit Do
                    Else
                        Continue Do
                    End If
                Else
                    nvd = nvd + 1
                    Do
                        punto = Mid(linea, k, 1)
                        coma = Asc(punto)
                        If punto = " " Or punto = "," _
                            Or coma < 33 Then
                            codigo = ""
                            GoTo sigue2
                        Else
                            codigo = codigo & punto
                            v(nvd) = codigo
                            k = k + 1
                        End If
                    Loop Until k > nume
                    Exit Do
                End If
sigue2:     Loop
            pk = 0
            X1 = 0
            Y1 = 0
            radio1 = 0
            radio = 0
            parametroclot = 0
            tipotramo = ""
            longitud = 0

            For i = 1 To 11
                Call rutpunto(v(i))
            Next
            ' Field positions are fixed: 2 and 3 are the coordinates, 5 the chainage, 6 a value
            ' stored in the azimuth slot, 7 the radius and 10 the element code. Fields 1, 4, 8, 9
            ' and 11 are read but not stored in the record.
            valor = Val(v(1))
            X1 = Val(v(2))
            Y1 = Val(v(3))
            Dim z0 As Double, z1 As Double
            z0 = Val(v(4))
            pk = Val(v(5))
            radio1 = Val(v(6))
            radio = Val(v(7))
            x0 = Val(v(8))
            y0 = Val(v(9))
            tipotramo = v(10)
            z1 = Val(v(11))
            '' -----------------------------------------------------------
            ''Si la linea no aporta datos se desprecia
            If X1 = 0 And Y1 = 0 And z0 = 0 And _
            pk = 0 And radio1 = 0 Then
                ' Dropping cont back keeps it equal to the number of lines actually stored.
                cont = cont - 1
                Continue Do
            End If
            ''-------------------------------------------------------------
            ''Comprobamos el tipo de elemento que representa la linea
            tipoinicial = 0

            ' The element code is matched by prefix: the first group of prefixes gives type 1, the
            ' second type 2 and the third type 3, and any other code leaves type 0.
            If Mid(tipotramo, 1, 3) = "PBT" Or _
            Mid(tipotramo, 1, 2) = "ST" Or _
            Mid(tipotramo, 1, 2) = "PT" Then
                tipoinicial = 1
            End If
            If Mid(tipotramo, 1, 3) = "PBC" Or _
            Mid(tipotramo, 1, 2) = "SC" Or _
            Mid(tipotramo, 1, 2) = "PC" Or _
            Mid(tipotramo, 1, 3) = "PRC" Or _
            Mid(tipotramo, 1, 3) = "PCC" Then
                tipoinicial = 2
            End If
            If Mid(tipotramo, 1, 2) = "TS" Or _
            Mid(tipotramo, 1, 2) = "CS" Or _
            Mid(tipotramo, 1, 2) = "SS" Then
                tipoinicial = 3
            End If

            sc = sc + 1
            elveje.ppk = pk
            elveje.pxx = X1
            elveje.pyy = Y1
            elveje.paz = radio1
            elveje.pradio = radio
            ' parametroclot is still 0 at this point; the third pass fills it in.
            elveje.pparam = parametroclot
            elveje.ptipo = tipoinicial

            ''Guardamos el punto
            FilePut(I1, elveje, sc)
        Loop Until EOF(numero)
        ''Creamos las longitudes de cada arco
        For i = 4 To sc

            ' Second pass: each length is the next element's chainage minus its own, so 100.0
            ' followed by 250.5 gives 150.5, and the last record gets 0. Record i is read again
            ' before writing because reading record i + 1 overwrote elveje.
            FileGet(I1, elveje, i)

            pk = elveje.ppk
            X1 = elveje.pxx
            Y1 = elveje.pyy
            radio1 = elveje.paz
            radio = elveje.pradio
            parametroclot = elveje.pparam
            tipoinicial = elveje.ptipo
            If i <> sc Then
                FileGet(I1, elveje, i + 1)
                pk1 = elveje.ppk
                longitud = pk1 - pk
            End If
            If i = sc Then longitud = 0

            FileGet(I1, elveje, i)
            elveje.plongi = longitud
            FilePut(I1, elveje, i)
        Next

        ''Modificamos el elemento

        For i = 5 To sc - 1

            '''Calculamos el parametro en funcion del radio
            FileGet(I1, elveje, i - 1)
            ' Third pass, skipping the first and last elements so that both neighbours always
            ' exist. The types and radii of records i - 1 and i + 1 decide the parameter of a
            ' clothoid at i; records matching no rule are written back unchanged.
            x = elveje.pradio 'radio anterior
            tipo = elveje.ptipo
            FileGet(I1, elveje, i + 1)
            xsig = elveje.pradio 'radio siguiente
            tipo1 = elveje.ptipo
            FileGet(I1, elveje, i)
            radio = elveje.pradio
            parametroclot = elveje.pparam
            tipoinicial = elveje.ptipo
            longitud = elveje.plongi

            ''si es clotoide simetrica
            If tipo = 1 And tipoinicial = 3 And tipo1 = 2 Then
                ' Between a straight and a curve, the clothoid takes the curve's radius and A =
                ' sqrt(|R * L|), so R = 400 and L = 100 give A = 200.
                param1 = xsig * longitud
                If param1 < 0 Then param1 = param1 * -1
                parametroclot = Sqrt(param1)
                elveje.pradio = xsig
            End If

            '''Para el otro sentido
            If tipo = 2 And tipoinicial = 3 And tipo1 = 1 Then
                ' Mirror case, with the curve before and the straight after, so the preceding
                ' radius is used.
                param1 = x * longitud
                If param1 < 0 Then param1 = param1 * -1
                parametroclot = Sqrt(param1)
                elveje.pradio = x
            End If
            If tipo = 2 And tipoinicial = 3 And tipo1 = 2 Then
                ''Hay que seleccionar el radio de menor valor

                If Abs(x) < Abs(xsig) Then
                    radio = x
                Else
                    radio = xsig
                End If
                elveje.pradio = radio

                ''Hay que ver el sentido de las curvas
                If x < 0 And xsig < 0 _
                Or x > 0 And xsig > 0 Then
                    ''Clotoide simetrica
                    ''Dado un radio en planta se calcula el parametro
                    If Abs(radio) < Abs(xsig) Then
                        ' For curves in the same direction, Xfinal = L * r / (R - r) is the length
                        ' from infinite radius to the larger radius R, and A = sqrt(Xfinal * R).
                        ' With x = 600, xsig = 300 and L = 50, the second block runs: Xfinal = 50
                        ' * 300 / 300 = 50 and A = sqrt(30000), about 173.2. With equal radii
                        ' neither block runs and the stored parameter is kept, so the division
                        ' never sees zero.
                        radio2 = Abs(xsig)
                        radio3 = Abs(radio)
                        Xfinal = (longitud * radio3) _
                         / (radio2 - radio3)
                        parametroclot = Sqrt(Xfinal * radio2)
                    End If
                    If Abs(radio) < Abs(x) Then
                        radio2 = Abs(x)
                        radio3 = Abs(radio)
                        Xfinal = (longitud * radio3) _
                         / (radio2 - radio3)
                        parametroclot = Sqrt(Xfinal * radio2)
                    End If
                End If

                ''Si son sentidos diferentes hay que desplazar
                ''la clotoide
                If x < 0 And xsig > 0 _
                Or x > 0 And xsig < 0 Then
                    ''Ajuste de clotoides
                    param1 = longitud * radio
                    ' For curves in opposite directions, A uses the smaller-magnitude radius
                    ' chosen above, taken as positive.
                    If param1 < 0 Then param1 = param1 * -1
                    parametroclot = Sqrt(param1)
                End If

            End If

            If tipo = 2 And tipoinicial = 3 And tipo1 = 3 Then
                ''La segunda clotoide fija los valres
                param1 = x * longitud
                ' When another clothoid follows, this one takes the preceding radius.
                If param1 < 0 Then param1 = param1 * -1
                parametroclot = Sqrt(param1)
                elveje.pradio = x
            End If

            If tipo = 3 And tipoinicial = 3 And tipo1 = 2 Then
                ''si es la primera, clotoide la que hay que ajustar
                param1 = xsig * longitud
                ' When a clothoid precedes and a curve follows, the following radius is used.
                If param1 < 0 Then param1 = param1 * -1
                parametroclot = Sqrt(param1)
                elveje.pradio = xsig
            End If
            ' The parameter is written for every record in the range, unchanged when no rule
            ' matched.
            elveje.pparam = parametroclot
            FilePut(I1, elveje, i)
        Next

        ''Cerramos el archivo Eje original y el temporal
        If sc > 4 Then
            ' Output needs at least two elements (sc > 4); a single element leaves the list
            ' untouched.
            For i = 4 To sc
sigue3:
                FileGet(I1, elveje, i)
                pk = elveje.ppk
                X1 = elveje.pxx
                Y1 = elveje.pyy
                radio1 = elveje.paz
                radio = elveje.pradio
                parametroclot = elveje.pparam
                longitud = elveje.plongi
                tipoinicial = elveje.ptipo
                ' A zero length left by the second pass is recomputed from the next chainage and
                ' saved. If the new length is non-zero, the jump re-reads the same record with its
                ' new values. If the next chainage is equal, the element is output with length 0.
                If i <> sc And longitud = 0 Then
                    FileGet(I1, elveje, i + 1)
                    pk1 = elveje.ppk
                    longitud = pk1 - pk
                    FileGet(I1, elveje, i)
                    elveje.plongi = longitud
                    FilePut(I1, elveje, i)

                    If longitud <> 0 Then GoTo sigue3
                End If

                ' The last record marks the end point, so its type and length are forced to 0.
                If i = sc Then
                    longitud = 0
                    tipoinicial = 0
                End If

                ' elementoeje is overwritten for each record before being added. proZ and the
                ' fields from proX2 to proAzperpen2 are set to 0 here.
                elementoeje.protipo = tipoinicial
                elementoeje.propk = pk
                elementoeje.proX = X1
                elementoeje.proY = Y1
                elementoeje.proZ = 0
                elementoeje.proAz = radio1
                elementoeje.prolongitud = longitud
                elementoeje.proradio = radio
                elementoeje.proparam = parametroclot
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
        Dim ficheros(0) As Integer
        Dim ficheros1(0) As Integer
        ficheros(0) = numero
        ' FileClose takes an array of channel numbers, so each channel is wrapped in a one-element
        ' array.
        FileClose(ficheros)
        ficheros1(0) = I1
        FileClose(ficheros1)
        Catch
            ' On any failure both channels are closed before the exception is rethrown, so the
            ' scratch file is not left open for the next call.
            FileClose(numero, I1)
            Throw
        End Try
    End Sub
    ''----------------------------------------------------------------------------
    Private Sub entra_planta_HTRAZADO(ByVal nomEjetot As String, _
                              ByRef alisteje As ArrayList)
        ' Parses the layout where field 2 names the element kind and each element line is followed
        ' by one extra line that is skipped. Length, azimuth and parameter are read directly, and
        ' a later pass fills in the radius of each clothoid from its neighbours.
        Dim elveje As New regismedioplanta
        Dim previeje As New regismedioplanta
        Dim k As Integer, nvd As Integer
        Dim temp As String, v(12) As String, punto As String
        Dim pk As Double
        Dim cont As Integer, i As Integer, I1 As Integer
        Dim sc As Integer
        Dim clotoide As Integer, radio2 As Double
        Dim parametroclot As Double
        Dim anchoregistro As Integer
        Dim param1 As Double, radio, radio1 As Double
        Dim X1, Y1 As Double
        Dim az As Double, L As Double
        Dim ydesp As Double, ydesp1 As Double
        Dim parametro As Double
        Dim curso As String = System.Windows.Forms.Application.StartupPath

        Dim numero As Integer, tipo, tipo1 As Integer
        Dim codigo As String
        Dim linea As String
        Dim nume, resultado As Integer

        numero = FreeFile()
        FileOpen(numero, nomEjetot, OpenMode.Input)
        ''------------------------------------------------------------------
        ''Creamos el archivo temporal
        ''------------------------------------------------------------------
        anchoregistro = Len(elveje)
        I1 = FreeFile()
        FileOpen(I1, curso & "\intermedio.eje", OpenMode.Random, _
        OpenAccess.ReadWrite, , anchoregistro)
        ''Registro 2 para que el numero coincida con el i del bucle
        elveje.ppk = 9
        FilePut(I1, elveje, 1)
        ''-----------------------------------------------------------
        ''Leemos los elementos de la planta y los guardamos en el ficheroç
        sc = 3
        cont = 0
        Do
            linea = LineInput(numero)
            ' Lines are trimmed so leading blanks do not hide the two-character marker. An empty
            ' line, or one whose first two characters read as 0, is skipped.
            linea = Trim(linea)
            nume = Len(linea)

            If nume = 0 Then Continue Do
            If Val(Mid(linea, 1, 2)) = 0 Then Continue Do
            ''---------------------------------------------------------

            rutpunto(linea) ''sustituimos la coma decimal
            ''Colocamos en cada lugar un valor
            k = 1
            nvd = 0
            codigo = ""
            ' This is the same tokenizer as in the first reader, with room for 12 tokens.
            Do
                punto = Mid(linea, k, 1)
                resultado = Asc(punto)
                If punto = " " Or punto = "," _
                    Or resultado < 33 Then
                    k = k + 1
                    If k > nume Then
                        Exit Do
                    Else
                        Continue Do
                    End If
                Else
                    nvd = nvd + 1
                    Do
                        punto = Mid(linea, k, 1)
                        resultado = Asc(punto)
                        If punto = " " Or punto = "," _
                            Or resultado < 33 Then
                            codigo = ""
                            GoTo sigue2
                        Else
                            codigo = codigo & punto
                            v(nvd) = codigo
                            k = k + 1
                        End If
                    Loop Until k > nume
                    Exit Do
                End If
sigue2:     Loop
            pk = 0
            X1 = 0
            Y1 = 0
            az = 0
            radio = 0
            parametro = 0
            clotoide = 0

            For i = 1 To 6
                Call rutpunto(v(i))
            Next
            ' Field 2 gives the type, and any other word leaves type 0. Field 8 is the radius of
            ' an arc; for a clothoid the same value is stored both as the parameter and as a
            ' provisional radius that the next pass replaces.
            If Trim(v(2)) = "RECTA" Then clotoide = 1
            If Trim(v(2)) = "CIRC." Then clotoide = 2
            If Trim(v(2)) = "CLOT." Then clotoide = 3
            pk = Val(v(3))
            L = Val(v(4))
            X1 = Val(v(5))
            Y1 = Val(v(6))
            az = Val(v(7))
            If clotoide = 2 Then 'circular
                radio = Val(v(8))
                parametro = 0
            End If
            'clotoide
            If clotoide = 3 Then
                parametro = Val(v(8))
                radio = Val(v(8))
            End If
            ' Only the parameter is made positive; the radius keeps its sign, and the neighbour
            ' comparisons below depend on that sign.
            If parametro < 0 Then parametro = parametro * -1
            ''--------------------------------------------------------------
            sc = sc + 1
            elveje.ppk = pk
            elveje.plongi = L
            elveje.pxx = X1
            elveje.pyy = Y1
            elveje.paz = az
            elveje.pradio = radio
            elveje.pparam = parametro
            elveje.ptipo = clotoide
            ''Guardamos el punto
            FilePut(I1, elveje, sc)

            ' Each element line is followed by one more line, which is read and discarded here.
            If Not EOF(numero) Then
                LineInput(numero)
            End If
        Loop Until EOF(numero)
        ''Leemos el archivo temporal y rellemos los elementos
        For i = 4 To sc - 1
            ' The first element has no predecessor, so tipo is 0 and no neighbour rule applies;
            ' radio2 and parametroclot keep their initial 0.
            If i > 4 Then
                FileGet(I1, elveje, i - 1)
                tipo = elveje.ptipo
                radio2 = elveje.pradio
                parametroclot = elveje.pparam
            Else
                tipo = 0
            End If
            FileGet(I1, elveje, i + 1)
            tipo1 = elveje.ptipo
            radio1 = elveje.pradio
            param1 = elveje.pparam

            FileGet(I1, elveje, i)
            clotoide = elveje.ptipo
            radio = elveje.pradio
            parametro = elveje.pparam
            L = elveje.plongi

            ' When the element before the end point is a clothoid, its real neighbour has type 0
            ' and is replaced. After a straight it is treated as a curve keeping its radius; after
            ' a curve it is treated as a straight with zero radius.
            If i = sc - 1 And clotoide = 3 Then
                If tipo = 1 Then
                    tipo1 = 2
                    radio1 = radio1
                    param1 = 0
                End If
                If tipo = 2 Then
                    tipo1 = 1
                    radio1 = 0
                    param1 = 0
                End If
            End If

            '-------------------------
            ' radio2 anterior = tipo 1
            ' radio1 siguiente = tipo 2
            ' radio clotoide
            If tipo = 1 And clotoide = 3 And tipo1 = 2 Then
                ' With a straight before and a curve after, the clothoid takes the following
                ' radius; the reverse case takes the preceding one.
                radio = radio1
            End If

            If tipo = 2 And clotoide = 3 And tipo1 = 1 Then
                radio = radio2
            End If

            If tipo = 2 And clotoide = 3 And tipo1 = 2 Then
                ' For radii of the same sign, the one with the smaller magnitude is used.
                If radio2 > 0 And radio1 > 0 _
                Or radio2 < 0 And radio1 < 0 Then
                    '''''Hay que determinar cual es el radio correcto
                    If Abs(radio2) < Abs(radio1) Then
                        radio = radio2
                    Else
                        radio = radio1
                    End If
                End If


                '''''''''' Los radios tiene distinto signo y se cortan
                If radio2 > 0 And radio1 < 0 _
                Or radio2 < 0 And radio1 > 0 Then
                    ' For opposite signs, A squared over R is the length a clothoid with this
                    ' parameter needs to go from a straight to that radius. The neighbour whose
                    ' value matches L within 0.01 gives the radius. With A = 150 and radii 450 and
                    ' -300 the values are 50 and 75, so L = 75 picks -300. If neither matches, the
                    ' provisional radius stays.
                    ydesp = Abs(((parametro ^ 2) / radio2))
                    ydesp1 = Abs((((parametro ^ 2)) / radio1))
                    If ydesp - 0.01 < L And L < ydesp + 0.01 Then
                        radio = radio2
                    End If
                    If ydesp1 - 0.01 < L And L < ydesp1 + 0.01 Then
                        radio = radio1
                    End If
                End If
            End If

            ' These overrides run after the type rules and only affect records with a parameter,
            ' that is clothoids. With a predecessor that has a radius but no parameter and a
            ' successor with a parameter, the preceding radius is used.
            If parametroclot = 0 And radio2 <> 0 And parametro <> 0 And param1 <> 0 _
            Then
                radio = radio2
            End If

            ' With a predecessor that has a parameter and a successor with a radius but no
            ' parameter, the following radius is used.
            If parametroclot <> 0 And parametro <> 0 And param1 = 0 And radio1 <> 0 _
                Then
                radio = radio1
            End If
            elveje.pradio = radio
            FilePut(I1, elveje, i)
        Next

        ''Cerramos el archivo Eje original y el temporal
        If sc > 4 Then
            For i = 4 To sc
                FileGet(I1, elveje, i)
                pk = elveje.ppk
                X1 = elveje.pxx
                Y1 = elveje.pyy
                az = elveje.paz
                radio = elveje.pradio
                parametro = elveje.pparam
                L = elveje.plongi
                clotoide = elveje.ptipo
                ' Unlike the first reader, a zero-length element here is dropped from the output
                ' rather than recomputed.
                If i <> sc And L = 0 Then
                    Continue For
                End If

                ' As in the first reader, the end point is emitted with type and length 0.
                If i = sc Then
                    L = 0
                    clotoide = 0
                End If

                elementoeje.protipo = clotoide
                elementoeje.propk = pk
                elementoeje.proX = X1
                elementoeje.proY = Y1
                elementoeje.proZ = 0
                elementoeje.proAz = az
                elementoeje.prolongitud = L
                elementoeje.proradio = radio
                elementoeje.proparam = parametro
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
        Dim ficheros(0) As Integer
        Dim ficheros1(0) As Integer
        ficheros(0) = numero
        FileClose(ficheros)
        ficheros1(0) = I1
        FileClose(ficheros1)
    End Sub
    ''--------------------------------------------------------------------------
End Module
