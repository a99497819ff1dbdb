' Loads the geodesy and ellipsoid tables into the shared arrays mattabla and mattablaelipsoides,
' formats angle and numeric boxes when they lose focus, recomputes the local inverse flattening
' from the two semi-axes, and looks up UTM rows by zone and hemisphere. Each table is read first
' from a pipe-delimited text file and then, if present, from a random-access record file whose
' entries are appended after the text rows. cargar_tabla must run before any UTM lookup, because
' the lookup scans only up to totmattabla. cargar_tabla_elipsoides sets totmattablaelipsoidesori,
' which the ellipsoid combo uses to keep the separator from staying selected.
Partial Public Class FormEditCalGeo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each of these three handlers passes its box's text to rut_decimales with the same arguments
    ''' 3 and 8 when the box loses focus.
    ''' </summary>
    Private Sub textRotYa_LostFocus(sender As System.Object, e As System.EventArgs) Handles textRotYa.LostFocus
        rut_decimales(3, 8, textRotYa.Text)
    End Sub

    Private Sub textRotZa_LostFocus(sender As System.Object, e As System.EventArgs) Handles textRotZa.LostFocus
        rut_decimales(3, 8, textRotZa.Text)
    End Sub

    Private Sub textSa_LostFocus(sender As System.Object, e As System.EventArgs) Handles textSa.LostFocus
        rut_decimales(3, 8, textSa.Text)
    End Sub

    Private Sub comboElipL_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles comboElipL.SelectedIndexChanged

        ' The separator (at totmattablaelipsoidesori) is never kept selected. Selecting the entry
        ' before it raises this event again, and that pass leaves the index alone.
        If comboElipL.SelectedIndex = totmattablaelipsoidesori Then
            comboElipL.SelectedIndex = totmattablaelipsoidesori - 1
        End If

    End Sub

    ''' <summary>
    ''' This handler also listens to SelectedIndexChanged, so an index change runs it alongside
    ''' comboElipL_SelectedIndexChanged, and moving off the separator raises it a second time; the
    ''' lookup is skipped while AplicaOrigen is True.
    ''' </summary>
    Private Sub comboElipL_TextChanged(sender As System.Object, e As System.EventArgs) Handles comboElipL.TextChanged, comboElipL.SelectedIndexChanged
        If AplicaOrigen = False Then
            buscarEnseñar_datosElipsoide()
        End If

    End Sub

    ''' <summary>
    ''' Shows the inverse flattening 1/f with f = (a - b) / a; for a = 6378137 and b = 6356752.3142,
    ''' f ≈ 0.00335281 and the box shows 298.257224.
    ''' </summary>
    Private Sub textAlocal_TextChanged(sender As System.Object, e As System.EventArgs) Handles textAlocal.TextChanged
        Dim valLocalA, valLocalB, FactorAchatala As Double
        Dim ssa, ssb As String
        ssa = textAlocal.Text
        ssb = textBlocal.Text
        valLocalA = Val(ssa)
        valLocalB = Val(ssb)
        ' Double division does not throw, so computing f before checking for empty fields is
        ' harmless; Val("") gives 0, and the Else branch then shows zero instead.
        FactorAchatala = (valLocalA - valLocalB) / valLocalA
        If (textAlocal.Text <> "") And (textBlocal.Text <> "") Then
            textachatalocal.Text = Format(1 / FactorAchatala, "0.000000")
            textachatalocal.BackColor = Color.LightGray
        Else
            textachatalocal.Text = Format(0, "0.000000")
            textachatalocal.BackColor = Color.LightGray
        End If
        rutpunto(textachatalocal.Text)

    End Sub

    ''' <summary>
    ''' Same computation as textAlocal_TextChanged, so editing either semi-axis refreshes the shown
    ''' value.
    ''' </summary>
    Private Sub textBlocal_TextChanged(sender As System.Object, e As System.EventArgs) Handles textBlocal.TextChanged
        Dim valLocalA, valLocalB, FactorAchatala As Double
        Dim ssa, ssb As String
        ssa = textAlocal.Text
        ssb = textBlocal.Text
        valLocalA = Val(ssa)
        valLocalB = Val(ssb)
        FactorAchatala = (valLocalA - valLocalB) / valLocalA
        If (textAlocal.Text <> "") And (textBlocal.Text <> "") Then
            textachatalocal.Text = Format(1 / FactorAchatala, "0.000000")
            textachatalocal.BackColor = Color.LightGray
        Else
            textachatalocal.Text = Format(0, "0.000000")
            textachatalocal.BackColor = Color.LightGray
        End If
        rutpunto(textachatalocal.Text)

    End Sub

    ''' <summary>
    ''' Fills mattabla with one row per data line of geodesica.tab (columns 1 to 36), then appends
    ''' the records of Geodesica2.tab (columns 1 to 38), and stores the final row count in
    ''' totmattabla.
    ''' </summary>
    Private Sub cargar_tabla()

        ' Slots 1 to 36 receive fields and slot 0 is scratch, so a line may carry at most 37
        ' fields here.
        Dim a2s(36) As String
        Dim reg As New regisCalGeo
        Dim oneLetra As String
        Dim sparam As Integer
        Dim p, numpasa, numpasado As Integer
        Dim dat As String
        Dim longitud, numregist, numreg, i As Integer
        Dim FileNumGeodesica As Integer

        FileNumGeodesica = FreeFile()
        FileOpen(FileNumGeodesica, oProyecto.direccionbase + "\Geoides\geodesica.tab", OpenMode.Input)
        numpasa = 0 : numpasado = 0
        numreg = 0
        Do Until EOF(FileNumGeodesica)
            dat = LineInput(FileNumGeodesica)
            numpasa = numpasa + 1
            ' The first line of the file is skipped, and so are blank lines; neither produces a
            ' row.
            If numpasa = 1 Then
                Continue Do
            End If
            If Trim(dat) = "" Then
                Continue Do
            End If
            longitud = Len(dat)
            p = 1
            ' Starting at -1 puts the first field of each line into slot 0, where it is
            ' overwritten as scratch, so columns 1 to 36 take the second to the 37th fields.
            numregist = -1 : a2s(0) = ""
            Do
                oneLetra = Mid(dat, p, 1)
                sparam = Asc(oneLetra)
                ' A line exactly 8 characters long is dropped whenever the character being
                ' examined at field level is a tab; the jump skips the row store, so numreg does
                ' not advance.
                If longitud = 8 And sparam = 9 Then
                    GoTo siguienteLinea
                End If
                ' Pipes between fields are only stepped over, so empty fields collapse: "A||B"
                ' yields A in one slot and B in the next, not an empty slot between them.
                If oneLetra = "|" Then
                    p = p + 1
                    If p > longitud Then
                        Exit Do
                    End If
                Else
                    ' A non-pipe character starts a new field; tabs inside it become spaces.
                    numregist = numregist + 1
                    Do
                        oneLetra = Mid(dat, p, 1)
                        sparam = Asc(oneLetra)
                        If sparam = 9 Then
                            oneLetra = " "
                        End If
                        ' The inner loop stops on the pipe without advancing p, so the outer loop
                        ' sees that pipe next and steps past it.
                        If oneLetra = "|" Then
                            a2s(0) = ""
                            Exit Do
                        End If
                        a2s(0) = a2s(0) & oneLetra
                        ' The slot is rewritten after every character, so it holds the whole field
                        ' once the pipe or the end of the line is reached.
                        a2s(numregist) = a2s(0)
                        p = p + 1
                        If p > longitud Then
                            Exit Do
                        End If
                    Loop
                    If p > longitud Then
                        Exit Do
                    End If
                End If
            Loop

            For i = 1 To 36
                rutpunto(a2s(i))
            Next

            numreg = numreg + 1
            For i = 1 To 36
                mattabla(numreg, i) = Trim(a2s(i))
            Next
            ' Slots are cleared after storing so that a shorter next line does not inherit fields
            ' from this one.
            For i = 1 To 36
                a2s(i) = ""
            Next
siguienteLinea:
        Loop
        FileClose(FileNumGeodesica)

        Dim archito As String
        Dim NumreageodesicTotal, numRegSizeOf, FileNumReageodesic As Integer

        ' Dir returns an empty string when no file matches, so the record file is optional.
        archito = Dir(oProyecto.direccionbase + "\Geoides\Geodesica2.tab")
        If archito <> "" Then

            ' Len on the record structure gives the fixed record length that the random-access
            ' file is opened with.
            numRegSizeOf = Len(reg)
            FileNumReageodesic = FreeFile()
            FileOpen(FileNumReageodesic, oProyecto.direccionbase + "\Geoides\Geodesica2.tab", OpenMode.Random, OpenAccess.ReadWrite, , numRegSizeOf)
            ' Record 1 is a header whose cgPais holds the record count including itself; a value
            ' of 5 makes records 2 to 5 load, adding four rows.
            FileGet(FileNumReageodesic, reg, 1)
            NumreageodesicTotal = Val(reg.cgPais)

            For i = 2 To NumreageodesicTotal
                FileGet(FileNumReageodesic, reg, i)

                numreg = numreg + 1
                mattabla(numreg, 1) = reg.cgPais
                mattabla(numreg, 2) = reg.cgLocalizacion
                mattabla(numreg, 3) = reg.cgProyeccion
                mattabla(numreg, 4) = reg.cgElipsoide
                mattabla(numreg, 5) = reg.cgZona
                mattabla(numreg, 6) = reg.cgLatCentral
                mattabla(numreg, 7) = reg.cgHemisferio
                mattabla(numreg, 8) = reg.cgLonCentral
                mattabla(numreg, 9) = reg.cgLongitud
                mattabla(numreg, 10) = reg.cgFalsoNorte
                mattabla(numreg, 11) = reg.cgFalsoEste
                mattabla(numreg, 12) = reg.cgFacEscala
                mattabla(numreg, 13) = reg.cgLatPositiva
                mattabla(numreg, 14) = reg.cgLonPositiva
                mattabla(numreg, 15) = reg.cgDirecAcimut
                mattabla(numreg, 16) = reg.cgParalelo1
                mattabla(numreg, 17) = reg.cgParalelo2
                mattabla(numreg, 18) = reg.cgDDatum
                mattabla(numreg, 19) = reg.cgMetodo
                mattabla(numreg, 20) = reg.cgXdeWGS84
                mattabla(numreg, 21) = reg.cgYdeWGS84
                mattabla(numreg, 22) = reg.cgZdeWGS84
                mattabla(numreg, 23) = reg.cgRotXdeWGS84
                mattabla(numreg, 24) = reg.cgRotYdeWGS84
                mattabla(numreg, 25) = reg.cgRotZdeWGS84
                mattabla(numreg, 26) = reg.cgSdeWGS84
                mattabla(numreg, 27) = reg.cgXaWGS84
                mattabla(numreg, 28) = reg.cgYaWGS84
                mattabla(numreg, 29) = reg.cgZaWGS84
                mattabla(numreg, 30) = reg.cgRotXaWGS84
                mattabla(numreg, 31) = reg.cgRotYaWGS84
                mattabla(numreg, 32) = reg.cgRotZaWGS84
                mattabla(numreg, 33) = reg.cgSaWGS84
                mattabla(numreg, 34) = reg.cgGeoide1
                mattabla(numreg, 35) = reg.cgGeoide2
                mattabla(numreg, 36) = reg.cgGeoide3
                ' Columns 37 and 38 are filled only for rows from the record file; rows from the
                ' text file leave them untouched.
                mattabla(numreg, 37) = Trim(reg.cgUTM)
                mattabla(numreg, 38) = Trim(reg.cgHUSO)
            Next i
            FileClose(FileNumReageodesic)
        End If

        totmattabla = numreg

    End Sub

    ''' <summary>
    ''' Same two-stage load as cargar_tabla, but for mattablaelipsoides with three columns per row.
    ''' totmattablaelipsoidesori records how many rows came from the text file, and
    ''' totmattablaelipsoides records the total after the appended records.
    ''' </summary>
    Private Sub cargar_tabla_elipsoides()
        Dim [aS](20) As String
        Dim reg As New regisElipsoide
        Dim oneLetra As String
        Dim sparam As Integer
        Dim p, numpasa, numpasado As Integer
        Dim dat As String
        Dim longitud, numregist, numreg, i As Integer
        Dim FileNumElipsoide As Integer

        FileNumElipsoide = FreeFile()
        FileOpen(FileNumElipsoide, oProyecto.direccionbase + "\Geoides\elipsoide.tab", OpenMode.Input)
        numpasa = 0 : numpasado = 0
        numreg = 0
        Do Until EOF(FileNumElipsoide)
            dat = LineInput(FileNumElipsoide)
            numpasa = numpasa + 1
            If numpasa = 1 Then
                Continue Do
            End If
            If Trim(dat) = "" Then
                Continue Do
            End If
            longitud = Len(dat)
            p = 1
            ' Here the field counter starts at 0, so the first field of a line lands in slot 1;
            ' "|A|B|" gives slot 1 = "A" and slot 2 = "B".
            numregist = 0 : [aS](0) = ""
            Do
                oneLetra = Mid(dat, p, 1)
                sparam = Asc(oneLetra)
                If longitud = 8 And sparam = 9 Then
                    GoTo siguienteLinea
                End If
                If oneLetra = "|" Then
                    p = p + 1
                    If p > longitud Then
                        Exit Do
                    End If
                Else
                    numregist = numregist + 1
                    Do
                        oneLetra = Mid(dat, p, 1)
                        sparam = Asc(oneLetra)
                        If sparam = 9 Then
                            oneLetra = " "
                        End If
                        If oneLetra = "|" Then
                            [aS](0) = ""
                            Exit Do
                        End If
                        [aS](0) = [aS](0) & oneLetra
                        [aS](numregist) = [aS](0)
                        p = p + 1
                        If p > longitud Then
                            Exit Do
                        End If
                    Loop
                    If p > longitud Then
                        Exit Do
                    End If
                End If
            Loop

            For i = 1 To 10
                rutpunto([aS](i))
            Next

            numreg = numreg + 1

            ' Only the first three fields are kept as name and the two values per row.
            mattablaelipsoides(numreg, 1) = Trim([aS](1))
            mattablaelipsoides(numreg, 2) = Trim([aS](2))
            mattablaelipsoides(numreg, 3) = Trim([aS](3))
            ' Only slots 1 to 6 are cleared, and the next line's parse overwrites each slot it
            ' reaches.
            [aS](1) = "" : [aS](2) = "" : [aS](3) = "" : [aS](4) = "" : [aS](5) = "" : [aS](6) = ""

siguienteLinea:
        Loop
        FileClose(FileNumElipsoide)
        ' This count is the index of the first entry after the text-file rows, which the combo
        ' handler treats as the separator.
        totmattablaelipsoidesori = numreg

        Dim archito As String
        Dim NumreelipsoideTotal, numRegSizeOf, FileNumReelipsoide As Integer

        archito = Dir(oProyecto.direccionbase + "\Geoides\Elipsoide2.tab")
        If archito <> "" Then

            numRegSizeOf = Len(reg)
            FileNumReelipsoide = FreeFile()
            FileOpen(FileNumReelipsoide, oProyecto.direccionbase + "\Geoides\Elipsoide2.tab", OpenMode.Random, OpenAccess.ReadWrite, , numRegSizeOf)
            FileGet(FileNumReelipsoide, reg, 1)
            ' As with the other record file, record 1 holds the count, read from its ecgElipsoide
            ' field, and data starts at record 2.
            NumreelipsoideTotal = Val(reg.ecgElipsoide)

            For i = 2 To NumreelipsoideTotal
                FileGet(FileNumReelipsoide, reg, i)

                numreg = numreg + 1

                mattablaelipsoides(numreg, 1) = reg.ecgElipsoide
                mattablaelipsoides(numreg, 2) = reg.ecgA
                mattablaelipsoides(numreg, 3) = reg.ecgB

            Next i
            FileClose(FileNumReelipsoide)
        End If
        totmattablaelipsoides = numreg

    End Sub

    ''' <summary>
    ''' The Text property is passed ByRef, so Visual Basic copies the reformatted string back into
    ''' the box when the routine returns.
    ''' </summary>
    Private Sub textLonCentral_LostFocus(sender As System.Object, e As System.EventArgs) Handles textLonCentral.LostFocus

        rut_darformato_geodesica(textLonCentral.Text, "longitud")

    End Sub

    Private Sub textLadCentral_LostFocus(sender As System.Object, e As System.EventArgs) Handles textLadCentral.LostFocus

        rut_darformato_geodesica(textLadCentral.Text, "latitud")

    End Sub

    Private Sub textLonCentral1sp_LostFocus(sender As System.Object, e As System.EventArgs) Handles textLonCentral1sp.LostFocus

        rut_darformato_geodesica(textLonCentral1sp.Text, "longitud")

    End Sub

    Private Sub textLadCentral1sp_LostFocus(sender As System.Object, e As System.EventArgs) Handles textLadCentral1sp.LostFocus

        rut_darformato_geodesica(textLadCentral1sp.Text, "latitud")

    End Sub

    Private Sub textLonCentral2sp_LostFocus(sender As System.Object, e As System.EventArgs) Handles textLonCentral2sp.LostFocus

        rut_darformato_geodesica(textLonCentral2sp.Text, "longitud")

    End Sub

    Private Sub textLadCentral2sp_LostFocus(sender As System.Object, e As System.EventArgs) Handles textLadCentral2sp.LostFocus

        rut_darformato_geodesica(textLadCentral2sp.Text, "latitud")

    End Sub

    Private Sub textParalelo12sp_LostFocus(sender As System.Object, e As System.EventArgs) Handles textParalelo12sp.LostFocus

        rut_darformato_geodesica(textParalelo12sp.Text, "latitud")

    End Sub

    Private Sub textParalelo22sp_LostFocus(sender As System.Object, e As System.EventArgs) Handles textParalelo22sp.LostFocus

        rut_darformato_geodesica(textParalelo22sp.Text, "latitud")

    End Sub

    ''' <summary>
    ''' Splits free-form text into degree, minute and second tokens, clamps the degrees, and
    ''' rebuilds the text as a formatted string with º, ' and " marks, writing it back through
    ''' texto. For example, "3 15 7.5" as a latitude becomes 03º 15' 07.50000" (the decimal
    ''' separator follows the format culture).
    ''' </summary>
    Private Sub rut_darformato_geodesica(ByRef texto As String, ByVal tipo As String)

        Dim texto_deg, texto_min, texto_seg As String
        Dim i, ii, iii, pos_inic_deg, pos_fin_deg, pos_inic_min, pos_fin_min, pos_inic_seg, pos_fin_seg As Integer
        Dim p, q As String
        If Trim(texto) = "" Then Exit Sub
        rutpunto(texto)
        Dim NumCar As Integer = Len(texto)
        Dim posiciones_deg, posiciones_min, posiciones_seg As String
        posiciones_deg = ""
        texto_deg = "" : texto_min = "" : texto_seg = ""

        ' The degree token starts at the first non-space character; leading spaces are allowed.
        For i = 1 To NumCar
            p = Mid(texto, i, 1)
            If p <> " " Then
                pos_inic_deg = i
                pos_fin_deg = i
                Exit For
            End If
        Next i

        If pos_fin_deg = NumCar Then
            texto_deg = Mid(texto, pos_inic_deg, pos_fin_deg - pos_inic_deg + 1)
        Else
            ' The degree token ends before a space, at a º sign (kept), or at the end of the text,
            ' in which case minutes and seconds stay empty.
            For ii = pos_inic_deg To NumCar
                p = Mid(texto, ii, 1)
                If p = " " Then
                    pos_fin_deg = ii - 1
                    texto_deg = Mid(texto, pos_inic_deg, pos_fin_deg - pos_inic_deg + 1)
                    Exit For
                End If
                If p = "º" Then
                    pos_fin_deg = ii
                    texto_deg = Mid(texto, pos_inic_deg, pos_fin_deg - pos_inic_deg + 1)
                    Exit For
                End If
                If NumCar = ii Then
                    pos_fin_deg = ii
                    texto_deg = Mid(texto, pos_inic_deg, pos_fin_deg - pos_inic_deg + 1)
                    GoTo finGeodet
                End If
            Next ii

            '_______________________________________________
            'Segunda Parte de la Cadena (Minutos)

            pos_inic_min = pos_fin_deg + 1

            For iii = pos_inic_min To NumCar
                q = Mid(texto, iii, 1)
                If q <> " " Then
                    pos_inic_min = iii
                    pos_fin_min = iii
                    Exit For
                End If
            Next iii
            ' If only spaces follow the degrees, no start is found and pos_fin_min keeps 0, so
            ' minutes and seconds are left empty.
            If pos_fin_min = 0 Then GoTo finGeodet

            If pos_fin_min = NumCar Then
                texto_min = Mid(texto, pos_inic_min, pos_fin_min - pos_inic_min + 1)
            Else
                For ii = pos_inic_min To NumCar
                    q = Mid(texto, ii, 1)
                    If q = " " Then
                        pos_fin_min = ii - 1
                        texto_min = Mid(texto, pos_inic_min, pos_fin_min - pos_inic_min + 1)
                        Exit For
                    End If
                    ' An apostrophe closes the minute token and is kept; Val later reads only the
                    ' leading number, so "15'" gives 15.
                    If q = "'" Then
                        pos_fin_min = ii
                        texto_min = Mid(texto, pos_inic_min, pos_fin_min - pos_inic_min + 1)
                        Exit For
                    End If
                    If NumCar = ii Then
                        pos_fin_min = ii
                        texto_min = Mid(texto, pos_inic_min, pos_fin_min - pos_inic_min + 1)
                        GoTo finGeodet
                    End If
                Next ii

                '_______________________________________________
                'Tercera Parte de la Cadena (Segundos Decimales)

                pos_inic_seg = pos_fin_min + 1

                For iii = pos_inic_seg To NumCar
                    q = Mid(texto, iii, 1)
                    If q <> " " Then
                        pos_inic_seg = iii
                        pos_fin_seg = iii
                        Exit For
                    End If
                Next iii

                ' No end mark is checked for seconds; the token runs to the next space or to the
                ' end. Trailing spaces alone yield an empty token.
                If pos_fin_seg = NumCar Then
                    texto_seg = Mid(texto, pos_inic_seg, pos_fin_seg - pos_inic_seg + 1)
                Else
                    For ii = pos_inic_seg To NumCar
                        q = Mid(texto, ii, 1)
                        If q = " " Then
                            pos_fin_seg = ii - 1
                            texto_seg = Mid(texto, pos_inic_seg, pos_fin_seg - pos_inic_seg + 1)
                            Exit For
                        End If
                        If NumCar = ii Then
                            pos_fin_seg = ii
                            texto_seg = Mid(texto, pos_inic_seg, pos_fin_seg - pos_inic_seg + 1)
                            Exit For
                        End If
                    Next ii
                End If

            End If
        End If

finGeodet:
        ' Only the upper bound is clamped: longitudes above 360 become 360 and latitudes above 90
        ' become 90.
        If tipo = "longitud" And Val(texto_deg) > 360 Then texto_deg = "360"
        If tipo = "latitud" And Val(texto_deg) > 90 Then texto_deg = "90"

        ' Val reads the leading number and gives 0 for an empty token, so missing minutes or
        ' seconds show as 00' and 00.00000".
        texto_deg = Format(Val(texto_deg), "00")
        texto_min = Format(Val(texto_min), "00")
        texto_seg = Format(Val(texto_seg), "00.00000")

        ' The formatted numbers carry no such marks, so each check appends its symbol.
        If Mid(texto_deg, Len(texto_deg) - 1, 1) <> "º" Then texto_deg = texto_deg & "º"
        If Mid(texto_min, Len(texto_min) - 1, 1) <> "'" Then texto_min = texto_min & "'"
        If Asc(Mid(texto_seg, Len(texto_seg) - 1, 1)) <> 34 Then texto_seg = texto_seg & Chr(34)

        texto = texto_deg & " " & texto_min & " " & texto_seg
        rutpunto(texto)

    End Sub

    ''' <summary>
    ''' Enables or disables the zone and hemisphere combos with the check box. When both hold text,
    ''' it loads the matching UTM row before the view is refreshed in either case.
    ''' </summary>
    Private Sub checkUTM_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles checkUTM.CheckedChanged

        If checkUTM.Checked = True Then
            Huso1.Enabled = True
            Hemi1.Enabled = True
            Dim ssHuso, ssHemisfe As String

            ssHuso = Trim(Huso1.Text)
            ssHemisfe = Trim(Hemi1.Text)

            Dim posiciones1 As Integer

            If ssHuso <> "" And ssHemisfe <> "" Then

                ' posiciones1 stays 0 if no row matches, because the lookup writes it only on a
                ' match; enseñardatos_UTM then receives 0.
                rut_localizarValores_UTM(ssHuso, ssHemisfe, posiciones1)

                enseñardatos_UTM(posiciones1)

            End If

            rut_VisualizarDatos()

        Else

            Huso1.Enabled = False
            Hemi1.Enabled = False
            rut_VisualizarDatos()

        End If

    End Sub

    ''' <summary>
    ''' Acts only while the combo is enabled, which checkUTM_CheckedChanged sets from the check box,
    ''' and repeats the same lookup with the current pair of values.
    ''' </summary>
    Private Sub Huso1_SelectedValueChanged(sender As System.Object, e As System.EventArgs) Handles Huso1.SelectedValueChanged
        If Huso1.Enabled = True Then
            Dim ssHuso, ssHemisfe As String
            ssHuso = Trim(Huso1.Text)
            ssHemisfe = Trim(Hemi1.Text)
            Dim posiciones1 As Integer

            If ssHuso <> "" And ssHemisfe <> "" Then
                rut_localizarValores_UTM(ssHuso, ssHemisfe, posiciones1)
                enseñardatos_UTM(posiciones1)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same as Huso1_SelectedValueChanged, but triggered by the hemisphere combo.
    ''' </summary>
    Private Sub Hemi1_SelectedValueChanged(sender As System.Object, e As System.EventArgs) Handles Hemi1.SelectedValueChanged

        If Hemi1.Enabled = True Then
            Dim ssHuso, ssHemisfe As String
            ssHuso = Trim(Huso1.Text)
            ssHemisfe = Trim(Hemi1.Text)
            Dim posiciones1 As Integer

            If ssHuso <> "" And ssHemisfe <> "" Then
                rut_localizarValores_UTM(ssHuso, ssHemisfe, posiciones1)
                enseñardatos_UTM(posiciones1)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns in posicion the first mattabla row whose column 1 is "UTM" and whose column 5 equals
    ''' the zone plus the hemisphere word; zone "31" with "N" searches for "31 North".
    ''' </summary>
    Private Sub rut_localizarValores_UTM(ByVal ssHuso As String, ByVal ssHemisferio As String, ByRef posicion As Integer)

        Dim lee As Integer
        Dim ssHemisfe, ssHusoconHemi As String
        ssHemisfe = ""

        ' Any hemisphere other than N or S leaves the word empty, producing a key with a trailing
        ' space such as "31 ", which never equals a trimmed cell.
        If Trim(ssHemisferio) = "N" Then ssHemisfe = "North"
        If Trim(ssHemisferio) = "S" Then ssHemisfe = "South"
        ssHusoconHemi = Trim(ssHuso) + " " + ssHemisfe

        ' The scan depends on totmattabla from cargar_tabla, and it leaves posicion unchanged when
        ' nothing matches.
        For lee = 1 To totmattabla
            If Trim(mattabla(lee, 1)) = "UTM" AndAlso Trim(mattabla(lee, 5)) = ssHusoconHemi Then
                posicion = lee
                Exit Sub
            End If
        Next lee

    End Sub

End Class
