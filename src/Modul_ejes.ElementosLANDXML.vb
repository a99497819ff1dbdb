' Reads horizontal alignment elements from a LandXML file opened for sequential text input. It
' works one line at a time and fills string out-parameters with the raw attribute and coordinate
' text. The arc and spiral readers take attribute values from the element's opening line: they
' find each attribute name, then copy characters up to the closing double quote. They keep reading
' lines until the element's closing tag and pass any Start or End child line to the point readers,
' which read further lines from the same file number. Most outputs are built by appending, so
' callers must pass empty strings for each new element. The two structures are plain records of
' plan data.
Option Strict Off
Option Explicit On

Partial Module Modul_ejes

    ''' <summary>
    ''' Parses one Spiral element. Each attribute offset is the attribute name length plus two for
    ''' the equals sign and opening quote. For example, "rot" has 3 characters, so adding 5 lands on
    ''' the first character of the value. When this returns, the last line read holds
    ''' &lt;/Spiral&gt;.
    ''' </summary>
    Private Sub procesa_clotoide_landxml(ByVal numfichasc As Integer, ByVal lineatxt As String, ByRef longitudstr As String, ByRef radistr As String, ByRef tipocloto As String, ByRef azimutstr As String, ByRef azimutsalidastr As String, ByRef pkstr As String, ByRef parametrestr As String, ByRef ystr As String, ByRef xstr As String, ByRef zstr As String, ByRef yendstr As String, ByRef xendstr As String, ByRef zendstr As String)

        'lectura de los datos de la linea de tipo clotoide completa rellenando los atributos
        Dim CADENA As String  'almacena el sentido de giro
        Dim radiotpo As String
        Dim radioentratpo As String
        Dim indic As Integer
        Dim tramo As String

        CADENA = ""
        radioentratpo = ""
        radiotpo = ""
        ' The rotation text goes into CADENA, and only the value "ccw" later changes anything (the
        ' sign of the radius).
        indic = InStr(1, lineatxt, "rot", CompareMethod.Text)
        indic = indic + 5
        Do While Mid(lineatxt, indic, 1) <> Chr(34)  'hasta la siguiente comilla recorro la cadena
            CADENA = CADENA + Mid(lineatxt, indic, 1)
            indic = indic + 1
        Loop  'despúes de la comilla se ha almacenado el sentido de giro

        'LONGITUD DEL TRAMO
        'siguiente valor- longitud
        indic = InStr(1, lineatxt, "length", CompareMethod.Text)
        ' length=" is 8 characters, so the copy starts at the first digit of the length.
        indic = indic + 8
        Do While Mid(lineatxt, indic, 1) <> Chr(34)
            longitudstr = longitudstr + Mid(lineatxt, indic, 1)
            indic = indic + 1
        Loop

        'radio a la salida -radioend- siguiente valor
        indic = InStr(1, lineatxt, "radiusEnd", CompareMethod.Text)
        ' radiusEnd=" is 11 characters and radiusStart=" is 13. Both radii are kept as text in
        ' locals so they can be compared before radistr is set.
        indic = indic + 11
        Do While Mid(lineatxt, indic, 1) <> Chr(34)
            radiotpo = radiotpo + Mid(lineatxt, indic, 1)
            indic = indic + 1
        Loop

        'radio a la entrada -radiostart-
        indic = InStr(1, lineatxt, "radiusStart", CompareMethod.Text)
        indic = indic + 13
        Do While Mid(lineatxt, indic, 1) <> Chr(34)
            radioentratpo = radioentratpo + Mid(lineatxt, indic, 1)
            indic = indic + 1
        Loop

        'comprobacion de infinito y tipo de transicion total,entrada o salida
        If radioentratpo = "INF" Then
            tipocloto = "entra"
        End If
        If radiotpo = "INF" Then
            tipocloto = "sale"
        End If
        'comparo los dos radios para identificar el de entrada y salida
        'asigno a radistr el que sea mayor de los dos.
        If Val(radioentratpo) > Val(radiotpo) Then
            radistr = radioentratpo
        Else
            radistr = radiotpo
        End If

        'azimut en la entrada
        indic = InStr(1, lineatxt, "dirStart", CompareMethod.Text)
        ' dirStart=" and dirEnd=" are 10 and 8 characters long. The directions are copied as text,
        ' with no unit conversion.
        indic = indic + 10
        Do While Mid(lineatxt, indic, 1) <> Chr(34)

            azimutstr = azimutstr + Mid(lineatxt, indic, 1)
            indic = indic + 1
        Loop

        'azimut en la salida
        indic = InStr(1, lineatxt, "dirEnd", CompareMethod.Text)
        indic = indic + 8
        Do While Mid(lineatxt, indic, 1) <> Chr(34)

            azimutsalidastr = azimutsalidastr + Mid(lineatxt, indic, 1)
            indic = indic + 1
        Loop

        tramo = radioentratpo

        ' A counter-clockwise spiral gets a negative radius, so "250" becomes "-250". Any other
        ' rot value leaves the radius unsigned. Trim only removes outer spaces, so the minus sign
        ' stays attached to the digits.
        If Trim(CADENA) = "ccw" Then
            radistr = Trim("-" & radistr)
        End If

        'PK, el primer valor
        indic = InStr(1, lineatxt, "staStart", CompareMethod.Text)
        ' staStart=" is 10 characters. The station text is appended to pkstr.
        indic = indic + 10
        Do While Mid(lineatxt, indic, 1) <> Chr(34)
            pkstr = pkstr + Mid(lineatxt, indic, 1)
            indic = indic + 1
        Loop

        indic = InStr(1, lineatxt, "constant", CompareMethod.Text)
        ' constant=" is also 10 characters. The value goes to parametrestr unchanged.
        indic = indic + 10
        Do While Mid(lineatxt, indic, 1) <> Chr(34)
            parametrestr = parametrestr + Mid(lineatxt, indic, 1)
            indic = indic + 1
        Loop
        ' The opening line is tested first, so an element whose closing tag is on that same line
        ' reads no further lines. lineatxt is passed ByVal to the point readers, so lines they
        ' consume never update this loop's copy. The next LineInput simply continues from wherever
        ' they stopped.
        Do While InStr(1, lineatxt, "</Spiral>", CompareMethod.Text) = 0
            lineatxt = LineInput(numfichasc)
            indic = 0

            ' "<Start" matches both the "<Start code" and the bare "<Start>" layouts. The point
            ' reader decides which one it has.
            indic = InStr(1, lineatxt, "<Start", CompareMethod.Text)
            If indic <> 0 Then
                procesa_hz_start_landxml(numfichasc, lineatxt, ystr, xstr, zstr)
            End If

            ' This runs on the same line as the Start check, so a line holding neither tag is
            ' skipped without effect.
            indic = InStr(1, lineatxt, "<End", CompareMethod.Text)
            If indic <> 0 Then
                procesa_hz_end_landxml(numfichasc, lineatxt, yendstr, xendstr, zendstr)
            End If


        Loop

    End Sub
    ''' <summary>
    ''' Parses a Curve element with the same scanning scheme as the spiral reader. It has a single
    ''' radius attribute, no transition type and no parameter. It reads until a line contains
    ''' &lt;/Curve&gt;.
    ''' </summary>
    Private Sub procesa_arco_landxml(ByVal numfichasc As Integer, ByVal lineatxt As String, ByRef longitudstr As String, ByRef radistr As String, ByRef azimutstr As String, ByRef azimutsalidastr As String, ByRef pkstr As String, ByRef ystr As String, ByRef xstr As String, ByRef zstr As String, ByRef yendstr As String, ByRef xendstr As String, ByRef zendstr As String)

        'lectura de los datos de la linea de tipo arco completa rellenando los atributos
        Dim CADENA As String  'almacena el sentido de giro
        Dim indic As Integer

        CADENA = ""
        indic = InStr(1, lineatxt, "rot", CompareMethod.Text)
        indic = indic + 5
        Do While Mid(lineatxt, indic, 1) <> Chr(34)  'hasta la siguiente comilla recorro la cadena
            CADENA = CADENA + Mid(lineatxt, indic, 1)
            indic = indic + 1
        Loop  'despúes de la comilla se ha almacenado el sentido de giro

        'LONGITUD DEL TRAMO
        'siguiente valor- longitud
        indic = InStr(1, lineatxt, "length", CompareMethod.Text)
        indic = indic + 8
        Do While Mid(lineatxt, indic, 1) <> Chr(34)
            longitudstr = longitudstr + Mid(lineatxt, indic, 1)
            indic = indic + 1
        Loop

        'radio 
        indic = InStr(1, lineatxt, "radius", CompareMethod.Text)
        ' radius=" is 8 characters. The radius text is appended to radistr and only gets its sign
        ' after the station is read.
        indic = indic + 8
        Do While Mid(lineatxt, indic, 1) <> Chr(34)
            radistr = radistr + Mid(lineatxt, indic, 1)
            indic = indic + 1
        Loop

        'azimut  entrada
        indic = InStr(1, lineatxt, "dirStart", CompareMethod.Text)
        indic = indic + 10
        Do While Mid(lineatxt, indic, 1) <> Chr(34)

            azimutstr = azimutstr + Mid(lineatxt, indic, 1)
            indic = indic + 1
        Loop

        'azimut salida
        indic = InStr(1, lineatxt, "dirEnd", CompareMethod.Text)
        indic = indic + 8
        Do While Mid(lineatxt, indic, 1) <> Chr(34)

            azimutsalidastr = azimutsalidastr + Mid(lineatxt, indic, 1)
            indic = indic + 1
        Loop

        'el primer valor
        indic = InStr(1, lineatxt, "staStart", CompareMethod.Text)
        indic = indic + 10
        Do While Mid(lineatxt, indic, 1) <> Chr(34)
            pkstr = pkstr + Mid(lineatxt, indic, 1)
            indic = indic + 1
        Loop

        ' The same sign rule as for spirals applies: rot="ccw" with radius "300" gives "-300".
        If Trim(CADENA) = "ccw" Then
            radistr = Trim("-" & radistr)
        End If



        ' Each line read is checked for a Start child and an End child, and the loop stops once a
        ' line contains </Curve>.
        Do While InStr(1, lineatxt, "</Curve>", CompareMethod.Text) = 0
            lineatxt = LineInput(numfichasc)

            indic = 0
            indic = InStr(1, lineatxt, "<Start", CompareMethod.Text)
            If indic <> 0 Then

                procesa_hz_start_landxml(numfichasc, lineatxt, ystr, xstr, zstr)

            End If

            indic = InStr(1, lineatxt, "<End", CompareMethod.Text)
            If indic <> 0 Then
                procesa_hz_end_landxml(numfichasc, lineatxt, yendstr, xendstr, zendstr)
            End If

        Loop

    End Sub
    ''' <summary>
    ''' Reads a start point in one of two layouts. With a code attribute, the coordinates follow on
    ''' later lines. With a bare &lt;Start&gt;, they may sit on the same line before &lt;/Start&gt;
    ''' or on following lines. In both layouts, space-separated tokens go in order to ystr, xstr and
    ''' zstr, so the first number in the file becomes the Y value.
    ''' </summary>
    Private Sub procesa_hz_start_landxml(ByVal numfichasc As Integer, ByVal lineatxt As String, ByRef ystr As String, ByRef xstr As String, ByRef zstr As String)

        Dim indic As Integer

        indic = InStr(1, lineatxt, "<Start code", CompareMethod.Text)
        If indic <> 0 Then
            'en el fichero la indicación del punto inicial se pone a modo de tabla es decir en 3 lineas  X,Y,Z
            Do While Mid(lineatxt, 1, 10) <> "        </"
                lineatxt = LineInput(numfichasc)
                'localizo la siguiente palabra "<X co="
                indic = 1
                ' Leading spaces are skipped. Mid returns an empty string past the end of the
                ' line, so this loop also stops there.
                Do While Mid(lineatxt, indic, 1) = " "
                    indic = indic + 1
                Loop

                Do While Mid(lineatxt, indic, 1) <> " "
                    ystr = ystr + Mid(lineatxt, indic, 1)
                    indic = indic + 1
                    ' Reaching the end of the line ends the whole routine once the last character
                    ' has been appended. For example, "  4000.5 3000.2 100.0" gives y 4000.5, x
                    ' 3000.2 and z 100.0, and the routine returns on the final 0.
                    If indic > Len(lineatxt) Then Exit Sub
                Loop
                Do While Mid(lineatxt, indic, 1) = " "
                    indic = indic + 1
                Loop

                Do While Mid(lineatxt, indic, 1) <> " "
                    xstr = xstr + Mid(lineatxt, indic, 1)
                    indic = indic + 1

                    If indic > Len(lineatxt) Then Exit Sub

                Loop
                Do While Mid(lineatxt, indic, 1) = " "
                    indic = indic + 1
                Loop
                Do While Mid(lineatxt, indic, 1) <> " "
                    zstr = zstr + Mid(lineatxt, indic, 1)
                    indic = indic + 1
                    If indic > Len(lineatxt) Then Exit Sub
                Loop

            Loop
        End If

        'otra version posible seria 
        indic = InStr(1, lineatxt, "<Start>", CompareMethod.Text)
        If indic <> 0 Then
            Do While Mid(lineatxt, 1, 10) <> "        </"
                ' For a one-line element such as <Start>4000.5 3000.2 100.0</Start>, indic moves 7
                ' past the start of the tag to the first digit. Otherwise the coordinates are
                ' taken from the next line, starting at column 1.
                If Mid(lineatxt, Len(lineatxt) - 7, 8) = "</Start>" Then
                    indic = indic + 7
                Else
                    lineatxt = LineInput(numfichasc)
                    indic = 1
                End If

                Do While Mid(lineatxt, indic, 1) = " "
                    indic = indic + 1
                Loop
                Do While Mid(lineatxt, indic, 1) <> " "
                    ' A "<" inside a token ends the routine. This is how the last value before
                    ' </Start> finishes, so z becomes 100.0 in the example above.
                    If Mid(lineatxt, indic, 1) = "<" Then
                        Exit Sub
                    End If
                    ystr = ystr + Mid(lineatxt, indic, 1)
                    indic = indic + 1
                    If indic > Len(lineatxt) Then Exit Sub
                Loop
                Do While Mid(lineatxt, indic, 1) = " "
                    indic = indic + 1
                Loop
                Do While Mid(lineatxt, indic, 1) <> " "
                    If Mid(lineatxt, indic, 1) = "<" Then
                        Exit Sub
                    End If
                    xstr = xstr + Mid(lineatxt, indic, 1)
                    indic = indic + 1

                    If indic > Len(lineatxt) Then Exit Sub

                Loop
                Do While Mid(lineatxt, indic, 1) = " "
                    indic = indic + 1
                Loop

                Do While Mid(lineatxt, indic, 1) <> " "
                    If Mid(lineatxt, indic, 1) = "<" Then
                        Exit Sub
                    End If
                    zstr = zstr + Mid(lineatxt, indic, 1)
                    indic = indic + 1
                    If indic > Len(lineatxt) Then Exit Sub
                Loop

            Loop
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the start reader for the End child and writes to yendstr, xendstr and zendstr. The
    ''' token order and the exit rules are the same.
    ''' </summary>
    Private Sub procesa_hz_end_landxml(ByVal numfichasc As Integer, ByVal lineatxt As String, ByRef yendstr As String, ByRef xendstr As String, ByRef zendstr As String)

        Dim indic As Integer

        indic = InStr(1, lineatxt, "<End code", CompareMethod.Text)
        If indic <> 0 Then
            'en el fichero la indicación del punto final se pone a modo de tabla es decir en 3 lineas  X,Y,Z
            Do While Mid(lineatxt, 1, 10) <> "        </"
                lineatxt = LineInput(numfichasc)
                'localizo la siguiente palabra "<X co="
                indic = 1
                Do While Mid(lineatxt, indic, 1) = " "
                    indic = indic + 1
                Loop

                ' As with the start point, the first token on the line becomes the Y value.
                ' Running past the end of the line returns immediately.
                Do While Mid(lineatxt, indic, 1) <> " "
                    yendstr = yendstr + Mid(lineatxt, indic, 1)
                    indic = indic + 1
                    If indic > Len(lineatxt) Then Exit Sub
                Loop
                Do While Mid(lineatxt, indic, 1) = " "
                    indic = indic + 1
                Loop

                Do While Mid(lineatxt, indic, 1) <> " "
                    xendstr = xendstr + Mid(lineatxt, indic, 1)
                    indic = indic + 1

                    If indic > Len(lineatxt) Then Exit Sub

                Loop
                Do While Mid(lineatxt, indic, 1) = " "
                    indic = indic + 1
                Loop
                Do While Mid(lineatxt, indic, 1) <> " "
                    zendstr = zendstr + Mid(lineatxt, indic, 1)
                    indic = indic + 1
                    If indic > Len(lineatxt) Then Exit Sub
                Loop

            Loop
        End If

        'otra version posible
        indic = InStr(1, lineatxt, "<End>", CompareMethod.Text)
        If indic <> 0 Then
            Do While Mid(lineatxt, 1, 10) <> "        </"
                ' The one-line test checks the last 6 characters for </End>, and the step of 5
                ' skips the <End> tag. For example, <End>4100.0 3050.0 101.5</End> yields y
                ' 4100.0, x 3050.0 and z 101.5.
                If Mid(lineatxt, Len(lineatxt) - 5, 6) = "</End>" Then
                    indic = indic + 5
                Else
                    lineatxt = LineInput(numfichasc)
                    indic = 1
                End If

                Do While Mid(lineatxt, indic, 1) = " "
                    indic = indic + 1
                Loop
                Do While Mid(lineatxt, indic, 1) <> " "
                    If Mid(lineatxt, indic, 1) = "<" Then
                        Exit Sub
                    End If
                    yendstr = yendstr + Mid(lineatxt, indic, 1)
                    indic = indic + 1
                    If indic > Len(lineatxt) Then Exit Sub
                Loop
                Do While Mid(lineatxt, indic, 1) = " "
                    indic = indic + 1
                Loop
                Do While Mid(lineatxt, indic, 1) <> " "
                    If Mid(lineatxt, indic, 1) = "<" Then
                        Exit Sub
                    End If
                    xendstr = xendstr + Mid(lineatxt, indic, 1)
                    indic = indic + 1

                    If indic > Len(lineatxt) Then Exit Sub

                Loop
                Do While Mid(lineatxt, indic, 1) = " "
                    indic = indic + 1
                Loop

                ' The final token stops at the "<" of </End> or at the end of the line, whichever
                ' comes first.
                Do While Mid(lineatxt, indic, 1) <> " "
                    If Mid(lineatxt, indic, 1) = "<" Then
                        Exit Sub
                    End If
                    zendstr = zendstr + Mid(lineatxt, indic, 1)
                    indic = indic + 1
                    If indic > Len(lineatxt) Then Exit Sub
                Loop

            Loop
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' A value-type record of one Integer type code and Double plan quantities. Assigning it copies
    ''' every field, so editing a copy taken from an array does not change the array element.
    ''' </summary>
    Public Structure regismatplanta_proyec
        Public protipo As Integer
        Public propk As Double
        Public proX As Double
        Public proY As Double
        Public proZ As Double
        Public proAz As Double
        Public prolongitud As Double
        Public proradio As Double
        Public proparam As Double
        Public proX2 As Double
        Public proY2 As Double
        Public proxcentro As Double
        Public proycentro As Double
        Public proM As Double
        Public proN As Double
        Public proAzperpen1 As Double
        Public proAzperpen2 As Double
    End Structure

    ''' <summary>
    ''' Another value-type record with the same copy semantics. It holds Double plan values plus an
    ''' Integer type code.
    ''' </summary>
    Public Structure regismedioplanta
        Public ppk As Double
        Public pxx As Double
        Public pyy As Double
        Public pradio As Double
        Public pparam As Double
        Public paz As Double
        Public plongi As Double
        Public ptipo As Integer
        Public pdesconocido As Double
    End Structure

End Module
