' Loads a road axis from a file in one of several named formats into the caller's ArrayList, then
' hands that list to rut_calcula_parametros. cargar_eje picks the reader from the trimmed format
' string. The Trimble Roads RXL reader works in three passes. First it parses the file's lines,
' element by element, into fixed-length records of the random-access scratch file intermedio.eje
' in the startup folder. Then it revisits each spiral record together with its neighbours to fill
' in the spiral parameter, and finally it copies the records with non-zero length, plus the
' closing record, into the list.
Option Strict Off
Option Explicit On 
Imports System.Math

Partial Module Modul_ejes
    ''' <summary>
    ''' Efrase1 and Efrase0 supply the body and title of the message shown when an RXL file has no
    ''' TrimbleRoad tag.
    ''' </summary>
    Dim Efrase0, Efrase1, Efrase2, Efrase3, Efrase4, Efrase5, Efrase6, Efrase7 As String
    Public ejeseleccionado As String
    Public contaEjes As Integer
    ''' <summary>
    ''' Reused buffer for every element added to the list; the RXL reader assigns all of its fields
    ''' before each Add, so no value carries over from the previous element.
    ''' </summary>
    Dim elementoeje As regismatplanta_proyec
    Public matnomplan(40) As String

    ''' <summary>
    ''' Matching is exact and case-sensitive after trimming, so "LandXML" or "Data convert" match no
    ''' branch. In that case nothing is added, and rut_calcula_parametros still runs on whatever
    ''' alisteje already holds.
    ''' </summary>
    Sub cargar_eje(ByVal nomEje As String, ByVal formatoEje As String, ByRef alisteje As ArrayList)
        Dim regisfon As New regisfondo
        rut_cargarIdioma()
        If Trim(formatoEje) = "CLIP" Then
            entra_planta_CLIP(nomEje, alisteje)
        End If
        If Trim(formatoEje) = "ISPOL" Then
            entra_planta_ISPOL(nomEje, alisteje)
        End If
        If Trim(formatoEje) = "INROADS" Then
            entra_planta_INROADS(nomEje, alisteje)
        End If
        If Trim(formatoEje) = "MDT" Then
            entra_planta_MDT(nomEje, alisteje)
        End If
        If Trim(formatoEje) = "LANDXML" Then
            entra_planta_LANDXML(nomEje, alisteje)
        End If
        If Trim(formatoEje) = "TRIMBLE ROADS (RXL)" Then
            entra_planta_TRIMBLE_ROADS_RXL(nomEje, alisteje)
        End If
        If Trim(formatoEje) = "MXROAD" Then
            entra_planta_MXROAD(nomEje, alisteje)
        End If
        If Trim(formatoEje) = "CARTOMAP" Then
            entra_planta_CARTOMAP(nomEje, alisteje)
        End If
        If Trim(formatoEje) = "PROTOPO" Then
            entra_planta_PROTOPO(nomEje, alisteje)
        End If
        If Trim(formatoEje) = "HTRAZADO" Then
            entra_planta_HTRAZADO(nomEje, alisteje)
        End If
        If Trim(formatoEje) = "SIERRASOFT" Then
            entra_planta_SIERRASOFT(nomEje, alisteje)
        End If
        If Trim(formatoEje) = "Data Convert" Then
            entra_planta_DATACONVERT(nomEje, alisteje)
        End If


        rut_calcula_parametros(alisteje)
    End Sub

    ''' <summary>
    ''' Only names whose last three characters are RXL, in any case, are read. A file must also
    ''' contain a &lt;TrimbleRoad tag somewhere before its alignment is parsed.
    ''' </summary>
    Private Sub entra_planta_TRIMBLE_ROADS_RXL(ByVal nomEjetot As String, ByRef alisteje As ArrayList)
        Dim fic1, fic2, a, filainv, paramep As Integer
        Dim elemeplanta As regismedioplanta
        Dim pasaentra As Boolean
        Dim angulo, pazfin, longitud, longant, pparame, pparameEje, cs As Double
        Dim t, azi, azf, mas1, linea, largo, vp, pparam, azmed As String
        Dim radio, radioant, pkfin, xcent, ycent, pxxfin, pyyfin, radiomedio As String
        Dim pk0, azp, X0, Y0, Z0 As Double
        Dim radioact, radio1, radio2 As Double
        Dim tipo, tipo1, tipo2 As Integer
        Dim raiz As String = System.Windows.Forms.Application.StartupPath
        Dim grados As Double = PI

        If UCase(Mid(nomEjetot, Len(nomEjetot) - 2, 3)) = "RXL" Then
            fic1 = FreeFile()
            FileOpen(fic1, nomEjetot, OpenMode.Input)
            ' This first pass only checks that the tag is present. The file is then closed and
            ' reopened so that parsing starts again from the first line.
            Do Until (EOF(fic1))       'Leemos el archivo 
                linea = LineInput(fic1)
                If InStr(1, linea, "<TrimbleRoad", CompareMethod.Text) Then
                    FileClose(fic1)
                    GoTo centrobar2
                End If
            Loop
            FileClose(fic1)
            MsgBox(Efrase1, MsgBoxStyle.Information, Efrase0)
            Exit Sub
centrobar2:
            fic1 = FreeFile()
            FileOpen(fic1, nomEjetot, OpenMode.Input)
            Dim tamaregis As Integer = Len(elemeplanta)
            fic2 = FreeFile()
            ' Random-access file whose record length equals the record structure's length, so
            ' FilePut and FileGet address whole records by number. Records that are never written
            ' keep whatever the file already held.
            FileOpen(fic2, raiz & "\" & "intermedio.eje", OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Default, tamaregis)
            ' Record 1 only carries 9 in ppk and records 2 and 3 are never written; filainv starts
            ' at 3, so the first element lands in record 4.
            elemeplanta.ppk = 9
            FilePut(fic2, elemeplanta, 1)
            filainv = 3
            paramep = 0
            ' Every string starts empty, so Val on a field that is never read gives 0.
            t = ""
            azmed = ""
            pparam = ""
            radioant = ""
            azi = ""
            radio = ""
            pkfin = ""
            largo = ""
            vp = ""
            azf = ""
            pxxfin = ""
            pyyfin = ""
            xcent = ""
            ycent = ""
            radiomedio = ""
Inicio_rxl:
            '*******************************************************************
            Do Until (EOF(fic1))       'Leemos el archivo 
                linea = LineInput(fic1)

                ' Lines outside a HorizontalAlignment block are skipped. Once the opening tag is
                ' found, pasaentra keeps the GoTo loop at Linerxl reading lines inside the block
                ' until its closing tag or the end of the file.
                If InStr(1, linea, "<HorizontalAlignment>", CompareMethod.Text) = 0 Then GoTo Siguipar
                pasaentra = True

Linerxl:
                If Not EOF(fic1) Then
                    linea = LineInput(fic1)
                Else
                    pasaentra = False
                    GoTo Siguipar
                End If


                ' The record takes the strings handed to the reading routine: t goes to ppk, azmed
                ' to pxx and pparam to pyy. azi is divided by 0.9 (scaled by 100/90, so 45 becomes
                ' 50) before going to paz. The strings are cleared first so that a field left
                ' empty reads as 0 instead of the previous element's value.
                If InStr(1, linea, "<Straight>", CompareMethod.Text) Then
                    'LEE TRAMO RECTO
                    t = "" : azmed = "" : pparam = "" : radioant = "" : azi = "" : radio = ""
                    pkfin = "" : largo = "" : vp = "" : azf = "" : pxxfin = "" : pyyfin = "" : xcent = ""
                    'AQUI LEE LAS CARACTERISTICAS DEL TRAMO RECTO
                    procesa_linea_rxl(fic1, t, azi, pparam, azmed, largo, vp, azf, pyyfin, pxxfin)
                    filainv = filainv + 1
                    elemeplanta.ppk = Val(t)
                    elemeplanta.pxx = Val(azmed)
                    elemeplanta.pyy = Val(pparam)
                    elemeplanta.paz = Val(azi) / 0.9
                    ' A straight has zero radius and zero parameter; ptipo 1 marks it as a
                    ' straight.
                    elemeplanta.pradio = 0
                    elemeplanta.pparam = 0
                    elemeplanta.plongi = Val(largo)
                    elemeplanta.ptipo = 1
                    FilePut(fic2, elemeplanta, filainv)
                    azp = Val(t)
                    longant = Val(largo)
                    tipo1 = 1
                    radio1 = 0
                    angulo = Val(azi) * 200 / grados
                End If

                If InStr(1, linea, "<EntrySpiral", CompareMethod.Text) Then
                    'LEE CLOTOIDE ENTRADA
                    t = "" : azmed = "" : pparam = "" : radioant = "" : azi = "" : azf = "" : radio = ""
                    pkfin = "" : largo = "" : vp = "" : azf = "" : pxxfin = "" : pyyfin = "" : xcent = ""
                    mas1 = ""
                    procesa_clotoide_entra_rxl(fic1, t, azi, pparam, azmed, mas1, largo, radio, vp, azf, pyyfin, pxxfin)
                    filainv = filainv + 1
                    ' A left-hand spiral gets a minus sign on its radius, so 250 becomes -250.
                    ' That sign later decides which parameter formula applies between two arcs.
                    If mas1 = "Left" Then
                        radio = "-" & radio
                    End If
                    radioact = Val(radio)            'RADIO en metros...
                    longitud = Val(largo)    'Longitud en m
                    cs = radioact * longitud               'como me sale negativa la cambio
                    If radioact < 0 Then
                        cs = cs * (-1)
                    End If
                    ' The spiral parameter is left at 0 here and computed in the second pass,
                    ' which needs the neighbouring elements.
                    pparame = 0
                    elemeplanta.ppk = Val(t)
                    elemeplanta.pxx = Val(azmed)
                    elemeplanta.pyy = Val(pparam)
                    elemeplanta.paz = Val(azi) / 0.9
                    elemeplanta.pradio = radioact
                    elemeplanta.pparam = pparame
                    elemeplanta.plongi = longitud
                    elemeplanta.ptipo = 3
                    FilePut(fic2, elemeplanta, filainv)
                    azp = Val(t)
                    longant = Val(largo)
                    tipo1 = 3
                    radio1 = Val(radio)
                End If
                If InStr(1, linea, "<ExitSpiral", CompareMethod.Text) Then
                    'LEE CLOTOIDE SALIDA
                    t = "" : azmed = "" : pparam = "" : radioant = "" : azi = "" : azf = "" : radio = ""
                    pkfin = "" : largo = "" : vp = "" : azf = "" : pxxfin = "" : pyyfin = "" : xcent = ""
                    mas1 = ""
                    'AQUI LEE LAS CARACTERISTICAS DE LA CLOTOIDE
                    procesa_clotoide_sal_rxl(fic1, t, azi, pparam, azmed, mas1, largo, radio, vp, azf, pyyfin, pxxfin)
                    filainv = filainv + 1
                    If mas1 = "Left" Then
                        radio = "-" & radio
                    End If
                    radioact = Val(radio)            'RADIO en METROS...
                    longitud = Val(largo)          'Longitud en metros
                    cs = radioact * longitud             'Como me sale negativa la cambio
                    If radioact < 0 Then
                        cs = cs * (-1)
                    End If
                    pparame = 0
                    elemeplanta.ppk = Val(t)
                    elemeplanta.pxx = Val(azmed)
                    elemeplanta.pyy = Val(pparam)
                    elemeplanta.paz = Val(azi) / 0.9
                    elemeplanta.pradio = radioact
                    elemeplanta.pparam = pparame
                    elemeplanta.plongi = longitud
                    elemeplanta.ptipo = 3
                    FilePut(fic2, elemeplanta, filainv)
                    azp = Val(t)
                    longant = Val(largo)
                    tipo1 = 3
                    radio1 = Val(radio)
                End If

                ' Arcs are stored as type 2 with their signed radius. The tipo1 and radio1 values
                ' set here are reassigned in the second pass before they are used.
                If InStr(1, linea, "<Arc", CompareMethod.Text) Then

                    'LEE ARCO
                    t = "" : azmed = "" : pparam = "" : radioant = "" : azi = "" : azf = "" : radio = ""
                    pkfin = "" : largo = "" : vp = "" : azf = "" : pxxfin = "" : pyyfin = "" : xcent = ""
                    mas1 = ""
                    procesa_arco_rxl(fic1, t, azi, pparam, azmed, mas1, largo, radio, vp, azf, pyyfin, pxxfin)
                    filainv = filainv + 1
                    If mas1 = "Left" Then
                        radio = "-" & radio
                    End If
                    elemeplanta.ppk = Val(t)
                    elemeplanta.pxx = Val(azmed)
                    elemeplanta.pyy = Val(pparam)
                    elemeplanta.paz = Val(azi) / 0.9
                    elemeplanta.pradio = Val(radio)
                    elemeplanta.pparam = 0
                    elemeplanta.plongi = Val(largo)
                    elemeplanta.ptipo = 2
                    FilePut(fic2, elemeplanta, filainv)
                    azp = Val(t)
                    longant = Val(largo)
                    tipo1 = 1
                    radio1 = Val(radio)
                End If

                If InStr(1, linea, "</HorizontalAlignment>", CompareMethod.Text) Then
                    ' vp, pxxfin, pyyfin and azf are not cleared here. The closing record
                    ' therefore takes the values of those four fields left by the last element
                    ' read in this block.
                    t = "" : azmed = "" : pparam = "" : azi = "" : radio = ""
                    pkfin = "" : largo = ""
                    pazfin = Val(azf)
                    filainv = filainv + 1

                    elemeplanta.ppk = Val(vp)
                    elemeplanta.pxx = Val(pxxfin)
                    elemeplanta.pyy = Val(pyyfin)
                    elemeplanta.paz = pazfin / 0.9
                    elemeplanta.pradio = 0
                    elemeplanta.pparam = 0
                    elemeplanta.plongi = 0
                    ' Type 0 marks the end of an alignment. Clearing pasaentra sends the outer
                    ' loop back to scanning for another HorizontalAlignment block.
                    elemeplanta.ptipo = 0
                    FilePut(fic2, elemeplanta, filainv)
                    pasaentra = False
                End If


Siguipar:
                If pasaentra = True Then
                    GoTo Linerxl
                End If

            Loop
        End If


        'fin de programa LEE

        'RUTINA INFORMACION DEL FICHERO TEMPORAL COMPLETARLO
        For a = 5 To filainv - 1
            ' Each record from 5 up to the one before the last is read together with its
            ' neighbours a-1 and a+1, all inside the written range 4 to filainv. The first
            ' element, record 4, keeps the zero parameter it got while reading.
            FileGet(fic2, elemeplanta, a - 1)
            radio1 = elemeplanta.pradio
            tipo1 = elemeplanta.ptipo
            FileGet(fic2, elemeplanta, a + 1)
            radio2 = elemeplanta.pradio
            tipo2 = elemeplanta.ptipo
            FileGet(fic2, elemeplanta, a)
            radioact = elemeplanta.pradio
            pparame = elemeplanta.pparam
            tipo = elemeplanta.ptipo
            longitud = elemeplanta.plongi
            ' A spiral followed by an end record has no real successor, so one is assumed. After a
            ' straight it is an arc with the spiral's own radius; after an arc it is a straight.
            If (a = filainv - 1 Or tipo2 = 0) And tipo = 3 Then
                If tipo1 = 1 Then
                    tipo2 = 2
                    radio2 = radioact
                End If
                If tipo1 = 2 Then
                    tipo2 = 1
                    radio2 = 0
                End If
            End If

            ' Straight, spiral, arc: A = sqrt(|R2 x L|). For example, R2 = -400 and L = 100 give
            ' 40000, so A = 200.
            If tipo1 = 1 And tipo = 3 And tipo2 = 2 Then
                pparameEje = radio2 * longitud
                If pparameEje < 0 Then
                    pparameEje = (-1) * pparameEje
                End If
                pparame = Sqrt(pparameEje)
            End If
            ' Arc, spiral, straight: the preceding arc's radius is used the same way.
            If tipo1 = 2 And tipo = 3 And tipo2 = 1 Then
                pparameEje = radio1 * longitud
                If pparameEje < 0 Then
                    pparameEje = (-1) * pparameEje
                End If
                pparame = Sqrt(pparameEje)
            End If

            ' Between two arcs turning the same way, A = sqrt(L x R1 x R2 / |R2 - R1|). For
            ' example, L = 50, R1 = 300 and R2 = 600 give 50 x 180000 / 300 = 30000, so A is about
            ' 173.2. Between arcs of opposite sign, the spiral's own radius is used instead:
            ' sqrt(L x |R|).
            If tipo1 = 2 And tipo = 3 And tipo2 = 2 Then
                If radio1 > 0 And radio2 > 0 Or radio1 < 0 And (radio2 < 0) Then
                    pparame = Sqrt(longitud * radio1 * radio2 / Math.Abs(radio2 - radio1))
                End If
                If radio1 > 0 And radio2 < 0 Or radio1 < 0 And (radio2 > 0) Then
                    pparame = Sqrt(longitud * Math.Abs(radioact))
                End If
            End If
            ' A spiral after an arc and before another spiral takes the arc's radius. The mirror
            ' case below, spiral then spiral then arc, takes the following arc's radius.
            If tipo1 = 2 And tipo = 3 And tipo2 = 3 Then
                pparameEje = radio1 * longitud
                If pparameEje < 0 Then
                    pparameEje = (-1) * pparameEje
                End If
                pparame = Sqrt(pparameEje)
            End If

            If tipo1 = 3 And tipo = 3 And tipo2 = 2 Then
                pparameEje = radio2 * longitud
                If pparameEje < 0 Then
                    pparameEje = (-1) * pparameEje
                End If
                pparame = Sqrt(pparameEje)
            End If
            ' Any other combination writes back the parameter the record already had.
            elemeplanta.pparam = pparame
            FilePut(fic2, elemeplanta, a)
        Next

        'RUTINA PASO FICHERO TEMPORAL AL FICHERO DEFINITIVO DEL EJE
        If filainv > 4 Then
            ' Records of zero length are dropped, except the last one, which is forced to type 0
            ' and length 0. This also drops the closing records of earlier alignments in the same
            ' file.
            For a = 4 To filainv
                FileGet(fic2, elemeplanta, a)
                pk0 = elemeplanta.ppk
                X0 = elemeplanta.pxx
                Y0 = elemeplanta.pyy
                Z0 = elemeplanta.paz
                radioact = elemeplanta.pradio
                pparame = elemeplanta.pparam
                longitud = elemeplanta.plongi
                tipo = elemeplanta.ptipo
                If a <> filainv And longitud = 0 Then GoTo noentra5
                If a = filainv Then
                    longitud = 0
                    tipo = 0
                End If
                ' Z0 holds the record's azimuth and goes to proAz, while proZ is set to 0. The
                ' second point, centre and remaining fields are zeroed here; cargar_eje passes the
                ' list to rut_calcula_parametros once this routine returns.
                elementoeje.protipo = tipo
                elementoeje.propk = pk0
                elementoeje.proX = X0
                elementoeje.proY = Y0
                elementoeje.proZ = 0
                elementoeje.proAz = Z0
                elementoeje.prolongitud = longitud
                elementoeje.proradio = radioact
                elementoeje.proparam = pparame
                elementoeje.proX2 = 0
                elementoeje.proY2 = 0
                elementoeje.proxcentro = 0
                elementoeje.proycentro = 0
                elementoeje.proM = 0
                elementoeje.proN = 0
                elementoeje.proAzperpen1 = 0
                elementoeje.proAzperpen2 = 0
                alisteje.Add(elementoeje)
noentra5:
            Next
        End If

        ' rutina fin programa principal y fichero temporal
        '*****************************************************************************
        FileClose(fic1)
        ' The scratch file is only closed and stays in the startup folder, so the next load opens
        ' it again with its old records.
        FileClose(fic2)
    End Sub


End Module
