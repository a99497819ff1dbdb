' Validates the geodetic-system editor, then saves its settings as a fixed-length record in
' Geodesica2.tab and, where the ellipsoid is not one of the original table entries, as a record in
' Elipsoide2.tab. Button_Guardar_Click first checks for blank fields, then asks whether to create
' a new entry or update the current one, using FormcambioZonaDatum to re-enter the datum or zone
' when rut_compruebaDiferencias reports differences. TipoUso, shared with the rest of the form,
' decides whether the record is appended or written at posi2. Record 1 of each table is a header
' whose first text field holds the last used record number. cajaZona picks the zone box for the
' current projection, so the dialog reads and writes the right one.
Partial Public Class FormEditCalGeo
    Inherits System.Windows.Forms.Form

#Region "Valiables locales"

#End Region

    Private Sub Button_Guardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Guardar.Click
        '
        Dim Registro As regisCalGeo
        ' Registro serves both as the record buffer and, through Len, as the record length for
        ' opening Geodesica2.tab in random mode, so the same structure must be used for every read
        ' and write.
        Registro = New regisCalGeo
        '
        Dim regElipsoide As regisElipsoide
        regElipsoide = New regisElipsoide
        '
        Dim formInputz As FormcambioZonaDatum
        formInputz = New FormcambioZonaDatum
        ' The Finally disposes the zone/datum dialog on every exit, including each early Exit Sub
        ' below.
        Try
        '
        Dim cerrarinma As Boolean
        '
        Dim cerrarins As Boolean
        '
        Dim DDatum_necesi_actu As Boolean
        '
        ' Vcuádriples
        '
        cerrarinma = False
        ' Three separate flags make the error messages come in a fixed order: a missing ellipsoid
        ' (frase2) is reported before missing projection values (frase3), which come before
        ' missing datum or shift values (frase4). Only the first failing group is shown.
        cerrarins = False
        '
        DDatum_necesi_actu = False
        '
        ' Diagnóstico de omisiones, sin elipsoide y/o zona
        '
        If Trim(comboElipL.Text) = "" Then cerrarinma = True
        ' Blank checks use Trim, so a field holding only spaces counts as empty.
        If Trim(textAlocal.Text) = "" Then cerrarinma = True
        If Trim(textBlocal.Text) = "" Then cerrarinma = True
        ' Only the parameter boxes of the chosen projection are required; boxes on the other
        ' projections' panels are ignored.
        If ComboProyec.Text = "Transversal Mercator" Then
            If Trim(textZona.Text) = "" Then cerrarins = True
            If Trim(textLonCentral.Text) = "" Then cerrarins = True
            If Trim(textLadCentral.Text) = "" Then cerrarins = True
            If Trim(textFalsoE.Text) = "" Then cerrarins = True
            If Trim(textFalsoN.Text) = "" Then cerrarins = True
            If Trim(textFacEscala.Text) = "" Then cerrarins = True
        End If
        If ComboProyec.Text = "Lambert (1SP)" Then
            If Trim(textZona1sp.Text) = "" Then cerrarins = True
            If Trim(textLonCentral1sp.Text) = "" Then cerrarins = True
            If Trim(textLadCentral1sp.Text) = "" Then cerrarins = True
            If Trim(textFalsoE1sp.Text) = "" Then cerrarins = True
            If Trim(textFalsoN1sp.Text) = "" Then cerrarins = True
            If Trim(textFacEscala1sp.Text) = "" Then cerrarins = True
        End If
        If ComboProyec.Text = "Lambert (2SP)" Then
            If Trim(textZona2sp.Text) = "" Then cerrarins = True
            If Trim(textLonCentral2sp.Text) = "" Then cerrarins = True
            If Trim(textLadCentral2sp.Text) = "" Then cerrarins = True
            If Trim(textFalsoE2sp.Text) = "" Then cerrarins = True
            If Trim(textFalsoN2sp.Text) = "" Then cerrarins = True
            If Trim(textParalelo12sp.Text) = "" Then cerrarins = True
            If Trim(textParalelo22sp.Text) = "" Then cerrarins = True
        End If
        '
        If Trim(textDatum.Text) = "" Then
            ' An empty datum name is filled in rather than rejected when the method is frase9:
            ' "WGS84" if the ellipsoid is WGS84, otherwise frase9 itself. With any other method an
            ' empty datum sets the missing-datum flag.
            If Trim(comboElipL.Text) = "WGS84" And _
               Trim(comboMetodo.Text) = frase9 Then
                textDatum.Text = "WGS84"
            Else
                If Trim(comboElipL.Text) <> "WGS84" And _
                   Trim(comboMetodo.Text) = frase9 Then
                    textDatum.Text = frase9
                Else
                    DDatum_necesi_actu = True
                End If
            End If
        End If
        '
        If Trim(textXde.Text) = "" Then DDatum_necesi_actu = True
        ' The three translation values in each direction are always required. The rotation and
        ' scale values below are required only for the seven-parameter method.
        If Trim(textYde.Text) = "" Then DDatum_necesi_actu = True
        If Trim(textZde.Text) = "" Then DDatum_necesi_actu = True
        If Trim(textXa.Text) = "" Then DDatum_necesi_actu = True
        If Trim(textYa.Text) = "" Then DDatum_necesi_actu = True
        If Trim(textZa.Text) = "" Then DDatum_necesi_actu = True
        '
        ' Pide comprobación si hayc omisiones
        '
        If comboMetodo.Text = "Siete parámetros" Then
            If Trim(textRotXde.Text) = "" Then DDatum_necesi_actu = True
            If Trim(textRotYde.Text) = "" Then DDatum_necesi_actu = True
            If Trim(textRotZde.Text) = "" Then DDatum_necesi_actu = True
            If Trim(textSde.Text) = "" Then DDatum_necesi_actu = True
            If Trim(textRotXa.Text) = "" Then DDatum_necesi_actu = True
            If Trim(textRotYa.Text) = "" Then DDatum_necesi_actu = True
            If Trim(textRotZa.Text) = "" Then DDatum_necesi_actu = True
            If Trim(textSa.Text) = "" Then DDatum_necesi_actu = True
        End If
        '
        '
        If cerrarinma Then
            ' Each failed check shows its message and leaves before any file is touched, and the
            ' form stays open.
            MsgBox(frase2, MsgBoxStyle.Critical, frase0)
            Exit Sub
        End If
        '
        '
        '
        If cerrarins Then
            MsgBox(frase3, MsgBoxStyle.Critical, frase0)
            Exit Sub
        End If
        '
        '
        If DDatum_necesi_actu = True Then
            MsgBox(frase4, MsgBoxStyle.Critical, frase0)
            Exit Sub
        End If
        '
        '
        ' Comprueba si se ha modificado el datum y/o la zona
        ' Para ello primero obtien el resultado
        '
        Dim recdatum As Integer
        Dim textzona_datum As String
        Dim largo_geodesia As Integer
        Dim ctl_geodesia As Integer
        Dim Leer_geodesia As String
        Dim largoElipsoide As Integer
        '
        ' Vcuádriples
        '
        Dim resp_dife_datum As Boolean
        Dim resp_dife_zona As Boolean
        Dim resp_dife As Boolean
        '
        If Not AplicaOrigen Then
            '
            ' Compueba la existencia de diferencias
            '
            If TipoUso = "creandopais" Or TipoUso = "CreandoPais_7Param" Then
                '
                ' No debe comprobar
            Else
                '
                textzona_datum = ""
                ' Picks the zone box by SelectedIndex (0, 1, 2), so the zone compared below is the
                ' one shown for the active projection.
                If ComboProyec.SelectedIndex = 0 Then textzona_datum = Trim(textZona.Text)
                If ComboProyec.SelectedIndex = 1 Then textzona_datum = Trim(textZona1sp.Text)
                If ComboProyec.SelectedIndex = 2 Then textzona_datum = Trim(textZona2sp.Text)
                '
                mensaje(frase5, "ASC", frase0, recdatum)
                '
                If Trim(textDatum.Text) <> Trim(INIdatum) Or textzona_datum <> Trim(INIzona) Then
                    '
                    If recdatum = vbYes Then TipoUso = "creandopais"
                    ' When the datum or zone differs from INIdatum/INIzona, Yes switches to
                    ' creating a new entry, No clears TipoUso so the record at posi2 is
                    ' overwritten, and a reply of 8 abandons the save. mensaje asks its question
                    ' before this comparison, so the user is asked in both branches.
                    If recdatum = vbNo Then TipoUso = ""
                    If recdatum = 8 Then Exit Sub
                Else
                    '
                    If recdatum = vbYes Then
                        '
                        rut_compruebaDiferencias(resp_dife_datum, resp_dife_zona, resp_dife)
                        '
                        If resp_dife_datum = True And _
                            resp_dife_zona = False And _
                               resp_dife = False Then
                            ' These four conditions on the difference flags rule each other out,
                            ' so at most one dialog appears. Each branch changes only the dialog
                            ' title and which of the zone and datum fields can be edited.
                            formInputz.rotulo = frase11
                            formInputz.activaZona = True
                            formInputz.txtZona = cajaZona().Text
                            formInputz.activaDatum = True
                            formInputz.txtDatum = textDatum.Text
                            formInputz.ShowDialog()
                            ' If the dialog returns both fields empty, the save is abandoned.
                            ' Otherwise its values are copied back into the form before the record
                            ' is built.
                            If formInputz.txtZona = "" And _
                                formInputz.txtDatum = "" Then
                                '
                                Exit Sub
                                '
                            End If
                            cajaZona().Text = formInputz.txtZona
                            textDatum.Text = formInputz.txtDatum
                        End If
                        '
                        If resp_dife = True And _
                            resp_dife_zona = False Then
                            formInputz.rotulo = frase12
                            formInputz.activaZona = False
                            formInputz.txtZona = cajaZona().Text
                            formInputz.activaDatum = True
                            formInputz.txtDatum = textDatum.Text
                            formInputz.ShowDialog()
                            If formInputz.txtZona = "" And _
                                formInputz.txtDatum = "" Then
                                '
                                Exit Sub
                                '
                            End If
                            ' cajaZona writes the returned zone into the box of the current
                            ' projection, not always into textZona.
                            cajaZona().Text = formInputz.txtZona
                            textDatum.Text = formInputz.txtDatum
                        End If
                        '
                        If resp_dife = False And _
                            resp_dife_zona = True Then
                            formInputz.rotulo = frase13
                            formInputz.activaZona = True
                            formInputz.txtZona = cajaZona().Text
                            formInputz.activaDatum = False
                            formInputz.txtDatum = textDatum.Text
                            formInputz.ShowDialog()
                            If formInputz.txtZona = "" And _
                                formInputz.txtDatum = "" Then
                                '
                                Exit Sub
                                '
                            End If
                            cajaZona().Text = formInputz.txtZona
                            textDatum.Text = formInputz.txtDatum
                        End If
                        '
                        If resp_dife = True And _
                            resp_dife_zona = True Then
                            formInputz.rotulo = frase14
                            formInputz.activaZona = True
                            formInputz.txtZona = cajaZona().Text
                            formInputz.activaDatum = True
                            formInputz.txtDatum = textDatum.Text
                            formInputz.ShowDialog()
                            If formInputz.txtZona = "" And _
                                formInputz.txtDatum = "" Then
                                '
                                Exit Sub
                                '
                            End If
                            cajaZona().Text = formInputz.txtZona
                            textDatum.Text = formInputz.txtDatum
                        End If
                        '
                        TipoUso = "creandopais_modifi"
                    End If
                    '
                    If recdatum = vbNo Then TipoUso = ""
                    ' After a Yes in the unchanged branch TipoUso becomes "creandopais_modifi",
                    ' which is later handled like creation, so the record is appended rather than
                    ' overwritten.
                    If recdatum = 8 Then Exit Sub
                    '
                End If
                '
            End If
            '
            ' Los linear archivos (tablas)
            '
            Leer_geodesia = Dir(oProyecto.direccionbase & "\Geoides\Geodesica2.tab", vbNormal)
            ' Dir returns an empty string when the file is absent. In that case a new table is
            ' created holding only the header record, with count "1", so the first appended entry
            ' goes to record 2.
            If Leer_geodesia = "" Then
                largo_geodesia = Len(Registro)
                ctl_geodesia = FreeFile()
                FileOpen(ctl_geodesia, oProyecto.direccionbase & "\Geoides\Geodesica2.tab", OpenMode.Random,
                         OpenAccess.ReadWrite, , largo_geodesia)
                Registro.cgPais = "1"
                FilePut(ctl_geodesia, Registro, 1)
                FileClose(ctl_geodesia)
            End If
            largo_geodesia = Len(Registro)
            ctl_geodesia = FreeFile()
            FileOpen(ctl_geodesia, oProyecto.direccionbase & "\Geoides\Geodesica2.tab", OpenMode.Random,
                     OpenAccess.ReadWrite, , largo_geodesia)
            FileGet(ctl_geodesia, Registro, 1)
            ' Val reads the header count, which is the number of the last used record (header
            ' included).
            largoElipsoide = Val(Registro.cgPais)
            '
            If Not TipoUso = "creandopais" And Not TipoUso = "CreandoPais_7Param" _
            And Not TipoUso = "creandopais_modifi" Then
                ' In update mode the existing record at posi2 is loaded first, so any field not
                ' assigned below keeps its stored value. In the creating modes Registro still
                ' holds record 1's contents, and unassigned fields keep those instead.
                FileGet(ctl_geodesia, Registro, posi2)
            End If
            '
            Registro.cgPais = NombrePais
            Registro.cgElipsoide = comboElipL.Text
            Registro.cgProyeccion = ComboProyec.Text
            '
            If ComboProyec.Text = "Transversal Mercator" Then
                '
                If checkUTM.Checked = True Then
                    Registro.cgUTM = "si"
                    ' The zone number is saved from Huso1 whether or not UTM is checked; only
                    ' cgUTM changes.
                    Registro.cgHUSO = Trim(Huso1.Text)
                Else
                    Registro.cgUTM = "no"
                    Registro.cgHUSO = Trim(Huso1.Text)
                End If
                Registro.cgZona = textZona.Text
                Registro.cgLocalizacion = comboLocalizacion.Text
                Registro.cgLonCentral = textLonCentral.Text
                Registro.cgLongitud = comboLongitud.Text
                Registro.cgLatCentral = textLadCentral.Text
                Registro.cgHemisferio = comboHemisferio.Text
                Registro.cgFalsoEste = textFalsoE.Text
                Registro.cgFalsoNorte = textFalsoN.Text
                Registro.cgFacEscala = textFacEscala.Text
                Registro.cgLonPositiva = comboLonPos.Text
                Registro.cgLatPositiva = comboLadPos.Text
                Registro.cgDirecAcimut = comboDirecAcimut.Text
            End If
            '
            If ComboProyec.Text = "Lambert (1SP)" Then
                Registro.cgZona = textZona1sp.Text
                Registro.cgLocalizacion = comboLocalizacion1sp.Text
                Registro.cgLonCentral = textLonCentral1sp.Text
                Registro.cgLongitud = comboLongitud1sp.Text
                Registro.cgLatCentral = textLadCentral1sp.Text
                Registro.cgHemisferio = comboHemisferio1sp.Text
                Registro.cgFalsoEste = textFalsoE1sp.Text
                Registro.cgFalsoNorte = textFalsoN1sp.Text
                Registro.cgFacEscala = textFacEscala1sp.Text
                Registro.cgLonPositiva = comboLonPos1sp.Text
                Registro.cgLatPositiva = comboLadPos1sp.Text
                Registro.cgDirecAcimut = comboDirecAcimut1sp.Text
            End If
            '
            '
            If ComboProyec.Text = "Lambert (2SP)" Then
                ' The two-parallel Lambert branch stores the two standard parallels and leaves
                ' cgFacEscala as loaded.
                Registro.cgZona = textZona2sp.Text
                Registro.cgLocalizacion = comboLocalizacion2sp.Text
                Registro.cgLonCentral = textLonCentral2sp.Text
                Registro.cgLongitud = comboLongitud2sp.Text
                Registro.cgLatCentral = textLadCentral2sp.Text
                Registro.cgHemisferio = comboHemisferio2sp.Text
                Registro.cgFalsoEste = textFalsoE2sp.Text
                Registro.cgFalsoNorte = textFalsoN2sp.Text
                Registro.cgLonPositiva = comboLonPos2sp.Text
                Registro.cgLatPositiva = comboLadPos2sp.Text
                Registro.cgDirecAcimut = comboDirecAcimut2sp.Text
                Registro.cgParalelo1 = textParalelo12sp.Text
                Registro.cgParalelo2 = textParalelo22sp.Text
            End If
            '
            Registro.cgDDatum = textDatum.Text
            Registro.cgMetodo = comboMetodo.Text
            ' Each datum-shift value goes through rutpunto before it is copied into the record.
            rutpunto(textXde.Text) : Registro.cgXdeWGS84 = textXde.Text
            rutpunto(textYde.Text) : Registro.cgYdeWGS84 = textYde.Text
            rutpunto(textZde.Text) : Registro.cgZdeWGS84 = textZde.Text
            rutpunto(textRotXde.Text) : Registro.cgRotXdeWGS84 = textRotXde.Text
            rutpunto(textRotYde.Text) : Registro.cgRotYdeWGS84 = textRotYde.Text
            rutpunto(textRotZde.Text) : Registro.cgRotZdeWGS84 = textRotZde.Text
            rutpunto(textSde.Text) : Registro.cgSdeWGS84 = textSde.Text
            rutpunto(textXa.Text) : Registro.cgXaWGS84 = textXa.Text
            rutpunto(textYa.Text) : Registro.cgYaWGS84 = textYa.Text
            rutpunto(textZa.Text) : Registro.cgZaWGS84 = textZa.Text
            rutpunto(textRotXa.Text) : Registro.cgRotXaWGS84 = textRotXa.Text
            rutpunto(textRotYa.Text) : Registro.cgRotYaWGS84 = textRotYa.Text
            rutpunto(textRotZa.Text) : Registro.cgRotZaWGS84 = textRotZa.Text
            rutpunto(textSa.Text) : Registro.cgSaWGS84 = textSa.Text
            '
            If TipoUso = "creandopais" Or _
                TipoUso = "CreandoPais_7Param" Or _
                  TipoUso = "creandopais_modifi" Then
                ' Appending: for example, header count 3 puts the new entry at record 4. Record 1
                ' is then reloaded and its count rewritten. Str gives " 4" with a leading space,
                ' which Val reads back as 4.
                largoElipsoide = largoElipsoide + 1
                FilePut(ctl_geodesia, Registro, largoElipsoide)
                FileGet(ctl_geodesia, Registro, 1)
                Registro.cgPais = Str(largoElipsoide)
                FilePut(ctl_geodesia, Registro, 1)
                FileClose(ctl_geodesia)
            Else
                ' Update mode overwrites the entry at posi2 in place and leaves the header count
                ' unchanged.
                FilePut(ctl_geodesia, Registro, posi2)
            End If
            FileClose(ctl_geodesia)
            '
            ' Esto corresponde al uso de elipsoide
            '
            Dim elipsoide As String
            Dim ElipsoideSR As String
            Dim cargarinternal As Integer
            Dim Ele_geodesia As Integer
            '
            elipsoide = ""
            ElipsoideSR = ""
            cargarinternal = -1
            ' rut_localizadatos_elipsoide returns in cargarinternal the ellipsoid's index in the
            ' loaded table, or leaves it at -1 when the name is not found.
            rut_localizadatos_elipsoide(Trim(comboElipL.Text), elipsoide, ElipsoideSR, cargarinternal)
            ' Indices up to totmattablaelipsoidesori belong to the original table, so nothing is
            ' written for them. Only unknown ellipsoids or ones beyond that range touch
            ' Elipsoide2.tab.
            If cargarinternal <> -1 And cargarinternal <= totmattablaelipsoidesori Then
                '
            ElseIf cargarinternal = -1 Or cargarinternal > totmattablaelipsoidesori Then
                '
                Leer_geodesia = Dir(oProyecto.direccionbase & "\Geoides\Elipsoide2.tab", vbNormal)
                If Leer_geodesia = "" Then
                    ' Elipsoide2.tab uses the same header scheme as Geodesica2.tab: record 1 holds
                    ' the last used record number in its name field.
                    largo_geodesia = Len(regElipsoide)
                    ctl_geodesia = FreeFile()
                    FileOpen(ctl_geodesia, oProyecto.direccionbase & "\Geoides\Elipsoide2.tab", OpenMode.Random,
                             OpenAccess.ReadWrite, , largo_geodesia)
                    regElipsoide.ecgElipsoide = "1"
                    FilePut(ctl_geodesia, regElipsoide, 1)
                    FileClose(ctl_geodesia)
                End If
                largo_geodesia = Len(regElipsoide)
                ctl_geodesia = FreeFile()
                FileOpen(ctl_geodesia, oProyecto.direccionbase & "\Geoides\Elipsoide2.tab", OpenMode.Random,
                         OpenAccess.ReadWrite, , largo_geodesia)
                FileGet(ctl_geodesia, regElipsoide, 1)
                Ele_geodesia = Val(regElipsoide.ecgElipsoide)
                '
                '
                If cargarinternal = -1 Then
                    '
                    regElipsoide.ecgElipsoide = Trim(comboElipL.Text)
                    regElipsoide.ecgA = Trim(textAlocal.Text)
                    regElipsoide.ecgB = Trim(textBlocal.Text)
                    Ele_geodesia = Ele_geodesia + 1
                    ' A new ellipsoid is appended after the last used record, and the header count
                    ' is then updated. The header rewrite carries the new ellipsoid's axis values
                    ' in its other fields.
                    FilePut(ctl_geodesia, regElipsoide, Ele_geodesia)
                    regElipsoide.ecgElipsoide = Str(Ele_geodesia)
                    FilePut(ctl_geodesia, regElipsoide, 1)
                    FileClose(ctl_geodesia)
                ElseIf cargarinternal > totmattablaelipsoidesori Then
                    '
                    FileGet(ctl_geodesia, regElipsoide, cargarinternal - totmattablaelipsoidesori + 1)
                    regElipsoide.ecgElipsoide = Trim(comboElipL.Text)
                    regElipsoide.ecgA = Trim(textAlocal.Text)
                    regElipsoide.ecgB = Trim(textBlocal.Text)
                    FilePut(ctl_geodesia, regElipsoide, cargarinternal - totmattablaelipsoidesori + 1)
                    FileClose(ctl_geodesia)
                    '
                End If
            End If
            '
            Modul_geodesia.cargar_tabla()
            ' Both tables are reloaded so the rest of the program sees the saved entries. The form
            ' then closes, as it also does without saving when AplicaOrigen is set.
            Modul_geodesia.cargar_tabla_elipsoides()
            '
            MsgBox(frase1, MsgBoxStyle.Information, frase0)
            '
        End If
        '
        Me.Close()
        '
        Finally
            formInputz.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the zone box for the projection selected by index: 1 and 2 give the Lambert boxes.
    ''' Any other index, including 0 or no selection, gives textZona.
    ''' </summary>
    Private Function cajaZona() As System.Windows.Forms.Control
        If ComboProyec.SelectedIndex = 1 Then Return textZona1sp
        If ComboProyec.SelectedIndex = 2 Then Return textZona2sp
        Return textZona
    End Function

End Class
