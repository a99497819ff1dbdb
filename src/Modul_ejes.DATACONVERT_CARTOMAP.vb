' Reads a text file of axis elements, one per line, into the list alisteje, with two readers for
' two different line layouts. Both split each line into tokens on spaces, commas and control
' characters. Both stage the parsed values as fixed-length records in the random-access scratch
' file intermedio.eje in the program folder, with a marker in record 1 and data from record 4 on,
' and then copy the staged records into alisteje through the module-level elementoeje. The second
' reader also works out each element's type from its radius and parameter, splits
' straight–clothoid–straight runs and sets each clothoid's radius from its neighbours before the
' copy. Both readers close the input and scratch files in a Finally block.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Module Modul_ejes

    ''' <summary>
    ''' Expects two header lines and then one element per line: a type word followed by tokens that
    ''' go, in order, to ppk, pxx, pyy, paz, plongi, pradio and pparam.
    ''' </summary>
    Private Sub entra_planta_DATACONVERT(ByVal nomEjetot As String, ByRef alisteje As ArrayList) 'NOMBRE DEL ARCHIVO A LEER, ARRAY LISTE EJE

        Dim elementoint As regismedioplanta 'Leer ejes
        Dim elemento_li As Double
        Dim elemento_int As Double

        Dim longitud_fic As Integer
        Dim elemento_long As Double
        Dim i As Integer
        Dim numero As Double
        Dim linea As String
        Dim numpar As Integer
        Dim palabra(20) As String
        Dim palabra_aux As String
        Dim caracter As String
        Dim longitud As Double
        Dim punto_coma As Integer

        Dim salida As Integer
        Dim rutbase As String
        Dim auxi1, auxi2 As Double
        Dim tipi As Integer

        rutbase = Application.StartupPath 'Representa la ruta del programa

        '-------------------------------- APERTURA DEL ARCHIVO DE EJES PARA LA LECTURA ---------------------------------------
        numpar = FreeFile()
        FileOpen(numpar, nomEjetot, VB.OpenMode.Input)

        ' The record length is the size of the structure, so each slot number passed to FilePut
        ' and FileGet maps to a fixed offset in the scratch file.
        longitud_fic = Len(elementoint)
        salida = FreeFile()
        ' The scratch file is not truncated, so slots left over from an earlier, longer run stay
        ' in it. They are never read, because the copy loop stops at libre.
        FileOpen(salida, rutbase & "\intermedio.eje", OpenMode.Random, OpenAccess.ReadWrite, , longitud_fic)
        Try

        'Valor para resaltar que este eje no tiene tablero parametrico
        elementoint.ppk = 9
        ' Record 1 holds the marker value 9. Records 2 and 3 are not written here. Data starts at
        ' record 4 because libre starts at 3 and is incremented before each write.
        FilePut(salida, elementoint, 1)

        'MANEJAR EL ARCHIVO DE LECTURA NOMEJETOT
        Dim libre As Integer
        Dim lin_con As Integer
        libre = 3
        lin_con = 0

        '--------------------------------  LECTURA DEL ARCHIVO DE EJES NOMEJETOT -------------------------------------
        alisteje.Clear()
        Do
            lin_con = lin_con + 1 'contador para las dos primeras lineas

            'cuenta las lineas
            linea = LineInput(numpar)

            ' The first two lines only carry the axis title, so they are read and discarded.
            If (lin_con = 1) Or (lin_con = 2) Then 'Solo sirven para insertar titulo del eje cabezera

            Else
                longitud = Len(linea)
                ' Inside a Do...Loop Until, Continue Do goes to the EOF test, so a blank line is
                ' skipped without ending the read.
                If longitud = 0 Then Continue Do
                ' Clearing the slots stops tokens from a longer previous line from carrying over.
                ' A missing token stays empty, and Val turns it into 0.
                For i = 1 To 20
                    palabra(i) = ""
                Next
                i = 1
                punto_coma = 0
                palabra_aux = ""
' The outer loop steps over separators (space, comma or any code below 33). On the first other
' character it opens token number punto_coma, and the inner loop appends characters to it. At the
' next separator it jumps back here with i still on that separator, and the outer loop steps past
' it. Example: "rec, 10 5" gives palabra(1)="rec", palabra(2)="10" and palabra(3)="5".
sali:
                Do

                    'alimenta el vector
                    caracter = Mid(linea, i, 1)
                    numero = Asc(caracter)
                    If caracter = " " Or caracter = "," Or numero < 33 Then

                        i = i + 1
                        If i > longitud Then Exit Do
                    Else
                        punto_coma = punto_coma + 1
                        Do
                            'deja de ser numero y son letras
                            caracter = Mid(linea, i, 1)
                            numero = Asc(caracter)
                            If caracter = " " Or caracter = "," Or numero < 33 Then

                                palabra_aux = ""
                                GoTo sali
                            Else
                                palabra_aux = palabra_aux & caracter

                                'carga el vector gemelo de memoria con la palabra recortada
                                palabra(punto_coma) = palabra_aux
                            End If

                            i = i + 1
                            If i > longitud Then Exit Do
                        Loop
                        ' Reaching the end of the line inside a token leaves the inner loop, and
                        ' this Exit Do then ends the scan of the line.
                        Exit Do
                    End If
                Loop

                auxi1 = 0 'Ñ=0
                auxi2 = 0
                numero = 0
                longitud = 0 'longi=0
                elemento_li = 0
                elemento_int = 0

                For i = 1 To 6
                    ' Only tokens 1 to 6 go through rutpunto. Tokens 7 and 8, the radius and
                    ' parameter, are read with Val as they stand.
                    rutpunto(palabra(i))
                Next

                ' The type codes are rec→1, cir→2 and clo→3, and any other word gets 5. The two
                ' checks below override the 5 that this Else sets.
                If Trim(palabra(1)) = "rec" Then
                    tipi = 1
                Else
                    tipi = 5
                End If
                If Trim(palabra(1)) = "cir" Then
                    tipi = 2
                End If
                If Trim(palabra(1)) = "clo" Then
                    tipi = 3
                End If
                auxi1 = Val(palabra(2))
                auxi2 = Val(palabra(3))
                numero = Val(palabra(4))
                longitud = Val(palabra(5))
                elemento_long = Val(palabra(6))
                elemento_li = Val(palabra(7))
                elemento_int = Val(palabra(8))

                'Cuando se introducen los ejes manualmente sin tablero
                If Trim(palabra(1)) <> "p.f" And auxi1 < 0 Then Continue Do

                'elemento lista intermedio
                libre = libre + 1
                ' Token 2 becomes ppk, and the skip test just above drops any line whose ppk is
                ' negative unless its first token is p.f.
                elementoint.ppk = auxi1
                elementoint.pxx = auxi2
                elementoint.pyy = numero
                elementoint.paz = longitud
                elementoint.pradio = elemento_li
                elementoint.pparam = elemento_int
                elementoint.plongi = elemento_long
                elementoint.ptipo = tipi
                FilePut(salida, elementoint, libre)

            End If

        Loop Until EOF(numpar)

        'pasacar de fichero ZZ a arraylist
        If (libre > 4) Then
            ' libre > 4 means at least two data records. With one record or none, nothing is
            ' added.
            For i = 4 To libre
                FileGet(salida, elementoint, i)  'Leemos cada linea
                auxi1 = elementoint.ppk
                auxi2 = elementoint.pxx
                numero = elementoint.pyy
                longitud = elementoint.paz
                elemento_li = elementoint.pradio
                elemento_int = elementoint.pparam
                elemento_long = elementoint.plongi
                tipi = elementoint.ptipo

                ' A middle record with zero length is dropped. The last record is always kept as
                ' the end point, with its length and type forced to 0. Example: records 4 (length
                ' 120), 5 (length 0) and 6 (last) give list entries from records 4 and 6.
                If i <> libre And elemento_long = 0 Then Continue For
                If i = libre Then elemento_long = 0 : tipi = 0
                ' elementoeje is module-level and is reused for every entry. The fields that have
                ' no value in the file are set to 0.
                elementoeje.protipo = tipi
                elementoeje.propk = auxi1
                elementoeje.proX = auxi2
                elementoeje.proY = numero
                elementoeje.proZ = 0
                elementoeje.proAz = longitud
                elementoeje.prolongitud = elemento_long
                elementoeje.proradio = elemento_li
                elementoeje.proparam = elemento_int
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
            'CERRAR LOS FICHEROS
            FileClose(numpar)
            FileClose(salida)
        End Try

    End Sub

    ''' <summary>
    ''' Only lines that start with a digit are read. Token 1 is a station written with a plus sign,
    ''' and tokens 2, 3, 5, 6, 8 and 9 go to pxx, pyy, paz, plongi, pradio and pparam.
    ''' </summary>
    Private Sub entra_planta_CARTOMAP(ByVal nomEjetot As String, ByRef alisteje As ArrayList) 'NOMBRE DEL ARCHIVO A LEER, ARRAY LISTE EJE

        Dim elementoint As regismedioplanta 'Leer ejes
        Dim elemento_li As Double
        Dim elemento_int As Double

        Dim longitud_fic As Integer
        Dim elemento_long As Double
        Dim i As Integer
        Dim numero As Double
        Dim linea As String
        Dim fiestacad As Double
        Dim numpar As Integer
        Dim palabra(9) As String
        Dim palabra_aux As String
        Dim caracter As String
        Dim longitud As Double
        Dim punto_coma As Integer

        Dim salida As Integer
        Dim rutbase As String
        Dim contalinea As Integer
        Dim tipooeje As Integer
        Dim auxi1, auxi2 As Double
        Dim tipi As Integer

        Dim copia, parame, texto1 As String
        Dim texto2 As String
        Dim parte1, parte2 As String
        Dim ele1 As Integer
        Dim n1 As Integer
        Dim param1, param2, param3 As Double
        Dim perim1, perim2, perim3 As Double
        Dim perim11, perim111 As Double
        Dim longi As Double

        rutbase = Application.StartupPath 'Representa la ruta del programa

        '-------------------------------- APERTURA DEL ARCHIVO DE EJES PARA LA LECTURA ---------------------------------------
        numpar = FreeFile()
        FileOpen(numpar, nomEjetot, VB.OpenMode.Input)

        longitud_fic = Len(elementoint)
        salida = FreeFile()
        FileOpen(salida, rutbase & "\intermedio.eje", OpenMode.Random, OpenAccess.ReadWrite, , longitud_fic)
        Try

        'Valor para resaltar que este eje no tiene tablero parametrico
        elementoint.ppk = 9
        FilePut(salida, elementoint, 1)

        'MANEJAR EL ARCHIVO DE LECTURA NOMEJETOT
        Dim libre As Integer
        Dim lin_con As Integer
        libre = 3
        lin_con = 0
        copia = ""

        '--------------------------------  LECTURA DEL ARCHIVO DE EJES NOMEJETOT -------------------------------------
        Do

            'cuenta las lineas
            For contalinea = 1 To 9
                palabra(contalinea) = ""
            Next
            ' The CR LF pair appended here is removed again after the first-character test, once
            ' the line is known to start with a digit.
            linea = LineInput(numpar) + Chr(13) + Chr(10) 'PARA LINUX
            linea = Trim(linea)

            If (Trim(linea) = "") Or (Len(linea) = 0) Then

            Else

                ' Any line whose first character is not 0–9 is skipped, which drops header and
                ' text lines.
                If (Asc(Mid(linea, 1, 1)) < 48) Or (Asc(Mid(linea, 1, 1)) > 57) Then Continue Do
                longitud = Len(linea)
                ' Removes the two characters appended after LineInput.
                linea = Mid(linea, 1, longitud - 2)
                longitud = longitud - 2
                If longitud = 0 Then Exit Do

                i = 1
                punto_coma = 0
                palabra_aux = ""
sali:
                Do

                    'alimenta el vector
                    caracter = Mid(linea, i, 1)
                    numero = Asc(caracter)
                    If caracter = " " Or caracter = "," Or numero < 33 Then

                        i = i + 1
                        If i > longitud Then Exit Do
                    Else
                        punto_coma = punto_coma + 1
                        Do
                            'deja de ser numero y son letras
                            caracter = Mid(linea, i, 1)
                            numero = Asc(caracter)
                            If caracter = " " Or caracter = "," Or numero < 33 Then

                                palabra_aux = ""
                                GoTo sali
                            Else
                                palabra_aux = palabra_aux & caracter
                                palabra(punto_coma) = palabra_aux
                            End If

                            i = i + 1
                            If i > longitud Then Exit Do
                        Loop
                        Exit Do
                    End If
                Loop

                texto1 = "" 'Minuscula
                auxi1 = 0 'Ñ=0
                auxi2 = 0
                longitud = 0 'longi=0
                elemento_li = 0
                elemento_int = 0
                texto2 = ""
                elemento_long = 0

                For i = 1 To 9
                    rutpunto(palabra(i))
                Next

                texto1 = palabra(1)
                auxi1 = Val(palabra(2))
                auxi2 = Val(palabra(3))
                numero = Val(palabra(4))
                longitud = Val(palabra(5))
                elemento_long = Val(palabra(6))
                texto2 = palabra(7)
                elemento_li = Val(palabra(8))
                elemento_int = Val(palabra(9))

                ' n1 ends on the last '+' in the token. Example: "1+234.56" gives parte1 "1" and
                ' parte2 "234.56", which join as "1234.56" and Val turns into 1234.56.
                For ele1 = 1 To Len(texto1)
                    If Mid(texto1, ele1, 1) = "+" Then
                        n1 = ele1
                    End If
                Next
                parte1 = Mid(texto1, 1, n1 - 1)
                parte2 = Mid(texto1, n1 + 1, Len(texto1) - n1)
                parame = (parte1 & parte2)
                fiestacad = Val(parame)

                'elemento lista intermedio
                libre = libre + 1
                ' ptipo is not set in this pass. The classification pass below writes it for every
                ' record except the last.
                elementoint.ppk = fiestacad
                elementoint.pxx = auxi1
                elementoint.pyy = auxi2
                elementoint.paz = longitud
                elementoint.pradio = elemento_li
                elementoint.pparam = elemento_int
                elementoint.plongi = elemento_long

                FilePut(salida, elementoint, libre)

            End If

        Loop Until EOF(numpar)

        'CLASIFICAMOS EL EJE sin, cur, dcha, izda
        For i = 4 To libre - 1
            ' The type is 1 when radius and parameter are both 0, 2 when only the radius is
            ' non-zero, and 3 whenever the parameter is non-zero. The last record, the end point,
            ' is left unclassified. The two passes below read these types, so this pass must run
            ' first.
            FileGet(salida, elementoint, i)
            param1 = elementoint.pradio
            param2 = elementoint.pparam
            If param1 = 0 And param2 = 0 Then
                auxi1 = 1
            End If
            If param1 <> 0 And param2 = 0 Then
                auxi1 = 2
            End If
            If param2 <> 0 Then
                auxi1 = 3
            End If
            elementoint.ptipo = auxi1
            elementoint.pradio = param1
            FilePut(salida, elementoint, i)
            tipooeje = auxi1
        Next

        'CLASIFICAMOS ARREGLO
        For i = 4 To libre - 2

            'GUARDA DATOS
            FileGet(salida, elementoint, i)
            ' Each step reads a window of three consecutive records: i, i+1 and i+2. The For upper
            ' bound is evaluated once, so records inserted during the loop do not widen the range.
            param1 = elementoint.pradio
            param2 = elementoint.pparam
            tipooeje = elementoint.ptipo

            'GUARDA DATOS
            FileGet(salida, elementoint, i + 1)
            perim1 = elementoint.pradio
            perim2 = elementoint.pparam
            auxi1 = elementoint.ptipo

            'GUARDA DATOS
            FileGet(salida, elementoint, i + 2)
            perim3 = elementoint.pradio
            param3 = elementoint.pparam
            tipi = elementoint.ptipo

            'ARR IZQUIERDO
            If tipooeje = 1 And auxi1 = 3 And tipi = 1 Then

                ' CARGA EN EL EJE + k DE LONGI
                For n1 = libre To i + 1 Step -1
                    ' A straight–clothoid–straight window shifts records i+1 to libre up one slot,
                    ' working from the end backwards so that no record is overwritten before it is
                    ' moved. Example: with libre=7, records 7→8, 6→7 and 5→6 are moved, and slots
                    ' 5 and 6 then both hold the clothoid.
                    FileGet(salida, elementoint, n1)
                    FilePut(salida, elementoint, n1 + 1)
                Next

                ' CARGA + K
                FileGet(salida, elementoint, i + 1)
                ' The first copy of the clothoid gets a radius of 0.
                elementoint.pradio = 0
                FilePut(salida, elementoint, i + 1)

                FileGet(salida, elementoint, i + 2)
                ' The second copy moves 0.001 along in station, so the two copies do not share a
                ' ppk.
                elementoint.ppk = elementoint.ppk + 0.001
                FilePut(salida, elementoint, i + 2)

                libre = libre + 1

            End If

        Next

        'GIRO DE BRAZO
        For i = 4 To libre - 2

            'GUARDA DATOS
            FileGet(salida, elementoint, i)
            ' Only windows whose middle record has type 3 are changed. perim1 starts as the middle
            ' record's own radius and keeps it when no neighbour pattern below matches.
            param1 = elementoint.pradio
            param2 = elementoint.pparam
            tipooeje = elementoint.ptipo

            'GUARDA DATOS
            FileGet(salida, elementoint, i + 1)
            perim1 = elementoint.pradio
            perim2 = elementoint.pparam
            auxi1 = elementoint.ptipo
            longi = elementoint.plongi

            'GUARDA DATOS
            FileGet(salida, elementoint, i + 2)
            perim3 = elementoint.pradio
            param3 = elementoint.pparam
            tipi = elementoint.ptipo

            'Circular
            If auxi1 = 3 Then
                'DCHA
                If tipooeje = 1 And tipi = 2 Then
                    ' For a straight, then clothoid, then circle, the clothoid takes the radius of
                    ' the following circle.
                    perim1 = perim3
                End If
                'IZDA
                If tipooeje = 2 And tipi = 1 Then
                    ' For a circle, then clothoid, then straight, the clothoid takes the radius of
                    ' the preceding circle.
                    perim1 = param1
                End If
                'CUR
                If tipooeje = 2 And auxi1 = 3 And tipi = 2 Then
                    ' When both neighbour circles curve the same way, the clothoid takes the
                    ' radius with the smaller absolute value. Otherwise the following radius is
                    ' the default.
                    If param1 > 0 And perim3 > 0 Or param1 < 0 And perim3 < 0 Then
                        If Math.Abs(param1) < Math.Abs(perim3) Then
                            perim1 = param1
                        Else
                            perim1 = perim3
                        End If
                    Else
                        perim1 = perim3
                    End If

                    ' When the two circles curve in opposite directions, the radius whose A²/R
                    ' lies within 0.01 of the clothoid length wins. Example: A=100, R=200, R'=-400
                    ' and length 50 give 10000/200=50, so R is taken.
                    If param1 > 0 And perim3 < 0 Or param1 < 0 And perim3 > 0 Then
                        perim11 = Math.Abs((perim2 ^ 2) / param1)
                        perim111 = Math.Abs((perim2 ^ 2) / perim3)

                        If (perim11 - 0.01) < longi And longi < (perim11 + 0.01) Then
                            perim1 = param1
                        End If
                        If (perim111 - 0.01) < longi And longi < (perim111 + 0.01) Then
                            perim1 = perim3
                        End If

                    End If
                End If
                'rect con cir
                If tipooeje = 2 And auxi1 = 3 And tipi = 3 Then
                    ' For a circle followed by another clothoid, the clothoid takes the preceding
                    ' circle's radius.
                    perim1 = param1
                End If
                'cir con rect
                If tipooeje = 3 And auxi1 = 3 And tipi = 2 Then

                    ' For a clothoid before this one and a circle after it, this clothoid takes
                    ' the following circle's radius.
                    perim1 = perim3
                End If

                FileGet(salida, elementoint, i + 1)
                elementoint.pradio = perim1
                FilePut(salida, elementoint, i + 1)

            End If
        Next

        'PASO DE ZZ A ARRAYLISTE
        If libre > 4 Then
            ' Works like the DATACONVERT copy: it needs at least two data records, drops middle
            ' records with zero length and forces length 0 and type 0 on the last one.
            For i = 4 To libre
                FileGet(salida, elementoint, i)  'Leemos cada linea
                fiestacad = elementoint.ppk
                auxi1 = elementoint.pxx
                auxi2 = elementoint.pyy
                numero = elementoint.paz
                perim1 = elementoint.pradio
                perim2 = elementoint.pparam
                longi = elementoint.plongi
                tipooeje = elementoint.ptipo

                If i <> libre And longi = 0 Then Continue For
                If i = libre Then longi = 0 : tipooeje = 0

                elementoeje.protipo = tipooeje
                elementoeje.propk = fiestacad
                elementoeje.proX = auxi1
                elementoeje.proY = auxi2
                elementoeje.proZ = 0
                elementoeje.proAz = numero
                elementoeje.prolongitud = longi
                elementoeje.proradio = perim1
                elementoeje.proparam = perim2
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
            'CERRAR LOS FICHEROS
            FileClose(numpar)
            FileClose(salida)
        End Try

    End Sub
End Module
