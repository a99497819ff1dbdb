Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System
Imports System.IO
Partial Module Modul_ejes

    ''' <summary>
    ''' Reads the MDT format into numbered records of intermedio.eje, settles lengths, types and
    ''' radii there, then appends the elements to alisteje.
    ''' </summary>
    Private Sub entra_planta_MDT(ByVal nomEje As String, ByRef alisteje As ArrayList)
        Dim elemento As regismedioplanta
        Dim i, j, contador As Integer
        Dim anterior(), palabra As String
        ReDim anterior(9)
        Dim palab, renglon, directorio, nombre As String
        Dim cadena1, cadena2 As String
        Dim longfich, punto, contapuntos, longitud As Integer
        Dim ppk, pxx, pyy, paz, parad, ppara As Double
        Dim ppks, pparas, ppkt, pparat, tramp As Double
        Dim parad1, parad2, parad3, parad4, longit As Double
        Dim anchoprecedente, anchoactual, radio, area, tramo As Double
        Dim longi As Double
        Dim dato As Double
        Dim tipoeje As Double
        Dim chkborde, chkMedio As Integer
        Dim matriz() As String
        Dim mar As Integer
        Dim ancho1, ancho2, signox, signoy, ejex, ejey, ancho As Double
        Dim puntos() As String
        Dim lienzo As Integer
        Dim extraevalor As String
        directorio = Application.StartupPath
        'OPEN FILE FOR READING
        mar = FreeFile()
        FileOpen(mar, nomEje, OpenMode.Input)
        ' The random file's record length is the size of the structure, so every FileGet and
        ' FilePut moves one whole record.
        longfich = Len(elemento)
        ' FreeFile is called after mar is opened; called earlier it would return the same number.
        lienzo = FreeFile()
        'open intermedio for read and write
        FileOpen(lienzo, directorio & "\intermedio.eje", OpenMode.Random, OpenAccess.ReadWrite, , longfich)
        elemento.ppk = 9
        FilePut(lienzo, elemento, 1) '..nota la primera posicion (la 1) esta ocupada por el tamaño del intermedio 

        contador = 3 'se emplea para grabar en el intermedio, pero se empieza en 3 porque se inserta un registro al principio
        'creo que empieza en 1 pero como se insertará uno al principio empieza en 3
        'para eje medio si hay registro de tipo 2
        'para el borde no hay por su no borde lo hay de tipo 1
        contapuntos = 0
        cadena1 = ""
        Do
            ' Cleared per line so a short line does not keep fields from the previous one.
            For i = 1 To 9 : anterior(i) = "" : Next

            renglon = LineInput(mar)
            If Mid(renglon, 1, 1) = "*" Then Continue Do
            extraevalor = Trim(renglon)
            If extraevalor = "" Then Continue Do

            ' Only lines starting with '-', '.', '/' or a digit (codes 45 to 57) are read as data.
            If Asc(Mid(extraevalor, 1, 1)) < 45 Or Asc(Mid(extraevalor, 1, 1)) > 57 Then Continue Do
            'saltó qué salte a la siguiente casilla para desechar el resto en las otras lineas
            contapuntos += 1
            longitud = Len(renglon)
            If longitud = 0 Then Exit Do
            j = 1
            punto = 0
            palabra = ""
continua:
            Do
                palab = Mid(renglon, j, 1)
                Dim aa As Integer
                aa = Asc(palab)

                ' Separators are space, comma and any code below 33, such as tab. Runs of them are
                ' skipped.
                If palab = " " Or palab = "," Or aa < 33 Then

                    'si es comilla. se avanza una columna y se guarda
                    j = j + 1
                    If j > longitud Then Exit Do
                Else
                    'se entra en el momento que hay letras

                    punto = punto + 1
                    Do
                        palab = Mid(renglon, j, 1)
                        aa = Asc(palab)
                        If palab = " " Or palab = "," Or aa < 33 Then
                            palabra = ""
                            ' Jumps back to the outer scan at the separator, which skips it and
                            ' starts the next field with a new number.
                            GoTo continua
                        End If

                        palabra = palabra & palab
                        anterior(punto) = palabra
                        j = j + 1
                        If j > longitud Then Exit Do
                    Loop
                    ' Reaching the end of the line inside a field ends the whole scan.
                    Exit Do  'saltó en saco bucle externo quier decir que se ha acabado la palab
                End If
            Loop
            nombre = ""
            pxx = 0
            pyy = 0
            paz = 0
            parad = 0
            ppara = 0
            cadena2 = ""
            longit = 0

            For i = 1 To 9
                rutpunto(anterior(i))
            Next
            ' MDT field order is pk, X, Y, azimuth, parameter, radius. Val reads '.' as the
            ' decimal point whatever the culture.
            ppk = Val(anterior(1))
            pxx = Val(anterior(2))
            pyy = Val(anterior(3))
            paz = Val(anterior(4))
            ppara = Val(anterior(5))
            parad = Val(anterior(6))

            ' Incremented before each put, so data starts at record 4 and every later loop starts
            ' there. Records 2 and 3 are not written here.
            contador += 1
            elemento.ppk = ppk
            elemento.pxx = pxx
            elemento.pyy = pyy
            elemento.paz = paz
            elemento.pradio = parad
            elemento.pparam = ppara
            elemento.plongi = longit
            'ejes que parte viene de datos a pelo sin entrada de arcs y va grabnado en el intermedio candidato a convertirse en eje medio

            FilePut(lienzo, elemento, contador)
        Loop Until EOF(mar)
        For i = 4 To contador
            FileGet(lienzo, elemento, i)
            ppk = elemento.ppk : pxx = elemento.pxx : pyy = elemento.pyy
            paz = elemento.paz : parad = elemento.pradio : ppara = elemento.pparam

            tipoeje = elemento.ptipo
            If i <> contador Then
                FileGet(lienzo, elemento, i + 1)
                ppkt = elemento.ppk
                ' Length is the pk difference to the next record, e.g. pk 120.5 and 300 give
                ' 179.5. The last record has no successor and gets 0.
                longit = ppkt - ppk
            End If

            If i = contador Then longit = 0

            FileGet(lienzo, elemento, i)
            elemento.plongi = longit

            FilePut(lienzo, elemento, i)

        Next i
        'rotura de pendientes

        For i = 4 To contador - 1
            ' Record i-1 was already rewritten by this loop, so its radius is the settled one,
            ' while record i+1 still holds its read value. This pass uses plongi, so it must
            ' follow the length pass.
            FileGet(lienzo, elemento, i - 1)
            parad1 = elemento.pradio
            parad3 = elemento.pparam
            FileGet(lienzo, elemento, i + 1)
            parad2 = elemento.pradio
            parad4 = elemento.pparam
            FileGet(lienzo, elemento, i)
            parad = elemento.pradio
            ppara = elemento.pparam
            longit = elemento.plongi

            If parad = 0 And ppara = 0 Then tipoeje = 1
            If parad <> 0 And ppara = 0 Then tipoeje = 2
            ' Tested last, so any non-zero parameter makes the element type 3 even when it also
            ' has a radius. Type 1 means neither value, type 2 a radius only.
            If ppara <> 0 Then tipoeje = 3
            '   'elemento anterior sin radio con punta en curva  parad 1=0   parad 3= ¿ppara?
            '   'elemento actial con curva y punta en curva      parad =0   ppara =0
            '   'elemento posterior con radio y punta en curva    parad2 =o parad 4=¿ppara?
            If parad3 = 0 And parad1 = 0 And ppara <> 0 And parad4 = 0 And parad2 <> 0 Then parad = parad2
            ' With a plain curve on only one side and a straight on the other, the transition
            ' takes that curve's radius.
            If parad3 = 0 And parad1 <> 0 And ppara <> 0 And parad4 = 0 And parad2 = 0 Then parad = parad1
            If ppara <> 0 And parad3 = 0 And parad1 <> 0 And parad4 = 0 And parad2 <> 0 Then
                If (parad1 > 0 And parad2 > 0) Or (parad1 < 0 And parad2 < 0) Then
                    ' Between two curves bending the same way, the transition takes the smaller
                    ' absolute radius.
                    If Abs(parad1) < Abs(parad2) Then parad = parad1 Else parad = parad2
                End If

                If (parad1 > 0 And parad2 < 0) Or (parad1 < 0 And parad2 > 0) Then
                    ' A transition of parameter A that reaches radius R has length A²/R, e.g. A =
                    ' 100 and R = 200 give 50. The element takes the radius whose length matches
                    ' its own within 0.01.
                    ancho1 = Abs((ppara ^ 2) / parad1)
                    ancho2 = Abs((ppara ^ 2) / parad2)
                    If (ancho1 - 0.01 < longit And longit < ancho1 + 0.01) Then parad = parad1
                    ' When both lengths match, this later test wins and the next radius is kept.
                    If (ancho2 - 0.01 < longit And longit < ancho2 + 0.01) Then parad = parad2
                End If
            End If
            ' These two rules run last and override the ones above. A curve before a transition
            ' gives its radius, and a transition before a curve gives the curve's.
            If parad3 = 0 And parad1 <> 0 And ppara <> 0 And parad4 <> 0 Then parad = parad1
            If parad3 <> 0 And ppara <> 0 And parad4 = 0 And parad2 <> 0 Then parad = parad2
            elemento.ptipo = tipoeje
            elemento.pradio = parad

            FilePut(lienzo, elemento, i)
        Next i
        ' Needs at least two data records (4 and 5). With only one, nothing is added.
        If contador > 4 Then

            For i = 4 To contador

                FileGet(lienzo, elemento, i)
                With elemento
                    ppk = elemento.ppk : pxx = elemento.pxx : pyy = elemento.pyy
                    paz = elemento.paz : parad = elemento.pradio : ppara = elemento.pparam
                    longit = elemento.plongi
                    tipoeje = elemento.ptipo
                End With
                ' Zero-length elements, such as repeated pk values, are dropped. Only the last
                ' record is kept with length 0 and type 0, marking the end.
                If i <> contador And longit = 0 Then Continue For
                If i = contador Then
                    longit = 0
                    tipoeje = 0
                End If

                With elementoeje
                    .protipo = tipoeje

                    .propk = ppk
                    .proX = pxx
                    .proY = pyy
                    .proZ = 0
                    .proAz = paz : .prolongitud = longit
                    .proradio = parad : .proparam = ppara
                    .proX2 = 0 : .proY2 = 0 : .proxcentro = 0
                    .proycentro = 0 : .proM = 0 : .proN = 0
                    .proAzperpen1 = 0 : .proAzperpen2 = 0
                End With

                alisteje.Add(elementoeje)
            Next i
        End If
        FileClose(mar)
        FileClose(lienzo)
    End Sub
    ''' <summary>
    ''' Reads the CLIP format, whose first line is the *PLT header, through the same intermediate
    ''' file.
    ''' </summary>
    Private Sub entra_planta_CLIP(ByVal nomEje As String, ByRef alisteje As ArrayList)
        Dim elemento As New regismedioplanta
        Dim i, j, contador As Integer
        Dim anterior(10), palabra As String
        Dim palab, renglon, directorio As String
        Dim longfich, punto, contapuntos, mar, longitud As Integer
        Dim ancho1, ancho2 As Double
        Dim tipoeje As Integer
        Dim lienzo As Integer
        Dim ppk, pxx, pyy, paz, parad, ppara As Double
        Dim ppks, pparas, ppkt, pparat, tramp As Double
        Dim parad1, parad2, parad3, parad4 As Double
        Dim anchoprecedente, anchoactual, radio As Double
        Dim longi, longit As Double
        Dim signoy, signox, ejex, ejey As Double
        Dim extraevalor As String
        Dim aa As Integer

        directorio = Application.StartupPath
        'OPEN FILE FOR READING
        mar = FreeFile()
        FileOpen(mar, nomEje, OpenMode.Input)
        longfich = Len(elemento)
        lienzo = FreeFile()
        Try
        'open intermedio for read and write
        FileOpen(lienzo, directorio & "\intermedio.eje", OpenMode.Random, OpenAccess.ReadWrite, , longfich)
        elemento.ppk = 9
        FilePut(lienzo, elemento, 1) '..nota la primera posicion (la 1) esta ocupada por el tamaño del intermedio 


        contador = 3 'se emplea para grabar en el intermedio, pero se empieza en 3 porque se inserta un registro al principio
        'creo que empieza en 1 pero como se insertará uno al principio empieza en 3
        'para eje medio si hay registro de tipo 2
        'para el borde no hay por su no borde lo hay de tipo 1
        contapuntos = 0
        ' This reader empties the list first, while the MDT reader appends to it.
        alisteje.Clear()
        Do
            renglon = LineInput(mar)
            contapuntos += 1
            longitud = Len(renglon)
            ' The first line must start with *PLT. Otherwise Efrase2 is shown, both files are
            ' closed and nothing is read.
            If contapuntos = 1 And Mid(renglon, 1, 4) <> "*PLT" Then
                MsgBox(Efrase2, MsgBoxStyle.Information, Efrase0)
                FileClose(mar)
                FileClose(lienzo)
                Exit Sub
            End If

            If contapuntos = 1 And Mid(renglon, 1, 4) = "*PLT" Then Continue Do
            'puede quedar la posibilidad de que solo haya una linea
            'contempla el caso que no haya mas puntos y se pase lo que 
            'va a ser el alzado

            If contapuntos > 1 Then
                ' Only the first 32 characters are checked. Any character other than space, tab,
                ' comma, '-', '.', '/' or a digit skips the line without writing a record.
                extraevalor = Mid(renglon, 1, 32)
                For i = 1 To Len(extraevalor)
                    palab = Mid(extraevalor, i, 1)
                    aa = Asc(palab)
                    If aa = 32 Then Continue For
                    If aa = 9 Then Continue For
                    If aa < 44 Or aa > 57 Then
                        GoTo salida
                    End If
                Next i
            End If
            If longitud = 0 Then Continue Do
            For i = 1 To 10 : anterior(i) = "" : Next
            j = 1
            punto = 0
            'segun j=comienzo de la frase longitud es el ultimo caracter (longtud=len(renglon)
            palabra = ""
continua:
            Do
                palab = Mid(renglon, j, 1)
                aa = Asc(palab)

                If palab = " " Or palab = "," Or aa < 33 Then

                    'si es comilla. se avanza una columna y se guarda
                    j = j + 1
                    If j > longitud Then Exit Do
                Else
                    'se entra en el momento que hay letras

                    punto = punto + 1
                    Do
                        palab = Mid(renglon, j, 1)
                        aa = Asc(palab)
                        If palab = " " Or palab = "," Or aa < 33 Then
                            palabra = ""
                            GoTo continua
                        End If

                        palabra = palabra & palab
                        anterior(punto) = palabra
                        j = j + 1
                        If j > longitud Then Exit Do
                    Loop
                    Exit Do  'saltó en saco bucle externo quier decir que se ha acabado la palab
                End If
            Loop

            ppk = 0
            pxx = 0
            pyy = 0
            paz = 0
            parad = 0
            ppara = 0
            tipoeje = 0

            For i = 1 To 6
                rutpunto(anterior(i))
            Next
            ' CLIP puts the radius in field 5 and the parameter in field 6, the reverse of the MDT
            ' reader.
            ppk = Val(anterior(1))
            pxx = Val(anterior(2))
            pyy = Val(anterior(3))
            paz = Val(anterior(4))
            parad = Val(anterior(5))
            ppara = Val(anterior(6))

            contador += 1
            elemento.ppk = ppk
            elemento.pxx = pxx
            elemento.pyy = pyy
            elemento.paz = paz
            elemento.pradio = parad
            elemento.pparam = ppara
            FilePut(lienzo, elemento, contador)
salida:
        Loop Until EOF(mar)
        'aqui me he cargado el del principio (i=4)
        For i = 4 To contador
            FileGet(lienzo, elemento, i)
            ppk = elemento.ppk : pxx = elemento.pxx : pyy = elemento.pyy
            paz = elemento.paz : parad = elemento.pradio : ppara = elemento.pparam
            tipoeje = elemento.ptipo
            If i <> contador Then
                FileGet(lienzo, elemento, i + 1)
                ppkt = elemento.ppk
                longit = ppkt - ppk
            End If

            If i = contador Then longit = 0

            FileGet(lienzo, elemento, i)
            elemento.plongi = longit

            FilePut(lienzo, elemento, i)

        Next i
        ' This shift must run after the length pass and before classification, because
        ' classification reads the shifted radius and parameter of both neighbours.
        For i = 4 To contador - 1
            FileGet(lienzo, elemento, i - 1)
            parad1 = elemento.pradio
            parad3 = elemento.pparam
            FileGet(lienzo, elemento, i + 1)
            parad2 = elemento.pradio
            parad4 = elemento.pparam
            FileGet(lienzo, elemento, i)
            parad = elemento.pradio
            ppara = elemento.pparam

            ' Record i takes the radius and parameter of record i+1, which this loop has not
            ' rewritten yet, so the values move one record back. The last record keeps its own.
            parad = parad2
            ppara = parad4
            elemento.pradio = parad
            elemento.pparam = ppara

            FilePut(lienzo, elemento, i)
        Next i

        For i = 4 To contador - 1
            ' As in the MDT reader, record i-1 already holds its settled radius here.
            FileGet(lienzo, elemento, i - 1)
            parad1 = elemento.pradio
            parad3 = elemento.pparam
            FileGet(lienzo, elemento, i + 1)
            parad2 = elemento.pradio
            parad4 = elemento.pparam
            FileGet(lienzo, elemento, i)
            longit = elemento.plongi
            parad = elemento.pradio
            ppara = elemento.pparam

            If parad = 0 And ppara = 0 Then tipoeje = 1
            If parad <> 0 And ppara = 0 Then tipoeje = 2
            If ppara <> 0 Then tipoeje = 3
            '   'elemento anterior sin radio con punta en curva  parad 1=0   parad 3= ¿ppara?
            '   'elemento actial con curva y punta en curva      parad =0   ppara =0
            '   'elemento posterior con radio y punta en curva    parad2 =o parad 4=¿ppara?
            If parad3 = 0 And parad1 = 0 And ppara <> 0 And parad4 = 0 And parad2 <> 0 Then parad = parad2
            If parad3 = 0 And parad1 <> 0 And ppara <> 0 And parad4 = 0 And parad2 = 0 Then parad = parad1
            If ppara <> 0 And parad3 = 0 And parad1 <> 0 And parad4 = 0 And parad2 <> 0 Then
                ' Only a transition with no radius yet is settled here. The MDT reader recomputes
                ' every transition.
                If parad = 0 Then
                    ' The Else also covers opposite signs. A radius still at zero therefore
                    ' becomes the next one unless a length match below overrides it, whereas the
                    ' MDT reader keeps the value read from the file.
                    If ((parad1 > 0 And parad2 > 0) Or (parad1 < 0 And parad2 < 0)) And Abs(parad1) < Abs(parad2) Then parad = parad1 Else parad = parad2

                    If (parad1 > 0 And parad2 < 0) Or (parad1 < 0 And parad2 > 0) Then
                        ancho1 = Abs((ppara ^ 2) / parad1)
                        ancho2 = Abs((ppara ^ 2) / parad2)
                        If (ancho1 - 0.01 < longit And longit < ancho1 + 0.01) Then parad = parad1
                        ' When both lengths match, this later test wins and the next radius is
                        ' kept.
                        If (ancho2 - 0.01 < longit And longit < ancho2 + 0.01) Then parad = parad2
                    End If
                End If
            End If

            If parad3 = 0 And parad1 <> 0 And ppara <> 0 And parad4 <> 0 Then parad = parad1
            If parad3 <> 0 And ppara <> 0 And parad4 = 0 And parad2 <> 0 Then parad = parad2
            elemento.pradio = parad
            elemento.ptipo = tipoeje

            FilePut(lienzo, elemento, i)
        Next i
        If contador > 4 Then
            For i = 4 To contador

                FileGet(lienzo, elemento, i)
                With elemento
                    ppk = elemento.ppk : pxx = elemento.pxx : pyy = elemento.pyy
                    paz = elemento.paz : parad = elemento.pradio : ppara = elemento.pparam
                    longit = elemento.plongi
                    tipoeje = elemento.ptipo
                End With
                If i <> contador And longit = 0 Then Continue For
                If i = contador Then
                    longit = 0
                    tipoeje = 0
                End If

                With elementoeje
                    .protipo = tipoeje
                    .propk = ppk
                    .proX = pxx
                    .proY = pyy
                    .proZ = 0
                    .proAz = paz : .prolongitud = longit
                    .proradio = parad : .proparam = ppara
                    .proX2 = 0 : .proY2 = 0 : .proxcentro = 0
                    .proycentro = 0 : .proM = 0 : .proN = 0
                    .proAzperpen1 = 0 : .proAzperpen2 = 0
                End With
                alisteje.Add(elementoeje)
            Next i
        End If
        Finally
        FileClose(mar)
        FileClose(lienzo)
        End Try
    End Sub
End Module
