Imports System.Math
Imports System.Double
Imports System.Runtime.InteropServices.Marshal

Imports System.Windows.Forms.Application

Imports Microsoft.Win32

Partial Module Modul_graficos

    ''' <summary>
    ''' Fixed-length strings (VBFixedString) give each record of this structure the same byte size
    ''' when it is written or read with the Visual Basic file functions, so records can be found by
    ''' position; ftipo and ftipoori hold 20 characters, and ftexto and fcapa hold 30.
    ''' </summary>
    Structure regisfondo
        Dim factivado As Boolean
        <VBFixedString(20)> Dim ftipo As String
        Dim fx1 As Double
        Dim fy1 As Double
        Dim fz1 As Double
        Dim fx2 As Double
        Dim fy2 As Double
        Dim fz2 As Double
        Dim fxcorte As Double
        Dim fycorte As Double
        Dim fgrosor As Double
        Dim frotacion As Double
        <VBFixedString(30)> Dim ftexto As String
        Dim fnumcolor As Integer
        Dim fnumcolorVB As Double
        <VBFixedString(30)> Dim fcapa As String
        <VBFixedString(20)> Dim ftipoori As String
    End Structure

    ''' <summary>
    ''' Computes chainage (PK) marks along the plan alignment in alisteje, from a rounded start PK
    ''' up to the last entry's PK. For each mark it finds the element that contains it and calls the
    ''' matching analiza_* routine to get X, Y and herr. Results go into matdibupla (column 0 PK, 1
    ''' X, 2 Y, 3 herr) and matdibuplatip (1 recta, 2 arco, 3 clotoide), indexed by
    ''' numsecmentosPKeje.
    ''' </summary>
    Private Sub rut_calculo_intervalosPK_eje(ByRef alisteje As ArrayList)

        Dim intPKmaestro As Integer
        Dim intPKnormal As Integer
        Dim regismatrizEJEplanta As New Modul_ejes.regismatplanta_proyec
        ' The master interval sets how the start PK is rounded. The normal interval is used as the
        ' step only when both PK displays are switched on.
        intPKmaestro = oProyecto.eje_intervaloPKmaestro
        intPKnormal = oProyecto.eje_intervaloPKnormal

        ' This check comes after the intervals are read, so an empty list leaves
        ' numsecmentosPKeje, the arrays and calIntervalPKeje untouched.
        If alisteje.Count = 0 Then Exit Sub

        Dim miaz As Double
        Dim miazS As Double
        Dim herr As Double
        Dim miazP As Double
        Dim miaz0 As Double
        Dim miL0 As Double
        Dim minc As Double
        Dim miL As Double
        Dim miparamA As Double
        Dim mirO2 As Double
        Dim miparamO As Double
        Dim miparam As Double
        Dim mir As Double
        Dim mipk As Double
        Dim miPKS As Double
        Dim miPK0 As Double
        Dim miPKinicio As Double
        Dim miPKfinal As Double
        Dim mirO As Double
        Dim miPKsig As Double
        Dim miRadioA As Double
        Dim miRadio2 As Double
        Dim miRadio0 As Double
        Dim miradio As Double
        Dim itipo As Integer
        Dim itipoA As Integer
        Dim itipoO As Integer
        Dim mitipo As String
        Dim mitipoO As String
        Dim mixS As Double
        Dim mixR As Double
        Dim mixP As Double
        Dim mix0 As Double
        Dim mix As Double
        Dim mixN As Double
        Dim mixO As Double
        Dim mixI As Double
        Dim miyS As Double
        Dim miyR As Double
        Dim miyP As Double
        Dim miy0 As Double
        Dim miy As Double
        Dim miyN As Double
        Dim miyO As Double
        Dim miyI As Double
        Dim ww As Integer

        ' Nothing is computed unless the master PK display is on, and in that case
        ' calIntervalPKeje is not set either.
        If oProyecto.eje_verPKmaestro Then
            mitipo = ""
            mitipoO = ""
            ' Each list entry is the start point of an element, so the first entry's PK is the
            ' alignment start and the last entry's PK is its end. The last entry is only ever read
            ' as an end point.
            regismatrizEJEplanta = alisteje(0)
            mirO = regismatrizEJEplanta.propk
            regismatrizEJEplanta = alisteje(alisteje.Count - 1)
            miPKfinal = regismatrizEJEplanta.propk

            ' Example with a master interval of 1000: a start PK of 1234.5 truncates to 1234 and
            ' is rounded down to 1000, so the first mark can lie before the start. A start of 600
            ' is raised to 1000, and a start of 0 stays 0.
            mipk = Int(mirO)

            If oProyecto.eje_verPKmaestro Then
                If mipk < intPKmaestro And mipk <> 0 Then
                    mipk = intPKmaestro
                End If
                If mipk > intPKmaestro Then
                    mipk = Int(mipk / intPKmaestro) * intPKmaestro
                End If
            End If

            ' When the normal marks are also on, a value above the normal interval is again
            ' rounded down to a multiple of the master interval, not the normal one. For example,
            ' 1000 with a normal interval of 100 stays 1000.
            If oProyecto.eje_verPKnormal Then
                If mipk < intPKnormal And mipk <> 0 Then
                    mipk = intPKnormal
                End If
                If mipk > intPKnormal Then
                    mipk = Int(mipk / intPKmaestro) * intPKmaestro
                End If
            End If

            mir = mipk

            ' The counter is reset here, so each run overwrites the arrays from index 1 onward.
            numsecmentosPKeje = 0

            ' Each pass of the Do loop scans every element for the current mark mir, then advances
            ' mir by one interval.
            Do
                ' Bucle de cad tipo de elemento en planta
                For ww = 0 To alisteje.Count - 2

                    ' cargar datos del elemento actual
                    regismatrizEJEplanta = alisteje(ww)
                    itipo = regismatrizEJEplanta.protipo
                    miPKinicio = regismatrizEJEplanta.propk
                    mix = regismatrizEJEplanta.proX
                    miy = regismatrizEJEplanta.proY
                    miaz = regismatrizEJEplanta.proAz
                    miradio = regismatrizEJEplanta.proradio
                    miL = regismatrizEJEplanta.prolongitud
                    miparam = regismatrizEJEplanta.proparam

                    'cargar datos del elemento posterior
                    regismatrizEJEplanta = alisteje(ww + 1)
                    miPKsig = regismatrizEJEplanta.propk
                    mixN = regismatrizEJEplanta.proX
                    miyN = regismatrizEJEplanta.proY

                    ' Rounding the start PK to 6 decimals lets a mark that equals an element's
                    ' start pass the inclusive test, even when the stored PK carries a tiny
                    ' floating-point excess.
                    miPKinicio = Round(miPKinicio, 6)

                    ' The start is inclusive and the end strict, so a marker on an element
                    ' boundary is stored once, by the element that starts there.
                    If miPKinicio <= mir And mir < miPKsig Then
                        ' analizar caso de recta
                        If itipo = 1 Then
                            ' A zero-length element is skipped, which leaves the mark to the
                            ' element that follows it.
                            If miL = 0 Then Continue For
                            miPK0 = miPKinicio
                            mix0 = mix
                            miy0 = miy
                            miaz0 = miaz
                            miL0 = miL
                            miRadio0 = miradio
                            mixO = mix
                            miyO = miy

                            mixI = mix
                            miyI = miy
                            ' minc is the distance along the element from its start to the mark.
                            ' For example, an element starting at PK 1234.5 with a mark at 1300
                            ' gives minc = 65.5.
                            minc = mir - miPKinicio
                            analiza_recta(miPK0, mix0, miy0, miaz0, minc, mixR, miyR, herr)
                            mixP = mixR
                            miyP = miyR
                            miazP = herr
                            mitipo = "recta"

                            numsecmentosPKeje = numsecmentosPKeje + 1
                            ' The counter is incremented before storing, so entries occupy indices
                            ' 1 to numsecmentosPKeje and index 0 is not written.
                            matdibuplatip(numsecmentosPKeje) = 1
                            matdibupla(numsecmentosPKeje, 0) = mir
                            matdibupla(numsecmentosPKeje, 1) = mixP
                            matdibupla(numsecmentosPKeje, 2) = miyR
                            matdibupla(numsecmentosPKeje, 3) = herr
                        End If

                        ' analizar caso de arco
                        If itipo = 2 Then
                            If miL = 0 Then Continue For
                            miPK0 = miPKinicio
                            mix0 = mix
                            miy0 = miy
                            miaz0 = miaz
                            miL0 = miL
                            miRadio0 = miradio
                            mixO = mix
                            miyO = miy

                            mixI = mix
                            miyI = miy
                            minc = mir - miPKinicio
                            ' The arc routine also takes the element's radius, measured from the
                            ' same start point and azimuth as the straight case.
                            analiza_circulo(miPK0, mix0, miy0, miaz0, miRadio0, minc, mixR, miyR, herr)
                            mixP = mixR
                            miyP = miyR
                            miazP = herr
                            mitipo = "arco"

                            numsecmentosPKeje = numsecmentosPKeje + 1
                            matdibuplatip(numsecmentosPKeje) = 2
                            matdibupla(numsecmentosPKeje, 0) = mir
                            matdibupla(numsecmentosPKeje, 1) = mixP
                            matdibupla(numsecmentosPKeje, 2) = miyR
                            matdibupla(numsecmentosPKeje, 3) = herr

                        End If

                        ' analizar caso de clotoide
                        If itipo = 3 Then
                            If miL = 0 Then Continue For
                            miPK0 = miPKinicio
                            mix0 = mix
                            miy0 = miy
                            miaz0 = miaz
                            miL0 = miL
                            miRadio0 = miradio
                            miparamO = miparam
                            mixO = mix
                            miyO = miy
                            'obtener antes el tipo del pk -AAA-
                            If ww > 0 Then
                                regismatrizEJEplanta = alisteje(ww - 1)
                                itipoA = regismatrizEJEplanta.protipo
                                miRadioA = regismatrizEJEplanta.proradio
                                miparamA = regismatrizEJEplanta.proparam

                                If itipoA = 1 Then mitipo = "recta"
                                If itipoA = 2 Then mitipo = "arco"
                                If itipoA = 3 Then mitipo = "clotoide"
                            Else
                                mitipo = ""
                            End If

                            'obtener el tipo del pk -BBB- ´para ello incrementamos en +1 ww
                            regismatrizEJEplanta = alisteje(ww + 1)
                            itipoO = regismatrizEJEplanta.protipo
                            miPKS = regismatrizEJEplanta.propk
                            mixS = regismatrizEJEplanta.proX
                            miyS = regismatrizEJEplanta.proY
                            miazS = regismatrizEJEplanta.proAz
                            miRadio2 = regismatrizEJEplanta.proradio
                            mirO2 = regismatrizEJEplanta.proparam

                            ' When the following entry is the list's final point, it starts no
                            ' element, so its type is replaced. After a recta it is treated as an
                            ' arco with this clothoid's radius; after an arco it is treated as a
                            ' recta with radius 0. In any other case, mitipoO keeps the value it
                            ' held from an earlier mark.
                            If ww <> alisteje.Count - 2 Then
                                'Si el punto siguente del pk B no es el punto final de -la lista-
                                If itipoO = 1 Then mitipoO = "recta"
                                If itipoO = 2 Then mitipoO = "arco"
                                If itipoO = 3 Then mitipoO = "clotoide"
                            Else
                                'Si el punto siguente del pk B SI es el punto final de -la lista-
                                ' imponemos que el elemento B sea la condicion opuesta al elemento -AAA-
                                If mitipo = "recta" Then mitipoO = "arco" : miRadio2 = miradio : mirO2 = 0
                                If mitipo = "arco" Then mitipoO = "recta" : miRadio2 = 0 : mirO2 = 0
                            End If

                            mixI = mix
                            miyI = miy
                            minc = mir - miPKinicio
                            miaz0 = miaz
                            miRadio0 = miradio
                            miparamO = miparam
                            ' Beyond the start point, azimuth and offset, the routine also
                            ' receives the clothoid parameter, both neighbouring radii, the
                            ' far-end data and both neighbour type strings. It returns X, Y and
                            ' herr the same way as the other two cases.
                            analiza_rep_clotoide(miPK0, mix0, miy0, miaz0, miRadio0, minc, miparamO, miRadioA, miRadio2, miPKS, miazS, mixS, miyS, mitipo, mitipoO, mixR, miyR, herr)
                            mixP = mixR
                            miyP = miyR
                            miazP = herr
                            mitipo = "clotoide"

                            numsecmentosPKeje = numsecmentosPKeje + 1
                            matdibuplatip(numsecmentosPKeje) = 3
                            matdibupla(numsecmentosPKeje, 0) = mir
                            matdibupla(numsecmentosPKeje, 1) = mixP
                            matdibupla(numsecmentosPKeje, 2) = miyR
                            matdibupla(numsecmentosPKeje, 3) = herr
                        End If
                    End If
                Next

                ' When both displays are on, marks are spaced by the normal interval. Because the
                ' outer test already requires eje_verPKmaestro, the next branch runs only when
                ' eje_verPKnormal is False and steps by the master interval. Example: start 0, end
                ' 350 and normal interval 100 give marks at 0, 100, 200 and 300. The next value,
                ' 400, is not below 350, so the loop ends; a mark exactly at the end PK is never
                ' produced.
                If CBool(oProyecto.eje_verPKmaestro) And CBool(oProyecto.eje_verPKnormal) Then
                    mir = mir + intPKnormal
                    If mir < miPKfinal Then
                        Continue Do
                    End If
                End If

                If oProyecto.eje_verPKmaestro And oProyecto.eje_verPKnormal = False Then
                    mir = mir + intPKmaestro
                    If mir < miPKfinal Then
                        Continue Do
                    End If
                End If

                ' Reached when the next mark is at or past the end PK, or when neither stepping
                ' branch applies.
                Exit Do

            Loop

            ' This flag is set only after the whole loop has finished.
            calIntervalPKeje = True

        End If

    End Sub


End Module
