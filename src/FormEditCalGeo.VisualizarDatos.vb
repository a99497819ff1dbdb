' Fills the edit form for one geodetic definition (ellipsoids, projection, datum and
' transformation parameters) from row posi of the shared string table mattabla, and sets how each
' control looks and whether it can be edited. The routine reads form state that must be set before
' the call: AplicaOrigen, TipoUso, posi, checkUTM, the vcadena strings, frase9, frase10 and
' totmattablaelipsoidesori. It hands the detail work to helper routines:
' rut_localizadatos_elipsoide for ellipsoid constants, rut_inicializarCombos for combo contents,
' the UTM lookup pair for zones, and rutpunto with rut_decimales, applied to each parameter box's
' text. The read-only branch also writes defaults back into mattabla. The last step takes a
' one-time snapshot through rut_guardarDatosIniciales, so the row and the mode flags have to be in
' place before the first call.
Partial Public Class FormEditCalGeo
    Inherits System.Windows.Forms.Form

    'Rutina para visualizar todos los datos por pantalla


    Private Sub rut_VisualizarDatos()

        ' Fills the form from row posi of mattabla in one of three ways. With AplicaOrigen, every
        ' field is a locked copy of the row. Otherwise TipoUso decides: "creandopais" blanks the
        ' form for a new entry, "CreandoPais_7Param" loads the row but takes the parameter set
        ' from the vcadena variables, and any other value loads the row for editing. Columns used:
        ' 2 comboLocalizacion, 3 projection name, 4 local ellipsoid name, 5 textZona, 6
        ' textLadCentral, 7 comboHemisferio, 8 textLonCentral, 9 comboLongitud, 10 textFalsoN, 11
        ' textFalsoE, 12 textFacEscala, 13 comboLadPos, 14 comboLonPos, 15 comboDirecAcimut, 16
        ' and 17 the Lambert (2SP) parallels, 18 datum, 19 method, 20 to 26 the DE set, 27 to 33
        ' the local set, 38 the UTM zone number. The second dimension of mattabla must reach 38
        ' when the checked-UTM path runs.
        Dim indice As Integer
        ' Holds the flattening f = (a - b) / a and is reused, first for WGS84 and then for the
        ' local ellipsoid, so each inverse-flattening box must be written before the next division
        ' overwrites it.
        Dim valor As Double
        ' Zone number used only on the checked-UTM path in creation mode. It goes into
        ' rut_localizarValores_UTM, and whatever it holds after that call is passed on to
        ' enseñardatos_UTM.
        Dim huso99 As Integer
        ' Together with hemi below, holds the trimmed text of Huso1 and Hemi1, used only as the
        ' keys for the UTM zone lookup in creation mode.
        Dim lati As String
        Dim hemi As String

        ' cada1, cada2 and cada3 are read after each rut_localizadatos_elipsoide call as the
        ' semi-major axis a, the semi-minor axis b and the ellipsoid's list position. Every lookup
        ' reuses the same three variables, so each lookup's values are used up before the next
        ' call.
        Dim cada1 As String = ""
        Dim cada2 As String = ""
        Dim cada3 As Integer

        ' Read-only view: each combo gets the table value as its only item, so no other choice can
        ' be picked. The grey back colour marks the locked fields.
        If AplicaOrigen = True Then
            ' Items.Clear also resets the selection to -1. The Add and SelectedIndex = 0 that
            ' follow make Text read WGS84 again and keep items from piling up when the routine
            ' runs more than once.
            comboElipG.Items.Clear()
            ' The global ellipsoid is WGS84 in every branch. Only the local one depends on the
            ' row.
            comboElipG.Items.Add("WGS84")
            comboElipG.SelectedIndex = 0
            ' The name passed here is the same literal used for the combo item, so the constants
            ' shown always belong to the item on display.
            rut_localizadatos_elipsoide("WGS84", cada1, cada2, cada3)
            ' Flattening f = (a - b) / a, shown as its inverse 1/f. For WGS84, a = 6378137 and b =
            ' 6356752.314245 give f ≈ 0.00335281, so 1/f shows as 298.257224. If b equals a, or a
            ' reads as 0, the Double division raises no exception and the box gets a non-numeric
            ' result.
            valor = (Val(cada1) - Val(cada2)) / Val(cada1)
            ' In this view a and b are shown exactly as the lookup returned them, without the
            ' six-decimal Format that the other branches apply. Only the inverse flattening is
            ' formatted.
            textAglobal.Text = cada1
            textBglobal.Text = cada2
            textachataglobal.Text = Format(1 / valor, "0.000000")

            ' DropDownList blocks typing. With a single item, the local ellipsoid cannot be
            ' changed.
            comboElipL.DropDownStyle = ComboBoxStyle.DropDownList
            ' Clearing drops any list left by an earlier edit-mode call, so the row's ellipsoid
            ' name becomes the sole item.
            comboElipL.Items.Clear()
            comboElipL.Items.Add(mattabla(posi, 4))
            ' LightGray marks a locked control in this view. The loading paths further down set
            ' the same combos back to White.
            comboElipL.SelectedIndex = 0
            comboElipL.BackColor = Color.LightGray
            rut_localizadatos_elipsoide(mattabla(posi, 4), cada1, cada2, cada3)
            ' Worked example: with a = 6378388 and b = 6356911.946, a - b = 21476.054 and f =
            ' 21476.054 / 6378388 ≈ 0.0033670, so the inverse shows as 297.000000.
            valor = (Val(cada1) - Val(cada2)) / Val(cada1)
            ' Val reads digits with a period as the decimal mark and stops at the first other
            ' character, so "6378388.0" becomes 6378388 and then shows as 6378388.000000.
            textAlocal.Text = Format(Val(cada1), "0.000000")
            textBlocal.Text = Format(Val(cada2), "0.000000")
            textachatalocal.Text = Format(1 / valor, "0.000000")

            ComboProyec.Items.Clear()
            ComboProyec.Items.Add(mattabla(posi, 3))
            ' SelectedIndex = 0 is what makes ComboProyec.Text equal the added item. After Clear,
            ' Text would otherwise stay empty and none of the three panel tests below could match.
            ComboProyec.SelectedIndex = 0
            ComboProyec.BackColor = Color.LightGray
            ' Panels are filled only when the projection name matches exactly. Any other text in
            ' column 3 leaves all three panels untouched. The UTM selectors are hidden only for
            ' Transversal Mercator.
            If ComboProyec.Text = "Transversal Mercator" Then
                ' The zone cannot be picked in this view, so the checkUTM switch and the Huso1 and
                ' Hemi1 selectors are hidden along with their labels. A Lambert row never reaches
                ' this hiding, so for Lambert those controls keep whatever visibility they already
                ' had.
                checkUTM.Visible = False
                labelUTM.Visible = False
                labelHuso1.Visible = False
                Huso1.Visible = False
                LabelHemi1.Visible = False
                Hemi1.Visible = False

                ' Column 5 goes in untrimmed here, whereas the loading paths trim it before
                ' showing it.
                textZona.Text = mattabla(posi, 5)
                textZona.BackColor = Color.LightGray

                ' In this view each free-text combo gets the raw row text as its only item. A
                ' value that the loading paths would map to index 1, such as a blank, therefore
                ' shows here as that literal text.
                comboLocalizacion.Items.Clear()
                comboLocalizacion.Items.Add(mattabla(posi, 2))
                comboLocalizacion.SelectedIndex = 0
                comboLocalizacion.BackColor = Color.LightGray

                textLadCentral.Text = mattabla(posi, 6)
                textLadCentral.BackColor = Color.LightGray

                ' Column 7 feeds the hemisphere combo and is kept apart from column 2, which feeds
                ' comboLocalizacion.
                comboHemisferio.Items.Clear()
                comboHemisferio.Items.Add(mattabla(posi, 7))
                comboHemisferio.SelectedIndex = 0
                comboHemisferio.BackColor = Color.LightGray

                textLonCentral.Text = mattabla(posi, 8)
                textLonCentral.BackColor = Color.LightGray


                comboLongitud.Items.Clear()
                ' This comparison is not trimmed. Only exactly "E" shows E; blank or any other
                ' text, " E" included, shows W.
                If mattabla(posi, 9) = "E" Then
                    ' E and W are written as fixed strings, so unlike comboLocalizacion the
                    ' longitude combo never shows the raw column text.
                    comboLongitud.Items.Add("E")
                    comboLongitud.SelectedIndex = 0
                    comboLongitud.BackColor = Color.LightGray
                Else
                    comboLongitud.Items.Add("W")
                    comboLongitud.SelectedIndex = 0
                    comboLongitud.BackColor = Color.LightGray
                End If

                ' The false northing, false easting and scale factor are plain text copies. No
                ' branch of this routine applies numeric formatting to columns 10 to 12.
                textFalsoN.Text = mattabla(posi, 10)
                textFalsoN.BackColor = Color.LightGray

                textFalsoE.Text = mattabla(posi, 11)
                textFalsoE.BackColor = Color.LightGray

                ' Column 12 appears in the Transversal Mercator and Lambert (1SP) panels only. The
                ' Lambert (2SP) panel never shows it.
                textFacEscala.Text = mattabla(posi, 12)
                textFacEscala.BackColor = Color.LightGray

                ' Column 13 is shown as raw text, while column 14 just below goes through the same
                ' E-or-W test as column 9.
                comboLadPos.Items.Clear()
                comboLadPos.Items.Add(mattabla(posi, 13))
                comboLadPos.SelectedIndex = 0
                comboLadPos.BackColor = Color.LightGray

                comboLonPos.Items.Clear()
                If mattabla(posi, 14) = "E" Then
                    comboLonPos.Items.Add("E")
                    comboLonPos.SelectedIndex = 0
                    comboLonPos.BackColor = Color.LightGray
                Else
                    comboLonPos.Items.Add("W")
                    comboLonPos.SelectedIndex = 0
                    comboLonPos.BackColor = Color.LightGray
                End If

                ' Column 15 is copied as text here. The loading paths instead select index 0 only
                ' for a trimmed "N".
                comboDirecAcimut.Items.Clear()
                comboDirecAcimut.Items.Add(mattabla(posi, 15))
                comboDirecAcimut.SelectedIndex = 0
                comboDirecAcimut.BackColor = Color.LightGray


            End If


            ' Lambert (1SP) has a scale factor and no parallels. Lambert (2SP) below has parallels
            ' from columns 16 and 17 and no scale factor.
            If ComboProyec.Text = "Lambert (1SP)" Then
                ' The Lambert (1SP) panel reads columns 2 and 5 to 15 exactly as the Transversal
                ' Mercator panel does; only the target controls differ. This routine changes only
                ' the items, text and colour of the Lambert controls, never their ReadOnly flag.
                textZona1sp.Text = mattabla(posi, 5)
                textZona1sp.BackColor = Color.LightGray

                comboLocalizacion1sp.Items.Clear()
                comboLocalizacion1sp.Items.Add(mattabla(posi, 2))
                comboLocalizacion1sp.SelectedIndex = 0
                comboLocalizacion1sp.BackColor = Color.LightGray

                textLadCentral1sp.Text = mattabla(posi, 6)
                textLadCentral1sp.BackColor = Color.LightGray

                comboHemisferio1sp.Items.Clear()
                comboHemisferio1sp.Items.Add(mattabla(posi, 7))
                comboHemisferio1sp.SelectedIndex = 0
                comboHemisferio1sp.BackColor = Color.LightGray

                textLonCentral1sp.Text = mattabla(posi, 8)
                textLonCentral1sp.BackColor = Color.LightGray


                comboLongitud1sp.Items.Clear()
                If mattabla(posi, 9) = "E" Then
                    comboLongitud1sp.Items.Add("E")
                    comboLongitud1sp.SelectedIndex = 0
                    comboLongitud1sp.BackColor = Color.LightGray
                Else
                    comboLongitud1sp.Items.Add("W")
                    comboLongitud1sp.SelectedIndex = 0
                    comboLongitud1sp.BackColor = Color.LightGray
                End If

                textFalsoN1sp.Text = mattabla(posi, 10)
                textFalsoN1sp.BackColor = Color.LightGray

                textFalsoE1sp.Text = mattabla(posi, 11)
                textFalsoE1sp.BackColor = Color.LightGray

                textFacEscala1sp.Text = mattabla(posi, 12)
                textFacEscala1sp.BackColor = Color.LightGray

                comboLadPos1sp.Items.Clear()
                comboLadPos1sp.Items.Add(mattabla(posi, 13))
                comboLadPos1sp.SelectedIndex = 0
                comboLadPos1sp.BackColor = Color.LightGray

                comboLonPos1sp.Items.Clear()
                If mattabla(posi, 14) = "E" Then
                    comboLonPos1sp.Items.Add("E")
                    comboLonPos1sp.SelectedIndex = 0
                    comboLonPos1sp.BackColor = Color.LightGray
                Else
                    comboLonPos1sp.Items.Add("W")
                    comboLonPos1sp.SelectedIndex = 0
                    comboLonPos1sp.BackColor = Color.LightGray
                End If

                comboDirecAcimut1sp.Items.Clear()
                comboDirecAcimut1sp.Items.Add(mattabla(posi, 15))
                comboDirecAcimut1sp.SelectedIndex = 0
                comboDirecAcimut1sp.BackColor = Color.LightGray

            End If

            If ComboProyec.Text = "Lambert (2SP)" Then
                textZona2sp.Text = mattabla(posi, 5)
                textZona2sp.BackColor = Color.LightGray

                comboLocalizacion2sp.Items.Clear()
                comboLocalizacion2sp.Items.Add(mattabla(posi, 2))
                comboLocalizacion2sp.SelectedIndex = 0
                comboLocalizacion2sp.BackColor = Color.LightGray

                textLadCentral2sp.Text = mattabla(posi, 6)
                textLadCentral2sp.BackColor = Color.LightGray

                comboHemisferio2sp.Items.Clear()
                comboHemisferio2sp.Items.Add(mattabla(posi, 7))
                comboHemisferio2sp.SelectedIndex = 0
                comboHemisferio2sp.BackColor = Color.LightGray

                textLonCentral2sp.Text = mattabla(posi, 8)
                textLonCentral2sp.BackColor = Color.LightGray


                comboLongitud2sp.Items.Clear()
                If mattabla(posi, 9) = "E" Then
                    comboLongitud2sp.Items.Add("E")
                    comboLongitud2sp.SelectedIndex = 0
                    comboLongitud2sp.BackColor = Color.LightGray
                Else
                    comboLongitud2sp.Items.Add("W")
                    comboLongitud2sp.SelectedIndex = 0
                    comboLongitud2sp.BackColor = Color.LightGray
                End If

                textFalsoN2sp.Text = mattabla(posi, 10)
                textFalsoN2sp.BackColor = Color.LightGray

                textFalsoE2sp.Text = mattabla(posi, 11)
                textFalsoE2sp.BackColor = Color.LightGray


                comboLadPos2sp.Items.Clear()
                comboLadPos2sp.Items.Add(mattabla(posi, 13))
                comboLadPos2sp.SelectedIndex = 0
                comboLadPos2sp.BackColor = Color.LightGray

                comboLonPos2sp.Items.Clear()
                If mattabla(posi, 14) = "E" Then
                    comboLonPos2sp.Items.Add("E")
                    comboLonPos2sp.SelectedIndex = 0
                    comboLonPos2sp.BackColor = Color.LightGray
                Else
                    comboLonPos2sp.Items.Add("W")
                    comboLonPos2sp.SelectedIndex = 0
                    comboLonPos2sp.BackColor = Color.LightGray
                End If

                comboDirecAcimut2sp.Items.Clear()
                comboDirecAcimut2sp.Items.Add(mattabla(posi, 15))
                comboDirecAcimut2sp.SelectedIndex = 0
                comboDirecAcimut2sp.BackColor = Color.LightGray

                ' Columns 16 and 17 are read only by the Lambert (2SP) panel, here and in both
                ' loading paths.
                textParalelo12sp.Text = mattabla(posi, 16)
                textParalelo12sp.BackColor = Color.LightGray

                textParalelo22sp.Text = mattabla(posi, 17)
                textParalelo22sp.BackColor = Color.LightGray

            End If

            ' Column 18 is shown untrimmed here. Both loading paths trim it and also store the
            ' trimmed value in INIdatum.
            textDatum.Text = mattabla(posi, 18)
            textDatum.BackColor = Color.LightGray

            ' The default method text is written back into mattabla itself, not only into the
            ' combo. The test below and any later read of this row therefore see frase9 instead of
            ' a blank.
            If Trim(mattabla(posi, 19)) = "" Then mattabla(posi, 19) = frase9
            comboMetodo.Items.Clear()
            comboMetodo.Items.Add(mattabla(posi, 19))

            comboMetodo.SelectedIndex = 0
            comboMetodo.BackColor = Color.LightGray


            ' Methods without rotations or scale hide those rows in both groups and shrink each
            ' group from 283 to 142. Every other method text, seven parameters included, shows all
            ' rows.
            If Trim(mattabla(posi, 19)) = "" Or mattabla(posi, 19) = "Sin transformación" Or mattabla(posi, 19) = frase9 Or mattabla(posi, 19) = "Molodensky" Then
                ' Each group hides twelve controls: the label, box and sign label for each of the
                ' X, Y and Z rotations and for scale. The X, Y and Z translations are never hidden
                ' by this routine.
                labelRotXde.Visible = False
                textRotXde.Visible = False
                labelRotxdesign.Visible = False
                labelRotYde.Visible = False
                textRotYde.Visible = False
                labelRotydesign.Visible = False
                labelRotZde.Visible = False
                textRotZde.Visible = False
                labelRotZdesign.Visible = False
                labelSde.Visible = False
                textSde.Visible = False
                labelSdesign.Visible = False
                grupoDE.Height = 142


                labelRotXa.Visible = False
                textRotXa.Visible = False
                labelRotxasign.Visible = False
                labelRotYa.Visible = False
                textRotYa.Visible = False
                labelRotyasign.Visible = False
                labelRotZa.Visible = False
                textRotZa.Visible = False
                labelRotzasign.Visible = False
                labelSa.Visible = False
                textSa.Visible = False
                labelSasign.Visible = False
                grupoA.Height = 142
            Else
                ' The visible branch restores all twelve controls and the full height. A row with
                ' a seven-parameter method shown after a Molodensky row therefore does not inherit
                ' the hidden layout.
                labelRotXde.Visible = True
                textRotXde.Visible = True
                labelRotxdesign.Visible = True
                labelRotYde.Visible = True
                textRotYde.Visible = True
                labelRotydesign.Visible = True
                labelRotZde.Visible = True
                textRotZde.Visible = True
                labelRotZdesign.Visible = True
                labelSde.Visible = True
                textSde.Visible = True
                labelSdesign.Visible = True
                grupoDE.Height = 283

                labelRotXa.Visible = True
                textRotXa.Visible = True
                labelRotxasign.Visible = True
                labelRotYa.Visible = True
                textRotYa.Visible = True
                labelRotyasign.Visible = True
                labelRotZa.Visible = True
                textRotZa.Visible = True
                labelRotzasign.Visible = True
                labelSa.Visible = True
                textSa.Visible = True
                labelSasign.Visible = True
                grupoA.Height = 283

            End If

            ' This also rewrites the table. Every parameter column from 20 to 33 whose Val is 0
            ' becomes "0.000" in mattabla before it is shown, and that includes blank and
            ' non-numeric text.
            For indice = 20 To 33
                ' For example, "12.5" stays as it is, while "0", "", "abc" and "0.0" all become
                ' "0.000". Val stops at the first non-numeric character, so "3,5" reads as 3 and
                ' is left unchanged.
                If Val(mattabla(posi, indice)) = 0 Then mattabla(posi, indice) = "0.000"
            Next
            'pon la geocentrica DE
            textXde.Text = mattabla(posi, 20)
            ' All fourteen parameter boxes go through the same steps in this order: copy from the
            ' table, rutpunto on the box text, then rut_decimales with 3 and a digit count.
            rutpunto(textXde.Text)
            ' Translations pass 6 to rut_decimales and rotations and scale pass 8. The local set
            ' in columns 27 to 33 repeats the same pairing.
            rut_decimales(3, 6, textXde.Text)
            textXde.BackColor = Color.LightGray

            textYde.Text = mattabla(posi, 21)
            rutpunto(textYde.Text)
            rut_decimales(3, 6, textYde.Text)
            textYde.BackColor = Color.LightGray


            textZde.Text = mattabla(posi, 22)
            rutpunto(textZde.Text)
            rut_decimales(3, 6, textZde.Text)
            textZde.BackColor = Color.LightGray

            ' Rotations and scale are filled even when the method has hidden their rows, so the
            ' hidden boxes still carry the row's values.
            textRotXde.Text = mattabla(posi, 23)
            rutpunto(textRotXde.Text)
            rut_decimales(3, 8, textRotXde.Text)
            textRotXde.BackColor = Color.LightGray


            textRotYde.Text = mattabla(posi, 24)
            rutpunto(textRotYde.Text)
            rut_decimales(3, 8, textRotYde.Text)
            textRotYde.BackColor = Color.LightGray

            textRotZde.Text = mattabla(posi, 25)
            rutpunto(textRotZde.Text)
            rut_decimales(3, 8, textRotZde.Text)
            textRotZde.BackColor = Color.LightGray

            textSde.Text = mattabla(posi, 26)
            rutpunto(textSde.Text)
            rut_decimales(3, 8, textSde.Text)
            textSde.BackColor = Color.LightGray


            'geocentrica local


            textXa.Text = mattabla(posi, 27)
            ' The local set follows the DE set column for column: 27 to 29 are translations, 30 to
            ' 32 rotations and 33 scale.
            rutpunto(textXa.Text)
            rut_decimales(3, 6, textXa.Text)
            textXa.BackColor = Color.LightGray

            textYa.Text = mattabla(posi, 28)
            rutpunto(textYa.Text)
            rut_decimales(3, 6, textYa.Text)
            textYa.BackColor = Color.LightGray


            textZa.Text = mattabla(posi, 29)
            rutpunto(textZa.Text)
            rut_decimales(3, 6, textZa.Text)
            textZa.BackColor = Color.LightGray

            textRotXa.Text = mattabla(posi, 30)
            rutpunto(textRotXa.Text)
            rut_decimales(3, 8, textRotXa.Text)
            textRotXa.BackColor = Color.LightGray


            textRotYa.Text = mattabla(posi, 31)
            rutpunto(textRotYa.Text)
            rut_decimales(3, 8, textRotYa.Text)
            textRotYa.BackColor = Color.LightGray

            textRotZa.Text = mattabla(posi, 32)
            rutpunto(textRotZa.Text)
            rut_decimales(3, 8, textRotZa.Text)
            textRotZa.BackColor = Color.LightGray

            textSa.Text = mattabla(posi, 33)
            rutpunto(textSa.Text)
            rut_decimales(3, 8, textSa.Text)
            textSa.BackColor = Color.LightGray

        Else


            ' Creation mode: nothing in this block reads or writes mattabla directly.
            If TipoUso = "creandopais" Then
                ' This call comes before any SelectedIndex assignment in the block. Setting an
                ' index past a combo's item count throws ArgumentOutOfRangeException, and later
                ' assignments here reach index 2.
                rut_inicializarCombos()

                ' The global combo is rebuilt after rut_inicializarCombos, so whatever that
                ' routine loads, it ends with WGS84 as the only item.
                comboElipG.Items.Clear()
                comboElipG.Items.Add("WGS84")
                comboElipG.SelectedIndex = 0

                rut_localizadatos_elipsoide("WGS84", cada1, cada2, cada3)
                ' Only the global ellipsoid is calculated at this point. The local a, b and
                ' flattening are decided by the selection test below.
                valor = (Val(cada1) - Val(cada2)) / Val(cada1)
                ' In creation mode a and b are formatted to six decimals, unlike the read-only
                ' view, so 6378137 shows as 6378137.000000.
                textAglobal.Text = Format(Val(cada1), "0.000000")
                textBglobal.Text = Format(Val(cada2), "0.000000")
                textachataglobal.Text = Format(1 / valor, "0.000000")

                ' The local ellipsoid keeps the list that rut_inicializarCombos provides and is
                ' left white for the user to choose. Only its style is forced to DropDownList.
                comboElipL.DropDownStyle = ComboBoxStyle.DropDownList
                comboElipL.BackColor = Color.White
                ' With DropDownList style, Text stays empty until an item is selected. A new form
                ' with no local ellipsoid therefore shows blank a, b and flattening.
                If Trim(comboElipL.Text) = "" Then
                    textAlocal.Text = ""
                    textBlocal.Text = ""
                    textachatalocal.Text = ""
                Else
                    ' Reached only when the combo already holds a selection. Creation mode never
                    ' sets comboElipL.SelectedIndex in this routine.
                    buscarEnseñar_datosElipsoide()

                End If
                ' a, b and the flattening are always derived from the chosen ellipsoid, so they
                ' stay grey in every mode.
                textAlocal.BackColor = Color.LightGray
                textBlocal.BackColor = Color.LightGray
                textachatalocal.BackColor = Color.LightGray

                ' checkUTM decides where the Transversal Mercator fields come from. Unchecked, the
                ' user types them and Huso1 and Hemi1 are disabled. Checked, the fields are
                ' read-only and come from the zone chosen in Huso1 and Hemi1.
                If checkUTM.Checked = False Then
                    ' The UTM controls are made visible in both cases, which undoes the hiding the
                    ' read-only view applies to a Transversal Mercator row on an earlier call.
                    checkUTM.Visible = True
                    labelUTM.Visible = True
                    labelHuso1.Visible = True
                    Huso1.Visible = True
                    LabelHemi1.Visible = True
                    Hemi1.Visible = True

                    ' Unchecked, the zone pickers stay on screen but disabled and grey, so they
                    ' cannot be changed while the fields are typed by hand.
                    Huso1.Enabled = False
                    Huso1.BackColor = Color.LightGray
                    Hemi1.Enabled = False
                    Hemi1.BackColor = Color.LightGray

                    ' Each field is emptied and made writable. ReadOnly has to be reset here
                    ' because the checked branch and the loading paths can leave it True.
                    textZona.ReadOnly = False
                    textZona.Text = ""
                    textZona.BackColor = Color.White
                    textLadCentral.ReadOnly = False
                    textLadCentral.Text = ""
                    textLadCentral.BackColor = Color.White
                    textLonCentral.ReadOnly = False
                    textLonCentral.Text = ""
                    textLonCentral.BackColor = Color.White
                    textFalsoN.ReadOnly = False
                    textFalsoN.Text = ""
                    textFalsoN.BackColor = Color.White
                    textFalsoE.ReadOnly = False
                    textFalsoE.Text = ""
                    textFalsoE.BackColor = Color.White
                    textFacEscala.ReadOnly = False
                    textFacEscala.Text = ""
                    textFacEscala.BackColor = Color.White
                Else
                    ' Checked or not, creation mode empties the six Transversal Mercator boxes, so
                    ' no value from an earlier row carries over into a new entry.
                    checkUTM.Visible = True
                    labelUTM.Visible = True
                    labelHuso1.Visible = True
                    Huso1.Visible = True
                    LabelHemi1.Visible = True
                    Hemi1.Visible = True

                    ' Checked, the roles swap: Huso1 and Hemi1 become the inputs, and the six
                    ' boxes are locked and emptied before the zone lookup that follows.
                    Huso1.Enabled = True
                    Huso1.BackColor = Color.White
                    Hemi1.Enabled = True
                    Hemi1.BackColor = Color.White
                    textZona.ReadOnly = True
                    textZona.Text = ""
                    textZona.BackColor = Color.LightGray
                    textLadCentral.ReadOnly = True
                    textLadCentral.Text = ""
                    textLadCentral.BackColor = Color.LightGray
                    textLonCentral.ReadOnly = True
                    textLonCentral.Text = ""
                    textLonCentral.BackColor = Color.LightGray
                    textFalsoN.ReadOnly = True
                    textFalsoN.Text = ""
                    textFalsoN.BackColor = Color.LightGray
                    textFalsoE.ReadOnly = True
                    textFalsoE.Text = ""
                    textFalsoE.BackColor = Color.LightGray
                    textFacEscala.ReadOnly = True
                    textFacEscala.Text = ""
                    textFacEscala.BackColor = Color.LightGray


                    ' huso99 starts at 0 and reaches enseñardatos_UTM as 0 if
                    ' rut_localizarValores_UTM leaves it unset. The zone fields were emptied just
                    ' above, before this lookup.
                    lati = Trim(Huso1.Text)
                    hemi = Trim(Hemi1.Text)
                    ' The lookup runs with whatever Huso1 and Hemi1 show right now. This routine
                    ' does not select either of them in creation mode, so the keys can be blank.
                    rut_localizarValores_UTM(lati, hemi, huso99)
                    enseñardatos_UTM(huso99)


                End If
                ' The Lambert panels are emptied and left white whatever checkUTM holds.
                textZona1sp.Text = ""
                textZona1sp.BackColor = Color.White

                textLadCentral1sp.Text = ""
                textLadCentral1sp.BackColor = Color.White

                textLonCentral1sp.Text = ""
                textLonCentral1sp.BackColor = Color.White

                textFalsoN1sp.Text = ""
                textFalsoN1sp.BackColor = Color.White

                textFalsoE1sp.Text = ""
                textFalsoE1sp.BackColor = Color.White

                textFacEscala1sp.Text = ""
                textFacEscala1sp.BackColor = Color.White

                textZona2sp.Text = ""
                textZona2sp.BackColor = Color.White
                textLadCentral2sp.Text = ""
                textLadCentral2sp.BackColor = Color.White

                textLonCentral2sp.Text = ""
                textLonCentral2sp.BackColor = Color.White

                textFalsoN2sp.Text = ""
                textFalsoN2sp.BackColor = Color.White

                textFalsoE2sp.Text = ""
                textFalsoE2sp.BackColor = Color.White

                textParalelo12sp.Text = ""
                textParalelo12sp.BackColor = Color.White

                textParalelo22sp.Text = ""
                textParalelo22sp.BackColor = Color.White

                ' Setting SelectedIndex raises SelectedIndexChanged when the index actually
                ' changes. Any handler on these combos therefore runs after the fields above have
                ' been reset.
                Me.ComboProyec.SelectedIndex = 0

                ' The datum starts empty and white so it can be typed. The loading paths take it
                ' from column 18 instead.
                textDatum.Text = ""
                textDatum.BackColor = Color.White

                ' Index 0 is the entry the edit path selects for "Sin transformación" or frase9,
                ' so a new entry starts on that same method.
                Me.comboMetodo.SelectedIndex = 0

                ' In creation mode the translations start read-only at "0.000", while rotations
                ' and scale start blank.
                textXde.ReadOnly = True
                ' Translations are locked in creation mode with a fixed "0.000", the same text the
                ' read-only view writes for a zero column. Only the seven-parameter path sets
                ' ReadOnly back to False.
                textXde.Text = "0.000"
                textXde.BackColor = Color.LightGray

                textYde.ReadOnly = True
                textYde.Text = "0.000"
                textYde.BackColor = Color.LightGray

                textZde.ReadOnly = True
                textZde.Text = "0.000"
                textZde.BackColor = Color.LightGray

                ' Rotations and scale are blanked, but their ReadOnly flag is not touched, so they
                ' stay as writable or as locked as they were before the call.
                textRotXde.Text = ""
                textRotXde.BackColor = Color.White
                textRotYde.Text = ""
                textRotYde.BackColor = Color.White
                textRotZde.Text = ""
                textRotZde.BackColor = Color.White
                textSde.Text = ""
                textSde.BackColor = Color.White

                ' The local translations get the same locked "0.000" start as the DE set above.
                textXa.ReadOnly = True
                textXa.Text = "0.000"
                textXa.BackColor = Color.LightGray

                textYa.ReadOnly = True
                textYa.Text = "0.000"
                textYa.BackColor = Color.LightGray

                textZa.ReadOnly = True
                textZa.Text = "0.000"
                textZa.BackColor = Color.LightGray

                ' Local rotations and scale follow the DE pattern: blank text, white background,
                ' ReadOnly left as it was.
                textRotXa.Text = ""
                textRotXa.BackColor = Color.White
                textRotYa.Text = ""
                textRotYa.BackColor = Color.White
                textRotZa.Text = ""
                textRotZa.BackColor = Color.White
                textSa.Text = ""
                textSa.BackColor = Color.White

            End If
            If TipoUso = "CreandoPais_7Param" Then
                ' This path selects combo indexes up to 2 and picks the local ellipsoid by
                ' position, so the combos have to be filled first.
                rut_inicializarCombos()
                ' INIzona and INIdatum hold the zone and datum as loaded. They are set only in the
                ' two branches that load an existing row, before any field is changed.
                INIzona = Trim(mattabla(posi, 5))
                INIdatum = Trim(mattabla(posi, 18))
                comboElipG.Items.Clear()
                comboElipG.Items.Add("WGS84")
                comboElipG.SelectedIndex = 0

                ' WGS84 is looked up before the local ellipsoid because both calls write the same
                ' three variables. The global boxes must be filled before the second call
                ' overwrites them.
                rut_localizadatos_elipsoide("WGS84", cada1, cada2, cada3)
                valor = (Val(cada1) - Val(cada2)) / Val(cada1)
                textAglobal.Text = Format(Val(cada1), "0.000000")
                textBglobal.Text = Format(Val(cada2), "0.000000")
                textachataglobal.Text = Format(1 / valor, "0.000000")

                comboElipL.DropDownStyle = ComboBoxStyle.DropDownList
                ' cada3 from this call drives the combo index below, while cada1 and cada2 drive
                ' the local a, b and flattening.
                rut_localizadatos_elipsoide(mattabla(posi, 4), cada1, cada2, cada3)

                ' The local ellipsoid's combo index comes from its position cada3. Positions up to
                ' totmattablaelipsoidesori map to cada3 - 1 and later positions map to cada3, so
                ' index totmattablaelipsoidesori itself is never chosen here. With
                ' totmattablaelipsoidesori = 20, position 5 selects index 4 and position 21
                ' selects index 21. A position of 0 gives -1, which clears the selection without
                ' throwing.
                If cada3 <= totmattablaelipsoidesori Then
                    ' The two tests together cover every value of cada3, so the combo always ends
                    ' up white.
                    comboElipL.SelectedIndex = cada3 - 1
                    comboElipL.BackColor = Color.White
                End If
                If cada3 > totmattablaelipsoidesori Then
                    comboElipL.SelectedIndex = cada3
                    comboElipL.BackColor = Color.White
                End If
                ' a, b and the flattening come from the ellipsoid named in column 4, not from the
                ' combo selection. A shifted index therefore does not change these three values.
                valor = (Val(cada1) - Val(cada2)) / Val(cada1)

                textAlocal.Text = Format(Val(cada1), "0.000000")
                textBlocal.Text = Format(Val(cada2), "0.000000")
                textachatalocal.Text = Format(1 / valor, "0.000000")
                textAlocal.BackColor = Color.LightGray
                textBlocal.BackColor = Color.LightGray
                textachatalocal.BackColor = Color.LightGray

                ' A blank column 3 selects no projection. Huso1, Hemi1 and all projection panels
                ' stay as they were before this block.
                If Trim(mattabla(posi, 3)) <> "" Then

                    ' Huso1 and Hemi1 are disabled first. Only the checked-UTM path below enables
                    ' them again.
                    Huso1.Enabled = False
                    Huso1.BackColor = Color.LightGray
                    Hemi1.Enabled = False
                    Hemi1.BackColor = Color.LightGray

                    ' These indexes assume ComboProyec lists Transversal Mercator, Lambert (1SP)
                    ' and Lambert (2SP) at 0, 1 and 2. Any other name leaves the current selection
                    ' in place, and the Text tests below then fill the panel of whatever is
                    ' selected.
                    If Trim(mattabla(posi, 3)) = "Transversal Mercator" Then ComboProyec.SelectedIndex = 0
                    ' Each test trims column 3, so "Lambert (1SP) " with trailing spaces still
                    ' selects index 1. The untrimmed comparison in the read-only view would not
                    ' match it.
                    If Trim(mattabla(posi, 3)) = "Lambert (1SP)" Then ComboProyec.SelectedIndex = 1
                    If Trim(mattabla(posi, 3)) = "Lambert (2SP)" Then ComboProyec.SelectedIndex = 2

                    If ComboProyec.Text = "Transversal Mercator" Then
                        ' checkUTM.Checked is only read here, never set, so the branch taken
                        ' depends on the box's state before the call.
                        If checkUTM.Checked = False Then
                            checkUTM.Visible = True
                            labelUTM.Visible = True
                            labelHuso1.Visible = True
                            Huso1.Visible = True
                            LabelHemi1.Visible = True
                            Hemi1.Visible = True

                            ' Unchecked UTM: the fields become editable and take the row's values
                            ' from columns 5 to 15.
                            textZona.ReadOnly = False
                            ' Only the zone is trimmed. The central latitude and longitude, the
                            ' false values and the scale factor below are copied as stored.
                            textZona.Text = Trim(mattabla(posi, 5))
                            textZona.BackColor = Color.White
                            ' Every two-choice combo here follows one rule. A trimmed "N", or "E"
                            ' for longitudes, selects index 0. Any other value, blank included,
                            ' selects index 1. So each such combo must hold its N or E item first.
                            If Trim(mattabla(posi, 2)) = "N" Then
                                ' For example, a column 2 of " N " trims to "N" and selects index
                                ' 0, while "S" or a blank selects index 1.
                                comboLocalizacion.SelectedIndex = 0
                                comboLocalizacion.BackColor = Color.White
                            Else
                                comboLocalizacion.SelectedIndex = 1
                                comboLocalizacion.BackColor = Color.White
                            End If

                            textLadCentral.ReadOnly = False
                            textLadCentral.Text = mattabla(posi, 6)
                            textLadCentral.BackColor = Color.White
                            ' Column 7 drives the hemisphere combo. Column 2 drives
                            ' comboLocalizacion and, on the checked path, Hemi1.
                            If Trim(mattabla(posi, 7)) = "N" Then
                                comboHemisferio.SelectedIndex = 0
                                comboHemisferio.BackColor = Color.White
                            Else
                                comboHemisferio.SelectedIndex = 1
                                comboHemisferio.BackColor = Color.White
                            End If

                            textLonCentral.ReadOnly = False
                            textLonCentral.Text = mattabla(posi, 8)
                            textLonCentral.BackColor = Color.White
                            If Trim(mattabla(posi, 9)) = "E" Then
                                comboLongitud.SelectedIndex = 0
                                comboLongitud.BackColor = Color.White
                            Else
                                comboLongitud.SelectedIndex = 1
                                comboLongitud.BackColor = Color.White
                            End If

                            textFalsoN.ReadOnly = False
                            textFalsoN.Text = mattabla(posi, 10)
                            textFalsoN.BackColor = Color.White

                            textFalsoE.ReadOnly = False
                            textFalsoE.Text = mattabla(posi, 11)
                            textFalsoE.BackColor = Color.White


                            textFacEscala.ReadOnly = False
                            textFacEscala.Text = mattabla(posi, 12)
                            textFacEscala.BackColor = Color.White


                            If Trim(mattabla(posi, 13)) = "N" Then
                                comboLadPos.SelectedIndex = 0
                                comboLadPos.BackColor = Color.White
                            Else
                                comboLadPos.SelectedIndex = 1
                                comboLadPos.BackColor = Color.White
                            End If

                            ' Columns 9 and 14 use the E test, and columns 2, 7, 13 and 15 use the
                            ' N test. No other value is recognised, and every other value falls to
                            ' index 1.
                            If Trim(mattabla(posi, 14)) = "E" Then
                                comboLonPos.SelectedIndex = 0
                                comboLonPos.BackColor = Color.White
                            Else
                                comboLonPos.SelectedIndex = 1
                                comboLonPos.BackColor = Color.White
                            End If
                            If Trim(mattabla(posi, 15)) = "N" Then
                                comboDirecAcimut.SelectedIndex = 0
                                comboDirecAcimut.BackColor = Color.White
                            Else
                                comboDirecAcimut.SelectedIndex = 1
                                comboDirecAcimut.BackColor = Color.White
                            End If

                        Else

                            ' Checked UTM: the projection fields keep their previous text and
                            ' become read-only. Only Huso1 and Hemi1 are set from the row.
                            checkUTM.Visible = True
                            labelUTM.Visible = True
                            labelHuso1.Visible = True
                            Huso1.Visible = True
                            LabelHemi1.Visible = True
                            Hemi1.Visible = True

                            textZona.ReadOnly = True
                            textZona.BackColor = Color.LightGray
                            textLadCentral.ReadOnly = True
                            textLadCentral.BackColor = Color.LightGray
                            textLonCentral.ReadOnly = True
                            textLonCentral.BackColor = Color.LightGray
                            textFalsoN.ReadOnly = True
                            textFalsoN.BackColor = Color.LightGray
                            textFalsoE.ReadOnly = True
                            textFalsoE.BackColor = Color.LightGray
                            textFacEscala.ReadOnly = True
                            textFacEscala.BackColor = Color.LightGray


                            Huso1.Enabled = True
                            Huso1.BackColor = Color.White
                            Hemi1.Enabled = True
                            Hemi1.BackColor = Color.White
                            ' Column 38 holds the zone number counting from 1, so "30" selects
                            ' index 29. A blank or non-numeric value gives -1, which clears Huso1.
                            ' A number past the end of the list throws
                            ' ArgumentOutOfRangeException.
                            Huso1.SelectedIndex = CInt(Val(mattabla(posi, 38)) - 1)
                            ' Hemi1 follows column 2, the column that also feeds
                            ' comboLocalizacion, not column 7.
                            If Trim(mattabla(posi, 2)) = "N" Then
                                ' Index 0 of Hemi1 has to be the northern entry for Hemi1 to agree
                                ' with comboLocalizacion, which uses the same index 0 for "N".
                                Hemi1.SelectedIndex = 0
                            Else
                                Hemi1.SelectedIndex = 1
                            End If

                        End If
                    End If


                    ' A Lambert projection gets no checkUTM handling. The Transversal Mercator
                    ' boxes and the UTM controls keep their earlier state, apart from Huso1 and
                    ' Hemi1, which were disabled at the start of this block.
                    If ComboProyec.Text = "Lambert (1SP)" Then
                        textZona1sp.Text = Trim(mattabla(posi, 5))
                        textZona1sp.BackColor = Color.White
                        If Trim(mattabla(posi, 2)) = "N" Then
                            comboLocalizacion1sp.SelectedIndex = 0
                            comboLocalizacion1sp.BackColor = Color.White
                        Else
                            comboLocalizacion1sp.SelectedIndex = 1
                            comboLocalizacion1sp.BackColor = Color.White
                        End If

                        textLadCentral1sp.Text = mattabla(posi, 6)
                        textLadCentral1sp.BackColor = Color.White
                        If Trim(mattabla(posi, 7)) = "N" Then
                            comboHemisferio1sp.SelectedIndex = 0
                            comboHemisferio1sp.BackColor = Color.White
                        Else
                            comboHemisferio1sp.SelectedIndex = 1
                            comboHemisferio1sp.BackColor = Color.White
                        End If

                        textLonCentral1sp.Text = mattabla(posi, 8)
                        textLonCentral1sp.BackColor = Color.White
                        If Trim(mattabla(posi, 9)) = "E" Then
                            comboLongitud1sp.SelectedIndex = 0
                            comboLongitud1sp.BackColor = Color.White
                        Else
                            comboLongitud1sp.SelectedIndex = 1
                            comboLongitud1sp.BackColor = Color.White
                        End If

                        textFalsoN1sp.Text = mattabla(posi, 10)
                        textFalsoN1sp.BackColor = Color.White

                        textFalsoE1sp.Text = mattabla(posi, 11)
                        textFalsoE1sp.BackColor = Color.White


                        ' Column 12 feeds the Lambert (1SP) scale factor here, just as it feeds
                        ' textFacEscala for Transversal Mercator.
                        textFacEscala1sp.Text = mattabla(posi, 12)
                        textFacEscala1sp.BackColor = Color.White


                        If Trim(mattabla(posi, 13)) = "N" Then
                            comboLadPos1sp.SelectedIndex = 0
                            comboLadPos1sp.BackColor = Color.White
                        Else
                            comboLadPos1sp.SelectedIndex = 1
                            comboLadPos1sp.BackColor = Color.White
                        End If

                        If Trim(mattabla(posi, 14)) = "E" Then
                            comboLonPos1sp.SelectedIndex = 0
                            comboLonPos1sp.BackColor = Color.White
                        Else
                            comboLonPos1sp.SelectedIndex = 1
                            comboLonPos1sp.BackColor = Color.White
                        End If

                        If Trim(mattabla(posi, 15)) = "N" Then
                            comboDirecAcimut1sp.SelectedIndex = 0
                            comboDirecAcimut1sp.BackColor = Color.White
                        Else
                            comboDirecAcimut1sp.SelectedIndex = 1
                            comboDirecAcimut1sp.BackColor = Color.White
                        End If

                    End If

                    If ComboProyec.Text = "Lambert (2SP)" Then
                        textZona2sp.Text = Trim(mattabla(posi, 5))
                        textZona2sp.BackColor = Color.White
                        If Trim(mattabla(posi, 2)) = "N" Then
                            comboLocalizacion2sp.SelectedIndex = 0
                            comboLocalizacion2sp.BackColor = Color.White
                        Else
                            comboLocalizacion2sp.SelectedIndex = 1
                            comboLocalizacion2sp.BackColor = Color.White
                        End If

                        textLadCentral2sp.Text = mattabla(posi, 6)
                        textLadCentral2sp.BackColor = Color.White

                        If Trim(mattabla(posi, 7)) = "N" Then
                            comboHemisferio2sp.SelectedIndex = 0
                            comboHemisferio2sp.BackColor = Color.White
                        Else
                            comboHemisferio2sp.SelectedIndex = 1
                            comboHemisferio2sp.BackColor = Color.White
                        End If

                        textLonCentral2sp.Text = mattabla(posi, 8)
                        textLonCentral2sp.BackColor = Color.White
                        If Trim(mattabla(posi, 9)) = "E" Then
                            comboLongitud2sp.SelectedIndex = 0
                            comboLongitud2sp.BackColor = Color.White
                        Else
                            comboLongitud2sp.SelectedIndex = 1
                            comboLongitud2sp.BackColor = Color.White
                        End If

                        textFalsoN2sp.Text = mattabla(posi, 10)
                        textFalsoN2sp.BackColor = Color.White

                        textFalsoE2sp.Text = mattabla(posi, 11)
                        textFalsoE2sp.BackColor = Color.White

                        textParalelo12sp.Text = mattabla(posi, 16)
                        textParalelo12sp.BackColor = Color.White

                        textParalelo22sp.Text = mattabla(posi, 17)
                        textParalelo22sp.BackColor = Color.White


                        If Trim(mattabla(posi, 13)) = "N" Then
                            comboLadPos2sp.SelectedIndex = 0
                            comboLadPos2sp.BackColor = Color.White
                        Else
                            comboLadPos2sp.SelectedIndex = 1
                            comboLadPos2sp.BackColor = Color.White
                        End If

                        If Trim(mattabla(posi, 14)) = "E" Then
                            comboLonPos2sp.SelectedIndex = 0
                            comboLonPos2sp.BackColor = Color.White
                        Else
                            comboLonPos2sp.SelectedIndex = 1
                            comboLonPos2sp.BackColor = Color.White
                        End If

                        If Trim(mattabla(posi, 15)) = "N" Then
                            comboDirecAcimut2sp.SelectedIndex = 0
                            comboDirecAcimut2sp.BackColor = Color.White
                        Else
                            comboDirecAcimut2sp.SelectedIndex = 1
                            comboDirecAcimut2sp.BackColor = Color.White
                        End If


                    End If
                End If

                ' Trimmed here, so the box matches INIdatum, which was taken from the same trimmed
                ' column at the start of this block.
                textDatum.Text = Trim(mattabla(posi, 18))
                textDatum.BackColor = Color.White
                ' In this mode the method is always index 2, whatever column 19 holds. The
                ' parameter boxes below are filled from vcadena22 to vcadena888, not from columns
                ' 20 to 33.
                comboMetodo.SelectedIndex = 2

                ' rutpunto is applied to the vcadena variable before its value is copied into the
                ' box. rut_decimales then works on the box text, with the same 6 and 8 pairing as
                ' the read-only path.
                textXde.ReadOnly = False
                ' The DE boxes take vcadena22 to vcadena88 in the order X, Y, Z, then the three
                ' rotations and scale. The local boxes below take vcadena222 to vcadena888 in the
                ' same order. ReadOnly is cleared first because creation mode locks the
                ' translations.
                rutpunto(vcadena22)
                textXde.Text = vcadena22
                rut_decimales(3, 6, textXde.Text)
                textXde.BackColor = Color.White

                textYde.ReadOnly = False
                rutpunto(vcadena33)
                textYde.Text = vcadena33
                rut_decimales(3, 6, textYde.Text)
                textYde.BackColor = Color.White

                textZde.ReadOnly = False
                rutpunto(vcadena44)
                textZde.Text = vcadena44
                rut_decimales(3, 6, textZde.Text)
                textZde.BackColor = Color.White

                ' Every box in this path gets ReadOnly = False, so the whole parameter set is
                ' editable after loading, whatever state an earlier call left.
                textRotXde.ReadOnly = False
                rutpunto(vcadena55)
                textRotXde.Text = vcadena55
                rut_decimales(3, 8, textRotXde.Text)
                textRotXde.BackColor = Color.White


                textRotYde.ReadOnly = False
                rutpunto(vcadena66)
                textRotYde.Text = vcadena66
                rut_decimales(3, 8, textRotYde.Text)
                textRotYde.BackColor = Color.White

                textRotZde.ReadOnly = False
                rutpunto(vcadena77)
                textRotZde.Text = vcadena77
                rut_decimales(3, 8, textRotZde.Text)
                textRotZde.BackColor = Color.White

                textSde.ReadOnly = False
                rutpunto(vcadena88)
                textSde.Text = vcadena88
                rut_decimales(3, 8, textSde.Text)
                textSde.BackColor = Color.White


                'geocentrica local


                textXa.ReadOnly = False
                ' Unlike the table path, no zero value is turned into "0.000" here. The box shows
                ' whatever rutpunto and rut_decimales make of the vcadena text.
                rutpunto(vcadena222)
                textXa.Text = vcadena222
                rut_decimales(3, 6, textXa.Text)
                textXa.BackColor = Color.White

                textYa.ReadOnly = False
                rutpunto(vcadena333)
                textYa.Text = vcadena333
                rut_decimales(3, 6, textYa.Text)
                textYa.BackColor = Color.White

                textZa.ReadOnly = False
                rutpunto(vcadena444)
                textZa.Text = vcadena444
                rut_decimales(3, 6, textZa.Text)
                textZa.BackColor = Color.White

                textRotXa.ReadOnly = False
                rutpunto(vcadena555)
                textRotXa.Text = vcadena555
                rut_decimales(3, 8, textRotXa.Text)
                textRotXa.BackColor = Color.White


                textRotYa.ReadOnly = False
                rutpunto(vcadena666)
                textRotYa.Text = vcadena666
                rut_decimales(3, 8, textRotYa.Text)
                textRotYa.BackColor = Color.White

                textRotZa.ReadOnly = False
                rutpunto(vcadena777)
                textRotZa.Text = vcadena777
                rut_decimales(3, 8, textRotZa.Text)
                textRotZa.BackColor = Color.White

                textSa.ReadOnly = False
                rutpunto(vcadena888)
                textSa.Text = vcadena888
                rut_decimales(3, 8, textSa.Text)
                textSa.BackColor = Color.White

            End If


            ' Exactly one of the three TipoUso blocks runs. This one takes every value other than
            ' the two creation modes, blank included.
            If TipoUso <> "creandopais" And TipoUso <> "CreandoPais_7Param" Then

                ' The edit path repeats the seven-parameter setup for ellipsoids, projection and
                ' datum. It differs only in how the method is selected and in leaving the
                ' parameter boxes alone.
                rut_inicializarCombos()
                INIzona = Trim(mattabla(posi, 5))
                INIdatum = Trim(mattabla(posi, 18))
                comboElipG.Items.Clear()
                comboElipG.Items.Add("WGS84")
                comboElipG.SelectedIndex = 0
                rut_localizadatos_elipsoide("WGS84", cada1, cada2, cada3)
                valor = (Val(cada1) - Val(cada2)) / Val(cada1)
                textAglobal.Text = Format(Val(cada1), "0.000000")
                textBglobal.Text = Format(Val(cada2), "0.000000")
                textachataglobal.Text = Format(1 / valor, "0.000000")
                comboElipL.DropDownStyle = ComboBoxStyle.DropDownList

                rut_localizadatos_elipsoide(mattabla(posi, 4), cada1, cada2, cada3)
                ' Same position-to-index mapping as in the seven-parameter branch, skipping index
                ' totmattablaelipsoidesori. The combo items must keep that order. If they don't,
                ' the wrong ellipsoid is selected while a, b and the flattening below still come
                ' from column 4 of the row.
                If cada3 <= totmattablaelipsoidesori Then
                    comboElipL.SelectedIndex = cada3 - 1
                    comboElipL.BackColor = Color.White
                End If
                If cada3 > totmattablaelipsoidesori Then
                    comboElipL.SelectedIndex = cada3
                    comboElipL.BackColor = Color.White
                End If
                valor = (Val(cada1) - Val(cada2)) / Val(cada1)
                textAlocal.Text = Format(Val(cada1), "0.000000")
                textBlocal.Text = Format(Val(cada2), "0.000000")
                textachatalocal.Text = Format(1 / valor, "0.000000")
                textAlocal.BackColor = Color.LightGray
                textBlocal.BackColor = Color.LightGray
                textachatalocal.BackColor = Color.LightGray

                If Trim(mattabla(posi, 3)) <> "" Then

                    ' Huso1 and Hemi1 are disabled before the projection is chosen, so a Lambert
                    ' row or an unchecked checkUTM leaves them disabled.
                    Huso1.Enabled = False
                    Huso1.BackColor = Color.LightGray
                    Hemi1.Enabled = False
                    Hemi1.BackColor = Color.LightGray
                    ' Same fixed projection order, 0 to 2. An unknown name keeps the current
                    ' selection.
                    If Trim(mattabla(posi, 3)) = "Transversal Mercator" Then ComboProyec.SelectedIndex = 0
                    If Trim(mattabla(posi, 3)) = "Lambert (1SP)" Then ComboProyec.SelectedIndex = 1
                    If Trim(mattabla(posi, 3)) = "Lambert (2SP)" Then ComboProyec.SelectedIndex = 2

                    If ComboProyec.Text = "Transversal Mercator" Then
                        If checkUTM.Checked = False Then
                            checkUTM.Visible = True
                            labelUTM.Visible = True
                            labelHuso1.Visible = True
                            Huso1.Visible = True
                            LabelHemi1.Visible = True
                            Hemi1.Visible = True
                            ' The zone text is trimmed and the other columns are copied as stored,
                            ' exactly as in the seven-parameter path.
                            textZona.ReadOnly = False
                            textZona.Text = Trim(mattabla(posi, 5))
                            textZona.BackColor = Color.White
                            If Trim(mattabla(posi, 2)) = "N" Then
                                comboLocalizacion.SelectedIndex = 0
                                comboLocalizacion.BackColor = Color.White
                            Else
                                comboLocalizacion.SelectedIndex = 1
                                comboLocalizacion.BackColor = Color.White
                            End If
                            textLadCentral.ReadOnly = False
                            textLadCentral.Text = mattabla(posi, 6)
                            textLadCentral.BackColor = Color.White
                            If Trim(mattabla(posi, 7)) = "N" Then
                                comboHemisferio.SelectedIndex = 0
                                comboHemisferio.BackColor = Color.White
                            Else
                                comboHemisferio.SelectedIndex = 1
                                comboHemisferio.BackColor = Color.White
                            End If
                            textLonCentral.ReadOnly = False
                            textLonCentral.Text = mattabla(posi, 8)
                            textLonCentral.BackColor = Color.White
                            If Trim(mattabla(posi, 9)) = "E" Then
                                comboLongitud.SelectedIndex = 0
                                comboLongitud.BackColor = Color.White
                            Else
                                comboLongitud.SelectedIndex = 1
                                comboLongitud.BackColor = Color.White
                            End If
                            textFalsoN.ReadOnly = False
                            textFalsoN.Text = mattabla(posi, 10)
                            textFalsoN.BackColor = Color.White

                            textFalsoE.ReadOnly = False
                            textFalsoE.Text = mattabla(posi, 11)
                            textFalsoE.BackColor = Color.White


                            textFacEscala.ReadOnly = False
                            textFacEscala.Text = mattabla(posi, 12)
                            textFacEscala.BackColor = Color.White


                            If Trim(mattabla(posi, 13)) = "N" Then
                                comboLadPos.SelectedIndex = 0
                                comboLadPos.BackColor = Color.White
                            Else
                                comboLadPos.SelectedIndex = 1
                                comboLadPos.BackColor = Color.White
                            End If

                            If Trim(mattabla(posi, 14)) = "E" Then
                                comboLonPos.SelectedIndex = 0
                                comboLonPos.BackColor = Color.White
                            Else
                                comboLonPos.SelectedIndex = 1
                                comboLonPos.BackColor = Color.White
                            End If
                            If Trim(mattabla(posi, 15)) = "N" Then
                                comboDirecAcimut.SelectedIndex = 0
                                comboDirecAcimut.BackColor = Color.White
                            Else
                                comboDirecAcimut.SelectedIndex = 1
                                comboDirecAcimut.BackColor = Color.White
                            End If
                        Else
                            checkUTM.Visible = True
                            labelUTM.Visible = True
                            labelHuso1.Visible = True
                            Huso1.Visible = True
                            LabelHemi1.Visible = True
                            Hemi1.Visible = True

                            textZona.ReadOnly = True
                            textZona.BackColor = Color.LightGray
                            textLadCentral.ReadOnly = True
                            textLadCentral.BackColor = Color.LightGray
                            textLonCentral.ReadOnly = True
                            textLonCentral.BackColor = Color.LightGray
                            textFalsoN.ReadOnly = True
                            textFalsoN.BackColor = Color.LightGray
                            textFalsoE.ReadOnly = True
                            textFalsoE.BackColor = Color.LightGray
                            textFacEscala.ReadOnly = True
                            textFacEscala.BackColor = Color.LightGray

                            Huso1.Enabled = True
                            Huso1.BackColor = Color.White
                            Hemi1.Enabled = True
                            Hemi1.BackColor = Color.White
                            ' Zone number from column 38, counted from 1. Blank gives -1 and
                            ' clears Huso1; a number past the list throws.
                            Huso1.SelectedIndex = CInt(Val(mattabla(posi, 38)) - 1)
                            If Trim(mattabla(posi, 2)) = "N" Then
                                Hemi1.SelectedIndex = 0
                            Else
                                Hemi1.SelectedIndex = 1
                            End If
                        End If
                    End If


                    If ComboProyec.Text = "Lambert (1SP)" Then
                        textZona1sp.Text = Trim(mattabla(posi, 5))
                        textZona1sp.BackColor = Color.White
                        If Trim(mattabla(posi, 2)) = "N" Then
                            comboLocalizacion1sp.SelectedIndex = 0
                            comboLocalizacion1sp.BackColor = Color.White
                        Else
                            comboLocalizacion1sp.SelectedIndex = 1
                            comboLocalizacion1sp.BackColor = Color.White
                        End If

                        textLadCentral1sp.Text = mattabla(posi, 6)
                        textLadCentral1sp.BackColor = Color.White
                        If Trim(mattabla(posi, 7)) = "N" Then
                            comboHemisferio1sp.SelectedIndex = 0
                            comboHemisferio1sp.BackColor = Color.White
                        Else
                            comboHemisferio1sp.SelectedIndex = 1
                            comboHemisferio1sp.BackColor = Color.White
                        End If

                        textLonCentral1sp.Text = mattabla(posi, 8)
                        textLonCentral1sp.BackColor = Color.White
                        If Trim(mattabla(posi, 9)) = "E" Then
                            comboLongitud1sp.SelectedIndex = 0
                            comboLongitud1sp.BackColor = Color.White
                        Else
                            comboLongitud1sp.SelectedIndex = 1
                            comboLongitud1sp.BackColor = Color.White
                        End If

                        textFalsoN1sp.Text = mattabla(posi, 10)
                        textFalsoN1sp.BackColor = Color.White

                        textFalsoE1sp.Text = mattabla(posi, 11)
                        textFalsoE1sp.BackColor = Color.White


                        textFacEscala1sp.Text = mattabla(posi, 12)
                        textFacEscala1sp.BackColor = Color.White


                        If Trim(mattabla(posi, 13)) = "N" Then
                            comboLadPos1sp.SelectedIndex = 0
                            comboLadPos1sp.BackColor = Color.White
                        Else
                            comboLadPos1sp.SelectedIndex = 1
                            comboLadPos1sp.BackColor = Color.White
                        End If

                        If Trim(mattabla(posi, 14)) = "E" Then
                            comboLonPos1sp.SelectedIndex = 0
                            comboLonPos1sp.BackColor = Color.White
                        Else
                            comboLonPos1sp.SelectedIndex = 1
                            comboLonPos1sp.BackColor = Color.White
                        End If

                        If Trim(mattabla(posi, 15)) = "N" Then
                            comboDirecAcimut1sp.SelectedIndex = 0
                            comboDirecAcimut1sp.BackColor = Color.White
                        Else
                            comboDirecAcimut1sp.SelectedIndex = 1
                            comboDirecAcimut1sp.BackColor = Color.White
                        End If

                    End If

                    If ComboProyec.Text = "Lambert (2SP)" Then
                        textZona2sp.Text = Trim(mattabla(posi, 5))
                        textZona2sp.BackColor = Color.White
                        If Trim(mattabla(posi, 2)) = "N" Then
                            comboLocalizacion2sp.SelectedIndex = 0
                            comboLocalizacion2sp.BackColor = Color.White
                        Else
                            comboLocalizacion2sp.SelectedIndex = 1
                            comboLocalizacion2sp.BackColor = Color.White
                        End If

                        textLadCentral2sp.Text = mattabla(posi, 6)
                        textLadCentral2sp.BackColor = Color.White

                        If Trim(mattabla(posi, 7)) = "N" Then
                            comboHemisferio2sp.SelectedIndex = 0
                            comboHemisferio2sp.BackColor = Color.White
                        Else
                            comboHemisferio2sp.SelectedIndex = 1
                            comboHemisferio2sp.BackColor = Color.White
                        End If

                        textLonCentral2sp.Text = mattabla(posi, 8)
                        textLonCentral2sp.BackColor = Color.White
                        If Trim(mattabla(posi, 9)) = "E" Then
                            comboLongitud2sp.SelectedIndex = 0
                            comboLongitud2sp.BackColor = Color.White
                        Else
                            comboLongitud2sp.SelectedIndex = 1
                            comboLongitud2sp.BackColor = Color.White
                        End If

                        textFalsoN2sp.Text = mattabla(posi, 10)
                        textFalsoN2sp.BackColor = Color.White

                        textFalsoE2sp.Text = mattabla(posi, 11)
                        textFalsoE2sp.BackColor = Color.White

                        textParalelo12sp.Text = mattabla(posi, 16)
                        textParalelo12sp.BackColor = Color.White

                        textParalelo22sp.Text = mattabla(posi, 17)
                        textParalelo22sp.BackColor = Color.White


                        If Trim(mattabla(posi, 13)) = "N" Then
                            comboLadPos2sp.SelectedIndex = 0
                            comboLadPos2sp.BackColor = Color.White
                        Else
                            comboLadPos2sp.SelectedIndex = 1
                            comboLadPos2sp.BackColor = Color.White
                        End If

                        If Trim(mattabla(posi, 14)) = "E" Then
                            comboLonPos2sp.SelectedIndex = 0
                            comboLonPos2sp.BackColor = Color.White
                        Else
                            comboLonPos2sp.SelectedIndex = 1
                            comboLonPos2sp.BackColor = Color.White
                        End If

                        If Trim(mattabla(posi, 15)) = "N" Then
                            comboDirecAcimut2sp.SelectedIndex = 0
                            comboDirecAcimut2sp.BackColor = Color.White
                        Else
                            comboDirecAcimut2sp.SelectedIndex = 1
                            comboDirecAcimut2sp.BackColor = Color.White
                        End If

                    End If
                End If

                ' This branch writes no translation, rotation or scale values and sets no
                ' visibility for the rotation and scale rows. Those boxes keep whatever they held
                ' before the call.
                textDatum.Text = Trim(mattabla(posi, 18))
                textDatum.BackColor = Color.White

                ' Method names map to fixed indexes: no transformation or frase9 to 0, Molodensky
                ' to 1, seven parameters or frase10 to 2. A blank or unknown column 19 leaves
                ' whatever index was already set. Unlike the read-only path, a blank is not
                ' replaced by frase9 here.
                If Trim(mattabla(posi, 19)) = "Sin transformación" Or Trim(mattabla(posi, 19)) = frase9 Then comboMetodo.SelectedIndex = 0
                ' For example, "Molodensky " with a trailing space still selects index 1, because
                ' each test here trims column 19 first. The read-only view compares it untrimmed
                ' when deciding which rows to hide.
                If Trim(mattabla(posi, 19)) = "Molodensky" Then comboMetodo.SelectedIndex = 1

                ' frase10 is tested only in this edit path and maps to the same index 2 as "Siete
                ' parámetros".
                If Trim(mattabla(posi, 19)) = "Siete parámetros" Or Trim(mattabla(posi, 19)) = frase10 Then
                    comboMetodo.SelectedIndex = 2

                End If
            End If


        End If

        ' The initial snapshot is taken only once, after the first complete display. Later calls
        ' refresh the form but keep that first snapshot. This relies on datosInicialesGuardados
        ' starting False.
        If datosInicialesGuardados = False Then
            ' If rut_guardarDatosIniciales throws, the flag is never set, so the next call
            ' attempts the snapshot again.
            rut_guardarDatosIniciales()
            datosInicialesGuardados = True

        End If

    End Sub


End Class
