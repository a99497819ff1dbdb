' Keeps the geodetic parameter form consistent while it is edited: it records the initial field
' values, detects which parameter groups changed, fills the fixed-choice and ellipsoid combos, and
' shows or hides controls as the method and projection change. rut_guardarDatosIniciales must run
' once the controls hold their loaded values, because rut_compruebaDiferencias compares the
' controls against the ori* fields it fills and reports one flag each for ellipsoid, projection
' and datum. The method handler reads and rewrites row posi of the shared mattabla and depends on
' TipoUso. The translation text-change handlers copy each value, with its sign flipped, to the
' matching field of the opposite direction.
Partial Public Class FormEditCalGeo
    Inherits Form

    ''' <summary>
    ''' Takes a snapshot of the current control texts into the ori* fields that
    ''' rut_compruebaDiferencias compares against, so it must run after the form is filled. The
    ''' ellipsoid name, A, B and huso are trimmed here, and the comparison trims the control side
    ''' the same way, so spaces added around those four do not count as a change. All other fields
    ''' are stored exactly as shown.
    ''' </summary>
    Private Sub rut_guardarDatosIniciales()
        oriElipL = Trim(comboElipL.Text)
        oriAlocal = Trim(textAlocal.Text)
        oriBlocal = Trim(textBlocal.Text)
        oriProyec = ComboProyec.Text
        ' The check box is stored as the string "si" or "no" because the comparison tests for
        ' exactly these two strings.
        If checkUTM.Checked Then oriUTM = "si" Else oriUTM = "no"
        oriHUSO = Trim(Huso1.Text)
        orizona = textZona.Text
        oriLocalizacion = comboLocalizacion.Text
        oriLonCentral = textLonCentral.Text
        oriLongitud = comboLongitud.Text
        oriLatCentral = textLadCentral.Text
        oriHemisferio = comboHemisferio.Text
        oriFalsoEste = textFalsoE.Text
        oriFalsoNorte = textFalsoN.Text
        oriFacEscala = textFacEscala.Text
        oriLonPositiva = comboLonPos.Text
        oriLatPositiva = comboLadPos.Text
        oriDirecAcimut = comboDirecAcimut.Text
        oriParalelo1 = textParalelo12sp.Text
        oriParalelo2 = textParalelo22sp.Text
        oriDDatum = textDatum.Text
        oriMetodo = comboMetodo.Text
        oriXdeWGS84 = textXde.Text
        oriYdeWGS84 = textYde.Text
        oriZdeWGS84 = textZde.Text
        oriRotXdeWGS84 = textRotXde.Text
        oriRotYdeWGS84 = textRotYde.Text
        oriRotZdeWGS84 = textRotZde.Text
        oriSdeWGS84 = textSde.Text
        oriXaWGS84 = textXa.Text
        oriYaWGS84 = textYa.Text
        oriZaWGS84 = textZa.Text
        oriRotXaWGS84 = textRotXa.Text
        oriRotYaWGS84 = textRotYa.Text
        oriRotZaWGS84 = textRotZa.Text
        oriSaWGS84 = textSa.Text
    End Sub

    ''' <summary>
    ''' Returns three independent flags through ByRef. Each flag is cleared first and set only when
    ''' a field in its group differs from the snapshot. The comparison is on text, not on numbers,
    ''' so "1.0" against a stored "1.00" counts as a change even though the value is the same.
    ''' </summary>
    Private Sub rut_compruebaDiferencias(ByRef DifElipsoide As Boolean, ByRef DifProyeccion As Boolean, ByRef DifDatum As Boolean)

        'Revision de Diferencias en el elipsoide
        DifElipsoide = False
        DifProyeccion = False
        DifDatum = False
        ' Only the ellipsoid name and its A and B values decide the ellipsoid flag, and both sides
        ' are trimmed.
        If oriElipL <> Trim(comboElipL.Text) Or oriAlocal <> Trim(textAlocal.Text) Or oriBlocal <> Trim(textBlocal.Text) Then DifElipsoide = True

        ' The flag is set when the check box state no longer matches the stored "si"/"no" string,
        ' for example when it is checked now but oriUTM holds "no".
        If (checkUTM.Checked And oriUTM = "no") Or (Not checkUTM.Checked And oriUTM = "si") Then DifProyeccion = True
        ' Every projection field is compared whether or not its group box is visible, so an edit
        ' to a hidden Lambert or Mercator field still sets the flag.
        If oriProyec <> ComboProyec.Text Or oriHUSO <> Trim(Huso1.Text) Or orizona <> textZona.Text Or oriLocalizacion <> comboLocalizacion.Text Then DifProyeccion = True
        If oriLonCentral <> textLonCentral.Text Or oriLongitud <> comboLongitud.Text Or oriLatCentral <> textLadCentral.Text Or oriHemisferio <> comboHemisferio.Text Then DifProyeccion = True

        If oriFalsoEste <> textFalsoE.Text Or oriFalsoNorte <> textFalsoN.Text Or oriFacEscala <> textFacEscala.Text Or oriLonPositiva <> comboLonPos.Text Then DifProyeccion = True
        If oriLatPositiva <> comboLadPos.Text Or oriDirecAcimut <> comboDirecAcimut.Text Or oriParalelo1 <> textParalelo12sp.Text Or oriParalelo2 <> textParalelo22sp.Text Then DifProyeccion = True

        ' The datum group covers the datum name, the method and all fourteen parameters, seven in
        ' each direction. Rotations and scale are compared even while comboMetodo has them hidden.
        If oriDDatum <> textDatum.Text Or oriMetodo <> comboMetodo.Text Or oriXdeWGS84 <> textXde.Text Or oriYdeWGS84 <> textYde.Text Then DifDatum = True
        If oriZdeWGS84 <> textZde.Text Or oriRotXdeWGS84 <> textRotXde.Text Or oriRotYdeWGS84 <> textRotYde.Text Or oriRotZdeWGS84 <> textRotZde.Text Then DifDatum = True
        If oriSdeWGS84 <> textSde.Text Or oriXaWGS84 <> textXa.Text Or oriYaWGS84 <> textYa.Text Or oriZaWGS84 <> textZa.Text Then DifDatum = True
        If oriRotXaWGS84 <> textRotXa.Text Or oriRotYaWGS84 <> textRotYa.Text Or oriRotZaWGS84 <> textRotZa.Text Or oriSaWGS84 <> textSa.Text Then DifDatum = True

    End Sub

    ''' <summary>
    ''' Each combo is cleared before its items are added, so calling this again does not duplicate
    ''' entries. Each one is then set to index 0, which makes "N" or "E" the default. Setting
    ''' SelectedIndex can raise that combo's selection-change event.
    ''' </summary>
    Private Sub rut_inicializarCombos()

        Hemi1.Items.Clear()
        Hemi1.Items.Add("N")
        Hemi1.Items.Add("S")
        Hemi1.SelectedIndex = 0

        'Localizacion
        comboLocalizacion.Items.Clear()
        comboLocalizacion.Items.Add("N")
        comboLocalizacion.Items.Add("S")
        comboLocalizacion.SelectedIndex = 0

        'Hemisferio
        comboHemisferio.Items.Clear()
        comboHemisferio.Items.Add("N")
        comboHemisferio.Items.Add("S")
        comboHemisferio.SelectedIndex = 0

        'combolongitud E/W
        comboLongitud.Items.Clear()
        comboLongitud.Items.Add("E")
        comboLongitud.Items.Add("W")
        comboLongitud.SelectedIndex = 0

        'latitud positiva
        comboLadPos.Items.Clear()
        comboLadPos.Items.Add("N")
        comboLadPos.Items.Add("S")
        comboLadPos.SelectedIndex = 0

        'longitud positiva
        comboLonPos.Items.Clear()
        comboLonPos.Items.Add("E")
        comboLonPos.Items.Add("W")
        comboLonPos.SelectedIndex = 0

        'Direccion del acimut
        comboDirecAcimut.Items.Clear()
        comboDirecAcimut.Items.Add("N")
        comboDirecAcimut.Items.Add("S")
        comboDirecAcimut.SelectedIndex = 0

        'Localizacion sist 1 paralelo
        comboLocalizacion1sp.Items.Clear()
        comboLocalizacion1sp.Items.Add("N")
        comboLocalizacion1sp.Items.Add("S")
        comboLocalizacion1sp.SelectedIndex = 0

        'Hemisferio sistema 1 paralelo
        comboHemisferio1sp.Items.Clear()
        comboHemisferio1sp.Items.Add("N")
        comboHemisferio1sp.Items.Add("S")
        comboHemisferio1sp.SelectedIndex = 0

        'combolongitud E/W sist 1 paralelo
        comboLongitud1sp.Items.Clear()
        comboLongitud1sp.Items.Add("E")
        comboLongitud1sp.Items.Add("W")
        comboLongitud1sp.SelectedIndex = 0

        'latitud positiva sist 1 paralelo 
        comboLadPos1sp.Items.Clear()
        comboLadPos1sp.Items.Add("N")
        comboLadPos1sp.Items.Add("S")
        comboLadPos1sp.SelectedIndex = 0

        'longitud positiva sist 1 paralelo 
        comboLonPos1sp.Items.Clear()
        comboLonPos1sp.Items.Add("E")
        comboLonPos1sp.Items.Add("W")
        comboLonPos1sp.SelectedIndex = 0

        'Direccion del acimut 1 paralelo
        comboDirecAcimut1sp.Items.Clear()
        comboDirecAcimut1sp.Items.Add("N")
        comboDirecAcimut1sp.Items.Add("S")
        comboDirecAcimut1sp.SelectedIndex = 0

        'Localizacion sist 2 paralelos
        comboLocalizacion2sp.Items.Clear()
        comboLocalizacion2sp.Items.Add("N")
        comboLocalizacion2sp.Items.Add("S")
        comboLocalizacion2sp.SelectedIndex = 0

        'Hemisferio sistema 2 paralelos
        comboHemisferio2sp.Items.Clear()
        comboHemisferio2sp.Items.Add("N")
        comboHemisferio2sp.Items.Add("S")
        comboHemisferio2sp.SelectedIndex = 0

        'combolongitud E/W sist 2 paralelos
        comboLongitud2sp.Items.Clear()
        comboLongitud2sp.Items.Add("E")
        comboLongitud2sp.Items.Add("W")
        comboLongitud2sp.SelectedIndex = 0

        'latitud positiva sist 2 paralelos 
        comboLadPos2sp.Items.Clear()
        comboLadPos2sp.Items.Add("N")
        comboLadPos2sp.Items.Add("S")
        comboLadPos2sp.SelectedIndex = 0

        'longitud positiva sist 2 paralelos 
        comboLonPos2sp.Items.Clear()
        comboLonPos2sp.Items.Add("E")
        comboLonPos2sp.Items.Add("W")
        comboLonPos2sp.SelectedIndex = 0

        'Direccion del acimut 2 paralelos
        comboDirecAcimut2sp.Items.Clear()
        comboDirecAcimut2sp.Items.Add("N")
        comboDirecAcimut2sp.Items.Add("S")
        comboDirecAcimut2sp.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Scans the table linearly from row 1 to totmattablaelipsoides. Column 1 holds the name,
    ''' column 2 holds A and column 3 holds B, and both sides of the name comparison are trimmed.
    ''' The first matching row wins. When no row matches, ssA and ssB come back empty and posicion
    ''' keeps whatever the caller passed in, so callers should test ssA rather than posicion.
    ''' </summary>
    Private Sub rut_localizadatos_elipsoide(ByVal elipsoide As String, ByRef ssA As String, ByRef ssB As String, ByRef posicion As Integer)
        'Localiza en la tabla de ellipsoides, la posicion en la que se encuentra
        'ademas devuelve en cada caso los valores de a y b
        ssA = ""
        ssB = ""
        For b = 1 To totmattablaelipsoides
            If Trim(mattablaelipsoides(b, 1)) = Trim(elipsoide) Then
                ssA = mattablaelipsoides(b, 2)
                ssB = mattablaelipsoides(b, 3)
                posicion = b
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Lists the original rows 1 to totmattablaelipsoidesori first. The added rows follow, after a
    ''' separator line that appears only when added rows exist. With 10 original and 12 total rows,
    ''' the combo holds 13 items: indexes 0 to 9 are rows 1 to 10, index 10 is the separator, and
    ''' indexes 11 and 12 are rows 11 and 12. Item index and table row are therefore offset
    ''' differently before and after the separator. The separator can be selected, and looking it up
    ''' by name finds no row unless the table holds that same text.
    ''' </summary>
    Private Sub rut_llenarlista_elipsoides()
        'Combo elipsoide con lista de elipsoides
        comboElipL.BackColor = Color.White
        comboElipL.Items.Clear()
        'rellena los elipsoides que son originales
        For m = 1 To totmattablaelipsoidesori
            comboElipL.Items.Add((mattablaelipsoides(m, 1)))
        Next
        If totmattablaelipsoides > totmattablaelipsoidesori Then
            'rellena los elipsoides que  son nuevos
            comboElipL.Items.Add("--------------------")
            For m = (totmattablaelipsoidesori + 1) To totmattablaelipsoides
                comboElipL.Items.Add(mattablaelipsoides(m, 1))
            Next
        End If


    End Sub

    ''' <summary>
    ''' For frase9 or "Molodensky", hides the rotation and scale controls of both directions and
    ''' shrinks both group boxes from 283 to 142. For any other method, it shows those controls and
    ''' restores the height. The three blocks after that choose the translation values
    ''' independently, based on the method and TipoUso.
    ''' </summary>
    Private Sub comboMetodo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles comboMetodo.SelectedIndexChanged
        '------------------------selecciono transformación WGS861984-------------------------------------------------------------
        If comboMetodo.Text = frase9 Or comboMetodo.Text = "Molodensky" Then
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
        '--------------------------------------------------------------------------------
        'no permitir modificar los valores xa,ya y za
        '--------------------------------------------------------------------------------
        If comboMetodo.Text = frase9 Then
            textXde.ReadOnly = True
            textXde.Text = "0.000"
            textXde.BackColor = Color.LightGray
            textYde.ReadOnly = True
            textYde.Text = "0.000"
            textYde.BackColor = Color.LightGray
            textZde.ReadOnly = True
            textZde.Text = "0.000"
            textZde.BackColor = Color.LightGray
            textXa.ReadOnly = True
            textXa.Text = "0.000"
            textXa.BackColor = Color.LightGray
            textYa.ReadOnly = True
            textYa.Text = "0.000"
            textYa.BackColor = Color.LightGray
            textZa.ReadOnly = True
            textZa.Text = "0.000"
            textZa.BackColor = Color.LightGray
        End If
        ' When creating with any other method, the six translations are unlocked and emptied for
        ' entry. Rotations and scale are left as they are here.
        If TipoUso = "creandopais" And comboMetodo.Text <> frase9 Then
            textXde.ReadOnly = False
            textXde.Text = ""
            textXde.BackColor = Color.White
            textYde.ReadOnly = False
            textYde.Text = ""
            textYde.BackColor = Color.White
            textZde.ReadOnly = False
            textZde.Text = ""
            textZde.BackColor = Color.White
            textXa.ReadOnly = False
            textXa.Text = ""
            textXa.BackColor = Color.White
            textYa.ReadOnly = False
            textYa.Text = ""
            textYa.BackColor = Color.White
            textZa.ReadOnly = False
            textZa.Text = ""
            textZa.BackColor = Color.White
        End If

        ' When not creating, the fields are loaded from row posi of mattabla. Columns 20 to 22
        ' hold the "de" translations, 23 to 26 the "de" rotations and scale, 27 to 29 the "a"
        ' translations and 30 to 33 the "a" rotations and scale.
        If TipoUso <> "creandopais" And comboMetodo.Text <> frase9 Then
            '--------------------------------------------------------------------------------
            '-------------correcion en caso de que los datos 20 a 33 esten vacios----------
            '--------------------------------------------------------------------------------
            For lin = 20 To 33
                ' Any cell whose Val is 0 is rewritten in the shared table itself, so simply
                ' selecting a method changes mattabla. This covers empty text, "0" and text that
                ' does not begin with a number: "" becomes "0.000", and so does "abc".
                If Val(mattabla(posi, lin)) = 0 Then mattabla(posi, lin) = "0.000"
            Next lin
            '--------------------------------------------------------------------------------
            textXde.ReadOnly = False
            ' Val reads the leading number and Format rounds it to three decimals, so a stored
            ' "12.34567" is shown as "12.346". rutpunto is then applied to each formatted text.
            textXde.Text = Format(Val(mattabla(posi, 20)), "0.000")
            rutpunto(textXde.Text)
            textXde.BackColor = Color.White
            textYde.ReadOnly = False
            textYde.Text = Format(Val(mattabla(posi, 21)), "0.000")
            rutpunto(textYde.Text)
            textYde.BackColor = Color.White
            textZde.ReadOnly = False
            textZde.Text = Format(Val(mattabla(posi, 22)), "0.000")
            rutpunto(textZde.Text)
            textZde.BackColor = Color.White
            textXa.ReadOnly = False
            textXa.Text = Format(Val(mattabla(posi, 27)), "0.000")
            rutpunto(textXa.Text)
            textXa.BackColor = Color.White
            textYa.ReadOnly = False
            textYa.Text = Format(Val(mattabla(posi, 28)), "0.000")
            rutpunto(textYa.Text)
            textYa.BackColor = Color.White
            textZa.ReadOnly = False
            textZa.Text = Format(Val(mattabla(posi, 29)), "0.000")
            rutpunto(textZa.Text)
            textZa.BackColor = Color.White
            '--------------------------------------------------------------------------------
            '--------------------------------------------------------------------------------
            '            angulos y escala
            '--------------------------------------------------------------------------------
            textRotXde.Text = Trim(mattabla(posi, 23))
            rutpunto(textRotXde.Text)
            textRotXde.BackColor = Color.White
            textRotYde.Text = Trim(mattabla(posi, 24))
            rutpunto(textRotYde.Text)
            textRotYde.BackColor = Color.White
            textRotZde.Text = Trim(mattabla(posi, 25))
            rutpunto(textRotZde.Text)
            textRotZde.BackColor = Color.White
            textSde.Text = Trim(mattabla(posi, 26))
            rutpunto(textSde.Text)
            textSde.BackColor = Color.White
            textRotXa.Text = Trim(mattabla(posi, 30))
            rutpunto(textRotXa.Text)
            textRotXa.BackColor = Color.White
            textRotYa.Text = Trim(mattabla(posi, 31))
            rutpunto(textRotYa.Text)
            textRotYa.BackColor = Color.White
            textRotZa.Text = Trim(mattabla(posi, 32))
            rutpunto(textRotZa.Text)
            textRotZa.BackColor = Color.White
            textSa.Text = Trim(mattabla(posi, 33))
            rutpunto(textSa.Text)
            textSa.BackColor = Color.White

        End If

    End Sub

    ''' <summary>
    ''' All three projection groups are hidden and disabled first, then at most one is shown. Each
    ''' shown group is placed at the same position (55, 21), so they overlap in one spot. Any
    ''' projection text other than the three listed leaves no group visible.
    ''' </summary>
    Private Sub ComboProyec_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboProyec.SelectedValueChanged
        grupoTransVersa.Enabled = False
        grupoTransVersa.Visible = False
        grupoLambert1.Enabled = False
        grupoLambert1.Visible = False
        grupoLambert2.Enabled = False
        grupoLambert2.Visible = False
        If ComboProyec.Text = "Transversal Mercator" Then
            grupoTransVersa.Enabled = True
            grupoTransVersa.Visible = True
            grupoTransVersa.Top = 55
            grupoTransVersa.Left = 21
        End If
        If ComboProyec.Text = "Lambert (1SP)" Then
            grupoLambert1.Enabled = True
            grupoLambert1.Visible = True
            grupoLambert1.Top = 55
            grupoLambert1.Left = 21
        End If
        If ComboProyec.Text = "Lambert (2SP)" Then
            grupoLambert2.Enabled = True
            grupoLambert2.Visible = True
            grupoLambert2.Top = 55
            grupoLambert2.Left = 21
        End If
    End Sub

    ''' <summary>
    ''' Translation fields call rut_decimales with 3 and 6, while the rotation and scale fields
    ''' further down pass 3 and 8.
    ''' </summary>
    Private Sub textXde_LostFocus(sender As Object, e As EventArgs) Handles textXde.LostFocus
        rut_decimales(3, 6, textXde.Text)
    End Sub

    ''' <summary>
    ''' For frase9 or "Molodensky", typing in a "de" translation writes its negation into the
    ''' matching "a" field: typing 125.5 puts -125.500 in textXa. The Focused test stops the echo
    ''' from coming back, because textXa is not focused when its own handler runs. It also keeps
    ''' loads made by code, such as those in the method handler, from mirroring. With frase9 the
    ''' fields are read-only, so in practice this acts for Molodensky.
    ''' </summary>
    Private Sub textXde_TextChanged(sender As Object, e As EventArgs) Handles textXde.TextChanged
        If (comboMetodo.Text = frase9 Or comboMetodo.Text = "Molodensky") And textXde.Focused Then
            textXa.Text = Format(Val(textXde.Text) * -1, "0.000")
            rutpunto(textXa.Text)
        End If
    End Sub

    Private Sub textYde_LostFocus(sender As Object, e As EventArgs) Handles textYde.LostFocus
        rut_decimales(3, 6, textYde.Text)
    End Sub

    Private Sub textYde_TextChanged(sender As Object, e As EventArgs) Handles textYde.TextChanged
        If (comboMetodo.Text = frase9 Or comboMetodo.Text = "Molodensky") And textYde.Focused Then
            textYa.Text = Format(Val(textYde.Text) * -1, "0.000")
            rutpunto(textYa.Text)
        End If
    End Sub

    Private Sub textZde_LostFocus(sender As Object, e As EventArgs) Handles textZde.LostFocus
        rut_decimales(3, 6, textZde.Text)
    End Sub

    Private Sub textZde_TextChanged(sender As Object, e As EventArgs) Handles textZde.TextChanged
        If (comboMetodo.Text = frase9 Or comboMetodo.Text = "Molodensky") And textZde.Focused Then
            textZa.Text = Format(Val(textZde.Text) * -1, "0.000")
            rutpunto(textZa.Text)
        End If
    End Sub

    Private Sub textXa_LostFocus(sender As Object, e As EventArgs) Handles textXa.LostFocus
        rut_decimales(3, 6, textXa.Text)
    End Sub

    ''' <summary>
    ''' This is the reverse direction. An edit in the "a" field writes the negated value back into
    ''' the "de" field, under the same method and focus conditions.
    ''' </summary>
    Private Sub textXa_TextChanged(sender As Object, e As EventArgs) Handles textXa.TextChanged
        If (comboMetodo.Text = frase9 Or comboMetodo.Text = "Molodensky") And textXa.Focused Then
            textXde.Text = Format(Val(textXa.Text) * -1, "0.000")
            rutpunto(textXde.Text)
        End If
    End Sub

    Private Sub textYa_LostFocus(sender As Object, e As EventArgs) Handles textYa.LostFocus
        rut_decimales(3, 6, textYa.Text)
    End Sub

    Private Sub textYa_TextChanged(sender As Object, e As EventArgs) Handles textYa.TextChanged
        ' Comparing Focused with True here behaves the same as the bare Focused test in the other
        ' handlers.
        If (comboMetodo.Text = frase9 Or comboMetodo.Text = "Molodensky") And textYa.Focused = True Then
            textYde.Text = Format(Val(textYa.Text) * -1, "0.000")
            rutpunto(textYde.Text)
        End If
    End Sub

    Private Sub textZa_LostFocus(sender As Object, e As EventArgs) Handles textZa.LostFocus
        rut_decimales(3, 6, textZa.Text)
    End Sub

    Private Sub textZa_TextChanged(sender As Object, e As EventArgs) Handles textZa.TextChanged
        If (comboMetodo.Text = frase9 Or comboMetodo.Text = "Molodensky") And textZa.Focused Then
            textZde.Text = Format(Val(textZa.Text) * -1, "0.000")
            rutpunto(textZde.Text)
        End If
    End Sub

    ''' <summary>
    ''' The rotation and scale fields share the 3 and 8 arguments, unlike the translations.
    ''' </summary>
    Private Sub textRotXde_LostFocus(sender As Object, e As EventArgs) Handles textRotXde.LostFocus
        rut_decimales(3, 8, textRotXde.Text)
    End Sub

    Private Sub textRotYde_LostFocus(sender As Object, e As EventArgs) Handles textRotYde.LostFocus
        rut_decimales(3, 8, textRotYde.Text)
    End Sub

    Private Sub textRotZde_LostFocus(sender As Object, e As EventArgs) Handles textRotZde.LostFocus
        rut_decimales(3, 8, textRotZde.Text)
    End Sub

    Private Sub textSde_LostFocus(sender As Object, e As EventArgs) Handles textSde.LostFocus
        rut_decimales(3, 8, textSde.Text)
    End Sub

    Private Sub textRotXa_LostFocus(sender As Object, e As EventArgs) Handles textRotXa.LostFocus
        rut_decimales(3, 8, textRotXa.Text)
    End Sub

End Class
