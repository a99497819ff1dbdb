' Parses horizontal alignment elements from a text file opened by VB file number, line by line
' with InStr and Mid rather than an XML parser. The arc reader scans element text between tags.
' The InRoads readers take quoted attributes from an opening line, then read on until a closing
' line with fixed indentation, handing Start, End and Center children to helpers. Results come
' back as strings through ByRef parameters, and most fields are appended to, so callers pass empty
' strings. Each routine advances the shared file position, and helpers hand back through lineatxt
' the closing line they stopped on.
Imports Colocación_Bloques_1.General
Imports System.Data.OleDb
Partial Module Modul_ejes
    ''' <summary>
    ''' Consumes one arc block. Each following line is checked for every known tag, and the text
    ''' after a tag up to the next "&lt;" or the line end is appended to the matching ByRef string.
    ''' It returns when a line contains "&lt;/Arc" or at end of file.
    ''' </summary>
    Private Sub procesa_arco_rxl(ByVal numfichasc As Integer, ByRef pkstr As String, ByRef azimutstr As String, ByRef ystr As String, ByRef xstr As String, ByRef direccionstr As String, ByRef longitudstr As String, ByRef radistr As String, ByRef pkendstr As String, ByRef azimutsalidastr As String, ByRef yendstr As String, ByRef xendstr As String)


        Dim lineatxt As String = ""
        Dim posicion As Integer

        'LINEA ARCO <Arc>
        If Not EOF(numfichasc) Then lineatxt = LineInput(numfichasc)


        ' Every tag check runs against the current line, so one line may fill several fields. The
        ' coordinate branches move lineatxt forward before the later checks run.
        Do
            'LINEA <FixedCoordinates>

            If Not EOF(numfichasc) Then
                lineatxt = LineInput(numfichasc)
                ' Blank lines jump to the loop end, skipping every tag check including the "</Arc"
                ' exit test.
                If Trim(lineatxt) = "" Then GoTo sigue24
            Else
                ' End of file ends the scan even if no closing arc tag was seen.
                Exit Do
            End If

            posicion = InStr(1, lineatxt, "<StartStation>", CompareMethod.Text)

            If posicion <> 0 Then
                ' 14 is the length of "<StartStation>", so posicion lands on the value's first
                ' character. For example, "<StartStation>1250.5</StartStation>" found at 1 starts
                ' copying at 15 and yields "1250.5".
                posicion = posicion + 14
                ' Stops at the next "<" or past the line end, so a value with no closing tag on
                ' this line takes the rest of the line. Mid past the end returns an empty string,
                ' so the non-short-circuit And still evaluates safely.
                Do While Not (Mid(lineatxt, posicion, 1) = "<") And posicion <= Len(lineatxt)
                    pkstr = pkstr & Mid(lineatxt, posicion, 1)
                    posicion = posicion + 1
                Loop

            End If


            posicion = InStr(1, lineatxt, "<StartAzimuth>", CompareMethod.Text)
            If posicion <> 0 Then
                posicion = posicion + 14
                Do While Not (Mid(lineatxt, posicion, 1) = "<") And posicion <= Len(lineatxt)
                    azimutstr = azimutstr & Mid(lineatxt, posicion, 1)
                    posicion = posicion + 1
                Loop

            End If


            ' The coordinate spans three lines: North on the next line, East on the one after,
            ' then a closing line. That closing line is read so later checks see it instead of the
            ' East line.
            posicion = InStr(1, lineatxt, "<StartCoordinate>", CompareMethod.Text)

            If posicion <> 0 Then
                'linea <North>
                If Not EOF(numfichasc) Then lineatxt = LineInput(numfichasc)

                posicion = InStr(1, lineatxt, "<North>", CompareMethod.Text)
                ' 7 is the length of "<North>".
                posicion = posicion + 7
                Do While Not (Mid(lineatxt, posicion, 1) = "<") And posicion <= Len(lineatxt)
                    ystr = ystr & Mid(lineatxt, posicion, 1)
                    posicion = posicion + 1
                Loop
                'linea <East>
                If Not EOF(numfichasc) Then lineatxt = LineInput(numfichasc)

                posicion = InStr(1, lineatxt, "<East>", CompareMethod.Text)
                ' 6 is the length of "<East>".
                posicion = posicion + 6
                Do While Not (Mid(lineatxt, posicion, 1) = "<") And posicion <= Len(lineatxt)
                    xstr = xstr & Mid(lineatxt, posicion, 1)
                    posicion = posicion + 1
                Loop
                'linea fin de coordenadas
                If Not EOF(numfichasc) Then lineatxt = LineInput(numfichasc)
            End If



            posicion = InStr(1, lineatxt, "<Direction>", CompareMethod.Text)

            If posicion <> 0 Then
                ' 11 is the length of "<Direction>". The Length and Radius checks below use 8 for
                ' the same reason.
                posicion = posicion + 11
                Do While Not (Mid(lineatxt, posicion, 1) = "<") And posicion <= Len(lineatxt)
                    direccionstr = direccionstr & Mid(lineatxt, posicion, 1)
                    posicion = posicion + 1
                Loop

            End If


            posicion = InStr(1, lineatxt, "<Length>", CompareMethod.Text)
            If posicion <> 0 Then
                posicion = posicion + 8
                Do While Not (Mid(lineatxt, posicion, 1) = "<") And posicion <= Len(lineatxt)
                    longitudstr = longitudstr & Mid(lineatxt, posicion, 1)
                    posicion = posicion + 1
                Loop

            End If


            'busca el radio
            posicion = InStr(1, lineatxt, "<Radius>", CompareMethod.Text)
            If posicion <> 0 Then
                posicion = posicion + 8
                Do While Not (Mid(lineatxt, posicion, 1) = "<") And posicion <= Len(lineatxt)
                    radistr = radistr & Mid(lineatxt, posicion, 1)
                    posicion = posicion + 1
                Loop

            End If


            posicion = InStr(1, lineatxt, "<EndStation>", CompareMethod.Text)

            If posicion <> 0 Then
                ' 12 is the length of "<EndStation>" and also of "<EndAzimuth>" below.
                posicion = posicion + 12
                Do While Not (Mid(lineatxt, posicion, 1) = "<") And posicion <= Len(lineatxt)
                    pkendstr = pkendstr & Mid(lineatxt, posicion, 1)
                    posicion = posicion + 1
                Loop

            End If


            posicion = InStr(1, lineatxt, "<EndAzimuth>", CompareMethod.Text)
            If posicion <> 0 Then
                posicion = posicion + 12
                Do While Not (Mid(lineatxt, posicion, 1) = "<") And posicion <= Len(lineatxt)
                    azimutsalidastr = azimutsalidastr & Mid(lineatxt, posicion, 1)
                    posicion = posicion + 1
                Loop

            End If


            ' Same three-line pattern as the start coordinate, filling the end-point strings.
            posicion = InStr(1, lineatxt, "<EndCoordinate>", CompareMethod.Text)

            If posicion <> 0 Then
                'linea <North>
                If Not EOF(numfichasc) Then lineatxt = LineInput(numfichasc)

                posicion = InStr(1, lineatxt, "<North>", CompareMethod.Text)
                posicion = posicion + 7
                Do While Not (Mid(lineatxt, posicion, 1) = "<") And posicion <= Len(lineatxt)
                    yendstr = yendstr & Mid(lineatxt, posicion, 1)
                    posicion = posicion + 1
                Loop
                'linea <East>
                If Not EOF(numfichasc) Then lineatxt = LineInput(numfichasc)

                posicion = InStr(1, lineatxt, "<East>", CompareMethod.Text)
                posicion = posicion + 6
                Do While Not (Mid(lineatxt, posicion, 1) = "<") And posicion <= Len(lineatxt)
                    xendstr = xendstr & Mid(lineatxt, posicion, 1)
                    posicion = posicion + 1
                Loop
                'linea fin de coordenadas
                If Not EOF(numfichasc) Then lineatxt = LineInput(numfichasc)

            End If
            ' Tested on whatever line the coordinate reads left in lineatxt. The comparison is
            ' textual, so letter case is ignored.
            posicion = InStr(1, lineatxt, "</Arc", CompareMethod.Text)

            If posicion <> 0 Then
                Exit Do

            End If
sigue24:
        Loop

    End Sub
    ''' <summary>
    ''' Reads an InRoads straight element. Length and direction come from attributes on the opening
    ''' line. The following lines, up to the closing HorizontalLine line, are then scanned for Start
    ''' and End children.
    ''' </summary>
    Private Sub procesa_linea_XML_Inroads(ByVal numfichasc As Integer, ByVal lineatxt As String, ByRef longitudstr As String, ByRef azimutstr As String, ByRef ystr As String, ByRef xstr As String, ByRef pkstr As String, ByRef yendstr As String, ByRef xendstr As String, ByRef pkendstr As String)

        Dim posicion As Integer

        posicion = InStr(1, lineatxt, "length", CompareMethod.Text)
        ' The offset 8 skips "length" plus the equals sign and opening quote, so length="3500"
        ' yields 3500. The copy runs until the closing quote. The search takes the first
        ' occurrence, ignoring case.
        posicion = posicion + 8
        Do While Not (Mid(lineatxt, posicion, 1) = """")
            longitudstr = longitudstr & Mid(lineatxt, posicion, 1)
            posicion = posicion + 1
        Loop

        posicion = InStr(1, lineatxt, "direction", CompareMethod.Text)
        ' 9 characters of "direction" plus the equals sign and quote.
        posicion = posicion + 11
        Do While Not (Mid(lineatxt, posicion, 1) = """")
            azimutstr = azimutstr & Mid(lineatxt, posicion, 1)
            posicion = posicion + 1
        Loop
        ' The closing line must match exactly, including its eight leading spaces. The test runs
        ' before each read, so the opening line is never re-read.
        Do Until lineatxt = "        </HorizontalLine>"
            lineatxt = LineInput(numfichasc)
            ' Children are recognised only when the tag starts at column 11, after ten spaces. The
            ' helper reads through the child's closing line and hands that line back through the
            ' ByRef lineatxt.
            If Mid(lineatxt, 11, 12) = "<Start style" Then

                procesa_hz_startstyle(numfichasc, lineatxt, ystr, xstr, pkstr)
            End If

            If Mid(lineatxt, 11, 10) = "<End style" Then
                procesa_hz_endstyle(numfichasc, lineatxt, yendstr, xendstr, pkendstr)
            End If
        Loop

    End Sub
    ''' <summary>
    ''' Reads an InRoads spiral. It takes both radii, length, parameter and the two tangential
    ''' directions from the opening line, signs the radii by the turn, then scans children up to the
    ''' closing HorizontalSpiral line.
    ''' </summary>
    Private Sub procesa_clotoide_XML_Inroads(ByVal numfichasc As Integer, ByVal lineatxt As String, ByRef radioiniciostr As String, ByRef radistr As String, ByRef longitudstr As String, ByRef parametrestr As String, ByRef azimutstr As String, ByRef azimutsalidastr As String, ByRef ystr As String, ByRef xstr As String, ByRef pkstr As String, ByRef yendstr As String, ByRef xendstr As String, ByRef pkendstr As String)


        '        <HorizontalSpiral startRadius="9800"></HorizontalSpiral>
        Dim posicion As Integer
        Dim c1, c2 As String
        c1 = ""
        c2 = ""

        posicion = InStr(1, lineatxt, "startRadius", CompareMethod.Text)
        ' 11 characters of "startRadius" plus equals sign and quote; endRadius below uses 9 plus
        ' 2.
        posicion = posicion + 13
        Do While Not (Mid(lineatxt, posicion, 1) = """")
            c1 = c1 & Mid(lineatxt, posicion, 1)
            ' radioiniciostr is overwritten with the growing value on each character, not appended
            ' to, so it ends equal to c1 whatever the caller passed in.
            radioiniciostr = c1
            posicion = posicion + 1
        Loop

        posicion = InStr(1, lineatxt, "endRadius", CompareMethod.Text)
        posicion = posicion + 11
        Do While Not (Mid(lineatxt, posicion, 1) = """")
            c2 = c2 & Mid(lineatxt, posicion, 1)
            posicion = posicion + 1
        Loop

        ' The numerically larger radius becomes radistr; for example, start "9800" and end "1500"
        ' give "9800". Equal values take the end radius. radistr is assigned here, not appended.
        If Val(c1) > Val(c2) Then
            radistr = c1
        Else
            radistr = c2
        End If

        posicion = InStr(1, lineatxt, "length", CompareMethod.Text)
        posicion = posicion + 8
        Do While Not (Mid(lineatxt, posicion, 1) = """")
            longitudstr = longitudstr & Mid(lineatxt, posicion, 1)
            posicion = posicion + 1
        Loop

        posicion = InStr(1, lineatxt, "aConstant", CompareMethod.Text)
        ' 9 characters of "aConstant" plus equals sign and quote.
        posicion = posicion + 11
        Do While Not (Mid(lineatxt, posicion, 1) = """")
            parametrestr = parametrestr & Mid(lineatxt, posicion, 1)
            posicion = posicion + 1
        Loop

        posicion = InStr(1, lineatxt, "tangentialDirectionStart", CompareMethod.Text)
        ' The two tangential direction attributes are 24 and 22 characters long, each plus 2 for
        ' the equals sign and quote.
        posicion = posicion + 26
        Do While Not (Mid(lineatxt, posicion, 1) = """")
            azimutstr = azimutstr & Mid(lineatxt, posicion, 1)
            posicion = posicion + 1
        Loop

        posicion = InStr(1, lineatxt, "tangentialDirectionEnd", CompareMethod.Text)
        posicion = posicion + 24
        Do While Not (Mid(lineatxt, posicion, 1) = """")
            azimutsalidastr = azimutsalidastr & Mid(lineatxt, posicion, 1)
            posicion = posicion + 1
        Loop
        ' A decreasing direction negates both radii. The sine of the change (radians) keeps a turn
        ' through zero right: start "6.25" and end "0.05" increase. Start "0.5" and end "0.4" turn
        ' "9800" into "-9800".
        If Math.Sin(Val(azimutsalidastr) - Val(azimutstr)) < 0 Then
            radistr = Trim("-" & radistr)
            radioiniciostr = Trim("-" & radioiniciostr)
        End If

        ' Same child scan as the straight element, ending on the exact closing spiral line.
        Do Until lineatxt = "        </HorizontalSpiral>"
            lineatxt = LineInput(numfichasc)
            If Mid(lineatxt, 11, 12) = "<Start style" Then

                procesa_hz_startstyle(numfichasc, lineatxt, ystr, xstr, pkstr)
            End If

            If Mid(lineatxt, 11, 10) = "<End style" Then
                procesa_hz_endstyle(numfichasc, lineatxt, yendstr, xendstr, pkendstr)
            End If
        Loop
    End Sub
    ''' <summary>
    ''' Reads an InRoads circular arc. It takes rotation direction, radius, length and tangential
    ''' directions from the opening line, then collects Start, Center and End children until the
    ''' closing HorizontalCircle line.
    ''' </summary>
    Private Sub procesa_arco_XML_Inroads(ByVal numfichasc As Integer, ByVal lineatxt As String, ByRef sentidostr As String, ByRef radistr As String, ByRef longitudstr As String, ByRef azimutstr As String, ByRef azimutsalidastr As String, ByRef ystr As String, ByRef xstr As String, ByRef pkstr As String, ByRef ycenstr As String, ByRef xcenstr As String, ByRef yendstr As String, ByRef xendstr As String, ByRef pkendstr As String)

        '<HorizontalCircle rotationDirection="cw" radius="1937.5" length="3500" tangentialDirectionStart="291.5359.6029.3" tangentialDirectionEnd="335.1404.661" >

        Dim posicion As Integer

        posicion = InStr(1, lineatxt, "rotationDirection", CompareMethod.Text)
        ' 17 characters of "rotationDirection" plus equals sign and quote.
        posicion = posicion + 19
        Do While Not (Mid(lineatxt, posicion, 1) = """")
            sentidostr = sentidostr & Mid(lineatxt, posicion, 1)
            posicion = posicion + 1
        Loop

        posicion = InStr(1, lineatxt, "radius", CompareMethod.Text)
        ' 6 characters of "radius" plus 2; the first case-insensitive match in the line is used.
        posicion = posicion + 8
        Do While Not (Mid(lineatxt, posicion, 1) = """")
            radistr = radistr & Mid(lineatxt, posicion, 1)
            posicion = posicion + 1
        Loop

        posicion = InStr(1, lineatxt, "length", CompareMethod.Text)
        posicion = posicion + 8
        Do While Not (Mid(lineatxt, posicion, 1) = """")
            longitudstr = longitudstr & Mid(lineatxt, posicion, 1)
            posicion = posicion + 1
        Loop

        posicion = InStr(1, lineatxt, "tangentialDirectionStart", CompareMethod.Text)
        posicion = posicion + 26
        Do While Not (Mid(lineatxt, posicion, 1) = """")
            azimutstr = azimutstr & Mid(lineatxt, posicion, 1)
            posicion = posicion + 1
        Loop

        posicion = InStr(1, lineatxt, "tangentialDirectionEnd", CompareMethod.Text)
        posicion = posicion + 24
        Do While Not (Mid(lineatxt, posicion, 1) = """")
            azimutsalidastr = azimutsalidastr & Mid(lineatxt, posicion, 1)
            posicion = posicion + 1
        Loop
        ' Only "ccw" makes the radius negative, for example "1937.5" becomes "-1937.5". Any other
        ' value, including "cw", leaves it unsigned. The spiral instead signs its radii by the
        ' change in direction.
        If Trim(sentidostr) = "ccw" Then
            radistr = Trim("-" & radistr)
        End If
        Do Until lineatxt = "        </HorizontalCircle>"
            lineatxt = LineInput(numfichasc)
            If Mid(lineatxt, 11, 12) = "<Start style" Then

                procesa_hz_startstyle(numfichasc, lineatxt, ystr, xstr, pkstr)
            End If

            ' The center child is parsed from this one line. Any lines inside it are read and
            ' ignored by this loop, because they do not match at column 11.
            If Mid(lineatxt, 11, 13) = "<Center style" Then
                procesa_hz_centerstyle(lineatxt, ycenstr, xcenstr)

            End If

            If Mid(lineatxt, 11, 10) = "<End style" Then
                procesa_hz_endstyle(numfichasc, lineatxt, yendstr, xendstr, pkendstr)
            End If
        Loop


    End Sub
    ''' <summary>
    ''' Parses a Start child: northing and easting from the current line, then reads until exactly "
    ''' &lt;/Start&gt;". Meanwhile it takes the internal station from a station line indented twelve
    ''' spaces. The caller resumes with that closing line through the ByRef lineatxt.
    ''' </summary>
    Private Sub procesa_hz_startstyle(ByVal numfichasc As Integer, ByRef lineatxt As String, ByRef ystr As String, ByRef xstr As String, ByRef pkstr As String)

        Dim posicion As Integer

        'estacion
        posicion = InStr(1, lineatxt, "northing", CompareMethod.Text)
        ' 8 characters of "northing" plus equals sign and quote; easting below uses 7 plus 2.
        posicion = posicion + 10
        Do While Not (Mid(lineatxt, posicion, 1) = """")
            ystr = ystr & Mid(lineatxt, posicion, 1)
            posicion = posicion + 1
        Loop

        posicion = InStr(1, lineatxt, "easting", CompareMethod.Text)
        posicion = posicion + 9
        Do While Not (Mid(lineatxt, posicion, 1) = """")
            xstr = xstr & Mid(lineatxt, posicion, 1)
            posicion = posicion + 1
        Loop
        ' A separate closing line is required even for a one-line Start element. The first test
        ' sees the opening line, so reading begins with the next one.
        Do Until lineatxt = "          </Start>"
            lineatxt = LineInput(numfichasc)
            ' Column 13 means twelve spaces of indentation; no other layout is recognised.
            If Mid(lineatxt, 13, 24) = "<station internalStation" Then

                posicion = InStr(1, lineatxt, "station internalStation", CompareMethod.Text)
                ' 23 characters of "station internalStation" plus the equals sign and quote put
                ' posicion on the value.
                posicion = posicion + 25
                Do While Not (Mid(lineatxt, posicion, 1) = """")
                    pkstr = pkstr & Mid(lineatxt, posicion, 1)
                    posicion = posicion + 1
                Loop
            End If

        Loop

    End Sub
    ''' <summary>
    ''' Mirror of the start helper for the End child. It fills the end-point strings and stops at
    ''' exactly "          &lt;/End&gt;".
    ''' </summary>
    Private Sub procesa_hz_endstyle(ByVal numfichasc As Integer, ByRef lineatxt As String, ByRef yendstr As String, ByRef xendstr As String, ByRef pkendstr As String)
        Dim posicion As Integer

        'estacion
        posicion = InStr(1, lineatxt, "northing", CompareMethod.Text)
        posicion = posicion + 10
        Do While Not (Mid(lineatxt, posicion, 1) = """")
            yendstr = yendstr & Mid(lineatxt, posicion, 1)
            posicion = posicion + 1
        Loop

        posicion = InStr(1, lineatxt, "easting", CompareMethod.Text)
        posicion = posicion + 9
        Do While Not (Mid(lineatxt, posicion, 1) = """")
            xendstr = xendstr & Mid(lineatxt, posicion, 1)
            posicion = posicion + 1
        Loop
        Do Until lineatxt = "          </End>"
            lineatxt = LineInput(numfichasc)
            If Mid(lineatxt, 13, 24) = "<station internalStation" Then

                posicion = InStr(1, lineatxt, "station internalStation", CompareMethod.Text)
                posicion = posicion + 25
                Do While Not (Mid(lineatxt, posicion, 1) = """")
                    pkendstr = pkendstr & Mid(lineatxt, posicion, 1)
                    posicion = posicion + 1
                Loop
            End If

        Loop

    End Sub
    ''' <summary>
    ''' Takes the center point's northing and easting from the single Center line. It reads no
    ''' further lines, so it needs no file number.
    ''' </summary>
    Private Sub procesa_hz_centerstyle(ByRef lineatxt As String, ByRef ycenstr As String, ByRef xcenstr As String)

        Dim posicion As Integer

        'estacion
        posicion = InStr(1, lineatxt, "northing", CompareMethod.Text)
        posicion = posicion + 10
        Do While Not (Mid(lineatxt, posicion, 1) = """")
            ycenstr = ycenstr & Mid(lineatxt, posicion, 1)
            posicion = posicion + 1
        Loop

        posicion = InStr(1, lineatxt, "easting", CompareMethod.Text)
        posicion = posicion + 9
        Do While Not (Mid(lineatxt, posicion, 1) = """")
            xcenstr = xcenstr & Mid(lineatxt, posicion, 1)
            posicion = posicion + 1
        Loop


    End Sub
    ''' <summary>
    ''' Reads a LandXML Line element. Length, direction and start station each replace the previous
    ''' value only when their attribute is found on the opening line. Start and End children then go
    ''' to the LandXML helpers until a line contains "&lt;/Line&gt;".
    ''' </summary>
    Private Sub procesa_linea_landxml(ByVal numfichasc As Integer, ByVal lineatxt As String, ByRef longitudstr As String, ByRef azimutstr As String, ByRef pkstr As String, ByRef ystr As String, ByRef xstr As String, ByRef zstr As String, ByRef yendstr As String, ByRef xendstr As String, ByRef zendstr As String)

        Dim posicion As Integer

        posicion = InStr(1, lineatxt, "length", CompareMethod.Text)
        If posicion <> 0 Then

            longitudstr = ""
            posicion = posicion + 8
            Do While Not (Mid(lineatxt, posicion, 1) = """")
                longitudstr = longitudstr & Mid(lineatxt, posicion, 1)
                posicion = posicion + 1
            Loop
        End If
        ' Matches the first "dir" anywhere in the line, ignoring case; 3 plus 2 skips the name,
        ' equals sign and quote.
        posicion = InStr(1, lineatxt, "dir", CompareMethod.Text)
        If posicion <> 0 Then

            azimutstr = ""
            posicion = posicion + 5
            Do While Not (Mid(lineatxt, posicion, 1) = """")

                azimutstr = azimutstr & Mid(lineatxt, posicion, 1)
                posicion = posicion + 1
            Loop
        End If
        ' 8 characters of "staStart" plus equals sign and quote.
        posicion = InStr(1, lineatxt, "staStart", CompareMethod.Text)
        If posicion <> 0 Then
            pkstr = ""
            posicion = posicion + 10
            Do While Not (Mid(lineatxt, posicion, 1) = """")
                pkstr = pkstr & Mid(lineatxt, posicion, 1)
                posicion = posicion + 1
            Loop
        End If

        ' InStr's position is used as a Boolean, so any nonzero position ends the loop. The test
        ' runs before reading, so an opening line that already contains "</Line>" reads nothing
        ' further.
        Do Until InStr(1, lineatxt, "</Line>", CompareMethod.Text)
            lineatxt = LineInput(numfichasc)

            posicion = 0

            ' Start and End are matched anywhere in the line and ignoring case, not by column as
            ' in the InRoads readers.
            posicion = InStr(1, lineatxt, "<Start", CompareMethod.Text)
            If posicion <> 0 Then
                'procesa bloque Start
                procesa_hz_start_landxml(numfichasc, lineatxt, ystr, xstr, zstr)

            End If

            posicion = InStr(1, lineatxt, "<End", CompareMethod.Text)
            If posicion <> 0 Then
                'procesa bloque End
                procesa_hz_end_landxml(numfichasc, lineatxt, yendstr, xendstr, zendstr)

            End If


        Loop

    End Sub
End Module
