''' <summary>
''' Loads geodetic parameter tables and converts coordinates with them. cargar_tabla and
''' cargar_tabla_elipsoides fill mattabla and mattablaelipsoides from a pipe-separated text file
''' plus an optional fixed-length record file. The actualizar_ routines turn those rows into
''' country, projection and zone/datum choices, and numpaisori marks where the added countries
''' start. rut_halla_Metodo and rut_buscardatos_proyectada copy one row into module fields that
''' calcular_Proyectadas and calcular_ProyectadasLoc read, so they must run first. Those conversions
''' go from WGS84 geodetic to geocentric (with optional EGM geoid undulation), through a datum
''' shift, back to geodetic on the local ellipsoid, then to a Transverse Mercator or Lambert
''' projection.
''' </summary>
Module Modul_geodesia

    ''' <summary>
    ''' Fixed-length record of the optional Geodesica2.tab file. VBFixedString gives every field a
    ''' set width, so Len of an instance is the record length used to open the file in Random mode.
    ''' Its 38 fields map one to one, in order, onto columns 1 to 38 of mattabla. Record 1 is a
    ''' header whose cgPais holds, as text, the number of the last record to read.
    ''' </summary>
    Structure regisCalGeo
        <VBFixedString(41)> Dim cgPais As String
        <VBFixedString(25)> Dim cgLocalizacion As String
        ''' <summary>
        ''' Projection name; the lookups compare it exactly with 'Transversal Mercator', 'Lambert
        ''' (1SP)' and 'Lambert (2SP)'.
        ''' </summary>
        <VBFixedString(25)> Dim cgProyeccion As String
        <VBFixedString(30)> Dim cgElipsoide As String
        <VBFixedString(35)> Dim cgZona As String
        <VBFixedString(25)> Dim cgLatCentral As String
        ''' <summary>
        ''' Lands in column 7, which rut_buscardatos_proyectada reads as the hemisphere letter of
        ''' the central latitude: 'S' makes it negative.
        ''' </summary>
        <VBFixedString(25)> Dim cgHemisferio As String
        <VBFixedString(25)> Dim cgLonCentral As String
        ''' <summary>
        ''' Lands in column 9, read as the letter of the central longitude: 'O' or 'W' makes it
        ''' negative.
        ''' </summary>
        <VBFixedString(25)> Dim cgLongitud As String
        <VBFixedString(25)> Dim cgFalsoNorte As String
        <VBFixedString(25)> Dim cgFalsoEste As String
        <VBFixedString(25)> Dim cgFacEscala As String
        <VBFixedString(25)> Dim cgLatPositiva As String
        <VBFixedString(25)> Dim cgLonPositiva As String
        <VBFixedString(25)> Dim cgDirecAcimut As String
        <VBFixedString(25)> Dim cgParalelo1 As String
        <VBFixedString(25)> Dim cgParalelo2 As String
        ''' <summary>
        ''' Column 18; joined to the zone in column 5 as 'zone/datum', it is the key every datum
        ''' lookup compares.
        ''' </summary>
        <VBFixedString(35)> Dim cgDDatum As String
        ''' <summary>
        ''' Column 19, the datum-shift method name matched in FFtrans_Geocentricas_Geocentricas.
        ''' </summary>
        <VBFixedString(25)> Dim cgMetodo As String
        ''' <summary>
        ''' Columns 20 to 26: three translations, three rotations in arc seconds and a scale in
        ''' parts per million, used for the 'Glo_Loc' direction.
        ''' </summary>
        <VBFixedString(25)> Dim cgXdeWGS84 As String
        <VBFixedString(25)> Dim cgYdeWGS84 As String
        <VBFixedString(25)> Dim cgZdeWGS84 As String
        <VBFixedString(25)> Dim cgRotXdeWGS84 As String
        <VBFixedString(25)> Dim cgRotYdeWGS84 As String
        <VBFixedString(25)> Dim cgRotZdeWGS84 As String
        <VBFixedString(25)> Dim cgSdeWGS84 As String
        ''' <summary>
        ''' Columns 27 to 33: the same seven values for the other direction.
        ''' </summary>
        <VBFixedString(25)> Dim cgXaWGS84 As String
        <VBFixedString(25)> Dim cgYaWGS84 As String
        <VBFixedString(25)> Dim cgZaWGS84 As String
        <VBFixedString(25)> Dim cgRotXaWGS84 As String
        <VBFixedString(25)> Dim cgRotYaWGS84 As String
        <VBFixedString(25)> Dim cgRotZaWGS84 As String
        <VBFixedString(25)> Dim cgSaWGS84 As String
        <VBFixedString(25)> Dim cgGeoide1 As String
        <VBFixedString(25)> Dim cgGeoide2 As String
        <VBFixedString(25)> Dim cgGeoide3 As String
        <VBFixedString(2)> Dim cgUTM As String
        <VBFixedString(2)> Dim cgHUSO As String
    End Structure
    ''' <summary>
    ''' Fixed-length record of the optional Elipsoide2.tab: a name and the A and B values as text.
    ''' As with regisCalGeo, record 1 is a header whose name field holds the number of the last
    ''' record to read.
    ''' </summary>
    Structure regisElipsoide
        <VBFixedString(30)> Dim ecgElipsoide As String
        <VBFixedString(20)> Dim ecgA As String
        <VBFixedString(20)> Dim ecgB As String
    End Structure

    ''' <summary>
    ''' Country parameter table filled from row 1, with row 0 and column 0 left empty. Rows 1 to
    ''' totmattablaori come from geodesica.tab, the rest up to totmattabla from Geodesica2.tab. Main
    ''' columns: 1 country, 3 projection, 4 ellipsoid, 5 zone and 18 datum (joined as the
    ''' 'zone/datum' key), 6 to 9 central latitude and longitude text with their letters, 10 to 12
    ''' false northing, false easting and scale factor, 16 and 17 standard parallels, 19 method, 20
    ''' to 33 shift parameters.
    ''' </summary>
    Public mattabla(1600, 38) As String
    ''' <summary>
    ''' Ellipsoid table: column 1 name, columns 2 and 3 the A and B values; rows up to
    ''' totmattablaelipsoidesori come from elipsoide.tab, the rest from Elipsoide2.tab.
    ''' </summary>
    Public mattablaelipsoides(250, 3) As String
    ''' <summary>
    ''' Mode text shared with the editor form: set to 'creandopais' when adding a country and to an
    ''' empty string when editing; Editor_de_Proyeccion reads it back after the dialog to decide
    ''' which combo entry to reselect.
    ''' </summary>
    Public TipoUso As String
    ''' <summary>
    ''' True when the editor opens on a row from the base file, False for added rows or a new
    ''' country.
    ''' </summary>
    Public AplicaOrigen As Boolean
    ''' <summary>
    ''' Row of mattabla handed to the editor, and for added rows its record number in
    ''' Geodesica2.tab, both set just before the dialog opens.
    ''' </summary>
    Public posi, posi2 As Integer
    ''' <summary>
    ''' Number of the last record in Geodesica2.tab, taken from its header record.
    ''' </summary>
    Dim totmediocalgeo As Integer
    ''' <summary>
    ''' Row counts: totmattablaori ends the base rows and totmattabla ends all rows. Every lookup
    ''' loops up to one of them, not to the array bound.
    ''' </summary>
    Public totmattablaori, totmattabla As Integer
    Public totmattablaelipsoides, totmattablaelipsoidesori As Integer
    ''' <summary>
    ''' Combo index of the last base-file country as left by actualizar_Pais; the separator sits at
    ''' numpaisori + 1 and added countries follow. actualizar_Proyeccion, actualizar_Datum and
    ''' Editor_de_Proyeccion use it to choose between base and added rows, and
    ''' actualizar_ListaPaises reuses it as a running index, so actualizar_Pais must run again
    ''' before those.
    ''' </summary>
    Dim numpaisori As Integer
    ''' <summary>
    ''' When True, the next actualizar_Pais selects the last combo entry instead of the first and
    ''' clears the flag.
    ''' </summary>
    Dim nuevopais As Boolean
    ''' <summary>
    ''' One row per combo entry, from row 1: column 0 the name, 1 and 2 the first and last mattabla
    ''' rows of its block as text, 3 the projection used most in that block.
    ''' </summary>
    Dim tablaPais_Proyeccion(1000, 3) As String
    Public mat_listaPaises(300) As String
    ''' <summary>
    ''' actualizar_ListaProyecciones writes this module array directly, so at most five distinct
    ''' projections fit, at indices 0 to 4.
    ''' </summary>
    Public mat_listaProyecciones(4) As String
    Public mat_listaDatums(120) As String
    ''' <summary>
    ''' Orthometric height left by the last FFtrans_Geodesicas_Geocentricas call after its height
    ''' rules; the calcular_ routines copy it to Zproyec.
    ''' </summary>
    Dim Zortogeneral As Double
    ''' <summary>
    ''' Datum-shift method and its two seven-value sets, loaded by rut_halla_Metodo from columns 19
    ''' to 33 and passed to FFtrans_Geocentricas_Geocentricas; set 1 serves the 'Glo_Loc' direction,
    ''' set 2 the other.
    ''' </summary>
    Dim metodo As String
    Dim dX1, dY1, dZ1 As Double
    Dim rX1, rY1, rZ1, S1 As Double
    Dim dX2, dY2, dZ2 As Double
    Dim rX2, rY2, rZ2, S2 As Double
    ''' <summary>
    ''' UK shift grid, resized by rut_cargarMatUK. Column 0 is the node number searched by
    ''' rut_CalculosAdicionales_UK; columns 3, 4 and 5 are the east, north and height shifts it
    ''' interpolates.
    ''' </summary>
    Public mat_datosUK(20, 7) As Double
    Private CalOndulacionFets As Boolean = False
    ''' <summary>
    ''' Semi-axes read by every 'local' branch; they must hold the local ellipsoid before a
    ''' conversion runs.
    ''' </summary>
    Public facElipALocal, facElipBLocal As Double
    ''' <summary>
    ''' Semi-axes read by every 'global' branch; calcular_Proyectadas and calcular_ProyectadasLoc
    ''' set them to the WGS84 values on entry.
    ''' </summary>
    Public facElipAGlobal, facElipBGlobal As Double
    ''' <summary>
    ''' Hemisphere letter for the inverse UTM step of calcular_ProyectadasLoc: 'N' keeps the
    ''' northing, any other value removes the 10,000,000 m false northing.
    ''' </summary>
    Public Hemi11 As String
    Public NombrePais As String
    ''' <summary>
    ''' Trimmed text 'ninguno', 'EGM96' or 'EGM08'. Anything but 'ninguno' makes the global
    ''' geocentric conversion compute an undulation, and EGM96 or EGM08 pick the grid spacing and
    ''' file.
    ''' </summary>
    Public TipoGeoide As String
    ''' <summary>
    ''' Cell indices and the four undulations of the last geoid lookup; calcul_ondulacio reuses the
    ''' undulations while the cell stays the same.
    ''' </summary>
    Public LonPant, LonP1ant, LatPant, LatP1ant As Double
    Public NN11ant, NN21ant, NN12ant, NN22ant As Double
    ''' <summary>
    ''' 'W' and 'S' make calcular_Proyectadas and calcular_ProyectadasLoc negate each non-zero
    ''' degree, minute and second of the input.
    ''' </summary>
    Public OrientaEW, OrientaNS As String
    ''' <summary>
    ''' Zone of the central meridian and zone of the point. When one is 59 or 60 and the other 1 or
    ''' 2, the Transverse Mercator branch measures longitude across the 180º meridian. Huso1 is also
    ''' the zone used for inverse UTM.
    ''' </summary>
    Public usocen, Huso1 As Integer
    ''' <summary>
    ''' Text whose first letter, 'S' or 'O'/'W', flips the sign of the Transverse Mercator northing
    ''' or easting.
    ''' </summary>
    Public LatitudPositiva, LongitudPositiva As String
    ''' <summary>
    ''' Projection parameters read by calcular_Proyectadas and calcular_ProyectadasLoc; they must be
    ''' filled first, for instance by passing them to rut_buscardatos_proyectada. Angles are kept as
    ''' degree, minute and second parts that all carry the sign.
    ''' </summary>
    Public latcentragrad, latcentramin, latcentraseg As Double
    Public loncentragrad, loncentramin, loncentraseg As Double
    Public falsonorte, falsoeste, factorescala As Double
    Public paralelo1grad, paralelo1min, paralelo1seg As Double
    Public paralelo2grad, paralelo2min, paralelo2seg As Double
    ''' <summary>
    ''' Projection name choosing the FFtrans_Geodesicas_Proyectadas branch; any other text leaves
    ''' the projected outputs untouched.
    ''' </summary>
    Public tipoproyectadas As String
    ''' <summary>
    ''' Number of rows loaded into mat_datosUK, from row 1.
    ''' </summary>
    Public totlineasUK As Integer
    ''' <summary>
    ''' UK cell indices and the twelve corner shifts of the last complete lookup, reused while a
    ''' point stays in the same 1 km cell.
    ''' </summary>
    Public Xindexant, Yindexant As Double
    Public se0ant, sn0ant, sg0ant As Double
    Public se1ant, sn1ant, sg1ant As Double
    Public se2ant, sn2ant, sg2ant As Double
    Public se3ant, sn3ant, sg3ant As Double

    ''' <summary>
    ''' Fills mattabla from geodesica.tab, then appends the records of Geodesica2.tab if that file
    ''' exists, setting totmattablaori and totmattabla. It must run before any lookup or combo
    ''' routine. The array bound caps the combined rows at 1600.
    ''' </summary>
    Public Sub cargar_tabla()

        ' Random-mode record buffer; its Len gives the record size.
        Dim r1 As New regisCalGeo
        ' Field buffer: index 0 takes the first field of a line, indices 1 to 38 the fields that
        ' are copied to the table.
        Dim vp(38) As String
        Dim vcar As String
        Dim linea As String
        Dim tam1, cont1, cont2 As Integer
        Dim numregis As Integer
        Dim fichlect, fichlect2 As Integer
        Dim linia, tamr, auxnumreg As Integer
        Dim lectura2 As String

        fichlect = FreeFile()
        FileOpen(fichlect, oProyecto.direccionbase & "\Geoides\geodesica.tab", OpenMode.Input)

        linia = 0
        cont2 = 0
        numregis = 0

        ' Each non-blank line after the first becomes one row, numbered from 1 in file order.
        Do While Not EOF(fichlect)

            linea = LineInput(fichlect)
            linia = linia + 1
            If linia = 1 Then Continue Do
            If Trim(linea) = "" Then Continue Do

            tam1 = Len(linea)
            cont1 = 1
            ' cont2 starts at -1 so the first field of each line lands in vp(0), which is never
            ' copied: table columns 1 to 38 come from fields 2 to 39.
            cont2 = -1
            lectura2 = ""
' Outer scan: steps over separators and starts a new field at the first other character. The inner
' loop jumps back here when it meets the next '|', with cont1 still on it, so the scan resumes by
' skipping that separator.
finLeerLista:
            Do While True

                vcar = Mid(linea, cont1, 1)

                ' A line exactly eight characters long whose scanned character is a tab is dropped
                ' without adding a row.
                If tam1 = 8 And Asc(vcar) = 9 Then GoTo finLinea
                ' Separators are skipped without counting a field, so two '|' in a row do not make
                ' an empty column: the later fields shift one column left. A field made of spaces
                ' still counts.
                If vcar = "|" Then
                    cont1 = cont1 + 1
                    If cont1 > tam1 Then Exit Do
                    Continue Do
                End If
                cont2 = cont2 + 1

                ' Collects characters into the current field until the next '|' or the end of the
                ' line. Tabs become spaces, and vp is rewritten after every character, so the
                ' field is stored even when the line ends inside it.
                Do
                    vcar = Mid(linea, cont1, 1)
                    If Asc(vcar) = 9 Then vcar = " "
                    If vcar = "|" Then
                        lectura2 = ""
                        GoTo finLeerLista
                    End If
                    lectura2 = lectura2 + vcar
                    vp(cont2) = lectura2
                    cont1 = cont1 + 1
                    If cont1 > tam1 Then Exit Do
                Loop

                ' The line ended inside a field, so the row is complete.
                Exit Do

            Loop

            ' Columns 1 to 36 pass through rutpunto before being stored; columns 37 and 38 do not.
            For cont1 = 1 To 36
                rutpunto(vp(cont1))
            Next

            numregis = numregis + 1
            ' Values are trimmed; columns past the last field of a short line stay empty because
            ' vp is cleared after each row.
            For cont1 = 1 To 38
                mattabla(numregis, cont1) = Trim(vp(cont1))
            Next
            ' Clearing keeps a short line from inheriting the values of the line before it.
            For cont1 = 1 To 38
                vp(cont1) = ""
            Next

finLinea:
        Loop
        FileClose(fichlect)

        ' Base rows end here; added rows start at totmattablaori + 1.
        totmattablaori = numregis

        ' Dir returns an empty string when the file is missing, and then only the base rows are
        ' loaded.
        Dim existmatgeo As String = Dir(oProyecto.direccionbase & "\Geoides\Geodesica2.tab")
        If existmatgeo <> "" Then

            ' Len of a structure with fixed strings is its record size, which Random mode needs to
            ' locate record n.
            tamr = Len(r1)
            fichlect2 = FreeFile()
            ' Opened ReadWrite but only read here; record numbers are 1-based.
            FileOpen(fichlect2, oProyecto.direccionbase & "\Geoides\Geodesica2.tab", OpenMode.Random, OpenAccess.ReadWrite, , tamr)
            FileGet(fichlect2, r1, 1)
            ' Header record: its first field holds the last record number, so records 2 through
            ' that number are appended. A value below 2 appends nothing.
            totmediocalgeo = Val(r1.cgPais)
            For auxnumreg = 2 To totmediocalgeo
                FileGet(fichlect2, r1, auxnumreg)
                numregis = numregis + 1
                mattabla(numregis, 1) = Trim(r1.cgPais)
                mattabla(numregis, 2) = Trim(r1.cgLocalizacion)
                mattabla(numregis, 3) = Trim(r1.cgProyeccion)
                mattabla(numregis, 4) = Trim(r1.cgElipsoide)
                mattabla(numregis, 5) = Trim(r1.cgZona)
                mattabla(numregis, 6) = Trim(r1.cgLatCentral)
                mattabla(numregis, 7) = Trim(r1.cgHemisferio)
                mattabla(numregis, 8) = Trim(r1.cgLonCentral)
                mattabla(numregis, 9) = Trim(r1.cgLongitud)
                mattabla(numregis, 10) = Trim(r1.cgFalsoNorte)
                mattabla(numregis, 11) = Trim(r1.cgFalsoEste)
                mattabla(numregis, 12) = Trim(r1.cgFacEscala)
                mattabla(numregis, 13) = Trim(r1.cgLatPositiva)
                mattabla(numregis, 14) = Trim(r1.cgLonPositiva)
                mattabla(numregis, 15) = Trim(r1.cgDirecAcimut)
                mattabla(numregis, 16) = Trim(r1.cgParalelo1)
                mattabla(numregis, 17) = Trim(r1.cgParalelo2)
                mattabla(numregis, 18) = Trim(r1.cgDDatum)
                mattabla(numregis, 19) = Trim(r1.cgMetodo)
                mattabla(numregis, 20) = Trim(r1.cgXdeWGS84)
                mattabla(numregis, 21) = Trim(r1.cgYdeWGS84)
                mattabla(numregis, 22) = Trim(r1.cgZdeWGS84)
                mattabla(numregis, 23) = Trim(r1.cgRotXdeWGS84)
                mattabla(numregis, 24) = Trim(r1.cgRotYdeWGS84)
                mattabla(numregis, 25) = Trim(r1.cgRotZdeWGS84)
                mattabla(numregis, 26) = Trim(r1.cgSdeWGS84)
                mattabla(numregis, 27) = Trim(r1.cgXaWGS84)
                mattabla(numregis, 28) = Trim(r1.cgYaWGS84)
                mattabla(numregis, 29) = Trim(r1.cgZaWGS84)
                mattabla(numregis, 30) = Trim(r1.cgRotXaWGS84)
                mattabla(numregis, 31) = Trim(r1.cgRotYaWGS84)
                mattabla(numregis, 32) = Trim(r1.cgRotZaWGS84)
                mattabla(numregis, 33) = Trim(r1.cgSaWGS84)
                mattabla(numregis, 34) = Trim(r1.cgGeoide1)
                mattabla(numregis, 35) = Trim(r1.cgGeoide2)
                mattabla(numregis, 36) = Trim(r1.cgGeoide3)
                mattabla(numregis, 37) = Trim(r1.cgUTM)
                mattabla(numregis, 38) = Trim(r1.cgHUSO)
            Next
            FileClose(fichlect2)

        End If

        ' With no Geodesica2.tab this equals totmattablaori.
        totmattabla = numregis

    End Sub
    ''' <summary>
    ''' Fills mattablaelipsoides the same way from elipsoide.tab and the optional Elipsoide2.tab,
    ''' keeping three columns per row and setting both ellipsoid counts.
    ''' </summary>
    Public Sub cargar_tabla_elipsoides()

        Dim r1 As New regisElipsoide
        Dim vp(20) As String
        Dim vcar As String
        Dim linea As String
        Dim tam1, cont1, cont2 As Integer
        Dim numregis As Integer
        Dim fichlect, fichlect2 As Integer
        Dim linia, tamr, auxnumreg, totelipsoides As Integer
        Dim lectura2 As String

        fichlect = FreeFile()
        FileOpen(fichlect, oProyecto.direccionbase & "\Geoides\elipsoide.tab", OpenMode.Input)


        linia = 0
        cont2 = 0
        numregis = 0

        Do While Not EOF(fichlect)

            linea = LineInput(fichlect)
            linia = linia + 1
            If linia = 1 Then Continue Do
            If Trim(linea) = "" Then Continue Do

            tam1 = Len(linea)
            cont1 = 1
            ' Unlike cargar_tabla, counting starts at 0, so the first field lands in vp(1) and
            ' becomes the ellipsoid name.
            cont2 = 0
            lectura2 = ""
finLeerLista:
            Do While True

                vcar = Mid(linea, cont1, 1)
                ' Same rule as in cargar_tabla: an eight-character line whose scanned character is
                ' a tab adds no row.
                If tam1 = 8 And Asc(vcar) = 9 Then GoTo finLinea
                If vcar = "|" Then
                    cont1 = cont1 + 1
                    If cont1 > tam1 Then Exit Do
                    Continue Do
                End If
                cont2 = cont2 + 1
                Do
                    vcar = Mid(linea, cont1, 1)
                    If Asc(vcar) = 9 Then vcar = " "
                    If vcar = "|" Then
                        lectura2 = ""
                        GoTo finLeerLista
                    End If
                    lectura2 = lectura2 + vcar
                    vp(cont2) = lectura2
                    cont1 = cont1 + 1
                    If cont1 > tam1 Then Exit Do
                Loop
                Exit Do

            Loop

            ' Fields 1 to 10 pass through rutpunto; vp holds up to 20 fields.
            For cont1 = 1 To 10
                rutpunto(vp(cont1))
            Next

            numregis = numregis + 1

            mattablaelipsoides(numregis, 1) = Trim(vp(1))
            mattablaelipsoides(numregis, 2) = Trim(vp(2))
            mattablaelipsoides(numregis, 3) = Trim(vp(3))
            ' Only fields 1 to 6 are cleared between lines; fields 1 to 3 are the ones kept.
            vp(1) = ""
            vp(2) = ""
            vp(3) = ""
            vp(4) = ""
            vp(5) = ""
            vp(6) = ""

finLinea:
        Loop
        FileClose(fichlect)

        ' Base ellipsoids end here; records from Elipsoide2.tab follow.
        totmattablaelipsoidesori = numregis

        Dim existmatgeo As String = Dir(oProyecto.direccionbase & "\Geoides\Elipsoide2.tab")
        If existmatgeo <> "" Then

            tamr = Len(r1)
            fichlect2 = FreeFile()
            FileOpen(fichlect2, oProyecto.direccionbase & "\Geoides\Elipsoide2.tab", OpenMode.Random, OpenAccess.ReadWrite, , tamr)
            FileGet(fichlect2, r1, 1)
            ' Header record gives the last record number; records 2 through it are appended.
            totelipsoides = Val(r1.ecgElipsoide)
            For auxnumreg = 2 To totelipsoides
                FileGet(fichlect2, r1, auxnumreg)
                numregis = numregis + 1
                mattablaelipsoides(numregis, 1) = Trim(r1.ecgElipsoide)
                mattablaelipsoides(numregis, 2) = Trim(r1.ecgA)
                mattablaelipsoides(numregis, 3) = Trim(r1.ecgB)
            Next
            FileClose(fichlect2)

        End If

        totmattablaelipsoides = numregis

    End Sub
    ''' <summary>
    ''' Rebuilds the country combo: base countries once per run of equal names, then a dashed
    ''' separator if added rows exist, then each added country once. numpaisori ends as the index of
    ''' the last base country. Example: base rows Spain, Spain, France and one added Chile row give
    ''' items 0 Spain, 1 France, 2 separator, 3 Chile, with numpaisori 1.
    ''' </summary>
    Public Sub actualizar_Pais(ByRef ComboPais As ComboBox)
        Dim PaisSelec As String, NomPais As String
        Dim cont1, cont2 As Integer

        numpaisori = 0

        ComboPais.Items.Clear()
        ' The first base row seeds the list; an empty table still adds one empty entry.
        NomPais = Trim(mattabla(1, 1))
        ComboPais.Items.Add(NomPais)
        PaisSelec = NomPais
        ' Base countries are compared only with the previous row, so the file must keep each
        ' country's rows together; a name that comes back later is listed again.
        For cont1 = 2 To totmattablaori
            NomPais = Trim(mattabla(cont1, 1))
            If NomPais <> PaisSelec Then
                numpaisori = numpaisori + 1
                ComboPais.Items.Add(NomPais)
                PaisSelec = NomPais
            End If
        Next
        ' The separator lands at numpaisori + 1, which the range checks in other routines rely on.
        If totmattabla > totmattablaori Then ComboPais.Items.Add("-----------------------------------------------------------------")
        ' Each added country is checked against every earlier added row, so row order does not
        ' matter. Added names are not checked against base names, so a shared name appears in both
        ' parts.
        For cont1 = totmattablaori + 1 To totmattabla
            NomPais = Trim(mattabla(cont1, 1))
            For cont2 = totmattablaori + 1 To cont1 - 1
                If NomPais = Trim(mattabla(cont2, 1)) Then GoTo finloop1
            Next
            ComboPais.Items.Add(NomPais)
finloop1:
        Next

        ' Default is the first country; nuevopais requests the last entry once.
        If Not nuevopais Then
            ComboPais.SelectedIndex = 0
        Else
            nuevopais = False
            ComboPais.SelectedIndex = ComboPais.Items.Count - 1
        End If
    End Sub
    ''' <summary>
    ''' Array form of actualizar_Pais: writes the same sequence into the array passed, from index 0.
    ''' numpaisori serves as the running index and ends at the last index written, separator and
    ''' added countries included.
    ''' </summary>
    Public Sub actualizar_ListaPaises(ByRef mat_listaPaises As Array, ByRef totlistaPaises As Integer)
        Dim PaisSelec As String, NomPais As String
        Dim cont1, cont2 As Integer

        numpaisori = 0

        NomPais = Trim(mattabla(1, 1))
        mat_listaPaises(numpaisori) = NomPais
        PaisSelec = NomPais
        For cont1 = 2 To totmattablaori
            NomPais = Trim(mattabla(cont1, 1))
            If NomPais <> PaisSelec Then
                numpaisori = numpaisori + 1
                mat_listaPaises(numpaisori) = NomPais
                PaisSelec = NomPais
            End If
        Next
        ' The separator takes its own slot here.
        If totmattabla > totmattablaori Then
            numpaisori = numpaisori + 1
            mat_listaPaises(numpaisori) = "---------------------------"
        End If
        For cont1 = totmattablaori + 1 To totmattabla
            NomPais = Trim(mattabla(cont1, 1))
            For cont2 = totmattablaori + 1 To cont1 - 1
                If NomPais = Trim(mattabla(cont2, 1)) Then GoTo finloop1
            Next
            numpaisori = numpaisori + 1
            mat_listaPaises(numpaisori) = NomPais
finloop1:
        Next
    End Sub
    ''' <summary>
    ''' For each combo entry, finds its block of consecutive rows in mattabla and records which
    ''' projection appears most in it, for actualizar_Proyeccion_masusada. Entries are stored from
    ''' row 1 in combo order, the separator included.
    ''' </summary>
    Public Sub buscar_Pais_Proyeccion_mayoritaria(ByRef ComboPais As ComboBox)
        Dim Tproyeccion As String, PaisSelec As String
        Dim cont1, cont2 As Integer

        Dim Tlm, Tlt, Tlc As Integer
        Dim poslinea As Integer, numlin As Integer
        Dim poslinea1 As Integer

        ' Row n of tablaPais_Proyeccion matches combo index n - 1.
        numlin = 0
        For cont1 = 0 To ComboPais.Items.Count - 1
            PaisSelec = ComboPais.Items(cont1)
            numlin = numlin + 1
            tablaPais_Proyeccion(numlin, 0) = PaisSelec
        Next

        ' Block search: the first row with the name opens the block and the first later row with
        ' another name closes it; a block that runs to the last row closes at totmattabla. Only
        ' the first block of a name is found.
        For cont1 = 1 To numlin
            PaisSelec = tablaPais_Proyeccion(cont1, 0)
            Tlm = 0
            Tlt = 0
            Tlc = 0
            poslinea = 0
            poslinea1 = 0
            For cont2 = 1 To totmattabla
                If poslinea = 0 And mattabla(cont2, 1) = PaisSelec Then
                    poslinea = cont2
                ElseIf poslinea <> 0 And mattabla(cont2, 1) <> PaisSelec Then
                    poslinea1 = cont2 - 1
                    tablaPais_Proyeccion(cont1, 1) = Str(poslinea)
                    tablaPais_Proyeccion(cont1, 2) = Str(poslinea1)
                    Exit For
                ElseIf poslinea <> 0 And cont2 = totmattabla Then
                    poslinea1 = totmattabla
                    tablaPais_Proyeccion(cont1, 1) = Str(poslinea)
                    tablaPais_Proyeccion(cont1, 2) = Str(poslinea1)
                    Exit For
                End If
            Next
        Next

        ' Counts the three known projection names inside the block; Val turns the stored row
        ' numbers back into integers.
        For cont1 = 1 To numlin
            poslinea = Val(tablaPais_Proyeccion(cont1, 1))
            poslinea1 = Val(tablaPais_Proyeccion(cont1, 2))
            Tlm = 0
            Tlt = 0
            Tlc = 0
            For cont2 = poslinea To poslinea1
                Tproyeccion = Trim(mattabla(cont2, 3))
                If Tproyeccion = "Transversal Mercator" Then Tlm = Tlm + 1
                If Tproyeccion = "Lambert (1SP)" Then Tlt = Tlt + 1
                If Tproyeccion = "Lambert (2SP)" Then Tlc = Tlc + 1
            Next
            ' Ties go to Transverse Mercator, then to Lambert (1SP). Counts 2, 2, 1 give
            ' Transverse Mercator; 1, 3, 3 give Lambert (1SP); all zero gives Transverse Mercator.
            If Tlm >= Tlt And Tlm >= Tlc Then
                tablaPais_Proyeccion(cont1, 3) = "Transversal Mercator"
            ElseIf Tlt > Tlm And Tlt >= Tlc Then
                tablaPais_Proyeccion(cont1, 3) = "Lambert (1SP)"
            ElseIf Tlc > Tlm And Tlc >= Tlt Then
                tablaPais_Proyeccion(cont1, 3) = "Lambert (2SP)"
            End If
        Next

    End Sub
    ''' <summary>
    ''' Puts the majority projection of paisselec into the projection combo's text. Row cont1 of
    ''' tablaPais_Proyeccion matches combo index cont1 - 1, so buscar_Pais_Proyeccion_mayoritaria
    ''' must have run on the same combo contents. With no match the text stays; with several the
    ''' last one wins.
    ''' </summary>
    Public Sub actualizar_Proyeccion_masusada(ByVal paisselec As String)
        Dim cont1 As Integer

        For cont1 = 1 To Form_configGeodesia.ComboPais.Items.Count
            If paisselec = tablaPais_Proyeccion(cont1, 0) Then
                Form_configGeodesia.ComboProyec.Text = tablaPais_Proyeccion(cont1, 3)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Lists the distinct projections of the selected country in ComboProyec. It reads base rows
    ''' when the combo index is at or before numpaisori and added rows otherwise, so numpaisori must
    ''' come from actualizar_Pais. Selects the first projection and enables the edit button only
    ''' when fewer than three are listed.
    ''' </summary>
    Public Sub actualizar_Proyeccion(ByVal paisselec As String, ByRef ComboPais As ComboBox, ByRef ComboProyec As ComboBox)
        Dim cont1 As Integer, cont2 As Integer, Proyecsel As String
        Dim iniciolinea As Integer, finlinea As Integer
        Dim namepais As String

        ' The separator index falls in the added range, where no row carries the dashes as a name,
        ' so the list stays empty.
        If ComboPais.SelectedIndex <= numpaisori Then
            iniciolinea = 1 : finlinea = totmattablaori
        Else
            iniciolinea = totmattablaori + 1 : finlinea = totmattabla
        End If

        ComboProyec.Items.Clear()
        ' First pass puts the projection of the country's first row at the top, or adds nothing if
        ' that row has none.
        For cont1 = iniciolinea To finlinea
            namepais = Trim(mattabla(cont1, 1)) : Proyecsel = Trim(mattabla(cont1, 3))
            If namepais = paisselec Then
                If Trim(Proyecsel) = "" Then
                    Exit For
                Else
                    ComboProyec.Items.Add(Proyecsel)
                    Exit For
                End If
            End If
        Next
        ' Second pass appends each further non-empty projection once, in row order, comparing with
        ' every entry already listed.
        For cont1 = iniciolinea To finlinea
            namepais = Trim(mattabla(cont1, 1)) : Proyecsel = Trim(mattabla(cont1, 3))
            If namepais = paisselec Then
                For cont2 = 0 To ComboProyec.Items.Count - 1
                    If Proyecsel = ComboProyec.Items(cont2) Then GoTo finloop
                Next
                If Trim(Proyecsel) <> "" Then ComboProyec.Items.Add(Proyecsel)
            End If
finloop:
        Next

        ' An empty list leaves no selection.
        If ComboProyec.Items.Count <> 0 Then ComboProyec.SelectedIndex = 0
        ' Enabling also sets the 'llapis_OK-OEM' image resource; disabling leaves the image as it
        ' was.
        If ComboProyec.Items.Count < 3 Then
            Form_configGeodesia.EditProyec.Enabled = True
            Form_configGeodesia.EditProyec.BackgroundImage = CType(My.Resources.ResourceManager.GetObject("llapis_OK-OEM"), Image)
        Else
            Form_configGeodesia.EditProyec.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Array form of actualizar_Proyeccion over all rows, base and added, with no range check. Slot
    ''' 0 takes the first matching row's projection and each further distinct one goes to the next
    ''' slot. Slots past the last one written keep the values of earlier calls.
    ''' </summary>
    Public Sub actualizar_ListaProyecciones(ByRef mat_listaPaises As Array, ByVal paisselec As String, ByVal geo_pais As Integer)
        Dim cont1 As Integer, cont2 As Integer, Proyecsel As String
        Dim iniciolinea As Integer, finlinea As Integer
        Dim namepais As String, posi_Proyec As Integer

        posi_Proyec = 0

        iniciolinea = 1 : finlinea = totmattabla

        For cont1 = iniciolinea To finlinea
            namepais = Trim(mattabla(cont1, 1)) : Proyecsel = Trim(mattabla(cont1, 3))
            If namepais = paisselec Then
                If Trim(Proyecsel) = "" Then
                    Exit For
                Else
                    mat_listaProyecciones(0) = Proyecsel
                    Exit For
                End If
            End If
        Next
        For cont1 = iniciolinea To finlinea
            namepais = Trim(mattabla(cont1, 1)) : Proyecsel = Trim(mattabla(cont1, 3))
            If namepais = paisselec Then
                ' Compares with every slot filled so far, slot 0 included, so the first projection
                ' is not stored twice.
                For cont2 = 0 To posi_Proyec
                    If Proyecsel = mat_listaProyecciones(cont2) Then GoTo finloop
                Next
                If Trim(Proyecsel) <> "" Then
                    posi_Proyec = posi_Proyec + 1
                    mat_listaProyecciones(posi_Proyec) = Proyecsel
                End If
            End If
finloop:
        Next

    End Sub
    ''' <summary>
    ''' Lists the 'zone/datum' keys of rows matching country and projection, in the same
    ''' base-or-added range as actualizar_Proyeccion, first match first and without duplicates.
    ''' Example: zone '30N' with datum 'ETRS89' gives '30N/ETRS89'.
    ''' </summary>
    Public Sub actualizar_Datum(ByVal paisselec As String, ByVal proyecselec As String, ByRef ComboPais As ComboBox, ByRef ComboDatum As ComboBox)
        Dim proyecsel As String, PaisSel As String, DatumsProyecsels As String
        Dim cont1 As Integer, cont2 As Integer
        Dim iniciolinea As Integer, finlinea As Integer

        ' An empty country returns at once, before the combo is cleared, so its old items stay.
        If Trim(paisselec) = "" Then Exit Sub

        If ComboPais.SelectedIndex <= numpaisori Then
            iniciolinea = 1 : finlinea = totmattablaori
        Else
            iniciolinea = totmattablaori + 1 : finlinea = totmattabla
        End If
        ComboDatum.Items.Clear()

        ' First pass places the key of the first matching row at the top.
        For cont1 = iniciolinea To finlinea
            PaisSel = Trim(mattabla(cont1, 1)) : proyecsel = Trim(mattabla(cont1, 3))
            DatumsProyecsels = Trim(mattabla(cont1, 5)) & "/" & Trim(mattabla(cont1, 18))
            If PaisSel = paisselec And proyecsel = proyecselec Then
                ComboDatum.Items.Add(DatumsProyecsels)
                Exit For
            End If
        Next

        ' Second pass appends every other distinct key in row order.
        For cont1 = iniciolinea To finlinea
            PaisSel = Trim(mattabla(cont1, 1)) : proyecsel = Trim(mattabla(cont1, 3))
            DatumsProyecsels = Trim(mattabla(cont1, 5)) & "/" & Trim(mattabla(cont1, 18))
            If PaisSel = paisselec And proyecsel = proyecselec Then
                For cont2 = 0 To ComboDatum.Items.Count - 1
                    If DatumsProyecsels = ComboDatum.Items(cont2) Then GoTo finloop
                Next
                ComboDatum.Items.Add(DatumsProyecsels)
            End If
finloop:
        Next
        If ComboDatum.Items.Count <> 0 Then ComboDatum.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Array form of actualizar_Datum over all rows: index 0 takes the first matching key and each
    ''' new key the next index. posi_Datum restarts at 0 on every call, but earlier entries are not
    ''' cleared.
    ''' </summary>
    Public Sub actualizar_ListaDatums(ByRef mat_listaDatums As Array, ByVal paisselec As String, ByVal proyecselec As String, ByVal geo_pais As Integer)
        Dim proyecsel As String, PaisSel As String, DatumsProyecsels As String
        Dim cont1 As Integer, cont2 As Integer
        Dim posi_Datum As Integer

        posi_Datum = 0
        If Trim(paisselec) = "" Then Exit Sub

        For cont1 = 1 To totmattabla
            PaisSel = Trim(mattabla(cont1, 1)) : proyecsel = Trim(mattabla(cont1, 3))
            DatumsProyecsels = Trim(mattabla(cont1, 5)) & "/" & Trim(mattabla(cont1, 18))
            If PaisSel = paisselec And proyecsel = proyecselec Then
                ' Slot 0 is written only when some row matches.
                mat_listaDatums(0) = DatumsProyecsels
                Exit For
            End If
        Next

        For cont1 = 1 To totmattabla
            PaisSel = Trim(mattabla(cont1, 1)) : proyecsel = Trim(mattabla(cont1, 3))
            DatumsProyecsels = Trim(mattabla(cont1, 5)) & "/" & Trim(mattabla(cont1, 18))
            If PaisSel = paisselec And proyecsel = proyecselec Then
                For cont2 = 0 To posi_Datum
                    If DatumsProyecsels = mat_listaDatums(cont2) Then GoTo finloop
                Next
                posi_Datum = posi_Datum + 1
                mat_listaDatums(posi_Datum) = DatumsProyecsels
            End If
finloop:
        Next
    End Sub
    ''' <summary>
    ''' The item order must follow oProyecto.geo_Geoide, whose value is used directly as the
    ''' selected index (0 'ninguno', 1 EGM96, 2 EGM08); the item texts are the values TipoGeoide is
    ''' compared with elsewhere.
    ''' </summary>
    Public Sub actualizar_Geoide(ByRef ComboGeoide As ComboBox)
        ComboGeoide.Items.Clear()

        ComboGeoide.Items.Add("ninguno")
        ComboGeoide.Items.Add("EGM96")
        ComboGeoide.Items.Add("EGM08")
        ComboGeoide.SelectedIndex = oProyecto.geo_Geoide

    End Sub
    ''' <summary>
    ''' Writes the ellipsoid name in column 4 of the first row matching country, projection and
    ''' 'zone/datum' key; ElipsoPais is unchanged when nothing matches.
    ''' </summary>
    Public Sub actualizar_valor_elipsoide(ByVal paisselec As String, ByVal proyecselec As String, ByVal datumselec As String, ByRef ElipsoPais As String)
        Dim proyecsel As String, PaisSel As String, DatumsProyecsels As String
        Dim cont1 As Integer

        For cont1 = 1 To totmattabla
            PaisSel = Trim(mattabla(cont1, 1)) : proyecsel = Trim(mattabla(cont1, 3))
            DatumsProyecsels = Trim(mattabla(cont1, 5)) & "/" & Trim(mattabla(cont1, 18))
            If PaisSel = paisselec And proyecsel = proyecselec And DatumsProyecsels = datumselec Then
                ElipsoPais = Trim(mattabla(cont1, 4))
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Asks for a new country name, rejects one already used by an added row (trimmed,
    ''' case-insensitive), then opens FormEditCalGeo in creation mode and rebuilds the combo,
    ''' selecting its last entry. Base-file names are not checked, so a base country can also be
    ''' added.
    ''' </summary>
    Public Sub Creacion_de_Pais()
        Dim cont1 As Integer

        Dim ofs1 As New FormSelec_1
        Dim ofseditcalgeo As New FormEditCalGeo
        ofs1.cabeceraForm = "Incorporación."
        ofs1.rotuloForm = "Nombre de la Región/Pais a incorporar:"
        ofs1.txtpasswordForm = False
        ofs1.ShowDialog()
        ' An empty answer ends the routine with nothing changed.
        If ofs1.txtrespuestaForm = "" Then Exit Sub

        NombrePais = ofs1.txtrespuestaForm
        For cont1 = totmattablaori + 1 To totmattabla
            If Trim(UCase(mattabla(cont1, 1))) = Trim(UCase(NombrePais)) Then
                MsgBox("Esta Región/Pais ya existe.", MsgBoxStyle.Exclamation, "Atención")
                Exit Sub
            End If
        Next
        ' Modes read by the editor form: new country, not a base-file row.
        TipoUso = "creandopais"

        AplicaOrigen = False
        ' ShowDialog blocks until the editor closes, so the combo is rebuilt from whatever the
        ' table then holds.
        ofseditcalgeo.ShowDialog()

        actualizar_Pais(Form_configGeodesia.ComboPais)
        Form_configGeodesia.ComboPais.SelectedIndex = Form_configGeodesia.ComboPais.Items.Count - 1

    End Sub
    ''' <summary>
    ''' Opens FormEditCalGeo on the row matching the current country, projection and 'zone/datum'
    ''' selections. For a base country it takes the first match over all rows in base mode; for an
    ''' added country it searches added rows only, normalizing the datum texts first, opens in edit
    ''' mode and afterwards rebuilds the combo. With no match, or with the separator selected,
    ''' nothing opens.
    ''' </summary>
    Public Sub Editor_de_Proyeccion()
        Dim Tpais As String, Tproyeccion As String
        Dim cont1 As Integer, Tdatum As String
        Dim longnombreproyeccion As Integer, longproyeccionseleccionada As Integer
        Dim nombreproyeccion As String, proyeccionseleccionada As String
        Dim paisselected As Integer

        ' Kept so the same country can be reselected after the combo is rebuilt.
        paisselected = Form_configGeodesia.ComboPais.SelectedIndex

        ' Base country: all rows are searched, added ones included, and the first full match is
        ' used.
        If Form_configGeodesia.ComboPais.SelectedIndex <= numpaisori Then
            For cont1 = 1 To totmattabla
                Tpais = Trim(mattabla(cont1, 1)) : Tproyeccion = Trim(mattabla(cont1, 3)) : Tdatum = Trim(mattabla(cont1, 5)) & "/" & Trim(mattabla(cont1, 18))
                If Trim(Tpais) = Trim(Form_configGeodesia.ComboPais.Text) And
                    Trim(Tproyeccion) = Trim(Form_configGeodesia.ComboProyec.Text) And
                    Trim(Tdatum) = Trim(Form_configGeodesia.ComboDatum.Text) Then
                    posi = cont1
                    AplicaOrigen = True
                    TipoUso = ""
                    FormEditCalGeo.ShowDialog()
                    Exit Sub
                End If
            Next
        End If

        ' Covers the separator and base countries that had no matching row.
        If Form_configGeodesia.ComboPais.SelectedIndex <= numpaisori + 1 Then
            Exit Sub
        End If

        ' Only added rows are searched from here on.
        For cont1 = totmattablaori + 1 To totmattabla
            Tpais = Trim(mattabla(cont1, 1)) : Tproyeccion = Trim(mattabla(cont1, 3)) : Tdatum = Trim(mattabla(cont1, 5)) & "/" & Trim(mattabla(cont1, 18))
            nombreproyeccion = Trim(Tdatum)
            rutquitaTAB(nombreproyeccion)
            proyeccionseleccionada = Trim(Form_configGeodesia.ComboDatum.Text)
            rutquitaTAB(proyeccionseleccionada)
            ' Country and projection must match exactly; the datum texts pass through
            ' limpiar_cadena and rutquitaTAB on both sides before being compared.
            If Trim(Tpais) = Trim(Form_configGeodesia.ComboPais.Text) _
                AndAlso Trim(Tproyeccion) = Trim(Form_configGeodesia.ComboProyec.Text) Then
                limpiar_cadena(nombreproyeccion)
                longnombreproyeccion = Len(nombreproyeccion)
                limpiar_cadena(proyeccionseleccionada)
                longproyeccionseleccionada = Len(proyeccionseleccionada)
                rutquitaTAB(nombreproyeccion)
                longnombreproyeccion = Len(nombreproyeccion)
                rutquitaTAB(proyeccionseleccionada)
                longproyeccionseleccionada = Len(proyeccionseleccionada)
                If Trim(nombreproyeccion) = Trim(proyeccionseleccionada) Then
                    ' posi2 is the record number in Geodesica2.tab, where record 1 is the header:
                    ' the first added row, totmattablaori + 1, gives posi2 = 2.
                    NombrePais = Trim(Tpais) : posi = cont1 : posi2 = cont1 - totmattablaori + 1
                    AplicaOrigen = False
                    TipoUso = ""
                    FormEditCalGeo.ShowDialog()
                    actualizar_Pais(Form_configGeodesia.ComboPais)
                    ' TipoUso as left by the editor decides the reselection: an empty string or
                    ' 'creandopais_modifi' restore the earlier index, any other value selects the
                    ' last entry.
                    If TipoUso = "" Or TipoUso = "creandopais_modifi" Then
                        Form_configGeodesia.ComboPais.SelectedIndex = paisselected
                    Else
                        Form_configGeodesia.ComboPais.SelectedIndex = Form_configGeodesia.ComboPais.Items.Count - 1
                    End If

                    Exit Sub
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Loads the method and both parameter sets of the row matching country, projection and
    ''' 'zone/datum' into the module fields used by FFtrans_Geocentricas_Geocentricas. The loop does
    ''' not stop at a match, so the last matching row wins; with none, the fields keep their earlier
    ''' values. Val turns text it cannot read into 0.
    ''' </summary>
    Public Sub rut_halla_Metodo(ByVal paisselec As String, ByVal proyecselec As String, ByVal datumselec As String)
        Dim tproyeccion As String, tpais As String, Tdatums_Proyecsion As String
        Dim cont1 As Integer

        For cont1 = 1 To totmattabla
            tpais = Trim(mattabla(cont1, 1)) : tproyeccion = Trim(mattabla(cont1, 3))
            Tdatums_Proyecsion = Trim(mattabla(cont1, 5)) & "/" & Trim(mattabla(cont1, 18))
            If tpais = paisselec And tproyeccion = proyecselec And Tdatums_Proyecsion = datumselec Then
                metodo = Trim(mattabla(cont1, 19))

                dX1 = Val(Trim(mattabla(cont1, 20)))
                dY1 = Val(Trim(mattabla(cont1, 21)))
                dZ1 = Val(Trim(mattabla(cont1, 22)))
                rX1 = Val(Trim(mattabla(cont1, 23)))
                rY1 = Val(Trim(mattabla(cont1, 24)))
                rZ1 = Val(Trim(mattabla(cont1, 25)))
                S1 = Val(Trim(mattabla(cont1, 26)))

                dX2 = Val(Trim(mattabla(cont1, 27)))
                dY2 = Val(Trim(mattabla(cont1, 28)))
                dZ2 = Val(Trim(mattabla(cont1, 29)))
                rX2 = Val(Trim(mattabla(cont1, 30)))
                rY2 = Val(Trim(mattabla(cont1, 31)))
                rZ2 = Val(Trim(mattabla(cont1, 32)))
                S2 = Val(Trim(mattabla(cont1, 33)))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns the central longitude of the first matching row as signed decimal degrees. Column 8
    ''' holds the value, either plain decimal or with º and ' marks, and column 9 the letter; 'O' or
    ''' 'W' makes it negative. Example: 3º 30' with W gives -3.5. With no match LonCen is left
    ''' unchanged.
    ''' </summary>
    Public Sub busca_LongitudCentral(ByVal paisselec As String, ByVal proyecselec As String, ByVal datumselec As String, ByRef LonCen As Double)
        Dim tpais As String, tproyeccion As String, Tdatums_Proyecsion As String
        Dim Etexto As String, Emodo As String
        Dim chp1, chp2, chs1 As Integer
        Dim cont1 As Integer
        Dim grado, minuto, segundo As Double

        For cont1 = 1 To totmattabla
            tpais = Trim(mattabla(cont1, 1)) : tproyeccion = Trim(mattabla(cont1, 3))
            Tdatums_Proyecsion = Trim(mattabla(cont1, 5)) & "/" & Trim(mattabla(cont1, 18))
            If tpais = paisselec And tproyeccion = proyecselec And Tdatums_Proyecsion = datumselec Then
                Etexto = Trim(mattabla(cont1, 8))
                Emodo = Trim(mattabla(cont1, 9))
                chp1 = InStr(1, Etexto, "º", CompareMethod.Text)
                chp2 = InStr(1, Etexto, "'", CompareMethod.Text)
                chs1 = InStr(1, Etexto, "''", CompareMethod.Text)
                ' No degree, minute or second mark: the text is read as decimal degrees.
                If chp1 = 0 And chp2 = 0 And chs1 = 0 Then
                    LonCen = Val(Etexto)
                Else
                    rut_descomponer_grados(Etexto, grado, minuto, segundo)
                    LonCen = ((segundo / 60 + minuto) / 60 + grado)
                End If
                ' Returns right after the sign change; E or no letter keeps the value positive.
                If Emodo = "O" Or Emodo = "W" Then
                    LonCen = -LonCen : Exit Sub
                End If
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Copies the projection parameters of the first row matching country and 'zone/datum' key into
    ''' the ByRef outputs. The projection name is not compared but returned in tipoproyectadas.
    ''' Central latitude and longitude come as text with a letter in the next column, and each
    ''' non-zero part is negated for 'S' or 'O'/'W', so they recombine as (s/60 + m)/60 + g.
    ''' Example: 40º 30' with S gives -40 and -30, that is -40.5.
    ''' </summary>
    Public Sub rut_buscardatos_proyectada(ByVal PaisSelec As String, ByVal DatumSelec As String, ByRef tipoproyectadas As String,
                                          ByRef latcentragrad As Double, ByRef latcentramin As Double, ByRef latcentraseg As Double,
                                          ByRef loncentragrad As Double, ByRef loncentramin As Double, ByRef loncentraseg As Double,
                                          ByRef falsonorte As Double, ByRef falsoeste As Double, ByRef factorescala As Double,
                                          ByRef paralelo1grad As Double, ByRef paralelo1min As Double, ByRef paralelo1seg As Double,
                                          ByRef paralelo2grad As Double, ByRef paralelo2min As Double, ByRef paralelo2seg As Double)
        Dim Tdatums_Proyecsion As String = ""
        Dim grado, minuto, segundo As Double
        Dim cont1 As Integer
        Dim Lcentragrad As String, Lcentramin As String
        Dim Oporlagrad As String, Oporlamin As String
        Dim Tparacentra1 As String, Tparacentra2 As String

        For cont1 = 1 To totmattabla
            Tdatums_Proyecsion = Trim(mattabla(cont1, 5)) & "/" & Trim(mattabla(cont1, 18))
            ' The first matching row is used; the loop ends after it.
            If Trim(mattabla(cont1, 1)) = PaisSelec And Tdatums_Proyecsion = DatumSelec Then
                tipoproyectadas = Trim(mattabla(cont1, 3))
                Lcentragrad = Trim(mattabla(cont1, 6))
                Lcentramin = Trim(mattabla(cont1, 7))
                Oporlagrad = Trim(mattabla(cont1, 8))
                Oporlamin = Trim(mattabla(cont1, 9))
                ' Val reads the leading number of each text, 0 if there is none; the trimmed text
                ' is converted back to Double on assignment.
                falsonorte = Trim(Val(mattabla(cont1, 10)))
                falsoeste = Trim(Val(mattabla(cont1, 11)))
                factorescala = Trim(Val(mattabla(cont1, 12)))
                Tparacentra1 = Trim(mattabla(cont1, 16))
                Tparacentra2 = Trim(mattabla(cont1, 17))
                ' Column 7 is the hemisphere letter of the central latitude.
                rut_descomponer_grados(Lcentragrad, grado, minuto, segundo)
                If Lcentramin = "S" And grado <> 0 Then
                    latcentragrad = -grado
                Else
                    latcentragrad = grado
                End If
                If Lcentramin = "S" And minuto <> 0 Then
                    latcentramin = -minuto
                Else
                    latcentramin = minuto
                End If
                If Lcentramin = "S" And segundo <> 0 Then
                    latcentraseg = -segundo
                Else
                    latcentraseg = segundo
                End If
                ' Column 9 is the east/west letter of the central longitude.
                rut_descomponer_grados(Oporlagrad, grado, minuto, segundo)
                If (Oporlamin = "O" Or Oporlamin = "W") And grado <> 0 Then
                    loncentragrad = -grado
                Else
                    loncentragrad = grado
                End If
                If (Oporlamin = "O" Or Oporlamin = "W") And minuto <> 0 Then
                    loncentramin = -minuto
                Else
                    loncentramin = minuto
                End If
                If (Oporlamin = "O" Or Oporlamin = "W") And segundo <> 0 Then
                    loncentraseg = -segundo
                Else
                    loncentraseg = segundo
                End If
                ' A parallel carries its own trailing letter. rut_descomponer_grados gets a copy,
                ' so its removal of the letter leaves Tparacentra1 intact for the 'S' test. An
                ' empty parallel leaves its three outputs as they were.
                If Trim(Tparacentra1) <> "" Then
                    rut_descomponer_grados(Tparacentra1, grado, minuto, segundo)
                    If Mid(Tparacentra1, Len(Tparacentra1), 1) = "S" Then
                        paralelo1grad = -grado
                        paralelo1min = -minuto
                        paralelo1seg = -segundo
                    Else
                        paralelo1grad = grado
                        paralelo1min = minuto
                        paralelo1seg = segundo
                    End If
                End If
                ' An empty second parallel ends the search with those outputs unchanged.
                If Trim(Tparacentra2) = "" Then Exit For
                rut_descomponer_grados(Tparacentra2, grado, minuto, segundo)
                If Mid(Tparacentra2, Len(Tparacentra2), 1) = "S" Then
                    paralelo2grad = -grado
                    paralelo2min = -minuto
                    paralelo2seg = -segundo
                Else
                    paralelo2grad = grado
                    paralelo2min = minuto
                    paralelo2seg = segundo
                End If
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Splits angle text into degrees, minutes and seconds. Degrees end at º, minutes at the first
    ''' ', seconds at '' or a double quote. Example: 40º 30' 15'' gives 40, 30 and 15. Accepted
    ''' shapes are all three marks, º with ', º alone, or no mark at all (whole text as degrees);
    ''' any other mix, such as seconds with no degree mark, leaves all three at zero.
    ''' </summary>
    Private Sub rut_descomponer_grados(palabra As String, ByRef grados As Double, ByRef minutos As Double, ByRef segundos As Double)
        Dim chp1, chp2, chs1, chs2 As Integer
        Dim grado1 As String = "", minuto1 As String = "", segundo1 As String = ""

        ' The text arrives by value, so trimming and cutting it here does not affect the caller.
        palabra = Trim(palabra)
        If palabra = "" Then grados = 0 : minutos = 0 : segundos = 0 : Exit Sub
        ' A trailing N, S, E, O or W is dropped; the caller applies the sign.
        If Mid(palabra, Len(palabra), 1) = "N" Or Mid(palabra, Len(palabra), 1) = "S" Or
            Mid(palabra, Len(palabra), 1) = "E" Or Mid(palabra, Len(palabra), 1) = "O" Or
            Mid(palabra, Len(palabra), 1) = "W" Then
            palabra = Trim(Mid(palabra, 1, Len(palabra) - 1))
        End If
        chp1 = InStr(1, palabra, "º", CompareMethod.Text)
        chp2 = InStr(1, palabra, "'", CompareMethod.Text)
        chs1 = InStr(1, palabra, "''", CompareMethod.Text)
        If chs1 = 0 Then chs1 = InStr(1, palabra, """", CompareMethod.Text)
        chs2 = InStr(1, palabra, ".", CompareMethod.Text)

        ' Positions are 1-based, so each Mid takes the characters strictly between two marks.
        If chp1 <> 0 And chp2 <> 0 And chs1 <> 0 Then
            grado1 = Trim(Mid(palabra, 1, chp1 - 1))
            minuto1 = Trim(Mid(palabra, chp1 + 1, chp2 - 1 - chp1))
            segundo1 = Trim(Mid(palabra, chp2 + 1, chs1 - 1 - chp2))
        End If
        If chp1 <> 0 And chp2 <> 0 And chs1 = 0 Then
            grado1 = Mid(palabra, 1, chp1 - 1)
            minuto1 = Mid(palabra, chp1 + 1, chp2 - 1 - chp1)
        End If
        If chp1 <> 0 And chp2 = 0 And chs1 = 0 Then
            grado1 = Mid(palabra, 1, chp1 - 1)
        End If
        ' No marks: the whole text is taken as degrees, which also covers decimal degrees.
        If chp1 = 0 And chp2 = 0 And chs1 = 0 Then
            grado1 = palabra
        End If
        ' Val skips blanks and reads a leading minus sign; text it cannot read gives 0.
        grados = Val(grado1)
        minutos = Val(minuto1)
        segundos = Val(segundo1)

    End Sub
    ''' <summary>
    ''' Converts one point given as WGS84 text to the selected local projection. Longitude text is
    ''' DDDMM.mmm and latitude DDMM.mmm: fixed positions give degrees and whole minutes, and the
    ''' rest is a fraction of a minute turned into seconds. Example: '00330.5' gives 3º 30' 30'' and
    ''' '4025.25' gives 40º 25' 15''. Outputs are X, Y, the height on the local ellipsoid in
    ''' Hproyec, the orthometric height in Zproyec and the undulation in NN.
    ''' </summary>
    Public Sub calcular_Proyectadas(ByVal longitud_strng As String, ByVal latitud_strng As String, ByVal Helip As Double, ByVal Zorto As Double,
                                    ByRef Xproyec As Double, ByRef Yproyec As Double, ByRef Hproyec As Double, ByRef Zproyec As Double, ByRef NN As Double)

        ' 'Global' is WGS84; its semi-axes are set on every call.
        facElipAGlobal = 6378137 : facElipBGlobal = 6356752.314245
        longitud_strng = Trim(longitud_strng)

        Dim lon_grado As Double, lon_minuto As Double, lon_segundo As Double
        Dim lat_grado As Double, lat_minuto As Double, lat_segundo As Double
        Dim lon_minutos As Double, lat_minutos As Double

        ' The fixed positions assume no sign in the text: three digits of degrees for longitude,
        ' two for latitude.
        lon_grado = Val(Mid(longitud_strng, 1, 3))
        lon_minuto = Val(Mid(longitud_strng, 4, 2))
        ' lon_minutos receives the fraction of a minute times 60, that is seconds, and is passed
        ' in the seconds position.
        lon_segundo = Val(Mid(longitud_strng, 6, 16)) : lon_minutos = lon_segundo * 60
        latitud_strng = Trim(latitud_strng)
        lat_grado = Val(Mid(latitud_strng, 1, 2))
        lat_minuto = Val(Mid(latitud_strng, 3, 2))
        lat_segundo = Val(Mid(latitud_strng, 5, 16)) : lat_minutos = lat_segundo * 60

        ' Each non-zero part is negated, keeping the all-parts-signed form that (s/60 + m)/60 + g
        ' expects.
        If OrientaEW = "W" Then
            If lon_grado <> 0 Then lon_grado = -lon_grado
            If lon_minuto <> 0 Then lon_minuto = -lon_minuto
            If lon_minutos <> 0 Then lon_minutos = -lon_minutos
        End If
        If OrientaNS = "S" Then
            If lat_grado <> 0 Then lat_grado = -lat_grado
            If lat_minuto <> 0 Then lat_minuto = -lat_minuto
            If lat_minutos <> 0 Then lat_minutos = -lat_minutos
        End If

        Dim Elipocota As Double
        Dim varxgrad As Double, varygrad As Double, varzgrad As Double
        Dim varxsalida As Double, varysalida As Double, varzsalida As Double
        Dim K As Double
        Dim WWgrados As Double, WWminutos As Double, WWsegundos As Double

        ' Four steps: WGS84 geodetic to geocentric, which also sets NN and Zortogeneral; shift to
        ' the local datum; back to geodetic on the local ellipsoid, overwriting the angle parts
        ' and giving the local ellipsoidal height; then projection.
        FFtrans_Geodesicas_Geocentricas("global", lon_grado, lon_minuto, lon_minutos, lat_grado, lat_minuto, lat_minutos, Helip, Zorto, varxgrad, varygrad, varzgrad, NN)
        FFtrans_Geocentricas_Geocentricas("Glo_Loc", varxgrad, varygrad, varzgrad, metodo, dX1, dY1, dZ1, rX1, rY1, rZ1, S1, dX2, dY2, dZ2, rX2, rY2, rZ2, S2, varxsalida, varysalida, varzsalida)
        FFtrans_Geocentricas_Geodesicas("local", varxsalida, varysalida, varzsalida, lon_grado, lon_minuto, lon_minutos, lat_grado, lat_minuto, lat_minutos, Elipocota)
        FFtrans_Geodesicas_Proyectadas("local", lon_grado, lon_minuto, lon_minutos, lat_grado, lat_minuto, lat_minutos, Elipocota,
                                       tipoproyectadas,
                                       latcentragrad, latcentramin, latcentraseg, loncentragrad, loncentramin, loncentraseg,
                                       falsonorte, falsoeste, factorescala,
                                       paralelo1grad, paralelo1min, paralelo1seg, paralelo2grad, paralelo2min, paralelo2seg,
                                       Xproyec, Yproyec, Hproyec, K, WWgrados, WWminutos, WWsegundos)
        ' Zortogeneral was set by the height rules of the first step.
        Zproyec = Zortogeneral

    End Sub
    ''' <summary>
    ''' Inverse UTM: turns easting and northing in zone Huso11 back into latitude and longitude on
    ''' the chosen ellipsoid. The footpoint latitude comes from inverting the meridian arc by
    ''' repeated correction; series in the easting distance then give the longitude offset and the
    ''' latitude correction. The scale factor passed is replaced by 0.9996 and the other projection
    ''' parameters are not read. Heights pass through.
    ''' </summary>
    Private Sub FFtrans_ProyectadasUTM_Geodesicas(ByVal ambito As String, ByVal Xentra As Double, ByVal Yentra As Double, ByVal Zentra As Double, ByVal ZZentra As Double,
                                                  ByVal Huso11 As Integer, ByVal Hemi11 As String,
                                                  ByVal latcentragrad As Double, ByVal latcentramin As Double, ByVal latcentraseg As Double,
                                                  ByVal loncentragrad As Double, ByVal loncentramin As Double, ByVal loncentraseg As Double,
                                                  ByVal falsonorte As Double, ByVal falsoeste As Double, ByVal factorescala As Double,
                                                  ByVal paralelo1grad As Double, ByVal paralelo1min As Double, ByVal paralelo1seg As Double,
                                                  ByVal paralelo2grad As Double, ByVal paralelo2min As Double, ByVal paralelo2seg As Double,
                                                  ByRef longrad As Double, ByRef lonmin As Double, ByRef lonseg As Double,
                                                  ByRef latgrad As Double, ByRef latmin As Double, ByRef latseg As Double,
                                                  ByRef cotaelip As Double, ByRef zorto As Double, ByRef kk As Double,
                                                  ByRef wwgrad As Double, ByRef wwmin As Double, ByRef wwseg As Double)

        Dim PI As Double = Math.PI
        Dim Elipsoide_A As Double, Elipsoide_B As Double
        Dim E_primera_cuad As Double, E_primera As Double
        Dim E_segunda_cuad As Double, E_segunda As Double
        Dim Ffalso_este As Double, Yfals As Double
        Dim lonmeridcentra As Double
        Dim p21 As Double, N0 As Double, C21 As Double, D1 As Double, D2 As Double
        Dim Xentra_meridiano As Double, Calculo_de_latitud As Double, ArcoMeridiano As Double, NuevaLat As Double
        Dim Vprime As Double, DosPrimaCuadrado As Double
        Dim Radgradsal As Double, GradoLat As Double
        Dim Coeficiente1 As Double, Coeficiente2 As Double, Coeficiente3 As Double, Coeficiente4 As Double
        Dim Radgradsal1 As Double, Radgradsal2 As Double, Radgradsal3 As Double, Radgradsal4 As Double, Radgradsal5 As Double
        Dim GradlonSal As Double, GradlonSal1 As Double, GradlonSal2 As Double
        Dim RadLonSal As Double, RadLatSal As Double
        Dim Gradlonsal2atrac As Double, Gradlatsal2atrac As Double

        'Siendo: A, a = semieje mayor, B, b = semieje menor, λ0, 0 = meridiano central, k0, m0 = factor escala, FE = falso este,
        'FN = false norte.

        'Cálculo de la latitud y longitud geográfica
        If ambito = "global" Then
            ' 'global' uses the WGS84 axes set by the callers; any other scope uses the local
            ' ones.
            Elipsoide_A = facElipAGlobal
            Elipsoide_B = facElipBGlobal
        Else
            Elipsoide_A = facElipALocal
            Elipsoide_B = facElipBLocal
        End If

        ' UTM scale factor, whatever value was passed.
        factorescala = 0.9996
        E_primera_cuad = (Elipsoide_A ^ 2 - Elipsoide_B ^ 2) / (Elipsoide_A ^ 2)
        E_primera = Math.Pow(E_primera_cuad, 0.5)
        E_segunda_cuad = (Elipsoide_A ^ 2 - Elipsoide_B ^ 2) / (Elipsoide_B ^ 2)
        E_segunda = Math.Pow(E_segunda_cuad, 0.5)

        ' Removes the 500,000 m false easting and, in the southern hemisphere, the 10,000,000 m
        ' false northing.
        Ffalso_este = Xentra - 500000
        If Hemi11 = "N" Then
            Yfals = Yentra
        Else
            Yfals = Yentra - 10000000
        End If

        ' Central meridian of the zone: zone 30 gives -3º, zone 31 gives 3º, zone 1 gives -177º.
        lonmeridcentra = (Huso11 - 30) * 6 - 3

        ' Calculo LATITUD por Meridiano
        p21 = 1 + 0.75 * E_primera ^ 2 + 0.703125 * E_primera ^ 4 + 0.68359375 * E_primera ^ 6 +
                    0.67291259765625 * E_primera ^ 8
        ' p21 and these are the coefficients of the meridian arc series in even powers of the
        ' first eccentricity up to the eighth; FFtrans_Geodesicas_ProyectadasUTM uses the same set
        ' in the forward direction.
        N0 = 0.75 * E_primera ^ 2 + 0.9375 * E_primera ^ 4 + 1.025390625 * E_primera ^ 6 +
                1.07666015625 * E_primera ^ 8
        C21 = 0.234375 * E_primera ^ 4 + 0.41015625 * E_primera ^ 6 + 0.538330078125 * E_primera ^ 8
        D1 = 0.068359375 * E_primera ^ 6 + 0.15380859375 * E_primera ^ 8
        D2 = 0.01922607421875 * E_primera ^ 8

        ' Northing over k0 is the target meridian arc length. The first estimate treats the arc as
        ' linear in latitude; each of the four following steps evaluates the arc series at the
        ' current latitude and subtracts the difference divided by the same linear slope.
        Xentra_meridiano = Yfals / factorescala
        'Calculo_latitud=estimacion_1
        Calculo_de_latitud = Xentra_meridiano / (Elipsoide_A * (1 - E_primera_cuad) * p21)
        ' Calculo_latitud=estimacion_2
        ArcoMeridiano = Elipsoide_A * (1 - E_primera_cuad) * (p21 * Calculo_de_latitud - N0 / 2 * Math.Sin(2 * Calculo_de_latitud) + C21 / 4 * Math.Sin(4 * Calculo_de_latitud) - D1 / 6 * Math.Sin(6 * Calculo_de_latitud) + D2 / 8 * Math.Sin(8 * Calculo_de_latitud))
        NuevaLat = Calculo_de_latitud - (ArcoMeridiano - Xentra_meridiano) / (Elipsoide_A * (1 - E_primera_cuad) * p21)
        ' Calculo_latitud=estimacion_3
        ArcoMeridiano = Elipsoide_A * (1 - E_primera_cuad) * (p21 * NuevaLat - N0 / 2 * Math.Sin(2 * NuevaLat) + C21 / 4 * Math.Sin(4 * NuevaLat) - D1 / 6 * Math.Sin(6 * NuevaLat) + D2 / 8 * Math.Sin(8 * NuevaLat))
        NuevaLat = NuevaLat - (ArcoMeridiano - Xentra_meridiano) / (Elipsoide_A * (1 - E_primera_cuad) * p21)
        ' Calculo_latitud=estimacion_4
        ArcoMeridiano = Elipsoide_A * (1 - E_primera_cuad) * (p21 * NuevaLat - N0 / 2 * Math.Sin(2 * NuevaLat) + C21 / 4 * Math.Sin(4 * NuevaLat) - D1 / 6 * Math.Sin(6 * NuevaLat) + D2 / 8 * Math.Sin(8 * NuevaLat))
        NuevaLat = NuevaLat - (ArcoMeridiano - Xentra_meridiano) / (Elipsoide_A * (1 - E_primera_cuad) * p21)
        ' Calculo_latitud=estimacion_5
        ArcoMeridiano = Elipsoide_A * (1 - E_primera_cuad) * (p21 * NuevaLat - N0 / 2 * Math.Sin(2 * NuevaLat) + C21 / 4 * Math.Sin(4 * NuevaLat) - D1 / 6 * Math.Sin(6 * NuevaLat) + D2 / 8 * Math.Sin(8 * NuevaLat))
        NuevaLat = NuevaLat - (ArcoMeridiano - Xentra_meridiano) / (Elipsoide_A * (1 - E_primera_cuad) * p21)

        ' Prime vertical radius at the footpoint latitude. DosPrimaCuadrado is e' times the cosine
        ' of that latitude, the η of the comments below, not its square.
        Vprime = Elipsoide_A / Math.Pow(1 - E_primera_cuad * Math.Pow(Math.Sin(NuevaLat), 2), 0.5)
        DosPrimaCuadrado = E_segunda * Math.Cos(NuevaLat)

        ' Radgradsal only feeds GradoLat, which becomes the wwgrad, wwmin and wwseg outputs; the
        ' returned latitude comes from GradlonSal2 below.
        Radgradsal = Ffalso_este / (Vprime * factorescala) * Math.Tan(NuevaLat) _
                    - Math.Pow(Ffalso_este, 3) / (3 * Math.Pow(Vprime, 3) * Math.Pow(factorescala, 3)) * Math.Tan(NuevaLat) * (1 + Math.Pow(Math.Tan(NuevaLat), 2) - Math.Pow(DosPrimaCuadrado, 2) _
                    - 2 * Math.Pow(DosPrimaCuadrado, 4)) _
                    + Math.Pow(Ffalso_este, 5) / (15 * Math.Pow(Vprime, 5) * Math.Pow(factorescala, 5)) * Math.Tan(NuevaLat) * (2 + 5 * Math.Pow(Math.Tan(NuevaLat), 2) _
                    + 3 * Math.Pow(Math.Tan(NuevaLat), 4))

        GradoLat = Radgradsal * 180 / PI

        ' Calcular longitud integrando a partir del elipsoide
        ' Los coeficientes de integración se obtiene a partir de la del elipsoide y
        ' de la latitud geográfica

        ' true longitude = 1 / cosφ * integral of M(dφ * cosφ)
        Coeficiente1 = 1 / (Vprime * Math.Cos(NuevaLat))
        ' this is 1/6 sec3φ (1+ 2tan2φ + η2) where η2 = v'2 cos2φ = e'2 cos2 φ for UTM
        Coeficiente2 = 1 / (6 * Math.Pow(Vprime, 3) * Math.Cos(NuevaLat)) * (1 + 2 * Math.Pow(Math.Tan(NuevaLat), 2) + Math.Pow(DosPrimaCuadrado, 2))
        ' this is 1/120 sec5 φ (5 +28 tan2 φ + 24 tan4 φ + 6 η2+ 8 η2 tan2 φ)
        Coeficiente3 = 1 / (120 * Math.Pow(Vprime, 5) * Math.Cos(NuevaLat)) * (5 + 28 * Math.Pow(Math.Tan(NuevaLat), 2) + 24 * Math.Pow(Math.Tan(NuevaLat), 4) + 6 * Math.Pow(DosPrimaCuadrado, 2) + 8 * Math.Pow(DosPrimaCuadrado, 2) * Math.Pow(Math.Tan(NuevaLat), 2))
        ' this is 1/5040 sec7φ (61 + 662 tan2φ + 1320 tan4φ + 720 tan6φ)
        Coeficiente4 = 1 / (5040 * Math.Pow(Vprime, 7) * Math.Cos(NuevaLat)) * (61 + 662 * Math.Pow(Math.Tan(NuevaLat), 2) + 1320 * Math.Pow(Math.Tan(NuevaLat), 4) + 720 * Math.Pow(Math.Tan(NuevaLat), 6))
        '1/2 v'2 tan φ
        Radgradsal2 = Math.Tan(NuevaLat) / (2 * Math.Pow(Vprime, 2)) * (1 + Math.Pow(DosPrimaCuadrado, 2))
        '1/24 v'4 tanφ (5+3 tan2φ + 6 η2 - 6 η2 tan2φ - 3 η4-9 η4 tan2φ)
        Radgradsal3 = Math.Tan(NuevaLat) / (24 * Math.Pow(Vprime, 4)) * (5 + 3 * Math.Pow(Math.Tan(NuevaLat), 2) + 6 * Math.Pow(DosPrimaCuadrado, 2) - 6 * Math.Pow(DosPrimaCuadrado, 2) *
            Math.Pow(Math.Tan(NuevaLat), 2) - 3 * Math.Pow(DosPrimaCuadrado, 4) - 9 * Math.Pow(DosPrimaCuadrado, 4) * Math.Pow(Math.Tan(NuevaLat), 2))
        '1/720 v'6 tan φ (61 + 90 tan2 φ + 45 tan4 φ + 107 η2 - 162 η2tan2 φ - 45 η2 tan4 φ)
        Radgradsal4 = Math.Tan(NuevaLat) / (720 * Math.Pow(Vprime, 6)) * (61 + 90 * Math.Pow(Math.Tan(NuevaLat), 2) + 45 * Math.Pow(Math.Tan(NuevaLat), 4) + 107 * Math.Pow(DosPrimaCuadrado, 2) - 162 * Math.Pow(DosPrimaCuadrado, 2) * Math.Pow(Math.Tan(NuevaLat), 2) - 45 * Math.Pow(DosPrimaCuadrado, 2) *
             Math.Pow(Math.Tan(NuevaLat), 4))
        '1/40320 v'8 tan φ (1385 + 3633 tan2φ + 4095 tan4φ + 1575 tan6φ)
        Radgradsal5 = Math.Tan(NuevaLat) / (40320 * Math.Pow(Vprime, 8)) * (1385 + 3633 * Math.Pow(Math.Tan(NuevaLat), 2) + 4095 * Math.Pow(Math.Tan(NuevaLat), 4) + 1575 * Math.Pow(Math.Tan(NuevaLat), 6))

        ' GradlonSal2 is the latitude correction in radians, added to the footpoint latitude, and
        ' Radgradsal1 the longitude offset from the central meridian in radians. Both are series
        ' in powers of easting over k0: even powers for the latitude, odd for the longitude.
        GradlonSal2 = -Radgradsal2 * Math.Pow(Ffalso_este / factorescala, 2) + Radgradsal3 * Math.Pow(Ffalso_este / factorescala, 4) _
               - Radgradsal4 * Math.Pow(Ffalso_este / factorescala, 6) + Radgradsal5 * Math.Pow(Ffalso_este / factorescala, 8)

        Radgradsal1 = Coeficiente1 * (Ffalso_este / factorescala) - Coeficiente2 * Math.Pow(Ffalso_este / factorescala, 3) + Coeficiente3 *
               Math.Pow(Ffalso_este / factorescala, 5) - Coeficiente4 * Math.Pow(Ffalso_este / factorescala, 7)

        GradlonSal = GradlonSal2 * 180 / PI
        GradlonSal1 = Radgradsal1 * 180 / PI
        ' Example: zone 30 with an offset of 0.01 rad gives -3º + 0.573º, about -2.427º.
        RadLonSal = lonmeridcentra * PI / 180 + Radgradsal1
        RadLatSal = NuevaLat + GradlonSal2
        Gradlonsal2atrac = RadLonSal * 180 / PI
        Gradlatsal2atrac = RadLatSal * 180 / PI

        ' Truncation gives every part the sign of the whole: -2.5º gives -2, -30 and 0, the signed
        ' form the other routines expect.
        wwgrad = Math.Truncate(GradoLat)
        wwmin = Math.Truncate((GradoLat - wwgrad) * 60)
        wwseg = ((GradoLat - wwgrad) * 60 - wwmin) * 60

        ' Scale factor at the point: k0 times terms in the longitude offset and the latitude.
        kk = factorescala * (1 + Math.Pow(Radgradsal1, 2) / 2 * Math.Pow(Math.Cos(RadLatSal), 2) * (1 - Math.Pow(Math.Tan(RadLatSal), 2) + Math.Pow(DosPrimaCuadrado, 2))) * (1 + Math.Pow(Radgradsal1, 2) /
              2 * Math.Pow(Math.Sin(RadLatSal), 2))

        longrad = Math.Truncate(Gradlonsal2atrac)
        lonmin = Math.Truncate((Gradlonsal2atrac - longrad) * 60)
        lonseg = ((Gradlonsal2atrac - longrad) * 60 - lonmin) * 60
        latgrad = Math.Truncate(Gradlatsal2atrac)
        latmin = Math.Truncate((Gradlatsal2atrac - latgrad) * 60)
        latseg = ((Gradlatsal2atrac - latgrad) * 60 - latmin) * 60
        ' Heights pass through unchanged.
        cotaelip = Zentra
        zorto = ZZentra
    End Sub
    ''' <summary>
    ''' Converts signed degree, minute and second parts plus ellipsoidal height into geocentric X,
    ''' Y, Z on the global or local ellipsoid. On the global ellipsoid with a geoid selected, it
    ''' first gets the undulation NN from calcul_ondulacio and fills in whichever height is zero.
    ''' The orthometric height is left in Zortogeneral for the calcular_ routines.
    ''' </summary>
    Private Sub FFtrans_Geodesicas_Geocentricas(ByVal ambito As String, ByVal longrados As Double, ByVal lonminutos As Double, ByVal lonsegundos As Double,
                                                ByVal latgrados As Double, ByVal latminutos As Double, ByVal latsegundos As Double, ByVal Helip As Double, ByVal Zorto As Double,
                                                ByRef Xsal As Double, ByRef Ysal As Double, ByRef Zsal As Double, ByRef NN As Double)

        Dim Elipsoide_A As Double, Elipsoide_B As Double
        Dim lonRad As Double, latRad As Double
        Dim altElip As Double
        Dim Longdegre As Double, Latdegre As Double
        Dim radio1 As Double

        Dim PI As Double = Math.PI

        ' When the grid file is missing, rut_obtener_ondulaciones sets finalizar and this routine
        ' returns before X, Y and Z are computed.
        If ambito = "global" And Trim(TipoGeoide) <> "ninguno" Then
            calcul_ondulacio(ambito, longrados, lonminutos, lonsegundos, latgrados, latminutos, latsegundos, NN)
            If finalizar = True Then Exit Sub
        End If

        ' Height rules with undulation NN: ellipsoidal 150 with orthometric 0 gives orthometric
        ' 150 - NN; ellipsoidal 0 with orthometric 100 gives ellipsoidal NN + 100; both zero makes
        ' the ellipsoidal height NN. With 'ninguno' only the last rule runs, using NN as passed
        ' in.
        If Helip <> 0 And Zorto = 0 And Trim(TipoGeoide) <> "ninguno" Then Zorto = Helip - NN

        If Helip = 0 And Zorto <> 0 And Trim(TipoGeoide) <> "ninguno" Then
            Helip = NN + Zorto
        End If

        If Helip = 0 And Zorto = 0 Then Helip = NN + Zorto

        ' Stored after the rules, so it holds the derived orthometric height when only the
        ' ellipsoidal one was given.
        Zortogeneral = Zorto

        If ambito = "global" Then
            Elipsoide_A = facElipAGlobal
            Elipsoide_B = facElipBGlobal
        Else
            Elipsoide_A = facElipALocal
            Elipsoide_B = facElipBLocal
        End If

        ' The signed parts combine directly: -3, -30 and 0 give -3.5.
        Longdegre = (lonsegundos / 60 + lonminutos) / 60 + longrados
        Latdegre = (latsegundos / 60 + latminutos) / 60 + latgrados

        lonRad = Longdegre * (PI / 180)

        latRad = Latdegre * (PI / 180)

        altElip = Helip

        ' radio1 is the prime vertical radius, written as a² over √(a²cos²φ + b²sin²φ); the Z term
        ' scales it by b²/a², that is 1 - e².
        radio1 = Math.Pow(Elipsoide_A, 2) / (Math.Pow(Math.Pow(Elipsoide_A, 2) * Math.Pow(Math.Cos(latRad), 2) + Math.Pow(Elipsoide_B, 2) * Math.Pow(Math.Sin(latRad), 2), 0.5))

        Xsal = (radio1 + Helip) * (Math.Cos(latRad)) * (Math.Cos(lonRad))
        Ysal = (radio1 + Helip) * (Math.Cos(latRad)) * (Math.Sin(lonRad))
        Zsal = ((Math.Pow((Elipsoide_B), 2) / Math.Pow((Elipsoide_A), 2)) * radio1 + Helip) * (Math.Sin(latRad))

    End Sub
    ''' <summary>
    ''' Applies the datum shift to geocentric coordinates. 'Glo_Loc' uses parameter set 1, any other
    ''' direction set 2. 'Sin transformación', 'Withou transformation' or an empty method copy the
    ''' input; 'Molodensky' adds only the three translations; 'Siete parámetros' applies
    ''' translations, small rotations and scale. Any other method text leaves the outputs as passed
    ''' in.
    ''' </summary>
    Private Sub FFtrans_Geocentricas_Geocentricas(ByVal direccion As String, ByVal Xentra As Double, ByVal Yentra As Double, ByVal Zentra As Double, ByVal metodo As String,
                                                  ByVal dX1 As Double, ByVal dY1 As Double, ByVal dZ1 As Double, ByVal rX1 As Double, ByVal rY1 As Double,
                                                  ByVal rZ1 As Double, ByVal S1 As Double, ByVal dX2 As Double, ByVal dY2 As Double,
                                                  ByVal dZ2 As Double, ByVal rX2 As Double, ByVal rY2 As Double, ByVal rZ2 As Double,
                                                  ByVal S2 As Double, ByRef Xsal As Double, ByRef Ysal As Double, ByRef Zsal As Double)

        Dim PI As Double = Math.PI
        Dim k1 As Double, radigre As Double, dXT As Double, dYT As Double, dZT As Double

        ' Method names must match exactly, including accents and spacing.
        If metodo = "Sin transformación" Or metodo = "" Or metodo = "Withou transformation" Then
            Xsal = Xentra
            Ysal = Yentra
            Zsal = Zentra
        End If

        ' Here Molodensky is a plain translation; no ellipsoid terms enter.
        If metodo = "Molodensky" Then
            If direccion = "Glo_Loc" Then
                dXT = Xentra + dX1
                dYT = Yentra + dY1
                dZT = Zentra + dZ1
                Xsal = dXT
                Ysal = dYT
                Zsal = dZT
            Else
                dXT = Xentra + dX2
                dYT = Yentra + dY2
                dZT = Zentra + dZ2
                Xsal = dXT
                Ysal = dYT
                Zsal = dZT
            End If
        End If
        If metodo = "Siete parámetros" Then
            If direccion = "Glo_Loc" Then
                ' Rotations are in arc seconds, divided by 3600 and turned into radians, and the
                ' scale is in parts per million: S = 2 gives a factor of 1.000002, and 1'' is
                ' about 4.85e-6 rad. The rotation terms are small-angle products, so their signs
                ' fix the convention the stored parameters must follow.
                radigre = PI / 180
                k1 = S1 / 1000000
                dXT = dX1 + (1 + k1) * (Xentra + Yentra * (rZ1 / 3600) * radigre - Zentra * (rY1 / 3600) * radigre)
                dYT = dY1 + (1 + k1) * (Yentra + Zentra * (rX1 / 3600) * radigre - Xentra * (rZ1 / 3600) * radigre)
                dZT = dZ1 + (1 + k1) * (Zentra + Xentra * (rY1 / 3600) * radigre - Yentra * (rX1 / 3600) * radigre)
                Xsal = dXT
                Ysal = dYT
                Zsal = dZT
            Else
                radigre = PI / 180
                k1 = S2 / 1000000
                dXT = dX2 + (1 + k1) * (Xentra + Yentra * (rZ2 / 3600) * radigre - Zentra * (rY2 / 3600) * radigre)
                dYT = dY2 + (1 + k1) * (Yentra + Zentra * (rX2 / 3600) * radigre - Xentra * (rZ2 / 3600) * radigre)
                dZT = dZ2 + (1 + k1) * (Zentra + Xentra * (rY2 / 3600) * radigre - Yentra * (rX2 / 3600) * radigre)
                Xsal = dXT
                Ysal = dYT
                Zsal = dZT
            End If
        End If
    End Sub
    ''' <summary>
    ''' Converts geocentric X, Y, Z back into signed degree, minute and second parts and ellipsoidal
    ''' height, using Bowring's closed-form latitude without iteration.
    ''' </summary>
    Private Sub FFtrans_Geocentricas_Geodesicas(ByVal ambito As String, ByVal Xentra As Double, ByVal Yentra As Double, ByVal Zentra As Double,
                                                ByRef longrad As Double, ByRef lonmin As Double, ByRef lonseg As Double,
                                               ByRef latgrad As Double, ByRef latmin As Double, ByRef latseg As Double, ByRef cotaelip As Double)
        Dim PI As Double = Math.PI
        Dim Elipsoide_A As Double, Elipsoide_B As Double

        If ambito = "global" Then
            Elipsoide_A = facElipAGlobal
            Elipsoide_B = facElipBGlobal
        Else
            Elipsoide_A = facElipALocal
            Elipsoide_B = facElipBLocal
        End If

        Dim E_primera_cuad As Double, E_primera As Double, E_segunda_cuad As Double, E_segunda As Double
        Dim Taupri As Double, latRad As Double
        Dim Longdegre As Double, Latdegre As Double
        Dim radigre As Double
        Dim radio1 As Double, Distradpolos As Double

        'Calculo de la primera exentricidad
        E_primera_cuad = (Math.Pow(Elipsoide_A, 2) - Math.Pow(Elipsoide_B, 2)) / Math.Pow(Elipsoide_A, 2)
        E_primera = Math.Pow(E_primera_cuad, 0.5)
        'Calculo de la segunda exentricidad
        E_segunda_cuad = (Math.Pow(Elipsoide_A, 2) - Math.Pow(Elipsoide_B, 2)) / Math.Pow(Elipsoide_B, 2)
        E_segunda = Math.Pow(E_segunda_cuad, 0.5)

        Distradpolos = Math.Pow(((Math.Pow(Xentra, 2) + Math.Pow(Yentra, 2))), 0.5)
        ' Taupri is the parametric latitude from Z and the distance to the axis, scaled by a/b.
        Taupri = Math.Atan((Zentra * Elipsoide_A) / (Distradpolos * Elipsoide_B))

        ' Atan(Y/X) only spans ±90º, so the quadrant is restored from the sign of Y: X = -1, Y = 1
        ' gives -45º, moved by 180º to 135º. X = 0 gives an infinite ratio and ±90º directly.
        radigre = Math.Atan(Yentra / Xentra)
        If (Yentra > 0 And radigre > 0) Or (Yentra < 0 And radigre < 0) Then
            radigre = radigre
        End If
        If Yentra > 0 And radigre < 0 Then
            radigre = radigre + PI
        End If
        If Yentra < 0 And radigre > 0 Then
            radigre = radigre - PI
        End If

        ' Bowring's formula: Z plus e'²·b·sin³ over the axis distance minus e²·a·cos³ of the
        ' parametric latitude.
        latRad = Math.Atan((Zentra + E_segunda_cuad * Elipsoide_B *
                           Math.Pow((Math.Sin(Taupri)), 3)) /
                           (Distradpolos - E_primera_cuad * Elipsoide_A *
                           Math.Pow(Math.Cos(Taupri), 3)))

        Longdegre = radigre * (180 / PI)
        Latdegre = latRad * (180 / PI)

        radio1 = Math.Pow(Elipsoide_A, 2) / (Math.Pow(Math.Pow(Elipsoide_A, 2) * Math.Pow(Math.Cos(latRad), 2) + Math.Pow(Elipsoide_B, 2) * Math.Pow(Math.Sin(latRad), 2), 0.5))

        ' Height above the ellipsoid: axis distance over cos φ, minus the prime vertical radius.
        cotaelip = Distradpolos / Math.Cos(latRad) - radio1

        ' Truncation keeps the sign on every part, as in the other routines.
        longrad = Math.Truncate(Longdegre)
        lonmin = Math.Truncate((Longdegre - longrad) * 60)
        lonseg = ((Longdegre - longrad) * 60 - lonmin) * 60
        latgrad = Math.Truncate(Latdegre)
        latmin = Math.Truncate((Latdegre - latgrad) * 60)
        latseg = ((Latdegre - latgrad) * 60 - latmin) * 60

    End Sub
    ''' <summary>
    ''' Projects signed degree, minute and second parts with Transverse Mercator, Lambert (1SP) or
    ''' Lambert (2SP), chosen by exact name, using the central point, false origin, scale and
    ''' standard parallels passed in. Each branch also returns the point scale factor kk and the
    ''' convergence angle as wwgrad, wwmin and wwseg. Height passes through; an unknown name leaves
    ''' every output as passed in.
    ''' </summary>
    Private Sub FFtrans_Geodesicas_Proyectadas(ByVal ambito As String, ByVal longrados As Double, ByVal lonminutos As Double, ByVal lonsegundos As Double,
                                               ByVal latgrados As Double, ByVal latminutos As Double, ByVal latsegundos As Double, ByVal Helip As Double,
                                               ByVal tipoproyectadas As String,
                                               ByVal latcentragrad As Double, ByVal latcentramin As Double, ByVal latcentraseg As Double,
                                               ByVal loncentragrad As Double, ByVal loncentramin As Double, ByVal loncentraseg As Double,
                                               ByVal falsonorte As Double, ByVal falsoeste As Double, ByVal factorescala As Double,
                                               ByVal paralelo1grad As Double, ByVal paralelo1min As Double, ByVal paralelo1seg As Double,
                                               ByVal paralelo2grad As Double, ByVal paralelo2min As Double, ByVal paralelo2seg As Double,
                                               ByRef Xsal As Double, ByRef Ysal As Double, ByRef Zsal As Double, ByRef kk As Double,
                                               ByRef wwgrad As Double, ByRef wwmin As Double, ByRef wwseg As Double)

        Dim PI As Double = Math.PI
        Dim Elipsoide_A As Double, Elipsoide_B As Double
        Dim E_primera_cuad As Double, E_primera As Double, E_segunda_cuad As Double, E_segunda As Double
        Dim latcentra As Double, loncentra As Double
        Dim lonRad As Double, latRad As Double
        Dim longradia As Double, latgradia As Double
        Dim Longdegre As Double, Latdegre As Double
        Dim Tang20 As Double, Etas0 As Double, L0 As Double, NN0 As Double, S0 As Double
        Dim Tang2 As Double, Etas As Double, L As Double, NN As Double, S As Double
        Dim eta As Double, dlon As Double
        Dim W0 As Double, W As Double, eles As Double, Radlatsal As Double
        Dim Grado1 As Double, Grado2 As Double, P1 As Double, P2 As Double
        Dim m1 As Double, m2 As Double, tt As Double, t1 As Double, t2 As Double, tF As Double
        Dim n1 As Double, F1 As Double, rho As Double, rhoF As Double, theta As Double, giro As Double, V00 As Double
        Dim W1 As Double, AA1 As Double

        If tipoproyectadas = "Transversal Mercator" Then

            ' The central point is rebuilt from signed parts, as produced by
            ' rut_buscardatos_proyectada.
            loncentra = (loncentraseg / 60 + loncentramin) / 60 + loncentragrad
            latcentra = (latcentraseg / 60 + latcentramin) / 60 + latcentragrad

            lonRad = loncentra * (PI / 180)
            latRad = latcentra * (PI / 180)

            Longdegre = (lonsegundos / 60 + lonminutos) / 60 + longrados
            Latdegre = (latsegundos / 60 + latminutos) / 60 + latgrados

            longradia = Longdegre * (PI / 180)
            latgradia = Latdegre * (PI / 180)

            If ambito = "global" Then
                Elipsoide_A = facElipAGlobal
                Elipsoide_B = facElipBGlobal
            Else
                Elipsoide_A = facElipALocal
                Elipsoide_B = facElipBLocal
            End If
            'Calculo de la primera exentricidad
            E_primera_cuad = (Elipsoide_A ^ 2 - Elipsoide_B ^ 2) / Elipsoide_A ^ 2
            E_primera = Math.Pow(E_primera_cuad, 0.5)
            'Calculo de la segunda exentricidad
            E_segunda_cuad = (Elipsoide_A ^ 2 - Elipsoide_B ^ 2) / Elipsoide_B ^ 2
            E_segunda = Math.Pow(E_segunda_cuad, 0.5)

            Tang20 = Math.Pow(Math.Tan(latRad), 2)
            Etas0 = E_primera_cuad * Math.Pow(Math.Cos(latRad), 2) / (1 - E_primera_cuad)
            L0 = (longradia - lonRad) * Math.Cos(latRad)
            ' Across the 180º meridian: a central zone of 59 or 60 with a point in zone 1 or 2
            ' measures eastwards, so central 177º and point -179º give 180 - 177 + 180 - 179 = 4º.
            ' The opposite case subtracts 360º: central -177º and point 179º give -4º.
            If (usocen = 60 Or usocen = 59) And (Huso1 = 1 Or Huso1 = 2) Then
                L0 = (180 - loncentra + 180 + Longdegre) * PI / 180 * Math.Cos(latRad)
            End If
            If (usocen = 1 Or usocen = 2) And (Huso1 = 60 Or Huso1 = 59) Then
                L0 = (longradia - PI - (lonRad + PI)) * Math.Cos(latRad)
            End If
            NN0 = Elipsoide_A / Math.Pow(1 - E_primera_cuad * Math.Pow(Math.Sin(latRad), 2), 0.5)
            ' Meridian arc from the equator to the central latitude; S below does the same at the
            ' point, and their difference enters the northing.
            S0 = Elipsoide_A * ((1 - E_primera ^ 2 / 4 - 3 * E_primera ^ 4 / 64 - 5 * E_primera ^ 6 / 256) * latRad _
                   - (3 * E_primera ^ 2 / 8 + 3 * E_primera ^ 4 / 32 + 45 * E_primera ^ 6 / 1024) * Math.Sin(2 * latRad) _
                   + (15 * E_primera ^ 4 / 256 + 45 * E_primera ^ 6 / 1024) * Math.Sin(4 * latRad) - 35 * E_primera ^ 6 / 3072 * Math.Sin(6 * latRad))

            Tang2 = Math.Pow(Math.Tan(latgradia), 2)
            Etas = E_primera_cuad * Math.Pow(Math.Cos(latgradia), 2) / (1 - E_primera_cuad)
            L = (longradia - lonRad) * Math.Cos(latgradia)
            If (usocen = 60 Or usocen = 59) And (Huso1 = 1 Or Huso1 = 2) Then
                L = (180 - loncentra + 180 + Longdegre) * PI / 180 * Math.Cos(latgradia)
            End If
            If (usocen = 1 Or usocen = 2) And (Huso1 = 60 Or Huso1 = 59) Then
                L = (longradia - PI - (lonRad + PI)) * Math.Cos(latgradia)
            End If
            NN = Elipsoide_A / Math.Pow(1 - E_primera_cuad * Math.Pow(Math.Sin(latgradia), 2), 0.5)
            'S=Sphi
            S = Elipsoide_A * ((1 - E_primera ^ 2 / 4 - 3 * E_primera ^ 4 / 64 - 5 * E_primera ^ 6 / 256) * latgradia _
                   - (3 * E_primera ^ 2 / 8 + 3 * E_primera ^ 4 / 32 + 45 * E_primera ^ 6 / 1024) * Math.Sin(2 * latgradia) _
                   + (15 * E_primera ^ 4 / 256 + 45 * E_primera ^ 6 / 1024) * Math.Sin(4 * latgradia) - 35 * E_primera ^ 6 / 3072 * Math.Sin(6 * latgradia))

            ' eta is e' cos φ at the point; dlon is the plain longitude difference, with the same
            ' 180º handling as L.
            eta = E_segunda * Math.Cos(latgradia)
            dlon = (Longdegre - loncentra) * PI / 180
            If (usocen = 60 Or usocen = 59) And (Huso1 = 1 Or Huso1 = 2) Then
                dlon = (180 - loncentra + 180 + Longdegre) * PI / 180
            End If
            If (usocen = 1 Or usocen = 2) And (Huso1 = 60 Or Huso1 = 59) Then
                dlon = longradia - PI - (lonRad + PI)
            End If

            ' Convergence angle in radians, as a series in dlon.
            W1 = dlon * Math.Sin(latgradia) + Math.Pow(dlon, 3) / 3 * Math.Sin(latgradia) * Math.Pow(Math.Cos(latgradia), 2) * (1 + 3 * Math.Pow(eta, 2) + 2 * Math.Pow(eta, 4)) _
                 + Math.Pow(dlon, 5) / 15 * Math.Sin(latgradia) * Math.Pow(Math.Cos(latgradia), 4) * Math.Pow(2 - Math.Tan(latgradia), 2)
            AA1 = W1 * 180 / PI

            ' Point scale factor: k0 times terms in dlon and the latitude.
            kk = factorescala * (1 + Math.Pow(dlon, 2) / 2 * Math.Pow(Math.Cos(latgradia), 2) * (1 - Math.Pow(Math.Tan(latgradia), 2) + Math.Pow(eta, 2))) * (1 + Math.Pow(dlon, 2) / 2 * Math.Pow(Math.Sin(latgradia), 2))

            wwgrad = Math.Truncate(AA1)
            wwmin = Math.Truncate((AA1 - wwgrad) * 60)
            wwseg = ((AA1 - wwgrad) * 60 - wwmin) * 60

            ' Easting: series in L = Δλ·cos φ, with Tang2 = tan²φ and Etas = e'²cos²φ at the
            ' point.
            Xsal = falsoeste + factorescala * NN * (L _
                                                   + (1 - Tang2 + Etas) * Math.Pow(L, 3) / 6 _
                                                   + (5 - 18 * Tang2 + Math.Pow(Tang2, 2) + 72 * Etas - 58 * E_segunda_cuad) * Math.Pow(L, 5) / 120)
            ' Northing: arc difference from the central latitude plus series in even powers of L.
            Ysal = falsonorte + factorescala * (S - S0 + NN * Math.Tan(latgradia) * (Math.Pow(L, 2) / 2 _
                                                  + (5 - Tang2 + 9 * Etas + 4 * Math.Pow(Etas, 2)) * Math.Pow(L, 4) / 24 _
                                                  + (61 - 58 * Tang2 + Math.Pow(Tang2, 2) + 600 * Etas - 330 * E_segunda_cuad) * Math.Pow(L, 6) / 720))

            Zsal = Helip

            ' These flips come after the false origin is added, so they negate it too: 500,100
            ' becomes -500,100. Only this branch applies them.
            If Mid(LatitudPositiva, 1, 1) = "S" Then Ysal = -Ysal

            If Mid(LongitudPositiva, 1, 1) = "O" Or Mid(LongitudPositiva, 1, 1) = "W" Then Xsal = -Xsal

        End If

        ' Lambert (1SP): a cone tangent at the central latitude, with the scale factor applied to
        ' the radius.
        If tipoproyectadas = "Lambert (1SP)" Then

            loncentra = (loncentraseg / 60 + loncentramin) / 60 + loncentragrad
            latcentra = (latcentraseg / 60 + latcentramin) / 60 + latcentragrad

            lonRad = loncentra * (PI / 180)
            latRad = latcentra * (PI / 180)

            Longdegre = (lonsegundos / 60 + lonminutos) / 60 + longrados
            Latdegre = (latsegundos / 60 + latminutos) / 60 + latgrados

            longradia = Longdegre * (PI / 180)
            latgradia = Latdegre * (PI / 180)

            If ambito = "global" Then
                Elipsoide_A = facElipAGlobal
                Elipsoide_B = facElipBGlobal
            Else
                Elipsoide_A = facElipALocal
                Elipsoide_B = facElipBLocal
            End If

            'Calculo de la primera exentricidad
            E_primera_cuad = (Elipsoide_A ^ 2 - Elipsoide_B ^ 2) / Elipsoide_A ^ 2
            E_primera = Math.Pow(E_primera_cuad, 0.5)
            'Calculo de la segunda exentricidad
            E_segunda_cuad = (Elipsoide_A ^ 2 - Elipsoide_B ^ 2) / Elipsoide_B ^ 2
            E_segunda = Math.Pow(E_segunda_cuad, 0.5)

            ' W0 = N0·cot φ0 is the radius of the central parallel. eles, the radius at the point,
            ' equals W0 times (t/t0) raised to n = sin φ0, with W holding W0 over t0^n. A central
            ' latitude of 0 makes the cotangent infinite.
            NN0 = Elipsoide_A / Math.Pow(1 - E_primera_cuad * Math.Pow(Math.Sin(latRad), 2), 0.5)

            W0 = NN0 * 1 / Math.Tan(latRad)

            W = NN0 * (1 / Math.Tan(latRad)) * Math.Pow(Math.Tan(PI / 4 + latRad / 2) * Math.Pow((1 - E_primera * Math.Sin(latRad)) / (1 + E_primera * Math.Sin(latRad)), E_primera / 2), Math.Sin(latRad))

            eles = W * Math.Pow(Math.Tan(PI / 4 - latgradia / 2) * Math.Pow((1 + E_primera * Math.Sin(latgradia)) / (1 - E_primera * Math.Sin(latgradia)), E_primera / 2), Math.Sin(latRad))

            Radlatsal = Elipsoide_A / Math.Pow(1 - E_primera_cuad * Math.Pow(Math.Sin(latgradia), 2), 0.5)

            W1 = (longradia - lonRad) * Math.Sin(latRad)
            AA1 = W1 * 180 / PI

            ' Polar angle θ = Δλ·sin φ0: X = FE + k0·r·sin θ and Y = FN + k0·(r0 - r·cos θ).
            Xsal = falsoeste + factorescala * eles * Math.Sin((longradia - lonRad) * Math.Sin(latRad))
            Ysal = falsonorte + factorescala * (W0 - eles * Math.Cos((longradia - lonRad) * Math.Sin(latRad)))
            Zsal = Helip

            ' Radlatsal is the prime vertical radius at the point; kk = k0·r·n / (N·cos φ).
            kk = factorescala * eles / (Radlatsal * Math.Cos(latgradia)) * Math.Sin(latRad)

            wwgrad = Math.Truncate(AA1)
            wwmin = Math.Truncate((AA1 - wwgrad) * 60)
            wwseg = ((AA1 - wwgrad) * 60 - wwmin) * 60
        End If


        ' Lambert (2SP): a secant cone through both standard parallels.
        If tipoproyectadas = "Lambert (2SP)" Then

            loncentra = (loncentraseg / 60 + loncentramin) / 60 + loncentragrad
            latcentra = (latcentraseg / 60 + latcentramin) / 60 + latcentragrad

            lonRad = loncentra * (PI / 180)
            latRad = latcentra * (PI / 180)

            Longdegre = (lonsegundos / 60 + lonminutos) / 60 + longrados
            Latdegre = (latsegundos / 60 + latminutos) / 60 + latgrados

            longradia = Longdegre * (PI / 180)
            latgradia = Latdegre * (PI / 180)

            'Segunda Paralela
            Grado1 = (paralelo1seg / 60 + paralelo1min) / 60 + paralelo1grad
            ' The parallels must differ; equal ones make the cone constant n below 0/0.
            Grado2 = (paralelo2seg / 60 + paralelo2min) / 60 + paralelo2grad
            P1 = Grado1 * (PI / 180)
            P2 = Grado2 * (PI / 180)

            If ambito = "global" Then
                Elipsoide_A = facElipAGlobal
                Elipsoide_B = facElipBGlobal
            Else
                Elipsoide_A = facElipALocal
                Elipsoide_B = facElipBLocal
            End If

            'Calculo de la primera exentricidad
            E_primera_cuad = (Elipsoide_A ^ 2 - Elipsoide_B ^ 2) / Elipsoide_A ^ 2
            E_primera = Math.Pow(E_primera_cuad, 0.5)

            ' m and t are the Lambert terms at each parallel, at the point (tt) and at the origin
            ' latitude (tF). n is the cone constant and F the scaling that keeps the standard
            ' parallels true, so no scale factor enters this branch.
            m1 = Math.Cos(P1) / Math.Pow(1 - Math.Pow(E_primera, 2) * Math.Pow(Math.Sin(P1), 2), 0.5)
            tt = Math.Tan(PI / 4 - latgradia / 2) / Math.Pow((1 - E_primera * Math.Sin(latgradia)) / (1 + E_primera * Math.Sin(latgradia)), E_primera / 2)
            t1 = Math.Tan(PI / 4 - P1 / 2) / Math.Pow((1 - E_primera * Math.Sin(P1)) / (1 + E_primera * Math.Sin(P1)), E_primera / 2)
            m2 = Math.Cos(P2) / Math.Pow(1 - Math.Pow(E_primera, 2) * Math.Pow(Math.Sin(P2), 2), 0.5)
            tF = Math.Tan(PI / 4 - latRad / 2) / Math.Pow((1 - E_primera * Math.Sin(latRad)) / (1 + E_primera * Math.Sin(latRad)), E_primera / 2)
            t2 = Math.Tan(PI / 4 - P2 / 2) / Math.Pow((1 - E_primera * Math.Sin(P2)) / (1 + E_primera * Math.Sin(P2)), E_primera / 2)

            n1 = (Math.Log(m1) - Math.Log(m2)) / (Math.Log(t1) - Math.Log(t2))

            F1 = m1 / (n1 * Math.Pow(t1, n1))

            rho = Elipsoide_A * F1 * Math.Pow(tt, n1) * 1

            theta = n1 * (longradia - lonRad)

            rhoF = Elipsoide_A * F1 * Math.Pow(tF, n1) * 1

            ' Fixed zero rotation, so θ is used as computed.
            giro = 0 * PI / 180 'Giro de coordenadas

            V00 = Math.Cos(latgradia) / Math.Pow(1 - E_primera_cuad * Math.Pow(Math.Sin(latgradia), 2), 0.5)

            ' ρF - ρ·cos θ puts the origin latitude at the false northing.
            Xsal = falsoeste + rho * Math.Sin(theta - giro)
            Ysal = falsonorte + rhoF - rho * Math.Cos(theta - giro)
            Zsal = Helip

            ' V00 is the m term at the point; kk = ρ·n / (a·m).
            kk = rho * n1 / (Elipsoide_A * V00)

            AA1 = theta * 180 / PI

            wwgrad = Math.Truncate(AA1)
            wwmin = Math.Truncate((AA1 - wwgrad) * 60)
            wwseg = ((AA1 - wwgrad) * 60 - wwmin) * 60

        End If

    End Sub
    ''' <summary>
    ''' Interpolates the geoid undulation NN at a point from the EGM96 (0.25º) or EGM08 (1') grid.
    ''' It finds the cell around the point, fetches its four corner values through
    ''' rut_obtener_ondulaciones unless the cell matches the one cached from the last call, and
    ''' blends them bilinearly. When a grid file is missing it restores Form1's cursor and returns
    ''' with NN unchanged.
    ''' </summary>
    Private Sub calcul_ondulacio(ByVal ambito As String, ByVal longrados As Double, ByVal lonminutos As Double, ByVal lonsegundos As Double,
                                                ByVal latgrados As Double, ByVal latminutos As Double, ByVal latsegundos As Double, ByRef NN As Double)

        Dim LonGrad, LonMin, LonSeg As Double
        Dim latgradcal, latminutcal, latsegundcal As Double
        Dim lon_deciZER, lonRadZER, lat_deciZER, latRadZER As Double
        Dim lonTOPgrad, lonTOPmin, lonTOPseg, lon_deciTOP, lonRadTOP As Double
        Dim latTOPgrad, latTOPmin, latTOPseg, lat_deciTOP, latRadTOP As Double
        Dim minutosLat, pasoLon, minutosLon, pasoLat As Double
        Dim lon_deci, lat_deci, lonRad, latRad As Double
        Dim Enterosd, Enterregg, Totregmalla As Double
        Dim intervLonDec, intervLatDec As Double
        Dim ItaLon, ItaLon1, ItaLat, ItaLat1 As Double
        Dim ZonLon1, ZonLon11, ZonLon2, ZonLon21 As Double
        Dim LatSur1, LatSur2, LatSur11, LatSur12 As Double
        Dim NN11, NN21, NN12, NN22 As Double
        Dim interLon1, interLon2 As Double

        Dim PI As Double = Math.PI

        ' Grid origin at longitude 0 and latitude 90; the opposite corner is longitude 360,
        ' latitude -90.
        LonGrad = 0 : LonMin = 0 : LonSeg = 0
        latgradcal = 90 : latminutcal = 0 : latsegundcal = 0

        lon_deciZER = (LonSeg / 60 + LonMin) / 60 + LonGrad
        lonRadZER = lon_deciZER * (PI / 180)
        lat_deciZER = (latsegundcal / 60 + latminutcal) / 60 + latgradcal
        latRadZER = lat_deciZER * (PI / 180)

        lonTOPgrad = 360 : lonTOPmin = 0 : lonTOPseg = 0
        latTOPgrad = -90 : latTOPmin = 0 : latTOPseg = 0

        lon_deciTOP = (lonTOPseg / 60 + lonTOPmin) / 60 + lonTOPgrad
        lonRadTOP = lon_deciTOP * (PI / 180)
        lat_deciTOP = (latTOPseg / 60 + latTOPmin) / 60 + latTOPgrad
        latRadTOP = lat_deciTOP * (PI / 180)

        ' Grid spacing in degrees: every 0.25º for EGM96, every 1/60º for EGM08.
        If Trim(TipoGeoide) = "EGM96" Then
            minutosLat = 15 : pasoLon = 0.25 : minutosLon = 15 : pasoLat = 0.25
        End If
        If Trim(TipoGeoide) = "EGM08" Then
            minutosLat = 1 : pasoLon = 0.016666666666666666 : minutosLon = 1 : pasoLat = 0.016666666666666666
        End If

        lon_deci = (lonsegundos / 60 + lonminutos) / 60 + longrados
        lat_deci = (latsegundos / 60 + latminutos) / 60 + latgrados
        lonRad = lon_deci * (PI / 180)
        latRad = lat_deci * (PI / 180)

        ' Grid sizes: EGM96 721 rows by 1441 columns, EGM08 10801 rows by 21600 columns; the row
        ' count sets the latitude step below.
        If Trim(TipoGeoide) = "EGM96" Then
            Enterosd = 721 : Enterregg = 1441
        End If
        If Trim(TipoGeoide) = "EGM08" Then
            Enterosd = 10801 : Enterregg = 21600
        End If

        Totregmalla = Enterregg * Enterosd

        ' Western longitudes move into 0 to 360: -3.7 becomes 356.3.
        If lon_deci < 0 Then
            lon_deci = 360 + lon_deci
        End If

        ' Columns step by the grid's own interval, as the node longitudes below do: the EGM08 rows
        ' hold 21600 values and stop short of 360º, so 360 / (columns - 1) would not fit them.
        intervLonDec = pasoLon
        ' The latitude step is negative because rows run from 90 down to -90: (-90 - 90) / 720 =
        ' -0.25 for EGM96, so dividing by it counts rows southward from the pole.
        intervLatDec = (lat_deciTOP - lat_deciZER) / (Enterosd - 1)

        ' The cell around the point: the node before it (Floor) and the next one, as 1-based
        ' column and row numbers. Example, EGM96 at lon -3.7 and lat 40.1: lon_deci 356.3 gives
        ' columns 1426 and 1427, and floor(199.6) gives rows 200 and 201 (40.25º and 40º).
        ItaLon = Math.Floor((lon_deci - lon_deciZER) / intervLonDec) + 1
        ItaLon1 = Math.Floor((lon_deci - lon_deciZER) / intervLonDec) + 2
        ItaLat = Math.Floor((lat_deci - lat_deciZER) / intervLatDec) + 1
        ItaLat1 = Math.Floor((lat_deci - lat_deciZER) / intervLatDec) + 2

        ' For any longitude from -360º upward the offset is not negative, so the first branch runs
        ' and gives the node west of the point, e.g. column 1426 at (1426 - 1) × 0.25 = 356.25.
        If Math.Truncate((lon_deci - lon_deciZER) / intervLonDec) + 1 > 0 Then
            ZonLon1 = lon_deciZER + (ItaLon - 1) * pasoLon
        Else
            ZonLon1 = lon_deciZER + (ItaLon - Enterregg) * intervLonDec
        End If
        If Math.Truncate((lon_deci - lon_deciZER) / intervLonDec) + 2 > 0 Then
            ZonLon11 = lon_deciZER + (ItaLon1 - 1) * pasoLon
        Else
            ZonLon11 = lon_deciZER + (ItaLon1 - Enterregg) * pasoLon
        End If

        If Math.Truncate((lon_deci - lon_deciZER) / intervLonDec) + 1 > 0 Then
            ZonLon2 = lon_deciZER + (ItaLon - 1) * pasoLon
        Else
            ZonLon2 = lon_deciZER + (ItaLon - Enterregg) * intervLonDec
        End If
        If Math.Truncate((lon_deci - lon_deciZER) / intervLonDec) + 2 > 0 Then
            ZonLon21 = lon_deciZER + (ItaLon1 - 1) * pasoLon
        Else
            ZonLon21 = lon_deciZER + (ItaLon1 - Enterregg) * pasoLon
        End If

        ' Latitude of the cell's northern row, e.g. row 200 at 90 - 199 × 0.25 = 40.25.
        LatSur1 = lat_deciZER - (ItaLat - 1) * pasoLat
        LatSur2 = lat_deciZER - (ItaLat - 1) * pasoLat
        LatSur11 = lat_deciZER - (ItaLat1 - 1) * pasoLat
        LatSur12 = lat_deciZER - (ItaLat1 - 1) * pasoLat

        ' Fetching means scanning a grid file line by line, so it happens only when the cell
        ' changes; the cache lives in module fields.
        If ItaLon <> LonPant Or ItaLon1 <> LonP1ant Or ItaLat <> LatPant Or ItaLat1 <> LatP1ant Then
            rut_obtener_ondulaciones(ItaLon, ItaLon1, ItaLat, ItaLat1, NN11, NN21, NN12, NN22)
            ' A missing file ends the lookup here, before the cache is updated.
            If finalizar = True Then
                Form1.Cursor = Cursors.Default : Exit Sub
            End If
            LonPant = ItaLon
            LonP1ant = ItaLon1
            LatPant = ItaLat
            LatP1ant = ItaLat1
            NN11ant = NN11
            NN21ant = NN21
            NN12ant = NN12
            NN22ant = NN22
        Else
            NN11 = NN11ant
            NN21 = NN21ant
            NN12 = NN12ant
            NN22 = NN22ant
        End If

        ' Bilinear blend: first along the northern row (NN11 to NN21) and the southern row (NN12
        ' to NN22), then between rows. For -3.7, 40.1 on EGM96 the column weight is (356.3 -
        ' 356.25) / 0.25 = 0.2 and the row weight |40.1 - 40.25| / 0.25 = 0.6 toward the southern
        ' row. The southern row divides by pasoLat, equal to pasoLon in both grids.
        interLon1 = NN11 + (NN21 - NN11) * Math.Abs(lon_deci - ZonLon1) / pasoLon
        interLon2 = NN12 + (NN22 - NN12) * Math.Abs(lon_deci - ZonLon1) / pasoLat
        NN = interLon1 + (interLon2 - interLon1) * Math.Abs(lat_deci - LatSur1) / pasoLat

    End Sub
    ''' <summary>
    ''' Reads the undulations at two columns of two rows of the grid text file, all 1-based. EGM96
    ''' uses one file; EGM08 is split into 50 files chosen by the first row, and both rows are
    ''' shifted by the same amount to a row number inside that file. When the file is missing it
    ''' clicks Form1's Toolconectar button, shows a message and sets finalizar for the callers.
    ''' </summary>
    Private Sub rut_obtener_ondulaciones(ByVal columna1, ByVal columna2, ByVal fila1, ByVal fila2, ByRef NN11, ByRef NN21, ByRef NN12, ByRef NN22)

        ' calculo de NN11, NN12, NN21, NN22, a partir del geoide

        Dim finda1 As String, linea As String, vcar As String
        Dim cont1, cont2, cont3, tamlin As Integer, Geo(21600) As String
        Dim pm1 As String = ""
        Dim fichgeosup As Integer
        Dim pext1, pest1 As String
        Dim nlet As Integer, respu As Integer

        Dim ta6, ta7, ta8 As String

        ta6 = "No se dispone del Geoide solicitado"
        ta7 = ", de la WEB  de TelmeRia descargese el fichero correspondiente."
        ta8 = "Copie el fichero descargado, en la carpeta -Geoides- ."
        pest1 = ""
        If Trim(TipoGeoide) = "EGM96" Then pest1 = "\Geoides\EGM96.asc"
        If Trim(TipoGeoide) = "EGM08" Then
            ' The first file takes rows below 216; after it each file covers 216 rows, and the
            ' offset maps its first row to 1. Example: row 300 falls in EGM08_2 as row 300 - 215 =
            ' 85; rows from 10584 go to EGM08_50.
            If fila1 < 216 Then
                pest1 = "\Geoides\EGM08_1.asc"
            ElseIf fila1 >= 216 And fila1 < 432 Then
                pest1 = "\Geoides\EGM08_2.asc"
                fila1 = fila1 - 215 : fila2 = fila2 - 215
            ElseIf fila1 >= 432 And fila1 < 648 Then
                pest1 = "\Geoides\EGM08_3.asc"
                fila1 = fila1 - 431 : fila2 = fila2 - 431
            ElseIf fila1 >= 648 And fila1 < 864 Then
                pest1 = "\Geoides\EGM08_4.asc"
                fila1 = fila1 - 647 : fila2 = fila2 - 647
            ElseIf fila1 >= 864 And fila1 < 1080 Then
                pest1 = "\Geoides\EGM08_5.asc"
                fila1 = fila1 - 863 : fila2 = fila2 - 863
            ElseIf fila1 >= 1080 And fila1 < 1296 Then
                pest1 = "\Geoides\EGM08_6.asc"
                fila1 = fila1 - 1079 : fila2 = fila2 - 1079
            ElseIf fila1 >= 1296 And fila1 < 1512 Then
                pest1 = "\Geoides\EGM08_7.asc"
                fila1 = fila1 - 1295 : fila2 = fila2 - 1295
            ElseIf fila1 >= 1512 And fila1 < 1728 Then
                pest1 = "\Geoides\EGM08_8.asc"
                fila1 = fila1 - 1511 : fila2 = fila2 - 1511
            ElseIf fila1 >= 1728 And fila1 < 1944 Then
                pest1 = "\Geoides\EGM08_9.asc"
                fila1 = fila1 - 1727 : fila2 = fila2 - 1727
            ElseIf fila1 >= 1944 And fila1 < 2160 Then
                pest1 = "\Geoides\EGM08_10.asc"
                fila1 = fila1 - 1943 : fila2 = fila2 - 1943
            ElseIf fila1 >= 2160 And fila1 < 2376 Then
                pest1 = "\Geoides\EGM08_11.asc"
                fila1 = fila1 - 2159 : fila2 = fila2 - 2159
            ElseIf fila1 >= 2376 And fila1 < 2592 Then
                pest1 = "\Geoides\EGM08_12.asc"
                fila1 = fila1 - 2375 : fila2 = fila2 - 2375
            ElseIf fila1 >= 2592 And fila1 < 2808 Then
                pest1 = "\Geoides\EGM08_13.asc"
                fila1 = fila1 - 2591 : fila2 = fila2 - 2591
            ElseIf fila1 >= 2808 And fila1 < 3024 Then
                pest1 = "\Geoides\EGM08_14.asc"
                fila1 = fila1 - 2807 : fila2 = fila2 - 2807
            ElseIf fila1 >= 3024 And fila1 < 3240 Then
                pest1 = "\Geoides\EGM08_15.asc"
                fila1 = fila1 - 3023 : fila2 = fila2 - 3023
            ElseIf fila1 >= 3240 And fila1 < 3456 Then
                pest1 = "\Geoides\EGM08_16.asc"
                fila1 = fila1 - 3239 : fila2 = fila2 - 3239
            ElseIf fila1 >= 3456 And fila1 < 3672 Then
                pest1 = "\Geoides\EGM08_17.asc"
                fila1 = fila1 - 3455 : fila2 = fila2 - 3455
            ElseIf fila1 >= 3672 And fila1 < 3888 Then
                pest1 = "\Geoides\EGM08_18.asc"
                fila1 = fila1 - 3671 : fila2 = fila2 - 3671
            ElseIf fila1 >= 3888 And fila1 < 4104 Then
                pest1 = "\Geoides\EGM08_19.asc"
                fila1 = fila1 - 3887 : fila2 = fila2 - 3887
            ElseIf fila1 >= 4104 And fila1 < 4320 Then
                pest1 = "\Geoides\EGM08_20.asc"
                fila1 = fila1 - 4103 : fila2 = fila2 - 4103
            ElseIf fila1 >= 4320 And fila1 < 4536 Then
                pest1 = "\Geoides\EGM08_21.asc"
                fila1 = fila1 - 4319 : fila2 = fila2 - 4319
            ElseIf fila1 >= 4536 And fila1 < 4752 Then
                pest1 = "\Geoides\EGM08_22.asc"
                fila1 = fila1 - 4535 : fila2 = fila2 - 4535
            ElseIf fila1 >= 4752 And fila1 < 4968 Then
                pest1 = "\Geoides\EGM08_23.asc"
                fila1 = fila1 - 4751 : fila2 = fila2 - 4751
            ElseIf fila1 >= 4968 And fila1 < 5184 Then
                pest1 = "\Geoides\EGM08_24.asc"
                fila1 = fila1 - 4967 : fila2 = fila2 - 4967
            ElseIf fila1 >= 5184 And fila1 < 5400 Then
                pest1 = "\Geoides\EGM08_25.asc"
                fila1 = fila1 - 5183 : fila2 = fila2 - 5183
            ElseIf fila1 >= 5400 And fila1 < 5616 Then
                pest1 = "\Geoides\EGM08_26.asc"
                fila1 = fila1 - 5399 : fila2 = fila2 - 5399
            ElseIf fila1 >= 5616 And fila1 < 5832 Then
                pest1 = "\Geoides\EGM08_27.asc"
                fila1 = fila1 - 5615 : fila2 = fila2 - 5615
            ElseIf fila1 >= 5832 And fila1 < 6048 Then
                pest1 = "\Geoides\EGM08_28.asc"
                fila1 = fila1 - 5831 : fila2 = fila2 - 5831
            ElseIf fila1 >= 6048 And fila1 < 6264 Then
                pest1 = "\Geoides\EGM08_29.asc"
                fila1 = fila1 - 6047 : fila2 = fila2 - 6047
            ElseIf fila1 >= 6264 And fila1 < 6480 Then
                pest1 = "\Geoides\EGM08_30.asc"
                fila1 = fila1 - 6263 : fila2 = fila2 - 6263
            ElseIf fila1 >= 6480 And fila1 < 6696 Then
                pest1 = "\Geoides\EGM08_31.asc"
                fila1 = fila1 - 6479 : fila2 = fila2 - 6479
            ElseIf fila1 >= 6696 And fila1 < 6912 Then
                pest1 = "\Geoides\EGM08_32.asc"
                fila1 = fila1 - 6695 : fila2 = fila2 - 6695
            ElseIf fila1 >= 6912 And fila1 < 7128 Then
                pest1 = "\Geoides\EGM08_33.asc"
                fila1 = fila1 - 6911 : fila2 = fila2 - 6911
            ElseIf fila1 >= 7128 And fila1 < 7344 Then
                pest1 = "\Geoides\EGM08_34.asc"
                fila1 = fila1 - 7127 : fila2 = fila2 - 7127
            ElseIf fila1 >= 7344 And fila1 < 7560 Then
                pest1 = "\Geoides\EGM08_35.asc"
                fila1 = fila1 - 7343 : fila2 = fila2 - 7343
            ElseIf fila1 >= 7560 And fila1 < 7776 Then
                pest1 = "\Geoides\EGM08_36.asc"
                fila1 = fila1 - 7559 : fila2 = fila2 - 7559
            ElseIf fila1 >= 7776 And fila1 < 7992 Then
                pest1 = "\Geoides\EGM08_37.asc"
                fila1 = fila1 - 7775 : fila2 = fila2 - 7775
            ElseIf fila1 >= 7992 And fila1 < 8208 Then
                pest1 = "\Geoides\EGM08_38.asc"
                fila1 = fila1 - 7991 : fila2 = fila2 - 7991
            ElseIf fila1 >= 8208 And fila1 < 8424 Then
                pest1 = "\Geoides\EGM08_39.asc"
                fila1 = fila1 - 8207 : fila2 = fila2 - 8207
            ElseIf fila1 >= 8424 And fila1 < 8640 Then
                pest1 = "\Geoides\EGM08_40.asc"
                fila1 = fila1 - 8423 : fila2 = fila2 - 8423
            ElseIf fila1 >= 8640 And fila1 < 8856 Then
                pest1 = "\Geoides\EGM08_41.asc"
                fila1 = fila1 - 8639 : fila2 = fila2 - 8639
            ElseIf fila1 >= 8856 And fila1 < 9072 Then
                pest1 = "\Geoides\EGM08_42.asc"
                fila1 = fila1 - 8855 : fila2 = fila2 - 8855
            ElseIf fila1 >= 9072 And fila1 < 9288 Then
                pest1 = "\Geoides\EGM08_43.asc"
                fila1 = fila1 - 9071 : fila2 = fila2 - 9071
            ElseIf fila1 >= 9288 And fila1 < 9504 Then
                pest1 = "\Geoides\EGM08_44.asc"
                fila1 = fila1 - 9287 : fila2 = fila2 - 9287
            ElseIf fila1 >= 9504 And fila1 < 9720 Then
                pest1 = "\Geoides\EGM08_45.asc"
                fila1 = fila1 - 9503 : fila2 = fila2 - 9503
            ElseIf fila1 >= 9720 And fila1 < 9936 Then
                pest1 = "\Geoides\EGM08_46.asc"
                fila1 = fila1 - 9719 : fila2 = fila2 - 9719
            ElseIf fila1 >= 9936 And fila1 < 10152 Then
                pest1 = "\Geoides\EGM08_47.asc"
                fila1 = fila1 - 9935 : fila2 = fila2 - 9935
            ElseIf fila1 >= 10152 And fila1 < 10368 Then
                pest1 = "\Geoides\EGM08_48.asc"
                fila1 = fila1 - 10151 : fila2 = fila2 - 10151
            ElseIf fila1 >= 10368 And fila1 < 10584 Then
                pest1 = "\Geoides\EGM08_49.asc"
                fila1 = fila1 - 10367 : fila2 = fila2 - 10367
            ElseIf fila1 >= 10584 Then
                pest1 = "\Geoides\EGM08_50.asc"
                fila1 = fila1 - 10583 : fila2 = fila2 - 10583
            End If
        End If
        ' Dir returns empty text when the file is missing; Mid from position 10 drops the
        ' nine-character '\Geoides\' prefix to leave the file name.
        finda1 = Dir(oProyecto.direccionbase & pest1)
        If Trim(finda1) <> "" Then
            pm1 = "  " & Mid(pest1, 10, Len(pest1) - 9) & "  "
        End If
        If Trim(finda1) = "" Then
            Form1.Toolconectar.PerformClick()
            mensaje(ta6 & pm1 & ta7 & vbLf & ta8, "A", "Atención", respu)
            finalizar = True : Exit Sub
        End If

        fichgeosup = FreeFile()
        FileOpen(fichgeosup, oProyecto.direccionbase & pest1, OpenMode.Input)
        ' EGM08 files start with one header line, skipped so that line counts equal row numbers;
        ' EGM96 data starts on the first line.
        If Trim(TipoGeoide) = "EGM08" Then
            linea = LineInput(fichgeosup)
        End If
        While Not EOF(fichgeosup)
            linea = LineInput(fichgeosup)
            ' cont1 counts data lines; only the two requested rows are parsed.
            cont1 = cont1 + 1
            If cont1 <> fila1 And cont1 <> fila2 Then Continue While

            tamlin = Len(linea)
            cont2 = 1 : cont3 = 0 : pext1 = ""

            ' Splits on spaces, commas and control characters; tokens go to Geo from index 1, so a
            ' column number indexes its value directly.
            Do While True
                vcar = Mid(linea, cont2, 1)
                nlet = Asc(vcar)
                If vcar = " " Or vcar = "," Or nlet < 33 Then
                    cont2 = cont2 + 1 : If cont2 > tamlin Then Exit Do
                    Continue Do
                End If
                cont3 = cont3 + 1

                Do
                    vcar = Mid(linea, cont2, 1)
                    nlet = Asc(vcar)
                    If vcar = " " Or vcar = "," Or nlet < 33 Then
                        pext1 = "" : GoTo km1
                    End If
                    pext1 = pext1 + vcar : Geo(cont3) = pext1
                    cont2 = cont2 + 1 : If cont2 > tamlin Then Exit Do
                Loop
                Exit Do
km1:
            Loop
            ' The first row gives the northern pair and the second the southern pair; the file is
            ' closed as soon as the second row is read.
            If cont1 = fila1 Then
                NN11 = Val(Geo(columna1)) : NN21 = Val(Geo(columna2))
            End If
            If cont1 = fila2 Then
                NN12 = Val(Geo(columna1)) : NN22 = Val(Geo(columna2))

                FileClose(fichgeosup)
                Exit Sub
            End If

        End While

        ' Reached only when the file ends before the second row; values not found stay as passed
        ' in.
        FileClose(fichgeosup)

    End Sub
    ''' <summary>
    ''' Converts decimal WGS84 longitude and latitude into UTM easting and northing in the zone
    ''' containing the point. Only X and Y are returned; heights go in as zero and the other outputs
    ''' of FFtrans_Geodesicas_ProyectadasUTM land in locals.
    ''' </summary>
    Public Sub calcular_ProyectadasUTM(ByVal longitud As Double, ByVal latitud As Double, ByRef Xproyec As Double, ByRef Yproyec As Double)

        Dim segundos As Double, entero As Integer
        Dim Helipel As Double, Cota As Double
        Dim latgrad As Double, latmin As Double, latsegund As Double
        Dim longgrad As Double, longmin As Double, longseg1 As Double
        Dim longitud_strng As String
        Dim entero1 As Double

        'Calculo longitud y latitud geodesicas en grados, minutos y segundos (convencionales sexagesimales)
        'a partir de longitud y latitud geodesicas en grados decimales
        ' The whole degrees are read from all of the text, sign included, and the fraction times
        ' 60 gives minutes, with no seconds left over.
        entero1 = longitud
        entero = Math.Truncate(entero1)
        longitud_strng = Str(entero)
        segundos = entero1 - entero
        longgrad = Val(longitud_strng)
        longmin = segundos * 60
        longseg1 = 0

        ' Same split for latitude: 40.5 gives 40 degrees and 30 minutes.
        entero1 = latitud
        entero = Math.Truncate(entero1)
        longitud_strng = Str(entero)
        segundos = entero1 - entero
        latgrad = Val(longitud_strng)
        latmin = segundos * 60
        latsegund = 0

        Dim WWgrados, WWminutos, WWsegundos, Zortoel, Odulaci, NNliasi As Double

        'Calculo coordenadas UTM sobre el elipsoide global
        FFtrans_Geodesicas_ProyectadasUTM("global", longgrad, longmin, longseg1, latgrad, latmin, latsegund, Helipel, Zortoel, Xproyec, Yproyec, Odulaci, NNliasi, Cota, WWgrados, WWminutos, WWsegundos)

    End Sub
    ''' <summary>
    ''' Forward UTM on the WGS84 ellipsoid: picks the 6º zone from the longitude, then sums series
    ''' up to the eighth power of the longitude offset for easting and northing, with the meridian
    ''' arc added to the northing and everything scaled by 0.9996. Also returns the point scale
    ''' factor and the convergence; heights pass through.
    ''' </summary>
    Private Sub FFtrans_Geodesicas_ProyectadasUTM(ByVal ambito As String,
                                                 ByVal longrados As Double, ByVal lonminutos As Double, ByVal lonsegundos As Double,
                                                 ByVal latgrados As Double, ByVal latminutos As Double, ByVal latsegundos As Double,
                                                 ByVal Helip As Double, ByVal Zorto As Double, ByRef Xsal As Double, ByRef Ysal As Double, ByRef Zsal As Double, ByRef ZZsal As Double, ByRef kk As Double,
                                                 ByRef wwgrad As Double, ByRef wwmin As Double, ByRef wwseg As Double)

        Dim Elipsoide_A As Double, Elipsoide_B As Double
        Dim E_primera_cuad As Double, E_primera As Double, E_segunda_cuad As Double, E_segunda As Double
        Dim PI As Double = Math.PI
        Dim factcorre As Double
        Dim longdegre01 As Double, latdegre01 As Double, lonRad01 As Double, latRad01 As Double
        Dim husoUTM As Integer, zona As Double, ITAZONAUTM As Double
        Dim N As Double, No As Double, difLon As Double
        Dim coef1 As Double, coef2 As Double, coef3 As Double, coef4 As Double
        Dim coef5 As Double, coef6 As Double, coef7 As Double, coef8 As Double
        Dim fctd As Double, fctc As Double, fctb As Double, fcta As Double, fctb1 As Double
        Dim varo As Double
        Dim EsteUTM As Double, NorteUTM As Double
        Dim convergencia As Double, convergenciaGrad As Double

        ' Only the 'global' scope sets the semi-axes.
        If ambito = "global" Then
            Elipsoide_A = 6378137
            Elipsoide_B = 6356752.314245
        End If
        factcorre = 0.9996

        E_primera_cuad = (Elipsoide_A ^ 2 - Elipsoide_B ^ 2) / (Elipsoide_A ^ 2)
        E_primera = Math.Pow(E_primera_cuad, 0.5)
        E_segunda_cuad = (Elipsoide_A ^ 2 - Elipsoide_B ^ 2) / (Elipsoide_B ^ 2)
        E_segunda = Math.Pow(E_segunda_cuad, 0.5)
        longdegre01 = (lonsegundos / 60 + lonminutos) / 60 + longrados
        latdegre01 = (latsegundos / 60 + latminutos) / 60 + latgrados
        lonRad01 = longdegre01 * (PI / 180)
        latRad01 = latdegre01 * (PI / 180)
        ' Zone from longitude: -3.7º gives trunc(176.3 / 6) + 1 = 30, central meridian (30 - 30) ×
        ' 6 - 3 = -3º, offset -0.7º.
        husoUTM = Math.Truncate((180 + longdegre01) / 6) + 1
        zona = (husoUTM - 30) * 6 - 3

        ITAZONAUTM = Math.Truncate(latdegre01 / 8 + 11)

        ' Prime vertical radius and η = e'·cos φ at the point.
        N = Elipsoide_A / Math.Pow(1 - E_primera_cuad * Math.Pow(Math.Sin(latRad01), 2), 0.5)
        No = E_segunda * Math.Cos(latRad01)
        difLon = (longdegre01 - zona) * PI / 180

        coef1 = N * Math.Cos(latRad01)
        coef2 = -0.5 * N * Math.Pow(Math.Cos(latRad01), 2) * Math.Tan(latRad01)
        coef3 = -1 / 6 * N * Math.Pow(Math.Cos(latRad01), 3) * (1 - Math.Pow(Math.Tan(latRad01), 2) + Math.Pow(No, 2))
        coef4 = 1 / 24 * N * Math.Pow(Math.Cos(latRad01), 4) * Math.Tan(latRad01) * (5 - Math.Pow(Math.Tan(latRad01), 2) + 9 * Math.Pow(No, 2) + 4 * Math.Pow(No, 4))
        coef5 = 1 / 120 * N * Math.Pow(Math.Cos(latRad01), 5) * (5 - 18 * Math.Pow(Math.Tan(latRad01), 2) + Math.Pow(Math.Tan(latRad01), 4) + 14 * Math.Pow(No, 2) - 58 * Math.Pow(No, 2) * Math.Pow(Math.Tan(latRad01), 2))
        coef6 = -1 / 720 * N * Math.Pow(Math.Cos(latRad01), 6) * Math.Tan(latRad01) * (61 - 58 * Math.Pow(Math.Tan(latRad01), 2) + Math.Pow(Math.Tan(latRad01), 4) + 270 * Math.Pow(No, 2) - 330 * Math.Pow(No, 2) * Math.Pow(Math.Tan(latRad01), 2))
        coef7 = -1 / 5040 * N * Math.Pow(Math.Cos(latRad01), 7) * (61 - 479 * Math.Pow(Math.Tan(latRad01), 2) + 179 * Math.Pow(Math.Tan(latRad01), 4) - Math.Pow(Math.Tan(latRad01), 6))
        coef8 = 1 / 40320 * N * Math.Pow(Math.Cos(latRad01), 8) * Math.Tan(latRad01) * (1385 - 3111 * Math.Pow(Math.Tan(latRad01), 2) + 543 * Math.Pow(Math.Tan(latRad01), 4) - Math.Pow(Math.Tan(latRad01), 6))

        fctd = 1 + 0.75 * E_primera ^ 2 + 0.703125 * E_primera ^ 4 + 0.68359375 * E_primera ^ 6 +
            0.67291259765625 * E_primera ^ 8
        fctc = 0.75 * E_primera ^ 2 + 0.9375 * E_primera ^ 4 + 1.025390625 * E_primera ^ 6 +
            1.07666015625 * E_primera ^ 8
        fctb = 0.234375 * E_primera ^ 4 + 0.41015625 * E_primera ^ 6 + 0.538330078125 * E_primera ^ 8
        fcta = 0.068359375 * E_primera ^ 6 + 0.15380859375 * E_primera ^ 8
        fctb1 = 0.01922607421875 * E_primera ^ 8

        ' Meridian arc from the equator to the point's latitude, with the same series as the
        ' inverse routine.
        varo = Elipsoide_A * (1 - E_primera_cuad) * (fctd * latRad01 - fctc / 2 * Math.Sin(2 * latRad01) + fctb / 4 * Math.Sin(4 * latRad01) - fcta / 6 * Math.Sin(6 * latRad01) + fctb1 / 8 * Math.Sin(8 * latRad01))

        ' coef2, coef3, coef6 and coef7 are negative and are subtracted, so every term adds.
        EsteUTM = (coef1 * difLon - coef3 * Math.Pow(difLon, 3) + coef5 * Math.Pow(difLon, 5) - coef7 * Math.Pow(difLon, 7)) * factcorre
        NorteUTM = (varo - coef2 * Math.Pow(difLon, 2) + coef4 * Math.Pow(difLon, 4) - coef6 * Math.Pow(difLon, 6) + coef8 * Math.Pow(difLon, 8)) * factcorre

        ' Convergence angle in radians, as a series in the longitude offset.
        convergencia = difLon * Math.Sin(latRad01) + Math.Pow(difLon, 3) / 3 * Math.Sin(latRad01) * Math.Pow(Math.Cos(latRad01), 2) * (1 + 3 * Math.Pow(No, 2) + 2 * Math.Pow(No, 4)) _
                       + Math.Pow(difLon, 5) / 15 * Math.Sin(latRad01) * Math.Pow(Math.Cos(latRad01), 4) * Math.Pow(2 - Math.Tan(latRad01), 2)
        convergenciaGrad = convergencia * 180 / PI

        ' Point scale factor: 0.9996 times terms in the longitude offset and the latitude.
        kk = factcorre * (1 + Math.Pow(difLon, 2) / 2 * Math.Pow(Math.Cos(latRad01), 2) * (1 - Math.Pow(Math.Tan(latRad01), 2) + Math.Pow(No, 2))) * (1 + Math.Pow(difLon, 2) / 2 * Math.Pow(Math.Sin(latRad01), 2))

        wwgrad = Math.Truncate(convergenciaGrad) : wwmin = Math.Truncate((convergenciaGrad - wwgrad) * 60) : wwseg = ((convergenciaGrad - wwgrad) * 60 - wwmin) * 60

        ' Southern points get the 10,000,000 m false northing; every easting gets 500,000 m.
        latdegre01 = (latsegundos / 60 + latminutos) / 60 + latgrados
        Xsal = EsteUTM + 500000
        If latdegre01 >= 0 Then
            Ysal = NorteUTM
        Else
            Ysal = 10000000 + NorteUTM
        End If
        Zsal = Helip
        ZZsal = Zorto

    End Sub
    ''' <summary>
    ''' Same four-step chain as calcular_Proyectadas, starting either from signed angle parts
    ''' ('geodesicas', signs from OrientaEW and OrientaNS) or from global UTM coordinates
    ''' ('proyectadas', inverted with zone Huso1 and hemisphere Hemi11). Any other tipoentrada
    ''' leaves the angles at zero. The method, projection fields and local semi-axes must be set
    ''' first.
    ''' </summary>
    Public Sub calcular_ProyectadasLoc(ByVal tipoentrada As String, ByVal XproGlo As Double, ByVal YproGlo As Double,
                                                  ByVal vgradoslon As Double, ByVal vminutoslon As Double, ByVal vsegundoslon As Double,
                                                  ByVal vgradoslat As Double, ByVal vminutoslat As Double, ByVal vsegundoslat As Double,
                                                  ByVal Helip As Double, ByVal Zorto As Double,
                                                  ByRef Xproyec As Double, ByRef Yproyec As Double, ByRef Hproyec As Double, ByRef Zproyec As Double, ByRef NN As Double)

        facElipAGlobal = 6378137 : facElipBGlobal = 6356752.314245

        Dim Longdegre As Double, Longminute As Double, Longsegund As Double, Latdegre As Double, Latminute As Double, Latsegund As Double

        ' Angle parts arrive unsigned and take their signs from the orientation letters.
        If tipoentrada = "geodesicas" Then
            Longdegre = vgradoslon : Longminute = vminutoslon : Longsegund = vsegundoslon
            Latdegre = vgradoslat : Latminute = vminutoslat : Latsegund = vsegundoslat

            If OrientaEW = "W" Then
                If Longdegre <> 0 Then Longdegre = -Longdegre
                If Longminute <> 0 Then Longminute = -Longminute
                If Longsegund <> 0 Then Longsegund = -Longsegund
            End If
            If OrientaNS = "S" Then
                If Latdegre <> 0 Then Latdegre = -Latdegre
                If Latminute <> 0 Then Latminute = -Latminute
                If Latsegund <> 0 Then Latsegund = -Latsegund
            End If
        End If

        Dim WWgrados, WWminutos, WWsegundos As Double
        Dim Elipocota As Double

        Dim KKjacobi As Double

        Dim varxgrad, varysalida, varzsalida As Double
        ' Inverse UTM fills the angle parts; its Zorto output is the same Zorto passed in.
        If tipoentrada = "proyectadas" Then

            FFtrans_ProyectadasUTM_Geodesicas("global", XproGlo, YproGlo, Helip, Zorto, Huso1, Hemi11, latcentragrad, latcentramin, latcentraseg, loncentragrad, loncentramin, loncentraseg, falsonorte, falsoeste, factorescala, paralelo1grad, paralelo1min, paralelo1seg, paralelo2grad, paralelo2min, paralelo2seg, Longdegre, Longminute, Longsegund, Latdegre, Latminute, Latsegund, Elipocota, Zorto, KKjacobi, WWgrados, WWminutos, WWsegundos)

        End If

        Dim Xsal1, YSal1, zsal1 As Double

        ' From here as in calcular_Proyectadas: global geocentric with heights and NN, datum
        ' shift, local geodetic, projection.
        FFtrans_Geodesicas_Geocentricas("global", Longdegre, Longminute, Longsegund, Latdegre, Latminute, Latsegund, Helip, Zorto, Xsal1, YSal1, zsal1, NN)
        FFtrans_Geocentricas_Geocentricas("Glo_Loc", Xsal1, YSal1, zsal1, metodo, dX1, dY1, dZ1, rX1, rY1, rZ1, S1, dX2, dY2, dZ2, rX2, rY2, rZ2, S2, varxgrad, varysalida, varzsalida)
        FFtrans_Geocentricas_Geodesicas("local", varxgrad, varysalida, varzsalida, Longdegre, Longminute, Longsegund, Latdegre, Latminute, Latsegund, Elipocota)
        FFtrans_Geodesicas_Proyectadas("local", Longdegre, Longminute, Longsegund, Latdegre, Latminute, Latsegund, Elipocota,
                                       tipoproyectadas,
                                       latcentragrad, latcentramin, latcentraseg, loncentragrad, loncentramin, loncentraseg,
                                       falsonorte, falsoeste, factorescala,
                                       paralelo1grad, paralelo1min, paralelo1seg, paralelo2grad, paralelo2min, paralelo2seg,
                                       Xproyec, Yproyec, Hproyec, KKjacobi, WWgrados, WWminutos, WWsegundos)
        ' Zortogeneral comes from the height rules of the first step.
        Zproyec = Zortogeneral

    End Sub
    ''' <summary>
    ''' Loads the reduced UK shift grid file into mat_datosUK in two passes: the first counts lines
    ''' to size the array, the second parses each comma-separated line into columns 0 to 6 from row
    ''' 1.
    ''' </summary>
    Public Sub rut_cargarMatUK()
        Dim linea As String
        Dim pext1 As String
        Dim filfic As Integer, letraText As String, selecIniFin() As String

        filfic = FreeFile()
        pext1 = oProyecto.direccionbase & "\Geoides\OSTN15_NTv2-Redu.txt"
        FileOpen(filfic, pext1, OpenMode.Input)
        Dim cont1 As Integer

        While Not EOF(filfic)
            linea = LineInput(filfic)
            cont1 = cont1 + 1
        End While
        FileClose(filfic)
        ' Upper bound is the line count plus 10; row 0 is left empty.
        ReDim mat_datosUK(cont1 + 10, 7)

        filfic = FreeFile()
        pext1 = oProyecto.direccionbase & "\Geoides\OSTN15_NTv2-Redu.txt"
        FileOpen(filfic, pext1, OpenMode.Input)
        letraText = ","
        totlineasUK = 0
        While Not EOF(filfic)
            linea = LineInput(filfic)
            ' Six extra commas guarantee at least seven split parts, so a short line gives 0 for
            ' its missing values.
            linea = linea + ",,,,,,"
            totlineasUK = totlineasUK + 1
            selecIniFin = Split(linea, letraText)
            mat_datosUK(totlineasUK, 0) = Val(selecIniFin(0))
            mat_datosUK(totlineasUK, 1) = Val(selecIniFin(1))
            mat_datosUK(totlineasUK, 2) = Val(selecIniFin(2))
            mat_datosUK(totlineasUK, 3) = Val(selecIniFin(3))
            mat_datosUK(totlineasUK, 4) = Val(selecIniFin(4))
            mat_datosUK(totlineasUK, 5) = Val(selecIniFin(5))
            mat_datosUK(totlineasUK, 6) = Val(selecIniFin(6))
        End While
        FileClose(filfic)

    End Sub
    ''' <summary>
    ''' Corrects projected coordinates with the UK shift grid: finds the 1 km cell containing the
    ''' point, looks up its four corner nodes in mat_datosUK, interpolates the east, north and
    ''' height shifts bilinearly and applies them. When any corner is missing from the table the
    ''' inputs come back unchanged. rut_cargarMatUK must have run first.
    ''' </summary>
    Public Sub rut_CalculosAdicionales_UK(ByVal Xproyectada As Double, ByVal Yproyectada As Double, ByVal Helipproyectada As Double,
                       ByRef XproyectadaUK As Double, ByRef YproyectadaUK As Double, ByRef HelipproyectadaUK As Double)

        Dim Xind1 As Double, Yind1 As Double, se0 As Double, sn0 As Double, sg0 As Double, cont1 As Integer
        Dim se1 As Double, sn1 As Double, sg1 As Double, se2 As Double, sn2 As Double, sg2 As Double, se3 As Double, sn3 As Double, sg3 As Double
        Dim Xindex As Double, Yindex As Double, incx As Double, incy As Double, se4 As Double, sn4 As Double, sgS As Double
        Dim incE As Double, incN As Double, Indexor As Integer
        Dim Indexx As Integer, Indexy As Integer


        ' Cell corner in km: X 651234.5 and Y 313177.2 give indices 651 and 313 and the corner
        ' 651000, 313000.
        Xindex = Math.Truncate(Xproyectada / 1000)
        Yindex = Math.Truncate(Yproyectada / 1000)
        Xind1 = Xindex * 1000
        Yind1 = Yindex * 1000

        ' Same cell as the last complete lookup: the cached corner shifts are reused without
        ' searching.
        If Xindex = Xindexant And Yindex = Yindexant Then
            se0 = se0ant
            sn0 = sn0ant
            sg0 = sg0ant
            se1 = se1ant
            sn1 = sn1ant
            sg1 = sg1ant
            se2 = se2ant
            sn2 = sn2ant
            sg2 = sg2ant
            se3 = se3ant
            sn3 = sn3ant
            sg3 = sg3ant
        Else

            Indexx = Xindex
            Indexy = Yindex
            ' Node number of a corner, 701 nodes per row: 651 + 313 × 701 + 1 = 220065. Column 0
            ' of the table is searched linearly for it.
            Indexor = Indexx + Indexy * 701 + 1

            For cont1 = 1 To totlineasUK
                If Indexor = mat_datosUK(cont1, 0) Then
                    se0 = mat_datosUK(cont1, 3) : sn0 = mat_datosUK(cont1, 4) : sg0 = mat_datosUK(cont1, 5)
                    GoTo finbuscadatUK0
                End If
            Next
            ' Corner not found: no correction, and the cache stays as it was.
            XproyectadaUK = Xproyectada : YproyectadaUK = Yproyectada : HelipproyectadaUK = Helipproyectada
            Exit Sub
finbuscadatUK0:

            ' Corners go anticlockwise from the south-west: (x, y), (x+1, y), (x+1, y+1), (x,
            ' y+1).
            Indexx = Xindex + 1 : Indexy = Yindex
            Indexor = Indexx + Indexy * 701 + 1
            For cont1 = 1 To totlineasUK
                If Indexor = mat_datosUK(cont1, 0) Then
                    se1 = mat_datosUK(cont1, 3) : sn1 = mat_datosUK(cont1, 4) : sg1 = mat_datosUK(cont1, 5)
                    GoTo finbuscadatUK1
                End If
            Next
            XproyectadaUK = Xproyectada : YproyectadaUK = Yproyectada : HelipproyectadaUK = Helipproyectada
            Exit Sub
finbuscadatUK1:

            Indexx = Xindex + 1 : Indexy = Yindex + 1
            Indexor = Indexx + Indexy * 701 + 1
            For cont1 = 1 To totlineasUK
                If Indexor = mat_datosUK(cont1, 0) Then
                    se2 = mat_datosUK(cont1, 3) : sn2 = mat_datosUK(cont1, 4) : sg2 = mat_datosUK(cont1, 5)
                    GoTo finbuscadatUK2
                End If
            Next
            XproyectadaUK = Xproyectada : YproyectadaUK = Yproyectada : HelipproyectadaUK = Helipproyectada
            Exit Sub
finbuscadatUK2:

            Indexx = Xindex : Indexy = Yindex + 1
            Indexor = Indexx + Indexy * 701 + 1
            For cont1 = 1 To totlineasUK
                If Indexor = mat_datosUK(cont1, 0) Then
                    se3 = mat_datosUK(cont1, 3) : sn3 = mat_datosUK(cont1, 4) : sg3 = mat_datosUK(cont1, 5)
                    GoTo finbuscadatUK3
                End If
            Next
            XproyectadaUK = Xproyectada : YproyectadaUK = Yproyectada : HelipproyectadaUK = Helipproyectada
            Exit Sub
        End If
finbuscadatUK3:

        ' Fractions within the cell: 234.5 / 1000 = 0.2345 east and 0.1772 north; each corner is
        ' weighted by the product of the fractions toward it.
        incx = Xproyectada - Xind1 : incy = Yproyectada - Yind1
        incE = incx / 1000 : incN = incy / 1000

        'InterpUKTMse=se0*(1-incE)*(1-incN) + se1*incE(1-incN) + se2*incE*incN + se3*(1-incE)*incN
        se4 = (1 - incE) * (1 - incN) * se0 + incE * (1 - incN) * se1 + incE * incN * se2 + (1 - incE) * incN * se3

        sn4 = (1 - incE) * (1 - incN) * sn0 + incE * (1 - incN) * sn1 + incE * incN * sn2 + (1 - incE) * incN * sn3

        sgS = (1 - incE) * (1 - incN) * sg0 + incE * (1 - incN) * sg1 + incE * incN * sg2 + (1 - incE) * incN * sg3

        ' The cache is written after a full lookup and after a cache hit alike.
        Xindexant = Xindex
        Yindexant = Yindex
        se0ant = se0
        sn0ant = sn0
        sg0ant = sg0
        se1ant = se1
        sn1ant = sn1
        sg1ant = sg1
        se2ant = se2
        sn2ant = sn2
        sg2ant = sg2
        se3ant = se3
        sn3ant = sn3
        sg3ant = sg3

        XproyectadaUK = Xproyectada + se4 'Incremento de la componente horizontal en Este
        YproyectadaUK = Yproyectada + sn4 'Incremento de la componente horizontal en Norte
        HelipproyectadaUK = Helipproyectada - sgS 'Incremento de la componente vertical

    End Sub

End Module
