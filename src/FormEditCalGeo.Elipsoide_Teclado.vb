' Part of a form that edits geodetic calculation settings: it shows one row of the projection
' table, keeps the user's ellipsoid list, works out flattening for the chosen ellipsoid, and
' filters keys typed into the translation, rotation and scale boxes. Adding or editing an
' ellipsoid opens FormAñadir_Elipso, which reports its outcome through the shared vcadena1.
' Adding, editing and deleting all end the same way: reload the ellipsoid table, refill
' comboElipL, then set the selection. The code relies on shared state from outside the form:
' mattabla, totmattablaelipsoidesori, vcadena1, sep and oProyecto.direccionbase.
Partial Public Class FormEditCalGeo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies row posi of mattabla (column 2, then columns 5 through 15) into the projection fields
    ''' and greys them. Each combo is cleared and given that single value, then selected, so it can
    ''' offer no other choice. Huso1 and Hemi1 are set back to white.
    ''' </summary>
    Private Sub enseñardatos_UTM(ByVal posi As Integer)
        Huso1.BackColor = Color.White
        Hemi1.BackColor = Color.White

        textZona.Text = Trim(mattabla(posi, 5))
        textZona.BackColor = Color.LightGray

        comboLocalizacion.Items.Clear()
        comboLocalizacion.Items.Add(Trim(mattabla(posi, 2)))
        comboLocalizacion.SelectedIndex = 0
        comboLocalizacion.BackColor = Color.LightGray

        textLadCentral.Text = mattabla(posi, 6)
        textLadCentral.BackColor = Color.LightGray

        comboHemisferio.Items.Clear()
        comboHemisferio.Items.Add(Trim(mattabla(posi, 7)))
        comboHemisferio.SelectedIndex = 0
        comboHemisferio.BackColor = Color.LightGray

        textLonCentral.Text = mattabla(posi, 8)
        textLonCentral.BackColor = Color.LightGray

        ' A stored "O" is shown as "W"; any other value is only trimmed. Column 14 gets the same
        ' treatment below.
        Dim cad As String = Trim(mattabla(posi, 9))
        If cad = "O" Then
            cad = "W"
        End If
        comboLongitud.Items.Clear()
        comboLongitud.Items.Add(cad)
        comboLongitud.SelectedIndex = 0
        comboLongitud.BackColor = Color.LightGray

        textFalsoN.Text = mattabla(posi, 10)
        textFalsoN.BackColor = Color.LightGray

        textFalsoE.Text = mattabla(posi, 11)
        textFalsoE.BackColor = Color.LightGray

        textFacEscala.Text = mattabla(posi, 12)
        textFacEscala.BackColor = Color.LightGray

        comboLadPos.Items.Clear()
        comboLadPos.Items.Add(Trim(mattabla(posi, 13)))
        comboLadPos.SelectedIndex = 0
        comboLadPos.BackColor = Color.LightGray

        cad = Trim(mattabla(posi, 14))
        If cad = "O" Then
            cad = "W"
        End If
        comboLonPos.Items.Clear()
        comboLonPos.Items.Add(cad)
        comboLonPos.SelectedIndex = 0
        comboLonPos.BackColor = Color.LightGray

        comboDirecAcimut.Items.Clear()
        comboDirecAcimut.Items.Add(Trim(mattabla(posi, 15)))
        comboDirecAcimut.SelectedIndex = 0
        comboDirecAcimut.BackColor = Color.LightGray
        ' Focus passes through the two text boxes and rests on Huso1. The first two calls only
        ' matter for focus events those boxes may handle.
        textLonCentral.Focus()
        textLadCentral.Focus()
        Huso1.Focus()
    End Sub
    ''' <summary>
    ''' Does the same as menuElipAñadir_Click. Any vcadena1 other than "cancelar" reloads the table
    ''' and list and selects the last list entry. If the list is empty, the index is -1 and nothing
    ''' is selected.
    ''' </summary>
    Private Sub EditElipsoide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditElipsoide.Click

        FormAñadir_Elipso.ShowDialog()
        If vcadena1 = "cancelar" Then Exit Sub
        Modul_geodesia.cargar_tabla_elipsoides()
        rut_llenarlista_elipsoides()
        comboElipL.SelectedIndex = comboElipL.Items.Count - 1


    End Sub
    Private Sub EditElipsoide_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditElipsoide.MouseLeave
    End Sub
    Private Sub EditElipsoide_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles EditElipsoide.MouseMove
    End Sub
    ''' <summary>
    ''' Looks up the ellipsoid named in comboElipL, then shows its two stored values and the inverse
    ''' flattening derived from them.
    ''' </summary>
    Private Sub buscarEnseñar_datosElipsoide()
        Dim c As Integer
        Dim cadena, cad As String
        Dim B As Double
        cadena = "" : cad = ""
        ' rut_localizadatos_elipsoide fills cadena and cad, which are read right after; they start
        ' empty so Val gives 0 if nothing is filled in.
        rut_localizadatos_elipsoide(Trim(comboElipL.Text), cadena, cad, c)
        ' Flattening is (A - B) / A. For example, A = 6378137 and B = 6356752.314245 give B ≈
        ' 0.0033528107, so 1/B ≈ 298.257224.
        B = (Val(cadena) - Val(cad)) / Val(cadena)
        textAlocal.Text = Format(Val(cadena), "0.000000")
        textBlocal.Text = Format(Val(cad), "0.000000")
        ' The test reads the formatted text, not the raw values. A zero A gives 0/0 above, so the
        ' field shows 0.000000 instead of a ratio.
        If Val(textAlocal.Text) <> 0 And Val(textBlocal.Text) <> 0 Then
            textachatalocal.Text = Format((1 / B), "0.000000")
            textachatalocal.BackColor = Color.LightGray
        Else
            textachatalocal.Text = Format(0, "0.000000")
            textachatalocal.BackColor = Color.LightGray
        End If
        rutpunto(textachatalocal.Text)
    End Sub
    Private Sub menuElipAñadir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuElipAñadir.Click
        FormAñadir_Elipso.ShowDialog()
        If vcadena1 = "cancelar" Then Exit Sub
        Modul_geodesia.cargar_tabla_elipsoides()
        rut_llenarlista_elipsoides()
        comboElipL.SelectedIndex = comboElipL.Items.Count - 1
    End Sub
    Private Sub menuElipEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuElipEliminar.Click
        Dim max, pos, validar As Integer
        Dim VREGISTRO As Integer
        Dim respuesta As Integer
        Dim cadena1, cadena2 As String
        Dim tabla As regisElipsoide
        tabla = New regisElipsoide

        ' The program's ellipsoids (indexes below totmattablaelipsoidesori) show frase6 and are
        ' not deleted, and the separator at totmattablaelipsoidesori is ignored. Only the user
        ' entries after it can be removed.
        validar = comboElipL.SelectedIndex
        If validar < totmattablaelipsoidesori Then
            MsgBox(frase6, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Atención")
            Exit Sub
        ElseIf validar = totmattablaelipsoidesori Then
            Exit Sub
        End If


        If validar > totmattablaelipsoidesori Then
            ' The user is asked to confirm with frase7 followed by the ellipsoid name; answering
            ' No leaves the file untouched.
            respuesta = MsgBox(frase7 & comboElipL.Text, MsgBoxStyle.YesNo, "Atención")
            If respuesta = MsgBoxResult.No Then
                Exit Sub
            End If
            ' Len of the record structure sets the fixed record size, so that record numbers in
            ' the Random-mode file line up with whole entries.
            VREGISTRO = Len(tabla)
            validar = FreeFile()
            FileOpen(validar, oProyecto.direccionbase & "\Geoides\Elipsoide2.tab", OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Default, VREGISTRO)
            ' Record 1 stores the count in its ecgElipsoide field, and that count includes record
            ' 1 itself. Entries therefore sit in records 2 to max.
            FileGet(validar, tabla, 1)
            max = Val(tabla.ecgElipsoide)
            For pos = 2 To max
                FileGet(validar, tabla, pos)
                cadena1 = Trim(tabla.ecgElipsoide)
                cadena2 = Trim(comboElipL.Text)
                ' A stored name that begins with character code 0 is treated as blank, so an
                ' unfilled record cannot match the selected name.
                If Len(cadena1) > 1 Then
                    VREGISTRO = Asc(Mid(cadena1, 1, 1))
                    If VREGISTRO = 0 Then
                        cadena1 = ""
                    End If
                End If

                If Trim(cadena1) = Trim(cadena2) Then
                    ' With max = 2 the match is the only entry. Setting the count to "1" hides it,
                    ' and record 2 itself is not erased.
                    If max = 2 Then
                        FileGet(validar, tabla, 1)
                        tabla.ecgElipsoide = "1"
                        FilePut(validar, tabla, 1)
                    End If
                    If max > 2 Then
                        ' If the match is the final record, lowering the count is enough to drop
                        ' it. Str adds a leading space, as in " 4", which Val reads back
                        ' correctly.
                        If max = pos Then
                            FileGet(validar, tabla, 1)
                            max = max - 1
                            tabla.ecgElipsoide = Str(max)
                            FilePut(validar, tabla, 1)
                        Else
                            ' Otherwise each later record moves down one place, overwriting the
                            ' match. For example, with max = 5 and pos = 3, record 4 goes to 3 and
                            ' 5 goes to 4, and the count becomes 4. A copy remains in record 5,
                            ' beyond the count.
                            For VREGISTRO = pos + 1 To max
                                FileGet(validar, tabla, VREGISTRO)
                                FilePut(validar, tabla, VREGISTRO - 1)
                            Next VREGISTRO

                            FileGet(validar, tabla, 1)
                            max = max - 1
                            tabla.ecgElipsoide = Str(max)
                            FilePut(validar, tabla, 1)
                        End If
                    End If

                    ' Only the first matching record is removed, since the method exits after it.
                    ' The selection then moves to index totmattablaelipsoidesori - 1, the entry
                    ' just before the separator.
                    FileClose(validar)
                    Modul_geodesia.cargar_tabla_elipsoides()
                    rut_llenarlista_elipsoides()
                    comboElipL.SelectedIndex = totmattablaelipsoidesori - 1

                    MsgBox(frase8, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Atención")
                    Exit Sub
                End If
            Next pos
            ' No record matched the name, so the file closes unchanged.
            FileClose(validar)
        End If

    End Sub
    Private Sub textXde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textXde.Click

    End Sub
    Private Sub textYde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textYde.Click

    End Sub
    Private Sub textZde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textZde.Click

    End Sub
    Private Sub textRotXde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textRotXde.Click

    End Sub
    Private Sub textRotYde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textRotYde.Click

    End Sub
    Private Sub textRotZde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textRotZde.Click

    End Sub
    Private Sub textSde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textSde.Click

    End Sub
    Private Sub textRotXa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textRotXa.Click

    End Sub
    Private Sub textRotYa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textRotYa.Click

    End Sub
    Private Sub textRotZa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textRotZa.Click

    End Sub
    Private Sub textSa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textSa.Click

    End Sub
    ''' <summary>
    ''' Allows digits, the sep character, control keys such as Backspace, "-" and "."; any other key
    ''' is dropped by setting Handled. Position and count are not checked, so "1-2..3" is accepted.
    ''' Char.IsNumber also lets through Unicode number characters that are not ASCII digits.
    ''' </summary>
    Private Sub textXde_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textXde.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar.Equals(sep) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "-" Or e.KeyChar = ".") Then
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Same key filter as textXde; each box has its own handler holding an identical copy of the
    ''' rule.
    ''' </summary>
    Private Sub textYde_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textYde.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar.Equals(sep) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "-" Or e.KeyChar = ".") Then
            e.Handled = True
        End If

    End Sub
    Private Sub textZde_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textZde.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar.Equals(sep) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "-" Or e.KeyChar = ".") Then
            e.Handled = True
        End If

    End Sub
    Private Sub textRotXde_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textRotXde.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar.Equals(sep) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "-" Or e.KeyChar = ".") Then
            e.Handled = True
        End If

    End Sub
    Private Sub textRotYde_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textRotYde.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar.Equals(sep) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "-" Or e.KeyChar = ".") Then
            e.Handled = True
        End If

    End Sub
    Private Sub textRotZde_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textRotZde.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar.Equals(sep) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "-" Or e.KeyChar = ".") Then
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' The scale box uses the same filter, so a negative or multi-point value can still be typed
    ''' here.
    ''' </summary>
    Private Sub textSde_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textSde.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar.Equals(sep) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "-" Or e.KeyChar = ".") Then
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' The boxes ending in "a" repeat the filter; textXa, textYa and textZa have a KeyPress handler
    ''' here but no Click handler.
    ''' </summary>
    Private Sub textXa_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textXa.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar.Equals(sep) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "-" Or e.KeyChar = ".") Then
            e.Handled = True
        End If

    End Sub
    Private Sub textYa_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textYa.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar.Equals(sep) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "-" Or e.KeyChar = ".") Then
            e.Handled = True
        End If

    End Sub
    Private Sub textZa_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textZa.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar.Equals(sep) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "-" Or e.KeyChar = ".") Then
            e.Handled = True
        End If

    End Sub
    Private Sub textRotXa_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textRotXa.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar.Equals(sep) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "-" Or e.KeyChar = ".") Then
            e.Handled = True
        End If

    End Sub
    Private Sub textRotYa_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textRotYa.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar.Equals(sep) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "-" Or e.KeyChar = ".") Then
            e.Handled = True
        End If

    End Sub
    Private Sub textRotZa_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textRotZa.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar.Equals(sep) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "-" Or e.KeyChar = ".") Then
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Last copy of the filter; a change to the allowed characters has to be made in each of these
    ''' handlers.
    ''' </summary>
    Private Sub textSa_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textSa.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar.Equals(sep) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "-" Or e.KeyChar = ".") Then
            e.Handled = True
        End If

    End Sub
End Class
