' Reads alignment elements from an XML text file opened with a Visual Basic file number, using
' line-by-line text matching rather than an XML parser. Three readers handle a straight line, an
' entry spiral and an exit spiral. Each reader consumes lines until the element's closing tag or
' end of file. It fills ByRef string arguments with the raw text found between known start tags
' and the next "<". Values stay as text for the caller to convert, and each reader leaves the file
' positioned just after the line that ended it.
Option Strict Off
Option Explicit On
Imports System.Math
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.Win32

Partial Module Modul_ejes

    ''' <summary>
    ''' Reads one straight element into the ByRef strings: start and end station, start and end
    ''' azimuth, length, and north/east values of the start and end coordinates. Values are appended
    ''' rather than assigned, so the caller must pass empty strings, and a tag found twice yields
    ''' both values joined together. Stops at the line containing "&lt;/Straight" or at end of file.
    ''' </summary>
    Private Sub procesa_linea_rxl(ByVal numfichasc As Integer, ByRef pkstr As String, ByRef azimutstr As String, ByRef ystr As String, ByRef xstr As String, ByRef longitudstr As String, ByRef pkendstr As String, ByRef azimutsalidastr As String, ByRef yendstr As String, ByRef xendstr As String)

        Dim linea As String
        Dim pos As Integer

        linea = ""

        ' This first line is overwritten by the loop's first read and so is never searched, unless
        ' it is the last line of the file. In that case the loop cannot read again and searches
        ' this line instead.
        If Not EOF(numfichasc) Then
            linea = LineInput(numfichasc)
        End If
        ' Each pass searches one line for every known tag in a fixed order, so one line holding
        ' several tags yields all of them. Once end of file is reached, no new line is read and
        ' the pass runs on the line already held before the end-of-file exit below.
        Do While 1
            If Not EOF(numfichasc) Then
                linea = LineInput(numfichasc)
                ' A whitespace-only line jumps straight to the next pass, skipping the closing-tag
                ' and end-of-file exits; after end of file the blank line is kept and the next
                ' pass exits normally.
                If Trim(linea) = "" Then GoTo siguiente1
            End If

            ' CompareMethod.Text makes the match case-insensitive; InStr returns 0 when the tag is
            ' absent, which skips the block.
            pos = InStr(1, linea, "<StartStation>", CompareMethod.Text)

            If pos <> 0 Then

                ' 14 is the length of "<StartStation>", so pos lands on the first value character.
                ' For example, a tag found at position 5 gives pos 19.
                pos = pos + 14

                ' Copies characters up to the next "<" or the end of the line. The value must be
                ' followed by a closing tag on the same line.
                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    ' Mid returns one character at pos; the loop test also stops when pos passes
                    ' the line length, so a line without a closing tag yields the rest of the
                    ' line.
                    pkstr = pkstr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop
            End If

            pos = InStr(1, linea, "<StartAzimuth>", CompareMethod.Text)

            If pos <> 0 Then

                pos = pos + 14

                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    azimutstr = azimutstr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop
            End If

            ' The coordinate block relies on line layout: "<North>" must be on the line right
            ' after "<StartCoordinate>", and "<East>" on the line after that.
            pos = InStr(1, linea, "<StartCoordinate>", CompareMethod.Text)

            If pos <> 0 Then

                If Not EOF(numfichasc) Then
                    linea = LineInput(numfichasc)
                End If
                pos = InStr(1, linea, "<North>", CompareMethod.Text)

                ' 7 is the length of "<North>", so copying starts right after the tag.
                pos = pos + 7

                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    ystr = ystr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop

                If Not EOF(numfichasc) Then
                    linea = LineInput(numfichasc)
                End If

                pos = InStr(1, linea, "<East>", CompareMethod.Text)

                ' 6 is the length of "<East>".
                pos = pos + 6
                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    xstr = xstr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop

                ' Reads one more line past the east value. The remaining checks in this same pass
                ' (length, end tags, closing tag) then run on that new line rather than on the
                ' east line.
                If Not EOF(numfichasc) Then
                    linea = LineInput(numfichasc)
                End If

            End If

            ' Worked example: for "<Length>125.5</Length>" at column 1, InStr gives 1 and pos
            ' becomes 9. Characters 9 to 13 append "125.5", and the loop stops at the "<" at
            ' position 14.
            pos = InStr(1, linea, "<Length>", CompareMethod.Text)

            If pos <> 0 Then

                pos = pos + 8

                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    longitudstr = longitudstr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop
            End If

            '-----------------------------
            pos = InStr(1, linea, "<EndStation>", CompareMethod.Text)

            If pos <> 0 Then

                ' 12 is the length of "<EndStation>".
                pos = pos + 12

                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    pkendstr = pkendstr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop
            End If

            pos = InStr(1, linea, "<EndAzimuth>", CompareMethod.Text)

            If pos <> 0 Then

                ' 12 is also the length of "<EndAzimuth>".
                pos = pos + 12

                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    azimutsalidastr = azimutsalidastr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop
            End If

            ' Same fixed layout as the start coordinate: north on the next line, east on the one
            ' after, then one extra line read for the closing checks below.
            pos = InStr(1, linea, "<EndCoordinate>", CompareMethod.Text)

            If pos <> 0 Then

                If Not EOF(numfichasc) Then
                    linea = LineInput(numfichasc)
                End If

                pos = InStr(1, linea, "<North>", CompareMethod.Text)

                pos = pos + 7

                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    yendstr = yendstr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop

                If Not EOF(numfichasc) Then
                    linea = LineInput(numfichasc)
                End If

                pos = InStr(1, linea, "<East>", CompareMethod.Text)

                pos = pos + 6
                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    xendstr = xendstr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop

                If Not EOF(numfichasc) Then
                    linea = LineInput(numfichasc)
                End If

            End If

            ' Matches only the prefix "</Straight", so any closing tag starting with it ends the
            ' element. The check runs after the tag searches, so values on the closing line are
            ' still collected.
            pos = InStr(1, linea, "</Straight", CompareMethod.Text)

            If pos <> 0 Then
                Exit Do
            End If
            ' Guarantees termination when the closing tag never appears, since no further lines
            ' can be read.
            If EOF(numfichasc) Then Exit Do
siguiente1:
        Loop

    End Sub


    ''' <summary>
    ''' Reads one entry spiral element with the same line-driven scan as procesa_linea_rxl. It
    ''' additionally captures the "&lt;Direction&gt;" text and takes its radius from
    ''' "&lt;EndRadius&gt;". All outputs are appended, so the caller passes empty strings, and
    ''' reading stops at "&lt;/EntrySpiral" or end of file.
    ''' </summary>
    Private Sub procesa_clotoide_entra_rxl(ByVal numfichasc As Integer, ByRef pkstr As String, ByRef azimutstr As String, ByRef ystr As String, ByRef xstr As String, ByRef direccionstr As String, ByRef longitudstr As String, ByRef radistr As String, ByRef pkendstr As String, ByRef azimutsalidastr As String, ByRef yendstr As String, ByRef xendstr As String)

        Dim linea As String
        Dim pos As Integer


        Dim basestr, centrostr As String

        linea = ""
        basestr = ""
        centrostr = ""

        ' As in the straight reader, this line is replaced by the first loop read and is only
        ' searched when it is the file's last line.
        If Not EOF(numfichasc) Then
            linea = LineInput(numfichasc)
        End If
        Do While 1
            If Not EOF(numfichasc) Then
                linea = LineInput(numfichasc)
                ' Blank lines restart the loop without reaching the exit checks at the bottom.
                If Trim(linea) = "" Then GoTo siguiente2
            End If

            pos = InStr(1, linea, "<StartStation>", CompareMethod.Text)

            If pos <> 0 Then

                pos = pos + 14

                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    pkstr = pkstr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop
            End If

            pos = InStr(1, linea, "<StartAzimuth>", CompareMethod.Text)

            If pos <> 0 Then

                pos = pos + 14

                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    azimutstr = azimutstr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop
            End If

            ' Expects north and east on the two following lines, then reads one more line so later
            ' checks in this pass see it.
            pos = InStr(1, linea, "<StartCoordinate>", CompareMethod.Text)

            If pos <> 0 Then

                If Not EOF(numfichasc) Then
                    linea = LineInput(numfichasc)
                End If
                pos = InStr(1, linea, "<North>", CompareMethod.Text)

                pos = pos + 7

                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    ystr = ystr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop

                If Not EOF(numfichasc) Then
                    linea = LineInput(numfichasc)
                End If

                pos = InStr(1, linea, "<East>", CompareMethod.Text)

                pos = pos + 6
                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    xstr = xstr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop

                If Not EOF(numfichasc) Then
                    linea = LineInput(numfichasc)
                End If

            End If

            ' 11 is the length of "<Direction>"; the text is passed back unchanged, without
            ' validation.
            pos = InStr(1, linea, "<Direction>", CompareMethod.Text)

            If pos <> 0 Then

                pos = pos + 11

                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    direccionstr = direccionstr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop
            End If

            pos = InStr(1, linea, "<Length>", CompareMethod.Text)

            If pos <> 0 Then

                pos = pos + 8

                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    longitudstr = longitudstr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop
            End If

            ' 11 is the length of "<EndRadius>". For an entry spiral the radius returned in
            ' radistr comes from this end tag, not from a start radius.
            pos = InStr(1, linea, "<EndRadius>", CompareMethod.Text)

            If pos <> 0 Then

                pos = pos + 11

                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    radistr = radistr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop
            End If
            '-----------------------------
            pos = InStr(1, linea, "<EndStation>", CompareMethod.Text)

            If pos <> 0 Then

                pos = pos + 12

                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    pkendstr = pkendstr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop
            End If

            pos = InStr(1, linea, "<EndAzimuth>", CompareMethod.Text)

            If pos <> 0 Then

                pos = pos + 12

                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    azimutsalidastr = azimutsalidastr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop
            End If

            ' End coordinate uses the same two-line north/east layout plus one extra read.
            pos = InStr(1, linea, "<EndCoordinate>", CompareMethod.Text)

            If pos <> 0 Then

                If Not EOF(numfichasc) Then
                    linea = LineInput(numfichasc)
                End If

                pos = InStr(1, linea, "<North>", CompareMethod.Text)

                pos = pos + 7

                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    yendstr = yendstr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop

                If Not EOF(numfichasc) Then
                    linea = LineInput(numfichasc)
                End If

                pos = InStr(1, linea, "<East>", CompareMethod.Text)

                pos = pos + 6
                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    xendstr = xendstr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop

                If Not EOF(numfichasc) Then
                    linea = LineInput(numfichasc)
                End If

            End If

            ' Prefix match on "</EntrySpiral" ends the element; tags on the same line were already
            ' collected above.
            pos = InStr(1, linea, "</EntrySpiral", CompareMethod.Text)

            If pos <> 0 Then
                Exit Do
            End If
            ' Stops the scan if the file ends before a closing tag is seen.
            If EOF(numfichasc) Then Exit Do
siguiente2:
        Loop

    End Sub


    ''' <summary>
    ''' Reads one exit spiral element with the same scan as the entry spiral reader. The difference
    ''' is that radistr is filled from "&lt;StartRadius&gt;", and the scan ends at "&lt;/ExitSpiral"
    ''' or end of file. Outputs are appended, so callers must pass empty strings.
    ''' </summary>
    Private Sub procesa_clotoide_sal_rxl(ByVal numfichasc As Integer, ByRef pkstr As String, ByRef azimutstr As String, ByRef ystr As String, ByRef xstr As String, ByRef direccionstr As String, ByRef longitudstr As String, ByRef radistr As String, ByRef pkendstr As String, ByRef azimutsalidastr As String, ByRef yendstr As String, ByRef xendstr As String)

        Dim linea As String
        Dim pos As Integer

        Dim basestr, centrostr As String

        linea = ""
        basestr = ""
        centrostr = ""

        ' Skipped by the first loop read unless it is the last line left in the file.
        If Not EOF(numfichasc) Then
            linea = LineInput(numfichasc)
        End If
        Do While 1
            If Not EOF(numfichasc) Then
                linea = LineInput(numfichasc)
                ' Labels are local to each procedure, so reusing the name siguiente1 from the
                ' straight reader does not clash.
                If Trim(linea) = "" Then GoTo siguiente1
            End If

            pos = InStr(1, linea, "<StartStation>", CompareMethod.Text)

            If pos <> 0 Then

                pos = pos + 14

                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    pkstr = pkstr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop
            End If

            pos = InStr(1, linea, "<StartAzimuth>", CompareMethod.Text)

            If pos <> 0 Then

                pos = pos + 14

                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    azimutstr = azimutstr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop
            End If

            ' Start coordinate follows the fixed layout: "<North>" on the next line, "<East>" on
            ' the one after, then one extra line read.
            pos = InStr(1, linea, "<StartCoordinate>", CompareMethod.Text)

            If pos <> 0 Then

                If Not EOF(numfichasc) Then
                    linea = LineInput(numfichasc)
                End If
                pos = InStr(1, linea, "<North>", CompareMethod.Text)

                pos = pos + 7

                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    ystr = ystr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop

                If Not EOF(numfichasc) Then
                    linea = LineInput(numfichasc)
                End If

                pos = InStr(1, linea, "<East>", CompareMethod.Text)

                pos = pos + 6
                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    xstr = xstr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop

                If Not EOF(numfichasc) Then
                    linea = LineInput(numfichasc)
                End If

            End If

            ' Direction text is copied as found, as in the entry spiral reader.
            pos = InStr(1, linea, "<Direction>", CompareMethod.Text)

            If pos <> 0 Then

                pos = pos + 11

                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    direccionstr = direccionstr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop
            End If

            pos = InStr(1, linea, "<Length>", CompareMethod.Text)

            If pos <> 0 Then

                pos = pos + 8

                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    longitudstr = longitudstr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop
            End If

            ' 13 is the length of "<StartRadius>". Worked example:
            ' "<StartRadius>250</StartRadius>" at column 1 gives pos 14, and "250" is copied up to
            ' the "<" at position 17.
            pos = InStr(1, linea, "<StartRadius>", CompareMethod.Text)

            If pos <> 0 Then

                pos = pos + 13

                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    radistr = radistr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop
            End If

            '-----------------------------
            pos = InStr(1, linea, "<EndStation>", CompareMethod.Text)

            If pos <> 0 Then

                pos = pos + 12

                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    pkendstr = pkendstr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop
            End If

            pos = InStr(1, linea, "<EndAzimuth>", CompareMethod.Text)

            If pos <> 0 Then

                pos = pos + 12

                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    azimutsalidastr = azimutsalidastr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop
            End If

            ' End coordinate parsing mirrors the start coordinate, including the extra line read
            ' after the east value.
            pos = InStr(1, linea, "<EndCoordinate>", CompareMethod.Text)

            If pos <> 0 Then

                If Not EOF(numfichasc) Then
                    linea = LineInput(numfichasc)
                End If

                pos = InStr(1, linea, "<North>", CompareMethod.Text)

                pos = pos + 7

                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    yendstr = yendstr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop

                If Not EOF(numfichasc) Then
                    linea = LineInput(numfichasc)
                End If

                pos = InStr(1, linea, "<East>", CompareMethod.Text)

                pos = pos + 6
                Do Until Mid(linea, pos, 1) = "<" Or pos > Len(linea)
                    xendstr = xendstr & Mid(linea, pos, 1)
                    pos = pos + 1
                Loop

                If Not EOF(numfichasc) Then
                    linea = LineInput(numfichasc)
                End If

            End If

            ' Prefix match on "</ExitSpiral" ends the element; the file is then left positioned
            ' just after this line for the caller.
            pos = InStr(1, linea, "</ExitSpiral", CompareMethod.Text)

            If pos <> 0 Then
                Exit Do
            End If
            ' Ends the scan at end of file when no closing tag has appeared.
            If EOF(numfichasc) Then Exit Do
siguiente1:
        Loop

    End Sub


End Module
